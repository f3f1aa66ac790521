' Converts data from an old company file into the current company database: invoice items from the
' CoItem table, certified projects from the Project table, and a nested class that loads and saves
' one report layout row together with its item list. Both conversion routines set a flag only
' after the source table has been read. A failure before that point is swallowed and the company
' converts without those rows, while a failure inside the row loop reaches the caller. The
' department/job lookup and ConRpController run commands directly on go_Company.Connection, so
' that connection must already be open.
Option Strict Off
Option Explicit On

Imports RenbeTix.clsE
Imports VB = Microsoft.VisualBasic
Imports RenbeTix.Support
Imports N06_Cm

Partial Friend Class clsConSolvino_Company

    ''' <summary>
    ''' Copies every row of the old CoItem table into the company database as a clsCoInvItm. The
    ''' result is "done". An old file without CoItem converts without items; if any row throws, the
    ''' loop stops there, rows saved before it stay saved, and the exception reaches the caller.
    ''' </summary>
    Public Shared Function CoInvItm(ByVal ao_OldCNN As OleDb.OleDbConnection) As String

        Dim mo_DA As OleDb.OleDbDataAdapter
        Dim mo_SelectCmd As OleDb.OleDbCommand
        Dim mo_CB As OleDb.OleDbCommandBuilder
        Dim mo_NewCnn As OleDb.OleDbConnection
        Dim mo_DT As New DataTable
        Dim mo_InvItm As clsCoInvItm
        Dim mb_Read As Boolean = False

        Try
            mo_NewCnn = go_Company.Connection
            mo_SelectCmd = New OleDb.OleDbCommand
            mo_SelectCmd.Connection = ao_OldCNN
            mo_SelectCmd.CommandText = "SELECT * FROM CoItem"
            mo_DA = New OleDb.OleDbDataAdapter
            mo_DA.SelectCommand = mo_SelectCmd
            mo_CB = New OleDb.OleDbCommandBuilder(mo_DA)
            mo_DT = New DataTable
            mo_DA.Fill(mo_DT)
            ' Set only after Fill returns, so the Catch can tell a failed read of the old table
            ' from a failure while saving a row.
            mb_Read = True

            For Each mo_DR As DataRow In mo_DT.Rows
                mo_InvItm = New clsCoInvItm
                ' CInt, CDbl, CDec and CBool throw on a DBNull field, so a null in any of these
                ' columns stops the loop and is rethrown. Source columns map by position in the
                ' old schema: Order to ListPosition, Method to Calc, Negative to ApplyNeg.
                mo_InvItm.IdMaster = CInt(mo_DR.Item("IdMaster"))
                ' Takes go_Program.Connection, while Save below writes through the company
                ' connection held in mo_NewCnn.
                mo_InvItm.NewDefKeyWord(go_Program.Connection)
                mo_InvItm.ListPosition = CInt(mo_DR.Item("Order"))
                mo_InvItm.Calc = CInt(mo_DR.Item("Method"))
                mo_InvItm.Rate = CDbl(mo_DR.Item("Rate"))
                mo_InvItm.Amount = CDec(mo_DR.Item("Amount"))
                mo_InvItm.PrintZero = CBool(mo_DR.Item("PrintZero"))
                mo_InvItm.PrintCount = CBool(mo_DR.Item("PrintCount"))
                mo_InvItm.PrintRate = CBool(mo_DR.Item("PrintRate"))
                mo_InvItm.ApplyNeg = CBool(mo_DR.Item("Negative"))
                mo_InvItm.Save(mo_NewCnn)

            Next
        Catch ex As Exception
            ' A company without the old CoItem table converts without invoice items.
            If mb_Read Then Throw
        End Try

        ' Reached both after a full copy and when the old table could not be read, so "done" alone
        ' does not say whether any items were converted.
        Return "done"

    End Function

    ''' <summary>
    ''' Opens the old file named by ao_Converter.OLD_TFileName with the Jet 4.0 provider and reads
    ''' Project rows one at a time. Each row's codes are mapped to clsCertifiedProject enums, and
    ''' its old department/job id is resolved to an id in the company database before the project is
    ''' saved.
    ''' </summary>
    Public Shared Sub CertifiedProjects(ByVal ao_Converter As clsConverter)

        Dim mo_Connection As OleDb.OleDbConnection = Nothing
        Dim mo_Command As OleDb.OleDbCommand
        Dim mo_DR As OleDb.OleDbDataReader
        Dim ms_ConnectionString As String
        Dim mo_Project As clsCertifiedProject
        Dim ms_DpJobTable As String
        Dim mb_Read As Boolean = False

        Try
            ms_ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source =" & _
                ao_Converter.OLD_TFileName
            mo_Connection = New OleDb.OleDbConnection(ms_ConnectionString)
            mo_Command = New OleDb.OleDbCommand
            mo_Command.Connection = mo_Connection
            mo_Command.Connection.Open()
            mo_Command.CommandText = "SELECT * FROM Project"

            mo_DR = mo_Command.ExecuteReader
            ' Same rule as in CoInvItm: errors before this point mean the table or file is absent
            ' and are ignored; later errors are rethrown.
            mb_Read = True

            While mo_DR.Read
                mo_Project = New clsCertifiedProject
                mo_Project.ListPosition = CInt(mo_DR.Item("Order"))
                mo_Project.Title = CStr(mo_DR.Item("Title"))
                mo_Project.Location = CStr(mo_DR.Item("Location"))
                mo_Project.Contract = CStr(mo_DR.Item("Contract"))
                ' Any nonzero ConSub, whether 1 or Access's True value of -1, marks the project as
                ' subcontracted.
                If CInt(mo_DR.Item("ConSub")) <> 0 Then
                    mo_Project.Contractor = clsCertifiedProject.ppProjectContractor.SubContractor
                Else
                    mo_Project.Contractor = clsCertifiedProject.ppProjectContractor.Contractor
                End If

                ' The Records code picks both the enum and the company table that holds the
                ' matching ids. Codes 0, 1 and any unknown value use aDp; 2, 3 and 4 use aJ1, aJ2
                ' and aJ3. For example, Records = 3 gives JobClass, and the id is then looked up
                ' in aJ2.
                Select Case CInt(mo_DR.Item("Records"))
                    Case 0 : mo_Project.Records = clsCertifiedProject.ppRecords.All : ms_DpJobTable = "aDp"
                    Case 1 : mo_Project.Records = clsCertifiedProject.ppRecords.Department : ms_DpJobTable = "aDp"
                    Case 2 : mo_Project.Records = clsCertifiedProject.ppRecords.JobCode : ms_DpJobTable = "aJ1"
                    Case 3 : mo_Project.Records = clsCertifiedProject.ppRecords.JobClass : ms_DpJobTable = "aJ2"
                    Case 4 : mo_Project.Records = clsCertifiedProject.ppRecords.JobCategory : ms_DpJobTable = "aJ3"
                    Case Else : mo_Project.Records = clsCertifiedProject.ppRecords.All : ms_DpJobTable = "aDp"
                End Select
                ' Matches the old IdDpJb against SId and takes that row's Id. No matching row or a
                ' null Id falls back to 1; for example, IdDpJb 7 with no aJ2 row where SId = 7
                ' yields 1. An OleDbException is swallowed, and this code then leaves IdDpJb
                ' unassigned.
                Try
                    ms_ConnectionString = "SELECT Id FROM " & ms_DpJobTable & _
                        " WHERE SId = ?"
                    ' Reassigning mo_Command does not disturb the open reader, which keeps reading
                    ' from the old-file connection.
                    mo_Command = New OleDb.OleDbCommand(ms_ConnectionString, go_Company.Connection)
                    mo_Command.Parameters.AddWithValue("SId", mo_DR.Item("IdDpJb"))
                    ' The same query runs up to three times; each call returns the same scalar.
                    If mo_Command.ExecuteScalar Is Nothing Then
                        mo_Project.IdDpJb = 1
                    ElseIf IsDBNull(mo_Command.ExecuteScalar) Then
                        mo_Project.IdDpJb = 1
                    Else
                        mo_Project.IdDpJb = CInt(mo_Command.ExecuteScalar)
                    End If
                Catch ex As Data.OleDb.OleDbException
                End Try

                ' Work codes 1 to 5 map in order, and any other value, including 0, falls back to
                ' JobTitle, the same result as code 1.
                Select Case CInt(mo_DR.Item("Work"))
                    Case 1 : mo_Project.WorkClass = clsCertifiedProject.ppWorkClass.JobTitle
                    Case 2 : mo_Project.WorkClass = clsCertifiedProject.ppWorkClass.Department
                    Case 3 : mo_Project.WorkClass = clsCertifiedProject.ppWorkClass.JobCode
                    Case 4 : mo_Project.WorkClass = clsCertifiedProject.ppWorkClass.JobClass
                    Case 5 : mo_Project.WorkClass = clsCertifiedProject.ppWorkClass.JobCategory
                    Case Else : mo_Project.WorkClass = clsCertifiedProject.ppWorkClass.JobTitle
                End Select
                mo_Project.IncludeRace = CBool(mo_DR.Item("Race"))
                mo_Project.IncludeSex = CBool(mo_DR.Item("Sex"))

                mo_Project.Save()

            End While
            mo_DR.Close()

        Catch ex As Exception
            ' A company without the old projects file converts without projects.
            If mb_Read Then Throw
        Finally
            ' Once the old-file connection is open, it is closed here on every exit: after a
            ' normal finish, after a swallowed read error, and before a rethrown row error leaves.
            If mo_Connection.State = ConnectionState.Open Then
                mo_Connection.Close()
            End If
        End Try

    End Sub

#Region "Class ConRpController"

    ''' <summary>
    ''' Holds one aRpController row, chosen by report Identifier, plus its aRpItem rows as clsRpItem
    ''' objects. The constructor never reads LinesPerRow or ColumnsPerPage, so both stay 0 unless
    ''' set before Save, which writes them back to the row.
    ''' </summary>
    Private Class ConRpController

        Private mi_Id As Integer
        Private me_Identifier As cEnumR.RpIdentifier
        Private ms_Title As String
        Private ms_ButtonText As String

        Private mi_LinesPerRow As Integer
        Private mi_ColumnsPerPage As Integer
        Private mb_Landscape As Boolean
        Private mi_LeftMargin As Integer
        Private mi_TopMargin As Integer
        Private mi_MiscIntA As Integer
        Private mi_MiscIntB As Integer
        Private mi_MiscIntC As Integer
        Private mi_MiscIntD As Integer

        Private mb_IncludeInactive As Boolean
        Private mb_IncludeArchive As Boolean

        ''' <summary>
        ''' clsRpItem objects kept in line-then-column order, as loaded by the constructor.
        ''' </summary>
        Private mo_RpItemAL As New ArrayList

        ''' <summary>
        ''' CStr of the enum puts its numeric value into the SQL text. A row with that Identifier
        ''' must exist, because the field reads below follow Read without checking its result.
        ''' </summary>
        Public Sub New(ByVal ae_Identifier As cEnumR.RpIdentifier)

            Dim mo_SelectCmd As New Data.OleDb.OleDbCommand
            Dim mo_SelectDA As Data.OleDb.OleDbDataAdapter
            Dim mo_SelectDT As DataTable
            Dim mo_SelectDR As DataRow
            Dim mo_RpItem As clsRpItem
            Dim mo_DR As Data.OleDb.OleDbDataReader
            mo_SelectCmd.Connection = go_Company.Connection
            mo_SelectCmd.CommandText = "SELECT TOP 1 " & _
                "Id, Title, ButtonText, LandScape, LeftMargin, TopMargin, MiscIntA, MiscIntB, MiscIntC, MiscIntD " & _
                "FROM aRpController WHERE Identifier = " & CStr(ae_Identifier)
            mo_DR = mo_SelectCmd.ExecuteReader
            mo_DR.Read()
            mi_Id = CInt(mo_DR("Id"))
            ms_Title = CStr(mo_DR("Title"))
            ms_ButtonText = CStr(mo_DR("ButtonText"))
            mb_Landscape = CBool(mo_DR("LandScape"))
            mi_LeftMargin = CInt(mo_DR("LeftMargin"))
            mi_TopMargin = CInt(mo_DR("TopMargin"))
            mi_MiscIntA = CInt(mo_DR("MiscIntA"))
            mi_MiscIntB = CInt(mo_DR("MiscIntB"))
            mi_MiscIntC = CInt(mo_DR("MiscIntC"))
            mi_MiscIntD = CInt(mo_DR("MiscIntD"))

            mo_DR.Close()

            ' Reuses the same command on the same connection. The ORDER BY puts item (1,2) before
            ' (2,1), sorting by line first and then by column.
            mo_SelectCmd.CommandText = "SELECT Id FROM aRpItem " & _
                "WHERE RpIdentifier = " & CStr(ae_Identifier) & _
                " ORDER BY LinNumber, ColNumber"
            mo_SelectDA = New Data.OleDb.OleDbDataAdapter
            mo_SelectDA.SelectCommand = mo_SelectCmd
            mo_SelectDT = New DataTable
            mo_SelectDA.Fill(mo_SelectDT)
            mo_RpItemAL.Clear()
            For Each mo_SelectDR In mo_SelectDT.Rows
                ' Each clsRpItem loads itself from its Id and is marked Existing, so Save treats
                ' it as a stored row rather than a new one.
                mo_RpItem = New clsRpItem(mo_SelectCmd.Connection, CInt(mo_SelectDR("Id")), False)
                mo_RpItem.Status = cEnum.Status.Existing
                mo_RpItemAL.Add(mo_RpItem)
            Next
        End Sub

        ''' <summary>
        ''' Reloads the controller row by mi_Id, overwrites the stored columns with the fields, and
        ''' writes it back through the command builder's generated UPDATE. It then saves every item
        ''' in the list on the same connection.
        ''' </summary>
        Public Sub Save()

            Dim mo_UpdateCmd As New Data.OleDb.OleDbCommand
            Dim mo_UpdateDA As Data.OleDb.OleDbDataAdapter
            Dim mo_CB As Data.OleDb.OleDbCommandBuilder
            Dim mo_UpdateDT As DataTable
            Dim mo_UpdateDR As DataRow
            Dim mo_RpItem As clsRpItem
            mo_UpdateCmd.Connection = go_Company.Connection
            mo_UpdateCmd.CommandText = "SELECT TOP 1 * FROM aRpController " & _
                "WHERE Id = " & CStr(mi_Id)
            mo_UpdateDA = New Data.OleDb.OleDbDataAdapter
            mo_UpdateDA.SelectCommand = mo_UpdateCmd
            mo_CB = New OleDb.OleDbCommandBuilder(mo_UpdateDA)
            mo_UpdateDT = New DataTable
            mo_UpdateDA.Fill(mo_UpdateDT)
            ' Throws if no row has mi_Id, for example after the Id setter was given an id that
            ' does not exist.
            mo_UpdateDR = mo_UpdateDT.Rows(0)
            mo_UpdateDR("Title") = ms_Title
            mo_UpdateDR("ButtonText") = ms_ButtonText

            mo_UpdateDR("LinesPerRow") = mi_LinesPerRow
            mo_UpdateDR("ColumnsPerPage") = mi_ColumnsPerPage
            mo_UpdateDR("LandScape") = mb_Landscape
            mo_UpdateDR("LeftMargin") = mi_LeftMargin
            mo_UpdateDR("TopMargin") = mi_TopMargin
            mo_UpdateDR("MiscIntA") = mi_MiscIntA
            mo_UpdateDR("MiscIntB") = mi_MiscIntB
            mo_UpdateDR("MiscIntC") = mi_MiscIntC
            mo_UpdateDR("MiscIntD") = mi_MiscIntD

            mo_UpdateDA.Update(mo_UpdateDT)

            For Each mo_RpItem In mo_RpItemAL
                mo_RpItem.Save(mo_UpdateCmd.Connection)
            Next

        End Sub

        ''' <summary>
        ''' Changing Id redirects which aRpController row Save overwrites.
        ''' </summary>
        Public WriteOnly Property Id() As Integer
            Set(ByVal Value As Integer)
                mi_Id = Value
            End Set
        End Property


        Public WriteOnly Property Title() As String
            Set(ByVal Value As String)
                ms_Title = Value
            End Set
        End Property

        Public WriteOnly Property ButtonText() As String
            Set(ByVal Value As String)
                ms_ButtonText = Value
            End Set
        End Property

        ''' <summary>
        ''' LinesPerRow, ColumnsPerPage and RpItemAL are the only readable values; the other
        ''' properties only feed Save.
        ''' </summary>
        Public Property LinesPerRow() As Integer
            Get
                Return mi_LinesPerRow
            End Get
            Set(ByVal Value As Integer)
                mi_LinesPerRow = Value
            End Set
        End Property
        Public Property ColumnsPerPage() As Integer
            Get
                Return mi_ColumnsPerPage
            End Get
            Set(ByVal Value As Integer)
                mi_ColumnsPerPage = Value
            End Set
        End Property


        Public WriteOnly Property LandScape() As Boolean
            Set(ByVal Value As Boolean)
                mb_Landscape = Value
            End Set
        End Property


        Public WriteOnly Property LeftMargin() As Integer
            Set(ByVal Value As Integer)
                mi_LeftMargin = Value
            End Set
        End Property


        Public WriteOnly Property TopMargin() As Integer
            Set(ByVal Value As Integer)
                mi_TopMargin = Value
            End Set
        End Property

        Public WriteOnly Property MiscIntA() As Integer
            Set(ByVal Value As Integer)
                mi_MiscIntA = Value
            End Set
        End Property

        Public WriteOnly Property MiscIntB() As Integer
            Set(ByVal Value As Integer)
                mi_MiscIntB = Value
            End Set
        End Property

        Public WriteOnly Property MiscIntC() As Integer
            Set(ByVal Value As Integer)
                mi_MiscIntC = Value
            End Set
        End Property

        Public WriteOnly Property MiscIntD() As Integer
            Set(ByVal Value As Integer)
                mi_MiscIntD = Value
            End Set
        End Property

        ''' <summary>
        ''' Replacing the list changes which items Save writes. Its For Each converts each element
        ''' to clsRpItem, so every entry must be one.
        ''' </summary>
        Public Property RpItemAL() As ArrayList
            Get
                Return mo_RpItemAL
            End Get
            Set(ByVal Value As ArrayList)
                mo_RpItemAL = Value
            End Set
        End Property
    End Class
#End Region

End Class
