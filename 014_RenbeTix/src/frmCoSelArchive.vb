' Lists the companies in the aCompany table whose Status is 3, preselects the one whose key
' matches the current company's database, and opens the chosen one through clsCMain.OpenCompany.
' The list is rebuilt every time the form becomes visible, so each showing reads the table again.
' A successful open pushes this form onto go_FormStack before showing frmCoMod, and closing the
' form pops that stack. A shared default instance is kept for callers that use DefInstance.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support
Partial Friend Class frmCoSelArchive
	Inherits System.Windows.Forms.Form
	
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		' Only the first instance becomes the default: either one built by DefInstance or the
		' start-up form's first instance.
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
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
		' fMain must already exist when this form is constructed.
		MdiParent = fMain
	End Sub
#End Region 
#Region "Upgrade Support "
	Private Shared m_vb6FormDefInstance As frmCoSelArchive
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As frmCoSelArchive
		Get
			' A closed form is disposed, so a fresh instance is built rather than returning the
			' dead one.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				' The flag tells the constructor to register the new instance as the default.
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmCoSelArchive
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmCoSelArchive)
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region 
	
	Private Sub FillList()
        ' The shared connection is opened here and closed after reading, so it must be closed when
        ' FillList starts.
        go_Program.Connection.Open()

        Dim ocmd As New OleDb.OleDbCommand
        ocmd.Connection = go_Program.Connection
        ocmd.CommandText = "SELECT * FROM aCompany WHERE Status = " & 3 & " ORDER BY Name"

        Dim odtr As OleDb.OleDbDataReader = ocmd.ExecuteReader
        lst.DisplayMember = "Display"
        lst.ValueMember = "Key"
        lst.Items.Clear()
        Do While odtr.Read
            ' A null Name, FileSpec or Id would make these conversions throw.
            lst.Items.Add(New cListItem(CStr(odtr.Item("Name")), CStr(odtr.Item("FileSpec")), CInt(odtr.Item("Id"))))
        Loop
        odtr.Close()
        go_Program.Connection.Close()

        If lst.Items.Count > 0 Then
            For li As Integer = 0 To lst.Items.Count - 1
                ' If no key matches, the first item is selected instead, so a non-empty list
                ' always has a selection for btnOpen.
                If CType(lst.Items(li), cListItem).Key = go_Company.Database Then
                    lst.SelectedIndex = li
                    Exit For
                End If
            Next
            If lst.SelectedIndex = -1 Then
                lst.SelectedIndex = 0
            End If
            btnOpen.Enabled = True
        Else
            btnOpen.Enabled = False
        End If
        ' The count is shown only when TechSupport is set, as decided on Load.
        lblCount.Text = lst.Items.Count
    End Sub
	
    Private Sub frmCoSelArchive_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblCount.Visible = go_Program.TechSupport
    End Sub

    Private Sub frmCoSelArchive_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        go_FormStack.Pop()
    End Sub
	
	Private Sub frmCoSelArchive_VisibleChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.VisibleChanged
        ' Refilling on every show picks up companies whose status changed while the form was
        ' hidden.
        If Me.Visible Then
            FillList()
        End If
    End Sub
	
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        If lst.Items.Count > 0 Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Dim li As cListItem = lst.SelectedItem
            Dim ocr As cEnumB.OpenCoResults = clsCMain.OpenCompany(cEnumB.OpenCoCaller.ArcList, 0, li.Key)
            ' MissingSQLProgFiles is accepted like Success; any other result leaves this form as
            ' it is, with nothing pushed.
            If ocr = cEnumB.OpenCoResults.Success Or ocr = cEnumB.OpenCoResults.MissingSQLProgFiles Then
                ' good to go
                clsPMain.Init()
                go_FormStack.Push(Me)
                frmCoMod.DefInstance.Show()
            End If
        End If
        ' The cursor is reset even when nothing was opened.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
	
	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		Me.Close()
	End Sub
	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub
	
	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Marking the event handled stops the default help handling after the topic is shown.
		hlpevent.Handled = True
		ShowHelp()
	End Sub
	
	Private Sub ShowHelp()
        cGenB.ShowHelpTopic((fMain), "CoArchive")
	End Sub
End Class
