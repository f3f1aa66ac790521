' Lets the user pick the active timesheet mode from ten listed modes and stores the choice as a
' company setting. On load it reads the saved mode back, preselects it and falls back to the first
' item. OK writes the selection and closes, while Setup opens one of three setup dialogs according
' to the selected mode's group. Selection changes enable or disable Setup, and every close pops
' the shared form stack.
Option Strict Off
Option Explicit On
Partial Public Class frmTmMode

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' OK and Cancel both end in Close, so this pop runs once per closing of the form, whichever
    ''' button was used.
    ''' </summary>
    Private Sub frmTmMode_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        go_FormStack.Pop()

    End Sub

    Private Sub frmTmMode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim intI As Integer

        ' Each item is a cListItem shown through its Display property and carrying its mode as Id.
        ' The Add order sets the list order, so index 0 is A_Mode, which the fallback below relies
        ' on.
        lst.DisplayMember = "Display"
        lst.Items.Add(New cListItem(TGeneral.TmModeAsString(TGeneral.ppTmMode.A_Mode), TGeneral.ppTmMode.A_Mode))
        lst.Items.Add(New cListItem(TGeneral.TmModeAsString(TGeneral.ppTmMode.B_Mode), TGeneral.ppTmMode.B_Mode))
        lst.Items.Add(New cListItem(TGeneral.TmModeAsString(TGeneral.ppTmMode.C_Mode), TGeneral.ppTmMode.C_Mode))
        lst.Items.Add(New cListItem(TGeneral.TmModeAsString(TGeneral.ppTmMode.DHourly_Mode), TGeneral.ppTmMode.DHourly_Mode))
        lst.Items.Add(New cListItem(TGeneral.TmModeAsString(TGeneral.ppTmMode.E_Mode), TGeneral.ppTmMode.E_Mode))
        lst.Items.Add(New cListItem(TGeneral.TmModeAsString(TGeneral.ppTmMode.F_Mode), TGeneral.ppTmMode.F_Mode))
        lst.Items.Add(New cListItem(TGeneral.TmModeAsString(TGeneral.ppTmMode.GHourly_Mode), TGeneral.ppTmMode.GHourly_Mode))
        lst.Items.Add(New cListItem(TGeneral.TmModeAsString(TGeneral.ppTmMode.H_Mode), TGeneral.ppTmMode.H_Mode))
        lst.Items.Add(New cListItem(TGeneral.TmModeAsString(TGeneral.ppTmMode.I_Mode), TGeneral.ppTmMode.I_Mode))
        lst.Items.Add(New cListItem(TGeneral.TmModeAsString(TGeneral.ppTmMode.JHourly_Mode), TGeneral.ppTmMode.JHourly_Mode))

        Dim CurrentMode As TGeneral.ppTmMode
        ' The setting holds the mode's integer as text. When no value is saved, the default is
        ' A_Mode's integer, so a first run preselects A_Mode.
        CurrentMode = CType(CInt(go_Company.GetSetting("Timesheet", "Current Mode", CStr(TGeneral.ppTmMode.A_Mode))), TGeneral.ppTmMode)
        For intI = 0 To lst.Items.Count - 1
            If CType(lst.Items(intI), cListItem).Id = CurrentMode Then
                lst.SelectedIndex = intI
                Exit For
            End If
        Next intI

        ' A saved value matching none of the ten listed modes leaves the index at -1, so A_Mode is
        ' selected instead. Setting SelectedIndex raises SelectedIndexChanged, which sets the
        ' Setup button's state on load.
        If lst.SelectedIndex = -1 Then lst.SelectedIndex = 0

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim NewMode As TGeneral.ppTmMode
        NewMode = CType(CType(lst.SelectedItem, cListItem).Id, TGeneral.ppTmMode)

        ' This writes the integer text in the same form that Load parses with CInt.
        go_Company.SaveSetting("Timesheet", "Current Mode", CStr(CInt(NewMode)))
        Me.Close()
    End Sub

    Private Sub btnSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSetup.Click

        Dim SetupMode As TGeneral.ppTmMode
        SetupMode = CType(CType(lst.SelectedItem, cListItem).Id, TGeneral.ppTmMode)

        'We can use the same Setup values for different related modes
        Select Case SetupMode

            ' Related modes share one setup form, but each form receives the exact mode. A mode
            ' matching no case, such as JHourly_Mode, opens nothing.
            Case TGeneral.ppTmMode.A_Mode, TGeneral.ppTmMode.B_Mode, TGeneral.ppTmMode.C_Mode, TGeneral.ppTmMode.E_Mode, TGeneral.ppTmMode.F_Mode
                Dim frm As New frmTmType1_Setup(SetupMode)
                frm.ShowDialog()

            Case TGeneral.ppTmMode.DHourly_Mode, TGeneral.ppTmMode.DPiece_Mode, TGeneral.ppTmMode.DSales_Mode, TGeneral.ppTmMode.DOther_Mode, TGeneral.ppTmMode.GHourly_Mode, TGeneral.ppTmMode.GPiece_Mode, TGeneral.ppTmMode.GSales_Mode, TGeneral.ppTmMode.GOther_Mode
                Dim frm As New frmTmType2_Setup(SetupMode)
                frm.ShowDialog()

            Case TGeneral.ppTmMode.H_Mode, TGeneral.ppTmMode.I_Mode
                Dim frm As New frmTmType3_Setup(SetupMode)
                frm.ShowDialog()

        End Select

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Setting Handled stops default help processing, so only the topic below is shown.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        'Display the appropriate Topic
        Support.cGenB.ShowHelpTopic(fMain, "Tm_DataEntry")
    End Sub

    Private Sub lst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged
        Dim NewMode As TGeneral.ppTmMode
        NewMode = CType(CType(lst.SelectedItem, cListItem).Id, TGeneral.ppTmMode)

        Select Case NewMode
            ' Among the ten listed modes, only JHourly_Mode matches here. That makes it the only
            ' listed choice that disables Setup, matching its absence from btnSetup_Click.
            Case TGeneral.ppTmMode.JHourly_Mode, TGeneral.ppTmMode.JPiece_Mode, TGeneral.ppTmMode.DSales_Mode, TGeneral.ppTmMode.JOther_Mode
                btnSetup.Enabled = False
            Case Else
                btnSetup.Enabled = True
        End Select

    End Sub

End Class
