' Lets the user set up fixed-width output for a payroll or personnel export. The settings cover
' whether fixed width is on, the maximum record length, right alignment and maximum lengths for
' amounts, hours and rates, and the starting position of each report column. The load handler
' reads the category's settings from the clsEx object. The caller supplies the item list through
' RpItemAL and then calls GetHeaderWidth or FillGrid, which shows one grid row per active item
' matched by a DropBox on the given panel. While the form is open item Ids hold one-based
' positions: FillDataLoad adds one on the first fill, Save subtracts one before writing, and a
' successful Save sets OKToSave and closes the form.
Imports System.ComponentModel
Imports System.Collections
Imports System.Windows.Forms
Imports System.Math
Imports RenbeTix.Data
Imports RenbeTix.Support.cEnumB
Public Class frmExFixedWidth_Expand

  ''' <summary>
  ''' Item list shared with the caller by reference; this form changes each item's Id in place, so
  ''' the caller sees the edited positions through RpItemAL after the form closes.
  ''' </summary>
  Private mo_NewRpItemAL As ArrayList 'This widths variable is used to loop through an arraylist of Ex headers.

  ''' <summary>
  ''' Panel whose DropBox controls decide which items are shown: an active item appears only when a
  ''' DropBox there has the same ColNumber, and one row is added for each such match.
  ''' </summary>
  Private pnlIn As Panel
#Region "Overrides"

  Friend Sub New(ByVal ao_Ex As clsEx, ByVal ae_Category As ExCategory, _
    ByVal af_pnlIn As Panel)
    ' This call is required by the Windows Form Designer.
    InitializeComponent()
    pnlIn = af_pnlIn

    mo_Ex = ao_Ex
    me_Category = ae_Category
    ' Add any initialization after the InitializeComponent() call

  End Sub
#End Region

#Region "Local Declarations"
  Private mo_Ex As clsEx
  Private me_Category As ExCategory
