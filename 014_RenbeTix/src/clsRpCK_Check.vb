' Works out the check amount for the item selected in go_RpController and whether it may be
' printed, then shows the print dialog for it. Generate loads the item by family, subtracts any
' direct deposit or EFTPS portion, records permission, and writes the flags MiscIntC and MiscIntB
' back to go_RpController. IsOKtoPrint reads the shared item that Generate filled, so Generate
' must run first.
Option Strict On
Option Explicit On

Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cConst

Partial Public Class clsRpCK_Check

  ''' <summary>
  ''' One shared instance is reused across calls; Generate overwrites Family and, for payroll, AP
  ''' and payment families, CkData and HasPermission.
  ''' </summary>
  Private Shared mo_CkItem As New CkItem

  Public Shared Sub Generate()
    Dim decCkAmount As Decimal
    mo_CkItem.Family = CType(go_RpController.ItemFamily, CkFamily)
    go_RpController.MiscIntC = 0 ' Default status for printed cks

    Select Case mo_CkItem.Family
      Case CkFamily.PY
        Dim oPy As New clsPy(go_RpController.IdItem, True)
        ' Only the part of net pay not sent by direct deposit goes on the check, e.g. 1,000 net
        ' with 600 deposited gives 400.
        decCkAmount = oPy.NetPay - oPy.DDAmount
        mo_CkItem.CkData = oPy
        mo_CkItem.HasPermission = clsCMain.IsPermissionGranted(go_Permissions, clsEm.GetGroup(oPy.IdEm), UserPermission.Reports_Check_Payroll)
        If cGen.BitCheck(oPy.Switches, 0) Then go_RpController.MiscIntC = 1

      Case CkFamily.PA
        Dim oPa As New clsPa(go_RpController.IdItem, True)
        decCkAmount = oPa.NetPay - oPa.DDAmount
        mo_CkItem.CkData = oPa
        mo_CkItem.HasPermission = clsCMain.IsPermissionGranted(go_Permissions, clsRc.GetGroup(oPa.IdRc), UserPermission.Reports_Check_AP)
        If cGen.BitCheck(oPa.Switches, 0) Then go_RpController.MiscIntC = 1

      Case CkFamily.PMT_38, CkFamily.PMT_Refund
        Dim oPmt As New clsPmt(go_RpController.IdItem, True)
        ' Direct deposit takes precedence, so when it is active the EFTPS amount is never
        ' subtracted.
        If oPmt.DDIsActive Then
          decCkAmount = oPmt.PaymentAmount - oPmt.DDAmount
        ElseIf oPmt.EFTPSIsActive Then
          decCkAmount = oPmt.PaymentAmount - oPmt.EFTPSAmount
        Else
          decCkAmount = oPmt.PaymentAmount
        End If
        mo_CkItem.CkData = oPmt
        mo_CkItem.HasPermission = go_Permissions.Checked(UserPermission.Reports_Other_Payment)
        If cGen.BitCheck(oPmt.Switches, 0) Then go_RpController.MiscIntC = 1

      Case CkFamily.Bill
      Case CkFamily.Invoice
      Case CkFamily.RC
    End Select
    ' MiscIntB starts at 1 and the checks below can only clear it.
    go_RpController.MiscIntB = 1

    Select Case mo_CkItem.Family
      Case CkFamily.Bill, CkFamily.Invoice, CkFamily.RC
        ' No print check permission or autoprint checks not active if amount = 0
      Case Else
        ' Missing permission clears the flag whatever the amount; positive amounts with permission
        ' keep 1.
        If Not mo_CkItem.HasPermission Then
          go_RpController.MiscIntB = 0
        ElseIf decCkAmount = 0 Then
          ' Print $0.00 checks
          If Not cGen.BitCheck(go_RpController.CkAct.Options, CkPrintActivity.PrintZeroChecks) Then go_RpController.MiscIntB = 0
        ElseIf decCkAmount < 0 Then
          ' Print negative checks
          If Not cGen.BitCheck(go_RpController.CkAct.Options, CkPrintActivity.PrintNegChecks) Then go_RpController.MiscIntB = 0
        End If
    End Select
  End Sub

  ''' <summary>
  ''' The family and data passed to the dialog come from the last Generate call.
  ''' </summary>
  Public Shared Function IsOKtoPrint() As System.Windows.Forms.DialogResult
    Using fmDlg As New frmCkPrintDialog(mo_CkItem.Family, mo_CkItem.CkData)
      Return fmDlg.ShowDialog()
    End Using
  End Function

End Class
