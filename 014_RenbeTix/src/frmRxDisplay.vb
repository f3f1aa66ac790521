' Shows a print preview sized to fill the primary window's client area, with its zoom scaled to
' that width. The toolbar buttons and F1 only raise events, leaving file, setup, print and help
' work to whoever subscribes. Closing the form removes one entry from the shared FormStack.
Partial Public Class frmRxDisplay
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' These events carry no arguments, so a subscriber must already know which preview the request
    ''' refers to.
    ''' </summary>
    Public Event ClickFile()
    Public Event ClickSetup()
    Public Event ClickPrint()
    Public Event ClichHelp()

    Private Sub frmRxDisplay_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Every close pops one entry, including closes started by the Close button, so a matching
        ' entry is expected to be on the stack.
        gu_Core.FormStack.Pop()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        RaiseEvent ClickPrint()
    End Sub

    Private Sub btnFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFile.Click
        RaiseEvent ClickFile()

    End Sub

    Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click
        RaiseEvent ClickSetup()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        RaiseEvent ClichHelp()
    End Sub

    Private Sub frmRxDisplay_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Location = New Point(1, 1)
        Dim ps As System.Drawing.Size
        ps = gu_Core.fPrimary.ClientSize
        ps.Width -= 8
        ps.Height -= 60
        Me.Size = ps
        Dim dZoom As Double
        ' The zoom follows the width left after the 8-pixel trim and is kept between 0.8 and 1.
        ' For example, a client width of 1208 gives 1200 / 860 ≈ 1.40, which is capped to 1, while
        ' 696 gives 688 / 860 = 0.8.
        dZoom = ps.Width / 860
        If dZoom > 1 Then dZoom = 1
        If dZoom < 0.8 Then dZoom = 0.8
        ppv.Zoom = dZoom
        ppv.UseAntiAlias = True

    End Sub

    Private Sub frmRxDisplay_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the request handled keeps it from passing to parent controls, so F1 raises the
        ' same help event as the Help button.
        hlpevent.Handled = True
        RaiseEvent ClichHelp()

    End Sub
End Class
