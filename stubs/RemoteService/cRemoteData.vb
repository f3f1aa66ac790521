' Stand-in for the remote payroll web service (service.asmx) that RenbeTix.VELRIVIK.Service calls; this file does its
' work. Each public method is the operation of the same name (cSoapHost finds it by name) and keeps the users, payroll
' sets, employee sets and bills of the service in one SQLite file. Only the operations the program calls are here.
'
' Rules kept: a user signs in with user name (any case) and password, and a suspended user is refused; a new user has
' the password the program brings and a reset one PASSWORD until the user changes it; user names are unique. Posting a
' payroll set bills the customer one PayrollRecord line with the number of payroll records in the set (bills are listed
' by customer number and date).

Imports System.Data.Common

Public Class cRemoteData

    Private ReadOnly mo_Db As SqliteConnection
    Private ReadOnly mo_Lock As New Object

    Public Sub New(ByVal as_DbFile As String)
        mo_Db = New SqliteConnection("Data Source=" & as_DbFile & ";Version=3")
        mo_Db.Open()
        Execute("CREATE TABLE IF NOT EXISTS Users (Id INTEGER PRIMARY KEY AUTOINCREMENT, Status INTEGER NOT NULL, " &
                "Stamp DATETIME, RenbeTixName TEXT, IdParent INTEGER NOT NULL, UserType INTEGER NOT NULL, " &
                "CustomerNo INTEGER NOT NULL, CoGUID TEXT NOT NULL, Permissions INTEGER NOT NULL, " &
                "UserName TEXT NOT NULL UNIQUE COLLATE NOCASE, Password TEXT NOT NULL, ForceChange INTEGER NOT NULL, " &
                "Prefix TEXT, FirstName TEXT, LastName TEXT, Organization TEXT, Telephone TEXT, Email TEXT, " &
                "AccountNum TEXT, ACHNum TEXT, TransactionCode INTEGER NOT NULL, RateId INTEGER NOT NULL)")
        Execute("CREATE TABLE IF NOT EXISTS PySets (Id INTEGER PRIMARY KEY AUTOINCREMENT, CoGUID TEXT NOT NULL, " &
                "CoName TEXT, CustomerNo INTEGER NOT NULL, DatePosted DATETIME, PayDate DATETIME, " &
                "Availability INTEGER NOT NULL, Status INTEGER NOT NULL, Title TEXT, PyDoc TEXT)")
        Execute("CREATE TABLE IF NOT EXISTS EmSets (Id INTEGER PRIMARY KEY AUTOINCREMENT, CoGUID TEXT NOT NULL, " &
                "CustomerNo INTEGER NOT NULL, DatePosted DATETIME, Availability INTEGER NOT NULL, " &
                "Status INTEGER NOT NULL, Name TEXT, XMLDoc TEXT)")
        Execute("CREATE TABLE IF NOT EXISTS Bills (Id INTEGER PRIMARY KEY AUTOINCREMENT, BillDate DATETIME, " &
                "CoGUID TEXT NOT NULL, CoName TEXT, CustomerNo INTEGER NOT NULL, ItemType INTEGER NOT NULL, " &
                "ItemCount INTEGER NOT NULL, ItemRate NUMERIC NOT NULL, HasBeenEmailed INTEGER NOT NULL, " &
                "IdPayment INTEGER NOT NULL)")
    End Sub

