Partial Class frmExFileFormat_Expand
    Inherits System.Windows.Forms.Form

    Friend WithEvents drp03 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl02 As System.Windows.Forms.Label
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents lbl00 As System.Windows.Forms.Label
    Friend WithEvents drp02 As RenbeTix.Controls.DropBox
    Friend WithEvents drp01 As RenbeTix.Controls.DropBox
    Friend WithEvents drp00 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents drp11 As RenbeTix.Controls.DropBox
    Friend WithEvents drp12 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl12 As System.Windows.Forms.Label
    Friend WithEvents lbl13 As System.Windows.Forms.Label
    Friend WithEvents drp13 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl14 As System.Windows.Forms.Label
    Friend WithEvents drp14 As RenbeTix.Controls.DropBox
    Friend WithEvents drp15 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl15 As System.Windows.Forms.Label
    Friend WithEvents drp16 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl16 As System.Windows.Forms.Label
    Friend WithEvents drp17 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl17 As System.Windows.Forms.Label
    Friend WithEvents lbl18 As System.Windows.Forms.Label
    Friend WithEvents drp18 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl19 As System.Windows.Forms.Label
    Friend WithEvents drp19 As RenbeTix.Controls.DropBox
    Friend WithEvents drp20 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl20 As System.Windows.Forms.Label
    Friend WithEvents lbl21 As System.Windows.Forms.Label
    Friend WithEvents drp21 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl22 As System.Windows.Forms.Label
    Friend WithEvents drp22 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl23 As System.Windows.Forms.Label
    Friend WithEvents drp23 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl24 As System.Windows.Forms.Label
    Friend WithEvents drp24 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl25 As System.Windows.Forms.Label
    Friend WithEvents drp25 As RenbeTix.Controls.DropBox
End Class
