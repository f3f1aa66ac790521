' Builds the setup form for one export type and sizes it to suit that type. The constructor
' creates a clsEx from the identifier it is given, fixes the width, and picks a height from that
' object's Identifier. It then takes 32 pixels off the height when the Activity program feature is
' off. Dispose releases the components container before handing off to the base form.
Imports RenbeTix.Support.cEnumB

Partial Public Class frmExSetup
  Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

  ''' <summary>
  ''' The controls are held in WithEvents fields, so handlers can attach to them with Handles
  ''' clauses; nothing in this constructor sets their sizes or positions.
  ''' </summary>
  Friend WithEvents btnHelp As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents chkPy As System.Windows.Forms.CheckBox
  Friend WithEvents grpQuicken As System.Windows.Forms.GroupBox
  Friend WithEvents btnPy As System.Windows.Forms.Button
  Friend WithEvents btnDpoTax As System.Windows.Forms.Button
  Friend WithEvents btnDpoDed As System.Windows.Forms.Button
  Friend WithEvents btnPa As System.Windows.Forms.Button
  Friend WithEvents cboQuicken_NameFormat As System.Windows.Forms.ComboBox
  Friend WithEvents cboQuicken_DateFormat As System.Windows.Forms.ComboBox
  Friend WithEvents grpMoney As System.Windows.Forms.GroupBox
  Friend WithEvents lblQuicken_Data As System.Windows.Forms.Label
  Friend WithEvents cboQuicken_Data As System.Windows.Forms.ComboBox
  Friend WithEvents lblQuicken_NameFormat As System.Windows.Forms.Label
  Friend WithEvents lblQuicken_DateFormat As System.Windows.Forms.Label
  Friend WithEvents cboMoney_DateFormat As System.Windows.Forms.ComboBox
  Friend WithEvents lblMoney_DateFormat As System.Windows.Forms.Label
  Friend WithEvents cboMoney_NameFormat As System.Windows.Forms.ComboBox
  Friend WithEvents lblMoney_NameFormat As System.Windows.Forms.Label
  Friend WithEvents cboMoney_Data As System.Windows.Forms.ComboBox
  Friend WithEvents lblMoney_Data As System.Windows.Forms.Label
  Friend WithEvents chkDpoTax As System.Windows.Forms.CheckBox
  Friend WithEvents chkDpoDed As System.Windows.Forms.CheckBox
  Friend WithEvents chkPa As System.Windows.Forms.CheckBox
  Friend WithEvents grpQuickBooks As System.Windows.Forms.GroupBox
  Friend WithEvents btnPrint As System.Windows.Forms.Button
  Friend WithEvents lblCustom_Date As System.Windows.Forms.Label
  Friend WithEvents cboCustom_Date As System.Windows.Forms.ComboBox
  Friend WithEvents lblCustom_Name As System.Windows.Forms.Label
  Friend WithEvents chkCustom_Reversing As System.Windows.Forms.CheckBox
  Friend WithEvents grpGeneralLedger_Dept As System.Windows.Forms.GroupBox
  Friend WithEvents lblBreakout As System.Windows.Forms.Label
  Friend WithEvents chkCustom_Number As System.Windows.Forms.CheckBox
  Friend WithEvents btnRemove As System.Windows.Forms.Button
  Friend WithEvents chkCustom_SSAN As System.Windows.Forms.CheckBox
  Friend WithEvents rdoCustom_Append As System.Windows.Forms.RadioButton
  Friend WithEvents rdoCustom_Overwrite As System.Windows.Forms.RadioButton
  Friend WithEvents lstAvailable As System.Windows.Forms.ListBox
  Friend WithEvents lstBreakout As System.Windows.Forms.ListBox
  Friend WithEvents lblAvailable As System.Windows.Forms.Label
  Friend WithEvents grpCMiSolutions As System.Windows.Forms.GroupBox
  Friend WithEvents chkCMi_Reversing As System.Windows.Forms.CheckBox
  Friend WithEvents rdoCMi_Append As System.Windows.Forms.RadioButton
  Friend WithEvents rdoCMi_Overwrite As System.Windows.Forms.RadioButton
  Friend WithEvents lblCMi_Allocate As System.Windows.Forms.Label
  Friend WithEvents chkCustom_Name As System.Windows.Forms.CheckBox
  Friend WithEvents grpCustom As System.Windows.Forms.GroupBox
  Friend WithEvents rdoP21_Acclaim_Positive As System.Windows.Forms.RadioButton
  Friend WithEvents rdoP21_Acclaim_Negative As System.Windows.Forms.RadioButton
  Friend WithEvents cboCMi_Name As System.Windows.Forms.ComboBox
  Friend WithEvents lblCMi_Name As System.Windows.Forms.Label
  Friend WithEvents txtP21_Acclaim As System.Windows.Forms.TextBox
  Friend WithEvents rdoCMi_Name As System.Windows.Forms.RadioButton
  Friend WithEvents rdoCMi_Number As System.Windows.Forms.RadioButton
  Friend WithEvents cboCMi_Allocate As System.Windows.Forms.ComboBox
  Friend WithEvents grpExpand As System.Windows.Forms.GroupBox
  Friend WithEvents lblP21_Acclaim As System.Windows.Forms.Label
  Friend WithEvents chkP21_Acclaim As System.Windows.Forms.CheckBox
  Friend WithEvents grpP21_Acclaim As System.Windows.Forms.GroupBox
  Friend WithEvents chkExpand_Reversing As System.Windows.Forms.CheckBox
  Friend WithEvents lblCompUFloor_StoreNumber As System.Windows.Forms.Label
  Friend WithEvents txtCompUFloor_StoreNumber As System.Windows.Forms.TextBox
  Friend WithEvents txtCompUFloor_CompanyNumber As System.Windows.Forms.TextBox
  Friend WithEvents lblCompUFloor_CompanyNumber As System.Windows.Forms.Label
  Friend WithEvents grpCompUFloor As System.Windows.Forms.GroupBox
  Friend WithEvents rptUp As RenbeTix.Controls.RepeatButton
  Friend WithEvents cboCharter As System.Windows.Forms.ComboBox
  Friend WithEvents rptDown As RenbeTix.Controls.RepeatButton
  Friend WithEvents lblCharter As System.Windows.Forms.Label
  Friend WithEvents grpCharter As System.Windows.Forms.GroupBox
  Friend WithEvents chkQuickBooks_Reversing As System.Windows.Forms.CheckBox
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents lblQuickBooks_NameFormat As System.Windows.Forms.Label
  Friend WithEvents cboQuickBooks_NameFormat As System.Windows.Forms.ComboBox
  Friend WithEvents rdoExpand_Append As System.Windows.Forms.RadioButton
  Friend WithEvents rdoExpand_Overwrite As System.Windows.Forms.RadioButton
  Friend WithEvents chkExpand_IncludeHeader As System.Windows.Forms.CheckBox
  Friend WithEvents txtCMi_NoJob As System.Windows.Forms.TextBox
  Friend WithEvents lblCMi_NoJob As System.Windows.Forms.Label
  Friend WithEvents btnExpand_FileMarker As System.Windows.Forms.Button
  Friend WithEvents chkCustom_Net As System.Windows.Forms.CheckBox
  Friend WithEvents cboCustom_Name As System.Windows.Forms.ComboBox
  Friend WithEvents btnAdd As System.Windows.Forms.Button
