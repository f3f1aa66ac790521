' Lets the user drill down one breakout level of a general-ledger account setup, with one form
' instance per level. The constructor snapshots the shared controller's current level, Load labels
' the choices already made at shallower levels and fills the list for this level, and the accounts
' button writes the chosen item back into the controller before advancing it. Each press modally
' opens either another instance of this form for the next level or the final setup form once the
' controller reaches its top level, so the forms nest as stacked dialogs sharing one controller.
Imports RenbeTix.Support

Public Class frmExAccount2nd_Expand

    ''' <summary>
    ''' This is the level this instance edits; it is fixed at construction, so later forms advancing
    ''' CurrentLevel do not change it.
    ''' </summary>
    Private mi_LocalLevel As Integer
    Private mu_GLController As clsRpPD_GLDept.GLController
    Private mo_Ex As clsEx
    Private me_Modifier As cEnumB.ExModifier

    Friend Sub New(ByVal au_GLController As clsRpPD_GLDept.GLController, ByVal ao_Location As Point, ByVal ao_Ex As clsEx, ByVal ae_Modifier As cEnumB.ExModifier)
        InitializeComponent()

        mu_GLController = au_GLController
        mi_LocalLevel = au_GLController.CurrentLevel
        mo_Ex = ao_Ex
        me_Modifier = ae_Modifier
        ' Offsets the dialog from the caller's position so each nested level cascades down and to
        ' the right.
        Me.Top = ao_Location.Y + 20
        Me.Left = ao_Location.X + 40
    End Sub

    Private Sub frmExAccount2nd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lbl_Level0.Text = mu_GLController.ItemTitle
        lbl_Level0_Type.Text = mu_GLController.ItemType

        ' li walks the earlier levels: the level 1 and 2 rows show only when this form is deeper
        ' than them, and hidden rows are reclaimed by moving the list up.
        Dim li As Integer = 1
        If li < mi_LocalLevel Then
            lbl_Level1_Type.Text = Me.BreakoutTitle(mu_GLController.Level(li).Breakout)
            lbl_Level1.Text = mu_GLController.Level(li).Title
            li = 2
            If li < mi_LocalLevel Then
                lbl_Level2_Type.Text = Me.BreakoutTitle(mu_GLController.Level(li).Breakout)
                lbl_Level2.Text = mu_GLController.Level(li).Title
                li = 3
                ' With both earlier rows shown, the header comes from level 3's breakout.
                lblList.Text = Me.BreakoutHeader(mu_GLController.Level(li).Breakout)
                Fill()
            Else
                lbl_Level2.Visible = False
                lbl_Level2_Type.Visible = False
                ' Here the local level is 2, so the list moves up into the unused level 2 row.
                lblList.Top = lbl_Level2.Top
                lst.Top = lblList.Top + 16
                lblList.Text = Me.BreakoutHeader(mu_GLController.Level(li).Breakout)
                Fill()
            End If
        Else
            lbl_Level2.Visible = False
            lbl_Level2_Type.Visible = False
            lbl_Level1.Visible = False
            lbl_Level1_Type.Visible = False
            ' The local level is 1 or less, so the list takes the level 1 row and its header comes
            ' from level 1.
            lblList.Top = lbl_Level1.Top
            lblList.Text = Me.BreakoutHeader(mu_GLController.Level(li).Breakout)
            lst.Top = lblList.Top + 16
            Fill()
        End If
    End Sub

    Private Sub btnAccounts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccounts.Click
        Dim lo_Temp As cListItem

        lo_Temp = CType(Me.lst.SelectedItem, cListItem)
        ' Records the choice in the shared controller; the next form reads CurrentLevel in its
        ' constructor, so CurrentLevel must be advanced before that form is created.
        mu_GLController.Level(mi_LocalLevel).Id = lo_Temp.Id
        mu_GLController.Level(mi_LocalLevel).Title = lo_Temp.Display
        mu_GLController.CurrentLevel = mi_LocalLevel + 1
        ' For example, with TopLevel 3, choosing at level 2 sets CurrentLevel to 3 and opens the
        ' final form instead of another drill-down.
        If mu_GLController.CurrentLevel = mu_GLController.TopLevel Then
            Dim lo_Form As New frmExAccountSetupFinal_CMi(mo_Ex.Identifier, mu_GLController, Me.Location, me_Modifier)
            lo_Form.ShowDialog()
        Else
            Dim lo_Form As New frmExAccount2nd_Expand(mu_GLController, Me.Location, mo_Ex, me_Modifier)
            lo_Form.ShowDialog()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub Fill()
        Dim lo_Command As New OleDb.OleDbCommand
        lo_Command.Connection = go_Company.Connection
        Dim lo_Reader As OleDb.OleDbDataReader
        Dim ls_Temp As String

        ' Each breakout maps to its own lookup table, and all four are queried for the same Id,
        ' Title, Status and ListPosition columns.
        Select Case mu_GLController.Level(mi_LocalLevel).Breakout
            Case cEnumB.Breakout.Department : ls_Temp = "aDp"
            Case cEnumB.Breakout.JobCode : ls_Temp = "aJ1"
            Case cEnumB.Breakout.JobClass : ls_Temp = "aJ2"
            Case cEnumB.Breakout.JobCategory : ls_Temp = "aJ3"
        End Select

        ' Only rows in Normal status are listed, in stored list order.
        lo_Command.CommandText = "SELECT Id, Title FROM " & ls_Temp & " WHERE Status = " & cEnumB.BaseStatus.Normal _
                               & " ORDER BY ListPosition"
        lo_Reader = lo_Command.ExecuteReader
        Me.lst.Items.Clear()
        Me.lst.DisplayMember = "Display"
        While lo_Reader.Read
            Me.lst.Items.Add(New cListItem(CStr(lo_Reader("Title")), CInt(lo_Reader("Id"))))
        End While
        lo_Reader.Close()

        ' Selects the second row when there are at least two and the first when there is one; when
        ' there are none, the accounts button is disabled.
        If Me.lst.Items.Count > 1 Then
            Me.lst.SelectedIndex = 1 ' To line up with ListPosition
        ElseIf Me.lst.Items.Count > 0 Then
            Me.lst.SelectedIndex = 0
        Else
            Me.btnAccounts.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Gives the plural heading for the list; a breakout outside the four cases yields Nothing.
    ''' </summary>
    Private Function BreakoutHeader(ByVal ae_Breakout As cEnumB.Breakout) As String
        Select Case ae_Breakout
            Case cEnumB.Breakout.Department : Return ("Departments:")
            Case cEnumB.Breakout.JobCode : Return ("Job Codes:")
            Case cEnumB.Breakout.JobClass : Return ("Job Classes:")
            Case cEnumB.Breakout.JobCategory : Return ("Job Categories:")
        End Select
    End Function

    ''' <summary>
    ''' Gives the singular caption shown beside an already chosen level's title; unmatched values
    ''' yield Nothing.
    ''' </summary>
    Private Function BreakoutTitle(ByVal ae_Breakout As cEnumB.Breakout) As String
        Select Case ae_Breakout
            Case cEnumB.Breakout.Department : Return ("Department:")
            Case cEnumB.Breakout.JobCode : Return ("Job Code:")
            Case cEnumB.Breakout.JobClass : Return ("Job Class:")
            Case cEnumB.Breakout.JobCategory : Return ("Job Category:")
        End Select
    End Function

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Me.ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the default F1 handling, so only the topic below opens.
        hlpevent.Handled = True
        Me.ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "ExExpand_Setup")
    End Sub

End Class
