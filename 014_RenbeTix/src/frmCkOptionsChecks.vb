' Edits check-printing preferences that are stored as company settings, and can print blank
' checks. The Load handler fills the name-format lists. It restores every checkbox, radio group,
' text box and pause value from the "Check Options" section, and fills the blank-check account and
' style lists from the "Checks" section. btnOK_Click writes the same keys back in the same
' encoding, so a key's load default matters only until the first save. Radio groups are stored as
' the codes 0 to 3 and checkboxes as Boolean text. The 1099 tab is filled and saved only when the
' filer feature is on, and is removed otherwise. SaveBlank is shared by OK and the blank-print
' button, so blank defaults and the next check number are stored before the form closes or prints.
Imports System.Data.OleDb
Imports RenbeTix.Support

Public Class frmCkOptionsChecks

    ''' <summary>
    ''' Mode passed in by the caller; Load reads it only to choose the 1099 tab when the mode is
    ''' Form1099 and the filer feature is on.
    ''' </summary>
    Private me_Mode As cEnum.ProgramMode
    ''' <summary>
    ''' Check style id from the caller; when it is above zero, Load builds a cCkStyle from it over
    ''' the program connection.
    ''' </summary>
    Private mi_IdCkStyle As Integer
    '*************************************************************
    '* Method: New
    '* Create Date: 4/24/07
    '*************************************************************
    Friend Sub New(ByVal ae_Mode As cEnum.ProgramMode, _
        ByVal ai_IdCkStyle As Integer)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        me_Mode = ae_Mode
        ' Both values are stored in the constructor, before the form is shown, so they are in
        ' place when the Load handler reads them.
        mi_IdCkStyle = ai_IdCkStyle

    End Sub

