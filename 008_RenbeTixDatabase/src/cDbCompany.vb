' Creates a new company database, either as a Jet file or as a database on a SQL Server, and
' passes an open connection to InitializeDatabase to build its contents. CreateJet normalizes the
' file spec, checks its folder through CheckDir, creates an empty file with
' cDbCommon.CreateEmptyDB and opens it over OLE DB. CreateSQL checks the name, runs CREATE
' DATABASE on a server-level connection, then reconnects to that catalog to initialize it. Both
' return a cEnumB.NewCoStatus value instead of throwing, and show unexpected exceptions in a
' message box.
Imports System.IO
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.Support.cGenB
Imports System.Windows.Forms

Partial Public Class cDbCompany

#Region " Public Events "
   Public Event WayPoint As WayPointEventHandler
#End Region

#Region " Class Constants "

#End Region

#Region " Local Constants "

#End Region

#Region " Class Properties "

#End Region

#Region " Class Variables "
  Private Shared mi_IdStateWH As Integer
  Private Shared mi_IdStateUI As Integer
  Private Shared mi_IdStateTax As Integer
#End Region

#Region " Local Properties "

#End Region

#Region " Local Variables "

#End Region

#Region "Create JET Database"
   ''' <summary>
   ''' as_FileSpec is ByRef, so the caller gets back the final full path, for example "Acme" becomes
   ''' the startup folder plus "\Acme.D06".
   ''' </summary>
   Public Function CreateJet( _
         ByVal as_CompanyName As String, _
         ByVal as_Version As String, _
         ByRef as_FileSpec As String) As cEnumB.NewCoStatus

      If as_CompanyName.Trim = "" Then
         Return cEnumB.NewCoStatus.BadCompanyName
      End If

      If as_FileSpec.Trim = "" Then
         Return cEnumB.NewCoStatus.BadJetFileSpec
      End If

      ' Path.HasExtension treats "Acme." as having no extension, so without the added "X" the spec
      ' would become "Acme..D06"; with it, "Acme.X" is changed to "Acme.D06".
      If Right(as_FileSpec, 1) = "." Then
         as_FileSpec = as_FileSpec & "X"
      End If
      ' Any existing extension is replaced, so "Data.txt" becomes "Data.D06".
      If Path.HasExtension(as_FileSpec) Then
         as_FileSpec = Path.ChangeExtension(as_FileSpec, "D06")
      Else
         as_FileSpec = as_FileSpec & ".D" & "06"
      End If

      ' After the extension step the spec has at least four characters, so both Substring calls
      ' are in range. A drive letter, UNC prefix or (under Mono) a leading "/" counts as absolute;
      ' anything else goes under the startup folder.
      If as_FileSpec.Substring(1, 1) = ":" OrElse _
         as_FileSpec.Substring(0, 2) = "\\" OrElse _
         as_FileSpec.Substring(0, 1) = "/" Then
      Else
         as_FileSpec = Application.StartupPath & "\" & as_FileSpec
      End If

      ' An existing file is never overwritten; the caller gets JetFileExists with the resolved
      ' path in as_FileSpec.
      If File.Exists(as_FileSpec) Then
         Return cEnumB.NewCoStatus.JetFileExists
      End If


      Try
         Dim lo_FileInfo As New FileInfo(as_FileSpec)
         ' A False from CheckDir, or any exception while resolving the directory name, maps to
         ' DbDirectorySetupFailure.
         If CheckDir(lo_FileInfo.DirectoryName) = False Then
            Return cEnumB.NewCoStatus.DbDirectorySetupFailure
         End If
      Catch
         Return cEnumB.NewCoStatus.DbDirectorySetupFailure
      End Try


      Try
         cDbCommon.CreateEmptyDB(as_FileSpec)
      Catch ex As Exception
         Return cEnumB.NewCoStatus.JetFileCreateFailure
      End Try

      ' The file must exist afterwards even when CreateEmptyDB raised no exception.
      If Not File.Exists(as_FileSpec) Then
         Return cEnumB.NewCoStatus.JetFileCreateFailure
      End If

      Dim lo_Connection As New OleDbConnection
      lo_Connection.ConnectionString = _
         "Provider=Microsoft.Jet.OLEDB.4.0;" & _
         "Data Source =" & as_FileSpec


      Try
         lo_Connection.Open()

         ' The name "_NULL_" yields an empty but openable file that skips InitializeDatabase and
         ' still reports NoError.
         If as_CompanyName = "_NULL_" Then
            Return cEnumB.NewCoStatus.NoError
         End If
         If InitializeDatabase(lo_Connection, as_CompanyName, as_Version) Then
            Return cEnumB.NewCoStatus.NoError
         Else
            Return cEnumB.NewCoStatus.JetFileCreateFailure
         End If

      Catch ex As Exception
         MessageBox.Show(ex.ToString)
         Return cEnumB.NewCoStatus.JetFileCreateFailure
      Finally
         ' Runs on every return inside the Try, including the early NoError returns, so the
         ' connection is not left open.
         If lo_Connection.State = ConnectionState.Open Then lo_Connection.Close()
      End Try

   End Function
