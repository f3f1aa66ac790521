' Shows a preview of one 1099 record, using the MISC, DIV, INT or R layout selected by
' me_FormType. On load, the company address gets the contact telephone added, and the chosen
' layout's payer name, EIN and address labels are filled. The matching Fill routine then fills the
' recipient boxes, and SetButtons enables navigation for the position in go_RpController. FillR
' keeps the loaded R data in mu_F1099R, and btnSetup_Click reads the recipient id from it before
' opening the setup dialog and refilling on OK. The Help button and F1 both lead to the same help
' topic.
Partial Public Class frmRpTX_Form1099_Preview
   Inherits System.Windows.Forms.Form

#Region " Variables "
#End Region

#Region " Controls "
#End Region

#Region " Form1099-R "
   ''' <summary>
   ''' Fills the recipient section of the 1099-R layout from the record at
   ''' go_RpController.ItemIndex, so the index must be valid before this runs.
   ''' </summary>
   Private Sub FillR()
      Dim u As clsRpTX_Form1099.F1099ListType

      ' Get the Form1099 data
      u = CType(go_RpController.Items(go_RpController.ItemIndex), clsRpTX_Form1099.F1099ListType)
      ' The result is kept in the form-level mu_F1099R so btnSetup_Click can read its Common.IdRc
      ' later without reloading.
      mu_F1099R = clsRpTX_Form1099.GetDataR(u, False)

      lblR_RcNumber.Text = mu_F1099R.Common.TIN
      lblR_RcName.Text = mu_F1099R.Common.Name
      lblR_RcAddress0.Text = mu_F1099R.Common.Address.Street1
      lblR_RcAddress1.Text = mu_F1099R.Common.Address.Street2
      ' The city line comes from index 1 of Address.Lines2, not from the street fields above.
      lblR_RcCity.Text = mu_F1099R.Common.Address.Lines2(1)

      lblR_Account.Text = mu_F1099R.Common.Account

      ' Gross Distribution
      If (mu_F1099R.GrossDistribution = 0) Or (Not mu_F1099R.Common.IsPrimary) Then
         ' A box is blank when its amount is zero or when the record is not primary. Every money
         ' and percent box below uses the same rule, so a non-primary record still shows its
         ' names, check marks, distribution codes and state and local boxes.
         lblR_GrossDistribution.Text = ""
      Else
         lblR_GrossDistribution.Text = Format(mu_F1099R.GrossDistribution, "0.00")
      End If

      ' Taxable Amount
      If mu_F1099R.CheckNotDetermined Then
         ' When the taxable amount is not determined, the amount box is blanked even if
         ' TaxableAmount is nonzero, so only the check mark appears.
         lblR_TaxableAmountNotDetermined.Text = "X"
         lblR_TaxableAmount.Text = ""
      Else
         lblR_TaxableAmountNotDetermined.Text = ""
         If (mu_F1099R.TaxableAmount = 0) Or (Not mu_F1099R.Common.IsPrimary) Then
            lblR_TaxableAmount.Text = ""
         Else
            lblR_TaxableAmount.Text = Format(mu_F1099R.TaxableAmount, "0.00")
         End If
      End If

      ' Total Distribution
      If mu_F1099R.CheckTotalDistribution Then
         lblR_TotalDistribution.Text = "X"
      Else
         lblR_TotalDistribution.Text = ""
      End If

      ' Capital Gain
      If (mu_F1099R.CapitalGain = 0) Or (Not mu_F1099R.Common.IsPrimary) Then
         lblR_CapitalGain.Text = ""
      Else
         lblR_CapitalGain.Text = Format(mu_F1099R.CapitalGain, "0.00")
      End If

      ' Federal Tax
      If (mu_F1099R.FederalTax = 0) Or (Not mu_F1099R.Common.IsPrimary) Then
         lblR_FederalTax.Text = ""
      Else
         lblR_FederalTax.Text = Format(mu_F1099R.FederalTax, "0.00")
      End If

      ' Contributions
      If (mu_F1099R.Contributions = 0) Or (Not mu_F1099R.Common.IsPrimary) Then
         lblR_Contributions.Text = ""
      Else
         lblR_Contributions.Text = Format(mu_F1099R.Contributions, "0.00")
      End If

      ' Appreciation
      If (mu_F1099R.Appreciation = 0) Or (Not mu_F1099R.Common.IsPrimary) Then
         lblR_Appreciation.Text = ""
      Else
         lblR_Appreciation.Text = Format(mu_F1099R.Appreciation, "0.00")
      End If

      ' Distribution Codes
      lblR_DistributionCodes.Text = mu_F1099R.DistributionCodes

      ' IRA/SEP/SIMPLE
      If mu_F1099R.CheckIRASEPSIMPLE Then
         lblR_IRASEPSIMPLE.Text = "X"
      Else
         lblR_IRASEPSIMPLE.Text = ""
      End If

      ' Other
      If (mu_F1099R.Other = 0) Or (Not mu_F1099R.Common.IsPrimary) Then
         lblR_Other.Text = ""
      Else
         lblR_Other.Text = Format(mu_F1099R.Other, "0.00")
      End If

      ' Other Percent
      If (mu_F1099R.OtherPercent = 0) Or (Not mu_F1099R.Common.IsPrimary) Then
         lblR_OtherPercent.Text = ""
      Else
         ' With "##0.####", 12.5 shows as "12.5" and 0.25 as "0.25". Up to four decimals are kept
         ' and trailing zeros are dropped.
         lblR_OtherPercent.Text = Format(mu_F1099R.OtherPercent, "##0.####")
      End If

      ' Percent of Total
      If (mu_F1099R.PercentOfTotal = 0) Or (Not mu_F1099R.Common.IsPrimary) Then
         lblR_PercentOfTotal.Text = ""
      Else
         ' With "0.00####", at least two decimals are always shown and up to six are kept: 25
         ' shows as "25.00" and 33.333333 stays "33.333333".
         lblR_PercentOfTotal.Text = Format(mu_F1099R.PercentOfTotal, "0.00####")
      End If

      ' Total Contribution
      If (mu_F1099R.TotalContribution = 0) Or (Not mu_F1099R.Common.IsPrimary) Then
         lblR_TotalContribution.Text = ""
      Else
         lblR_TotalContribution.Text = Format(mu_F1099R.TotalContribution, "0.00")
      End If

      ' State 0
      If (mu_F1099R.State0.Wages = 0) And (mu_F1099R.State0.Tax = 0) Then
         ' A state row is blanked only when both wages and tax are zero. If either is nonzero, all
         ' three labels are filled, the zero one shows "0.00", and the number is shown as
         ' abbreviation, slash, number.
         lblR_StWithheld0.Text = ""
         lblR_StNumber0.Text = ""
         lblR_StDistribution0.Text = ""
      Else
         lblR_StWithheld0.Text = Format(mu_F1099R.State0.Tax, "0.00")
         lblR_StNumber0.Text = mu_F1099R.State0.Abbreviation & "/" & mu_F1099R.State0.Number
         lblR_StDistribution0.Text = Format(mu_F1099R.State0.Wages, "0.00")
      End If

      ' State 1
      If (mu_F1099R.State1.Wages = 0) And (mu_F1099R.State1.Tax = 0) Then
         lblR_StWithheld1.Text = ""
         lblR_StNumber1.Text = ""
         lblR_StDistribution1.Text = ""
      Else
         lblR_StWithheld1.Text = Format(mu_F1099R.State1.Tax, "0.00")
         lblR_StNumber1.Text = mu_F1099R.State1.Abbreviation & "/" & mu_F1099R.State1.Number
         lblR_StDistribution1.Text = Format(mu_F1099R.State1.Wages, "0.00")
      End If

      ' Local 0
      If (mu_F1099R.Local0.Wages = 0) And (mu_F1099R.Local0.Tax = 0) Then
         ' Local rows follow the same rule as the state rows, with the locality taken from the
         ' Name field.
         lblR_LocalWithheld0.Text = ""
         lblR_LocalDistribution0.Text = ""
         lblR_Locality0.Text = ""
      Else
         lblR_LocalWithheld0.Text = Format(mu_F1099R.Local0.Tax, "0.00")
         lblR_Locality0.Text = mu_F1099R.Local0.Name
         lblR_LocalDistribution0.Text = Format(mu_F1099R.Local0.Wages, "0.00")
      End If

      ' Local 1
      If (mu_F1099R.Local1.Wages = 0) And (mu_F1099R.Local1.Tax = 0) Then
         lblR_LocalWithheld1.Text = ""
         lblR_Locality1.Text = ""
         lblR_LocalDistribution1.Text = ""
      Else
         lblR_LocalWithheld1.Text = Format(mu_F1099R.Local1.Tax, "0.00")
         lblR_Locality1.Text = mu_F1099R.Local1.Name
         lblR_LocalDistribution1.Text = Format(mu_F1099R.Local1.Wages, "0.00")
      End If
   End Sub
