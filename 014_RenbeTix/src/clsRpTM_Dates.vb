' Builds and prints a report that counts time-punch records per day and per status. Generate must
' run before printing. It checks the time permission, queries aTm grouped by the date part of
' PunchIn and by Status, and fills the shared list mo_RpDataAL in date-then-status order.
' PrintPage is called once per printed page. It reads rows from that list starting at
' go_RpController.PrintIndex and advances that index, so the list and the index together carry
' progress from page to page. Rows run down one column, then fill further columns across the page,
' before another page is requested.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Drawing.Printing				'PrintPageEventArgs 
Imports System.Math							'Math functions
Imports RenbeTix.Support

Public Class clsRpTM_Dates
	''' <summary>
	''' One report row: the date already formatted as text, the number of punch records on that date
	''' with that status, and the status itself.
	''' </summary>
	Friend Structure TmDateType
		Dim TmDate As String
		Dim TmCount As Integer
        Dim Status As cEnum.Status
	End Structure
	
	''' <summary>
	''' Shared by Generate and PrintPage and cleared and refilled on every Generate call; PrintPage
	''' reads it by position using go_RpController.PrintIndex.
	''' </summary>
	Private Shared mo_RpDataAL As New ArrayList
	
	Public Shared Sub Generate()
		Dim lo_Cmd As New OleDbCommand
		Dim lo_DR As OleDbDataReader
		Dim lo_RpData As TmDateType
		
		' Without the time permission the query is skipped and the list keeps its old contents;
		' PrintPage looks at PermissionOK and prints only the no-permission notice.
		If go_Permissions.Checked(cEnumB.UserPermission.Time) Then
			go_RpController.PermissionOK = True
		Else
			go_RpController.PermissionOK = False
			Exit Sub
		End If
		
		lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT DATEVALUE(PunchIn) AS TmDate, COUNT(*) AS TmCount, Status " _
                           & "FROM aTm " _
                           & "GROUP BY DATEVALUE(PunchIn), Status " _
                           & "ORDER BY DATEVALUE(PunchIn), Status"
		lo_DR = lo_Cmd.ExecuteReader
		
		mo_RpDataAL.Clear()
		Do While lo_DR.Read
			lo_RpData = New TmDateType
			
			' The date is formatted once here with the company date format, so PrintPage prints
			' the stored string as is.
			lo_RpData.TmDate = Format(CDate(lo_DR.Item("TmDate")), go_Company.DateFormat)
			lo_RpData.TmCount = CInt(lo_DR.item("TmCount"))
            lo_RpData.Status = CType(lo_DR.Item("Status"), cEnum.Status)
			
			mo_RpDataAL.Add(lo_RpData)
		Loop 
		lo_DR.Close()
	End Sub
	
	Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        Dim li_Loop As Integer
		Dim lx_YPos As Single
		Dim lx_XPos(20) As Single
		Dim lx_Margin As Single
        Dim lx_Vert() As Single = New Single(2) {}
		Dim lk_LeftAdj As Single
		Dim lk_BodyFont As Font
		Dim lk_BodyBrush As Brush
		Dim lk_HeadFont As Font
		Dim lk_LinePen As Pen
		Dim lk_Scale As Single
		Dim li_Col As Integer
		Dim lb_FirstRecOnPage As Boolean
		Dim lx_TopY As Single
		Dim lo_RpData As TmDateType
		Dim lx_Text As String
		Dim lx_Width As SizeF
		Dim lo_RpController As clsRpController
		
		If Not go_RpController.PermissionOK Then
			lx_YPos = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, "")
			clsRpSupport.NoPermission(PArgs, lx_YPos)
		Else
			
			lk_BodyFont = go_RpController.BodyFont
			lk_HeadFont = go_RpController.HeadingFont
			lk_BodyBrush = New SolidBrush(Color.Black)
			lk_LinePen = New Pen(Color.Black)
			' The scale shrinks the fixed layout on pages narrower than 750 units and never
			' enlarges it; for example, a PageWidth of 600 gives 0.8, which puts columns 200 units
			' apart.
			lk_Scale = go_RpController.PageWidth / 750
			If lk_Scale > 1 Then lk_Scale = 1
			
			'Column Positions
            lx_XPos(0) = go_RpController.PageLeft
            ' Twenty-one column start positions are worked out in advance; only those that still
            ' fit before PageRight are used.
            For li_Loop = 1 To 20
                lx_XPos(li_Loop) = lx_XPos(li_Loop - 1) + 250 * lk_Scale
            Next li_Loop
			
			PArgs.HasMorePages = False
			' With no rows a single page is still produced and counted like any other page,
			' holding only the heading and a notice.
			If mo_RpDataAL.Count = 0 Then 
                lo_RpController = go_RpController
                lo_RpController.PageNumber += 1
                lo_RpController.TotalPages += 1
                lo_RpController(lo_RpController.TotalPages) = lo_RpController.PrintIndex

                lx_YPos = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, "")

				lx_YPos = lx_YPos + lk_BodyFont.GetHeight(PArgs.Graphics)
                lx_Text = "No Timesheet Data"
                PArgs.Graphics.DrawString(lx_Text, lk_BodyFont, lk_BodyBrush, lx_XPos(0), lx_YPos)
            Else
                ' The page counters advance, and the PrintIndex at which this page starts is
                ' stored under the new page number.
                If go_RpController.PrintIndex <= mo_RpDataAL.Count - 1 Then
                    lo_RpController = go_RpController
                    lo_RpController.PageNumber += 1
                    lo_RpController.TotalPages += 1
                    lo_RpController(lo_RpController.TotalPages) = lo_RpController.PrintIndex

                    lx_YPos = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, "")

                    li_Col = 0
                    lx_Vert(0) = lx_XPos(0)
                    ' Recs is right-aligned against lx_Vert(1), and Status starts just past it; at
                    ' scale 0.8 a column at PageLeft puts the right edge of the count at
                    ' PageLeft+112 and Status at PageLeft+124.
                    lx_Vert(1) = lx_Vert(0) + 140 * lk_Scale
                    lx_Vert(2) = lx_Vert(1) + 15 * lk_Scale
                    lb_FirstRecOnPage = True
                End If

                lx_TopY = lx_YPos
                Do While go_RpController.PrintIndex <= mo_RpDataAL.Count - 1
                    ' Headings and underlines are drawn only when a record is about to go into a
                    ' new column, so an empty trailing column gets none.
                    If lb_FirstRecOnPage Then
                        lx_YPos = lx_YPos + 10
                        PArgs.Graphics.DrawString("Date", lk_HeadFont, lk_BodyBrush, lx_Vert(0), lx_YPos)
                        lx_Text = "Recs"
                        lx_Width = PArgs.Graphics.MeasureString(lx_Text, lk_HeadFont)
                        lk_LeftAdj = lx_Width.Width
                        PArgs.Graphics.DrawString(lx_Text, lk_HeadFont, lk_BodyBrush, lx_Vert(1) - lk_LeftAdj, lx_YPos)
                        PArgs.Graphics.DrawString("Status", lk_HeadFont, lk_BodyBrush, lx_Vert(2), lx_YPos)
                        lx_YPos = lx_YPos + lk_BodyFont.GetHeight(PArgs.Graphics)
                        PArgs.Graphics.DrawLine(lk_LinePen, lx_Vert(0), lx_YPos, lx_Vert(0) + 60, lx_YPos)
                        PArgs.Graphics.DrawLine(lk_LinePen, lx_Vert(1) - 40, lx_YPos, lx_Vert(1), lx_YPos)
                        PArgs.Graphics.DrawLine(lk_LinePen, lx_Vert(2), lx_YPos, lx_Vert(2) + 60, lx_YPos)
                        lx_YPos = lx_YPos + lk_BodyFont.GetHeight(PArgs.Graphics) * 0.3!
                        lb_FirstRecOnPage = False
                    End If

                    lo_RpData = CType(mo_RpDataAL.Item(go_RpController.PrintIndex), TmDateType)

                    lx_Text = lo_RpData.TmDate
					PArgs.Graphics.DrawString(lx_Text, lk_BodyFont, lk_BodyBrush, lx_Vert(0), lx_YPos)

					lx_Text = CStr(lo_RpData.TmCount)
					lx_Width = PArgs.Graphics.MeasureString(lx_Text, lk_BodyFont)
					lk_LeftAdj = lx_Width.Width
					PArgs.Graphics.DrawString(lx_Text, lk_BodyFont, lk_BodyBrush, lx_Vert(1) - lk_LeftAdj, lx_YPos)

                    PArgs.Graphics.DrawString(cGenB.StatusAsString(lo_RpData.Status), lk_BodyFont, lk_BodyBrush, lx_Vert(2), lx_YPos)
					
					lx_YPos = lx_YPos + lk_BodyFont.GetHeight(PArgs.Graphics)

                    ' The index advances before the overflow test, so the next column or page
                    ' resumes at the following row.
                    go_RpController.PrintIndex += 1
                    ' Past the bottom margin, the next rows go into the next column starting again
                    ' at lx_TopY; if that column would start within 250*scale of PageRight it does
                    ' not fit, so the page ends, with HasMorePages set only if rows remain.
                    If lx_YPos > go_RpController.PageBottom - 75 Then
                        li_Col = li_Col + 1
                        lx_Vert(0) = lx_XPos(li_Col)
                        lx_Vert(1) = lx_Vert(0) + 140 * lk_Scale
                        lx_Vert(2) = lx_Vert(1) + 15 * lk_Scale
                        lb_FirstRecOnPage = True
                        lx_YPos = lx_TopY
                        If lx_XPos(li_Col) > go_RpController.PageRight - 250 * lk_Scale Then
                            PArgs.HasMorePages = go_RpController.PrintIndex <= mo_RpDataAL.Count - 1
                            Exit Do
                        End If
                    End If
                Loop 
            End If

            lk_BodyBrush.Dispose()
            lk_LinePen.Dispose()
        End If
        End Sub
End Class
