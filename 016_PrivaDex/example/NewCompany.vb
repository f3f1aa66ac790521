Imports RenbeTix.Common

''' <summary>
''' The setup step before the example: what the setup program does on a new computer, with the
''' program's own code. It makes the common database (N06.cmn) in a folder, saves the program
''' settings (N06.cfg and the registry key PrivaDex reads), and makes a company database there,
''' listed in the common database. Returns the company's file.
''' </summary>
Module NewCompany

    Function Make(ByVal folder As String, ByVal name As String) As String
        Dim program As New cProgram
        Dim fileSpec As String = IO.Path.Combine(folder, name.Replace(" ", ""))

        IO.Directory.CreateDirectory(folder)
        If New RenbeTix.Database.cDbCommon().CreateJET(folder) <> RenbeTix.Database.cDbCommon.CommonDataReturnCode.OK Then
            Throw New ApplicationException("The common database could not be made in " & folder)
        End If
        program.Persisted.Provider = RenbeTix.Support.cEnumB.Provider.JET
        program.Persisted.JETCommonFolder = folder
        program.SavePersistedData()
        program.SetCmnConnection()
        If New RenbeTix.Database.cDbCompany().CreateJet(name, program.Version, fileSpec) <> RenbeTix.Support.cEnumB.NewCoStatus.OK Then
            Throw New ApplicationException("The company database could not be made: " & fileSpec)
        End If
        RenbeTix.Company.cCo.AddToCmn(name, fileSpec, 0, program.Connection)
        Return fileSpec
    End Function

End Module
