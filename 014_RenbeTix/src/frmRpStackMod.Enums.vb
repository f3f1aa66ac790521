Partial Public Class frmRpStackMod

    ''' <summary>
    ''' The program's hidden leave type (aCoLv.RecordType), as cEnum.RecordType.
    ''' </summary>
    Private Class clsLv
        Public Enum RecordTypes
            PermanentHidden = Support.cEnum.RecordType.PermanentHidden
        End Enum
    End Class

End Class
