Partial Public Class frmWizard
    Inherits System.Windows.Forms.Form

    Private WithEvents mo_Doc As System.Drawing.Printing.PrintDocument
    Private WithEvents mo_DBCompany As New RenbeTix.Database.cDbCompany
    Private WithEvents mo_DBCommon As New RenbeTix.Database.cDbCommon

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    'Welcome
    Friend WithEvents pnlWelcome As System.Windows.Forms.Panel
    'Co Notes
    Friend WithEvents pnlCoNotes As System.Windows.Forms.Panel
    Friend WithEvents lblCoNotes As System.Windows.Forms.Label
    Friend WithEvents lblWelcome_Title As System.Windows.Forms.Label
    Friend WithEvents lblWelcome_Verbiage As System.Windows.Forms.Label
    Friend WithEvents rdoCoNotes_Copy As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCoNotes_DontCopy As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCoNotes_StopAndAsk As System.Windows.Forms.RadioButton
    Friend WithEvents lblCoNotes_Title As System.Windows.Forms.Label
    Friend WithEvents lblCoNotes_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblWelcome As System.Windows.Forms.Label

    'Emp Notes
    Friend WithEvents pnlEmNotes As System.Windows.Forms.Panel
    Friend WithEvents rdoEmNotes_StopAndAsk As System.Windows.Forms.RadioButton
    Friend WithEvents rdoEmNotes_DontCopy As System.Windows.Forms.RadioButton
    Friend WithEvents rdoEmNotes_Copy As System.Windows.Forms.RadioButton
    Friend WithEvents lblEmNotes_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblEmNotes_Title As System.Windows.Forms.Label
    Friend WithEvents lblEmNotes As System.Windows.Forms.Label

    'Inactive
    Friend WithEvents pnlInactive As System.Windows.Forms.Panel
    Friend WithEvents rdoInactive_Remove As System.Windows.Forms.RadioButton
    Friend WithEvents rdoInactive_Archive As System.Windows.Forms.RadioButton
    Friend WithEvents rdoInactive_Inactive As System.Windows.Forms.RadioButton
    Friend WithEvents lblInactive_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblInactive_Title As System.Windows.Forms.Label
    Friend WithEvents lblInactive As System.Windows.Forms.Label
    Friend WithEvents rdoInactive_StopAndAsk As System.Windows.Forms.RadioButton

    'Archive
    Friend WithEvents pnlArchive As System.Windows.Forms.Panel
    Friend WithEvents rdoArchive_StopAndAsk As System.Windows.Forms.RadioButton
    Friend WithEvents rdoArchive_Remove As System.Windows.Forms.RadioButton
    Friend WithEvents rdoArchive_Archive As System.Windows.Forms.RadioButton
    Friend WithEvents lblArchive_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblArchive_Title As System.Windows.Forms.Label
    Friend WithEvents lblArchive As System.Windows.Forms.Label

    'Old Common Folder
    Friend WithEvents pnlOldCommonFolder As System.Windows.Forms.Panel
    Friend WithEvents lblOldCommonFolder_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblOldCommonFolder_Title As System.Windows.Forms.Label
    Friend WithEvents lblOldCommonFolder As System.Windows.Forms.Label
    Friend WithEvents txtOldCommonFolder As System.Windows.Forms.TextBox
    Friend WithEvents btnOldCommonFolder As System.Windows.Forms.Button
    Friend WithEvents lblOldCommonFolder_Data As System.Windows.Forms.Label

    'Provider Selection
    Friend WithEvents pnlProvider As System.Windows.Forms.Panel
    Friend WithEvents lblProvider_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblProvider_Title As System.Windows.Forms.Label
    Friend WithEvents lblProvider As System.Windows.Forms.Label
    Friend WithEvents rdoProvider_JET As System.Windows.Forms.RadioButton
    Friend WithEvents rdoProvider_SQL As System.Windows.Forms.RadioButton

    'JET Common Folder
    Friend WithEvents pnlJETCommonFolder As System.Windows.Forms.Panel
    Friend WithEvents lblJETCommonFolder As System.Windows.Forms.Label
    Friend WithEvents lblJETCommonFolder_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblJETCommonFolder_Title As System.Windows.Forms.Label
    Friend WithEvents lblJETCommonFolder_Data As System.Windows.Forms.Label
    Friend WithEvents txtJETCommonFolder As System.Windows.Forms.TextBox
    Friend WithEvents btnJETCommonFolder As System.Windows.Forms.Button

    'JET Make Database
    Friend WithEvents pnlJETMakeDatabase As System.Windows.Forms.Panel
    Friend WithEvents lblJETMakeDatabase_Verbiage As System.Windows.Forms.Label

End Class
