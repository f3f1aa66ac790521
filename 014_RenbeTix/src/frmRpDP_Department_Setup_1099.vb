' Lets the user lay out a 1099 report by dragging items onto a grid of drop boxes with up to 3
' rows and 11 columns. The items come from four source lists: active compensations, fixed 1099
' boxes, active taxes and deductions, and fixed totals. All layout state lives in the shared
' go_RpController: its RpItemAL holds the placed items and its BreakoutAL holds the breakout
' choices. The form edits those lists in place and calls Save only from btnOK_Click. Placed items
' are never deleted from RpItemAL here; removing or replacing an item sets its Status to Removed,
' and only Active items appear in the grid. Load must fill RpItemAL before FillDropBoxes reads it,
' and must set mb_Active before SetDropBoxes will act.
Option Explicit On 

Public Class frmRpDP_Department_Setup_1099

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' The link label opens the breakout editor.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ModifyBreakout()
    End Sub
    ''' <summary>
    ''' Shows the breakout editor as a modal dialog and disposes it once it closes. FillBreakout
    ''' then re-reads go_RpController.BreakoutAL, so the list box and the page check box show what
    ''' the list now holds.
    ''' </summary>
    Private Sub ModifyBreakout()
        Dim lo_Form As New frmRpDP_Breakout_Setup
        lo_Form.ShowDialog()
        lo_Form.Dispose()
        FillBreakout()
    End Sub
    ''' <summary>
    ''' Copies the controller's settings into the controls and loads the breakout list. It then
    ''' builds the four source lists from the database and fixed values, loads the placed items and
    ''' shows them in the grid.
    ''' </summary>
    Private Sub frmRpDP_Department_Setup_Load( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs _
        ) Handles MyBase.Load
        
        ' One command object is reused for three queries, and each reader is closed before the
        ' next ExecuteReader on the same connection.
        Dim lo_Cm As New OleDb.OleDbCommand
        Dim lo_Dr As OleDb.OleDbDataReader
        Dim lo_Rx As clsRpItem

        lo_Cm.Connection = go_Company.Connection

        With go_RpController
            txtTitle.Text = .Title
            txtButton.Text = .ButtonText

            ' The controller stores the highest zero-based row and column index, while the
            ' spinners show counts. For example, LinesPerRow 2 shows as 3. SetDropBoxes and
            ' btnOK_Click subtract the 1 again.
            nudLines.Value = .LinesPerRow + 1
            nudColumns.Value = .ColumnsPerPage + 1

            ' MiscIntA holds the page option as an integer, and CBool treats any nonzero value as
            ' checked.
            chkPage.Checked = CBool(.MiscIntA)

            ' The controller loads its own breakout list first, because the form's FillBreakout on
            ' the next line only reads BreakoutAL.
            .FillBreakout()
        End With

        FillBreakout()
        ' Setting nudLines and nudColumns above already raised ValueChanged. SetDropBoxes ignored
        ' those calls while mb_Active was False, so the grid is set up once here with both values
        ' in place.
        mb_Active = True
        SetDropBoxes()

        '*** Compensations
        lo_Cm.CommandText = _
            "SELECT Id, Title, Abbreviation, Calculation FROM aCoCmp " & _
            "WHERE Status = " & CInt(Support.cEnum.Status.Active) & _
            " ORDER BY ListPosition"
        ' Reads only active compensations, in ListPosition order; the status number is
        ' concatenated into the SQL text.
        lo_Dr = lo_Cm.ExecuteReader

        lstCmp.Items.Clear()
        ' The list boxes hold clsRpItem objects, and DisplayMember makes each row show the item's
        ' Title.
        lstCmp.DisplayMember = "Title"

        ' Each compensation yields one amount item. Calculation 1, 2 or 5 adds a second item for
        ' hours, pieces or sales. For example, Title "Bonus", Abbreviation "BONUS" and Calculation
        ' 2 adds "Bonus (Pieces)" with abbreviation "Pcs: BON". Any other Calculation value adds
        ' nothing more.
        Do While lo_Dr.Read
            '*** Financial item
            lo_Rx = New clsRpItem
            lo_Rx.Title = CStr(lo_Dr.Item("Title"))
            lo_Rx.Abbreviation = CStr(lo_Dr.Item("Abbreviation"))
            lo_Rx.Family = Support.cEnumB.RpItemFamily.PayrollSummaryCmp
            ' CShort throws an overflow error if an Id exceeds the Short range.
            lo_Rx.IdItem = CShort(lo_Dr.Item("Id"))
            lstCmp.Items.Add(lo_Rx)

            ' The second item keeps the same IdItem as the amount item and differs from it by
            ' Family. All three cases use family PayrollSummaryHrs, so hours, pieces and sales
            ' items differ from each other only by title and abbreviation.
            Select Case CInt(lo_Dr.Item("Calculation"))
                Case 1
                    lo_Rx = New clsRpItem
                    lo_Rx.Title = CStr(lo_Dr.Item("Title")) & " (Hours)"
                    lo_Rx.Abbreviation = _
                        "Hrs: " & Strings.Left(CStr(lo_Dr.Item("Abbreviation")), 3)
                    lo_Rx.Family = Support.cEnumB.RpItemFamily.PayrollSummaryHrs
                    lo_Rx.IdItem = CShort(lo_Dr.Item("Id"))
                    lstCmp.Items.Add(lo_Rx)
                Case 2
                    lo_Rx = New clsRpItem
                    lo_Rx.Title = CStr(lo_Dr.Item("Title")) & " (Pieces)"
                    lo_Rx.Abbreviation = _
                        "Pcs: " & Strings.Left(CStr(lo_Dr.Item("Abbreviation")), 3)
                    lo_Rx.Family = Support.cEnumB.RpItemFamily.PayrollSummaryHrs
                    lo_Rx.IdItem = CShort(lo_Dr.Item("Id"))
                    lstCmp.Items.Add(lo_Rx)
                Case 5
                    lo_Rx = New clsRpItem
                    lo_Rx.Title = CStr(lo_Dr.Item("Title")) & " (Sales)"
                    lo_Rx.Abbreviation = _
                        "Sls: " & Strings.Left(CStr(lo_Dr.Item("Abbreviation")), 3)
                    lo_Rx.Family = Support.cEnumB.RpItemFamily.PayrollSummaryHrs
                    lo_Rx.IdItem = CShort(lo_Dr.Item("Id"))
                    lstCmp.Items.Add(lo_Rx)
            End Select
        Loop
        ' The reader must be closed here because the same command and connection run the tax query
        ' next.
        lo_Dr.Close()


        '*** 1099 Boxes
        lstBox.Items.Clear()
        ' Builds a fixed list of 1099 boxes. Each Title is the form name, a tab, then the box text
        ' from cGenB, and IdItem is the box's enum value. The list follows the order of the blocks
        ' below, not enum order: MISC boxes 1–7 and 9–11, INT 40–41, DIV 20–28, R 50, then ANY 60,
        ' 62, 63, 61, 70 and 71.
        lstBox.DisplayMember = "Title"

        lo_Rx = New clsRpItem
        lo_Rx.Title = "MISC" & vbTab & Support.cGenB.Form1099BoxAsString(Support.cEnum.Form1099Box.Box1)
        lo_Rx.Abbreviation = Support.cGenB.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.Box1)
        lo_Rx.Family = Support.cEnumB.RpItemFamily.Form1099Box
        lo_Rx.IdItem = Support.cEnum.Form1099Box.Box1
        lstBox.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "MISC" & vbTab & Support.cGenB.Form1099BoxAsString(Support.cEnum.Form1099Box.Box2)
        lo_Rx.Abbreviation = Support.cGenB.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.Box2)
        lo_Rx.Family = Support.cEnumB.RpItemFamily.Form1099Box
        lo_Rx.IdItem = Support.cEnum.Form1099Box.Box2
        lstBox.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "MISC" & vbTab & Support.cGenB.Form1099BoxAsString(Support.cEnum.Form1099Box.Box3)
        lo_Rx.Abbreviation = Support.cGenB.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.Box3)
        lo_Rx.Family = Support.cEnumB.RpItemFamily.Form1099Box
        lo_Rx.IdItem = Support.cEnum.Form1099Box.Box3
        lstBox.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "MISC" & vbTab & Support.cGenB.Form1099BoxAsString(Support.cEnum.Form1099Box.Box4)
        lo_Rx.Abbreviation = Support.cGenB.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.Box4)
        lo_Rx.Family = Support.cEnumB.RpItemFamily.Form1099Box
        lo_Rx.IdItem = Support.cEnum.Form1099Box.Box4
        lstBox.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "MISC" & vbTab & Support.cGenB.Form1099BoxAsString(Support.cEnum.Form1099Box.Box5)
        lo_Rx.Abbreviation = Support.cGenB.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.Box5)
        lo_Rx.Family = Support.cEnumB.RpItemFamily.Form1099Box
        lo_Rx.IdItem = Support.cEnum.Form1099Box.Box5
        lstBox.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "MISC" & vbTab & Support.cGenB.Form1099BoxAsString(Support.cEnum.Form1099Box.Box6)
        lo_Rx.Abbreviation = Support.cGenB.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.Box6)
        lo_Rx.Family = Support.cEnumB.RpItemFamily.Form1099Box
        lo_Rx.IdItem = Support.cEnum.Form1099Box.Box6
        lstBox.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "MISC" & vbTab & Support.cGenB.Form1099BoxAsString(Support.cEnum.Form1099Box.Box7)
        lo_Rx.Abbreviation = Support.cGenB.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.Box7)
        lo_Rx.Family = Support.cEnumB.RpItemFamily.Form1099Box
        lo_Rx.IdItem = Support.cEnum.Form1099Box.Box7
        lstBox.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "MISC" & vbTab & Support.cGenB.Form1099BoxAsString(Support.cEnum.Form1099Box.Box9)
        lo_Rx.Abbreviation = Support.cGenB.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.Box9)
        lo_Rx.Family = Support.cEnumB.RpItemFamily.Form1099Box
        lo_Rx.IdItem = Support.cEnum.Form1099Box.Box9
        lstBox.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "MISC" & vbTab & Support.cGenB.Form1099BoxAsString(Support.cEnum.Form1099Box.Box10)
        lo_Rx.Abbreviation = Support.cGenB.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.Box10)
        lo_Rx.Family = Support.cEnumB.RpItemFamily.Form1099Box
        lo_Rx.IdItem = Support.cEnum.Form1099Box.Box10
        lstBox.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "MISC" & vbTab & Support.cGenB.Form1099BoxAsString(Support.cEnum.Form1099Box.Box11)
        lo_Rx.Abbreviation = Support.cGenB.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.Box11)
        lo_Rx.Family = Support.cEnumB.RpItemFamily.Form1099Box
        lo_Rx.IdItem = Support.cEnum.Form1099Box.Box11
        lstBox.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "INT" & vbTab & Support.cGenB.Form1099BoxAsString(Support.cEnum.Form1099Box.Box40)
        lo_Rx.Abbreviation = Support.cGenB.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.Box40)
        lo_Rx.Family = Support.cEnumB.RpItemFamily.Form1099Box
        lo_Rx.IdItem = Support.cEnum.Form1099Box.Box40
        lstBox.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "INT" & vbTab & Support.cGenB.Form1099BoxAsString(Support.cEnum.Form1099Box.Box41)
        lo_Rx.Abbreviation = Support.cGenB.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.Box41)
        lo_Rx.Family = Support.cEnumB.RpItemFamily.Form1099Box
        lo_Rx.IdItem = Support.cEnum.Form1099Box.Box41
        lstBox.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "DIV" & vbTab & Support.cGenB.Form1099BoxAsString(Support.cEnum.Form1099Box.Box20)
        lo_Rx.Abbreviation = Support.cGenB.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.Box20)
        lo_Rx.Family = Support.cEnumB.RpItemFamily.Form1099Box
        lo_Rx.IdItem = Support.cEnum.Form1099Box.Box20
        lstBox.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "DIV" & vbTab & Support.cGenB.Form1099BoxAsString(Support.cEnum.Form1099Box.Box21)
        lo_Rx.Abbreviation = Support.cGenB.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.Box21)
        lo_Rx.Family = Support.cEnumB.RpItemFamily.Form1099Box
        lo_Rx.IdItem = Support.cEnum.Form1099Box.Box21
        lstBox.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "DIV" & vbTab & Support.cGenB.Form1099BoxAsString(Support.cEnum.Form1099Box.Box22)
        lo_Rx.Abbreviation = Support.cGenB.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.Box22)
        lo_Rx.Family = Support.cEnumB.RpItemFamily.Form1099Box
        lo_Rx.IdItem = Support.cEnum.Form1099Box.Box22
        lstBox.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "DIV" & vbTab & Support.cGenB.Form1099BoxAsString(Support.cEnum.Form1099Box.Box23)
        lo_Rx.Abbreviation = Support.cGenB.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.Box23)
        lo_Rx.Family = Support.cEnumB.RpItemFamily.Form1099Box
        lo_Rx.IdItem = Support.cEnum.Form1099Box.Box23
        lstBox.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "DIV" & vbTab & Support.cGenB.Form1099BoxAsString(Support.cEnum.Form1099Box.Box24)
        lo_Rx.Abbreviation = Support.cGenB.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.Box24)
        lo_Rx.Family = Support.cEnumB.RpItemFamily.Form1099Box
        lo_Rx.IdItem = Support.cEnum.Form1099Box.Box24
        lstBox.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "DIV" & vbTab & Support.cGenB.Form1099BoxAsString(Support.cEnum.Form1099Box.Box25)
        lo_Rx.Abbreviation = Support.cGenB.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.Box25)
        lo_Rx.Family = Support.cEnumB.RpItemFamily.Form1099Box
        lo_Rx.IdItem = Support.cEnum.Form1099Box.Box25
        lstBox.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "DIV" & vbTab & Support.cGenB.Form1099BoxAsString(Support.cEnum.Form1099Box.Box26)
        lo_Rx.Abbreviation = Support.cGenB.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.Box26)
        lo_Rx.Family = Support.cEnumB.RpItemFamily.Form1099Box
        lo_Rx.IdItem = Support.cEnum.Form1099Box.Box26
        lstBox.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "DIV" & vbTab & Support.cGenB.Form1099BoxAsString(Support.cEnum.Form1099Box.Box27)
        lo_Rx.Abbreviation = Support.cGenB.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.Box27)
        lo_Rx.Family = Support.cEnumB.RpItemFamily.Form1099Box
        lo_Rx.IdItem = Support.cEnum.Form1099Box.Box27
        lstBox.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "DIV" & vbTab & Support.cGenB.Form1099BoxAsString(Support.cEnum.Form1099Box.Box28)
        lo_Rx.Abbreviation = Support.cGenB.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.Box28)
        lo_Rx.Family = Support.cEnumB.RpItemFamily.Form1099Box
        lo_Rx.IdItem = Support.cEnum.Form1099Box.Box28
        lstBox.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "R" & vbTab & Support.cGenB.Form1099BoxAsString(Support.cEnum.Form1099Box.Box50)
        lo_Rx.Abbreviation = Support.cGenB.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.Box50)
        lo_Rx.Family = Support.cEnumB.RpItemFamily.Form1099Box
        lo_Rx.IdItem = Support.cEnum.Form1099Box.Box50
        lstBox.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "ANY" & vbTab & Support.cGenB.Form1099BoxAsString(Support.cEnum.Form1099Box.Box60)
        lo_Rx.Abbreviation = Support.cGenB.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.Box60)
        lo_Rx.Family = Support.cEnumB.RpItemFamily.Form1099Box
        lo_Rx.IdItem = Support.cEnum.Form1099Box.Box60
        lstBox.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "ANY" & vbTab & Support.cGenB.Form1099BoxAsString(Support.cEnum.Form1099Box.Box62)
        lo_Rx.Abbreviation = Support.cGenB.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.Box62)
        lo_Rx.Family = Support.cEnumB.RpItemFamily.Form1099Box
        lo_Rx.IdItem = Support.cEnum.Form1099Box.Box62
        lstBox.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "ANY" & vbTab & Support.cGenB.Form1099BoxAsString(Support.cEnum.Form1099Box.Box63)
        lo_Rx.Abbreviation = Support.cGenB.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.Box63)
        lo_Rx.Family = Support.cEnumB.RpItemFamily.Form1099Box
        lo_Rx.IdItem = Support.cEnum.Form1099Box.Box63
        lstBox.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "ANY" & vbTab & Support.cGenB.Form1099BoxAsString(Support.cEnum.Form1099Box.Box61)
        lo_Rx.Abbreviation = Support.cGenB.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.Box61)
        lo_Rx.Family = Support.cEnumB.RpItemFamily.Form1099Box
        lo_Rx.IdItem = Support.cEnum.Form1099Box.Box61
        lstBox.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "ANY" & vbTab & Support.cGenB.Form1099BoxAsString(Support.cEnum.Form1099Box.Box70)
        lo_Rx.Abbreviation = Support.cGenB.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.Box70)
        lo_Rx.Family = Support.cEnumB.RpItemFamily.Form1099Box
        lo_Rx.IdItem = Support.cEnum.Form1099Box.Box70
        lstBox.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "ANY" & vbTab & Support.cGenB.Form1099BoxAsString(Support.cEnum.Form1099Box.Box71)
        lo_Rx.Abbreviation = Support.cGenB.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.Box71)
        lo_Rx.Family = Support.cEnumB.RpItemFamily.Form1099Box
        lo_Rx.IdItem = Support.cEnum.Form1099Box.Box71
        lstBox.Items.Add(lo_Rx)


        '*** Taxes
        lo_Cm.CommandText = _
            "SELECT Id, Title, Abbreviation FROM aCoTax " & _
            "WHERE TaxDed = " & Support.cEnum.TaxSchedule.Tax & _
            " AND Id = IdHook AND Status = " & CInt(Support.cEnum.Status.Active) & _
            " ORDER BY ListPosition"
        ' Taxes are limited to active rows whose Id equals their IdHook.
        lo_Dr = lo_Cm.ExecuteReader

        ' lstTax is cleared only here. The deductions query below appends to the same list, so
        ' taxes come first and deductions follow.
        lstTax.Items.Clear()
        lstTax.DisplayMember = "Title"

        Do While lo_Dr.Read
            '*** Financial item
            lo_Rx = New clsRpItem
            lo_Rx.Title = CStr(lo_Dr.Item("Title"))
            lo_Rx.Abbreviation = CStr(lo_Dr.Item("Abbreviation"))
            lo_Rx.Family = Support.cEnumB.RpItemFamily.PayrollSummaryTax
            lo_Rx.IdItem = CShort(lo_Dr.Item("Id"))
            lstTax.Items.Add(lo_Rx)
        Loop
        lo_Dr.Close()

        '*** Deductions
        lo_Cm.CommandText = _
            "SELECT Id, Title, Abbreviation FROM aCoTax " & _
            "WHERE TaxDed = " & Support.cEnum.TaxSchedule.Ded & _
            " AND Status = " & CInt(Support.cEnum.Status.Active) & _
            " ORDER BY ListPosition"
        ' Deductions have no IdHook filter, so every active deduction row is listed.
        lo_Dr = lo_Cm.ExecuteReader

        Do While lo_Dr.Read
            '*** Financial item
            lo_Rx = New clsRpItem
            lo_Rx.Title = CStr(lo_Dr.Item("Title"))
            lo_Rx.Abbreviation = CStr(lo_Dr.Item("Abbreviation"))
            lo_Rx.Family = Support.cEnumB.RpItemFamily.PayrollSummaryDed
            lo_Rx.IdItem = CShort(lo_Dr.Item("Id"))
            ' Deductions share lstTax with taxes; their family, PayrollSummaryDed, is what marks
            ' them as deductions.
            lstTax.Items.Add(lo_Rx)
        Loop
        lo_Dr.Close()

        '*** Other
        lstOther.Items.Clear()
        ' Fixed summary totals whose IdItem values come from RpItemPayrollSummaryOther rather than
        ' from the database.
        lstOther.DisplayMember = "Title"

        lo_Rx = New clsRpItem
        lo_Rx.Title = "Total Compensation"
        lo_Rx.Abbreviation = "Tot Cmp"
        lo_Rx.Family = Support.cEnumB.RpItemFamily.PayrollSummaryOther
        lo_Rx.IdItem = Support.cEnumB.RpItemPayrollSummaryOther.Compensation
        lstOther.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "Total Form 1099-MISC Compensation"
        lo_Rx.Abbreviation = "MISC Cmp"
        lo_Rx.Family = Support.cEnumB.RpItemFamily.PayrollSummaryOther
        lo_Rx.IdItem = Support.cEnumB.RpItemPayrollSummaryOther.CompensationMISC
        lstOther.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "Total Form 1099-DIV Compensation"
        lo_Rx.Abbreviation = "DIV Cmp"
        lo_Rx.Family = Support.cEnumB.RpItemFamily.PayrollSummaryOther
        lo_Rx.IdItem = Support.cEnumB.RpItemPayrollSummaryOther.CompensationDIV
        lstOther.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "Total Form 1099-INT Compensation"
        lo_Rx.Abbreviation = "INT Cmp"
        lo_Rx.Family = Support.cEnumB.RpItemFamily.PayrollSummaryOther
        lo_Rx.IdItem = Support.cEnumB.RpItemPayrollSummaryOther.CompensationINT
        lstOther.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "Total Form 1099-R Compensation"
        lo_Rx.Abbreviation = "R Cmp"
        lo_Rx.Family = Support.cEnumB.RpItemFamily.PayrollSummaryOther
        lo_Rx.IdItem = Support.cEnumB.RpItemPayrollSummaryOther.CompensationR
        lstOther.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "Net Pay"
        lo_Rx.Abbreviation = "Net Pay"
        lo_Rx.Family = Support.cEnumB.RpItemFamily.PayrollSummaryOther
        lo_Rx.IdItem = Support.cEnumB.RpItemPayrollSummaryOther.NetPay
        lstOther.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "Total Hours"
        lo_Rx.Abbreviation = "Tot Hrs"
        lo_Rx.Family = Support.cEnumB.RpItemFamily.PayrollSummaryOther
        lo_Rx.IdItem = Support.cEnumB.RpItemPayrollSummaryOther.Hours
        lstOther.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "Total Pieces"
        lo_Rx.Abbreviation = "Tot Pcs"
        lo_Rx.Family = Support.cEnumB.RpItemFamily.PayrollSummaryOther
        lo_Rx.IdItem = Support.cEnumB.RpItemPayrollSummaryOther.Pieces
        lstOther.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "Total Sales"
        lo_Rx.Abbreviation = "Tot Sls"
        lo_Rx.Family = Support.cEnumB.RpItemFamily.PayrollSummaryOther
        lo_Rx.IdItem = Support.cEnumB.RpItemPayrollSummaryOther.Sales
        lstOther.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "Total Taxes"
        lo_Rx.Abbreviation = "Tot Tax"
        lo_Rx.Family = Support.cEnumB.RpItemFamily.PayrollSummaryOther
        lo_Rx.IdItem = Support.cEnumB.RpItemPayrollSummaryOther.Taxes
        lstOther.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "Total Deductions"
        lo_Rx.Abbreviation = "Tot Ded"
        lo_Rx.Family = Support.cEnumB.RpItemFamily.PayrollSummaryOther
        lo_Rx.IdItem = Support.cEnumB.RpItemPayrollSummaryOther.Deductions
        lstOther.Items.Add(lo_Rx)

        lo_Rx = New clsRpItem
        lo_Rx.Title = "Total Taxes and Deductions"
        lo_Rx.Abbreviation = "Tax/Ded"
        lo_Rx.Family = Support.cEnumB.RpItemFamily.PayrollSummaryOther
        lo_Rx.IdItem = Support.cEnumB.RpItemPayrollSummaryOther.TaxesAndDeductions
        lstOther.Items.Add(lo_Rx)

        ' Loads the controller's placed items into RpItemAL, which FillDropBoxes reads on the next
        ' call.
        go_RpController.FillRpItems(True)

        ' Each new drag raises this counter before using it as the new item's Index, so items
        ' created in this session get 101, 102 and so on.
        mi_MaxIndex = 100
        FillDropBoxes()

    End Sub
    ''' <summary>
    ''' Lists each active breakout by TabTitle, with its Id as the value. It also words and shows
    ''' the page check box from the first active breakout.
    ''' </summary>
    Private Sub FillBreakout()

        Dim ll_Check As Boolean
        Dim lo_RpBr As clsRpBreakout

        lstBreakout.Items.Clear()
        lstBreakout.DisplayMember = "Display"

        For Each lo_RpBr In go_RpController.BreakoutAL
            If lo_RpBr.Status = Support.cEnum.Status.Active Then _
                lstBreakout.Items.Add(New cListItem(lo_RpBr.TabTitle, lo_RpBr.Id))
        Next
        ' A second pass finds the first active breakout in list order and builds the check box
        ' text from its lower-cased Title.
        ll_Check = False
        For Each lo_RpBr In go_RpController.BreakoutAL
            If lo_RpBr.Status = Support.cEnum.Status.Active Then
                chkPage.Text = "Print each " & lo_RpBr.Title.ToLower & " on a separate page."
                ll_Check = True
                Exit For
            End If
        Next
        ' With no active breakout the check box is hidden, but btnOK_Click still saves its Checked
        ' value.
        chkPage.Visible = ll_Check
    End Sub
    ''' <summary>
    ''' Runs three checks in order before saving: items outside the grid limits, no active breakout
    ''' and no active column item. Each prompt can end the handler with nothing saved.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim ll_Check As Boolean
        Dim lo_RpIt As clsRpItem
        Dim lo_RpBr As clsRpBreakout
        Dim ls_Message As String

        ' An item is out of range when its row or column index exceeds the spinner count minus 1.
        ' For example, with nudLines at 2 an item on LinNumber 2 is outside, since rows 0 and 1
        ' remain.
        ll_Check = False
        For Each lo_RpIt In go_RpController.RpItemAL
            If lo_RpIt.LinNumber > CInt(nudLines.Value) - 1 Or _
                lo_RpIt.ColNumber > CInt(nudColumns.Value) - 1 Then
                ' Items already marked Removed outside the limits do not trigger the prompt.
                If lo_RpIt.Status <> Support.cEnum.Status.Removed Then
                    ll_Check = True
                    Exit For
                End If
            End If
        Next
        If ll_Check Then
            ls_Message = _
                "Some report items are located outside the row or column " & _
                "limits.  These items must either be deleted or moved to " & _
                "locations inside the limits.  Do you want to delete these " & _
                "items?"
            If MessageBox.Show( _
                ls_Message, _
                "Invalid Item Location", _
                MessageBoxButtons.YesNo, _
                MessageBoxIcon.Warning, _
                MessageBoxDefaultButton.Button1) = DialogResult.No Then
                ' Answering No leaves the form open with nothing changed or saved.
                Exit Sub
            Else
                ' Out-of-range items are marked Removed rather than taken out of RpItemAL; items
                ' already Removed are simply set again.
                For Each lo_RpIt In go_RpController.RpItemAL
                    If lo_RpIt.LinNumber > CInt(nudLines.Value) - 1 Or _
                        lo_RpIt.ColNumber > CInt(nudColumns.Value) - 1 Then
                        lo_RpIt.Status = Support.cEnum.Status.Removed
                    End If
                Next
            End If

        End If

        '*** Test For Breakout Items
        ll_Check = False
        For Each lo_RpBr In go_RpController.BreakoutAL
            If lo_RpBr.Status = Support.cEnum.Status.Active Then ll_Check = True
        Next
        ' With no active breakout, Yes opens the breakout editor and exits without saving, so the
        ' user must press OK again. No carries on to the next check.
        If ll_Check = False Then
            ls_Message = _
                "There are no breakout items in the list.  The resulting " & _
                "report will be blank.  Do you want to add items to the " & _
                "breakout list?"
            If MessageBox.Show( _
                ls_Message, _
                "No Breakout Items", _
                MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question, _
                MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                ModifyBreakout()
                Exit Sub
            End If
        End If

        '*** Test For Column Items
        ll_Check = False
        For Each lo_RpIt In go_RpController.RpItemAL
            If lo_RpIt.Status = Support.cEnum.Status.Active Then
                ll_Check = True
                Exit For
            End If
        Next
        ' The default button here is No, so pressing Enter cancels saving a layout that has no
        ' active items.
        If ll_Check = False Then
            ls_Message = _
                "There are no column headings selected for the report.  The " & _
                "resulting report will be blank.  Do you want to save " & _
                "the report setup anyway?"
            If MessageBox.Show( _
                ls_Message, _
                "No Breakout Items", _
                MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question, _
                MessageBoxDefaultButton.Button2) = DialogResult.No Then _
                    Exit Sub
        End If

        With go_RpController
            .Title = txtTitle.Text
            .ButtonText = txtButton.Text
            ' Converts the spinner counts back to zero-based maxima, the inverse of the +1 applied
            ' in Load.
            .LinesPerRow = CInt(nudLines.Value) - 1
            .ColumnsPerPage = CInt(nudColumns.Value) - 1
            ' CInt(True) is -1 in Visual Basic, so a checked box is stored as -1 and an unchecked
            ' one as 0.
            .MiscIntA = CInt(chkPage.Checked)
            .Save()
        End With

        ' Setting DialogResult to OK lets the caller that showed this form tell a saved setup from
        ' a cancelled one.
        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub
    ''' <summary>
    ''' Double-clicking the breakout list also opens the breakout editor.
    ''' </summary>
    Private Sub lstBreakout_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstBreakout.DoubleClick
        ModifyBreakout()
    End Sub
    ''' <summary>
    ''' Starts a drag from any of the four source lists. The item under the pointer is selected and
    ''' a new clsRpItem is built from it, carrying Abbreviation, Family and IdItem but not Title.
    ''' DropBox_DragDrop later places that copy and adds it to RpItemAL.
    ''' </summary>
    Private Sub lst_MouseDown( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs _
        ) Handles _
            lstOther.MouseDown, _
            lstTax.MouseDown, _
            lstBox.MouseDown, _
            lstCmp.MouseDown

        Dim li_Index As Integer
        Dim lo_ListBox As System.Windows.Forms.ListBox
        Dim lo_RpIt As clsRpItem
        Dim lo_Object As clsRpItem
        Dim lo_DataObj As DataObject

        lo_ListBox = DirectCast(sender, ListBox)

        ' IndexFromPoint returns -1 when the pointer is not over an item, and the check below then
        ' skips the drag.
        li_Index = lo_ListBox.IndexFromPoint(New Point(e.X, e.Y))

        If li_Index >= 0 Then
            lo_ListBox.SetSelected(li_Index, True)

            ' The counter rises even if the drag is later cancelled; that Index number is then
            ' simply unused.
            mi_MaxIndex += 1

            lo_RpIt = DirectCast(lo_ListBox.Items.Item(li_Index), clsRpItem)
            lo_Object = New clsRpItem
            lo_Object.Abbreviation = lo_RpIt.Abbreviation
            lo_Object.Family = lo_RpIt.Family
            lo_Object.IdItem = lo_RpIt.IdItem
            lo_Object.RpIdentifier = _
                go_RpController.Identifier
            lo_Object.Index = mi_MaxIndex
            ' The copy stays Removed until it is dropped, and it is not in RpItemAL yet, so a
            ' cancelled drag leaves the layout unchanged.
            lo_Object.Status = Support.cEnum.Status.Removed

            ' The payload is stored under the custom format name that DragBox_DragEnter checks
            ' for.
            lo_DataObj = New DataObject(RpItemFormat.Name, lo_Object)

            ' DoDragDrop returns only when the drop finishes or is cancelled.
            lo_ListBox.DoDragDrop(lo_DataObj, DragDropEffects.Copy)

        End If

    End Sub
    ''' <summary>
    ''' Handles a drop on any grid box. The item the box currently shows is marked Removed, matched
    ''' by Index. The dropped item then takes the box's row and column, becomes Active and is
    ''' appended to RpItemAL. The grid is redrawn last.
    ''' </summary>
    Private Sub DropBox_DragDrop( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.DragEventArgs _
        ) Handles _
            drp00.DragDrop, _
            drp01.DragDrop, _
            drp02.DragDrop, _
            drp03.DragDrop, _
            drp04.DragDrop, _
            drp05.DragDrop, _
            drp06.DragDrop, _
            drp07.DragDrop, _
            drp08.DragDrop, _
            drp09.DragDrop, _
            drp010.DragDrop, _
            drp10.DragDrop, _
            drp11.DragDrop, _
            drp12.DragDrop, _
            drp13.DragDrop, _
            drp14.DragDrop, _
            drp15.DragDrop, _
            drp16.DragDrop, _
            drp17.DragDrop, _
            drp18.DragDrop, _
            drp19.DragDrop, _
            drp110.DragDrop, _
            drp20.DragDrop, _
            drp21.DragDrop, _
            drp22.DragDrop, _
            drp23.DragDrop, _
            drp24.DragDrop, _
            drp25.DragDrop, _
            drp26.DragDrop, _
            drp27.DragDrop, _
            drp28.DragDrop, _
            drp29.DragDrop, _
            drp210.DragDrop

        Dim lo_RpIt As New clsRpItem
        Dim lo_Drop As Controls.DropBox

        lo_Drop = DirectCast(sender, Controls.DropBox)

        ' Marking the current occupant Removed first means the box ends with a single active item,
        ' the dropped one.
        For Each lo_RpIt In go_RpController.RpItemAL
            If lo_RpIt.Index = lo_Drop.RpItem.Index Then
                lo_RpIt.Status = Support.cEnum.Status.Removed
                Exit For
            End If
        Next

        lo_RpIt = DirectCast(e.Data.GetData(RpItemFormat.Name), clsRpItem)

        ' The item's position comes from the drop box itself, so the same handler serves every box
        ' in the grid.
        lo_RpIt.LinNumber = lo_Drop.LinNumber
        lo_RpIt.ColNumber = lo_Drop.ColNumber
        lo_RpIt.Status = Support.cEnum.Status.Active
        lo_RpIt.RpIdentifier = go_RpController.Identifier

        go_RpController.RpItemAL.Add(lo_RpIt)

        ' FillDropBoxes reassigns every box from RpItemAL, so the target box now shows the new
        ' item.
        FillDropBoxes()

    End Sub
    ''' <summary>
    ''' Offers a copy effect only when the payload uses the custom format, so other dragged data is
    ''' refused. WinForms raises DragEnter only on boxes whose AllowDrop is True, which SetDropBoxes
    ''' sets just for boxes inside the limits.
    ''' </summary>
    Private Sub DragBox_DragEnter( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.DragEventArgs _
        ) Handles _
            drp00.DragEnter, _
            drp01.DragEnter, _
            drp02.DragEnter, _
            drp03.DragEnter, _
            drp04.DragEnter, _
            drp05.DragEnter, _
            drp06.DragEnter, _
            drp07.DragEnter, _
            drp08.DragEnter, _
            drp09.DragEnter, _
            drp010.DragEnter, _
            drp10.DragEnter, _
            drp11.DragEnter, _
            drp12.DragEnter, _
            drp13.DragEnter, _
            drp14.DragEnter, _
            drp15.DragEnter, _
            drp16.DragEnter, _
            drp17.DragEnter, _
            drp18.DragEnter, _
            drp19.DragEnter, _
            drp110.DragEnter, _
            drp20.DragEnter, _
            drp21.DragEnter, _
            drp22.DragEnter, _
            drp23.DragEnter, _
            drp24.DragEnter, _
            drp25.DragEnter, _
            drp26.DragEnter, _
            drp27.DragEnter, _
            drp28.DragEnter, _
            drp29.DragEnter, _
            drp210.DragEnter

        If e.Data.GetDataPresent(RpItemFormat.Name) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub
    ''' <summary>
    ''' Starts a drag from a grid box to move its item. A copy with a new Index and Status Removed
    ''' is built, the original is marked Removed, and the box is emptied. If the drag ends outside
    ''' any box, the original stays Removed, so dragging an item off the grid deletes it from the
    ''' layout.
    ''' </summary>
    Private Sub DragBox_MouseDown( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs _
        ) Handles _
            drp00.MouseDown, _
            drp01.MouseDown, _
            drp02.MouseDown, _
            drp03.MouseDown, _
            drp04.MouseDown, _
            drp05.MouseDown, _
            drp06.MouseDown, _
            drp07.MouseDown, _
            drp08.MouseDown, _
            drp09.MouseDown, _
            drp010.MouseDown, _
            drp10.MouseDown, _
            drp11.MouseDown, _
            drp12.MouseDown, _
            drp13.MouseDown, _
            drp14.MouseDown, _
            drp15.MouseDown, _
            drp16.MouseDown, _
            drp17.MouseDown, _
            drp18.MouseDown, _
            drp19.MouseDown, _
            drp110.MouseDown, _
            drp20.MouseDown, _
            drp21.MouseDown, _
            drp22.MouseDown, _
            drp23.MouseDown, _
            drp24.MouseDown, _
            drp25.MouseDown, _
            drp26.MouseDown, _
            drp27.MouseDown, _
            drp28.MouseDown, _
            drp29.MouseDown, _
            drp210.MouseDown

        Dim lo_DataObj As DataObject
        Dim lo_Box As Controls.DropBox
        Dim lo_RpIt As clsRpItem
        Dim lo_Object As clsRpItem
        Dim ll_Found As Boolean

        lo_Box = DirectCast(sender, Controls.DropBox)

        ' An empty box holds no item from the list, so there is nothing to move.
        ll_Found = False
        For Each lo_RpIt In go_RpController.RpItemAL
            ' The box must hold the same object as an active entry in RpItemAL. A cleared box
            ' holds a fresh clsRpItem that is not in the list, so nothing is dragged from it.
            If lo_RpIt Is lo_Box.RpItem And lo_RpIt.Status = Support.cEnum.Status.Active Then
                ll_Found = True
                Exit For
            End If
        Next
        If Not ll_Found Then Exit Sub

        mi_MaxIndex += 1

        lo_Object = New clsRpItem
        lo_Object.Family = lo_Box.RpItem.Family
        lo_Object.IdItem = lo_Box.RpItem.IdItem
        lo_Object.Title = lo_Box.RpItem.Title
        lo_Object.Abbreviation = lo_Box.RpItem.Abbreviation
        lo_Object.RpIdentifier = _
            go_RpController.Identifier
        lo_Object.Index = mi_MaxIndex
        lo_Object.Status = Support.cEnum.Status.Removed

        ' This pass finds the original by Index rather than by reference, the same way
        ' DropBox_DragDrop finds a box's occupant.
        For Each lo_RpIt In go_RpController.RpItemAL
            If lo_RpIt.Index = lo_Box.RpItem.Index Then
                lo_RpIt.Status = Support.cEnum.Status.Removed
                Exit For
            End If
        Next

        ' The box is emptied at once so it shows blank during the drag. FillDropBoxes is not
        ' called here; the drop handler redraws the grid.
        lo_Box.RpItem = New clsRpItem

        lo_DataObj = New DataObject(RpItemFormat.Name, lo_Object)

        lo_Box.DoDragDrop(lo_DataObj, DragDropEffects.Copy)

    End Sub
    ''' <summary>
    ''' Enables and colours the grid boxes from the spinner values. The arrays span 3 by 12 cells,
    ''' but only columns 0 to 10 have boxes. For example, nudLines 2 and nudColumns 4 give li_Lines
    ''' 1 and li_Columns 3. Rows 0–1 and columns 0–3 (8 boxes) then use the Window colour and accept
    ''' drops, while the rest use the Control colour and refuse them.
    ''' </summary>
    Private Sub SetDropBoxes()

        Dim i As Integer
        Dim j As Integer
        Dim lb_Allow(2, 11) As Boolean
        Dim li_Lines As Integer
        Dim li_Columns As Integer
        Dim lo_Color(2, 11) As Color
        
        ' Returns early until Load has finished, since the spinner ValueChanged events fire while
        ' Load is still setting the spinners.
        If mb_Active = False Then Exit Sub

        li_Lines = CInt(nudLines.Value) - 1
        li_Columns = CInt(nudColumns.Value) - 1

        For i = 0 To 2
            For j = 0 To 11
                If i <= li_Lines And j <= li_Columns Then
                    lb_Allow(i, j) = True
                    lo_Color(i, j) = Color.FromKnownColor(System.Drawing.KnownColor.Window)
                Else
                    lb_Allow(i, j) = False
                    lo_Color(i, j) = Color.FromKnownColor(System.Drawing.KnownColor.Control)
                End If
            Next
        Next

        ' Box names read as "drp" followed by the row and then the column, with column 10 written
        ' as "10", for example drp210 for row 2, column 10.
        drp00.BackColor = lo_Color(0, 0)
        drp00.AllowDrop = lb_Allow(0, 0)

        drp01.BackColor = lo_Color(0, 1)
        drp01.AllowDrop = lb_Allow(0, 1)

        drp02.BackColor = lo_Color(0, 2)
        drp02.AllowDrop = lb_Allow(0, 2)

        drp03.BackColor = lo_Color(0, 3)
        drp03.AllowDrop = lb_Allow(0, 3)

        drp04.BackColor = lo_Color(0, 4)
        drp04.AllowDrop = lb_Allow(0, 4)

        drp05.BackColor = lo_Color(0, 5)
        drp05.AllowDrop = lb_Allow(0, 5)

        drp06.BackColor = lo_Color(0, 6)
        drp06.AllowDrop = lb_Allow(0, 6)

        drp07.BackColor = lo_Color(0, 7)
        drp07.AllowDrop = lb_Allow(0, 7)

        drp08.BackColor = lo_Color(0, 8)
        drp08.AllowDrop = lb_Allow(0, 8)

        drp09.BackColor = lo_Color(0, 9)
        drp09.AllowDrop = lb_Allow(0, 9)

        drp010.BackColor = lo_Color(0, 10)
        drp010.AllowDrop = lb_Allow(0, 10)

        drp10.BackColor = lo_Color(1, 0)
        drp10.AllowDrop = lb_Allow(1, 0)

        drp11.BackColor = lo_Color(1, 1)
        drp11.AllowDrop = lb_Allow(1, 1)

        drp12.BackColor = lo_Color(1, 2)
        drp12.AllowDrop = lb_Allow(1, 2)

        drp13.BackColor = lo_Color(1, 3)
        drp13.AllowDrop = lb_Allow(1, 3)

        drp14.BackColor = lo_Color(1, 4)
        drp14.AllowDrop = lb_Allow(1, 4)

        drp15.BackColor = lo_Color(1, 5)
        drp15.AllowDrop = lb_Allow(1, 5)

        drp16.BackColor = lo_Color(1, 6)
        drp16.AllowDrop = lb_Allow(1, 6)

        drp17.BackColor = lo_Color(1, 7)
        drp17.AllowDrop = lb_Allow(1, 7)

        drp18.BackColor = lo_Color(1, 8)
        drp18.AllowDrop = lb_Allow(1, 8)

        drp19.BackColor = lo_Color(1, 9)
        drp19.AllowDrop = lb_Allow(1, 9)

        drp110.BackColor = lo_Color(1, 10)
        drp110.AllowDrop = lb_Allow(1, 10)

        drp20.BackColor = lo_Color(2, 0)
        drp20.AllowDrop = lb_Allow(2, 0)

        drp21.BackColor = lo_Color(2, 1)
        drp21.AllowDrop = lb_Allow(2, 1)

        drp22.BackColor = lo_Color(2, 2)
        drp22.AllowDrop = lb_Allow(2, 2)

        drp23.BackColor = lo_Color(2, 3)
        drp23.AllowDrop = lb_Allow(2, 3)

        drp24.BackColor = lo_Color(2, 4)
        drp24.AllowDrop = lb_Allow(2, 4)

        drp25.BackColor = lo_Color(2, 5)
        drp25.AllowDrop = lb_Allow(2, 5)

        drp26.BackColor = lo_Color(2, 6)
        drp26.AllowDrop = lb_Allow(2, 6)

        drp27.BackColor = lo_Color(2, 7)
        drp27.AllowDrop = lb_Allow(2, 7)

        drp28.BackColor = lo_Color(2, 8)
        drp28.AllowDrop = lb_Allow(2, 8)

        drp29.BackColor = lo_Color(2, 9)
        drp29.AllowDrop = lb_Allow(2, 9)

        drp210.BackColor = lo_Color(2, 10)
        drp210.AllowDrop = lb_Allow(2, 10)

    End Sub
    ''' <summary>
    ''' Either spinner changing re-applies the grid limits. Items outside the new limits are dealt
    ''' with only when OK is pressed.
    ''' </summary>
    Private Sub nudLines_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudLines.ValueChanged, nudColumns.ValueChanged
        SetDropBoxes()
    End Sub
    ''' <summary>
    ''' Redraws the grid from RpItemAL. Every box is first reset to a blank clsRpItem, then each
    ''' Active item is put into the box with its row and column. If two active items share a cell,
    ''' the later one in the list wins. Only controls placed directly on the form are scanned.
    ''' </summary>
    Private Sub FillDropBoxes()

        Dim lo_C As Control
        Dim lo_RpIt As clsRpItem
        
        For Each lo_C In Me.Controls
            If TypeOf lo_C Is Controls.DropBox Then _
                CType(lo_C, Controls.DropBox).RpItem = New clsRpItem
        Next

        For Each lo_RpIt In go_RpController.RpItemAL

            '*** Locate control associted with report item
            If lo_RpIt.Status = Support.cEnum.Status.Active Then
                ' Active items in boxes outside the current limits are still shown, in the greyed
                ' boxes, until OK marks them Removed.
                For Each lo_C In Me.Controls
                    If TypeOf lo_C Is Controls.DropBox Then
                        If CType(lo_C, Controls.DropBox).LinNumber = lo_RpIt.LinNumber And _
                            CType(lo_C, Controls.DropBox).ColNumber = lo_RpIt.ColNumber Then _
                            CType(lo_C, Controls.DropBox).RpItem = lo_RpIt
                    End If
                Next
            End If
        Next


    End Sub
    ''' <summary>
    ''' When the user setting is on, Enter moves focus to the next control instead of being handled
    ''' by the control itself.
    ''' </summary>
    Private Sub Control_KeyPress( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyPressEventArgs _
        ) Handles _
            txtTitle.KeyPress, txtButton.KeyPress, _
            nudLines.KeyPress, nudColumns.KeyPress, _
            lstCmp.KeyPress, lstBox.KeyPress, _
            lstTax.KeyPress, lstOther.KeyPress

        ' The Enter key arrives as character code 13, which equals the value of Keys.Enter.
        If Convert.ToInt32(e.KeyChar) = Keys.Enter And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' When the user's auto-capitals setting is on, the text boxes are changed to proper-noun form
    ''' as focus leaves them.
    ''' </summary>
    Private Sub Control_Validating( _
        ByVal sender As Object, _
        ByVal e As System.ComponentModel.CancelEventArgs _
        ) Handles txtTitle.Validating, txtButton.Validating

        If go_User.Setting_AutoCapitals Then _
            CType(sender, TextBox).Text = Support.cGenB.ProperNoun(CType(sender, TextBox).Text)

    End Sub
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub
    ''' <summary>
    ''' Marking the event handled stops the default help processing, so only ShowHelp's topic opens.
    ''' </summary>
    Private Sub FormHelpRequested( _
        ByVal sender As Object, _
        ByVal hlpevent As System.Windows.Forms.HelpEventArgs _
        ) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    Private Sub ShowHelp()
        ' Opens the help topic for this setup screen, with fMain passed as the first argument.
        Support.cGenB.ShowHelpTopic(fMain, "RpDP1099_Setup")
    End Sub
    ''' <summary>
    ''' Marks every placed item Removed without removing it from the list, then redraws an empty
    ''' grid. Pressing OK afterwards reaches the no-column-items prompt.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click

        Dim lo_RpIt As clsRpItem

        For Each lo_RpIt In go_RpController.RpItemAL
            lo_RpIt.Status = Support.cEnum.Status.Removed
        Next

        FillDropBoxes()

    End Sub

#Region "Declarations"
    ''' <summary>
    ''' Stays False until Load has filled the form; SetDropBoxes does nothing while it is False.
    ''' </summary>
    Private mb_Active As Boolean = False
    ''' <summary>
    ''' Source of Index values for dragged items. Load sets it to 100, and each drag start raises it
    ''' by 1 before use.
    ''' </summary>
    Private mi_MaxIndex As Integer
    ''' <summary>
    ''' The custom data format name shared by the drag sources and the drop boxes, so only clsRpItem
    ''' payloads are accepted.
    ''' </summary>
    Private RpItemFormat As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")
#End Region

End Class
