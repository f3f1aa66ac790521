' Shows a list of recipients from the aRc table so the user can pick which ones the shared
' go_RpController report runs for. Load sets control visibility from the controller's flags and
' calls FillList, which builds its query from the report identifier and the status check boxes.
' Display and Print copy the selected cListItems into go_RpController.Items, then call Generate
' followed by Display or PrintOnPaper. Display pushes this form onto go_FormStack, and Closing
' pops it. The link opens a clsSpSelect picker over the same list, and its SelectionComplete event
' re-evaluates the buttons.
Option Strict On
Option Explicit On 
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.clsPMain
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumR
Public Class frmRpRcSel
    ''' <summary>
    ''' The form opens as an MDI child of fMain.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        Me.MdiParent = fMain
    End Sub
    Private WithEvents mo_SpSelect As clsSpSelect
    ''' <summary>
    ''' The status check boxes appear only when the controller allows those statuses. The count
    ''' label appears only in tech-support mode.
    ''' </summary>
    Private Sub frmRpEmSel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        chkInactive.Visible = go_RpController.IncludeInactive
        chkArchive.Visible = go_RpController.IncludeArchive
        lblCount.Visible = go_Program.TechSupport
        FillList()
    End Sub
    ''' <summary>
    ''' Reloads lst from the database and preselects the row whose recipient Id equals IdSelected,
    ''' or else the first row. On any error it empties the list and disables both action buttons.
    ''' </summary>
    Private Sub FillList()
        Dim lc_Sql As String
        Dim lo_Cm As OleDbCommand
        Dim lo_Dr As OleDbDataReader = Nothing
        Dim ln_Idx As Integer
        Dim ln_IdRc As Integer
        Dim ln_IdPa As Integer
        Dim ls_Name As String
        Dim lo_Exception As System.Exception
        lst.Tag = CStr(go_RpController.Identifier)
        ' For PD, a recipient shows once for each active aPa row whose PayDate falls in the
        ' controller's date range. Other reports list recipients by status, so the check boxes
        ' matter only there.
        Select Case CType(go_RpController.Identifier, RpIdentifier)
            Case RpIdentifier.PD
                lc_Sql = "SELECT aRc.Id as zIdRc, aPa.Id AS zIdPa, Prefix, LastName, FirstName, MiddleName, Suffix " & _
                "FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc " & _
                "WHERE PayDate BETWEEN ? AND ? AND aPa.Status =" & CType(Status.Actv, String) & " " & _
                "ORDER BY ListPosition"
            Case Else
                lc_Sql = "SELECT Id AS zIdRc, 0 as zIdPa, Prefix, LastName, FirstName, MiddleName, Suffix " & _
                    "FROM aRc WHERE Status =" & CType(Status.Actv, String) & " "
                ' Each ticked box widens the filter with an OR. With both ticked, active, inactive
                ' and archived rows are all listed.
                If chkInactive.Checked Then lc_Sql &= "OR Status =" & CType(Status.Inac, String) & " "
                If chkArchive.Checked Then lc_Sql &= "OR Status =" & CType(Status.Arch, String) & " "
                lc_Sql &= "ORDER BY ListPosition"
        End Select
        Try
            lo_Cm = New OleDbCommand
            lo_Cm.Connection = go_Company.Connection
            lo_Cm.CommandText = lc_Sql
            ' OleDb binds parameters by position, not by name, so DateStart must be added before
            ' DateEnd to match BETWEEN ? AND ?.
            If CType(go_RpController.Identifier, RpIdentifier) = RpIdentifier.PD Then
                lo_Cm.Parameters.Add("@DateStart", OleDbType.Date).Value = go_RpController.DateStart
                lo_Cm.Parameters.Add("@DateEnd", OleDbType.Date).Value = go_RpController.DateEnd
            End If
            lo_Dr = lo_Cm.ExecuteReader
            lst.Items.Clear()
            lst.DisplayMember = "Display"
            With lo_Dr
                Do While .Read
                    ' Non-PD queries return a constant 0 for zIdPa, so those items carry no
                    ' payment Id.
                    ln_IdRc = CType(.Item("zIdRc"), Integer)
                    ln_IdPa = CType(.Item("zIdPa"), Integer)
                    ' Each column passes through CStr, so any conversion failure while reading
                    ' drops to the Catch block.
                    ls_Name = cGen.FormatName(go_Company.NameFormat, CStr(.Item("FirstName")), CStr(.Item("MiddleName")), CStr(.Item("LastName")), CStr(.Item("Prefix")), CStr(.Item("Suffix")))
                    ln_Idx = lst.Items.Add(New cListItem(ls_Name, True, ln_IdRc, ln_IdPa))
                    If ln_IdRc = IdSelected Then
                        lst.SelectedIndex = ln_Idx
                    End If
                Loop
                .Close()
            End With
            ' If IdSelected matched no row, the first row is chosen so Display and Print have
            ' something to act on.
            If lst.SelectedIndex = -1 AndAlso lst.Items.Count > 0 Then lst.SelectedIndex = 0
            If lst.Items.Count = 0 Then
                btnDisplay.Enabled = False
                btnPrint.Enabled = False
            Else
                btnDisplay.Enabled = True
                btnPrint.Enabled = True
            End If
            lblCount.Text = lst.Items.Count.ToString
        Catch lo_Exception
            lst.Items.Clear()
            btnDisplay.Enabled = False
            btnPrint.Enabled = False
            MessageBox.Show(lo_Exception.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Closes the reader on both success and failure so the shared company connection is
            ' freed for later commands.
            If Not lo_Dr Is Nothing AndAlso Not lo_Dr.IsClosed Then lo_Dr.Close()
        End Try
    End Sub
    Private Sub btnDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisplay.Click
        Dim lo_Item As cListItem
        ' Resets the controller's item list so only the current selection is reported. IdItem is
        ' taken from the first selected item.
        go_RpController.ItemIndex = 0
        go_RpController.Items.Clear()
        For Each lo_Item In lst.SelectedItems
            go_RpController.Items.Add(lo_Item)
        Next
        If go_RpController.Items.Count > 0 Then
            go_RpController.IdItem = CType(go_RpController.Items(0), cListItem).Id
            go_RpController.Generate()
            go_RpController.Display()
            ' Pushed only after a successful display. The Closing handler pops it again.
            go_FormStack.Push(Me)
        End If
    End Sub
    ''' <summary>
    ''' Toggling either status box re-runs the query.
    ''' </summary>
    Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged, chkArchive.CheckedChanged
        FillList()
    End Sub
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim lo_Item As cListItem
        ' Unlike Display, each selected item is generated and printed in turn, with IdItem set
        ' before each Generate.
        Cursor.Current = Cursors.WaitCursor
        go_RpController.Items.Clear()
        go_RpController.ItemIndex = 0
        go_RpController.ShowDialog = True
        For Each lo_Item In lst.SelectedItems
            go_RpController.Items.Add(lo_Item)
        Next
        If go_RpController.Items.Count > 0 Then
            For Each lo_Item In go_RpController.Items
                go_RpController.IdItem = lo_Item.Id
                go_RpController.Generate()
                go_RpController.PrintAll = True
                go_RpController.PrintOnPaper()
            Next
        End If
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Pops go_FormStack whenever this form closes.
    ''' </summary>
    Private Sub frmRpEmSel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        go_FormStack.Pop()
    End Sub
    Private Sub lnkSelect_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelect.LinkClicked
        Dim lo_Point As System.Drawing.Point
        lo_Point = New System.Drawing.Point
        ' Places the picker relative to the main window. For example, fMain at (50, 40) gives
        ' (350, 140).
        lo_Point.X = fMain.Left + 300
        lo_Point.Y = fMain.Top + 100
        mo_SpSelect = New clsSpSelect(lnkSelect, lst, lo_Point, ProgramMode.View)
    End Sub
    Private Sub SelectionComplete() Handles mo_SpSelect.SelectionComplete
        SetButtons()
    End Sub
    Private Sub lst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged
        SetButtons()
    End Sub
    ''' <summary>
    ''' Both action buttons require at least one selected row.
    ''' </summary>
    Private Sub SetButtons()
        If lst.SelectedItems.Count > 0 Then
            btnDisplay.Enabled = True
            btnPrint.Enabled = True
        Else
            btnDisplay.Enabled = False
            btnPrint.Enabled = False
        End If
    End Sub
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    Private Sub ShowHelp()
        ' Identifiers other than SM and PD open no help topic.
        Select Case CType(go_RpController.Identifier, RpIdentifier)
            Case RpIdentifier.SM, RpIdentifier.SM
                cGenB.ShowHelpTopic(fMain, "RpSM1099_ByRecipient")
            Case RpIdentifier.PD
                cGenB.ShowHelpTopic(fMain, "RpPD1099_Details")
        End Select
    End Sub
End Class
