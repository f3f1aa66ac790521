' Lets the user pick one or more recipients from a list and produce a worksheet report for them,
' shown on screen, printed or sent to a file. On load, a report controller is created in the
' global go_RpController, and the saved settings choose which caption mode and values the form
' starts with. The list is then filled from table aRc. Each output button sets the controller's
' caption text, copies the selected list items into the controller, then generates the report.
' Closing the form saves the caption choice and pops the global form stack.
#Region " Imports statements "
Imports System.ComponentModel
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumR
#End Region

Public Class frmRcWorksheetSel
    Inherits System.Windows.Forms.Form

#Region " Data Entry Form Code Template v2.09 2/22/2004 "


#Region " Component Designer Generated Code "

    ''' <summary>
    ''' The form is made a child of fMain only after InitializeComponent, so the designer code runs
    ''' before any MDI setup.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MdiParent = fMain
    End Sub

#End Region

    ''' <summary>
    ''' Save runs before the pop, so the settings are stored while this form's controls still hold
    ''' their values.
    ''' </summary>
    Private Sub frmRcWorksheetSel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Save()
        go_FormStack.Pop()
    End Sub 'frmRcWorksheetSel_Closing

#End Region

#Region " General Declarations "

    ''' <summary>
    ''' Declared WithEvents so that SelectionComplete can handle its event; each link click replaces
    ''' it with a new instance.
    ''' </summary>
    Private WithEvents mo_SpSelect As clsSpSelect

#End Region

#Region " Form Functions "

    ''' <summary>
    ''' Rebuilds the list from the database each time it is called, keeps the matching recipient
    ''' selected, and enables the buttons according to the list contents.
    ''' </summary>
    Private Sub FillList()
        Dim lo_Cmd As New OleDbCommand
        Dim lo_Dr As OleDbDataReader
        Dim li_Id As Integer
        Dim li_Index As Integer
        Dim ls_Name As String
        Dim ls_Sql As String

        ' Rows with Status 1 are always read. When chkInactive is checked, "OR Status = 2" is
        ' added before ORDER BY, so the clauses stay in valid order.
        ls_Sql = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix FROM" & _
            " aRc WHERE Status = " & 1 & " "
        If chkInactive.Checked Then ls_Sql &= "OR Status = " & 2 & " "
        ls_Sql &= "ORDER BY ListPosition"
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = ls_Sql
        lo_Dr = lo_Cmd.ExecuteReader

        lst.Items.Clear()
        lst.DisplayMember = "Display"
        Do While lo_Dr.Read
            li_Id = CInt(lo_Dr("Id"))
            ' The display name is built by cGen.FormatName from the five name columns, in the
            ' order set by the company's NameFormat.
            ls_Name = cGen.FormatName(go_Company.NameFormat, CStr(lo_Dr("FirstName")), CStr(lo_Dr("MiddleName")), CStr(lo_Dr("LastName")), CStr(lo_Dr("Prefix")), CStr(lo_Dr("Suffix")))
            li_Index = lst.Items.Add(New cListItem(ls_Name, li_Id))
            ' The row whose Id equals clsPMain.IdSelected becomes the selection, which raises
            ' SelectedIndexChanged and so SetButtons.
            If li_Id = clsPMain.IdSelected Then lst.SelectedIndex = li_Index
        Loop
        lo_Dr.Close()
        ' If no row matched IdSelected, the first item is selected, so a non-empty list always
        ' starts with a selection.
        If lst.SelectedIndex = -1 AndAlso lst.Items.Count > 0 Then lst.SelectedIndex = 0
        If lst.Items.Count = 0 Then
            btnDisplay.Enabled = False
            btnPrint.Enabled = False
        Else
            btnDisplay.Enabled = True
            btnPrint.Enabled = True
        End If
    End Sub

    Private Sub frmRcWorksheetSel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A new controller replaces the global one each time this form loads, so earlier report
        ' items are discarded.
        go_RpController = New clsRpController(RpIdentifier.aRcWorksheets1, "**", 0, Nothing)
        go_RpController.FillRpItems(True)
        ' The pay date is not restored from settings. It starts at 1/1/1753, which Display and
        ' Print treat as "no date".
        dtpPayDate.Value = #1/1/1753#
        ' The dates are stored as text. When the setting is missing, the default is 1/1/1753
        ' formatted MM/dd/yyyy, which CDate parses back.
        dtpBeginning.Value = CDate(go_Company.GetSetting("Payroll 1099", "Begin Date", Format(#1/1/1753#, "MM/dd/yyyy")))
        dtpEnding.Value = CDate(go_Company.GetSetting("Payroll 1099", "End Date", Format(#1/1/1753#, "MM/dd/yyyy")))
        txtText.Text = go_Company.GetSetting("Recipient", "Worksheet Text", "")
        ' A stored "0" selects pay date and "1" selects period. Any other number selects free
        ' text.
        Select Case CInt(go_Company.GetSetting("Recipient", "Worksheet Option", "0"))
            Case 0 : rdoPayDate.Checked = True
            Case 1 : rdoPeriod.Checked = True
            Case Else : rdoText.Checked = True
        End Select
        FillList()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        FillList()
    End Sub

    Private Sub lnkSelect_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelect.LinkClicked
        Dim lo_Point As Point

        lo_Point = New Point
        ' The selector is placed 300 pixels right of and 100 pixels below the main window's
        ' top-left corner.
        lo_Point.X = fMain.Left + 300
        lo_Point.Y = fMain.Top + 100
        mo_SpSelect = New clsSpSelect(lnkSelect, lst, lo_Point, cEnum.ProgramMode.View)
    End Sub

    Private Sub SelectionComplete() Handles mo_SpSelect.SelectionComplete
        SetButtons()
    End Sub 'SelectionComplete

    ''' <summary>
    ''' Enabling depends on SelectedItems rather than item count, so clearing every selection
    ''' disables Display and Print.
    ''' </summary>
    Private Sub SetButtons()
        If lst.SelectedItems.Count > 0 Then
            btnDisplay.Enabled = True
            btnPrint.Enabled = True
        Else
            btnDisplay.Enabled = False
            btnPrint.Enabled = False
        End If
    End Sub 'SetButtons

    Private Sub lst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged
        SetButtons()
    End Sub

    Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click
        Dim lo_Form As New frmRcWorksheetSet

        lo_Form.ShowDialog()
    End Sub

    ''' <summary>
    ''' For example, in pay-date mode with the date left at 1/1/1753, the caption is just "Pay Date:
    ''' ". With a real date, the date is appended in the company's DateFormat. Period mode gives
    ''' "begin to end".
    ''' </summary>
    Private Sub btnDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisplay.Click
        Dim lo_Item As cListItem
        Dim ls_MiscText As String

        If rdoPayDate.Checked Then
            ls_MiscText = "Pay Date: "
            If dtpPayDate.Value <> #1/1/1753# Then _
            ls_MiscText &= Format(dtpPayDate.Value, go_Company.DateFormat)
            go_RpController.MiscText = ls_MiscText
        ElseIf rdoPeriod.Checked Then
            go_RpController.MiscText = Format(dtpBeginning.Value, go_Company.DateFormat) & _
                " to " & Format(dtpEnding.Value, go_Company.DateFormat)
        Else
            go_RpController.MiscText = txtText.Text
        End If

        ' Items and ItemIndex are reset before refilling, and the first selected item's Id becomes
        ' IdItem before Generate runs.
        go_RpController.Items.Clear()
        go_RpController.ItemIndex = 0
        For Each lo_Item In lst.SelectedItems
            go_RpController.Items.Add(lo_Item)
        Next
        If go_RpController.Items.Count > 0 Then
            go_RpController.IdItem = CType(go_RpController.Items(0), cListItem).Id
            go_RpController.Generate()
            go_RpController.Display()
            ' The form is pushed only after a report is displayed. Print does not push.
            go_FormStack.Push(Me)
        End If
    End Sub

    ''' <summary>
    ''' Does the same steps as btnDisplay_Click, but sends the generated report to the printer
    ''' instead of the screen.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim lo_Item As cListItem
        Dim ls_MiscText As String

        If rdoPayDate.Checked Then
            ls_MiscText = "Pay Date: "
            If dtpPayDate.Value <> #1/1/1753# Then _
            ls_MiscText &= Format(dtpPayDate.Value, go_Company.DateFormat)
            go_RpController.MiscText = ls_MiscText
        ElseIf rdoPeriod.Checked Then
            go_RpController.MiscText = Format(dtpBeginning.Value, go_Company.DateFormat) & _
                " to " & Format(dtpEnding.Value, go_Company.DateFormat)
        Else
            go_RpController.MiscText = txtText.Text
        End If

        go_RpController.Items.Clear()
        go_RpController.ItemIndex = 0
        For Each lo_Item In lst.SelectedItems
            go_RpController.Items.Add(lo_Item)
        Next
        If go_RpController.Items.Count > 0 Then
            go_RpController.IdItem = CType(go_RpController.Items(0), cListItem).Id
            go_RpController.Generate()
            go_RpController.PrintOnPaper()
        End If
    End Sub

    ''' <summary>
    ''' Does not set MiscText, so the report keeps the controller's current caption. That is the
    ''' value from an earlier Display or Print, or from the controller's construction.
    ''' </summary>
    Private Sub btnFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFile.Click
        Dim lo_Item As cListItem

        go_RpController.Items.Clear()
        go_RpController.ItemIndex = 0
        For Each lo_Item In lst.SelectedItems
            go_RpController.Items.Add(lo_Item)
        Next
        If go_RpController.Items.Count > 0 Then
            ' Here the push happens before Generate, unlike Display, which pushes after showing
            ' the report.
            go_FormStack.Push(Me)
            go_RpController.IdItem = CType(go_RpController.Items(0), cListItem).Id
            go_RpController.Generate()
            go_RpController.SendToFile()
        End If
    End Sub

    Private Sub rdoPayDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoPayDate.CheckedChanged
        lblPayDate.Enabled = rdoPayDate.Checked
        dtpPayDate.Enabled = rdoPayDate.Checked
    End Sub

    Private Sub rdoPeriod_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoPeriod.CheckedChanged
        lblBeginning.Enabled = rdoPeriod.Checked
        dtpBeginning.Enabled = rdoPeriod.Checked
        lblEnding.Enabled = rdoPeriod.Checked
        dtpEnding.Enabled = rdoPeriod.Checked
    End Sub

    Private Sub rdoText_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoText.CheckedChanged
        lblText.Enabled = rdoText.Checked
        txtText.Enabled = rdoText.Checked
    End Sub

    Private Sub txtText_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtText.Validating
        ' This runs during validation, so the text is capitalised before focus leaves the box and
        ' before Save reads it.
        If go_User.Setting_AutoCapitals Then CType(sender, TextBox).Text = cGenB.ProperNoun(CType(sender, TextBox).Text)
    End Sub

    ''' <summary>
    ''' The worksheet text is written only in text mode. In the other modes, the previously saved
    ''' text is kept.
    ''' </summary>
    Private Sub Save()
        If rdoPayDate.Checked Then
            go_Company.SaveSetting("Recipient", "Worksheet Option", "0")
        ElseIf rdoPeriod.Checked Then
            go_Company.SaveSetting("Recipient", "Worksheet Option", "1")
        Else
            go_Company.SaveSetting("Recipient", "Worksheet Option", "2")
            go_Company.SaveSetting("Recipient", "Worksheet Text", txtText.Text)
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event as handled stops the default help processing, so only the RcWorksheets
        ' topic is shown.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "RcWorksheets")
    End Sub

#End Region

End Class
