' Shows every active row of one lookup table (department or one of the three job tables, picked by
' the modifier) in a two-column grid, where the user types an export account for each row and
' saves it. The constructor stores the GL controller, its current level, the modifier and the
' identifier. Load uses these to set the caption and the ancestor-level labels, then calls Fill.
' Fill queries the table and builds one clsExAccount per row, keeping each account's Index equal
' to its grid row. The OK handler depends on that match to read the typed values back. Fill also
' writes Breakout values onto the shared controller's levels.
Imports RenbeTix.Controls

Public Class frmExAccountSetupFinal_CMi

#Region "  Form Constructor  "

  Friend Sub New(ByVal ae_Identifier As Support.cEnumB.ExIdentifier, _
                 ByVal au_GLController As clsRpPD_GLDept.GLController, _
                 ByVal ao_Location As Point, _
                 ByVal ae_Modifier As Support.cEnumB.ExModifier)

    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call

    Me.mu_GLController = au_GLController
    ' The level is captured here, at construction. Load compares it against 1, 2 and 3 to decide
    ' how many ancestor label pairs stay visible.
    Me.mi_LocalLevel = au_GLController.CurrentLevel
    Me.me_Modifier = ae_Modifier
    Me.me_Identifier = ae_Identifier
    ' Places the form 40 pixels right of and below the point the caller supplies.
    Me.Top = ao_Location.Y + 40
    Me.Left = ao_Location.X + 40
  End Sub

#End Region


#Region "  Private Class Data  "

  Private mi_LocalLevel As Integer
  Private mu_GLController As clsRpPD_GLDept.GLController
  ''' <summary>
  ''' Holds one clsExAccount per grid row, in grid order. It is rebuilt on each Fill, and
  ''' btnOK_Click walks it to save.
  ''' </summary>
  Private mo_AccountAL As ArrayList
  Private me_Modifier As Support.cEnumB.ExModifier
  Private me_Identifier As Support.cEnumB.ExIdentifier

#End Region

