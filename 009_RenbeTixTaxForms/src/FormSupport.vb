#Region " Imports "

Imports System.Drawing

#End Region

#Region " Form Support "

Public Class FormSupport

#Region " Print_Option - enum "

	''' <summary>
	''' DataOnly starts at 1, so a PrintOption left at its default value of 0 matches none of
	''' the members.
	''' </summary>
	Enum PrintOption
		DataOnly = 1        'Print only data.
		DataWithLabel       'Print data with labels.
		FormOnly            'Print only form on blank paper.
		FormAndData         'Print data with labels and form.
		Both = FormAndData
		FORM_AND_DATA = FormAndData
		Full = FormAndData
		Image = FormAndData
		PrintFormData = FormAndData
		PrintForm_PrintData = FormAndData
		ShowEverything = FormAndData
		ShowDataAndForm = FormAndData
		eBothAsFormat = FormAndData
		Process = FormAndData
		PreprintedForm = FormAndData
		CustomPrint = FormAndData
		FullPageLaser = FormAndData
		BlankPaperWithForm = FormAndData
		FORM_ONLY = FormOnly
		Form = FormOnly
		Outline = FormOnly
		PrintForm = FormOnly
		PrintForm_NoData = FormOnly
		ProcessOnly = FormOnly
		eFormOverrideData = FormOnly
		DATA_ONLY = DataOnly
		Data = DataOnly
		PrintData = DataOnly
		Pre = DataOnly
		DataOnPreprint = DataOnly
		DataNoForm = DataOnly
		eDataOnly = DataOnly
		Preprinted = DataOnly
		ShowOnlyData = DataOnly
		Blank = DataWithLabel
		DataOnPlain = DataWithLabel
		BlankPaperWithoutForm = DataWithLabel
		Plain = DataWithLabel
		PrintData_NoForm = DataWithLabel
		eDataAsText = DataWithLabel
		PrintNone = 0       'Print nothing (matches none of the four).
		NoPrint = 0
		PrintOff = 5
		Digital = 6
		ShowDataAndTotals = 7
		PrimaryAndKeep = 8
		Preview = 16
		Print = 32
		Variable = 64
		CurrentPageNotInSync = 3
	End Enum

#End Region

#Region " Form_Info - structure "

	'@---------------------------------------------------------------------------
	'@
	'@ NAME		:	FormInfoType
	'@
	'@ COMMENT	:	Structure used in the engine.
	'@
	'@ PARAMETER :	None.
	'@
	'@---------------------------------------------------------------------------

	Structure FormInfoType
		Dim Government As String
		Dim Abbreviation As String
		Dim Agency As String
		Dim Number As String
		Dim Title As String
		Dim Revision As String
		Dim RevisionAlt As String
		Dim Sequence As String
		Dim Approval As String
	End Structure

#End Region

#Region " Form_Control - structure "

	'@---------------------------------------------------------------------------
	'@
	'@ NAME		:	FormControlType
	'@
	'@ COMMENT	:	Structure to control form generation.
	'@
	'@ PARAMETER :	Surface - Graphics, printer's associated canvas.
	'@				FormOffset - Adjust values for individual form.
	'@				DataFont - Font used to print data contents.
	'@				FormScale - Scale factor for x- and y-axis.
	'@				DataScale - Scale factor for printing font.
	'@				RelativeShade - Percent of grayscale.
	'@
	'@---------------------------------------------------------------------------

	Structure FormControlType
		Dim Surface As Graphics                 'Graphic encapsulation of printer's interface.
		Dim DataFont As Font                    'Font used to print data contents.
		Dim FormOffset As Point                 'Adjustment to x and y coordinates for specific form.
		Dim FormScale As Size                   'Stretch/shrink form size.
		Dim DataOffset As Point                 'Adjust for data contents on specific form.
		Dim DataScale As Size                   'Stretch/shrink form size.
		Dim RelativeShade As Integer            'Percent of grayscale.
		Dim PrintOption As PrintOption          'Data, Data + Layout, Layout only.
		'
		'									------------------------------------------------
		'									       --- Per form interpretation ---
		'									------------------------------------------------
		'									This portion of structure is used per form.
		'									The settings are modified within each form.
		'									This way, "Render" contains basic settings
		'									and modified settings are initialized only
		'									for the next form to be printed.
		' 									------------------------------------------------
		Dim Option1 As Boolean                  'Form option.
		Dim Option2 As Boolean                  'Form option.
	End Structure

