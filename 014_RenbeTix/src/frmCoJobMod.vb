' Edits one company job record (a department, job code, job class or job category) together with a
' rate for each related tax or deduction. The constructor stores the record and an edit-permission
' flag, then calls Display. Display chooses a rate table, an id column and two calculation codes
' from the job type, then loads the matching deductions and their stored rates into the grid. OK
' calls Save, which writes the record through its own Save and then inserts or updates one rate
' row per grid row. The saved record's Id is exposed through the Id property once the dialog
' closes.
Option Strict On
Imports RenbeTix.Support

Public Class frmCoJobMod

  ''' <summary>
  ''' Save sets an error on the title box when it is blank, and TextChanged clears that error.
  ''' </summary>
  Private WithEvents erp As New System.Windows.Forms.ErrorProvider

  ''' <summary>
  ''' Set only in Save, so the Id property returns 0 when the dialog was cancelled.
  ''' </summary>
  Private mi_Id As Integer
  Private mo_CoJob As clsCoJob
  ''' <summary>
  ''' When False, Display disables the title, abbreviation and OK controls, so Save cannot be
  ''' reached from the OK button.
  ''' </summary>
  Private mb_CanModify As Boolean

  ''' <summary>
  ''' Display runs here, before the form is shown, so the captions, the grid and the form size are
  ''' fixed at construction.
  ''' </summary>
  Friend Sub New(ByVal ao_CoJob As clsCoJob, ByVal ao_CanModify As Boolean)
    MyBase.New()

    Me.InitializeComponent()
    Me.mo_CoJob = ao_CoJob
    Me.mb_CanModify = ao_CanModify
    Me.Display()
    txtTitle.Focus()

  End Sub

  Private Sub Display()
    Dim lo_Command As OleDb.OleDbCommand
    Dim lo_Adapter As OleDb.OleDbDataAdapter
    Dim lo_Reader As OleDb.OleDbDataReader
    Dim li_NumRows As Integer
    Dim lo_Row As DataRow
    Dim lo_Table As DataTable
    Dim ls_Table As String
    Dim ls_ColumnId As String
    Dim ls_ParmFirst As String
    Dim ls_ParmSecond As String
    Dim ls_ActionPermitted As String

    ' An Id of 0 means the record has not been saved yet; this choice affects only the caption.
    If Me.mo_CoJob.Id = 0 Then
      ls_ActionPermitted = " Add a New "
    Else
      ls_ActionPermitted = " Modify a "
    End If

    'Department
    If Me.mo_CoJob.JobType = cEnum.JobType.Department Then
      Me.Text = ls_ActionPermitted & "Department"
      ls_Table = "aDp"
      ls_ColumnId = "IdDp"
      ls_ParmFirst = CStr(200)
      ls_ParmSecond = CStr(210)
    ElseIf Me.mo_CoJob.JobType = cEnum.JobType.JobCode Then
      'JobCode
      Me.Text = ls_ActionPermitted & "Job Code"
      ls_Table = "aJ1"
      ls_ColumnId = "IdJ1"
      ls_ParmFirst = CStr(201)
      ls_ParmSecond = CStr(211)
    ElseIf Me.mo_CoJob.JobType = cEnum.JobType.JobClass Then
      'JobClass
      Me.Text = ls_ActionPermitted & "Job Class"
      ls_Table = "aJ2"
      ls_ColumnId = "IdJ2"
      ls_ParmFirst = CStr(202)
      ls_ParmSecond = CStr(212)
    ElseIf Me.mo_CoJob.JobType = cEnum.JobType.JobCategory Then
      'JobCategory
      Me.Text = ls_ActionPermitted & "Job Category"
      ls_Table = "aJ3"
      ls_ColumnId = "IdJ3"
      ls_ParmFirst = CStr(203)
      ls_ParmSecond = CStr(213)
    End If

    'Job
    Me.txtId.Text = CStr(Me.mo_CoJob.Id)
    Me.txtStatus.Text = CStr(CInt(Me.mo_CoJob.Status))
    Me.txtRecType.Text = CStr(CInt(Me.mo_CoJob.RecordType))
    Me.txtTitle.Text = Me.mo_CoJob.Title

    Me.txtAbbreviation.Text = Me.mo_CoJob.Abbreviation
    Me.grpTech.Visible = go_Program.TechSupport

    'Other
    Me.lblTitle.Enabled = mb_CanModify
    Me.txtTitle.Enabled = mb_CanModify
    Me.lblAbbreviation.Enabled = mb_CanModify
    Me.txtAbbreviation.Enabled = mb_CanModify
    Me.btnOK.Enabled = mb_CanModify

    'Grid
    Me.grd.Column(0).Alignment = ContentAlignment.MiddleLeft
    Me.grd.Column(0).Text = ""
    Me.grd.Column(0).Width = 0
    Me.grd.Column(1).Alignment = ContentAlignment.MiddleLeft
    Me.grd.Column(1).Text = ""
    Me.grd.Column(1).Width = 0
    Me.grd.Column(2).Alignment = ContentAlignment.MiddleLeft
    Me.grd.Column(2).Text = "Tax / Deduction"
    Me.grd.Column(2).Width = 184
    Me.grd.Column(3).Alignment = ContentAlignment.MiddleRight
    Me.grd.Column(3).Text = "Rate"
    Me.grd.Column(3).Width = 80
    Me.grd.ColumnCalc()

    'Codes -- These are only those looked up at this general level or in this object
    lo_Command = New OleDb.OleDbCommand
    lo_Command.Connection = go_Company.Connection
    lo_Command.CommandText = "" & _
    "SELECT aCoDed.Id, aCoDed.Title " & _
    "FROM aCoDed " & _
    "WHERE Status = " & CStr(cEnum.Status.Active) & " " & _
    "AND (Calculation = " & ls_ParmFirst & " " & _
    "OR Calculation = " & ls_ParmSecond & ") " & _
    "UNION " & _
    "SELECT aCoDed.Id, aCoDed.Title " & _
    "FROM aCoDed INNER JOIN aEmDed ON aCoDed.Id = aEmDed.IdCoDed " & _
    "WHERE (aEmDed.Calculation = " & ls_ParmFirst & " " & _
    "OR aEmDed.Calculation = " & ls_ParmSecond & ")"

    'Fill table from command
    lo_Adapter = New OleDb.OleDbDataAdapter
    lo_Adapter.SelectCommand = lo_Command
    lo_Table = New DataTable
    lo_Adapter.Fill(lo_Table)

    'Fill flat amounts
    li_NumRows = -1
    For Each lo_Row In lo_Table.Rows
      li_NumRows = li_NumRows + 1
      Me.grd.Rows = li_NumRows + 1
      Me.grd.Row(li_NumRows).Cell(0).Text = CStr(lo_Row.Item("Id"))
      Me.grd.Row(li_NumRows).Cell(2).Text = CStr(lo_Row.Item("Title"))

      'Find amount
      Try
        lo_Command.CommandText = "SELECT Id, Rate FROM " & ls_Table & "Rate " & _
        "WHERE IdCoDed = " & CStr(lo_Row.Item("Id")) & " AND " & ls_ColumnId & " = " & CStr(Me.mo_CoJob.Id)
        lo_Reader = lo_Command.ExecuteReader
        lo_Reader.Read()

        Me.grd.Row(li_NumRows).Cell(1).Text = CStr(lo_Reader.Item("Id"))
        Me.grd.Row(li_NumRows).Cell(3).Text = Format(CDbl(lo_Reader.Item("Rate")), "0.00####")
      Catch
        grd.Row(li_NumRows).Cell(1).Text = "0"
        grd.Row(li_NumRows).Cell(3).Text = "0.00"
      End Try

      ' The command object is reused on every pass, so its reader is closed before the next query.
      lo_Reader.Close()
      ' Only the rate cell is made editable, and it accepts negative numbers.
      grd.Row(li_NumRows).Cell(3).EditStatus = cEnumB.EditStatus.NumericNegativeAllowed
    Next

    'Size form and control visibility
    If li_NumRows > -1 Then
      Me.grd.Visible = True
      Me.Height = 252
    Else
      Me.grd.Visible = False
      Me.Height = 164
    End If
    If go_Program.TechSupport Then
      Me.grd.Visible = True
      Me.Height = 300
    End If

    Me.Location = New Point(fMain.Left + 250, fMain.Top + 200)

  End Sub

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

    ' Save returns False only for a blank title, which leaves the dialog open for correction.
    If Me.Save() Then
      Me.Close()
      Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End If

  End Sub

  Private Function Save() As Boolean
    Dim ls_Title As String
    Dim lo_Command As OleDb.OleDbCommand
    Dim li_Row As Integer
    Dim li_Id As Integer

    Dim ls_Table As String
    Dim ls_ColumnId As String

    ' The trimmed title is used for the blank check and the default abbreviation, but the
    ' untrimmed text is stored. For example, "Maintenance Crew" with a blank abbreviation gives
    ' "Maintena".
    ls_Title = Me.txtTitle.Text.Trim
    If ls_Title = "" Then
      erp.SetError(txtTitle, "Blank Title")
      MessageBox.Show("The title cannot be blank.", "Missing Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
      txtTitle.Focus()
      Return False
    End If
    Me.mo_CoJob.Title = Me.txtTitle.Text
    If Me.txtAbbreviation.Text.Trim = "" Then
      If ls_Title.Length <= 8 Then
        Me.mo_CoJob.Abbreviation = ls_Title
      Else
        Me.mo_CoJob.Abbreviation = ls_Title.Substring(0, 8)
      End If
    Else
      Me.mo_CoJob.Abbreviation = Me.txtAbbreviation.Text
    End If
    ' Status and record type come back from the tech-support text boxes as the integers Display
    ' wrote there.
    Me.mo_CoJob.Status = CType(CInt(Me.txtStatus.Text), cEnum.Status)
    Me.mo_CoJob.RecordType = CType(CInt(Me.txtRecType.Text), cEnum.RecordType)

    ' The record is saved before its rates, so a new record has its Id when the rate rows
    ' reference it.
    Me.mo_CoJob.Save()
    Me.mi_Id = Me.mo_CoJob.Id

    'Flat amounts
    If Me.mo_CoJob.JobType = cEnum.JobType.Department Then
      ls_Table = "aDpRate"
      ls_ColumnId = "IdDp"
    ElseIf Me.mo_CoJob.JobType = cEnum.JobType.JobCode Then
      ls_Table = "aJ1Rate"
      ls_ColumnId = "IdJ1"
    ElseIf Me.mo_CoJob.JobType = cEnum.JobType.JobClass Then
      ls_Table = "aJ2Rate"
      ls_ColumnId = "IdJ2"
    ElseIf Me.mo_CoJob.JobType = cEnum.JobType.JobCategory Then
      ls_Table = "aJ3Rate"
      ls_ColumnId = "IdJ3"
    End If
    If Me.grd.Rows > 0 Then
      lo_Command = New OleDb.OleDbCommand
      lo_Command.Connection = go_Company.Connection
      For li_Row = 0 To Me.grd.Rows - 1
        ' A rate row Id of 0 inserts a new row; any other value updates that row by Id. The rate
        ' goes in as a positional "?" parameter, and the value in column 3 was already normalised
        ' by EditComplete.
        li_Id = CInt(Me.grd.Row(li_Row).Cell(1).Text)
        If li_Id = 0 Then
          'Add
          lo_Command.CommandText = "" & _
          "INSERT INTO " & ls_Table & " (IdCoDed, " & ls_ColumnId & ", Rate, Status) " & _
          "VALUES (" & _
          Me.grd.Row(li_Row).Cell(0).Text & ", " & _
          CStr(Me.mo_CoJob.Id) & ", " & _
          "?, " & _
          CStr(cEnum.Status.Active) & _
          ")"
        Else
          'Update
          lo_Command.CommandText = "" & _
          "UPDATE " & ls_Table & " " & _
          "SET Rate = ? " & _
          "WHERE Id = " & CStr(li_Id)
        End If
        lo_Command.Parameters.Clear()
        lo_Command.Parameters.AddWithValue("Rate", CDbl(Me.grd.Row(li_Row).Cell(3).Text))
        lo_Command.ExecuteNonQuery()
      Next
    End If

    Return True

  End Function

  ''' <summary>
  ''' Holds the Id captured after the last successful Save.
  ''' </summary>
  Public ReadOnly Property Id() As Integer
    Get
      Return Me.mi_Id
    End Get
  End Property

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

    Me.Close()
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

  End Sub

  ''' <summary>
  ''' When the user's setting is on, Enter in either text box moves focus on as Tab does.
  ''' </summary>
  Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTitle.KeyPress, txtAbbreviation.KeyPress
    If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
      SendKeys.Send("{TAB}")
      e.Handled = True
    End If
  End Sub

  Private Sub txtTitle_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle.TextChanged
    erp.SetError(txtTitle, "")
  End Sub

  ''' <summary>
  ''' With the auto-capitals setting on, the text is reformatted by ProperNoun when focus leaves the
  ''' box.
  ''' </summary>
  Private Sub txt_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating, txtAbbreviation.Validating
    If go_User.Setting_AutoCapitals Then
      CType(sender, TextBox).Text = cGenB.ProperNoun(CType(sender, TextBox).Text)
    End If
  End Sub

  ''' <summary>
  ''' Text that is not numeric becomes 0, and the format keeps two to six decimals. For example,
  ''' "1.5" becomes "1.50" and "abc" becomes "0.00", which keeps the CDbl in Save from failing.
  ''' </summary>
  Private Sub grd_EditComplete(ByVal Row As Integer, ByVal Column As Integer) Handles grd.EditComplete
    Dim ls_Raw As String
    Dim lc_Amount As Decimal

    ls_Raw = Me.grd.Row(Row).Cell(Column).Text
    Try
      lc_Amount = CDec(ls_Raw)
    Catch
      lc_Amount = 0
    End Try
    Me.grd.Row(Row).Cell(Column).Text = Format(lc_Amount, "0.00####")

  End Sub

  Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    Me.ShowHelp()
  End Sub

  ''' <summary>
  ''' Marking F1 as handled stops the default help, and the same topic as the Help button opens
  ''' instead.
  ''' </summary>
  Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    hlpevent.Handled = True
    Me.ShowHelp()
  End Sub

  Private Sub ShowHelp()
    cGenB.ShowHelpTopic(fMain, "CoMod_Dp")
  End Sub

End Class
