#Region " Imports "

Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support
Imports RenbeTix.Support.DSSupportTableAdapters

#End Region
''' <summary>
''' Dialog that returns the chosen text in NewTermMemo and sets frmTermMemoDirty only when OK
''' confirms it.
''' </summary>
Public Class frmInvEditTermsMemo

#Region " Private Variables "
    Private ms_NewTermMemo As String
    Private ms_Current As String
    Private ms_Company As String
    Private ms_Default As String
    Private mb_frmDirty As Boolean = False
    Private me_IdTermMemo As InvMemoTerms

#End Region

#Region " Class Level Methods "

    ''' <summary>
    ''' Any value of ae_IdTermMemo other than Terms gets the memo wording.
    ''' </summary>
    Friend Sub New(ByVal ae_IdTermMemo As InvMemoTerms, ByVal as_Current As String, ByVal as_Company As String, _
                    ByVal as_Default As String)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        ms_Current = as_Current
        ms_Company = as_Company
        ms_Default = as_Default
        me_IdTermMemo = ae_IdTermMemo
        ' Display reads the stored texts, so it must run after the fields above are set.
        Me.Display()

    End Sub

#End Region

#Region " Keystroke handler "

    Private Sub FormKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles btnCancel.KeyPress, btnOK.KeyPress, rdoCompany.KeyPress, _
                rdoCurrent.KeyPress, rdoDefault.KeyPress

        'This key press handler will trap the Key Enter and execute a key Tab.

        'Test keypress for the Key Enter and tabonenter option activated.
        If Convert.ToInt32(e.KeyChar) = Keys.Enter And go_User.Setting_TabOnEnter Then
            'Send Key Tab.
            SendKeys.Send("{TAB}")
            'Cancel Key Enter.
            e.Handled = True
        End If

    End Sub

#End Region

#Region " Display form info "

    Private Sub Display()

        'THIS ROUTINE WILL DISPLAY THE FORM INFORMATION.

        'Test Term OK.
        If me_IdTermMemo = InvMemoTerms.Terms Then
            'Populate Form Fields.
            Me.Text = "Edit Terms"
            rdoCurrent.Text = "Edit current terms."
            lblCur.Text = "Terms:"
            rdoCompany.Text = "Use and edit Company Setup terms on this invoice."
            lblCo.Text = "Terms:"
            rdoDefault.Text = "Use and edit Default Setup terms on this invoice."
            lblDef.Text = "Terms:"
        Else
            'Populate Form Fields.
            Me.Text = "Edit Memo"
            rdoCurrent.Text = "Edit current memo."
            lblCur.Text = "Memo:"
            rdoCompany.Text = "Use and edit Company Setup memo on this invoice."
            lblCo.Text = "Memo:"
            rdoDefault.Text = "Use and edit Default Setup memo on this invoice."
            lblDef.Text = "Memo:"
        End If
        'Force Not to Default to Memo Type.
        rdoCurrent.Checked = True
        ' The labels also hold the values that OK reads back, so the result is always one of these
        ' three texts.
        lblCurrent.Text = ms_Current
        lblCompany.Text = ms_Company
        lblDefault.Text = ms_Default

        'Verify the Terms Memo for width.
        If lblCurrent.Text.Length > 30 Or lblCompany.Text.Length > 30 Or _
            lblDefault.Text.Length > 30 Then
            ' The width only ever grows here. For example, a 31-character text widens the form to
            ' 580, while three 30-character texts keep the designer width.
            Me.Width = 580
        End If

    End Sub

#End Region

#Region " Friend Properties "

    Public Property NewTermMemo() As String
        Get
            'Return New Term.
            Return ms_NewTermMemo
        End Get
        Set(ByVal Value As String)
            'Set New Term.
            ms_NewTermMemo = Value
        End Set
    End Property

    ''' <summary>
    ''' True only after OK; Cancel and every other close leave it False.
    ''' </summary>
    Public Property frmTermMemoDirty() As Boolean
        Get
            'Return Dirty Flag.
            Return mb_frmDirty
        End Get
        Set(ByVal Value As Boolean)
            'Set Dirty Flag.
            mb_frmDirty = Value
        End Set
    End Property

#End Region

#Region "Radio Button Change"

    Private Sub rdoCurrent_CheckedChanged(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) Handles rdoCurrent.CheckedChanged

    End Sub

#End Region

#Region "OK Button Click"

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        'Verify which Radio Button is checked.
        If rdoCompany.Checked Then
            'Load Company Terms Memo.
            ms_NewTermMemo = lblCompany.Text
        ElseIf rdoDefault.Checked Then
            'Load Default Terms Memo.
            ms_NewTermMemo = lblDefault.Text
        Else
            'Load Current Terms Memo.
            ms_NewTermMemo = lblCurrent.Text
        End If

        'Set Dirty Flag.
        mb_frmDirty = True

        'Close Form.
        Me.Close()

    End Sub

#End Region

#Region " Cancel Button Click "

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        'THIS WILL PERFORM EXIT FUNCTIONS.

        'Reset the Dirty Flag.
        mb_frmDirty = False

        'Set New Term.
        ms_NewTermMemo = lblCurrent.Text

        'Close Form.
        Me.Close()

    End Sub

#End Region

#Region " Form Closing Event "

    Private Sub frmInvEditTermsMemo_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        'THIS WILL PERFORM FORM EXIT FUNCTIONS.

        'Test the changes were not confirmed.
        If mb_frmDirty = False Then
            ' Any close without OK (Cancel, Esc, the title-bar close button) leaves the dirty flag
            ' False, so the result falls back to the current text and the caller never gets
            ' Nothing.
            ms_NewTermMemo = lblCurrent.Text
        End If

    End Sub

#End Region

End Class
