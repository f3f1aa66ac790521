' Collects the public enumerations shared by the payroll and 1099 classes, nested in one class.
' Recipient maps FormType, Status, Sex and Frequency onto other internal types and concatenates
' Status numbers into SQL, so renumbering a member changes which rows are selected and how stored
' values are read.
Option Strict On
Option Explicit On
Public Class ppxEnum
    ''' <summary>
    ''' Values fall in three bands: 1 to 18, 100 to 104 for members prefixed with a state code, and
    ''' 200 to 213 for variants of Hourly and Percent.
    ''' </summary>
    Public Enum DeductionCalculation
        Federal = 1
        State = 2
        Percent = 3
        CoPercent = 4
        Variable = 5
        Fixed = 6
        MatchTips = 7
        Hourly = 8
        CoHourly = 9
        EIC_Single = 10
        EIC_Married = 11
        EIC_Dual = 12
        Annual = 13
        Piece = 14
        AgPercent = 15
        PercentDeduction = 16
        PercentAfterTax = 17
        NoCalc = 18
        IN_County = 100
        OH_School = 101
        NY_NewYorkResident = 102
        NY_YonkersResident = 103
        NY_YonkersNonResident = 104
        Hourly_Dp = 200
        Hourly_J1 = 201
        Hourly_J2 = 202
        Hourly_J3 = 203
        Percent_Dp = 210
        Percent_J1 = 211
        Percent_J2 = 212
        Percent_J3 = 213
    End Enum
    Public Enum ExistingRecordOption
        Skip = 1
        DoubleUp = 2
    End Enum
    ''' <summary>
    ''' Recipient translates each member one-to-one into Form1099Type and uses its name to choose
    ''' the "Id Default" settings key.
    ''' </summary>
    Public Enum FormType
        MISC = 1
        DIV = 2
        INT = 3
        R = 4
    End Enum

#Region "Recipients"
    ''' <summary>
    ''' Each value equals the number of such periods in a year; for example, Biweekly is 26 and
    ''' Semimonthly is 24.
    ''' </summary>
    Public Enum Frequency
        ' Do not change these numeric values
        Daily = 365
        Weekly = 52
        Biweekly = 26
        Semimonthly = 24
        Monthly = 12
        Quarterly = 4
        Semiannually = 2
        Annually = 1
    End Enum
    ''' <summary>
    ''' Recipient stores Male and Female as "M" and "F", and Unknown as an empty string.
    ''' </summary>
    Public Enum Sex
        Male = 1
        Female = 2
        Unknown = 3
    End Enum
#End Region

    Public Enum IncomeCalculation
        Hourly = 1
        Piece = 2
        Salary = 3
        Variable = 4
        Fixed = 5
        PercentOfSales = 6
        HourlyNoCount = 7
        HoursAndAmount = 8
    End Enum
    Public Enum ReportingType
        Income = 1
        CompanyPaid = 2
        NetPay = 3
        TaxDeduction_Payroll = 4
        NonMonetary_Payroll = 5
        DpoLine = 10
        DpoAmount = 11
        DpoLineRefund = 12
        Compensation = 20
        TaxDeduction_1099 = 21
        NonMonetary_1099 = 22
    End Enum
    ''' <summary>
    ''' Recipient.GetRecipients selects only the values 1 and 2, so rows with the other three
    ''' statuses are never listed there.
    ''' </summary>
    Public Enum Status
        Active = 1
        Inactive = 2
        Modified = 4    ' used in Acknowledgments table
        Deleted = 5     ' used in Acknowledgments table
        Voided = 7      ' used in PaymentHistory
    End Enum
End Class
