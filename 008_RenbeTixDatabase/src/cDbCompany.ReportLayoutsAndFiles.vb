' Seeds default report settings for the Selective report: one method adds a layout row to
' aRpLayout and the other adds an output-file row to aRpFile, both over the given OleDb
' connection. Each loads its table, appends one row of defaults and writes it back, so running
' either twice adds a second row rather than replacing the first.
Imports RenbeTix.Support
Imports System.Data.SqlClient
Imports Microsoft.SqlServer.Server
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Drawing.Text
Imports System.Data.OleDb

Partial Public Class cDbCompany

	Private Shared Sub FillRpLayout(ByVal ao_CNN As OleDb.OleDbConnection)
		Dim lo_DtaAdpNew As New OleDb.OleDbDataAdapter

		lo_DtaAdpNew.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM aRpLayout", ao_CNN)
		' The builder derives the INSERT command from the SELECT; without it, Update has no
		' command for the added row and fails.
		Dim lo_Cmd As New OleDb.OleDbCommandBuilder(lo_DtaAdpNew)
		Dim lo_DtaTbl As New DataTable
		Dim lo_DtaRow As DataRow

		' Fill loads the existing rows so NewRow gets the table's schema; Update sends only rows
		' in the Added state, leaving the loaded rows untouched.
		lo_DtaAdpNew.Fill(lo_DtaTbl)

		lo_DtaRow = lo_DtaTbl.NewRow
		lo_DtaRow("Identifier") = cEnumR.RpIdentifier.Selective
		lo_DtaRow("State") = "**"
		lo_DtaRow("IdRef") = 0
		lo_DtaRow("TitleStyle") = 0
		lo_DtaRow("TitleFontName") = "Arial"
		lo_DtaRow("TitleFontSize") = 12
		' Font styles and paper kinds are stored as the numeric values of their System.Drawing
		' enums.
		lo_DtaRow("TitleFontStyle") = FontStyle.Bold
		lo_DtaRow("HeadingFontName") = "Arial"
		lo_DtaRow("HeadingFontSize") = 10
		lo_DtaRow("HeadingFontStyle") = FontStyle.Bold
		lo_DtaRow("BodyFontName") = "Arial"
		lo_DtaRow("BodyFontSize") = 10
		lo_DtaRow("BodyFontStyle") = FontStyle.Regular
		lo_DtaRow("PaperSizeKind") = PaperKind.Letter
		lo_DtaRow("PaperSourceKind") = PaperSourceKind.FormSource
		lo_DtaRow("PaperSourceName") = ""
		lo_DtaRow("Landscape") = 0
		lo_DtaRow("Copies") = 1
		lo_DtaRow("IncludeDateStamp") = 0
		lo_DtaRow("IncludePageNumber") = 1
		lo_DtaRow("LeftMargin") = 75
		lo_DtaRow("RightMargin") = 25
		lo_DtaRow("TopMargin") = 25
		lo_DtaRow("BottomMargin") = 25
		lo_DtaTbl.Rows.Add(lo_DtaRow)

		lo_DtaAdpNew.Update(lo_DtaTbl)

	End Sub

	Private Sub FillRpFile(ByVal ao_CNN As OleDb.OleDbConnection)
		Dim lo_DtaAdpNew As New OleDb.OleDbDataAdapter

		lo_DtaAdpNew.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM aRpFile", ao_CNN)
		Dim lo_Cmd As New OleDb.OleDbCommandBuilder(lo_DtaAdpNew)
		Dim lo_DtaTbl As New DataTable
		Dim lo_DtaRow As DataRow

		lo_DtaAdpNew.Fill(lo_DtaTbl)

		lo_DtaRow = lo_DtaTbl.NewRow
		lo_DtaRow("RpIdentifier") = cEnumR.RpIdentifier.Selective
		' The default output path is Report.txt in the application's startup folder.
		lo_DtaRow("FileSpec") = Application.StartupPath & "\Report.txt"
		lo_DtaRow("RunSpec") = ""
		lo_DtaRow("OptionHeading") = 1
		lo_DtaRow("OptionTotals") = 1
		lo_DtaRow("OptionQuotes") = 0
		lo_DtaRow("Delimiter") = 0
		lo_DtaRow("Advanced") = 0
		lo_DtaRow("OptionPassFile") = 0
		lo_DtaRow("OptionUseQuotes") = 0

		lo_DtaTbl.Rows.Add(lo_DtaRow)
		lo_DtaAdpNew.Update(lo_DtaTbl)

	End Sub

End Class
