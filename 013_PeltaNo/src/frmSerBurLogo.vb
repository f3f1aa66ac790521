' Edits the logo settings of the settings object passed to the constructor: whether a logo is
' printed, whether its image bytes are embedded or only its file path is kept, and where it is
' placed. Display copies the object's values into the controls. User edits set mb_frmDirty. Save
' checks the input, copies the controls into private fields exposed by the read-only properties,
' and closes the form, while a discard or cancel runs SetBack to reload those fields from the
' object. The caller reads the properties after the form closes, and the position dialog's results
' are written straight into the settings object.
Option Strict On
Option Explicit On 

Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports RenbeTix.Support.General
Partial Public Class frmSerBurLogo

#Region "Classes Employed"
    ''' <summary>
    ''' Read by Display and SetBack. btnLoc_Click writes the position fields into it as soon as the
    ''' position dialog returns, so SetBack afterwards reloads those new position values.
    ''' </summary>
    Private mo_DefOptSerBur As clsDefOptSerBur
#End Region

#Region "Variables"

    ''' <summary>
    ''' Set by every user edit and cleared by Display, Save and SetBack. The Closing handler reads
    ''' it to decide whether to prompt, and Save leaves it True to signal that it rejected the
    ''' input.
    ''' </summary>
    Private mb_frmDirty As Boolean = False
    ''' <summary>
    ''' True when the position dialog reported a change. On discard it is also forced True if a
    ''' position was saved before, which triggers the extra warning about losing position changes.
    ''' </summary>
    Private mb_frmSetPosDirty As Boolean = False
    ''' <summary>
    ''' Snapshot of mb_frmDirty taken by a successful Save and exposed through FormDirty. SetBack
    ''' resets it to False.
    ''' </summary>
    Private mb_SendFrmDirty As Boolean = False

    ''' <summary>
    ''' Result fields filled either by Save from the controls or by SetBack from the settings
    ''' object, and read by the caller through the properties.
    ''' </summary>
    Private ms_LogoPath As String

    Private mo_LogoEmbed() As Byte

    Private mb_StoreLogo As Boolean
    Private mb_UseLogo As Boolean

    ''' <summary>
    ''' Working copy of the embedded image bytes, which pnl_Paint draws from. Nothing or a
    ''' zero-length array both mean no embedded image. Save copies the reference into mo_LogoEmbed.
    ''' </summary>
    Private mo_LogoArray() As Byte
    ''' <summary>
    ''' Kept False while Display fills the controls and while LoadLogo and RemoveLogo flip the radio
    ''' buttons, so txtLogo_TextChanged and rdoEmbedLogo_CheckedChanged ignore changes the code
    ''' makes itself.
    ''' </summary>
    Private mb_UserMode As Boolean = False

    ''' <summary>
    ''' Set when the path text is edited and cleared when LoadLogo reads the file. While it is set,
    ''' saving in embedded mode asks whether the old embedded bytes should still be used.
    ''' </summary>
    Private mb_PathFileMix As Boolean = False

    ''' <summary>
    ''' Pixel size of the last painted embedded image, or of the path's file in file-only mode.
    ''' btnLoc_Click passes it to the position dialog.
    ''' </summary>
    Private mi_ImageWidth As Integer
    Private mi_ImageHeight As Integer
    Private mi_PosX As Integer
    Private mi_PosY As Integer
    Private mb_UsePosDef As Boolean

    ''' <summary>
    ''' True only after Save completes. A close with no edits and no save runs SetBack, so the
    ''' properties still hold the settings object's values.
    ''' </summary>
    Private mb_Saved As Boolean = False

    Private mb_LogoOnceSaved As Boolean
    Private mb_PosOnceSaved As Boolean
    ''' <summary>
    ''' Set by btnCancel_Click when the user declines to discard changes. The next Closing event is
    ''' cancelled once and the flag is cleared.
    ''' </summary>
    Private mb_StopFormClosing As Boolean = False

#End Region

