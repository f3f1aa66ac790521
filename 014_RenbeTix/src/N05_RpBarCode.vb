''' <summary>
''' Empty class with no members, fields or methods.
''' </summary>
Public Class N05_RpBarCode

End Class
