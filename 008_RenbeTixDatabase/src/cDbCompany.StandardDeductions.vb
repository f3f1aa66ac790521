' Seeds company deduction rows by passing one OleDb connection, together with a DedAnchor value
' for each deduction, through four helper routines in a fixed sequence.
Imports RenbeTix.Constants
Imports RenbeTix.Support.cEnum

Partial Public Class cDbCompany

#Region " CONSTRUCTION & DESTRUCTION "
#End Region

#Region " PUBLIC PROPERTIES AND METHODS "
#End Region

#Region " BACK-UP, RECOVERY, ERASE TABLES "
#End Region

#Region " FILL TABLES "

    ''' <summary>
    ''' Makes no decisions of its own: every DedAnchor value is listed explicitly, so adding a
    ''' deduction means adding a call here under the matching helper. There is no error handling, so
    ''' an exception from any call propagates and none of the later calls run.
    ''' </summary>
    Private Shared Sub FillCoDed(ByRef ao_CNN As OleDb.OleDbConnection)
        ' Eleven anchors go through FillCoDed_FederalTaxes before any other helper is reached.
        FillCoDed_FederalTaxes(ao_CNN, DedAnchor.Employee_Social_Security)
        FillCoDed_FederalTaxes(ao_CNN, DedAnchor.Employee_Medicare)
        FillCoDed_FederalTaxes(ao_CNN, DedAnchor.Add_Med_Ee)
        FillCoDed_FederalTaxes(ao_CNN, DedAnchor.Fed_Income_Tax)
        FillCoDed_FederalTaxes(ao_CNN, DedAnchor.EITC)
        FillCoDed_FederalTaxes(ao_CNN, DedAnchor.Employer_Social_Security)
        FillCoDed_FederalTaxes(ao_CNN, DedAnchor.Employer_Medicare)
        FillCoDed_FederalTaxes(ao_CNN, DedAnchor.Fed_Unemp_Tax)
        FillCoDed_FederalTaxes(ao_CNN, DedAnchor.Quarterly_SS)
        FillCoDed_FederalTaxes(ao_CNN, DedAnchor.FedFixed)
        FillCoDed_FederalTaxes(ao_CNN, DedAnchor.Annual_Fed_Unemp_Max)

        ' Nine anchors are handed to FillCoDed_RetirementPlans.
        FillCoDed_RetirementPlans(ao_CNN, DedAnchor.SEP)
        FillCoDed_RetirementPlans(ao_CNN, DedAnchor.SIMPLE_401K)
        FillCoDed_RetirementPlans(ao_CNN, DedAnchor.SIMPLE_IRA)
        FillCoDed_RetirementPlans(ao_CNN, DedAnchor.High_Yield_SIMPLE_401K)
        FillCoDed_RetirementPlans(ao_CNN, DedAnchor.High_Yield_SIMPLE_IRA)
        FillCoDed_RetirementPlans(ao_CNN, DedAnchor.Disqualified_401K)
        FillCoDed_RetirementPlans(ao_CNN, DedAnchor.Non_SIMPLE_401K)
        FillCoDed_RetirementPlans(ao_CNN, DedAnchor.SARSEP_E)
        FillCoDed_RetirementPlans(ao_CNN, DedAnchor.SARSEP_C)

        ' Eight anchors go to FillCoDed_OddSetupDeds; Disqualified_SIMPLE_IRA is routed here
        ' rather than to FillCoDed_RetirementPlans.
        FillCoDed_OddSetupDeds(ao_CNN, DedAnchor.Cafe)
        FillCoDed_OddSetupDeds(ao_CNN, DedAnchor.Child_Care_Resource_Plan)
        FillCoDed_OddSetupDeds(ao_CNN, DedAnchor.Education_Savings_Account)
        FillCoDed_OddSetupDeds(ao_CNN, DedAnchor.Employer_Sponsored_Educational_Asst)
        FillCoDed_OddSetupDeds(ao_CNN, DedAnchor.Disqualified_SIMPLE_IRA)
        FillCoDed_OddSetupDeds(ao_CNN, DedAnchor.High_Yld_Sim_IRA_Regular_1)
        FillCoDed_OddSetupDeds(ao_CNN, DedAnchor.High_Yld_Sim_IRA_Regular_2)
        FillCoDed_OddSetupDeds(ao_CNN, DedAnchor.High_Yld_Sim_IRA_Regular_3)

        ' The last three anchors go to FillCoDed_OtherDeds, and Charity is the final call made.
        FillCoDed_OtherDeds(ao_CNN, DedAnchor.Credit_Union_Payments)
        FillCoDed_OtherDeds(ao_CNN, DedAnchor.PA_OTHER_DEDUCTION_2)
        FillCoDed_OtherDeds(ao_CNN, DedAnchor.Charity)
    End Sub 'FillCoDed

#End Region

End Class 'cDbCompany
