''' <summary>
''' Holds the shared program object that clsMain loads and compacts with.
''' </summary>
Module modMain

	Public go_Program As New RenbeTix.Common.cProgram
End Module
