' Stand-in for JRO.JetEngine (Jet and Replication Objects): CompactDatabase copies a Jet database into a new,
' compacted file. Here a Jet file is a SQLite file, so the copy is SQLite's VACUUM INTO.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace JRO

    Public Class JetEngine

        ''' <summary>Compacts the database of SourceConnection into the (new) file of Destconnection. Both are Jet
        ''' connection strings ("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=..."). The target must not exist.</summary>
        Public Sub CompactDatabase(ByVal SourceConnection As String, ByVal Destconnection As String)
            Dim ls_Source As String = DataSource(SourceConnection)
            Dim ls_Target As String = DataSource(Destconnection)
            If Not File.Exists(ls_Source) Then
                Throw New Runtime.InteropServices.COMException("Could not find file '" & ls_Source & "'.", -2147467259)
            End If
            If File.Exists(ls_Target) Then
                Throw New Runtime.InteropServices.COMException("Database already exists.", -2147217897)
            End If
            Using lo_Conn As New SqliteConnection("Data Source=" & ls_Source & ";Version=3;Pooling=False;FailIfMissing=True")
                lo_Conn.Open()
                Using lo_Cmd As New SqliteCommand("VACUUM INTO @f", lo_Conn)
                    lo_Cmd.Parameters.Add(New SqliteParameter("@f", ls_Target))
                    lo_Cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub

        ''' <summary>The file of a Jet connection string, as a path of this machine (backslashes, any case).</summary>
        Private Shared Function DataSource(ByVal as_Connection As String) As String
            Dim lo_M As Match = Regex.Match(as_Connection, "(?:^|;)\s*Data\s*Source\s*=\s*([^;]*)", RegexOptions.IgnoreCase)
            Dim ls_Path As String = If(lo_M.Success, lo_M.Groups(1).Value.Trim().Trim(""""c), as_Connection.Trim())
            If Path.DirectorySeparatorChar <> "\"c Then ls_Path = ls_Path.Replace("\"c, "/"c)
            ls_Path = Path.GetFullPath(ls_Path)
            If File.Exists(ls_Path) OrElse Path.DirectorySeparatorChar = "\"c Then Return ls_Path
            Dim ls_Dir As String = Path.GetDirectoryName(ls_Path)
            If Directory.Exists(ls_Dir) Then
                For Each ls_Entry As String In Directory.GetFiles(ls_Dir)
                    If String.Equals(Path.GetFileName(ls_Entry), Path.GetFileName(ls_Path), StringComparison.OrdinalIgnoreCase) Then Return ls_Entry
                Next
            End If
            Return ls_Path
        End Function

    End Class

End Namespace
