' Collects up to twelve payment or deposit reminder lines on a form and packs them into a
' clsPayDeposit object held in the shared go_PayDp. On load, every combo is filled with titles
' read from the aCoDpo table and every date picker is set to the current time, while the More
' button reveals rows 5 to 12 and enlarges the form. When the send button is clicked, each checked
' row is validated and turned into a sentence from its title, its verb check box, its date and an
' optional amount. GetPayDp is then called and the form closes. The mb_frmDirty flag decides
' whether closing asks for confirmation: OK and Cancel clear it first, so only other ways of
' closing bring up the prompt.
Option Explicit On 

Imports System.Data.OleDb
Imports RenbeTix.Support.cGenB

''' <summary>
''' Each row N is made of cbN (item title), chkAN (a check box whose caption, "is due by" or "are
''' due by", becomes the sentence's verb), dpkN (due date), txtN (amount) and chkN (include the row
''' in the email). The handlers pair controls only by that shared number, so a new row needs
''' matching code in every region.
''' </summary>
Public Class frmPayDp
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Only the designer setup runs here. Combos and dates are filled later in the Load handler, so
    ''' they are still empty right after construction.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region "Variables"
    ''' <summary>
    ''' Starts True so that closing the window by any route other than OK or Cancel asks the user to
    ''' confirm. Those two buttons set it to False just before calling Close, and frm_Closing sets
    ''' it back to True when the user declines.
    ''' </summary>
    Private mb_frmDirty As Boolean = True
#End Region

#Region "Textbox - Trim Code"
    Private Sub AddressKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dpk5.KeyPress, dpk4.KeyPress, dpk3.KeyPress, dpk2.KeyPress, dpk1.KeyPress, txt9.KeyPress, txt8.KeyPress, txt12.KeyPress, txt11.KeyPress, txt10.KeyPress, txt2.KeyPress, txt1.KeyPress, txt6.KeyPress, txt5.KeyPress, txt4.KeyPress, txt3.KeyPress, txt7.KeyPress, dpk12.KeyPress, dpk11.KeyPress, dpk10.KeyPress, dpk9.KeyPress, dpk8.KeyPress, dpk7.KeyPress, dpk6.KeyPress, chkA9.KeyPress, chkA8.KeyPress, chkA7.KeyPress, chkA6.KeyPress, chkA5.KeyPress, chkA4.KeyPress, chkA3.KeyPress, chkA2.KeyPress, chkA12.KeyPress, chkA11.KeyPress, chkA10.KeyPress, chkA1.KeyPress, chk9.KeyPress, chk8.KeyPress, chk7.KeyPress, chk6.KeyPress, chk5.KeyPress, chk4.KeyPress, chk3.KeyPress, chk2.KeyPress, chk11.KeyPress, chk10.KeyPress, chk1.KeyPress, chk12.KeyPress, cb9.KeyPress, cb8.KeyPress, cb7.KeyPress, cb6.KeyPress, cb5.KeyPress, cb4.KeyPress, cb3.KeyPress, cb2.KeyPress, cb12.KeyPress, cb11.KeyPress, cb10.KeyPress, cb1.KeyPress
        ' &HD is the carriage return that Enter produces. When the user setting asks for it, Enter
        ' is turned into a Tab so focus moves to the next control. Marking the event handled stops
        ' the control from also acting on the Enter.
        If Convert.ToInt32(e.KeyChar) = &HD And go_User.Setting_TabOnEnter = True Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
        ' Once More has revealed rows 5 to 12, any key press in any of these controls keeps row
        ' 12's combo, verb button, date and amount box, plus chk5, visible.
        If Not btnMore.Enabled Then
            cb12.Visible = True
            chkA12.Visible = True
            dpk12.Visible = True
            txt12.Visible = True
            chk5.Visible = True
        End If
    End Sub

    Private Sub AddressTextValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt9.Validating, txt8.Validating, txt7.Validating, txt6.Validating, txt5.Validating, txt4.Validating, txt3.Validating, txt2.Validating, txt12.Validating, txt11.Validating, txt10.Validating, txt1.Validating
        ' Runs when focus leaves any of the twelve amount boxes, and only when the user's
        ' AutoCapitals setting is on. The box's text is replaced by what ProperNoun returns before
        ' btnOK_Click later reads it as an amount.
        If go_User.Setting_AutoCapitals Then CType(sender, TextBox).Text = ProperNoun(CType(sender, TextBox).Text)
    End Sub

