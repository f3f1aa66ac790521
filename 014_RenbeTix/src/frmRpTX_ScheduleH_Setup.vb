''' <summary>
''' Shows a setup dialog for the Schedule H questions and for the Form 940 answers and state that
''' are edited alongside them. On Load, the current answers are read through
''' clsRpTX_ScheduleH.GetSetting and clsRpTX_Form940.GetSetting, and the state combo is filled from
''' the aCoState table. Answers are written back through go_Company.SaveSetting, under two report
''' keys, only when OK is pressed; Cancel closes without writing anything. Load sets
''' mb_StateEnabled, and the Question 10 radio handler reads it to decide whether the state controls
''' may be enabled. The help button and the form's HelpRequested event both open the same help
''' topic.
''' </summary>
Public Class frmRpTX_ScheduleH_Setup
    ''' <summary>
    ''' Set once in Load: True when the state combo got at least one named state, even if none of
    ''' them matched the saved Id. Read only by the Question 10 radio handler.
    ''' </summary>
    Private mb_StateEnabled As Boolean

#Region "Form Events"

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Save runs first, so the caller sees OK only after every setting is written; if Save
        ' throws, the DialogResult and Close lines are not reached.
        Me.Save()
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' No Save call here, so nothing entered on the form is stored.
        Me.Close()

    End Sub

    Private Sub frmRpTX_ScheduleH_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lo_Read As OleDb.OleDbDataReader
        Dim lsStateName As String
        Dim liIdState As Integer
        Dim liCounter As Integer

        'Set Label Text
        Me.lblQuestionA.Text = "Did you pay any one household employee cash wages of " & Format(1300D, "$#,##0") & _
                                " or more? "
        ' The "$#,##0" format turns 1300D into "$1,300" and 1000D into "$1,000" on these labels.
        Me.lblQuestionC.Text = "Did you pay total wages of " & Format(1000D, "$#,##0") & _
                                " or more in any calendar quarter?"

        'Load what is currently on file
        If clsRpTX_ScheduleH.GetSetting("Question A") = "Yes" Then
            Me.rdoQuestionA_Yes.Checked = True
        ElseIf clsRpTX_ScheduleH.GetSetting("Question A") = "No" Then
            Me.rdoQuestionA_No.Checked = True
        Else
            ' Any stored value other than "Yes" or "No", such as a setting never saved, defaults
            ' to Yes; every question below follows this same rule.
            Me.rdoQuestionA_Yes.Checked = True
        End If

        If clsRpTX_ScheduleH.GetSetting("Question B") = "Yes" Then
            Me.rdoQuestionB_Yes.Checked = True
        ElseIf clsRpTX_ScheduleH.GetSetting("Question B") = "No" Then
            Me.rdoQuestionB_No.Checked = True
        Else
            Me.rdoQuestionB_Yes.Checked = True
        End If

        If clsRpTX_ScheduleH.GetSetting("Question C") = "Yes" Then
            Me.rdoQuestionC_Yes.Checked = True
        ElseIf clsRpTX_ScheduleH.GetSetting("Question C") = "No" Then
            Me.rdoQuestionC_No.Checked = True
        Else
            Me.rdoQuestionC_Yes.Checked = True
        End If

        'All States and for Question 10
        lo_Cmd = New OleDb.OleDbCommand
        ' The command uses the shared company connection, which this code does not open, so it
        ' must already be open.
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT Id, Abbreviation " & _
                             "FROM aCoState"
        lo_Read = lo_Cmd.ExecuteReader

        'Make sure the state is a state with a name
        Me.cboQuestion10_State.DisplayMember = "Display"
        Me.cboQuestion10_State.Items.Clear()
        Do While lo_Read.Read
            lsStateName = Support.cGenB.StateName(CStr(lo_Read("Abbreviation")))
            ' States whose abbreviation gets an empty name from StateName are left out, so each
            ' item pairs a readable name with its aCoState Id.
            If lsStateName <> "" Then
                Me.cboQuestion10_State.Items.Add(New cListItem(lsStateName, CInt(lo_Read("Id"))))
            End If
        Loop
        lo_Read.Close()

        'Load what is currently on file
        'The state load was going by Name not Id.. now by Id
        'THE STATE IS KEPT ON THE 940 AND DEFAULTED FROM THERE
        liIdState = CInt(clsRpTX_Form940.GetSetting("Id State"))
        ' The state Id is read from the Form 940 settings, so it must be numeric text for CInt.
        ' Save writes -1 when no state was chosen, and that matches no item unless a state's Id is
        ' -1, which leaves the combo unselected.
        If Me.cboQuestion10_State.Items.Count > 0 Then
            For liCounter = 0 To Me.cboQuestion10_State.Items.Count - 1
                If CType(Me.cboQuestion10_State.Items(liCounter), cListItem).Id = liIdState Then
                    ' Exit For keeps the first item whose Id matches.
                    Me.cboQuestion10_State.SelectedIndex = liCounter
                    Exit For
                End If
            Next liCounter
            mb_StateEnabled = True
        Else
            mb_StateEnabled = False
        End If

        ' Questions 10, 11 and 12 on this form read and write the Form 940 keys Question A, B and
        ' C, so a change here also changes that report's answers.
        If clsRpTX_Form940.GetSetting("Question A") = "Yes" Then
            ' Setting Checked raises CheckedChanged, so mb_StateEnabled must already be set above
            ' or the handler would see False.
            Me.rdoQuestion10_Yes.Checked = True
        ElseIf clsRpTX_Form940.GetSetting("Question A") = "No" Then
            Me.rdoQuestion10_No.Checked = True
        Else
            Me.rdoQuestion10_Yes.Checked = True
        End If

        If clsRpTX_Form940.GetSetting("Question B") = "Yes" Then
            Me.rdoQuestion11_Yes.Checked = True
        ElseIf clsRpTX_Form940.GetSetting("Question B") = "No" Then
            Me.rdoQuestion11_No.Checked = True
        Else
            Me.rdoQuestion11_Yes.Checked = True
        End If

        If clsRpTX_Form940.GetSetting("Question C") = "Yes" Then
            Me.rdoQuestion12_Yes.Checked = True
        ElseIf clsRpTX_Form940.GetSetting("Question C") = "No" Then
            Me.rdoQuestion12_No.Checked = True
        Else
            Me.rdoQuestion12_Yes.Checked = True
        End If

        If clsRpTX_ScheduleH.GetSetting("Question 1040") = "Yes" Then
            Me.rdoQuestion1040_Yes.Checked = True
        ElseIf clsRpTX_ScheduleH.GetSetting("Question 1040") = "No" Then
            Me.rdoQuestion1040_No.Checked = True
        Else
            Me.rdoQuestion1040_Yes.Checked = True
        End If

        If clsRpTX_ScheduleH.GetSetting("Question Part IV") = "Yes" Then
            Me.rdoQuestionPartIV_Yes.Checked = True
        ElseIf clsRpTX_ScheduleH.GetSetting("Question Part IV") = "No" Then
            Me.rdoQuestionPartIV_No.Checked = True
        Else
            Me.rdoQuestionPartIV_Yes.Checked = True
        End If

    End Sub

    Private Sub Save()

        Dim lsValue As String
        Dim liValue As Integer

        'Save to company record
        If Me.rdoQuestionA_Yes.Checked Then
            lsValue = "Yes"
        Else
            lsValue = "No"
        End If
        ' Schedule H answers go under "Report:TX_ScheduleH", and answers that Load read from Form
        ' 940 go back under "Report:TX_Form940".
        go_Company.SaveSetting("Report:TX_ScheduleH", "Question A", lsValue)

        If Me.rdoQuestionB_Yes.Checked Then
            lsValue = "Yes"
        Else
            lsValue = "No"
        End If
        go_Company.SaveSetting("Report:TX_ScheduleH", "Question B", lsValue)

        If Me.rdoQuestionC_Yes.Checked Then
            lsValue = "Yes"
        Else
            lsValue = "No"
        End If
        go_Company.SaveSetting("Report:TX_ScheduleH", "Question C", lsValue)

        ' Load checks one radio of each pair, so one of these two branches applies.
        If Me.rdoQuestion10_Yes.Checked Then
            lsValue = "Yes"
        ElseIf Me.rdoQuestion10_No.Checked Then
            lsValue = "No"
        End If
        go_Company.SaveSetting("Report:TX_Form940", "Question A", lsValue)

        ' With no selection, for example when the combo is empty, -1 is stored as the state Id.
        If Me.cboQuestion10_State.SelectedIndex <> -1 Then
            liValue = CType(Me.cboQuestion10_State.SelectedItem, cListItem).Id
        Else
            liValue = -1
        End If
        go_Company.SaveSetting("Report:TX_Form940", "Id State", CStr(liValue))

        If Me.rdoQuestion11_Yes.Checked Then
            lsValue = "Yes"
        ElseIf Me.rdoQuestion11_No.Checked Then
            lsValue = "No"
        End If
        go_Company.SaveSetting("Report:TX_Form940", "Question B", lsValue)

        If Me.rdoQuestion12_Yes.Checked Then
            lsValue = "Yes"
        ElseIf Me.rdoQuestion12_No.Checked Then
            lsValue = "No"
        End If
        go_Company.SaveSetting("Report:TX_Form940", "Question C", lsValue)

        If Me.rdoQuestion1040_Yes.Checked Then
            lsValue = "Yes"
        Else
            lsValue = "No"
        End If
        go_Company.SaveSetting("Report:TX_ScheduleH", "Question 1040", lsValue)

        If Me.rdoQuestionPartIV_Yes.Checked Then
            lsValue = "Yes"
        Else
            lsValue = "No"
        End If
        go_Company.SaveSetting("Report:TX_ScheduleH", "Question Part IV", lsValue)

    End Sub

#End Region

#Region "Control Events"

    Private Sub rdoQuestion10_No_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoQuestion10_No.CheckedChanged, rdoQuestion10_Yes.CheckedChanged

        ' This handler runs for both radios. The state label and combo are enabled only when Yes
        ' is checked and the state list loaded; with No they are disabled but keep their
        ' selection, and Save still stores it.
        If Me.rdoQuestion10_Yes.Checked = True Then
            Me.lblQuestion10_State.Enabled = mb_StateEnabled
            Me.cboQuestion10_State.Enabled = mb_StateEnabled
        Else
            Me.lblQuestion10_State.Enabled = False
            Me.cboQuestion10_State.Enabled = False
        End If

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        Me.ShowHelp()

    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking the event handled stops the help request from going any further, so the topic
        ' opens once.
        hlpevent.Handled = True
        Me.ShowHelp()

    End Sub

    Private Sub ShowHelp()

        ' The same topic name is used by both help paths.
        Support.cGenB.ShowHelpTopic(fMain, "RpTX_ScheduleH_Setup")

    End Sub

#End Region

End Class
