Imports System.IO
Imports System.Windows.Forms
Imports RenbeTix.Common

''' <summary>
''' 014 N06P, Reports > Tax Reports and the magnetic media files: a company made through the
''' main window's new-company form, a quarter of payrolls made through 015's clsEm and clsPy,
''' then the report classes the menu items run.
''' </summary>
Public Class TaxReportsTests

  ''' <summary>The main program started behind the activation check, with a new Jet company open.</summary>
  Friend Shared Sub StartWithCompany(ByVal as_Name As String)
    MainProgramTests.StartMain()
    Dim lo_New As New RenbeTix.frmCoNew_JET
    lo_New.MdiParent = RenbeTix.modMain.fMain
    RenbeTix.modMain.go_FormStack.Push(lo_New)
    lo_New.Show()
    Application.DoEvents()
    lo_New.txtName.Text = as_Name
    lo_New.btnOK.PerformClick()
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
    lo_Em.Save()
    Console.WriteLine("EmDed " & lo_Em.DedAL.Count)
    Dim lo_Cmd As New System.Data.OleDb.OleDbCommand("SELECT Id, Abbreviation, Priority, TaxState, TaxDed, Anchor FROM aCoDed", RenbeTix.modMain.go_Company.Connection)
    Dim lo_R = lo_Cmd.ExecuteReader()
    Do While lo_R.Read
      Console.WriteLine("CoDed " & lo_R(0).ToString & " " & lo_R(1).ToString & " p=" & lo_R(2).ToString & " st=" & lo_R(3).ToString & " td=" & lo_R(4).ToString & " a=" & lo_R(5).ToString)
    Loop
    lo_R.Close()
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

  <Fact>
  Public Sub Explore()
    StartWithCompany("Quarry Hill Stoneworks")
    Dim lo_Pys = PayEmployee("101", "Okafor", "123-45-6789", 20D, New Date() {#1/13/2006#, #2/10/2006#, #3/10/2006#})
    For Each lo_Py As N06S.clsPy In lo_Pys
      Console.WriteLine("Net " & lo_Py.NetPay)
      For Each lo_Ded As N06S.clsPyDed In lo_Py.DedAL
        Console.WriteLine("  " & lo_Ded.Title & " " & lo_Ded.Amount & " " & CStr(lo_Ded.TaxDed))
      Next
    Next
  End Sub

End Class
