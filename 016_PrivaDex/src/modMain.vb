''' <summary>
''' Library-wide state shared by every class in the namespace. gb_DedActive has 281 entries, indexes
''' 0 through 280.
''' </summary>
Module modMain

    '*******************************************************
    '*** Global variables ***********************************
    '*******************************************************

    Friend go_Program As New clsProgram
    Friend go_User As New clsUser
    Friend go_Company As New clsCo
    Friend gb_DedActive(280) As Boolean
    Friend DTCHAR As String

End Module
