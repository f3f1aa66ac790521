' Holds the state and child controls of a form that is given a category, a clsEx object and a
' screen point, and opens itself offset from that point. The constructor builds the child controls
' first, then stores the category and object in fields. Other fields hold lists, counters, a
' breakout setting and a named data format. Dispose releases the components container along with
' the form.
Option Explicit On
Imports N06_Ab
Imports N06_Ck
Imports N06_Co
Imports N06_Cm
Imports N06_Cn
Imports N06_Db
Imports N06_FORM
Imports N06_Forms
Imports N06_Pr
Imports N06_Sp
Imports RenbeTix.Support.cStr
Imports RenbeTix.Support.cEnumB

Partial Public Class frmExFileFormat_Expand
    Inherits System.Windows.Forms.Form

    Private mo_Ex As clsEx
    Private mo_RpItemAL As New ArrayList
    Private me_Category As ExCategory
    Private ms_Key As String
    Private mi_MaxIndex As Integer
    Private mi_BreakoutMaxIndex As Integer
    Private me_BreakoutDept As Support.cEnumB.Breakout
    Private mi_Counter As Integer
    ''' <summary>
    ''' DataFormats.GetFormat returns the format with this name, registering it with Windows if it
    ''' is not yet known, so every instance gets the same format ID.
    ''' </summary>
    Private RpItemFormat As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")
    Private mo_UseDefaultHeaderAL As New ArrayList
    Private mo_UseFixedWidthFileAL As New ArrayList
    Private mb_FileisFixed As Boolean
    Private components As System.ComponentModel.IContainer

    Friend Sub New(ByVal ae_Category As Support.cEnumB.ExCategory, ByVal ao_Ex As clsEx, ByVal ao_Location As Point)
        Me.InitializeComponent()
        Me.me_Category = ae_Category
        Me.mo_Ex = ao_Ex
        ' The form is placed 80 pixels below and to the right of the given point; for example, a
        ' point of (100, 200) gives Left 180 and Top 280.
        Me.Top = ao_Location.Y + 80
        Me.Left = ao_Location.X + 80
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is disposed only on an explicit Dispose, not during finalization, when the
        ' managed objects it holds may already be gone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region " Controls "
    ''' <summary>
    ''' These are declared WithEvents so that event handlers can bind to them with Handles clauses.
    ''' </summary>
    Friend WithEvents lbl04 As System.Windows.Forms.Label
    Friend WithEvents drp04 As RenbeTix.Controls.DropBox
    Friend WithEvents drp05 As RenbeTix.Controls.DropBox
    Friend WithEvents lblPayDate As System.Windows.Forms.Label
    Friend WithEvents lbl05 As System.Windows.Forms.Label
    Friend WithEvents drp06 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl03 As System.Windows.Forms.Label
    Friend WithEvents lbl06 As System.Windows.Forms.Label
    Friend WithEvents drp07 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl07 As System.Windows.Forms.Label
    Friend WithEvents drp08 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl08 As System.Windows.Forms.Label
    Friend WithEvents drp09 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl09 As System.Windows.Forms.Label
    Friend WithEvents pnlIn As System.Windows.Forms.Panel
    Friend WithEvents pnlOut As System.Windows.Forms.Panel
    Friend WithEvents cboPayDate As System.Windows.Forms.ComboBox
    Friend WithEvents drp10 As RenbeTix.Controls.DropBox
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents lblNoJobs As System.Windows.Forms.Label
    Friend WithEvents cmbNoJobs As System.Windows.Forms.ComboBox
    Friend WithEvents txtNoJobs As System.Windows.Forms.TextBox
    Friend WithEvents lblGroup As System.Windows.Forms.Label
    Friend WithEvents cboGroup As System.Windows.Forms.ComboBox
    Friend WithEvents lblFixed As System.Windows.Forms.Label
    Friend WithEvents btnFixed As System.Windows.Forms.Button
    Friend WithEvents lblAdj As System.Windows.Forms.Label
    Friend WithEvents cboAdj As System.Windows.Forms.ComboBox
    Friend WithEvents lbl10 As System.Windows.Forms.Label
#End Region

End Class
