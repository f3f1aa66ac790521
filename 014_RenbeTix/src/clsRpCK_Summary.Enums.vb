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

    ''' <summary>
    ''' The markers a payment's CheckNumber holds in place of a number, as cEnum.CheckNum.
    ''' </summary>
    Private Enum CheckNumber
        None = Support.cEnum.CheckNum.None
        EFTPS = Support.cEnum.CheckNum.EFTPS
    End Enum

    ''' <summary>
    ''' Bit of the check account's Options that numbers checks downward, as cEnum.CkActOptions.
    ''' </summary>
    Private Enum CkActOp
        CheckDescending = Support.cEnum.CkActOptions.IncrementInReverse
    End Enum

End Class