#Region " Users "
    Public Function User_SignIn(ByVal as_UserName As String, ByVal as_Password As String) As cUser
        SyncLock mo_Lock
            Dim lo_User As cUser = ReadUser("SELECT * FROM Users WHERE UserName = @p0", as_UserName)
            If lo_User Is Nothing OrElse lo_User.Password <> as_Password OrElse lo_User.Status = Status.Suspended Then
                Return New cUser With {.Result = Result.BadSignIn}
            End If
            lo_User.Stamp = Now
            Execute("UPDATE Users SET Stamp = @p0 WHERE Id = @p1", lo_User.Stamp, lo_User.Id)
            lo_User.Password = Nothing
            Return lo_User
        End SyncLock
    End Function

    Public Function User_ChangePassword(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer, ByVal as_OldPassword As String, ByVal as_NewPassword As String) As Boolean
        If String.IsNullOrEmpty(as_NewPassword) Then Return False
        SyncLock mo_Lock
            Return Execute("UPDATE Users SET Password = @p0, ForceChange = 0 WHERE Id = @p1 AND CustomerNo = @p2 AND Password = @p3",
                           as_NewPassword, ai_Id, ai_CustomerNo, If(as_OldPassword, "")) = 1
        End SyncLock
    End Function

    Public Function User_ResetPassword(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer) As Boolean
        SyncLock mo_Lock
            Return Execute("UPDATE Users SET Password = 'PASSWORD', ForceChange = 1 WHERE Id = @p0 AND CustomerNo = @p1", ai_Id, ai_CustomerNo) = 1
        End SyncLock
    End Function

    Public Function User_Suspend(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer) As Boolean
        SyncLock mo_Lock
            Return Execute("UPDATE Users SET Status = @p0 WHERE Id = @p1 AND CustomerNo = @p2", CInt(Status.Suspended), ai_Id, ai_CustomerNo) = 1
        End SyncLock
    End Function

    Public Function User_Activate(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer) As Boolean
        SyncLock mo_Lock
            Return Execute("UPDATE Users SET Status = @p0 WHERE Id = @p1 AND CustomerNo = @p2", CInt(Status.Active), ai_Id, ai_CustomerNo) = 1
        End SyncLock
    End Function

    Public Function User_GetById(ByVal ai_Id As Integer) As cUser
        SyncLock mo_Lock
            Dim lo_User As cUser = ReadUser("SELECT * FROM Users WHERE Id = @p0", ai_Id)
            If lo_User Is Nothing Then Return New cUser With {.Result = Result.NotFound}
            lo_User.Password = Nothing
            Return lo_User
        End SyncLock
    End Function

    Public Function UserList_GetByCoGUID(ByVal ao_CoGUID As Guid) As DataSet
        SyncLock mo_Lock
            Return Fill("SELECT Id, IdParent, UserName, Prefix, FirstName, LastName, Organization, Telephone, Email, " &
                        "Status, UserType, CustomerNo, Permissions FROM Users WHERE CoGUID = @p0 ORDER BY LastName, FirstName, Id",
                        ao_CoGUID.ToString())
        End SyncLock
    End Function

    ''' <summary>
    ''' Adds a user with the password it brings (a temporary one from the program), to be changed at the first sign-in. A
    ''' customer (UserType Customer) without a customer number gets the next free one.
    ''' </summary>
    Public Function User_Add(ByVal ao_User As cUser) As Result
        If ao_User Is Nothing OrElse String.IsNullOrEmpty(ao_User.UserName) Then Return Result.Failed
        SyncLock mo_Lock
            If Scalar("SELECT COUNT(*) FROM Users WHERE UserName = @p0", ao_User.UserName) > 0 Then Return Result.DuplicateUserName
            If ao_User.UserType = UserType.Customer Then
                If ao_User.CustomerNo = 0 Then
                    ao_User.CustomerNo = CInt(Scalar("SELECT IFNULL(MAX(CustomerNo), 1000) + 1 FROM Users"))
                ElseIf Scalar("SELECT COUNT(*) FROM Users WHERE UserType = @p0 AND CustomerNo = @p1", CInt(UserType.Customer), ao_User.CustomerNo) > 0 Then
                    Return Result.DuplicateCustomer
                End If
            End If
            Execute("INSERT INTO Users (Status, Stamp, RenbeTixName, IdParent, UserType, CustomerNo, CoGUID, Permissions, " &
                    "UserName, Password, ForceChange, Prefix, FirstName, LastName, Organization, Telephone, Email, " &
                    "AccountNum, ACHNum, TransactionCode, RateId) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, " &
                    "@p9, 1, @p10, @p11, @p12, @p13, @p14, @p15, @p16, @p17, @p18, @p19)",
                    CInt(ao_User.Status), Now, Nz(ao_User.RenbeTixName), ao_User.IdParent, CInt(ao_User.UserType),
                    ao_User.CustomerNo, ao_User.CoGUID.ToString(), CInt(ao_User.Permissions), ao_User.UserName,
                    Nz(ao_User.Password), Nz(ao_User.Prefix), Nz(ao_User.FirstName), Nz(ao_User.LastName),
                    Nz(ao_User.Organization), Nz(ao_User.Telephone), Nz(ao_User.Email), Nz(ao_User.AccountNum),
                    Nz(ao_User.ACHNum), CInt(ao_User.TransactionCode), ao_User.RateId)
            Return Result.AddedOK
        End SyncLock
    End Function

    ''' <summary>Writes the fields the program edits (name, contact, status, permissions) of the user ao_NewUser.Id.</summary>
    Public Function User_Modify(ByVal ao_OldUser As cUser, ByVal ao_NewUser As cUser) As Result
        If ao_NewUser Is Nothing OrElse String.IsNullOrEmpty(ao_NewUser.UserName) Then Return Result.Failed
        SyncLock mo_Lock
            If Scalar("SELECT COUNT(*) FROM Users WHERE Id = @p0", ao_NewUser.Id) = 0 Then Return Result.NotFound
            If Scalar("SELECT COUNT(*) FROM Users WHERE UserName = @p0 AND Id <> @p1", ao_NewUser.UserName, ao_NewUser.Id) > 0 Then
                Return Result.DuplicateUserName
            End If
            Execute("UPDATE Users SET UserName = @p0, Prefix = @p1, FirstName = @p2, LastName = @p3, Organization = @p4, " &
                    "Telephone = @p5, Email = @p6, Status = @p7, Permissions = @p8 WHERE Id = @p9",
                    ao_NewUser.UserName, Nz(ao_NewUser.Prefix), Nz(ao_NewUser.FirstName), Nz(ao_NewUser.LastName),
                    Nz(ao_NewUser.Organization), Nz(ao_NewUser.Telephone), Nz(ao_NewUser.Email), CInt(ao_NewUser.Status),
                    CInt(ao_NewUser.Permissions), ao_NewUser.Id)
            Return Result.ModifiedOK
        End SyncLock
    End Function
#End Region

#Region " Payroll sets "
    ''' <summary>Stores a new payroll set and bills its payroll records to the customer.</summary>
    Public Function PySet_PostNew(ByVal ao_PySet As cPySet) As Result
        If ao_PySet Is Nothing Then Return Result.Failed
        SyncLock mo_Lock
            Dim ls_Doc As String = DocText(ao_PySet.PyDoc)
            Dim ld_Now As Date = Now
            Using lo_Tx As DbTransaction = mo_Db.BeginTransaction()
                Execute("INSERT INTO PySets (CoGUID, CoName, CustomerNo, DatePosted, PayDate, Availability, Status, Title, PyDoc) " &
                        "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8)",
                        ao_PySet.CoGUID.ToString(), Nz(ao_PySet.CoName), ao_PySet.CustomerNo, ld_Now, ao_PySet.PayDate,
                        CInt(ao_PySet.Availability), CInt(ao_PySet.Status), Nz(ao_PySet.Title), ls_Doc)
                Execute("INSERT INTO Bills (BillDate, CoGUID, CoName, CustomerNo, ItemType, ItemCount, ItemRate, HasBeenEmailed, IdPayment) " &
                        "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, 0, 0, 0)",
                        ld_Now, ao_PySet.CoGUID.ToString(), Nz(ao_PySet.CoName), ao_PySet.CustomerNo, CInt(ItemType.PayrollRecord),
                        CountRecords(ls_Doc))
                lo_Tx.Commit()
            End Using
            Return Result.AddedOK
        End SyncLock
    End Function

    Public Function PySetList_GetByCoGUID(ByVal ao_CoGUID As Guid) As DataSet
        SyncLock mo_Lock
            Return Fill("SELECT Id, CoGUID, CoName, CustomerNo, DatePosted, PayDate, Availability, Status, Title " &
                        "FROM PySets WHERE CoGUID = @p0 ORDER BY PayDate, Id", ao_CoGUID.ToString())
        End SyncLock
    End Function

    Public Function PySet_GetAvailability(ByVal ai_Id As Integer) As Availability
        SyncLock mo_Lock
            Return CType(Scalar("SELECT IFNULL(MAX(Availability), 0) FROM PySets WHERE Id = @p0", ai_Id), Availability)
        End SyncLock
    End Function

    Public Function PySet_GetStatus(ByVal ai_Id As Integer) As Status
        SyncLock mo_Lock
            Return CType(Scalar("SELECT IFNULL(MAX(Status), 0) FROM PySets WHERE Id = @p0", ai_Id), Status)
        End SyncLock
    End Function

    Public Function PySet_SetStatusAndAvailability(ByVal ai_Id As Integer, ByVal ae_Status As Status, ByVal ae_Availability As Availability) As Boolean
        SyncLock mo_Lock
            Return Execute("UPDATE PySets SET Status = @p0, Availability = @p1 WHERE Id = @p2", CInt(ae_Status), CInt(ae_Availability), ai_Id) = 1
        End SyncLock
    End Function

    Public Function PySet_Delete(ByVal ai_Id As Integer, ByVal as_Name As String) As Result
        SyncLock mo_Lock
            Return If(Execute("DELETE FROM PySets WHERE Id = @p0", ai_Id) = 1, Result.OK, Result.NotFound)
        End SyncLock
    End Function

    ''' <summary>Hands the set to the processor: it is marked Processed and LockedByProcessor and returned with its data.</summary>
    Public Function PySet_ProcessById(ByVal ai_Id As Integer, ByVal as_CoName As String) As cPySet
        SyncLock mo_Lock
            If Execute("UPDATE PySets SET Status = @p0, Availability = @p1 WHERE Id = @p2",
                       CInt(Status.Processed), CInt(Availability.LockedByProcessor), ai_Id) = 0 Then
                Return New cPySet With {.Result = Result.NotFound}
            End If
            Using lo_Cmd As SqliteCommand = Command("SELECT * FROM PySets WHERE Id = @p0", ai_Id), lo_Rd As SqliteDataReader = lo_Cmd.ExecuteReader()
                lo_Rd.Read()
                Return New cPySet With {.Result = Result.OK, .Id = ai_Id, .CoGUID = New Guid(CStr(lo_Rd("CoGUID"))),
                    .CoName = CStr(lo_Rd("CoName")), .CustomerNo = CInt(lo_Rd("CustomerNo")), .DatePosted = CDate(lo_Rd("DatePosted")),
                    .PayDate = CDate(lo_Rd("PayDate")), .Availability = CType(CInt(lo_Rd("Availability")), Availability),
                    .Status = CType(CInt(lo_Rd("Status")), Status), .Title = CStr(lo_Rd("Title")), .PyDoc = DocNode(lo_Rd("PyDoc"))}
            End Using
        End SyncLock
    End Function
#End Region

#Region " Employee sets "
    Public Function EmSetList_GetByCoGUID(ByVal ao_CoGUID As Guid) As DataSet
        SyncLock mo_Lock
            Return Fill("SELECT Id, CoGUID, CustomerNo, DatePosted, Availability, Status, Name FROM EmSets " &
                        "WHERE CoGUID = @p0 ORDER BY Name, Id", ao_CoGUID.ToString())
        End SyncLock
    End Function

    Public Function EmSet_GetById(ByVal ai_Id As Integer) As cEmSet
        SyncLock mo_Lock
            Using lo_Cmd As SqliteCommand = Command("SELECT * FROM EmSets WHERE Id = @p0", ai_Id), lo_Rd As SqliteDataReader = lo_Cmd.ExecuteReader()
                If Not lo_Rd.Read() Then Return New cEmSet With {.Result = Result.NotFound}
                Return New cEmSet With {.Result = Result.OK, .Id = ai_Id, .CoGUID = New Guid(CStr(lo_Rd("CoGUID"))),
                    .CustomerNo = CInt(lo_Rd("CustomerNo")), .DatePosted = CDate(lo_Rd("DatePosted")),
                    .Availability = CType(CInt(lo_Rd("Availability")), Availability), .Status = CType(CInt(lo_Rd("Status")), Status),
                    .Name = CStr(lo_Rd("Name")), .XMLDoc = DocNode(lo_Rd("XMLDoc"))}
            End Using
        End SyncLock
    End Function

    Public Function EmSet_GetAvailability(ByVal ai_Id As Integer) As Availability
        SyncLock mo_Lock
            Return CType(Scalar("SELECT IFNULL(MAX(Availability), 0) FROM EmSets WHERE Id = @p0", ai_Id), Availability)
        End SyncLock
    End Function

    Public Function EmSet_SetStatusAndAvailability(ByVal ai_Id As Integer, ByVal ae_Status As Status, ByVal ae_Availability As Availability) As Boolean
        SyncLock mo_Lock
            Return Execute("UPDATE EmSets SET Status = @p0, Availability = @p1 WHERE Id = @p2", CInt(ae_Status), CInt(ae_Availability), ai_Id) = 1
        End SyncLock
    End Function

    Public Function EmSet_Delete(ByVal ai_Id As Integer, ByVal as_Name As String) As Result
        SyncLock mo_Lock
            Return If(Execute("DELETE FROM EmSets WHERE Id = @p0", ai_Id) = 1, Result.OK, Result.Failed)
        End SyncLock
    End Function

    ''' <summary>
    ''' How the remote client program hands in a finished employee set (a new one when Id is 0); the program itself
    ''' only lists, takes and deletes them.
    ''' </summary>
    Public Function EmSet_PostComplete(ByVal ao_EmSet As cEmSet) As Result
        If ao_EmSet Is Nothing Then Return Result.Failed
        SyncLock mo_Lock
            If ao_EmSet.Id = 0 Then
                Execute("INSERT INTO EmSets (CoGUID, CustomerNo, DatePosted, Availability, Status, Name, XMLDoc) " &
                        "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)", ao_EmSet.CoGUID.ToString(), ao_EmSet.CustomerNo, Now,
                        CInt(Availability.Unlocked), CInt(Status.Complete), Nz(ao_EmSet.Name), DocText(ao_EmSet.XMLDoc))
                Return Result.AddedOK
            End If
            Return If(Execute("UPDATE EmSets SET DatePosted = @p0, Availability = @p1, Status = @p2, Name = @p3, XMLDoc = @p4 WHERE Id = @p5",
                              Now, CInt(Availability.Unlocked), CInt(Status.Complete), Nz(ao_EmSet.Name), DocText(ao_EmSet.XMLDoc),
                              ao_EmSet.Id) = 1, Result.OK, Result.NotFound)
        End SyncLock
    End Function
#End Region

#Region " Bills "
    ''' <summary>The customer's bill lines from ad_StartDate to ad_EndDate, both days included.</summary>
    Public Function Bill_GetListByCustomerNo(ByVal ai_CustomerNo As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date) As DataSet
        SyncLock mo_Lock
            Return Fill("SELECT Id, BillDate, CoGUID, CoName, CustomerNo, ItemType, ItemCount, ItemRate, HasBeenEmailed, IdPayment " &
                        "FROM Bills WHERE CustomerNo = @p0 AND BillDate >= @p1 AND BillDate < @p2 ORDER BY BillDate, Id",
                        ai_CustomerNo, ad_StartDate.Date, ad_EndDate.Date.AddDays(1))
        End SyncLock
    End Function
