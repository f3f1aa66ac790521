''' <summary>
''' Timesheet mode J: employee, dated, earnings by job (TGeneral.ppTmMode.JHourly_Mode to JOther_Mode).
''' </summary>
Public Class frmTmModeJ
    Inherits frmTmModeJob

    Public Sub New(ByVal ao_EmAL As ArrayList)
        MyBase.New(ao_EmAL, TGeneral.ppTmMode.JHourly_Mode)
    End Sub

End Class