#End Region

#Region " Create SQL Database "
   Public Function CreateSQL( _
          ByVal as_CompanyName As String, _
          ByVal as_Version As String, _
          ByVal ao_SQLSetup As cSQLSetup, _
          ByVal as_DatabaseName As String) As cEnumB.NewCoStatus


      ' Trimming first means "  Acme " is checked and created as "Acme".
      as_DatabaseName = as_DatabaseName.Trim

      If as_CompanyName.Trim = "" Then
         Return cEnumB.NewCoStatus.BadCompanyName
      End If

      If as_DatabaseName.Trim = "" Then
         Return cEnumB.NewCoStatus.BadSqlDatabase
      End If


      'SQL database names can't contain certain characters.
      Dim lsa_ExcludedChars() As String = New String() _
         {" ", "(", ")", "{", "}", "[", "]", ",", ".", "<", ">", "'", "&"}
      Dim li_ExcludedChar As Integer
      ' A name such as "My Co" fails on the space before any connection is made; rejecting "[" and
      ' "]" also keeps the name inside the bracket quoting of CREATE DATABASE.
      For li_ExcludedChar = 0 To lsa_ExcludedChars.Length - 1
         If as_DatabaseName.IndexOf(lsa_ExcludedChars(li_ExcludedChar)) <> -1 Then
            Return cEnumB.NewCoStatus.IllegalCharInName
         End If
      Next


      Dim lo_Cn As OleDbConnection = Nothing
      Try
         Dim ls_ConnectString As String

         ' PasswordOption True selects Windows integrated security; otherwise embedded double
         ' quotes in the user name and password are doubled so each value stays inside its quotes.
         If ao_SQLSetup.PasswordOption Then
            ' *** No User ID and Password ***
            ls_ConnectString = "Provider=SQLOLEDB.1;" & _
               "Persist Security Info=False;" & _
               "Integrated Security=SSPI;" & _
               "Data Source=" & ao_SQLSetup.ServerName & ";"
         Else
            ' *** User ID and Password ***
            ls_ConnectString = "Provider=SQLOLEDB.1;" & _
               "Persist Security Info=False;" & _
               "User ID=""" & Replace(ao_SQLSetup.UserName, """", """""") & _
               """;Password=""" & Replace(ao_SQLSetup.Password, """", """""") & _
               """;Data Source=" & ao_SQLSetup.ServerName & ";"
         End If


         lo_Cn = New OleDbConnection(ls_ConnectString)
         lo_Cn.Open()

         Dim ls_SQL As String
         Dim lo_Command As OleDbCommand

         ' *** CREATE THE DATABASE ***
         ls_SQL = "CREATE DATABASE [" & as_DatabaseName & "]"
         lo_Command = New OleDbCommand(ls_SQL, lo_Cn)
         lo_Command.ExecuteNonQuery()
         ' The server-level connection is closed because initialization needs a new connection
         ' bound to the new catalog.
         lo_Cn.Close()

         ' *** CREATE SYSTEM TABLES ***
         ls_ConnectString = ls_ConnectString & "Initial Catalog = " & as_DatabaseName
         lo_Cn = New OleDbConnection(ls_ConnectString)
         lo_Cn.Open()
         ' The result is stored so the connection can be closed before the status is chosen.
         Dim lb_Initialized As Boolean = InitializeDatabase(lo_Cn, as_CompanyName, as_Version)
         lo_Cn.Close()
         If lb_Initialized Then
            Return cEnumB.NewCoStatus.NoError
         Else
            Return cEnumB.NewCoStatus.JetFileCreateFailure
         End If

      Catch ex As System.Data.OleDb.OleDbException
         ' This ErrorCode is the one treated as an already existing database; any other OLE DB
         ' error shows its code and returns DatabaseError.
         If ex.ErrorCode = -2147217900 Then
            Return cEnumB.NewCoStatus.DatabaseAlreadyExists
         Else
            MessageBox.Show(ex.ErrorCode.ToString)
            Return cEnumB.NewCoStatus.DatabaseError
         End If
      Catch ex As Exception
         MessageBox.Show(ex.ToString)
         Return cEnumB.NewCoStatus.DatabaseError
      Finally
         ' Disposes whichever connection lo_Cn holds when the method exits, which is the catalog
         ' connection once the CREATE DATABASE step has passed.
         If lo_Cn IsNot Nothing Then lo_Cn.Dispose()
      End Try

   End Function
#End Region

End Class
