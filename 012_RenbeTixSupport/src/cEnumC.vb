''' <summary>
''' Enumerations compared with stored column values. Each value is the one the column holds under
''' the cEnum or cEnumB name given beside it.
''' </summary>
Public Class cEnumC

  '--- aCoCustom.EmRc, as cEnumB.EmRc
  Public Enum CustomFieldType As Integer
    Employee = 1
    General = 2
  End Enum

  '--- aCoDed.Payer, as cEnum.DedPayer
  Public Enum DednPayer As Integer
    Employer = 2
  End Enum

  '--- aCoDed.TaxDed, as cEnum.TaxDed
  Public Enum DednTaxDedn As Integer
    Tax = 1
    Dedn = 2
  End Enum

  '--- compensation Calculation, as cEnum.CmpCalculation
  Public Enum FldCalc As Integer
    Hours = 1
    Pieces = 2
    Sales = 5
    CommissionHours = 6
    PaidSales = 7
  End Enum

  '--- aCoLv.RecordType, as cEnum.RecordType
  Public Enum LvRecordType As Integer
    PermanentHidden = 1
  End Enum

  '--- aPa.Status, as cEnum.Status: a saved payment is Active (clsPa's Complete)
  Public Enum PDStatus As Integer
    Processed = cEnum.Status.Active
  End Enum

  '--- bits of cEnum.HoursMap
  Public Enum HoursMap As Integer
    PaidHours = &H1
    Pieces = &H2
    Sales = &H4
  End Enum

  '--- aCoTax.TaxDed, as cEnum.TaxDed
  Public Enum TaxOrDed As Integer
    Tax = 1
    Ded = 2
  End Enum

End Class
