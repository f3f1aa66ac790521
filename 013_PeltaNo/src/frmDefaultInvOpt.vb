' Partial form class holding the controls and private state for a dialog of default invoice
' options, such as address, client number, memo, terms and company number. Field initializers run
' first, then the constructor builds the designer controls and attaches the form to fMain as an
' MDI child. Dispose releases the designer's component container before the base form cleans up.
Option Explicit On
Imports RenbeTix.Support

Partial Public Class frmDefaultInvOpt
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtStreet2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents lblPostal As System.Windows.Forms.Label
    Friend WithEvents lblClntNum As System.Windows.Forms.Label
    Friend WithEvents txtClntNum As System.Windows.Forms.TextBox
    Friend WithEvents chkBasicInfo As System.Windows.Forms.CheckBox
    Friend WithEvents chkPntMemo As System.Windows.Forms.CheckBox
    Friend WithEvents chkPntTerm As System.Windows.Forms.CheckBox
    Friend WithEvents txtMemo As System.Windows.Forms.TextBox
    Friend WithEvents txtTerms As System.Windows.Forms.TextBox
    Friend WithEvents lblMemo As System.Windows.Forms.Label
    Friend WithEvents lblTerms As System.Windows.Forms.Label
    Friend WithEvents chkIncCoNum As System.Windows.Forms.CheckBox
    Friend WithEvents txtCoNum As System.Windows.Forms.TextBox
    Friend WithEvents lblCoId As System.Windows.Forms.Label
    Friend WithEvents tabAlternative As System.Windows.Forms.TabPage
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label

#Region "Var Declaration"
    Private mi_id As Integer = 0
    Private mb_ValidationOn As Boolean = True
    Private mi_RtnForm As cEnumB.InvFrmRtn
    ''' <summary>
    ''' Created by its field initializer, so it exists before InitializeComponent runs; WithEvents
    ''' lets handlers attach to its events.
    ''' </summary>
    Private WithEvents erp As New ErrorProvider
    Private mb_Flag As Boolean = False

    ''' <summary>
    ''' go_Program.Connection is read when the form instance is constructed, before the constructor
    ''' body, and each form gets its own clsDefOptSerBur.
    ''' </summary>
    Private mo_DefOptSerBur As New clsDefOptSerBur(go_Program.Connection)
    Private mb_frmDirty As Boolean = False
    ''' <summary>
    ''' Has no initializer, so it starts as False.
    ''' </summary>
    Private mb_LoadDone As Boolean
#End Region

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning MdiParent requires fMain to be an MDI container, otherwise WinForms throws.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.MdiParent = fMain
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when no container-tracked components were created;
        ' MyBase.Dispose still runs in every case.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