#End Region

#Region " SQLite "
    Private Function Command(ByVal as_Sql As String, ByVal ParamArray aa_Values() As Object) As SqliteCommand
        Dim lo_Cmd As New SqliteCommand(as_Sql, mo_Db)
        For li_I As Integer = 0 To aa_Values.Length - 1
            Dim lo_Value As Object = aa_Values(li_I)
            ' dates are kept as local time without a zone, so the stored text compares in order
            If TypeOf lo_Value Is Date Then
                Dim ld_Value As Date = CDate(lo_Value)
                If ld_Value.Kind = DateTimeKind.Utc Then ld_Value = ld_Value.ToLocalTime()
                lo_Value = Date.SpecifyKind(ld_Value, DateTimeKind.Unspecified)
            End If
            lo_Cmd.Parameters.AddWithValue("@p" & li_I, If(lo_Value, DBNull.Value))
        Next
        Return lo_Cmd
    End Function

    Private Function Execute(ByVal as_Sql As String, ByVal ParamArray aa_Values() As Object) As Integer
        Using lo_Cmd As SqliteCommand = Command(as_Sql, aa_Values)
            Return lo_Cmd.ExecuteNonQuery()
        End Using
    End Function

    Private Function Scalar(ByVal as_Sql As String, ByVal ParamArray aa_Values() As Object) As Long
        Using lo_Cmd As SqliteCommand = Command(as_Sql, aa_Values)
            Return Convert.ToInt64(lo_Cmd.ExecuteScalar())
        End Using
    End Function

    Private Function Fill(ByVal as_Sql As String, ByVal ParamArray aa_Values() As Object) As DataSet
        Dim lo_Set As New DataSet("NewDataSet")
        Using lo_Cmd As SqliteCommand = Command(as_Sql, aa_Values), lo_Adapter As New SqliteDataAdapter(lo_Cmd)
            lo_Adapter.Fill(lo_Set, "Table")
        End Using
        Return lo_Set
    End Function

    Private Function ReadUser(ByVal as_Sql As String, ByVal ParamArray aa_Values() As Object) As cUser
        Using lo_Cmd As SqliteCommand = Command(as_Sql, aa_Values), lo_Rd As SqliteDataReader = lo_Cmd.ExecuteReader()
            If Not lo_Rd.Read() Then Return Nothing
            Return New cUser With {.Result = Result.OK, .Id = CInt(lo_Rd("Id")), .Status = CType(CInt(lo_Rd("Status")), Status),
                .Stamp = CDate(lo_Rd("Stamp")), .RenbeTixName = CStr(lo_Rd("RenbeTixName")), .IdParent = CInt(lo_Rd("IdParent")),
                .UserType = CType(CInt(lo_Rd("UserType")), UserType), .CustomerNo = CInt(lo_Rd("CustomerNo")),
                .CoGUID = New Guid(CStr(lo_Rd("CoGUID"))), .Permissions = CType(CInt(lo_Rd("Permissions")), UserPermissionType),
                .UserName = CStr(lo_Rd("UserName")), .Password = CStr(lo_Rd("Password")), .ForceChange = CInt(lo_Rd("ForceChange")) <> 0,
                .Prefix = CStr(lo_Rd("Prefix")), .FirstName = CStr(lo_Rd("FirstName")), .LastName = CStr(lo_Rd("LastName")),
                .Organization = CStr(lo_Rd("Organization")), .Telephone = CStr(lo_Rd("Telephone")), .Email = CStr(lo_Rd("Email")),
                .AccountNum = CStr(lo_Rd("AccountNum")), .ACHNum = CStr(lo_Rd("ACHNum")),
                .TransactionCode = CType(CInt(lo_Rd("TransactionCode")), TransactionCode), .RateId = CInt(lo_Rd("RateId"))}
        End Using
    End Function

    Private Shared Function Nz(ByVal as_Value As String) As String
        Return If(as_Value, "")
    End Function