#End Region

#Region "OK Button Event"
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendEmail.Click
        Dim ls1 As String = "Your "
        Dim ls3 As String = " for the amount of $"
        Dim lnSum2 As Decimal

        ' A fresh object is made on every click, so pay items filled during an earlier click that
        ' stopped on a validation message do not carry into this one. The object lives in the
        ' shared go_PayDp, which Cancel and frm_Closing also touch.
        go_PayDp = New clsPayDeposit

        ' Rows are handled in order from 1 to 12, and an unchecked row is skipped without any
        ' checks, so a blank or bad value in an unchecked row never blocks sending.
        If chk1.Checked = True Then
            ' A checked row with no title stops the whole send at once. Later rows are not
            ' examined, GetPayDp is not called and the form stays open so the user can correct it.
            If cb1.Text.Trim = "" Then
                MsgBox("You have selected a blank item to be included in the Email. You will need to unselect the blank item", 0, "Item Left Blank")
                Exit Sub
            End If
            go_PayDp.UsePayItem1 = chk1.Checked
            ' Builds the sentence from the title, the verb check box caption and the picker's
            ' displayed text, each joined by a space. With cb1 "Deposit" and chkA1 checked, the
            ' item starts "Your Deposit is due by " followed by the date as dpk1 shows it.
            go_PayDp.PayItem1 = ls1 & cb1.Text.Trim & " " & chkA1.Text.Trim & " " & dpk1.Text
            ' The amount is optional: an empty box leaves the sentence ending at the date.
            If txt1.Text.Trim <> "" Then
                ' A non-numeric amount aborts the send in the same way as a blank title. lnSum2 is
                ' shared by all rows but is always reassigned here before it is used.
                If IsNumeric(txt1.Text.Trim) Then
                    lnSum2 = CDec(txt1.Text.Trim)
                Else
                    MsgBox("Amount must be a numeric value.", 0)
                    Exit Sub
                End If
                ' Format with "0.00" gives exactly two decimals. For example, an amount of " 250 "
                ' is trimmed, converted to 250 and appended as " for the amount of $250.00", while
                ' 12.5 becomes "$12.50".
                go_PayDp.PayItem1 = go_PayDp.PayItem1 & ls3 & Format(lnSum2, "0.00")
            End If
        End If
        ' Rows 2 to 12 repeat the row 1 block exactly, apart from the control numbers and the
        ' PayItem property, so a change to the sentence or the checks has to be made in all twelve
        ' blocks.
        If chk2.Checked = True Then
            If cb2.Text.Trim = "" Then
                MsgBox("You have selected a blank item to be included in the Email. You will need to unselect the blank item", 0, "Item Left Blank")
                Exit Sub
            End If
            go_PayDp.UsePayItem2 = chk2.Checked
            go_PayDp.PayItem2 = ls1 & cb2.Text.Trim & " " & chkA2.Text.Trim & " " & dpk2.Text
            If txt2.Text.Trim <> "" Then
                If IsNumeric(txt2.Text.Trim) Then
                    lnSum2 = CDec(txt2.Text.Trim)
                Else
                    MsgBox("Amount must be a numeric value.", 0)
                    Exit Sub
                End If
                go_PayDp.PayItem2 = go_PayDp.PayItem2 & ls3 & Format(lnSum2, "0.00")
            End If
        End If
        If chk3.Checked = True Then
            If cb3.Text.Trim = "" Then
                MsgBox("You have selected a blank item to be included in the Email. You will need to unselect the blank item", 0, "Item Left Blank")
                Exit Sub
            End If
            go_PayDp.UsePayItem3 = chk3.Checked
            go_PayDp.PayItem3 = ls1 & cb3.Text.Trim & " " & chkA3.Text.Trim & " " & dpk3.Text
            If txt3.Text.Trim <> "" Then
                If IsNumeric(txt3.Text.Trim) Then
                    lnSum2 = CDec(txt3.Text.Trim)
                Else
                    MsgBox("Amount must be a numeric value.", 0)
                    Exit Sub
                End If
                go_PayDp.PayItem3 = go_PayDp.PayItem3 & ls3 & Format(lnSum2, "0.00")
            End If
        End If
        If chk4.Checked = True Then
            If cb4.Text.Trim = "" Then
                MsgBox("You have selected a blank item to be included in the Email. You will need to unselect the blank item", 0, "Item Left Blank")
                Exit Sub
            End If
            go_PayDp.UsePayItem4 = chk4.Checked
            go_PayDp.PayItem4 = ls1 & cb4.Text.Trim & " " & chkA4.Text.Trim & " " & dpk4.Text
            If txt4.Text.Trim <> "" Then
                If IsNumeric(txt4.Text.Trim) Then
                    lnSum2 = CDec(txt4.Text.Trim)
                Else
                    MsgBox("Amount must be a numeric value.", 0)
                    Exit Sub
                End If
                go_PayDp.PayItem4 = go_PayDp.PayItem4 & ls3 & Format(lnSum2, "0.00")
            End If
        End If
        ' Row 5 and the rows after it are hidden until More is pressed.
        If chk5.Checked = True Then
            If cb5.Text.Trim = "" Then
                MsgBox("You have selected a blank item to be included in the Email. You will need to unselect the blank item", 0, "Item Left Blank")
                Exit Sub
            End If
            go_PayDp.UsePayItem5 = chk5.Checked
            go_PayDp.PayItem5 = ls1 & cb5.Text.Trim & " " & chkA5.Text.Trim & " " & dpk5.Text
            If txt5.Text.Trim <> "" Then
                If IsNumeric(txt5.Text.Trim) Then
                    lnSum2 = CDec(txt5.Text.Trim)
                Else
                    MsgBox("Amount must be a numeric value.", 0)
                    Exit Sub
                End If
                go_PayDp.PayItem5 = go_PayDp.PayItem5 & ls3 & Format(lnSum2, "0.00")
            End If
        End If
        If chk6.Checked = True Then
            If cb6.Text.Trim = "" Then
                MsgBox("You have selected a blank item to be included in the Email. You will need to unselect the blank item", 0, "Item Left Blank")
                Exit Sub
            End If
            go_PayDp.UsePayItem6 = chk6.Checked
            go_PayDp.PayItem6 = ls1 & cb6.Text.Trim & " " & chkA6.Text.Trim & " " & dpk6.Text
            If txt6.Text.Trim <> "" Then
                If IsNumeric(txt6.Text.Trim) Then
                    lnSum2 = CDec(txt6.Text.Trim)
                Else
                    MsgBox("Amount must be a numeric value.", 0)
                    Exit Sub
                End If
                go_PayDp.PayItem6 = go_PayDp.PayItem6 & ls3 & Format(lnSum2, "0.00")
            End If
        End If
        If chk7.Checked = True Then
            If cb7.Text.Trim = "" Then
                MsgBox("You have selected a blank item to be included in the Email. You will need to unselect the blank item", 0, "Item Left Blank")
                Exit Sub
            End If
            go_PayDp.UsePayItem7 = chk7.Checked
            go_PayDp.PayItem7 = ls1 & cb7.Text.Trim & " " & chkA7.Text.Trim & " " & dpk7.Text
            If txt7.Text.Trim <> "" Then
                If IsNumeric(txt7.Text.Trim) Then
                    lnSum2 = CDec(txt7.Text.Trim)
                Else
                    MsgBox("Amount must be a numeric value.", 0)
                    Exit Sub
                End If
                go_PayDp.PayItem7 = go_PayDp.PayItem7 & ls3 & Format(lnSum2, "0.00")
            End If
        End If
        If chk8.Checked = True Then
            If cb8.Text.Trim = "" Then
                MsgBox("You have selected a blank item to be included in the Email. You will need to unselect the blank item", 0, "Item Left Blank")
                Exit Sub
            End If
            go_PayDp.UsePayItem8 = chk8.Checked
            go_PayDp.PayItem8 = ls1 & cb8.Text.Trim & " " & chkA8.Text.Trim & " " & dpk8.Text
            If txt8.Text.Trim <> "" Then
                If IsNumeric(txt8.Text.Trim) Then
                    lnSum2 = CDec(txt8.Text.Trim)
                Else
                    MsgBox("Amount must be a numeric value.", 0)
                    Exit Sub
                End If
                go_PayDp.PayItem8 = go_PayDp.PayItem8 & ls3 & Format(lnSum2, "0.00")
            End If
        End If
        If chk9.Checked = True Then
            If cb9.Text.Trim = "" Then
                MsgBox("You have selected a blank item to be included in the Email. You will need to unselect the blank item", 0, "Item Left Blank")
                Exit Sub
            End If
            go_PayDp.UsePayItem9 = chk9.Checked
            go_PayDp.PayItem9 = ls1 & cb9.Text.Trim & " " & chkA9.Text.Trim & " " & dpk9.Text
            If txt9.Text.Trim <> "" Then
                If IsNumeric(txt9.Text.Trim) Then
                    lnSum2 = CDec(txt9.Text.Trim)
                Else
                    MsgBox("Amount must be a numeric value.", 0)
                    Exit Sub
                End If
                go_PayDp.PayItem9 = go_PayDp.PayItem9 & ls3 & Format(lnSum2, "0.00")
            End If
        End If
        If chk10.Checked = True Then
            If cb10.Text.Trim = "" Then
                MsgBox("You have selected a blank item to be included in the Email. You will need to unselect the blank item", 0, "Item Left Blank")
                Exit Sub
            End If
            go_PayDp.UsePayItem10 = chk10.Checked
            go_PayDp.PayItem10 = ls1 & cb10.Text.Trim & " " & chkA10.Text.Trim & " " & dpk10.Text
            If txt10.Text.Trim <> "" Then
                If IsNumeric(txt10.Text.Trim) Then
                    lnSum2 = CDec(txt10.Text.Trim)
                Else
                    MsgBox("Amount must be a numeric value.", 0)
                    Exit Sub
                End If
                go_PayDp.PayItem10 = go_PayDp.PayItem10 & ls3 & Format(lnSum2, "0.00")
            End If
        End If
        If chk11.Checked = True Then
            If cb11.Text.Trim = "" Then
                MsgBox("You have selected a blank item to be included in the Email. You will need to unselect the blank item", 0, "Item Left Blank")
                Exit Sub
            End If
            go_PayDp.UsePayItem11 = chk11.Checked
            go_PayDp.PayItem11 = ls1 & cb11.Text.Trim & " " & chkA11.Text.Trim & " " & dpk11.Text
            If txt11.Text.Trim <> "" Then
                If IsNumeric(txt11.Text.Trim) Then
                    lnSum2 = CDec(txt11.Text.Trim)
                Else
                    MsgBox("Amount must be a numeric value.", 0)
                    Exit Sub
                End If
                go_PayDp.PayItem11 = go_PayDp.PayItem11 & ls3 & Format(lnSum2, "0.00")
            End If
        End If
        If chk12.Checked = True Then
            If cb12.Text.Trim = "" Then
                MsgBox("You have selected a blank item to be included in the Email. You will need to unselect the blank item", 0, "Item Left Blank")
                Exit Sub
            End If
            go_PayDp.UsePayItem12 = chk12.Checked
            go_PayDp.PayItem12 = ls1 & cb12.Text.Trim & " " & chkA12.Text.Trim & " " & dpk12.Text
            If txt12.Text.Trim <> "" Then
                If IsNumeric(txt12.Text.Trim) Then
                    lnSum2 = CDec(txt12.Text.Trim)
                Else
                    MsgBox("Amount must be a numeric value.", 0)
                    Exit Sub
                End If
                go_PayDp.PayItem12 = go_PayDp.PayItem12 & ls3 & Format(lnSum2, "0.00")
            End If
        End If
        ' Reached only when every checked row passed both checks, so GetPayDp sees a fully built
        ' object.
        go_PayDp.GetPayDp()
        ' Setting Opacity to 0 makes the window disappear straight away, before Close and the
        ' Closing event run.
        Me.Opacity = 0
        ' Clearing the flag before Close makes frm_Closing skip its "Are you sure" prompt for this
        ' deliberate close.
        mb_frmDirty = False
        Me.Close()
        ' Puts the mouse pointer back to the normal arrow once the send has finished.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

