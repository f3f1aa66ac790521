' Shows a window that sets up and runs one export, whose kind is fixed by the ExIdentifier given
' to the constructor. Load turns that kind into a set of show-flags. It then lays out the matching
' panels top to bottom and fills them from settings kept through mo_Ex and from the company
' database. The Create button saves the choices back through mo_Ex and hands mo_Ex and the chosen
' date range to the export class for that kind. The view, run and browse buttons start external
' programs or file dialogs on the paths in the text boxes, and the Advanced checkbox switches
' between a short layout and a tall one.
#Region " Imported Namespaces "
Imports System.Data.OleDb
Imports System.IO
#End Region

Public Class frmExFile

#Region " Properties "
    ''' <summary>
    ''' Built in the constructor from the export kind; it supplies the title, default file names and
    ''' extensions, help, and the GetSetting/SaveSetting store that every choice on this form is
    ''' read from and written back to.
    ''' </summary>
    Private mo_Ex As clsEx

    ''' <summary>
    ''' Height of the collapsed form; set to 220 in Load and restored whenever Advanced is
    ''' unchecked.
    ''' </summary>
    Private mi_SizeNormal As Integer
    Private mi_SizeAdvanced As Integer
    Private mb_ShowItems As Boolean
    Private mb_ShowCkNumber As Boolean
    Private mb_ShowCkNumber_Multi As Boolean
    ''' <summary>
    ''' Next check number per checking account, indexed directly by the account Id; it starts with
    ''' slots 0 and 1 and is grown by FillNextCheckNumberArray to fit the largest Id seen.
    ''' </summary>
    Private mi_NextCkNum() As Integer = New Integer(1) {}


    ''' <summary>
    ''' Running vertical position where the next panel is placed during Load; once Load ends it
    ''' holds the full height the form takes when Advanced is checked.
    ''' </summary>
    Private mi_Top As Integer

    ''' <summary>
    ''' Show-flags set by the export kind in Load and read afterwards by the layout code, Save, the
    ''' Create button and the Advanced handler, so all of them agree on which controls matter.
    ''' </summary>
    Private mb_CkAccount_Show As Boolean = False
    Private mb_CkAccount_All As Boolean = False
    Private mb_ExportFile_Show As Boolean = False
    Private mb_BusinessFiles_Show As Boolean = False
    Private mb_CkNumbersSingle_Show As Boolean = False
    Private mb_CkNumbersMulti_Show As Boolean = False
    Private mb_Items_Show As Boolean = False

#End Region

#Region " Construction/Destruction "

    ''' <summary>
    ''' Takes the export kind and must run before Load, because Load, Save and Create all read
    ''' mo_Ex.
    ''' </summary>
    Friend Sub New(ByVal ae_Identifier As RenbeTix.Support.cEnumB.ExIdentifier)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.MdiParent = fMain
        mo_Ex = New clsEx(ae_Identifier)

        Me.Height = 220
        Me.Width = 644
        ' Centres the form across the parent's width, e.g. a parent 1000 wide gives Left = 500 -
        ' 322 = 178.
        Me.Left = fMain.Width / 2 - Me.Width / 2
        Me.Top = 60
    End Sub

#End Region

#Region " Event Handlers - Form "

    ''' <summary>
    ''' Decides which panels apply, defaults the date range from the latest finished records, fills
    ''' the checking-account lists and stacks the visible panels; the order of the sections matters
    ''' because each one advances mi_Top.
    ''' </summary>
    Private Sub frmExFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = " Export to " & mo_Ex.Title

        mi_SizeNormal = 220

        '***********************************************************************
        'Prepare a command on the company database connection
        '***********************************************************************
        Dim lo_Cmd As New OleDbCommand
        ' The command borrows the company connection and never opens it, so that connection must
        ' already be open for the queries below to run.
        lo_Cmd.Connection = go_Company.Connection

        '***********************************************************************
        'Setup the form depending on what type of export we are doing,
        '***********************************************************************
        Select Case mo_Ex.Identifier
            ' Each case only turns flags on; any kind not listed leaves every flag False, and only
            ' the date range and the run/viewer settings are then set up.
            Case RenbeTix.Support.cEnumB.ExIdentifier.Business
                mb_BusinessFiles_Show = True

            Case RenbeTix.Support.cEnumB.ExIdentifier.Charter
                mb_ExportFile_Show = True

            ' Both order kinds share one layout here but go to different export classes in
            ' btnCreate_Click.
            Case RenbeTix.Support.cEnumB.ExIdentifier.CompUFloor_Batches, RenbeTix.Support.cEnumB.ExIdentifier.CompUFloor_Orders
                mb_ExportFile_Show = True
                mb_Items_Show = True

            Case RenbeTix.Support.cEnumB.ExIdentifier.Custom
                mb_CkAccount_Show = True
                mb_CkAccount_All = True
                mb_ExportFile_Show = True
                mb_CkNumbersMulti_Show = True
                mb_Items_Show = True

            Case RenbeTix.Support.cEnumB.ExIdentifier.CMiSolutions
                mb_CkAccount_Show = True
                mb_CkAccount_All = True
                mb_ExportFile_Show = True
                mb_CkNumbersMulti_Show = True
                mb_Items_Show = True

            Case RenbeTix.Support.cEnumB.ExIdentifier.Expand
                mb_ExportFile_Show = True
                mb_Items_Show = True
                mb_CkAccount_Show = True
                mb_CkAccount_All = True

                ' For this kind the multi-account check-number group is optional and is controlled
                ' by a separate setting for each program mode; both settings default to "1", so
                ' the group shows unless it was turned off.
                Select Case go_Program.ProgramMode
                    Case RenbeTix.Support.cEnum.ProgramMode.Payroll
                        If CBool(mo_Ex.GetSetting("Include Check NumbersPy", "1")) Then mb_CkNumbersMulti_Show = True
                    Case RenbeTix.Support.cEnum.ProgramMode.Payables
                        If CBool(mo_Ex.GetSetting("Include Check NumbersPa", "1")) Then mb_CkNumbersMulti_Show = True
                End Select


            Case RenbeTix.Support.cEnumB.ExIdentifier.Juris
                mb_ExportFile_Show = True
                mb_CkNumbersMulti_Show = True
                mb_Items_Show = True

            Case RenbeTix.Support.cEnumB.ExIdentifier.MoneyManager
                mb_CkAccount_Show = True
                mb_ExportFile_Show = True

            Case RenbeTix.Support.cEnumB.ExIdentifier.Peachtree
                mb_ExportFile_Show = True

            Case RenbeTix.Support.cEnumB.ExIdentifier.P21_Acclaim
                mb_ExportFile_Show = True
                mb_Items_Show = True

            Case RenbeTix.Support.cEnumB.ExIdentifier.Quicken, RenbeTix.Support.cEnumB.ExIdentifier.QuickenWindows
                mb_CkAccount_Show = True
                mb_ExportFile_Show = True
                mb_CkNumbersSingle_Show = True
                mb_Items_Show = True

            Case RenbeTix.Support.cEnumB.ExIdentifier.Quicken_QFX
                mb_CkAccount_Show = True
                mb_ExportFile_Show = True
                mb_CkNumbersSingle_Show = True
                mb_Items_Show = True

            Case RenbeTix.Support.cEnumB.ExIdentifier.Quickbooks
                mb_ExportFile_Show = True
                mb_CkNumbersMulti_Show = True
                mb_Items_Show = True

            Case RenbeTix.Support.cEnumB.ExIdentifier.SoftwareTechnology, RenbeTix.Support.cEnumB.ExIdentifier.GenericGLS_Detail
                mb_ExportFile_Show = True
                mb_CkNumbersMulti_Show = True
                mb_Items_Show = True

            Case RenbeTix.Support.cEnumB.ExIdentifier.GenericGLS_Summary
                mb_ExportFile_Show = True


            Case RenbeTix.Support.cEnumB.ExIdentifier.ReceiptLog
                mb_BusinessFiles_Show = True

        End Select

        Me.Height = mi_SizeNormal

        mi_Top = 76

        '**********************************************************************
        'Find the date that should appear automatically as the default date.
        '**********************************************************************
        Dim ld_LastPaydate As Date = #1/1/1753#

        'Find the highest pay date with a status of 1 in the Py file if "Include Payroll" is TRUE.
        If CBool(mo_Ex.GetSetting("Include Payroll", "1")) Then
            lo_Cmd.CommandText = "SELECT MAX(PayDate) AS TheDate FROM aPy WHERE Status = 1"
            If IsDBNull(lo_Cmd.ExecuteScalar) Then
                ld_LastPaydate = #1/1/1753#
            Else
                ld_LastPaydate = lo_Cmd.ExecuteScalar
            End If
        End If

        Dim ld_Temp As Date

        'Find the highest tax deposit date with a status of 1 in the CoDpo / Pmt files if "Include Tax Deposits" is TRUE.
        If CBool(mo_Ex.GetSetting("Include Tax Deposits", "0")) Then
            ' Tax deposits and deduction payments use the same join and differ only in the TaxDed
            ' value (1 or 2).
            lo_Cmd.CommandText = "SELECT MAX(DateOfPayment) as TheDate FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
                                 "WHERE aPmt.Status = 1 AND aCoDpo.TaxDed = 1"
            If Not IsDBNull(lo_Cmd.ExecuteScalar) Then
                ld_Temp = lo_Cmd.ExecuteScalar
                ' Keeps the later of the two dates, e.g. a payroll date on the 10th and a tax
                ' deposit on the 12th leave the 12th.
                If ld_Temp > ld_LastPaydate Then ld_LastPaydate = ld_Temp
            End If
        End If

        'Find the highest deduction payment date with a status of 1 in the CoDpo / Pmt files if "Include Deduction Payments" is TRUE.
        If CBool(mo_Ex.GetSetting("Include Deduction Payments", "0")) Then
            lo_Cmd.CommandText = "SELECT MAX(DateOfPayment) as TheDate FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
                                 "WHERE aPmt.Status = 1 AND aCoDpo.TaxDed = 2"
            If Not IsDBNull(lo_Cmd.ExecuteScalar) Then
                ld_Temp = lo_Cmd.ExecuteScalar
                If ld_Temp > ld_LastPaydate Then ld_LastPaydate = ld_Temp
            End If
        End If

        'Find the highest form 1099 date with a status of 1 in the Pa file if "Include Form 1099" is TRUE.
        If CBool(mo_Ex.GetSetting("Include Form 1099", "0")) Then
            lo_Cmd.CommandText = "SELECT MAX(PayDate) as TheDate FROM aPa WHERE Status = 1"
            If Not IsDBNull(lo_Cmd.ExecuteScalar) Then
                ld_Temp = lo_Cmd.ExecuteScalar
                If ld_Temp > ld_LastPaydate Then ld_LastPaydate = ld_Temp
            End If
        End If

        'Set the default date to today's date if no dates were found.
        If ld_LastPaydate = #1/1/1753# Then ld_LastPaydate = Today

        'Set the dates.
        dtpEnd.Value = ld_LastPaydate
        ' The range covers seven days including both ends, e.g. an end of the 15th gives a start
        ' of the 9th.
        dtpStart.Value = ld_LastPaydate.AddDays(-6)


        '***********************************************************************
        'Fill the checking account drop downs if they are needed.
        '***********************************************************************
        Dim lo_Dr As OleDbDataReader
        ' Both lists are filled when either one is needed, and they hold the same accounts (rows
        ' with RecordType 3).
        If mb_CkAccount_Show = True Or mb_CkNumbersMulti_Show = True Then
            Dim li_CkAcct As Integer

            ' The "All Checking Accounts" entry carries Id 0 and is added first, so it sits at
            ' index 0 of the single-account list only; the multi list holds real accounts alone.
            If mb_CkAccount_All = True Then cboCkAct.Items.Add(New cListItem("All Checking Accounts", 0))

            lo_Cmd.CommandText = "SELECT Id, Title FROM aCkAct WHERE RecordType=3"
            lo_Dr = lo_Cmd.ExecuteReader

            cboCkAct.DisplayMember = "Display"
            cboCkActMulti.DisplayMember = "Display"

            While lo_Dr.Read
                li_CkAcct = lo_Dr.Item("Id")
                cboCkAct.Items.Add(New cListItem(lo_Dr.Item("Title"), li_CkAcct))
                cboCkActMulti.Items.Add(New cListItem(lo_Dr.Item("Title"), li_CkAcct))
            End While
            lo_Dr.Close()
        End If

        '***********************************************************************
        'Select the saved checking account if its needed.
        '***********************************************************************
        If mb_CkAccount_Show = True Then
            ' Selects the entry whose Id matches the saved account (default "1"); the setting is
            ' read again on every pass, and if several entries matched, the last one would win.
            For li_Index As Integer = 0 To cboCkAct.Items.Count - 1
                If CType(cboCkAct.Items(li_Index), cListItem).Id = CInt(mo_Ex.GetSetting("Checking Account", "1")) Then
                    cboCkAct.SelectedIndex = li_Index
                End If
            Next
            ' A saved account that no longer exists leaves nothing selected, so the first entry is
            ' taken; with the "All" item present that is "All Checking Accounts".
            If cboCkAct.Items.Count > 0 And cboCkAct.SelectedIndex = -1 Then
                cboCkAct.SelectedIndex = 0
            End If
            Me.pnlCkAccount.Visible = True
        End If

        '***********************************************************************
        'Setup the export file.
        '***********************************************************************
        If mb_ExportFile_Show = True Then
            ' The export file panel is the first to be stacked, so it always starts at 76.
            Me.txtFile.Text = mo_Ex.GetSetting("Export File", mo_Ex.DefaultFile)
            pnlExportFile.Top = mi_Top
            pnlExportFile.Visible = True
            ' Moves the stacking position below this panel plus an 8-pixel gap; e.g. a panel 40
            ' high would put the next one at 124.
            mi_Top += pnlExportFile.Height + 8
        End If

        '***********************************************************************
        'Setup the business report files.
        '***********************************************************************
        If mb_BusinessFiles_Show = True Then

            Me.chkBusiness_CheckData.Checked = CBool(mo_Ex.GetSetting("Include Check Data", "1"))
            ' Default report paths sit beside the executable and are used only until a path has
            ' been saved.
            Me.txtBusiness_CheckData.Text = mo_Ex.GetSetting("Check File", System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath) & "\w" & "06" & "-ck.rpt")
            Me.chkBusiness_GLData.Checked = CBool(mo_Ex.GetSetting("Include GL Data", "1"))
            Me.txtBusiness_GLData.Text = mo_Ex.GetSetting("GL File", System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath) & "\w" & "06" & "-pc.rpt")

            pnlBusinessFiles.Top = mi_Top
            pnlBusinessFiles.Visible = True
            mi_Top += pnlBusinessFiles.Height + 8
        End If

        '***********************************************************************
        'Setup if all items, or only unexported should be sent.
        '***********************************************************************
        If mb_Items_Show = True Then
            ' Stored as "1" for all items and "0" for only the ones not yet exported; any other
            ' saved value that CBool reads as False selects "not exported".
            If CBool(mo_Ex.GetSetting("Include All Items", "0")) Then
                rdoItemsAll.Checked = True
            Else
                rdoItemsNotExported.Checked = True
            End If

            ' Only the position is set here; visibility of this and the two check-number groups is
            ' decided by the Advanced handler.
            grpItems.Top = mi_Top
            grpItems.Left = 96
            mi_Top += grpItems.Height + 12
        End If

        '***********************************************************************
        'Setup what check numbers to use for a single export.
        '***********************************************************************
        If mb_CkNumbersSingle_Show = True Then

            ' The single and multi groups share the key "Check Number Option"; any value other
            ' than the two listed falls back to "Existing".
            Select Case mo_Ex.GetSetting("Check Number Option", "Existing")
                Case "To Be Printed"
                    rdoCkToBePrintedSingle.Checked = True
                Case "New"
                    rdoCkNewSingle.Checked = True
                Case Else
                    rdoCkExistingSingle.Checked = True
            End Select

            grpCkNumbersSingle.Top = mi_Top
            grpCkNumbersSingle.Left = 96
            mi_Top += grpCkNumbersSingle.Height + 12
        End If

        '***********************************************************************
        'Setup what check numbers to use for multiple exports.
        '***********************************************************************
        If mb_CkNumbersMulti_Show = True Then
            Select Case mo_Ex.GetSetting("Check Number Option", "Existing")
                Case "To Be Printed"
                    rdoCkToBePrintedMulti.Checked = True
                Case "New"
                    rdoCkNewMulti.Checked = True
                Case Else
                    rdoCkExistingMulti.Checked = True
            End Select

            ' The array must be filled before the selection below, because setting SelectedIndex
            ' raises SelectedIndexChanged, which fills the next-number text box for that account.
            FillNextCheckNumberArray()

            If cboCkActMulti.Items.Count > 0 Then cboCkActMulti.SelectedIndex = 0

            grpCkNumbersMulti.Top = mi_Top
            grpCkNumbersMulti.Left = 96
            mi_Top += grpCkNumbersMulti.Height + 12
        End If

        '***********************************************************************
        'Setup the view and run files.
        '***********************************************************************
        txtRun.Text = mo_Ex.GetSetting("Run File", mo_Ex.DefaultRun)
        ' The run panel is never placed above 200, so kinds that show few panels still put it
        ' below the fixed part of the form; e.g. a stack ending at 150 is moved down to 200.
        If mi_Top < 200 Then mi_Top = 200
        pnlRun.Top = mi_Top
        mi_Top += pnlRun.Height + 8

        txtViewer.Text = mo_Ex.GetSetting("Viewer File", "Notepad")
        ' An empty saved viewer is replaced by Notepad, so the View button always has a program
        ' name to start.
        If txtViewer.Text = "" Then txtViewer.Text = "Notepad"
        chkViewer.Checked = CBool(mo_Ex.GetSetting("Viewer Use Quotes", "1"))

        ' Adds 40 to the height the form takes when Advanced is checked.
        mi_Top += 40
        ' Done last so that, if the value changes, CheckedChanged sizes the form from the final
        ' mi_Top; the event fires only when the new value differs from the current one.
        chkAdvanced.Checked = CBool(mo_Ex.GetSetting("Advanced State", "0"))
    End Sub

    ''' <summary>
    ''' Only the Advanced state is saved on close; other choices are written only by Save, which
    ''' runs from the Create button.
    ''' </summary>
    Private Sub frmExFile_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim ls_Advanced As String

        If chkAdvanced.Checked = True Then
            ls_Advanced = "1"
        Else
            ls_Advanced = "0"
        End If

        mo_Ex.SaveSetting("Advanced State", ls_Advanced)

        'Pop this form off the form stack
        go_FormStack.Pop()
    End Sub

