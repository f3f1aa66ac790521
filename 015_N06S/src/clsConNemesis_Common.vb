' Prepares stored data for a new program version: it runs one database update routine, resets
' company rows and a global table, and moves saved settings out of the "Reports" section into
' separate sections. Every method is shared and works through the global go_Program object, using
' its Connection for database statements and its GetSetting, SaveSetting and DeleteSetting calls
' for stored settings. InitialReSet opens the shared connection itself and closes it when done, so
' the connection must be closed before that call. UpdateStructure touches only settings, never the
' database.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports RenbeTix.Database
Public Class clsConNemesis_Common


    Public Shared Sub ApplyOldUpdates()

        ' Passes the shared program connection as it stands; this method neither opens nor closes
        ' it.
        cDbCommon.Update_05_0029(go_Program.Connection)

    End Sub

    Public Shared Sub ApplyNewUpdates()

    End Sub

    Public Shared Sub ApplyNewChanges()

    End Sub

    ''' <summary>
    ''' Records the running version and turns the tip display on, then runs a fixed sequence of
    ''' statements over every company row.
    ''' </summary>
    Public Shared Sub InitialReSet(ByVal ao_Converter As clsConverter)
        ' One command object is reused for each statement in turn, with only its text changed.
        Dim co_Command As New OleDb.OleDbCommand

        go_Program.SaveSetting("Program", "Version", go_Program.Version)
        go_Program.SaveSetting("Program", "Show Tip of Week", "1")

        'Resets DB
        go_Program.Connection.Open()
        ' The Try starts after Open, so the Finally below runs only once the connection has
        ' actually been opened.
        Try

        co_Command.Connection = go_Program.Connection

        ' The current FileSpec must be copied to OldFileSpec before the next statement blanks it;
        ' swapping the two would lose every old value.
        co_Command.CommandText = "UPDATE aCompany SET OldFileSpec = FileSpec"
        co_Command.ExecuteNonQuery()

        co_Command.CommandText = "UPDATE aCompany SET FileSpec = ''"
        co_Command.ExecuteNonQuery()

        ' These updates have no WHERE clause, so every company row is reset.
        co_Command.CommandText = "UPDATE aCompany SET AddedThisYear = 0"
        co_Command.ExecuteNonQuery()

        co_Command.CommandText = "UPDATE aCompany SET Compact = 0"
        co_Command.ExecuteNonQuery()

        ' Status 1 becomes 15 and status 3 becomes 16; since neither 15 nor 16 is a source value,
        ' the order of the two updates does not matter. A row with status 3 ends at 16, and a row
        ' already at 15 is left alone.
        co_Command.CommandText = "UPDATE aCompany SET Status = " & CStr(15) &
         " WHERE Status = " & CStr(1)
        co_Command.ExecuteNonQuery()

        co_Command.CommandText = "UPDATE aCompany SET Status = " & CStr(16) &
         " WHERE Status = " & CStr(3)
        co_Command.ExecuteNonQuery()

        ' Removes every row in aGlobalNum, keeping the table itself.
        co_Command.CommandText = "DELETE FROM aGlobalNum"
        co_Command.ExecuteNonQuery()

        Finally
        ' Closes the connection even when a statement throws, so later callers find it closed.
        If go_Program.Connection.State <> ConnectionState.Closed Then
            go_Program.Connection.Close()
        End If
        End Try

    End Sub

    'sets registry changes
    Public Shared Sub UpdateStructure()
        Dim ls_Placeholder As String

        'Changes "Reports - xxxx" things to the new format
        ls_Placeholder = go_Program.GetSetting("Reports", "3rd Party Name", "")
        ' Each move reads the old key with "" as the default, writes it under the new section,
        ' then deletes the old key; deleting first would lose the value. A missing old key still
        ' creates the new key, empty, so running this a second time overwrites the moved values
        ' with blanks.
        go_Program.SaveSetting("3rd Party Designee", "Name", ls_Placeholder)
        go_Program.DeleteSetting("Reports", "3rd Party Name")

        ls_Placeholder = go_Program.GetSetting("Reports", "3rd Party Phone", "")
        go_Program.SaveSetting("3rd Party Designee", "Telephone", ls_Placeholder)
        go_Program.DeleteSetting("Reports", "3rd Party Phone")

        ls_Placeholder = go_Program.GetSetting("Reports", "3rd Party PIN", "")
        go_Program.SaveSetting("3rd Party Designee", "PIN", ls_Placeholder)
        go_Program.DeleteSetting("Reports", "3rd Party PIN")

        ' This key is deleted without being copied anywhere.
        go_Program.DeleteSetting("Reports", "Use Common Designee")

        ls_Placeholder = go_Program.GetSetting("Reports", "Preparer Name", "")
        go_Program.SaveSetting("Paid Preparer", "Name", ls_Placeholder)
        go_Program.DeleteSetting("Reports", "Preparer Name")

        ls_Placeholder = go_Program.GetSetting("Reports", "Preparer Title", "")
        go_Program.SaveSetting("Paid Preparer", "Title", ls_Placeholder)
        go_Program.DeleteSetting("Reports", "Preparer Title")

        ls_Placeholder = go_Program.GetSetting("Reports", "Preparer Self Employed", "")
        go_Program.SaveSetting("Paid Preparer", "Self Employed", ls_Placeholder)
        go_Program.DeleteSetting("Reports", "Preparer Self Employed")

        ls_Placeholder = go_Program.GetSetting("Reports", "Preparer Firm", "")
        go_Program.SaveSetting("Paid Preparer", "Firm", ls_Placeholder)
        go_Program.DeleteSetting("Reports", "Preparer Firm")

        ls_Placeholder = go_Program.GetSetting("Reports", "Preparer Street1", "")
        go_Program.SaveSetting("Paid Preparer", "Street1", ls_Placeholder)
        go_Program.DeleteSetting("Reports", "Preparer Street1")

        ls_Placeholder = go_Program.GetSetting("Reports", "Preparer Street2", "")
        go_Program.SaveSetting("Paid Preparer", "Street2", ls_Placeholder)
        go_Program.DeleteSetting("Reports", "Preparer Street2")

        ls_Placeholder = go_Program.GetSetting("Reports", "Preparer City", "")
        go_Program.SaveSetting("Paid Preparer", "City", ls_Placeholder)
        go_Program.DeleteSetting("Reports", "Preparer City")

        ls_Placeholder = go_Program.GetSetting("Reports", "Preparer State", "")
        go_Program.SaveSetting("Paid Preparer", "State", ls_Placeholder)
        go_Program.DeleteSetting("Reports", "Preparer State")

        ls_Placeholder = go_Program.GetSetting("Reports", "Preparer PostalCode", "")
        go_Program.SaveSetting("Paid Preparer", "PostalCode", ls_Placeholder)
        go_Program.DeleteSetting("Reports", "Preparer PostalCode")

        ls_Placeholder = go_Program.GetSetting("Reports", "Preparer EIN", "")
        ' Unlike the other preparer keys, the new name keeps its prefix: "Preparer EIN".
        go_Program.SaveSetting("Paid Preparer", "Preparer EIN", ls_Placeholder)
        go_Program.DeleteSetting("Reports", "Preparer EIN")

        ls_Placeholder = go_Program.GetSetting("Reports", "Preparer SSN", "")
        go_Program.SaveSetting("Paid Preparer", "SSN", ls_Placeholder)
        go_Program.DeleteSetting("Reports", "Preparer SSN")

        ls_Placeholder = go_Program.GetSetting("Reports", "Preparer Telephone", "")
        go_Program.SaveSetting("Paid Preparer", "Telephone", ls_Placeholder)
        go_Program.DeleteSetting("Reports", "Preparer Telephone")

        ls_Placeholder = go_Program.GetSetting("Reports", "Preparer Fax", "")
        go_Program.SaveSetting("Paid Preparer", "Fax", ls_Placeholder)
        go_Program.DeleteSetting("Reports", "Preparer Fax")

        ls_Placeholder = go_Program.GetSetting("Reports", "Payroll Service Name", "")
        go_Program.SaveSetting("Payroll Service", "Name", ls_Placeholder)
        go_Program.DeleteSetting("Reports", "Payroll Service Name")

        ls_Placeholder = go_Program.GetSetting("Reports", "Payroll Service EIN", "")
        go_Program.SaveSetting("Payroll Service", "EIN", ls_Placeholder)
        go_Program.DeleteSetting("Reports", "Payroll Service EIN")

    End Sub

End Class
