' Launches the application. It makes the executable's folder the working directory, hands focus to
' any already running copy and quits, then loads the persisted settings into the shared go_Program
' object from modMain. If setup is not complete it starts the setup program and ends. Otherwise it
' compacts the flagged databases, then starts the primary program and ends. CompactDatabases
' replaces go_Program with its argument and reads Persisted and Connection from it.
Imports System.IO

Public Class clsMain

	<STAThread()> _
	Public Shared Sub Main()

		'Constants
		Dim s_ProviderA As String
		s_ProviderA = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="

		Cursor.Current = Cursors.WaitCursor

		Dim s_ExePath As String = Application.ExecutablePath
		s_ExePath = System.IO.Path.GetDirectoryName(s_ExePath)
		' The scratch file "xxx.xxx" in CompactDatabases is a relative path, so it is created in
		' this folder.
		System.IO.Directory.SetCurrentDirectory(s_ExePath)

		Dim oneProcess As New Process
		' A second process with the same name means the program is already running, so that copy
		' is brought forward and this one stops.
		For Each oneProcess In Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)
			If oneProcess.Id <> Process.GetCurrentProcess.Id Then
				AppActivate(oneProcess.Id)
				End
			End If
		Next

		go_Program = New RenbeTix.Common.cProgram
		' Settings must be loaded here because SetupComplete and Persisted.Provider are read from
		' them next.
		go_Program.GetPersistedData()

		If Not go_Program.SetupComplete Then
			' The Finally block ends the process whether or not the start succeeds, so compaction
			' never runs while setup is incomplete.
			Try
				s_ExePath = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
				oneProcess.StartInfo.FileName = System.IO.Path.Combine(s_ExePath, "N" & "06" & "S.exe")
				oneProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
				oneProcess.Start()
				End
			Catch ex As Exception
				MessageBox.Show("The Startup Program is Missing!", "Critical Component Not Found", _
				 MessageBoxButtons.OK, MessageBoxIcon.Error)
			Finally
				End
			End Try
		End If
		CompactDatabases(go_Program)
		StartPrimary()
	End Sub

	''' <summary>
	''' Compacts every company flagged Compact in the common database and clears its flag; on Jet the
	''' common database is compacted too. Main runs it once setup is complete.
	''' </summary>
	Public Shared Sub CompactDatabases(ByVal ao_Program As RenbeTix.Common.cProgram)
		Dim s_ProviderA As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
		go_Program = ao_Program
		' A SQL provider shrinks each database by name, while any other provider is treated as Jet
		' files compacted on disk.
		Select Case go_Program.Persisted.Provider
			Case RenbeTix.Support.cEnumB.Provider.SQL
				Try
					If go_Program.SetCmnConnection Then
						Dim o_Command As New OleDb.OleDbCommand
						go_Program.Connection.Open()
						o_Command.Connection = go_Program.Connection
						o_Command.CommandText = "SELECT Id, FileSpec FROM aCompany WHERE Compact <> 0"
						Dim o_Adapter As New OleDb.OleDbDataAdapter
						o_Adapter.SelectCommand = o_Command
						Dim o_DataTable As New DataTable
						o_Adapter.Fill(o_DataTable)
						Dim s_FileSpec As String
						For Each o_DataRow As DataRow In o_DataTable.Rows
							s_FileSpec = CType(o_DataRow.Item("FileSpec"), String)
							' Closing brackets are doubled so the name stays one bracketed
							' identifier, for example a]b becomes [a]]b].
							o_Command.CommandText = "DBCC SHRINKDATABASE([" & s_FileSpec.Replace("]", "]]") & "])"
							o_Command.ExecuteNonQuery()
							' The flag is cleared only after the shrink succeeds. An exception
							' ends the loop silently and leaves the later rows flagged for the
							' next start.
							o_Command.CommandText = "UPDATE aCompany SET Compact = 0 WHERE Id = " & CStr(CType(o_DataRow.Item("Id"), Integer))
							o_Command.ExecuteNonQuery()
						Next
					End If
				Catch ex As Exception
				End Try

			Case Else
				Try
					If go_Program.SetCmnConnection Then
						Dim o_Command As New OleDb.OleDbCommand
						go_Program.Connection.Open()
						o_Command.Connection = go_Program.Connection
						o_Command.CommandText = "SELECT Id, FileSpec FROM aCompany WHERE Compact <> 0"
						Dim o_Adapter As New OleDb.OleDbDataAdapter
						o_Adapter.SelectCommand = o_Command
						Dim o_DataTable As New DataTable
						o_Adapter.Fill(o_DataTable)
						Dim s_FileSpec As String
						For Each o_DataRow As DataRow In o_DataTable.Rows
							' An old scratch file is removed first because the compact call needs
							' a destination that does not yet exist.
							If File.Exists("xxx.xxx") Then
								File.Delete("xxx.xxx")
							End If
							s_FileSpec = CType(o_DataRow.Item("FileSpec"), String)
							Dim o_JetEngine As New JRO.JetEngine
							' The database is compacted into the scratch file as Engine Type 5.
							' The copy then overwrites the original file.
							o_JetEngine.CompactDatabase(s_ProviderA & s_FileSpec, s_ProviderA & "xxx.xxx;Jet OLEDB:Engine Type=5")
							File.Copy("xxx.xxx", s_FileSpec, True)
							If File.Exists("xxx.xxx") Then
								File.Delete("xxx.xxx")
							End If
							o_Command.CommandText = "UPDATE aCompany SET Compact = 0 WHERE Id = " & CStr(CType(o_DataRow.Item("Id"), Integer))
							o_Command.ExecuteNonQuery()
						Next
					End If
				Catch ex As Exception
				Finally
					' The common connection is closed before the common database file itself is
					' compacted below.
					If go_Program.Connection.State <> ConnectionState.Closed Then
						go_Program.Connection.Close()
					End If
				End Try

				Try
					If File.Exists("xxx.xxx") Then
						File.Delete("xxx.xxx")
					End If
					' The common database file sits in the persisted Jet common folder.
					Dim s_CmnFileSpec As String = go_Program.Persisted.JETCommonFolder & "\N" & "06" & ".cmn"
					Dim o_JetEngine As New JRO.JetEngine
					o_JetEngine.CompactDatabase(s_ProviderA & s_CmnFileSpec, s_ProviderA & "xxx.xxx;Jet OLEDB:Engine Type=5")
					File.Copy("xxx.xxx", s_CmnFileSpec, True)
					If File.Exists("xxx.xxx") Then
						File.Delete("xxx.xxx")
					End If
				Catch ex As Exception
				End Try

		End Select
	End Sub

	''' <summary>
	''' Starts the main program beside this one and ends this process.
	''' </summary>
	Private Shared Sub StartPrimary()
		Dim s_ExePath As String
		Dim oneProcess As New Process

		Try
			s_ExePath = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
			oneProcess.StartInfo.FileName = System.IO.Path.Combine(s_ExePath, "N" & "06" & "P.exe")
			oneProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
			' The primary program is started with /NOSPLASH.
			oneProcess.StartInfo.Arguments = "/NOSPLASH"
			oneProcess.Start()
		Catch ex As Exception
			MessageBox.Show("The primary program is missing!", "Critical Component Not Found", _
			 MessageBoxButtons.OK, MessageBoxIcon.Error)
		Finally
			' The cursor is restored and the process ends, even when the start fails.
			Cursor.Current = Cursors.Default
			End
		End Try

	End Sub

End Class
