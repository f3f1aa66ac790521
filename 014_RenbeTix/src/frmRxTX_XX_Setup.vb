' Setup dialog for state tax reports, holding per-report, per-quarter options such as Maine 941/C1
' Semiweekly and Test Data. The constructor records the report and quarter. Load reads the saved
' values into the matching panel and stacks it under the period label. OK saves and returns OK,
' while Cancel returns Cancel without saving.
Imports RenbeTix.Support

Public Class frmRxTX_XX_Setup

  Private me_Identifier As cEnumR.RpIdentifier
  Private mi_Quarter As Integer

  Public Sub New(ByVal ae_Identifier As cEnumR.RpIdentifier, ByVal ai_Quarter As Integer, ByVal as_DateString As String)
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call

    me_Identifier = ae_Identifier
    mi_Quarter = ai_Quarter
    ' Doubling the ampersand makes the label show a literal & instead of treating it as a mnemonic
    ' marker.
    lblTitle.Text = cRxBase.GetTitle(me_Identifier).Replace("&", "&&")
    lblPeriod.Text = as_DateString

  End Sub

  Private Sub frmRxTX_XX_Setup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim l_Point As System.Drawing.Point

    ' Layout starts 10 pixels below the period label and moves down past each panel that is shown.
    l_Point = New System.Drawing.Point(lblPeriod.Location.X, lblPeriod.Location.Y + lblPeriod.Height + 10)

    Select Case me_Identifier
      Case cEnumR.RpIdentifier.TX_ME_941C1
        chkME_Semiweekly.Checked = cRxBase.GetSetting(cEnumR.RpIdentifier.TX_ME_941C1, "ME", 0, mi_Quarter, "Setup", "Semiweekly", "0")
        ' The Test Data box is visible only for tech support, but its value is still loaded and
        ' saved for everyone.
        chkME_TestData.Visible = gu_Core.Pg.TechSupport
        chkME_TestData.Checked = cRxBase.GetSetting(cEnumR.RpIdentifier.TX_ME_941C1, "ME", 0, mi_Quarter, "Setup", "Test Data", "0")
        pnlME.Parent = Me
        pnlME.Location = l_Point
        pnlME.Visible = True
        l_Point.Y += pnlME.Height + 10
    End Select

    pnlButton.Location = l_Point
    Me.Width = lblPeriod.Width + 50
    ' The form height leaves room for twice the button panel's height below the last placed item.
    Me.Height = l_Point.Y + (pnlButton.Height * 2)

  End Sub

  Private Sub Save()
    Select Case me_Identifier
      Case cEnumR.RpIdentifier.TX_ME_941C1
        ' Settings are keyed by report, state and quarter, so each quarter keeps its own choices.
        cRxBase.SaveSetting(cEnumR.RpIdentifier.TX_ME_941C1, "ME", 0, mi_Quarter, "Setup", "Semiweekly", chkME_Semiweekly.Checked)
        cRxBase.SaveSetting(cEnumR.RpIdentifier.TX_ME_941C1, "ME", 0, mi_Quarter, "Setup", "Test Data", chkME_TestData.Checked)
    End Select
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    Save()
    Me.DialogResult = Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub
End Class
