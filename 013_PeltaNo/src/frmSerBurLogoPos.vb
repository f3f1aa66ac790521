Option Strict On
Option Explicit On

''' <summary>
''' Places the service bureau's logo on the invoice: either at the default place or at a left and top
''' position in hundredths of an inch, shown on a small page. The caller reads UsePosDef, PosX and PosY
''' after the dialog closes; PosOnceSaved turns True once a position is accepted, and FormDirty tells
''' whether anything changed.
''' </summary>
Public Class frmSerBurLogoPos
    Inherits System.Windows.Forms.Form

    Private mb_UsePosDef As Boolean
    Private mi_PosX As Integer
    Private mi_PosY As Integer
    Private mb_PosOnceSaved As Boolean
    Private mb_FormDirty As Boolean = False
    Private mi_ImageWidth As Integer
    Private mi_ImageHeight As Integer

    Friend WithEvents chkUsePosDef As System.Windows.Forms.CheckBox
    Friend WithEvents lblPosX As System.Windows.Forms.Label
    Friend WithEvents nudPosX As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPosY As System.Windows.Forms.Label
    Friend WithEvents nudPosY As System.Windows.Forms.NumericUpDown
    Friend WithEvents pnlPage As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    ''' <summary>
    ''' The page is drawn at a tenth of its size: 850 by 1100 hundredths of an inch.
    ''' </summary>
    Private Const PAGE_WIDTH As Integer = 850
    Private Const PAGE_HEIGHT As Integer = 1100

    Public Sub New(ByVal ao_DefOptSerBur As clsDefOptSerBur, ByVal ai_ImageWidth As Integer, ByVal ai_ImageHeight As Integer, _
            ByVal ab_PosOnceSaved As Boolean)
        MyBase.New()
        InitializeComponent()
        mb_UsePosDef = ao_DefOptSerBur.UseLogoDefPos
        mi_PosX = ao_DefOptSerBur.LogoPosX
        mi_PosY = ao_DefOptSerBur.LogoPosY
        mi_ImageWidth = ai_ImageWidth
        mi_ImageHeight = ai_ImageHeight
        mb_PosOnceSaved = ab_PosOnceSaved
        chkUsePosDef.Checked = mb_UsePosDef
        nudPosX.Value = Math.Min(Math.Max(mi_PosX, 0), PAGE_WIDTH)
        nudPosY.Value = Math.Min(Math.Max(mi_PosY, 0), PAGE_HEIGHT)
        nudPosX.Enabled = Not mb_UsePosDef
        nudPosY.Enabled = Not mb_UsePosDef
    End Sub

    Private Sub InitializeComponent()
        Me.chkUsePosDef = New System.Windows.Forms.CheckBox
        Me.lblPosX = New System.Windows.Forms.Label
        Me.nudPosX = New System.Windows.Forms.NumericUpDown
        Me.lblPosY = New System.Windows.Forms.Label
        Me.nudPosY = New System.Windows.Forms.NumericUpDown
        Me.pnlPage = New System.Windows.Forms.Panel
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.chkUsePosDef.Location = New System.Drawing.Point(12, 12)
        Me.chkUsePosDef.Size = New System.Drawing.Size(200, 20)
        Me.chkUsePosDef.Text = "Use the default position"
        Me.lblPosX.Location = New System.Drawing.Point(12, 42)
        Me.lblPosX.Size = New System.Drawing.Size(90, 20)
        Me.lblPosX.Text = "Left (1/100 in):"
        Me.nudPosX.Location = New System.Drawing.Point(105, 40)
        Me.nudPosX.Maximum = PAGE_WIDTH
        Me.nudPosX.Size = New System.Drawing.Size(70, 20)
        Me.lblPosY.Location = New System.Drawing.Point(12, 70)
        Me.lblPosY.Size = New System.Drawing.Size(90, 20)
        Me.lblPosY.Text = "Top (1/100 in):"
        Me.nudPosY.Location = New System.Drawing.Point(105, 68)
        Me.nudPosY.Maximum = PAGE_HEIGHT
        Me.nudPosY.Size = New System.Drawing.Size(70, 20)
        Me.pnlPage.BackColor = System.Drawing.Color.White
        Me.pnlPage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPage.Location = New System.Drawing.Point(220, 12)
        Me.pnlPage.Size = New System.Drawing.Size(PAGE_WIDTH \ 10 + 2, PAGE_HEIGHT \ 10 + 2)
        Me.btnOK.Location = New System.Drawing.Point(12, 110)
        Me.btnOK.Size = New System.Drawing.Size(80, 25)
        Me.btnOK.Text = "&OK"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(100, 110)
        Me.btnCancel.Size = New System.Drawing.Size(80, 25)
        Me.btnCancel.Text = "&Cancel"
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(320, 136)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkUsePosDef, Me.lblPosX, Me.nudPosX, Me.lblPosY, Me.nudPosY, _
            Me.pnlPage, Me.btnOK, Me.btnCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Logo Position"
        Me.ResumeLayout(False)
    End Sub

    Public ReadOnly Property UsePosDef() As Boolean
        Get
            Return mb_UsePosDef
        End Get
    End Property

    Public ReadOnly Property PosX() As Integer
        Get
            Return mi_PosX
        End Get
    End Property

    Public ReadOnly Property PosY() As Integer
        Get
            Return mi_PosY
        End Get
    End Property

    Public ReadOnly Property PosOnceSaved() As Boolean
        Get
            Return mb_PosOnceSaved
        End Get
    End Property

    Public ReadOnly Property FormDirty() As Boolean
        Get
            Return mb_FormDirty
        End Get
    End Property

    Private Sub chkUsePosDef_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUsePosDef.CheckedChanged
        nudPosX.Enabled = Not chkUsePosDef.Checked
        nudPosY.Enabled = Not chkUsePosDef.Checked
        pnlPage.Invalidate()
    End Sub

    Private Sub nudPos_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudPosX.ValueChanged, nudPosY.ValueChanged
        pnlPage.Invalidate()
    End Sub

    ''' <summary>
    ''' The logo's outline at its place on the page, at a tenth of its size (image pixels taken as
    ''' hundredths of an inch).
    ''' </summary>
    Private Sub pnlPage_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlPage.Paint
        Dim li_X As Integer = 25
        Dim li_Y As Integer = 25
        If Not chkUsePosDef.Checked Then
            li_X = CInt(nudPosX.Value)
            li_Y = CInt(nudPosY.Value)
        End If
        e.Graphics.DrawRectangle(System.Drawing.Pens.Black, li_X \ 10, li_Y \ 10, Math.Max(mi_ImageWidth \ 10, 2), Math.Max(mi_ImageHeight \ 10, 2))
    End Sub

    ''' <summary>
    ''' Takes the choice; the form counts as changed when the default choice or the position moved.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If chkUsePosDef.Checked <> mb_UsePosDef Or CInt(nudPosX.Value) <> mi_PosX Or CInt(nudPosY.Value) <> mi_PosY Then mb_FormDirty = True
        mb_UsePosDef = chkUsePosDef.Checked
        mi_PosX = CInt(nudPosX.Value)
        mi_PosY = CInt(nudPosY.Value)
        mb_PosOnceSaved = True
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
