Partial Class frmCoMod
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        mb_FilledAddress = False
        mb_FilledContact = False
        mb_FilledSettings = False
        mb_FilledFederal = False
        mb_FilledState = False
        mb_FilledDirectDeposit = False
        mb_FilledNotes = False
        mb_FilledRetire = False
        mo_CoState = New clsCoState()
        erp = New System.Windows.Forms.ErrorProvider()
        mb_ValidationOn = True
        mb_SuspendUpdateEvents = False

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

    Friend WithEvents usrAddressState As RenbeTix.Controls.StatePicker
    Friend WithEvents txtAddressPostalCode As System.Windows.Forms.TextBox
    Friend WithEvents lblContactName As System.Windows.Forms.Label
    Friend WithEvents txtContactName As System.Windows.Forms.TextBox

    Public Shared Property DefInstance() As frmCoMod
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmCoMod()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmCoMod)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents btnOK As System.Windows.Forms.Button

    Friend WithEvents tbs As System.Windows.Forms.TabControl
    Friend WithEvents tabContact As System.Windows.Forms.TabPage
    Friend WithEvents tabAddress As System.Windows.Forms.TabPage

    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox

    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents txtAddressCity As System.Windows.Forms.TextBox
    Friend WithEvents lblAddressCity As System.Windows.Forms.Label
    Friend WithEvents txtContactEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtContactFax As System.Windows.Forms.TextBox
    Friend WithEvents txtContactTelephone As System.Windows.Forms.TextBox
    Friend WithEvents btnAddressAdvanced As System.Windows.Forms.Button
    Friend WithEvents tabNotes As System.Windows.Forms.TabPage
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents btnNotesNew As System.Windows.Forms.Button
    Friend WithEvents btnNotesPrint As System.Windows.Forms.Button
    Friend WithEvents tabFederal As System.Windows.Forms.TabPage
    Friend WithEvents tabState As System.Windows.Forms.TabPage
    Friend WithEvents txtFederalEIN As System.Windows.Forms.TextBox
    Friend WithEvents lblFederalEIN As System.Windows.Forms.Label
    Friend WithEvents lblFederalType As System.Windows.Forms.Label
    Friend WithEvents cboFederalType As System.Windows.Forms.ComboBox
    Friend WithEvents chkFederalRound As System.Windows.Forms.CheckBox
    Friend WithEvents lblAddressPostalCode As System.Windows.Forms.Label
    Friend WithEvents lblAddressState As System.Windows.Forms.Label
    Friend WithEvents cboState As System.Windows.Forms.ComboBox
    Friend WithEvents lblStateTaxState As System.Windows.Forms.Label
    Friend WithEvents btnStateAdd As System.Windows.Forms.Button
    Friend WithEvents txtStateUI As System.Windows.Forms.TextBox
    Friend WithEvents txtStateWH As System.Windows.Forms.TextBox
    Friend WithEvents btnStateRemove As System.Windows.Forms.Button
    Friend WithEvents tabDirectDeposit As System.Windows.Forms.TabPage
#End Region

End Class
