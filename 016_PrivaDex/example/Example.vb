Imports System.Xml
Imports PrivaDex

Module Example

    Sub Main(ByVal args() As String)
        If args(0) = "new" Then Console.WriteLine(NewCompany.Make(args(1), args(2))) : Return

        ' Open the company (its file, Id or name) with the settings the program saved.
        Dim co As New Company(args(0))
        Console.WriteLine("Company: " & co.Name)

        ' Add an employee; a new employee gets the company's default incomes.
        Dim em As New Employee()
        em.FirstName = "Ada"
        em.LastName = "Okafor"
        em.SSAN = "123-45-6789"
        em.Save()

        ' Pay employees from an XML document.
        Dim pay As New XmlDocument()
        pay.LoadXml("<Pay><MetaData><Version>1.0</Version></MetaData>" &
                    "<Payroll_Record><Employee_SSAN>123-45-6789</Employee_SSAN>" &
                    "<Income_Hourly><Income_Abbreviation>Rg Wages</Income_Abbreviation>" &
                    "<Income_Hours>40</Income_Hours><Income_Rate>20.50</Income_Rate></Income_Hourly>" &
                    "</Payroll_Record></Pay>")
        Dim result As DataSet = Payroll.PayEmployees(pay, #6/30/2006#, #6/24/2006#, #6/30/2006#,
                                                     ppxEnum.ExistingRecordOption.Skip)
        For Each row As DataRow In result.Tables("Result").Rows
            Console.WriteLine("Paid {0}: {1}, net {2} ({3})", row("SSAN"), row("Paid"), row("Net"), row("Problem"))
        Next

        ' The payroll records report's rows.
        For Each row As DataRow In Report.PayrollRecords(#1/1/2006#, #12/31/2006#).Tables("Record").Rows
            Console.WriteLine("{0:yyyy-MM-dd}  {1}  {2}, {3}  net pay {4}",
                              row("Date"), row("SSAN"), row("LastName"), row("FirstName"), row("NetPay"))
        Next
        co.Close()
    End Sub

End Module
