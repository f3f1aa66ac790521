Imports RenbeTix.Database

Public Class clsConNemesis_Support
    ''' <summary>
    ''' Copies a database by backing up as_OldDB and restoring it as as_NewDB. The data file name
    ''' has as_OldRoot replaced by as_NewRoot. Returns dbeGet when the old file path can't be found
    ''' or an error other than a database error stops the copy, dbeNotEncrypted (access denied) on a
    ''' database error, dbeExists when as_NewDB already exists, and dbeNone on success.
    ''' </summary>
    Public Shared Function SQLDB_Copy(ByVal as_OldDB As String, ByVal as_NewDB As String, ByVal ao_SQLSetup As cSQLSetup, _
        ByVal as_OldRoot As String, ByVal as_NewRoot As String) As cDbCommon.CommonDataReturnCode
        'let's copy the database
        Dim l_Con As New OleDb.OleDbConnection

        Try
            Dim l_ConString As String
            Dim l_Com As New OleDb.OleDbCommand
            Dim l_Read As OleDb.OleDbDataReader
            Dim l_OldFilePath As String
            Dim l_NewFilePath As String
            Dim l_RootPath As String

            'build the connection string
            If ao_SQLSetup.PasswordOption = True Then
                l_ConString = "Provider=SQLOLEDB.1;Persist Security Info=False;Integrated Security=SSPI;Persist Security Info=False;Data Source=" & ao_SQLSetup.ServerName
            Else
                l_ConString = "Provider=SQLOLEDB.1;Persist Security Info=False;Persist Security Info=False;User ID=""" & Replace(ao_SQLSetup.UserName, """", """""") & """;Password=""" & Replace(ao_SQLSetup.Password, """", """""") & """;Data Source=" & ao_SQLSetup.ServerName
            End If

            'open the connection
            l_Con = New OleDb.OleDbConnection
            l_Con.ConnectionString = l_ConString
            l_Con.Open()

            'create the command
            l_Com = New OleDb.OleDbCommand
            l_Com.Connection = l_Con

            'get the old database path
            l_Com.CommandText = "sp_helpdb @dbname='" & Replace(as_OldDB, "'", "''") & "'"
            Try
                l_Read = l_Com.ExecuteReader
                ' sp_helpdb returns the database summary first and the file list second.
                ' NextResult skips to the file list, which has the Name and FileName columns.
                l_Read.NextResult()
                Do Until l_Read.Read = False
                    ' Only the file whose logical name equals the database name is used. For
                    ' example, "D:\Data\Pay2005.mdf" with roots "2005" and "2006" gives
                    ' "D:\Data\Pay2006". The extensions are added at restore.
                    If Trim(CStr(l_Read("Name"))) = as_OldDB Then
                        '--get the old path--
                        l_OldFilePath = Trim(CStr(l_Read("FileName")))
                        '--get the directory--
                        l_RootPath = System.IO.Path.GetDirectoryName(l_OldFilePath)
                        '--build the new path--
                        l_NewFilePath = l_RootPath & "\" & System.IO.Path.GetFileNameWithoutExtension(l_OldFilePath).Replace(as_OldRoot, as_NewRoot)
                        Exit Do
                    End If
                Loop
                l_Read.Close()
            Catch ex As Exception
                If l_Con.State Then
                    l_Con.Close()
                End If
                Return cDbCommon.CommonDataReturnCode.dbeGet
            End Try

            'verify we have a path
            If l_RootPath = "" Then
                If l_Con.State Then
                    l_Con.Close()
                End If
                Return cDbCommon.CommonDataReturnCode.dbeGet
            End If

            'see if the new database already exists
            l_Com.CommandText = "sp_helpdb @dbname='" & Replace(as_NewDB, "'", "''") & "'"
            ' sp_helpdb raises an error for an unknown database name. Success here means as_NewDB
            ' exists, and the copy stops rather than restoring over it.
            Try
                l_Read = l_Com.ExecuteReader
                l_Read.Close()
                'this db already exists
                If l_Con.State Then
                    l_Con.Close()
                End If
                Return cDbCommon.CommonDataReturnCode.dbeExists
            Catch ex As Exception
                'this db does not exist - yeah!
            End Try

            'then make a backup
            l_Com.CommandText = "BACKUP DATABASE [" & Replace(as_OldDB, "]", "]]") & "] TO DISK='PSXfer.bak' WITH INIT"
            l_Com.ExecuteNonQuery()

            'then restore the database
            l_Com.CommandText = "RESTORE FILELISTONLY FROM DISK = 'PSXfer.bak'"
            l_Com.ExecuteNonQuery()
            ' The MOVE clauses expect the logical file names to be as_OldDB and as_OldDB & "_log".
            ' Both new files share l_NewFilePath and differ only by extension.
            l_Com.CommandText = "RESTORE DATABASE [" & Replace(as_NewDB, "]", "]]") & "] FROM DISK = 'PSXfer.bak' WITH MOVE '" & Replace(as_OldDB, "'", "''") & "' TO '" & Replace(l_NewFilePath, "'", "''") & ".mdf', MOVE '" & Replace(as_OldDB, "'", "''") & "_log' TO '" & Replace(l_NewFilePath, "'", "''") & ".ldf'"
            l_Com.ExecuteNonQuery()

            'close the connection
            If l_Con.State Then
                l_Con.Close()
            End If

            'return a success code
            Return cDbCommon.CommonDataReturnCode.dbeNone
        Catch ex As OleDb.OleDbException
            If l_Con.State Then
                l_Con.Close()
            End If
            Return cDbCommon.CommonDataReturnCode.dbeNotEncrypted
        Catch ex As Exception
            If l_Con.State Then
                l_Con.Close()
            End If
            Return cDbCommon.CommonDataReturnCode.dbeGet
        End Try
    End Function

    ''' <summary>
    ''' Drops as_DBName. Returns dbeGet when sp_helpdb raises an error for the name, dbeDelete when
    ''' the DROP fails, and dbeNone on success.
    ''' </summary>
    Public Shared Function SQLDB_Delete(ByVal as_DBName As String, ByVal ao_SQLSetup As cSQLSetup) As cDbCommon.CommonDataReturnCode
        'let's delete the database
        Dim l_Con As New OleDb.OleDbConnection

        Try
            Dim l_ConString As String
            Dim l_Com As New OleDb.OleDbCommand
            Dim l_Read As OleDb.OleDbDataReader

            'build the connection string
            If ao_SQLSetup.PasswordOption = True Then
                l_ConString = "Provider=SQLOLEDB.1;Persist Security Info=False;Integrated Security=SSPI;Persist Security Info=False;Data Source=" & ao_SQLSetup.ServerName
            Else
                l_ConString = "Provider=SQLOLEDB.1;Persist Security Info=False;Persist Security Info=False;User ID=""" & Replace(ao_SQLSetup.UserName, """", """""") & """;Password=""" & Replace(ao_SQLSetup.Password, """", """""") & """;Data Source=" & ao_SQLSetup.ServerName
            End If

            'open the connection
            l_Con = New OleDb.OleDbConnection
            l_Con.ConnectionString = l_ConString
            l_Con.Open()

            'create the command
            l_Com = New OleDb.OleDbCommand
            l_Com.Connection = l_Con

            'see if the database even exists
            l_Com.CommandText = "sp_helpdb @dbname='" & Replace(as_DBName, "'", "''") & "'"
            ' Only an error from sp_helpdb stops the drop. Whether the loop finds a matching row
            ' does not change what happens next.
            Try
                l_Read = l_Com.ExecuteReader
                l_Read.NextResult()
                Do Until l_Read.Read = False
                    If Trim(CStr(l_Read("Name"))) = as_DBName Then
                        Exit Do
                    End If
                Loop
                l_Read.Close()
            Catch ex As Exception
                If l_Con.State Then
                    l_Con.Close()
                End If
                Return cDbCommon.CommonDataReturnCode.dbeGet
            End Try

            'then delete the database
            Try
                ' Closing brackets are doubled so the name can't end the bracketed identifier
                ' early.
                l_Com.CommandText = "DROP DATABASE [" & Replace(as_DBName, "]", "]]") & "]"
                l_Com.ExecuteNonQuery()
            Catch ex As Exception
                If l_Con.State Then
                    l_Con.Close()
                End If
                Return cDbCommon.CommonDataReturnCode.dbeDelete
            End Try

            'close the connection
            If l_Con.State Then
                l_Con.Close()
            End If

            'return a success code
            Return cDbCommon.CommonDataReturnCode.dbeNone
        Catch ex As Exception
            If l_Con.State Then
                l_Con.Close()
            End If
            Return cDbCommon.CommonDataReturnCode.dbeDelete
        End Try
    End Function

    ''' <summary>
    ''' Returns False when the sp_helpdb lookup raises an error, which it does for an unknown name.
    ''' </summary>
    Public Shared Function SQLDB_Exist(ByVal as_DBName As String, ByVal ao_SQLSetup As cSQLSetup) As Boolean
        'let's see if the database exists

        Try
            Dim l_Con As New OleDb.OleDbConnection
            Dim l_Com As New OleDb.OleDbCommand
            Dim l_Read As OleDb.OleDbDataReader
            Dim l_ConString As String

            'build the connection string
            If ao_SQLSetup.PasswordOption = True Then
                l_ConString = "Provider=SQLOLEDB.1;Persist Security Info=False;Integrated Security=SSPI;Persist Security Info=False;Data Source=" & ao_SQLSetup.ServerName
            Else
                l_ConString = "Provider=SQLOLEDB.1;Persist Security Info=False;Persist Security Info=False;User ID=""" & Replace(ao_SQLSetup.UserName, """", """""") & """;Password=""" & Replace(ao_SQLSetup.Password, """", """""") & """;Data Source=" & ao_SQLSetup.ServerName
            End If

            'open the connection
            l_Con = New OleDb.OleDbConnection
            l_Con.ConnectionString = l_ConString
            l_Con.Open()

            'create the command
            l_Com = New OleDb.OleDbCommand
            l_Com.Connection = l_Con

            'see if the database even exists
            l_Com.CommandText = "sp_helpdb @dbname='" & Replace(as_DBName, "'", "''") & "'"
            Try
                l_Read = l_Com.ExecuteReader
                l_Read.NextResult()
                Do Until l_Read.Read = False
                    If Trim(CStr(l_Read("Name"))) = as_DBName Then
                        Exit Do
                    End If
                Loop
                l_Read.Close()
            Catch ex As Exception
                If l_Con.State Then
                    l_Con.Close()
                End If
                Return False
            End Try

            'close the connection
            If l_Con.State Then
                l_Con.Close()
            End If

            'return a success code
            Return True
        Catch ex As Exception
        End Try
    End Function

End Class
