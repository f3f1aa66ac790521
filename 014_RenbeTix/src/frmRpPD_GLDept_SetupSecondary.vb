' Lets the user pick one department or job item per breakout level of a GL report setup, one modal
' form per level. The constructor snapshots the controller's current level. Load shows the choices
' already made at lower levels and fills the list from the table that this level's breakout names.
' Clicking Accounts stores the chosen Id and title at this level and advances CurrentLevel. It
' then opens either another of these forms for the next level or the final setup form once
' TopLevel is reached.
Imports RenbeTix.Support
Imports RenbeTix.frmRpGL_GLDept

Partial Public Class frmRpPD_GLDept_SetupSecondary

    ''' <summary>
    ''' The level this form picks for, copied at construction; this form reads and writes only this
    ''' level, even after btnAccounts_Click advances CurrentLevel.
    ''' </summary>
    Private mi_LocalLevel As Integer
    Private mu_GLController As clsRpPD_GLDept.GLController

    Friend Sub New(ByVal au_GLController As clsRpPD_GLDept.GLController, ByVal ao_Location As Point)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mu_GLController = au_GLController
        mi_LocalLevel = au_GLController.CurrentLevel

        ' Opens 40 units right of and 20 below the given point; btnAccounts_Click passes its own
        ' Location, so each next level's form cascades over the last.
        Me.Top = ao_Location.Y + 20
        Me.Left = ao_Location.X + 40

    End Sub

    Private Sub frmRpPD_GLDept_SetupSecondary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lbl_Level0.Text = mu_GLController.ItemTitle
        lbl_Level0_Type.Text = mu_GLController.ItemType

        ' Select Case 1 with Case Is < mi_LocalLevel tests whether 1 < mi_LocalLevel. For level 2,
        ' the level-1 labels show, the level-2 labels hide, and the list moves up into their place
        ' with its header taken from Level(2).
        Select Case 1
            Case Is < mi_LocalLevel
                lbl_Level1_Type.Text = BreakoutTitle(mu_GLController.Level(1).Breakout)
                lbl_Level1.Text = mu_GLController.Level(1).Title
                Select Case 2
                    Case Is < mi_LocalLevel
                        lbl_Level2_Type.Text = BreakoutTitle(mu_GLController.Level(2).Breakout)
                        lbl_Level2.Text = mu_GLController.Level(2).Title
                        Select Case 3
                            Case Else
                                lblList.Text = BreakoutHeader(mu_GLController.Level(3).Breakout)
                                Fill()
                        End Select
                    Case Else
                        lbl_Level2.Visible = False
                        lbl_Level2_Type.Visible = False
                        lblList.Top = lbl_Level2.Top
                        lst.Top = (lblList.Top + 16)
                        lblList.Text = BreakoutHeader(mu_GLController.Level(2).Breakout)
                        Fill()
                End Select
            ' At level 1 or below, both chosen-level rows hide and the list header takes the
            ' level-1 row's place, with the list 16 units under it.
            Case Else
                lbl_Level2.Visible = False
                lbl_Level2_Type.Visible = False
                lbl_Level1.Visible = False
                lbl_Level1_Type.Visible = False
                lblList.Top = lbl_Level1.Top
                lblList.Text = BreakoutHeader(mu_GLController.Level(1).Breakout)
                lst.Top = (lblList.Top + 16)
                Fill()
        End Select

    End Sub

    Private Sub btnAccounts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccounts.Click

        ' Fill disables this button when the list is empty, and otherwise preselects an item, so a
        ' selection exists whenever the button can be clicked.
        Dim loItem As cListItem = CType(lst.SelectedItem, cListItem)
        mu_GLController.Level(mi_LocalLevel).Id = loItem.Id
        mu_GLController.Level(mi_LocalLevel).Title = loItem.Display
        ' CurrentLevel is advanced before the next form is built because its constructor reads
        ' CurrentLevel as its own level.
        mu_GLController.CurrentLevel = (mi_LocalLevel + 1)

        If mu_GLController.CurrentLevel = mu_GLController.TopLevel Then
            Dim lForm As New frmRpPD_GLDept_SetupFinal(mu_GLController, Me.Location)
            lForm.ShowDialog()
        Else
            Dim lForm As New frmRpPD_GLDept_SetupSecondary(mu_GLController, Me.Location)
            lForm.ShowDialog()
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub Fill()

        Dim loCmd As New OleDb.OleDbCommand
        loCmd.Connection = go_Company.Connection
        Dim loDR As OleDb.OleDbDataReader

        Dim lcTable As String = ""

        Select Case mu_GLController.Level(mi_LocalLevel).Breakout
            Case Support.cEnumB.Breakout.Department
                lcTable = "aDp"
            Case Support.cEnumB.Breakout.JobCode
                lcTable = "aJ1"
            Case Support.cEnumB.Breakout.JobClass
                lcTable = "aJ2"
            Case Support.cEnumB.Breakout.JobCategory
                lcTable = "aJ3"
        End Select

        ' Only active rows are listed, in their stored ListPosition order. Each becomes a
        ' cListItem that shows Title and carries the Id, which btnAccounts_Click reads back.
        loCmd.CommandText = "SELECT Id, Title FROM " & lcTable & " WHERE Status = " & CInt(cEnumB.Status.Active) & _
            " ORDER BY ListPosition"

        loDR = loCmd.ExecuteReader
        lst.Items.Clear()
        lst.DisplayMember = "Display"

        While loDR.Read
            lst.Items.Add(New cListItem(CType(loDR("Title"), String), CType(loDR("Id"), Integer)))
        End While

        loDR.Close()

        ' With two or more rows the second is preselected, and with one row the first; with none,
        ' the Accounts button is disabled.
        If lst.Items.Count > 1 Then
            lst.SelectedIndex = 1
        ElseIf lst.Items.Count > 0 Then
            lst.SelectedIndex = 0
        Else
            btnAccounts.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Gives the plural list header for a level, while BreakoutTitle gives the singular label for
    ''' an already chosen level. A breakout outside the four cases leaves the function unassigned,
    ''' so it returns Nothing.
    ''' </summary>
    Private Function BreakoutHeader(ByVal ae_Breakout As RenbeTix.Support.cEnumB.Breakout) As String

        Select Case ae_Breakout
            Case cEnumB.Breakout.Department
                BreakoutHeader = "Departments:"
            Case cEnumB.Breakout.JobCode
                BreakoutHeader = "Job Codes:"
            Case cEnumB.Breakout.JobClass
                BreakoutHeader = "Job Classes:"
            Case cEnumB.Breakout.JobCategory
                BreakoutHeader = "Job Categories:"
        End Select

    End Function

    Private Function BreakoutTitle(ByVal ae_Breakout As RenbeTix.Support.cEnumB.Breakout) As String

        Select Case ae_Breakout
            Case cEnumB.Breakout.Department
                BreakoutTitle = "Department:"
            Case cEnumB.Breakout.JobCode
                BreakoutTitle = "Job Code:"
            Case cEnumB.Breakout.JobClass
                BreakoutTitle = "Job Class:"
            Case cEnumB.Breakout.JobCategory
                BreakoutTitle = "Job Category:"
        End Select

    End Function

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Marking the event handled stops F1 from being passed on, so it opens the same topic as the
    ''' Help button.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        Call RenbeTix.Support.cGenB.ShowHelpTopic(fMain, "RpPD_GLDept_Setup")
    End Sub

End Class
