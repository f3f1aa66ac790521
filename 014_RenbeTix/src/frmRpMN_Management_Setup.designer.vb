Partial Class frmRpMN_Management_Setup
    Inherits System.Windows.Forms.Form

    Friend WithEvents drp02 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents lbl02 As System.Windows.Forms.Label
    Friend WithEvents lbl03 As System.Windows.Forms.Label
    Friend WithEvents drp03 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl04 As System.Windows.Forms.Label
    Friend WithEvents drp04 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl05 As System.Windows.Forms.Label
    Friend WithEvents drp05 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl06 As System.Windows.Forms.Label
    Friend WithEvents drp06 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl07 As System.Windows.Forms.Label
    Friend WithEvents drp07 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl08 As System.Windows.Forms.Label
    Friend WithEvents drp08 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents drp10 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl09 As System.Windows.Forms.Label
    Friend WithEvents drp09 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents drp11 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl12 As System.Windows.Forms.Label
    Friend WithEvents drp12 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl13 As System.Windows.Forms.Label
    Friend WithEvents drp13 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl14 As System.Windows.Forms.Label
    Friend WithEvents drp14 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl15 As System.Windows.Forms.Label
    Friend WithEvents drp15 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl16 As System.Windows.Forms.Label
    Friend WithEvents drp16 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl17 As System.Windows.Forms.Label
    Friend WithEvents drp17 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl18 As System.Windows.Forms.Label
    Friend WithEvents drp18 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl19 As System.Windows.Forms.Label
    Friend WithEvents drp19 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl20 As System.Windows.Forms.Label
End Class
