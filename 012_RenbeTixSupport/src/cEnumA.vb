''' <summary>
''' Enumerations compared with stored Status, Calculation and TaxDed columns. Each value is the one
''' the column holds under the cEnum name given beside it.
''' </summary>
Public Class cEnumA

  '--- Status column value of an active row, as cEnum.Status.Active
  Public Const Active As Integer = 1

  '--- Status, as cEnum.Status
  Public Enum AtStatus As Integer
    Normal = 1
  End Enum

  '--- compensation Calculation, as cEnum.CmpCalculation
  Public Enum EmCmp As Integer
    eHr = 1
    ePiece = 2
    eSold = 5
  End Enum

  '--- aEm.Status, as cEnum.Status (Active, Inactive)
  Public Enum EmStatus As Integer
    Normal = 1
    LOA = 2
  End Enum

  '--- TaxDed, as cEnum.TaxDed
  Public Enum EmTax As Integer
    eDed = 2
  End Enum

  '--- Status, as cEnum.Status
  Public Enum RecordStatus As Integer
    Active = 1
  End Enum

End Class