#Region "Form"
    '*************************************************************
    '* Method: frmCkOptions_Load
    '* Create Date: 6/5/06
    '* Handles: Form.Load
    '*************************************************************
    Private Sub frmCkOptions_Load(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles MyBase.Load

        Dim vo_Item As cListItem
        Dim voCmd As OleDbCommand
        Dim voDR As OleDbDataReader
        Dim voCkStyle As Check.cCkStyle
        Dim viDefaultID As Integer
        Dim viDefault As Integer
        Dim viFormat As Integer
        Dim viIndex As Integer

        Dim vail_StyleDisplays As ArrayList

        ' A zero or negative id skips the style lookup, leaving voCkStyle as Nothing.
        If mi_IdCkStyle > 0 Then
            voCkStyle = New Check.cCkStyle(go_Program.Connection, mi_IdCkStyle)
        End If

        ' The payroll and 1099 lists hold the same fourteen entries in the same order. Each
        ' cListItem pairs the text from cGenB.FormatNameAsString with the enum value as its Id,
        ' and the saved setting is matched against that Id.
        With cboPyFormat
            .DisplayMember = "Display"
            .Items.Add(New cListItem(cGenB.FormatNameAsString( _
                cEnum.FormatName.First_L), cEnum.FormatName.First_L))
            .Items.Add(New cListItem(cGenB.FormatNameAsString( _
                cEnum.FormatName.F_L), cEnum.FormatName.F_L))
            .Items.Add(New cListItem(cGenB.FormatNameAsString( _
                cEnum.FormatName.First_Space_L), _
                cEnum.FormatName.First_Space_L))
            .Items.Add(New cListItem(cGenB.FormatNameAsString( _
                cEnum.FormatName.L_First), cEnum.FormatName.L_First))
            .Items.Add(New cListItem(cGenB.FormatNameAsString( _
                cEnum.FormatName.All_First_Space_All_Last), _
                cEnum.FormatName.All_First_Space_All_Last))
            .Items.Add(New cListItem(cGenB.FormatNameAsString( _
                cEnum.FormatName.L_Comma_Frst), _
                cEnum.FormatName.L_Comma_Frst))
            .Items.Add(New cListItem(cGenB.FormatNameAsString( _
                cEnum.FormatName.Current_Setting), _
                cEnum.FormatName.Current_Setting))

            .Items.Add(New cListItem(cGenB.FormatNameAsString( _
                cEnum.FormatName.First_Space_Middle_Space_Last), _
                cEnum.FormatName.First_Space_Middle_Space_Last))
            .Items.Add(New cListItem(cGenB.FormatNameAsString( _
                cEnum.FormatName.Last_Comma_First_Space_Middle), _
                cEnum.FormatName.Last_Comma_First_Space_Middle))
            .Items.Add(New cListItem(cGenB.FormatNameAsString( _
                cEnum.FormatName.First_Space_Last), _
                cEnum.FormatName.First_Space_Last))
            .Items.Add(New cListItem(cGenB.FormatNameAsString( _
                cEnum.FormatName.Last_Comma_First), _
                cEnum.FormatName.Last_Comma_First))
            .Items.Add(New cListItem(cGenB.FormatNameAsString( _
                cEnum.FormatName.First_Space_Middle_Initial_Space_Last), _
                cEnum.FormatName.First_Space_Middle_Initial_Space_Last))
            .Items.Add(New cListItem(cGenB.FormatNameAsString( _
                cEnum.FormatName.Last_Comma_First_Space_Middle_Initial), _
                cEnum.FormatName.Last_Comma_First_Space_Middle_Initial))
            .Items.Add(New cListItem(cGenB.FormatNameAsString( _
                cEnum.FormatName.Last_Space_First), _
                cEnum.FormatName.Last_Space_First))

        End With

        'get saved check options
        viDefaultID = CInt(go_Company.GetSetting("Check Options", _
            "Payroll Name Format", CStr(cEnum.FormatName.L_Comma_Frst)))
        ' Searches by Id, not by position, so the saved enum value finds its item whatever the
        ' list order. With no match the combo keeps SelectedIndex -1. With no saved setting, the
        ' fallback L_Comma_Frst is searched for.
        For viIndex = 0 To cboPyFormat.Items.Count - 1
            If CType(cboPyFormat.Items.Item(viIndex), _
                cListItem).Id = viDefaultID Then
                cboPyFormat.SelectedIndex = viIndex
                Exit For
            End If
        Next

        ' The stored values are Boolean text. CBool accepts both the "0"/"1" defaults and the
        ' "True"/"False" text that btnOK_Click writes through CStr, so "1" and "True" both check
        ' the box.
        chkPyBeginning.Checked = CBool(go_Company.GetSetting( _
            "Check Options", "Payroll Include Beginning", "0"))
        chkPyEnding.Checked = CBool(go_Company.GetSetting( _
            "Check Options", "Payroll Include Ending", "0"))
        chkPyLeave.Checked = CBool(go_Company.GetSetting( _
            "Check Options", "Payroll Include Leave", "1"))
        chkPyUseOrLose.Checked = CBool(go_Company.GetSetting( _
            "Check Options", "Payroll Include Use-or-Lose", "0"))
        chkPySSAN.Checked = CBool(go_Company.GetSetting( _
            "Check Options", "Payroll Include SSAN", "1"))
        chkPyCoDed.Checked = CBool(go_Company.GetSetting( _
            "Check Options", "Payroll Include CoDed", "1"))

        ' Memo option codes are 0 blank, 1 text, 2 employee and 3 dates, the same codes
        ' btnOK_Click writes. Any other stored number matches no Case and leaves the radios as the
        ' designer set them. The stored text must be numeric for CInt.
        viFormat = CInt(go_Company.GetSetting( _
            "Check Options", "Payroll Memo Option", "0"))
        Select Case viFormat
            Case 0
                rdoPyBlank.Checked = True
            Case 1 : rdoPyText.Checked = True
            Case 2 : rdoPyEmployee.Checked = True
            Case 3 : rdoPyDates.Checked = True
        End Select
        ' Memo text is restored whatever the option; it is editable only while the Text radio is
        ' chosen, through rdoPyBlank_CheckedChanged.
        txtPyMemo.Text = go_Company.GetSetting("Check Options", _
            "Payroll Memo Text", "")
        ' Message option codes are 0 blank, 1 text, 2 notes and 3 file, matching what btnOK_Click
        ' saves.
        viFormat = CInt(go_Company.GetSetting( _
            "Check Options", "Payroll Message Option", "0"))
        Select Case viFormat
            Case 0
                rdoPyMsgBlank.Checked = True
            Case 1 : rdoPyMsgText.Checked = True
            Case 2 : rdoPyMsgNotes.Checked = True
            Case 3 : rdoPyMsgFile.Checked = True
        End Select

        ' The message file path is restored even when another option is chosen, so switching back
        ' to File shows the earlier path.
        txtPyMsgFile.Text = go_Company.GetSetting( _
            "Check Options", "Payroll Message File", "")

        '-----------------------------------------------
        '  form 1099 checks-
        '-----------------------------------------------

        If go_Program.Feature(cEnumB.ProgramFeature.filer) Then


            ' Reached only with the filer feature. The list is built exactly like the payroll one,
            ' so both tabs offer identical choices and store the same enum Ids.
            With cboPaFormat
                .DisplayMember = "Display"
                .Items.Add(New cListItem(cGenB.FormatNameAsString( _
                   cEnum.FormatName.First_L), cEnum.FormatName.First_L))
                .Items.Add(New cListItem(cGenB.FormatNameAsString( _
                    cEnum.FormatName.F_L), cEnum.FormatName.F_L))
                .Items.Add(New cListItem(cGenB.FormatNameAsString( _
                    cEnum.FormatName.First_Space_L), _
                    cEnum.FormatName.First_Space_L))
                .Items.Add(New cListItem(cGenB.FormatNameAsString( _
                    cEnum.FormatName.L_First), cEnum.FormatName.L_First))
                .Items.Add(New cListItem(cGenB.FormatNameAsString( _
                    cEnum.FormatName.All_First_Space_All_Last), _
                    cEnum.FormatName.All_First_Space_All_Last))
                .Items.Add(New cListItem(cGenB.FormatNameAsString( _
                    cEnum.FormatName.L_Comma_Frst), _
                    cEnum.FormatName.L_Comma_Frst))
                .Items.Add(New cListItem(cGenB.FormatNameAsString( _
                    cEnum.FormatName.Current_Setting), _
                    cEnum.FormatName.Current_Setting))

                .Items.Add(New cListItem(cGenB.FormatNameAsString( _
                    cEnum.FormatName.First_Space_Middle_Space_Last), _
                    cEnum.FormatName.First_Space_Middle_Space_Last))
                .Items.Add(New cListItem(cGenB.FormatNameAsString( _
                    cEnum.FormatName.Last_Comma_First_Space_Middle), _
                    cEnum.FormatName.Last_Comma_First_Space_Middle))
                .Items.Add(New cListItem(cGenB.FormatNameAsString( _
                    cEnum.FormatName.First_Space_Last), _
                    cEnum.FormatName.First_Space_Last))
                .Items.Add(New cListItem(cGenB.FormatNameAsString( _
                    cEnum.FormatName.Last_Comma_First), _
                    cEnum.FormatName.Last_Comma_First))
                .Items.Add(New cListItem(cGenB.FormatNameAsString( _
                    cEnum.FormatName.First_Space_Middle_Initial_Space_Last), _
                    cEnum.FormatName.First_Space_Middle_Initial_Space_Last))
                .Items.Add(New cListItem(cGenB.FormatNameAsString( _
                    cEnum.FormatName.Last_Comma_First_Space_Middle_Initial), _
                    cEnum.FormatName.Last_Comma_First_Space_Middle_Initial))
                .Items.Add(New cListItem(cGenB.FormatNameAsString( _
                    cEnum.FormatName.Last_Space_First), _
                    cEnum.FormatName.Last_Space_First))


            End With

            'get saved check options
            viDefaultID = CInt(go_Company.GetSetting( _
                "Check Options", "Form 1099 Name Format", _
                CStr(cEnum.FormatName.L_Comma_Frst)))
            ' Same Id search against the Form 1099 key, with the same L_Comma_Frst fallback; with
            ' no match, SelectedIndex stays -1.
            For viIndex = 0 To cboPaFormat.Items.Count - 1
                If CType(cboPaFormat.Items.Item(viIndex), _
                    cListItem).Id = viDefaultID Then
                    cboPaFormat.SelectedIndex = viIndex
                    Exit For
                End If
            Next
            chkPaBeginning.Checked = CBool(go_Company.GetSetting( _
                "Check Options", "Form 1099 Include Beginning", "0"))
            chkPaEnding.Checked = CBool(go_Company.GetSetting( _
                "Check Options", "Form 1099 Include Ending", "0"))
            chkPaFEIN.Checked = CBool(go_Company.GetSetting( _
                "Check Options", "Form 1099 Include FEIN", "1"))

            ' The 1099 memo codes mirror payroll, except that code 2 selects Recipient instead of
            ' Employee.
            viFormat = CInt(go_Company.GetSetting( _
                "Check Options", "Form 1099 Memo Option", "0"))
            Select Case viFormat
                Case 0
                    rdoPaBlank.Checked = True
                Case 1 : rdoPaText.Checked = True
                Case 2 : rdoPaRecipient.Checked = True
                Case 3 : rdoPaDates.Checked = True
            End Select
            txtPaMemo.Text = go_Company.GetSetting("Check Options", _
                "Form 1099 Memo Text", "")
            viFormat = CInt(go_Company.GetSetting( _
                "Check Options", "Form 1099 Message Option", "0"))
            Select Case viFormat
                Case 0
                    rdoPaMsgBlank.Checked = True
                Case 1 : rdoPaMsgText.Checked = True
                Case 2 : rdoPaMsgNotes.Checked = True
                Case 3 : rdoPaMsgFile.Checked = True
            End Select

            txtPaMsgFile.Text = go_Company.GetSetting( _
                "Check Options", "Form 1099 Message File", "")

            ' Tab index 1 is tabPa here because that tab is still present; the payroll tab is
            ' index 0.
            If me_Mode = cEnum.ProgramMode.Form1099 Then
                tbs.SelectedIndex = 1
            Else
                tbs.SelectedIndex = 0
            End If

        Else
            ' Without the filer feature the 1099 tab is taken out of the tab control and
            ' btnOK_Click skips its keys, so any stored 1099 settings stay as they were.
            tbs.Controls.Remove(tabPa)
        End If

        '--
        '-- printing tab
        '--
        chkPrPause.Checked = CBool(go_Company.GetSetting( _
            "Check Options", "Printing Pause Option", "0"))
        ' NumericUpDown.Value throws when a number falls outside the control's Minimum and
        ' Maximum. The stored delay (default 20) and interval (default 5) must therefore fit those
        ' ranges.
        nudPrDelay.Value = CInt(go_Company.GetSetting( _
            "Check Options", "Printing Pause Delay", "20"))
        nudPrInterval.Value = CInt(go_Company.GetSetting( _
            "Check Options", "Printing Pause Interval", "5"))

        '-----------------------------------------------
        '-- get checking accounts
        '-----------------------------------------------
        voCmd = New OleDbCommand
        voCmd.Connection = go_Company.Connection
        ' Lists active checking accounts, leaving out the Block record type, in ListPosition
        ' order. The enum values are concatenated into the SQL as numbers.
        voCmd.CommandText = "SELECT Id, Title FROM aCkAct WHERE " _
         & "Status = " & CStr(cEnum.Status.Active) _
        & " AND RecordType <> " & CStr(cEnumR.RecordType.Block) _
         & " ORDER BY ListPosition"
        ' The reader uses the company connection, which must already be open. It is closed right
        ' after the loop, before any item is selected, because selecting an account raises
        ' cboBlank_CkAct_SelectedIndexChanged, which builds a cCkAct over that same connection.
        voDR = voCmd.ExecuteReader
        With cboBlank_CkAct
            .DisplayMember = "Display"
            .Items.Clear()

            While voDR.Read
                .Items.Add(New cListItem( _
                    CStr(voDR("Title")), _
                    CInt(voDR("Id"))))
            End While
            voDR.Close()

            ' With at least one account, the saved default is looked up by Id; the fallback value
            ' 0 skips the search.
            If .Items.Count > 0 Then
                viDefault = CInt(go_Company.GetSetting( _
                    "Checks", "Default Blank Account", "0"))
                If viDefault > 0 Then
                    For viIndex = 0 To .Items.Count - 1
                        If CType(.Items(viIndex), _
                            cListItem).Id = viDefault Then
                            .SelectedIndex = viIndex
                            Exit For
                        End If
                    Next
                End If
                ' If the saved account is missing or none was saved, the first account is chosen.
                ' For example, a stored 7 that is no longer active selects index 0. Either
                ' selection fills txtBlank_Number through the SelectedIndexChanged handler.
                If .SelectedIndex < 0 Then .SelectedIndex = 0
                .Enabled = True
            Else
                ' No active accounts leaves the combo empty and disabled, so SelectedItem stays
                ' Nothing and SaveBlank stores no account and no check number.
                .Enabled = False
            End If
        End With

        '-----------------------------------------------
        '  check style
        '-----------------------------------------------
        vail_StyleDisplays = New ArrayList
        vail_StyleDisplays = cGenB.StyleNames(go_Program.Connection, True)

        With cboBlank_Style
            .DisplayMember = "Display"
            .Items.Clear()

            ' StyleNames returns cListItem entries, and only those whose Flag is True are offered
            ' for blank checks.
            For Each vo_Item In vail_StyleDisplays
                If vo_Item.Flag Then
                    .Items.Add(vo_Item)
                End If
            Next

            ' Uses the same default pattern as the account list: search by the saved Id, otherwise
            ' take the first style, or disable the combo when no style passes the Flag filter.
            If .Items.Count > 0 Then
                viDefault = CInt(go_Company.GetSetting( _
                    "Checks", "Default Blank Style", "0"))
                If viDefault > 0 Then
                    For viIndex = 0 To .Items.Count - 1
                        If CType(.Items(viIndex), _
                            cListItem).Id = viDefault Then
                            .SelectedIndex = viIndex
                            Exit For
                        End If
                    Next
                End If
                If .SelectedIndex < 0 Then .SelectedIndex = 0
                .Enabled = True
            Else
                .Enabled = False
            End If
        End With

        ' Passing the count through CInt normalises it, so a stored "03" shows as "3"; the stored
        ' text must be numeric.
        txtBlank_Count.Text = CInt(go_Company.GetSetting( _
            "Checks", "Default Blank Count", "1")).ToString


        '-----------------------------------------------
        '  show blank options just for stl
        '-----------------------------------------------
        grpBlank.Visible = go_Program.Feature(cEnumB.ProgramFeature.stl)

    End Sub

#End Region

#Region "Button"
    '*************************************************************
    '* Method: btnOK_Click
    '* Create Date: 6/5/06
    '* Handles: btnOK.Click
    '*************************************************************
    Private Sub btnOK_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnOK.Click

        '-----------------------------------------------
        '  dim
        '-----------------------------------------------
        Dim viFormat As Integer

        ' The chosen name format is saved as its enum number, which is the value Load searches
        ' for.
        viFormat = CType(cboPyFormat.SelectedItem, cListItem).Id
        go_Company.SaveSetting("Check Options", _
            "Payroll Name Format", CStr(viFormat))
        ' CStr of a Boolean writes "True" or "False", which Load's CBool reads back.
        go_Company.SaveSetting("Check Options", "Payroll Include Beginning", _
            CStr(chkPyBeginning.Checked))
        go_Company.SaveSetting("Check Options", "Payroll Include Ending", _
            CStr(chkPyEnding.Checked))
        go_Company.SaveSetting("Check Options", "Payroll Include Leave", _
            CStr(chkPyLeave.Checked))
        go_Company.SaveSetting("Check Options", "Payroll Include Use-or-Lose", _
            CStr(chkPyUseOrLose.Checked))
        go_Company.SaveSetting("Check Options", "Payroll Include SSAN", _
            CStr(chkPySSAN.Checked))
        go_Company.SaveSetting("Check Options", "Payroll Include CoDed", _
            CStr(chkPyCoDed.Checked))


        ' Turns the radio state back into the codes Load reads: Blank 0, Text 1, Employee 2, and
        ' any other state 3 (Dates).
        If rdoPyBlank.Checked Then
            viFormat = 0
        ElseIf rdoPyText.Checked Then
            viFormat = 1
        ElseIf rdoPyEmployee.Checked Then
            viFormat = 2
        Else
            viFormat = 3
        End If
        go_Company.SaveSetting("Check Options", _
            "Payroll Memo Option", CStr(viFormat))
        go_Company.SaveSetting("Check Options", "Payroll Memo Text", _
            txtPyMemo.Text)

        ' Message codes follow Load: Blank 0, Text 1, Notes 2, File 3.
        If rdoPyMsgBlank.Checked Then
            viFormat = 0
        ElseIf rdoPyMsgText.Checked Then
            viFormat = 1
        ElseIf rdoPyMsgNotes.Checked Then
            viFormat = 2
        ElseIf rdoPyMsgFile.Checked Then
            viFormat = 3
        End If
        go_Company.SaveSetting("Check Options", _
            "Payroll Message Option", CStr(viFormat))
        ' The file path is saved whatever the option, so it survives switching away from File and
        ' back.
        go_Company.SaveSetting("Check Options", "Payroll Message File", _
            txtPyMsgFile.Text)

        ' 1099 keys are written only with the filer feature. This matches Load, which removes the
        ' 1099 tab without that feature.
        If go_Program.Feature(cEnumB.ProgramFeature.filer) Then

            '-----------------------------------------------
            '  format 1099 checks
            '-----------------------------------------------
            viFormat = CType(cboPaFormat.SelectedItem, cListItem).Id
            go_Company.SaveSetting("Check Options", "Form 1099 Name Format", _
                CStr(viFormat))
            go_Company.SaveSetting("Check Options", _
                "Form 1099 Include Beginning", _
                CStr(chkPaBeginning.Checked))
            go_Company.SaveSetting("Check Options", _
                "Form 1099 Include Ending", _
                CStr(chkPaEnding.Checked))
            go_Company.SaveSetting("Check Options", "Form 1099 Include FEIN", _
                CStr(chkPaFEIN.Checked))
            ' Same code mapping as payroll, with Recipient as code 2 and Dates as the fallback 3.
            If rdoPaBlank.Checked Then
                viFormat = 0
            ElseIf rdoPaText.Checked Then
                viFormat = 1
            ElseIf rdoPaRecipient.Checked Then
                viFormat = 2
            Else
                viFormat = 3
            End If
            go_Company.SaveSetting("Check Options", _
                "Form 1099 Memo Option", CStr(viFormat))
            go_Company.SaveSetting("Check Options", _
                "Form 1099 Memo Text", txtPaMemo.Text)

            If rdoPaMsgBlank.Checked Then
                viFormat = 0
            ElseIf rdoPaMsgText.Checked Then
                viFormat = 1
            ElseIf rdoPaMsgNotes.Checked Then
                viFormat = 2
            ElseIf rdoPaMsgFile.Checked Then
                viFormat = 3
            End If
            go_Company.SaveSetting("Check Options", _
                "Form 1099 Message Option", CStr(viFormat))
            go_Company.SaveSetting("Check Options", _
                "Form 1099 Message File", txtPaMsgFile.Text)

        End If
        '--
        '-- printing tab
        '--
        go_Company.SaveSetting("Check Options", _
            "Printing Pause Option", CStr(chkPrPause.Checked))
        ' CStr of the decimal Value writes a whole number as plain digits, such as "20", which
        ' Load's CInt reads back.
        go_Company.SaveSetting("Check Options", "Printing Pause Delay", _
            CStr(nudPrDelay.Value))
        go_Company.SaveSetting("Check Options", "Printing Pause Interval", _
            CStr(nudPrInterval.Value))

        ' Blank-check defaults and the next check number are saved before Close, through the same
        ' routine the blank-print button calls first.
        SaveBlank()

        Close()

    End Sub
    '*************************************************************
    '* Method: SaveBlank
    '* Create Date: 8/26/06
    '*************************************************************
    Private Sub SaveBlank()

        '-----------------------------------------------
        '  dim
        '-----------------------------------------------
        Dim viID As Integer
        Dim v_CkAct As Check.cCkAct

        With Me
            '-----------------------------------------------
            '  checking account
            '-----------------------------------------------

            If cboBlank_CkAct.SelectedItem IsNot Nothing Then
                ' Runs only when an account is selected; that account's Id becomes the default
                ' Load restores.
                viID = CType(cboBlank_CkAct.SelectedItem, cListItem).Id
                go_Company.SaveSetting("Checks", _
                    "Default Blank Account", CStr(viID))
                ' A typed next number is stored as the account's last number, which is one less;
                ' for example, 1001 is saved as 1000. cboBlank_CkAct_SelectedIndexChanged adds the
                ' one back for display. Non-numeric text leaves the account record untouched.
                If IsNumeric(txtBlank_Number.Text) Then
                    v_CkAct = New Check.cCkAct(go_Company.Connection, viID)
                    v_CkAct.LastCheckNumber = CType(txtBlank_Number.Text, _
                        Integer) - 1
                    v_CkAct.SaveCheckNumber()
                End If
            End If

            '-----------------------------------------------
            '  check style
            '-----------------------------------------------
            If cboBlank_Style.SelectedItem IsNot Nothing Then
                ' The style default is saved only when a style is selected; otherwise the previous
                ' setting stays.
                viID = CType(cboBlank_Style.SelectedItem, cListItem).Id
                go_Company.SaveSetting("Checks", _
                    "Default Blank Style", CStr(viID))
            End If
            ' A non-numeric count is saved as 1, the same fallback btnBlank_Print_Click uses for
            ' its print loop.
            If IsNumeric(txtBlank_Count.Text) Then
                viID = CType(txtBlank_Count.Text, Integer)
            Else
                viID = 1
            End If
            go_Company.SaveSetting("Checks", _
                "Default Blank Count", CStr(viID))

        End With


    End Sub
    '*************************************************************
    '* Method: btnCancel_Click
    '* Create Date: 6/28/06
    '* Handles: Me.btnCancel.Click
    '*************************************************************
    Private Sub btnCancel_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Closes the form without calling SaveSetting or SaveBlank, so this handler leaves the
        ' stored options unchanged.
        Me.Close()

    End Sub
#End Region

#Region "Control"

    '*************************************************************
    '* Method: rdoPyBlank_CheckedChanged
    '* Create Date: 6/28/06
    '* Handles: rdoPyText.CheckedChanged, rdoPyBlank.CheckedChanged,
    '*   rdoPyEmployee.CheckedChanged, rdoPyDates.CheckedChanged
    '*************************************************************
    Private Sub rdoPyBlank_CheckedChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles rdoPyBlank.CheckedChanged, _
            rdoPyText.CheckedChanged, rdoPyEmployee.CheckedChanged, _
            rdoPyDates.CheckedChanged

        ' Shared by all four memo radios, so the memo box is editable only while Text is chosen,
        ' whichever button raised the change.
        txtPyMemo.Enabled = rdoPyText.Checked

    End Sub
    '*************************************************************
    '* Method: rdoPaBlank_CheckedChanged
    '* Create Date: 7/5/06
    '* Handles: rdoPaText.CheckedChanged, rdoPaBlank.CheckedChanged, 
    '*   rdoPaRecipient.CheckedChanged, rdoPaDates.CheckedChanged
    '*************************************************************
    Private Sub rdoPaBlank_CheckedChanged(ByVal sender As System.Object, _
         ByVal e As System.EventArgs) Handles rdoPaBlank.CheckedChanged, _
             rdoPaText.CheckedChanged, rdoPaRecipient.CheckedChanged, _
             rdoPaDates.CheckedChanged
        ' Same rule for the 1099 tab: only the Text radio enables the memo box.
        txtPaMemo.Enabled = rdoPaText.Checked
    End Sub

    '*************************************************************
    '* Method: chkPyBeginning_KeyPress
    '* Create Date: 9/19/06
    '*************************************************************
    Private Sub chkPyBeginning_KeyPress(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyPressEventArgs)


        ' KeyChar 13 is Enter. When the user's tab-on-Enter setting is on, a Tab keystroke is sent
        ' to move focus, and Handled stops the Enter from reaching the control. And evaluates both
        ' sides, so the user setting is read on every key press.
        If Convert.ToInt32(e.KeyChar) = 13 And _
            go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    '*************************************************************
    '* Method: txtPyMemo_Validating
    '* Create Date: 9/19/06
    '*************************************************************
    Private Sub txtPyMemo_Validating(ByVal sender As Object, _
    ByVal e As System.ComponentModel.CancelEventArgs)
        If go_User.Setting_AutoCapitals Then
            ' Replaces the memo with cGenB.ProperNoun's result only when the user has
            ' auto-capitals on; the event is never cancelled, so focus always moves on.
            txtPyMemo.Text = cGenB.ProperNoun(txtPyMemo.Text)
        End If

    End Sub


    '*************************************************************
    '* Method: txtPaMemo_Validating
    '* Create Date: 9/19/06
    '*************************************************************
    Private Sub txtPaMemo_Validating(ByVal sender As Object, _
    ByVal e As System.ComponentModel.CancelEventArgs)
        If go_User.Setting_AutoCapitals Then
            ' Same auto-capitals rule for the 1099 memo text.
            txtPaMemo.Text = cGenB.ProperNoun(txtPaMemo.Text)
        End If

    End Sub

    '*************************************************************
    '* Method: rdoPyMsg_CheckedChanged
    '* Create Date: 6/2/06
    '* Handles: rdoPyMsgBlank.CheckedChanged, rdoPyMsgNotes.CheckedChanged,
    '*   rdoPyMsgText.CheckedChanged, rdoPyMsgFile.CheckedChanged
    '*************************************************************
    Private Sub rdoPyMsg_CheckedChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles rdoPyMsgBlank.CheckedChanged, _
            rdoPyMsgNotes.CheckedChanged, rdoPyMsgText.CheckedChanged, _
            rdoPyMsgFile.CheckedChanged

        ' The message editor button works only for the Text option, and the file label, box and
        ' browse button only for File; Blank and Notes disable all of them.
        btnPyMsg.Enabled = rdoPyMsgText.Checked
        lblPyMsgFile.Enabled = rdoPyMsgFile.Checked
        txtPyMsgFile.Enabled = rdoPyMsgFile.Checked
        btnPyMsgBrowse.Enabled = rdoPyMsgFile.Checked

    End Sub

    '*************************************************************
    '* Method: rdoPaMsg_CheckedChanged
    '* Create Date: 6/2/06
    '* Handles: rdoPaMsgBlank.CheckedChanged, rdoPaMsgNotes.CheckedChanged,
    '*   rdoPaMsgText.CheckedChanged, rdoPaMsgFile.CheckedChanged
    '*************************************************************
    Private Sub rdoPaMsg_CheckedChanged(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles rdoPaMsgBlank.CheckedChanged, _
            rdoPaMsgNotes.CheckedChanged, rdoPaMsgText.CheckedChanged, _
            rdoPaMsgFile.CheckedChanged

        ' Same enabling rule as rdoPyMsg_CheckedChanged, applied to the 1099 message controls.
        btnPaMsg.Enabled = rdoPaMsgText.Checked
        lblPaMsgFile.Enabled = rdoPaMsgFile.Checked
        txtPaMsgFile.Enabled = rdoPaMsgFile.Checked
        btnPaMsgBrowse.Enabled = rdoPaMsgFile.Checked

    End Sub
    '*************************************************************
    '* Method: btnPaMsg_Click
    '* Create Date: 6/5/06
    '* Handles: btnPaMsg.Click
    '*************************************************************
    Private Sub btnPaMsg_Click(ByVal sender As System.Object, _
         ByVal e As System.EventArgs) Handles btnPaMsg.Click

        Dim vfrm1099 As frmCkOptionsMsg

        ' Opens the message editor modally for the 1099 check family; nothing is read back from it
        ' here.
        vfrm1099 = New frmCkOptionsMsg(cEnumB.CkFamily._1099, 0)
        vfrm1099.ShowDialog()

    End Sub

    '*************************************************************
    '* Method: btnPyMsg_Click
    '* Create Date: 6/5/06
    '* Handles: btnPyMsg.Click
    '*************************************************************
    Private Sub btnPyMsg_Click(ByVal sender As System.Object, _
         ByVal e As System.EventArgs) Handles btnPyMsg.Click

        Dim vfrmPayroll As frmCkOptionsMsg

        ' Opens the same editor modally for the payroll check family.
        vfrmPayroll = New frmCkOptionsMsg(cEnumB.CkFamily.Payroll, 0)
        vfrmPayroll.ShowDialog()

    End Sub
    '*************************************************************
    '* Method: btnPyMsgBrowse_Click
    '* Create Date: 6/28/06
    '* Handles: btnPyMsgBrowse.Click
    '*************************************************************
    Private Sub btnPyMsgBrowse_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnPyMsgBrowse.Click

        Dim vfdFileDlg As OpenFileDialog
        Dim vsDirectory As String
        Dim vsFilename As String

        '-----------------------------------------------
        '  break apart current dir and filename
        '-----------------------------------------------
        Try
            ' Splits the current path into folder and name to seed the dialog. If the text cannot
            ' be parsed as a path, the Path calls throw and the catch falls back to the program's
            ' folder and words.txt.
            vsDirectory = System.IO.Path.GetDirectoryName(txtPyMsgFile.Text)
            vsFilename = System.IO.Path.GetFileName(txtPyMsgFile.Text)
        Catch
            vsDirectory = System.IO.Path.GetDirectoryName( _
                Application.ExecutablePath)
            vsFilename = "words.txt"

        End Try

        Try

            '-----------------------------------------------
            '  create and configure file dialog
            '-----------------------------------------------
            vfdFileDlg = New OpenFileDialog
            With vfdFileDlg
                .Title = "Check Message File"
                ' InitialDirectory and FileName start the dialog at the current file, or at the
                ' fallback chosen above.
                .InitialDirectory = vsDirectory
                .Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
                .FilterIndex = 0
                .FileName = vsFilename
                .DefaultExt = "txt"

                '-----------------------------------------------
                '  display the dialog and show the chosen file
                '-----------------------------------------------
                ' The chosen path replaces the text box; nothing is read from the file here.
                If .ShowDialog() = DialogResult.OK Then
                    txtPyMsgFile.Text = .FileName
                End If

            End With

        Catch
            ' fine if fails

        Finally
            vfdFileDlg = Nothing
        End Try

    End Sub

    '*************************************************************
    '* Method: btnPaMsgBrowse_Click
    '* Create Date: 6/28/06
    '* Handles: btnPaMsgBrowse.Click
    '*************************************************************
    Private Sub btnPaMsgBrowse_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnPaMsgBrowse.Click

        Dim vfdFileDlg As OpenFileDialog
        Dim vsDirectory As String
        Dim vsFilename As String

        '-----------------------------------------------
        '  break apart current dir and filename
        '-----------------------------------------------
        Try
            ' Same split and fallback as btnPyMsgBrowse_Click, applied to the 1099 message file
            ' box.
            vsDirectory = System.IO.Path.GetDirectoryName(txtPaMsgFile.Text)
            vsFilename = System.IO.Path.GetFileName(txtPaMsgFile.Text)
        Catch
            vsDirectory = System.IO.Path.GetDirectoryName( _
                Application.ExecutablePath)
            vsFilename = "words.txt"

        End Try

        Try

            '-----------------------------------------------
            '  create and configure file dialog
            '-----------------------------------------------
            vfdFileDlg = New OpenFileDialog
            With vfdFileDlg
                .Title = "Check Message File"
                .InitialDirectory = vsDirectory
                .Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
                .FilterIndex = 0
                .FileName = vsFilename
                .DefaultExt = "txt"

                '-----------------------------------------------
                '  display the dialog and show the chosen file
                '-----------------------------------------------
                If .ShowDialog() = DialogResult.OK Then
                    txtPaMsgFile.Text = .FileName
                End If

            End With

        Catch
            ' fine if fails

        Finally
            vfdFileDlg = Nothing
        End Try

    End Sub
    '*************************************************************
    '* Method: btnHelp_Click
    '* Create Date: 6/28/06
    '* Handles: Me.btnHelp.Click
    '*************************************************************
    Private Sub btnHelp_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnHelp.Click

        ' The Help button and F1 both route to ShowHelp, so they open the same topic.
        ShowHelp()

    End Sub
    '*************************************************************
    '* Method: FormHelpRequested
    '* Create Date: 7/3/06
    '* Handles: Me.HelpRequested
    '*************************************************************
    Private Sub FormHelpRequested(ByVal sender As System.Object, _
        ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
        Handles MyBase.HelpRequested

        ' Handled stops the help request from travelling on to parent controls, so only this
        ' form's topic is shown.
        hlpevent.Handled = True
        ShowHelp()

    End Sub
    '*************************************************************
    '* Method: ShowHelp
    '* Create Date: 7/3/06
    '*************************************************************
    Private Sub ShowHelp()

        cGenB.ShowHelpTopic(fMain, "CkOptions")
    End Sub
    '*************************************************************
    '* Method: chkPyLeave_CheckedChanged
    '* Create Date: 7/9/06
    '*************************************************************
    Private Sub chkPyLeave_CheckedChanged(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles chkPyLeave.CheckedChanged
        ' Use-or-lose is editable only while leave is included; its checked value is still saved
        ' either way.
        chkPyUseOrLose.Enabled = chkPyLeave.Checked
    End Sub

    Private Sub tabPr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabPr.Click

    End Sub

    '*************************************************************
    '* Method: chkPrPause_CheckedChanged
    '* Create Date: 4/14/07
    '* Handles: chkPrPause.CheckedChanged
    '*************************************************************
    Private Sub chkPrPause_CheckedChanged( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles chkPrPause.CheckedChanged

        '-----------------------------------------------
        '  enable/disable all pause options
        '-----------------------------------------------
        lblPrDelay.Enabled = chkPrPause.Checked
        ' The delay and interval fields and their labels follow the pause checkbox; their values
        ' are saved even while disabled.
        nudPrDelay.Enabled = chkPrPause.Checked
        lblPrDelaySeconds.Enabled = chkPrPause.Checked
        lblPrInterval.Enabled = chkPrPause.Checked
        nudPrInterval.Enabled = chkPrPause.Checked
        lblPrIntervalChecks.Enabled = chkPrPause.Checked

    End Sub

#End Region

#Region "blank"

    '*************************************************************
    '* Method: cboBlank_CkAct_SelectedIndexChanged
    '* Create Date: 8/26/06
    '* Handles: cboBlank_CkAct.SelectedIndexChanged
    '*************************************************************
    Private Sub cboBlank_CkAct_SelectedIndexChanged( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles cboBlank_CkAct.SelectedIndexChanged

        '-----------------------------------------------
        '  dim
        '-----------------------------------------------
        Dim viAcct As Integer
        Dim v_CkAct As Check.cCkAct


        ' Runs on every account change, including the selections made during Load. The next-number
        ' box therefore starts from the chosen account's stored last number plus one, so a last
        ' number of 1000 shows 1001.
        viAcct = CType(cboBlank_CkAct.SelectedItem, _
            cListItem).Id

        v_CkAct = New Check.cCkAct(go_Company.Connection, viAcct)
        txtBlank_Number.Text = CStr(v_CkAct.LastCheckNumber + 1)

    End Sub
    '*************************************************************
    '* Method: btnBlank_Print_Click
    '* Create Date: 8/19/06
    '* Handles: btnBlank_Print.Click
    '*************************************************************
    Private Sub btnBlank_Print_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnBlank_Print.Click

        '-----------------------------------------------
        ' save defaults
        '-----------------------------------------------
        SaveBlank()

        '-----------------------------------------------
        ' declare
        '-----------------------------------------------
        Dim viCount As Integer
        Dim viCount_Temp As Integer
        Dim viAcct As Integer
        Dim viStyle As Integer
        Dim v_Acct As Check.cCkAct
        Dim v_Printer As String

        '-----------------------------------------------
        '  get checking account
        '-----------------------------------------------
        viAcct = CType(cboBlank_CkAct.SelectedItem, _
            cListItem).Id

        ' SaveBlank ran first, so a typed number is already stored. Typing 2001 saves last number
        ' 2000, and this reload reads 2000.
        v_Acct = New Check.cCkAct(go_Company.Connection, viAcct)

        '-----------------------------------------------
        '  set the style
        '-----------------------------------------------
        viStyle = CType(cboBlank_Style.SelectedItem, _
            cListItem).Id
        ' The style chosen on the form is set on this in-memory account object for the print run.
        v_Acct.IdCkStyle = viStyle

        '-----------------------------------------------
        '  get the printer from setup
        '-----------------------------------------------
        v_Printer = v_Acct.PrintSetup.PrinterName
        ' An account with no printer in its print setup uses a new PrinterSettings, whose
        ' PrinterName is the system default printer. Writing it back gives the setup a name before
        ' the report controller receives the account.
        If v_Printer = "" Then _
            v_Printer = New System.Drawing.Printing _
            .PrinterSettings().PrinterName

        v_Acct.PrintSetup.PrinterName = v_Printer

        '-----------------------------------------------
        '  open the report - first time to collect parameters
        '-----------------------------------------------
        go_RpController = New clsRpController( _
            cEnumR.RpIdentifier.Check, "**", 0, v_Acct)

        '-----------------------------------------------
        '  this flag indicates cancel during params
        '-----------------------------------------------
        If Not go_RpController.IsOKtoPrint Then Exit Sub

        '-----------------------------------------------
        ' set params
        '-----------------------------------------------
        go_RpController.ItemFamily = cEnumB.CkFamily.Blank
        ' The first check number for the run is the stored last number plus one. If parameter
        ' collection was cancelled, the sub has already exited above, with defaults saved by
        ' SaveBlank and nothing printed.
        go_RpController.MiscIntA = v_Acct.LastCheckNumber + 1

        ' A non-numeric count prints one check, matching SaveBlank. A count of zero or less runs
        ' no loop pass, but the check number below is still rewritten from MiscIntA.
        If IsNumeric(txtBlank_Count.Text) Then
            viCount = CType(txtBlank_Count.Text, Integer)
        Else
            viCount = 1
        End If

        '-----------------------------------------------
        ' loop thru number of blank checks selected
        '-----------------------------------------------
        For viCount_Temp = 1 To viCount
            '-----------------------------------------------
            ' generate and print report
            '-----------------------------------------------
            go_RpController.Generate()
            ' Each pass generates the report again and prints all of it on paper, so every blank
            ' check comes from its own Generate call.
            go_RpController.PrintAll = True
            go_RpController.PrintOnPaper()
        Next

        '-----------------------------------------------
        ' the next check number is on the report
        '-----------------------------------------------
        v_Acct.LastCheckNumber = go_RpController.MiscIntA - 1
        ' Worked example: starting at 2001, if MiscIntA comes back as 2004, the stored last number
        ' becomes 2003. The save persists it and the box shows 2004, so the next blank run
        ' continues from there.
        v_Acct.SaveCheckNumber()
        txtBlank_Number.Text = CStr(v_Acct.LastCheckNumber + 1)

    End Sub



#End Region


End Class
