Partial Public Class clsRpMC_EmWorksheet

    ''' <summary>
    ''' Employee fields a worksheet column can show (IdItem of an item of family Employee).
    ''' </summary>
    Private Enum RpItemEmployee
        SSN = 1
        EMCode = 2
        Badge = 3
        PayFrequency = 4
        DateHired = 5
        JobDepartment = 6
        Job1 = 7
        Job2 = 8
        Job3 = 9
        Custom0 = 10
        Custom1 = 11
        Custom2 = 12
        Custom3 = 13
        Custom4 = 14
        Custom5 = 15
        Custom6 = 16
        Custom7 = 17
    End Enum

End Class
