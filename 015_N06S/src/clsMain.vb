Imports RenbeTix.Common

''' <summary>
''' Start of the setup program: loads the persisted settings, builds the globals of modMain and
''' opens the main window (fMain) with its button menu (fMenu). mainRun hands over to the main
''' program once setup is complete.
''' </summary>
Public Class clsMain

    <STAThread()> _
    Public Shared Sub Main()

        Application.EnableVisualStyles()
        Application.DoEvents()

        ' Relative names resolve beside the executable.
        System.IO.Directory.SetCurrentDirectory(System.IO.Path.GetDirectoryName(Application.ExecutablePath))

        go_Program = New RenbeTix.Common.cProgram
        go_Program.GetPersistedData()
        go_FormStack = New RenbeTix.Common.cFormStack

        fMain = New frmMain
        fMain.Text = go_Program.Name
        fMenu = New frmMenu
        fMenu.MdiParent = fMain
        fMenu.Show()

        Application.Run(fMain)

    End Sub

    ''' <summary>
    ''' Starts the main program from this program's folder and ends setup.
    ''' </summary>
    Public Shared Sub mainRun()

        Dim lo_Process As New Process

        Try
            lo_Process.StartInfo.FileName = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(Application.ExecutablePath), "N" & "06" & "P.exe")
            lo_Process.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            lo_Process.Start()
        Catch ex As Exception
            MessageBox.Show("The primary program is missing!", "Critical Component Not Found", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        End

    End Sub

End Class
