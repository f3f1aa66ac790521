Partial Friend Class cRxTX_ME_941C1

    ''' <summary>
    ''' Status of a counted pay record and payment (aPy.Status, aPmt.Status), as cEnum.Status.
    ''' </summary>
    Private Class cEnumShort
        Public Enum eStatus
            Posted = Support.cEnum.Status.Active
        End Enum
    End Class

End Class
