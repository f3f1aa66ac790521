Imports System.Windows.Forms
Imports RenbeTix.About
Imports RenbeTix.Common

''' <summary>
''' 006 About: the splash the main program shows at its start, the About box of the Help menu and the
''' Tip of the Week, opened the way the programs open them.
''' </summary>
<Collection("Windows")>
Public Class AboutTests

  Private Shared Sub Pump(ByVal ai_Milliseconds As Integer)
    Dim ld_End As Date = Now.AddMilliseconds(ai_Milliseconds)
    Do
      Application.DoEvents()
      Threading.Thread.Sleep(10)
    Loop While Now < ld_End
  End Sub

  Private Shared Function Find(Of T As Control)(ByVal ao_Form As Form, ByVal as_Name As String) As T
    Return CType(ao_Form.Controls.Find(as_Name, True)(0), T)
  End Function

  ''' <summary>
  ''' The form's picture (a designer image read from its .resx) is loaded and the window shows.
  ''' </summary>
  Private Shared Sub AssertShownWithPicture(ByVal ao_Form As Form)
    Assert.True(ao_Form.Visible)
    Assert.NotNull(Find(Of PictureBox)(ao_Form, "pic").Image)
  End Sub

  <Fact>
  Public Sub SplashShowsAtStartAndClosesItselfAfterThreeSeconds()
    Dim lo_Splash As New frmSplash()

    lo_Splash.Show()
    lo_Splash.Refresh()
    Pump(200)
    AssertShownWithPicture(lo_Splash)

    ' Its timer closes it after 3 seconds.
    Dim ld_End As Date = Now.AddSeconds(8)
    Do While Not lo_Splash.IsDisposed AndAlso Now < ld_End
      Pump(100)
    Loop
    Assert.True(lo_Splash.IsDisposed)
  End Sub

  <Fact>
  Public Sub AboutShowsTheProgramDetails()
    Dim lo_Program As New cProgram
    lo_Program.Persisted.Provider = cEnumB.Provider.SQL
    lo_Program.TechSupport = True

    Using lo_About As New frmAbout(lo_Program)
      lo_About.Show()
      Pump(200)
      AssertShownWithPicture(lo_About)

      Assert.Equal(" About RenbeTix Payroll Plus 2006", lo_About.Text)
      Assert.Equal(lo_Program.Version & vbCrLf, Find(Of Label)(lo_About, "lblVersionData").Text)
      ' Support staff see the data provider.
      Assert.True(Find(Of Label)(lo_About, "lblProviderData").Visible)
      Assert.Equal("SQL", Find(Of Label)(lo_About, "lblProviderData").Text)
      lo_About.Close()
    End Using
  End Sub

  ''' <summary>
  ''' As the main program's ShowTipOfWeek does: the dialog answers Yes while "Show tip at startup"
  ''' stays checked and No once it is cleared, however it is closed.
  ''' </summary>
  <Fact>
  Public Sub TipOfWeekPagesThroughTipsAndAnswersWhetherToShowItAgain()
    Dim ls_Tips As New List(Of String)
    Dim le_Result As DialogResult

    Using lo_Tip As New frmTipOfWeek(True, cEnum.ProgramEdition.Standard)
      AddHandler lo_Tip.Shown, Sub()
                                 AssertShownWithPicture(lo_Tip)
                                 ls_Tips.Add(Find(Of Label)(lo_Tip, "lblData").Text)
                                 Find(Of Button)(lo_Tip, "btnNext").PerformClick()
                                 ls_Tips.Add(Find(Of Label)(lo_Tip, "lblData").Text)
                                 Find(Of Button)(lo_Tip, "btnPrevious").PerformClick()
                                 ls_Tips.Add(Find(Of Label)(lo_Tip, "lblData").Text)
                                 Find(Of Button)(lo_Tip, "btnOK").PerformClick()
                               End Sub
      le_Result = lo_Tip.ShowDialog()
    End Using
    Assert.Equal(DialogResult.Yes, le_Result)
    Assert.NotEqual("", ls_Tips(0))
    Assert.NotEqual(ls_Tips(0), ls_Tips(1))
    Assert.Equal(ls_Tips(0), ls_Tips(2))

    Using lo_Tip As New frmTipOfWeek(True, cEnum.ProgramEdition.Standard)
      AddHandler lo_Tip.Shown, Sub()
                                 Find(Of CheckBox)(lo_Tip, "chk").Checked = False
                                 lo_Tip.Close()
                               End Sub
      le_Result = lo_Tip.ShowDialog()
    End Using
    Assert.Equal(DialogResult.No, le_Result)
  End Sub

End Class
