' Previews a report owned by a clsRpController inside the main MDI window and passes each toolbar
' button on to that controller. The form shares the global go_FormStack with the controller's
' actions. The file, MM and EF buttons push this form before they call the controller, and closing
' pops the stack while mb_PopActive is True. Load fits the form to the main window's client area
' and sets the preview zoom from that width.
#Region "　Imports　"
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports dznet.GeneralForm
Imports RenbeTix.Support
#End Region

Public Class frmReport

#Region "　宣言　"
    Private mo_RpController As clsRpController
    ''' <summary>
    ''' Decides whether Closing pops go_FormStack. It starts True, and only btnSetup_Click replaces
    ''' it, with the value Setup returns.
    ''' </summary>
    Private mb_PopActive As Boolean = True
#End Region

#Region "　コンストラクタ　"
    Friend Sub New(ByVal ao_RpController As clsRpController)
        MyBase.New()
        InitializeComponent()
        Me.MdiParent = fMain
        mo_RpController = ao_RpController
    End Sub
#End Region

#Region "　閉じるボタン　"
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region

#Region "　印刷ボタン　"
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Select Case mo_RpController.Identifier
            ' For these report kinds the whole report is printed. PrintAll is set here but is
            ' never reset to False in this form.
            Case cEnumR.RpIdentifier.VoucherFolio, _
                    cEnumR.RpIdentifier.Voucher, _
                    cEnumR.RpIdentifier.VoucherSummary, _
                    cEnumR.RpIdentifier.GuestDirectory, _
                    cEnumR.RpIdentifier.CityLedgerDirectory, _
                    cEnumR.RpIdentifier.VoucherAudit
                mo_RpController.PrintAll = True
        End Select

        ' These flags are set before PrintOnPaper so that it prints for real with the dialog
        ' shown, rather than only measuring pages.
        mo_RpController.MeasurePages = False
        mo_RpController.ShowDialog = True
        mo_RpController.PrintOnPaper()

        Select Case mo_RpController.Identifier
            ' After a VoucherFolio prints, the controller's SameItem is called.
            Case cEnumR.RpIdentifier.VoucherFolio
                mo_RpController.SameItem()
        End Select

    End Sub

#End Region

#Region "　閉じる時ウィンドウスタックから削除　"

    Private Sub frmReport_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If mb_PopActive Then go_FormStack.Pop()
    End Sub
#End Region

#Region "　ファイルボタン　"
    Private Sub btnFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFile.Click
        go_FormStack.Push(Me)
        mo_RpController.SendToFile()
    End Sub
#End Region

#Region "　次のItemボタン　"
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        mo_RpController.NextItem()
    End Sub
#End Region

#Region "　前のItemボタン　"
    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        mo_RpController.PreviousItem()
    End Sub
#End Region

#Region "　Emailボタン　"
    Private Sub btnEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmail.Click
        mo_RpController.SendEmail(True)
    End Sub
#End Region

#Region "　Setupボタン　"
    Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click
        ' The flag is cleared before the call, so if Setup throws, the flag stays False and
        ' closing will not pop the stack.
        mb_PopActive = False
        mb_PopActive = mo_RpController.Setup()
    End Sub
#End Region

#Region "　MM ボタン　"
    Private Sub btnMM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMM.Click
        go_FormStack.Push(Me)
        mo_RpController.MagMedia()
    End Sub
#End Region

#Region "　EF ボタン　"
    Private Sub btnEFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEFile.Click
        go_FormStack.Push(Me)
        mo_RpController.EFile()
    End Sub
#End Region

#Region "　Formイベント：ロード　"
    Private Sub frmReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lo_Size As Size
        Dim ld_Zoom As Double

        Me.Location = New Point(1, 1)
        lo_Size = fMain.ClientSize
        ' The size is shrunk so the child form fits inside the main window's client area.
        lo_Size.Width -= 8
        lo_Size.Height -= 60
        Me.Size = lo_Size

        'ズーム計算
        ld_Zoom = lo_Size.Width / 860
        If ld_Zoom > 1 Then ld_Zoom = 1
        If ld_Zoom < 0.8 Then ld_Zoom = 0.8
        ppv.Zoom = ld_Zoom

        ppv.UseAntiAlias = go_User.Setting_UseAntiAlias

    End Sub
#End Region

#Region "　ヘルプボタン　"
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call ShowHelp()
    End Sub
#End Region

#Region " ヘルプ表示（F1キー）"
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' The event is marked handled so that F1 shows only this report's help.
        hlpevent.Handled = True
        Call ShowHelp()
    End Sub

    Private Sub ShowHelp()
        mo_RpController.ShowHelp()
    End Sub
#End Region

End Class