#Region "  Form Event Procedures  "

  Private Sub btnCancel_Click(ByVal sender As Object, _
                              ByVal e As System.EventArgs) _
                              Handles btnCancel.Click

    Me.Close()
  End Sub

  Private Sub frmExAccountSetupFinal_Cmi_Load(ByVal sender As Object, _
                                              ByVal e As System.EventArgs) _
                                              Handles MyBase.Load

    ' Only the base caption is set here. The modifier suffix is appended at the end of Load, after
    ' the grid has been filled.
    If Me.me_Identifier = Support.cEnumB.ExIdentifier.MS_IIF Then
      Me.Text = "C-Store Books GL Export Account Setup"
    Else
      Me.Text = "Universal Export Account Setup"
    End If

    Me.grd.Column(0).Alignment = ContentAlignment.MiddleLeft
    Me.grd.Column(0).Width = 200
    ' The header of the first column names the breakout of the level this form was opened at.
    Me.grd.Column(0).Text = Me.BreakoutTitle(Me.mu_GLController.Level(Me.mi_LocalLevel).Breakout)

    Me.grd.Column(1).Alignment = ContentAlignment.MiddleLeft
    Me.grd.Column(1).Width = 100
    Me.grd.Column(1).Text = "Account"

    Me.grd.ColumnCalc()
    Me.lbl_Level0.Text = Me.mu_GLController.ItemTitle
    Me.lbl_Level0_Type.Text = Me.mu_GLController.ItemType

    ' The nested checks show labels for levels 1 up to mi_LocalLevel - 1, to a maximum of three.
    ' The first hidden label's Top is given to the grid, so the grid moves up into the freed
    ' space. For example, with mi_LocalLevel = 3, levels 1 and 2 are shown, level 3 is hidden, and
    ' the grid moves to lbl_Level3.Top. Every branch ends by calling Fill.
    Dim li_Level As Integer = 1
    If li_Level < Me.mi_LocalLevel Then
      Me.lbl_Level1_Type.Text = Me.BreakoutTitle(Me.mu_GLController.Level(1).Breakout)
      Me.lbl_Level1.Text = Me.mu_GLController.Level(1).Title
      li_Level = 2
      If li_Level < Me.mi_LocalLevel Then
        Me.lbl_Level2_Type.Text = Me.BreakoutTitle(Me.mu_GLController.Level(2).Breakout)
        Me.lbl_Level2.Text = Me.mu_GLController.Level(2).Title
        li_Level = 3
        If li_Level < Me.mi_LocalLevel Then
          Me.lbl_Level3_Type.Text = Me.BreakoutTitle(Me.mu_GLController.Level(3).Breakout)
          Me.lbl_Level3.Text = Me.mu_GLController.Level(3).Title
          li_Level = 4
          Me.Fill()
        Else
          Me.lbl_Level3.Visible = False
          Me.lbl_Level3_Type.Visible = False
          Me.grd.Top = Me.lbl_Level3.Top
          Me.Fill()
        End If
      Else
        Me.lbl_Level3.Visible = False
        Me.lbl_Level3_Type.Visible = False
        Me.lbl_Level2.Visible = False
        Me.lbl_Level2_Type.Visible = False
        Me.grd.Top = Me.lbl_Level2.Top
        Me.Fill()
      End If
    Else
      Me.lbl_Level3.Visible = False
      Me.lbl_Level3_Type.Visible = False
      Me.lbl_Level2.Visible = False
      Me.lbl_Level2_Type.Visible = False
      Me.lbl_Level1.Visible = False
      Me.lbl_Level1_Type.Visible = False
      Me.grd.Top = Me.lbl_Level1.Top
      Me.Fill()
    End If

    ' If the modifier matches none of the four cases, ls_Modifier stays Nothing. The & operator
    ' treats Nothing as an empty string, so the caption is left unchanged.
    Dim ls_Modifier As String
    Select Case Me.me_Modifier
      Case Support.cEnumB.ExModifier.ByDepartment
        ls_Modifier = " by Department"
      Case Support.cEnumB.ExModifier.ByJobCode
        ls_Modifier = " by Job Code"
      Case Support.cEnumB.ExModifier.ByJobClass
        ls_Modifier = " by Job Class"
      Case Support.cEnumB.ExModifier.ByJobCategory
        ls_Modifier = " by Job Category"
    End Select
    Me.Text = Me.Text & ls_Modifier

  End Sub

  Private Sub Fill()
    ' The grid is emptied first because rows are added again from index 0 below.
    Me.grd.Clear()

    Dim lo_Command As New OleDb.OleDbCommand
    lo_Command.Connection = go_Company.Connection
    Dim ls_Table As String
    Select Case Me.me_Modifier
      Case Support.cEnumB.ExModifier.ByDepartment
        ls_Table = "aDp"
      Case Support.cEnumB.ExModifier.ByJobCode
        ls_Table = "aJ1"
      Case Support.cEnumB.ExModifier.ByJobClass
        ls_Table = "aJ2"
      Case Support.cEnumB.ExModifier.ByJobCategory
        ls_Table = "aJ3"
    End Select

    ' Only rows with Status 1 are loaded. ListPosition fixes the order in which they appear in the
    ' grid.
    lo_Command.CommandText = "SELECT Id, Title FROM " & ls_Table & _
                             " WHERE Status = " & CStr(1) & _
                             " ORDER BY ListPosition"

    Dim myDataAdapter As New OleDb.OleDbDataAdapter
    myDataAdapter.SelectCommand = lo_Command
    Dim lo_DataTable As New DataTable
    myDataAdapter.Fill(lo_DataTable)

    Dim lo_Account As clsExAccount

    Me.mo_AccountAL = New ArrayList()
    Dim li_RowIdx As Integer = -1
    ' The four ids start at 1 and keep that value unless a level or the row below assigns them.
    Dim li_Party As Integer = 1
    Dim li_Group As Integer = 1
    Dim li_IG As Integer = 1
    Dim li_Prefix As Integer = 1

    Dim lo_Row As DataRow
    For Each lo_Row In lo_DataTable.Rows
      ' For each row, levels 1 to 4 are scanned, and each level's Breakout decides which of the
      ' four ids receives that level's Id. Under MS_IIF, every level's Breakout is first
      ' overwritten with the modifier's breakout. All four levels then feed the same id, so
      ' Level(4).Id wins. For example, with ByJobCode, li_Group ends as Level(4).Id and the other
      ' three ids stay 1. These writes change the shared controller.
      For i As Integer = 1 To 4
        If Me.me_Identifier = Support.cEnumB.ExIdentifier.MS_IIF Then
          Select Case Me.me_Modifier
            Case Support.cEnumB.ExModifier.ByDepartment
              Me.mu_GLController.Level(i).Breakout = Support.cEnumB.Breakout.Department
            Case Support.cEnumB.ExModifier.ByJobCode
              Me.mu_GLController.Level(i).Breakout = Support.cEnumB.Breakout.JobCode
            Case Support.cEnumB.ExModifier.ByJobClass
              Me.mu_GLController.Level(i).Breakout = Support.cEnumB.Breakout.JobClass
            Case Support.cEnumB.ExModifier.ByJobCategory
              Me.mu_GLController.Level(i).Breakout = Support.cEnumB.Breakout.JobCategory
          End Select
        End If
        Select Case Me.mu_GLController.Level(i).Breakout
          Case Support.cEnumB.Breakout.Department
            li_Party = Me.mu_GLController.Level(i).Id
          Case Support.cEnumB.Breakout.JobCode
            li_Group = Me.mu_GLController.Level(i).Id
          Case Support.cEnumB.Breakout.JobClass
            li_IG = Me.mu_GLController.Level(i).Id
          Case Support.cEnumB.Breakout.JobCategory
            li_Prefix = Me.mu_GLController.Level(i).Id
        End Select
      Next

      ' The top level is forced to the modifier's breakout. The row's own Id then replaces
      ' whichever id matches it, overriding any value the level loop left there.
      Select Case Me.me_Modifier
        Case Support.cEnumB.ExModifier.ByDepartment
          Me.mu_GLController.Level(Me.mu_GLController.TopLevel).Breakout = Support.cEnumB.Breakout.Department
        Case Support.cEnumB.ExModifier.ByJobCode
          Me.mu_GLController.Level(Me.mu_GLController.TopLevel).Breakout = Support.cEnumB.Breakout.JobCode
        Case Support.cEnumB.ExModifier.ByJobClass
          Me.mu_GLController.Level(Me.mu_GLController.TopLevel).Breakout = Support.cEnumB.Breakout.JobClass
        Case Support.cEnumB.ExModifier.ByJobCategory
          Me.mu_GLController.Level(Me.mu_GLController.TopLevel).Breakout = Support.cEnumB.Breakout.JobCategory
      End Select
      Select Case Me.mu_GLController.Level(Me.mu_GLController.TopLevel).Breakout
        Case Support.cEnumB.Breakout.Department
          li_Party = CType(lo_Row.Item("Id"), Integer)
        Case Support.cEnumB.Breakout.JobCode
          li_Group = CType(lo_Row.Item("Id"), Integer)
        Case Support.cEnumB.Breakout.JobClass
          li_IG = CType(lo_Row.Item("Id"), Integer)
        Case Support.cEnumB.Breakout.JobCategory
          li_Prefix = CType(lo_Row.Item("Id"), Integer)
      End Select

      ' The account is keyed by the identifier, the controller's category, family and item, and
      ' the four ids. Its current Account value fills the editable second column.
      lo_Account = New clsExAccount(Me.me_Identifier, _
                              Me.mu_GLController.Category, _
                              Me.mu_GLController.ItemFamily, _
                              Me.mu_GLController.IdItem, _
                              CType(lo_Row.Item("Title"), String), _
                              li_Party, _
                              li_Group, _
                              li_IG, _
                              li_Prefix)

      ' li_RowIdx starts at -1, so the first row is 0. The grid grows one row at a time, so that
      ' the row exists before its cells are written.
      li_RowIdx += 1
      lo_Account.Index = li_RowIdx
      Me.grd.Rows = li_RowIdx + 1
      Me.grd.Row(li_RowIdx).Cell(0).Text = lo_Account.Title
      Me.grd.Row(li_RowIdx).Cell(1).Text = lo_Account.Account
      Me.grd.Row(li_RowIdx).Cell(1).EditStatus = Support.cEnumB.EditStatus.EditAlways

      Me.mo_AccountAL.Add(lo_Account)
    Next

    Me.Refresh()
  End Sub

  ''' <summary>
  ''' Turns a breakout into its label text. Any other value falls through, and the function returns
  ''' Nothing.
  ''' </summary>
  Private Function BreakoutTitle(ByVal ae_Breakout As Support.cEnumB.Breakout) As String

    Select Case ae_Breakout
      Case Support.cEnumB.Breakout.Department : Return "Department:"
      Case Support.cEnumB.Breakout.JobCode : Return "Job Code:"
      Case Support.cEnumB.Breakout.JobClass : Return "Job Class:"
      Case Support.cEnumB.Breakout.JobCategory : Return "Job Category:"
    End Select

  End Function

  Private Sub btnOK_Click(ByVal sender As Object, _
                          ByVal e As System.EventArgs) _
                          Handles btnOK.Click

    Dim lo_Account As clsExAccount
    Dim ls_Account As String

    ' Each account reads back the second-column cell at its own Index. The text is trimmed and cut
    ' to 100 characters before it is saved, so a 120-character entry is stored as its first 100.
    ' The form closes only after every account has been saved.
    For Each lo_Account In Me.mo_AccountAL
      ls_Account = Me.grd.Row(lo_Account.Index).Cell(1).Text.Trim
      If ls_Account.Length > 100 Then
        ls_Account = ls_Account.Substring(0, 100)
      End If
      lo_Account.Account = ls_Account
      lo_Account.Save()
    Next

    Me.Close()
  End Sub

  Private Sub btnHelp_Click(ByVal sender As Object, _
                            ByVal e As System.EventArgs) _
                            Handles btnHelp.Click

    Me.ShowHelp()
  End Sub

  Private Sub FormHelpRequested(ByVal sender As Object, _
                                ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
                                Handles MyBase.HelpRequested

    ' Marking the event handled stops the default help processing, so F1 only opens the topic
    ' chosen by ShowHelp.
    hlpevent.Handled = True
    Me.ShowHelp()
  End Sub

#End Region

  Private Sub ShowHelp()
    ' The topic depends on the identifier, and modMain.fMain is passed as the parent for the help
    ' display.
    If Me.me_Identifier = Support.cEnumB.ExIdentifier.MS_IIF Then
      Support.cGenB.ShowHelpTopic(modMain.fMain, "ExCMiSolutions_Setup")
    Else
      Support.cGenB.ShowHelpTopic(modMain.fMain, "ExExpand_Setup")
    End If

  End Sub

End Class
