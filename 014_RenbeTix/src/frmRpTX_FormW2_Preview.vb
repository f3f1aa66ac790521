' Previews one W-2 record at a time from the shared report controller's item list. Company details
' are set once on load, and employee figures are refilled by Fill whenever the current index
' changes. The Paint handler draws a white panel, borders and three box outlines, then calls the
' shared Copy A drawing routine and a hashed rectangle. Previous and Next change
' go_RpController.ItemIndex, then call Fill and SetButtons in that order so the buttons match the
' new index. Printing pushes this form onto go_FormStack and closing pops that stack.
Option Strict On
Option Explicit On 

Imports RenbeTix.Forms
Imports RenbeTix.modMain

Public Class frmRpTX_FormW2_Preview
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.MdiParent = fMain

    End Sub

#End Region

#Region " Declarations "

    ''' <summary>
    ''' Holds the record Fill loaded for the current item; btnSetup_Click reads its id and flags, so
    ''' Fill must have run (it does on Load) before Setup is used.
    ''' </summary>
    Private mu_W2 As clsRpTX_FormW2.W2Type

#End Region

#Region " Form Code "

    Private Sub frmRpTX_FormW2_Review_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        ' Height of one text row, about 16.67 pixels; the white panel is 26 rows plus 12, about
        ' 445.3 pixels tall.
        Const TextFontHeight As Single = 100 / 6

        Dim dblTop As Single = 5
        Dim dblLeft As Single = 5

        Dim foreColorPen As System.Drawing.Pen
        Dim backColorPen As System.Drawing.Pen
        Dim fillBrush As System.Drawing.Brush

        foreColorPen = New System.Drawing.Pen(System.Drawing.Color.Black)
        backColorPen = New System.Drawing.Pen(System.Drawing.Color.Gray)
        fillBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

        With e.Graphics
            Using whiteBrush As New System.Drawing.SolidBrush(System.Drawing.Color.White)
                .FillRectangle(whiteBrush, dblLeft, dblTop, 750, TextFontHeight * 26 + 12)
            End Using
            ' The top border and the first two rows of the right edge are black, while the bottom
            ' rows are outlined in gray.
            .DrawLine(foreColorPen, dblLeft, dblTop, dblLeft + 750, dblTop)
            .DrawLine(foreColorPen, dblLeft + 750, dblTop, dblLeft + 750, dblTop + TextFontHeight * 2)
            ' Row 25 starts at 5 + 25 × 16.67 ≈ 421.7, and the bottom edge is at 5 + 26 × 16.67 +
            ' 12 ≈ 450.3.
            .DrawLine(backColorPen, dblLeft, dblTop + TextFontHeight * 25, dblLeft, dblTop + TextFontHeight * 26 + 12)
            .DrawLine(backColorPen, dblLeft, dblTop + TextFontHeight * 26 + 12, dblLeft + 750, dblTop + TextFontHeight * 26 + 12)
            .DrawLine(backColorPen, dblLeft + 750, dblTop + TextFontHeight * 25, dblLeft + 750, dblTop + TextFontHeight * 26 + 12)

            ' Three 13 by 13 box outlines 50 pixels apart, at row 15 plus 2, about y = 257.
            .DrawRectangle(foreColorPen, CSng(dblLeft + 432), dblTop + TextFontHeight * 15 + 2, 13, 13)
            .DrawRectangle(foreColorPen, CSng(dblLeft + 482), dblTop + TextFontHeight * 15 + 2, 13, 13)
            .DrawRectangle(foreColorPen, CSng(dblLeft + 532), dblTop + TextFontHeight * 15 + 2, 13, 13)

        End With

        ' The pens are released before the shared drawing call, which draws on the same Graphics
        ' object with its own resources.
        foreColorPen.Dispose()
        backColorPen.Dispose()
        fillBrush.Dispose()

        ' Draws the Copy A layout at the same origin, (5, 5), as the panel above, passing "2006"
        ' as the year text.
        clsFormW2.DrawFormW2_CopyA_Core(e.Graphics,
                                        New System.Drawing.Point(CInt(dblLeft), CInt(dblTop)),
                                        "2006")

        ' CInt rounds the corners: x runs from 585 to 755 and y from 338.3, rounded to 338, down
        ' to 355, which is one text row high.
        RenbeTix.Forms.clsFormSupport.DrawHashedRectangle(e.Graphics, CInt(dblLeft + 580.0!), CInt(dblTop + (TextFontHeight * 20.0!)), CInt(dblLeft + 750.0!), CInt(dblTop + (TextFontHeight * 21.0!)))

    End Sub

    Private Sub frmRpTX_FormW2_Review_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Pops the shared form stack whenever this form closes; btnPrint_Click pushes this form
        ' onto the same stack.
        go_FormStack.Pop()

    End Sub

    Private Sub frmRpTX_FormW2_Review_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        ' Fixed window size for the drawn layout, which is 750 pixels wide starting at x = 5.
        Me.Width = 769
        Me.Height = 504
        lbl_CoFEIN.Text = go_Company.GetSetting("Federal", "EIN", "")
        ' The setting defaults to "0", which CBool turns into False, so the plain company name is
        ' used unless the legal-name option is set.
        If CBool(go_Company.GetSetting("Identification", "Use Legal Name", "0")) Then
            lbl_CoName.Text = go_Company.GetSetting("Identification", "Legal Name", "")
        Else
            lbl_CoName.Text = go_Company.Name
        End If

        ' Shows at most four address lines, and any further lines are ignored. An empty Lines
        ' array has an upper bound of -1, so the loop does not run.
        For i = 0 To go_Company.Address.Lines.GetUpperBound(0)
            Select Case i
                Case 0
                    lbl_CoAddress0.Text = go_Company.Address.Lines(0)
                Case 1
                    lbl_CoAddress1.Text = go_Company.Address.Lines(1)
                Case 2
                    lbl_CoAddress2.Text = go_Company.Address.Lines(2)
                Case 3
                    lbl_CoAddress3.Text = go_Company.Address.Lines(3)
            End Select
        Next i

        ' Fill must come before SetButtons so that the record for the current index is loaded
        ' first.
        Fill()
        SetButtons()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click

        ' Hands the current record's employee id and its four IsHard flags to the setup dialog.
        Dim VrfySetup As New frmRpTx_FormW2_Setup(mu_W2.IdEm, mu_W2.IsHard0, mu_W2.IsHard1, mu_W2.IsHard2, mu_W2.IsHard3)

        ' Only an OK result reloads the record. The index does not change, so the buttons are left
        ' as they are.
        If VrfySetup.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Fill()
        End If
        VrfySetup.Dispose()

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        ' Opens the print form without a modal wait, passing 1 to its constructor.
        Dim frmReportPreview As New frmRpTX_FormW2_Print(1)

        frmReportPreview.Show()

        ' These run after Show returns: PrintAll is cleared and this form is pushed, to be popped
        ' by the Closing handler.
        go_RpController.PrintAll = False
        go_FormStack.Push(Me)

    End Sub

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click

        ' No bounds check is made here; SetButtons disables Previous at index 0, which keeps the
        ' index in range.
        go_RpController.ItemIndex -= 1
        Fill()
        SetButtons()

    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click

        go_RpController.ItemIndex += 1
        Fill()
        SetButtons()

    End Sub

    Private Sub Fill()
        Dim i As Integer
        Dim W2List As clsRpTX_FormW2.W2ListType

        ' The current controller item must be a W2ListType. An index outside Items would throw
        ' here.
        W2List = CType(go_RpController.Items(go_RpController.ItemIndex), clsRpTX_FormW2.W2ListType)

        mu_W2 = clsRpTX_FormW2.GetData(W2List)

        lbl_ControlNumber.Text = mu_W2.ControlNumber
        lbl_EmSSAN.Text = mu_W2.SSAN
        ' Shows only the middle initial; for example, "John" with middle name "Quinn" becomes
        ' "John Q.".
        If mu_W2.MiddleName.Length > 0 Then
            lbl_EmFirstName.Text = mu_W2.FirstName & " " & mu_W2.MiddleName.Substring(0, 1) & "."
        Else
            lbl_EmFirstName.Text = mu_W2.FirstName
        End If
        lbl_EmLastName.Text = mu_W2.LastName
        ' And evaluates both sides, so Suffix must not be Nothing even when SuffixOnCard is False.
        If mu_W2.Suffix.Length > 0 And mu_W2.SuffixOnCard Then
            lbl_EmSuffix.Text = mu_W2.Suffix
        Else
            lbl_EmSuffix.Text = ""
        End If

        ' The labels are cleared first so a previous record's extra lines do not remain when the
        ' new address has fewer lines.
        lbl_EmAddress0.Text = ""
        lbl_EmAddress1.Text = ""
        lbl_EmAddress2.Text = ""
        lbl_EmAddress3.Text = ""

        For i = 0 To mu_W2.Address.Lines.GetUpperBound(0)
            Select Case i
                Case 0
                    lbl_EmAddress0.Text = mu_W2.Address.Lines(0)
                Case 1
                    lbl_EmAddress1.Text = mu_W2.Address.Lines(1)
                Case 2
                    lbl_EmAddress2.Text = mu_W2.Address.Lines(2)
                Case 3
                    lbl_EmAddress3.Text = mu_W2.Address.Lines(3)
            End Select
        Next i

        ' Federal amounts are blank when they are zero or the record is not primary; otherwise
        ' they use two decimals, for example 1234.5 becomes "1234.50".
        If (mu_W2.FedWages = 0) Or (Not mu_W2.IsPrimary) Then
            lbl_FedWages.Text = ""
        Else
            lbl_FedWages.Text = Format(mu_W2.FedWages, "0.00")
        End If
        If (mu_W2.FedTax = 0) Or (Not mu_W2.IsPrimary) Then
            lbl_FedTax.Text = ""
        Else
            lbl_FedTax.Text = Format(mu_W2.FedTax, "0.00")
        End If

        If (mu_W2.SSWages = 0) Or (Not mu_W2.IsPrimary) Then
            lbl_SSWages.Text = ""
        Else
            lbl_SSWages.Text = Format(mu_W2.SSWages, "0.00")
        End If
        If (mu_W2.SSTax = 0) Or (Not mu_W2.IsPrimary) Then
            lbl_SSTax.Text = ""
        Else
            lbl_SSTax.Text = Format(mu_W2.SSTax, "0.00")
        End If

        If (mu_W2.MedWages = 0) Or (Not mu_W2.IsPrimary) Then
            lbl_MedWages.Text = ""
        Else
            lbl_MedWages.Text = Format(mu_W2.MedWages, "0.00")
        End If
        If (mu_W2.MedTax = 0) Or (Not mu_W2.IsPrimary) Then
            lbl_MedTax.Text = ""
        Else
            lbl_MedTax.Text = Format(mu_W2.MedTax, "0.00")
        End If

        If (mu_W2.SSTips = 0) Or (Not mu_W2.IsPrimary) Then
            lbl_SSTips.Text = ""
        Else
            lbl_SSTips.Text = Format(mu_W2.SSTips, "0.00")
        End If
        If (mu_W2.AllocatedTips = 0) Or (Not mu_W2.IsPrimary) Then
            lbl_AllocatedTips.Text = ""
        Else
            lbl_AllocatedTips.Text = Format(mu_W2.AllocatedTips, "0.00")
        End If

        If (mu_W2.EIC = 0) Or (Not mu_W2.IsPrimary) Then
            lbl_EIC.Text = ""
        Else
            lbl_EIC.Text = Format(mu_W2.EIC, "0.00")
        End If
        If (mu_W2.DependentCare = 0) Or (Not mu_W2.IsPrimary) Then
            lbl_DependentCare.Text = ""
        Else
            lbl_DependentCare.Text = Format(mu_W2.DependentCare, "0.00")
        End If

        If (mu_W2.NonQualPlans = 0) Or (Not mu_W2.IsPrimary) Then
            lbl_NonQualPlans.Text = ""
        Else
            lbl_NonQualPlans.Text = Format(mu_W2.NonQualPlans, "0.00")
        End If

        ' Box 12 entries ignore IsPrimary; the code and amount appear only when the amount is
        ' nonzero.
        If mu_W2.Box12a = 0 Then
            lbl_12aCode.Text = ""
            lbl_12a.Text = ""
        Else
            lbl_12aCode.Text = mu_W2.Box12aCode
            lbl_12a.Text = Format(mu_W2.Box12a, "0.00")
        End If

        If mu_W2.Box12b = 0 Then
            lbl_12bCode.Text = ""
            lbl_12b.Text = ""
        Else
            lbl_12bCode.Text = mu_W2.Box12bCode
            lbl_12b.Text = Format(mu_W2.Box12b, "0.00")
        End If

        If mu_W2.Box12c = 0 Then
            lbl_12cCode.Text = ""
            lbl_12c.Text = ""
        Else
            lbl_12cCode.Text = mu_W2.Box12cCode
            lbl_12c.Text = Format(mu_W2.Box12c, "0.00")
        End If

        If mu_W2.Box12d = 0 Then
            lbl_12dCode.Text = ""
            lbl_12d.Text = ""
        Else
            lbl_12dCode.Text = mu_W2.Box12dCode
            lbl_12d.Text = Format(mu_W2.Box12d, "0.00")
        End If

        ' The three check marks appear only on a primary record whose flag is set.
        If (mu_W2.Statutory) And (mu_W2.IsPrimary) Then
            lbl_Statutory.Text = "X"
        Else
            lbl_Statutory.Text = ""
        End If

        If (mu_W2.Retirement) And (mu_W2.IsPrimary) Then
            lbl_Retirement.Text = "X"
        Else
            lbl_Retirement.Text = ""
        End If

        If (mu_W2.SickPay) And (mu_W2.IsPrimary) Then
            lbl_SickPay.Text = "X"
        Else
            lbl_SickPay.Text = ""
        End If

        ' The Other lines are copied as they are, with no primary or zero test.
        lbl_Other0.Text = mu_W2.Other0
        lbl_Other1.Text = mu_W2.Other1
        lbl_Other2.Text = mu_W2.Other2
        lbl_Other3.Text = mu_W2.Other3

        ' State and local amounts are not tied to IsPrimary; only zero amounts are blanked.
        lbl_State0.Text = mu_W2.State0
        lbl_State0Id.Text = mu_W2.State0Id
        If mu_W2.State0Wages = 0 Then
            lbl_State0Wages.Text = ""
        Else
            lbl_State0Wages.Text = Format(mu_W2.State0Wages, "0.00")
        End If
        If mu_W2.State0Tax = 0 Then
            lbl_State0Tax.Text = ""
        Else
            lbl_State0Tax.Text = Format(mu_W2.State0Tax, "0.00")
        End If

        lbl_State1.Text = mu_W2.State1
        lbl_State1Id.Text = mu_W2.State1Id
        If mu_W2.State1Wages = 0 Then
            lbl_State1Wages.Text = ""
        Else
            lbl_State1Wages.Text = Format(mu_W2.State1Wages, "0.00")
        End If
        If mu_W2.State1Tax = 0 Then
            lbl_State1Tax.Text = ""
        Else
            lbl_State1Tax.Text = Format(mu_W2.State1Tax, "0.00")
        End If

        lbl_Locality0.Text = mu_W2.Locality0
        If mu_W2.Local0Wages = 0 Then
            lbl_Local0Wages.Text = ""
        Else
            lbl_Local0Wages.Text = Format(mu_W2.Local0Wages, "0.00")
        End If
        If mu_W2.Local0Tax = 0 Then
            lbl_Local0Tax.Text = ""
        Else
            lbl_Local0Tax.Text = Format(mu_W2.Local0Tax, "0.00")
        End If

        lbl_Locality1.Text = mu_W2.Locality1
        If mu_W2.Local1Wages = 0 Then
            lbl_Local1Wages.Text = ""
        Else
            lbl_Local1Wages.Text = Format(mu_W2.Local1Wages, "0.00")
        End If
        If mu_W2.Local1Tax = 0 Then
            lbl_Local1Tax.Text = ""
        Else
            lbl_Local1Tax.Text = Format(mu_W2.Local1Tax, "0.00")
        End If

    End Sub

    Private Sub SetButtons()

        ' With zero or one item there is nowhere to move, so both buttons are disabled.
        If go_RpController.Items.Count < 2 Then
            btnPrevious.Enabled = False
            btnNext.Enabled = False
        Else
            ' For example, with 3 items at index 2, Previous is enabled and Next is disabled.
            If go_RpController.ItemIndex <= 0 Then
                btnPrevious.Enabled = False
            Else
                btnPrevious.Enabled = True
            End If
            If go_RpController.ItemIndex >= (go_RpController.Items.Count - 1) Then
                btnNext.Enabled = False
            Else
                btnNext.Enabled = True
            End If
        End If

    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnhelp.Click

        ShowHelp()

    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marks the event handled so the default help processing does not also run.
        hlpevent.Handled = True

        ShowHelp()

    End Sub

    Private Sub ShowHelp()

        ' Both the help button and the help request event open this one topic in the main window.
        RenbeTix.Support.cGenB.ShowHelpTopic(fMain, "RpTX_FormW2")

    End Sub

#End Region

End Class
