''' <summary>
''' Enumerations compared with stored Status columns. Each value is the one the column holds under
''' the cEnum.Status name given beside it.
''' </summary>
Public Class cEnumP

  '--- company Status, as cEnum.Status (Active, Archive)
  Public Enum CoStatus As Integer
    eActive = 1
    eArchive = 3
  End Enum

  '--- aPy.Status, as cEnum.Status
  Public Enum Pay As Integer
    Edited = 1
  End Enum

  '--- aPmt.Status, as cEnum.Status
  Public Enum Pmt As Integer
    Edited = 1
  End Enum

  '--- aCoDed.Status, as cEnum.Status
  Public Enum StatusCoDef As Integer
    Active = 1
  End Enum

End Class
