Partial Public Class clsRpTX_State_NY_NYS45

    ''' <summary>
    ''' Status of a counted payment (aPmt.Status): clsPmt saves Active or Void.
    ''' </summary>
    Private Enum EnumPmtStatus
        ePosted = Support.cEnum.Status.Active
    End Enum

    ''' <summary>
    ''' Anchors of the state withholding payment and of the unemployment payment that carries the Re-employment Service Fund addition (aCoDpo.Anchor).
    ''' </summary>
    Private Enum EnumDpoAnchor
        eTaxState = Support.cEnum.DpoAnchor.State
        eTaxLocalAddition = Support.cEnum.DpoAnchor.StateUI
    End Enum

    ''' <summary>
    ''' Anchors of the payment lines (aCoDpoLine.Anchor), as cEnum.DpoLineAnchor.
    ''' </summary>
    Private Enum EnumDpoLineAnchor
        eTaxStateDeposit = Support.cEnum.DpoLineAnchor.StateWH
        eTaxStateCredit = Support.cEnum.DpoLineAnchor.StateWH_Credit
        eTaxLocalAddition = Support.cEnum.DpoLineAnchor.NY_RS
    End Enum

End Class
