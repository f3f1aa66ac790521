' Shows and saves the employee-numbering settings and the default employee, all read from and
' written to go_Company's "Employees" settings. The constructor calls Display after
' InitializeComponent; Display fills the default-employee combo through FillCombo and works out
' the next employee number to show. btnOK_Click validates the input and saves every setting. It
' can also rewrite each EmNumber in aEm with leading zeros. The shared DefInstance property keeps
' one reusable form and builds a new one once the old one is disposed.
Option Strict On
Option Explicit On

Imports System.Data.OleDb
Imports RenbeTix.Support

Public Class frmEmSettings

    ''' <summary>
    ''' The one shared form returned by DefInstance. The constructor stores itself here when
    ''' DefInstance is building it, or when this form's type declares the assembly entry point.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmEmSettings
    ''' <summary>
    ''' True only while DefInstance's getter runs the constructor, so the new form registers itself
    ''' as the shared instance.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    ' The empty Catch leaves the shared instance unset if this entry-point check
                    ' throws.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.MdiParent = fMain
        ' Display fills controls created by InitializeComponent, so it must run after that call;
        ' the values are therefore loaded at construction, not on Load.
        Call Display()

    End Sub

    Public Shared Property DefInstance() As frmEmSettings
        Get
            ' A closed form is disposed, so the next access builds a fresh form instead of
            ' returning the dead one.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmEmSettings()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmEmSettings)
            m_vb6FormDefInstance = Value
        End Set
    End Property

