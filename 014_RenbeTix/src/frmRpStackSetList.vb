''' <summary>
''' Dialog that lists the rows of aRpStack and lets the user pick one. Load fills the list from the
''' company connection and selects the first entry. OK copies the chosen id and name into read-only
''' properties, sets DialogResult to OK and closes, so callers read IdCoStack and CoStackName only
''' after an OK result. Help opens a fixed help topic.
''' </summary>
Public Class frmRpStackSetList

  Private mi_IdCoStack As Integer
  Private ms_CoStackName As String

  Public Sub New()
    MyBase.New()
    InitializeComponent()
  End Sub

  Private Sub frmRpStackSetList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.Text = " Report Stacks - " & go_Company.Name

    Dim lo_Cmd As New OleDb.OleDbCommand
    ' No Open call comes before ExecuteReader, so go_Company.Connection must already be open when
    ' the form loads.
    lo_Cmd.Connection = go_Company.Connection
    lo_Cmd.CommandText = "SELECT Id, Name FROM aRpStack"
    Dim lo_Reader As OleDb.OleDbDataReader = lo_Cmd.ExecuteReader
    Me.lst.Items.Clear()
    Me.lst.DisplayMember = "Display"
    While lo_Reader.Read
      Me.lst.Items.Add(New cListItem(CStr(lo_Reader("Name")), CInt(lo_Reader("Id"))))
    End While
    lo_Reader.Close()

    ' OK stays disabled on an empty list, so btnOK_Click always has a selected item to cast.
    If Me.lst.Items.Count > 0 Then
      Me.lst.SelectedIndex = 0
      Me.btnOK.Enabled = True
    Else
      Me.btnOK.Enabled = False
    End If
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.Close()
  End Sub

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    Dim lo_Item As cListItem = CType(Me.lst.SelectedItem, cListItem)
    mi_IdCoStack = lo_Item.Id
    ms_CoStackName = lo_Item.Display
    Me.DialogResult = Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Public ReadOnly Property IdCoStack() As Integer
    Get
      Return mi_IdCoStack
    End Get
  End Property
  Public ReadOnly Property CoStackName() As String
    Get
      Return ms_CoStackName
    End Get
  End Property

  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelp()
  End Sub

  Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    ' Marking the event handled stops the default F1 handling, so only the topic below opens.
    hlpevent.Handled = True
    ShowHelp()
  End Sub

  Private Sub ShowHelp()
    Support.cGenB.ShowHelpTopic(modMain.fMain, "RpStackSet_Setup")
  End Sub

End Class
