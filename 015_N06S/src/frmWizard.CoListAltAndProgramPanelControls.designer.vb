Partial Class frmWizard
    Inherits System.Windows.Forms.Form

    Friend WithEvents grpCoListAlt As System.Windows.Forms.GroupBox
    Friend WithEvents lblCoListAlt_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lnkCoListAlt As System.Windows.Forms.LinkLabel
    Friend WithEvents lblProgram_MdYrSolvinoDetected As System.Windows.Forms.Label
    Friend WithEvents rdoProgram_MdYrSolvino As System.Windows.Forms.RadioButton
    Friend WithEvents picMdyrSolvino As System.Windows.Forms.PictureBox
End Class
