''' <summary>
''' Lets the user choose which active deductions stay switched on. On load it fills a checked list
''' with every active aCoDed row of kind kDed, in list order, and checks each item according to the
''' global gb_DedActive entry for its Id. OK copies each item's check state back into gb_DedActive
''' by Id and closes, while Cancel closes without changing it. The Help button and F1 open the same
''' help topic.
''' </summary>
Public Class frmPyDedDeactivate

    Private Sub frmPyDedDeactivate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim lo_Command As New OleDb.OleDbCommand
        Dim lo_Reader As OleDb.OleDbDataReader

        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT Id, Title FROM aCoDed " & _
                                 "WHERE Status = " & CInt(Support.cEnum.DedStatus.kActive) & _
                                 " AND TaxDed = " & CInt(Support.cEnum.TaxDed.kDed) & _
                                 " ORDER BY ListPosition"
        lo_Reader = lo_Command.ExecuteReader

        With Me.lst
            .DisplayMember = "Display"
            Do While lo_Reader.Read
                If gb_DedActive(CInt(lo_Reader.Item("Id"))) Then
                    .Items.Add(New cListItem(CStr(lo_Reader.Item("Title")), _
                                             CInt(lo_Reader.Item("Id"))), True)
                Else
                    .Items.Add(New cListItem(CStr(lo_Reader.Item("Title")), _
                                             CInt(lo_Reader.Item("Id"))), False)
                End If
            Loop
            lo_Reader.Close()
        End With

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim li_Id As Integer
        Dim i As Integer

        For i = 0 To Me.lst.Items.Count - 1
            li_Id = CType(Me.lst.Items(i), cListItem).Id
            ' Only the listed deductions are written; entries for inactive or non-kDed Ids keep
            ' their current values.
            gb_DedActive(li_Id) = (Me.lst.GetItemCheckState(i) = CheckState.Checked)
        Next i

        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub


    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the default help handling, so the topic opens once.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        Support.cGenB.ShowHelpTopic(fMain, "PyDedDeactivate")
    End Sub


End Class