#End Region

  ''' <summary>
  ''' False until FillDataLoad first runs, so FillGrid adds one to each Id only once and later
  ''' refills show the Ids unchanged.
  ''' </summary>
  Private mb_Loaded As Boolean = False
  Private Sub UsrSetKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) _
   Handles ChkFixed.KeyPress, txtMaxRecord.KeyPress, grd.KeyPress

    ' Char 13 is Enter; when the user's TabOnEnter setting is on it becomes a Tab so focus moves
    ' to the next control, and marking it handled keeps the Enter from reaching the control.
    If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
      SendKeys.Send("{TAB}") : e.Handled = True
    End If
  End Sub

  Private Sub frmExFixedWidth_Expand_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    grd.Column(0).Alignment = ContentAlignment.MiddleLeft
    grd.Column(0).Text = "Column"
    grd.Column(0).Width = 55
    grd.Column(1).Alignment = ContentAlignment.MiddleLeft
    grd.Column(1).Text = "Field Header Item"
    grd.Column(1).Width = 140
    grd.Column(2).Alignment = ContentAlignment.MiddleLeft
    grd.Column(2).Text = "Position"
    grd.Column(2).Width = 55
    grd.ColumnCalc()
    ' Payroll keys end in Py and personnel keys in Pa; any other category leaves the controls at
    ' their designer values. The numeric boxes show the stored length plus one, so the default
    ' stored 11 appears as 12, and Save subtracts the one again.
    Select Case me_Category
      Case RenbeTix.Support.cEnumB.ExCategory.Expand_Payroll
        ChkFixed.Checked = CBool(mo_Ex.GetSetting("Use Fixed Width FilePy", "0"))
        txtMaxRecord.Text = mo_Ex.GetSetting("Max Record LengthPy", "1")
        chkAmounts.Checked = CBool(mo_Ex.GetSetting("Align Right AmtPy", "0"))
        chkHours.Checked = CBool(mo_Ex.GetSetting("Align Right HoursPy", "0"))
        chkRate.Checked = CBool(mo_Ex.GetSetting("Align Right RatesPy", "0"))
        nudAmounts.Value = _
         CInt(mo_Ex.GetSetting("Max Amt LengthPy", "11")) + 1
        nudHours.Value = _
         CInt(mo_Ex.GetSetting("Max Hour LengthPy", "11")) + 1
        nudRates.Value = _
          CInt(mo_Ex.GetSetting("Max Rate LengthPy", "11")) + 1
      Case ExCategory.Expand_Personnel
      chkAmounts.Checked = CBool(mo_Ex.GetSetting("Align Right AmtPa", "0"))
      chkHours.Checked = CBool(mo_Ex.GetSetting("Align Right HoursPa", "0"))
      chkRate.Checked = CBool(mo_Ex.GetSetting("Align Right RatesPa", "0"))
      nudAmounts.Value = CInt(mo_Ex.GetSetting("Max Amt LengthPa", "11")) + 1
      nudHours.Value = CInt(mo_Ex.GetSetting("Max Hour LengthPa", "11")) + 1
      nudRates.Value = CInt(mo_Ex.GetSetting("Max Rate LengthPa", "11")) + 1

      ChkFixed.Checked = CBool(mo_Ex.GetSetting("Use Fixed Width FilePa", "0"))
      txtMaxRecord.Text = mo_Ex.GetSetting("Max Record LengthPa", "1")
    End Select

    ' The grid, record length and alignment group are usable only when fixed width is on, the same
    ' rule ChkFixed_CheckedChanged applies later.
    If ChkFixed.Checked = True Then
      grd.Enabled = True
      lblMaxRecord.Enabled = True
      txtMaxRecord.Enabled = True
      grpAlign.Enabled = True
    Else
      grd.Enabled = False
      lblMaxRecord.Enabled = False
      txtMaxRecord.Enabled = False
      grpAlign.Enabled = False
    End If

    ' Each length box follows its alignment check box; when the group is disabled the inner states
    ' are left as the designer set them.
    If grpAlign.Enabled = True Then
      If chkAmounts.Checked = True Then
        lblAmounts.Enabled = True
        nudAmounts.Enabled = True
      Else
        lblAmounts.Enabled = False
        nudAmounts.Enabled = False
      End If

      If chkHours.Checked = True Then
        lblHours.Enabled = True
        nudHours.Enabled = True
      Else
        lblHours.Enabled = False
        nudHours.Enabled = False
      End If

      If chkRate.Checked = True Then
        lblRates.Enabled = True
        nudRates.Enabled = True
      Else
        lblRates.Enabled = False
        nudRates.Enabled = False
      End If
    End If

  End Sub
  ''' <summary>
  ''' Public entry point that only rebuilds the grid through FillGrid.
  ''' </summary>
  Public Sub GetHeaderWidth()
    FillGrid()

  End Sub

  ''' <summary>
  ''' RpItemAL must be set before this runs. Sizes the grid and sets which cells may be edited:
  ''' column and title are read-only, and the position must not be left empty. The first call then
  ''' hands over to FillDataLoad and each later call to FillData to write the cell texts.
  ''' </summary>
  Public Sub FillGrid()

    Dim Row As Integer = -1
    grd.Clear()

    For Each RpItem As clsRpItem In mo_NewRpItemAL
      If RpItem.Status = RenbeTix.Support.cEnum.Status.Active Then

        For Each ctl As Control In pnlIn.Controls
          If TypeOf ctl Is Controls.DropBox AndAlso DirectCast(ctl, Controls.DropBox).ColNumber = RpItem.ColNumber Then
            Row += 1
            grd.Rows = Row + 1
            grd.Row(Row).Cell(0).EditStatus = EditStatus.NoEdit
            grd.Row(Row).Cell(1).EditStatus = EditStatus.NoEdit
            grd.Row(Row).Cell(2).EditStatus = EditStatus.NotEmpty


          End If
        Next
      End If
    Next

    If mb_Loaded = True Then
      FillData()


    Else

      FillDataLoad()
    End If

  End Sub

  ''' <summary>
  ''' Holds the last matched item's ColNumber plus one; Save quotes it as the number of columns.
  ''' </summary>
  Private mi_ColunmCount As Integer
  Private Sub FillDataLoad()
    mi_ColunmCount = 0
    Dim Row As Integer = -1

    For Each RpItem As clsRpItem In mo_NewRpItemAL
      If RpItem.Status = RenbeTix.Support.cEnum.Status.Active Then
        For Each ctl As Control In pnlIn.Controls
          If TypeOf ctl Is Controls.DropBox AndAlso DirectCast(ctl, Controls.DropBox).ColNumber = RpItem.ColNumber Then
            Row += 1
            grd.Rows = Row + 1
            ' ColNumber is zero-based, so ColNumber 0 is shown as column 1.
            mi_ColunmCount = RpItem.ColNumber + 1
            grd.Row(Row).Cell(0).Text = CStr(mi_ColunmCount)
            grd.Row(Row).Cell(1).Text = RpItem.Title
            ' Turns the stored zero-based Id into the one-based position shown and checked here;
            ' an Id of 0 becomes position 1. Save reverses this.
            RpItem.Id += 1
            grd.Row(Row).Cell(2).Text = CStr(RpItem.Id)


          End If
        Next
      End If
    Next


    mb_Loaded = True

    grd.Refresh()

  End Sub

  ''' <summary>
  ''' Rewrites the grid from the items' current Ids without changing them; used after each edit and
  ''' on every fill after the first.
  ''' </summary>
  Private Sub FillData()


    Dim row As Integer = -1
    For Each RpItem As clsRpItem In mo_NewRpItemAL
      If RpItem.Status = RenbeTix.Support.cEnum.Status.Active Then
        For Each ctl As Control In pnlIn.Controls
          If TypeOf ctl Is Controls.DropBox AndAlso DirectCast(ctl, Controls.DropBox).ColNumber = RpItem.ColNumber Then
            row += 1
            grd.Rows = row + 1
            grd.Row(row).Cell(0).Text = CStr(RpItem.ColNumber + 1)
            grd.Row(row).Cell(1).Text = RpItem.Title
            grd.Row(row).Cell(2).Text = CStr(RpItem.Id)
          End If
        Next
      End If
    Next
    grd.Refresh()

  End Sub

  ''' <summary>
  ''' Runs after a cell edit; an empty cell is left alone. Non-numeric text is replaced by 0, which
  ''' Save then rejects through its ordering or column 1 rule. The item is matched by Row equal to
  ''' ColNumber, so row N is taken to show the item with ColNumber N.
  ''' </summary>
  Private Sub grd_EditComplete(ByVal Row As Integer, _
     ByVal Column As Integer) Handles grd.EditComplete
    Dim plaID As Integer = 0
    Dim chk As Boolean = False
    Dim strVal As String

    strVal = grd.Row(Row).Cell(Column).Text
    If strVal <> "" Then
      chk = ErrorChecking(Row, Column)
      If chk Then
        grd.Row(Row).Cell(Column).Text = "0"
      End If

      For Each RpItem As clsRpItem In mo_NewRpItemAL
        If RpItem.Status = RenbeTix.Support.cEnum.Status.Active Then
          For Each ctl As Control In pnlIn.Controls
            If TypeOf ctl Is Controls.DropBox AndAlso DirectCast(ctl, Controls.DropBox).ColNumber = RpItem.ColNumber AndAlso Row = RpItem.ColNumber Then

              ' Only a numeric position text is copied into the item's Id; FillData afterwards
              ' redraws every row from the Ids.
              If IsNumeric(grd.Row(Row).Cell(2).Text) Then

                RpItem.Id = CInt(grd.Row(Row).Cell(2).Text)
              End If
              plaID = RpItem.Id


            End If
          Next
        End If
      Next
      FillData()

    End If
  End Sub

  ''' <summary>
  ''' Returns True when the cell text is not numeric, meaning the caller must replace it.
  ''' </summary>
  Private Function ErrorChecking(ByVal Row As Integer, ByVal column As Integer) As Boolean
    Dim str As String
    str = grd.Row(Row).Cell(column).Text
    If IsNumeric(str) Then
      Return False
    Else
      Return True
    End If

  End Function

  ''' <summary>
  ''' Validates and then writes all settings. Any failed check shows a warning and returns without
  ''' closing, leaving the Ids one-based so the user can correct them.
  ''' </summary>
  Private Sub Save()

    Dim position As Integer = 0

    ' A bad record length blocks saving only when fixed width is on; otherwise it is reset to 1,
    ' the same default the load handler uses.
    If ChkFixed.Checked = True Then
      If IsNumeric(txtMaxRecord.Text) = False Then
        Dim strtitle As String
        Dim msg As String

        strtitle = "Invalid Maximum Record"
        msg = "The maxium record length Must be numberic"

        MessageBox.Show(msg, strtitle, MessageBoxButtons.OK, _
            MessageBoxIcon.Warning)
        Exit Sub
      End If
    ElseIf IsNumeric(txtMaxRecord.Text) = False Then
      txtMaxRecord.Text = "1"
    End If

    ' With fixed width on, positions are checked in list order. Each must be no less than the
    ' previous one, so equal positions pass. None may exceed the record length, and the item with
    ' ColNumber 0 must sit at 1. For example 1, 5, 5, 12 with a length of 20 passes, while 1, 8, 6
    ' stops at 6.
    For Each RpItem As clsRpItem In mo_NewRpItemAL
      If RpItem.Status = RenbeTix.Support.cEnum.Status.Active Then
        For Each ctl As Control In pnlIn.Controls
          If TypeOf ctl Is Controls.DropBox Then
            If DirectCast(ctl, Controls.DropBox).ColNumber = RpItem.ColNumber Then
              If ChkFixed.Checked = True Then
                If position > RpItem.Id Then
                  Dim strtitle As String
                  Dim msg As String

                  strtitle = "Value Out of Range"
                  msg = "There are " & mi_ColunmCount & " columns. " & _
                             "Each column's position must be filled in with a positive  " & vbCrLf

                  msg = msg & "numeric number and all positions must be in ascending order. "

                  MessageBox.Show(msg, strtitle, MessageBoxButtons.OK, _
                      MessageBoxIcon.Warning)
                  Exit Sub
                End If
                If RpItem.Id > CInt(txtMaxRecord.Text) Then
                  Dim strtitle As String
                  Dim msg As String
                  strtitle = "Value Out of Range"
                  msg = "Column " & RpItem.ColNumber + 1 & "'s position is greater than the maxium record length."

                  MessageBox.Show(msg, strtitle, MessageBoxButtons.OK, _
                      MessageBoxIcon.Warning)
                  Exit Sub
                End If

                If RpItem.ColNumber = 0 AndAlso RpItem.Id <> 1 Then
                  Dim strtitle As String
                  Dim msg As String

                  strtitle = "Invalid Position"
                  msg = "Column 1 must start with a position of 1."

                  MessageBox.Show(msg, strtitle, MessageBoxButtons.OK, _
                      MessageBoxIcon.Warning)
                  Exit Sub
                End If
                position = RpItem.Id
              End If

            ElseIf IsNumeric(RpItem.Id) = False Then
              RpItem.Id = 1
            End If
          End If


        Next
      End If

    Next

    ' Back to zero-based storage, so position 1 is kept as Id 0; this runs only after every check
    ' has passed.
    For Each RpItem As clsRpItem In mo_NewRpItemAL
      If RpItem.Status = RenbeTix.Support.cEnum.Status.Active Then
        For Each ctl As Control In pnlIn.Controls
          If TypeOf ctl Is Controls.DropBox AndAlso DirectCast(ctl, Controls.DropBox).ColNumber = RpItem.ColNumber Then
            RpItem.Id -= 1

          End If
        Next
      End If
    Next

    ' Booleans are stored as CStr text, which CBool reads back on load. Lengths are stored one
    ' less than shown, so 12 saves as 11. Any other category writes nothing but still closes.
    Select Case me_Category
      Case RenbeTix.Support.cEnumB.ExCategory.Expand_Payroll
        mo_Ex.SaveSetting("Use Fixed Width FilePy", CStr(ChkFixed.Checked))
        mo_Ex.SaveSetting("Max Record LengthPy", txtMaxRecord.Text)
        mo_Ex.SaveSetting("Max Amt LengthPy", CStr(CInt(nudAmounts.Value) - 1))
        mo_Ex.SaveSetting("Max Hour LengthPy", CStr(CInt(nudHours.Value) - 1))
        mo_Ex.SaveSetting("Max Rate LengthPy", CStr(CInt(nudRates.Value) - 1))

        mo_Ex.SaveSetting("Align Right AmtPy", CStr(chkAmounts.Checked))
        mo_Ex.SaveSetting("Align Right HoursPy", CStr(chkHours.Checked))
        mo_Ex.SaveSetting("Align Right RatesPy", CStr(chkRate.Checked))
      Case ExCategory.Expand_Personnel
        mo_Ex.SaveSetting("Use Fixed Width FilePa", CStr(ChkFixed.Checked))
        mo_Ex.SaveSetting("Max Record LengthPa", txtMaxRecord.Text)
        mo_Ex.SaveSetting("Max Amt LengthPa", CStr(CInt(nudAmounts.Value) - 1))
        mo_Ex.SaveSetting("Max Hour LengthPa", CStr(CInt(nudHours.Value) - 1))
        mo_Ex.SaveSetting("Max Rate LengthPa", CStr(CInt(nudRates.Value) - 1))
        mo_Ex.SaveSetting("Align Right AmtPa", CStr(chkAmounts.Checked))
        mo_Ex.SaveSetting("Align Right HoursPa", CStr(chkHours.Checked))
        mo_Ex.SaveSetting("Align Right RatesPa", CStr(chkRate.Checked))

      Case Else

    End Select
    ' Callers read OKToSave after the form closes to tell a completed save from any other way of
    ' closing.
    mb_OkToSave = True
    Me.Close()
  End Sub

  ''' <summary>
  ''' Must be set before GetHeaderWidth or FillGrid; the getter returns the same list, now holding
  ''' the edited Ids.
  ''' </summary>
  Public Property RpItemAL() As ArrayList
    Get
      Return mo_NewRpItemAL

    End Get
    Set(ByVal Value As ArrayList)
      mo_NewRpItemAL = Value
    End Set
  End Property

  Private mb_OkToSave As Boolean = False
  Public ReadOnly Property OKToSave() As Boolean
    Get
      Return mb_OkToSave
    End Get

  End Property

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    Save()
  End Sub

  ''' <summary>
  ''' Keeps the fixed-width controls in step with the box; the length boxes inside the group keep
  ''' their own enabled state.
  ''' </summary>
  Private Sub ChkFixed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkFixed.CheckedChanged
    If ChkFixed.Checked = True Then
      grd.Enabled = True
      lblMaxRecord.Enabled = True
      txtMaxRecord.Enabled = True
      grpAlign.Enabled = True
    Else
      grd.Enabled = False
      lblMaxRecord.Enabled = False
      txtMaxRecord.Enabled = False
      grpAlign.Enabled = False
    End If

  End Sub

  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelp()
  End Sub

  ''' <summary>
  ''' Marks the help request handled so default help does not also run, then shows the same topic as
  ''' the Help button.
  ''' </summary>
  Private Sub FormHelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
    hlpevent.Handled = True
    ShowHelp()
  End Sub

  Private Sub ShowHelp()
    Support.cGenB.ShowHelpTopic(fMain, "ExExpand_Setup_FixedWidth")
  End Sub

  ''' <summary>
  ''' Each alignment box enables its maximum-length box, the same rule the load handler applies.
  ''' </summary>
  Private Sub chkAmounts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAmounts.CheckedChanged
    If chkAmounts.Checked = True Then
      lblAmounts.Enabled = True
      nudAmounts.Enabled = True
    Else
      lblAmounts.Enabled = False
      nudAmounts.Enabled = False
    End If

  End Sub

  Private Sub chkHours_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHours.CheckedChanged
    If chkHours.Checked = True Then
      lblHours.Enabled = True
      nudHours.Enabled = True
    Else
      lblHours.Enabled = False
      nudHours.Enabled = False
    End If

  End Sub
  Private Sub chkRate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRate.CheckedChanged
    If chkRate.Checked = True Then
      lblRates.Enabled = True
      nudRates.Enabled = True
    Else
      lblRates.Enabled = False
      nudRates.Enabled = False
    End If

  End Sub

  Private Sub lblRates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRates.Click

  End Sub

  Private Sub lblHours_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblHours.Click

  End Sub
End Class
