' Lets the user pick the title for a new invoice line: an active master billing item, or, when the
' company setting "Em On The Fly" is on, an active employee or recruit listed after them. Load
' fills the list and restores the employee options from company settings. OK, or a double-click,
' reads the Id of the selected entry. For a person it also totals the hours on active pay records
' between the constructor's dates and builds an indented label. The caller reads the results
' through the read-only properties after DialogResult is OK, and they are set only once OK has
' run.
Option Explicit On
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.Support.cGen

Public Class frmInvNewTitle
    ''' <summary>
    ''' Holds the Id of the selected entry, which GetHours replaces with a "99999"-prefixed value,
    ''' so it is a Long.
    ''' </summary>
    Private mi_IdMast As Long
    Private mo_ItmAL As ArrayList
    Private mb_IncludeEmRc As Boolean
    Private mb_ItemSelectedIsEmRC As Boolean
    Private ms_EmRcName As String
    ''' <summary>
    ''' Totals are added to this, and only Load resets it to zero.
    ''' </summary>
    Private md_TotalHoursEmRc As Decimal
    Private me_InvCalc As cEnumB.InvCalc
    Private md_DateStart, md_DateEnd As Date
    Private Const CSPACE As Char = " "c

    Private Structure Items
        Dim MasterId As Integer
        Dim Hours As Decimal
        Dim Description As String
        Dim Calc As cEnumB.InvCalc
    End Structure

    Private ItemsAL As New ArrayList

    ''' <summary>
    ''' The two dates set the pay date range that GetHours searches, and they are fixed for the life
    ''' of the form.
    ''' </summary>
    Public Sub New(ByVal ao_ItmAL As ArrayList, ByVal ad_DateStart As Date, ByVal ad_DateEnd As Date)
        InitializeComponent()
        mo_ItmAL = ao_ItmAL
        md_DateStart = ad_DateStart
        md_DateEnd = ad_DateEnd
    End Sub

    ''' <summary>
    ''' Runs before any button, so it also resets the outputs that btnOK_Click and GetHours fill in.
    ''' </summary>
    Private Sub frmPyModNewInc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mb_ItemSelectedIsEmRC = False
        md_TotalHoursEmRc = 0
        ms_EmRcName = ""
        me_InvCalc = cEnumB.InvCalc.Description
        Dim lo_Cmd As OleDbCommand
        Dim lo_Dr As OleDbDataReader
        Dim ls_Table As String
        Dim ls_Sql As String
        Dim ls_Name As String
        Dim li_Indx As Integer
        Dim li_Id As Integer
        Dim li_CurCnt As Integer
        li_CurCnt = 0
        lst.Items.Clear()
        lst.DisplayMember = "Display"
        go_Program.Connection.Open()
        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = go_Program.Connection
        ' The status value is joined into the SQL text. Titles come back in alphabetical order.
        lo_Cmd.CommandText = "SELECT * FROM aMasterBillItem" _
                           & " WHERE Status = " & cEnum.eStatus.Active _
                           & " ORDER BY TITLE"
        lo_Dr = lo_Cmd.ExecuteReader
        Do While lo_Dr.Read
            lst.Items.Add(New cListItem(CType(lo_Dr.Item("Title"), String), CType(lo_Dr.Item("Id"), Integer)))
        Loop
        lo_Dr.Close()
        go_Program.Connection.Close()

        ' Records how many billing items there are, so that the first person's index is known
        ' later.
        li_CurCnt = lst.Items.Count

        mb_IncludeEmRc = CBool(go_Company.GetSetting("Invoice Options", "Em On The Fly", "0"))

        If mb_IncludeEmRc Then
            Me.Height = 328
            grpEmployee.Visible = False
            btnAdvanced.Visible = True
            ' The saved values may be "0"/"1" (the defaults) or the "True"/"False" strings that
            ' Save writes; CBool reads both.
            chkName.Checked = CBool(go_Company.GetSetting("Invoice Options", "Em Name On The Fly", "1"))
            chkSSAN.Checked = CBool(go_Company.GetSetting("Invoice Options", "Em SSAN On The Fly", "0"))
            chkEmNo.Checked = CBool(go_Company.GetSetting("Invoice Options", "Em No On The Fly", "0"))
            cboCalc.Items.Clear()
            cboCalc.DisplayMember = "Display"
            cboCalc.Items.Add(New cListItem("Include employee description only.", cEnumB.InvCalc.Description))
            cboCalc.Items.Add(New cListItem("Include employee hours and enter rate.", cEnumB.InvCalc.InputRate))
            cboCalc.Items.Add(New cListItem("Include employee hours and enter amount.", cEnumB.InvCalc.InputAmount))
            ' Looks for the saved calculation Id among the three choices. If none matches,
            ' SelectedIndex stays -1 and the check below falls back to the first choice.
            For li_Indx = 0 To cboCalc.Items.Count - 1
                If CType(cboCalc.Items.Item(li_Indx), cListItem).Id = CType(go_Company.GetSetting("Invoice Options", "Em Calc On The Fly", CStr(CInt(cEnumB.InvCalc.Description))), Integer) Then
                    cboCalc.SelectedIndex = li_Indx
                    Exit For
                End If
            Next
            If cboCalc.SelectedIndex = -1 Then
                cboCalc.SelectedIndex = 0
            End If
            cboIndent.Items.Clear()
            cboIndent.DisplayMember = "Display"
            ' The item at index n has Id n, so the index that Save stores matches the Id that this
            ' lookup compares against.
            cboIndent.Items.Add(New cListItem(" 0", 0))
            cboIndent.Items.Add(New cListItem(" 1", 1))
            cboIndent.Items.Add(New cListItem(" 2", 2))
            cboIndent.Items.Add(New cListItem(" 3", 3))
            cboIndent.Items.Add(New cListItem(" 4", 4))
            cboIndent.Items.Add(New cListItem(" 5", 5))
            cboIndent.Items.Add(New cListItem(" 6", 6))
            cboIndent.Items.Add(New cListItem(" 7", 7))
            cboIndent.Items.Add(New cListItem(" 8", 8))
            cboIndent.Items.Add(New cListItem(" 9", 9))
            cboIndent.Items.Add(New cListItem("10", 10))
            For li_Indx = 0 To cboIndent.Items.Count - 1
                If CType(cboIndent.Items.Item(li_Indx), cListItem).Id = CType(go_Company.GetSetting("Invoice Options", "Em Indent On The Fly", "0"), Integer) Then
                    cboIndent.SelectedIndex = li_Indx
                    Exit For
                End If
            Next
            If cboIndent.SelectedIndex = -1 Then
                cboIndent.SelectedIndex = 0
            End If

            ' Payroll mode lists employees from aEm and recruit mode lists recruits from aRc.
            Select Case go_Program.ProgramMode
                Case cEnum.ProgramMode.ePayRoll
                    ls_Table = "aEm"
                Case cEnum.ProgramMode.eRecruit
                    ls_Table = "aRc"
            End Select

            ls_Sql = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix FROM " & ls_Table _
                   & " WHERE Status =" & cEnum.eStatus.Active & " "
            ls_Sql += "ORDER BY ListPosition"

            ' This reader uses the company connection, unlike the billing item query above, which
            ' opens and closes the program connection.
            lo_Cmd = New OleDbCommand(ls_Sql, go_Company.Connection)

            lo_Dr = lo_Cmd.ExecuteReader()
            Do While lo_Dr.Read()
                li_Id = CType(lo_Dr.Item("Id"), Integer)
                ' An employee or recruit entry gets an Id made of "-", the eRC list type value and
                ' the row id. btnOK_Click recognises this by its first characters, "-" plus the eRC
                ' value.
                ls_Name = "-" & CStr(CInt(cEnum.ListType.eRC)) & CStr(li_Id)
                ' The leading "-" makes the Id negative, which keeps people apart from billing
                ' item ids as long as those are positive.
                li_Id = CInt(ls_Name)
                ls_Name = FormatName(go_Company.NameFormat, _
                            CType(lo_Dr.Item("FirstName"), String), CType(lo_Dr.Item("MiddleName"), String), CType(lo_Dr.Item("LastName"), String), _
                            CType(lo_Dr.Item("Prefix"), String), CType(lo_Dr.Item("Suffix"), String))
                lst.Items.Add(New cListItem(ls_Name, li_Id))
            Loop
            lo_Dr.Close()
        Else
            Me.Height = 328
            grpEmployee.Visible = False
            ' With the options button hidden, OK takes its place.
            btnOK.Location = btnAdvanced.Location
            btnAdvanced.Visible = False
        End If

        ' With employees included, the first person is selected when there is one, and otherwise
        ' the first billing item. An empty list disables OK and the list.
        If lst.Items.Count > 0 And Not mb_IncludeEmRc Then
            lst.SelectedIndex = 0
        ElseIf lst.Items.Count > 0 And mb_IncludeEmRc Then
            If li_CurCnt < lst.Items.Count Then
                lst.SelectedIndex = li_CurCnt
            Else
                lst.SelectedIndex = 0
            End If
        Else
            btnOK.Enabled = False
            lst.Enabled = False
        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, lst.DoubleClick
        If lst.SelectedIndex >= 0 Then
            ' This Id is either a billing item id or the negative person id built in Load.
            mi_IdMast = CType(lst.SelectedItem, cListItem).Id
            If mb_IncludeEmRc Then
                Dim ls_EmRc As String = "-" & CStr(CInt(cEnum.ListType.eRC))
                Select Case CStr(mi_IdMast).Length
                    ' Requiring more characters than the prefix keeps Substring from throwing on
                    ' short billing item ids.
                    Case Is > ls_EmRc.Length
                        ' Only the person prefix has a Case, so billing items pass through with
                        ' mi_IdMast unchanged.
                        Select Case CStr(mi_IdMast).Substring(0, ls_EmRc.Length)
                            Case ls_EmRc
                                Dim ls_Id As String = CStr(mi_IdMast)
                                mb_ItemSelectedIsEmRC = True
                                ' Removing the prefix leaves the digits of the row id, whatever
                                ' the length of the eRC value.
                                GetHours(ls_Id.Remove(0, ls_EmRc.Length))
                        End Select
                End Select
                ' Runs whenever employees are included, even when a billing item was chosen, so
                ' option changes always persist.
                Save()
            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            ' Reached only when nothing is selected, which Load's handling of an empty list
            ' normally prevents.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Save()
        go_Company.SaveSetting("Invoice Options", "Em Name On The Fly", CStr(chkName.Checked))
        go_Company.SaveSetting("Invoice Options", "Em SSAN On The Fly", CStr(chkSSAN.Checked))
        go_Company.SaveSetting("Invoice Options", "Em No On The Fly", CStr(chkEmNo.Checked))
        go_Company.SaveSetting("Invoice Options", "Em Calc On The Fly", CStr(CType(cboCalc.SelectedItem, cListItem).Id))
        ' Stores the index, which equals the indent Id because of how Load builds the list.
        go_Company.SaveSetting("Invoice Options", "Em Indent On The Fly", CStr(cboIndent.SelectedIndex))
    End Sub

    Private Sub GetHours(ByVal as_EmployeeId As String)
        Dim lo_Cmd As New OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        Dim lo_AdapDta As OleDbDataAdapter
        Dim lo_Em As clsEm
        Dim lo_Py As clsPy
        Dim lo_Inc As clsPyInc
        Dim lo_Row As DataRow
        Dim lo_Table As DataTable
        ' OleDb matches "?" placeholders by position, not by name. The three Parameters.Add calls
        ' must therefore stay in the order start date, end date, employee id.
        lo_Cmd.CommandText = "SELECT aPy.Id" _
                           & " FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm" _
                           & " WHERE PayDate BETWEEN ? AND ?" _
                           & "  AND ? = aEm.Id AND aPy.Status = " & cEnum.eStatus.Active
        lo_Cmd.Parameters.Add("@DateStart", OleDbType.Date).Value = md_DateStart
        lo_Cmd.Parameters.Add("@DateEnd", OleDbType.Date).Value = md_DateEnd
        lo_Cmd.Parameters.Add("@IdEm", OleDbType.Integer).Value = CInt(as_EmployeeId)
        lo_AdapDta = New OleDbDataAdapter
        lo_AdapDta.SelectCommand = lo_Cmd

        lo_Table = New DataTable
        lo_AdapDta.Fill(lo_Table)

        ' Each matching pay record is loaded, and the Hours of every income line are added to the
        ' running total. No matching records leaves the total at zero.
        For Each lo_Row In lo_Table.Rows
            lo_Py = New clsPy(CType(lo_Row.Item("Id"), Integer), False)
            For Each lo_Inc In lo_Py.IncAL
                md_TotalHoursEmRc += lo_Inc.Hours
            Next
        Next
        ' For an employee, the returned id becomes "99999" followed by the employee id; for
        ' example, id 42 gives 9999942. It is a Long, so employee ids of five or more digits fit.
        mi_IdMast = CLng(CStr(99999) & as_EmployeeId)

        lo_Em = New clsEm(CType(as_EmployeeId, Integer), False)
        ' Starts the label with as many spaces as the chosen indent. For example, indent 2 with
        ' name and number checked gives two spaces, the name, one space, then the number.
        ms_EmRcName = New String(CSPACE, CType(cboIndent.SelectedItem, cListItem).Id)
        If chkName.Checked Then
            ms_EmRcName &= CType(lst.SelectedItem, cListItem).Display
            ' The string holds at least the display name here, so a separating space is always
            ' added before the next part.
            If Not ms_EmRcName = "" Then
                ms_EmRcName &= " "
            End If
        End If
        If chkSSAN.Checked Then
            ms_EmRcName &= lo_Em.SSAN
            If Not ms_EmRcName = "" Then
                ms_EmRcName &= " "
            End If
        End If
        ' No space follows the number, since it is the last part.
        If chkEmNo.Checked Then
            ms_EmRcName &= lo_Em.EmNumber
        End If

        ' Only a selected person changes this. For a billing item it keeps the Description value
        ' set in Load.
        me_InvCalc = CType(CType(cboCalc.SelectedItem, cListItem).Id, cEnumB.InvCalc)

    End Sub

    ''' <summary>
    ''' For a billing item this is its master id, and for a person it is "99999" followed by the
    ''' person's row id.
    ''' </summary>
    Public ReadOnly Property IdMast() As Long
        Get
            Return mi_IdMast
        End Get
    End Property

    Public ReadOnly Property EmployeeSelected() As Boolean
        Get
            Return mb_ItemSelectedIsEmRC
        End Get
    End Property

    ''' <summary>
    ''' Hours summed by GetHours, and zero when a billing item was chosen.
    ''' </summary>
    Public ReadOnly Property TotatlHours() As Decimal
        Get
            Return md_TotalHoursEmRc
        End Get
    End Property

    ''' <summary>
    ''' The indented label that GetHours built, and empty when a billing item was chosen.
    ''' </summary>
    Public ReadOnly Property NameFormated() As String
        Get
            Return ms_EmRcName
        End Get
    End Property

    Friend ReadOnly Property EmployeeCalculation() As cEnumB.InvCalc
        Get
            Return me_InvCalc
        End Get
    End Property

    ''' <summary>
    ''' Toggles between the compact height and the taller one that shows the employee options group.
    ''' </summary>
    Private Sub btnAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click
        If Not grpEmployee.Visible Then
            Me.Height = 496
            grpEmployee.Visible = True
        Else
            Me.Height = 328
            grpEmployee.Visible = False
        End If
    End Sub
End Class
