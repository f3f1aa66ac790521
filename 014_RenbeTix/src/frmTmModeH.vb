''' <summary>
''' Timesheet mode H: employee, dated, hours by job (TGeneral.ppTmMode.H_Mode).
''' </summary>
Public Class frmTmModeH
    Inherits frmTmModeJob

    Public Sub New(ByVal ao_EmAL As ArrayList)
        MyBase.New(ao_EmAL, TGeneral.ppTmMode.H_Mode)
    End Sub

End Class
