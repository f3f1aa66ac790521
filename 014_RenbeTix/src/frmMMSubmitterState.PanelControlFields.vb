' Declares the form's controls as Friend WithEvents fields, holding only declarations and no
' logic. The controls fall into one panel per two-letter state prefix (CA, FL, AL, NC, NY, VA, MD,
' SC, PA, NJ) plus pnlNone, each with labels and state-specific inputs. Those inputs are text
' boxes, test or corrected check boxes, and media radio buttons with their group boxes. The list
' box lst and the label lblState carry no state prefix.
Partial Class frmMMSubmitterState
	Inherits System.Windows.Forms.Form

#Region "Form Designer"

	''' <summary>
	''' WithEvents lets Handles clauses in this class bind to these controls. Renaming or removing a
	''' field means updating every Handles clause that names it, or the build fails.
	''' </summary>
	Friend WithEvents txtFL_AgentId As System.Windows.Forms.TextBox
	''' <summary>
	''' Friend access lets any code in the same assembly read or change these controls, not just
	''' this form.
	''' </summary>
	Friend WithEvents lblFL_AgentId As System.Windows.Forms.Label
	Friend WithEvents lblCA_Verbiage As System.Windows.Forms.Label
	Friend WithEvents chkCA_Test As System.Windows.Forms.CheckBox
	''' <summary>
	''' Declaring rdoCA_CDR before grpCA_Media sets no parent-child relationship, because nesting
	''' comes only from adding a control to a container's Controls collection.
	''' </summary>
	Friend WithEvents rdoCA_CDR As System.Windows.Forms.RadioButton
	Friend WithEvents grpCA_Media As System.Windows.Forms.GroupBox
	Friend WithEvents rdoCA_Disk As System.Windows.Forms.RadioButton
	Friend WithEvents txtNC_Remitter As System.Windows.Forms.TextBox
	Friend WithEvents lblNC_Remitter As System.Windows.Forms.Label
	''' <summary>
	''' Radio buttons are mutually exclusive only among those sharing one container, so the media
	''' choices act as a single choice only if each group box holds its own state's buttons.
	''' </summary>
	Friend WithEvents grpNY_Media As System.Windows.Forms.GroupBox
	Friend WithEvents rdoNY_Disk As System.Windows.Forms.RadioButton
	Friend WithEvents rdoNY_CD As System.Windows.Forms.RadioButton
	Friend WithEvents chkNY_Test As System.Windows.Forms.CheckBox
	Friend WithEvents lblNY_Verbiage As System.Windows.Forms.Label
	Friend WithEvents grpVA_Media As System.Windows.Forms.GroupBox
	Friend WithEvents rdoVA_Disk As System.Windows.Forms.RadioButton
	Friend WithEvents rdoVA_CD As System.Windows.Forms.RadioButton
	Friend WithEvents lblVA_Verbiage As System.Windows.Forms.Label
	Friend WithEvents lst As System.Windows.Forms.ListBox
	''' <summary>
	''' Each state has its own panel field, followed by fields for that state's labels and inputs
	''' under the same state prefix.
	''' </summary>
	Friend WithEvents pnlCA As System.Windows.Forms.Panel
	Friend WithEvents pnlFL As System.Windows.Forms.Panel
	Friend WithEvents pnlAL As System.Windows.Forms.Panel
	Friend WithEvents lblAL_UI_Title As System.Windows.Forms.Label
	''' <summary>
	''' The NC and FL title labels put Title before UI, unlike the AL, MD, SC and PA labels, so
	''' searches for these fields must use the exact names.
	''' </summary>
	Friend WithEvents lblNC_Title_UI As System.Windows.Forms.Label
	Friend WithEvents pnlNC As System.Windows.Forms.Panel
	Friend WithEvents lblNC As System.Windows.Forms.Label
	Friend WithEvents lblFL_Title_UI As System.Windows.Forms.Label
	Friend WithEvents lblFL As System.Windows.Forms.Label
	Friend WithEvents lblCA As System.Windows.Forms.Label
	Friend WithEvents lblAL As System.Windows.Forms.Label
	Friend WithEvents pnlNY As System.Windows.Forms.Panel
	Friend WithEvents lblNY As System.Windows.Forms.Label
	Friend WithEvents pnlVA As System.Windows.Forms.Panel
	Friend WithEvents lblVA As System.Windows.Forms.Label
	''' <summary>
	''' pnlNone, lblState and lblNone_Title fall outside the two-letter state prefixes that the
	''' other panel fields follow.
	''' </summary>
	Friend WithEvents pnlNone As System.Windows.Forms.Panel
	Friend WithEvents lblState As System.Windows.Forms.Label
	Friend WithEvents lblNone_Title As System.Windows.Forms.Label
	Friend WithEvents lblAL_Computer As System.Windows.Forms.Label
	Friend WithEvents txtAL_Computer As System.Windows.Forms.TextBox
	Friend WithEvents chkAL_Test As System.Windows.Forms.CheckBox
	Friend WithEvents lblAL_Account As System.Windows.Forms.Label
	Friend WithEvents txtAL_Account As System.Windows.Forms.TextBox
	Friend WithEvents pnlMD As System.Windows.Forms.Panel
	Friend WithEvents lblMD_Account As System.Windows.Forms.Label
	Friend WithEvents txtMD_Account As System.Windows.Forms.TextBox
	''' <summary>
	''' chkMD_Corrected is the only check box on the MD panel, while the CA, NY and AL panels each
	''' have a _Test check box instead.
	''' </summary>
	Friend WithEvents chkMD_Corrected As System.Windows.Forms.CheckBox
	Friend WithEvents lblMD As System.Windows.Forms.Label
	Friend WithEvents lblMD_UI_Title As System.Windows.Forms.Label
	Friend WithEvents pnlSC As System.Windows.Forms.Panel
	Friend WithEvents lblSC_Account As System.Windows.Forms.Label
	Friend WithEvents txtSC_Account As System.Windows.Forms.TextBox
	Friend WithEvents lblSC As System.Windows.Forms.Label
	Friend WithEvents lblSC_UI_Title As System.Windows.Forms.Label
	Friend WithEvents pnlPA As System.Windows.Forms.Panel
	Friend WithEvents lblPA_Account As System.Windows.Forms.Label
	Friend WithEvents txtPA_Account As System.Windows.Forms.TextBox
	Friend WithEvents lblPA As System.Windows.Forms.Label
	Friend WithEvents lblPA_UI_Title As System.Windows.Forms.Label
	Friend WithEvents pnlNJ As System.Windows.Forms.Panel
	''' <summary>
	''' NJ's input pair uses the _Mag suffix rather than the _Account or _Computer suffixes used by
	''' the other states.
	''' </summary>
	Friend WithEvents lblNJ_Mag As System.Windows.Forms.Label
	Friend WithEvents txtNJ_Mag As System.Windows.Forms.TextBox
	Friend WithEvents lblNJ As System.Windows.Forms.Label
#End Region

End Class
