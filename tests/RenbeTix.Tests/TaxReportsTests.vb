Imports System.IO
Imports System.Windows.Forms
Imports RenbeTix.Common

''' <summary>
''' 014 N06P, Reports > Tax Reports and the magnetic media files: a company made through the
''' main window's new-company form, a quarter of payrolls made through 015's clsEm and clsPy,
''' then the report classes the menu items run.
''' </summary>
Public Class TaxReportsTests

  ''' <summary>
  ''' The main program started behind the activation check, with a new Jet company (made by 008 as
  ''' the new-company form makes it, listed in the common database) opened as File > Open opens it.
  ''' </summary>
  Friend Shared Sub StartWithCompany(ByVal as_Name As String)
    MainProgramTests.StartMain()
    Dim ls_FileSpec As String = Path.Combine(RenbeTix.modMain.go_Program.Persisted.JETCommonFolder, "Pay1.D06")
    Assert.Equal(cEnumB.NewCoStatus.OK, New RenbeTix.Database.cDbCompany().CreateJet(as_Name, RenbeTix.modMain.go_Program.Version, ls_FileSpec))
    RenbeTix.Company.cCo.AddToCmn(as_Name, ls_FileSpec, 0, RenbeTix.modMain.go_Program.Connection)
    Assert.Equal(cEnumB.OpenCoResults.Success, RenbeTix.clsCMain.OpenCompany(cEnumB.OpenCoCaller.FileOpen, 0, ls_FileSpec))
    RenbeTix.clsPMain.Init()
    Application.DoEvents()
    Assert.True(RenbeTix.modMain.go_Company.IsOpen)
  End Sub

  ''' <summary>An employee paid 40 hours at the given rate on each pay date.</summary>
  Friend Shared Function PayEmployee(ByVal as_Number As String, ByVal as_Last As String, ByVal as_SSAN As String, _
                                     ByVal ac_Rate As Decimal, ByVal ad_Dates() As Date) As List(Of N06S.clsPy)
    Dim lo_Em As New N06S.clsEm(as_Number, 0, "OH")
    lo_Em.Name.Last = as_Last
    lo_Em.Name.First = "Ada"
    lo_Em.Name.Middle = ""
    lo_Em.SSAN = as_SSAN
    ' Federal income tax, social security and Medicare, the employee's and the company's shares,
    ' are the company's taxes a new employee starts with (priority Always).
    lo_Em.Save()
    Dim lo_List As New List(Of N06S.clsPy)
    For Each ld_Date As Date In ad_Dates
      Dim lo_Py As New N06S.clsPy(ld_Date, ld_Date.AddDays(-6), ld_Date, lo_Em.Id)
      For Each lo_Inc As N06S.clsPyInc In lo_Py.IncAL
        If lo_Inc.Abbreviation.ToUpper = "RG WAGES" Then
          lo_Inc.Hours = 40
          lo_Inc.Rate = ac_Rate
        End If
      Next
      lo_Py.Calculate(True)
      lo_Py.Calculate(False)
      lo_Py.Save()
      lo_List.Add(lo_Py)
    Next
    Return lo_List
  End Function

  ''' <summary>A private shared field of a report class (the data it builds for its pages).</summary>
  Friend Shared Function ReportField(Of T)(ByVal ao_Type As Type, ByVal as_Name As String) As T
    Return CType(ao_Type.GetField(as_Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), T)
  End Function

  ''' <summary>Each page of the open report drawn onto a bitmap through the controller's page handler, as the preview draws it (Mono's preview needs a printer).</summary>
  Friend Shared Function DrawPages() As Integer
    Dim lo_Make As Reflection.MethodInfo = GetType(RenbeTix.clsRpController).GetMethod("MakePage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
    Dim li_Pages As Integer = 0
    Dim lb_More As Boolean = True
    RenbeTix.modMain.go_RpController.PageNumber = 0
    Do While lb_More AndAlso li_Pages < 20
      Using lo_Bmp As New Drawing.Bitmap(850, 1100)
        Using lo_G As Drawing.Graphics = Drawing.Graphics.FromImage(lo_Bmp)
          Dim lo_Args As New System.Drawing.Printing.PrintPageEventArgs(lo_G, New Drawing.Rectangle(50, 50, 750, 1000), New Drawing.Rectangle(0, 0, 850, 1100), New System.Drawing.Printing.PageSettings())
          lo_Make.Invoke(RenbeTix.modMain.go_RpController, {Nothing, lo_Args})
          lb_More = lo_Args.HasMorePages
        End Using
      End Using
      li_Pages += 1
    Loop
    Return li_Pages
  End Function

  Private Shared ReadOnly Quarter1 As Date() = New Date() {#1/13/2006#, #2/10/2006#, #3/10/2006#}

  <Fact>
  Public Sub Form941ShowsTheQuartersWagesAndTaxes()
    StartWithCompany("Quarry Hill Stoneworks")
    Dim lo_Pys As New List(Of N06S.clsPy)
    lo_Pys.AddRange(PayEmployee("101", "Okafor", "123-45-6789", 20D, Quarter1))
    lo_Pys.AddRange(PayEmployee("102", "Lindqvist", "234-56-7890", 15D, Quarter1))
    ' A pay in the second quarter stays out.
    PayEmployee("103", "Park", "345-67-8901", 30D, New Date() {#4/7/2006#})
    Dim lc_FIT As Decimal = 0
    For Each lo_Py As N06S.clsPy In lo_Pys
      For Each lo_Ded As N06S.clsPyDed In lo_Py.DedAL
        If lo_Ded.Abbreviation = "Fed Tax" Then lc_FIT += lo_Ded.Amount
      Next
    Next
    Dim lc_Wages As Decimal = 3 * 40 * 20D + 3 * 40 * 15D
    Assert.True(lc_FIT > 0)

    ' Reports > Tax Reports > Form 941, the first quarter chosen in the date prompt.
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                   f.rdo1Q.Checked = True
                                                   f.btnOK.PerformClick()
                                                 End Sub, lo_Failures)
    RenbeTix.modMain.fMain.mnuRpTX_Form941.PerformClick()
    Application.DoEvents()
    Assert.Empty(lo_Failures)
    Assert.Contains(Application.OpenForms.OfType(Of RenbeTix.frmReport)(), Function(f) f.Visible)

    Dim lo_Xml As Xml.XmlDocument = ReportField(Of Xml.XmlDocument)(GetType(RenbeTix.clsRpTX_Form941), "doc")
    Dim lo_941 As Xml.XmlNode = lo_Xml.SelectSingleNode("//*[local-name()='IRS941']")
    Assert.Equal(2, CInt(lo_941.SelectSingleNode("*[local-name()='NumberOfEmployees']").InnerText))
    Assert.Equal(lc_Wages, CDec(lo_941.SelectSingleNode("*[local-name()='TotalWages']").InnerText))
    Assert.Equal(lc_FIT, CDec(lo_941.SelectSingleNode("*[local-name()='TotalIncomeTaxWithheld']").InnerText))
    Assert.True(DrawPages() >= 2)
  End Sub

  <Fact>
  Public Sub FormW2ListsEachEmployeeWithTheYearsWagesAndWithholding()
    StartWithCompany("Ridgeway Joinery")
    Dim lc_FIT As Decimal = 0
    For Each lo_Py As N06S.clsPy In PayEmployee("101", "Okafor", "123-45-6789", 20D, New Date() {#1/13/2006#, #6/9/2006#})
      For Each lo_Ded As N06S.clsPyDed In lo_Py.DedAL
        If lo_Ded.Abbreviation = "Fed Tax" Then lc_FIT += lo_Ded.Amount
      Next
    Next
    Assert.True(lc_FIT > 0)

    ' Reports > Tax Reports > Form W-2 opens the W-2 list of the year's employees.
    RenbeTix.modMain.fMain.mnuRpTX_FormW2.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_FormW2_Sel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_FormW2_Sel)().Last()
    Assert.Equal(1, lo_Sel.lst.Items.Count)
    Dim lu_W2 As RenbeTix.clsRpTX_FormW2.W2Type = RenbeTix.clsRpTX_FormW2.GetData(CType(lo_Sel.lst.Items(0), RenbeTix.clsRpTX_FormW2.W2ListType))
    Assert.Equal("123-45-6789", lu_W2.SSAN)
    Assert.Equal(1600D, lu_W2.FedWages)
    Assert.Equal(lc_FIT, lu_W2.FedTax)
    Assert.Equal(1600D, lu_W2.SSWages)
  End Sub

End Class
