' A setup dialog for the Type-1 timesheet options of the current company. The constructor takes a
' mode that decides which option groups are visible and how tall the form is. The Load handler
' fills the income combo boxes from the aCoInc table, then restores each saved choice through
' go_Company.GetSetting, falling back to a default when nothing is stored. The overtime radio
' buttons enable only the controls of the chosen option, and OK writes every setting back through
' SaveSetting before closing. The mode stays in me_Mode for the whole life of the form and also
' picks the help topic.
Imports RenbeTix.Support

Public Class frmTmType1_Setup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set once by the constructor and never changed afterwards; read by Load for the window title
    ''' and by ShowHelp to choose the topic.
    ''' </summary>
    Private me_Mode As TGeneral.ppTmMode

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent has to run before the Select Case below, because that block sets
    ''' properties on grpClock and grpDays, which InitializeComponent creates.
    ''' </summary>
    Public Sub New(ByVal ae_Mode As TGeneral.ppTmMode)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        me_Mode = ae_Mode

        ' The heights follow from which groups are shown. A shows neither group at 388, so the
        ' clock group adds 84 (472 for B and C) and the days group adds 64 (452 for E), and F with
        ' both comes to 388 + 84 + 64 = 536. A mode not listed here keeps the designer's height
        ' and visibility.
        Select Case me_Mode
            Case TGeneral.ppTmMode.A_Mode
                Me.Height = 388
                grpClock.Visible = False
                grpDays.Visible = False

            Case TGeneral.ppTmMode.B_Mode, _
                 TGeneral.ppTmMode.C_Mode
                Me.Height = 472
                grpClock.Visible = True
                grpDays.Visible = False

            Case TGeneral.ppTmMode.E_Mode
                Me.Height = 452
                grpClock.Visible = False
                ' In E only the days group is shown, so it is moved into the clock group's slot
                ' and no empty gap is left where the hidden clock group sits. That is why E is
                ' shorter than F.
                grpDays.Location = grpClock.Location
                grpDays.Visible = True

            Case TGeneral.ppTmMode.F_Mode
                Me.Height = 536
                grpClock.Visible = True
                grpDays.Visible = True
        End Select
    End Sub

#End Region

