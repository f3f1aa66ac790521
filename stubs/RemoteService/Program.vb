' Stand-in for the remote payroll web service (service.asmx) that RenbeTix.VELRIVIK.Service calls: the command line.
'
'   mono RemoteService.exe [--port 8731] [--db remote.db3]
'       serves http://127.0.0.1:<port>/service.asmx until Enter is pressed (or the process is ended)
'   mono RemoteService.exe [--db remote.db3] adduser <user name> <password> [<first name> <last name> [<customer no>]]
'       adds a customer account (UserType Customer, Active; a new customer number unless one is given), the
'       account a payroll service signs in with; its clients are then added from the program

Module Program

    Function Main(ByVal aa_Args() As String) As Integer
        Dim li_Port As Integer = 8731
        Dim ls_Db As String = "remote.db3"
        Dim la_Rest As New List(Of String)
        Dim li_I As Integer = 0
        While li_I < aa_Args.Length
            Select Case aa_Args(li_I)
                Case "--port" : li_I += 1 : li_Port = CInt(aa_Args(li_I))
                Case "--db" : li_I += 1 : ls_Db = aa_Args(li_I)
                Case Else : la_Rest.Add(aa_Args(li_I))
            End Select
            li_I += 1
        End While

        If la_Rest.Count > 0 AndAlso la_Rest(0) = "adduser" AndAlso la_Rest.Count >= 3 Then
            Dim lo_User As New RenbeTix.VELRIVIK.cUser With {
                .UserName = la_Rest(1), .Password = la_Rest(2), .Status = RenbeTix.VELRIVIK.Status.Active,
                .UserType = RenbeTix.VELRIVIK.UserType.Customer,
                .Permissions = RenbeTix.VELRIVIK.UserPermissionType.AddUsers Or RenbeTix.VELRIVIK.UserPermissionType.ModifyUsers,
                .FirstName = If(la_Rest.Count > 3, la_Rest(3), ""), .LastName = If(la_Rest.Count > 4, la_Rest(4), ""),
                .CustomerNo = If(la_Rest.Count > 5, CInt(la_Rest(5)), 0)}
            Dim le_Result As RenbeTix.VELRIVIK.Result = New cRemoteData(ls_Db).User_Add(lo_User)
            Console.WriteLine(le_Result.ToString() & If(le_Result = RenbeTix.VELRIVIK.Result.AddedOK, ": customer number " & lo_User.CustomerNo, ""))
            Return If(le_Result = RenbeTix.VELRIVIK.Result.AddedOK, 0, 1)
        ElseIf la_Rest.Count > 0 Then
            Console.Error.WriteLine("usage: RemoteService.exe [--port N] [--db FILE] [adduser NAME PASSWORD [FIRST LAST [CUSTOMERNO]]]")
            Return 2
        End If

        Dim lo_Host As New cSoapHost(li_Port, ls_Db)
        lo_Host.Start()
        Console.WriteLine("Remote payroll service stand-in at " & lo_Host.Url & " (data: " & Path.GetFullPath(ls_Db) & ")")
        Console.Out.Flush()
        ' without a console (started in the background) ReadLine returns Nothing at once; then serve until ended
        If Console.ReadLine() Is Nothing Then System.Threading.Thread.Sleep(System.Threading.Timeout.Infinite)
        lo_Host.Stop()
        Return 0
    End Function

End Module
