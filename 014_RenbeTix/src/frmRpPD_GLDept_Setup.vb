' Lists the payroll or company items that can be mapped to general ledger accounts, and starts the
' department setup dialogs for the item the user picks. The category given to the constructor
' decides which tables the Load handler reads. Load fills each row with two family codes, an Id, a
' title and a Debit or Credit side. The Accounts button reads those same subitems back into a GL
' controller. It then numbers the active breakouts and opens the rounding, final or secondary
' setup dialog.
Imports RenbeTix.Support

Public Class frmRpPD_GLDept_Setup

    'Calling Object
    Private mo_Ex As clsEx

    'Parameters
    Private me_Category As cEnumB.ExCategory

    ''' <summary>
    ''' The category is the only value Load reads, so it must be set here before the form is shown.
    ''' </summary>
    Friend Sub New(ByVal ao_Ex As clsEx, ByVal ae_Category As cEnumB.ExCategory)
        InitializeComponent()
        'make this form mimic its clsEx - class since it references fields in clsEx you don't want to copy into seperate fields.
        mo_Ex = ao_Ex
        me_Category = ae_Category
    End Sub

    Private Sub frmRpPD_GeneralLedger_Dept_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Offsets the form from the main window so it opens just below and to the right of it.
        Me.Top = fMain.Top + 80
        Me.Left = fMain.Left + 40

        ' Column 3 shows subitem 3, which holds each row's title.
        lsv.Columns(3).Text = "Payroll Data"

        'Create a command on the company connection
        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim lo_Rs As OleDb.OleDbDataReader
        Dim lo_Itm As ListViewItem
        ' Every query runs on this one command, so each reader is closed before the next
        ' ExecuteReader, because ADO.NET allows only one open reader per connection.
        lo_Cmd.Connection = go_Company.Connection

        'Populate the codes
        Select Case me_Category
            Case cEnumB.ExCategory.Payroll
                ' Every row has the same layout: subitem 0 is the category family, 1 the item
                ' family, 2 the Id, 3 the title and 4 the ledger side. btnAccounts_Click reads
                ' subitems 1 to 4 by position, so the order of these Add calls must not change.
                lo_Cmd.CommandText = "SELECT Id, Title FROM aCoInc WHERE Status = " & cEnumB.Status.Active & " ORDER BY ListPosition"
                lo_Rs = lo_Cmd.ExecuteReader()
                While lo_Rs.Read()
                    lo_Itm = New ListViewItem
                    ' The enum converts to its numeric text, which btnAccounts_Click turns back
                    ' into a family value with CType.
                    lo_Itm.SubItems(0).Text = cEnumB.ExFamily.Income
                    lo_Itm.SubItems.Add(cEnumB.ExFamily.Income)
                    lo_Itm.SubItems.Add(CType(lo_Rs.Item("Id"), String))
                    lo_Itm.SubItems.Add(CType(lo_Rs.Item("Title"), String))
                    lo_Itm.SubItems.Add("Debit")
                    lsv.Items.Add(lo_Itm)
                End While
                lo_Rs.Close()
                ' Only employer-paid deductions are listed here, on the Debit side.
                lo_Cmd.CommandText = "SELECT Id, Title FROM aCoDed WHERE Status = " & cEnumB.Status.Active & " AND Payer = " & cEnumB.ExPayerType.Employer & " ORDER BY ListPosition"
                lo_Rs = lo_Cmd.ExecuteReader()
                While lo_Rs.Read()
                    lo_Itm = New ListViewItem
                    lo_Itm.SubItems(0).Text = cEnumB.ExFamily.Income
                    lo_Itm.SubItems.Add(cEnumB.ExFamily.Deduction)
                    lo_Itm.SubItems.Add(CType(lo_Rs.Item("Id"), String))
                    lo_Itm.SubItems.Add(CType(lo_Rs.Item("Title"), String))
                    lo_Itm.SubItems.Add("Debit")
                    lsv.Items.Add(lo_Itm)
                End While
                lo_Rs.Close()
                ' Net Pay is one fixed row with Id "1", not read from a table.
                lo_Itm = New ListViewItem
                lo_Itm.SubItems(0).Text = cEnumB.ExFamily.Income
                lo_Itm.SubItems.Add(cEnumB.ExFamily.Net_pay)
                lo_Itm.SubItems.Add("1")
                lo_Itm.SubItems.Add("Net Pay")
                lo_Itm.SubItems.Add("Credit")
                lsv.Items.Add(lo_Itm)
                ' This query has no Payer filter, so every active deduction is listed again, this
                ' time as a Tax row on the Credit side.
                lo_Cmd.CommandText = "SELECT Id, Title FROM aCoDed WHERE Status = " & cEnumB.Status.Active & " ORDER BY ListPosition"
                lo_Rs = lo_Cmd.ExecuteReader()
                While lo_Rs.Read()
                    lo_Itm = New ListViewItem
                    lo_Itm.SubItems(0).Text = cEnumB.ExFamily.Income
                    lo_Itm.SubItems.Add(cEnumB.ExFamily.Tax)
                    lo_Itm.SubItems.Add(CType(lo_Rs.Item("Id"), String))
                    lo_Itm.SubItems.Add(CType(lo_Rs.Item("Title"), String))
                    lo_Itm.SubItems.Add("Credit")
                    lsv.Items.Add(lo_Itm)
                End While
                lo_Rs.Close()
                lo_Cmd.CommandText = "SELECT Id, Title, ReportCode FROM aCoInc WHERE Status = " & cEnumB.Status.Active & " ORDER BY ListPosition"
                lo_Rs = lo_Cmd.ExecuteReader()
                While lo_Rs.Read()
                    ' Only rows with bit 1024 set in ReportCode are added. For example, ReportCode
                    ' 1030 (1024 + 6) gives 1024 and is listed, while 6 gives 0 and is skipped.
                    If (CType(lo_Rs.Item("ReportCode"), Integer) And 1024) = 1024 Then
                        'FUTA expenses
                        lo_Itm = New ListViewItem
                        lo_Itm.SubItems(0).Text = cEnumB.ExFamily.Income
                        lo_Itm.SubItems.Add(cEnumB.ExFamily.Expense)
                        lo_Itm.SubItems.Add(CType(lo_Rs.Item("Id"), String))
                        lo_Itm.SubItems.Add(CType(lo_Rs.Item("Title"), String))
                        lo_Itm.SubItems.Add("Credit")
                        lsv.Items.Add(lo_Itm)
                    End If
                End While
                lo_Rs.Close()

                ' Two fixed closing rows, both with Id "1": a rounding row on the Debit side and a
                ' self-balancing row on the Credit side.
                lo_Itm = New ListViewItem
                lo_Itm.SubItems(0).Text = cEnumB.ExFamily.Income
                lo_Itm.SubItems.Add(cEnumB.ExFamily.Rounding)
                lo_Itm.SubItems.Add("1")
                lo_Itm.SubItems.Add("Adjustment for Rounding")
                lo_Itm.SubItems.Add("Debit")
                lsv.Items.Add(lo_Itm)
                lo_Itm = New ListViewItem
                lo_Itm.SubItems(0).Text = cEnumB.ExFamily.Income
                lo_Itm.SubItems.Add(cEnumB.ExFamily.Self_balancing)
                lo_Itm.SubItems.Add("1")
                lo_Itm.SubItems.Add("Adjustment for Rounding")
                lo_Itm.SubItems.Add("Credit")
                lsv.Items.Add(lo_Itm)

            Case cEnumB.ExCategory.Company
                ' The company branch follows the same pattern as the payroll branch, using the
                ' company and tax tables.
                lo_Cmd.CommandText = "SELECT Id, Title FROM aCoCmp WHERE Status = " & cEnumB.Status.Active & " ORDER BY ListPosition"
                lo_Rs = lo_Cmd.ExecuteReader()
                While lo_Rs.Read()
                    lo_Itm = New ListViewItem
                    lo_Itm.SubItems(0).Text = cEnumB.ExFamily.Company
                    lo_Itm.SubItems.Add(cEnumB.ExFamily.Resource)
                    lo_Itm.SubItems.Add(CType(lo_Rs.Item("Id"), String))
                    lo_Itm.SubItems.Add(CType(lo_Rs.Item("Title"), String))
                    lo_Itm.SubItems.Add("Debit")
                    lsv.Items.Add(lo_Itm)
                End While
                lo_Rs.Close()

                lo_Itm = New ListViewItem
                lo_Itm.SubItems(0).Text = cEnumB.ExFamily.Company
                lo_Itm.SubItems.Add(cEnumB.ExFamily.Net_pay)
                lo_Itm.SubItems.Add("1")
                lo_Itm.SubItems.Add("Net Pay")
                lo_Itm.SubItems.Add("Credit")
                lsv.Items.Add(lo_Itm)
                lo_Cmd.CommandText = "SELECT Id, Title FROM aCoTax WHERE Status = " & cEnumB.Status.Active & " ORDER BY ListPosition"
                lo_Rs = lo_Cmd.ExecuteReader()
                While lo_Rs.Read()
                    lo_Itm = New ListViewItem
                    lo_Itm.SubItems(0).Text = cEnumB.ExFamily.Company
                    lo_Itm.SubItems.Add(cEnumB.ExFamily.Liability)
                    lo_Itm.SubItems.Add(CType(lo_Rs.Item("Id"), String))
                    lo_Itm.SubItems.Add(CType(lo_Rs.Item("Title"), String))
                    lo_Itm.SubItems.Add("Credit")
                    lsv.Items.Add(lo_Itm)
                End While
                lo_Rs.Close()

                lo_Cmd.CommandText = "SELECT Id, Title, ReportCode FROM aCoCmp WHERE Status = " & cEnumB.Status.Active & " ORDER BY ListPosition"
                lo_Rs = lo_Cmd.ExecuteReader()
                While lo_Rs.Read()
                    ' Uses the same bit 1024 test on ReportCode as the payroll branch.
                    If (CType(lo_Rs.Item("ReportCode"), Integer) And 1024) = 1024 Then
                        'FUTA expenses
                        lo_Itm = New ListViewItem
                        lo_Itm.SubItems(0).Text = cEnumB.ExFamily.Company
                        lo_Itm.SubItems.Add(cEnumB.ExFamily.Expense)
                        lo_Itm.SubItems.Add(CType(lo_Rs.Item("Id"), String))
                        lo_Itm.SubItems.Add(CType(lo_Rs.Item("Title"), String))
                        lo_Itm.SubItems.Add("Credit")
                        lsv.Items.Add(lo_Itm)
                    End If
                End While
                lo_Rs.Close()

                ' Same pair of fixed rounding and self-balancing rows as the payroll branch,
                ' tagged with the Company family.
                lo_Itm = New ListViewItem
                lo_Itm.SubItems(0).Text = cEnumB.ExFamily.Company
                lo_Itm.SubItems.Add(cEnumB.ExFamily.Rounding)
                lo_Itm.SubItems.Add("1")
                lo_Itm.SubItems.Add("Adjustment for Rounding")
                lo_Itm.SubItems.Add("Debit")
                lsv.Items.Add(lo_Itm)
                lo_Itm = New ListViewItem
                lo_Itm.SubItems(0).Text = cEnumB.ExFamily.Company
                lo_Itm.SubItems.Add(cEnumB.ExFamily.Self_balancing)
                lo_Itm.SubItems.Add("1")
                lo_Itm.SubItems.Add("Adjustment for Rounding")
                lo_Itm.SubItems.Add("Credit")
                lsv.Items.Add(lo_Itm)

        End Select

        ' Both branches always add their fixed rows, so item 0 exists for either category.
        ' Selecting it means btnAccounts_Click has a selected row to read.
        lsv.Items(0).Selected = True

    End Sub

    Private Sub btnAccounts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccounts.Click
        Dim ln_Top As Integer
        Dim lo_Breakout As clsRpBreakout
        Dim lo_GLCon As New clsRpPD_GLDept.GLController

        'Populate the controller for this report
        With lo_GLCon
            'Breakouts [last breakout = corp - lvl 5]
            ReDim .Level(5)
            'Base categories
            .Category = me_Category
            ' Reads the selected row back by subitem position, so a row must be selected. The
            ' numeric texts written at Load convert back with CType.
            .ItemFamily = CType(lsv.SelectedItems(0).SubItems(1).Text, cEnum.ExFamily)
            .IdItem = CType(lsv.SelectedItems(0).SubItems(2).Text, Integer)
            .ItemTitle = lsv.SelectedItems(0).SubItems(3).Text
            .ItemType = lsv.SelectedItems(0).SubItems(4).Text
            'Set all existing break outs to the 1 (hard coded number that set the 
            'button to all
            For ln_Top = 0 To 5
                ' Each of the six slots, 0 to 5, starts at Id 1, which the button treats as all.
                .Level(ln_Top).Id = 1
            Next
            ' Setup starts at level 1. This is compared with TopLevel below to choose between the
            ' final and secondary dialog.
            .CurrentLevel = 1
        End With
        'Start the first set up screen
        Select Case lo_GLCon.ItemFamily
            ' Rounding families go straight to the rounding dialog and skip the breakout count.
            Case cEnum.ExFamily.Income_Rounding, cEnum.ExFamily.Expense_Rounding
                'Rounding
                Dim lfrm_Form As New frmRpPD_GLDept_SetupRound(lo_GLCon, Me.Location)
                ' ShowDialog blocks until the dialog closes. The form is disposed right after
                ' because it was shown modally.
                lfrm_Form.ShowDialog()
                lfrm_Form.Dispose()
            Case Else
                'populate the GL data tables layer/ Id combinations
                ln_Top = 0
                ' Only active breakouts are numbered, from 1 upward, so slot 0 is never filled
                ' here. Level is sized 0 to 5, so up to five active breakouts fit.
                For Each lo_Breakout In go_RpController.BreakoutAL
                    If lo_Breakout.Status = cEnum.Status.Active Then
                        ln_Top += 1
                        lo_GLCon.Level(ln_Top).Breakout = lo_Breakout.Breakout
                    End If
                Next
                ' TopLevel is the number of active breakouts. With one active breakout, TopLevel 1
                ' equals CurrentLevel 1, so the final dialog opens at once. With three, the
                ' secondary dialog opens. With none, TopLevel 0 does not equal 1, so the secondary
                ' dialog also opens.
                lo_GLCon.TopLevel = ln_Top
                If lo_GLCon.CurrentLevel = lo_GLCon.TopLevel Then
                    ' The final dialog gets the same controller plus this form's location, so it
                    ' can place itself near this window.
                    Dim lfrm_Form As New frmRpPD_GLDept_SetupFinal(lo_GLCon, Me.Location)
                    lfrm_Form.ShowDialog()
                    lfrm_Form.Dispose()
                Else
                    ' The secondary dialog gets the same controller, with CurrentLevel still at 1
                    ' and TopLevel set above.
                    Dim lfrm_Form As New frmRpPD_GLDept_SetupSecondary(lo_GLCon, Me.Location)
                    lfrm_Form.ShowDialog()
                    lfrm_Form.Dispose()
                End If
        End Select
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closes only this form. Any dialog it opened has already been closed and disposed,
        ' because each was shown modally.
        Me.Close()
    End Sub

    'Button to the help system
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' Uses the same shared help routine as the F1 handler, so the button and the key open one
        ' topic.
        ShowHelp()
    End Sub
    'F1 catch help
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marks the F1 request handled so Windows Forms does no help processing of its own beyond
        ' the topic shown below.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    'The central shared help system
    Private Overloads Sub ShowHelp()
        ' The topic key matches this form's name, and both help entry points route through here.
        cGenB.ShowHelpTopic(fMain, "RpPD_GLDept_Setup")
    End Sub

End Class
