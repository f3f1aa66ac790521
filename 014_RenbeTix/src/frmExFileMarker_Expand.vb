' Edits file and record marker settings held by the clsEx object passed to the constructor. Load
' reads each setting with a default and sets which fields are enabled from the check boxes. The
' CheckedChanged handlers keep those enabled states in step as the user clicks. Only OK writes
' anything back, through Save, so Cancel leaves the stored settings untouched.
Imports N06_Pr.Support.clsExPort

Partial Public Class frmExFileMarker_Expand

    ''' <summary>
    ''' The caller supplies the settings object and the screen position. Both are stored before Load
    ''' runs, which needs mo_Ex to be set.
    ''' </summary>
    Friend Sub New(ByVal ao_Ex As clsEx, _
        ByVal ao_Location As System.Drawing.Point)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Location is set before the form is shown so it opens at the caller's point.
        Me.Location = ao_Location
        mo_Ex = ao_Ex

    End Sub

    ' ** This should be created by the function call and is then destroyed.
    Private mo_Ex As clsEx

    ' $Object = txtBOF, $Type = TextBox, $Member = KeyPress
    ' $Object = chkEOFMarker, $Type = CheckBox, $Member = KeyPress
    ' $Object = txtEOF, $Type = TextBox, $Member = KeyPress
    ' $Object = txtPySOR, $Type = TextBox, $Member = KeyPress
    ' $Object = txtPyEOR, $Type = TextBox, $Member = KeyPress
    ' $Object = txtPaEOR, $Type = TextBox, $Member = KeyPress
    ' $Object = txtPaSOR, $Type = TextBox, $Member = KeyPress
    ' $Object = chkBOFMarker, $Type = CheckBox, $Member = KeyPress
    ' $Object = chkDataOnNewLine, $Type = CheckBox, $Member = KeyPress
    Private Sub UsrSetKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBOF.KeyPress, chkEOFMarker.KeyPress, txtEOF.KeyPress, txtPySOR.KeyPress, txtPyEOR.KeyPress, txtPaEOR.KeyPress, txtPaSOR.KeyPress, chkBOFMarker.KeyPress, chkDataOnNewLine.KeyPress

        ' Character code 13 is Enter. When the user setting is on, Enter moves focus to the next
        ' control just as Tab does. Because And does not short-circuit, both conditions are always
        ' evaluated.
        If (Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter = True) Then

            System.Windows.Forms.SendKeys.Send("{TAB}")
            ' Marking the key handled stops the Enter character from being processed further by
            ' the control.
            e.Handled = True

        End If

    End Sub

    Private Sub frmExFileMarker_Expand_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '******************************************************************
        '* Purpose: Set up the form and load initial values.
        '******************************************************************

        Dim lb_PyIncludeRecMarker As Boolean = False
        Dim lb_PaIncludeRecMarker As Boolean = False


        ' GetSetting returns text, and CBool turns "0" or "1" into a Boolean. Save writes
        ' CStr(Boolean), which is "True" or "False", and CBool also reads those back. For example,
        ' a stored "True" checks the box, and a missing setting falls back to "0", which leaves it
        ' unchecked.
        chkBOFMarker.Checked = CBool(mo_Ex.GetSetting("Use BOF File Marker", "0"))
        chkEOFMarker.Checked = CBool(mo_Ex.GetSetting("Use EOF File Marker", "0"))
        chkDataOnNewLine.Checked = CBool(mo_Ex.GetSetting("BOF Data New Line", "1"))

        ' The marker texts default to BOF and EOF when nothing has been stored yet.
        txtBOF.Text = mo_Ex.GetSetting("Beginning of File", "BOF")
        txtEOF.Text = mo_Ex.GetSetting("End of File", "EOF")

        txtPySOR.Text = mo_Ex.GetSetting("Start of RecordPy", "SOR")
        txtPyEOR.Text = mo_Ex.GetSetting("End of RecordPy", "EOR")
        txtPaSOR.Text = mo_Ex.GetSetting("Start of RecordPa", "SOR")
        txtPaEOR.Text = mo_Ex.GetSetting("End of RecordPa", "EOR")

        ' These two blocks repeat the CheckedChanged handlers so the enabled states match values
        ' that were loaded without a click.
        If chkBOFMarker.Checked Then
            chkDataOnNewLine.Enabled = True
            txtBOF.Enabled = True
            lblBOF.Enabled = True
        Else
            chkDataOnNewLine.Enabled = False
            txtBOF.Enabled = False
            lblBOF.Enabled = False
        End If

        If chkEOFMarker.Checked Then
            txtEOF.Enabled = True
            lblEOF.Enabled = True
        Else
            txtEOF.Enabled = False
            lblEOF.Enabled = False
        End If

        ' The include-record-marker flags are read only to decide enabling. Save never writes
        ' them, so this form cannot change them.
        lb_PyIncludeRecMarker = CBool(mo_Ex.GetSetting("Include Record MarkerPy", "0"))
        lb_PaIncludeRecMarker = CBool(mo_Ex.GetSetting("Include Record MarkerPa", "0"))
        ' This only enables the fields. No branch here disables them, so when the flag is off they
        ' keep the Enabled state they had after InitializeComponent.
        If lb_PyIncludeRecMarker Then
            lblPySOR.Enabled = True
            txtPySOR.Enabled = True
            lblPyEOR.Enabled = True
            txtPyEOR.Enabled = True
        End If

        If lb_PaIncludeRecMarker Then
            lblPaSOR.Enabled = True
            txtPaSOR.Enabled = True
            lblPaEOR.Enabled = True
            txtPaEOR.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Writes every check box and marker text back through mo_Ex. This runs only from btnOK_Click.
    ''' </summary>
    Private Sub Save()

        mo_Ex.SaveSetting("Use BOF File Marker", CStr(chkBOFMarker.Checked))
        mo_Ex.SaveSetting("Use EOF File Marker", CStr(chkEOFMarker.Checked))

        mo_Ex.SaveSetting("Beginning of File", txtBOF.Text)
        mo_Ex.SaveSetting("End of File", txtEOF.Text)

        mo_Ex.SaveSetting("BOF Data New Line", CStr(chkDataOnNewLine.Checked))

        mo_Ex.SaveSetting("Start of RecordPy", txtPySOR.Text)
        mo_Ex.SaveSetting("End of RecordPy", txtPyEOR.Text)
        mo_Ex.SaveSetting("Start of RecordPa", txtPaSOR.Text)
        mo_Ex.SaveSetting("End of RecordPa", txtPaEOR.Text)

    End Sub


    ''' <summary>
    ''' Turning the BOF marker off also disables the data-on-new-line option, since that option only
    ''' has meaning when a BOF line is written.
    ''' </summary>
    Private Sub chkBOFMarker_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBOFMarker.CheckedChanged
        '******************************************************************
        '* Purpose: *SD*
        '* Revisions:
        '*    Begin a new line after the BOF.  This is referred to
        '*       as 'starting data on a new line'.
        '******************************************************************

        If chkBOFMarker.Checked Then
            'New checkbox.
            chkDataOnNewLine.Enabled = True
            txtBOF.Enabled = True
            lblBOF.Enabled = True
        Else
            'New checkbox.
            chkDataOnNewLine.Enabled = False
            txtBOF.Enabled = False
            lblBOF.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' The EOF marker text can be edited only while the EOF check box is checked.
    ''' </summary>
    Private Sub chkEOFMarker_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEOFMarker.CheckedChanged
        '******************************************************************
        '* Purpose: *SD*
        '******************************************************************

        If chkEOFMarker.Checked Then
            txtEOF.Enabled = True
            lblEOF.Enabled = True
        Else
            txtEOF.Enabled = False
            lblEOF.Enabled = False
        End If

    End Sub


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        '******************************************************************
        '* Purpose: *SD*
        '******************************************************************

        Save()

        ' Closing happens after Save, so the form closes only once every setting has been written.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes without calling Save. Any edits stay on the controls only and are discarded.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        '******************************************************************
        '* Purpose: *SD*
        '******************************************************************

        Me.Close()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        '******************************************************************
        '* Purpose: *SD*
        '******************************************************************

        ShowHelp()

    End Sub


    ''' <summary>
    ''' Handles F1 and other help requests for the form the same way as the Help button.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        '******************************************************************
        '* Purpose: *SD*
        '******************************************************************

        hlpevent.Handled = True
        ShowHelp()

    End Sub


    ''' <summary>
    ''' Opens the help topic "ExExpand_Setup" with fMain as the owner. Both the Help button and F1
    ''' lead here.
    ''' </summary>
    Private Sub ShowHelp()
        '******************************************************************
        '* Purpose: *SD*
        '******************************************************************

        Support.cGenB.ShowHelpTopic(fMain, "ExExpand_Setup")

    End Sub

End Class
