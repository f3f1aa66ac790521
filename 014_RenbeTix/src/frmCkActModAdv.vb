' A dialog for viewing and editing the check-printing settings of the Check.cCkAct object it is
' given: six option bits, the printer paper source, and an optional signature image with its
' offset and zoom. The constructor stores the object and the modify flag, then calls Display,
' which fills the controls from the object. btnOK_Click writes every value back and returns OK,
' while Cancel returns without touching the object. The signature is held as raw file bytes in
' mo_SignatureArray, which assigning, removing, extracting and painting all share, and pnl_Paint
' both draws the preview and sets which signature controls are enabled, so each change ends with
' pnl.Refresh.
Imports System.Drawing.Printing

Public Class frmCkActModAdv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When False, the editing controls and OK are disabled, so the dialog only shows the settings.
    ''' </summary>
    Dim mb_CanModify As Boolean
    ''' <summary>
    ''' Working copy of the signature file's bytes, written to mo_CkAct only on OK; Nothing or a
    ''' zero-length array both mean no signature.
    ''' </summary>
    Dim mo_SignatureArray() As Byte
    Friend mo_CkAct As Check.cCkAct

    ''' <summary>
    ''' Display runs after InitializeComponent, because it writes into the designer's controls.
    ''' </summary>
    Friend Sub New(ByVal ao_CkAct As Check.cCkAct, ByVal ab_CanModify As Boolean)
        ' Calls the designer:
        InitializeComponent()
        mb_CanModify = ab_CanModify
        mo_CkAct = ao_CkAct
        Display()
    End Sub

    Public Sub Display()
        Dim li_I As Integer
        Dim lo_PaperSource As PaperSource

        ' Places the dialog at a fixed offset of 180 by 150 pixels from the main form's corner.
        Location = New Point(fMain.Left + 180, fMain.Top + 150)
        chkPrintNumbers.Enabled = mb_CanModify
        chkCompanyName.Enabled = mb_CanModify
        chkZeroNet.Enabled = mb_CanModify
        chkSignature.Enabled = mb_CanModify
        btnOK.Enabled = mb_CanModify
        btnAssign.Enabled = mb_CanModify
        btnExtract.Visible = go_Program.TechSupport
        txtAccountName.Text = mo_CkAct.Title
        ' Bit numbers 1 to 6 map to the same checkboxes here and in btnOK_Click, so they must be
        ' kept in step.
        chkPrintNumbers.Checked = Support.cGen.BitCheck(mo_CkAct.Options, 1)
        chkIncrement.Checked = Support.cGen.BitCheck(mo_CkAct.Options, 2)
        chkCompanyName.Checked = Support.cGen.BitCheck(mo_CkAct.Options, 3)
        chkZeroNet.Checked = Support.cGen.BitCheck(mo_CkAct.Options, 4)
        chkNegative.Checked = Support.cGen.BitCheck(mo_CkAct.Options, 5)
        chkSignature.Checked = Support.cGen.BitCheck(mo_CkAct.Options, 6)
        txtPrinterName.Text = mo_CkAct.PrintSetup.PrinterName
        ' A throwaway PrinterSettings set to the account's printer name is used only to list that
        ' printer's paper sources.
        With New PrinterSettings
            .PrinterName = mo_CkAct.PrintSetup.PrinterName
            cboPaperSource.Items.Clear()
            cboPaperSource.DisplayMember = "Display"
            For Each lo_PaperSource In .PaperSources
                cboPaperSource.Items.Add(New cListItem(lo_PaperSource.SourceName, lo_PaperSource.Kind))
            Next lo_PaperSource
        End With
        ' Matching needs both Kind and name to agree, so sources that share one Kind value stay
        ' distinct.
        For li_I = 0 To cboPaperSource.Items.Count - 1
            If CType(cboPaperSource.Items(li_I), cListItem).Id = mo_CkAct.PaperSourceKind AndAlso _
                    CType(cboPaperSource.Items(li_I), cListItem).Display = mo_CkAct.PaperSourceName Then
                cboPaperSource.SelectedIndex = li_I
                Exit For
            End If
        Next li_I
        ' If the stored source is not offered by the printer, the first entry is chosen. An empty
        ' list leaves nothing selected, and btnOK then keeps the stored source.
        If cboPaperSource.Items.Count > 0 AndAlso cboPaperSource.SelectedIndex = -1 Then
            'Force a default
            cboPaperSource.SelectedIndex = 0
        End If
        ' With no signature, the numeric boxes keep their designer values, and the refresh only
        ' updates which controls are enabled.
        If mo_CkAct.Signature Is Nothing Then
            Call pnl.Refresh()
        Else
            Me.mo_SignatureArray = mo_CkAct.Signature
            nudX.Value = mo_CkAct.SignatureX
            nudY.Value = mo_CkAct.SignatureY
            nudZoom.Value = mo_CkAct.SignatureZoom
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim ls_Options As String

        ' Starts from the current Options value, so only bits 1 to 6 are changed and any other
        ' bits are kept.
        ls_Options = mo_CkAct.Options
        If chkPrintNumbers.Checked Then
            ls_Options = Support.cGen.BitSet(ls_Options, 1)
        Else
            ls_Options = Support.cGen.BitReset(ls_Options, 1)
        End If
        If chkIncrement.Checked Then
            ls_Options = Support.cGen.BitSet(ls_Options, 2)
        Else
            ls_Options = Support.cGen.BitReset(ls_Options, 2)
        End If
        If chkCompanyName.Checked Then
            ls_Options = Support.cGen.BitSet(ls_Options, 3)
        Else
            ls_Options = Support.cGen.BitReset(ls_Options, 3)
        End If
        If chkZeroNet.Checked Then
            ls_Options = Support.cGen.BitSet(ls_Options, 4)
        Else
            ls_Options = Support.cGen.BitReset(ls_Options, 4)
        End If
        If chkNegative.Checked Then
            ls_Options = Support.cGen.BitSet(ls_Options, 5)
        Else
            ls_Options = Support.cGen.BitReset(ls_Options, 5)
        End If
        If chkSignature.Checked Then
            ls_Options = Support.cGen.BitSet(ls_Options, 6)
        Else
            ls_Options = Support.cGen.BitReset(ls_Options, 6)
        End If
        mo_CkAct.Options = ls_Options
        If cboPaperSource.SelectedItem IsNot Nothing Then
            mo_CkAct.PaperSourceKind = CType(cboPaperSource.SelectedItem, cListItem).Id
            mo_CkAct.PaperSourceName = CType(cboPaperSource.SelectedItem, cListItem).Display
        End If
        ' Also saves an empty array after Remove, together with the reset offset and zoom.
        mo_CkAct.Signature = Me.mo_SignatureArray
        mo_CkAct.SignatureX = nudX.Value
        mo_CkAct.SignatureY = nudY.Value
        mo_CkAct.SignatureZoom = nudZoom.Value
        ' Setting DialogResult closes the modal dialog and reports OK to its caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnAssign_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAssign.Click
        Dim lo_FileDlg As OpenFileDialog, lo_Stream As IO.FileStream

        lo_FileDlg = New OpenFileDialog
        lo_FileDlg.Title = "Select Signature File"
        lo_FileDlg.Filter = "Image Files (*.bmp;*.jpg;*.gif;*.tif;*.wmf)|*.BMP;*.JPG;*.GIF;*.TIF;*.WMF|All files (*.*)|*.*"
        lo_FileDlg.FilterIndex = 0
        If lo_FileDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            lo_Stream = New IO.FileStream(lo_FileDlg.FileName, IO.FileMode.OpenOrCreate, IO.FileAccess.Read)
            Try
                Dim lo_Img As Image

                ' The image is loaded only to check that the file decodes, then released at once.
                ' On failure the Catch runs before mo_SignatureArray is replaced, so the old
                ' signature stays.
                lo_Img = Image.FromFile(lo_FileDlg.FileName)
                lo_Img.Dispose()
                ' The array is sized to the whole file, and the file's raw bytes are kept rather
                ' than a re-encoded image.
                ReDim mo_SignatureArray(CType(lo_Stream.Length, Integer) - 1)
                lo_Stream.Read(mo_SignatureArray, 0, lo_Stream.Length)
                lo_Stream.Close()
                lo_Stream = Nothing
                Call pnl.Refresh()
            Catch ex As System.Exception
                If lo_Stream IsNot Nothing Then lo_Stream.Close()
                MessageBox.Show( _
                        "The signature file could not be loaded.  Make sure that it is a valid image file.  There are many kinds of image files.  Files with extensions of .bmp, .jpg, .gif, .wmf, and .tif are normally acceptable.  .pcx files will not work.", _
                        "Unable to Load Signature File", _
                        MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        End If
    End Sub

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        ' ReDim to -1 gives a zero-length array, which the paint handler treats as no signature.
        ' Position goes back to 0,0 and zoom to 100%.
        ReDim mo_SignatureArray(-1)
        nudX.Value = 0
        nudY.Value = 0
        nudZoom.Value = 100
        Call pnl.Refresh()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub frmCoSel_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' Opens the help topic by its key, with the main form as owner.
        Support.cGenB.ShowHelpTopic(fMain, "CkActMod_Advanced")
    End Sub

    Private Sub pnl_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnl.Paint
        Dim lo_Pen As Pen, li_X As Integer, li_Y As Integer
        Dim lo_HeadImage As Bitmap

        'Draw check background
        lo_Pen = New Pen(Color.Black)
        For li_X = 20 To pnl.Width Step 20
            e.Graphics.DrawLine(lo_Pen, li_X, 0, li_X, pnl.Height)
        Next li_X
        For li_Y = 20 To pnl.Height Step 20
            e.Graphics.DrawLine(lo_Pen, 0, li_Y, pnl.Width, li_Y)
        Next li_Y
        lo_Pen.Dispose()
        ' Control enabling is done here, so it follows both the stored bytes and chkSignature on
        ' every repaint.
        If mo_SignatureArray Is Nothing OrElse mo_SignatureArray.Length = 0 Then
            'Disable signature-related controls
            pnl.BackColor = SystemColors.Control
            btnRemove.Enabled = False
            lblX.Enabled = False
            nudX.Enabled = False
            lblY.Enabled = False
            nudY.Enabled = False
            lblZoom.Enabled = False
            nudZoom.Enabled = False
        Else
            ' Remove is allowed whenever a signature exists, but the position and zoom fields are
            ' enabled only while signature printing is checked.
            btnRemove.Enabled = mb_CanModify
            If chkSignature.Checked Then
                pnl.BackColor = Color.White
                lblX.Enabled = mb_CanModify
                nudX.Enabled = mb_CanModify
                lblY.Enabled = mb_CanModify
                nudY.Enabled = mb_CanModify
                lblZoom.Enabled = mb_CanModify
                nudZoom.Enabled = mb_CanModify
            Else
                pnl.BackColor = SystemColors.Control
                lblX.Enabled = False
                nudX.Enabled = False
                lblY.Enabled = False
                nudY.Enabled = False
                lblZoom.Enabled = False
                nudZoom.Enabled = False
            End If
            ' The bytes are decoded again on every paint, and the bitmap is disposed after
            ' drawing.
            lo_HeadImage = New Bitmap(New System.IO.MemoryStream(mo_SignatureArray, 0, mo_SignatureArray.Length))
            ' White pixels become transparent, so only the ink covers the grid.
            lo_HeadImage.MakeTransparent(Color.White)
            ' The image is stretched into a 250 by 50 box, scaled by zoom and offset from the
            ' 20,20 grid corner. For example, X=10, Y=5 and zoom 150 put it at 30,25 with a size
            ' of 375 by 75.
            e.Graphics.DrawImage(lo_HeadImage, _
                    20 + Me.nudX.Value, _
                    20 + Me.nudY.Value, _
                    250 * (Me.nudZoom.Value / 100), _
                    50 * (Me.nudZoom.Value / 100))
            lo_HeadImage.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Redraws whenever the displayed text of any of the three boxes changes, including the values
    ''' set in Display and btnRemove_Click.
    ''' </summary>
    Private Sub nud_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudX.TextChanged, nudY.TextChanged, nudZoom.TextChanged
        Call pnl.Refresh()
    End Sub

    ''' <summary>
    ''' Repainting also turns the position and zoom controls on or off.
    ''' </summary>
    Private Sub chkSignature_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkSignature.CheckedChanged
        Call pnl.Refresh()
    End Sub

    ''' <summary>
    ''' Only visible in tech-support mode. It writes the stored bytes unchanged whatever the chosen
    ''' extension, and with an empty array it creates an empty file.
    ''' </summary>
    Private Sub btnExtract_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExtract.Click
        Dim lo_FileDlg As SaveFileDialog, lo_Stream As IO.FileStream

        lo_FileDlg = New SaveFileDialog()
        lo_FileDlg.Title = "Save Signature to File"
        lo_FileDlg.Filter = "Bitmap Files (*.bmp)|*.bmp|All files (*.*)|*.*"
        lo_FileDlg.FilterIndex = 0
        lo_FileDlg.DefaultExt = "bmp"
        If lo_FileDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            lo_Stream = New IO.FileStream(lo_FileDlg.FileName, IO.FileMode.Create, IO.FileAccess.Write)
            Try
                If mo_SignatureArray IsNot Nothing Then
                    lo_Stream.Write(mo_SignatureArray, 0, mo_SignatureArray.Length)
                End If
            Finally
                lo_Stream.Close()
            End Try
            lo_Stream = Nothing
        End If
    End Sub

End Class
