' Stand-in for System.Data.OleDb.OleDbType (same names and values as the framework enum).
Namespace System.Data.OleDb

    Public Enum OleDbType
        Empty = 0
        SmallInt = 2
        [Integer] = 3
        [Single] = 4
        [Double] = 5
        Currency = 6
        [Date] = 7
        BSTR = 8
        IDispatch = 9
        [Error] = 10
        [Boolean] = 11
        [Variant] = 12
        IUnknown = 13
        [Decimal] = 14
        TinyInt = 16
        UnsignedTinyInt = 17
        UnsignedSmallInt = 18
        UnsignedInt = 19
        BigInt = 20
        UnsignedBigInt = 21
        Filetime = 64
        Guid = 72
        Binary = 128
        [Char] = 129
        WChar = 130
        Numeric = 131
        DBDate = 133
        DBTime = 134
        DBTimeStamp = 135
        PropVariant = 138
        VarNumeric = 139
        VarChar = 200
        LongVarChar = 201
        VarWChar = 202
        LongVarWChar = 203
        VarBinary = 204
        LongVarBinary = 205
    End Enum

End Namespace
