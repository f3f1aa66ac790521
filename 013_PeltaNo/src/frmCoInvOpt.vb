' A partial Windows Forms class that declares the controls and private state of an MDI child
' window, which opens inside the form held in modMain.fMain. The private fields are initialised
' first, including mo_CoInOptions, which is built from the company connection at that moment. The
' constructor then builds the declared controls, attaches the window to the main frame and stores
' the caller's return value. Dispose releases the designer component container before the base
' form tears down its controls and window handle.
Partial Class frmCoInvOpt
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Field initialisers run before this body, so modMain.go_Company must already be set when the
    ''' form is created. InitializeComponent must come first because it creates every control
    ''' declared below. Setting MdiParent throws unless modMain.fMain is an MDI container.
    ''' </summary>
    Friend Sub New(ByVal ao_rtnfrm As RenbeTix.Support.cEnumB.InvFrmRtn)
        InitializeComponent()
        MdiParent = modMain.fMain
        mi_RtnForm = ao_rtnfrm
    End Sub

    ''' <summary>
    ''' The container is released only on an explicit Dispose, because disposing is False when
    ''' called from a finalizer. MyBase.Dispose runs in both cases.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Holds non-control designer components and may stay Nothing when there are none, which is why
    ''' Dispose checks it first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the class bind to these controls' events.
    ''' Friend exposes them to the rest of the assembly.
    ''' </summary>
    Friend WithEvents lblCoId As System.Windows.Forms.Label
    Friend WithEvents txtCoNum As System.Windows.Forms.TextBox
    Friend WithEvents chkIncCoNum As System.Windows.Forms.CheckBox
    Friend WithEvents lblAlternative As System.Windows.Forms.Label
    Friend WithEvents lblDPDSymbol As System.Windows.Forms.Label
    Friend WithEvents lblCoEmailAddress As System.Windows.Forms.Label
    Friend WithEvents chkUseMasterOnly As System.Windows.Forms.CheckBox
    Friend WithEvents lblCoEA As System.Windows.Forms.Label
    Friend WithEvents chkRFCount As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseDPD As System.Windows.Forms.CheckBox
    Friend WithEvents txtDPDSymbol As System.Windows.Forms.TextBox
    Friend WithEvents txtDPDNote As System.Windows.Forms.TextBox
    Friend WithEvents lblDPDNote As System.Windows.Forms.Label
    Friend WithEvents btnUseDefault As System.Windows.Forms.Button
    Friend WithEvents rbMsgDate As System.Windows.Forms.RadioButton
    Friend WithEvents rbMsgNum As System.Windows.Forms.RadioButton
    Friend WithEvents dpkTrnNote As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkIncCoEmail As System.Windows.Forms.CheckBox
    Friend WithEvents lblTerms As System.Windows.Forms.Label
    Friend WithEvents txtEmail1 As System.Windows.Forms.TextBox
    Friend WithEvents lblEMail1 As System.Windows.Forms.Label
    Friend WithEvents txtEMail2 As System.Windows.Forms.TextBox
    Friend WithEvents lblEmail2 As System.Windows.Forms.Label
    Friend WithEvents grpRecipient As System.Windows.Forms.GroupBox
    Friend WithEvents btnGlobal As System.Windows.Forms.Button
    Friend WithEvents cmbState As System.Windows.Forms.ComboBox
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents lblMemo As System.Windows.Forms.Label
    Friend WithEvents chkABasicInfo As System.Windows.Forms.CheckBox
    Friend WithEvents btnSuffix As System.Windows.Forms.Button
    Friend WithEvents chkUseLSuffix As System.Windows.Forms.CheckBox
    Friend WithEvents chkEHFile As System.Windows.Forms.CheckBox
    Friend WithEvents txtEHFile As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents txtSymbol As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtStreet2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents lblPostal As System.Windows.Forms.Label
    Friend WithEvents lblClntNum As System.Windows.Forms.Label
    Friend WithEvents txtClntNum As System.Windows.Forms.TextBox
    Friend WithEvents tabAlternative As System.Windows.Forms.TabPage
    Friend WithEvents chkBasicInfo As System.Windows.Forms.CheckBox
    Friend WithEvents chkPntMemo As System.Windows.Forms.CheckBox
    Friend WithEvents chkPntTerm As System.Windows.Forms.CheckBox
    Friend WithEvents txtMemo As System.Windows.Forms.TextBox
    Friend WithEvents txtTerms As System.Windows.Forms.TextBox
#End Region

    Private mb_ValidationOn As Boolean = True
    Private WithEvents erp As New System.Windows.Forms.ErrorProvider
    Private mi_RtnForm As RenbeTix.Support.cEnumB.InvFrmRtn
    Private mb_Flag As Boolean = False
    ''' <summary>
    ''' Created per form instance during construction, using whatever connection the current company
    ''' object holds then.
    ''' </summary>
    Private mo_CoInOptions As New clsCoInOptions(modMain.go_Company.Connection)
    Private mb_frmDirty As Boolean = False
    Private mb_KeepAccountNo As Boolean = False
End Class
