' Builds a yearly report that sets each in-use aCoDpo record's four quarterly liabilities against
' its quarterly deposits, then prints it page by page or writes it to a delimited text file.
' Generate fills the shared mu_Status array, and PrintPage and SendToFile_Text only read it, so
' Generate must run first for the current report. go_RpController.Identifier picks one of three
' variants: payroll taxes, payroll deductions, or accounting-mode taxes. Deposits come from open
' aPmt rows, and liabilities come from clsRpTax.PyAddup or clsRpTax.PaAddup, called once per
' quarter. Printing resumes across pages through go_RpController.PrintIndex.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.IO
Imports RenbeTix.Support

Public Class clsRpTX_Status
	
    ''' <summary>
    ''' One report row per aCoDpo record. Liability and Deposit are sized to four elements, indexed
    ''' 0 to 3 by quarter, and Balance is LiabilityTotal minus DepositTotal.
    ''' </summary>
    Private Structure StatusType
        Dim IdCoDpo As Integer
        Dim Title As String
        Dim Liability() As Decimal
        Dim Deposit() As Decimal
        Dim LiabilityTotal As Decimal
        Dim DepositTotal As Decimal
        Dim Balance As Decimal
    End Structure

    ''' <summary>
    ''' Shared between Generate, which rebuilds it on each call, and the two output routines, which
    ''' read it. Element 0 titled "No Data" marks a report with no rows.
    ''' </summary>
    Private Shared mu_Status() As StatusType


	''' <summary>
	''' Checks permission, loads the matching aCoDpo records, adds open payments to their quarterly
	''' deposits, adds each quarter's addup amounts to their liabilities, then totals every row. On
	''' return, PermissionOK tells PrintPage whether to draw data or the no-permission page.
	''' </summary>
	Public Shared Sub Generate()
		
		Dim lrs_DpoType As OleDbDataReader
		Dim lrs_WhDpoExtra As OleDbDataReader
		Dim lcmd_DpoType As OleDbCommand
		Dim lcmd_DpoExtra As OleDbCommand
		Dim li_Index As Integer
		Dim li_EmIndex As Integer
		Dim li_StIndex As Integer
		Dim lui_PaData As clsRpTax.PaAddupType
        Dim lui_PyData As clsRpTax.PyAddupType
		Dim li_CycleIndex As Integer
        Dim ls_SqlCmd As String
		
		With go_RpController
			
			' Without the permission, file output is disabled and mu_Status is left untouched, so
			' it may still hold an earlier report's rows.
			If go_Permissions.Checked(Support.cEnumB.UserPermission.ReportsTaxForms) Then
				.PermissionOK = True
			Else
				go_RpController.EnableFileButton = False
				.PermissionOK = False
				Exit Sub
			End If
			
			Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			
			' Only the year is shown in the heading, because the report always spans all four
			' quarters.
			.DateString = go_Program.Year
			
			
			lcmd_DpoType = New OleDbCommand
			lcmd_DpoType.Connection = go_Company.Connection
			' The three variants differ only in the TaxDed and ProgramMode filters; ListPosition
			' sets the printed row order.
			Select Case .Identifier
				Case cEnumR.RpIdentifier.TxStatusTax
                    lcmd_DpoType.CommandText = "SELECT Id, Title FROM aCoDpo WHERE TaxDed = " & Support.cEnumB.RpTaxDed.Tax & " AND ProgramMode = " & cEnumB.ProgramMode.Payroll & " AND Status = " & Support.cEnumB.MaintainableStatus.INUSE & " ORDER BY ListPosition"
				Case cEnumR.RpIdentifier.TxStatusDeduction
                    lcmd_DpoType.CommandText = "SELECT Id, Title FROM aCoDpo WHERE TaxDed = " & Support.cEnumB.RpTaxDed.Deduction & " AND ProgramMode = " & cEnumB.ProgramMode.Payroll & " AND Status = " & Support.cEnumB.MaintainableStatus.INUSE & " ORDER BY ListPosition"
				Case cEnumR.RpIdentifier.TxStatusAccrual
                    lcmd_DpoType.CommandText = "SELECT Id, Title FROM aCoDpo WHERE TaxDed = " & Support.cEnumB.RpTaxDed.Tax & " AND ProgramMode = " & cEnumB.ProgramMode.Accounting & " AND Status = " & Support.cEnumB.MaintainableStatus.INUSE & " ORDER BY ListPosition"
			End Select
			lrs_DpoType = lcmd_DpoType.ExecuteReader
			
			' ReDim with no Preserve drops any rows from an earlier run. With li_Index starting at
			' -1, the first record lands in element 0, and the array grows by one element per
			' record.
			li_Index = -1
			ReDim mu_Status(0)
			Do While lrs_DpoType.Read
				li_Index = li_Index + 1
				ReDim Preserve mu_Status(li_Index)
				' Both arrays hold four quarters, indexes 0 to 3, and start at zero so that later
				' additions accumulate.
				ReDim mu_Status(li_Index).Liability(3)
				ReDim mu_Status(li_Index).Deposit(3)
				mu_Status(li_Index).IdCoDpo = lrs_DpoType.Item("Id")
				mu_Status(li_Index).Title = lrs_DpoType.Item("Title")
			Loop
			
			lrs_DpoType.Close()
			
			
			lcmd_DpoExtra = New OleDbCommand
            ls_SqlCmd = "SELECT IdCoDpo, QuarterApply, ApplyAmount FROM aPmt WHERE Status = " & Support.cEnumB.EntityStatus.Open
            lcmd_DpoExtra.CommandText = ls_SqlCmd
			lcmd_DpoExtra.Connection = go_Company.Connection
			lrs_WhDpoExtra = lcmd_DpoExtra.ExecuteReader
			
			' Each open aPmt row is added to the first mu_Status entry with the same IdCoDpo.
			' Payments for an IdCoDpo not in the list are ignored.
			Do While lrs_WhDpoExtra.Read
				For li_Index = 0 To mu_Status.GetUpperBound(0)
					If mu_Status(li_Index).IdCoDpo = CInt(lrs_WhDpoExtra.Item("IdCoDpo")) Then
						' QuarterApply is used directly as the array index, so it must be 0 to 3.
						' Two payments of 100.00 and 50.00 with QuarterApply 1 leave Deposit(1) at
						' 150.00.
						mu_Status(li_Index).Deposit(CInt(lrs_WhDpoExtra.Item("QuarterApply"))) = mu_Status(li_Index).Deposit(CInt(lrs_WhDpoExtra.Item("QuarterApply"))) + CDec(lrs_WhDpoExtra.Item("ApplyAmount"))
						Exit For
					End If
				Next li_Index
			Loop
			
			lrs_WhDpoExtra.Close()
			
			
            ' Four progress steps, one per quarter, matching the loop below.
            fMain.ProgressStart("Generating Report:", 4)

            For li_CycleIndex = 0 To 3

                ' --- fMain Support Code ---
                fMain.ProgressUpdate(li_CycleIndex, "")
                ' --- End fMain Support Code ---

                If mu_Status.Length > 0 Then
                    Select Case .Identifier
                        Case cEnumR.RpIdentifier.TxStatusTax, cEnumR.RpIdentifier.TxStatusDeduction
                            ' The payroll variants add up DedData amounts for the quarter's date
                            ' range. The loop reads DedData from element 1 upward.
                            lui_PyData = clsRpTax.PyAddup(cGenB.FirstDateOfQuarter(li_CycleIndex), cGenB.LastDateOfQuarter(li_CycleIndex), True, True)
                            For li_EmIndex = 1 To lui_PyData.DedData.GetUpperBound(0)
                                For li_StIndex = 0 To mu_Status.GetUpperBound(0)
                                    ' There is no Exit For, so every mu_Status entry with a
                                    ' matching IdCoDpo receives the amount.
                                    If mu_Status(li_StIndex).IdCoDpo = lui_PyData.DedData(li_EmIndex).IdCoDpo Then
                                        mu_Status(li_StIndex).Liability(li_CycleIndex) = mu_Status(li_StIndex).Liability(li_CycleIndex) + lui_PyData.DedData(li_EmIndex).Amount
                                    End If
                                Next li_StIndex
                            Next li_EmIndex
                        Case cEnumR.RpIdentifier.TxStatusAccrual
                            ' The accounting variant uses PaAddup's TaxData in the same way, again
                            ' reading from element 1.
                            lui_PaData = clsRpTax.PaAddup(cGenB.FirstDateOfQuarter(li_CycleIndex), cGenB.LastDateOfQuarter(li_CycleIndex), True)
                            For li_EmIndex = 1 To lui_PaData.TaxData.GetUpperBound(0)
                                For li_StIndex = 0 To mu_Status.GetUpperBound(0)
                                    If mu_Status(li_StIndex).IdCoDpo = lui_PaData.TaxData(li_EmIndex).IdCoDpo Then
                                        mu_Status(li_StIndex).Liability(li_CycleIndex) = mu_Status(li_StIndex).Liability(li_CycleIndex) + lui_PaData.TaxData(li_EmIndex).Amount
                                    End If
                                Next li_StIndex
                            Next li_EmIndex
                    End Select
                End If
                
            Next


            ' Worked example: liabilities 10, 20, 30, 40 give LiabilityTotal 100; deposits 25, 25,
            ' 25, 0 give DepositTotal 75; Balance is 25. When no aCoDpo record was read, element 0
            ' has no Liability array, so reading it throws and the Catch branch runs.
            Try
                For li_Index = 0 To mu_Status.GetUpperBound(0)
                    mu_Status(li_Index).LiabilityTotal = _
                    mu_Status(li_Index).Liability(0) + _
                    mu_Status(li_Index).Liability(1) + _
                    mu_Status(li_Index).Liability(2) + _
                    mu_Status(li_Index).Liability(3)
                    mu_Status(li_Index).DepositTotal = _
                    mu_Status(li_Index).Deposit(0) + _
                    mu_Status(li_Index).Deposit(1) + _
                    mu_Status(li_Index).Deposit(2) + _
                    mu_Status(li_Index).Deposit(3)
                    mu_Status(li_Index).Balance = _
                    mu_Status(li_Index).LiabilityTotal - _
                    mu_Status(li_Index).DepositTotal
                Next li_Index
            Catch exc As Exception
                ' Replaces the array with a single marker row that PrintPage and SendToFile_Text
                ' both test through its Title.
                ReDim mu_Status(0)
                mu_Status(0).Title = "No Data"
            Finally
                fMain.ProgressEnd()
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            End Try
            

		End With
	End Sub
	
	
	''' <summary>
	''' Draws one page. It resumes at go_RpController.PrintIndex and sets HasMorePages when rows
	''' remain after the page fills.
	''' </summary>
	Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)
		
		
		
		Dim li_Index As Integer
		Dim ls_String As String
		Dim lf_HeadingFont As Font
		Dim lf_BodyFont As Font
		Dim lk_Brush As SolidBrush
		Dim lk_Pen As Pen
		Dim lf_HeadingLineHeight As Integer
		Dim lf_BodyLineHeight As Integer
		Dim lf_PageScale As Single
		Dim lf_Layout(8) As Single
		Dim lf_Left As Single
		Dim lf_Top As Single
		
		With go_RpController
			
			'--- Run NoPermission Routine ---
			If .PermissionOK = False Then
				' The no-permission page still gets the normal heading before the notice.
				lf_Top = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, .Title, .DateString)
				clsRpSupport.NoPermission(PArgs, lf_Top)
				Exit Sub
			End If
			
			lf_HeadingFont = .HeadingFont
			lf_BodyFont = .BodyFont
			lk_Brush = CType(Brushes.Black, SolidBrush)
			lk_Pen = Pens.Black
			
			lf_HeadingLineHeight = lf_HeadingFont.GetHeight(PArgs.Graphics)
			lf_BodyLineHeight = lf_BodyFont.GetHeight(PArgs.Graphics)
			
			' Column widths are designed for a 750-unit page and only shrink, never grow. For
			' example, PageWidth 600 gives scale 0.8, so the title column is 200 wide and each
			' amount column is 80.
			lf_PageScale = .PageWidth / 750
			If lf_PageScale > 1 Then lf_PageScale = 1
			
			' Entries 1 to 6 are the right edges of the four quarter columns, Total and Balance;
			' amounts are right-aligned against them.
			lf_Layout(0) = .PageLeft
			lf_Layout(1) = lf_Layout(0) + (250 * lf_PageScale)
			lf_Layout(2) = lf_Layout(1) + (100 * lf_PageScale)
			lf_Layout(3) = lf_Layout(2) + (100 * lf_PageScale)
			lf_Layout(4) = lf_Layout(3) + (100 * lf_PageScale)
			lf_Layout(5) = lf_Layout(4) + (100 * lf_PageScale)
			lf_Layout(6) = lf_Layout(5) + (100 * lf_PageScale)
			
			'--- If there is more data to be printed, print the heading ---
			If .PrintIndex <= mu_Status.GetUpperBound(0) Then
				' The heading is drawn only when rows remain. When MeasurePages is set, the
				' starting row index of each page is stored in go_RpController under its page
				' number, which the preview check further down relies on.
				.PageNumber = .PageNumber + 1
				If .MeasurePages Then
					.TotalPages = .TotalPages + 1
					go_RpController(.TotalPages) = .PrintIndex
				End If
				
				lf_Top = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, .Title, .DateString)
				
				lf_Top = lf_Top + 10
				
				Select Case .Identifier
                    Case cEnumR.RpIdentifier.TxStatusTax, cEnumR.RpIdentifier.TxStatusAccrual
                        ls_String = "Tax"
                    Case cEnumR.RpIdentifier.TxStatusDeduction
                        ls_String = "Deduction"
				End Select
				PArgs.Graphics.DrawString(ls_String, lf_HeadingFont, lk_Brush, lf_Layout(0), lf_Top)
				ls_String = "1st Qtr"
				' Subtracting the measured width right-aligns the caption on the column edge, the
				' same way the amounts are placed.
				lf_Left = lf_Layout(1) - PArgs.Graphics.MeasureString(ls_String, lf_HeadingFont).Width
				PArgs.Graphics.DrawString(ls_String, lf_HeadingFont, lk_Brush, lf_Left, lf_Top)
				ls_String = "2nd Qtr"
				lf_Left = lf_Layout(2) - PArgs.Graphics.MeasureString(ls_String, lf_HeadingFont).Width
				PArgs.Graphics.DrawString(ls_String, lf_HeadingFont, lk_Brush, lf_Left, lf_Top)
				ls_String = "3rd Qtr"
				lf_Left = lf_Layout(3) - PArgs.Graphics.MeasureString(ls_String, lf_HeadingFont).Width
				PArgs.Graphics.DrawString(ls_String, lf_HeadingFont, lk_Brush, lf_Left, lf_Top)
				ls_String = "4th Qtr"
				lf_Left = lf_Layout(4) - PArgs.Graphics.MeasureString(ls_String, lf_HeadingFont).Width
				PArgs.Graphics.DrawString(ls_String, lf_HeadingFont, lk_Brush, lf_Left, lf_Top)
				ls_String = "Total"
				lf_Left = lf_Layout(5) - PArgs.Graphics.MeasureString(ls_String, lf_HeadingFont).Width
				PArgs.Graphics.DrawString(ls_String, lf_HeadingFont, lk_Brush, lf_Left, lf_Top)
				ls_String = "Balance"
				lf_Left = lf_Layout(6) - PArgs.Graphics.MeasureString(ls_String, lf_HeadingFont).Width
				PArgs.Graphics.DrawString(ls_String, lf_HeadingFont, lk_Brush, lf_Left, lf_Top)
				
				lf_Top = lf_Top + lf_HeadingLineHeight
				
				' Underline lengths are fixed, 130 for the title and 80 for each amount, and do
				' not follow lf_PageScale.
				PArgs.Graphics.DrawLine(lk_Pen, lf_Layout(0), lf_Top, lf_Layout(0) + 130, lf_Top)
				PArgs.Graphics.DrawLine(lk_Pen, lf_Layout(1) - 80, lf_Top, lf_Layout(1), lf_Top)
				PArgs.Graphics.DrawLine(lk_Pen, lf_Layout(2) - 80, lf_Top, lf_Layout(2), lf_Top)
				PArgs.Graphics.DrawLine(lk_Pen, lf_Layout(3) - 80, lf_Top, lf_Layout(3), lf_Top)
				PArgs.Graphics.DrawLine(lk_Pen, lf_Layout(4) - 80, lf_Top, lf_Layout(4), lf_Top)
				PArgs.Graphics.DrawLine(lk_Pen, lf_Layout(5) - 80, lf_Top, lf_Layout(5), lf_Top)
				PArgs.Graphics.DrawLine(lk_Pen, lf_Layout(6) - 80, lf_Top, lf_Layout(6), lf_Top)
				
				
				' Leaves a third of a body line between the underline and the first row.
				lf_Top = lf_Top + lf_BodyLineHeight / 3.0F
			End If
			
			
			' Stays False unless the page fills before the rows run out, so a loop that finishes
			' normally ends the report.
			PArgs.HasMorePages = False
				
			' The marker row from Generate prints a single notice in place of the rows.
			If mu_Status(0).Title = "No Data" Then
				PArgs.Graphics.DrawString("No deposit types defined", lf_BodyFont, lk_Brush, lf_Layout(0), lf_Top + lf_HeadingLineHeight)
				Exit Sub
			End If
			
			
			' Each row prints a liability line, with its title, quarters, total and balance, and a
			' deposits line, with quarters and total, but no balance.
			Do While .PrintIndex <= mu_Status.GetUpperBound(0)
				
				
				li_Index = .PrintIndex
				
				ls_String = mu_Status(li_Index).Title
				PArgs.Graphics.DrawString(ls_String, lf_BodyFont, lk_Brush, lf_Layout(0), lf_Top)
				
				ls_String = Format(mu_Status(li_Index).Liability(0), "0.00")
				lf_Left = lf_Layout(1) - PArgs.Graphics.MeasureString(ls_String, lf_BodyFont).Width
				PArgs.Graphics.DrawString(ls_String, lf_BodyFont, lk_Brush, lf_Left, lf_Top)
				ls_String = Format(mu_Status(li_Index).Liability(1), "0.00")
				lf_Left = lf_Layout(2) - PArgs.Graphics.MeasureString(ls_String, lf_BodyFont).Width
				PArgs.Graphics.DrawString(ls_String, lf_BodyFont, lk_Brush, lf_Left, lf_Top)
				ls_String = Format(mu_Status(li_Index).Liability(2), "0.00")
				lf_Left = lf_Layout(3) - PArgs.Graphics.MeasureString(ls_String, lf_BodyFont).Width
				PArgs.Graphics.DrawString(ls_String, lf_BodyFont, lk_Brush, lf_Left, lf_Top)
				ls_String = Format(mu_Status(li_Index).Liability(3), "0.00")
				lf_Left = lf_Layout(4) - PArgs.Graphics.MeasureString(ls_String, lf_BodyFont).Width
				PArgs.Graphics.DrawString(ls_String, lf_BodyFont, lk_Brush, lf_Left, lf_Top)
				ls_String = Format(mu_Status(li_Index).LiabilityTotal, "0.00")
				lf_Left = lf_Layout(5) - PArgs.Graphics.MeasureString(ls_String, lf_BodyFont).Width
				PArgs.Graphics.DrawString(ls_String, lf_BodyFont, lk_Brush, lf_Left, lf_Top)
				ls_String = Format(mu_Status(li_Index).Balance, "0.00")
				lf_Left = lf_Layout(6) - PArgs.Graphics.MeasureString(ls_String, lf_BodyFont).Width
				PArgs.Graphics.DrawString(ls_String, lf_BodyFont, lk_Brush, lf_Left, lf_Top)
				
				lf_Top = lf_Top + lf_BodyLineHeight
				
				ls_String = "   Deposits"
				PArgs.Graphics.DrawString(ls_String, lf_BodyFont, lk_Brush, lf_Layout(0), lf_Top)
				
				ls_String = Format(mu_Status(li_Index).Deposit(0), "0.00")
				lf_Left = lf_Layout(1) - PArgs.Graphics.MeasureString(ls_String, lf_BodyFont).Width
				PArgs.Graphics.DrawString(ls_String, lf_BodyFont, lk_Brush, lf_Left, lf_Top)
				ls_String = Format(mu_Status(li_Index).Deposit(1), "0.00")
				lf_Left = lf_Layout(2) - PArgs.Graphics.MeasureString(ls_String, lf_BodyFont).Width
				PArgs.Graphics.DrawString(ls_String, lf_BodyFont, lk_Brush, lf_Left, lf_Top)
				ls_String = Format(mu_Status(li_Index).Deposit(2), "0.00")
				lf_Left = lf_Layout(3) - PArgs.Graphics.MeasureString(ls_String, lf_BodyFont).Width
				PArgs.Graphics.DrawString(ls_String, lf_BodyFont, lk_Brush, lf_Left, lf_Top)
				ls_String = Format(mu_Status(li_Index).Deposit(3), "0.00")
				lf_Left = lf_Layout(4) - PArgs.Graphics.MeasureString(ls_String, lf_BodyFont).Width
				PArgs.Graphics.DrawString(ls_String, lf_BodyFont, lk_Brush, lf_Left, lf_Top)
				ls_String = Format(mu_Status(li_Index).DepositTotal, "0.00")
				lf_Left = lf_Layout(5) - PArgs.Graphics.MeasureString(ls_String, lf_BodyFont).Width
				PArgs.Graphics.DrawString(ls_String, lf_BodyFont, lk_Brush, lf_Left, lf_Top)
				
				' Two lines are advanced here, one for the gap after the pair and one for the
				' pair's second line, so each record takes three body lines in total.
				lf_Top = lf_Top + (lf_BodyLineHeight * 2)

    			' The index is moved past the printed row before the page-full check, so the next
    			' page starts at the following record.
    			.PrintIndex += 1

    			' Breaks once the current position is more than 75 units below PageBottom minus
    			' 75, leaving room at the foot of the page.
    			If lf_Top > .PageBottom - 75 Then
					
					'--- In preview mode, don't allow preview beyond the end of the report, ---
					'--- but when allowing access to the last page make sure that there ---
					'--- is no Next page active ---
					If .MeasurePages = False AndAlso .PrintIndex > go_RpController(.ToPage) Then
						PArgs.HasMorePages = False
					Else
						PArgs.HasMorePages = True
					End If
					Exit Do
					
				End If
				
			Loop
			
		End With
		
	End Sub
	
	
	''' <summary>
	''' Opens frmRpToFile as a modal dialog; the call returns only after that dialog closes.
	''' </summary>
	Public Shared Sub SendToFile()
		
		Dim lfrm_Status As frmRpToFile
		
		lfrm_Status = New frmRpToFile
		lfrm_Status.ShowDialog()
		
	End Sub
	
	
	''' <summary>
	''' Writes the rows already built in mu_Status to the file and format chosen in clsRpFile for
	''' this report identifier, then confirms with a message box.
	''' </summary>
	Public Shared Sub SendToFile_Text()
		
		Dim li_Index As Integer
		Dim li_QIndex As Integer
		Dim lo_RpFile As clsRpFile
		Dim lo_Output As StreamWriter
        Dim ls_Delimiter As String
        Dim ls_Quote As String
		
		lo_RpFile = New clsRpFile(go_RpController.Identifier)
		
		With lo_RpFile
			
			' When the option is on, each field is wrapped in double quotes; otherwise fields are
			' written bare.
			If .OptionQuotes = True Then
				ls_Quote = "" & Chr(34)
			Else
				ls_Quote = ""
			End If
			
			' An unrecognised delimiter setting leaves fields joined with no separator.
			Select Case lo_RpFile.Delimiter
				Case Support.cEnumB.RpDelimiter.Comma
					ls_Delimiter = ","
				Case Support.cEnumB.RpDelimiter.Semicolon
					ls_Delimiter = ";"
				Case Support.cEnumB.RpDelimiter.Space
					ls_Delimiter = " "
				Case Support.cEnumB.RpDelimiter.Tab
					ls_Delimiter = Chr(9)
				Case Else
					ls_Delimiter = ""
			End Select
			
			' A StreamWriter opened on a path replaces any existing file there rather than
			' appending to it.
			lo_Output = New StreamWriter(.FileSpec)
			
			
			' Seven heading fields, matching the seven fields of each data line; there is no
			' delimiter after the last one.
			If .OptionHeading Then
				lo_Output.Write(ls_Quote)
				If go_RpController.Identifier = cEnumR.RpIdentifier.TxStatusDeduction Then lo_Output.Write("Deduction") Else lo_Output.Write("Tax")
				lo_Output.Write(ls_Quote)
				lo_Output.Write(ls_Delimiter)
				
				lo_Output.Write(ls_Quote)
				lo_Output.Write("1st Qtr")
				lo_Output.Write(ls_Quote)
				lo_Output.Write(ls_Delimiter)
				
				lo_Output.Write(ls_Quote)
				lo_Output.Write("2nd Qtr")
				lo_Output.Write(ls_Quote)
				lo_Output.Write(ls_Delimiter)
				
				lo_Output.Write(ls_Quote)
				lo_Output.Write("3rd Qtr")
				lo_Output.Write(ls_Quote)
				lo_Output.Write(ls_Delimiter)
				
				lo_Output.Write(ls_Quote)
				lo_Output.Write("4th Qtr")
				lo_Output.Write(ls_Quote)
				lo_Output.Write(ls_Delimiter)
				
				lo_Output.Write(ls_Quote)
				lo_Output.Write("Total")
				lo_Output.Write(ls_Quote)
				lo_Output.Write(ls_Delimiter)
				
				lo_Output.Write(ls_Quote)
				lo_Output.Write("Balance")
				lo_Output.Write(ls_Quote)
				
				lo_Output.WriteLine("")
				
			End If
			
			' The "No Data" marker leaves the file with at most the heading line.
			If mu_Status(0).Title <> "No Data" Then
				
				For li_Index = 0 To mu_Status.GetUpperBound(0)
					
					lo_Output.Write(ls_Quote)
					lo_Output.Write(mu_Status(li_Index).Title)
					lo_Output.Write(ls_Quote)
					lo_Output.Write(ls_Delimiter)
					For li_QIndex = 0 To 3
						lo_Output.Write(ls_Quote)
						lo_Output.Write(Format(mu_Status(li_Index).Liability(li_QIndex), "0.00"))
						lo_Output.Write(ls_Quote)
						lo_Output.Write(ls_Delimiter)
					Next li_QIndex
					lo_Output.Write(ls_Quote)
					lo_Output.Write(Format(mu_Status(li_Index).LiabilityTotal, "0.00"))
					lo_Output.Write(ls_Quote)
					lo_Output.Write(ls_Delimiter)
					lo_Output.Write(ls_Quote)
					lo_Output.Write(Format(mu_Status(li_Index).Balance, "0.00"))
					lo_Output.Write(ls_Quote)
					lo_Output.WriteLine("")
					
					lo_Output.Write(ls_Quote)
					lo_Output.Write("Deposits")
					lo_Output.Write(ls_Quote)
					lo_Output.Write(ls_Delimiter)
					For li_QIndex = 0 To 3
						lo_Output.Write(ls_Quote)
						lo_Output.Write(Format(mu_Status(li_Index).Deposit(li_QIndex), "0.00"))
						lo_Output.Write(ls_Quote)
						lo_Output.Write(ls_Delimiter)
					Next li_QIndex
					lo_Output.Write(ls_Quote)
					lo_Output.Write(Format(mu_Status(li_Index).DepositTotal, "0.00"))
					lo_Output.Write(ls_Quote)
					' The deposits line has no balance, so a delimiter and an empty, optionally
					' quoted field keep it at seven fields like the liability line.
					lo_Output.Write(ls_Delimiter)
					lo_Output.Write(ls_Quote)
					lo_Output.Write("")
					lo_Output.Write(ls_Quote)
					lo_Output.WriteLine("")
					
				Next li_Index
				
			End If
			
			' Closing flushes the buffered writes; the success message follows only if no write
			' threw earlier.
			lo_Output.Close()
			
			System.Windows.Forms.MessageBox.Show("The report file has been created successfully.", "Report to File", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
			
		End With
		
	End Sub
End Class