#Region " Form Load "

    ''' <summary>
    ''' Order matters here. The combos are filled before any saved Id is looked up, and checking a
    ''' radio button raises rdoOT_CheckedChanged, which sets which overtime controls are enabled.
    ''' </summary>
    Private Sub frmTmType1_Setup_Load( _
       ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim lsql As String
        Dim lo_sql As New OleDb.OleDbCommand
        Dim lo_Read As OleDb.OleDbDataReader

        Dim li_Setting As Integer
        Dim i As Integer

        Dim ll_Temp As Integer
        Dim lo_Item As cListItem

        ' The title names the mode through TmModeAsString, so the same form reads differently for
        ' each mode it was built with.
        Me.Text = " Timesheet Setup: Mode " & TGeneral.TmModeAsString(me_Mode)
        ' The command runs on the company's shared connection. Nothing here opens it, and
        ' ExecuteReader needs an open connection.
        lo_sql.Connection = go_Company.Connection
        ' Only income rows whose Calculation is 1, 7 or 8 are offered, in ListPosition order. The
        ' numbers are joined into the SQL text as literals.
        lsql = "SELECT Id, Title FROM aCoInc"
        lsql = lsql & " WHERE Calculation = " & 1
        lsql = lsql & " OR Calculation = " & 7
        lsql = lsql & " OR Calculation = " & 8
        lsql = lsql & " ORDER BY ListPosition"

        lo_sql.CommandText = lsql
        lo_Read = lo_sql.ExecuteReader

        ' Each combo is cleared first so its items do not double if Load runs again. DisplayMember
        ' makes the combo show the member called Display of each cListItem, while the code reads
        ' its Id.
        cboOTNone.Items.Clear()
        cboOTNone.DisplayMember = "Display"
        cboOTPayroll_Rg.Items.Clear()
        cboOTPayroll_Rg.DisplayMember = "Display"
        cboOTPayroll_Ot.Items.Clear()
        cboOTPayroll_Ot.DisplayMember = "Display"
        cboOTDaily_Rg.Items.Clear()
        cboOTDaily_Rg.DisplayMember = "Display"
        cboOTDaily_Ot.Items.Clear()
        cboOTDaily_Ot.DisplayMember = "Display"
        cboOTBoth_Rg.Items.Clear()
        cboOTBoth_Rg.DisplayMember = "Display"
        cboOTBoth_Ot.Items.Clear()
        cboOTBoth_Ot.DisplayMember = "Display"

        ' One cListItem per row is added to all seven combos. Because items are added directly
        ' rather than bound, each combo keeps its own SelectedIndex, so the shared items do not
        ' tie their selections together.
        While lo_Read.Read()
            lo_Item = New cListItem(CType(lo_Read.Item("Title"), String), _
                                    CType(lo_Read.Item("Id"), Integer))
            cboOTNone.Items.Add(lo_Item)
            cboOTPayroll_Rg.Items.Add(lo_Item)
            cboOTPayroll_Ot.Items.Add(lo_Item)
            cboOTDaily_Rg.Items.Add(lo_Item)
            cboOTDaily_Ot.Items.Add(lo_Item)
            cboOTBoth_Rg.Items.Add(lo_Item)
            cboOTBoth_Ot.Items.Add(lo_Item)
        End While

        ' The reader is closed once every row has been read, which frees the connection for other
        ' commands.
        lo_Read.Close()

        ' The stored option comes back as an Integer, with 0 as the default. A value that matches
        ' no case sets no radio button here, and in that case the designer's checked and enabled
        ' state stands.
        li_Setting = CType(go_Company.GetSetting("Timesheet", _
                                                 "Type-1 Overtime Option", _
                                                 0), Integer)
        Select Case li_Setting
            Case TGeneral.ppTmOTOption.None
                rdoOTNone.Checked = True
            Case TGeneral.ppTmOTOption.Payroll
                rdoOTPayroll.Checked = True
            Case TGeneral.ppTmOTOption.Daily
                rdoOTDaily.Checked = True
            Case TGeneral.ppTmOTOption.Both
                rdoOTBoth.Checked = True
        End Select


        ' none
        Dim ll_Reg As Integer = clsCoInc.GetId(cEnum.IncAnchor.Regular)

        ' This is the pattern for every income combo. It reads the saved Id, selects the item with
        ' that Id, and otherwise falls back to the first item. For example, a saved Id of 12 that
        ' no longer appears in the list leaves SelectedIndex at -1 after the loop, and the block
        ' below then selects index 0.
        ll_Temp = CType(go_Company.GetSetting( _
                            "Timesheet", _
                            "Type-1 OTNone Regular", _
                            ll_Reg), Integer)

        For i = 0 To cboOTNone.Items.Count - 1
            lo_Item = CType(cboOTNone.Items(i), cListItem)
            If lo_Item.Id = ll_Temp Then
                cboOTNone.SelectedIndex = i
                Exit For
            End If
        Next
        ' The Count check matters because setting SelectedIndex to 0 on an empty combo raises
        ' ArgumentOutOfRangeException. With no income rows the combo keeps -1, and OK then skips
        ' saving that value.
        If cboOTNone.Items.Count > 0 Then
            If cboOTNone.SelectedIndex = -1 Then
                cboOTNone.SelectedIndex = 0
            End If
        End If

        ' Payroll
        txtOTPayroll.Text = _
              go_Company.GetSetting("Timesheet", _
                                    "Type-1 OTPayroll CutPayroll", "40")
        ll_Temp = CType(go_Company.GetSetting( _
                        "Timesheet", _
                        "Type-1 OTPayroll Regular", _
                        ll_Reg), Integer)

        For i = 0 To cboOTPayroll_Rg.Items.Count - 1
            lo_Item = CType(cboOTPayroll_Rg.Items(i), cListItem)
            If lo_Item.Id = ll_Temp Then
                cboOTPayroll_Rg.SelectedIndex = i
                Exit For
            End If
        Next
        If cboOTPayroll_Rg.Items.Count > 0 Then
            If cboOTPayroll_Rg.SelectedIndex = -1 Then
                cboOTPayroll_Rg.SelectedIndex = 0
            End If
        End If

        ' Daily
        txtOTDaily.Text = go_Company.GetSetting( _
                                "Timesheet", _
                                "Type-1 OTDaily CutDaily", "8")
        ll_Temp = CType(go_Company.GetSetting( _
                            "Timesheet", _
                            "Type-1 OTDaily Regular", _
                            ll_Reg), Integer)

        For i = 0 To cboOTDaily_Rg.Items.Count - 1
            lo_Item = CType(cboOTDaily_Rg.Items(i), cListItem)
            If lo_Item.Id = ll_Temp Then
                cboOTDaily_Rg.SelectedIndex = i
                Exit For
            End If
        Next
        If cboOTDaily_Rg.Items.Count > 0 Then
            If cboOTDaily_Rg.SelectedIndex = -1 Then
                cboOTDaily_Rg.SelectedIndex = 0
            End If
        End If

        ' Both
        txtOTBoth_Daily.Text = go_Company.GetSetting("Timesheet", _
                                                     "Type-1 OTBoth CutDaily", _
                                                     "8")
        txtOTBoth_Payroll.Text = go_Company.GetSetting("Timesheet", _
                                                       "Type-1 OTBoth CutPayroll", _
                                                       "40")
        ll_Temp = CType(go_Company.GetSetting("Timesheet", _
                                              "Type-1 OTBoth Regular", _
                                              ll_Reg), Integer)

        For i = 0 To cboOTBoth_Rg.Items.Count - 1
            lo_Item = CType(cboOTBoth_Rg.Items(i), cListItem)
            If lo_Item.Id = ll_Temp Then
                cboOTBoth_Rg.SelectedIndex = i
                Exit For
            End If
        Next
        If cboOTBoth_Rg.Items.Count > 0 Then
            If cboOTBoth_Rg.SelectedIndex = -1 Then
                cboOTBoth_Rg.SelectedIndex = 0
            End If
        End If


        ' Overtime
        Dim ll_OT As Integer = clsCoInc.GetId(cEnum.IncAnchor.OverTime)

        ll_Temp = CType(go_Company.GetSetting( _
                            "Timesheet", _
                            "Type-1 OTPayroll Overtime", _
                            ll_OT), Integer)

        For i = 0 To cboOTPayroll_Ot.Items.Count - 1
            lo_Item = CType(cboOTPayroll_Ot.Items(i), cListItem)
            If lo_Item.Id = ll_Temp Then
                cboOTPayroll_Ot.SelectedIndex = i
                Exit For
            End If
        Next
        If cboOTPayroll_Ot.Items.Count > 0 Then
            If cboOTPayroll_Ot.SelectedIndex = -1 Then
                cboOTPayroll_Ot.SelectedIndex = 0
            End If
        End If

        ll_Temp = CType(go_Company.GetSetting("Timesheet", _
                                              "Type-1 OTDaily Overtime", _
                                              ll_OT), Integer)

        For i = 0 To cboOTDaily_Ot.Items.Count - 1
            lo_Item = CType(cboOTDaily_Ot.Items(i), cListItem)
            If lo_Item.Id = ll_Temp Then
                cboOTDaily_Ot.SelectedIndex = i
                Exit For
            End If
        Next
        If cboOTDaily_Ot.Items.Count > 0 Then
            If cboOTDaily_Ot.SelectedIndex = -1 Then
                cboOTDaily_Ot.SelectedIndex = 0
            End If
        End If

        ll_Temp = CType(go_Company.GetSetting("Timesheet", _
                                              "Type-1 OTBoth Overtime", _
                                              ll_OT), Integer)

        For i = 0 To cboOTBoth_Ot.Items.Count - 1
            lo_Item = CType(cboOTBoth_Ot.Items(i), cListItem)
            If lo_Item.Id = ll_Temp Then
                cboOTBoth_Ot.SelectedIndex = i
                Exit For
            End If
        Next
        If cboOTBoth_Ot.Items.Count > 0 Then
            If cboOTBoth_Ot.SelectedIndex = -1 Then
                cboOTBoth_Ot.SelectedIndex = 0
            End If
        End If

        ' The clock choices are a fixed list whose Ids 1 to 4 are the values stored under "Type-1
        ' Clock Option".
        cboClockOption.Items.Clear()
        cboClockOption.DisplayMember = "Display"
        cboClockOption.Items.Add(New cListItem("12-Hour Clock", 1))
        cboClockOption.Items.Add(New cListItem("24-Hour Clock", 2))
        cboClockOption.Items.Add(New cListItem("Decimal 12-Hour Clock", 3))
        cboClockOption.Items.Add(New cListItem("Decimal 24-Hour Clock", 4))

        Dim lli_Clock As TGeneral.ppTmClockOption
        ' The setting is read as an Integer, default 1, and held in the enum. The loop compares it
        ' with each item's Id by numeric value. Unlike the income combos, there is no fallback to
        ' the first item, so a stored value outside 1 to 4 leaves nothing selected.
        lli_Clock = CType(go_Company.GetSetting( _
                            "Timesheet", _
                            "Type-1 Clock Option", _
                            1), Integer)
        For i = 0 To cboClockOption.Items.Count - 1
            lo_Item = CType(cboClockOption.Items(i), cListItem)
            If lo_Item.Id = lli_Clock Then
                cboClockOption.SelectedIndex = i
                Exit For
            End If
        Next

        ' The rounding choices are likewise fixed, with Ids 1 to 4 stored under "Type-1 Round
        ' Option" and a default of 1. They have the same no-fallback lookup as the clock list.
        cboRoundOption.Items.Clear()
        cboRoundOption.DisplayMember = "Display"
        cboRoundOption.Items.Add(New cListItem("To two decimal places (0.01 hours)", 1))
        cboRoundOption.Items.Add(New cListItem("To the nearest tenth of an hour (0.1 hours)", 2))
        cboRoundOption.Items.Add(New cListItem("To the nearest quarter hour (0.25 hours)", 3))
        cboRoundOption.Items.Add(New cListItem("Up to the next quarter hour (0.25 hours)", 4))

        Dim llo_Round As TGeneral.ppTmRoundOption
        llo_Round = CType(go_Company.GetSetting( _
                            "Timesheet", _
                            "Type-1 Round Option", _
                            1), Integer)
        For i = 0 To cboRoundOption.Items.Count - 1
            lo_Item = CType(cboRoundOption.Items(i), cListItem)
            If lo_Item.Id = llo_Round Then
                cboRoundOption.SelectedIndex = i
                Exit For
            End If
        Next

        ' The stored text, default "5", is converted with CType. Text that is not numeric raises
        ' InvalidCastException, and a number outside the NumericUpDown's Minimum and Maximum
        ' raises ArgumentOutOfRangeException.
        nud.Value = CType(go_Company.GetSetting( _
                            "Timesheet", _
                            "Type-1 Days Displayed", _
                            "5"), Integer)

    End Sub

#End Region

#Region " rdoOT_CheckedChanged "

    ''' <summary>
    ''' One handler serves all four radio buttons. It rebuilds the whole enabled state from the
    ''' current Checked values each time, so it gives the same result whichever button raised the
    ''' event. Only the controls of the selected option are enabled. The final Else covers rdoOTBoth
    ''' and also any state in which none of the first three is checked.
    ''' </summary>
    Private Sub rdoOT_CheckedChanged( _
       ByVal sender As Object, ByVal e As System.EventArgs) _
       Handles rdoOTBoth.CheckedChanged, rdoOTDaily.CheckedChanged, rdoOTPayroll.CheckedChanged, rdoOTNone.CheckedChanged

        If rdoOTNone.Checked Then
            lblOTNone.Enabled = True
            cboOTNone.Enabled = True
            lblOTPayroll_1.Enabled = False
            txtOTPayroll.Enabled = False
            lblOTPayroll_2.Enabled = False
            cboOTPayroll_Rg.Enabled = False
            lblOTPayroll_3.Enabled = False
            cboOTPayroll_Ot.Enabled = False
            lblOTDaily_1.Enabled = False
            txtOTDaily.Enabled = False
            lblOTDaily_2.Enabled = False
            cboOTDaily_Rg.Enabled = False
            lblOTDaily_3.Enabled = False
            cboOTDaily_Ot.Enabled = False
            lblOTBoth_1.Enabled = False
            cboOTBoth_Rg.Enabled = False
            lblOTBoth_2.Enabled = False
            txtOTBoth_Daily.Enabled = False
            lblOTBoth_3.Enabled = False
            txtOTBoth_Payroll.Enabled = False
            lblOTBoth_4.Enabled = False
            lblOTBoth_5.Enabled = False
            cboOTBoth_Ot.Enabled = False
        ElseIf rdoOTPayroll.Checked Then
            lblOTNone.Enabled = False
            cboOTNone.Enabled = False
            lblOTPayroll_1.Enabled = True
            txtOTPayroll.Enabled = True
            lblOTPayroll_2.Enabled = True
            cboOTPayroll_Rg.Enabled = True
            lblOTPayroll_3.Enabled = True
            cboOTPayroll_Ot.Enabled = True
            lblOTDaily_1.Enabled = False
            txtOTDaily.Enabled = False
            lblOTDaily_2.Enabled = False
            cboOTDaily_Rg.Enabled = False
            lblOTDaily_3.Enabled = False
            cboOTDaily_Ot.Enabled = False
            lblOTBoth_1.Enabled = False
            cboOTBoth_Rg.Enabled = False
            lblOTBoth_2.Enabled = False
            txtOTBoth_Daily.Enabled = False
            lblOTBoth_3.Enabled = False
            txtOTBoth_Payroll.Enabled = False
            lblOTBoth_4.Enabled = False
            lblOTBoth_5.Enabled = False
            cboOTBoth_Ot.Enabled = False
        ElseIf rdoOTDaily.Checked Then
            lblOTNone.Enabled = False
            cboOTNone.Enabled = False
            lblOTPayroll_1.Enabled = False
            txtOTPayroll.Enabled = False
            lblOTPayroll_2.Enabled = False
            cboOTPayroll_Rg.Enabled = False
            lblOTPayroll_3.Enabled = False
            cboOTPayroll_Ot.Enabled = False
            lblOTDaily_1.Enabled = True
            txtOTDaily.Enabled = True
            lblOTDaily_2.Enabled = True
            cboOTDaily_Rg.Enabled = True
            lblOTDaily_3.Enabled = True
            cboOTDaily_Ot.Enabled = True
            lblOTBoth_1.Enabled = False
            cboOTBoth_Rg.Enabled = False
            lblOTBoth_2.Enabled = False
            txtOTBoth_Daily.Enabled = False
            lblOTBoth_3.Enabled = False
            txtOTBoth_Payroll.Enabled = False
            lblOTBoth_4.Enabled = False
            lblOTBoth_5.Enabled = False
            cboOTBoth_Ot.Enabled = False
        Else
            lblOTNone.Enabled = False
            cboOTNone.Enabled = False
            lblOTPayroll_1.Enabled = False
            txtOTPayroll.Enabled = False
            lblOTPayroll_2.Enabled = False
            cboOTPayroll_Rg.Enabled = False
            lblOTPayroll_3.Enabled = False
            cboOTPayroll_Ot.Enabled = False
            lblOTDaily_1.Enabled = False
            txtOTDaily.Enabled = False
            lblOTDaily_2.Enabled = False
            cboOTDaily_Rg.Enabled = False
            lblOTDaily_3.Enabled = False
            cboOTDaily_Ot.Enabled = False
            lblOTBoth_1.Enabled = True
            cboOTBoth_Rg.Enabled = True
            lblOTBoth_2.Enabled = True
            txtOTBoth_Daily.Enabled = True
            lblOTBoth_3.Enabled = True
            txtOTBoth_Payroll.Enabled = True
            lblOTBoth_4.Enabled = True
            lblOTBoth_5.Enabled = True
            cboOTBoth_Ot.Enabled = True
        End If
    End Sub

#End Region

#Region " btnOK_Click "

    ''' <summary>
    ''' The option comes from the radio buttons, and the final Else saves Both when none of the
    ''' first three is checked. Every group's values are saved, not just those of the active option,
    ''' so switching options later brings back the other groups' last entries.
    ''' </summary>
    Private Sub btnOK_Click( _
       ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim lo_Item As cListItem
        Dim ll_temp As Integer
        Dim llo_Round As TGeneral.ppTmRoundOption
        Dim lli_Clock As TGeneral.ppTmClockOption
        Dim li_Option As TGeneral.ppTmOTOption

        If rdoOTNone.Checked Then
            li_Option = TGeneral.ppTmOTOption.None

        ElseIf rdoOTPayroll.Checked Then
            li_Option = TGeneral.ppTmOTOption.Payroll
        ElseIf rdoOTDaily.Checked Then
            li_Option = TGeneral.ppTmOTOption.Daily
        Else
            li_Option = TGeneral.ppTmOTOption.Both
        End If
        ' The option is stored as its Integer value, which Load reads back with CType and matches
        ' against the same enum cases.
        go_Company.SaveSetting("Timesheet", _
                               "Type-1 Overtime Option", _
                               CType(li_Option, Integer))

        ' none
        lo_Item = CType(cboOTNone.SelectedItem, cListItem)
        If Not lo_Item Is Nothing Then
            ll_temp = lo_Item.Id
            go_Company.SaveSetting("Timesheet", _
                                   "Type-1 OTNone Regular", _
                                   CType(ll_temp, Integer))
        End If

        ' Payroll
        go_Company.SaveSetting("TimeSheet", _
                               "Type-1 OTPayroll CutPayroll", _
                               txtOTPayroll.Text)
        lo_Item = CType(cboOTPayroll_Rg.SelectedItem, cListItem)
        If Not lo_Item Is Nothing Then
            ll_temp = lo_Item.Id
            go_Company.SaveSetting("Timesheet", _
                                   "Type-1 OTPayroll Regular", _
                                   CType(ll_temp, Integer))
        End If
        lo_Item = CType(cboOTPayroll_Ot.SelectedItem, cListItem)
        If Not lo_Item Is Nothing Then
            ll_temp = lo_Item.Id
            go_Company.SaveSetting("Timesheet", _
                                   "Type-1 OTPayroll Overtime", _
                                   CType(ll_temp, Integer))
        End If

        ' Daily
        go_Company.SaveSetting("TimeSheet", _
                               "Type-1 OTDaily CutDaily", _
                               txtOTDaily.Text)
        lo_Item = CType(cboOTDaily_Rg.SelectedItem, cListItem)
        If Not lo_Item Is Nothing Then
            ll_temp = lo_Item.Id
            go_Company.SaveSetting("Timesheet", _
                                   "Type-1 OTDaily Regular", _
                                   CType(ll_temp, Integer))
        End If
        lo_Item = CType(cboOTDaily_Ot.SelectedItem, cListItem)
        If Not lo_Item Is Nothing Then
            ll_temp = lo_Item.Id
            go_Company.SaveSetting("Timesheet", _
                                   "Type-1 OTDaily Overtime", _
                                   CType(ll_temp, Integer))
        End If

        ' Both
        go_Company.SaveSetting("TimeSheet", _
                               "Type-1 OTBoth CutDaily", _
                               txtOTBoth_Daily.Text)
        go_Company.SaveSetting("TimeSheet", _
                               "Type-1 OTBoth CutPayroll", _
                               txtOTBoth_Payroll.Text)

        lo_Item = CType(cboOTBoth_Rg.SelectedItem, cListItem)
        If Not lo_Item Is Nothing Then
            ll_temp = lo_Item.Id
            go_Company.SaveSetting("Timesheet", _
                                   "Type-1 OTBoth Regular", _
                                   CType(ll_temp, Integer))
        End If
        lo_Item = CType(cboOTBoth_Ot.SelectedItem, cListItem)
        If Not lo_Item Is Nothing Then
            ll_temp = lo_Item.Id
            go_Company.SaveSetting("Timesheet", _
                                   "Type-1 OTBoth Overtime", _
                                   CType(ll_temp, Integer))
        End If

        ' The selected item's Id is cast to the enum and back to Integer, so the stored number is
        ' the list Id itself, 1 to 4.
        lo_Item = CType(cboClockOption.SelectedItem, cListItem)
        lli_Clock = CType(lo_Item.Id, TGeneral.ppTmClockOption)
        go_Company.SaveSetting("Timesheet", _
                               "Type-1 Clock Option", _
                               CType(lli_Clock, Integer))

        lo_Item = CType(cboRoundOption.SelectedItem, cListItem)
        llo_Round = CType(lo_Item.Id, TGeneral.ppTmRoundOption)
        go_Company.SaveSetting("Timesheet", _
                               "Type-1 Round Option", _
                               CType(llo_Round, Integer))

        ' The spinner's value is stored and later read back in Load by converting the stored
        ' setting to Integer.
        go_Company.SaveSetting("Timesheet", _
                               "Type-1 Days Displayed", _
                               nud.Value)

        ' Settings are written only on this path. The form closes straight after the last
        ' SaveSetting.
        Close()
    End Sub

#End Region

#Region " btnCancel_Click "

    ''' <summary>
    ''' Closes without calling SaveSetting, so any edits made in the dialog are discarded and the
    ''' stored settings stay as they were.
    ''' </summary>
    Private Sub btnCancel_Click( _
       ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

#End Region

#Region " btnHelp_Click "

    ''' <summary>
    ''' The Help button and the F1 key both go through ShowHelp, so they always open the same topic
    ''' for the current mode.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

#End Region

#Region " FormHelpRequested "

    Private Sub FormHelpRequested( _
       ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
       Handles MyBase.HelpRequested
        ' Setting Handled stops the HelpRequested event from being passed on to parent controls,
        ' so only the topic chosen by ShowHelp is shown.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

#End Region

#Region " ShowHelp "

    ''' <summary>
    ''' The topic follows me_Mode, and B and C get separate topics even though they share a layout.
    ''' A mode not listed opens no help. fMain is passed to ShowHelpTopic as its first argument.
    ''' </summary>
    Private Sub ShowHelp()
        Select Case me_Mode
            Case TGeneral.ppTmMode.A_Mode
                cGenB.ShowHelpTopic(fMain, "Tm_ModeA")
            Case TGeneral.ppTmMode.B_Mode
                cGenB.ShowHelpTopic(fMain, "Tm_ModeB")
            Case TGeneral.ppTmMode.C_Mode
                cGenB.ShowHelpTopic(fMain, "Tm_ModeC")
            Case TGeneral.ppTmMode.E_Mode
                cGenB.ShowHelpTopic(fMain, "Tm_ModeE")
            Case TGeneral.ppTmMode.F_Mode
                cGenB.ShowHelpTopic(fMain, "Tm_ModeF")
        End Select
    End Sub

#End Region

End Class
