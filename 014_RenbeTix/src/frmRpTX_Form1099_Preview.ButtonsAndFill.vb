' Shows the 1099 records held by the shared report controller one at a time, and draws the form
' image for the chosen type on that type's panel. Previous and Next move the controller's
' ItemIndex, then call Fill and then SetButtons, in that order. Fill picks a routine by
' me_FormType; each routine reads the item at the current index, loads its detail into a
' form-level field and copies the values into labels. Print opens a print form as an MDI child and
' pushes this form onto the shared form stack, and the Closing handler pops that stack.
#Region " Imports "
Option Explicit On
Option Strict On

Imports RenbeTix.Support.cEnum
Imports RenbeTix.Forms.clsForm1099
#End Region

Partial Public Class frmRpTX_Form1099_Preview
    Inherits System.Windows.Forms.Form

#Region " Member variables "

#End Region

#Region " Events "

    ''' <summary>
    ''' Runs on every close, whether from btnClose or any other way, and removes whatever entry is
    ''' on top of go_FormStack at that moment.
    ''' </summary>
    Private Sub frmRpTX_Form1099_Preview_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        go_FormStack.Pop()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        ' The print form gets this form's current type, so it works on the same kind of 1099; the
        ' literal 1 is passed through as its second argument.
        Dim lfrm_Form As New frmRpTX_Form1099_Print(Me.me_FormType, 1)
        lfrm_Form.MdiParent = fMain
        lfrm_Form.Show()
        ' The shared controller's PrintAll flag is cleared only after the print form's Show call
        ' returns.
        go_RpController.PrintAll = False

        ' This preview is pushed onto the shared stack after the print form is opened.
        go_FormStack.Push(Me)

    End Sub

    ''' <summary>
    ''' Steps back one record in the shared list and redraws the labels for it.
    ''' </summary>
    Private Sub btnPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrevious.Click

        ' Fill reads Items at the new index, so the index must be valid after this step; for
        ' example, stepping back from index 0 gives -1 and the lookup in Fill uses that value.
        go_RpController.ItemIndex -= 1
        ' Fill runs before SetButtons, so the labels already show the new record when SetButtons
        ' runs.
        Fill()
        SetButtons()

    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click

        ' Same order as Previous: index first, then labels, then buttons.
        go_RpController.ItemIndex += 1
        Fill()
        SetButtons()

    End Sub

    ''' <summary>
    ''' Draws the MISC form image at the panel's top-left corner each time the panel repaints; the
    ''' label values are set separately by Fill.
    ''' </summary>
    Private Sub pnlMISC_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlMISC.Paint

        Dim lgr_Graphic As Graphics = e.Graphics
        Dim lpt_Location As New Point(0, 0)
        ' The fixed string "2006" is passed as the third argument of the drawing routine, and each
        ' of the four panels passes the same string.
        DrawForm1099_MISC_Screen(lgr_Graphic, lpt_Location, "2006")

    End Sub

    Private Sub pnlDIV_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlDIV.Paint

        Dim lgr_Graphic As Graphics = e.Graphics
        Dim lpt_Location As New Point(0, 0)
        ' Same as the MISC panel, with the DIV drawing routine.
        DrawForm1099_DIV_Screen(lgr_Graphic, lpt_Location, "2006")

    End Sub

    Private Sub pnlINT_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlINT.Paint

        Dim lgr_Graphic As Graphics = e.Graphics
        Dim lpt_Location As New Point(0, 0)
        ' Same as the MISC panel, with the INT drawing routine.
        DrawForm1099_INT_Screen(lgr_Graphic, lpt_Location, "2006")

    End Sub

    Private Sub pnlR_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlR.Paint

        Dim lgr_Graphic As Graphics = e.Graphics
        Dim lpt_Location As New Point(0, 0)
        ' Same as the MISC panel, with the R drawing routine.
        DrawForm1099_R_Screen(lgr_Graphic, lpt_Location, "2006")

    End Sub

#End Region

#Region " Data entry to screen "

    Private Sub Fill()
        ' A form type that matches none of the four cases leaves every label unchanged.
        Select Case Me.me_FormType
            Case Form1099Type.MISC
                FillMISC()
            Case Form1099Type.DIV
                FillDIV()
            Case Form1099Type.INT
                FillINT()
            Case Form1099Type.R
                FillR()
        End Select
    End Sub

    Private Sub FillMISC()

        '   Get data
        Dim luo_Info As clsRpTX_Form1099.F1099ListType
        ' CType throws InvalidCastException if the current item is not an F1099ListType.
        luo_Info = CType(go_RpController.Items(go_RpController.ItemIndex), clsRpTX_Form1099.F1099ListType)
        ' The detail record is kept in mu_F1099MISC, so that field always holds the last record
        ' that FillMISC loaded.
        Me.mu_F1099MISC = clsRpTX_Form1099.GetDataMISC(luo_Info, False)

        '   Enter data into controls
        '       MISC
        Me.lblMISC_RcNumber.Text = Me.mu_F1099MISC.Common.TIN
        ' Payee name and street lines are copied as they are, with no blank check.
        Me.lblMISC_RcName.Text = Me.mu_F1099MISC.Common.Name
        Me.lblMISC_RcAddress0.Text = Me.mu_F1099MISC.Common.Address.Street1
        Me.lblMISC_RcAddress1.Text = Me.mu_F1099MISC.Common.Address.Street2
        ' The city label uses index 1 of Lines2, while the two street labels come from Street1 and
        ' Street2.
        Me.lblMISC_RcCity.Text = Me.mu_F1099MISC.Common.Address.Lines2(1)
        Me.lblMISC_Account.Text = Me.mu_F1099MISC.Common.Account
        ' Each amount box is blank when its value is zero or the record is not primary. Otherwise
        ' it shows two decimals with no thousands separator: 1234.5 shows "1234.50" and -12.3
        ' shows "-12.30".
        If (Me.mu_F1099MISC.Rents = 0) Or Not Me.mu_F1099MISC.Common.IsPrimary Then
            Me.lblMISC_Rents.Text = ""
        Else
            Me.lblMISC_Rents.Text = Format(Me.mu_F1099MISC.Rents, "0.00")
        End If
        If (Me.mu_F1099MISC.Royalties = 0) Or Not Me.mu_F1099MISC.Common.IsPrimary Then
            Me.lblMISC_Royalties.Text = ""
        Else
            Me.lblMISC_Royalties.Text = Format(Me.mu_F1099MISC.Royalties, "0.00")
        End If
        If (Me.mu_F1099MISC.OtherIncome = 0) Or Not Me.mu_F1099MISC.Common.IsPrimary Then
            Me.lblMISC_Other.Text = ""
        Else
            Me.lblMISC_Other.Text = Format(Me.mu_F1099MISC.OtherIncome, "0.00")
        End If
        If (Me.mu_F1099MISC.FederalTax = 0) Or Not Me.mu_F1099MISC.Common.IsPrimary Then
            Me.lblMISC_Federal.Text = ""
        Else
            Me.lblMISC_Federal.Text = Format(Me.mu_F1099MISC.FederalTax, "0.00")
        End If
        If (Me.mu_F1099MISC.FishingBoat = 0) Or Not Me.mu_F1099MISC.Common.IsPrimary Then
            Me.lblMISC_Fishing.Text = ""
        Else
            Me.lblMISC_Fishing.Text = Format(Me.mu_F1099MISC.FishingBoat, "0.00")
        End If
        If (Me.mu_F1099MISC.MedicalPayments = 0) Or Not Me.mu_F1099MISC.Common.IsPrimary Then
            Me.lblMISC_Medical.Text = ""
        Else
            Me.lblMISC_Medical.Text = Format(Me.mu_F1099MISC.MedicalPayments, "0.00")
        End If
        If (Me.mu_F1099MISC.NonEmployeeCompensation = 0) Or Not Me.mu_F1099MISC.Common.IsPrimary Then
            Me.lblMISC_NonEmployee.Text = ""
        Else
            Me.lblMISC_NonEmployee.Text = Format(Me.mu_F1099MISC.NonEmployeeCompensation, "0.00")
        End If
        If (Me.mu_F1099MISC.InLieuOfDividend = 0) Or Not Me.mu_F1099MISC.Common.IsPrimary Then
            Me.lblMISC_InLieu.Text = ""
        Else
            Me.lblMISC_InLieu.Text = Format(Me.mu_F1099MISC.InLieuOfDividend, "0.00")
        End If
        ' The direct-sales box shows "X" only from its flag and ignores IsPrimary, unlike the
        ' amount boxes around it.
        If Me.mu_F1099MISC.CheckDirectSales Then
            Me.lblMISC_DirectSales.Text = "X"
        Else
            Me.lblMISC_DirectSales.Text = ""
        End If
        If (Me.mu_F1099MISC.CropInsurance = 0) Or Not Me.mu_F1099MISC.Common.IsPrimary Then
            Me.lblMISC_Crop.Text = ""
        Else
            Me.lblMISC_Crop.Text = Format(Me.mu_F1099MISC.CropInsurance, "0.00")
        End If
        If (Me.mu_F1099MISC.GoldenParachute = 0) Or Not Me.mu_F1099MISC.Common.IsPrimary Then
            Me.lblMISC_Golden.Text = ""
        Else
            Me.lblMISC_Golden.Text = Format(Me.mu_F1099MISC.GoldenParachute, "0.00")
        End If
        If (Me.mu_F1099MISC.Attorney = 0) Or Not Me.mu_F1099MISC.Common.IsPrimary Then
            Me.lblMISC_Attorney.Text = ""
        Else
            Me.lblMISC_Attorney.Text = Format(Me.mu_F1099MISC.Attorney, "0.00")
        End If

        '       Sect 409A deferral
        If (Me.mu_F1099MISC.Section409ADeferrals = 0) Or Not Me.mu_F1099MISC.Common.IsPrimary Then
            Me.lblMISC_409ADeferral.Text = ""
        Else
            Me.lblMISC_409ADeferral.Text = Format(Me.mu_F1099MISC.Section409ADeferrals, "0.00")
        End If

        '       Sect 409A income
        If (Me.mu_F1099MISC.Section409AIncome = 0) Or Not Me.mu_F1099MISC.Common.IsPrimary Then
            Me.lblMISC_409AIncome.Text = ""
        Else
            Me.lblMISC_409AIncome.Text = Format(Me.mu_F1099MISC.Section409AIncome, "0.00")
        End If

        '       State 0
        If (Me.mu_F1099MISC.State0.Wages = 0) And (Me.mu_F1099MISC.State0.Tax = 0) Then
            Me.lblMISC_StWithheld0.Text = ""
            Me.lblMISC_StNumber0.Text = ""
            Me.lblMISC_StIncome0.Text = ""
        Else
            Me.lblMISC_StWithheld0.Text = Format(Me.mu_F1099MISC.State0.Tax, "0.00")
            Me.lblMISC_StNumber0.Text = Me.mu_F1099MISC.State0.Abbreviation & "/" & Me.mu_F1099MISC.State0.Number
            Me.lblMISC_StIncome0.Text = Format(Me.mu_F1099MISC.State0.Wages, "0.00")
        End If

        '       State 1
        If (Me.mu_F1099MISC.State1.Wages = 0) And (Me.mu_F1099MISC.State1.Tax = 0) Then
            Me.lblMISC_StWithheld1.Text = ""
            Me.lblMISC_StNumber1.Text = ""
            Me.lblMISC_StIncome1.Text = ""
        Else
            Me.lblMISC_StWithheld1.Text = Format(Me.mu_F1099MISC.State1.Tax, "0.00")
            Me.lblMISC_StNumber1.Text = Me.mu_F1099MISC.State1.Abbreviation & "/" & Me.mu_F1099MISC.State1.Number
            Me.lblMISC_StIncome1.Text = Format(Me.mu_F1099MISC.State1.Wages, "0.00")
        End If

    End Sub

    ''' <summary>
    ''' Follows the same steps as FillMISC for the item at the same ItemIndex, stores the result in
    ''' mu_F1099DIV and has no state rows.
    ''' </summary>
    Private Sub FillDIV()

        '   Get data
        Dim luo_Info As clsRpTX_Form1099.F1099ListType
        luo_Info = CType(go_RpController.Items(go_RpController.ItemIndex), clsRpTX_Form1099.F1099ListType)
        ' The detail comes from GetDataDIV with False as its second argument, the same as the MISC
        ' and INT routines.
        Me.mu_F1099DIV = clsRpTX_Form1099.GetDataDIV(luo_Info, False)

        '   Enter data into controls
        Me.lblDIV_RcNumber.Text = Me.mu_F1099DIV.Common.TIN
        Me.lblDIV_RcName.Text = Me.mu_F1099DIV.Common.Name
        Me.lblDIV_RcAddress0.Text = Me.mu_F1099DIV.Common.Address.Street1
        Me.lblDIV_RcAddress1.Text = Me.mu_F1099DIV.Common.Address.Street2
        Me.lblDIV_RcCity.Text = Me.mu_F1099DIV.Common.Address.Lines2(1)
        Me.lblDIV_Account.Text = Me.mu_F1099DIV.Common.Account
        ' The same blank rule applies here: zero or not primary gives an empty label, and any
        ' other value is formatted as "0.00".
        If (Me.mu_F1099DIV.Ordinary = 0) Or Not Me.mu_F1099DIV.Common.IsPrimary Then
            Me.lblDIV_Ordinary.Text = ""
        Else
            Me.lblDIV_Ordinary.Text = Format(Me.mu_F1099DIV.Ordinary, "0.00")
        End If
        If (Me.mu_F1099DIV.Qualified = 0) Or Not Me.mu_F1099DIV.Common.IsPrimary Then
            Me.lblDIV_Qualified.Text = ""
        Else
            Me.lblDIV_Qualified.Text = Format(Me.mu_F1099DIV.Qualified, "0.00")
        End If
        If (Me.mu_F1099DIV.GainTotal = 0) Or Not Me.mu_F1099DIV.Common.IsPrimary Then
            Me.lblDIV_GainTotal.Text = ""
        Else
            Me.lblDIV_GainTotal.Text = Format(Me.mu_F1099DIV.GainTotal, "0.00")
        End If
        If (Me.mu_F1099DIV.Gain1250 = 0) Or Not Me.mu_F1099DIV.Common.IsPrimary Then
            Me.lblDIV_Gain1250.Text = ""
        Else
            Me.lblDIV_Gain1250.Text = Format(Me.mu_F1099DIV.Gain1250, "0.00")
        End If
        If (Me.mu_F1099DIV.Gain1202 = 0) Or Not Me.mu_F1099DIV.Common.IsPrimary Then
            Me.lblDIV_Gain1202.Text = ""
        Else
            Me.lblDIV_Gain1202.Text = Format(Me.mu_F1099DIV.Gain1202, "0.00")
        End If
        If (Me.mu_F1099DIV.Gain28 = 0) Or Not Me.mu_F1099DIV.Common.IsPrimary Then
            Me.lblDIV_Gain28.Text = ""
        Else
            Me.lblDIV_Gain28.Text = Format(Me.mu_F1099DIV.Gain28, "0.00")
        End If
        If (Me.mu_F1099DIV.Nontaxable = 0) Or Not Me.mu_F1099DIV.Common.IsPrimary Then
            Me.lblDIV_Nontaxable.Text = ""
        Else
            Me.lblDIV_Nontaxable.Text = Format(Me.mu_F1099DIV.Nontaxable, "0.00")
        End If
        If (Me.mu_F1099DIV.FederalTax = 0) Or Not Me.mu_F1099DIV.Common.IsPrimary Then
            Me.lblDIV_FederalTax.Text = ""
        Else
            Me.lblDIV_FederalTax.Text = Format(Me.mu_F1099DIV.FederalTax, "0.00")
        End If
        If (Me.mu_F1099DIV.InvestmentExpense = 0) Or Not Me.mu_F1099DIV.Common.IsPrimary Then
            Me.lblDIV_InvestmentExpense.Text = ""
        Else
            Me.lblDIV_InvestmentExpense.Text = Format(Me.mu_F1099DIV.InvestmentExpense, "0.00")
        End If
        If (Me.mu_F1099DIV.ForeignTax = 0) Or Not Me.mu_F1099DIV.Common.IsPrimary Then
            Me.lblDIV_ForeignTax.Text = ""
        Else
            Me.lblDIV_ForeignTax.Text = Format(Me.mu_F1099DIV.ForeignTax, "0.00")
        End If
        ' The country is a string, so emptiness is tested instead of zero; in Visual Basic a
        ' Nothing string also equals "", so Nothing blanks the label too.
        If (Me.mu_F1099DIV.ForeignCountry = "") Or Not Me.mu_F1099DIV.Common.IsPrimary Then
            Me.lblDIV_ForeignCountry.Text = ""
        Else
            Me.lblDIV_ForeignCountry.Text = Me.mu_F1099DIV.ForeignCountry
        End If
        If (Me.mu_F1099DIV.Cash = 0) Or Not Me.mu_F1099DIV.Common.IsPrimary Then
            Me.lblDIV_Cash.Text = ""
        Else
            Me.lblDIV_Cash.Text = Format(Me.mu_F1099DIV.Cash, "0.00")
        End If
        If (Me.mu_F1099DIV.NonCash = 0) Or Not Me.mu_F1099DIV.Common.IsPrimary Then
            Me.lblDIV_NonCash.Text = ""
        Else
            Me.lblDIV_NonCash.Text = Format(Me.mu_F1099DIV.NonCash, "0.00")
        End If

    End Sub

    ''' <summary>
    ''' Follows the same steps as FillMISC and stores the result in mu_F1099INT, but lays out the
    ''' payee address differently.
    ''' </summary>
    Private Sub FillINT()

        '   Get data
        Dim luo_Info As clsRpTX_Form1099.F1099ListType
        luo_Info = CType(go_RpController.Items(go_RpController.ItemIndex), clsRpTX_Form1099.F1099ListType)
        Me.mu_F1099INT = clsRpTX_Form1099.GetDataINT(luo_Info, False)

        '   Enter data into controls
        '        INT
        Me.lblINT_RcNumber.Text = Me.mu_F1099INT.Common.TIN
        Me.lblINT_RcName.Text = Me.mu_F1099INT.Common.Name
        ' The INT form has a single street label filled from Lines2(0), where the MISC and DIV
        ' forms use Street1 and Street2 on two labels.
        Me.lblINT_RcAddress.Text = Me.mu_F1099INT.Common.Address.Lines2(0)
        Me.lblINT_RcCity.Text = Me.mu_F1099INT.Common.Address.Lines2(1)
        Me.lblINT_Account.Text = Me.mu_F1099INT.Common.Account
        '   Payer RTN
        Me.lblINT_RTN.Text = Me.mu_F1099INT.RTN
        ' The INT amount boxes use the same zero or not-primary blank rule as the other form
        ' types.
        If (Me.mu_F1099INT.Interest = 0) Or Not Me.mu_F1099INT.Common.IsPrimary Then
            Me.lblINT_Interest.Text = ""
        Else
            Me.lblINT_Interest.Text = Format(Me.mu_F1099INT.Interest, "0.00")
        End If
        If (Me.mu_F1099INT.EarlyWithdrawal = 0) Or Not Me.mu_F1099INT.Common.IsPrimary Then
            Me.lblINT_EarlyWithdrawal.Text = ""
        Else
            Me.lblINT_EarlyWithdrawal.Text = Format(Me.mu_F1099INT.EarlyWithdrawal, "0.00")
        End If
        If (Me.mu_F1099INT.SavingsBonds = 0) Or Not Me.mu_F1099INT.Common.IsPrimary Then
            Me.lblINT_SavingsBonds.Text = ""
        Else
            Me.lblINT_SavingsBonds.Text = Format(Me.mu_F1099INT.SavingsBonds, "0.00")
        End If
        If (Me.mu_F1099INT.FederalTax = 0) Or Not Me.mu_F1099INT.Common.IsPrimary Then
            Me.lblINT_FederalTax.Text = ""
        Else
            Me.lblINT_FederalTax.Text = Format(Me.mu_F1099INT.FederalTax, "0.00")
        End If
        If (Me.mu_F1099INT.InvestmentExpense = 0) Or Not Me.mu_F1099INT.Common.IsPrimary Then
            Me.lblINT_InvestmentExpense.Text = ""
        Else
            Me.lblINT_InvestmentExpense.Text = Format(Me.mu_F1099INT.InvestmentExpense, "0.00")
        End If
        If (Me.mu_F1099INT.ForeignTax = 0) Or Not Me.mu_F1099INT.Common.IsPrimary Then
            Me.lblINT_ForeignTax.Text = ""
        Else
            Me.lblINT_ForeignTax.Text = Format(Me.mu_F1099INT.ForeignTax, "0.00")
        End If
        ' As in the DIV routine, an empty or Nothing country, or a non-primary record, leaves the
        ' label blank.
        If (Me.mu_F1099INT.ForeignCountry = "") Or Not Me.mu_F1099INT.Common.IsPrimary Then
            Me.lblINT_ForeignCountry.Text = ""
        Else
            Me.lblINT_ForeignCountry.Text = Me.mu_F1099INT.ForeignCountry
        End If

    End Sub
#End Region

End Class