#End Region

	'****************************************************************************
	'@       ***   FUNCTION    ***
	'****************************************************************************

	'========================================================================================
	'@
	'@ NAME		:	FormSupport.DrawDottedLine()								[ SHARED ]
	'@
	'@ COMMENT	:	Draws dotted line to assist with text recognition.
	'@
	'@ PARAMETER :	ao_Surface - Canvas to draw objects.
	'@				ar_X - End of the line.
	'@				ar_Y - Vertical position.
	'@				ar_Length - Length of the line.
	'@
	'@ RETURNS	:	Nothing.
	'@
	'========================================================================================
	Public Shared Sub DrawDottedLine(ByVal ao_Surface As Graphics, ByVal ar_X As Single, ByVal ar_Y As Single, ByVal ar_Length As Single)
		' Dots sit on a fixed 16-pixel grid, so guide lines drawn on different rows line up in
		' columns.
		Dim lo_Font As New Font("Arial", 8, FontStyle.Bold)
		Dim lo_Brush As Brush = New SolidBrush(Color.Black)
		' Start is rounded down to a multiple of 16, so the line may begin up to 15 pixels
		' before X - Length. Example: X=100, Length=40 gives 60/16=3.75, Int gives 3, start
		' 48, dots at 48, 64, 80, 96. A zero length still draws one dot unless X is a multiple
		' of 16.
		Dim lr_StartX As Single = Int((ar_X - ar_Length) / 16) * 16
		Do Until lr_StartX >= ar_X
			ao_Surface.DrawString(".", lo_Font, lo_Brush, lr_StartX, ar_Y + 1)
			lr_StartX = lr_StartX + 16
		Loop
		lo_Font.Dispose()
		lo_Brush.Dispose()
	End Sub
	''' <summary>
	''' Fills a right-pointing arrow whose tip is at (X, Y): 16 wide and 12 high overall, with a
	''' head 9 wide and a shaft 4 high.
	''' </summary>
	Public Shared Sub FillArrow(ByVal ao_Surface As Graphics, ByVal ao_Brush As Brush, ByVal X As Single, ByVal Y As Single)

		' Upper bound 6 gives seven points, tip first, traced clockwise.
		Dim lo_Polygon(6) As Point
		' CInt rounds to the nearest integer, with halves going to the even neighbour.
		Dim li_X As Integer = CInt(X)
		Dim li_Y As Integer = CInt(Y)

		lo_Polygon(0) = New Point(li_X, li_Y)                       'Origin
		lo_Polygon(1) = New Point(li_X - 9, li_Y - 6)
		lo_Polygon(2) = New Point(li_X - 9, li_Y - 2)
		lo_Polygon(3) = New Point(li_X - 16, li_Y - 2)
		lo_Polygon(4) = New Point(li_X - 16, li_Y + 2)
		lo_Polygon(5) = New Point(li_X - 9, li_Y + 2)
		lo_Polygon(6) = New Point(li_X - 9, li_Y + 6)
		'
		ao_Surface.FillPolygon(ao_Brush, lo_Polygon)

	End Sub
	''' <summary>
	''' Outline of the same arrow as FillArrow. Keep both point lists identical so filled and
	''' outlined arrows match.
	''' </summary>
	Public Shared Sub DrawArrowX(ByVal ao_Surface As Graphics, ByVal ao_Pen As Pen, ByVal X As Single, ByVal Y As Single)
		Dim lo_Polygon(6) As Point
		Dim li_X As Integer = CInt(X)
		Dim li_Y As Integer = CInt(Y)
		lo_Polygon(0) = New Point(li_X, li_Y)                       'Origin
		lo_Polygon(1) = New Point(li_X - 9, li_Y - 6)
		lo_Polygon(2) = New Point(li_X - 9, li_Y - 2)
		lo_Polygon(3) = New Point(li_X - 16, li_Y - 2)
		lo_Polygon(4) = New Point(li_X - 16, li_Y + 2)
		lo_Polygon(5) = New Point(li_X - 9, li_Y + 2)
		lo_Polygon(6) = New Point(li_X - 9, li_Y + 6)
		ao_Surface.DrawPolygon(ao_Pen, lo_Polygon)
	End Sub

	''' <summary>
	''' Right-pointing triangle with its vertical base at X. The +2 row offset is shared by all
	''' three triangles, so same-size shapes at one Y line up.
	''' </summary>
	Public Shared Sub DrawTriangle(ByVal ao_Surface As Graphics, ByVal X As Single, ByVal Y As Single, ByVal ai_Size As Integer)
		Dim lo_Polygon(2) As Point
		Dim li_X As Integer = CInt(X)
		Dim li_Y As Integer = CInt(Y)

		lo_Polygon(0) = New Point(li_X, li_Y + 2)                       'Origin
		lo_Polygon(1) = New Point(li_X, li_Y + 2 + ai_Size)
		' ai_Size / 2 is floating division before CInt. For odd sizes the apex lands on a
		' rounded row, e.g. Y=10, Size=5 gives 14.5, rounded to 14.
		lo_Polygon(2) = New Point(li_X + ai_Size, CInt(li_Y + 2 + ai_Size / 2))

		Dim lo_Brush As Brush = New SolidBrush(Color.Black)
		ao_Surface.FillPolygon(lo_Brush, lo_Polygon)
		lo_Brush.Dispose()
	End Sub

	Public Shared Sub DrawTriangleDown(ByVal ao_Surface As Graphics, ByVal X As Single, ByVal Y As Single, ByVal ai_Size As Integer, Optional ByVal ai_Color As Integer = 0)
		Dim lo_Color As Color
		Dim lo_Polygon(2) As Point
		Dim li_X As Integer = CInt(X)
		Dim li_Y As Integer = CInt(Y)
		' Only 0 and 1 are mapped. Any other value leaves lo_Color as Color.Empty.
		Select Case ai_Color
			Case 0
				lo_Color = Color.Black
			Case 1
				lo_Color = Color.Green
		End Select
		lo_Polygon(0) = New Point(li_X, li_Y + 2)                       'Origin
		lo_Polygon(1) = New Point(li_X + ai_Size, li_Y + 2)
		lo_Polygon(2) = New Point(CInt(li_X + ai_Size / 2), li_Y + 2 + ai_Size)

		Dim lo_Brush As Brush = New SolidBrush(lo_Color)
		ao_Surface.FillPolygon(lo_Brush, lo_Polygon)
		lo_Brush.Dispose()
	End Sub
	Public Shared Sub DrawTriangleUp(ByVal ao_Surface As Graphics, ByVal X As Single, ByVal Y As Single, ByVal ai_Size As Integer)
		Dim lo_Polygon(2) As Point
		Dim li_X As Integer = CInt(X)
		Dim li_Y As Integer = CInt(Y)

		' Apex at the top centre, base on the bottom row.
		lo_Polygon(0) = New Point(CInt(li_X + ai_Size / 2), li_Y + 2)                       'Origin
		lo_Polygon(1) = New Point(li_X, li_Y + 2 + ai_Size)
		lo_Polygon(2) = New Point(li_X + ai_Size, li_Y + 2 + ai_Size)

		Dim lo_Brush As Brush = New SolidBrush(Color.Black)
		ao_Surface.FillPolygon(lo_Brush, lo_Polygon)
		lo_Brush.Dispose()

	End Sub

	''' <summary>
	''' Draws a capsule tilted at 45 degrees, with end centres at (X+4, Y+4) and (X-4, Y+12).
	''' </summary>
	Public Shared Sub DrawCapsule(ByVal ao_Graphics As Graphics, ByVal X As Single, ByVal Y As Single, ByVal ab_Fill As Boolean)
		'
		Dim lo_Pen As New Pen(Color.Black)
		Dim lo_Brush As Brush = New SolidBrush(Color.Black)
		Dim lo_Surface As Graphics
		lo_Pen.Width = 2
		lo_Surface = ao_Graphics
		If ab_Fill Then
			lo_Surface.FillEllipse(lo_Brush, X + 1, Y + 1, 6, 6)
			lo_Surface.FillEllipse(lo_Brush, X - 7, Y + 9, 6, 6)
			' The 8-wide line joins the two 6x6 dot centres and merges them into one solid
			' capsule.
			lo_Pen.Width = 8
			lo_Surface.DrawLine(lo_Pen, X - 4, Y + 12, X + 4, Y + 4)
		Else
			' Two half-circle arcs form the rounded ends. The straight sides join their end
			' points.
			lo_Surface.DrawArc(lo_Pen, X, Y, 8, 8, 225, 180)
			lo_Surface.DrawArc(lo_Pen, X - 8, Y + 8, 8, 8, 45, 180)     'End Shape
			lo_Surface.DrawLine(lo_Pen, X - 7, Y + 9, X + 1, Y + 1)     'Short side
			lo_Surface.DrawLine(lo_Pen, X - 1, Y + 15, X + 7, Y + 7)    'Long side
		End If
		' Only the local reference is cleared. The caller's Graphics is left open.
		lo_Surface = Nothing
		lo_Pen.Dispose()
		lo_Brush.Dispose()


	End Sub

	'*******************************************************************************************
	'@
	'@ NAME		:	FormSupport.PrintOddSpacing												[ SHARED ] 
	'@
	'@ COMMENT	:	Prints string character-by-character by required number of pixels.
	'@
	'@ PARAMETER :	ao_Surface, ao_Font, ao_Brush - Drawing objects.
	'@				as_Data - String to print.
	'@				ar_X, ar_Y - Position.
	'@				ar_Pixels - Distance between characters.
	'@				
	'@ RETURNS	:	Nothing.	
	'@
	'@*******************************************************************************************

	Public Shared Sub PrintOddSpacing(ByVal ao_Surface As Graphics, ByVal ao_Font As Font, ByVal ao_Brush As Brush, ByVal as_Data As String, ByVal ar_X As Single, ByVal ar_Y As Single, ByVal ar_Pixels As Single)

		Dim li_Index As Integer
		'
		Dim ls_Character As String
		'
		'
		For li_Index = 0 To as_Data.Length - 1
			' Each character takes a fixed cell whatever its glyph width. Example: Pixels=14
			' puts index 3 at X+42. An empty string draws nothing.
			ls_Character = as_Data.Substring(li_Index, 1)
			ao_Surface.DrawString(ls_Character, ao_Font, ao_Brush, ar_X + (CType(li_Index, Single) * ar_Pixels), ar_Y)
		Next
		'
	End Sub

	''' <summary>
	''' X is the right edge of the last cell. Example: "123", X=200, Pixels=10 starts characters
	''' at 170, 180 and 190.
	''' </summary>
	Public Shared Sub PrintOddSpacing_Right(ByVal ao_Surface As Graphics, ByVal ao_Font As Font, ByVal ao_Brush As Brush, ByVal as_Data As String, ByVal ar_X As Single, ByVal ar_Y As Single, ByVal ar_Pixels As Single)

		Dim li_Index As Integer
		'
		Dim ls_Character As String
		'
		Dim lr_X As Single = ar_X - (as_Data.Length * ar_Pixels)
		For li_Index = 0 To as_Data.Length - 1
			ls_Character = as_Data.Substring(li_Index, 1)
			ao_Surface.DrawString(ls_Character, ao_Font, ao_Brush, lr_X + (CType(li_Index, Single) * ar_Pixels), ar_Y)
		Next
		'
	End Sub


End Class
#End Region
