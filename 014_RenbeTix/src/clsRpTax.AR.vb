''' <summary>
''' The Arkansas reports' employee entry, declared by the Arkansas print routines of
''' clsRpTX_State_XX (which read the employee's data through RpWageType).
''' </summary>
Partial Friend Class clsRpTax

    Friend Structure AR_EmDataType
        Dim IdEm As Integer
    End Structure

End Class
