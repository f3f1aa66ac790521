' Build step of the database stand-in (stubs/OleDb): the programs are compiled against the normal System.Data, whose
' System.Data.OleDb does not work under Mono. This tool rewrites, in every .dll/.exe of a folder, each type reference
' to System.Data.OleDb.* that points at System.Data so that it points at the stand-in assembly, and saves the file.
' Usage: RenbeTix.Stubs.Retarget.exe <folder> [stand-in assembly name]
Imports System.Threading
Imports Mono.Cecil

Module Program

    Private Const DefaultStandIn As String = "RenbeTix.Stubs.OleDb"
    Private Const OleDbNamespace As String = "System.Data.OleDb"

    Function Main(ByVal args() As String) As Integer
        If args.Length < 1 OrElse Not Directory.Exists(args(0)) Then
            Console.Error.WriteLine("usage: RenbeTix.Stubs.Retarget <folder> [stand-in assembly name]")
            Return 2
        End If
        Dim ls_Folder As String = Path.GetFullPath(args(0))
        Dim ls_StandIn As String = If(args.Length > 1, args(1), DefaultStandIn)
        Dim ls_StandInFile As String = Path.Combine(ls_Folder, ls_StandIn & ".dll")
        If Not File.Exists(ls_StandInFile) Then
            Console.Error.WriteLine("Retarget: " & ls_StandInFile & " is missing")
            Return 3
        End If
        Dim lo_StandInName As AssemblyNameReference
        Using lo_Def As AssemblyDefinition = AssemblyDefinition.ReadAssembly(ls_StandInFile)
            lo_StandInName = New AssemblyNameReference(lo_Def.Name.Name, lo_Def.Name.Version)
        End Using

        ' Programs built into one folder may run this at the same time.
        Using lo_Lock As FileStream = TakeLock(Path.Combine(Path.GetTempPath(), "retarget-oledb-" & ls_Folder.ToLowerInvariant().GetHashCode().ToString("X8") & ".lock"))
            Dim li_Changed As Integer = 0
            For Each ls_File As String In Directory.GetFiles(ls_Folder)
                Dim ls_Ext As String = Path.GetExtension(ls_File).ToLowerInvariant()
                If ls_Ext <> ".dll" AndAlso ls_Ext <> ".exe" Then Continue For
                Dim ls_Name As String = Path.GetFileNameWithoutExtension(ls_File)
                If String.Equals(ls_Name, ls_StandIn, StringComparison.OrdinalIgnoreCase) OrElse IsFramework(ls_Name) Then Continue For
                ' The build may still be copying a file into the folder: a file that can't be read yet is tried again.
                For li_Try As Integer = 1 To 10
                    Try
                        If Retarget(ls_File, lo_StandInName) Then
                            li_Changed += 1
                            Console.WriteLine("Retarget: " & Path.GetFileName(ls_File) & " now uses " & ls_StandIn & " for System.Data.OleDb")
                        End If
                        Exit For
                    Catch ex As Exception When li_Try < 10
                        Thread.Sleep(500)
                    Catch ex As BadImageFormatException
                        ' not a .NET assembly
                    End Try
                Next
            Next
        End Using
        Return 0
    End Function

    Private Function IsFramework(ByVal as_Name As String) As Boolean
        For Each ls_Prefix As String In {"System.", "Microsoft.", "Mono.", "mscorlib", "netstandard", "xunit", "testhost", "NuGet.", "Newtonsoft."}
            If as_Name.StartsWith(ls_Prefix, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(as_Name, ls_Prefix.TrimEnd("."c), StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function

    Private Function TakeLock(ByVal as_File As String) As FileStream
        For li As Integer = 1 To 600
            Try
                Return New FileStream(as_File, FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.None)
            Catch ex As IOException
                Thread.Sleep(100)
            End Try
        Next
        Return New FileStream(as_File, FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.ReadWrite)
    End Function

    ''' <summary>Points the file's System.Data.OleDb references at the stand-in. False: nothing to change.</summary>
    Private Function Retarget(ByVal as_File As String, ByVal ao_StandIn As AssemblyNameReference) As Boolean
        ' The assemblies the resolver opens (the folder's other files) are closed again before the next file is
        ' written: a file this process holds open can't be copied over.
        Using lo_Resolver As New DefaultAssemblyResolver()
            Return Retarget(as_File, ao_StandIn, lo_Resolver)
        End Using
    End Function

    Private Function Retarget(ByVal as_File As String, ByVal ao_StandIn As AssemblyNameReference, ByVal ao_Resolver As DefaultAssemblyResolver) As Boolean
        Dim ls_Pdb As String = Path.ChangeExtension(as_File, ".pdb")
        Dim lb_Symbols As Boolean = File.Exists(ls_Pdb)
        ao_Resolver.AddSearchDirectory(Path.GetDirectoryName(as_File))
        Dim lo_Params As New ReaderParameters With {.InMemory = True, .ReadingMode = ReadingMode.Immediate, .AssemblyResolver = ao_Resolver}
        If lb_Symbols Then
            lo_Params.ReadSymbols = True
            lo_Params.SymbolStream = New MemoryStream(File.ReadAllBytes(ls_Pdb))
        End If
        Dim lo_Module As ModuleDefinition
        Try
            lo_Module = ModuleDefinition.ReadModule(as_File, lo_Params)
        Catch ex As Exception When lb_Symbols AndAlso Not TypeOf ex Is BadImageFormatException
            ' symbols that can't be read: go on without them
            lb_Symbols = False
            lo_Module = ModuleDefinition.ReadModule(as_File, New ReaderParameters With {.InMemory = True, .ReadingMode = ReadingMode.Immediate, .AssemblyResolver = ao_Resolver})
        End Try
        Using lo_Module
            Dim lo_Refs As New List(Of TypeReference)
            For Each lo_Ref As TypeReference In lo_Module.GetTypeReferences()
                Dim lo_Outer As TypeReference = lo_Ref
                While lo_Outer.DeclaringType IsNot Nothing
                    lo_Outer = lo_Outer.DeclaringType
                End While
                If lo_Outer Is lo_Ref AndAlso lo_Ref.Namespace = OleDbNamespace Then
                    Dim lo_Scope As AssemblyNameReference = TryCast(lo_Ref.Scope, AssemblyNameReference)
                    If lo_Scope IsNot Nothing AndAlso lo_Scope.Name = "System.Data" Then lo_Refs.Add(lo_Ref)
                End If
            Next
            If lo_Refs.Count = 0 Then
                Verify(lo_Module, as_File, ao_StandIn.Name)
                Return False
            End If
            Dim lo_Target As AssemblyNameReference = lo_Module.AssemblyReferences.FirstOrDefault(Function(a) a.Name = ao_StandIn.Name)
            If lo_Target Is Nothing Then
                lo_Target = New AssemblyNameReference(ao_StandIn.Name, ao_StandIn.Version)
                lo_Module.AssemblyReferences.Add(lo_Target)
            End If
            For Each lo_Ref As TypeReference In lo_Refs
                lo_Ref.Scope = lo_Target
            Next
            Dim lo_Write As New WriterParameters()
            If lb_Symbols Then lo_Write.WriteSymbols = True
            ' Written beside the file first and then copied over it, so a write that fails never leaves it cut short.
            Dim ls_Temp As String = as_File & ".retarget"
            lo_Module.Write(ls_Temp, lo_Write)
            CopyOver(ls_Temp, as_File)
            If lb_Symbols Then CopyOver(Path.ChangeExtension(ls_Temp, ".pdb"), ls_Pdb)
            Verify(lo_Module, as_File, ao_StandIn.Name)
            Return True
        End Using
    End Function

    Private Sub CopyOver(ByVal as_From As String, ByVal as_To As String)
        For li_Try As Integer = 1 To 20
            Try
                File.Copy(as_From, as_To, True)
                File.Delete(as_From)
                Return
            Catch ex As IOException When li_Try < 20
                Thread.Sleep(500)
            End Try
        Next
    End Sub

    ''' <summary>Warns (in MSBuild's format) of each OleDb type or member the file uses that the stand-in lacks.</summary>
    Private Sub Verify(ByVal ao_Module As ModuleDefinition, ByVal as_File As String, ByVal as_StandIn As String)
        Dim IsStandIn As Func(Of TypeReference, Boolean) =
            Function(t)
                While t.DeclaringType IsNot Nothing
                    t = t.DeclaringType
                End While
                Dim lo_Scope As AssemblyNameReference = TryCast(t.Scope, AssemblyNameReference)
                Return lo_Scope IsNot Nothing AndAlso lo_Scope.Name = as_StandIn
            End Function
        Dim lo_Missing As New SortedSet(Of String)
        For Each lo_Ref As TypeReference In ao_Module.GetTypeReferences()
            If IsStandIn(lo_Ref) AndAlso SafeResolve(Function() lo_Ref.Resolve()) Is Nothing Then lo_Missing.Add(lo_Ref.FullName)
        Next
        For Each lo_Ref As MemberReference In ao_Module.GetMemberReferences()
            Dim lo_Owner As TypeReference = lo_Ref.DeclaringType
            If lo_Owner Is Nothing Then Continue For
            If TypeOf lo_Owner Is GenericInstanceType Then lo_Owner = DirectCast(lo_Owner, GenericInstanceType).ElementType
            If Not IsStandIn(lo_Owner) Then Continue For
            If SafeResolve(Function() lo_Ref.Resolve()) Is Nothing Then lo_Missing.Add(lo_Ref.FullName)
        Next
        For Each ls As String In lo_Missing
            Console.WriteLine(as_File & " : warning RT0001: the OleDb stand-in lacks " & ls)
        Next
    End Sub

    Private Function SafeResolve(ByVal ao_Resolve As Func(Of Object)) As Object
        Try
            Return ao_Resolve()
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Module
