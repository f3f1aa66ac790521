Partial Public Class clsRpCK_Summary

    ''' <summary>
    ''' Source of the message printed with checks (settings "Payroll Message Option" and
    ''' "Form 1099 Message Option"): none, the stored message, the employee's notes or a text file.
    ''' </summary>
    Private Enum CkMsg
        None = 0
        User = 1
        PerEm = 2
        TextFile = 3
    End Enum

End Class