#End Region

#Region " Event Handlers - Create/View/Close/Help "

    ''' <summary>
    ''' Save runs first so the settings stored through mo_Ex match the screen before mo_Ex is handed
    ''' to the export, and the form is pushed onto go_FormStack before the export starts (Closing
    ''' pops it).
    ''' </summary>
    Private Sub btnCreate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCreate.Click
        Dim ld_Start As Date
        Dim ld_End As Date

        Save()
        go_FormStack.Push(Me)

        Select Case mo_Ex.Identifier
            ' Every branch passes the picker dates as they stand; the start date is not checked
            ' against the end date here.
            Case RenbeTix.Support.cEnumB.ExIdentifier.Business, RenbeTix.Support.cEnumB.ExIdentifier.ReceiptLog
                ld_Start = Me.dtpStart.Value
                ld_End = Me.dtpEnd.Value
                clsEx_Business.DoExport(mo_Ex, ld_Start, ld_End)
                clsEx_Business.ShowReport()

            Case RenbeTix.Support.cEnumB.ExIdentifier.Charter
                ld_Start = Me.dtpStart.Value
                ld_End = Me.dtpEnd.Value
                clsEx_Charter.DoExport(mo_Ex, ld_Start, ld_End)
                clsEx_Charter.ShowReport()

            Case RenbeTix.Support.cEnumB.ExIdentifier.CompUFloor_Batches
                ld_Start = Me.dtpStart.Value
                ld_End = Me.dtpEnd.Value
                clsEX_CompUFloor.DoExport(mo_Ex, ld_Start, ld_End)
                clsEX_CompUFloor.ShowReport()

            Case RenbeTix.Support.cEnumB.ExIdentifier.CompUFloor_Orders
                ld_Start = Me.dtpStart.Value
                ld_End = Me.dtpEnd.Value
                clsEx_CompUFloor_Orders.DoExport(mo_Ex, ld_Start, ld_End)
                clsEx_CompUFloor_Orders.ShowReport()

            Case RenbeTix.Support.cEnumB.ExIdentifier.Custom
                ld_Start = Me.dtpStart.Value
                ld_End = Me.dtpEnd.Value
                clsEx_Custom.DoExport(mo_Ex, ld_Start, ld_End)
                clsEx_Custom.ShowReport()

            Case RenbeTix.Support.cEnumB.ExIdentifier.CMiSolutions
                ld_Start = Me.dtpStart.Value
                ld_End = Me.dtpEnd.Value
                clsEx_CMiSolutions.DoExport(mo_Ex, ld_Start, ld_End)
                clsEx_CMiSolutions.ShowReport()

            Case RenbeTix.Support.cEnumB.ExIdentifier.Expand
                ld_Start = Me.dtpStart.Value
                ld_End = Me.dtpEnd.Value
                clsEx_Expand.DoExport(mo_Ex, ld_Start, ld_End)
                clsEx_Expand.ShowReport()

            Case RenbeTix.Support.cEnumB.ExIdentifier.Juris
                ld_Start = Me.dtpStart.Value
                ld_End = Me.dtpEnd.Value
                clsEX_Juris.DoExport(mo_Ex, ld_Start, ld_End)
                clsEX_Juris.ShowReport()

            Case RenbeTix.Support.cEnumB.ExIdentifier.MoneyManager
                ld_Start = Me.dtpStart.Value
                ld_End = Me.dtpEnd.Value
                clsEx_MoneyManager.DoExport(mo_Ex, ld_Start, ld_End)
                clsEx_MoneyManager.ShowReport()

            Case RenbeTix.Support.cEnumB.ExIdentifier.Peachtree
                ld_Start = Me.dtpStart.Value
                ld_End = Me.dtpEnd.Value
                clsEX_Peachtree.DoExport(mo_Ex, ld_Start, ld_End)
                clsEX_Peachtree.ShowReport()

            Case RenbeTix.Support.cEnumB.ExIdentifier.P21_Acclaim
                ld_Start = Me.dtpStart.Value
                ld_End = Me.dtpEnd.Value
                clsEx_P21_Acclaim.DoExport(mo_Ex, ld_Start, ld_End)
                clsEx_P21_Acclaim.ShowReport()

            Case RenbeTix.Support.cEnumB.ExIdentifier.Quicken, RenbeTix.Support.cEnumB.ExIdentifier.QuickenWindows
                ld_Start = Me.dtpStart.Value
                ld_End = Me.dtpEnd.Value
                clsEx_Quicken.DoExport(mo_Ex, ld_Start, ld_End)
                clsEx_Quicken.ShowReport()

            Case RenbeTix.Support.cEnumB.ExIdentifier.Quicken_QFX
                ld_Start = Me.dtpStart.Value
                ld_End = Me.dtpEnd.Value
                clsEx_Quicken_QFX.DoExport(mo_Ex, ld_Start, ld_End)
                clsEx_Quicken_QFX.ShowReport()

            Case RenbeTix.Support.cEnumB.ExIdentifier.Quickbooks
                ld_Start = Me.dtpStart.Value
                ld_End = Me.dtpEnd.Value
                clsEx_QuickBooks.DoExport(mo_Ex, ld_Start, ld_End)
                clsEx_QuickBooks.ShowReport()

            Case RenbeTix.Support.cEnumB.ExIdentifier.SoftwareTechnology
                ld_Start = Me.dtpStart.Value
                ld_End = Me.dtpEnd.Value
                clsEx_SoftwareTechnology.DoExport(mo_Ex, ld_Start, ld_End)
                clsEx_SoftwareTechnology.ShowReport()

            Case RenbeTix.Support.cEnumB.ExIdentifier.GenericGLS_Detail
                ld_Start = Me.dtpStart.Value
                ld_End = Me.dtpEnd.Value
                clsEx_GenericGLS_Detail.DoExport(mo_Ex, ld_Start, ld_End)
                clsEx_GenericGLS_Detail.ShowReport()

            Case RenbeTix.Support.cEnumB.ExIdentifier.GenericGLS_Summary
                ld_Start = Me.dtpStart.Value
                ld_End = Me.dtpEnd.Value
                clsEx_GenericGLS_Summary.DoExport(mo_Ex, ld_Start, ld_End)
                clsEx_GenericGLS_Summary.ShowReport()

        End Select

        ' The next check numbers are read again from settings after the export, so the text box
        ' shows whatever number is now stored for the selected account.
        If mb_CkNumbersMulti_Show = True Then
            FillNextCheckNumberArray()
            FillNextCheckNumberText()
        End If
    End Sub

    ''' <summary>
    ''' Opens the produced file or files in the viewer program; any exception, including a viewer
    ''' that cannot be started, ends in the same warning message.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnView.Click
        Try
            Select Case mo_Ex.Identifier
                Case RenbeTix.Support.cEnumB.ExIdentifier.Business, RenbeTix.Support.cEnumB.ExIdentifier.ReceiptLog
                    ' For the two report kinds, each checked report opens in its own viewer
                    ' process; if the first starts and the second fails, the first stays open.
                    If chkBusiness_CheckData.Checked Then
                        Dim lo_Proc As New Process
                        lo_Proc.StartInfo.FileName = txtViewer.Text
                        lo_Proc.StartInfo.WindowStyle = ProcessWindowStyle.Normal

                        If chkViewer.Checked Then
                            ' With the quotes option on, the path is wrapped in double quotes
                            ' (Chr(34)) so a path with spaces reaches the viewer as one argument.
                            lo_Proc.StartInfo.Arguments = Chr(34) & txtBusiness_CheckData.Text & Chr(34)
                        Else
                            lo_Proc.StartInfo.Arguments = txtBusiness_CheckData.Text
                        End If

                        lo_Proc.Start()
                    End If

                    If chkBusiness_GLData.Checked Then
                        Dim lo_Proc As New Process
                        lo_Proc.StartInfo.FileName = txtViewer.Text
                        lo_Proc.StartInfo.WindowStyle = ProcessWindowStyle.Normal

                        If chkViewer.Checked Then
                            lo_Proc.StartInfo.Arguments = Chr(34) & txtBusiness_GLData.Text & Chr(34)
                        Else
                            lo_Proc.StartInfo.Arguments = txtBusiness_GLData.Text
                        End If

                        lo_Proc.Start()
                    End If

                Case Else
                    Dim lo_Proc As New Process
                    lo_Proc.StartInfo.FileName = txtViewer.Text
                    lo_Proc.StartInfo.WindowStyle = System.Diagnostics.ProcessWindowStyle.Normal

                    If chkViewer.Checked Then
                        lo_Proc.StartInfo.Arguments = Chr(34) & txtFile.Text & Chr(34)
                    Else
                        lo_Proc.StartInfo.Arguments = txtFile.Text
                    End If

                    lo_Proc.Start()

            End Select

        Catch ex As System.Exception
            MessageBox.Show("Unable to run the viewer.", "Invalid Viewer File Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Checked shows the tall layout sized to mi_Top, showing only the groups whose flags are set;
    ''' unchecked returns to mi_SizeNormal and hides every advanced control.
    ''' </summary>
    Private Sub chkAdvanced_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAdvanced.CheckedChanged
        If chkAdvanced.Checked = True Then
            Me.Height = mi_Top
            grpItems.Visible = mb_Items_Show
            grpCkNumbersSingle.Visible = mb_CkNumbersSingle_Show
            grpCkNumbersMulti.Visible = mb_CkNumbersMulti_Show
            pnlRun.Visible = True
            chkAdvanced.Text = "Advanced <<"

            ' The viewer panel is offered only in tech-support mode; it goes 36 below the run
            ' panel and adds its own height plus 16 to the form.
            If go_Program.TechSupport = True Then
                pnlViewer.Top = pnlRun.Top + 36
                pnlViewer.Visible = True
                Me.Height += pnlViewer.Height + 16
            End If
        Else
            Me.Height = mi_SizeNormal
            grpItems.Visible = False
            grpCkNumbersSingle.Visible = False
            grpCkNumbersMulti.Visible = False
            pnlRun.Visible = False
            pnlViewer.Visible = False
            chkAdvanced.Text = "Advanced >>"
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Marking the event handled stops the default help handling, so F1 and the Help button both
    ''' lead to mo_Ex.ShowHelp.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        mo_Ex.ShowHelp()
    End Sub

#End Region

#Region " Events - Advanced "

    ''' <summary>
    ''' Starts the program named in the run box with no arguments; a bad or missing name produces a
    ''' warning instead of an exception.
    ''' </summary>
    Private Sub btnRun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRun.Click
        Try
            Dim lo_Proc As New Process
            lo_Proc.StartInfo.FileName = txtRun.Text
            lo_Proc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            lo_Proc.StartInfo.Arguments = ""

            lo_Proc.Start()

        Catch ex As System.Exception
            MessageBox.Show("Unable to open the specified program.", "Invalid Executable File Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

#End Region

#Region " Event Handlers - Controls "

    ''' <summary>
    ''' The starting number box is active only while "New" is chosen.
    ''' </summary>
    Private Sub rdoCkNewSingle_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoCkNewSingle.CheckedChanged
        lblCkNumSingle.Enabled = rdoCkNewSingle.Checked
        txtCkNumSingle.Enabled = rdoCkNewSingle.Checked
    End Sub

    ''' <summary>
    ''' In multi mode the account list is active only for "New"; when inactive it still holds the
    ''' account selected in Load.
    ''' </summary>
    Private Sub rdoCkNewMulti_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoCkNewMulti.CheckedChanged
        cboCkActMulti.Enabled = rdoCkNewMulti.Checked
        lblCkNumMulti.Enabled = rdoCkNewMulti.Checked
        txtCkNumMulti.Enabled = rdoCkNewMulti.Checked
    End Sub

    Private Sub cboCkActMulti_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCkActMulti.SelectedIndexChanged
        FillNextCheckNumberText()
    End Sub

    ''' <summary>
    ''' Saves the typed number under the selected account's own key, e.g. account 5 uses "Next Check
    ''' Number: 5"; text that is not numeric is saved as "0".
    ''' </summary>
    Private Sub txtCkNumMulti_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCkNumMulti.Validating
        Dim li_CkAct As Integer
        Dim ls_Num As String

        ' With no checking accounts nothing is selected, and there is no account to store under.
        If cboCkActMulti.SelectedItem Is Nothing Then Exit Sub
        li_CkAct = CType(cboCkActMulti.SelectedItem, cListItem).Id
        If IsNumeric(txtCkNumMulti.Text) Then
            ls_Num = txtCkNumMulti.Text
        Else
            ls_Num = "0"
        End If
        mo_Ex.SaveSetting("Next Check Number: " & CStr(li_CkAct), ls_Num)
    End Sub

    Private Sub chkBusiness_CheckData_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBusiness_CheckData.CheckedChanged
        lblBusiness_CheckData.Enabled = chkBusiness_CheckData.Checked
        txtBusiness_CheckData.Enabled = chkBusiness_CheckData.Checked
        btnBusiness_CheckData.Enabled = chkBusiness_CheckData.Checked
    End Sub

    Private Sub chkBusiness_GLData_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBusiness_GLData.CheckedChanged
        lblBusiness_GLData.Enabled = chkBusiness_GLData.Checked
        txtBusiness_GLData.Enabled = chkBusiness_GLData.Checked
        btnBusiness_GLData.Enabled = chkBusiness_GLData.Checked
    End Sub

    ''' <summary>
    ''' Path.GetDirectoryName throws on a path with invalid characters, and the catch then falls
    ''' back to the executable's folder.
    ''' </summary>
    Private Sub btnFileBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFileBrowse.Click
        Dim lo_FileDialog As New System.Windows.Forms.SaveFileDialog

        lo_FileDialog.Title = "Export File"
        Try
            If Not txtFile.Text = "" Then lo_FileDialog.InitialDirectory = System.IO.Path.GetDirectoryName(txtFile.Text)
        Catch
            lo_FileDialog.InitialDirectory = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
        End Try
        ' The first filter is built from the export's description and default extension, followed
        ' by an all-files entry.
        lo_FileDialog.Filter = mo_Ex.FileDiscription & " (*." & mo_Ex.DefaultExtension & ")|*." & mo_Ex.DefaultExtension & "|All Files (*.*)|*.*"
        lo_FileDialog.FilterIndex = 0
        lo_FileDialog.FileName = txtFile.Text
        lo_FileDialog.DefaultExt = mo_Ex.DefaultExtension
        ' With AddExtension off, the dialog does not append DefaultExt to a name typed without
        ' one.
        lo_FileDialog.AddExtension = False

        ' The dialog result is not checked; the text box takes whatever FileName holds when the
        ' dialog closes, which starts as the current text.
        lo_FileDialog.ShowDialog()
        txtFile.Text = lo_FileDialog.FileName

        lo_FileDialog = Nothing
    End Sub

    ''' <summary>
    ''' Works like the export file browser, but for the check report path.
    ''' </summary>
    Private Sub btnBusiness_CheckData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBusiness_CheckData.Click
        Dim lo_FileDialog As New System.Windows.Forms.SaveFileDialog
        lo_FileDialog.Title = "Check Data File"
        Try
            If Not txtBusiness_CheckData.Text = "" Then lo_FileDialog.InitialDirectory = System.IO.Path.GetDirectoryName(txtBusiness_CheckData.Text)
        Catch
            lo_FileDialog.InitialDirectory = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
        End Try
        lo_FileDialog.Filter = "Check Data Files (*." & mo_Ex.DefaultExtension & ")|*." & mo_Ex.DefaultExtension & "|All Files (*.*)|*.*"
        lo_FileDialog.FilterIndex = 0
        lo_FileDialog.FileName = txtBusiness_CheckData.Text
        lo_FileDialog.DefaultExt = mo_Ex.DefaultExtension
        lo_FileDialog.AddExtension = False

        lo_FileDialog.ShowDialog()
        txtBusiness_CheckData.Text = lo_FileDialog.FileName

        lo_FileDialog = Nothing
    End Sub

    ''' <summary>
    ''' Works like the export file browser, but for the general-ledger report path.
    ''' </summary>
    Private Sub btnBusiness_GLData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBusiness_GLData.Click
        Dim lo_FileDialog As New System.Windows.Forms.SaveFileDialog
        lo_FileDialog.Title = "General Ledger File"
        Try
            If Not txtBusiness_GLData.Text = "" Then lo_FileDialog.InitialDirectory = System.IO.Path.GetDirectoryName(txtBusiness_GLData.Text)
        Catch
            lo_FileDialog.InitialDirectory = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
        End Try
        lo_FileDialog.Filter = "General Ledger Files (*." & mo_Ex.DefaultExtension & ")|*." & mo_Ex.DefaultExtension & "|All Files (*.*)|*.*"
        lo_FileDialog.FilterIndex = 0
        lo_FileDialog.FileName = txtBusiness_GLData.Text
        lo_FileDialog.DefaultExt = mo_Ex.DefaultExtension
        lo_FileDialog.AddExtension = False

        lo_FileDialog.ShowDialog()
        txtBusiness_GLData.Text = lo_FileDialog.FileName

        lo_FileDialog = Nothing
    End Sub

    ''' <summary>
    ''' An unreadable run path falls back to "program.exe" in the executable's folder; unlike the
    ''' save browsers, the text box changes only when the dialog returns OK.
    ''' </summary>
    Private Sub btnRunBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRunBrowse.Click
        Dim lo_FileDialog As System.Windows.Forms.OpenFileDialog
        Dim ls_Path As String
        Dim ls_File As String
        Try
            ls_Path = Path.GetDirectoryName(txtRun.Text)
            ls_File = Path.GetFileName(txtRun.Text)
        Catch ex As System.Exception

            ls_Path = Path.GetDirectoryName(Application.ExecutablePath)
            ls_File = "program.exe"
        End Try


        ' Any exception from the dialog is caught and ignored, so the run box keeps its old value.
        Try
            lo_FileDialog = New System.Windows.Forms.OpenFileDialog()

            lo_FileDialog.Title = "Program"
            lo_FileDialog.InitialDirectory = ls_Path
            lo_FileDialog.Filter = "Executable Programs (*.exe)|*.exe|All Files (*.*)|*.*"
            lo_FileDialog.FilterIndex = 0
            lo_FileDialog.FileName = ls_File
            lo_FileDialog.DefaultExt = "exe"

            If lo_FileDialog.ShowDialog() = DialogResult.OK Then
                txtRun.Text = lo_FileDialog.FileName
            End If
        Catch ex As System.Exception
        Finally
            lo_FileDialog = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as the run browser, applied to the viewer path.
    ''' </summary>
    Private Sub btnViewerBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnViewerBrowse.Click
        Dim lo_FileDialog As System.Windows.Forms.OpenFileDialog
        Dim ls_Path As String
        Dim ls_File As String
        Try
            ls_Path = Path.GetDirectoryName(txtViewer.Text)
            ls_File = Path.GetFileName(txtViewer.Text)
        Catch ex As System.Exception

            ls_Path = Path.GetDirectoryName(Application.ExecutablePath)
            ls_File = "program.exe"
        End Try


        Try
            lo_FileDialog = New System.Windows.Forms.OpenFileDialog()

            lo_FileDialog.Title = "Viewer"
            lo_FileDialog.InitialDirectory = ls_Path
            lo_FileDialog.Filter = "Executable Programs (*.exe)|*.exe|All Files (*.*)|*.*"
            lo_FileDialog.FilterIndex = 0
            lo_FileDialog.FileName = ls_File
            lo_FileDialog.DefaultExt = "exe"

            If lo_FileDialog.ShowDialog() = DialogResult.OK Then
                txtViewer.Text = lo_FileDialog.FileName
            End If
        Catch ex As System.Exception
        Finally
            lo_FileDialog = Nothing
        End Try
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Writes only the settings whose panels this export kind shows, plus the run and viewer
    ''' settings, which are always written; after the first save the close button reads "Close".
    ''' </summary>
    Private Sub Save()
        btnClose.Text = "Close"

        Dim ls_Value As String

        ' The saved value is the selected entry's Id, so choosing "All Checking Accounts" stores
        ' 0.
        If mb_CkAccount_Show = True Then mo_Ex.SaveSetting("Checking Account", CType(cboCkAct.SelectedItem, cListItem).Id)
        If mb_ExportFile_Show = True Then mo_Ex.SaveSetting("Export File", txtFile.Text)

        If mb_BusinessFiles_Show = True Then
            mo_Ex.SaveSetting("Include Check Data", chkBusiness_CheckData.Checked)
            mo_Ex.SaveSetting("Check File", txtBusiness_CheckData.Text)
            mo_Ex.SaveSetting("Include GL Data", chkBusiness_GLData.Checked)
            mo_Ex.SaveSetting("GL File", txtBusiness_GLData.Text)
        End If

        If mb_Items_Show = True Then
            If rdoItemsAll.Checked = True Then
                ls_Value = "1"
            Else
                ls_Value = "0"
            End If
            mo_Ex.SaveSetting("Include All Items", ls_Value)
        End If


        ' Both check-number groups write "Check Number Option", but no export kind in Load sets
        ' both flags, so at most one of them writes it on a given save.
        If mb_CkNumbersSingle_Show = True Then
            If rdoCkToBePrintedSingle.Checked = True Then
                ls_Value = "To Be Printed"
            ElseIf rdoCkNewSingle.Checked = True Then
                ls_Value = "New"
            Else
                ls_Value = "Existing"
            End If
            mo_Ex.SaveSetting("Check Number Option", ls_Value)
        End If

        If mb_CkNumbersMulti_Show = True Then
            If rdoCkToBePrintedMulti.Checked = True Then
                ls_Value = "To Be Printed"
            ElseIf rdoCkNewMulti.Checked = True Then
                ls_Value = "New"
            Else
                ls_Value = "Existing"
            End If
            mo_Ex.SaveSetting("Check Number Option", ls_Value)
        End If

        mo_Ex.SaveSetting("Run File", txtRun.Text)
        mo_Ex.SaveSetting("Viewer File", txtViewer.Text)
        mo_Ex.SaveSetting("Viewer Use Quotes", chkViewer.Checked)
    End Sub

    ''' <summary>
    ''' Loads the stored next number for every account in the multi list into the array slot equal
    ''' to its Id; an account without a setting gets 0.
    ''' </summary>
    Private Sub FillNextCheckNumberArray()
        Dim li_Loop As Integer
        Dim li_CkAct As Integer

        For li_Loop = 0 To cboCkActMulti.Items.Count - 1
            li_CkAct = CType(cboCkActMulti.Items(li_Loop), cListItem).Id

            ' ReDim Preserve grows the array to the largest Id and keeps earlier values; e.g. Ids
            ' 1, 2 and 7 grow it to slots 0..7, and slots 3 to 6 stay 0.
            If li_CkAct > mi_NextCkNum.GetUpperBound(0) Then
                ReDim Preserve mi_NextCkNum(li_CkAct)
            End If

            mi_NextCkNum(li_CkAct) = CInt(mo_Ex.GetSetting("Next Check Number: " & CStr(li_CkAct), "0"))
        Next li_Loop
    End Sub

    ''' <summary>
    ''' Shows the stored next number for the selected account, read straight from settings rather
    ''' than from the array; it needs an account to be selected.
    ''' </summary>
    Private Sub FillNextCheckNumberText()
        Dim li_CkAct As Integer

        li_CkAct = CType(cboCkActMulti.SelectedItem, cListItem).Id

        txtCkNumMulti.Text = mo_Ex.GetSetting("Next Check Number: " & CStr(li_CkAct), "0")
    End Sub

#End Region

End Class
