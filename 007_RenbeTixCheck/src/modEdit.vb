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

    ''' <summary>
    ''' Background of a check block with the MICR line in the block editor, the check colour the
    ''' block layout uses for check blocks.
    ''' </summary>
    Public ReadOnly CkBackColorMICR As Color = Color.FromArgb(230, 255, 255)

End Module