#Region "Constructor"

    ''' <summary>
    ''' The two flags say whether a logo and a position were saved before. Display must run after
    ''' InitializeComponent because it writes to the controls.
    ''' </summary>
    Friend Sub New(ByVal ao_DefOptSerBur As clsDefOptSerBur, ByVal ab_LogoOnceSaved As Boolean, ByVal ab_PosOnceSaved As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mo_DefOptSerBur = ao_DefOptSerBur
        mb_LogoOnceSaved = ab_LogoOnceSaved
        mb_PosOnceSaved = ab_PosOnceSaved

        ' Setting chkLogoPaper here raises its CheckedChanged handler, which marks the form dirty.
        ' Display clears mb_frmDirty at its end, so opening the form alone never counts as an
        ' edit.
        Display()

    End Sub

#End Region

#Region "Procedures"

    ''' <summary>
    ''' Turns Enter into Tab when the user's setting asks for it. Keys.Enter and the Enter key
    ''' character share the value 13, and Handled stops the original key from being processed
    ''' further.
    ''' </summary>
    Private Sub LogoKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLogo.KeyPress, chkLogoPaper.KeyPress
        If Convert.ToInt32(e.KeyChar) = CType(Keys.Enter, Int32) And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    Private Sub frm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        Dim ldia_Results As DialogResult

        ' Consumes the one-shot request from btnCancel_Click and keeps the form open.
        If mb_StopFormClosing Then
            e.Cancel = True
            mb_StopFormClosing = False
        ElseIf mb_frmDirty Then

            ldia_Results = MessageBox.Show("Would you like to keep changes?", "Save Changes", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            ' This is cleared here and set again just before Save runs. Save sets it back to True
            ' when it rejects the input, and the check below relies on that to keep the form open.
            mb_frmDirty = False
            ' Yes: the flag is restored so that Save can clear it on success. If Save rejects the
            ' input, the flag is still True and the close is cancelled.
            If ldia_Results = DialogResult.Yes Then
                mb_frmDirty = True
                Call Save()
                If mb_frmDirty Then
                    e.Cancel = True
                End If
            ElseIf ldia_Results = DialogResult.No Then
                ' No: if a position was saved before, the position warning is always shown.
                ' Answering No keeps the form open, and Yes discards through SetBack.
                If mb_PosOnceSaved Then
                    mb_frmSetPosDirty = True
                End If
                If mb_frmSetPosDirty Then
                    If MessageBox.Show("This may also cancel changes made to the logo position for the Service Bureau Setup. Is this what you want to do?", "Cancel Changes", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                        MessageBox.Show("To Save all Logo changes and the Service Bureau Setup, Click OK, Click Close, then Click Save.", "Save Changes", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        e.Cancel = True
                    Else
                        Call SetBack()
                    End If
                Else
                    Call SetBack()
                End If
            Else
                ' Cancel in the prompt: the form stays open and the dirty state is restored, so
                ' the next close asks again.
                e.Cancel = True
                Me.mb_frmDirty = True
            End If
        ElseIf mb_Saved = False Then
            ' Nothing was edited and Save never ran, so the result fields are loaded from the
            ' settings object before the caller reads them.
            Call SetBack()
        End If

    End Sub


    ''' <summary>
    ''' Loads the controls from the settings object and enables each control according to two
    ''' choices: whether the logo is used and whether it is embedded or kept as a path only.
    ''' </summary>
    Private Sub Display()
        'The Form values are loaded From the DefOptSerBur object.

        txtLogo.Text = mo_DefOptSerBur.LogoPath
        chkLogoPaper.Checked = mo_DefOptSerBur.UseLogo
        rdoEmbedLogo.Checked = mo_DefOptSerBur.StoreLogo
        ' Both radio buttons are set explicitly so that exactly one is checked, whatever StoreLogo
        ' holds.
        If rdoEmbedLogo.Checked = True Then
            rdoFileOnly.Checked = False
        Else
            rdoFileOnly.Checked = True
        End If
        ' With no stored bytes, the refresh lets pnl_Paint disable the embedded-image controls.
        ' Otherwise the stored array becomes the working copy and is painted from it.
        If mo_DefOptSerBur.LogoEmbed Is Nothing OrElse mo_DefOptSerBur.LogoEmbed.Length = 0 Then
            pnl.Refresh()
        Else
            mo_LogoArray = mo_DefOptSerBur.LogoEmbed
        End If
        If chkLogoPaper.Checked = False Then
            lblLogo.Enabled = False
            txtLogo.Enabled = False
            btnPos.Enabled = False
            rdoEmbedLogo.Enabled = False
            rdoFileOnly.Enabled = False
            btnBrowse.Enabled = False
            pnl.Enabled = False
            pnl.BackColor = System.Drawing.SystemColors.Control
            grp.Enabled = False
            btnRemove.Enabled = False
            btnExtract.Enabled = False
        Else
            lblLogo.Enabled = True
            txtLogo.Enabled = True
            rdoEmbedLogo.Enabled = True
            btnBrowse.Enabled = True
            btnPos.Enabled = True
        End If
        ' Embedded mode with no stored bytes: LoadLogo tries to read the file at the path. On
        ' failure it switches the form to file-only mode.
        If chkLogoPaper.Checked And rdoEmbedLogo.Checked Then
            If (mo_LogoArray Is Nothing) OrElse (mo_LogoArray.Length = 0) Then
                Call LoadLogo()
            End If
        End If
        If chkLogoPaper.Checked And rdoEmbedLogo.Checked Then
            ' The enable step is skipped only when the array is Nothing. An empty array still
            ' enables these controls here, but pnl_Paint disables them again on its next paint.
            If mo_LogoArray Is Nothing Then
            Else
                pnl.Enabled = True
                grp.Enabled = True
                btnRemove.Enabled = True
                btnExtract.Enabled = True
            End If
        Else
            pnl.Enabled = False
            grp.Enabled = False
            btnRemove.Enabled = False
            btnExtract.Enabled = False
        End If
        If rdoFileOnly.Checked And chkLogoPaper.Checked Then
            txtLogo.Enabled = True
        Else
            txtLogo.Enabled = False
        End If
        ' Position values are copied without controls, so they pass through unchanged unless the
        ' position dialog changes them.
        mi_PosX = mo_DefOptSerBur.LogoPosX
        mi_PosY = mo_DefOptSerBur.LogoPosY
        mb_UsePosDef = mo_DefOptSerBur.UseLogoDefPos
        mb_UserMode = True
        mb_frmDirty = False
    End Sub

    ''' <summary>
    ''' Lets the user pick an image and rejects it if it is wider than 760 or taller than 600
    ''' pixels. For example, 800x500 fails the width check and 700x650 fails the height check, and
    ''' in both cases the previous path text is put back. Any write to txtLogo.Text raises
    ''' txtLogo_TextChanged, which marks the path as changed.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim lo_Dialog As New OpenFileDialog
        Dim lo_File As System.Drawing.Image = Nothing
        Dim ls_LogoPath As String = txtLogo.Text
        lo_Dialog.Title = "Select Logo File"
        lo_Dialog.InitialDirectory = go_Program.Persisted.JETCommonFolder
        lo_Dialog.Filter = "Image Files (*.bmp;*.jpg;*.gif;*.tif;*.wmf)|*.BMP;*.JPG;*.GIF;*.TIF;*.WMF|All files (*.*)|*.*"
        lo_Dialog.FilterIndex = 0
        If lo_Dialog.ShowDialog = DialogResult.OK Then
            Dim ls_FileName As String = lo_Dialog.FileName
            If ls_FileName <> "" Then
                txtLogo.Text = ls_FileName
            End If
            Try
                ' Image.FromFile keeps the file locked until the image is disposed, which the
                ' Finally block does on every path, including Exit Sub.
                lo_File = System.Drawing.Image.FromFile(txtLogo.Text)
                If lo_File.Width > 760 Then
                    MessageBox.Show("The image's width = " & lo_File.Width & " pixels, and the image's height = " & lo_File.Height & " pixels. The image's width can not be larger than 761 pixels. The image's height can not be larger than 601 pixels. The file path will be replaced by the originial file path.", "Image Width Too Large", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtLogo.Text = ls_LogoPath
                    Exit Sub
                ElseIf lo_File.Height > 600 Then
                    MessageBox.Show("The image's width = " & lo_File.Width & " pixels, and the image's height = " & lo_File.Height & " pixels.  The image's width can not be larger than 761 pixels. The image's height can not be larger than 601 pixels. The file path will be replaced by the originial file path.", "Image Height Too Large", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtLogo.Text = ls_LogoPath
                    Exit Sub
                End If
            Catch ex As Exception
                MessageBox.Show("The logo file could not be loaded.  Make sure that it is a valid image file.  There are many kinds of image files.  Files with extensions of .bmp, .jpg, .gif, .wmf, and .tif are normally acceptable.  .pcx files will not work. The file path will be replaced by the originial file path.", "Unable to Load Logo File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtLogo.Text = ls_LogoPath
            Finally
                If lo_File IsNot Nothing Then lo_File.Dispose()
            End Try
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' The Close button saves. Save closes the form only when it accepts the input.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Save()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        Call ShowHelp()
    End Sub

    ''' <summary>
    ''' Used both by the Help button and by the F1 HelpRequested event, which is marked handled so
    ''' no other help is shown.
    ''' </summary>
    Private Sub ShowHelp()

        RenbeTix.Support.cGenB.ShowHelpTopic(fMain, "InvSerBurLogo")

    End Sub

    ''' <summary>
    ''' Turning the logo off disables every logo control. Turning it on re-enables the path and
    ''' radio controls, and re-enables the embedded-image controls only when embedded mode is
    ''' selected. The radio pair is then forced to be exclusive.
    ''' </summary>
    Private Sub chkLogoPaper_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLogoPaper.CheckedChanged
        If chkLogoPaper.Checked = False Then
            lblLogo.Enabled = False
            txtLogo.Enabled = False
            rdoEmbedLogo.Enabled = False
            rdoFileOnly.Enabled = False
            btnBrowse.Enabled = False
            btnPos.Enabled = False
            pnl.Enabled = False
            pnl.BackColor = System.Drawing.SystemColors.Control
            grp.Enabled = False
            btnRemove.Enabled = False
            btnExtract.Enabled = False
        ElseIf chkLogoPaper.Checked = True And chkLogoPaper.Checked = True Then
            lblLogo.Enabled = True
            rdoEmbedLogo.Enabled = True
            rdoFileOnly.Enabled = True
            txtLogo.Enabled = True
            btnBrowse.Enabled = True
            btnPos.Enabled = True
            If rdoEmbedLogo.Checked And rdoEmbedLogo.Enabled Then
                pnl.BackColor = System.Drawing.Color.White
                btnRemove.Enabled = True
                btnExtract.Enabled = True
                grp.Enabled = True
            End If
        End If
        If rdoEmbedLogo.Checked = True Then
            rdoFileOnly.Checked = False
        Else
            rdoFileOnly.Checked = True
        End If
        ' This runs even while Display fills the controls; Display clears the flag again when it
        ' finishes.
        mb_frmDirty = True
    End Sub

    ''' <summary>
    ''' Checks the input in a fixed order and stops at the first refusal, leaving mb_frmDirty True
    ''' so the Closing handler keeps the form open. Only when every check passes are the controls
    ''' copied into the result fields.
    ''' </summary>
    Private Sub Save()
        ' In file-only mode the path must open as an image. The image is disposed at once so the
        ' file is not left locked.
        If rdoFileOnly.Checked And rdoFileOnly.Enabled Then
            Try
                Dim lo_File As System.Drawing.Image
                lo_File = System.Drawing.Image.FromFile(txtLogo.Text)
                lo_File.Dispose()
            Catch ex As Exception
                MessageBox.Show("The logo file path is not a valid image file.  There are many kinds of image files.  Files with extensions of .bmp, .jpg, .gif, .wmf, and .tif are normally acceptable.  .pcx files will not work.", "Invaild File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                mb_frmDirty = True
                Exit Sub
            End Try
        End If

        ' The path was edited after the bytes were loaded, so the embedded image may not match it.
        ' Answering No aborts the save.
        If mb_PathFileMix And rdoEmbedLogo.Checked Then
            If MessageBox.Show("You have made changes to the logo path without removing the current embedded logo and embedding the logo again.  The current embedded logo will be used for the invoice.  Is this what you want to do?", "File Path Does Not Match Embedded Logo", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Me.mb_frmDirty = True
                Exit Sub
            End If
        End If

        ms_LogoPath = txtLogo.Text
        mb_UseLogo = chkLogoPaper.Checked
        mb_StoreLogo = rdoEmbedLogo.Checked
        mo_LogoEmbed = mo_LogoArray

        ' When Save runs from the Closing prompt, mb_frmDirty was set True just before, so
        ' FormDirty reports True in that case.
        mb_SendFrmDirty = mb_frmDirty

        mb_LogoOnceSaved = True
        mb_frmDirty = False
        mb_Saved = True
        ' Close raises Closing again, but mb_frmDirty is now False and mb_Saved is True, so
        ' neither the prompt nor SetBack runs.
        Close()

    End Sub

    ''' <summary>
    ''' Only edits made in user mode count. Text written by Display, LoadLogo or RemoveLogo is
    ''' ignored while mb_UserMode is False.
    ''' </summary>
    Private Sub txtLogo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLogo.TextChanged
        If mb_UserMode Then
            mb_PathFileMix = True
            mb_frmDirty = True
        End If
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click

        Call RemoveLogo()

    End Sub

    ''' <summary>
    ''' Writes the embedded bytes unchanged to the chosen file. The .bmp default only names the
    ''' file, and FileMode.Create overwrites an existing file.
    ''' </summary>
    Private Sub btnExtract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExtract.Click
        Dim lo_Dialog As New SaveFileDialog
        Dim lo_File As FileStream
        lo_Dialog.Title = "Save Logo to File"
        lo_Dialog.Filter = "Bitmap Files (*.bmp)|*.bmp|All files (*.*)|*.*"
        lo_Dialog.FilterIndex = 0
        lo_Dialog.DefaultExt = "bmp"
        If lo_Dialog.ShowDialog = DialogResult.OK Then
            lo_File = New FileStream(lo_Dialog.FileName, FileMode.Create, FileAccess.Write)
            Try
                lo_File.Write(mo_LogoArray, 0, mo_LogoArray.Length)
            Finally
                lo_File.Close()
            End Try
            lo_File = Nothing
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Checks the path's image against the same 760x600 limits as btnBrowse_Click, then reads the
    ''' whole file into mo_LogoArray. Any failure, or an empty path, switches the form to file-only
    ''' mode.
    ''' </summary>
    Private Sub LoadLogo()
        If Not txtLogo.Text.Trim = "" Then
            Try
                Dim lo_File As FileStream
                Dim lo_Test As System.Drawing.Image
                lo_Test = System.Drawing.Image.FromFile(txtLogo.Text)
                If lo_Test.Width > 760 Then
                    MessageBox.Show("The image's width = " & lo_Test.Width & " pixels, and the image's height = " & lo_Test.Height & " pixels. The image's width can not be larger than 761 pixels. The image's height can not be larger than 601 pixels. The image will not be embedded, and the file path will need to be changed.", "Image Width Too Large", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    rdoEmbedLogo.Checked = False
                    rdoFileOnly.Checked = True
                    lo_Test.Dispose()
                    Exit Sub
                ElseIf lo_Test.Height > 600 Then
                    MessageBox.Show("The image's width = " & lo_Test.Width & " pixels, and the image's height = " & lo_Test.Height & " pixels.  The image's width can not be larger than 761 pixels. The image's height can not be larger than 601 pixels. The image will not be embedded, and the file path will need to be changed.", "Image Height Too Large", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    rdoEmbedLogo.Checked = False
                    rdoFileOnly.Checked = True
                    lo_Test.Dispose()
                    Exit Sub
                End If
                lo_Test.Dispose()
                lo_File = New FileStream(txtLogo.Text, FileMode.OpenOrCreate, FileAccess.Read)
                Try
                    ' ReDim with Length - 1 gives an array of exactly Length bytes, for example 0
                    ' to 4095 for a 4096-byte file. A file longer than Integer.MaxValue overflows
                    ' the conversion, and the Catch below handles it.
                    ReDim mo_LogoArray(CType(lo_File.Length, Integer) - 1)
                    lo_File.Read(mo_LogoArray, 0, CType(lo_File.Length, Integer))
                Finally
                    lo_File.Close()
                End Try
                lo_File = Nothing
                ' Repaints the panel from the new bytes, which also updates the size label and the
                ' stored width and height.
                pnl.Refresh()
                grp.Enabled = True
                btnExtract.Enabled = True
                btnRemove.Enabled = True
                pnl.Enabled = True
                ' The bytes now match the path, so Save will not ask about a mismatch.
                mb_PathFileMix = False
            Catch ex As Exception
                MessageBox.Show("The logo file could not be loaded.  Make sure that it is a valid image file.  There are many kinds of image files.  Files with extensions of .bmp, .jpg, .gif, .wmf, and .tif are normally acceptable.  .pcx files will not work.", "Unable to Load Logo File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                rdoEmbedLogo.Checked = False
                rdoFileOnly.Checked = True
            End Try
        Else
            MessageBox.Show("You must first upload the logo path.", "File Path Missing", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' User mode is turned off around the radio flip so that rdoEmbedLogo_CheckedChanged
            ' does not react to it.
            mb_UserMode = False
            rdoEmbedLogo.Checked = False
            rdoFileOnly.Checked = True
            mb_UserMode = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Empties the embedded image with a zero-length array and switches the form to file-only mode
    ''' without the radio handlers reacting. The label goes back to the panel's 360x125 size.
    ''' </summary>
    Private Sub RemoveLogo()
        mo_LogoArray = New Byte(-1) {}
        pnl.Refresh()
        grp.Enabled = False
        mb_UserMode = False
        rdoEmbedLogo.Checked = False
        rdoFileOnly.Checked = True
        mb_UserMode = True
        btnExtract.Enabled = False
        pnl.Enabled = False
        lblPixel.Text = "Image Box 360 x 125 pixels"
        lblTooLarge.Visible = False
    End Sub

    ''' <summary>
    ''' Draws the embedded image and also keeps the control state in line with it. With no bytes it
    ''' disables the embedded-image controls. Otherwise it records the image size for btnLoc_Click
    ''' and flags an image larger than the 360x125 box. For example, a 400x100 image shows "Image
    ''' 400 x 100 pixels" and lblTooLarge, because 400 is greater than 360.
    ''' </summary>
    Private Sub pnl_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnl.Paint
        If mo_LogoArray Is Nothing OrElse mo_LogoArray.Length = 0 Then
            pnl.BackColor = System.Drawing.SystemColors.Control
            grp.Enabled = False
            btnRemove.Enabled = False
            btnExtract.Enabled = False
            pnl.Enabled = False
        Else
            If rdoEmbedLogo.Checked And rdoEmbedLogo.Enabled Then
                pnl.BackColor = System.Drawing.Color.White
            Else
                pnl.BackColor = System.Drawing.SystemColors.Control
            End If
            Dim Lo_Logo As Bitmap = New Bitmap(New IO.MemoryStream(mo_LogoArray, 0, mo_LogoArray.Length))
            ' White pixels become transparent before drawing, so a white background blends into
            ' the panel. The image is drawn 1 pixel in from the corner.
            Lo_Logo.MakeTransparent(Color.White)
            e.Graphics.DrawImage(Lo_Logo, 1, 1)
            mi_ImageWidth = Lo_Logo.Width
            mi_ImageHeight = Lo_Logo.Height
            Lo_Logo.Dispose()
            lblPixel.Text = "Image " & mi_ImageWidth & " x " & mi_ImageHeight & " pixels"
            If mi_ImageWidth > 360 Or mi_ImageHeight > 125 Then
                lblTooLarge.Visible = True
            Else
                lblTooLarge.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reacts only to user clicks. Switching to embedded mode with no bytes loads the file, and
    ''' switching away offers to drop the current bytes. The enabled state is then recomputed from
    ''' the final radio and checkbox values.
    ''' </summary>
    Private Sub rdoEmbedLogo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoEmbedLogo.CheckedChanged
        If mb_UserMode Then
            If chkLogoPaper.Checked And rdoEmbedLogo.Checked Then
                If (mo_LogoArray Is Nothing) OrElse (mo_LogoArray.Length = 0) Then
                    Call LoadLogo()
                End If
            ElseIf chkLogoPaper.Checked And Not rdoEmbedLogo.Checked Then
                If Not mo_LogoArray Is Nothing AndAlso mo_LogoArray.Length > 0 Then
                    If MessageBox.Show("Do you want to remove the embedded logo?", "Remove Embedded Logo", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        Call RemoveLogo()
                        rdoFileOnly.Enabled = True
                    End If
                End If
            End If
            If chkLogoPaper.Checked And rdoEmbedLogo.Checked Then
                If mo_LogoArray Is Nothing Then
                Else
                    pnl.Enabled = True
                    pnl.BackColor = System.Drawing.Color.White
                    grp.Enabled = True
                    btnRemove.Enabled = True
                    btnExtract.Enabled = True
                End If
            Else
                pnl.Enabled = False
                grp.Enabled = False
                btnRemove.Enabled = False
                btnExtract.Enabled = False
                pnl.BackColor = System.Drawing.SystemColors.Control
            End If
            If rdoFileOnly.Checked And chkLogoPaper.Checked Then
                txtLogo.Enabled = True
            Else
                txtLogo.Enabled = False
            End If
            ' Every click in user mode marks the form dirty, even when the user declines to remove
            ' the bytes.
            mb_frmDirty = True
        End If
    End Sub

    ''' <summary>
    ''' The path box is editable only in file-only mode with the logo turned on. This handler runs
    ''' without a user-mode check, so it also marks the form dirty on code-driven changes.
    ''' </summary>
    Private Sub rdoFileOnly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoFileOnly.CheckedChanged
        If rdoFileOnly.Checked And chkLogoPaper.Checked Then
            txtLogo.Enabled = True
        Else
            txtLogo.Enabled = False
        End If
        mb_frmDirty = True
    End Sub

    Private Sub grp_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles grp.Enter

    End Sub

    Private Sub btnLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPos.Click

        Dim frm_Pos As frmSerBurLogoPos
        Dim lb_FormDirtyVal As Boolean

        Try
            ' In file-only mode the width and height are read from the file, because mi_ImageWidth
            ' and mi_ImageHeight may still hold the embedded image's size from pnl_Paint.
            If rdoFileOnly.Checked Then

                Dim lo_File As System.Drawing.Image
                lo_File = System.Drawing.Image.FromFile(txtLogo.Text)
                mi_ImageWidth = lo_File.Width
                mi_ImageHeight = lo_File.Height
                lo_File.Dispose()

            End If
        Catch ex As Exception
            MessageBox.Show("The logo file could not be loaded.  Make sure that it is a valid image file.  There are many kinds of image files.  Files with extensions of .bmp, .jpg, .gif, .wmf, and .tif are normally acceptable.  .pcx files will not work.", "Unable to Load Logo File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

        ' The size passed here is the embedded image's size from pnl_Paint, or the file's size
        ' read above in file-only mode.
        frm_Pos = New frmSerBurLogoPos(mo_DefOptSerBur, mi_ImageWidth, mi_ImageHeight, mb_PosOnceSaved)
        frm_Pos.ShowDialog()

        mb_UsePosDef = frm_Pos.UsePosDef
        mi_PosX = frm_Pos.PosX
        mi_PosY = frm_Pos.PosY
        mb_PosOnceSaved = frm_Pos.PosOnceSaved
        ' The dialog is disposed only after all of its results are read.
        lb_FormDirtyVal = frm_Pos.FormDirty
        frm_Pos.Dispose()
        If lb_FormDirtyVal Then
            mb_frmDirty = True
        End If
        mb_frmSetPosDirty = lb_FormDirtyVal

        ' The new position is written into the settings object at once, not only on Save. A later
        ' SetBack therefore reloads these values.
        mo_DefOptSerBur.LogoPosX = mi_PosX
        mo_DefOptSerBur.LogoPosY = mi_PosY
        mo_DefOptSerBur.UseLogoDefPos = mb_UsePosDef

    End Sub

    ''' <summary>
    ''' If a position was saved before, or the position dialog changed it, the user must confirm the
    ''' discard. Declining sets mb_StopFormClosing and returns without calling Close.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If mb_PosOnceSaved Then
            mb_frmSetPosDirty = True
        End If
        If mb_frmSetPosDirty Then
            If MessageBox.Show("This may also cancel changes made to the logo position for the Service Bureau Setup. Is this what you want to do?", "Cancel Changes", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                MessageBox.Show("To Save all Logo changes and the Service Bureau Setup, Click OK, Click Close, then Click Save.", "Save Changes", MessageBoxButtons.OK, MessageBoxIcon.Information)
                mb_StopFormClosing = True
                Exit Sub
            Else
                SetBack()
            End If
        Else
            SetBack()
        End If
        Close()
    End Sub

    ''' <summary>
    ''' Reloads every result field from the settings object and clears both dirty flags, so the
    ''' caller sees the object's current values and FormDirty returns False.
    ''' </summary>
    Private Sub SetBack()

        ms_LogoPath = mo_DefOptSerBur.LogoPath
        mb_UseLogo = mo_DefOptSerBur.UseLogo
        mb_StoreLogo = mo_DefOptSerBur.StoreLogo
        mo_LogoEmbed = mo_DefOptSerBur.LogoEmbed
        mi_PosX = mo_DefOptSerBur.LogoPosX
        mi_PosY = mo_DefOptSerBur.LogoPosY
        mb_UsePosDef = mo_DefOptSerBur.UseLogoDefPos
        mb_SendFrmDirty = False
        mb_frmDirty = False

    End Sub

#End Region

#Region "Functions"
    ''' <summary>
    ''' True only when a completed Save happened while there were edits.
    ''' </summary>
    Public ReadOnly Property FormDirty() As Boolean
        Get
            Return mb_SendFrmDirty
        End Get

    End Property

    Public ReadOnly Property LogoEmbed() As Byte()
        Get
            Return mo_LogoEmbed
        End Get
    End Property

    Public ReadOnly Property StoreLogo() As Boolean
        Get
            Return mb_StoreLogo
        End Get
    End Property

    Public ReadOnly Property UseLogo() As Boolean
        Get
            Return mb_UseLogo
        End Get
    End Property

    Public ReadOnly Property LogoPath() As String
        Get
            Return ms_LogoPath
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

    Public ReadOnly Property UsePosDef() As Boolean
        Get
            Return mb_UsePosDef
        End Get
    End Property

    ''' <summary>
    ''' Updated from the position dialog, and the value is read back by the caller.
    ''' </summary>
    Public Property PosOnceSaved() As Boolean
        Get
            Return mb_PosOnceSaved
        End Get

        Set(ByVal Value As Boolean)
            mb_PosOnceSaved = Value
        End Set
    End Property

    ''' <summary>
    ''' Set True by every successful Save.
    ''' </summary>
    Public Property LogoOnceSaved() As Boolean
        Get
            Return mb_LogoOnceSaved
        End Get

        Set(ByVal Value As Boolean)
            mb_LogoOnceSaved = Value
        End Set
    End Property

#End Region

End Class
