' Lets the user edit the check-stub message stored in aCkMsg for one check family and item id. The
' constructor records the family and item, and the Load handler reads any existing row and
' remembers its Id. OK writes the text back, choosing INSERT when no row was found and UPDATE
' otherwise. The Help button and F1 both open the same help topic.
Imports RenbeTix.Support.cGenB
Imports RenbeTix.Support.cEnumB

Public Class frmCkOptionsMsg
    Inherits System.Windows.Forms.Form

    Public Sub New(ByVal ae_CkFamily As CkFamily, ByVal ai_IdItem As Int32)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        me_CkFamily = ae_CkFamily
        mi_IdItem = ai_IdItem

    End Sub

    Private me_CkFamily As CkFamily
    Private mi_IdItem As Int32
    Private mi_Id As Int32

    Private Sub frmCkOptionsMsg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' There is no Case Else, so for families not listed here the heading keeps its designer
        ' text.
        Select Case me_CkFamily
            Case CkFamily.PyRoll
                lblHeading.Text = "Text to be printed on employee's payroll check stubs:"
            Case CkFamily.P1099
                lblHeading.Text = "Text to be printed on Form 1099 recipient's check stubs:"
            Case CkFamily.PyDeductDeposit, CkFamily.PyTaxDeposit
                lblHeading.Text = "Text to be printed on tax deposit/deduction payment check stubs:"
        End Select

        Dim loCmd As New OleDb.OleDbCommand()
        loCmd.Connection = go_Company.Connection

        loCmd.CommandText = "SELECT Id, Message FROM aCkMsg " _
         & "WHERE Family = " & me_CkFamily & " AND IdItem = " & mi_IdItem
        Dim loRdr As OleDb.OleDbDataReader = loCmd.ExecuteReader()

        ' Zero marks that no message is saved yet, and btnOK_Click relies on it to choose INSERT
        ' over UPDATE.
        mi_Id = 0
        txt.Text = ""

        ' If several rows match, each read overwrites both fields, so the last row returned is the
        ' one edited.
        Do While loRdr.Read()
            mi_Id = CInt(loRdr("Id"))
            txt.Text = CStr(loRdr("Message"))
        Loop

        loRdr.Close()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim loCmd As New OleDb.OleDbCommand()
        loCmd.Connection = go_Company.Connection

        If mi_Id = 0 Then

            loCmd.CommandText = "INSERT INTO aCkMsg (Family, IdItem, Message) VALUES (" _
             & me_CkFamily & ", " & mi_IdItem & ", ?)"
            ' OleDb binds parameters by position, so the single ? takes this value whatever name
            ' is given.
            loCmd.Parameters.Add("@Message", txt.Text)

        Else

            loCmd.CommandText = "UPDATE aCkMsg SET Message = ? WHERE Id = " & mi_Id
            loCmd.Parameters.Add("@Message", txt.Text)

        End If

        ' If the save fails, the error is shown and the form stays open.
        Try
            loCmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Handled is set so the help request is not passed on for further processing after the
        ' topic opens.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ShowHelpTopic(fMain, "CkOptions")
    End Sub

End Class
