Partial Class frmRpSM_Summary_Setup_1099
    Inherits System.Windows.Forms.Form

    Friend WithEvents drp09 As RenbeTix.Controls.DropBox
    Friend WithEvents drp010 As RenbeTix.Controls.DropBox
    Friend WithEvents drp011 As RenbeTix.Controls.DropBox
    Friend WithEvents drp10 As RenbeTix.Controls.DropBox
    Friend WithEvents drp11 As RenbeTix.Controls.DropBox
    Friend WithEvents drp12 As RenbeTix.Controls.DropBox
    Friend WithEvents drp13 As RenbeTix.Controls.DropBox
    Friend WithEvents drp14 As RenbeTix.Controls.DropBox
    Friend WithEvents drp15 As RenbeTix.Controls.DropBox
    Friend WithEvents drp16 As RenbeTix.Controls.DropBox
    Friend WithEvents drp17 As RenbeTix.Controls.DropBox
    Friend WithEvents drp18 As RenbeTix.Controls.DropBox
    Friend WithEvents drp19 As RenbeTix.Controls.DropBox
    Friend WithEvents drp110 As RenbeTix.Controls.DropBox
    Friend WithEvents drp111 As RenbeTix.Controls.DropBox
    Friend WithEvents drp20 As RenbeTix.Controls.DropBox
    Friend WithEvents drp21 As RenbeTix.Controls.DropBox
    Friend WithEvents drp22 As RenbeTix.Controls.DropBox
    Friend WithEvents drp23 As RenbeTix.Controls.DropBox
    Friend WithEvents drp24 As RenbeTix.Controls.DropBox
    Friend WithEvents drp25 As RenbeTix.Controls.DropBox
    Friend WithEvents drp26 As RenbeTix.Controls.DropBox
    Friend WithEvents drp27 As RenbeTix.Controls.DropBox
    Friend WithEvents drp28 As RenbeTix.Controls.DropBox
End Class
