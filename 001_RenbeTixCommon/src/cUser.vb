' Holds one user record from the aUser table: name, logon, stored password text, a flags string,
' status, printer and paper choices, and four LastFour values. The parameterless constructor
' builds an unsaved user with default settings. The (Id, connection) constructor loads a row, and
' Save writes the fields back, inserting when Id is 0 and updating otherwise. Each database method
' opens the connection passed in and closes it in a Finally, so callers must hand over a closed
' connection. The Setting_ properties read and rewrite the shared flags string, so Flags and Save
' always see their latest values.
Option Strict Off
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Public Class cUser

    ''' <summary>
    ''' Zero marks a user not yet stored, and Save relies on it to choose insert over update. Only
    ''' Save assigns a real value, because Id is read-only.
    ''' </summary>
    Private mi_Id As Integer           ' Primary Key
    ''' <summary>
    ''' Stays 0 when the column is null on load.
    ''' </summary>
    Private mi_ListPosition As Integer
    ' ----- Name Components -----
    Private mo_Name As New cName

    Private ms_LogonName As String     ' Unique Identifier

    Private ms_Password As String
    ''' <summary>
    ''' Passed to cGen.BitSet, BitReset and BitCheck with a cEnum.Flags value. Each Setting_
    ''' property rewrites it in place, and Save stores it whole in the Flags column.
    ''' </summary>
    Private ms_Flags As String
    Private me_Status As cEnum.Status
    Private me_RecordType As cEnum.RecordType
    Private md_DateLogon As Date
    ' ----- Printer Information -----
    Private ms_PrinterName As String    ' The default printer if choose default printer

    ''' <summary>
    ''' Zero is used both as the new-user default and when the column is null.
    ''' </summary>
    Private mi_PaperSource As Integer
    Private ms_PaperSourceName As String

    ' ----- Authenticator -----
    Private mi_LastFour0 As Integer
    Private mi_LastFour1 As Integer
    Private mi_LastFour2 As Integer
    Private mi_LastFour3 As Integer

    ' ----- Constructor -----
    Public Sub New()
        ' Defaults for an unsaved user; Id 0 makes the first Save insert a new row.
        mi_Id = 0

        mo_Name = New cName()

        ms_LogonName = ""
        ms_Password = cGenB.EncryptString("PASSWORD")

        ' Starting flag string, then each default is applied in turn. ModifyDDOriginator is not
        ' touched here, so it keeps whatever this starting string gives it.
        ms_Flags = "FFFFF"

        ms_Flags = cGen.BitSet(ms_Flags, cEnum.Flags.Administrator)
        ms_Flags = cGen.BitSet(ms_Flags, cEnum.Flags.AddUser)
        ms_Flags = cGen.BitSet(ms_Flags, cEnum.Flags.AddCompany)
        ms_Flags = cGen.BitSet(ms_Flags, cEnum.Flags.RestoreData)
        ms_Flags = cGen.BitSet(ms_Flags, cEnum.Flags.TabOnEnter)
        ms_Flags = cGen.BitSet(ms_Flags, cEnum.Flags.UseSound)
        ms_Flags = cGen.BitSet(ms_Flags, cEnum.Flags.AutoCapital)
        ms_Flags = cGen.BitReset(ms_Flags, cEnum.Flags.ShowPrinterDialogue)
        ms_Flags = cGen.BitSet(ms_Flags, cEnum.Flags.AutoTelephone)
        ms_Flags = cGen.BitSet(ms_Flags, cEnum.Flags.AntiAlias)
        ms_Flags = cGen.BitReset(ms_Flags, cEnum.Flags.DirectExport)
        me_Status = cEnum.Status.Active
        ms_Password = cGenB.EncryptString("PASSWORD")
        me_RecordType = cEnum.RecordType.Construct
        md_DateLogon = Now
        ' A fresh PrinterSettings reports the system's default printer name.
        ms_PrinterName = New System.Drawing.Printing.PrinterSettings().PrinterName()
        mi_PaperSource = 0
        ' On load, a null PaperSourceName gets "Automatically Select" instead of this text.
        ms_PaperSourceName = "Auto Select"

        mi_LastFour0 = 0
        mi_LastFour1 = 0
        mi_LastFour2 = 0
        mi_LastFour3 = 0
    End Sub
    ''' <summary>
    ''' Loads the user with this Id. Any failure is swallowed and only shows up as Status 0.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Integer, ByVal ao_CmnCNN As System.Data.OleDb.OleDbConnection)
        Try
            ' OleDbConnection.Open throws if the connection is already open. That lands in the
            ' Catch, and the Finally then closes the caller's open connection.
            ao_CmnCNN.Open()
            Dim lo_CMD As System.Data.OleDb.OleDbCommand
            Dim lo_DR As System.Data.OleDb.OleDbDataReader
            Dim ls_SQL As String
            ' ----- Retrieve associated person -----
            ls_SQL = "SELECT * FROM aUser WHERE Id=" & ai_Id
            lo_CMD = New System.Data.OleDb.OleDbCommand(ls_SQL, ao_CmnCNN)
            lo_DR = lo_CMD.ExecuteReader()
            ' Id is the key, so at most one row is expected. With no row, the fields keep their
            ' initial values: Id 0, an empty cName and Nothing strings.
            While lo_DR.Read()
                mi_Id = lo_DR("Id")
                ' Name is assigned through the property, so the values go into mo_Name.
                If IsDBNull(lo_DR("ListPosition")) = False Then mi_ListPosition = lo_DR("ListPosition")
                Name.Last = lo_DR("LastName")
                ' Null tests use ordinals 3 and 4, so the table's column order must put FirstName
                ' and MiddleName there.
                If lo_DR.IsDBNull(3) Then
                    Name.First = ""
                Else
                    Name.First = lo_DR("FirstName")
                End If
                If lo_DR.IsDBNull(4) Then
                    Name.Middle = ""
                Else
                    Name.Middle = lo_DR("MiddleName")
                End If
                ' These columns are read with no null test. A null raises an exception, which the
                ' Catch turns into Status 0.
                ms_LogonName = lo_DR("LogonName")
                ms_Password = lo_DR("ControlText")
                ms_Flags = lo_DR("Flags")
                ' With Option Strict Off, the stored numbers convert straight to the enum types.
                me_Status = lo_DR("Status")
                me_RecordType = lo_DR("RecordType")
                ms_PrinterName = lo_DR("PrinterName")
                If IsDBNull(lo_DR("PaperSource")) = False Then
                    mi_PaperSource = lo_DR("PaperSource")
                Else
                    mi_PaperSource = 0
                End If
                If IsDBNull(lo_DR("PaperSourceName")) = False Then
                    ms_PaperSourceName = lo_DR("PaperSourceName")
                Else
                    ms_PaperSourceName = "Automatically Select"
                End If
                md_DateLogon = lo_DR("DateLogon")

                ' The four LastFour columns are also read without null tests.
                mi_LastFour0 = lo_DR("LastFour0")
                mi_LastFour1 = lo_DR("LastFour1")
                mi_LastFour2 = lo_DR("LastFour2")
                mi_LastFour3 = lo_DR("LastFour3")
            End While
            lo_DR.Close()

        Catch ex As Exception
            ' Fields read before the failure keep their values, so a partly filled user can come
            ' back with Status 0.
            me_Status = 0
        Finally
            If ao_CmnCNN.State = ConnectionState.Open Then ao_CmnCNN.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Inserts or updates this user's row through a data adapter. There is no Catch, so errors
    ''' reach the caller after the connection is closed.
    ''' </summary>
    Public Sub Save(ByVal ao_CmnCNN As System.Data.OleDb.OleDbConnection)
        Dim lo_CmnCMD As System.Data.OleDb.OleDbCommand
        Dim lo_CmnCMDBuilder As System.Data.OleDb.OleDbCommandBuilder
        Dim lo_CmnDA As System.Data.OleDb.OleDbDataAdapter
        Dim lo_CmnDT As System.Data.DataTable
        Dim lo_CmnDR As System.Data.DataRow

        Try
        ao_CmnCNN.Open()
        lo_CmnCMD = New System.Data.OleDb.OleDbCommand
        lo_CmnCMD.Connection = ao_CmnCNN
        ' The OleDbCommandBuilder derives INSERT and UPDATE commands from this SELECT. Generating
        ' the UPDATE needs a key column in the result.
        lo_CmnCMD.CommandText = "SELECT TOP 1 * FROM aUser WHERE Id =" & mi_Id
        lo_CmnDA = New System.Data.OleDb.OleDbDataAdapter
        lo_CmnDA.SelectCommand = lo_CmnCMD
        lo_CmnCMDBuilder = New System.Data.OleDb.OleDbCommandBuilder(lo_CmnDA)
        lo_CmnDT = New DataTable

        lo_CmnDA.Fill(lo_CmnDT)
        ' For a new user the Fill usually returns no rows but still supplies the schema NewRow
        ' needs.
        If mi_Id = 0 Then
            lo_CmnDR = lo_CmnDT.NewRow()
        Else
            ' If a nonzero Id has no row, Rows(0) throws, and the error reaches the caller.
            lo_CmnDR = lo_CmnDT.Rows(0)
        End If
        ' Every stored column is copied from the fields on each save, including unchanged ones.
        lo_CmnDR("ListPosition") = mi_ListPosition

        lo_CmnDR("LastName") = mo_Name.Last
        lo_CmnDR("FirstName") = mo_Name.First
        lo_CmnDR("MiddleName") = mo_Name.Middle

        lo_CmnDR("LogonName") = ms_LogonName
        lo_CmnDR("ControlText") = ms_Password
        lo_CmnDR("Flags") = ms_Flags
        lo_CmnDR("Status") = me_Status
        lo_CmnDR("RecordType") = me_RecordType
        lo_CmnDR("DateLogon") = md_DateLogon
        lo_CmnDR("PrinterName") = ms_PrinterName
        lo_CmnDR("PaperSource") = mi_PaperSource
        lo_CmnDR("PaperSourceName") = ms_PaperSourceName

        lo_CmnDR("LastFour0") = mi_LastFour0
        lo_CmnDR("LastFour1") = mi_LastFour1
        lo_CmnDR("LastFour2") = mi_LastFour2
        lo_CmnDR("LastFour3") = mi_LastFour3

        ' Only a new row is added. An existing row was edited in place, so its modified state
        ' makes Update issue the UPDATE.
        If mi_Id = 0 Then lo_CmnDT.Rows.Add(lo_CmnDR)
        lo_CmnDA.Update(lo_CmnDT)

        If mi_Id = 0 Then
            ' @@IDENTITY must run on the same connection before the Finally closes it. For
            ' example, if the insert got autonumber 42, mi_Id becomes 42 and the next Save updates
            ' that row.
            lo_CmnCMD.CommandText = "SELECT @@IDENTITY as IdNew FROM aUser"
            mi_Id = lo_CmnCMD.ExecuteScalar()
        End If
        Finally
            If ao_CmnCNN.State = ConnectionState.Open Then ao_CmnCNN.Close()
        End Try
    End Sub

    ' ----- Return a Formated Person Name -----
    Public Shared Function GetName(ByVal ao_CmnCNN As System.Data.OleDb.OleDbConnection, ByVal ai_Id As Integer, ByVal ae_Format As cEnum.FormatName) As String
        ' Shared lookup that formats a name straight from the table without building a cUser.
        Dim lo_CmnCMD As System.Data.OleDb.OleDbCommand
        Dim lo_DR As System.Data.OleDb.OleDbDataReader
        Dim ls_Name As String

        Try
            ao_CmnCNN.Open()
            lo_CmnCMD = New System.Data.OleDb.OleDbCommand
            lo_CmnCMD.Connection = ao_CmnCNN
            lo_CmnCMD.CommandText = "SELECT FirstName, MiddleName, LastName FROM aUser WHERE Id = " & ai_Id
            lo_DR = lo_CmnCMD.ExecuteReader
            ' The result of Read is not checked. With no matching row, the indexer below throws
            ' and the error propagates after the Finally.
            lo_DR.Read()
            ' Null name columns are passed to cGen.FormatName as DBNull, along with two empty
            ' strings for the remaining arguments.
            ls_Name = cGen.FormatName(ae_Format, lo_DR("FirstName"), lo_DR("MiddleName"), lo_DR("LastName"), "", "")
        Finally
            If lo_DR IsNot Nothing Then lo_DR.Close()
            If ao_CmnCNN.State = ConnectionState.Open Then ao_CmnCNN.Close()
        End Try
        Return ls_Name
    End Function

   '******************************************************************************
   '* User Primary Key
   '* * Must be Integer
   '* * Autonumber Property must = True
   '******************************************************************************
   ReadOnly Property Id() As Integer
      Get
         ' Stays 0 until Save inserts the row.
         Id = mi_Id
      End Get
   End Property

    ' ----- Name -----
    Property Name() As cName
        Get
            ' Returns the held cName itself, so edits made through it change this user and are
            ' written by the next Save.
            Name = mo_Name
        End Get
        Set(ByVal Value As cName)
            mo_Name = Value
        End Set
    End Property
   Property LogonName() As String
      Get
         LogonName = ms_LogonName
      End Get
      Set(ByVal Value As String)
         ms_LogonName = Value
      End Set
   End Property

   ReadOnly Property DisplayName() As String
      Get
         ' Delegates to cName.FormattedAs with the argument 25.
         DisplayName = Name.FormattedAs(25)
      End Get
   End Property

   Property Password() As String
      Get
         ' Holds whatever is stored in ControlText. New users start with cGenB.EncryptString of a
         ' fixed word, and the setter stores its value unchanged.
         Password = ms_Password
      End Get
      Set(ByVal Value As String)
         ms_Password = Value
      End Set
   End Property

   Property Flags() As String
      Get
         Flags = ms_Flags
      End Get
      Set(ByVal Value As String)
         ms_Flags = Value
      End Set
   End Property

   Property Status() As cEnum.Status
      Get
         Status = me_Status
      End Get
      Set(ByVal Value As cEnum.Status)
         me_Status = Value
      End Set
   End Property

   Property RecordType() As cEnum.RecordType
      Get
         RecordType = me_RecordType
      End Get
      Set(ByVal Value As cEnum.RecordType)
         me_RecordType = Value
      End Set
   End Property

   Property DateLogon() As Date
      Get
         DateLogon = md_DateLogon
      End Get
      Set(ByVal Value As Date)
         md_DateLogon = Value
      End Set
   End Property

   Property PrinterName() As String
      Get
         PrinterName = ms_PrinterName
      End Get
      Set(ByVal Value As String)
         ms_PrinterName = Value
      End Set
   End Property

   ' ----- Paper Bin / Source -----
   Property PaperSource() As Integer
      Get
         PaperSource = mi_PaperSource
      End Get
      Set(ByVal Value As Integer)
         mi_PaperSource = Value
      End Set
   End Property
   Property PaperSourceName() As String
      Get
         PaperSourceName = ms_PaperSourceName
      End Get
      Set(ByVal Value As String)
         ms_PaperSourceName = Value
      End Set
   End Property

    ' ----- Authenticator -----
    Property LastFour0() As Integer
        Get
            LastFour0 = mi_LastFour0
        End Get
        Set(ByVal Value As Integer)
            mi_LastFour0 = Value
        End Set
    End Property
    Property LastFour1() As Integer
        Get
            LastFour1 = mi_LastFour1
        End Get
        Set(ByVal Value As Integer)
            mi_LastFour1 = Value
        End Set
    End Property
    Property LastFour2() As Integer
        Get
            LastFour2 = mi_LastFour2
        End Get
        Set(ByVal Value As Integer)
            mi_LastFour2 = Value
        End Set
    End Property
    Property LastFour3() As Integer
        Get
            LastFour3 = mi_LastFour3
        End Get
        Set(ByVal Value As Integer)
            mi_LastFour3 = Value
        End Set
    End Property

    ''' <summary>
    ''' Each Setting_ property follows this pattern: Get runs BitCheck on the flags string for its
    ''' cEnum.Flags value, and Set stores BitSet on True or BitReset on False.
    ''' </summary>
    Property Setting_Administrator() As Boolean
        Get
            Return cGen.BitCheck(ms_Flags, cEnum.Flags.Administrator)
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                ms_Flags = cGen.BitSet(ms_Flags, cEnum.Flags.Administrator)
            Else
                ms_Flags = cGen.BitReset(ms_Flags, cEnum.Flags.Administrator)
            End If
        End Set
    End Property

    Property Setting_AddUser() As Boolean
        Get
            Return cGen.BitCheck(ms_Flags, cEnum.Flags.AddUser)
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                ms_Flags = cGen.BitSet(ms_Flags, cEnum.Flags.AddUser)
            Else
                ms_Flags = cGen.BitReset(ms_Flags, cEnum.Flags.AddUser)
            End If
        End Set
    End Property
    Property Setting_AddCompany() As Boolean
        Get
            Return cGen.BitCheck(ms_Flags, cEnum.Flags.AddCompany)
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                ms_Flags = cGen.BitSet(ms_Flags, cEnum.Flags.AddCompany)
            Else
                ms_Flags = cGen.BitReset(ms_Flags, cEnum.Flags.AddCompany)
            End If
        End Set
    End Property

   Property Setting_RestoreData() As Boolean
      Get
         Return cGen.BitCheck(ms_Flags, cEnum.Flags.RestoreData)
      End Get
      Set(ByVal Value As Boolean)
         If Value = True Then
            ms_Flags = cGen.BitSet(ms_Flags, cEnum.Flags.RestoreData)
         Else
            ms_Flags = cGen.BitReset(ms_Flags, cEnum.Flags.RestoreData)
         End If
      End Set
   End Property

   Property Setting_TabOnEnter() As Boolean
      Get
         Return cGen.BitCheck(ms_Flags, cEnum.Flags.TabOnEnter)
      End Get
      Set(ByVal Value As Boolean)
         If Value = True Then
            ms_Flags = cGen.BitSet(ms_Flags, cEnum.Flags.TabOnEnter)
         Else
            ms_Flags = cGen.BitReset(ms_Flags, cEnum.Flags.TabOnEnter)
         End If
      End Set
   End Property

   Property Setting_UseSound() As Boolean
      Get
         Return cGen.BitCheck(ms_Flags, cEnum.Flags.UseSound)
      End Get
      Set(ByVal Value As Boolean)
         If Value = True Then
            ms_Flags = cGen.BitSet(ms_Flags, cEnum.Flags.UseSound)
         Else
            ms_Flags = cGen.BitReset(ms_Flags, cEnum.Flags.UseSound)
         End If
      End Set
   End Property

    Property Setting_AutoCapitals() As Boolean
        Get
            Return cGen.BitCheck(ms_Flags, cEnum.Flags.AutoCapital)
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                ms_Flags = cGen.BitSet(ms_Flags, cEnum.Flags.AutoCapital)
            Else
                ms_Flags = cGen.BitReset(ms_Flags, cEnum.Flags.AutoCapital)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The property name spells Dialog while the flag value is ShowPrinterDialogue; the default
    ''' constructor resets it.
    ''' </summary>
    Property Setting_ShowPrinterDialog() As Boolean
        Get
            Return cGen.BitCheck(ms_Flags, cEnum.Flags.ShowPrinterDialogue)
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                ms_Flags = cGen.BitSet(ms_Flags, cEnum.Flags.ShowPrinterDialogue)
            Else
                ms_Flags = cGen.BitReset(ms_Flags, cEnum.Flags.ShowPrinterDialogue)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Of the flags with a Setting_ property, this is the only one the default constructor leaves
    ''' as the starting string has it.
    ''' </summary>
    Property Setting_ModifyDDOriginator() As Boolean
        Get
            Return cGen.BitCheck(ms_Flags, cEnum.Flags.ModifyDDOriginator)
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                ms_Flags = cGen.BitSet(ms_Flags, cEnum.Flags.ModifyDDOriginator)
            Else
                ms_Flags = cGen.BitReset(ms_Flags, cEnum.Flags.ModifyDDOriginator)
            End If
        End Set
    End Property
    Property Setting_AutoTelephone() As Boolean
        Get
            Return cGen.BitCheck(ms_Flags, cEnum.Flags.AutoTelephone)
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                ms_Flags = cGen.BitSet(ms_Flags, cEnum.Flags.AutoTelephone)
            Else
                ms_Flags = cGen.BitReset(ms_Flags, cEnum.Flags.AutoTelephone)
            End If
        End Set
    End Property
    Property Setting_UseAntiAlias() As Boolean
        Get
            Return cGen.BitCheck(ms_Flags, cEnum.Flags.AntiAlias)
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                ms_Flags = cGen.BitSet(ms_Flags, cEnum.Flags.AntiAlias)
            Else
                ms_Flags = cGen.BitReset(ms_Flags, cEnum.Flags.AntiAlias)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The default constructor resets this flag, so a new user starts with it off.
    ''' </summary>
    Property Setting_DirectExport() As Boolean
        Get
            Return cGen.BitCheck(ms_Flags, cEnum.Flags.DirectExport)
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                ms_Flags = cGen.BitSet(ms_Flags, cEnum.Flags.DirectExport)
            Else
                ms_Flags = cGen.BitReset(ms_Flags, cEnum.Flags.DirectExport)
            End If
        End Set
    End Property
End Class
