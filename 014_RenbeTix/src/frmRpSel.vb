' Declares the fields and setup logic for a report-selection form. The form holds report buttons
' spread over tab pages of one tab control, a stack section with a combo box, a list box and add,
' modify, delete and run buttons, and help and close buttons. The constructor builds the controls
' and makes the form an MDI child of fMain. A shared field and the DefInstance property emulate a
' default instance that other code can reach without creating the form itself. The constructor and
' the property coordinate through a shared flag, so the instance built by the property, or the
' first instance of a start-up form, becomes the default.
Imports System.Windows.Forms
Imports System

Partial Public Class frmRpSel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets handlers attach to these controls through Handles clauses, and assigning a
    ''' different control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents rpbTM_Dates As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbMN_Education As RenbeTix.Controls.ReportButton
    Friend WithEvents tabTime As System.Windows.Forms.TabPage
    Friend WithEvents rpbTM_DailyDetail As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTM_EmployeeDetail As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTM_Summary As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTM_CertifiedPayroll As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbCoAddress As RenbeTix.Controls.ReportButton
    Friend WithEvents tabLeave As System.Windows.Forms.TabPage
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents tabPayDate As System.Windows.Forms.TabPage
    Friend WithEvents rpbEmNotes As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbCoList As RenbeTix.Controls.ReportButton
    Friend WithEvents tbs As System.Windows.Forms.TabControl
    Friend WithEvents rpbEmSetup As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbCoNotes As RenbeTix.Controls.ReportButton
    Friend WithEvents tabTax As System.Windows.Forms.TabPage
    Friend WithEvents tabSummary As System.Windows.Forms.TabPage
    Friend WithEvents tabManagement As System.Windows.Forms.TabPage
    Friend WithEvents tabCombined As System.Windows.Forms.TabPage
    Friend WithEvents tabDepartment As System.Windows.Forms.TabPage
    Friend WithEvents tabStack As System.Windows.Forms.TabPage
    Friend WithEvents rpbAbbreviations As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbPD_Totals As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbPD_PayDates As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbPD_Records As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbPD_Details As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbPD_Summary As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbSM_Overview As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbSM_Income As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbSM_TaxDed As RenbeTix.Controls.ReportButton
    Friend WithEvents lblSM As System.Windows.Forms.Label
    Friend WithEvents rpbSM_User5 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbSM_User4 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbSM_User3 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbSM_User2 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbSM_User1 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbSM_User0 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbSM_ByEmployee0 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbSM_ByEmployee1 As RenbeTix.Controls.ReportButton
    Friend WithEvents cboStack As System.Windows.Forms.ComboBox
    Friend WithEvents rpbCM_User4 As RenbeTix.Controls.ReportButton
    Friend WithEvents lblStackName As System.Windows.Forms.Label
    Friend WithEvents lblStackList As System.Windows.Forms.Label
    Friend WithEvents lstStack As System.Windows.Forms.ListBox
    Friend WithEvents rpbCM_User5 As RenbeTix.Controls.ReportButton
    Friend WithEvents tabOther As System.Windows.Forms.TabPage
    Friend WithEvents btnStackRun As System.Windows.Forms.Button
    Friend WithEvents rpbPD_CheckRegister As RenbeTix.Controls.ReportButton
    Friend WithEvents btnStackAdd As System.Windows.Forms.Button
    Friend WithEvents btnStackModify As System.Windows.Forms.Button
    Friend WithEvents btnStackDelete As System.Windows.Forms.Button

    Private mb_SuppressFill As Boolean

#Region " Form Setup "
    Public Sub New()
        MyBase.New()

        '  vb6 sceme emulation code ...
        If m_vb6FormDefInstance Is Nothing Then
            ' The flag is True only while DefInstance's getter is running New, so that instance
            ' records itself before InitializeComponent runs.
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

        InitializeComponent()
        ' This runs after InitializeComponent, so the fully built form is attached as an MDI child
        ' of fMain.
        Me.MdiParent = fMain

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The component container is released only when disposing is True, that is, on an explicit
        ' Dispose call. Base disposal runs in both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' <summary>Required by the Windows Form Designer</summary>
    Private components As System.ComponentModel.IContainer

    '  vb6 code for form default instance ...
    Private Shared m_vb6FormDefInstance As frmRpSel
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' The getter returns the shared instance and builds a new one when none exists or the previous
    ''' one was disposed, for example after the user closed it. The setter replaces the instance,
    ''' and after setting Nothing the next read builds a fresh form.
    ''' </summary>
    Public Shared Property DefInstance() As frmRpSel
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' Raising the flag around New lets the constructor record itself as the default.
                ' Clearing it right after means that direct New calls elsewhere only take the
                ' entry-point check.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmRpSel()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmRpSel)
            m_vb6FormDefInstance = Value
        End Set
    End Property

#End Region

End Class