#Region " User Code "
    ''' <summary>
    ''' Holds the "Must be numeric." marker set in btnOK_Click; txtAutoIncrement_TextChanged clears
    ''' it on the next edit.
    ''' </summary>
    Private WithEvents erp As New ErrorProvider

    Private Sub Display()
        Dim lcmd_Command As OleDbCommand
        Dim li_IdDefault As Integer
        Dim li_EmNumber As Integer

        Cursor.Current = Cursors.WaitCursor

        ' A default Id of 0 matches the "None Selected" item that FillCombo always adds first.
        li_IdDefault = CInt(go_Company.GetSetting("Employees", "Id Default", "0"))
        Call FillCombo(li_IdDefault)
        chkMarkDefault.Checked = CBool(go_Company.GetSetting("Employees", "Mark Default", "1"))

        li_EmNumber = CInt(go_Company.GetSetting("Employees", "Last Em Number", "0"))
        ' A stored 0 means no last number was saved, so the highest number in the table is used
        ' instead. An empty table leaves it at 0, and numbering starts at 1.
        If li_EmNumber = 0 Then
            'Get the last employee number from the Employees file
            Try
                lcmd_Command = New Data.OleDb.OleDbCommand
                lcmd_Command.Connection = go_Company.Connection
                lcmd_Command.CommandText = "SELECT EmNumber FROM aEm"
                Dim ldt_Numbers As New DataTable
                Dim ldad_Numbers As New OleDbDataAdapter(lcmd_Command)
                ldad_Numbers.Fill(ldt_Numbers)
                ' Non-numeric values are skipped and padded values parse to their number, so
                ' "000012", "A7" and "9" give 12 and the form shows 13.
                For Each ldr_Number As DataRow In ldt_Numbers.Rows
                    Dim li_Value As Integer
                    If Integer.TryParse(ldr_Number.Item("EmNumber").ToString, li_Value) AndAlso li_Value > li_EmNumber Then li_EmNumber = li_Value
                Next
            Catch ex As Exception
                ' If the query fails, the number is reset so the form offers 1.
                li_EmNumber = 0
            End Try
        End If
        ' The stored value is the last number used, while the box shows the next one: a stored 41
        ' displays as 42.
        li_EmNumber += 1
        chkAutoIncrement.Checked = CBool(go_Company.GetSetting("Employees", "Auto Increment Em Number", "0"))
        txtAutoIncrement.Text = CStr(li_EmNumber)
        chkAutoPad.Checked = CBool(go_Company.GetSetting("Employees", "Auto Pad Em Number", "0"))
        ' NumericUpDown rejects a value outside its Minimum and Maximum, so the stored digit count
        ' must fall within that range.
        nudAutoPad.Value = CInt(go_Company.GetSetting("Employees", "Digits in Em Number", "6"))
        chkAutoPadApply.Checked = CBool(go_Company.GetSetting("Employees", "Auto Pad Apply", "0"))

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Call Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim li_EmNumber As Integer
        Dim lcmd_Command As OleDbCommand
        Dim ldad_Adapter As OleDbDataAdapter
        Dim ldt_Table As DataTable
        Dim ldr_Row As DataRow
        Dim li_Row As Integer
        Dim ls_EmNumber As String
        Dim lcli_Default As cListItem


        ' Bad text blocks saving only when auto increment is on. Otherwise the box becomes "1", so
        ' the saved last number is 0, and Display later reads 0 as a cue to scan the table.
        If cGen.IsValid(Me.txtAutoIncrement.Text, cEnum.ValidateDataType.Numeric, False) = False Then
            If Me.chkAutoIncrement.Checked = True Then
                Me.erp.SetError(txtAutoIncrement, "Must be numeric.")
                MessageBox.Show("The next employee number must be numeric.", "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            Else
                Me.txtAutoIncrement.Text = "1"
            End If
        End If

        ' Id of the chosen item, 0 for "None Selected". It is stored as "Id Default" and matched
        ' again by FillCombo.
        lcli_Default = CType(cboDefaultEm.SelectedItem, cListItem)
        go_Company.SaveSetting("Employees", "Id Default", CStr(lcli_Default.Id))
        ' CStr of a Boolean writes "True" or "False", which CBool reads back in Display.
        go_Company.SaveSetting("Employees", "Mark Default", CStr(chkMarkDefault.Checked))

        ' Saves the number before the one typed: 42 is saved as 41, and Display adds 1 back.
        li_EmNumber = CInt(txtAutoIncrement.Text) - 1
        go_Company.SaveSetting("Employees", "Auto Increment Em Number", CStr(chkAutoIncrement.Checked))
        go_Company.SaveSetting("Employees", "Last Em Number", CStr(li_EmNumber))
        go_Company.SaveSetting("Employees", "Auto Pad Em Number", CStr(chkAutoPad.Checked))
        go_Company.SaveSetting("Employees", "Digits in Em Number", CStr(nudAutoPad.Value))
        go_Company.SaveSetting("Employees", "Auto Pad Apply", CStr(chkAutoPadApply.Checked))

        'If we need to pad the employee numbers then do it now...
        If chkAutoPad.Checked = True And nudAutoPad.Value > 1 And chkAutoPadApply.Checked = True Then
            Cursor.Current = Cursors.WaitCursor
            lcmd_Command = New Data.OleDb.OleDbCommand
            lcmd_Command.Connection = go_Company.Connection
            lcmd_Command.CommandText = "SELECT Id, EmNumber FROM aEm"
            ldad_Adapter = New Data.OleDb.OleDbDataAdapter
            ldad_Adapter.SelectCommand = lcmd_Command
            ldt_Table = New DataTable
            ldad_Adapter.Fill(ldt_Table)

            ' The progress total is the row count, and ProgressUpdate receives 0 to count minus 1.
            fMain.ProgressStart("Updating Employees", ldt_Table.Rows.Count)
            li_Row = 0
            For Each ldr_Row In ldt_Table.Rows
                fMain.ProgressUpdate(li_Row, "")
                li_Row += 1
                ls_EmNumber = ldr_Row.Item("EmNumber").ToString
                ' Blank numbers are left alone. PadLeft never cuts: width 6 turns "42" into
                ' "000042", while "1234567" stays unchanged.
                If ls_EmNumber.Length > 0 Then
                    ls_EmNumber = ls_EmNumber.PadLeft(CInt(nudAutoPad.Value), "0"c)
                    lcmd_Command.CommandText = "UPDATE aEm SET EmNumber = ? WHERE Id = ?"
                    ' The SELECT command object is reused for each UPDATE. OleDb binds "?" markers
                    ' by position, so the parameters are cleared per row and EmNumber is added
                    ' before Id.
                    lcmd_Command.Parameters.Clear()
                    lcmd_Command.Parameters.AddWithValue("EmNumber", ls_EmNumber)
                    lcmd_Command.Parameters.AddWithValue("Id", ldr_Row.Item("Id"))
                    lcmd_Command.ExecuteNonQuery()
                End If
            Next
            fMain.ProgressEnd()
        End If

        Cursor.Current = Cursors.Default
        Me.Close()
    End Sub

    Private Sub chkAutoIncrement_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoIncrement.CheckedChanged
        ' Label and box follow the checkbox, so the number can be edited only when auto increment
        ' is on.
        lblAutoIncrement.Enabled = chkAutoIncrement.Checked
        txtAutoIncrement.Enabled = chkAutoIncrement.Checked
    End Sub


    Private Sub chkAutoPad_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoPad.CheckedChanged
        lblAutoPad.Enabled = chkAutoPad.Checked
        nudAutoPad.Enabled = chkAutoPad.Checked
        ' The apply-to-existing option makes sense only while padding is on, so it is disabled
        ' with it.
        chkAutoPadApply.Enabled = chkAutoPad.Checked
    End Sub

    Private Sub FillCombo(ByVal ai_IdDefault As Integer)
        Dim ls_Sql As String
        Dim lcmd_Command As OleDbCommand
        Dim ldr_Reader As OleDbDataReader = Nothing
        Dim li_Id As Integer
        Dim li_Index As Integer
        Dim ls_Name As String

        ' Rows are listed in ListPosition order after the fixed "None Selected" item.
        ls_Sql = "SELECT Id, LastName, FirstName, MiddleName FROM aEm ORDER BY ListPosition"

        Try
            lcmd_Command = New OleDbCommand(ls_Sql, go_Company.Connection)
            ldr_Reader = lcmd_Command.ExecuteReader
            cboDefaultEm.Items.Clear()
            cboDefaultEm.DisplayMember = "Display"
            ' Sitting at index 0 with Id 0, this item is what an unmatched default falls back to.
            cboDefaultEm.Items.Add(New cListItem("None Selected", 0))

            While ldr_Reader.Read
                li_Id = CInt(ldr_Reader.Item("Id"))
                ls_Name = cGen.FormatName(cEnum.FormatName.LastFirstMiddle2, _
                            ldr_Reader.Item("FirstName").ToString, _
                            ldr_Reader.Item("MiddleName").ToString, _
                            ldr_Reader.Item("LastName").ToString, "", "")
                li_Index = CInt(Me.cboDefaultEm.Items.Add(New cListItem(ls_Name, li_Id)))
                ' Selects the item whose Id equals the saved default.
                If li_Id = ai_IdDefault Then Me.cboDefaultEm.SelectedIndex = li_Index
            End While
            ldr_Reader.Close()

            ' No row matched the saved Id, so "None Selected" is selected.
            If Me.cboDefaultEm.SelectedIndex = -1 AndAlso Me.cboDefaultEm.Items.Count > 0 Then
                Me.cboDefaultEm.SelectedIndex = 0
            End If

        Catch ex As Exception
            'Use a blank combo.
            If ldr_Reader IsNot Nothing AndAlso Not ldr_Reader.IsClosed Then ldr_Reader.Close()

        End Try

    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops default help handling, so only the EmSettings topic
        ' opens.
        hlpevent.Handled = True
        Call ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "EmSettings")
    End Sub

    Private Sub txtAutoIncrement_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAutoIncrement.TextChanged
        ' An empty message removes the error marker set by btnOK_Click.
        Me.erp.SetError(txtAutoIncrement, "")
    End Sub

#End Region

End Class
