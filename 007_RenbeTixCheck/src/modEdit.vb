Option Strict Off
Option Explicit On

Imports RenbeTix.Common
Public Module modEdit
    Public fo_Program As cProgram
    Public fo_Core As CoreType

    ''' <summary>
    ''' Module fields are shared process-wide; fi_IdSelected stays 0 until assigned.
    ''' </summary>
    Public fi_IdSelected As Integer

End Module
