''' <summary>
''' Timesheet mode I: employee, dated, clock times by job (TGeneral.ppTmMode.I_Mode).
''' </summary>
Public Class frmTmModeI
    Inherits frmTmModeJob

    Public Sub New(ByVal ao_EmAL As ArrayList)
        MyBase.New(ao_EmAL, TGeneral.ppTmMode.I_Mode)
    End Sub

End Class
