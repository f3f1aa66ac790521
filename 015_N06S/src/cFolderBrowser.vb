''' <summary>
''' Lets the user pick a folder. DirectoryPath is "" when the dialog is cancelled.
''' </summary>
Public Class cFolderBrowser

    Private ms_Description As String = ""
    Private ms_DirectoryPath As String = ""

    Public Function ShowDialog() As DialogResult

        Dim lo_Dialog As New FolderBrowserDialog
        Dim le_Result As DialogResult

        lo_Dialog.Description = ms_Description
        le_Result = lo_Dialog.ShowDialog()
        If le_Result = DialogResult.OK Then
            ms_DirectoryPath = lo_Dialog.SelectedPath
        Else
            ms_DirectoryPath = ""
        End If
        lo_Dialog.Dispose()
        Return le_Result

    End Function

    Public Property Description() As String
        Get
            Return ms_Description
        End Get
        Set(ByVal Value As String)
            ms_Description = Value
        End Set
    End Property

    Public ReadOnly Property DirectoryPath() As String
        Get
            Return ms_DirectoryPath
        End Get
    End Property

End Class
