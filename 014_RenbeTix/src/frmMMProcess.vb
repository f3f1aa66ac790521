' Defines a Windows form whose controls choose a disk, file, report, period, state and local
' options, with buttons that start the form's actions. The constructor builds the controls and
' then reads the global report controller's Identifier to decide which option panel to show.
' Alternative panels (pnlXX, pnlCA, pnlVA) are moved onto pnlState's location, so each takes the
' same spot on the form. The remaining fields hold a log buffer, state data, totals and decimal
' amounts for the form's other code, and Dispose releases the designer's component container.
Imports RenbeTix.Support

Partial Public Class frmMMProcess
    Inherits System.Windows.Forms.Form

    Friend WithEvents cboDisk As System.Windows.Forms.ComboBox
    Friend WithEvents lblDisk As System.Windows.Forms.Label
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnJournal As System.Windows.Forms.Button
    Friend WithEvents lblReport As System.Windows.Forms.Label
    Friend WithEvents txtReport As System.Windows.Forms.TextBox
    Friend WithEvents txtPeriod As System.Windows.Forms.TextBox
    Friend WithEvents lblPeriod As System.Windows.Forms.Label
    Friend WithEvents usrState As RenbeTix.Controls.StatePicker
    Friend WithEvents rdoStateOne As System.Windows.Forms.RadioButton
    Friend WithEvents chkLocal As System.Windows.Forms.CheckBox
    Friend WithEvents pnlState As System.Windows.Forms.Panel
    Friend WithEvents pnlLocal As System.Windows.Forms.Panel
    Friend WithEvents rdoLocalAll As System.Windows.Forms.RadioButton
    Friend WithEvents rdoLocalOne As System.Windows.Forms.RadioButton
    Friend WithEvents cboLocal As System.Windows.Forms.ComboBox
    Friend WithEvents chkState As System.Windows.Forms.CheckBox
    Friend WithEvents rdoStateAll As System.Windows.Forms.RadioButton
    Friend WithEvents btnSubmitter As System.Windows.Forms.Button
    Friend WithEvents btnCreate As System.Windows.Forms.Button
    Friend WithEvents btnLabel As System.Windows.Forms.Button
    Friend WithEvents pnlCA As System.Windows.Forms.Panel
    Friend WithEvents lblCA As System.Windows.Forms.Label
    Friend WithEvents btnCA_DE166 As System.Windows.Forms.Button
    Friend WithEvents txtCA_DE166_Inventory As System.Windows.Forms.TextBox
    Friend WithEvents lblCA_DE166_Inventory As System.Windows.Forms.Label
    Friend WithEvents btnVA_VEC_MM_001 As System.Windows.Forms.Button
    Friend WithEvents lblVA As System.Windows.Forms.Label
    Friend WithEvents pnlVA As System.Windows.Forms.Panel
    Friend WithEvents txtVA_VECMM001_Inventory As System.Windows.Forms.TextBox
    Friend WithEvents lblVA_VECMM001_Inventory As System.Windows.Forms.Label
    Friend WithEvents pnlXX As System.Windows.Forms.Panel
    Friend WithEvents btnXX As System.Windows.Forms.Button
    Friend WithEvents lblXX As System.Windows.Forms.Label
    Friend WithEvents btnState As System.Windows.Forms.Button
    Friend WithEvents rdoStateSpecific As System.Windows.Forms.RadioButton
    Friend WithEvents cboStateSpecific As System.Windows.Forms.ComboBox

    Private mu_W2Controller As clsRpTX_FormW2.W2ControllerType
    Private me_CoOption As cEnumB.MMCoOption

    'Log Array Index
    Private mi_LogIndex As Integer
    'Log Array. Contains all log strings
    Private ms_Log() As String 'index of the array is the line no.

    Private mu_StateData As StateDataType
    Private mu_FTotals As FTotalsType

    Private mc_RSWages As Decimal
    Private mc_RSTax As Decimal

    Private mc_RSWages_Total As Decimal
    Private mc_RSTax_Total As Decimal

    Private mc_RTAmount As Decimal

    ''' <summary>
    ''' Holds designer-created components and stays Nothing unless the designer adds some, which is
    ''' why Dispose checks it first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The report identifier is read from go_RpController, not passed in, so that controller must
    ''' be set up before this form is created.
    ''' </summary>
    Public Sub New(ByVal ae_MMCoOption As cEnumB.MMCoOption)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Shows Disk Group
        Select Case go_RpController.Identifier
            ' Only this identifier shows both pnlState and pnlLocal; every other case shows a
            ' single alternative panel.
            Case cEnumR.RpIdentifier.RP_MM_CO_MO
                Me.pnlState.Visible = True
                Me.pnlLocal.Visible = True

            ' Every identifier in this list shares the same pnlXX panel, so adding another report
            ' of this group only needs a new entry here.
            Case cEnumR.RpIdentifier.RP_MM_CO_IA_C, _
                cEnumR.RpIdentifier.RP_MM_CO_IA_C_Mass, _
                cEnumR.RpIdentifier.RP_MM_CO_IA_V_NJ, _
                cEnumR.RpIdentifier.RP_MM_CO_IA_V_OH, _
                cEnumR.RpIdentifier.RP_MM_CO_IA_V_PA, _
                cEnumR.RpIdentifier.RP_MM_CO_MO_Smf, _
                cEnumR.RpIdentifier.RP_MM_CO_IA_V_MO_Smf

                ' The location is copied before the panel is shown, so it appears in pnlState's
                ' spot rather than at its designer position.
                Me.pnlXX.Location = Me.pnlState.Location
                Me.pnlXX.Visible = True

            ' An identifier matched by no Case changes no panel, leaving the layout as
            ' InitializeComponent set it.
            Case cEnumR.RpIdentifier.RP_MM_CO_CA
                Me.pnlCA.Location = Me.pnlState.Location
                Me.pnlCA.Visible = True
            Case cEnumR.RpIdentifier.RP_MM_CO_VA
                Me.pnlVA.Location = Me.pnlState.Location
                Me.pnlVA.Visible = True
        End Select

        ' The size is fixed after the panel choice, so it is 556 by 364 whichever panel is
        ' visible.
        Me.Size = New System.Drawing.Size(556, 364)

        ' The company option is stored last, and nothing in this constructor reads it.
        Me.me_CoOption = ae_MMCoOption

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False, only the base class runs and the components container is left
        ' alone.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
