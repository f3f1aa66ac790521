Imports System.Data.OleDb
Imports System.IO
Imports RenbeTix.Common
Imports RenbeTix.Company

''' <summary>
''' 002 N06C: the launcher's compaction of the companies flagged in the common database and of the
''' common database itself, run through N06C's own code behind the activation check.
''' </summary>
Public Class N06CTests

  <Fact>
  Public Sub CompactsTheFlaggedCompanyAndTheCommonFileAndClearsTheFlag()
    Dim lo_Program As cProgram = Nothing
    Dim ls_Flagged As String = CompanyTests.NewCompany(lo_Program, "Bay Marine")
    Dim ls_Other As String = CompanyTests.NewCompany(lo_Program, "Hill Orchard")
    Dim ls_Common As String = Path.Combine(lo_Program.Persisted.JETCommonFolder, "N06.cmn")
    Dim lo_Co As New cCo(lo_Program.Connection, lo_Program.Persisted.Provider)

    ' Space freed by deleted data stays in both files until they are compacted.
    Assert.True(lo_Co.Open(ls_Flagged))
    lo_Co.SaveMemo("Company Setup", "Notes", New String("x"c, 300000))
    lo_Co.Command.CommandText = "DELETE FROM aCoMemo"
    lo_Co.Command.ExecuteNonQuery()
    lo_Co.Close(True)
    For li_Index As Integer = 1 To 200
      lo_Program.SaveSetting("Scratch", "Line " & li_Index, New String("y"c, 250))
    Next
    For li_Index As Integer = 1 To 200
      lo_Program.DeleteSetting("Scratch", "Line " & li_Index)
    Next
    Dim ll_Flagged As Long = New FileInfo(ls_Flagged).Length
    Dim ll_Common As Long = New FileInfo(ls_Common).Length
    Dim lb_Other() As Byte = File.ReadAllBytes(ls_Other)

    N06C.clsMain.CompactDatabases(lo_Program)

    Assert.True(New FileInfo(ls_Flagged).Length < ll_Flagged)
    Assert.True(New FileInfo(ls_Common).Length < ll_Common)
    Assert.Equal(lb_Other, File.ReadAllBytes(ls_Other))
    Assert.Equal(0, CompanyTests.CompactFlag(lo_Program, lo_Co.Id))
    Assert.False(File.Exists("xxx.xxx"))

    ' Both compacted files still hold their data.
    Assert.True(lo_Co.Open(lo_Co.Id))
    Assert.Equal("Bay Marine", lo_Co.Name)
    lo_Co.Close()
    Assert.Equal(2, lo_Program.GetCompanyCount())
  End Sub

End Class
