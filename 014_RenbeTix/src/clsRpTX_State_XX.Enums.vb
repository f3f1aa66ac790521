Partial Public Class clsRpTX_State_XX

    ' The bottom margin the other state reports keep (PageBottom - 75) and the line pitch of the
    ' state forms.
    Private Const PAGE_Margin_Bottom As Single = 75
    Private Const LINE_Height As Single = 16.6667!

    ''' <summary>
    ''' The payment values the state withholding credit reads: a saved payment (aPmt.Status, Active
    ''' or Void in clsPmt), the state withholding payment (aCoDpo.Anchor) and its deposit line
    ''' (aCoDpoLine.Anchor).
    ''' </summary>
    Private Class PyPmt
        Public Enum PmtStatus
            Posted = Support.cEnum.Status.Active
        End Enum
        Public Enum OffsetType
            PyDpoState = Support.cEnum.DpoAnchor.StateWH
        End Enum
        Public Enum OffsetAnchor
            PpTxState = Support.cEnum.DpoLineAnchor.StateWH
        End Enum
    End Class

    ''' <summary>
    ''' A saved payment (aPmt.Status, Active or Void in clsPmt) and the state unemployment
    ''' payment (aCoDpo.Anchor) the Hawaii overpayment line reads.
    ''' </summary>
    Private Class Data
        Public Enum PmtStatus
            Valid = Support.cEnum.Status.Active
        End Enum
        Public Enum PayType
            Tax = Support.cEnum.DpoAnchor.StateUI
        End Enum
    End Class

End Class
