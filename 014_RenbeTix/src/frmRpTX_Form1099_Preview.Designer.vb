Partial Class frmRpTX_Form1099_Preview
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnhelp As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents pnlMISC As System.Windows.Forms.Panel
    Friend WithEvents pnlR As System.Windows.Forms.Panel
    Friend WithEvents lblMISC As System.Windows.Forms.Label
    Friend WithEvents lblR As System.Windows.Forms.Label
    Friend WithEvents lblDIV_RcCity As System.Windows.Forms.Label
    Friend WithEvents lblMISC_InLieu As System.Windows.Forms.Label
    Friend WithEvents lblDIV_RcName As System.Windows.Forms.Label
    Friend WithEvents lblDIV_CoFEIN As System.Windows.Forms.Label
    Friend WithEvents lblDIV_RcNumber As System.Windows.Forms.Label
    Friend WithEvents lblDIV_CoName As System.Windows.Forms.Label
    Friend WithEvents lblDIV_CoAddress0 As System.Windows.Forms.Label
    Friend WithEvents lblDIV_CoAddress1 As System.Windows.Forms.Label
    Friend WithEvents lblMISC_Medical As System.Windows.Forms.Label
    Friend WithEvents lblDIV_CoAddress2 As System.Windows.Forms.Label
    Friend WithEvents lblDIV_CoAddress3 As System.Windows.Forms.Label
    Friend WithEvents lblMISC_Fishing As System.Windows.Forms.Label
    Friend WithEvents lblMISC_RcNumber As System.Windows.Forms.Label
    Friend WithEvents lblMISC_CoAddress3 As System.Windows.Forms.Label
    Friend WithEvents lblMISC_StIncome1 As System.Windows.Forms.Label
    Friend WithEvents lblMISC_StNumber1 As System.Windows.Forms.Label
    Friend WithEvents lblMISC_StWithheld1 As System.Windows.Forms.Label
    Friend WithEvents lblMISC_StIncome0 As System.Windows.Forms.Label
    Friend WithEvents lblMISC_StNumber0 As System.Windows.Forms.Label
    Friend WithEvents lblMISC_CoFEIN As System.Windows.Forms.Label
    Friend WithEvents lblMISC_Federal As System.Windows.Forms.Label
    Friend WithEvents lblMISC_Other As System.Windows.Forms.Label
    Friend WithEvents lblMISC_Royalties As System.Windows.Forms.Label
    Friend WithEvents lblMISC_StWithheld0 As System.Windows.Forms.Label
    Friend WithEvents lblMISC_Rents As System.Windows.Forms.Label
    Friend WithEvents lblMISC_CoAddress2 As System.Windows.Forms.Label
    Friend WithEvents lblMISC_CoAddress1 As System.Windows.Forms.Label
    Friend WithEvents lblMISC_CoAddress0 As System.Windows.Forms.Label
    Friend WithEvents lblDIV_Account As System.Windows.Forms.Label
    Friend WithEvents lblMISC_CoName As System.Windows.Forms.Label
    Friend WithEvents lblMISC_NonEmployee As System.Windows.Forms.Label
    Friend WithEvents lblDIV_Ordinary As System.Windows.Forms.Label
    Friend WithEvents lblDIV_GainTotal As System.Windows.Forms.Label
    Friend WithEvents lblMISC_Attorney As System.Windows.Forms.Label
    Friend WithEvents lblDIV_Gain28 As System.Windows.Forms.Label
    Friend WithEvents lblDIV_Gain1250 As System.Windows.Forms.Label
    Friend WithEvents lblDIV_Gain1202 As System.Windows.Forms.Label
    Friend WithEvents lblDIV_Nontaxable As System.Windows.Forms.Label
    Friend WithEvents lblDIV_FederalTax As System.Windows.Forms.Label
    Friend WithEvents lblINT As System.Windows.Forms.Label
    Friend WithEvents lblDIV_ForeignTax As System.Windows.Forms.Label
    Friend WithEvents lblDIV_ForeignCountry As System.Windows.Forms.Label
    Friend WithEvents lblDIV_NonCash As System.Windows.Forms.Label
    Friend WithEvents lblINT_CoAddress2 As System.Windows.Forms.Label
    Friend WithEvents lblMISC_Golden As System.Windows.Forms.Label
    Friend WithEvents lblINT_CoAddress1 As System.Windows.Forms.Label
    Friend WithEvents lblINT_CoAddress0 As System.Windows.Forms.Label
    Friend WithEvents btnSetup As System.Windows.Forms.Button
    Friend WithEvents lblINT_CoName As System.Windows.Forms.Label
    Friend WithEvents lblINT_Account As System.Windows.Forms.Label
    Friend WithEvents lblINT_RcCity As System.Windows.Forms.Label
    Friend WithEvents lblINT_RcAddress As System.Windows.Forms.Label
    Friend WithEvents lblDIV As System.Windows.Forms.Label
    Friend WithEvents lblMISC_Account As System.Windows.Forms.Label
    Friend WithEvents lblINT_RcName As System.Windows.Forms.Label
    Friend WithEvents lblMISC_409AIncome As System.Windows.Forms.Label
    Friend WithEvents lblINT_RcNumber As System.Windows.Forms.Label
    Friend WithEvents lblINT_CoFEIN As System.Windows.Forms.Label
    Friend WithEvents lblINT_CoAddress3 As System.Windows.Forms.Label
    Friend WithEvents lblR_CoAddress3 As System.Windows.Forms.Label
    Friend WithEvents lblR_Account As System.Windows.Forms.Label
    Friend WithEvents lblR_RcCity As System.Windows.Forms.Label
    Friend WithEvents lblR_RcAddress1 As System.Windows.Forms.Label
    Friend WithEvents lblMISC_RcCity As System.Windows.Forms.Label
    Friend WithEvents lblR_RcAddress0 As System.Windows.Forms.Label
    Friend WithEvents lblR_RcName As System.Windows.Forms.Label
    Friend WithEvents lblR_RcNumber As System.Windows.Forms.Label
    Friend WithEvents lblR_CoFEIN As System.Windows.Forms.Label
    Friend WithEvents lblR_CoAddress2 As System.Windows.Forms.Label
    Friend WithEvents lblR_CoAddress1 As System.Windows.Forms.Label
    Friend WithEvents lblR_CoAddress0 As System.Windows.Forms.Label
    Friend WithEvents lblR_CoName As System.Windows.Forms.Label
    Friend WithEvents lblDIV_InvestmentExpense As System.Windows.Forms.Label
    Friend WithEvents lblDIV_Cash As System.Windows.Forms.Label
    Friend WithEvents lblINT_RTN As System.Windows.Forms.Label
    Friend WithEvents lblINT_Interest As System.Windows.Forms.Label
    Friend WithEvents lblMISC_Crop As System.Windows.Forms.Label
    Friend WithEvents lblINT_EarlyWithdrawal As System.Windows.Forms.Label
    Friend WithEvents lblINT_SavingsBonds As System.Windows.Forms.Label
    Friend WithEvents lblINT_FederalTax As System.Windows.Forms.Label
    Friend WithEvents lblINT_InvestmentExpense As System.Windows.Forms.Label
    Friend WithEvents lblINT_ForeignTax As System.Windows.Forms.Label
    Friend WithEvents lblINT_ForeignCountry As System.Windows.Forms.Label
    Friend WithEvents lblR_TaxableAmountNotDetermined As System.Windows.Forms.Label
    Friend WithEvents lblR_GrossDistribution As System.Windows.Forms.Label
    Friend WithEvents lblMISC_409ADeferral As System.Windows.Forms.Label
    Friend WithEvents lblDIV_Qualified As System.Windows.Forms.Label
    Friend WithEvents lblDIV_RcAddress1 As System.Windows.Forms.Label
    Friend WithEvents lblR_TaxableAmount As System.Windows.Forms.Label
    Friend WithEvents lblMISC_DirectSales As System.Windows.Forms.Label
    Friend WithEvents lblDIV_RcAddress0 As System.Windows.Forms.Label
    Friend WithEvents lblR_TotalDistribution As System.Windows.Forms.Label
    Friend WithEvents lblR_FederalTax As System.Windows.Forms.Label
    Friend WithEvents lblR_DistributionCodes As System.Windows.Forms.Label
    Friend WithEvents lblR_IRASEPSIMPLE As System.Windows.Forms.Label
    Friend WithEvents lblR_Other As System.Windows.Forms.Label
    Friend WithEvents lblR_OtherPercent As System.Windows.Forms.Label
    Friend WithEvents lblR_LocalDistribution1 As System.Windows.Forms.Label
    Friend WithEvents lblR_Locality1 As System.Windows.Forms.Label
    Friend WithEvents lblR_LocalWithheld1 As System.Windows.Forms.Label
    Friend WithEvents lblR_LocalDistribution0 As System.Windows.Forms.Label
    Friend WithEvents lblR_Locality0 As System.Windows.Forms.Label
    Friend WithEvents lblMISC_RcAddress1 As System.Windows.Forms.Label
    Friend WithEvents lblR_LocalWithheld0 As System.Windows.Forms.Label
    Friend WithEvents lblR_StDistribution1 As System.Windows.Forms.Label
    Friend WithEvents lblR_StNumber1 As System.Windows.Forms.Label
    Friend WithEvents lblR_StWithheld1 As System.Windows.Forms.Label
    Friend WithEvents lblR_StDistribution0 As System.Windows.Forms.Label
    Friend WithEvents lblR_StNumber0 As System.Windows.Forms.Label
    Friend WithEvents lblR_StWithheld0 As System.Windows.Forms.Label
    Friend WithEvents lblR_CapitalGain As System.Windows.Forms.Label
    Friend WithEvents lblR_PercentOfTotal As System.Windows.Forms.Label
    Friend WithEvents lblR_Appreciation As System.Windows.Forms.Label
    Friend WithEvents lblR_Contributions As System.Windows.Forms.Label
    Friend WithEvents lblMISC_RcAddress0 As System.Windows.Forms.Label
    Friend WithEvents lblR_TotalContribution As System.Windows.Forms.Label
    Friend WithEvents lblMISC_RcName As System.Windows.Forms.Label
    Friend WithEvents pnlDIV As System.Windows.Forms.Panel
    Friend WithEvents pnlINT As System.Windows.Forms.Panel

    Private me_FormType As RenbeTix.Support.cEnum.Form1099Type
    Private mu_F1099MISC As clsRpTX_Form1099.F1099MISCType
    Private mu_F1099DIV As clsRpTX_Form1099.F1099DIVType
    Private mu_F1099INT As clsRpTX_Form1099.F1099INTType
    Private mu_F1099R As clsRpTX_Form1099.F1099RType

    Friend Sub New(ByVal ae_FormType As RenbeTix.Support.cEnum.Form1099Type)
        InitializeComponent()
        me_FormType = ae_FormType
        Select Case me_FormType
            Case RenbeTix.Support.cEnum.Form1099Type.MISC
                Me.Size = New System.Drawing.Size(748, 508)
                Me.Text = " Form 1099-MISC"
                pnlMISC.Location = New System.Drawing.Point(5, 4)
                pnlMISC.Size = New System.Drawing.Size(730, 452)
                pnlMISC.Visible = True
            Case RenbeTix.Support.cEnum.Form1099Type.DIV
                Me.Size = New System.Drawing.Size(748, 508)
                Me.Text = " Form 1099-DIV"
                pnlDIV.Location = New System.Drawing.Point(5, 4)
                pnlDIV.Size = New System.Drawing.Size(730, 452)
                pnlDIV.Visible = True
            Case RenbeTix.Support.cEnum.Form1099Type.INT
                Me.Size = New System.Drawing.Size(748, 344)
                Me.Text = " Form 1099-INT"
                pnlINT.Location = New System.Drawing.Point(5, 4)
                pnlINT.Size = New System.Drawing.Size(730, 285)
                pnlINT.Visible = True
            Case RenbeTix.Support.cEnum.Form1099Type.R
                Me.Size = New System.Drawing.Size(748, 508)
                Me.Text = " Form 1099-R"
                pnlR.Location = New System.Drawing.Point(5, 4)
                pnlR.Size = New System.Drawing.Size(730, 452)
                pnlR.Visible = True
        End Select
    End Sub
End Class
