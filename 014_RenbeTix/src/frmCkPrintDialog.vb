' Asks the user whether a check that was already printed should be reprinted as the check number
' held in go_RpController.MiscIntA. The constructor stores the check family and the item. Load
' casts the item to the type that family implies and builds the message from its check number and
' payee name. Each button sets DialogResult and closes the form, leaving the caller to read the
' answer; the All button also sets go_RpController.MiscIntD to 1 first.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumA
Imports RenbeTix.Support.cEnumB

Partial Public Class frmCkPrintDialog

   Dim me_CkFamily As CkFamily
   ''' <summary>
   ''' Must be a clsPy for Payroll, a clsPa for Form1099, or a clsPmt for Payable or Disbursement,
   ''' or the CType in Load throws.
   ''' </summary>
   Dim mo_Item As Object

   'Constructor
   Public Sub New(ByVal ae_CkFamily As CkFamily, ByVal ao_Item As Object)
      MyBase.New()

      'This call is required by the Windows Form Designer.
      InitializeComponent()

      'Add any initialization after the InitializeComponent() call
      me_CkFamily = ae_CkFamily
      mo_Item = ao_Item
   End Sub

   Private Sub frmCkPrintDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
      '------------------------------------------------------------------------
      ' Form load
      '------------------------------------------------------------------------
      Dim ls_Msg As String
      Select Case me_CkFamily
         Case CkFamily.Payroll
            ' Payroll and Form 1099 payee names are formatted per a company setting, with "7" used
            ' as the default when none is stored.
            Dim le_FormatName As RenbeTix.Support.cEnum.FormatName = CInt(go_Company.GetSetting("Check Option", "Payroll Name Format", "7"))
            Dim loPy As clsPy = CType(mo_Item, clsPy)
            ls_Msg = "Check number " & loPy.CheckNumber & " to '" & clsEm.GetName(loPy.IdEm, le_FormatName)
         Case CkFamily.Form1099
            Dim le_FormatName As RenbeTix.Support.cEnum.FormatName = CInt(go_Company.GetSetting("Check Option", "Form 1099 Name Format", "7"))
            Dim loPa As clsPa = CType(mo_Item, clsPa)
            ls_Msg = "Check number " & loPa.CheckNumber & " to '" & clsRc.GetName(loPa.IdRc, le_FormatName)
         Case CkFamily.Payable, CkFamily.Disbursement
            Dim loPmt As clsPmt = CType(mo_Item, clsPmt)
            ls_Msg = "Check number " & loPmt.CheckNumber & " to '" & clsCoDpo.GetPayee(loPmt.IdCoDpo)
      End Select
      ls_Msg = ls_Msg & "' has already been printed." & vbCrLf & vbCrLf & "Do you want to reprint it as check number " & go_RpController.MiscIntA & "?"
      Me.lblNow.Text = ls_Msg

   End Sub

   Private Sub btnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click
      Me.DialogResult = System.Windows.Forms.DialogResult.Yes
      Me.Close()
   End Sub

   Private Sub btnAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAll.Click
      ' MiscIntD is set before returning Yes, so the caller can tell this answer apart from a
      ' plain Yes.
      go_RpController.MiscIntD = 1
      Me.DialogResult = System.Windows.Forms.DialogResult.Yes
      Me.Close()
   End Sub

   Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
      Me.DialogResult = System.Windows.Forms.DialogResult.No
      Me.Close()
   End Sub

   Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
      Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.Close()
   End Sub
End Class
