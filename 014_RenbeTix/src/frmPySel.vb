' Lets the user pick which active employees to pay on a chosen pay date, then hands them to the
' data-entry, clone or batch forms. On load it restores the pay, begin and end dates and their
' lock flags from company settings. Each time the form becomes visible it fills two lists: active
' employees with no payroll record on the pay date, and those that already have one. Entering one
' list clears the selection in the other, and SetButtons enables only the actions that fit the
' list holding the selection. Most action buttons save the dates back to settings and push this
' form on a form stack before opening the next form, and closing also saves.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cGenB
Imports RenbeTix.Support.cGenC
Imports RenbeTix.Support.cGlobal
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports RenbeTix.Support

Partial Public Class frmPySel
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Registers this instance as the default instance when DefInstance is creating it, or when
    ''' this form's type declares the program's entry point. It then parents the form to fMain and
    ''' arranges the buttons according to whether the Timesheet feature is on.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Only the first instance becomes the default instance; DefInstance replaces it later only
        ' if it has been disposed.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    ' If the entry point cannot be read, the empty Catch swallows the exception,
                    ' so construction still finishes with no default instance set.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.MdiParent = fMain
        If go_Program.Feature(ProgramFeature.Timesheet) Then
            btnTime.Visible = True
            btnClose.Visible = True
            btnHelp.Visible = True
        Else
            ' Without timesheets, Help and Close each move up one slot so no gap is left where
            ' btnTime sits. Help must take Close's old spot before Close is moved onto btnTime's.
            btnHelp.Location = btnClose.Location
            btnClose.Location = btnTime.Location
            btnClose.Visible = True
            btnHelp.Visible = True
        End If
    End Sub

#End Region

