Imports System.Data.OleDb
Imports System.IO
Imports System.Windows.Forms
Imports RenbeTix.Check
Imports RenbeTix.Database

''' <summary>
''' Closes the message boxes a test meets and keeps their text, so a database error the code shows
''' in a message box fails the test instead of waiting for a click.
''' </summary>
Friend NotInheritable Class DialogWatch
  Implements IDisposable

  Private WithEvents mo_Timer As New Timer With {.Interval = 100}
  Public ReadOnly Messages As New List(Of String)
  ''' <summary>The button a question box is answered with; None closes it.</summary>
  Public Answer As DialogResult = DialogResult.None

  Public Sub New()
    mo_Timer.Start()
  End Sub

  Private Sub mo_Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mo_Timer.Tick
    For Each lo_Form As Form In Application.OpenForms.Cast(Of Form)().ToList()
      If lo_Form.GetType().Name = "MessageBoxForm" Then
        Dim lo_Text = lo_Form.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Messages.Add(lo_Form.Text & ": " & If(lo_Text Is Nothing, "", CStr(lo_Text.GetValue(lo_Form))))
        If Answer = DialogResult.None Then lo_Form.Close() Else lo_Form.DialogResult = Answer
      End If
    Next
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    mo_Timer.Stop()
    mo_Timer.Dispose()
  End Sub
End Class

''' <summary>
''' 008 Database: a new common database (N06.cmn) and a new company database (.D06), on Jet files
''' and on the SQL Server provider, with their tables and default rows, read back as the program
''' reads them.
''' </summary>
Public Class DatabaseTests

  Private Shared ReadOnly ma_CommonTables As String() = {"aSetting", "aCompany", "aUser", "aPermissions", "aDDOriginator",
      "aCkStyle", "aCkBlock", "aCkElement", "aRpController", "aRpItem", "aMasterBillItem", "aDefInvItmSetup", "aInvOpt",
      "aGlobalNum", "aStackSet", "aStackSetItem"}

  Private Shared ReadOnly ma_CompanyTables As String() = ("aCoSetting aCoSettingYear aCoMemo aCoMemoYear aCkAct aCkMsg aCoState " &
      "aCoCustom aCoLv aCoInc aCoDpo aCoDpoLine aCoDed aCoCmp aCoTax aDp aJ1 aJ2 aJ3 aDpRate aJ1Rate aJ2Rate aJ3Rate aEm aEmInc " &
      "aEmDed aEmLv aEmCustom aEmDD aEmEd aEmW2 aRc aRcCmp aRcTax aRcCustom aRcDD aRc1099 aRpController aRpLayout aRpSetting " &
      "aRpItem aRpBreakout aRpFile aRpStack aRpStackItem aPy aPyInc aPyLv aPyDed aPyDD aPyJb aPyJbInc aPa aPaCmp aPaTax aPaDD " &
      "aPaJb aPaJbCmp aPmt aPmtLine aExAccount aTm aProject aCoInvItemSetup aInvoice aAddSuffix aInvoiceItem aCoInvOpt").Split(" "c)

  Friend Shared Function NewFolder() As String
    Dim ls_Folder As String = Path.Combine(Path.GetTempPath(), "RenbeTix-" & Guid.NewGuid.ToString("N"))
    Directory.CreateDirectory(ls_Folder)
    Return ls_Folder
  End Function

  Friend Shared Function Scalar(ByVal ao_CNN As OleDbConnection, ByVal as_Sql As String) As Object
    Return New OleDbCommand(as_Sql, ao_CNN).ExecuteScalar()
  End Function

  ''' <summary>The tables of the list that can be read on the connection.</summary>
  Private Shared Function Tables(ByVal ao_CNN As OleDbConnection, ByVal aa_Names As String()) As List(Of String)
    Dim lo_Names As New List(Of String)
    For Each ls_Name As String In aa_Names
      Try
        Scalar(ao_CNN, "SELECT COUNT(*) FROM " & ls_Name)
        lo_Names.Add(ls_Name)
      Catch ex As OleDbException
      End Try
    Next
    Return lo_Names
  End Function

  ''' <summary>
  ''' The common database has its tables, the administrator and the ten built-in check styles,
  ''' each of which loads with its blocks and elements the way the check editor loads it.
  ''' </summary>
  Private Shared Sub AssertCommonDatabase(ByVal as_ConnectionString As String)
    Dim lo_CNN As New OleDbConnection(as_ConnectionString)
    lo_CNN.Open()
    Assert.Equal(ma_CommonTables, Tables(lo_CNN, ma_CommonTables))
    Assert.Equal("Administrator", Scalar(lo_CNN, "SELECT LogonName FROM aUser WHERE Status = " & CInt(cEnum.Status.Active)))
    Assert.NotEqual("", CStr(Scalar(lo_CNN, "SELECT [Value] FROM aSetting WHERE [Key] = 'GUID'")))
    Assert.Equal(19, CInt(Scalar(lo_CNN, "SELECT COUNT(*) FROM aMasterBillItem")))
    ' Every default invoice line points at its master billing item.
    Assert.Equal(0, CInt(Scalar(lo_CNN, "SELECT COUNT(*) FROM aDefInvItmSetup WHERE IdMaster NOT IN (SELECT Id FROM aMasterBillItem)")))
    Assert.True(CInt(Scalar(lo_CNN, "SELECT COUNT(*) FROM aDefInvItmSetup")) > 0)
    Assert.Equal(1, CInt(Scalar(lo_CNN, "SELECT COUNT(*) FROM aInvOpt")))
    ' The Balance Brought Forward default line figures as its master billing item does.
    Dim lo_BBF As DataRow = New OleDbDataAdapter("SELECT aDefInvItmSetup.Calc, aMasterBillItem.Calc FROM aDefInvItmSetup INNER JOIN aMasterBillItem ON aDefInvItmSetup.IdMaster = aMasterBillItem.Id WHERE aMasterBillItem.Title = 'Balance Brought Forward'", lo_CNN).FillTable().Rows.Cast(Of DataRow).Single()
    Assert.Equal(CInt(lo_BBF(1)), CInt(lo_BBF(0)))
    ' Each check style has its own style code.
    Assert.Equal(CInt(Scalar(lo_CNN, "SELECT COUNT(*) FROM aCkStyle")), CInt(Scalar(lo_CNN, "SELECT COUNT(DISTINCT SStyle) FROM aCkStyle")))
    lo_CNN.Close()

    Dim lo_Styles As ArrayList = cGenB.StyleNames(lo_CNN, True)
    Assert.Equal(10, lo_Styles.Count)
    For Each lo_Item As cListItem In lo_Styles
      Dim lo_Style As New cCkStyle(lo_CNN, lo_Item.Id)
      Assert.Equal(lo_Item.Id, lo_Style.Id)
      Assert.Equal(cEnum.RecordType.BuiltIn, lo_Style.RecordType)
      Assert.NotEmpty(lo_Style.BlockAL)
      For Each lo_Block As cCkBlock In lo_Style.BlockAL
        Assert.Contains(lo_Block.Identifier, {cEnumB.CkBlock.Check, cEnumB.CkBlock.Stub, cEnumB.CkBlock.ZStub, cEnumB.CkBlock.ZCheck, cEnumB.CkBlock.ZAddress})
        Assert.NotEmpty(lo_Block.ElementAL)
      Next
    Next
    Assert.Equal(ConnectionState.Closed, lo_CNN.State)
  End Sub

  <Fact>
  Public Sub CreatesTheCommonDatabaseOnAJetFile()
    Dim ls_Folder As String = NewFolder()
    Dim lo_Common As New cDbCommon
    Dim lo_Steps As New List(Of Integer)
    AddHandler lo_Common.WayPoint, Sub(ai_Step) lo_Steps.Add(ai_Step)

    Using lo_Watch As New DialogWatch
      Assert.Equal(cDbCommon.CommonDataReturnCode.OK, lo_Common.CreateJET(ls_Folder & "\"))
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Equal(Enumerable.Range(1, 28), lo_Steps)
    AssertCommonDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Path.Combine(ls_Folder, "N06.cmn"))

    ' A second database is not made over the first.
    Assert.Equal(cDbCommon.CommonDataReturnCode.DBAlreadyExists, New cDbCommon().CreateJET(ls_Folder))
  End Sub

  <Fact>
  Public Sub CreatesTheCommonDatabaseOnTheSqlServerProvider()
    Dim ls_Folder As String = NewFolder()
    Dim ls_Saved As String = Environment.GetEnvironmentVariable("RENBETIX_SQL_FOLDER")
    Environment.SetEnvironmentVariable("RENBETIX_SQL_FOLDER", ls_Folder)
    Try
      Dim lo_Setup As New cSQLSetup With {.ServerName = "PAYROLL1", .PasswordOption = False, .UserName = "sa", .Password = "x"}
      Using lo_Watch As New DialogWatch
        Assert.Equal(cDbCommon.CommonDataReturnCode.OK, New cDbCommon().CreateSQL(lo_Setup))
        Assert.Empty(lo_Watch.Messages)
      End Using
      AssertCommonDatabase("Provider=SQLOLEDB.1;Persist Security Info=False;User ID=sa;Password=x;Data Source=PAYROLL1;Initial Catalog=N06")

      Assert.Equal(cDbCommon.CommonDataReturnCode.DBAlreadyExists, New cDbCommon().CreateSQL(lo_Setup))
    Finally
      Environment.SetEnvironmentVariable("RENBETIX_SQL_FOLDER", ls_Saved)
    End Try
  End Sub

  ''' <summary>
  ''' The company database has all 68 tables, and its default rows are complete and linked: every
  ''' deduction and tax points at a payee line, every payee line at its payee, and the payroll
  ''' checking account loads as cCkAct.
  ''' </summary>
  Private Shared Sub AssertCompanyDatabase(ByVal as_ConnectionString As String, ByVal as_Name As String)
    Dim lo_CNN As New OleDbConnection(as_ConnectionString)
    lo_CNN.Open()
    Try
      Assert.Equal(ma_CompanyTables, Tables(lo_CNN, ma_CompanyTables))
      Assert.Equal(as_Name, Scalar(lo_CNN, "SELECT [Value] FROM aCoSetting WHERE [Key] = 'Name'"))

      ' Default incomes: one of each income anchor 1 to 17, all active.
      Assert.Equal(17, CInt(Scalar(lo_CNN, "SELECT COUNT(DISTINCT Anchor) FROM aCoInc WHERE Anchor BETWEEN 1 AND 17 AND Status = " & CInt(cEnum.Status.Active))))
      Assert.Equal(CInt(cEnum.IncCalculation.Hourly), CInt(Scalar(lo_CNN, "SELECT Calculation FROM aCoInc WHERE Anchor = " & CInt(cEnum.IncAnchor.RegularWages))))

      ' Payees and their lines: Form 941, FUTA, Form 945 and foreign tax, each line on its payee.
      Assert.Equal(5, CInt(Scalar(lo_CNN, "SELECT COUNT(*) FROM aCoDpo WHERE Title IS NOT NULL")))
      For Each le_Anchor As cEnum.DpoAnchor In {cEnum.DpoAnchor.None, cEnum.DpoAnchor.Form941, cEnum.DpoAnchor.FUTA, cEnum.DpoAnchor.Form1099_Form945, cEnum.DpoAnchor.Form1099_Foreign}
        Assert.Equal(1, CInt(Scalar(lo_CNN, "SELECT COUNT(*) FROM aCoDpo WHERE Anchor = " & CInt(le_Anchor))))
      Next
      Assert.Equal(0, CInt(Scalar(lo_CNN, "SELECT COUNT(*) FROM aCoDpoLine WHERE IdCoDpo NOT IN (SELECT Id FROM aCoDpo)")))
      Assert.Equal(4, CInt(Scalar(lo_CNN, "SELECT COUNT(*) FROM aCoDpoLine INNER JOIN aCoDpo ON aCoDpoLine.IdCoDpo = aCoDpo.Id WHERE aCoDpo.Anchor = " & CInt(cEnum.DpoAnchor.Form941))))
      ' The 941 and FUTA payees list as payroll tax deposits.
      Assert.Equal(2, CInt(Scalar(lo_CNN, "SELECT COUNT(*) FROM aCoDpo WHERE TaxDed = " & CInt(cEnumB.RpTaxDed.Tax) & " AND ProgramMode = " & CInt(cEnum.ProgramMode.Payroll))))

      ' Deductions: federal taxes, retirement plans, set-up and other deductions, each with a title
      ' and a payee line.
      Assert.Equal(31, CInt(Scalar(lo_CNN, "SELECT COUNT(*) FROM aCoDed WHERE Title IS NOT NULL AND Status = " & CInt(cEnum.Status.Active))))
      Assert.Equal(31, CInt(Scalar(lo_CNN, "SELECT COUNT(*) FROM aCoDed INNER JOIN aCoDpoLine ON aCoDed.IdCoDpoLine = aCoDpoLine.Id")))
      Assert.Equal(11, CInt(Scalar(lo_CNN, "SELECT COUNT(*) FROM aCoDed WHERE TaxDed = " & CInt(cEnum.TaxDed.Tax))))
      Assert.Equal(20, CInt(Scalar(lo_CNN, "SELECT COUNT(*) FROM aCoDed WHERE TaxDed = " & CInt(cEnum.TaxDed.Deduction))))
      For Each le_Anchor As cEnum.DedAnchor In {cEnum.DedAnchor.Fed, cEnum.DedAnchor.FedAdd, cEnum.DedAnchor.FedFixed, cEnum.DedAnchor.FICA_C,
                                                 cEnum.DedAnchor.FICA_E, cEnum.DedAnchor.Medicare_C, cEnum.DedAnchor.Medicare_E, cEnum.DedAnchor.FUTA,
                                                 cEnum.DedAnchor.EIC_Single, cEnum.DedAnchor.EIC_Married, cEnum.DedAnchor.EIC_Dual,
                                                 cEnum.DedAnchor.Plan401k_E, cEnum.DedAnchor.Cafe, cEnum.DedAnchor.Garnishment,
                                                 cEnum.DedAnchor.HealthSavings_C, cEnum.DedAnchor.SavingsBond, cEnum.DedAnchor.Charity}
        Assert.Equal(1, CInt(Scalar(lo_CNN, "SELECT COUNT(*) FROM aCoDed WHERE Anchor = " & CInt(le_Anchor))))
      Next
      ' Federal income tax is withheld from the employee by the federal formula, on the 941 line.
      Dim lo_Reader As OleDbDataReader = New OleDbCommand("SELECT aCoDed.Payer, aCoDed.Calculation, aCoDpoLine.Anchor FROM aCoDed INNER JOIN aCoDpoLine ON aCoDed.IdCoDpoLine = aCoDpoLine.Id WHERE aCoDed.Anchor = " & CInt(cEnum.DedAnchor.Fed), lo_CNN).ExecuteReader()
      Assert.True(lo_Reader.Read())
      Assert.Equal(CInt(cEnum.DedPayer.Employee), CInt(lo_Reader("Payer")))
      Assert.Equal(CInt(cEnum.DedCalculation.Federal), CInt(lo_Reader("Calculation")))
      Assert.Equal(CInt(cEnum.DpoLineAnchor.Form941_FedIncomeTax), CInt(lo_Reader("Anchor")))
      lo_Reader.Close()

      ' 1099 compensations and taxes, report definitions, suffixes, leave types, custom fields.
      Assert.Equal(24, CInt(Scalar(lo_CNN, "SELECT COUNT(*) FROM aCoCmp WHERE Title IS NOT NULL")))
      Assert.Equal(5, CInt(Scalar(lo_CNN, "SELECT COUNT(*) FROM aCoTax INNER JOIN aCoDpoLine ON aCoTax.IdCoDpoLine = aCoDpoLine.Id")))
      Assert.Equal(" (VOID),a,b,c, (1), (2), (3)", String.Join(",", New OleDbDataAdapter("SELECT SuffixItem FROM aAddSuffix ORDER BY ListPosition", lo_CNN).FillTable().Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)))))
      Assert.Equal(4, CInt(Scalar(lo_CNN, "SELECT COUNT(*) FROM aCoLv")))
      Assert.Equal(16, CInt(Scalar(lo_CNN, "SELECT COUNT(*) FROM aCoCustom")))
      Assert.True(CInt(Scalar(lo_CNN, "SELECT COUNT(*) FROM aRpController")) > 0)
      Assert.True(CInt(Scalar(lo_CNN, "SELECT COUNT(*) FROM aRpItem")) > 0)
      ' Report 350's blank cell closes its first line (line 0, column 6); line 1 has no column 6.
      Assert.Equal(1, CInt(Scalar(lo_CNN, "SELECT COUNT(*) FROM aRpItem WHERE RpIdentifier = 350 AND LinNumber = 0 AND ColNumber = 6")))
      Assert.Equal(0, CInt(Scalar(lo_CNN, "SELECT COUNT(*) FROM aRpItem WHERE RpIdentifier = 350 AND LinNumber = 1 AND ColNumber = 6")))

      ' The payroll checking account loads as the program loads it and carries the options a new
      ' account gets.
      Dim li_IdCkAct As Integer = CInt(Scalar(lo_CNN, "SELECT Id FROM aCkAct WHERE Title = 'Payroll Checking Account'"))
      Dim lo_CkAct As New cCkAct(lo_CNN, li_IdCkAct)
      Assert.Equal(New cCkAct(lo_CNN).Options, lo_CkAct.Options)
      Assert.Equal(cEnum.DDTransactionCode.CheckingPayment, lo_CkAct.TransactionCode)
    Finally
      lo_CNN.Close()
    End Try
  End Sub

  <Fact>
  Public Sub CreatesTheCompanyDatabaseOnAJetFile()
    Dim ls_Folder As String = NewFolder()
    Dim ls_FileSpec As String = ls_Folder & "\Acme"
    Dim lo_Company As New cDbCompany
    Dim lo_Steps As New List(Of Integer)
    AddHandler lo_Company.WayPoint, Sub(ai_Step) lo_Steps.Add(ai_Step)

    Using lo_Watch As New DialogWatch
      Assert.Equal(cEnumB.NewCoStatus.NoError, lo_Company.CreateJet("Acme's Shop", "6.0", ls_FileSpec))
      Assert.Empty(lo_Watch.Messages)
    End Using
    ' The extension is forced to .D06 and the spec comes back with it.
    Assert.Equal(ls_Folder & "\Acme.D06", ls_FileSpec)
    Assert.True(File.Exists(Path.Combine(ls_Folder, "Acme.D06")))
    Assert.Equal(Enumerable.Range(1, 73), lo_Steps)
    AssertCompanyDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ls_FileSpec, "Acme's Shop")

    ' Minnesota's taxes added to the company give its unemployment payee one LB amount line.
    Using lo_CNN As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ls_FileSpec)
      lo_CNN.Open()
      cDbCompany.AddStateTaxes(lo_CNN, "MN")
      Assert.Equal(1, CInt(Scalar(lo_CNN, "SELECT COUNT(*) FROM aCoDpoLine INNER JOIN aCoDpo ON aCoDpoLine.IdCoDpo = aCoDpo.Id WHERE aCoDpo.TaxState = 'MN' AND aCoDpoLine.Anchor = " & CInt(cEnum.DpoLineAnchor.DPO__UI_LB_AMOUNT))))
    End Using
  End Sub

  ''' <summary>
  ''' The 5.01.02 and 5.01.04 update steps on the employees of a company: one not terminated (no
  ''' termination date) and with no switches, and one with the POI check bits (5 and 6) set.
  ''' </summary>
  <Fact>
  Public Sub UpdateStepsFillEveryEmployeesMonthsAndClearEveryEmployeesCheckBits()
    Dim ls_FileSpec As String = NewFolder() & "\Acme"
    Assert.Equal(cEnumB.NewCoStatus.NoError, New cDbCompany().CreateJet("Acme Shop", "6.0", ls_FileSpec))
    Using lo_CNN As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ls_FileSpec)
      lo_CNN.Open()
      For Each lo_Switches As Object In {DBNull.Value, "FF"}
        Dim lo_Cmd As New OleDbCommand("INSERT INTO aEm (DateHired, IsTerminated, DateTerminated, Switches) VALUES (?, ?, NULL, ?)", lo_CNN)
        lo_Cmd.Parameters.AddWithValue("@DateHired", #1/2/2005#)
        lo_Cmd.Parameters.AddWithValue("@IsTerminated", False)
        lo_Cmd.Parameters.AddWithValue("@Switches", lo_Switches)
        lo_Cmd.ExecuteNonQuery()
      Next

      cDbCompany.Update_05_0102_SetEmployees(lo_CNN)
      cDbCompany.Update_05_0104(lo_CNN)

      ' Hired last year and not terminated: employed every month of the year.
      Assert.Equal(2, CInt(Scalar(lo_CNN, "SELECT COUNT(*) FROM aEm WHERE MonthlyEmployment = 'FFFF'")))
      Assert.Equal("F9", CStr(Scalar(lo_CNN, "SELECT Switches FROM aEm WHERE Switches IS NOT NULL")))
    End Using
  End Sub

  <Fact>
  Public Sub RefusesACompanyJetFileItCannotMake()
    Dim ls_Folder As String = NewFolder()
    Dim lo_Company As New cDbCompany
    Dim ls_Spec As String = ls_Folder & "\Acme.mdb"

    Assert.Equal(cEnumB.NewCoStatus.BadCompanyName, lo_Company.CreateJet(" ", "6.0", ls_Spec))
    Assert.Equal(cEnumB.NewCoStatus.BadJetFileSpec, lo_Company.CreateJet("Acme", "6.0", ""))
    ' "_NULL_" makes the empty file only.
    Assert.Equal(cEnumB.NewCoStatus.NoError, lo_Company.CreateJet("_NULL_", "6.0", ls_Spec))
    Assert.Equal(ls_Folder & "\Acme.D06", ls_Spec)
    Using lo_CNN As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ls_Spec)
      lo_CNN.Open()
      Assert.Empty(Tables(lo_CNN, ma_CompanyTables))
    End Using
    ls_Spec = ls_Folder & "\Acme"
    Assert.Equal(cEnumB.NewCoStatus.JetFileExists, lo_Company.CreateJet("Acme", "6.0", ls_Spec))
  End Sub

  <Fact>
  Public Sub CreatesTheCompanyDatabaseOnTheSqlServerProvider()
    Dim ls_Folder As String = NewFolder()
    Dim ls_Saved As String = Environment.GetEnvironmentVariable("RENBETIX_SQL_FOLDER")
    Environment.SetEnvironmentVariable("RENBETIX_SQL_FOLDER", ls_Folder)
    Try
      Dim lo_Setup As New cSQLSetup With {.ServerName = "PAYROLL1", .PasswordOption = True}
      Dim lo_Company As New cDbCompany
      Using lo_Watch As New DialogWatch
        Assert.Equal(cEnumB.NewCoStatus.NoError, lo_Company.CreateSQL("Acme Shop", "6.0", lo_Setup, "AcmeShop"))
        Assert.Empty(lo_Watch.Messages)
      End Using
      AssertCompanyDatabase("Provider=SQLOLEDB.1;Integrated Security=SSPI;Data Source=PAYROLL1;Initial Catalog=AcmeShop", "Acme Shop")

      Assert.Equal(cEnumB.NewCoStatus.IllegalCharInName, lo_Company.CreateSQL("Acme Shop", "6.0", lo_Setup, "Acme Shop"))
      Assert.Equal(cEnumB.NewCoStatus.BadSqlDatabase, lo_Company.CreateSQL("Acme Shop", "6.0", lo_Setup, " "))
      Assert.Equal(cEnumB.NewCoStatus.DatabaseAlreadyExists, lo_Company.CreateSQL("Acme Shop", "6.0", lo_Setup, "AcmeShop"))
    Finally
      Environment.SetEnvironmentVariable("RENBETIX_SQL_FOLDER", ls_Saved)
    End Try
  End Sub

  ''' <summary>
  ''' The 6.01.02 and 6.01.03 update steps on a Texas company: they run through, and a payroll row
  ''' of the Texas unemployment tax without a Pot, which they cannot convert, fails them for the caller.
  ''' </summary>
  <Fact>
  Public Sub TexasUpdateStepsFailForAPayrollRowTheyCannotConvert()
    Dim ls_FileSpec As String = NewFolder() & "\Acme"
    Assert.Equal(cEnumB.NewCoStatus.NoError, New cDbCompany().CreateJet("Acme Shop", "6.0", ls_FileSpec))
    Using lo_CNN As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ls_FileSpec), lo_Watch As New DialogWatch
      lo_CNN.Open()
      ' Texas's unemployment payee, lines and codes under the anchors the two steps look for.
      Scalar(lo_CNN, "INSERT INTO aCoDpo (Anchor, TaxState) VALUES (" & CInt(cEnum.DpoAnchor.SuiTx) & ", 'TX')")
      Scalar(lo_CNN, "INSERT INTO aCoDpoLine (Anchor) VALUES (" & CInt(cEnum.DpoLineAnchor.SuiTxOtherEmployerLiability) & ")")
      Scalar(lo_CNN, "INSERT INTO aCoDpoLine (Anchor) VALUES (" & CInt(cEnum.DpoLineAnchor.SuiTxOther2EmployerLiability) & ")")
      For Each le_Anchor As cEnum.DedAnchor In {cEnum.DedAnchor.StateSuiEmlrTxOther2, cEnum.DedAnchor.StateSuiEmlrTxOther, cEnum.DedAnchor.StateSuiEmlrTx}
        Scalar(lo_CNN, "INSERT INTO aCoDed (Id, Anchor, TaxState) VALUES (" & CInt(Scalar(lo_CNN, "SELECT MAX(Id) + 1 FROM aCoDed")) & ", " & CInt(le_Anchor) & ", 'TX')")
      Next
      Dim li_IdCoDed As Integer = CInt(Scalar(lo_CNN, "SELECT MAX(Id) FROM aCoDed"))
      cDbCompany.Update_06_0102(lo_CNN)
      cDbCompany.Update_06_0103(lo_CNN)
      Assert.Empty(lo_Watch.Messages)
      Scalar(lo_CNN, "INSERT INTO aPy (Status) VALUES (1)")
      Scalar(lo_CNN, "INSERT INTO aPyDed (IdPy, IdCoDed, Pot) VALUES (" & CInt(Scalar(lo_CNN, "SELECT MAX(Id) FROM aPy")) & ", " & li_IdCoDed & ", NULL)")
      Assert.ThrowsAny(Of Exception)(Sub() cDbCompany.Update_06_0102(lo_CNN))
      Assert.ThrowsAny(Of Exception)(Sub() cDbCompany.Update_06_0103(lo_CNN))
    End Using
  End Sub

End Class

Friend Module DataAdapterFill
  <Runtime.CompilerServices.Extension()>
  Friend Function FillTable(ByVal ao_Adapter As OleDbDataAdapter) As DataTable
    Dim lo_Table As New DataTable
    ao_Adapter.Fill(lo_Table)
    Return lo_Table
  End Function
End Module
