Partial Public Class frmImages
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	Friend WithEvents picBigX As System.Windows.Forms.PictureBox
	Friend WithEvents picCA_State_Seal As System.Windows.Forms.PictureBox
	Friend WithEvents picCA_EDD_Logo As System.Windows.Forms.PictureBox
	Friend WithEvents picVA_VEC_Logo As System.Windows.Forms.PictureBox
	Friend WithEvents picVA_Workforce As System.Windows.Forms.PictureBox
	Friend WithEvents picWA_State_Seal As System.Windows.Forms.PictureBox
	Friend WithEvents pic_MA_DOR As System.Windows.Forms.PictureBox
	Friend WithEvents BarcodeProfessional1 As Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional
	Friend WithEvents pic_TN_Seal As System.Windows.Forms.PictureBox
	Friend WithEvents picMO_State_Seal As System.Windows.Forms.PictureBox
	Friend WithEvents picWA_ESD_Logo As System.Windows.Forms.PictureBox
	Friend WithEvents picIA_WFD_Big As System.Windows.Forms.PictureBox
	Friend WithEvents picIA_WFD_Thin As System.Windows.Forms.PictureBox
	Friend WithEvents picDC_UC30 As System.Windows.Forms.PictureBox
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmImages))
		Me.picBigX = New System.Windows.Forms.PictureBox()
		Me.picCA_State_Seal = New System.Windows.Forms.PictureBox()
		Me.picCA_EDD_Logo = New System.Windows.Forms.PictureBox()
		Me.picVA_VEC_Logo = New System.Windows.Forms.PictureBox()
		Me.picVA_Workforce = New System.Windows.Forms.PictureBox()
		Me.picWA_State_Seal = New System.Windows.Forms.PictureBox()
		Me.pic_MA_DOR = New System.Windows.Forms.PictureBox()
		Me.BarcodeProfessional1 = New Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional()
		Me.pic_TN_Seal = New System.Windows.Forms.PictureBox()
		Me.picMO_State_Seal = New System.Windows.Forms.PictureBox()
		Me.picWA_ESD_Logo = New System.Windows.Forms.PictureBox()
		Me.picIA_WFD_Big = New System.Windows.Forms.PictureBox()
		Me.picIA_WFD_Thin = New System.Windows.Forms.PictureBox()
		Me.picDC_UC30 = New System.Windows.Forms.PictureBox()
		Me.SuspendLayout()
		'
		'picBigX
		'
		Me.picBigX.BackColor = System.Drawing.Color.Transparent
		Me.picBigX.Image = CType(resources.GetObject("picBigX.Image"), System.Drawing.Image)
		Me.picBigX.Location = New System.Drawing.Point(32, 32)
		Me.picBigX.Name = "picBigX"
		Me.picBigX.Size = New System.Drawing.Size(28, 36)
		Me.picBigX.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.picBigX.TabIndex = 3
		Me.picBigX.TabStop = False
		'
		'picCA_State_Seal
		'
		Me.picCA_State_Seal.Image = CType(resources.GetObject("picCA_State_Seal.Image"), System.Drawing.Image)
		Me.picCA_State_Seal.Location = New System.Drawing.Point(80, 20)
		Me.picCA_State_Seal.Name = "picCA_State_Seal"
		Me.picCA_State_Seal.Size = New System.Drawing.Size(128, 52)
		Me.picCA_State_Seal.TabIndex = 4
		Me.picCA_State_Seal.TabStop = False
		'
		'picCA_EDD_Logo
		'
		Me.picCA_EDD_Logo.Image = CType(resources.GetObject("picCA_EDD_Logo.Image"), System.Drawing.Image)
		Me.picCA_EDD_Logo.Location = New System.Drawing.Point(304, 24)
		Me.picCA_EDD_Logo.Name = "picCA_EDD_Logo"
		Me.picCA_EDD_Logo.Size = New System.Drawing.Size(72, 52)
		Me.picCA_EDD_Logo.TabIndex = 5
		Me.picCA_EDD_Logo.TabStop = False
		'
		'picVA_VEC_Logo
		'
		Me.picVA_VEC_Logo.Image = CType(resources.GetObject("picVA_VEC_Logo.Image"), System.Drawing.Image)
		Me.picVA_VEC_Logo.Location = New System.Drawing.Point(224, 28)
		Me.picVA_VEC_Logo.Name = "picVA_VEC_Logo"
		Me.picVA_VEC_Logo.Size = New System.Drawing.Size(60, 48)
		Me.picVA_VEC_Logo.TabIndex = 6
		Me.picVA_VEC_Logo.TabStop = False
		'
		'picVA_Workforce
		'
		Me.picVA_Workforce.Image = CType(resources.GetObject("picVA_Workforce.Image"), System.Drawing.Image)
		Me.picVA_Workforce.Location = New System.Drawing.Point(404, 24)
		Me.picVA_Workforce.Name = "picVA_Workforce"
		Me.picVA_Workforce.Size = New System.Drawing.Size(96, 48)
		Me.picVA_Workforce.TabIndex = 7
		Me.picVA_Workforce.TabStop = False
		'
		'picWA_State_Seal
		'
		Me.picWA_State_Seal.Image = CType(resources.GetObject("picWA_State_Seal.Image"), System.Drawing.Image)
		Me.picWA_State_Seal.Location = New System.Drawing.Point(156, 92)
		Me.picWA_State_Seal.Name = "picWA_State_Seal"
		Me.picWA_State_Seal.Size = New System.Drawing.Size(76, 48)
		Me.picWA_State_Seal.TabIndex = 8
		Me.picWA_State_Seal.TabStop = False
		'
		'pic_MA_DOR
		'
		Me.pic_MA_DOR.Image = CType(resources.GetObject("pic_MA_DOR.Image"), System.Drawing.Image)
		Me.pic_MA_DOR.Location = New System.Drawing.Point(32, 92)
		Me.pic_MA_DOR.Name = "pic_MA_DOR"
		Me.pic_MA_DOR.Size = New System.Drawing.Size(92, 48)
		Me.pic_MA_DOR.TabIndex = 9
		Me.pic_MA_DOR.TabStop = False
		'
		'BarcodeProfessional1
		'
		Me.BarcodeProfessional1.BackColor = System.Drawing.Color.White
		Me.BarcodeProfessional1.Code = "123456789"
		Me.BarcodeProfessional1.ForeColor = System.Drawing.Color.MediumBlue
		Me.BarcodeProfessional1.Location = New System.Drawing.Point(260, 96)
		Me.BarcodeProfessional1.Name = "BarcodeProfessional1"
		Me.BarcodeProfessional1.Size = New System.Drawing.Size(185, 69)
		Me.BarcodeProfessional1.TabIndex = 10
		Me.BarcodeProfessional1.Text = "BarcodeProfessional1"
		'
		'pic_TN_Seal
		'
		Me.pic_TN_Seal.Image = CType(resources.GetObject("pic_TN_Seal.Image"), System.Drawing.Image)
		Me.pic_TN_Seal.Location = New System.Drawing.Point(32, 168)
		Me.pic_TN_Seal.Name = "pic_TN_Seal"
		Me.pic_TN_Seal.Size = New System.Drawing.Size(92, 32)
		Me.pic_TN_Seal.TabIndex = 11
		Me.pic_TN_Seal.TabStop = False
		'
		'picMO_State_Seal
		'
		Me.picMO_State_Seal.Image = CType(resources.GetObject("picMO_State_Seal.Image"), System.Drawing.Image)
		Me.picMO_State_Seal.Location = New System.Drawing.Point(164, 184)
		Me.picMO_State_Seal.Name = "picMO_State_Seal"
		Me.picMO_State_Seal.Size = New System.Drawing.Size(108, 32)
		Me.picMO_State_Seal.TabIndex = 12
		Me.picMO_State_Seal.TabStop = False
		'
		'picWA_ESD_Logo
		'
		Me.picWA_ESD_Logo.Image = CType(resources.GetObject("picWA_ESD_Logo.Image"), System.Drawing.Image)
		Me.picWA_ESD_Logo.Location = New System.Drawing.Point(304, 196)
		Me.picWA_ESD_Logo.Name = "picWA_ESD_Logo"
		Me.picWA_ESD_Logo.Size = New System.Drawing.Size(124, 68)
		Me.picWA_ESD_Logo.TabIndex = 13
		Me.picWA_ESD_Logo.TabStop = False
		'
		'picIA_WFD_Big
		'
		Me.picIA_WFD_Big.Image = CType(resources.GetObject("picIA_WFD_Big.Image"), System.Drawing.Image)
		Me.picIA_WFD_Big.Location = New System.Drawing.Point(72, 272)
		Me.picIA_WFD_Big.Name = "picIA_WFD_Big"
		Me.picIA_WFD_Big.Size = New System.Drawing.Size(100, 40)
		Me.picIA_WFD_Big.TabIndex = 14
		Me.picIA_WFD_Big.TabStop = False
		'
		'picIA_WFD_Thin
		'
		Me.picIA_WFD_Thin.Image = CType(resources.GetObject("picIA_WFD_Thin.Image"), System.Drawing.Image)
		Me.picIA_WFD_Thin.Location = New System.Drawing.Point(244, 280)
		Me.picIA_WFD_Thin.Name = "picIA_WFD_Thin"
		Me.picIA_WFD_Thin.Size = New System.Drawing.Size(96, 44)
		Me.picIA_WFD_Thin.TabIndex = 15
		Me.picIA_WFD_Thin.TabStop = False
		'
		'picDC_UC30
		'
		Me.picDC_UC30.Image = CType(resources.GetObject("picDC_UC30.Image"), System.Drawing.Image)
		Me.picDC_UC30.Location = New System.Drawing.Point(412, 300)
		Me.picDC_UC30.Name = "picDC_UC30"
		Me.picDC_UC30.Size = New System.Drawing.Size(92, 48)
		Me.picDC_UC30.TabIndex = 16
		Me.picDC_UC30.TabStop = False
		'
		'frmImages
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(676, 550)
		Me.Controls.Add(Me.picDC_UC30)
		Me.Controls.Add(Me.picIA_WFD_Thin)
		Me.Controls.Add(Me.picIA_WFD_Big)
		Me.Controls.Add(Me.picWA_ESD_Logo)
		Me.Controls.Add(Me.picMO_State_Seal)
		Me.Controls.Add(Me.pic_TN_Seal)
		Me.Controls.Add(Me.BarcodeProfessional1)
		Me.Controls.Add(Me.pic_MA_DOR)
		Me.Controls.Add(Me.picWA_State_Seal)
		Me.Controls.Add(Me.picVA_Workforce)
		Me.Controls.Add(Me.picVA_VEC_Logo)
		Me.Controls.Add(Me.picCA_EDD_Logo)
		Me.Controls.Add(Me.picCA_State_Seal)
		Me.Controls.Add(Me.picBigX)
		Me.Name = "frmImages"
		Me.Text = "N05_Images"
		Me.ResumeLayout(False)

	End Sub

#End Region

End Class
