Option Strict Off
Option Explicit On

Imports RenbeTix.Support

''' <summary>
''' The service bureau's own information in the default invoice options (aInvOpt of the common database):
''' its name and address, the sender address of e-mailed invoices, and its logo (frmSerBurLogo). OK writes
''' them. ai_RtnForm tells which options form opened it.
''' </summary>
Public Class frmSevBurSetup
    Inherits System.Windows.Forms.Form

    Private mo_DefOptSerBur As New clsDefOptSerBur(go_Program.Connection)
    Private mi_RtnForm As cEnumB.InvFrmRtn
    Private mb_LogoOnceSaved As Boolean = False
    Private mb_PosOnceSaved As Boolean = False

    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtStreet1 As System.Windows.Forms.TextBox
    Friend WithEvents txtStreet2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents txtPostal As System.Windows.Forms.TextBox
    Friend WithEvents txtFromEMail As System.Windows.Forms.TextBox
    Friend WithEvents btnLogo As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    Public Sub New(ByVal ai_RtnForm As cEnumB.InvFrmRtn)
        MyBase.New()
        InitializeComponent()
        mi_RtnForm = ai_RtnForm
    End Sub

    Private Sub InitializeComponent()
        Dim li_Y As Integer = 12
        Me.txtName = New System.Windows.Forms.TextBox
        Me.txtStreet1 = New System.Windows.Forms.TextBox
        Me.txtStreet2 = New System.Windows.Forms.TextBox
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.txtState = New System.Windows.Forms.TextBox
        Me.txtPostal = New System.Windows.Forms.TextBox
        Me.txtFromEMail = New System.Windows.Forms.TextBox
        Me.btnLogo = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        For Each lo_Pair As Object() In New Object()() { _
                New Object() {"Name:", Me.txtName}, New Object() {"Street 1:", Me.txtStreet1}, _
                New Object() {"Street 2:", Me.txtStreet2}, New Object() {"City:", Me.txtCity}, _
                New Object() {"State:", Me.txtState}, New Object() {"Postal Code:", Me.txtPostal}, _
                New Object() {"Sender E-Mail:", Me.txtFromEMail}}
            Dim lo_Label As New System.Windows.Forms.Label
            lo_Label.Text = CStr(lo_Pair(0))
            lo_Label.Location = New System.Drawing.Point(12, li_Y + 3)
            lo_Label.Size = New System.Drawing.Size(90, 20)
            CType(lo_Pair(1), System.Windows.Forms.TextBox).Location = New System.Drawing.Point(105, li_Y)
            CType(lo_Pair(1), System.Windows.Forms.TextBox).Size = New System.Drawing.Size(250, 20)
            Me.Controls.Add(lo_Label)
            Me.Controls.Add(CType(lo_Pair(1), System.Windows.Forms.Control))
            li_Y += 28
        Next
        Me.btnLogo.Location = New System.Drawing.Point(105, li_Y)
        Me.btnLogo.Size = New System.Drawing.Size(80, 25)
        Me.btnLogo.Text = "&Logo..."
        Me.btnOK.Location = New System.Drawing.Point(195, li_Y)
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.Text = "&OK"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(280, li_Y)
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.Text = "&Cancel"
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnLogo, Me.btnOK, Me.btnCancel})
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(370, li_Y + 40)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Service Bureau Information"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmSevBurSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtName.Text = mo_DefOptSerBur.SerBurName
        txtStreet1.Text = mo_DefOptSerBur.Street1
        txtStreet2.Text = mo_DefOptSerBur.Street2
        txtCity.Text = mo_DefOptSerBur.City
        txtState.Text = mo_DefOptSerBur.State
        txtPostal.Text = mo_DefOptSerBur.Postal
        txtFromEMail.Text = mo_DefOptSerBur.FromEMail
    End Sub

    ''' <summary>
    ''' The logo form works on the same options; what it accepts is written with OK here.
    ''' </summary>
    Private Sub btnLogo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLogo.Click
        Dim lo_Logo As New frmSerBurLogo(mo_DefOptSerBur, mb_LogoOnceSaved, mb_PosOnceSaved)
        lo_Logo.ShowDialog()
        If lo_Logo.LogoOnceSaved Then
            mo_DefOptSerBur.LogoPath = lo_Logo.LogoPath
            mo_DefOptSerBur.UseLogo = lo_Logo.UseLogo
            mo_DefOptSerBur.StoreLogo = lo_Logo.StoreLogo
            mo_DefOptSerBur.LogoEmbed = lo_Logo.LogoEmbed
            mo_DefOptSerBur.LogoPosX = lo_Logo.PosX
            mo_DefOptSerBur.LogoPosY = lo_Logo.PosY
            mo_DefOptSerBur.UseLogoDefPos = lo_Logo.UsePosDef
        End If
        mb_LogoOnceSaved = lo_Logo.LogoOnceSaved
        mb_PosOnceSaved = lo_Logo.PosOnceSaved
        lo_Logo.Dispose()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        mo_DefOptSerBur.SerBurName = txtName.Text.Trim
        mo_DefOptSerBur.Street1 = txtStreet1.Text.Trim
        mo_DefOptSerBur.Street2 = txtStreet2.Text.Trim
        mo_DefOptSerBur.City = txtCity.Text.Trim
        mo_DefOptSerBur.State = txtState.Text.Trim
        mo_DefOptSerBur.Postal = txtPostal.Text.Trim
        mo_DefOptSerBur.FromEMail = txtFromEMail.Text.Trim
        mo_DefOptSerBur.Save(go_Program.Connection)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
