Option Strict Off
Option Explicit On

Imports RenbeTix.Support

''' <summary>
''' Job costing of a pay record paid by job: the record's job packages (clsPyJb in JbAL), each
''' with its department jobs (aJ1, aJ2, aJ3) and its earnings' hours, rate and amount. The caller
''' pushes itself on go_FormStack before ShowDialog and recalculates the record afterwards; OK
''' keeps the edits and gives the record's earnings the packages' sums, Cancel restores the
''' packages the form was opened with.
''' </summary>
Public Class frmPyJbMod

#Region " Constructors "

    Public Sub New(ByVal ao_Py As clsPy)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mo_Py = ao_Py
        ' Copies of the packages as they were, put back on Cancel.
        mo_OriginalAL = New ArrayList
        For Each lo_Jb As clsPyJb In mo_Py.JbAL
            mo_OriginalAL.Add(New clsPyJb(lo_Jb))
        Next
    End Sub

#End Region

#Region " Form variables "

    Private mo_Py As clsPy
    Private mo_OriginalAL As ArrayList
    Private mo_Jb As clsPyJb
    Private mb_Filling As Boolean
    Private mb_Saved As Boolean

#End Region

#Region " Form events "

    Private Sub frmPyJbMod_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mb_Filling = True
        FillJobCombo(cboJ1, "aJ1")
        FillJobCombo(cboJ2, "aJ2")
        FillJobCombo(cboJ3, "aJ3")

        grdInc.Columns.Add("Income", "Earning")
        grdInc.Columns.Add("Hours", "Hours")
        grdInc.Columns.Add("Rate", "Rate")
        grdInc.Columns.Add("Amount", "Amount")
        grdInc.Columns(0).ReadOnly = True
        grdInc.Columns(0).Width = 150
        For li_Col As Integer = 1 To 3
            grdInc.Columns(li_Col).Width = 80
            grdInc.Columns(li_Col).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Next
        mb_Filling = False

        ' A record paid by job starts with one package from the employee's jobs and earnings.
        If mo_Py.JbAL.Count = 0 Then AddPackage()
        FillList(0)

        Me.Location = New Point(fMain.Left + 100, fMain.Top + 100)
    End Sub

    Private Sub frmPyJbMod_Closing(ByVal sender As Object, _
            ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not mb_Saved Then
            mo_Py.JbAL = mo_OriginalAL
        End If
        ' The caller pushed itself before opening this form.
        go_FormStack.Pop()
    End Sub

#End Region

#Region " Lists "

    ''' <summary>
    ''' Active jobs of one level, in ListPosition order, after a "(none)" entry of Id 0.
    ''' </summary>
    Private Sub FillJobCombo(ByVal ao_Combo As ComboBox, ByVal as_Table As String)
        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim lo_Rdr As OleDb.OleDbDataReader

        ao_Combo.DisplayMember = "Display"
        ao_Combo.Items.Add(New cListItem("(none)", 0))
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT Id, Title FROM " & as_Table & " WHERE Status = ? ORDER BY ListPosition"
        lo_Cmd.Parameters.AddWithValue("@Status", CInt(cEnum.Status.Active))
        lo_Rdr = lo_Cmd.ExecuteReader
        Do While lo_Rdr.Read
            ao_Combo.Items.Add(New cListItem(CStr(lo_Rdr("Title")), CInt(lo_Rdr("Id"))))
        Loop
        lo_Rdr.Close()
    End Sub

    Private Sub SelectJob(ByVal ao_Combo As ComboBox, ByVal ai_Id As Integer)
        ao_Combo.SelectedIndex = 0
        For li_Index As Integer = 0 To ao_Combo.Items.Count - 1
            If CType(ao_Combo.Items(li_Index), cListItem).Id = ai_Id Then
                ao_Combo.SelectedIndex = li_Index
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Lists the packages by their job titles, numbering them from 1 (Index), and selects one.
    ''' </summary>
    Private Sub FillList(ByVal ai_Select As Integer)
        Dim li_Index As Integer = 0

        mb_Filling = True
        lstJb.Items.Clear()
        For Each lo_Jb As clsPyJb In mo_Py.JbAL
            li_Index += 1
            lo_Jb.Index = li_Index
            lstJb.Items.Add(PackageText(lo_Jb))
        Next
        mb_Filling = False

        btnCopy.Enabled = lstJb.Items.Count > 0
        btnDelete.Enabled = lstJb.Items.Count > 0
        If lstJb.Items.Count > 0 Then
            lstJb.SelectedIndex = Math.Min(ai_Select, lstJb.Items.Count - 1)
        Else
            mo_Jb = Nothing
            grdInc.Rows.Clear()
        End If
    End Sub

    Private Function PackageText(ByVal ao_Jb As clsPyJb) As String
        Dim ls_Text As String = CStr(ao_Jb.Index) & ". "
        ls_Text &= JobTitle(cboJ1, ao_Jb.IdJ1) & " / " & JobTitle(cboJ2, ao_Jb.IdJ2) & " / " & JobTitle(cboJ3, ao_Jb.IdJ3)
        Return ls_Text
    End Function

    Private Function JobTitle(ByVal ao_Combo As ComboBox, ByVal ai_Id As Integer) As String
        For Each lo_Item As cListItem In ao_Combo.Items
            If lo_Item.Id = ai_Id Then Return lo_Item.Display
        Next
        Return "(none)"
    End Function

    Private Sub lstJb_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstJb.SelectedIndexChanged
        If mb_Filling OrElse lstJb.SelectedIndex < 0 Then Return
        ReadGrid()
        mo_Jb = CType(mo_Py.JbAL(lstJb.SelectedIndex), clsPyJb)

        mb_Filling = True
        SelectJob(cboJ1, mo_Jb.IdJ1)
        SelectJob(cboJ2, mo_Jb.IdJ2)
        SelectJob(cboJ3, mo_Jb.IdJ3)
        grdInc.Rows.Clear()
        For Each lo_Inc As clsPyJbInc In mo_Jb.JbIncAL
            grdInc.Rows.Add(lo_Inc.Title, Format(lo_Inc.Hours, "0.00####"), Format(lo_Inc.Rate, "0.00####"), Format(lo_Inc.Amount, "0.00"))
        Next
        mb_Filling = False
    End Sub

    ''' <summary>
    ''' Writes the grid's numbers back to the shown package's earnings; text that is not a number
    ''' becomes 0.
    ''' </summary>
    Private Sub ReadGrid()
        If mo_Jb Is Nothing Then Return
        grdInc.EndEdit()
        For li_Row As Integer = 0 To Math.Min(grdInc.Rows.Count, mo_Jb.JbIncAL.Count) - 1
            Dim lo_Inc As clsPyJbInc = CType(mo_Jb.JbIncAL(li_Row), clsPyJbInc)
            lo_Inc.Hours = CellValue(li_Row, 1)
            lo_Inc.Rate = CellValue(li_Row, 2)
            lo_Inc.Amount = CellValue(li_Row, 3)
        Next
    End Sub

    Private Function CellValue(ByVal ai_Row As Integer, ByVal ai_Col As Integer) As Decimal
        Dim lo_Value As Object = grdInc.Rows(ai_Row).Cells(ai_Col).Value
        If lo_Value Is Nothing OrElse Not IsNumeric(lo_Value) Then Return 0
        Return CDec(lo_Value)
    End Function

    Private Sub cboJob_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles cboJ1.SelectedIndexChanged, cboJ2.SelectedIndexChanged, cboJ3.SelectedIndexChanged
        If mb_Filling OrElse mo_Jb Is Nothing Then Return
        mo_Jb.IdJ1 = CType(cboJ1.SelectedItem, cListItem).Id
        mo_Jb.IdJ2 = CType(cboJ2.SelectedItem, cListItem).Id
        mo_Jb.IdJ3 = CType(cboJ3.SelectedItem, cListItem).Id
        mo_Jb.J1Title = JobTitle(cboJ1, mo_Jb.IdJ1)
        mo_Jb.J2Title = JobTitle(cboJ2, mo_Jb.IdJ2)
        mo_Jb.J3Title = JobTitle(cboJ3, mo_Jb.IdJ3)
        mb_Filling = True
        lstJb.Items(lstJb.SelectedIndex) = PackageText(mo_Jb)
        mb_Filling = False
    End Sub

#End Region

#Region " Buttons "

    ''' <summary>
    ''' A new package holds the employee's jobs and earnings (clsPyJb for the record's employee
    ''' and frequency).
    ''' </summary>
    Private Sub AddPackage()
        mo_Py.JbAL.Add(New clsPyJb(mo_Py.Id, mo_Py.IdEm, mo_Py.Frequency))
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ReadGrid()
        mo_Jb = Nothing
        AddPackage()
        FillList(mo_Py.JbAL.Count - 1)
    End Sub

    ''' <summary>
    ''' The copy is a new package (Id 0) with the same jobs and earnings.
    ''' </summary>
    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        If mo_Jb Is Nothing Then Return
        ReadGrid()
        Dim lo_Copy As New clsPyJb(mo_Jb)
        lo_Copy.Id = 0
        For Each lo_Inc As clsPyJbInc In lo_Copy.JbIncAL
            lo_Inc.Id = 0
        Next
        mo_Jb = Nothing
        mo_Py.JbAL.Add(lo_Copy)
        FillList(mo_Py.JbAL.Count - 1)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim li_Index As Integer = lstJb.SelectedIndex
        If li_Index < 0 Then Return
        mo_Jb = Nothing
        mo_Py.JbAL.RemoveAt(li_Index)
        FillList(li_Index)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ReadGrid()
        ' Each package's lines are priced and the record takes their sums before the caller recalculates.
        For Each lo_Jb As clsPyJb In mo_Py.JbAL
            lo_Jb.Calculate()
        Next
        mo_Py.ApplyJobs()
        mb_Saved = True
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region " Help "

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, _
            ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        Support.cGenB.ShowHelpTopic(fMain, "PyJbMod")
    End Sub

#End Region

End Class
