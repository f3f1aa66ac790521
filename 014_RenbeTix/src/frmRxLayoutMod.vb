' Lets the user view and edit a print layout object handed in by the caller, changing that object
' in place. On load, the title style list is filled with styles 1 to 9, and Fill copies the
' layout's printer paper, orientation, margins, copies, options and fonts into the controls. The
' page setup and font buttons write their results straight onto the layout, and page setup then
' runs Fill again. OK copies the remaining control values across and calls Save, while Cancel only
' closes, so earlier page setup and font edits stay on the object but are not saved. Preview
' builds a partial copy of the layout from the current controls and pushes this form onto
' gu_Core.FormStack, which the Closing handler pops.
Imports RenbeTix.Support
Imports dzXmlGen
Imports System.Drawing.Printing.PaperSource
Imports System.Drawing.Printing.PaperKind
Imports N06_Forms
Imports System.ComponentModel

Public Class frmRxLayoutMod
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps a reference to the caller's layout rather than a copy, so every change made here is
    ''' visible to the caller even when Save is never reached.
    ''' </summary>
    Public Sub New(ByVal ao_Layout As cRxLayout)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mo_Layout = ao_Layout

    End Sub

    Private mo_Layout As cRxLayout
    Private WithEvents erp As New ErrorProvider

    ''' <summary>
    ''' The combo is filled before Fill runs, because Fill selects a title style by searching these
    ''' items.
    ''' </summary>
    Private Sub frmRpLayoutMod_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        cboTitleStyle.DisplayMember = "Display"
        cboTitleStyle.Items.Clear()
        ' Each item pairs the display text for a style with its number, and later code reads that
        ' number back through Id.
        cboTitleStyle.Items.Add(New cListItem(cGenB.RpTitleStyleAsString(CType(1, cEnumR.RpTitleStyle)), 1))
        cboTitleStyle.Items.Add(New cListItem(cGenB.RpTitleStyleAsString(CType(2, cEnumR.RpTitleStyle)), 2))
        cboTitleStyle.Items.Add(New cListItem(cGenB.RpTitleStyleAsString(CType(3, cEnumR.RpTitleStyle)), 3))
        cboTitleStyle.Items.Add(New cListItem(cGenB.RpTitleStyleAsString(CType(4, cEnumR.RpTitleStyle)), 4))
        cboTitleStyle.Items.Add(New cListItem(cGenB.RpTitleStyleAsString(CType(5, cEnumR.RpTitleStyle)), 5))
        cboTitleStyle.Items.Add(New cListItem(cGenB.RpTitleStyleAsString(CType(6, cEnumR.RpTitleStyle)), 6))
        cboTitleStyle.Items.Add(New cListItem(cGenB.RpTitleStyleAsString(CType(7, cEnumR.RpTitleStyle)), 7))
        cboTitleStyle.Items.Add(New cListItem(cGenB.RpTitleStyleAsString(CType(8, cEnumR.RpTitleStyle)), 8))
        cboTitleStyle.Items.Add(New cListItem(cGenB.RpTitleStyleAsString(CType(9, cEnumR.RpTitleStyle)), 9))
        Fill()

    End Sub
    ''' <summary>
    ''' Copies the layout into the controls. The paper size and source boxes keep their previous
    ''' text if the chosen printer has no matching entry.
    ''' </summary>
    Private Sub Fill()

        Dim lo_PageSettings As New Printing.PageSettings
        Dim lo_Paper As Printing.PaperSize
        Dim lo_PaperSrc As Printing.PaperSource
        Dim lo_PrinterSettings As New Printing.PrinterSettings
        Dim li_SrcNo As Integer
        Dim ls_SrcName As String

        '   Default to the current user selected printer and the layout's bin:
        If gu_Core.Pg.GetSetting("Program", "Printer Option", "User") = "User" Then
            lo_PrinterSettings.PrinterName = gu_Core.User.PrinterName
            li_SrcNo = mo_Layout.PaperSourceKind
            ls_SrcName = mo_Layout.PaperSourceName
            txtPrinter.Text = gu_Core.User.PrinterName
        Else
            lo_PrinterSettings.PrinterName = gu_Core.Pg.Persisted.PrinterName
            li_SrcNo = mo_Layout.PaperSourceKind
            ls_SrcName = mo_Layout.PaperSourceName
            txtPrinter.Text = gu_Core.Pg.Persisted.PrinterName
        End If

        lo_PageSettings.PrinterSettings = lo_PrinterSettings

        '   Paper Size
        For Each lo_Paper In lo_PageSettings.PrinterSettings.PaperSizes
            If lo_Paper.Kind = mo_Layout.PaperSizeKind Then
                txtPaperSize.Text = lo_Paper.PaperName
                Exit For
            End If
        Next

        '   Paper Source
        For Each lo_PaperSrc In lo_PrinterSettings.PaperSources
            ' A source is accepted only when both its kind and its name equal the stored ones.
            If lo_PaperSrc.Kind = li_SrcNo AndAlso lo_PaperSrc.SourceName = ls_SrcName Then
                txtPaperSource.Text = lo_PaperSrc.SourceName
                Exit For
            End If
        Next

        '   Orientation
        If mo_Layout.Landscape Then
            txtOrientation.Text = "Landscape"
        Else
            txtOrientation.Text = "Portrait"
        End If

        '   Margins
        txtLeft.Text = mo_Layout.LeftMargin / 100
        txtTop.Text = mo_Layout.TopMargin / 100
        txtRight.Text = mo_Layout.RightMargin / 100
        txtBottom.Text = mo_Layout.BottomMargin / 100

        nudCopies.Value = mo_Layout.Copies

        '   Options
        chkDateStamp.Checked = mo_Layout.IncludeDateStamp
        chkPageNumber.Checked = mo_Layout.IncludePageNumber

        '   Fonts
        txtTitleFont.Font = mo_Layout.TitleFont
        ' Fill passes True to FontDescription here, while the font buttons pass False for the same
        ' boxes.
        txtTitleFont.Text = cGenB.FontDescription(mo_Layout.TitleFont, True)
        txtHeadingFont.Font = mo_Layout.HeadingFont
        txtHeadingFont.Text = cGenB.FontDescription(mo_Layout.HeadingFont, True)
        txtBodyFont.Font = mo_Layout.BodyFont
        txtBodyFont.Text = cGenB.FontDescription(mo_Layout.BodyFont, True)

        '   Title Style
        For i As Integer = 0 To cboTitleStyle.Items.Count - 1
            If CType(cboTitleStyle.Items(i), cListItem).Id = mo_Layout.TitleStyle Then
                cboTitleStyle.SelectedIndex = i
                Exit For
            End If
        Next
        ' A stored style outside 1 to 9, such as 0, falls back to the first item, style 1. The
        ' combo therefore always has a selection when OK or Preview reads SelectedItem.
        If cboTitleStyle.SelectedIndex = -1 Then cboTitleStyle.SelectedIndex = 0


    End Sub
    ''' <summary>
    ''' Only title style, copies and the two options are taken from controls here. Paper, margins
    ''' and fonts were already placed on the layout by their own dialogs, and Save persists all of
    ''' them.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        mo_Layout.TitleStyle = CType(CType(cboTitleStyle.SelectedItem, cListItem).Id, cEnumR.RpTitleStyle)
        ' The updown's Decimal Value is narrowed implicitly to the layout's Copies type.
        mo_Layout.Copies = nudCopies.Value
        mo_Layout.IncludeDateStamp = chkDateStamp.Checked
        mo_Layout.IncludePageNumber = chkPageNumber.Checked
        mo_Layout.Save()
        Me.Close()

    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub btnPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPageSetup.Click

        Dim lo_PageSetup As PageSetupDialog
        Dim lo_PageSettings As Printing.PageSettings
        Dim lo_Paper As Printing.PaperSize
        Dim lo_PaperSrc As Printing.PaperSource
        ' This is built from the same printer choice as Fill, so the dialog offers that printer's
        ' sizes and sources.
        Dim lo_PrinterSettings As New Printing.PrinterSettings

        If gu_Core.Pg.GetSetting("Program", "Printer Option", "User") = "User" Then
            lo_PrinterSettings.PrinterName = gu_Core.User.PrinterName
        Else
            lo_PrinterSettings.PrinterName = gu_Core.Pg.Persisted.PrinterName
        End If

        '   Paper Size
        For Each lo_Paper In lo_PrinterSettings.PaperSizes
            If lo_Paper.Kind = mo_Layout.PaperSizeKind Then
                Exit For
            End If
        Next

        '   Paper Source
        For Each lo_PaperSrc In lo_PrinterSettings.PaperSources
            If lo_PaperSrc.Kind = mo_Layout.PaperSourceKind AndAlso lo_PaperSrc.SourceName = mo_Layout.PaperSourceName Then
                Exit For
            End If
        Next
        ' With no match, no size or source is preset and the printer's default is shown.
        If lo_Paper IsNot Nothing AndAlso lo_Paper.Kind <> mo_Layout.PaperSizeKind Then lo_Paper = Nothing
        If lo_PaperSrc IsNot Nothing AndAlso (lo_PaperSrc.Kind <> mo_Layout.PaperSourceKind OrElse lo_PaperSrc.SourceName <> mo_Layout.PaperSourceName) Then lo_PaperSrc = Nothing

        lo_PageSettings = New Printing.PageSettings
        lo_PageSettings.PrinterSettings = lo_PrinterSettings
        lo_PageSettings.PaperSize = lo_Paper
        lo_PageSettings.PaperSource = lo_PaperSrc
        lo_PageSettings.Landscape = mo_Layout.Landscape
        ' Margins takes its arguments in the order left, right, top, bottom, unlike the order in
        ' which they are read back below.
        lo_PageSettings.Margins = New Printing.Margins(mo_Layout.LeftMargin, mo_Layout.RightMargin, mo_Layout.TopMargin, mo_Layout.BottomMargin)

        ' Run the page setup dialog.
        lo_PageSetup = New PageSetupDialog()
        ' The printer cannot be changed in the dialog, so the size and source returned always
        ' belong to the printer chosen above.
        lo_PageSetup.AllowPrinter = False
        lo_PageSetup.PageSettings = lo_PageSettings
        If lo_PageSetup.ShowDialog(Me) = DialogResult.OK Then
            ' Results go straight onto the layout without saving. Fill then redisplays them,
            ' including the recomputed margin boxes.
            mo_Layout.PaperSizeKind = lo_PageSetup.PageSettings.PaperSize.Kind
            mo_Layout.PaperSourceKind = lo_PageSetup.PageSettings.PaperSource.Kind
            mo_Layout.PaperSourceName = lo_PageSetup.PageSettings.PaperSource.SourceName
            mo_Layout.Landscape = lo_PageSetup.PageSettings.Landscape
            mo_Layout.LeftMargin = lo_PageSetup.PageSettings.Margins.Left
            mo_Layout.TopMargin = lo_PageSetup.PageSettings.Margins.Top
            mo_Layout.RightMargin = lo_PageSetup.PageSettings.Margins.Right
            mo_Layout.BottomMargin = lo_PageSetup.PageSettings.Margins.Bottom
            Fill()
        End If

    End Sub
    Private Sub btnTitleFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTitleFont.Click

        Dim lo_FontDlg As New FontDialog

        ' The error icon is cleared before each attempt, so it only marks the most recent rejected
        ' choice.
        erp.SetError(btnTitleFont, "")
        lo_FontDlg.ShowEffects = False
        lo_FontDlg.Font = mo_Layout.TitleFont
        If lo_FontDlg.ShowDialog(Me) = DialogResult.OK Then
            ' Font names longer than 40 characters after trimming are rejected, and the layout
            ' keeps its old font. Cancelling the dialog changes nothing.
            If lo_FontDlg.Font.Name.Trim.Length > 40 Then
                erp.SetError(btnTitleFont, "Invalid Font")
                MessageBox.Show("The selected font is not suitable.  Please select a different font.", "Invalid Font", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                mo_Layout.TitleFont = lo_FontDlg.Font
                txtTitleFont.Font = lo_FontDlg.Font
                txtTitleFont.Text = cGenB.FontDescription(lo_FontDlg.Font, False)
            End If
        End If

    End Sub
    Private Sub btnHeadingFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHeadingFont.Click

        Dim lo_FontDlg As New FontDialog

        ' Same steps as the title font button, applied to the heading font.
        erp.SetError(btnHeadingFont, "")
        lo_FontDlg.ShowEffects = False
        lo_FontDlg.Font = mo_Layout.HeadingFont
        If lo_FontDlg.ShowDialog(Me) = DialogResult.OK Then
            If lo_FontDlg.Font.Name.Trim.Length > 40 Then
                erp.SetError(btnHeadingFont, "Invalid Font")
                MessageBox.Show("The selected font is not suitable.  Please select a different font.", "Invalid Font", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                mo_Layout.HeadingFont = lo_FontDlg.Font
                txtHeadingFont.Font = lo_FontDlg.Font
                txtHeadingFont.Text = cGenB.FontDescription(lo_FontDlg.Font, False)
            End If
        End If

    End Sub
    Private Sub btnBodyFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBodyFont.Click

        Dim lo_FontDlg As New FontDialog

        ' Same steps as the title font button, applied to the body font.
        erp.SetError(btnBodyFont, "")
        lo_FontDlg.ShowEffects = False
        lo_FontDlg.Font = mo_Layout.BodyFont
        If lo_FontDlg.ShowDialog(Me) = DialogResult.OK Then
            If lo_FontDlg.Font.Name.Trim.Length > 40 Then
                erp.SetError(btnBodyFont, "Invalid Font")
                MessageBox.Show("The selected font is not suitable.  Please select a different font.", "Invalid Font", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                mo_Layout.BodyFont = lo_FontDlg.Font
                txtBodyFont.Font = lo_FontDlg.Font
                txtBodyFont.Text = cGenB.FontDescription(lo_FontDlg.Font, False)
            End If
        End If

    End Sub
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click

        ' This is a separate layout, so the preview shows unsaved control values without writing
        ' them to mo_Layout.
        Dim lo_Layout As New cRxLayout

        '   Pass only the properties of Layout that we need for the preview, a truer
        '   'clone' of the object would be to fully populate the preview layout object

        lo_Layout.TitleStyle = CType(CType(cboTitleStyle.SelectedItem, cListItem).Id, cEnumR.RpTitleStyle)
        lo_Layout.IncludeDateStamp = chkDateStamp.Checked
        lo_Layout.IncludePageNumber = chkPageNumber.Checked
        lo_Layout.DateFormat = mo_Layout.DateFormat

        lo_Layout.TitleFont = mo_Layout.TitleFont
        ' The line height for each font section comes from Font.GetHeight, which gives the font's
        ' line spacing in pixels.
        lo_Layout.TitleY = lo_Layout.TitleFont.GetHeight()
        lo_Layout.HeadingFont = mo_Layout.HeadingFont
        lo_Layout.HeadingY = mo_Layout.HeadingFont.GetHeight()
        lo_Layout.BodyFont = mo_Layout.BodyFont
        lo_Layout.BodyY = mo_Layout.BodyFont.GetHeight()

        lo_Layout.PaperSizeKind = mo_Layout.PaperSizeKind
        lo_Layout.PaperSourceKind = mo_Layout.PaperSourceKind
        lo_Layout.PaperSourceName = mo_Layout.PaperSourceName
        lo_Layout.Landscape = mo_Layout.Landscape
        lo_Layout.Copies = nudCopies.Value
        lo_Layout.LeftMargin = mo_Layout.LeftMargin
        lo_Layout.RightMargin = mo_Layout.RightMargin
        lo_Layout.TopMargin = mo_Layout.TopMargin
        lo_Layout.BottomMargin = mo_Layout.BottomMargin
        lo_Layout.PageHeight = mo_Layout.PageHeight
        lo_Layout.PageWidth = mo_Layout.PageWidth

        Dim lo_RpPreview As New cRxMC_Preview(lo_Layout)
        ' The form is pushed before Process runs. The Closing handler pops the stack when this
        ' form closes.
        gu_Core.FormStack.Push(Me)
        lo_RpPreview.Process()

    End Sub
    Private Sub frmRpLayoutMod_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        gu_Core.FormStack.Pop()
    End Sub

End Class
