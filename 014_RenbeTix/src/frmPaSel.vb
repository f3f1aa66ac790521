' Lets the user pick Form 1099 recipients for a pay date and opens the entry, clone or batch
' screens for them. When the form becomes visible, Fill loads two lists from the company database:
' active recipients with no active payment record on the pay date, and recipients that already
' have one. The pay, begin and end dates and their lock flags are read from company settings on
' load. They are written back by Save before the entry, clone and worksheet screens open and when
' the form closes. mb_AllowFill keeps Fill from querying before the form is shown or after Close
' starts, and SetButtons enables actions according to which list holds the selection.
#Region "Imports"
Imports System.Data.OleDb
Imports dNet
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
#End Region

Public Class frmPaSel

#Region "Fields"
    ''' <summary>
    ''' Gate for Fill: false from load until the form first becomes visible and again once Close is
    ''' pressed, so date-picker events in those windows return without querying.
    ''' </summary>
    Dim mb_AllowFill As Boolean
    ''' <summary>
    ''' Shared default instance. DefInstance sets m_InitializingDefInstance around its own
    ''' construction so the constructor records that new form as the default.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmPaSel
    Private Shared m_InitializingDefInstance As Boolean
#End Region

#Region "Form Stuff"

    Public Sub New()
        MyBase.New()

        ' Only the first instance can become the default: either one built by DefInstance, or one
        ' whose type declares the assembly entry point. If the entry-point lookup throws, the
        ' exception is swallowed and no default is set.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    'For the start-up form, the first instance created is the default instance.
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

    End Sub

    Public Shared Property DefInstance() As frmPaSel
        Get
            ' A disposed default is replaced, so reopening after the form was closed yields a
            ' fresh form instead of a dead one.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmPaSel()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmPaSel)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub frmPaSel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Default date: today's month and day in the program's year. DateSerial rolls an
        ' impossible day forward, so day 29 of month 2 in a non-leap program year becomes day 1 of
        ' month 3.
        Dim d As Date

        mb_AllowFill = False

        ' By default the form should contain the current date
        d = Microsoft.VisualBasic.DateSerial(go_Program.Year, Month(Today), Microsoft.VisualBasic.Day(Today))

        ' Form date fields are assigned values from last time the screen was viewed or the current date
        chkPayDate.Checked = go_Company.GetSetting("Payroll 1099", "Pay Date Lock", "0")
        ' Settings come back as strings and convert implicitly to Boolean and Date. The "0"
        ' default means unlocked, and the pay date is restored only when locked, otherwise it gets
        ' the computed default.
        If chkPayDate.Checked Then
            dtpPayDate.Value = go_Company.GetSetting("Payroll 1099", "Pay Date", Format(d, "MM/dd/yyyy"))
        Else
            dtpPayDate.Value = d
        End If

        chkBeginDate.Checked = go_Company.GetSetting("Payroll 1099", "Begin Lock", "0")
        ' Unlike the pay date, begin and end dates are restored from settings whatever their lock
        ' state; d is only the fallback when no setting exists.
        dtpBeginDate.Value = go_Company.GetSetting("Payroll 1099", "Begin Date", Format(d, "MM/dd/yyyy"))

        chkEndDate.Checked = go_Company.GetSetting("Payroll 1099", "End Lock", "0")
        dtpEndDate.Value = go_Company.GetSetting("Payroll 1099", "End Date", Format(d, "MM/dd/yyyy"))

        lstToBePaid.Tag = CStr(2111)

    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Rebuilds both lists for the current pay date. It runs two queries and moves each recipient
    ''' that has a record on that date out of lstToBePaid and into lstWithRecords.
    ''' </summary>
    Private Sub Fill()

        Dim cmd As OleDbCommand
        Dim rs As OleDbDataReader
        Dim li As cListItem
        Dim t As DateTime
        Dim d As Date
        Dim IdRc As Integer
        Dim IdPa As Integer
        Dim s As String

        If Not mb_AllowFill Then Exit Sub

        Cursor.Current = Cursors.WaitCursor

        lstToBePaid.Items.Clear()
        lstWithRecords.Items.Clear()

        d = dtpPayDate.Value

        ' The pay date must fall in the program year. Otherwise the action buttons are disabled
        ' and the lists stay empty, since they were just cleared.
        If Year(d) <> CInt(go_Program.Year) Then
            btnEnterData.Enabled = False
            btnClone.Enabled = False
            btnBatch.Enabled = False
            MessageBox.Show("The pay date must be in " & go_Program.Year & ".", "Invalid Pay Date", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Exit Sub

        End If

        If go_Program.Demo Then
            ' In demo mode the date is checked against the trial window. On failure the message
            ' shows t in the company date format, and SetButtons then disables all actions because
            ' both lists are empty.
            If Not PGeneral.IsDemoDateOK(cEnum.ProgramMode.Payroll1099, d, t) Then
                s = "This is a TRIAL edtion of RenbeTix Payroll.  Data can only be entered for 30 days." _
                    & "  Your first Form 1099 data was entered on " & Format(t, go_Company.DateFormat) & "."
                MessageBox.Show(s, "Trial Edition", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Call SetButtons()

                Exit Sub

            End If
        End If

        cmd = New OleDbCommand
        cmd.Connection = go_Company.Connection

        ' Every active recipient starts in lstToBePaid in ListPosition order. The item holds the
        ' recipient Id and 0 as its payment Id, since no payment record exists yet.
        cmd.CommandText = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix " _
                        & "FROM aRc WHERE Status =" & cEnum.Status.Active _
                        & " ORDER BY ListPosition"

        rs = cmd.ExecuteReader

        lstToBePaid.DisplayMember = "Display"

        Do While rs.Read

            IdRc = rs("Id")

            ' Add the employee to the list
            s = cGen.FormatName(go_Company.NameFormat, rs("FirstName"), rs("MiddleName"), rs("LastName"), rs("Prefix"), rs("Suffix"))
            lstToBePaid.Items.Add(New cListItem(s, True, IdRc, 0))

        Loop

        rs.Close()

        ' Although written as a LEFT JOIN, the WHERE on aPa columns keeps only recipients with an
        ' active payment on exactly this pay date. The date literal is wrapped in DTCHAR.
        cmd.CommandText = "SELECT aPa.Id as IdPa, aRc.Id as IdRc, " _
                        & "Prefix, LastName, FirstName, MiddleName, Suffix " _
                        & "FROM aRc " _
                        & "LEFT JOIN aPa ON aRc.Id = aPa.IdRc " _
                        & "WHERE aPa.Status = " & cEnum.Status.Active _
                        & " AND aPa.PayDate = " & DTCHAR & Format(d, "MM/dd/yyyy") & DTCHAR _
                        & " ORDER BY ListPosition"

        rs = cmd.ExecuteReader

        lstWithRecords.DisplayMember = "Display"

        Do While rs.Read

            IdPa = rs.Item("IdPa")
            IdRc = rs.Item("IdRc")

            ' Exit For after Remove is required, because changing Items during the For Each would
            ' break the enumeration. A recipient with two records on the date is added twice below
            ' but removed only once, since the second pass finds no match.
            For Each li In lstToBePaid.Items
                If li.Id = IdRc Then
                    lstToBePaid.Items.Remove(li)
                    Exit For
                End If
            Next

            s = cGen.FormatName(go_Company.NameFormat, rs("FirstName"), rs("MiddleName"), rs("LastName"), rs("Prefix"), rs("Suffix"))
            lstWithRecords.Items.Add(New cListItem(s, False, IdRc, IdPa))

        Loop

        rs.Close()

        ' Selecting the first entry raises SelectedIndexChanged, which calls SetButtons. Lists
        ' that are both empty leave the buttons as they were.
        If lstToBePaid.Items.Count > 0 Then
            lstToBePaid.SelectedIndex = 0
        ElseIf lstWithRecords.Items.Count > 0 Then
            lstWithRecords.SelectedIndex = 0
        End If

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub SetButtons()

        ' lstWithRecords is checked first. The Enter handlers clear the other list, so normally
        ' only one list has a selection. Items that already have records only allow
        ' Enter/Modify/Delete, never clone or batch.
        If lstWithRecords.SelectedIndices.Count > 0 Then
            btnEnterData.Text = "Enter/Modify/Delete Data"
            btnEnterData.Enabled = True
            btnClone.Enabled = False
            btnBatch.Enabled = False
        ElseIf lstToBePaid.SelectedIndices.Count > 0 Then
            btnEnterData.Text = "Enter Form 1099 Data"
            btnEnterData.Enabled = True
            btnClone.Enabled = True
            btnBatch.Enabled = True
        Else
            btnEnterData.Enabled = False
            btnClone.Enabled = False
            btnBatch.Enabled = False
        End If

    End Sub

#End Region

#Region "Control Events"

    Private Sub btnEnterData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnterData.Click

        Dim Screen As frmPaMod
        Dim Screen2 As frmPaSelExisting
        Dim d As DateTime
        Dim dStart As DateTime
        Dim dEnd As DateTime
        Dim li As cListItem
        Dim x As New ArrayList

        ' Settings are saved before any screen opens, so the chosen dates survive even if this
        ' form is not reopened.
        Call Save()

        d = dtpPayDate.Value
        dStart = dtpBeginDate.Value
        dEnd = dtpEndDate.Value

        ' Every selected new recipient goes to frmPaMod together with the three dates. For an
        ' existing record only SelectedItem, the first selection, goes to frmPaSelExisting, shown
        ' modally.
        If lstToBePaid.SelectedItems.Count > 0 Then

            ' New recipient or recipient without a record at this business for the pay date
            For Each li In lstToBePaid.SelectedItems
                x.Add(li)
            Next

            ' The form is pushed onto go_FormStack before the next screen opens.
            go_FormStack.Push(Me)
            Screen = New frmPaMod(x, d, dStart, dEnd)
            Screen.Show()
            Screen.FirstTry()

        ElseIf lstWithRecords.SelectedItems.Count > 0 Then

            ' Existing recipient we are entering second payment
            go_FormStack.Push(Me)
            li = lstWithRecords.SelectedItem
            Screen2 = New frmPaSelExisting(li)
            Screen2.ShowDialog()

        Else

            MessageBox.Show("No recipients selected", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End If


    End Sub

    Private Sub btnClone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClone.Click

        Dim Screen As frmPaClone
        Dim cmd As OleDbCommand
        Dim d As Date
        Dim dEnd As Date
        Dim dStart As Date
        Dim li As cListItem
        Dim x As ArrayList

        cmd = New OleDbCommand
        cmd.Connection = go_Company.Connection

        ' Counts active payment records on any date; cloning needs at least one earlier payroll to
        ' copy from. When there are none, the user is warned and nothing is saved.
        cmd.CommandText = "SELECT COUNT(*) AS TheTotal FROM aPa WHERE Status = " & cEnum.Status.Active
        If CInt(cmd.ExecuteScalar) = 0 Then
            MessageBox.Show("There are no previous pay dates to use.  You have to enter at least one payroll before you can use the clone feature.", "No Pay Dates", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Else

            Call Save()

            d = dtpPayDate.Value
            dStart = dtpBeginDate.Value
            dEnd = dtpEndDate.Value

            x = New ArrayList

            If lstToBePaid.SelectedItems.Count > 0 Then

                For Each li In lstToBePaid.SelectedItems
                    x.Add(li)
                Next

                Screen = New frmPaClone(x, d, dStart, dEnd)
                ' The clone dialog is modal, so Fill runs only after it closes and the lists then
                ' show the cloned records.
                Screen.ShowDialog()
                Fill()

            Else

                MessageBox.Show("No recipients selected", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End If

        End If

    End Sub

    Private Sub btnBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatch.Click

        Dim li As cListItem
        Dim x As ArrayList
        Dim d As Date
        Dim dStart As Date
        Dim dEnd As Date
        Dim f As frmPaBatch

        If lstToBePaid.SelectedItems.Count > 0 Then

            x = New ArrayList

            d = dtpPayDate.Value
            dStart = dtpBeginDate.Value
            dEnd = dtpEndDate.Value

            For Each li In lstToBePaid.SelectedItems
                x.Add(li)
            Next

            f = New frmPaBatch(x, d, dStart, dEnd)
            f.Show()

            ' We don't want to fill again because the list of already entered recipients
            ' will have a longer list than the list we used to open the batch entry screen

            go_FormStack.Push(Me)

        End If

    End Sub

    ''' <summary>
    ''' Saves the dates, pushes this form and opens the worksheet selection screen modelessly.
    ''' </summary>
    Private Sub btnWorksheet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWorksheet.Click

        Dim s As frmRcWorksheetSel

        Call Save()

        go_FormStack.Push(Me)
        s = New frmRcWorksheetSel()
        s.Show()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        ' Cleared before Close so any Fill triggered while the form is closing, such as the pay
        ' date's Validating, returns at once.
        mb_AllowFill = False

        Me.Close()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp()

    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking the event handled stops the default help processing; ShowHelp opens the form's
        ' own topic instead.
        hlpevent.Handled = True

        ShowHelp()

    End Sub

    Private Sub ShowHelp()

        cGenB.ShowHelpTopic(fMain, "PaSel")

    End Sub

    Private Sub lstToBePaid_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstToBePaid.Enter

        ' Entering one list clears the other, which keeps the single-list selection that
        ' SetButtons and btnEnterData_Click rely on.
        lstWithRecords.ClearSelected()

    End Sub

    Private Sub lstWithRecords_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstWithRecords.Enter

        lstToBePaid.ClearSelected()

    End Sub

    Private Sub frmPySel_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged

        ' Fills on every change to visible, so the lists are rebuilt whenever this form is shown
        ' again after the screens it opened.
        If Me.Visible Then
            mb_AllowFill = True
            Fill()
        End If

    End Sub

    Private Sub dtpPayDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtpPayDate.KeyPress

        ' Enter acts as Tab only when the user's setting asks for it. Leaving the picker this way
        ' raises Validating, which refills the lists.
        If e.KeyChar = Chr(13) And go_User.Setting_TabOnEnter Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
            e.Handled = True
        End If

    End Sub

    Private Sub dtpPayDate_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpPayDate.CloseUp

        ' Closing the calendar always tabs away, so a date picked with the mouse refills the lists
        ' through Validating.
        System.Windows.Forms.SendKeys.Send("{TAB}")

    End Sub

    Private Sub dtpPayDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dtpPayDate.Validating

        Fill()

    End Sub

    Private Sub dtpPayDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpPayDate.ValueChanged

        ' Lists are emptied as soon as the date changes so no list from the old date is acted on
        ' before Validating refills them.
        lstToBePaid.Items.Clear()
        lstWithRecords.Items.Clear()

    End Sub

    Private Sub chkPayDate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPayDate.CheckedChanged

        ' A locked date cannot be edited, and the check box text names the action a click will
        ' take.
        lblPayDate.Enabled = Not chkPayDate.Checked
        dtpPayDate.Enabled = Not chkPayDate.Checked

        If chkPayDate.Checked Then
            chkPayDate.Text = "Unlock"
        Else
            chkPayDate.Text = "Lock"
        End If

    End Sub

    Private Sub chkBeginDate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBeginDate.CheckedChanged

        lblBeginDate.Enabled = Not chkBeginDate.Checked
        dtpBeginDate.Enabled = Not chkBeginDate.Checked

        If chkBeginDate.Checked Then
            chkBeginDate.Text = "Unlock"
        Else
            chkBeginDate.Text = "Lock"
        End If

    End Sub

    Private Sub chkEndDate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEndDate.CheckedChanged

        lblEndDate.Enabled = Not chkEndDate.Checked
        dtpEndDate.Enabled = Not chkEndDate.Checked

        If chkEndDate.Checked Then
            chkEndDate.Text = "Unlock"
        Else
            chkEndDate.Text = "Lock"
        End If

    End Sub

    Private Sub Save()

        ' Lock flags are stored as Booleans and dates as MM/dd/yyyy, the same shapes frmPaSel_Load
        ' reads back with its defaults.
        go_Company.SaveSetting("Payroll 1099", "Pay Date Lock", chkPayDate.Checked)
        go_Company.SaveSetting("Payroll 1099", "Pay Date", Format(dtpPayDate.Value, "MM/dd/yyyy"))

        go_Company.SaveSetting("Payroll 1099", "Begin Lock", chkBeginDate.Checked)
        go_Company.SaveSetting("Payroll 1099", "Begin Date", Format(dtpBeginDate.Value, "MM/dd/yyyy"))

        go_Company.SaveSetting("Payroll 1099", "End Lock", chkEndDate.Checked)
        go_Company.SaveSetting("Payroll 1099", "End Date", Format(dtpEndDate.Value, "MM/dd/yyyy"))

    End Sub

    Private Sub frmPySel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        Call Save()

    End Sub

    Private Sub lnkSelect_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelect.LinkClicked

        Dim pos As Point
        Dim x As clsSpSelect

        ' Position is offset 300 right and 100 down from the main form's top-left corner.
        pos = New Point
        pos.X = fMain.Left + 300
        pos.Y = fMain.Top + 100

        ' The object gets the link, lstToBePaid, the position and the 1099 program mode, and it is
        ' not kept after this handler returns.
        x = New clsSpSelect(Me.lnkSelect, Me.lstToBePaid, pos, cEnum.ProgramMode.Payroll1099)

    End Sub

    ''' <summary>
    ''' Handles both lists, so any selection change in either one updates the buttons.
    ''' </summary>
    Private Sub lstToBePaid_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstToBePaid.SelectedIndexChanged, lstWithRecords.SelectedIndexChanged

        Call SetButtons()

    End Sub

#End Region

End Class
