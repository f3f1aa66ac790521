' Builds a Windows Forms window that is shown as an MDI child of modMain.fMain and holds the clsRc
' object its caller passes in. The class keeps Boolean "dirty" flags for each section and "filled"
' flags for most of them, and all of these start False. Permission and validation switches start
' True. The constructor creates the ErrorProvider, then runs InitializeComponent, then sets the
' MDI parent and stores the clsRc.
Imports N06_Sp.clsRc
Imports N06_Sp.clsRc.clsAccount

Partial Public Class frmRcMod
    Inherits System.Windows.Forms.Form

#Region "Private Constants"

#End Region

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private WithEvents erp As System.Windows.Forms.ErrorProvider
    Private WithEvents mo_PDoc As System.Drawing.Printing.PrintDocument
#End Region

#Region "Instance Variables"
    Private mo_Rc As clsRc

    Private mb_CanModify As Boolean = True
    Private mb_CanReport As Boolean = True

    Private mi_IdSelected As Integer = 0
    Private mi_MaxIndex As Integer

    Private mb_DirtyName As Boolean
    Private mb_DirtyAddress As Boolean
    Private mb_DirtyPersonal As Boolean
    Private mb_DirtyAccount As Boolean
    Private mb_DirtyCompensations As Boolean
    Private mb_DirtyTaxes As Boolean
    Private mb_DirtyStatus As Boolean
    Private mb_DirtyDeductions As Boolean
    Private mb_DirtyDirectDeposit As Boolean
    Private mb_DirtyJobs As Boolean
    Private mb_DirtyCustom As Boolean
    Private mb_DirtyNotes As Boolean

    Private mb_FilledAddress As Boolean = False
    Private mb_FilledPersonal As Boolean = False
    Private mb_FilledAccount As Boolean = False
    Private mb_FilledCompensations As Boolean = False
    Private mb_FilledTaxes As Boolean = False
    Private mb_FilledStatus As Boolean = False
    Private mb_FilledDeductions As Boolean = False
    Private mb_FilledDirecDeposit As Boolean = False
    Private mb_FilledJobs As Boolean = False
    Private mb_FilledCustom As Boolean = False
    Private mb_FilledNotes As Boolean = False

    Private mb_ValidationOn As Boolean = True

    Private mb_RefillStatus As Boolean

#End Region

#Region "Properties"

#End Region

#Region "Methods"

    'CONSTRUCTOR.
    Friend Sub New(ByVal ao_Rc As clsRc)
        MyBase.New()

        ' Creating the ErrorProvider before InitializeComponent means it already exists while the
        ' designer setup code runs.
        Me.erp = New System.Windows.Forms.ErrorProvider()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.MdiParent = modMain.fMain
        Me.mo_Rc = ao_Rc
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Designer components are disposed only on an explicit Dispose, and only if any were
        ' created. The finalizer path skips them.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed in both cases.
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
