Option Strict Off
Option Explicit On
Imports System.IO
Imports RenbeTix.Support

''' <summary>
''' Import screen for the four legacy layouts frmEx_LegacyEmData writes, picked by the identifier
''' given to the constructor: 102 employee complete, 104 employee limited, 103 recipient complete,
''' 105 recipient limited. The file is read with the delimiter and quotes of the matching export
''' layout's settings. A row whose record number names an existing person updates that person;
''' any other row adds a new one. A first row whose record number is not a number is a heading.
''' </summary>
Public Class frmIm_Legacy_EmData

    Public Sub New(ByVal ai_Identifier As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mi_Identifier = ai_Identifier
    End Sub

    Private mi_Identifier As Integer
    Private ms_ImportType As String = ""
    Private ms_ExportType As String = ""

    Private Sub frmIm_Legacy_EmData_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ls_Default As String

        Select Case mi_Identifier
            Case 102
                Me.Text = "Employee Data Import - Complete Format"
                ms_ImportType = "LegacyImportEmComp"
                ms_ExportType = "LegacyExportEmComp"
            Case 104
                Me.Text = "Employee Data Import - Limited Format"
                ms_ImportType = "LegacyImportEmLtd"
                ms_ExportType = "LegacyExportEmLtd"
            Case 103
                Me.Text = "Recipient Data Import - Complete Format"
                ms_ImportType = "LegacyImportRcComp"
                ms_ExportType = "LegacyExportRcComp"
            Case 105
                Me.Text = "Recipient Data Import - Limited Format"
                ms_ImportType = "LegacyImportRcLtd"
                ms_ExportType = "LegacyExportRcLtd"
        End Select
        If IsEmployee() Then
            ls_Default = Path.GetDirectoryName(Application.ExecutablePath) & "\Employee.Dat"
        Else
            ls_Default = Path.GetDirectoryName(Application.ExecutablePath) & "\Recipient.Dat"
        End If
        txtFile.Text = go_Company.GetSetting(ms_ImportType, "File Spec", ls_Default)
    End Sub

    Private Function IsEmployee() As Boolean
        Return mi_Identifier = 102 OrElse mi_Identifier = 104
    End Function

    Private Sub btnFileBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileBrowse.Click
        Dim lo_File As New OpenFileDialog
        Try
            lo_File.InitialDirectory = Path.GetDirectoryName(txtFile.Text)
            lo_File.FileName = Path.GetFileName(txtFile.Text)
        Catch
            lo_File.InitialDirectory = Path.GetDirectoryName(Application.ExecutablePath)
        End Try
        lo_File.Title = "Import File"
        lo_File.Filter = "Import Data Files (*.dat)|*.dat|All Files (*.*)|*.*"
        lo_File.DefaultExt = "dat"
        If lo_File.ShowDialog() = DialogResult.OK Then txtFile.Text = lo_File.FileName
    End Sub

    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Try
            Dim lo_Process As New Process
            lo_Process.StartInfo.FileName = "Notepad"
            lo_Process.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            lo_Process.StartInfo.Arguments = txtFile.Text
            lo_Process.Start()
        Catch ex As Exception
            MessageBox.Show("Unable to view the specified file.", "Invalid Viewer File Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Dim li_Added, li_Updated, li_Skipped As Integer

        If Not File.Exists(txtFile.Text) Then
            MessageBox.Show("The import file was not found.", "Invalid File Path", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        Cursor.Current = Cursors.WaitCursor
        Import(txtFile.Text, li_Added, li_Updated, li_Skipped)
        Cursor.Current = Cursors.Default
        MessageBox.Show(CStr(li_Added) & " added, " & CStr(li_Updated) & " updated, " & CStr(li_Skipped) & " skipped.", _
                        Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Reads every row of the file into an employee or recipient and saves it. Rows with fewer
    ''' fields than the layout has are skipped.
    ''' </summary>
    Public Sub Import(ByVal as_FileSpec As String, ByRef ai_Added As Integer, ByRef ai_Updated As Integer, ByRef ai_Skipped As Integer)
        Dim lb_First As Boolean = True
        Dim ls_Line As String
        Dim ls_Fields() As String
        Dim lo_Reader As New StreamReader(as_FileSpec)

        Try
            Do
                ls_Line = lo_Reader.ReadLine()
                If ls_Line Is Nothing Then Exit Do
                If ls_Line.Trim = "" Then Continue Do
                ls_Fields = SplitLine(ls_Line)
                If lb_First Then
                    lb_First = False
                    If Not IsNumeric(ls_Fields(0)) Then Continue Do
                End If
                If ls_Fields.Length < FieldCount() Then
                    ai_Skipped += 1
                    Continue Do
                End If
                If IsEmployee() Then
                    If ImportEmployee(ls_Fields) Then ai_Updated += 1 Else ai_Added += 1
                Else
                    If ImportRecipient(ls_Fields) Then ai_Updated += 1 Else ai_Added += 1
                End If
            Loop
        Finally
            lo_Reader.Close()
        End Try
    End Sub

    Private Function FieldCount() As Integer
        Select Case mi_Identifier
            Case 102 : Return 28
            Case 104 : Return 21
            Case 103 : Return 26
            Case Else : Return 13
        End Select
    End Function

    ''' <summary>
    ''' Splits a row by the export layout's delimiter (comma when not set, tab, or none for fixed
    ''' quoted fields) and removes the quotes around each field.
    ''' </summary>
    Private Function SplitLine(ByVal as_Line As String) As String()
        Dim lo_Fields As New ArrayList
        Dim ls_Delimiter As String
        Dim lb_Quotes As Boolean = CBool(go_Company.GetSetting(ms_ExportType, "Use Quotes", "1"))
        Dim lo_Field As New System.Text.StringBuilder
        Dim lb_InQuotes As Boolean = False

        Select Case go_Company.GetSetting(ms_ExportType, "Delimiter", "Comma")
            Case "Tab" : ls_Delimiter = vbTab
            Case "None" : ls_Delimiter = ""
            Case Else : ls_Delimiter = ","
        End Select

        For li_Char As Integer = 0 To as_Line.Length - 1
            Dim lc_Char As Char = as_Line.Chars(li_Char)
            If lb_Quotes AndAlso lc_Char = """"c Then
                If lb_InQuotes AndAlso ls_Delimiter = "" Then
                    ' Without a delimiter a closing quote ends the field.
                    lo_Fields.Add(lo_Field.ToString)
                    lo_Field.Length = 0
                End If
                lb_InQuotes = Not lb_InQuotes
            ElseIf ls_Delimiter <> "" AndAlso Not lb_InQuotes AndAlso CStr(lc_Char) = ls_Delimiter Then
                lo_Fields.Add(lo_Field.ToString)
                lo_Field.Length = 0
            Else
                lo_Field.Append(lc_Char)
            End If
        Next
        If ls_Delimiter <> "" OrElse lo_Field.Length > 0 Then lo_Fields.Add(lo_Field.ToString)
        Return CType(lo_Fields.ToArray(GetType(String)), String())
    End Function

    Private Function StatusOf(ByVal as_Value As String) As cEnum.Status
        Select Case as_Value.Trim.ToUpper
            Case "I" : Return cEnum.Status.InActive
            Case "R" : Return cEnum.Status.Removed
            Case Else : Return cEnum.Status.Active
        End Select
    End Function

    ''' <summary>
    ''' A date field; empty or not a date gives 1/1/1753, the program's empty date.
    ''' </summary>
    Private Function DateOf(ByVal as_Value As String) As Date
        If IsDate(as_Value) Then Return CDate(as_Value)
        Return #1/1/1753#
    End Function

    Private Function Exists(ByVal as_Table As String, ByVal ai_Id As Integer) As Boolean
        If ai_Id <= 0 Then Return False
        Dim lo_Cmd As New OleDb.OleDbCommand("SELECT Count(*) FROM " & as_Table & " WHERE Id = ?", go_Company.Connection)
        lo_Cmd.Parameters.AddWithValue("@Id", ai_Id)
        Return CInt(lo_Cmd.ExecuteScalar) > 0
    End Function

    ''' <summary>
    ''' Returns True when an existing employee was updated.
    ''' </summary>
    Private Function ImportEmployee(ByVal as_F() As String) As Boolean
        Dim li_Id As Integer = CInt(Val(as_F(0)))
        Dim lb_Exists As Boolean = Exists("aEm", li_Id)
        Dim lo_Em As clsEm
        Dim i As Integer = 2
        Dim lb_Complete As Boolean = (mi_Identifier = 102)

        ' A new employee is made from the company's default employee and state, as File > Import > Employee Data makes one.
        If lb_Exists Then lo_Em = New clsEm(li_Id, True) Else lo_Em = New clsEm("", go_Company.GetSetting("Employees", "Id Default", "0"), go_Company.GetSetting("Address", "State", ""))
        lo_Em.Status = StatusOf(as_F(1))
        lo_Em.Name.Last = as_F(i) : i += 1
        lo_Em.Name.First = as_F(i) : i += 1
        lo_Em.Name.Middle = as_F(i) : i += 1
        lo_Em.SSAN = as_F(i) : i += 1
        lo_Em.EmNumber = as_F(i) : i += 1
        lo_Em.Address.Street1 = as_F(i) : i += 1
        If lb_Complete Then lo_Em.Address.Street2 = as_F(i) : i += 1
        lo_Em.Address.City = as_F(i) : i += 1
        lo_Em.Address.State = as_F(i) : i += 1
        lo_Em.Address.PostalCode = as_F(i) : i += 1
        If lb_Complete Then lo_Em.Address.Country = as_F(i) : i += 1
        lo_Em.HomePhone = as_F(i) : i += 1
        lo_Em.EmergencyPhone = as_F(i) : i += 1
        lo_Em.Sex = as_F(i) : i += 1
        lo_Em.SpouseName = as_F(i) : i += 1
        If lb_Complete Then
            lo_Em.ContactName = as_F(i) : i += 1
            lo_Em.Race = as_F(i) : i += 1
        End If
        lo_Em.DateOfBirth = DateOf(as_F(i)) : i += 1
        lo_Em.Badge = as_F(i) : i += 1
        lo_Em.JobTitle = as_F(i) : i += 1
        lo_Em.DateHired = DateOf(as_F(i)) : i += 1
        lo_Em.DateRaise = DateOf(as_F(i)) : i += 1
        lo_Em.DateTerminated = DateOf(as_F(i)) : i += 1
        If lb_Complete Then
            lo_Em.TerminationReason = as_F(i) : i += 1
            lo_Em.DateEval = DateOf(as_F(i)) : i += 1
        End If
        lo_Em.Save()
        Return lb_Exists
    End Function

    ''' <summary>
    ''' Returns True when an existing recipient was updated.
    ''' </summary>
    Private Function ImportRecipient(ByVal as_F() As String) As Boolean
        Dim li_Id As Integer = CInt(Val(as_F(0)))
        Dim lb_Exists As Boolean = Exists("aRc", li_Id)
        Dim lo_Rc As clsRc
        Dim i As Integer = 2
        Dim lb_Complete As Boolean = (mi_Identifier = 103)
        Dim le_FormType As cEnum.Form1099Type = cEnum.Form1099Type.MISC

        If lb_Complete Then
            For Each le_Type As cEnum.Form1099Type In New cEnum.Form1099Type() { _
                    cEnum.Form1099Type.MISC, cEnum.Form1099Type.DIV, cEnum.Form1099Type.INT, cEnum.Form1099Type.R}
                If cGenB.Form1099TypeAsString(le_Type) = as_F(i).Trim Then le_FormType = le_Type
            Next
            i += 1
        End If
        If lb_Exists Then lo_Rc = New clsRc(li_Id) Else lo_Rc = New clsRc(le_FormType)
        If lb_Complete Then lo_Rc.FormType = le_FormType
        lo_Rc.Status = StatusOf(as_F(1))
        lo_Rc.Name.Last = as_F(i) : i += 1
        lo_Rc.Name.First = as_F(i) : i += 1
        lo_Rc.Name.Middle = as_F(i) : i += 1
        lo_Rc.Address.Street1 = as_F(i) : i += 1
        If lb_Complete Then lo_Rc.Address.Street2 = as_F(i) : i += 1
        lo_Rc.Address.City = as_F(i) : i += 1
        lo_Rc.Address.State = as_F(i) : i += 1
        lo_Rc.Address.PostalCode = as_F(i) : i += 1
        If lb_Complete Then
            lo_Rc.Address.Country = as_F(i) : i += 1
            lo_Rc.Sex = as_F(i) : i += 1
        End If
        lo_Rc.HomePhone = as_F(i) : i += 1
        lo_Rc.EmergencyPhone = as_F(i) : i += 1
        lo_Rc.SSAN = as_F(i) : i += 1
        lo_Rc.FederalEIN = as_F(i) : i += 1
        If lb_Complete Then
            lo_Rc.DateOfBirth = DateOf(as_F(i)) : i += 1
            lo_Rc.Race = as_F(i) : i += 1
            lo_Rc.SpouseName = as_F(i) : i += 1
            lo_Rc.ContactName = as_F(i) : i += 1
            lo_Rc.Contract = as_F(i) : i += 1
            lo_Rc.Account = as_F(i) : i += 1
            lo_Rc.DateStart = DateOf(as_F(i)) : i += 1
            lo_Rc.DateTerminated = DateOf(as_F(i)) : i += 1
            lo_Rc.TerminationReason = as_F(i) : i += 1
        End If
        lo_Rc.Save()
        Return lb_Exists
    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmIm_Legacy_EmData_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        go_Company.SaveSetting(ms_ImportType, "File Spec", txtFile.Text)
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "Im_LegacyEmData")
    End Sub

End Class
