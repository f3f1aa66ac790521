''' <summary>
''' Enumerations compared with stored Status columns. Each value is the one the column holds under
''' the cEnum name given beside it.
''' </summary>
Public Class cEnumN

  '--- aEm.Status, as cEnum.Status
  Public Enum CEmployStatus As Integer
    Active = 1
  End Enum

  '--- aEmEd.Status, as cEnum.Status
  Public Enum CImplementStatus As Integer
    Active = 1
  End Enum

  '--- aPy.Status, as cEnum.PayStatus
  Public Enum PayStatus As Integer
    Paid = cEnum.PayStatus.Paid
  End Enum

End Class
