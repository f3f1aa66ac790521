' Lists employees from the aEm table and opens either a timesheet entry form or the processing
' form for the ones the user selects. Load fills the list box with cListItem entries and selects
' the first one, which enables the Enter and Process buttons through the selection handler. Enter
' reads the stored "Current Mode" setting to choose which entry form gets the selected items,
' while Process always opens frmTmProcess. The Mode, Enter and Process buttons push this form onto
' go_FormStack after opening another MDI child, and closing the form pops the stack, so each push
' must be matched by a close.
Imports RenbeTix.Support
Imports RenbeTix.General

Public Class frmTmSel

    ''' <summary>
    ''' Runs for every close, including the one started by btnClose, so the pop happens exactly once
    ''' per close of this form.
    ''' </summary>
    Private Sub frmTmSel_Closing(ByVal sender As Object, _
            ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        '-------------------------------------------------------------------------------
        ' remove this form from the form stack
        '-------------------------------------------------------------------------------
        go_FormStack.Pop()
    End Sub

    Private Sub frmTmSel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cmd As New OleDb.OleDbCommand
        Dim dr As OleDb.OleDbDataReader
        Dim strName As String

        '-------------------------------------------------------------------------------
        ' populate the list box with current employee
        '-------------------------------------------------------------------------------
        cmd.Connection = go_Company.Connection
        ' Only rows whose Status is 1 are read, in ListPosition order, so the list order comes
        ' from the table; the concatenation gives "... WHERE Status =1 ORDER BY ListPosition".
        cmd.CommandText = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix " _
            & "FROM aEm " _
            & "WHERE Status =" & 1 _
            & " ORDER BY ListPosition"
        ' The reader uses the company's shared connection and stays open until the Finally block
        ' below.
        dr = cmd.ExecuteReader

        ' The list box shows each item's "Display" member, so the formatted name appears while the
        ' Id travels with the item.
        lst.DisplayMember = "Display"       'set the display member for the list box

        ' The Finally block closes the reader even if a row fails conversion partway through the
        ' loop, which would leave the list partly filled.
        Try
        Do While dr.Read
            ' FirstName and LastName must be non-NULL, because CType of DBNull to String throws.
            strName = cGen.FormatName(go_Company.NameFormat, CType(dr("FirstName"), String), _
                Convert.ToString(dr("MiddleName")), CType(dr("LastName"), String), _
                Convert.ToString(dr("Prefix")), Convert.ToString(dr("Suffix")))
            ' Each item pairs the formatted name with the employee Id; Enter and Process pass
            ' these item objects on as they are.
            lst.Items.Add(New cListItem(strName, CInt(dr("Id"))))
        Loop
        Finally
            dr.Close()
        End Try

        '-------------------------------------------------------------------------------
        ' need to select item in list so that something is selected and the list color
        ' is blue, not gray
        '-------------------------------------------------------------------------------
        If lst.Items.Count > 0 Then
            ' Setting the index raises SelectedIndexChanged, which enables Enter and Process; on
            ' an empty list nothing is selected and the buttons keep their designer state.
            lst.SelectedIndex = 0
        End If
    End Sub

#Region " Buttons "

    Private Sub lnkSelect_LinkClicked(ByVal sender As System.Object, _
            ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelect.LinkClicked
        Dim clsSel As clsSpSelect
        Dim ptLocation As Point

        '-------------------------------------------------------------------------------
        ' setup for calling the select employee procedure
        '-------------------------------------------------------------------------------
        ptLocation = New Point
        ' The popup is placed relative to the main window, e.g. fMain at (50, 20) gives (350,
        ' 120).
        ptLocation.X = fMain.Left + 300
        ptLocation.Y = fMain.Top + 100

        ' The clsSpSelect instance is given the link, the list box, the position and the program
        ' mode; the handler keeps no reference to it after returning.
        clsSel = New clsSpSelect(lnkSelect, lst, ptLocation, RenbeTix.Support.cEnum.ProgramMode.current)
    End Sub

    ''' <summary>
    ''' Checking SelectedItems rather than SelectedIndex covers a multi-select list, where Enter and
    ''' Process act on every selected item.
    ''' </summary>
    Private Sub lst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged
        '-------------------------------------------------------------------------------
        ' control the Enter and Process buttons based on an item being selected from
        ' the list
        '-------------------------------------------------------------------------------
        If lst.SelectedItems.Count > 0 Then
            btnEnter.Enabled = True : btnProcess.Enabled = True
        Else
            btnEnter.Enabled = False : btnProcess.Enabled = False
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Close raises the Closing event, which pops this form from the stack.
        Call Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops further default help processing for F1, so only the
        ' topic shown below appears.
        hlpevent.Handled = True
        Call ShowHelp()
    End Sub

    ''' <summary>
    ''' Shared by the Help button and the F1 handler so both open the same topic.
    ''' </summary>
    Private Sub ShowHelp()
        '-------------------------------------------------------------------------------
        ' display help
        '-------------------------------------------------------------------------------
        Call RenbeTix.Support.cGenB.ShowHelpTopic(fMain, "PyTimesheets")
    End Sub

    Private Sub btnMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMode.Click
        Dim frmT As RenbeTix.frmTmMode

        '-------------------------------------------------------------------------------
        ' call setup data entry mode
        '-------------------------------------------------------------------------------
        frmT = New RenbeTix.frmTmMode
        frmT.MdiParent = fMain
        frmT.Show()
        ' The push comes after the mode form is shown, matching the pop done when this form later
        ' closes.
        go_FormStack.Push(Me)                                    'add form to the form stack
    End Sub

    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        Dim cCode As TGeneral.ppTmMode
        Dim arlSelected As System.Collections.ArrayList
        Dim li As cListItem

        Dim frmA As RenbeTix.frmTmModeA
        Dim frmB As RenbeTix.frmTmModeB
        Dim frmC As RenbeTix.frmTmModeC
        Dim frmD As RenbeTix.frmTmModeD
        Dim frmE As RenbeTix.frmTmModeE
        Dim frmF As RenbeTix.frmTmModeF
        Dim frmG As RenbeTix.frmTmModeG
        Dim frmH As RenbeTix.frmTmModeH
        Dim frmI As RenbeTix.frmTmModeI
        Dim frmJ As RenbeTix.frmTmModeJ

        '-------------------------------------------------------------------------------
        ' go to the timesheet data entry screen for the mode that the data is entered in
        '-------------------------------------------------------------------------------
        If lst.SelectedItems.Count > 0 Then
            ' The selected items are copied into a new list so the opened form holds its own
            ' collection rather than the list box's live SelectedItems.
            arlSelected = New System.Collections.ArrayList
            For Each li In lst.SelectedItems
                arlSelected.Add(li)
            Next
            ' The setting is stored as text with "10" as its default; CInt turns it into the
            ' number that picks the mode below, and a non-numeric stored value would make CInt
            ' throw.
            cCode = CInt(go_Company.GetSetting("Timesheet", "Current Mode", CStr(10)))
            Select Case cCode
                Case TGeneral.ppTmMode.A_Mode
                    frmA = New RenbeTix.frmTmModeA(arlSelected)
                    frmA.MdiParent = fMain
                    frmA.Show()

                Case TGeneral.ppTmMode.B_Mode
                    frmB = New RenbeTix.frmTmModeB(arlSelected)
                    frmB.MdiParent = fMain
                    frmB.Show()

                Case TGeneral.ppTmMode.C_Mode
                    frmC = New RenbeTix.frmTmModeC(arlSelected)
                    frmC.MdiParent = fMain
                    frmC.Show()

                Case TGeneral.ppTmMode.DHourly_Mode, TGeneral.ppTmMode.DPiece_Mode, _
                    TGeneral.ppTmMode.DSales_Mode, TGeneral.ppTmMode.DOther_Mode
                    frmD = New RenbeTix.frmTmModeD(arlSelected)
                    frmD.MdiParent = fMain
                    frmD.Show()

                Case TGeneral.ppTmMode.E_Mode
                    '-------------------------------------------------------------------------------
                    ' modes E and F are an exception; while the screen modes is controlled by mode 
                    ' E or F, the report settings are set by the mode
                    '-------------------------------------------------------------------------------
                    frmE = New RenbeTix.frmTmModeE(arlSelected)
                    frmE.MdiParent = fMain
                    frmE.Show()

                Case TGeneral.ppTmMode.F_Mode
                    frmF = New RenbeTix.frmTmModeF(arlSelected)
                    frmF.MdiParent = fMain
                    frmF.Show()

                Case TGeneral.ppTmMode.GHourly_Mode, TGeneral.ppTmMode.GPiece_Mode, _
                    TGeneral.ppTmMode.GSales_Mode, TGeneral.ppTmMode.GOther_Mode

                    frmG = New RenbeTix.frmTmModeG(arlSelected)
                    frmG.MdiParent = fMain
                    frmG.Show()

                Case TGeneral.ppTmMode.H_Mode
                    frmH = New RenbeTix.frmTmModeH(arlSelected)
                    frmH.MdiParent = fMain
                    frmH.Show()
                    frmH.StartFocus()

                Case TGeneral.ppTmMode.I_Mode
                    frmI = New RenbeTix.frmTmModeI(arlSelected)
                    frmI.MdiParent = fMain
                    frmI.Show()
                    frmI.StartFocus()

                Case TGeneral.ppTmMode.JHourly_Mode, TGeneral.ppTmMode.JPiece_Mode, _
                    TGeneral.ppTmMode.JSales_Mode, TGeneral.ppTmMode.JOther_Mode

                    frmJ = New RenbeTix.frmTmModeJ(arlSelected)
                    frmJ.MdiParent = fMain
                    frmJ.Show()
                    frmJ.StartFocus()

            End Select
            ' The push happens once per Enter click, after whichever entry form was opened.
            go_FormStack.Push(Me)               'add form to the form stack
        End If
    End Sub

    Private Sub btnProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcess.Click
        Dim cCode As TGeneral.ppTmMode
        Dim arlSelected As System.Collections.ArrayList
        Dim li As cListItem
        Dim fProcess As RenbeTix.frmTmProcess

        '-------------------------------------------------------------------------------
        ' go to the timesheet data processing for the selected employees
        '-------------------------------------------------------------------------------
        If lst.SelectedItems.Count > 0 Then
            arlSelected = New System.Collections.ArrayList
            For Each li In lst.SelectedItems
                arlSelected.Add(li)
            Next
            cCode = CInt(go_Company.GetSetting("Timesheet", "Current Mode", CStr(10)))
            ' Processing opens the same form for every mode and receives the same copied selection
            ' as the entry forms.
            fProcess = New RenbeTix.frmTmProcess(arlSelected)
            fProcess.MdiParent = fMain
            fProcess.Show()

            go_FormStack.Push(Me)               'add form to the form stack
        End If
    End Sub

#End Region
End Class
