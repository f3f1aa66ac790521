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
        Dim rc As New PrivaDex.Recipient(PrivaDex.ppxEnum.FormType.MISC)
        rc.FirstName = "Lee" : rc.LastName = "Park" : rc.SSAN = "987-65-4321"
        rc.Save()
        w.WriteLine("rc " & rc.Id)
        Dump(PrivaDex.Recipient.GetRecipients(), w)
        Dump(PrivaDex.Company.Get1099Compensations(), w)
        Dump(PrivaDex.Company.Get1099Taxes(), w)
        Dim doc As New System.Xml.XmlDocument
        doc.LoadXml("<Payroll><MetaData><Version>1.0</Version></MetaData><Payroll_Record><Employee_SSAN>123-45-6789</Employee_SSAN>" & _
          "<Income_Hourly><Income_Abbreviation>Rg Wages</Income_Abbreviation><Income_Hours>40</Income_Hours><Income_Rate>20</Income_Rate></Income_Hourly></Payroll_Record></Payroll>")
        File.AppendAllText("/tmp/pdx/steps.txt", "pay" & vbLf)
        Dump(PrivaDex.Payroll.PayEmployees(doc, #6/30/2006#, #6/24/2006#, #6/30/2006#, PrivaDex.ppxEnum.ExistingRecordOption.Skip), w)
        File.AppendAllText("/tmp/pdx/steps.txt", "paid" & vbLf)
        Dim doc2 As New System.Xml.XmlDocument
        doc2.LoadXml("<Pay><MetaData><Version>1.0</Version></MetaData><Form1099_Record><Recipient_SSAN>987-65-4321</Recipient_SSAN>" & _
          "<Compensation_Amount><Compensation_Abbreviation>Non Em</Compensation_Abbreviation><Compensation_Amount>500</Compensation_Amount></Compensation_Amount></Form1099_Record></Pay>")
        Dump(PrivaDex.Payroll.PayRecipients(doc2, #6/30/2006#, #6/24/2006#, #6/30/2006#, PrivaDex.ppxEnum.ExistingRecordOption.Skip), w)
        File.AppendAllText("/tmp/pdx/steps.txt", "rc paid" & vbLf)
        Dump(PrivaDex.Report.PayrollDates(), w)
        Dump(PrivaDex.Report.PayrollRecords(#1/1/2006#, #12/31/2006#), w)
        Dump(PrivaDex.Report.Form1099Dates(), w)
        Dump(PrivaDex.Report.Form1099Records(#1/1/2006#, #12/31/2006#), w)
        File.AppendAllText("/tmp/pdx/steps.txt", "summary" & vbLf)
        Dump(PrivaDex.Report.Summary(#1/1/2006#, #12/31/2006#, True, True, True, True), w)
        File.AppendAllText("/tmp/pdx/steps.txt", "detail" & vbLf)
        Dump(PrivaDex.Report.Detail(#1/1/2006#, #12/31/2006#, True, True, True, True), w)
      Catch ex As Exception
        w.WriteLine(ex.ToString)
      End Try
    End Using
  End Sub
End Class
