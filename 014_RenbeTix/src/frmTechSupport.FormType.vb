Partial Public Class frmTechSupport

    ''' <summary>
    ''' The blank forms the tech-support page can draw: the Id of each item of lstForms, which
    ''' btnForms_Click matches.
    ''' </summary>
    Private Enum FormType
        W2CopyA
        W2CopyB2Up
        W2CopyC2Up
        W2CopyD2Up
        W2Copy12Up
        W2Copy22Up
        W2CopyB2UpR
        W2CopyC2UpR
        W2CopyD2UpR
        W2CEmp4Up
        W2CCo4Up
        W3
        WH347
        WH347Cert
        F940P1
        F940P1V
        F940P2
        F940EZ
        F940EZV
        F941P1
        F941P2
        F941V
        F941SB
        F943
        F943V
        F943AP1
        F943AP2
        F945
        F945V
        F945AP1
        F945AP2
        ScheduleHP1
        ScheduleHP2
        F1099MiscB
        F1099MiscC
        F1099Misc1
        F1099Misc2
        F1099MiscBR
        F1099MiscCR
        F1099divB
        F1099divC
        F1099divBR
        F1099divCR
        F1099intB
        F1099intC
        F1099intBR
        F1099intCR
        F1099rB
        F1099rC
        F1099rD
        F1099r1
        F1099r2
        F1099rBR
        F1099rCR
        F1099rDR
        F4804AppICop4
    End Enum

End Class
