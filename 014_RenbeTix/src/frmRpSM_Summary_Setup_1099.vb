' Declares part of a Windows Forms dialog: its labels, text boxes, buttons, numeric up-downs,
' combo box, list box and nine DropBox fields, plus private state. The constructor runs
' InitializeComponent before the form is used, Dispose releases the components container, and a
' named custom data format is fetched when each instance is created.
Imports System.Drawing.Printing
Imports System.ComponentModel

Partial Public Class frmRpSM_Summary_Setup_1099
    Inherits System.Windows.Forms.Form
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblOther As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblButton As System.Windows.Forms.Label
    Friend WithEvents txtButton As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents lstOther As System.Windows.Forms.ListBox
    Friend WithEvents lblLines As System.Windows.Forms.Label
    Friend WithEvents lblColumns As System.Windows.Forms.Label
    Friend WithEvents nudLines As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudColumns As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboInclude As System.Windows.Forms.ComboBox
    Friend WithEvents lblInclude As System.Windows.Forms.Label

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' WithEvents lets handlers in the class attach to these nine fields through Handles clauses.
    ''' </summary>
    Friend WithEvents drp00 As RenbeTix.Controls.DropBox
    Friend WithEvents drp01 As RenbeTix.Controls.DropBox
    Friend WithEvents drp02 As RenbeTix.Controls.DropBox
    Friend WithEvents drp03 As RenbeTix.Controls.DropBox
    Friend WithEvents drp04 As RenbeTix.Controls.DropBox
    Friend WithEvents drp05 As RenbeTix.Controls.DropBox
    Friend WithEvents drp06 As RenbeTix.Controls.DropBox
    Friend WithEvents drp07 As RenbeTix.Controls.DropBox
    Friend WithEvents drp08 As RenbeTix.Controls.DropBox

    Private components As System.ComponentModel.IContainer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is disposed only on explicit disposal; when called from finalization,
        ' disposing is False and managed objects are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region

#Region "Form Data"


#End Region


#Region "   Variables"
    Private mb_Active As Boolean = False          'To test when form is active for use!
    Private mi_MaxIndex As Integer                 'Used for druing deleteing to identify index value.

    ''' <summary>
    ''' GetFormat registers the name with the system on first use and returns the same format ID for
    ''' every later request with that name, so data stored under it can be recognized.
    ''' </summary>
    Private RpItemFormat As System.Windows.Forms.DataFormats.Format = System.Windows.Forms.DataFormats.GetFormat("RpItemFormat")
#End Region

End Class
