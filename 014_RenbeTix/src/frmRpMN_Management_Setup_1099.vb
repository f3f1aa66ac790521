' Declares a Windows Forms dialog with OK, Cancel, Clear and Help buttons, text boxes for a title
' and a button caption, active and inactive check boxes, a column count, a sort choice, and a set
' of numbered DropBox controls with labels inside two panels. The constructor calls
' InitializeComponent before anything else runs, and Dispose releases the component container. The
' form also registers a named data format that other code in the process can use to exchange data
' with it.
#Region " Imports..."
Imports System
Imports System.Drawing
Imports System.Management
Imports System.Data.SqlClient
Imports System.ComponentModel

Imports N06_Ab.clsAb
Imports N06_Ck.clsCk
Imports N06_Cm.clsCm
Imports N06_Cn.clsCn
Imports N06_Db.clsDb
Imports N06_Pr.clsPr
Imports N06_Sp.clsSp
Imports N06_Co.clsCo

Imports RenbeTix.CommandSecurity.clsCommandSecurity
Imports RenbeTix.Utility
Imports RenbeTix.BankReconciliation.clsBankReconciliation
Imports RenbeTix.ModuleFunctionality.clsModuleFunctionality

Imports DayWorks

Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports RenbeTix.GL.AccountID
Imports RenbeTix.GL.EntityStartupBalance
Imports RenbeTix.GL.clsJournal_Subs
Imports RenbeTix.GL.clsJournal_Ent
Imports RenbeTix.GL.clsJournalRecon
Imports RenbeTix.GL.clsClosePeriod
Imports RenbeTix.GL.clsCloseYear
Imports RenbeTix.GL.clsCopySelectedDetail
Imports RenbeTix.GL.clsGLEnvironment
Imports RenbeTix.Asset_Math
Imports RenbeTix.Inventory_Totals_Bal
Imports RenbeTix.Inventory_Children_Tables
Imports RenbeTix.Inventory_Amounts
Imports RenbeTix.Inventory_Parents
Imports DataDynamics.ActiveReports


#End Region

Partial Public Class frmRpMN_Management_Setup_1099
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts at 0, the Integer default, until some code assigns it.
    ''' </summary>
    Dim mi_MaxIndex As Integer
    ''' <summary>
    ''' GetFormat registers the name with Windows on first use and returns the same Id for the same
    ''' name afterwards, so any code in this process that exchanges data under this name matches
    ''' this format.
    ''' </summary>
    Dim RpItemFormat As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Until InitializeComponent runs, every WithEvents control field below is still Nothing, so no
    ''' code may touch the controls before this call.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The disposing flag is True only when Dispose is called explicitly, so managed components
        ' are released only on that path and not during finalization.
        If disposing Then
            ' The check guards the case where the components container was never assigned.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' This runs on both paths, so the base Form cleanup happens whether or not disposing is
        ' True.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtButton As System.Windows.Forms.TextBox
    Friend WithEvents lblButton As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    ''' <summary>
    ''' The two check boxes are independent, so both, either or neither may be checked at once.
    ''' </summary>
    Friend WithEvents grpInclude As System.Windows.Forms.GroupBox
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A NumericUpDown Value is a Decimal, so code that uses it as a column count has to convert it
    ''' to an Integer.
    ''' </summary>
    Friend WithEvents nudColumns As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblColumns As System.Windows.Forms.Label
    Friend WithEvents lblSort As System.Windows.Forms.Label
    Friend WithEvents cboSort As System.Windows.Forms.ComboBox
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    ''' <summary>
    ''' Two panels, one declared as the outer panel and one as the inner panel.
    ''' </summary>
    Friend WithEvents pnlOut As System.Windows.Forms.Panel
    Friend WithEvents pnlIn As System.Windows.Forms.Panel
    ''' <summary>
    ''' Drop boxes are numbered 00 to 19 and labels 00 to 20, so lbl20 has no drop box with the same
    ''' number. The declaration order here does not matter, because each control is reached through
    ''' its own field.
    ''' </summary>
    Friend WithEvents drp00 As RenbeTix.Controls.DropBox
    Friend WithEvents drp01 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl00 As System.Windows.Forms.Label
    ''' <summary>
    ''' rptLeft and rptRight are RepeatButton controls from the RenbeTix.Controls namespace.
    ''' </summary>
    Friend WithEvents rptLeft As RenbeTix.Controls.RepeatButton
    Friend WithEvents rptRight As RenbeTix.Controls.RepeatButton
    Friend WithEvents lbl04 As System.Windows.Forms.Label
    Friend WithEvents drp05 As RenbeTix.Controls.DropBox
    Friend WithEvents drp04 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl03 As System.Windows.Forms.Label
    Friend WithEvents drp03 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl02 As System.Windows.Forms.Label
    Friend WithEvents lbl05 As System.Windows.Forms.Label
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents drp06 As RenbeTix.Controls.DropBox
    Friend WithEvents drp02 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl06 As System.Windows.Forms.Label
    Friend WithEvents drp07 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl07 As System.Windows.Forms.Label
    Friend WithEvents drp08 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl08 As System.Windows.Forms.Label
    Friend WithEvents drp09 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl09 As System.Windows.Forms.Label
    Friend WithEvents lbl12 As System.Windows.Forms.Label
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents drp12 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl13 As System.Windows.Forms.Label
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents drp13 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl14 As System.Windows.Forms.Label
    Friend WithEvents drp14 As RenbeTix.Controls.DropBox
    Friend WithEvents drp15 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl15 As System.Windows.Forms.Label
    Friend WithEvents drp16 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl16 As System.Windows.Forms.Label
    Friend WithEvents drp17 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl17 As System.Windows.Forms.Label
    Friend WithEvents lbl18 As System.Windows.Forms.Label
    Friend WithEvents drp11 As RenbeTix.Controls.DropBox
    Friend WithEvents drp18 As RenbeTix.Controls.DropBox
    Friend WithEvents drp10 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl19 As System.Windows.Forms.Label
    Friend WithEvents drp19 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl20 As System.Windows.Forms.Label
#End Region

End Class
