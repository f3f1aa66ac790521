' Seeds the report-settings table aRpController with one default print-layout row for each of 78
' reports. A data adapter first reads the table so the in-memory DataTable gets its columns. The
' method then builds every row in memory and sends them all as inserts with a single Update call,
' whose INSERT statement comes from an OleDbCommandBuilder reading the adapter's SELECT. So the
' order is fixed: Fill first, then NewRow and Rows.Add for each report, then Update last. Most
' values come from one repeated template. Rows differ mainly in identifier, title, button text,
' line and column counts, form option settings and the MiscInt values, and the last row also has
' larger heading and body fonts.
Imports System.Data.OleDb
Imports RenbeTix.Support.cEnumR
Imports RenbeTix.Support.cEnumB

Partial Public Class cDbCompany

#Region "Reports"

    ''' <summary>
    ''' Builds all 78 rows before writing anything, so an error while filling a row leaves the
    ''' database untouched. One such error is a column name missing from aRpController, which makes
    ''' the DataRow indexer throw. The connection can be open or closed: Fill and Update open a
    ''' closed connection for the call and close it again, and leave an open one open. Existing rows
    ''' are read but never changed, and the method does not look for identifiers already present.
    ''' Whether running it twice adds a second set of rows therefore depends only on the keys
    ''' defined on the database table.
    ''' </summary>
    Private Sub FillRpController(ByRef ao_CNN As OleDbConnection)

        ' One adapter does both the read and the write: its SelectCommand feeds Fill, and its
        ' Update later sends the rows added in memory.
        Dim lo_Dad As New OleDbDataAdapter
        ' SELECT * makes Fill create one DataColumn for each table column, which the named
        ' indexers below depend on. The command builder also parses this statement to build its
        ' INSERT, so narrowing the column list would drop columns from both the schema and the
        ' insert.
        lo_Dad.SelectCommand = New OleDbCommand("SELECT * FROM aRpController", ao_CNN)
        ' The builder is never used by name again. Constructing it with the adapter hooks it into
        ' the adapter's RowUpdating event, and that is how Update gets an INSERT command for new
        ' rows. Without this line the adapter has no InsertCommand and Update throws when it meets
        ' the first Added row. Only inserts are needed here, so the SELECT does not have to return
        ' key columns.
        Dim lo_Cb As New OleDbCommandBuilder(lo_Dad)

        ' The table starts with no columns; its whole schema comes from the Fill call that
        ' follows.
        Dim lo_Dt As New DataTable
        ' Fill adds the result's columns even when aRpController holds no rows. Any rows it does
        ' load arrive Unchanged, so Update below skips them. With the default MissingSchemaAction
        ' only columns are created, not primary keys or unique constraints, so nothing in memory
        ' stops the same Identifier from being added twice.
        lo_Dad.Fill(lo_Dt)
        ' One variable serves every row. Once Rows.Add has run, the table holds the row, so
        ' pointing lo_DR at the next NewRow result does not lose the previous one.
        Dim lo_DR As DataRow

        ' NewRow returns a detached row that has the table's columns but is not yet part of the
        ' table. Each block below assigns the same full set of columns, so no row depends on
        ' column defaults. This first row, for PayDateSelect, leaves Title and ButtonText empty.
        ' It is one of only two rows that pair RpFormOption.Summary with FormOptionCont 1; the
        ' other is InvoiceReportRL near the end.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PayDateSelect
        ' The value "**" and an IdRef of 0 are written into every row this method creates, so
        ' neither column tells the seeded rows apart; Identifier is the only column that does.
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = ""
        lo_DR("ButtonText") = ""
        ' Title, heading and body fonts are Arial in every row. The title is size 12 and heading
        ' and body are size 10 in all rows except the literal 35002 row, which raises heading and
        ' body to 12 as well.
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        ' Style numbers follow one pattern in every row: 1 for the title and heading fonts, 0 for
        ' the body font.
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        ' The PaperKind member is assigned directly, so the column receives the enum rather than a
        ' literal, unlike the source kind on the next line.
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        ' Every row leaves the source name empty and records only the numeric source kind.
        lo_DR("PaperSourceName") = ""
        ' Landscape 0, Copies 1, DateStamp 0, PrintPageNumber 1 and PagePause 0 are the same in
        ' all 78 rows. Changing one of these defaults means editing it in every block.
        lo_DR("Landscape") = 0
        ' LinesPerRow varies. It is 1 here and in most report rows; 0 in the combined,
        ' subject-wage and leave rows; and 2 in the retirement, both worksheet rows and the 2010
        ' row.
        lo_DR("LinesPerRow") = 1
        ' ColumnsPerPage is 6 for the pay-summary, department, job-code, subject-wage and 35002
        ' rows. It is 4 for the two address lists; 3 for the birthday lists, leave, worksheets and
        ' 2010 row; 2 for last-raise, new-hire, terminated and retirement rows; and 1 for the
        ' management rows and InvoiceReportRL.
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        ' FormOption and FormOptionCont are set as a pair. Summary goes with 1 here and in
        ' InvoiceReportRL, NoOption goes with 0 in most rows, and TwoBot goes with 0 in the 35002
        ' row.
        lo_DR("FormOption") = RpFormOption.Summary 'Object
        lo_DR("FormOptionCont") = 1
        ' Both offsets are 0 in all rows, so a stored row starts with no positional shift.
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        ' The margins are the same in every row: 75 on the left and 25 on top, right and bottom.
        ' For example, the left margin is 75 / 25 = 3 times each of the other three.
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        ' The four MiscInt columns stay 0 in rows that do not use them, as here. The address-list
        ' and management rows store 1, 0 or 1, 28 and 12, and the retirement row sets only
        ' MiscIntA to 1.
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        ' Rows.Add attaches the row in the Added state, and only Added rows become inserts in
        ' Update. A value that does not fit a column's type has already thrown at its assignment
        ' above, before this call.
        lo_Dt.Rows.Add(lo_DR)

        ' The pay-date summary row matches the first row except for its Title and ButtonText and
        ' its NoOption with FormOptionCont 0. The summary breakdown rows that follow copy this row
        ' apart from Identifier, Title and ButtonText.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySummBasic
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        ' Title is the full heading text; ButtonText on the next line is the shorter label, and
        ' several rows in different report families reuse the same label.
        lo_DR("Title") = "Pay Date Summary Report"
        lo_DR("ButtonText") = "Summary"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Overview breakdown of the pay-date summary. The button label "Overview" is shared with
        ' three other rows (PaySummCombined, PaySumm1099Overview and PaySumm1099Combined), so the
        ' label alone does not identify the report.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySummOverview
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Summary Report - Overview"
        lo_DR("ButtonText") = "Overview"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Income breakdown, with the same layout as the overview row. The combined family reuses
        ' the "Income" label for PaySummCombIncome.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySummIncome
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Summary Report - Income"
        lo_DR("ButtonText") = "Income"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Tax/Deduction breakdown. The slash is ordinary text in both Title and ButtonText and is
        ' stored as written.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySummTax
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Summary Report - Tax/Deduction"
        lo_DR("ButtonText") = "Tax/Deduction"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' First of six summary rows numbered User One to User Six. The six differ only in
        ' Identifier and in the number word in Title and ButtonText, so adding or removing one
        ' means changing just those three values in a copied block.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySummUserOne
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Summary Report - User One"
        lo_DR("ButtonText") = "User One"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Second numbered summary row. Its layout matches User One exactly; only the Identifier
        ' member and the word Two in both strings differ.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySummUserTwo
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Summary Report - User Two"
        lo_DR("ButtonText") = "User Two"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Third numbered summary row, with the same six-column, one-line layout and NoOption
        ' setting as the rest of the summary breakdowns.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySummUserThree
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Summary Report - User Three"
        lo_DR("ButtonText") = "User Three"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Fourth numbered summary row. Only Identifier, Title and ButtonText separate it from the
        ' other five.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySummUserFour
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Summary Report - User Four"
        lo_DR("ButtonText") = "User Four"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Fifth numbered summary row, with the same template and the same MiscInt zeros as its
        ' neighbours.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySummUserFive
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Summary Report - User Five"
        lo_DR("ButtonText") = "User Five"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Sixth and last numbered summary row. The Form 1099 summary family further down stops at
        ' User Four, while this family and the department families go up to Six.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySummUserSix
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Summary Report - User Six"
        lo_DR("ButtonText") = "User Six"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Summary by employee. The next row, PaySummEmployeeFilter, has the same Title and
        ' ButtonText, so the two stored rows differ only in Identifier.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySummEmployee
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Summary Report by Employee"
        lo_DR("ButtonText") = "By Employee"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Every value in this row except Identifier equals the previous row's, including the "By
        ' Employee" title and button text.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySummEmployeeFilter
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Summary Report by Employee"
        lo_DR("ButtonText") = "By Employee"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' The combined family starts here. Its rows match the corresponding summary rows except
        ' that LinesPerRow is 0 instead of 1, and titles begin with "Combined Report".
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySummCombined
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Combined Report - Overview"
        lo_DR("ButtonText") = "Overview"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        ' LinesPerRow 0 is the one layout value that separates combined rows from plain summary
        ' rows.
        lo_DR("LinesPerRow") = 0
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Combined income row. It shares the "Income" button label with PaySummIncome and differs
        ' from that row in Identifier, Title and LinesPerRow.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySummCombIncome
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Combined Report - Income"
        lo_DR("ButtonText") = "Income"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        ' Same LinesPerRow 0 as the rest of the combined family.
        lo_DR("LinesPerRow") = 0
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Combined Tax/Deduction row, laid out like the other combined rows with six columns and
        ' NoOption.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySummCombTax
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Combined Report - Tax/Deduction"
        lo_DR("ButtonText") = "Tax/Deduction"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        ' LinesPerRow stays 0 for each combined row, including the numbered user rows that follow.
        lo_DR("LinesPerRow") = 0
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' First of six combined rows numbered User One to User Six. Like the summary numbered
        ' rows, they vary only in Identifier and the number word, here with LinesPerRow 0.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySummCombUserOne
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Combined Report - User One"
        lo_DR("ButtonText") = "User One"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 0
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Combined User Two. Apart from its Identifier and strings it matches the other combined
        ' rows.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySummCombUserTwo
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Combined Report - User Two"
        lo_DR("ButtonText") = "User Two"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 0
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Combined User Three, with six columns per page and zero MiscInt values as in the rest of
        ' its family.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySummCombUserThree
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Combined Report - User Three"
        lo_DR("ButtonText") = "User Three"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 0
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Combined User Four. The Form 1099 combined family also ends at Four, while this family
        ' continues to Six.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySummCombUserFour
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Combined Report - User Four"
        lo_DR("ButtonText") = "User Four"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 0
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Combined User Five, laid out the same as its neighbours.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySummCombUserFive
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Combined Report - User Five"
        lo_DR("ButtonText") = "User Five"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 0
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Combined User Six, the last combined row before the address-list rows.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySummCombUserSix
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Combined Report - User Six"
        lo_DR("ButtonText") = "User Six"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 0
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Address list. It has four columns per page and introduces the MiscInt set 1, 0, 28, 12
        ' that each address-list and management row reuses, including the Form 1099 variants.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.AddrList
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Address List"
        lo_DR("ButtonText") = "Address List"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 4
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        ' These four values are the same in every address-list style row; only the new-hire and
        ' the two terminated rows change MiscIntB to 1.
        lo_DR("MiscIntA") = 1
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 28
        lo_DR("MiscIntD") = 12
        lo_Dt.Rows.Add(lo_DR)

        ' Birthday list. It has the same MiscInt set as the address list but three columns per
        ' page instead of four.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.AddrListBirthday
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Birthday List"
        lo_DR("ButtonText") = "Birthdays"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        ' Three columns here, against four for the address list.
        lo_DR("ColumnsPerPage") = 3
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 1
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 28
        lo_DR("MiscIntD") = 12
        lo_Dt.Rows.Add(lo_DR)

        ' Last-raise list, with two columns per page and MiscIntB left at 0.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.AddrListLastRaise
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Last Raise List"
        lo_DR("ButtonText") = "Last Raise"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        ' Two columns, the same count the new-hire and terminated rows use.
        lo_DR("ColumnsPerPage") = 2
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 1
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 28
        lo_DR("MiscIntD") = 12
        lo_Dt.Rows.Add(lo_DR)

        ' New-hire list. Its layout matches the last-raise row except that MiscIntB is 1.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.AddrListNewHire
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "New Hire List"
        lo_DR("ButtonText") = "New Hire"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 2
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 1
        ' MiscIntB 1 is what separates this row's stored values from the last-raise row, beyond
        ' Identifier and text.
        lo_DR("MiscIntB") = 1
        lo_DR("MiscIntC") = 28
        lo_DR("MiscIntD") = 12
        lo_Dt.Rows.Add(lo_DR)

        ' Titled "Terminated Employee List" while the identifier member is AddrListUnemployed. Its
        ' stored layout and MiscInt values equal the new-hire row's exactly.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.AddrListUnemployed
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Terminated Employee List"
        lo_DR("ButtonText") = "Terminated"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 2
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 1
        ' MiscIntB is 1 here as in the new-hire row, giving two rows in this family with that
        ' value.
        lo_DR("MiscIntB") = 1
        lo_DR("MiscIntC") = 28
        lo_DR("MiscIntD") = 12
        lo_Dt.Rows.Add(lo_DR)

        ' First of six management rows, User One to User Six. They use the address-list MiscInt
        ' set with a single column per page.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.AddrListUserOne
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Management Report - User One"
        lo_DR("ButtonText") = "User One"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        ' One column per page is shared by all management rows and by InvoiceReportRL.
        lo_DR("ColumnsPerPage") = 1
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 1
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 28
        lo_DR("MiscIntD") = 12
        lo_Dt.Rows.Add(lo_DR)

        ' Management User Two. Only Identifier and the number word differ from User One.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.AddrListUserTwo
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Management Report - User Two"
        lo_DR("ButtonText") = "User Two"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 1
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 1
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 28
        lo_DR("MiscIntD") = 12
        lo_Dt.Rows.Add(lo_DR)

        ' Management User Three, with the same one-column layout and MiscInt set 1, 0, 28, 12.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.AddrListUserThree
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Management Report - User Three"
        lo_DR("ButtonText") = "User Three"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 1
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 1
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 28
        lo_DR("MiscIntD") = 12
        lo_Dt.Rows.Add(lo_DR)

        ' Management User Four. The Form 1099 management rows end at this number.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.AddrListUserFour
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Management Report - User Four"
        lo_DR("ButtonText") = "User Four"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 1
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 1
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 28
        lo_DR("MiscIntD") = 12
        lo_Dt.Rows.Add(lo_DR)

        ' Management User Five, laid out the same as the other management rows.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.AddrListUserFive
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Management Report - User Five"
        lo_DR("ButtonText") = "User Five"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 1
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 1
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 28
        lo_DR("MiscIntD") = 12
        lo_Dt.Rows.Add(lo_DR)

        ' Management User Six, the last of the plain management rows.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.AddrListUserSix
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Management Report - User Six"
        lo_DR("ButtonText") = "User Six"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 1
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 1
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 28
        lo_DR("MiscIntD") = 12
        lo_Dt.Rows.Add(lo_DR)

        ' Subject wages summary. ButtonText is empty and LinesPerRow is 0, with six columns per
        ' page and no MiscInt values.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.TowSubjUnempl
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Subject Wages Summary"
        ' An empty button label here, as in the first row and the leave and 35002 rows.
        lo_DR("ButtonText") = ""
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 0
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' By-employee version of the subject wages summary. It has the same stored layout as the
        ' row above; only Identifier and Title differ.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.TowSubjUnemplEmp
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Subject Wages Summary by Employee"
        lo_DR("ButtonText") = ""
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 0
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' The Form 1099 summary family copies the plain summary template (LinesPerRow 1, six
        ' columns, NoOption), with titles prefixed "Form 1099". It has no Income or Tax/Deduction
        ' rows, and its numbered rows run only from User One to Four.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySumm1099Basic
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Form 1099 Pay Date Summary Report"
        lo_DR("ButtonText") = "Summary"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Form 1099 overview. It shares the "Overview" button label with PaySummOverview and the
        ' two combined overview rows.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySumm1099Overview
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Form 1099 Summary Report - Overview"
        lo_DR("ButtonText") = "Overview"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' First of four Form 1099 numbered summary rows. They vary only in Identifier and the
        ' number word.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySumm1099UserOne
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Form 1099 Summary Report - User One"
        lo_DR("ButtonText") = "User One"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Form 1099 User Two, laid out the same as User One.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySumm1099UserTwo
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Form 1099 Summary Report - User Two"
        lo_DR("ButtonText") = "User Two"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Form 1099 User Three, with six columns and LinesPerRow 1 like the rest of its family.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySumm1099UserThree
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Form 1099 Summary Report - User Three"
        lo_DR("ButtonText") = "User Three"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Form 1099 User Four, the last numbered row of this family; no Five or Six row is seeded
        ' for it.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySumm1099UserFour
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Form 1099 Summary Report - User Four"
        lo_DR("ButtonText") = "User Four"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Form 1099 summary by recipient. The next row has the same Title and ButtonText.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySumm1099Recipient
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Form 1099 Summary Report - By Recipient"
        lo_DR("ButtonText") = "By Recipient"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Every stored value except Identifier matches PaySumm1099Recipient, the same pairing seen
        ' with PaySummEmployee and PaySummEmployeeFilter.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySumm1099RecipientFilter
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Form 1099 Summary Report - By Recipient"
        lo_DR("ButtonText") = "By Recipient"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Form 1099 combined overview. Like the plain combined rows it uses LinesPerRow 0, which
        ' separates it from the Form 1099 summary rows.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySumm1099Combined
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Form 1099 Combined Report - Overview"
        lo_DR("ButtonText") = "Overview"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        ' LinesPerRow 0 again marks a combined row.
        lo_DR("LinesPerRow") = 0
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' First of four Form 1099 combined numbered rows, each with LinesPerRow 0 and six columns.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySumm1099CombUserOne
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Form 1099 Combined Report - User One"
        lo_DR("ButtonText") = "User One"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 0
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Form 1099 combined User Two; only Identifier and the number word differ from User One.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySumm1099CombUserTwo
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Form 1099 Combined Report - User Two"
        lo_DR("ButtonText") = "User Two"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 0
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Form 1099 combined User Three, with the same template as its neighbours.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySumm1099CombUserThree
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Form 1099 Combined Report - User Three"
        lo_DR("ButtonText") = "User Three"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 0
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Form 1099 combined User Four, the last row of this family.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.PaySumm1099CombUserFour
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Form 1099 Combined Report - User Four"
        lo_DR("ButtonText") = "User Four"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 0
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Form 1099 address list. It has the same four columns and MiscInt set as the plain
        ' AddrList row, and differs only in Identifier and Title.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.AddrList1099
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Form 1099 Address List"
        lo_DR("ButtonText") = "Address List"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 4
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 1
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 28
        lo_DR("MiscIntD") = 12
        lo_Dt.Rows.Add(lo_DR)

        ' Form 1099 birthday list, with three columns and the standard address-list MiscInt
        ' values, matching AddrListBirthday.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.AddrList1099Bday
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Form 1099 Birthday List"
        lo_DR("ButtonText") = "Birthdays"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 3
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 1
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 28
        lo_DR("MiscIntD") = 12
        lo_Dt.Rows.Add(lo_DR)

        ' Form 1099 terminated list. Its Title says "Account" where the plain row says "Employee".
        ' It has two columns and MiscIntB 1, like the plain new-hire and terminated rows.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.AddrList1099Unempl
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Form 1099 Terminated Account List"
        lo_DR("ButtonText") = "Terminated"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 2
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 1
        ' MiscIntB 1 here matches the plain terminated row.
        lo_DR("MiscIntB") = 1
        lo_DR("MiscIntC") = 28
        lo_DR("MiscIntD") = 12
        lo_Dt.Rows.Add(lo_DR)

        ' Form 1099 management row. The identifier members use Mgr while Title and ButtonText say
        ' User. There are four such rows, One to Four, each with one column per page.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.AddrList1099MgrOne
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Form 1099 Management Report - User One"
        lo_DR("ButtonText") = "User One"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 1
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 1
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 28
        lo_DR("MiscIntD") = 12
        lo_Dt.Rows.Add(lo_DR)

        ' Form 1099 management User Two, laid out the same as User One.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.AddrList1099MgrTwo
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Form 1099 Management Report - User Two"
        lo_DR("ButtonText") = "User Two"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 1
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 1
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 28
        lo_DR("MiscIntD") = 12
        lo_Dt.Rows.Add(lo_DR)

        ' Form 1099 management User Three, with the one-column layout and MiscInt set 1, 0, 28,
        ' 12.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.AddrList1099MgrThree
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Form 1099 Management Report - User Three"
        lo_DR("ButtonText") = "User Three"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 1
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 1
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 28
        lo_DR("MiscIntD") = 12
        lo_Dt.Rows.Add(lo_DR)

        ' Form 1099 management User Four, the last row of this family.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.AddrList1099MgrFour
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Form 1099 Management Report - User Four"
        lo_DR("ButtonText") = "User Four"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 1
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 1
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 28
        lo_DR("MiscIntD") = 12
        lo_Dt.Rows.Add(lo_DR)

        ' Leave balances report. It has empty ButtonText, LinesPerRow 0 and three columns per
        ' page, a combination no other row here has.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.LeaveSummary
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Leave Balances Report"
        lo_DR("ButtonText") = ""
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 0
        ' Three columns, where the other LinesPerRow 0 rows all have six.
        lo_DR("ColumnsPerPage") = 3
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Department overview. Its "Dept Overview" label is shared with Dept1099Basic, and it uses
        ' the common six-column, one-line layout.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.DeptBasic
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Department Overview Report"
        lo_DR("ButtonText") = "Dept Overview"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Job-code overview. It is laid out like the department overview, and its "Job Overview"
        ' label is shared with Job1099Basic.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.JobCodeBasic
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Job Code Overview Report"
        lo_DR("ButtonText") = "Job Overview"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' First of six department rows numbered User One to User Six, using the common summary
        ' layout.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.DeptUserOne
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Department Report - User One"
        lo_DR("ButtonText") = "User One"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Department User Two; only Identifier and the number word differ from User One.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.DeptUserTwo
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Department Report - User Two"
        lo_DR("ButtonText") = "User Two"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Department User Three, with six columns and LinesPerRow 1.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.DeptUserThree
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Department Report - User Three"
        lo_DR("ButtonText") = "User Three"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Department User Four, laid out the same as its neighbours.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.DeptUserFour
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Department Report - User Four"
        lo_DR("ButtonText") = "User Four"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Department User Five, with the same template and zero MiscInt values.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.DeptUserFive
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Department Report - User Five"
        lo_DR("ButtonText") = "User Five"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Department User Six, the last of the plain department rows.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.DeptUserSix
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Department Report - User Six"
        lo_DR("ButtonText") = "User Six"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Form 1099 department overview. Unlike the Form 1099 summary rows, its family goes up to
        ' User Six.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.Dept1099Basic
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Form 1099 Department Overview Report"
        lo_DR("ButtonText") = "Dept Overview"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Form 1099 job-code overview, laid out the same as the plain job-code row.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.Job1099Basic
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Form 1099 Job Code Overview Report"
        lo_DR("ButtonText") = "Job Overview"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' First of six Form 1099 department rows, User One to User Six.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.Dept1099UserOne
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Form 1099 Department Report - User One"
        lo_DR("ButtonText") = "User One"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Form 1099 department User Two, same template as User One.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.Dept1099UserTwo
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Form 1099 Department Report - User Two"
        lo_DR("ButtonText") = "User Two"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Form 1099 department User Three, with six columns and LinesPerRow 1.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.Dept1099UserThree
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Form 1099 Department Report - User Three"
        lo_DR("ButtonText") = "User Three"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Form 1099 department User Four, same layout as its neighbours.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.Dept1099UserFour
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Form 1099 Department Report - User Four"
        lo_DR("ButtonText") = "User Four"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Form 1099 department User Five, with the same template and zero MiscInt values.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.Dept1099UserFive
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Form 1099 Department Report - User Five"
        lo_DR("ButtonText") = "User Five"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Form 1099 department User Six, the last of the numbered rows.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.Dept1099UserSix
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Form 1099 Department Report - User Six"
        lo_DR("ButtonText") = "User Six"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Retirement plan summary. It is the only row with LinesPerRow 2 and two columns per page,
        ' and it sets MiscIntA to 1 while leaving MiscIntB to D at 0.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.Retire
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Retirement Plan Summary Report"
        lo_DR("ButtonText") = "Retirement"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 2
        lo_DR("ColumnsPerPage") = 2
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        ' Only MiscIntA is set here, not the address-list set of 1, 0, 28, 12.
        lo_DR("MiscIntA") = 1
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Employee worksheet, stored under a member named AddrList1099Wkst0. It has LinesPerRow 2
        ' and three columns per page.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.AddrList1099Wkst0
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Employee Worksheet"
        lo_DR("ButtonText") = "Worksheet"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 2
        lo_DR("ColumnsPerPage") = 3
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Recipient worksheet. It has the same layout and "Worksheet" label as the row above, and
        ' differs only in Identifier and Title.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.AddrList1099Wkst1
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Recipient Worksheet"
        lo_DR("ButtonText") = "Worksheet"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 2
        lo_DR("ColumnsPerPage") = 3
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' Stored under InvoiceReportRL with the title "Timesheet Type 2". It has one column per
        ' page and is the second row pairing Summary with FormOptionCont 1.
        lo_DR = lo_Dt.NewRow()
        lo_DR("Identifier") = RpIdentifier.InvoiceReportRL
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Timesheet Type 2"
        lo_DR("ButtonText") = "TmType2"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 1
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        ' This assignment and the one after it match the first row's Summary and 1 pairing.
        lo_DR("FormOption") = RpFormOption.Summary
        lo_DR("FormOptionCont") = 1
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        lo_DR = lo_Dt.NewRow()
        ' The Identifier is a bare number, not an RpIdentifier member, so this row is not tied to
        ' that enum. Any code matching on it has to use the same literal 2010.
        lo_DR("Identifier") = 2010
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Payroll Batch"
        lo_DR("ButtonText") = "Batch"
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        lo_DR("HeadingFontSize") = 10
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 10
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        ' LinesPerRow 2 with three columns, the same pair the two worksheet rows use.
        lo_DR("LinesPerRow") = 2
        lo_DR("ColumnsPerPage") = 3
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        lo_DR("FormOption") = RpFormOption.NoOption 'Object
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        lo_DR = lo_Dt.NewRow()
        ' Another bare-number Identifier. The literal 35002 is stored exactly as written, with no
        ' enum member involved.
        lo_DR("Identifier") = 35002
        lo_DR("State") = "**"
        lo_DR("IdRef") = 0
        lo_DR("Title") = "Invoice Report"
        ' Empty button label here as well.
        lo_DR("ButtonText") = ""
        lo_DR("TitleFontName") = "Arial"
        lo_DR("TitleFontSize") = 12
        lo_DR("TitleFontStyle") = 1
        lo_DR("HeadingFontName") = "Arial"
        ' Heading and body sizes are raised to 12 to match the title. This is the only row whose
        ' heading and body fonts are not 10.
        lo_DR("HeadingFontSize") = 12
        lo_DR("HeadingFontStyle") = 1
        lo_DR("BodyFontName") = "Arial"
        lo_DR("BodyFontSize") = 12
        lo_DR("BodyFontStyle") = 0
        lo_DR("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter '1
        lo_DR("PaperSourceKind") = 15 '(15=Form Source Kind for Laser Printer)
        lo_DR("PaperSourceName") = ""
        lo_DR("Landscape") = 0
        lo_DR("LinesPerRow") = 1
        lo_DR("ColumnsPerPage") = 6
        lo_DR("Copies") = 1
        lo_DR("DateStamp") = 0
        lo_DR("PrintPageNumber") = 1
        lo_DR("PagePause") = 0
        ' This row alone uses TwoBot, paired with FormOptionCont 0.
        lo_DR("FormOption") = RpFormOption.TwoBot
        lo_DR("FormOptionCont") = 0
        lo_DR("UpDownOffset") = 0
        lo_DR("LeftRightOffset") = 0
        lo_DR("LeftMargin") = 75
        lo_DR("TopMargin") = 25
        lo_DR("RightMargin") = 25
        lo_DR("BottomMargin") = 25
        lo_DR("MiscIntA") = 0
        lo_DR("MiscIntB") = 0
        lo_DR("MiscIntC") = 0
        lo_DR("MiscIntD") = 0
        lo_Dt.Rows.Add(lo_DR)

        ' One Update call sends every Added row as an INSERT built by the command builder, and the
        ' loaded Unchanged rows are skipped. No transaction is opened here. If an insert fails,
        ' Update throws at that row, and rows already sent stay in the database while the rest are
        ' not sent.
        lo_Dad.Update(lo_Dt)

    End Sub

#End Region

End Class
