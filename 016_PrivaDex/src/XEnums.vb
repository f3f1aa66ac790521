Option Explicit On

Imports System
Friend Class XEnums


    Friend Enum NewCoStatus
        ''' <summary>
        ''' OK is 0, so an unset status reads as OK.
        ''' </summary>
        OK
        NoName
        NoFile
        FileExists
        CantCreateFile
        NewDirRefused
        NewDirFailed
        NoIdFound
        NoSeedFile
        NoDatabaseName
        UnanticipatedError
        InvalidDBName 'If name has invalid characters
        DBExists    ' New database already exists
    End Enum

    Friend Enum Provider
        ''' <summary>
        ''' Starts at 1, so an unset Provider (0) names no engine.
        ''' </summary>
        JET = 1
        SQL = 2
    End Enum

End Class