#End Region

   ''' <summary>
   ''' Builds the payer block for the selected layout, then fills the recipient data and sets the
   ''' navigation buttons.
   ''' </summary>
   Private Sub frmRpTX_Form1099_Preview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
      Dim s() As String, i, i_GetUpper As Integer

      ' Add the Contact Info to the company address.
      s = go_Company.Address.Lines
      i_GetUpper = s.GetUpperBound(0)

      ' An address with fewer than four lines (upper bound 0 to 2) gets the telephone as a new
      ' last line: three lines become four, with the phone in s(3). With four or more lines, the
      ' phone is added to the last line after three spaces, so the line count stays the same.
      If i_GetUpper < 3 Then
         ReDim Preserve s(i_GetUpper + 1)
         s(i_GetUpper + 1) = go_Company.GetSetting("Contact", "Telephone", "")
      Else
         s(i_GetUpper) &= "   " & go_Company.GetSetting("Contact", "Telephone", "")
      End If

      ' If me_FormType matches none of the four cases, no labels are filled, but SetButtons still
      ' runs.
      Select Case me_FormType
         Case Support.cEnum.Form1099Type.Misc
            ' Company Info
            If CBool(go_Company.GetSetting("Identification", "Use Legal Name", "0")) Then
               lblMISC_CoName.Text = go_Company.GetSetting("Identification", "Legal Name", "")
            Else
               lblMISC_CoName.Text = go_Company.Name
            End If
            lblMISC_CoFEIN.Text = go_Company.GetSetting("Federal", "EIN", "")
            ' Only indices 0 to 3 have labels; any later address lines fall through the Select
            ' Case and are not shown.
            For i = 0 To s.GetUpperBound(0)
               Select Case i
                  Case 0
                     lblMISC_CoAddress0.Text = s(0)
                  Case 1
                     lblMISC_CoAddress1.Text = s(1)
                  Case 2
                     lblMISC_CoAddress2.Text = s(2)
                  Case 3
                     lblMISC_CoAddress3.Text = s(3)
               End Select
            Next

            ' FillMISC runs after the payer labels are set, so the recipient data is filled last.
            FillMISC()
         Case Support.cEnum.Form1099Type.Div
            If CBool(go_Company.GetSetting("Identification", "Use Legal Name", "0")) Then
               lblDIV_CoName.Text = go_Company.GetSetting("Identification", "Legal Name", "")
            Else
               lblDIV_CoName.Text = go_Company.Name
            End If
            lblDIV_CoFEIN.Text = go_Company.GetSetting("Federal", "EIN", "")
            For i = 0 To s.GetUpperBound(0)
               Select Case i
                  Case 0
                     lblDIV_CoAddress0.Text = s(0)
                  Case 1
                     lblDIV_CoAddress1.Text = s(1)
                  Case 2
                     lblDIV_CoAddress2.Text = s(2)
                  Case 3
                     lblDIV_CoAddress3.Text = s(3)
               End Select
            Next

            FillDIV()
         Case Support.cEnum.Form1099Type.Int
            If CBool(go_Company.GetSetting("Identification", "Use Legal Name", "0")) Then
               lblINT_CoName.Text = go_Company.GetSetting("Identification", "Legal Name", "")
            Else
               lblINT_CoName.Text = go_Company.Name
            End If
            lblINT_CoFEIN.Text = go_Company.GetSetting("Federal", "EIN", "")

            For i = 0 To s.GetUpperBound(0)
               Select Case i
                  Case 0
                     lblINT_CoAddress0.Text = s(0)
                  Case 1
                     lblINT_CoAddress1.Text = s(1)
                  Case 2
                     lblINT_CoAddress2.Text = s(2)
                  Case 3
                     lblINT_CoAddress3.Text = s(3)
               End Select
            Next

            FillINT()
         Case Support.cEnum.Form1099Type.R
            If CBool(go_Company.GetSetting("Identification", "Use Legal Name", "0")) Then
               lblR_CoName.Text = go_Company.GetSetting("Identification", "Legal Name", "")
            Else
               lblR_CoName.Text = go_Company.Name
            End If
            lblR_CoFEIN.Text = go_Company.GetSetting("Federal", "EIN", "")
            For i = 0 To s.GetUpperBound(0)
               Select Case i
                  Case 0
                     lblR_CoAddress0.Text = s(0)
                  Case 1
                     lblR_CoAddress1.Text = s(1)
                  Case 2
                     lblR_CoAddress2.Text = s(2)
                  Case 3
                     lblR_CoAddress3.Text = s(3)
               End Select
            Next

            ' FillR also sets mu_F1099R, which the Setup button needs for this layout.
            FillR()
      End Select

      ' Runs after the fill so the buttons match the current ItemIndex.
      SetButtons()
   End Sub

   ''' <summary>
   ''' Worked cases: with 3 items at index 0, Previous is off and Next is on; at index 2, Previous
   ''' is on and Next is off; with 0 or 1 item, both are off.
   ''' </summary>
   Private Sub SetButtons()
      ' Only allow previous and/or next, if there is either
      If go_RpController.Items.Count < 2 Then
         btnPrevious.Enabled = False
         btnNext.Enabled = False
      Else
         If go_RpController.ItemIndex <= 0 Then
            btnPrevious.Enabled = False
         Else
            btnPrevious.Enabled = True
         End If
         If go_RpController.ItemIndex >= go_RpController.Items.Count - 1 Then
            btnNext.Enabled = False
         Else
            btnNext.Enabled = True
         End If
      End If
   End Sub

   ''' <summary>
   ''' Opens the recipient setup dialog for the record currently shown and reloads the preview if
   ''' the user confirms.
   ''' </summary>
   Private Sub btnSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSetup.Click
      Dim f As frmRpTX_Form1099_SetupRc, i_IdRc As Integer

      ' Get the payer for this record.
      Select Case me_FormType
         Case Support.cEnum.Form1099Type.Misc
            ' Each data field is set only by its own Fill routine, so the id read here belongs to
            ' the record last loaded for this layout.
            i_IdRc = mu_F1099MISC.Common.IdRc
         Case Support.cEnum.Form1099Type.Div
            i_IdRc = mu_F1099DIV.Common.IdRc
         Case Support.cEnum.Form1099Type.Int
            i_IdRc = mu_F1099INT.Common.IdRc
         Case Support.cEnum.Form1099Type.R
            i_IdRc = mu_F1099R.Common.IdRc
      End Select

      f = New frmRpTX_Form1099_SetupRc(me_FormType, i_IdRc)
      Try
         If f.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ' Fill reloads the preview only on OK; any other result leaves the labels as they
            ' were.
            Fill()
         End If
      Finally
         ' Finally disposes the dialog even if ShowDialog or Fill throws.
         f.Dispose()
      End Try
   End Sub

   Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnhelp.Click
      ShowHelp()
   End Sub

   Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
      ' Marking the event handled stops it from being passed on to parent controls, so only this
      ' topic opens.
      hlpevent.Handled = True
      ShowHelp()
   End Sub

   Private Sub ShowHelp()
      ' The Help button and F1 both use this same topic key, so changing it here changes both.
      Support.cGenB.ShowHelpTopic(fMain, "RpTX1099_Form1099")
   End Sub

End Class
