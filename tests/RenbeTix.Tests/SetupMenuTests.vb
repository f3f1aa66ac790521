Imports System.IO
Imports System.Windows.Forms
Imports RenbeTix.Common

''' <summary>
''' 014 N06P, the main window's Setup menu: each item clicked in the running main window (behind the
''' activation check), the form it opens filled and saved through its own buttons, and the result
''' read back from the company database or the form opened again.
''' </summary>
Public Class SetupMenuTests

  ''' <summary>The main program started as MainProgramTests does, with a new Jet company open.</summary>
  Private Shared Sub StartWithCompany(ByVal as_Name As String)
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

  <Fact>
  Public Sub CompanySetupSavesTheAddressAndFederalAndStateSettings()
    StartWithCompany("Birch Hollow Dairy")
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuSetupCoSetup.PerformClick()
      Application.DoEvents()
      Dim lo_Form As RenbeTix.frmCoMod = RenbeTix.frmCoMod.DefInstance
      Assert.True(lo_Form.Visible)
      lo_Form.tbs.SelectedTab = lo_Form.tabAddress
      Application.DoEvents()
      lo_Form.txtAddressStreet1.Text = "41 Quarry Lane"
      lo_Form.txtAddressCity.Text = "Montpelier"
      lo_Form.usrAddressState.Text = "VT"
      lo_Form.txtAddressPostalCode.Text = "05602"
      lo_Form.tbs.SelectedTab = lo_Form.tabFederal
      Application.DoEvents()
      lo_Form.txtFederalEIN.Text = "03-1234567"
      lo_Form.cboFederalType.SelectedIndex = 2
      lo_Form.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Assert.False(lo_Form.Visible)
    End Using
    Assert.Equal("Montpelier", RenbeTix.modMain.go_Company.GetSetting("Address", "City", ""))
    Assert.Equal("03-1234567", RenbeTix.modMain.go_Company.GetSetting("Federal", "EIN", ""))

    RenbeTix.modMain.fMain.mnuSetupCoSetup.PerformClick()
    Application.DoEvents()
    Dim lo_Again As RenbeTix.frmCoMod = RenbeTix.frmCoMod.DefInstance
    lo_Again.tbs.SelectedTab = lo_Again.tabAddress
    lo_Again.tbs.SelectedTab = lo_Again.tabFederal
    Application.DoEvents()
    Assert.Equal("41 Quarry Lane", lo_Again.txtAddressStreet1.Text)
    Assert.Equal("VT", lo_Again.usrAddressState.Text)
    Assert.Equal("03-1234567", lo_Again.txtFederalEIN.Text)
    Assert.Equal(2, lo_Again.cboFederalType.SelectedIndex)
    lo_Again.btnCancel.PerformClick()
  End Sub

End Class
