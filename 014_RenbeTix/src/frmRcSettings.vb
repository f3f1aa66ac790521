' Lets the user choose one default recipient for each of four settings keys (MISC, INT, DIV, R)
' and saves those choices as company settings. Constructing the form makes it an MDI child of
' fMain and calls Display, which runs FillCombos to load each combo from the aRc rows for one
' FormType value and preselect the stored Id. OK reads each combo's selected cListItem and writes
' its Id back under the "Recipients" section before closing; Cancel closes without saving. The
' shared DefInstance property hands out one reusable instance and builds a new one when none
' exists or the old one is disposed.
Partial Public Class frmRcSettings

    ''' <summary>
    ''' The instance DefInstance returns; it is set by the constructor or the setter and is only
    ''' replaced in the getter when it is Nothing or disposed.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmRcSettings
    ''' <summary>
    ''' True only while the DefInstance getter is running New, so that the constructor registers
    ''' that new form as the shared instance.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

    Public Sub New()
        MyBase.New()

        ' An instance is registered only when none is held yet, so later instances never replace
        ' an existing default.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' Any failure while looking up the entry point is swallowed, and the form is then
                ' simply not registered.
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Because this runs in the constructor, every instance, including one built by
        ' DefInstance, is an MDI child with filled combos before it is shown.
        MdiParent = fMain
        Display()
    End Sub

    Public Shared Property DefInstance() As frmRcSettings
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmRcSettings()
                m_InitializingDefInstance = False
            End If
            ' Whether the instance was reused or just created, the getter returns the same object
            ' held in the shared field.
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmRcSettings)
            ' There is no check here; assigning Nothing makes the next Get create a fresh form.
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub Display()
        FillCombos()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' FillCombos gives each combo a "None Selected" item and a selection, so each cast below finds
    ''' a cListItem; picking "None Selected" stores "0".
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim li As cListItem

        li = DirectCast(cboDefaultMISC.SelectedItem, cListItem)
        ' The Id is stored as text, for example 17 becomes "17", and FillCombos turns it back into
        ' a number with CInt.
        go_Company.SaveSetting("Recipients", "Id Default MISC", CStr(li.Id))
        li = DirectCast(cboDefaultINT.SelectedItem, cListItem)
        go_Company.SaveSetting("Recipients", "Id Default INT", CStr(li.Id))
        li = DirectCast(cboDefaultDIV.SelectedItem, cListItem)
        go_Company.SaveSetting("Recipients", "Id Default DIV", CStr(li.Id))
        li = DirectCast(cboDefaultR.SelectedItem, cListItem)
        go_Company.SaveSetting("Recipients", "Id Default R", CStr(li.Id))

        Me.Close()
    End Sub

    ''' <summary>
    ''' Four blocks that differ only in the combo, the settings key and the FormType value (1, 4, 2,
    ''' 8) in the WHERE clause.
    ''' </summary>
    Private Sub FillCombos()
        Dim cmd As OleDb.OleDbCommand
        Dim dr As OleDb.OleDbDataReader
        Dim iID As Integer
        Dim sName As String
        Dim iPos As Integer
        Dim iIDDefault As Integer

        'Add MISC cbo
        iIDDefault = CInt(go_Company.GetSetting("Recipients", "Id Default MISC", "0"))
        ' The stored default falls back to "0" when no setting exists; CInt raises an error if the
        ' stored text is not numeric.
        cmd = New OleDb.OleDbCommand
        cmd.Connection = go_Company.Connection
        ' Rows come out in ListPosition order, and that order becomes the order of the combo
        ' entries below the placeholder.
        cmd.CommandText = "SELECT Id, Prefix, FirstName, MiddleName, LastName, Suffix " & _
                          "FROM aRc " & _
                          "WHERE FormType = " & CStr(1) & " " & _
                          "ORDER BY ListPosition"
        ' The reader is opened before the Try, and Finally closes it even on error so the shared
        ' connection is free for the next query.
        dr = cmd.ExecuteReader
        Try
            cboDefaultMISC.Items.Clear()
            cboDefaultMISC.DisplayMember = "Display"
            ' The placeholder always sits at index 0 with Id 0, so the fallback below can select
            ' it.
            cboDefaultMISC.Items.Add(New cListItem("None Selected", 0))
            While dr.Read
                iID = CInt(dr.Item("Id"))
                ' DBNull.ToString gives an empty string, so missing name parts reach FormatName as
                ' empty text.
                sName = Support.cGen.FormatName(go_Company.NameFormat, dr.Item("FirstName").ToString(), dr.Item("MiddleName").ToString(), dr.Item("LastName").ToString(), dr.Item("Prefix").ToString(), dr.Item("Suffix").ToString())
                iPos = cboDefaultMISC.Items.Add(New cListItem(sName, iID))
                ' If several rows carried the stored Id, the last one read would stay selected.
                If iID = iIDDefault Then
                    cboDefaultMISC.SelectedIndex = iPos
                End If
            End While
        Finally
            dr.Close()
        End Try
        ' Example: a stored Id of 42 that is no longer among these rows, or a stored 0, matches no
        ' row, so SelectedIndex stays -1 and the placeholder is selected here.
        If cboDefaultMISC.SelectedIndex = -1 Then
            If cboDefaultMISC.Items.Count > 0 Then
                cboDefaultMISC.SelectedIndex = 0
            End If
        End If

        'Add INT cbo
        iIDDefault = CInt(go_Company.GetSetting("Recipients", "Id Default INT", "0"))
        ' Same steps as the MISC block, using the INT key and FormType 4.
        cmd = New OleDb.OleDbCommand
        cmd.Connection = go_Company.Connection
        cmd.CommandText = "SELECT Id, Prefix, FirstName, MiddleName, LastName, Suffix " & _
                          "FROM aRc " & _
                          "WHERE FormType = " & CStr(4) & " " & _
                          "ORDER BY ListPosition"
        dr = cmd.ExecuteReader
        Try
            cboDefaultINT.Items.Clear()
            cboDefaultINT.DisplayMember = "Display"
            cboDefaultINT.Items.Add(New cListItem("None Selected", 0))
            While dr.Read
                iID = CInt(dr.Item("Id"))
                sName = Support.cGen.FormatName(go_Company.NameFormat, dr.Item("FirstName").ToString(), dr.Item("MiddleName").ToString(), dr.Item("LastName").ToString(), dr.Item("Prefix").ToString(), dr.Item("Suffix").ToString())
                iPos = cboDefaultINT.Items.Add(New cListItem(sName, iID))
                If iID = iIDDefault Then
                    cboDefaultINT.SelectedIndex = iPos
                End If
            End While
        Finally
            dr.Close()
        End Try
        If cboDefaultINT.SelectedIndex = -1 Then
            If cboDefaultINT.Items.Count > 0 Then
                cboDefaultINT.SelectedIndex = 0
            End If
        End If

        'Add DIV cbo
        iIDDefault = CInt(go_Company.GetSetting("Recipients", "Id Default DIV", "0"))
        ' Same steps, using the DIV key and FormType 2.
        cmd = New OleDb.OleDbCommand
        cmd.Connection = go_Company.Connection
        cmd.CommandText = "SELECT Id, Prefix, FirstName, MiddleName, LastName, Suffix " & _
                          "FROM aRc " & _
                          "WHERE FormType = " & CStr(2) & " " & _
                          "ORDER BY ListPosition"
        dr = cmd.ExecuteReader
        Try
            cboDefaultDIV.Items.Clear()
            cboDefaultDIV.DisplayMember = "Display"
            cboDefaultDIV.Items.Add(New cListItem("None Selected", 0))
            While dr.Read
                iID = CInt(dr.Item("Id"))
                sName = Support.cGen.FormatName(go_Company.NameFormat, dr.Item("FirstName").ToString(), dr.Item("MiddleName").ToString(), dr.Item("LastName").ToString(), dr.Item("Prefix").ToString(), dr.Item("Suffix").ToString())
                iPos = cboDefaultDIV.Items.Add(New cListItem(sName, iID))
                If iID = iIDDefault Then
                    cboDefaultDIV.SelectedIndex = iPos
                End If
            End While
        Finally
            dr.Close()
        End Try
        If cboDefaultDIV.SelectedIndex = -1 Then
            If cboDefaultDIV.Items.Count > 0 Then
                cboDefaultDIV.SelectedIndex = 0
            End If
        End If

        'Add R cbo
        iIDDefault = CInt(go_Company.GetSetting("Recipients", "Id Default R", "0"))
        ' Same steps, using the R key and FormType 8.
        cmd = New OleDb.OleDbCommand
        cmd.Connection = go_Company.Connection
        cmd.CommandText = "SELECT Id, Prefix, FirstName, MiddleName, LastName, Suffix " & _
                          "FROM aRc " & _
                          "WHERE FormType = " & CStr(8) & " " & _
                          "ORDER BY ListPosition"
        dr = cmd.ExecuteReader
        Try
            cboDefaultR.Items.Clear()
            cboDefaultR.DisplayMember = "Display"
            cboDefaultR.Items.Add(New cListItem("None Selected", 0))
            While dr.Read
                iID = CInt(dr.Item("Id"))
                sName = Support.cGen.FormatName(go_Company.NameFormat, dr.Item("FirstName").ToString(), dr.Item("MiddleName").ToString(), dr.Item("LastName").ToString(), dr.Item("Prefix").ToString(), dr.Item("Suffix").ToString())
                iPos = cboDefaultR.Items.Add(New cListItem(sName, iID))
                If iID = iIDDefault Then
                    cboDefaultR.SelectedIndex = iPos
                End If
            End While
        Finally
            dr.Close()
        End Try
        If cboDefaultR.SelectedIndex = -1 Then
            If cboDefaultR.Items.Count > 0 Then
                cboDefaultR.SelectedIndex = 0
            End If
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the default help handling, so only the topic below is
        ' shown.
        hlpevent.Handled = True
        Call ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' Opens the "RcSettings" help topic with fMain as its parent window; both the Help button
        ' and F1 end up here.
        Support.cGenB.ShowHelpTopic(fMain, "RcSettings")
    End Sub

End Class
