' Converts one company's data from an older program's database into the current program's format,
' and shows progress in txtCoConvert. Convert_Company_Nemesis copies the old company database (SQL
' through a support routine, JET by file copy), points its aCompany row at the copy and then
' upgrades it in place. Convert_Company_Solvino creates an empty database instead and fills it
' list by list, reading the old data file through mo_OldCNN. Both loop until a target database is
' made or the user gives up, and both set go_Company, which every later step reads. Both then
' rotate the user's recent-company list.
#Region " Imports "
Imports System.IO
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.Database
#End Region

Partial Public Class frmWizard
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Uses the company entry at mo_Converter.IndexCurrentCompany. Returns True when the company was
  ''' converted, skipped or refused. Returns False only when the user chose to enter a different
  ''' database name after finding that the target already exists.
  ''' </summary>
  Private Function Convert_Company_Nemesis() As Boolean
    Dim lo_Cmd As OleDbCommand
    Dim lb_Quit As Boolean
    Dim lb_DeleteOld As Boolean
    Dim lb_CreatedNewDatabase As Boolean
    Dim lo_Co As clsOldCompany
    Dim ls_Msg As String
    Dim li_CoCount As Int32

    ' lo_Co.Record is used below as the aCompany Id whose FileSpec, Status and Compact are
    ' rewritten once the copy succeeds.
    lo_Co = CType(mo_Converter.CoAL.Item(mo_Converter.IndexCurrentCompany), clsOldCompany)

    'Print Out What Is Being Transfered
    lb_DeleteOld = True
    ' Replaces the whole log, unlike the Solvino path, which appends.
    Me.txtCoConvert.Text = "Transfering: " & mo_Converter.CoName & "..." & vbCrLf
    ' Lets the text box repaint before the long-running work starts.
    Application.DoEvents()

    ' Check For Multiple Companies
    If go_Program.Feature(cEnumB.ProgramFeature.MultipleCompanies) = False Then
      ' In a single-company edition that already has a company, the transfer may continue only if
      ' the target is the same active company. The count of active aCompany rows with this
      ' FileSpec decides it: 0 means a different company exists and the transfer is refused.
      If go_Program.GetCompanyCount > 0 Then
        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = go_Program.Connection
        lo_Cmd.Connection.Open()
        lo_Cmd.CommandText = "SELECT COUNT(*) FROM aCompany WHERE " & _
                             "FileSpec = ? AND " & _
                             "Status = " & CStr(cEnum.Status.Active)
        ' The inner If picks the SQL database name or the JET file spec by provider, and the outer
        ' If sends a Nothing value as an empty string.
        lo_Cmd.Parameters.AddWithValue("@FileSpec", If(If(mo_Converter.NEW_Provider = cEnumB.Provider.SQLOLEDB, mo_Converter.NEW_SQLCoDBName, mo_Converter.NEW_JETCoFileSpec), String.Empty))
        li_CoCount = CType(lo_Cmd.ExecuteScalar, Integer)
        lo_Cmd.Connection.Close()
        If li_CoCount = 0 Then
          ls_Msg = "This edition of " & go_Program.Name & _
                     " does not support multiple companies. " & _
                     "A company already exists, and you are attempting to transfer " & _
                     "data from a different company. You must delete the current company before you " & _
                     "can transfer any more data."
          MessageBox.Show(ls_Msg, "Multiple Companies Unavailable", MessageBoxButtons.OK, MessageBoxIcon.Warning)
          ' A refusal returns True, the same as a user choosing to skip, so it is not treated as a
          ' request to re-enter a name.
          Return True
        End If
      End If
    End If

    ' Each pass tries to create the target database once. lb_DeleteOld is set back to True only
    ' after the old target was deleted for overwriting, or after a failed common-database update,
    ' so the copy is attempted again.
    While lb_DeleteOld = True
      Select Case mo_Converter.NEW_Provider

        Case cEnumB.Provider.SQLOLEDB
          ' Copy Database To SQL
          Select Case clsConNemesis_Support.SQLDB_Copy(mo_Converter.OLD_SQLCoDBName, mo_Converter.NEW_SQLCoDBName, mo_Converter.NEW_SQLSetup, "N" & mo_Converter.OLD_Year2, "N06")
            ' Yes deletes the existing database and loops to copy again. No asks a second
            ' question: Yes returns False so a new name can be entered, and No skips the company.
            Case cDbCommon.CommonDataReturnCode.DatabaseAlreadyExists
              ls_Msg = mo_Converter.NEW_SQLCoDBName & " already exists." & vbCrLf & vbCrLf
              ls_Msg = ls_Msg & "Do you want to overwrite the current database with data for '" & mo_Converter.CoName & "'?"
              If MessageBox.Show(ls_Msg, "Database Already Exists", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                ' Delete The Database First And Try Again
                If clsConNemesis_Support.SQLDB_Delete(mo_Converter.NEW_SQLCoDBName, mo_Converter.NEW_SQLSetup) = cDbCommon.CommonDataReturnCode.Success Then
                  ' Setting the flag again sends the While loop round for another copy now that
                  ' the old database is gone.
                  lb_DeleteOld = True
                Else
                  ' Delete Failed
                  ls_Msg = "Unable to delete the database.  Make sure it is not in use by another program."
                  MessageBox.Show(ls_Msg, "Delete Database Failed", MessageBoxButtons.OK)
                  ' A failed delete ends the loop without a database, and the method returns True.
                  lb_DeleteOld = False
                  lb_CreatedNewDatabase = False
                  lb_Quit = True
                End If
              Else
                ls_Msg = "If you want to enter a different database for this company then click 'Yes'.  If you just want to skip this company then click 'No'."
                If MessageBox.Show(ls_Msg, "Database Already Exists", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                  lb_CreatedNewDatabase = False
                  lb_Quit = False
                  lb_DeleteOld = False
                Else
                  lb_CreatedNewDatabase = False
                  lb_Quit = True
                  lb_DeleteOld = False
                  Me.txtCoConvert.Text = Me.txtCoConvert.Text & "Conversion Interrupted" & vbCrLf
                End If
              End If
            Case cDbCommon.CommonDataReturnCode.DatabaseNotFound
              ls_Msg = "The database for '" & mo_Converter.CoName & "' could not be found."
              MessageBox.Show(ls_Msg, "No Database", MessageBoxButtons.OK, MessageBoxIcon.Warning)
              lb_CreatedNewDatabase = False
              lb_Quit = True
              lb_DeleteOld = False
            Case cDbCommon.CommonDataReturnCode.DatabaseAccessDenied
              ls_Msg = "The database for '" & mo_Converter.CoName & "' was found but access was denied.  Make sure that any program using this database is closed and that you have permission to use this database."
              MessageBox.Show(ls_Msg, "No Database Access", MessageBoxButtons.OK, MessageBoxIcon.Warning)
              lb_CreatedNewDatabase = False
              lb_Quit = True
              lb_DeleteOld = False
            ' go_Company is opened on the new database before the common data is updated, so it is
            ' set even if the update below fails.
            Case Else
              ' Successfull
              go_Company = New clsCo(go_Program.Connection, cEnumB.Provider.SQLOLEDB, mo_Converter.NEW_SQLSetup)
              go_Company.Open(mo_Converter.NEW_SQLCoDBName)
              Try
                ' The three updates share one connection open, and the Finally below closes it
                ' whether or not they succeed.
                go_Program.Connection.Open()
                lo_Cmd = New OleDbCommand
                lo_Cmd.Connection = go_Program.Connection
                lo_Cmd.CommandText = "UPDATE aCompany SET FileSpec = ? WHERE Id = " & CStr(lo_Co.Record)
                lo_Cmd.Parameters.AddWithValue("@FileSpec", If(mo_Converter.NEW_SQLCoDBName, String.Empty))
                lo_Cmd.ExecuteNonQuery()
                ' Clears the FileSpec parameter before the next statements, which have no
                ' placeholder.
                lo_Cmd.Parameters.Clear()
                lo_Cmd.CommandText = "UPDATE aCompany SET Status = '" & CStr(cEnum.Status.Active) & "' WHERE Id = " & CStr(lo_Co.Record)
                lo_Cmd.ExecuteNonQuery()
                lo_Cmd.CommandText = "UPDATE aCompany Set Compact = 1 WHERE Id = " & CStr(lo_Co.Record)
                lo_Cmd.ExecuteNonQuery()
                lb_CreatedNewDatabase = True
                lb_DeleteOld = False
                ' Success ends the loop with lb_CreatedNewDatabase True, which starts the data
                ' conversion below.
                lb_Quit = True
              Catch
                ls_Msg = "Unable to update the common database for '" & mo_Converter.CoName & "'."
                MessageBox.Show(ls_Msg, "Can't Update", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                lb_CreatedNewDatabase = False
                ' A failed update keeps the loop running, so the whole copy step runs again on the
                ' next pass.
                lb_DeleteOld = True
                lb_Quit = False
              Finally
                ' Leaves the shared go_Program.Connection closed, because the code here opens it
                ' itself before each use.
                If go_Program.Connection.State <> ConnectionState.Closed Then go_Program.Connection.Close()
              End Try
          End Select

        Case Else
          ' Copy Database To JET
          If File.Exists(mo_Converter.NEW_JETCoFileSpec) = False Then
            ' The outer Try catches failures of the copy or of opening the copied database. The
            ' inner Try catches only failures of the aCompany updates.
            Try
              File.Copy(mo_Converter.OLD_JETCoFileSpec, mo_Converter.NEW_JETCoFileSpec)
              go_Company = New clsCo(go_Program.Connection, cEnumB.Provider.Microsoft_Jet_OLEDB_4_0)
              go_Company.Open(mo_Converter.NEW_JETCoFileSpec)
              Try
                go_Program.Connection.Open()
                lo_Cmd = New OleDbCommand
                lo_Cmd.Connection = go_Program.Connection
                lo_Cmd.CommandText = "UPDATE aCompany SET FileSpec = ? WHERE Id = " & CStr(lo_Co.Record)
                lo_Cmd.Parameters.AddWithValue("@FileSpec", If(mo_Converter.NEW_JETCoFileSpec, String.Empty))
                lo_Cmd.ExecuteNonQuery()
                lo_Cmd.Parameters.Clear()
                lo_Cmd.CommandText = "UPDATE aCompany SET Status = '" & CStr(cEnum.Status.Active) & "' WHERE Id = " & CStr(lo_Co.Record)
                lo_Cmd.ExecuteNonQuery()
                lo_Cmd.CommandText = "UPDATE aCompany Set Compact = 1 WHERE Id = " & CStr(lo_Co.Record)
                lo_Cmd.ExecuteNonQuery()
                lb_CreatedNewDatabase = True
                lb_DeleteOld = False
                lb_Quit = True
              Catch
                ls_Msg = "Unable to update the common database for '" & mo_Converter.CoName & "'."
                MessageBox.Show(ls_Msg, "Can't Update", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                lb_CreatedNewDatabase = False
                ' Looping again after a failed update finds the file copied on this pass, so the
                ' user is shown the overwrite prompt next.
                lb_DeleteOld = True
                lb_Quit = False
              Finally
                If go_Program.Connection.State <> ConnectionState.Closed Then go_Program.Connection.Close()
              End Try
            Catch
              ls_Msg = "Unable to create the database for '" & mo_Converter.CoName & "'."
              MessageBox.Show(ls_Msg, "No Database", MessageBoxButtons.OK, MessageBoxIcon.Warning)
              lb_CreatedNewDatabase = False
              lb_Quit = True
              lb_DeleteOld = False
            End Try
          Else
            ls_Msg = "A database with the file name: " & mo_Converter.NEW_JETCoFileSpec & " already exists." & _
            vbCrLf & vbCrLf
            ls_Msg = ls_Msg & "Do you want to overwrite the current file with data for '" & mo_Converter.CoName & "'?"
            ' Yes deletes the file and loops back to copy it again. No offers either returning
            ' False to enter a different file name or skipping the company.
            If MessageBox.Show(ls_Msg, "Database Already Exists", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
              ' Delete The Database First And Try Again
              File.Delete(mo_Converter.NEW_JETCoFileSpec)
              lb_DeleteOld = True
            Else
              ls_Msg = "If you want to enter a different file name for this company then click 'Yes'.  If you just want to skip this company then click 'No'."
              If MessageBox.Show(ls_Msg, "Database Already Exists", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                lb_CreatedNewDatabase = False
                lb_Quit = False
                lb_DeleteOld = False
              Else
                lb_CreatedNewDatabase = False
                lb_Quit = True
                lb_DeleteOld = False
                Me.txtCoConvert.Text = Me.txtCoConvert.Text & "Conversion Interupted" & vbCrLf
              End If
            End If
          End If
      End Select
    End While

    ' If Database Created Then Convert Data
    If lb_CreatedNewDatabase = True Then
      ' Update Text Boxes
      Me.txtCoConvert.Text = Me.txtCoConvert.Text & vbCrLf
      ' Every step below works on the database opened as go_Company in the loop above.
      Cursor.Current = Cursors.WaitCursor

      ' Update Common Data
      clsConNemesis_Company.ApplyOldUpdates()
      clsConNemesis_Company.ApplyNewUpdates()
      UpdateLog("Updates Applied.")
      Application.DoEvents()

      clsConNemesis_Company.Notes(mo_Converter)
      UpdateLog("Company Notes Processed.")
      Application.DoEvents()

      clsConUpdate.CoDed()
      UpdateLog("Company Data Updated")
      Application.DoEvents()

      ' Convert Employee Data
      Convert_Employees_Nemesis()
      Application.DoEvents()
      ' The cursor is set again after each long step, because these steps can show dialogs and
      ' message boxes (Convert_Employees_Nemesis does).
      Cursor.Current = Cursors.WaitCursor

      ' Convert Recip Data
      Convert_Recipients_Nemesis()
      Application.DoEvents()
      Cursor.Current = Cursors.WaitCursor

      ' Purge Data
      clsConNemesis_Company.PurgeData()
      UpdateLog("Data Cleared.")

      clsConNemesis_Company.UpdateStructure()
      UpdateLog("Structure Updated.")

      ' Default Settings
      clsConNemesis_Company.FinalSettings()
      UpdateLog("Settings Finalized.")

      ' Update User Main Menu SQL Array
      go_User.LastFour3 = go_User.LastFour2
      go_User.LastFour2 = go_User.LastFour1
      go_User.LastFour1 = go_User.LastFour0
      go_User.LastFour0 = go_Company.Id
      go_User.Save(go_Program.Connection)

      ' When the name was not known, it is taken from the opened company and only then registered
      ' in the common list with the new file spec or database name.
      If mo_Converter.CoName = "Undetermined" Then
        ' Update The Common Data Bases
        mo_Converter.CoName = go_Company.Name
        clsCo.AddToCmn(mo_Converter.CoName, If(mo_Converter.NEW_Provider = cEnumB.Provider.SQLOLEDB, mo_Converter.NEW_SQLCoDBName, mo_Converter.NEW_JETCoFileSpec), mo_Converter.ListPosition, go_Program.Connection)
      End If

      UpdateLog("Company Data Transfer Complete.")
      Cursor.Current = Cursors.Default
      Return True
    Else
      ' Reached only when no database was created. lb_Quit is False only when the user asked to
      ' enter a different database or file name.
      Return lb_Quit
    End If

  End Function

  ''' <summary>
  ''' Returns True when the company was converted, skipped or refused, and False when a different
  ''' name should be entered. Unlike the other conversion path, it creates an empty database and
  ''' registers it in the common list as soon as creation succeeds.
  ''' </summary>
  Private Function Convert_Company_Solvino() As Boolean

    Dim lo_Cmd As OleDbCommand
    Dim lb_Quit As Boolean
    Dim ls_Msg As String
    Dim li_CoCount As Int32
    Dim lb_DeleteOld As Boolean
    Dim lb_CreatedNewDatabase As Boolean

    Dim ls_SQLiteCNN As String

    Dim le_NewCoStatus As cEnumB.NewCoStatus

    ' Print Out What Is Being Transfered
    lb_DeleteOld = True
    ' Appends to the existing log instead of replacing it.
    Me.txtCoConvert.Text = Me.txtCoConvert.Text & "Transfering: " & mo_Converter.CoName & "..." & vbCrLf
    Application.DoEvents()

    ' Check For Multiple Companies
    If go_Program.Feature(cEnumB.ProgramFeature.MultipleCompanies) = False Then
      If go_Program.GetCompanyCount > 0 Then
        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = go_Program.Connection
        lo_Cmd.Connection.Open()
        lo_Cmd.CommandText = "SELECT COUNT(*) FROM aCompany WHERE " & _
                             "FileSpec = ? AND " & _
                             "Status = " & CStr(cEnum.Status.Active)
        ' Same single-company check as the other conversion path: a count of 0 active rows with
        ' this FileSpec means a different company already exists.
        lo_Cmd.Parameters.AddWithValue("@FileSpec", If(If(mo_Converter.NEW_Provider = cEnumB.Provider.SQLOLEDB, mo_Converter.NEW_SQLCoDBName, mo_Converter.NEW_JETCoFileSpec), String.Empty))
        li_CoCount = CType(lo_Cmd.ExecuteScalar, Integer)
        lo_Cmd.Connection.Close()
        If li_CoCount = 0 Then
          ls_Msg = "This edition of " & go_Program.Name & _
                     " does not support multiple companies. " & _
                     "A company already exists, and you are attempting to transfer " & _
                     "data from a different company. You must delete the current company before you " & _
                     "can transfer any more data."
          MessageBox.Show(ls_Msg, "Multiple Companies Unavailable", MessageBoxButtons.OK, MessageBoxIcon.Warning)
          Return True
        End If
      End If
    End If

    ' Loops until a database is created or the user chooses to stop. Only an overwrite that
    ' deletes the old file keeps it running.
    While lb_DeleteOld = True
      Select Case mo_Converter.NEW_Provider

        Case cEnumB.Provider.Microsoft_Jet_OLEDB_4_0
          ' Copy Database To JET
          Select Case mo_DBCompany.CreateJet(mo_Converter.CoName, go_Program.Version, mo_Converter.NEW_JETCoFileSpec)

            Case cEnumB.NewCoStatus.Success
              ' The company is added to the common list before it is opened, so go_Company points
              ' at the registered database.
              clsCo.AddToCmn(mo_Converter.CoName, mo_Converter.NEW_JETCoFileSpec, mo_Converter.ListPosition, go_Program.Connection)
              go_Company = New clsCo(go_Program.Connection, cEnumB.Provider.Microsoft_Jet_OLEDB_4_0)
              go_Company.Open(mo_Converter.NEW_JETCoFileSpec)
              lb_CreatedNewDatabase = True
              lb_Quit = True
              lb_DeleteOld = False

            Case cEnumB.NewCoStatus.DatabaseAlreadyExists
              ' Warn The User That A Database Already Exists And Ask
              ' Them If They Want To Write Over The Old Database
              ls_Msg = "A database with the file name: " & mo_Converter.NEW_JETCoFileSpec & " already exists." & _
              vbCrLf & vbCrLf
              ls_Msg = ls_Msg & "Do you want to overwrite the current file with data for '" & mo_Converter.CoName & "'?"
              If MessageBox.Show(ls_Msg, "Database Already Exists", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                ' Delete The Database First And Try Again
                File.Delete(mo_Converter.NEW_JETCoFileSpec)
                ' After the delete, the next pass calls CreateJet again on the now-free file name.
                lb_DeleteOld = True
              Else
                ls_Msg = "If you want to enter a different file name for this company then click 'Yes'.  If you just want to skip this company then click 'No'."
                If MessageBox.Show(ls_Msg, "Database Already Exists", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                  ' Give The User A Chance To Put In A New File Name
                  lb_CreatedNewDatabase = False
                  lb_Quit = False
                  lb_DeleteOld = False
                Else
                  ' If Control Is Returned Here Then The Database Wasn't Opened And It Isn't OK To
                  ' Convert Data But The User Has Still Run Into An Error And Wants To Quit Therefore
                  ' The Procedure Is Able To Quit
                  lb_CreatedNewDatabase = False
                  lb_Quit = True
                  lb_DeleteOld = False
                  Me.txtCoConvert.Text = Me.txtCoConvert.Text & "Conversion Interrupted" & vbCrLf
                End If
              End If

            ' Any other creation status shows a message, ends the loop and returns True.
            Case Else
              ls_Msg = "Unable to create the database for '" & mo_Converter.CoName & "'."
              MessageBox.Show(ls_Msg, "No Database", MessageBoxButtons.OK, MessageBoxIcon.Warning)
              lb_CreatedNewDatabase = False
              lb_Quit = True
              lb_DeleteOld = False
          End Select

        Case cEnumB.Provider.SQLOLEDB
          le_NewCoStatus = mo_DBCompany.CreateSQL(mo_Converter.CoName, _
                                go_Program.Version, mo_Converter.NEW_SQLSetup, mo_Converter.NEW_SQLCoDBName)
          Select Case le_NewCoStatus
            Case cEnumB.NewCoStatus.Success
              clsCo.AddToCmn(mo_Converter.CoName, mo_Converter.NEW_SQLCoDBName, mo_Converter.ListPosition, go_Program.Connection)
              go_Company = New clsCo(go_Program.Connection, cEnumB.Provider.SQLOLEDB, mo_Converter.NEW_SQLSetup)
              go_Company.Open(mo_Converter.NEW_SQLCoDBName)
              lb_CreatedNewDatabase = True
              lb_Quit = True
              lb_DeleteOld = False

            ' An invalid name returns False, just as when the user asks to enter a different name,
            ' so the name can be changed.
            Case cEnumB.NewCoStatus.ErrorInvalidDBName
              ls_Msg = "The database name is invalid.  This may be because it contains one or more characters that are not allowed in database names.  Here is a list of invalid characters: (){}[],.'&<>  If any of these characters are present then remove them from the database name and try again."
              MessageBox.Show(ls_Msg, "Invalid Database Name", MessageBoxButtons.OK, MessageBoxIcon.Warning)
              lb_CreatedNewDatabase = False
              lb_Quit = False
              lb_DeleteOld = False

            ' Any other status ends the loop without a message and returns True.
            Case Else
              lb_CreatedNewDatabase = False
              lb_Quit = True
              lb_DeleteOld = False
          End Select
      End Select
    End While

    ' If Database Created Then Convert Data
    If lb_CreatedNewDatabase = True Then
      ' Update Text Boxes
      Me.txtCoConvert.Text = Me.txtCoConvert.Text & vbCrLf

      ' The old data file is opened through the Jet OLE DB provider. Every step below that takes
      ' mo_OldCNN reads from this connection.
      ls_SQLiteCNN = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source =" & mo_Converter.OLD_DFileName

      ' Set The New OleDB (Not ODBC) Connection String
      mo_OldCNN = New OleDbConnection(ls_SQLiteCNN)

      Cursor.Current = Cursors.WaitCursor

      ' Convert Company Data
      clsConSolvino_Company.Basic(mo_Converter)
      UpdateLog("Basic Company Data Processed.")

      clsConSolvino_Company.Notes(mo_Converter)
      UpdateLog("Company Notes Processed.")

      clsConSolvino_Company.CheckingAccountList(mo_Converter, mo_OldCNN)
      UpdateLog("Company Checking Account List Processed.")

      clsConSolvino_Company.StateList(mo_Converter)
      UpdateLog("Company State Data Processed.")

      clsConSolvino_Company.DepositTypeList(mo_Converter, mo_OldCNN)
      UpdateLog("Company Deposit List Processed.")

      ' The Id returned here is passed to IncomeList and Reports, so this call has to come first.
      mi_IdCoDedNew = clsConSolvino_Company.DeductionList(mo_OldCNN)
      UpdateLog("Company Tax & Deduction List Processed.")

      mi_IdCoIncNew = clsConSolvino_Company.IncomeList(mo_OldCNN, mi_IdCoDedNew)
      UpdateLog("Company Income List Processed.")

      mi_IdCoLvNew = clsConSolvino_Company.LeaveList(mo_Converter)
      UpdateLog("Company Leave Setup Processed.")

      ' TaxList's Id feeds CompensationList. All five stored Ids (deduction, income, leave, tax
      ' and compensation) must be set before Reports runs.
      mi_IdCoTaxNew = clsConSolvino_Company.TaxList(mo_OldCNN)
      UpdateLog("Company Form 1099 Tax & Deduction List Processed.")

      mi_IdCoCmpNew = clsConSolvino_Company.CompensationList(mo_OldCNN, mi_IdCoTaxNew)
      UpdateLog("Company Form 1099 Compensation List Processed.")

      clsConSolvino_Company.JobsList(mo_Converter, mo_OldCNN)
      UpdateLog("Company Department & Job Lists Processed.")

      clsConSolvino_Company.DirectDeposit(mo_Converter)
      UpdateLog("Company Direct Deposit Setup Processed")

      clsConSolvino_Company.CheckOptions(mo_Converter)
      UpdateLog("Company Check Options Processed")

      clsConSolvino_Company.Reports(mo_OldCNN, mi_IdCoIncNew, mi_IdCoDedNew, mi_IdCoLvNew, mi_IdCoCmpNew, mi_IdCoTaxNew)
      UpdateLog("Company Reports Processed")

      clsConSolvino_Company.ReportStacks(mo_OldCNN)
      UpdateLog("Company Report Stacks Processed")

      clsConSolvino_Company.ExportSetups(mo_Converter)
      UpdateLog("Company Export Setup Processed.")

      clsConSolvino_Company.CoInOptions(mo_Converter)
      UpdateLog("Company Invoice Options Processed.")

      clsConSolvino_Company.CoInvItm(mo_OldCNN)
      UpdateLog("Company Invoice Items Processed.")

      clsConSolvino_Company.CertifiedProjects(mo_Converter)
      UpdateLog("Company Certified Projects Processed")

      clsConUpdate.CoDed()
      UpdateLog("Company Data Updated")

      ' Convert Employee Data
      Convert_Employees_Solvino()
      Cursor.Current = Cursors.WaitCursor

      ' Convert Recip Data
      If mb_DoMdYrConversion = False Then
        ' Convert Data Normally (Not Payroll By Mo/Yr)
        Convert_Recipients_Solvino()
        Cursor.Current = Cursors.WaitCursor
      Else
        ' Convert Data Into Payroll-By-Mo/Yr Version
        Convert_MdYr_PayrollData()
        Cursor.Current = Cursors.WaitCursor
      End If

      ' Update User Main Menu SQL Array
      go_User.LastFour3 = go_User.LastFour2
      go_User.LastFour2 = go_User.LastFour1
      go_User.LastFour1 = go_User.LastFour0
      go_User.LastFour0 = go_Company.Id
      go_User.Save(go_Program.Connection)

      UpdateLog("Company Data Transfer Complete.")

      Cursor.Current = Cursors.Default
      Return True
    Else
      Return lb_Quit
    End If

  End Function

#Region " Conversion Support Functions "

  ''' <summary>
  ''' Appends as_Text with no line break, then focuses the box and sends Ctrl+End and Enter. The
  ''' keystrokes, not the text, move to the end and start the next line, so callers pass text
  ''' without vbCrLf. DoEvents lets the queued keys and the repaint run before returning.
  ''' </summary>
  Private Sub UpdateLog(ByVal as_Text As String)
    Me.txtCoConvert.Text = Me.txtCoConvert.Text & as_Text
    Me.txtCoConvert.Focus()
    SendKeys.Send("^({END}){ENTER}")
    Application.DoEvents()
    Cursor.Current = Cursors.WaitCursor
  End Sub

#End Region

  ''' <summary>
  ''' Reads every employee row from go_Company, so it must run after Convert_Company_Nemesis has
  ''' opened the new database. Each old status is mapped to a new status and to whether leave,
  ''' deductions and notes are converted. Every row is saved, even when it is not converted.
  ''' </summary>
  Private Sub Convert_Employees_Nemesis()
    Dim ldg_Cmd As OleDbCommand
    Dim ldg_Da As OleDbDataAdapter
    Dim ldt As DataTable
    Dim ldr As DataRow

    Dim lo_Em As clsEm

    ' ll_Active and le_Status are declared outside the loop, so each status path must set both for
    ' every row.
    Dim ll_Active As Boolean
    Dim le_Status As cEnum.Status
    Dim li_ChkNum As Integer = 0
    Dim li_EmId As Integer

    Dim lfrm_Inactive As frmWizardEmInactive
    Dim ls_EmName As String
    Dim li_EmName As Integer

    Me.txtCoConvert.Text = Me.txtCoConvert.Text & "Processing Employees: "
    ' Remembers the log length after the "Processing Employees: " prefix, so each row replaces
    ' only the counter. After the third row, the text is the prefix followed by "3".
    li_EmName = Me.txtCoConvert.Text.Length

    ldg_Cmd = New OleDbCommand
    ldg_Cmd.Connection = go_Company.Connection
    ldg_Cmd.CommandText = "SELECT Id, Status, FirstName, MiddleName, LastName FROM aEm"

    ldg_Da = New OleDbDataAdapter(ldg_Cmd)
    ldt = New DataTable
    ldg_Da.Fill(ldt)

    For Each ldr In ldt.Rows
      li_EmId = CType(ldr.Item("Id"), Integer)
      ' The formatted name is used only in the prompts shown to the user for this employee.
      ls_EmName = cGen.FormatName(cEnum.FormatName.FirstMiddleLast, _
                                  CType(ldr.Item("FirstName"), String).Trim, _
                                  CType(ldr.Item("MiddleName"), String).Trim, _
                                  CType(ldr.Item("LastName"), String).Trim, _
                                  "", _
                                  "")
      lo_Em = New clsEm(li_EmId, True)
      Select Case CType(ldr.Item("Status"), Integer)
        Case 1  ' Active Employee
          ll_Active = True
          le_Status = cEnum.Status.Active

        Case 2  ' Inactive Employee
          ' The converter's setting for inactive employees decides the new status. StopAndAsk asks
          ' the user about each inactive employee.
          Select Case mo_Converter.Inactive
            Case SEnums.ppInactive.CopyActive
              ll_Active = True
              le_Status = cEnum.Status.Active

            Case SEnums.ppInactive.CopyArchive
              ll_Active = True
              le_Status = cEnum.Status.Archive

            Case SEnums.ppInactive.CopyInactive
              ll_Active = True
              le_Status = cEnum.Status.Inactive

            Case SEnums.ppInactive.DontCopy
              ll_Active = False
              le_Status = cEnum.Status.Blank

            Case SEnums.ppInactive.StopAndAsk
              lfrm_Inactive = New frmWizardEmInactive(cEnum.Status.Inactive, ls_EmName, cEnum.ProgramMode.AddNew)
              ' The dialog result maps OK to Active, Retry to Inactive, Abort to Archive, and
              ' Cancel to not converted (Blank). Any other result becomes Inactive.
              Select Case lfrm_Inactive.ShowDialog(Me)
                Case DialogResult.OK
                  ll_Active = True
                  le_Status = cEnum.Status.Active
                Case DialogResult.Retry
                  ll_Active = True
                  le_Status = cEnum.Status.Inactive
                Case DialogResult.Abort
                  ll_Active = True
                  le_Status = cEnum.Status.Archive
                Case DialogResult.Cancel
                  ll_Active = False
                  le_Status = cEnum.Status.Blank
                Case Else
                  ll_Active = True
                  le_Status = cEnum.Status.Inactive
              End Select
          End Select

        Case 3  ' Archived Employee
          ' Archived employees use the separate Archive setting, with the same choices as inactive
          ' ones.
          Select Case mo_Converter.Archive
            Case SEnums.ppInactive.CopyActive
              ll_Active = True
              le_Status = cEnum.Status.Active

            Case SEnums.ppInactive.CopyArchive
              ll_Active = True
              le_Status = cEnum.Status.Archive

            Case SEnums.ppInactive.CopyInactive
              ll_Active = True
              le_Status = cEnum.Status.Inactive

            Case SEnums.ppInactive.DontCopy
              ll_Active = False
              le_Status = cEnum.Status.Blank

            Case SEnums.ppInactive.StopAndAsk
              ' The dialog is opened with the Archive status, but its results map the same way as
              ' for inactive employees.
              lfrm_Inactive = New frmWizardEmInactive(cEnum.Status.Archive, ls_EmName, cEnum.ProgramMode.AddNew)
              Select Case lfrm_Inactive.ShowDialog(Me)
                Case DialogResult.OK
                  ll_Active = True
                  le_Status = cEnum.Status.Active
                Case DialogResult.Retry
                  ll_Active = True
                  le_Status = cEnum.Status.Inactive
                Case DialogResult.Abort
                  ll_Active = True
                  le_Status = cEnum.Status.Archive
                Case DialogResult.Cancel
                  ll_Active = False
                  le_Status = cEnum.Status.Blank
                Case Else
                  ll_Active = True
                  le_Status = cEnum.Status.Inactive
              End Select
          End Select
        ' Any status code other than 1, 2 or 3 is treated as active.
        Case Else
          ll_Active = True
          le_Status = cEnum.Status.Active
      End Select

      ' Counts every row, including employees that are not converted, so the number shown is the
      ' number of rows processed.
      li_ChkNum += 1

      ' Leave, deductions and notes are handled only for converted employees. StopAndAsk asks
      ' about notes for each employee, and No blanks them, as DontCopy does.
      If ll_Active = True Then
        clsConNemesis_Employee.Leave(lo_Em)
        clsConNemesis_Employee.Deduction(lo_Em)
        If mo_Converter.EmNotes = SEnums.ppNotes.StopAndAsk Then
          If MessageBox.Show("Do you want to transfer the notes for " & ls_EmName, "Transfer Notes", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            lo_Em.Notes = ""
          End If
        ElseIf mo_Converter.EmNotes = SEnums.ppNotes.DontCopy Then
          lo_Em.Notes = ""
        End If
      End If
      ' Status is set and saved for every row, so an employee that is not converted is still
      ' saved, with Status Blank.
      lo_Em.Status = le_Status
      lo_Em.Save()
      ' Rebuilds the line from the saved prefix length and the current count, instead of
      ' appending, so the counter updates in place.
      Me.txtCoConvert.Text = Me.txtCoConvert.Text.Substring(0, li_EmName) & CStr(li_ChkNum)
      Me.txtCoConvert.Focus()
      SendKeys.Send("^({END})")
      Application.DoEvents()
      Cursor.Current = Cursors.WaitCursor
    Next


    ' Ends the counter line, because this method writes the text directly instead of using
    ' UpdateLog, which relies on keystrokes for line breaks.
    Me.txtCoConvert.Text = Me.txtCoConvert.Text & vbCrLf

  End Sub


End Class
