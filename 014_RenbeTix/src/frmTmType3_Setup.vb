' Lets the user configure the type-3 timesheet settings and stores them as company settings: the
' overtime option, the regular and overtime income types for each option, the hour cutoffs, the
' clock format and the rounding rule. The mode passed to the constructor fixes the form height,
' whether the clock group shows, the caption and the help topic. Load fills seven income combos
' from the aCoInc table and then restores saved settings, falling back to built-in defaults. The
' radio handler enables only the controls of the chosen overtime option. OK writes every setting
' back and closes the form.
Imports RenbeTix.Support

Public Class frmTmType3_Setup

    Public Sub New(ByVal ae_Mode As TGeneral.ppTmMode)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        me_Mode = ae_Mode

        Select Case me_Mode
            Case TGeneral.ppTmMode.H_Mode
                Me.Height = 388
                grpClock.Visible = False

            Case TGeneral.ppTmMode.I_Mode
                Me.Height = 472
                grpClock.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Set only in the constructor. Load reads it for the caption and ShowHelp reads it to choose a
    ''' help topic.
    ''' </summary>
    Private me_Mode As TGeneral.ppTmMode

    ''' <summary>
    ''' Work runs in a fixed order: fill the income combos, select the overtime radio, restore the
    ''' regular and overtime selections and the cutoff texts, then build and select the clock and
    ''' rounding lists. The selection searches depend on the combos already being filled.
    ''' </summary>
    Private Sub frmTmType3_Setup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = " Timesheet Setup: Mode " & TGeneral.TmModeAsString(me_Mode)

        ''' Load Income/Hour Types.
        Dim ln_Command As New OleDb.OleDbCommand
        ' The query runs on the company's shared connection held by go_Company.
        ln_Command.Connection = go_Company.Connection

        ' Only income types whose calculation is amount, amount-base-hourly or hours are offered.
        ' The enum values are inserted into the SQL as integers, and ORDER BY ListPosition sets
        ' the order the combos show.
        ln_Command.CommandText = "SELECT Id, Title FROM aCoInc" & _
                                 " WHERE Calculation = " & CInt(cEnum.IncCalc.Amount) & _
                                    " OR Calculation = " & CInt(cEnum.IncCalc.Amount_Base_Hourly) & _
                                    " OR Calculation = " & CInt(cEnum.IncCalc.Hours) & _
                                 " ORDER BY ListPosition"

        Dim Dr As OleDb.OleDbDataReader = ln_Command.ExecuteReader
        ' Only slots 0 and 1 of lna_DefaultSelection are used: slot 0 holds the saved regular id
        ' and slot 1 the saved overtime id, each overwritten before every search.
        Dim li_Idx As Integer, li_DefaultId As Integer, lna_DefaultSelection(6) As Integer                       ' Preload all listboxes with selections based on this, since we default to this at first.

        ' Each combo is cleared before filling so that repeated loads don't duplicate entries.
        ' DisplayMember "Display" makes each combo show that member of cListItem while the Id
        ' stays available for saving.
        Me.cboOTNone.Items.Clear()
            Me.cboOTNone.DisplayMember = "Display"
        Me.cboOTPayroll_Rg.Items.Clear()
            Me.cboOTPayroll_Rg.DisplayMember = "Display"
        Me.cboOTPayroll_Ot.Items.Clear()
            Me.cboOTPayroll_Ot.DisplayMember = "Display"
        Me.cboOTDaily_Rg.Items.Clear()
            Me.cboOTDaily_Rg.DisplayMember = "Display"
        Me.cboOTDaily_Ot.Items.Clear()
            Me.cboOTDaily_Ot.DisplayMember = "Display"
        Me.cboOTBoth_Rg.Items.Clear()
            Me.cboOTBoth_Rg.DisplayMember = "Display"
        Me.cboOTBoth_Ot.Items.Clear()
            Me.cboOTBoth_Ot.DisplayMember = "Display"

        ' One cListItem instance is added to all seven combos. Selection is kept per control, so
        ' the combos still select independently.
        While Dr.Read
            Dim Item As New cListItem(CStr(Dr("Title")), CInt(Dr("Id")))

            Me.cboOTNone.Items.Add(Item)
            Me.cboOTPayroll_Rg.Items.Add(Item)
            Me.cboOTPayroll_Ot.Items.Add(Item)
            Me.cboOTDaily_Rg.Items.Add(Item)
            Me.cboOTDaily_Ot.Items.Add(Item)
            Me.cboOTBoth_Rg.Items.Add(Item)
            Me.cboOTBoth_Ot.Items.Add(Item)
        End While
        Dr.Close()

        ' The saved overtime option checks the matching radio, with None as the default. Checking
        ' a radio raises CheckedChanged, so the enabled state of the groups is set here. A stored
        ' value matching no case checks no radio in this step.
        Select Case CInt(go_Company.GetSetting("Timesheet", "Type-3 Overtime Option", TGeneral.ppTmOTOption.None))
            Case TGeneral.ppTmOTOption.None
                Me.rdoOTNone.Checked = True
            Case TGeneral.ppTmOTOption.Payroll
                Me.rdoOTPayroll.Checked = True
            Case TGeneral.ppTmOTOption.Daily
                Me.rdoOTDaily.Checked = True
            Case TGeneral.ppTmOTOption.Both
                Me.rdoOTBoth.Checked = True
        End Select

        ' Load default (if settings not found, load some defaults)
        li_DefaultId = clsCoInc.GetId(cEnum.IncAnchor.Regular)
        ' Each combo is restored by a linear search for the saved Id. If the Id isn't in the list,
        ' for example because the query filtered it out, the combo falls back to its first entry.
        ' Example: a saved Id of 17 with no matching item selects index 0. An empty list leaves
        ' SelectedIndex at -1.
        lna_DefaultSelection(0) = CInt(go_Company.GetSetting("Timesheet", "Type-3 OTNone Regular", li_DefaultId))
        For li_Idx = 0 To Me.cboOTNone.Items.Count - 1                                                  ' Search list for appropriate index.
            If CType(Me.cboOTNone.Items(li_Idx), cListItem).Id = lna_DefaultSelection(0) Then
                Me.cboOTNone.SelectedIndex = li_Idx
                Exit For
            End If
        Next li_Idx
        If Me.cboOTNone.Items.Count > 0 AndAlso Me.cboOTNone.SelectedIndex = -1 _
                Then Me.cboOTNone.SelectedIndex = 0

        ' Cutoff hours are kept as raw text in both directions. The default is "40" for the
        ' payroll cutoff and "8" for the daily cutoff.
        Me.txtOTPayroll.Text = go_Company.GetSetting("Timesheet", "Type-3 OTPayroll CutPayroll", "40")
        lna_DefaultSelection(0) = CInt(go_Company.GetSetting("Timesheet", "Type-3 OTPayroll Regular", li_DefaultId))
        For li_Idx = 0 To Me.cboOTPayroll_Rg.Items.Count - 1
            If CType(Me.cboOTPayroll_Rg.Items(li_Idx), cListItem).Id = lna_DefaultSelection(0) Then
                Me.cboOTPayroll_Rg.SelectedIndex = li_Idx
                Exit For
            End If
        Next li_Idx
        If Me.cboOTPayroll_Rg.Items.Count > 0 AndAlso Me.cboOTPayroll_Rg.SelectedIndex = -1 _
                Then Me.cboOTPayroll_Rg.SelectedIndex = 0

        Me.txtOTDaily.Text = go_Company.GetSetting("Timesheet", "Type-3 OTDaily CutDaily", "8")
        lna_DefaultSelection(0) = CInt(go_Company.GetSetting("Timesheet", "Type-3 OTDaily Regular", li_DefaultId))
        For li_Idx = 0 To Me.cboOTDaily_Rg.Items.Count - 1
            If CType(Me.cboOTDaily_Rg.Items(li_Idx), cListItem).Id = lna_DefaultSelection(0) Then
                Me.cboOTDaily_Rg.SelectedIndex = li_Idx
                Exit For
            End If
        Next li_Idx
        If Me.cboOTDaily_Rg.Items.Count > 0 AndAlso Me.cboOTDaily_Rg.SelectedIndex = -1 _
                Then Me.cboOTDaily_Rg.SelectedIndex = 0

        ' The Both option has two cutoffs of its own, a daily one defaulting to "8" and a payroll
        ' one defaulting to "40", kept apart from the single-option values.
        Me.txtOTBoth_Daily.Text = go_Company.GetSetting("Timesheet", "Type-3 OTBoth CutDaily", "8")
        Me.txtOTBoth_Payroll.Text = go_Company.GetSetting("Timesheet", "Type-3 OTBoth CutPayroll", "40")
        lna_DefaultSelection(0) = CInt(go_Company.GetSetting("Timesheet", "Type-3 OTBoth Regular", li_DefaultId))
        For li_Idx = 0 To Me.cboOTBoth_Rg.Items.Count - 1
            If CType(Me.cboOTBoth_Rg.Items(li_Idx), cListItem).Id = lna_DefaultSelection(0) Then
                Me.cboOTBoth_Rg.SelectedIndex = li_Idx
                Exit For
            End If
        Next li_Idx
        If Me.cboOTBoth_Rg.Items.Count > 0 AndAlso Me.cboOTBoth_Rg.SelectedIndex = -1 _
                Then Me.cboOTBoth_Rg.SelectedIndex = 0

        ' Load overtime
        li_DefaultId = clsCoInc.GetId(cEnum.IncAnchor.Overtime)
        ' li_DefaultId now holds the income type anchored as Overtime. The three overtime combos
        ' fall back to it, and then to their first entry. The None option has no overtime combo.
        lna_DefaultSelection(1) = CInt(go_Company.GetSetting("Timesheet", "Type-3 OTPayroll Overtime", li_DefaultId))
        For li_Idx = 0 To Me.cboOTPayroll_Ot.Items.Count - 1
            If CType(Me.cboOTPayroll_Ot.Items(li_Idx), cListItem).Id = lna_DefaultSelection(1) Then
                Me.cboOTPayroll_Ot.SelectedIndex = li_Idx
                Exit For
            End If
        Next li_Idx
        If Me.cboOTPayroll_Ot.Items.Count > 0 AndAlso Me.cboOTPayroll_Ot.SelectedIndex = -1 _
                Then Me.cboOTPayroll_Ot.SelectedIndex = 0

        lna_DefaultSelection(1) = CInt(go_Company.GetSetting("Timesheet", "Type-3 OTDaily Overtime", li_DefaultId))
        For li_Idx = 0 To Me.cboOTDaily_Ot.Items.Count - 1
            If CType(Me.cboOTDaily_Ot.Items(li_Idx), cListItem).Id = lna_DefaultSelection(1) Then
                Me.cboOTDaily_Ot.SelectedIndex = li_Idx
                Exit For
            End If
        Next li_Idx
        If Me.cboOTDaily_Ot.Items.Count > 0 AndAlso Me.cboOTDaily_Ot.SelectedIndex = -1 _
                Then Me.cboOTDaily_Ot.SelectedIndex = 0

        lna_DefaultSelection(1) = CInt(go_Company.GetSetting("Timesheet", "Type-3 OTBoth Overtime", li_DefaultId))
        For li_Idx = 0 To Me.cboOTBoth_Ot.Items.Count - 1
            If CType(Me.cboOTBoth_Ot.Items(li_Idx), cListItem).Id = lna_DefaultSelection(1) Then
                Me.cboOTBoth_Ot.SelectedIndex = li_Idx
                Exit For
            End If
        Next li_Idx
        If Me.cboOTBoth_Ot.Items.Count > 0 AndAlso Me.cboOTBoth_Ot.SelectedIndex = -1 _
                Then Me.cboOTBoth_Ot.SelectedIndex = 0

        ' These locals hold the saved clock and rounding settings converted back from their stored
        ' integer text.
        Dim ln_ClockOption As TGeneral.ppTmClockOption
        Dim ln_RoundOption As TGeneral.ppTmRoundOption

        Me.cboClockOption.Items.Clear()
        Me.cboClockOption.DisplayMember = "Display"
        ' The four clock choices are fixed, and each item's Id carries the enum value so the saved
        ' setting can be matched by Id. The default is TwelveHour.
        Me.cboClockOption.Items.Add(New cListItem("12-Hour Clock", TGeneral.ppTmClockOption.TwelveHour))
        Me.cboClockOption.Items.Add(New cListItem("24-Hour Clock", TGeneral.ppTmClockOption.TwentyFourHour))
        Me.cboClockOption.Items.Add(New cListItem("Decimal 12-Hour Clock", TGeneral.ppTmClockOption.DecimalTwelveHour))
        Me.cboClockOption.Items.Add(New cListItem("Decimal 24-Hour Clock", TGeneral.ppTmClockOption.DecimalTwentyFourHour))
        ln_ClockOption = CType(CInt(go_Company.GetSetting("Timesheet", "Type-3 Clock Option", TGeneral.ppTmClockOption.TwelveHour)), TGeneral.ppTmClockOption)
        ' These fixed lists are matched the same way as the income combos, but without the
        ' first-entry fallback.
        For li_Idx = 0 To Me.cboClockOption.Items.Count - 1
            If CType(Me.cboClockOption.Items(li_Idx), cListItem).Id = ln_ClockOption Then
                Me.cboClockOption.SelectedIndex = li_Idx
                Exit For
            End If
        Next li_Idx

        Me.cboRoundOption.Items.Clear()
        Me.cboRoundOption.DisplayMember = "Display"
        ' The four rounding choices are fixed, and each Id carries the enum value. The default is
        ' TwoDecimal.
        Me.cboRoundOption.Items.Add(New cListItem("To two decimal places (0.01 hours)", TGeneral.ppTmRoundOption.TwoDecimal))
        Me.cboRoundOption.Items.Add(New cListItem("To the nearest tenth of an hour (0.1 hours)", TGeneral.ppTmRoundOption.NearestTenth))
        Me.cboRoundOption.Items.Add(New cListItem("To the nearest quarter hour (0.25 hours)", TGeneral.ppTmRoundOption.NearestQuarter))
        Me.cboRoundOption.Items.Add(New cListItem("Up to the next quarter hour (0.25 hours)", TGeneral.ppTmRoundOption.UpQuarter))
        ln_RoundOption = CType(CInt(go_Company.GetSetting("Timesheet", "Type-3 Round Option", TGeneral.ppTmRoundOption.TwoDecimal)), TGeneral.ppTmRoundOption)
        For li_Idx = 0 To Me.cboRoundOption.Items.Count - 1
            If CType(Me.cboRoundOption.Items(li_Idx), cListItem).Id = ln_RoundOption Then
                Me.cboRoundOption.SelectedIndex = li_Idx
                Exit For
            End If
        Next li_Idx
    End Sub

    ''' <summary>
    ''' Wired to all four radios, so one switch raises it twice, once for the radio that clears and
    ''' once for the one that checks. The result depends only on the current Checked states, so both
    ''' calls end the same way. Only Enabled changes and the values in disabled groups are kept,
    ''' which lets OK save every group. The final Else branch covers Both, and also the case where
    ''' no radio is checked.
    ''' </summary>
    Private Sub rdoOT_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles rdoOTBoth.CheckedChanged, rdoOTNone.CheckedChanged, rdoOTDaily.CheckedChanged, rdoOTPayroll.CheckedChanged
        ' <none group>
        If Me.rdoOTNone.Checked Then
            Me.lblOTNone.Enabled = True
            Me.cboOTNone.Enabled = True

            Me.lblOTPayroll_1.Enabled = False
            Me.txtOTPayroll.Enabled = False
            Me.lblOTPayroll_2.Enabled = False
            Me.cboOTPayroll_Rg.Enabled = False
            Me.lblOTPayroll_3.Enabled = False
            Me.cboOTPayroll_Ot.Enabled = False

            Me.lblOTDaily_1.Enabled = False
            Me.txtOTDaily.Enabled = False
            Me.lblOTDaily_2.Enabled = False
            Me.cboOTDaily_Rg.Enabled = False
            Me.lblOTDaily_3.Enabled = False
            Me.cboOTDaily_Ot.Enabled = False

            Me.lblOTBoth_1.Enabled = False
            Me.cboOTBoth_Rg.Enabled = False
            Me.lblOTBoth_2.Enabled = False
            Me.txtOTBoth_Daily.Enabled = False
            Me.lblOTBoth_3.Enabled = False
            Me.txtOTBoth_Payroll.Enabled = False
            Me.lblOTBoth_4.Enabled = False
            Me.lblOTBoth_5.Enabled = False
            Me.cboOTBoth_Ot.Enabled = False
            '-----------------------------------
            ' <payroll group>
        ElseIf Me.rdoOTPayroll.Checked Then
            Me.lblOTNone.Enabled = False
            Me.cboOTNone.Enabled = False

            Me.lblOTPayroll_1.Enabled = True
            Me.txtOTPayroll.Enabled = True
            Me.lblOTPayroll_2.Enabled = True
            Me.cboOTPayroll_Rg.Enabled = True
            Me.lblOTPayroll_3.Enabled = True
            Me.cboOTPayroll_Ot.Enabled = True

            Me.lblOTDaily_1.Enabled = False
            Me.txtOTDaily.Enabled = False
            Me.lblOTDaily_2.Enabled = False
            Me.cboOTDaily_Rg.Enabled = False
            Me.lblOTDaily_3.Enabled = False
            Me.cboOTDaily_Ot.Enabled = False

            Me.lblOTBoth_1.Enabled = False
            Me.cboOTBoth_Rg.Enabled = False
            Me.lblOTBoth_2.Enabled = False
            Me.txtOTBoth_Daily.Enabled = False
            Me.lblOTBoth_3.Enabled = False
            Me.txtOTBoth_Payroll.Enabled = False
            Me.lblOTBoth_4.Enabled = False
            Me.lblOTBoth_5.Enabled = False
            Me.cboOTBoth_Ot.Enabled = False
            '-----------------------------------
            ' <daily group>
        ElseIf Me.rdoOTDaily.Checked Then
            Me.lblOTNone.Enabled = False
            Me.cboOTNone.Enabled = False

            Me.lblOTPayroll_1.Enabled = False
            Me.txtOTPayroll.Enabled = False
            Me.lblOTPayroll_2.Enabled = False
            Me.cboOTPayroll_Rg.Enabled = False
            Me.lblOTPayroll_3.Enabled = False
            Me.cboOTPayroll_Ot.Enabled = False

            Me.lblOTDaily_1.Enabled = True
            Me.txtOTDaily.Enabled = True
            Me.lblOTDaily_2.Enabled = True
            Me.cboOTDaily_Rg.Enabled = True
            Me.lblOTDaily_3.Enabled = True
            Me.cboOTDaily_Ot.Enabled = True

            Me.lblOTBoth_1.Enabled = False
            Me.cboOTBoth_Rg.Enabled = False
            Me.lblOTBoth_2.Enabled = False
            Me.txtOTBoth_Daily.Enabled = False
            Me.lblOTBoth_3.Enabled = False
            Me.txtOTBoth_Payroll.Enabled = False
            Me.lblOTBoth_4.Enabled = False
            Me.lblOTBoth_5.Enabled = False
            Me.cboOTBoth_Ot.Enabled = False
            '-----------------------------------
            ' <both group>
        Else
            Me.lblOTNone.Enabled = False
            Me.cboOTNone.Enabled = False

            Me.lblOTPayroll_1.Enabled = False
            Me.txtOTPayroll.Enabled = False
            Me.lblOTPayroll_2.Enabled = False
            Me.cboOTPayroll_Rg.Enabled = False
            Me.lblOTPayroll_3.Enabled = False
            Me.cboOTPayroll_Ot.Enabled = False

            Me.lblOTDaily_1.Enabled = False
            Me.txtOTDaily.Enabled = False
            Me.lblOTDaily_2.Enabled = False
            Me.cboOTDaily_Rg.Enabled = False
            Me.lblOTDaily_3.Enabled = False
            Me.cboOTDaily_Ot.Enabled = False

            Me.lblOTBoth_1.Enabled = True
            Me.cboOTBoth_Rg.Enabled = True
            Me.lblOTBoth_2.Enabled = True
            Me.txtOTBoth_Daily.Enabled = True
            Me.lblOTBoth_3.Enabled = True
            Me.txtOTBoth_Payroll.Enabled = True
            Me.lblOTBoth_4.Enabled = True
            Me.lblOTBoth_5.Enabled = True
            Me.cboOTBoth_Ot.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Every combo holds the same items, so checking cboOTNone alone covers all seven. Without this
    ''' guard, SelectedItem would be Nothing and reading .Id from it would throw.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim ln_ClockOption As TGeneral.ppTmClockOption
        Dim ln_OTOption As TGeneral.ppTmOTOption
        Dim ln_RoundOption As TGeneral.ppTmRoundOption
        If Me.cboOTNone.Items.Count = 0 Then
            MessageBox.Show("No income types are available to select.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' This mirrors the radio handler: anything other than None, Payroll or Daily is saved as
        ' Both.
        If rdoOTNone.Checked = True Then
            ln_OTOption = TGeneral.ppTmOTOption.None
        ElseIf rdoOTPayroll.Checked = True Then
            ln_OTOption = TGeneral.ppTmOTOption.Payroll
        ElseIf rdoOTDaily.Checked = True Then
            ln_OTOption = TGeneral.ppTmOTOption.Daily
        Else
            ln_OTOption = TGeneral.ppTmOTOption.Both
        End If
        ' Every group is saved whichever option is chosen, so switching options later brings back
        ' the earlier values. Enums are saved as integer text, which matches the CInt conversions
        ' in Load.
        go_Company.SaveSetting("Timesheet", "Type-3 Overtime Option", CStr(CInt(ln_OTOption)))
        Dim li_IncId As Integer = CType(Me.cboOTNone.SelectedItem, cListItem).Id
        go_Company.SaveSetting("Timesheet", "Type-3 OTNone Regular", CStr(li_IncId))
        ' Cutoff text is saved exactly as typed.
        go_Company.SaveSetting("TimeSheet", "Type-3 OTPayroll CutPayroll", Me.txtOTPayroll.Text)
        li_IncId = CType(Me.cboOTPayroll_Rg.SelectedItem, cListItem).Id
        go_Company.SaveSetting("Timesheet", "Type-3 OTPayroll Regular", CStr(li_IncId))
        li_IncId = CType(Me.cboOTPayroll_Ot.SelectedItem, cListItem).Id
        go_Company.SaveSetting("Timesheet", "Type-3 OTPayroll Overtime", CStr(li_IncId))
        go_Company.SaveSetting("TimeSheet", "Type-3 OTDaily CutDaily", Me.txtOTDaily.Text)
        li_IncId = CType(Me.cboOTDaily_Rg.SelectedItem, cListItem).Id
        go_Company.SaveSetting("Timesheet", "Type-3 OTDaily Regular", CStr(li_IncId))
        li_IncId = CType(Me.cboOTDaily_Ot.SelectedItem, cListItem).Id
        go_Company.SaveSetting("Timesheet", "Type-3 OTDaily Overtime", CStr(li_IncId))
        go_Company.SaveSetting("TimeSheet", "Type-3 OTBoth CutDaily", Me.txtOTBoth_Daily.Text)
        go_Company.SaveSetting("TimeSheet", "Type-3 OTBoth CutPayroll", Me.txtOTBoth_Payroll.Text)
        li_IncId = CType(Me.cboOTBoth_Rg.SelectedItem, cListItem).Id
        go_Company.SaveSetting("Timesheet", "Type-3 OTBoth Regular", CStr(li_IncId))
        li_IncId = CType(Me.cboOTBoth_Ot.SelectedItem, cListItem).Id
        go_Company.SaveSetting("Timesheet", "Type-3 OTBoth Overtime", CStr(li_IncId))

        ' The clock and rounding Ids are cast back to their enums and saved as integer strings,
        ' the same form Load parses.
        ln_ClockOption = CType(CType(Me.cboClockOption.SelectedItem, cListItem).Id, TGeneral.ppTmClockOption)
        go_Company.SaveSetting("Timesheet", "Type-3 Clock Option", CStr(CInt(ln_ClockOption)))

        ln_RoundOption = CType(CType(Me.cboRoundOption.SelectedItem, cListItem).Id, TGeneral.ppTmRoundOption)
        go_Company.SaveSetting("Timesheet", "Type-3 Round Option", CStr(CInt(ln_RoundOption)))

        ' The form closes after every setting is written.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing without saving leaves every stored setting unchanged.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Me.ShowHelp()
    End Sub

    ''' <summary>
    ''' Marking the event as handled stops the request from passing up to a parent control. This is
    ''' the F1 path, and it shows the same topic as the Help button.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        Me.ShowHelp()
    End Sub

    ''' <summary>
    ''' The help topic follows the mode given to the constructor, and the four J modes share one
    ''' topic. A mode not listed shows no help. fMain is passed along with the topic name.
    ''' </summary>
    Private Sub ShowHelp()
        Select Case Me.me_Mode
            Case TGeneral.ppTmMode.H_Mode
                RenbeTix.Support.cGenB.ShowHelpTopic(fMain, "Tm_ModeH")
            Case TGeneral.ppTmMode.I_Mode
                RenbeTix.Support.cGenB.ShowHelpTopic(fMain, "Tm_ModeI")
            Case TGeneral.ppTmMode.JHourly_Mode, TGeneral.ppTmMode.JPiece_Mode, _
                 TGeneral.ppTmMode.JSales_Mode, TGeneral.ppTmMode.JOther_Mode
                RenbeTix.Support.cGenB.ShowHelpTopic(fMain, "Tm_ModeJ")
        End Select
    End Sub
End Class