#End Region

#Region " Documents "
    ''' <summary>
    ''' The XML of a document a set carries. The serializer may hand over the carrying element (PyDoc, XMLDoc) itself;
    ''' then the document is the element inside it.
    ''' </summary>
    Private Shared Function DocText(ByVal ao_Node As XmlNode) As String
        If ao_Node Is Nothing Then Return Nothing
        If TypeOf ao_Node Is XmlDocument Then Return CType(ao_Node, XmlDocument).DocumentElement.OuterXml
        If (ao_Node.LocalName = "PyDoc" OrElse ao_Node.LocalName = "XMLDoc") AndAlso ao_Node.NamespaceURI = "http://www.payrollhub.example/" Then
            For Each lo_Child As XmlNode In ao_Node.ChildNodes
                If lo_Child.NodeType = XmlNodeType.Element Then Return lo_Child.OuterXml
            Next
            Return Nothing
        End If
        Return ao_Node.OuterXml
    End Function

    Private Shared Function DocNode(ByVal ao_Text As Object) As XmlNode
        If IsDBNull(ao_Text) OrElse String.IsNullOrEmpty(CStr(ao_Text)) Then Return Nothing
        Dim lo_Doc As New XmlDocument
        lo_Doc.LoadXml(CStr(ao_Text))
        Return lo_Doc.DocumentElement
    End Function

    Private Shared Function CountRecords(ByVal as_Doc As String) As Integer
        If String.IsNullOrEmpty(as_Doc) Then Return 0
        Dim lo_Doc As New XmlDocument
        lo_Doc.LoadXml(as_Doc)
        Return lo_Doc.SelectNodes("//PayrollRecords/Record").Count
    End Function
#End Region

End Class
