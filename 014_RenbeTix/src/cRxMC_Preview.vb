Imports RenbeTix.Support.cEnumR

Friend Class cRxMC_Preview
	Inherits cRxBase

	''' <summary>
	''' Uses the given layout instead of loading one. It copies the layout's paper size, source and
	''' orientation into the print document.
	''' </summary>
	Public Sub New(ByVal ao_Layout As cRxLayout)
		MyBase.new()
		Dim lu_Settings As Printing.PageSettings
		Dim lu_CurrentPaperSize As Printing.PaperSize
		Dim lu_CurrentPaperSource As Printing.PaperSource

		Me.be_Identifier = RpIdentifier.Preview
		Me.bs_Title = "Layout Preview Report"
		' Previewing a layout needs no permission.
		Me.bb_HasPermission = True

		' this option is not available when previewing a Layout
		Me.bb_ShowFileButton = False
		Me.bb_ShowSetupButton = False ' no setup screen for preview

		Me.bo_Layout = ao_Layout

		' 07.28.2005: 
		'   now we have to set the PageSettings of the Document object to that of the 
		'       custom Layout object
		' 07.31.2005:
		'   you can only set the DefaultPageSettings of the Document, NOT the PrinterSettings;
		'   assigning the PrinterSettings dies with an error
		With bo_RpDOC.PrinterSettings
			' Exit For leaves the variable on the paper size whose Kind matches the layout.
			For Each lu_CurrentPaperSize In .PaperSizes
				If lu_CurrentPaperSize.Kind = bo_Layout.PaperSizeKind Then
					Exit For
				End If
			Next

			' A paper source must match both the layout's Kind, compared as an integer, and its
			' SourceName.
			For Each lu_CurrentPaperSource In .PaperSources
				If CInt(lu_CurrentPaperSource.Kind) = ao_Layout.PaperSourceKind Then
					If lu_CurrentPaperSource.SourceName = bo_Layout.PaperSourceName Then
						Exit For
					End If
				End If
			Next
		End With

		lu_Settings = New Printing.PageSettings
		If lu_CurrentPaperSize IsNot Nothing AndAlso lu_CurrentPaperSize.Kind = bo_Layout.PaperSizeKind Then
			lu_Settings.PaperSize = lu_CurrentPaperSize
		End If
		If lu_CurrentPaperSource IsNot Nothing AndAlso CInt(lu_CurrentPaperSource.Kind) = ao_Layout.PaperSourceKind AndAlso lu_CurrentPaperSource.SourceName = bo_Layout.PaperSourceName Then
			lu_Settings.PaperSource = lu_CurrentPaperSource
		End If
		lu_Settings.Landscape = bo_Layout.Landscape

		bo_RpDOC.DefaultPageSettings = lu_Settings

	End Sub
	Public Sub Process()
		Me.Generate()
		Me.Display()
	End Sub
#Region "Event Handlers"
	' ==================================================================================================
	' E V E N T   H A N D L E R S
	' ==================================================================================================
	Private Sub DoPrint() Handles bf_Display.ClickPrint
		Me.PrintOnPaper()
	End Sub
#End Region
#Region "Report Writers"
	' ==================================================================================================
	' R E P O R T   W R I T E R S
	' ==================================================================================================
	Public Sub Generate()
		Me.Base_XML_Declaration()
		Me.Base_XML_Layout()
		Me.Base_XML_Company()
		' Only the header parts are written and no ReportData is added, so the preview is always a
		' single page.
		Me.bi_TotalPages = 1

	End Sub
#End Region

End Class