#End Region

#Region " Variables "

  ''' <summary>
  ''' This is set once in New from the identifier passed in, and its Identifier property decides the
  ''' form height.
  ''' </summary>
  Private mo_Ex As clsEx
  Private mo_ExCUF As clsEx
  Private mi_MaxIndex As Integer
  ''' <summary>
  ''' This is the designer's component container; Dispose releases it only when it is not Nothing.
  ''' </summary>
  Private components As System.ComponentModel.IContainer

#End Region

#Region " Form Methods "

  '+++++++++++++++++++++++++++++++++++++++++++++++++++
  '+++++++++++++++++++++++++++++++++++++++++++++++++++
  Friend Sub New(ByVal ae_Identifier As ExIdentifier)
    ' InitializeComponent runs first so the form and its controls exist before the constructor
    ' sets Width and Height, which replace whatever size it applied.
    Me.InitializeComponent()

    '=====================================================
    ' Assign export object and default directory
    mo_Ex = New clsEx(ae_Identifier)


    ' The width is the same for every export type; only the height changes.
    Me.Width = 436

    ' Size form according to module chose
    Select Case mo_Ex.Identifier
      Case ExIdentifier.Family
        ' Family is the only case that tests Activity itself. With it on, the height is 332. With
        ' it off, the height is 300, then the later check takes 32 more, leaving 268.
        If go_Program.Feature(ProgramFeature.Activity) Then
          Me.Height = 332
        Else
          Me.Height = 300
        End If

      Case ExIdentifier.GeneralLedger
        Me.Height = 460

      Case ExIdentifier.Accrualink
        Me.Height = 465

      Case ExIdentifier.CompUFloor
        Me.Height = 540

      ' Milestone and CMI_Solutions share 332, which the later check can lower to 300.
      Case ExIdentifier.Milestone, ExIdentifier.CMI_Solutions
        Me.Height = 332

      Case ExIdentifier.General

        Me.Height = 280


      ' All four personal-finance identifiers share one height of 380, or 348 without Activity.
      Case ExIdentifier.Quicken, ExIdentifier.QuickBooks, ExIdentifier.Money, _
           ExIdentifier.QuickBooksV1
        Me.Height = 380
      ' Any identifier not listed gets 248, or 216 once the Activity check below runs.
      Case Else
        Me.Height = 248
    End Select

    ' Resize applicatble only to with activity
    If go_Program.Feature(ProgramFeature.Activity) = False Then
      Me.Height = Me.Height - 32
    End If

  End Sub 'New
  ''' <summary>
  ''' Dispose releases the designer container only on an explicit dispose (disposing True), not when
  ''' called from finalization, and then always lets the base form release its own resources.
  ''' </summary>
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      ' components stays Nothing when the designer added no non-visual components, so this check
      ' keeps the Dispose call from running on Nothing.
      If Not (components Is Nothing) Then
        components.Dispose()
      End If
    End If
    ' The base call runs whether disposing is True or False, so the form's window handle and child
    ' controls are released in both cases.
    MyBase.Dispose(disposing)
  End Sub

#End Region

End Class
