' Holds a report-selection form made of tab pages and report buttons, and keeps one shared default
' instance of it in the VB6 style. The constructor decides whether a new form becomes that default
' instance, then builds its controls and sets fMain as its MDI parent. DefInstance creates a
' replacement whenever the stored instance is missing or disposed. It raises a shared flag around
' that creation so the constructor registers the new object. Any other instance stays independent
' of the shared one.
Partial Public Class frmRpSel1099
	Inherits System.Windows.Forms.Form

	Private mb_SuppressFill As Boolean

#Region " Windows Form Designer generated code "

	''' <summary>
	''' Shared by every instance of the form. It is Nothing until a default instance is registered,
	''' and it is cleared again when the setter is given Nothing.
	''' </summary>
	Private Shared m_vb6FormDefInstance As frmRpSel1099
	''' <summary>
	''' True only while the DefInstance getter is running New, so the constructor can tell that it
	''' is building the default instance and not one requested elsewhere.
	''' </summary>
	Private Shared m_InitializingDefInstance As Boolean

	Public Sub New()
		MyBase.New()
		' Registration happens only while no default is stored. A second New while one exists
		' leaves the shared field pointing at the first form.
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				' EntryPoint is Nothing when the executing assembly has no entry point, as with a
				' library. The resulting exception is swallowed, so the form simply is not
				' registered as the default.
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
		MdiParent = fMain

	End Sub

	Public Shared Property DefInstance() As frmRpSel1099
		Get
			' A closed form is disposed but still referenced here. Checking IsDisposed makes the
			' getter return a fresh form instead of one that can no longer be shown.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				' The flag must be raised before New, because the constructor reads it to assign
				' itself. The assignment on the next line then stores the same object again.
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmRpSel1099()
				m_InitializingDefInstance = False
			End If
			' The value is read back from the shared field, so callers get whatever the
			' constructor or an earlier setter stored.
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmRpSel1099)
			' Assigning Nothing discards the shared form, so the next Get builds a new one.
			m_vb6FormDefInstance = Value
		End Set
	End Property

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		' Child components are released only on an explicit Dispose. When disposing is False, only
		' the base class cleanup runs.
		If disposing Then
			If Not (components Is Nothing) Then components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring these WithEvents lets any handler with a matching Handles clause attach
    ''' automatically whenever the field is assigned.
    ''' </summary>
    Friend WithEvents rpbMN_User0 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbMN_User1 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbMN_User2 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbMN_User3 As RenbeTix.Controls.ReportButton

    Friend WithEvents rpbCM_User0 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbCM_User1 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbCM_User2 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbCM_User3 As RenbeTix.Controls.ReportButton

    ''' <summary>
    ''' The TabControl hosts the TabPage fields declared in this region, and the report buttons are
    ''' grouped onto those pages.
    ''' </summary>
    Friend WithEvents tbs As System.Windows.Forms.TabControl
    Friend WithEvents tbsOther As System.Windows.Forms.TabPage
    Friend WithEvents rpbPD_PayDates As RenbeTix.Controls.ReportButton
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents rpbOT_CoList As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbOT_CoNotes As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbOT_Abbreviations As RenbeTix.Controls.ReportButton
    Friend WithEvents tabTax As System.Windows.Forms.TabPage
    Friend WithEvents tabSummary As System.Windows.Forms.TabPage
    Friend WithEvents tabManagement As System.Windows.Forms.TabPage
    Friend WithEvents tabStack As System.Windows.Forms.TabPage
    Friend WithEvents tabCombined As System.Windows.Forms.TabPage
    Friend WithEvents rpbOT_RcNotes As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbOT_RcSetup As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbPD_CheckRegister As RenbeTix.Controls.ReportButton
    ''' <summary>
    ''' These stack buttons, lstStack and cboStack are ordinary WinForms controls, unlike the
    ''' ReportButton fields around them.
    ''' </summary>
    Friend WithEvents btnStackDelete As System.Windows.Forms.Button
    Friend WithEvents btnStackModify As System.Windows.Forms.Button
    Friend WithEvents btnStackAdd As System.Windows.Forms.Button
    Friend WithEvents btnStackRun As System.Windows.Forms.Button
    Friend WithEvents lstStack As System.Windows.Forms.ListBox
    Friend WithEvents lblStackList As System.Windows.Forms.Label
    Friend WithEvents lblStackName As System.Windows.Forms.Label
    Friend WithEvents cboStack As System.Windows.Forms.ComboBox

    Friend WithEvents rpbPD_Deposit As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTX_LiabilityByDeposit As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTX_Status As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbCM_Overview As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbMN_AddressList As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbPD_Records As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbMN_BirthdayList As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbPD_Totals As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbMN_Terminated As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbPD_GeneralLedger As RenbeTix.Controls.ReportButton
    Friend WithEvents tabDepartment As System.Windows.Forms.TabPage
    Friend WithEvents rpbSM_User0 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbDP_DepartmentOverview As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbSM_User1 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbSM_User2 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTX_Form1099R As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbDP_JobCodeOverview As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTX_Form1099INT As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTX_Form1099DIV As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbCoAddress As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTX_Form1099MISC As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTX_Form1096 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbSM_User3 As RenbeTix.Controls.ReportButton
    Friend WithEvents lblSM As System.Windows.Forms.Label
    Friend WithEvents rpbTX_Form945 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbPD_Details As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbSM_ByRecipient0 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbDP_User0 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbSM_ByRecipient1 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbDP_User1 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbDP_User2 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbDP_User3 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbDP_User4 As RenbeTix.Controls.ReportButton
    ''' <summary>
    ''' The TabPage fields are declared interleaved with the buttons, so declaration order here says
    ''' nothing about tab order.
    ''' </summary>
    Friend WithEvents tabPayDate As System.Windows.Forms.TabPage
    Friend WithEvents rpbSM_Overview As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbDP_User5 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbPD_Summary As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbPD_GeneralLedger_Dept As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTX_LiabilityByTax As RenbeTix.Controls.ReportButton
#End Region
End Class
