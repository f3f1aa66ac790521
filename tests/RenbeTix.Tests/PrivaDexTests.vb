Imports System.IO
Imports RenbeTix.Common

<Collection("N06S globals")>
Public Class PrivaDexTests

  Private Shared Sub Dump(ByVal ds As DataSet, ByVal w As StreamWriter)
    For Each t As DataTable In ds.Tables
      w.WriteLine("TABLE " & t.TableName & " rows=" & t.Rows.Count)
      For Each r As DataRow In t.Rows
        Dim parts As New List(Of String)
        For Each c As DataColumn In t.Columns
          parts.Add(c.ColumnName & "=" & r(c).ToString)
        Next
        w.WriteLine("  " & String.Join("; ", parts))
      Next
    Next
  End Sub

  <Fact>
  Public Sub Explore()
    File.WriteAllText("/tmp/pdx/steps.txt", "start" & vbLf)
    Dim lo_Program As cProgram = Nothing
    Dim ls_FileSpec As String = CompanyTests.NewCompany(lo_Program, "Explore Co")
    lo_Program.Persisted.Provider = cEnumB.Provider.JET
    File.AppendAllText("/tmp/pdx/steps.txt", "company made" & vbLf)
    lo_Program.SavePersistedData()
    File.AppendAllText("/tmp/pdx/steps.txt", "saved" & vbLf)
    Using w As New StreamWriter("/tmp/pdx/explore.txt")
      Try
        Dim co As New PrivaDex.Company(ls_FileSpec)
        File.AppendAllText("/tmp/pdx/steps.txt", "opened" & vbLf)
        w.WriteLine("open " & co.IsOpen & " " & co.Name)
        Dump(PrivaDex.Company.GetIncomes(), w)
        Dump(PrivaDex.Company.GetTaxes(), w)
        Dump(PrivaDex.Company.GetDeductions(), w)
        Dump(PrivaDex.Company.GetLeaves(), w)
        Dump(PrivaDex.Department.GetDepartments(), w)
        Dim em As New PrivaDex.Employee()
        em.FirstName = "Ada" : em.LastName = "Okafor" : em.SSAN = "123-45-6789" : em.State = "OH"
        File.AppendAllText("/tmp/pdx/steps.txt", "em new" & vbLf)
        em.Save()
        File.AppendAllText("/tmp/pdx/steps.txt", "em saved" & vbLf)
        w.WriteLine("em " & em.Id)
        Dump(em.Incomes, w)
        Dump(em.Taxes, w)
        Dump(em.Deductions, w)
      Catch ex As Exception
        w.WriteLine(ex.ToString)
      End Try
    End Using
  End Sub
End Class
