Partial Public Class frmRpLV_Balances_Setup

    ''' <summary>
    ''' Leave types the report lists: active (aCoLv.Status, cEnum.Status) and not the program's
    ''' hidden one (aCoLv.RecordType, cEnum.RecordType).
    ''' </summary>
    Private Class cEnumO
        Public Enum LvRecordType
            PermanentHidden = Support.cEnum.RecordType.PermanentHidden
        End Enum
        Public Enum Status
            Active = Support.cEnum.Status.Active
        End Enum
    End Class

End Class
