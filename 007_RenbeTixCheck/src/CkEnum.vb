''' <summary>
''' Codes of a check account (cCkAct): the bit positions of Options and the MICR on-us check
''' number placement (MICROnUsCheckNoOption).
''' </summary>
Public Class CkEnum

    ''' <summary>Bit positions in cCkAct.Options (cGen.BitSet / BitCheck).</summary>
    Public Enum [Option]
        Company = 3
        Signature = 6
        CheckSignature = 7
        MICRAddress = 8
        MICR = 9
    End Enum

    ''' <summary>Where the check number goes in the MICR on-us field.</summary>
    Public Enum AuxOnUs As Short
        None = 0
        BeforeAux = 1
        AfterAux = 2
    End Enum

End Class