#Region "Upgrade Support "

    ''' <summary>
    ''' Shared default instance used by DefInstance; it is filled either lazily or by the
    ''' constructor.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmPySel
    ''' <summary>
    ''' True only while DefInstance is constructing, so the constructor knows to register itself.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' Returns the default instance, building a new one if none exists or the last one was
    ''' disposed.
    ''' </summary>
    Public Shared Property DefInstance() As frmPySel
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmPySel()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmPySel)
            m_vb6FormDefInstance = Value
        End Set
    End Property

#End Region

#Region " Declarations "

    ''' <summary>
    ''' Gate that keeps Fill from querying until the form has first become visible; setting the date
    ''' pickers in Load would otherwise not need a fill.
    ''' </summary>
    Private mb_AllowFill As Boolean
    ''' <summary>
    ''' Pay date the lists were last filled for; Validating compares against it so an unchanged date
    ''' does not trigger a refill.
    ''' </summary>
    Private md_CurrentDate As Date
#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Restores saved dates and lock flags and shows feature-dependent buttons; the lists stay
    ''' empty until VisibleChanged runs Fill.
    ''' </summary>
    Private Sub frmPySel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        mb_AllowFill = False

        ' With Option Strict Off, the setting text is converted implicitly to Boolean.
        lblAfterTheFact.Visible = go_Company.GetSetting("Settings", "After the Fact", "False")
        ' Today's month and day, moved into the program's year. It is the fallback whenever a
        ' saved date is missing.
        Dim mdCurrent As Date = DateSerial(go_Program.Year, Month(Today), DateAndTime.Day(Today))

        chkPayDate.Checked = go_Company.GetSetting("Payroll", "Pay Date Lock", "0")
        ' The saved pay date is restored only when it is locked; an unlocked pay date always
        ' starts at mdCurrent. Begin and end dates are restored whatever their lock state.
        If chkPayDate.Checked Then
            dtpPayDate.Value = CDate(go_Company.GetSetting("Payroll", "Pay Date", Format(mdCurrent, "MM/dd/yyyy")))
        Else
            dtpPayDate.Value = mdCurrent
        End If

        chkBeginDate.Checked = go_Company.GetSetting("Payroll", "Begin Lock", "0")
        dtpBeginDate.Value = CDate(go_Company.GetSetting("Payroll", "Begin Date", Format(mdCurrent, "MM/dd/yyyy")))
        chkEndDate.Checked = go_Company.GetSetting("Payroll", "End Lock", "0")
        dtpEndDate.Value = CDate(go_Company.GetSetting("Payroll", "End Date", Format(mdCurrent, "MM/dd/yyyy")))

        Me.btnWorksheet.Visible = go_Program.Feature(ProgramFeature.Worksheets)

        ' Seeds the last-filled date so that leaving the picker unchanged does not cause a second
        ' query.
        md_CurrentDate = dtpPayDate.Value

        btnRemote.Visible = go_Program.TechSupport

    End Sub

    ''' <summary>
    ''' Rebuilds both lists for the pay date in the picker. It loads every active employee into
    ''' lstToBePaid, then moves each employee that has a pay record on that date over to
    ''' lstWithRecords.
    ''' </summary>
    Private Sub Fill()

        ' Returns without touching the lists until VisibleChanged has allowed filling.
        If Not mb_AllowFill Then
            Exit Sub
        End If

        Dim moCommand As OleDbCommand
        Dim moReader As OleDbDataReader
        Dim mdMinimumDate As Date
        Dim miId As Integer
        Dim miIdPy As Integer
        Dim moItem As cListItem
        Dim msSql As String
        Dim msName As String

        Cursor.Current = Cursors.WaitCursor

        ' The lists are hidden while they are rebuilt. They are shown again at the end, or by
        ' SetButtons on the demo exit path.
        lstToBePaid.Visible = False
        lstWithRecords.Visible = False

        lstToBePaid.Items.Clear()
        lstWithRecords.Items.Clear()

        Dim mdPayDate As Date = dtpPayDate.Value

        ' The pay date must fall in the program's year. Otherwise the action buttons are disabled
        ' and both lists are left empty and hidden.
        If Year(mdPayDate) <> CInt(go_Program.Year) Then
            btnEnterData.Enabled = False
            btnClone.Enabled = False
            btnBatch.Enabled = False
            MessageBox.Show("The pay date must be in " & go_Program.Year & ".", "Invalid Pay Date", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If go_Program.Demo Then
            ' mdMinimumDate is read after this call to tell the user when trial data entry began.
            If Not PGeneral.IsDemoDateOK(cEnum.ProgramMode.Payroll, mdPayDate, mdMinimumDate) Then
                Dim msMessage As String = "This is a TRIAL edtion of RenbeTix Payroll.  " & _
                                          "Data can only be entered for 30 days.  " & _
                                           "Your first payroll data was entered on " & _
                                          Format(mdMinimumDate, go_Company.DateFormat) & "."
                MessageBox.Show(msMessage, "Trial Edition", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                SetButtons()
                Exit Sub
            End If
        End If

        ' First pass: all active employees in list-position order. Each item carries its employee
        ' Id and 0 as its pay-record Id.
        msSql = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix, SSAN, EmNumber FROM aEm " & _
                "WHERE Status =" & cEnum.EmStatus.Active & _
                " ORDER BY ListPosition"
        moCommand = New OleDbCommand(msSql, go_Company.Connection)
        moReader = moCommand.ExecuteReader()

        Try
        ' Lists show each cListItem through its Display member.
        lstToBePaid.DisplayMember = "Display"
        Do While moReader.Read

            miId = CInt(moReader("Id"))
            msName = cGen.FormatName(go_Company.NameFormat, CStr(moReader("FirstName")), CStr(moReader("MiddleName")), _
                                     CStr(moReader("LastName")), CStr(moReader("Prefix")), CStr(moReader("Suffix")))
            lstToBePaid.Items.Add(New cListItem(msName, CStr(moReader("SSAN")), CStr(moReader("EmNumber")), miId, 0))

        Loop
        Finally
        moReader.Close()
        End Try

        ' Second pass: pay records on the pay date. Because the WHERE tests aPy columns, only
        ' employees with a matching record are returned.
        msSql = "SELECT aPy.Id as IdPy, aEm.Id as IdEm, Prefix, LastName, FirstName, MiddleName, Suffix "
        msSql &= "FROM aEm LEFT JOIN aPy ON aEm.Id = aPy.IdEm "
        msSql &= "WHERE aPy.Status = " & cEnum.EmStatus.Active & " "
        ' The date literal is written as MM/dd/yyyy between DTCHAR delimiters.
        msSql &= "AND aPy.PayDate = " & DTCHAR & Format(mdPayDate, "MM/dd/yyyy") & DTCHAR & " "
        msSql &= "ORDER BY ListPosition"

        moCommand = New OleDbCommand(msSql, go_Company.Connection)
        moReader = moCommand.ExecuteReader()

        Try
        lstWithRecords.DisplayMember = "Display"
        Do While moReader.Read
            miIdPy = CInt(moReader("IdPy"))
            miId = CInt(moReader("IdEm"))

            ' Removes the employee from the to-be-paid list so each employee appears in only one
            ' list. Exit For stops the enumeration right after the collection is changed.
            For Each moItem In lstToBePaid.Items
                If moItem.Id = miId Then
                    lstToBePaid.Items.Remove(moItem)
                    Exit For
                End If
            Next

            msName = cGen.FormatName(go_Company.NameFormat, CStr(moReader("FirstName")), _
                                     CStr(moReader("MiddleName")), CStr(moReader("LastName")), _
                                     CStr(moReader("Prefix")), CStr(moReader("Suffix")))
            ' Each existing-record item keeps both the employee Id and the pay-record Id that
            ' frmPySelExisting works from.
            lstWithRecords.Items.Add(New cListItem(msName, False, miId, miIdPy))

        Loop
        Finally
        moReader.Close()
        End Try

        ' Preselecting the first item fires SelectedIndexChanged, which sets the buttons. The
        ' to-be-paid list takes priority.
        If lstToBePaid.Items.Count > 0 Then
            lstToBePaid.SelectedIndex = 0
        ElseIf lstWithRecords.Items.Count > 0 Then
            lstWithRecords.SelectedIndex = 0
        End If

        lstToBePaid.Visible = True
        lstWithRecords.Visible = True

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Enables actions based on which list has a selection. Clone and batch apply only to employees
    ''' without a record, while existing records can only be entered, modified or deleted.
    ''' </summary>
    Private Sub SetButtons()

        If lstWithRecords.SelectedIndices.Count > 0 Then
            btnEnterData.Text = "Enter/Modify/Delete Data"
            btnEnterData.Enabled = True
            btnClone.Enabled = False
            btnBatch.Enabled = False

        ElseIf lstToBePaid.SelectedIndices.Count > 0 Then
            btnEnterData.Text = "Enter Payroll Data"
            btnEnterData.Enabled = True
            btnClone.Enabled = True
            btnBatch.Enabled = True
        Else
            btnEnterData.Enabled = False
            btnClone.Enabled = False
            btnBatch.Enabled = False
        End If

        ' Re-shows the lists, because Fill's trial-date exit leaves them hidden.
        lstToBePaid.Visible = True
        lstWithRecords.Visible = True

    End Sub

    ''' <summary>
    ''' Also handles double-clicks on either list. Dates are saved first, so the settings match what
    ''' the next form receives.
    ''' </summary>
    Private Sub btnEnterData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstWithRecords.DoubleClick, lstToBePaid.DoubleClick, btnEnterData.Click

        Save()

        Dim mdPayDate As Date = dtpPayDate.Value
        Dim mdBeginDate As Date = dtpBeginDate.Value
        Dim mdEndDate As Date = dtpEndDate.Value
        Dim malEmployees As New ArrayList()

        ' Every selected employee without a record goes to frmPyMod together. For an existing
        ' record, only SelectedItem, the first selected item, goes to the modal frmPySelExisting.
        If lstToBePaid.SelectedItems.Count > 0 Then

            Dim moItem As cListItem
            For Each moItem In lstToBePaid.SelectedItems
                malEmployees.Add(moItem)
            Next

            ' This form is pushed before the data form opens, so it can be returned to from the
            ' stack.
            go_FormStack.Push(Me)
            Dim mfData As New frmPyMod(malEmployees, mdPayDate, mdBeginDate, mdEndDate)
            mfData.Show()
            mfData.FirstTry()

        ElseIf lstWithRecords.SelectedItems.Count > 0 Then

            go_FormStack.Push(Me)
            Dim moItem As cListItem = lstWithRecords.SelectedItem
            Dim mfInput As New frmPySelExisting(moItem)
            mfInput.ShowDialog()

        Else
            MessageBox.Show("No employees selected", String.Empty, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub btnClone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClone.Click

        Dim mo_Command As New OleDbCommand
        mo_Command.Connection = go_Company.Connection
        ' Clone copies from earlier payrolls, so at least one pay record with Payroll status must
        ' exist somewhere.
        mo_Command.CommandText = "SELECT COUNT(*) AS TheTotal FROM aPy WHERE Status = " & cEnum.PyStatus.Payroll
        If CType(mo_Command.ExecuteScalar(), Integer) = 0 Then
            MessageBox.Show("There are no previous pay dates to use.  You have to enter at least one payroll " + _
             "before you can use the clone feature.", "No Pay Dates", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Save()

        Dim mdPayDate As Date = dtpPayDate.Value
        Dim mdBeginDate As Date = dtpBeginDate.Value
        Dim mdEndDate As Date = dtpEndDate.Value
        Dim malEmployees As New ArrayList()

        If lstToBePaid.SelectedItems.Count > 0 Then

            Dim moItem As cListItem
            For Each moItem In lstToBePaid.SelectedItems
                malEmployees.Add(moItem)
            Next

            Dim mfClone As New frmPyClone(malEmployees, mdPayDate, mdBeginDate, mdEndDate)
            mfClone.ShowDialog()
            ' Refills after the modal clone form closes, so newly created records move to
            ' lstWithRecords.
            Me.Fill()

        Else
            MessageBox.Show("No employees selected", String.Empty, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' Opens the batch form non-modally for the selected employees without records; nothing happens
    ''' when none are selected.
    ''' </summary>
    Private Sub btnBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatch.Click
        If lstToBePaid.SelectedItems.Count > 0 Then
            Dim malEmployees As New ArrayList()
            Dim mdPayDate As Date = dtpPayDate.Value
            Dim mdBeginDate As Date = dtpBeginDate.Value
            Dim mdEndDate As Date = dtpEndDate.Value

            Dim moItem As cListItem
            For Each moItem In lstToBePaid.SelectedItems
                malEmployees.Add(moItem)
            Next

            Dim mfBatch As New frmPyBatch(malEmployees, mdPayDate, mdBeginDate, mdEndDate)
            mfBatch.Show()
            go_FormStack.Push(Me)
        End If
    End Sub

    Private Sub btnTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTime.Click
        Dim mfSel As New frmTmSel
        ' The timesheet selector is parented to fMain explicitly, and this form is pushed after it
        ' is shown.
        mfSel.MdiParent = fMain
        mfSel.Show()
        go_FormStack.Push(Me)
    End Sub

    Private Sub btnWorksheet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWorksheet.Click
        ' Dates are saved before the worksheet selector opens, as on the other entry paths.
        Save()
        go_FormStack.Push(Me)
        Dim mfSel As New frmEmWorksheetSel
        mfSel.Show()
    End Sub

    Private Sub btnDeactivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeactivate.Click
        ' Shown modally; this form is not pushed and the lists are not refilled afterwards.
        Dim mfDeactivate As New frmPyDedDeactivate
        mfDeactivate.ShowDialog()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

#Region " Help methods "

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marks F1 help as handled, so only this form's topic is shown.
        hlpevent.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()

        ShowHelpTopic(fMain, "PySel")

    End Sub

#End Region

    ''' <summary>
    ''' Entering one list clears the other, keeping the rule that at most one list holds a
    ''' selection. SetButtons and the enter-data handler depend on that rule.
    ''' </summary>
    Private Sub lstToBePaid_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstToBePaid.Enter
        lstWithRecords.ClearSelected()
    End Sub

    Private Sub lstWithRecords_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstWithRecords.Enter
        lstToBePaid.ClearSelected()
    End Sub


#End Region

#Region " Window Methods "

    ''' <summary>
    ''' Each time the form becomes visible, for example when it is shown again from the form stack,
    ''' filling is enabled and the lists are rebuilt.
    ''' </summary>
    Private Sub frmPySel_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            mb_AllowFill = True
            Fill()
        End If
    End Sub

    Private Sub dtpPayDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtpPayDate.KeyPress
        'Ensure the KeyAscii (Enter) code gets converted.
        If CInt(Convert.ToInt32(e.KeyChar)) = cEnumB.KeyAscii.Enter And go_User.Setting_TabOnEnter Then
            'Cancel the key and send a tab to go to the next field
            System.Windows.Forms.SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub
    Private Sub dtpPayDate_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpPayDate.CloseUp
        ' Tabbing away after the drop-down closes moves focus off the picker, which raises
        ' Validating and so refreshes the lists.
        System.Windows.Forms.SendKeys.Send("{TAB}")
    End Sub
    Private Sub dtpPayDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dtpPayDate.Validating
        ' Refills only when the pay date differs from the one last filled.
        If md_CurrentDate <> dtpPayDate.Value Then
            md_CurrentDate = dtpPayDate.Value
            Fill()
        End If
    End Sub
    Private Sub dtpPayDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpPayDate.ValueChanged
        ' Any pay-date change empties both lists at once, so no stale employees can be acted on
        ' before Validating refills them.
        lstToBePaid.Items.Clear()
        lstWithRecords.Items.Clear()
    End Sub

    Private Sub chkPayDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPayDate.CheckedChanged
        ' A locked date cannot be edited. The check box caption names the action a click will
        ' perform.
        lblPayDate.Enabled = Not chkPayDate.Checked
        dtpPayDate.Enabled = Not chkPayDate.Checked
        If chkPayDate.Checked Then
            chkPayDate.Text = "Unlock"
        Else
            chkPayDate.Text = "Lock"
        End If
    End Sub
    Private Sub chkBeginDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBeginDate.CheckedChanged
        lblBeginDate.Enabled = Not chkBeginDate.Checked
        dtpBeginDate.Enabled = Not chkBeginDate.Checked
        If chkBeginDate.Checked Then
            chkBeginDate.Text = "Unlock"
        Else
            chkBeginDate.Text = "Lock"
        End If
    End Sub
    Private Sub chkEndDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEndDate.CheckedChanged
        lblEndDate.Enabled = Not chkEndDate.Checked
        dtpEndDate.Enabled = Not chkEndDate.Checked
        If chkEndDate.Checked Then
            chkEndDate.Text = "Unlock"
        Else
            chkEndDate.Text = "Lock"
        End If
    End Sub
    Private Sub Save()
        ' Saves each lock flag and date in the same MM/dd/yyyy form that Load reads back with
        ' CDate.
        go_Company.SaveSetting("Payroll", "Pay Date Lock", chkPayDate.Checked)
        go_Company.SaveSetting("Payroll", "Pay Date", Format(dtpPayDate.Value, "MM/dd/yyyy"))
        go_Company.SaveSetting("Payroll", "Begin Lock", chkBeginDate.Checked)
        go_Company.SaveSetting("Payroll", "Begin Date", Format(dtpBeginDate.Value, "MM/dd/yyyy"))
        go_Company.SaveSetting("Payroll", "End Lock", chkEndDate.Checked)
        go_Company.SaveSetting("Payroll", "End Date", Format(dtpEndDate.Value, "MM/dd/yyyy"))
    End Sub

#End Region

#Region " Form Controls "

    Private Sub frmPySel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Saves on close as well, so dates changed without pressing an action button are kept.
        Save()
    End Sub

    Private Sub lnkSelect_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelect.LinkClicked
        Dim moControlLocation As New Point
        ' Places the selector 300 pixels right of and 100 pixels below fMain's top-left corner.
        ' The clsSpSelect constructor receives the link, the to-be-paid list and that point;
        ' nothing else is called on it here.
        moControlLocation.X = fMain.Left + 300
        moControlLocation.Y = fMain.Top + 100
        Dim moSelect As New clsSpSelect(lnkSelect, lstToBePaid, moControlLocation, cEnum.ProgramMode.Payroll)
    End Sub
    Private Sub lnkFind_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkFind.LinkClicked
        ' The find dialog works on lstToBePaid only.
        Dim mfFind As New frmPySelFind(lstToBePaid)
        mfFind.ShowDialog()
    End Sub
    ''' <summary>
    ''' Both lists share this handler, so any selection change in either list re-evaluates the
    ''' buttons.
    ''' </summary>
    Private Sub lstToBePaid_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstToBePaid.SelectedIndexChanged, lstWithRecords.SelectedIndexChanged
        SetButtons()
    End Sub
    Private Sub btnRemote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemote.Click
        Save()
        ' Init is called before the user check. When the check passes, the remote form is parented
        ' to gu_Core.fPrimary and this form is pushed on gu_Core.FormStack rather than
        ' go_FormStack.
        cRm.Init()
        If cRm.CurrentUserIsValid() Then
            Dim mfRmPayrollSel As New frmRmPayrollSel
            mfRmPayrollSel.MdiParent = gu_Core.fPrimary
            mfRmPayrollSel.Show()
            gu_Core.FormStack.Push(Me)
        End If
    End Sub

#End Region

End Class
