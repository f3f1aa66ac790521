Partial Public Class frmRpLV_SummarySel

    ''' <summary>
    ''' Leave types the report lists: active (aCoLv.Status, cEnum.Status) and not the program's
    ''' hidden one (aCoLv.RecordType, cEnum.RecordType).
    ''' </summary>
    Private Class cEnumDb
        Public Enum LvRecordType
            PermanentHidden = Support.cEnum.RecordType.PermanentHidden
        End Enum
        Public Enum StatusValue
            Active = Support.cEnum.Status.Active
        End Enum
    End Class

End Class
