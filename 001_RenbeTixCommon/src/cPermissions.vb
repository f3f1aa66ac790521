' Loads one user's permission flags for one company, plus that company's two group options, when
' the object is built. Callers read and change single flags through the default indexed property,
' and Save writes the flags back. The flags are a 64-character string handled by BitCheck, BitSet
' and BitReset. mi_Id tells Save whether to insert or update. Both the constructor and Save open
' the passed connection themselves and close it in Finally, so the caller must hand it over
' closed.
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cGen

' Speed - maintain each company's users' permissions as an in-memory object.

Public Class cPermissions

  ''' <summary>
  ''' Stays 0 when no aPermissions row matches, and Save treats 0 as a new record to insert.
  ''' </summary>
  Private mi_Id As Integer = 0
  Private mi_IdCompany As Integer
  Private mi_IdUser As Integer
  ''' <summary>
  ''' Sixty-four "F" characters, kept as the flags when no permission row is found.
  ''' </summary>
  Private ms_Flags As String = New String("F", 64)
  Private md_UseEmGroups As Boolean = False
  Private md_UseRcGroups As Boolean = False

  Public Sub New(ByVal ao_CmnCNN As OleDb.OleDbConnection, ByVal ai_IdCompany As Integer, ByVal ai_IdUser As Integer)
    ' Ctor returns populated object
    With Me
      .mi_IdCompany = ai_IdCompany
      .mi_IdUser = ai_IdUser

      ' The Catch is empty, so any failure leaves the defaults above in place for every value not
      ' yet read.
      Try
        ao_CmnCNN.Open()
        ' this bit absorbed from Sub SetSelect() in clsUser
        Dim ls_Sql As String, lo_Command As OleDb.OleDbCommand, lo_DR As OleDb.OleDbDataReader
        ls_Sql = "SELECT Id, Flags "
        ' That's a space at end
        ls_Sql &= "FROM aPermissions "
        ' That's a space at end
        ls_Sql &= "WHERE IdUser=?"
        ls_Sql &= " AND IdCompany=?"
        lo_Command = New OleDb.OleDbCommand(ls_Sql, ao_CmnCNN)
        lo_Command.Parameters.AddWithValue("@IdUser", ai_IdUser)
        lo_Command.Parameters.AddWithValue("@IdCompany", ai_IdCompany)
        lo_DR = lo_Command.ExecuteReader()
        ' If several rows match the user and company, the last one read wins.
        While lo_DR.Read()
          .mi_Id = CType(lo_DR("Id"), Integer)
          .ms_Flags = CType(lo_DR("Flags"), String)
        End While
        lo_DR.Close()
        ls_Sql = "SELECT UseEmGroups, UseRcGroups "
        ' That's a space at end
        ls_Sql &= "FROM aCompany "
        ' That's a space at end
        ls_Sql &= "WHERE Id = ?"
        lo_Command = New OleDb.OleDbCommand(ls_Sql, ao_CmnCNN)
        lo_Command.Parameters.AddWithValue("@Id", ai_IdCompany)
        lo_DR = lo_Command.ExecuteReader()
        While lo_DR.Read()
          .md_UseEmGroups = CType(lo_DR("UseEmGroups"), Boolean)
          .md_UseRcGroups = CType(lo_DR("UseRcGroups"), Boolean)
        End While
        lo_DR.Close()
      Catch lo_Exception As Exception
      Finally
        ' Runs after success or failure alike, so the connection is never left open.
        If ao_CmnCNN.State = ConnectionState.Open Then ao_CmnCNN.Close()
      End Try
    End With

  End Sub

  Public Sub Save(ByVal ao_CmnCNN As OleDb.OleDbConnection)
    ' Method save permissions object to database.
    With Me
      Dim lo_Adapter As New OleDb.OleDbDataAdapter
      Dim lo_CommandBuilder As New OleDb.OleDbCommandBuilder
      Try
        ao_CmnCNN.Open()
        Dim ls_Sql As String
        Dim lo_DataRow As DataRow
        Dim lo_DataTable As DataTable
        ' Permission record
        ls_Sql = "SELECT TOP 1 * FROM aPermissions "
        ' That's a space at end
        ls_Sql &= "WHERE Id =?"
        lo_Adapter.SelectCommand = New OleDb.OleDbCommand(ls_Sql, ao_CmnCNN)
        lo_Adapter.SelectCommand.Parameters.AddWithValue("@Id", .mi_Id)
        ' Builds the insert and update commands from the single-table select, and Update below
        ' relies on them.
        lo_CommandBuilder = New OleDb.OleDbCommandBuilder(lo_Adapter)
        lo_DataTable = New DataTable("aPermission")
        lo_Adapter.Fill(lo_DataTable)
        ' With Id 0 the select returns no rows, so a fresh row is made. Otherwise Rows(0) expects
        ' the stored row to still exist.
        If .mi_Id = 0 Then
          ' Insert
          lo_DataRow = lo_DataTable.NewRow()
        Else
          ' Update
          'Here we see the row in the data table - we find the one they want
          lo_DataRow = lo_DataTable.Rows(0)
        End If
        'Now we change the values in the row to what we want
        lo_DataRow("IdCompany") = .mi_IdCompany
        lo_DataRow("IdUser") = .mi_IdUser
        lo_DataRow("Flags") = .ms_Flags

        If .mi_Id = 0 Then
          'Remove this line, and you have an update instead of an insert
          lo_DataTable.Rows.Add(lo_DataRow)
        End If

        'And finally write back to the source
        lo_Adapter.Update(lo_DataTable)
        ' @@IDENTITY is read on the same still-open connection straight after Update. The next
        ' Save then updates this row instead of inserting another.
        If .mi_Id = 0 Then
          ' a new record - get its new id
          ls_Sql = "SELECT @@IDENTITY AS IdNew"
          Dim lo_Cmd As New OleDb.OleDbCommand(ls_Sql, ao_CmnCNN)
          .mi_Id = CType(lo_Cmd.ExecuteScalar(), Integer)
        End If
      Catch lo_Exception As Exception
        ' Save errors are shown in a message box and not passed on to the caller.
        MsgBox(lo_Exception.ToString)
      Finally
        If ao_CmnCNN.State = ConnectionState.Open Then ao_CmnCNN.Close()
      End Try
    End With
  End Sub

  ''' <summary>
  ''' Default property, so callers can write perms(permission) to read or set a flag.
  ''' </summary>
  Default Public Property Checked(ByVal ae_Permission As UserPermission) As Boolean
    Get
      Select Case ae_Permission
        Case UserPermission.ePrEMEntries, UserPermission.ePrEMEdit, UserPermission.ePrEMDelete, UserPermission.ePrEMReports, UserPermission.ePrEMPostingFrom, UserPermission.ePrEMPostingTo
          If md_UseEmGroups Then
            Return BitCheck(ms_Flags, ae_Permission)
          Else
            Dim lb_Return As Boolean = False
            Dim li_Check As Integer
            ' With groups off, the permission counts as granted if any of eight flags from its
            ' position is set. For example, a permission at position 10 checks flags 10 to 17.
            For li_Check = ae_Permission To ae_Permission + 7
              If BitCheck(ms_Flags, li_Check) Then
                lb_Return = True
                Exit For
              End If
            Next
            Return lb_Return
          End If
        Case UserPermission.ePrReExpenses, UserPermission.ePrReEdit, UserPermission.ePrReDelete, UserPermission.ePrReReports, UserPermission.ePrRePostingFrom, UserPermission.ePrRePostingTo
          If md_UseRcGroups Then
            Return BitCheck(ms_Flags, ae_Permission)
          Else
            Dim lb_Return As Boolean = False
            Dim li_Check As Integer
            For li_Check = ae_Permission To ae_Permission + 7
              If BitCheck(ms_Flags, li_Check) Then
                lb_Return = True
                Exit For
              End If
            Next
            Return lb_Return
          End If
        Case Else
          Return BitCheck(ms_Flags, ae_Permission)
      End Select
    End Get
    Set(ByVal Value As Boolean)
      ' Setting changes only the one flag, even for permissions whose read spans eight flags.
      If Value Then
        ms_Flags = BitSet(ms_Flags, ae_Permission)
      Else
        ms_Flags = BitReset(ms_Flags, ae_Permission)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Held only in memory, because Save writes aPermissions and never the aCompany options.
  ''' </summary>
  Public Property UseEmGroups() As Boolean
    Get
      Return md_UseEmGroups
    End Get
    Set(ByVal Value As Boolean)
      md_UseEmGroups = Value
    End Set
  End Property

  Public Property useRcGroups() As Boolean
    Get
      Return md_UseRcGroups
    End Get
    Set(ByVal Value As Boolean)
      md_UseRcGroups = Value
    End Set
  End Property
End Class
