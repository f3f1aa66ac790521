' Declares the checkboxes, text boxes, labels, group boxes and tab pages of a setup form as Friend
' WithEvents fields, so event handlers can bind to them with Handles clauses and other code in the
' same assembly can read their values. The constructor calls InitializeComponent first and only
' afterwards sets the width to 540 and the height to 428, so this fixed size replaces any size
' applied during initialization. Dispose releases the components container only when disposing is
' true and the container is not Nothing, then always passes the call on to the base form.
Partial Public Class frmRpTX_StateUI_Setup
  Inherits System.Windows.Forms.Form

  Friend WithEvents grpIA655300_Reasons As System.Windows.Forms.GroupBox
  Friend WithEvents chkIAReason1 As System.Windows.Forms.CheckBox
  Friend WithEvents chkIAReason2 As System.Windows.Forms.CheckBox
  Friend WithEvents chkIAReason3 As System.Windows.Forms.CheckBox
  Friend WithEvents chkIAReason4 As System.Windows.Forms.CheckBox
  Friend WithEvents chkIAReason5 As System.Windows.Forms.CheckBox
  Friend WithEvents chkIAReason6 As System.Windows.Forms.CheckBox
  Friend WithEvents grpIA655300_Other As System.Windows.Forms.GroupBox
  Friend WithEvents lblIACounty As System.Windows.Forms.Label
  Friend WithEvents txtIACounty As System.Windows.Forms.TextBox
  Friend WithEvents chkIADiskette As System.Windows.Forms.CheckBox
  Friend WithEvents lblIAExceed As System.Windows.Forms.Label
  Friend WithEvents txtIAExceed As System.Windows.Forms.TextBox
  Friend WithEvents tabDC_UC30 As System.Windows.Forms.TabPage
  Friend WithEvents grpDC_UC30 As System.Windows.Forms.GroupBox
  Friend WithEvents chkDC_SelfInsured As System.Windows.Forms.CheckBox
  Friend WithEvents chkDC_MagMedia As System.Windows.Forms.CheckBox
  Friend WithEvents tabTX_C3 As System.Windows.Forms.TabPage
  Friend WithEvents grpTXC3 As System.Windows.Forms.GroupBox
  Friend WithEvents chkTX_OtherState As System.Windows.Forms.CheckBox
  Friend WithEvents txtTX_OutsideCounty As System.Windows.Forms.TextBox
  Friend WithEvents lblTX_OutsideCounty As System.Windows.Forms.Label

#Region " Windows Form Designer generated code "

  Public Sub New()

    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    Me.Width = 540
    Me.Height = 428
  End Sub

  'Form overrides dispose to clean up the component list.
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      If Not (components Is Nothing) Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

#End Region

End Class