#End Region

#Region "CheckBox A"

    ''' <summary>
    ''' The caption set here is the verb that btnOK_Click inserts into the sentence, so the check
    ''' box acts as a singular or plural switch rather than an on or off choice. Each of the twelve
    ''' handlers below does the same for its own row.
    ''' </summary>
    Private Sub chkA1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkA1.CheckedChanged
        If chkA1.Checked = True Then
            chkA1.Text = "is due by"
        Else
            chkA1.Text = "are due by"
        End If
    End Sub
    Private Sub chkA2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkA2.CheckedChanged
        If chkA2.Checked = True Then
            chkA2.Text = "is due by"
        Else
            chkA2.Text = "are due by"
        End If
    End Sub
    Private Sub chkA3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkA3.CheckedChanged
        If chkA3.Checked = True Then
            chkA3.Text = "is due by"
        Else
            chkA3.Text = "are due by"
        End If
    End Sub
    Private Sub chkA4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkA4.CheckedChanged
        If chkA4.Checked = True Then
            chkA4.Text = "is due by"
        Else
            chkA4.Text = "are due by"
        End If
    End Sub
    Private Sub chkA5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkA5.CheckedChanged
        If chkA5.Checked = True Then
            chkA5.Text = "is due by"
        Else
            chkA5.Text = "are due by"
        End If
    End Sub
    Private Sub chkA6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkA6.CheckedChanged
        If chkA6.Checked = True Then
            chkA6.Text = "is due by"
        Else
            chkA6.Text = "are due by"
        End If
    End Sub
    Private Sub chkA7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkA7.CheckedChanged
        If chkA7.Checked = True Then
            chkA7.Text = "is due by"
        Else
            chkA7.Text = "are due by"
        End If
    End Sub
    Private Sub chkA8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkA8.CheckedChanged
        If chkA8.Checked = True Then
            chkA8.Text = "is due by"
        Else
            chkA8.Text = "are due by"
        End If
    End Sub

    Private Sub chkA9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkA9.CheckedChanged
        If chkA9.Checked = True Then
            chkA9.Text = "is due by"
        Else
            chkA9.Text = "are due by"
        End If
    End Sub
    Private Sub chkA10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkA10.CheckedChanged
        If chkA10.Checked = True Then
            chkA10.Text = "is due by"
        Else
            chkA10.Text = "are due by"
        End If
    End Sub
    Private Sub chkA11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkA11.CheckedChanged
        If chkA11.Checked = True Then
            chkA11.Text = "is due by"
        Else
            chkA11.Text = "are due by"
        End If
    End Sub
    Private Sub chkA12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkA12.CheckedChanged
        If chkA12.Checked = True Then
            chkA12.Text = "is due by"
        Else
            chkA12.Text = "are due by"
        End If
    End Sub

#End Region

#Region "MORE Button Event"
    ''' <summary>
    ''' Shows every control of rows 5 to 12, including their include check boxes. Rows already
    ''' visible are untouched, and nothing here hides anything again.
    ''' </summary>
    Private Sub btnMore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMore.Click
        lbl5.Visible = True
        cb5.Visible = True
        chkA5.Visible = True
        dpk5.Visible = True
        txt5.Visible = True
        lblA5.Visible = True
        lblA6.Visible = True
        lbl6.Visible = True
        cb6.Visible = True
        chkA6.Visible = True
        dpk6.Visible = True
        txt6.Visible = True
        lbl7.Visible = True
        lblA7.Visible = True
        cb7.Visible = True
        chkA7.Visible = True
        dpk7.Visible = True
        txt7.Visible = True
        lbl8.Visible = True
        cb8.Visible = True
        chkA8.Visible = True
        dpk8.Visible = True
        txt8.Visible = True
        lbl9.Visible = True
        cb9.Visible = True
        chkA9.Visible = True
        dpk9.Visible = True
        txt9.Visible = True
        lbl10.Visible = True
        cb10.Visible = True
        chkA10.Visible = True
        dpk10.Visible = True
        txt10.Visible = True
        lbl11.Visible = True
        cb11.Visible = True
        chkA11.Visible = True
        dpk11.Visible = True
        txt11.Visible = True
        lbl12.Visible = True
        cb12.Visible = True
        chkA12.Visible = True
        dpk12.Visible = True
        txt12.Visible = True
        chk5.Visible = True
        chk6.Visible = True
        chk7.Visible = True
        chk8.Visible = True
        chk9.Visible = True
        chk10.Visible = True
        chk11.Visible = True
        chk12.Visible = True
        ' 548 is the form height that makes room for the revealed rows.
        Me.Height = 548
        ' Disabling the button stops it being pressed a second time. AddressKeyPress also reads
        ' this disabled state as the sign that rows 5 to 12 are showing.
        btnMore.Enabled = False
    End Sub

#End Region

#Region "Fill Combos"
    ''' <summary>
    ''' Loads the aCoDpo table once and copies its Title values into each of the twelve combos.
    ''' Every combo therefore ends up with the same list, in the table's row order.
    ''' </summary>
    Private Sub FillCmb()
        Dim liInd As Int32
        Dim lcCmd As OleDbCommand
        Dim loDta As OleDbDataAdapter
        Dim loDrw As DataRow
        Dim loDtb As DataTable
        Dim loCmb As OleDbCommandBuilder
        Try
            lcCmd = New OleDbCommand
            lcCmd.Connection = go_Company.Connection
            ' All columns and all rows are fetched, but only Title is read below.
            lcCmd.CommandText = "SELECT * FROM aCoDpo "
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
        End Try
        loDta = New OleDbDataAdapter
        loDta.SelectCommand = lcCmd
        loCmb = New OleDbCommandBuilder(loDta)
        loDtb = New DataTable
        ' The data adapter opens the company connection for the Fill if it is closed, and returns
        ' it to its earlier state afterwards.
        loDta.Fill(loDtb)
        liInd = 0
        ' Items are added one by one rather than through a DataSource, so the combos hold the
        ' Title values themselves.
        With cb1
            .DisplayMember = "Display"
            .ValueMember = "Id"
            For Each loDrw In loDtb.Rows
                liInd = liInd + 1
                ' A title that reads "<None>" after trimming is left out of every combo. CStr
                ' requires Title to hold a value, because a DBNull cannot be converted to a string
                ' this way.
                If CStr(loDrw("Title")).Trim <> "<None>" Then
                    .Items.Add(loDrw("Title"))
                End If
            Next
        End With
        With cb2
            .DisplayMember = "Display"
            .ValueMember = "Id"
            For Each loDrw In loDtb.Rows
                liInd = liInd + 1
                If CStr(loDrw("Title")).Trim <> "<None>" Then
                    .Items.Add(loDrw("Title"))
                End If
            Next
        End With
        With cb3
            .DisplayMember = "Display"
            .ValueMember = "Id"
            For Each loDrw In loDtb.Rows
                liInd = liInd + 1
                If CStr(loDrw("Title")).Trim <> "<None>" Then
                    .Items.Add(loDrw("Title"))
                End If
            Next
        End With
        With cb4
            .DisplayMember = "Display"
            .ValueMember = "Id"
            For Each loDrw In loDtb.Rows
                liInd = liInd + 1
                If CStr(loDrw("Title")).Trim <> "<None>" Then
                    .Items.Add(loDrw("Title"))
                End If
            Next
        End With
        With cb5
            .DisplayMember = "Display"
            .ValueMember = "Id"
            For Each loDrw In loDtb.Rows
                liInd = liInd + 1
                If CStr(loDrw("Title")).Trim <> "<None>" Then
                    .Items.Add(loDrw("Title"))
                End If
            Next
        End With
        With cb6
            .DisplayMember = "Display"
            .ValueMember = "Id"
            For Each loDrw In loDtb.Rows
                liInd = liInd + 1
                If CStr(loDrw("Title")).Trim <> "<None>" Then
                    .Items.Add(loDrw("Title"))
                End If
            Next
        End With
        With cb7
            .DisplayMember = "Display"
            .ValueMember = "Id"
            For Each loDrw In loDtb.Rows
                liInd = liInd + 1
                If CStr(loDrw("Title")).Trim <> "<None>" Then
                    .Items.Add(loDrw("Title"))
                End If
            Next
        End With
        With cb8
            .DisplayMember = "Display"
            .ValueMember = "Id"
            For Each loDrw In loDtb.Rows
                liInd = liInd + 1
                If CStr(loDrw("Title")).Trim <> "<None>" Then
                    .Items.Add(loDrw("Title"))
                End If
            Next
        End With
        With cb9
            .DisplayMember = "Display"
            .ValueMember = "Id"
            For Each loDrw In loDtb.Rows
                liInd = liInd + 1
                If CStr(loDrw("Title")).Trim <> "<None>" Then
                    .Items.Add(loDrw("Title"))
                End If
            Next
        End With
        With cb10
            .DisplayMember = "Display"
            .ValueMember = "Id"
            For Each loDrw In loDtb.Rows
                liInd = liInd + 1
                If CStr(loDrw("Title")).Trim <> "<None>" Then
                    .Items.Add(loDrw("Title"))
                End If
            Next
        End With
        With cb11
            .DisplayMember = "Display"
            .ValueMember = "Id"
            For Each loDrw In loDtb.Rows
                liInd = liInd + 1
                If CStr(loDrw("Title")).Trim <> "<None>" Then
                    .Items.Add(loDrw("Title"))
                End If
            Next
        End With
        With cb12
            .DisplayMember = "Display"
            .ValueMember = "Id"
            For Each loDrw In loDtb.Rows
                liInd = liInd + 1
                If CStr(loDrw("Title")).Trim <> "<None>" Then
                    .Items.Add(loDrw("Title"))
                End If
            Next
        End With
    End Sub

#End Region

#Region "Fill Date"
    ''' <summary>
    ''' Every picker, hidden rows included, starts at the current date and time, so a row sent
    ''' without touching its picker shows today's date.
    ''' </summary>
    Private Sub FillDate()
        dpk1.Value = DateTime.Now
        dpk2.Value = DateTime.Now
        dpk3.Value = DateTime.Now
        dpk4.Value = DateTime.Now
        dpk5.Value = DateTime.Now
        dpk6.Value = DateTime.Now
        dpk7.Value = DateTime.Now
        dpk8.Value = DateTime.Now
        dpk9.Value = DateTime.Now
        dpk10.Value = DateTime.Now
        dpk11.Value = DateTime.Now
        dpk12.Value = DateTime.Now
    End Sub

#End Region

#Region "Cancel Button Event"
    ''' <summary>
    ''' Marks the shared object as cancelled and clears the dirty flag, so Close goes through
    ''' without the confirmation prompt. It does not create a new clsPayDeposit, so it sets
    ''' ClickCancel on whatever object go_PayDp holds at that moment.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        go_PayDp.ClickCancel = True
        mb_frmDirty = False
        Me.Close()
    End Sub
#End Region

#Region "Form & Click Handlers"
    ''' <summary>
    ''' The combos are filled before the dates are set, and both happen before the user can interact
    ''' with the form.
    ''' </summary>
    Private Sub frmPayDp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillCmb()
        FillDate()
    End Sub

    ''' <summary>
    ''' Only asks for confirmation when the close did not come from OK or Cancel, for example from
    ''' the window's close box.
    ''' </summary>
    Private Sub frm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim lrA As System.Windows.Forms.DialogResult
        If mb_frmDirty Then
            lrA = MessageBox.Show("Are you sure you want to exit?", "Exit", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' The flag is cleared before the answer is acted on. The Close call in the Yes branch
            ' raises this event again, and with the flag False that second pass falls straight
            ' through without prompting.
            mb_frmDirty = False
            If lrA = Windows.Forms.DialogResult.Yes Then
                ' Choosing Yes counts as a cancel in the same way as the Cancel button.
                go_PayDp.ClickCancel = True
                Me.Close()
                Exit Sub
            ElseIf lrA = Windows.Forms.DialogResult.No Then
                ' Choosing No keeps the form open and turns the flag back on, so the next attempt
                ' to close asks again.
                e.Cancel = True
                mb_frmDirty = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' These click handlers are empty. Label clicks have no effect, and removing a handler only
    ''' means dropping its Handles binding.
    ''' </summary>
    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub

    Private Sub lbl8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl8.Click

    End Sub

    Private Sub Label11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label11.Click

    End Sub

    Private Sub Label12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label12.Click

    End Sub

    Private Sub lbl11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl11.Click

    End Sub

    Private Sub lbl9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl9.Click

    End Sub

    ''' <summary>
    ''' Nothing happens when an include check box changes. Its Checked state is read only when the
    ''' send button is clicked.
    ''' </summary>
    Private Sub chk12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk12.CheckedChanged

    End Sub

    Private Sub lbl6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl6.Click

    End Sub

    Private Sub lbl10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl10.Click

    End Sub

    Private Sub lbl12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl12.Click

    End Sub

    Private Sub chk2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2.CheckedChanged

    End Sub

    Private Sub chk3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk3.CheckedChanged

    End Sub

    Private Sub chk4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk4.CheckedChanged

    End Sub

    Private Sub chk5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk5.CheckedChanged

    End Sub

    Private Sub chk6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk6.CheckedChanged

    End Sub

    Private Sub chk8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk8.CheckedChanged

    End Sub

    Private Sub chk7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk7.CheckedChanged

    End Sub

    Private Sub chk9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk9.CheckedChanged

    End Sub

    Private Sub chk10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk10.CheckedChanged

    End Sub

    Private Sub chk11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk11.CheckedChanged

    End Sub

    Private Sub chk1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk1.CheckedChanged

    End Sub
#End Region

#Region "Textbox - Text Changed Code"

    Private Sub lbl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl1.Click

    End Sub

    Private Sub lbl7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl7.Click

    End Sub

    ''' <summary>
    ''' The amount boxes are not checked while the user types. Their text is validated only in
    ''' btnOK_Click and, when AutoCapitals is on, rewritten by AddressTextValidating.
    ''' </summary>
    Private Sub txt2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt2.TextChanged

    End Sub

    Private Sub txt3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt3.TextChanged

    End Sub

    Private Sub txt4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt4.TextChanged

    End Sub

    Private Sub txt5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt5.TextChanged

    End Sub

    Private Sub txt6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt6.TextChanged

    End Sub

    Private Sub txt7_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt7.TextChanged

    End Sub

    Private Sub txt9_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt9.TextChanged

    End Sub

    Private Sub txt10_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt10.TextChanged

    End Sub

    Private Sub txt11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt11.TextChanged

    End Sub

    Private Sub txt12_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt12.TextChanged

    End Sub

    Private Sub lbl5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl5.Click

    End Sub

    Private Sub txt8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt8.TextChanged

    End Sub

    Private Sub txt1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt1.TextChanged

    End Sub

#End Region

    ''' <summary>
    ''' CheckBox25 and Label13 are not referred to anywhere else in this form's code, so these empty
    ''' handlers are their only link to it.
    ''' </summary>
    Private Sub CheckBox25_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox25.CheckedChanged

    End Sub

    Private Sub Label13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label13.Click

    End Sub
End Class
