' Loads the print layout for one invoice-style report from the aRpController table, prepares a
' PrintDocument with the chosen printer, paper and copy count, and sends page drawing to the
' generator that matches the report identifier. Callers run Process, which zeroes the page and
' item cursors, lets the matching generator build its data, and opens a preview form whose preview
' control raises PrintPage events into MakePage. PrintOnPaper then reuses the same PrintDocument
' for real printing, optionally after a print dialog. Save writes the layout back as one shared
' settings row and then saves each loaded report item. Page rectangle, page counters and print
' cursors live on the controller and are exposed through properties; the shared Heading helper
' reads them from go_RpController, so that global must refer to the active controller while pages
' are drawn.
Option Strict On
Option Explicit On
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnumB

''' <summary>
''' One instance drives one report run, and most fields mirror a column of an aRpController row, so
''' a new column needs a field here, a read in the constructor and a write in Save.
''' </summary>
Public Class clsRpInvCont
    ''' <summary>
    ''' Items the preview can step through; Display enables the Next button only when this holds
    ''' more than one entry.
    ''' </summary>
    Dim mo_Items As New ArrayList
    Dim mi_IdItem As Integer
    Dim mb_PermissionOK As Boolean = True
    Dim mb_IsStacked As Boolean = False
    ''' <summary>
    ''' The one document shared by preview and paper printing; its handlers are attached once in the
    ''' constructor, so both paths draw every page through MakePage.
    ''' </summary>
    Dim mo_PDoc As New PrintDocument
    ''' <summary>
    ''' Chooses the title, the printer source, the generator in Generate and MakePage, and the rows
    ''' FillRpItems loads.
    ''' </summary>
    Dim me_Identifier As InvIdentRL
    Dim mi_Id As Integer
    Dim ms_Title As String
    ''' <summary>
    ''' ms_State and mi_IdRef belong to each instance. The constructor and the State and IdRef
    ''' setters change them for this controller only.
    ''' </summary>
    Dim ms_State As String = "**"
    Dim mi_IdRef As Integer
    Dim ms_ButtonText As String
    ''' <summary>
    ''' Starts True, is set False when the print dialog is cancelled, and is set True again when
    ''' printing goes ahead.
    ''' </summary>
    Dim mb_IsOKtoPrint As Boolean
    ''' <summary>
    ''' Printable rectangle in the units of the page bounds (hundredths of an inch);
    ''' InitializeDisplay sets it for the preview and PrintOnPaper resets it, shifted 25 units up
    ''' and left, for paper.
    ''' </summary>
    Dim mr_PageLeft As Single
    Dim mr_PageTop As Single
    Dim mr_PageRight As Single
    Dim mr_PageBottom As Single
    Dim mr_PageWidth As Single
    Dim mr_PageHeight As Single
    Dim mb_IsForm As Boolean
    Dim mb_ShowNextButton As Boolean
    Dim mb_ShowFileButton As Boolean
    Dim mb_ShowEmailButton As Boolean
    Dim mb_ShowSetupButton As Boolean
    Dim mb_IncludeInactive As Boolean
    Dim mb_IncludeArchive As Boolean
    Dim mi_ItemFamily As Integer
    Dim mi_ItemIndex As Integer
    Dim md_DateStart As Date
    Dim md_DateEnd As Date
    Dim ms_DateString As String
    Dim me_AllowableDates As RpAllowableDates
    Dim me_DefaultDates As RpDefaultDates
    Dim mb_PrintPageNumber As Boolean
    ''' <summary>
    ''' Page and item cursors that per-page code advances through the properties below; Initialize,
    ''' Display and PrintOnPaper zero them so each rendering begins at the first item.
    ''' </summary>
    Dim mi_PageNumber As Integer
    Dim mi_TotalPages As Integer
    Dim mi_PrintCount As Integer
    Dim mi_PrintIndex As Integer
    Dim mi_PrintSubIndex As Integer
    Dim mi_PrintFamilyA As Integer
    Dim mi_PrintIndexA As Integer
    Dim mi_PrintFamilyB As Integer
    Dim mi_PrintIndexB As Integer
    Dim mb_PrintIsCanceled As Boolean
    ''' <summary>
    ''' True while the preview renders; MakePage touches the preview control only when set, and
    ''' PrintOnPaper clears it before printing.
    ''' </summary>
    Dim mb_IsDisplayed As Boolean
    Dim mb_MeasurePages As Boolean
    ''' <summary>
    ''' Page range chosen in the print dialog; PrintOnPaper sets it to 1 through TotalPages when no
    ''' dialog is shown.
    ''' </summary>
    Dim mi_FromPage As Integer
    Dim mi_ToPage As Integer
    ''' <summary>
    ''' Print index at which each page begins, indexed by page number, so PrintOnPaper can start
    ''' from the first page picked in the dialog.
    ''' </summary>
    Dim mi_FirstIndex() As Integer
    Dim mb_PrintAll As Boolean
    Dim mb_ShowDialog As Boolean
    ''' <summary>
    ''' Built from the loaded row; when no row matches they stay Nothing, and Save and Heading read
    ''' them without a check, so they must be set before either runs.
    ''' </summary>
    Dim mo_TitleFont As Font
    Dim mo_HeadingFont As Font
    Dim mo_BodyFont As Font
    Dim mi_PaperSizeKind As Integer
    Dim mi_PaperSourceKind As Integer
    Dim ms_PaperSourceName As String
    Dim mb_Landscape As Boolean
    Dim mi_LinesPerRow As Integer
    Dim mi_ColumnsPerPage As Integer
    Dim mi_Copies As Integer
    Dim mb_DateStamp As Boolean
    Dim mb_PagePause As Boolean
    Dim me_FormOption As RpFormOption
    Dim mi_LeftMargin As Integer
    Dim mi_TopMargin As Integer
    Dim mi_RightMargin As Integer
    Dim mi_BottomMargin As Integer
    Dim mi_UpDown As Integer
    Dim mi_LeftRight As Integer
    Dim mi_MiscIntA As Integer
    Dim mi_MiscIntB As Integer
    Dim mi_MiscIntC As Integer
    Dim mi_MiscIntD As Integer
    Dim ms_MiscText As String
    ''' <summary>
    ''' Report items loaded by FillRpItems and saved one by one at the end of Save.
    ''' </summary>
    Dim mo_RpItemAL As New ArrayList
    Dim mb_IsDefault As Boolean
    ''' <summary>
    ''' Created by Display; SameItem and MakePage's preview branch use it, so Display must run
    ''' before either needs it.
    ''' </summary>
    Dim fReport As frmInvReport
    Dim mb_ItemsOK As Boolean = True

    ''' <summary>
    ''' Loads the stored layout for this identifier and IdRef, chooses printer and paper, and wires
    ''' the PrintDocument events; construction only prepares settings and draws nothing.
    ''' </summary>
    Friend Sub New(ByVal ae_Identifier As InvIdentRL, ByVal ai_IdRef As Integer)
        Dim lo_PSize As PaperSize
        Dim lo_PSource As PaperSource
        mi_IdRef = ai_IdRef
        mb_ShowNextButton = False
        mb_ShowFileButton = False
        mb_ShowEmailButton = False
        mb_IncludeInactive = False
        mb_IncludeArchive = False
        mb_PrintPageNumber = True
        mb_PrintIsCanceled = False
        mb_ShowDialog = True
        mb_IsForm = False
        me_Identifier = ae_Identifier
        mb_IsOKtoPrint = True


        ' Reads both the Form1096Print settings row and the row whose Identifier is 1 for this
        ' State and IdRef. Every row read overwrites every field, and rows come back ordered by
        ' Identifier, so the one that sorts last wins and mb_IsDefault records which kind it was.
        Dim lo_Comm As New OleDbCommand
        lo_Comm.Connection = go_Company.Connection
        lo_Comm.CommandText = _
            "SELECT * FROM aRpController " & _
            "WHERE (Identifier = " & CStr(CInt(InvIdentRL.Form1096Print)) & " OR Identifier = " & _
            CStr(1) & ") AND State = ? AND IdRef = " & CInt(ai_IdRef) & _
            " ORDER BY Identifier, State"
        ' OleDb binds parameters by position, so this value fills the single ? placeholder; the
        ' numbers in the query are built into the text.
        lo_Comm.Parameters.AddWithValue("State", ms_State)
        Dim lo_R As OleDbDataReader = lo_Comm.ExecuteReader
        ' When no row matches, the loop body never runs and fields keep their defaults: fonts
        ' Nothing, margins, paper kinds and copies zero.
        While lo_R.Read
            If CInt(lo_R("Identifier")) = 1 Then
                mb_IsDefault = True
            Else
                mb_IsDefault = False
            End If
            mi_Id = CInt(lo_R("Id"))
            ms_Title = CStr(lo_R("Title"))
            ms_ButtonText = CStr(lo_R("ButtonText"))
            Dim ls_FontName As String
            Dim lr_FontSize As Single
            Dim le_FontStyle As FontStyle
            ls_FontName = CStr(lo_R("TitleFontName"))
            lr_FontSize = CSng(lo_R("TitleFontSize"))
            ' FontStyle is stored as its integer flag value, and Save writes the enum back the
            ' same way.
            le_FontStyle = CType(lo_R("TitleFontStyle"), FontStyle)
            mo_TitleFont = New Font(ls_FontName, lr_FontSize, le_FontStyle)
            ls_FontName = CStr(lo_R("HeadingFontName"))
            lr_FontSize = CSng(lo_R("HeadingFontSize"))
            le_FontStyle = CType(lo_R("HeadingFontStyle"), FontStyle)
            mo_HeadingFont = New Font(ls_FontName, lr_FontSize, le_FontStyle)
            ls_FontName = CStr(lo_R("BodyFontName"))
            lr_FontSize = CSng(lo_R("BodyFontSize"))
            le_FontStyle = CType(lo_R("BodyFontStyle"), FontStyle)
            mo_BodyFont = New Font(ls_FontName, lr_FontSize, le_FontStyle)
            mi_PaperSizeKind = CInt(lo_R("PaperSizeKind"))
            mi_PaperSourceKind = CInt(lo_R("PaperSourceKind"))
            ms_PaperSourceName = CStr(lo_R("PaperSourceName"))
            mb_Landscape = CBool(lo_R("Landscape"))
            mi_LinesPerRow = CInt(lo_R("LinesPerRow"))
            mi_ColumnsPerPage = CInt(lo_R("ColumnsPerPage"))
            mi_Copies = CInt(lo_R("Copies"))
            mb_DateStamp = CBool(lo_R("DateStamp"))
            mb_PrintPageNumber = CBool(lo_R("PrintPageNumber"))
            mb_PagePause = CBool(lo_R("PagePause"))
            me_FormOption = CType(lo_R("FormOption"), RpFormOption)
            mi_LeftMargin = CInt(lo_R("LeftMargin"))
            mi_TopMargin = CInt(lo_R("TopMargin"))
            mi_RightMargin = CInt(lo_R("RightMargin"))
            mi_BottomMargin = CInt(lo_R("BottomMargin"))
            mi_UpDown = CInt(lo_R("UpDownOffset"))
            mi_LeftRight = CInt(lo_R("LeftRightOffset"))
            mi_MiscIntA = CInt(lo_R("MiscIntA"))
            mi_MiscIntB = CInt(lo_R("MiscIntB"))
            mi_MiscIntC = CInt(lo_R("MiscIntC"))
            mi_MiscIntD = CInt(lo_R("MiscIntD"))

        End While
        lo_R.Close()

        ' Fix things not saved with old programs.
        me_AllowableDates = RpAllowableDates.AnyDate
        me_DefaultDates = RpDefaultDates.NoDates

        Dim ls_Advice As String
        Dim ls_Message As String
        ' Replaces whatever title the row held: Form1099Print gets the email results title and
        ' every other identifier gets "Invoice", and Save writes this value back.
        Select Case me_Identifier
            Case InvIdentRL.Form1099Print
                ms_Title = "Email Invoice Results"

            Case Else
                ms_Title = "Invoice"
        End Select

        mb_ShowSetupButton = False

        Dim lo_PSet As PrinterSettings = mo_PDoc.PrinterSettings
        Select Case me_Identifier
            ' These three identifiers take the user's printer name but keep the paper source from
            ' the row, and they skip the validity warning below.
            Case InvIdentRL.Form1099Print, InvIdentRL.LabelAvery8160LetterPrint, InvIdentRL.LabelAvery4170CheckPrint
                lo_PSet.PrinterName = go_User.PrinterName
            Case Else
                ' Every other identifier reads the program's "Printer Option" setting; "User"
                ' selects the user's printer and paper source, any other value the persisted
                ' program printer and source.
                If go_Program.GetSetting("Program", "Printer Option", "User") = "User" Then
                    lo_PSet.PrinterName = go_User.PrinterName
                    mi_PaperSourceKind = go_User.PaperSource
                Else
                    lo_PSet.PrinterName = go_Program.Persisted.PrinterName
                    mi_PaperSourceKind = go_Program.Persisted.PaperSource
                End If

                ls_Advice = _
                    "You should check the User Settings (File Menu, User Settings...) " & _
                    "and make sure that you have selected a valid printer."

                ' An invalid printer only raises a warning; construction carries on with the same
                ' settings.
                If Not lo_PSet.IsValid Then
                    ls_Message = _
                        "The printer you have selected is not valid.  " & _
                        "This will almost certainly cause unavoidable errors." & vbCrLf & vbCrLf
                    ls_Message += ls_Advice
                    MessageBox.Show(ls_Message, "Invalid Printer", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
        End Select

        ' Picks the installed paper size whose kind matches the stored one. Without a match the
        ' loop variable keeps the last entry enumerated, or Nothing when the printer lists no
        ' sizes; the source loop below works the same way.
        For Each lo_PSize In lo_PSet.PaperSizes
            If lo_PSize.Kind = CType(mi_PaperSizeKind, PaperKind) Then
                Exit For
            End If
        Next
        For Each lo_PSource In lo_PSet.PaperSources
            If lo_PSource.Kind = CType(mi_PaperSourceKind, PaperSourceKind) Then
                Exit For
            End If
        Next
        ' Page settings are built on the chosen printer so size, source and orientation are
        ' checked against that printer when assigned.
        Dim lo_PageSet As New PageSettings
        lo_PageSet.PrinterSettings = lo_PSet
        lo_PageSet.PaperSize = lo_PSize
        lo_PageSet.PaperSource = lo_PSource
        lo_PageSet.Landscape = mb_Landscape

        ' Copies is narrowed to Int16, so a stored value above 32767 throws OverflowException
        ' here.
        mo_PDoc.PrinterSettings.Copies = CType(mi_Copies, Int16)
        mo_PDoc.PrinterSettings = lo_PSet
        mo_PDoc.DefaultPageSettings = lo_PageSet
        ' StandardPrintController prints without the progress dialog the default controller shows.
        mo_PDoc.PrintController = New StandardPrintController
        ' The title becomes the job name seen in the print queue.
        mo_PDoc.DocumentName = ms_Title


        If mb_IsDefault And mb_IsForm Then
            mb_Landscape = False
            mi_LeftMargin = 25
            mi_TopMargin = 25
            mi_RightMargin = 25
            mi_BottomMargin = 25
            mb_DateStamp = False
            mb_PrintPageNumber = False
            me_FormOption = RpFormOption.FreeSizeForm
        End If

        ' SetOrientation leaves each page's settings unchanged, so every page uses
        ' DefaultPageSettings; PrintPage drives all drawing through MakePage.
        AddHandler mo_PDoc.QueryPageSettings, AddressOf SetOrientation
        AddHandler mo_PDoc.PrintPage, AddressOf MakePage
    End Sub

    ''' <summary>
    ''' Runs a full report: cursors reset, generator builds its data, then the preview opens.
    ''' Generate must come before Display because the preview draws pages through MakePage from that
    ''' data.
    ''' </summary>
    Sub Process()
        Select Case me_Identifier
            Case Else

        End Select
        Initialize()
        Generate()
        Display()
    End Sub

    ''' <summary>
    ''' Zeroes the page number, total pages and all cursors; only this method resets TotalPages,
    ''' which Display and PrintOnPaper keep.
    ''' </summary>
    Private Sub Initialize()
        mi_PageNumber = 0
        mi_TotalPages = 0
        mi_PrintIndex = 0
        mi_PrintSubIndex = 0
        mi_PrintFamilyA = 0
        mi_PrintIndexA = 0
        mi_PrintFamilyB = 0
        mi_PrintIndexB = 0


    End Sub

    ''' <summary>
    ''' Derives the preview rectangle from the margins and page bounds. For a portrait letter page
    ''' with bounds 850 by 1100 and margins of 25, it gives left 25, top 25, right 825, bottom 1075,
    ''' width 800, height 1050.
    ''' </summary>
    Private Sub InitializeDisplay()
        mb_IsDisplayed = True
        Try
            With mo_PDoc.DefaultPageSettings
                mr_PageLeft = mi_LeftMargin
                mr_PageTop = mi_TopMargin
                mr_PageRight = .Bounds.Right - mi_RightMargin
                mr_PageBottom = .Bounds.Bottom - mi_BottomMargin
                mr_PageWidth = .Bounds.Right - mi_LeftMargin - mi_RightMargin
                mr_PageHeight = .Bounds.Bottom - mi_TopMargin - mi_BottomMargin
            End With
        Catch
            mr_PageRight = 750
            mr_PageBottom = 1050
            mr_PageWidth = 750
            mr_PageHeight = 1050
        End Try

    End Sub

    ''' <summary>
    ''' Sends data building to the generator for this identifier; Form1096Print and the letter label
    ''' share the paper generator, and identifiers with no case, such as the check label, build
    ''' nothing.
    ''' </summary>
    Sub Generate()
        Select Case me_Identifier
            Case InvIdentRL.Form1099Print
                clsRpInv_Email.Generate()

            Case InvIdentRL.Form1096Print, InvIdentRL.LabelAvery8160LetterPrint
                clsRpInv_Paper.Generate()

            Case InvIdentRL.Form1099
                clsRpInv_GlbPrintInvNum.Generate()

            Case InvIdentRL.Form1096
                clsCoPrintInvNum.Generate()

            Case InvIdentRL.BR
                clsRpPrintCoNotes.Generate()
        End Select

    End Sub

    ''' <summary>
    ''' Opens the preview: cursors reset, rectangle computed, form created and given the document.
    ''' Visible buttons are laid out left to right from 204, each 100 further on; with Email and
    ''' Previous/Next shown, Email sits at 204, Previous at 304 and Next at 404.
    ''' </summary>
    Sub Display()
        Dim li_ButtonTop As Integer = 204
        mi_PrintIndex = 0
        mi_PrintSubIndex = 0
        mi_PrintFamilyA = 0
        mi_PrintIndexA = 0
        mi_PrintFamilyB = 0
        mi_PrintIndexB = 0

        InitializeDisplay()
        ' Marks this rendering as the preview pass before the preview control starts raising
        ' PrintPage events.
        mb_MeasurePages = True
        fReport = New frmInvReport(Me)

        ' Zoom 1 shows pages at full size.
        fReport.ppv.Zoom = 1
        fReport.ppv.Document = mo_PDoc

        Dim li_ButtonSpacing As Integer = 0
        fReport.btnEmail.Visible = mb_ShowEmailButton
        If mb_ShowEmailButton Then
            fReport.btnEmail.Left = li_ButtonTop + li_ButtonSpacing * 100
            li_ButtonSpacing += 1
        End If

        ' The File button is hidden on every run, whatever the field held before.
        mb_ShowFileButton = False
        fReport.btnFile.Visible = mb_ShowFileButton
        If mb_ShowFileButton Then
            fReport.btnFile.Left = li_ButtonTop + li_ButtonSpacing * 100
            li_ButtonSpacing += 1
        End If

        fReport.btnSetup.Visible = mb_ShowSetupButton
        If mb_ShowSetupButton Then
            fReport.btnSetup.Left = li_ButtonTop + li_ButtonSpacing * 100
            li_ButtonSpacing += 1
        End If

        fReport.btnPrevious.Visible = mb_ShowNextButton
        fReport.btnNext.Visible = mb_ShowNextButton
        If mb_ShowNextButton Then
            fReport.btnPrevious.Left = li_ButtonTop + li_ButtonSpacing * 100
            ' Previous starts disabled because the preview opens on the first item.
            fReport.btnPrevious.Enabled = False
            li_ButtonSpacing += 1
            fReport.btnNext.Left = li_ButtonTop + li_ButtonSpacing * 100
            fReport.btnNext.Enabled = mo_Items.Count > 1
            li_ButtonSpacing += 1
        End If

        ' Show is modeless, so Display returns while the preview form stays open and later calls
        ' act on that form.
        fReport.Show()

    End Sub

    ''' <summary>
    ''' Lets the matching generator clear its data; Form1096Print, the letter label and identifiers
    ''' without a case do nothing here.
    ''' </summary>
    Sub ReSet()
        Select Case me_Identifier
            Case InvIdentRL.Form1099Print
                clsRpInv_Email.Reset()

            Case InvIdentRL.Form1099
                clsRpInv_GlbPrintInvNum.Reset()

            Case InvIdentRL.Form1096
                clsCoPrintInvNum.Reset()

            Case InvIdentRL.BR
                clsRpPrintCoNotes.Reset()
        End Select
    End Sub
    ''' <summary>
    ''' Only the email identifier sends anything; the flag is passed through unchanged to its
    ''' SendEmail.
    ''' </summary>
    Sub SendEmail(ByVal ab_DisplayResults As Boolean)

        Select Case me_Identifier
            Case InvIdentRL.Form1099Print
                clsRpInv_Email.SendEmail(ab_DisplayResults)
            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Prints to paper with the same document as the preview, after resetting cursors, recomputing
    ''' the rectangle for the printer and optionally asking for a page range.
    ''' </summary>
    Sub PrintOnPaper()

        mi_PageNumber = 0
        mi_PrintIndex = 0
        mi_PrintSubIndex = 0
        mi_PrintFamilyA = 0
        mi_PrintIndexA = 0
        mi_PrintFamilyB = 0
        mi_PrintIndexB = 0

        ' Paper coordinates sit 25 units up and left of the preview's. With margins of 25 on an
        ' 850 by 1100 page, left and top become 0, right 800 and bottom 1050, while width and
        ' height stay 800 by 1050 as in the preview.
        With mo_PDoc.DefaultPageSettings
            mr_PageLeft = mi_LeftMargin - 25
            mr_PageTop = mi_TopMargin - 25
            mr_PageRight = .Bounds.Right - mi_RightMargin - 25
            mr_PageBottom = .Bounds.Bottom - mi_BottomMargin - 25
            mr_PageWidth = .Bounds.Right - mi_LeftMargin - mi_RightMargin
            mr_PageHeight = .Bounds.Bottom - mi_TopMargin - mi_BottomMargin
        End With


        ' At least one page is assumed, so the dialog's range from 1 to the maximum stays valid
        ' before any page has been counted.
        If mi_TotalPages < 1 Then
            mi_TotalPages = 1
        End If

        Dim li_TotalPages As Integer = mi_TotalPages
        mb_IsDisplayed = False
        mb_PrintIsCanceled = False
        mi_FromPage = 1
        mi_ToPage = mi_TotalPages
        Dim lb_OKtoPrint As Boolean = True

        ' The dialog appears only when the user setting asks for it and mb_ShowDialog is still
        ' set.
        If go_User.Setting_ShowPrinterDialog And mb_ShowDialog Then

            Dim lf_Dialog As New PrintDialog
            lf_Dialog.PrinterSettings = mo_PDoc.PrinterSettings
            lf_Dialog.Document = mo_PDoc

            ' The selectable range covers every counted page, and the dialog opens with the full
            ' range selected.
            lf_Dialog.PrinterSettings.MinimumPage = 1
            lf_Dialog.PrinterSettings.FromPage = 1
            lf_Dialog.PrinterSettings.MaximumPage = mi_TotalPages
            lf_Dialog.PrinterSettings.ToPage = mi_TotalPages

            ' PrintAll hides page-range choice so the whole report goes out.
            If mb_PrintAll Then
                lf_Dialog.AllowSomePages = False
            Else
                lf_Dialog.AllowSomePages = True
            End If


            lf_Dialog.AllowPrintToFile = False
            lf_Dialog.AllowSelection = False

            If lf_Dialog.ShowDialog = DialogResult.OK Then
                mo_PDoc.PrinterSettings = lf_Dialog.PrinterSettings
                ' With PrintAll the range is pinned to 1 to 1 and printing starts from the first
                ' item.
                If mb_PrintAll Then
                    mi_FromPage = 1
                    mi_ToPage = 1
                    mi_PrintIndex = 0
                Else
                    mi_FromPage = lf_Dialog.PrinterSettings.FromPage
                    mi_ToPage = lf_Dialog.PrinterSettings.ToPage

                    ' Starts at the item recorded for the chosen first page; if mi_FirstIndex was
                    ' never filled or is too short, the lookup throws and printing starts from
                    ' item 0.
                    Try
                        mi_PrintIndex = mi_FirstIndex(mi_FromPage)
                    Catch ex As Exception
                        mi_PrintIndex = 0
                    End Try

                End If

                ' Page number is set one below the first requested page: choosing pages 3 to 5
                ' leaves it at 2 with ToPage 5.
                mi_PageNumber = lf_Dialog.PrinterSettings.FromPage - 1
                li_TotalPages = mi_ToPage - mi_FromPage + 1
                lb_OKtoPrint = True
            Else
                ' Cancel prints nothing and leaves IsOKtoPrint False for callers to check.
                lb_OKtoPrint = False
                mb_IsOKtoPrint = False
            End If


        End If

        ' Cleared after the first call, so later calls print straight away unless ShowDialog is
        ' set True again.
        mb_ShowDialog = False

        If lb_OKtoPrint Then
            mb_IsOKtoPrint = True

            lb_OKtoPrint = True

            If lb_OKtoPrint Then
                Cursor.Current = Cursors.WaitCursor
                ' Print raises PrintPage for every page through MakePage, now with mb_IsDisplayed
                ' False so the preview form is left untouched.
                mo_PDoc.Print()
            End If
        End If

        Cursor.Current = Cursors.WaitCursor

        ' Restores the normal cursor once printing has returned or was skipped.
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Redraws the preview for the current item; assigning the document again makes the preview
    ''' control regenerate its pages.
    ''' </summary>
    Sub SameItem()

        mb_IsDisplayed = True
        fReport.ppv.Document = mo_PDoc
    End Sub


    ''' <summary>
    ''' Leaves each page's settings as they are, so all pages share the document's default page
    ''' settings.
    ''' </summary>
    Private Sub SetOrientation(ByVal sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)
    End Sub

    ''' <summary>
    ''' Draws one page by handing the event arguments to the generator for this identifier; the same
    ''' generator built the data in Generate, and identifiers with no case draw an empty page.
    ''' </summary>
    Private Sub MakePage(ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Select Case me_Identifier
            Case InvIdentRL.Form1099Print
                clsRpInv_Email.PrintPage(PArgs)

            Case InvIdentRL.Form1096Print, InvIdentRL.LabelAvery8160LetterPrint
                clsRpInv_Paper.PrintPage(PArgs)

            Case InvIdentRL.Form1099
                clsRpInv_GlbPrintInvNum.PrintPage(PArgs)

            Case InvIdentRL.Form1096
                clsCoPrintInvNum.PrintPage(PArgs)

            Case InvIdentRL.BR
                clsRpPrintCoNotes.PrintPage(PArgs)

        End Select

        ' In the preview, one row per counted page stacks all pages vertically once TotalPages is
        ' known.
        If mb_IsDisplayed Then
            fReport.ppv.Rows = mi_TotalPages
        End If


    End Sub

    ''' <summary>
    ''' Writes the current layout into the shared settings row, then saves every loaded report item
    ''' on the same connection.
    ''' </summary>
    Public Sub Save()

        Dim lo_ad As OleDbDataAdapter
        Dim lo_Comm As New OleDbCommand
        lo_Comm.Connection = go_Company.Connection
        ' Finds the shared invoice settings row (Form1096Print, the only one the constructor reads)
        ' for the current State and IdRef. When none exists a new row is added; otherwise the first
        ' one found is updated, and it keeps its identifier.
        lo_Comm.CommandText = _
            "SELECT TOP 1 * FROM aRpController " & _
            "WHERE Identifier = " & CStr(CInt(InvIdentRL.Form1096Print)) & " AND State = ?" & _
            " AND IdRef = " & CInt(mi_IdRef)
        lo_Comm.Parameters.AddWithValue("State", ms_State)
        lo_ad = New OleDbDataAdapter
        lo_ad.SelectCommand = lo_Comm
        ' The command builder derives insert and update statements from the SELECT, which needs
        ' the table's key column among the selected columns for updates to work.
        Dim lo_Builder As New OleDbCommandBuilder(lo_ad)

        Dim lb_Add As Boolean
        Dim lo_DataTable As New DataTable
        lo_ad.Fill(lo_DataTable)
        Dim lo_Row As DataRow
        If lo_DataTable.Rows.Count = 0 Then
            lo_Row = lo_DataTable.NewRow
            lb_Add = True
        Else
            lo_Row = lo_DataTable.Rows(0)
            lb_Add = False
        End If

        lo_Row("State") = ms_State
        lo_Row("IdRef") = mi_IdRef
        lo_Row("Title") = ms_Title
        lo_Row("ButtonText") = ms_ButtonText
        ' Save always writes the Form1096Print identifier, even when the constructor loaded the
        ' row with Identifier 1, so saved changes go to the shared row.
        lo_Row("Identifier") = CInt(InvIdentRL.Form1096Print)

        ' The fonts are read directly, so Save throws NullReferenceException when no row was
        ' loaded and no font was assigned.
        lo_Row("TitleFontName") = mo_TitleFont.Name
        lo_Row("TitleFontSize") = mo_TitleFont.Size
        lo_Row("TitleFontStyle") = mo_TitleFont.Style
        lo_Row("HeadingFontName") = mo_HeadingFont.Name
        lo_Row("HeadingFontSize") = mo_HeadingFont.Size
        lo_Row("HeadingFontStyle") = mo_HeadingFont.Style
        lo_Row("BodyFontName") = mo_BodyFont.Name
        lo_Row("BodyFontSize") = mo_BodyFont.Size
        lo_Row("BodyFontStyle") = mo_BodyFont.Style
        lo_Row("PaperSizeKind") = mi_PaperSizeKind
        lo_Row("PaperSourceKind") = mi_PaperSourceKind
        lo_Row("PaperSourceName") = ms_PaperSourceName
        lo_Row("Landscape") = mb_Landscape
        lo_Row("LinesPerRow") = mi_LinesPerRow
        lo_Row("ColumnsPerPage") = mi_ColumnsPerPage
        lo_Row("Copies") = mi_Copies
        lo_Row("DateStamp") = mb_DateStamp
        lo_Row("PrintPageNumber") = mb_PrintPageNumber
        lo_Row("PagePause") = mb_PagePause
        lo_Row("FormOption") = me_FormOption
        lo_Row("LeftMargin") = mi_LeftMargin
        lo_Row("TopMargin") = mi_TopMargin
        lo_Row("RightMargin") = mi_RightMargin
        lo_Row("BottomMargin") = mi_BottomMargin
        lo_Row("UpDownOffset") = mi_UpDown
        lo_Row("LeftRightOffset") = mi_LeftRight
        lo_Row("MiscIntA") = mi_MiscIntA
        lo_Row("MiscIntB") = mi_MiscIntB
        lo_Row("MiscIntC") = mi_MiscIntC
        lo_Row("MiscIntD") = mi_MiscIntD

        If lb_Add Then
            lo_DataTable.Rows.Add(lo_Row)
        End If

        ' Update sends either the insert for the new row or the update for the existing one,
        ' depending on the row's state.
        lo_ad.Update(lo_DataTable)

        Dim lo_ri As clsRpItem
        For Each lo_ri In mo_RpItemAL
            lo_ri.Save(lo_Comm.Connection)
        Next

    End Sub

    ''' <summary>
    ''' Draws the boxed three-line title block shared by the reports and returns where the body may
    ''' begin. It reads fonts, page edges and flags through go_RpController, so it draws for
    ''' whichever controller that global holds.
    ''' </summary>
    Public Shared Function Heading( _
            ByVal PArgs As Printing.PrintPageEventArgs, _
            ByVal as_Line1 As String, _
            ByVal as_Line2 As String, _
            ByVal as_Line3 As String) As Single
        ' Return value is the bottom of the box.

        Dim lo_Font As Font = go_RpController.TitleFont
        ' Brush and pen are created per call and disposed before returning.
        Dim lo_Brush As Brush = New SolidBrush(Color.Black)
        Dim lo_Pen As New Pen(Color.Black)

        Dim lr_X As Single = go_RpController.PageLeft
        Dim lr_Y As Single = go_RpController.PageTop
        Dim lr_Width As Single = go_RpController.PageWidth
        Dim lr_Height As Single
        Dim ls_Text As String
        Dim lo_Date As Date

        Dim li_FontHeight As Integer
        Dim lo_Size As SizeF

        ' Box height comes from the first line's measured height, rounded: a measured 19.6 gives
        ' 20, so the box is 3 × 20 + 10 = 70 high, the three lines start 5, 25 and 45 below the
        ' top, and the function returns PageTop + 70.
        lo_Size = PArgs.Graphics.MeasureString(as_Line1, lo_Font)
        li_FontHeight = CInt(lo_Size.Height)
        lr_Height = CInt(li_FontHeight) * 3 + 10

        'Draw rectangle.
        PArgs.Graphics.DrawRectangle(lo_Pen, lr_X, lr_Y, lr_Width, lr_Height)

        ' Text sits 5 units inside the box's left and top edges.
        Dim lr_TextX As Single = go_RpController.PageLeft + 5
        Dim lr_TextY As Single = go_RpController.PageTop + 5
        PArgs.Graphics.DrawString(as_Line1, lo_Font, lo_Brush, lr_TextX, lr_TextY)
        lr_TextY += li_FontHeight
        PArgs.Graphics.DrawString(as_Line2, lo_Font, lo_Brush, lr_TextX, lr_TextY)
        lr_TextY += li_FontHeight
        PArgs.Graphics.DrawString(as_Line3, lo_Font, lo_Brush, lr_TextX, lr_TextY)

        ' The right-hand page number and date use the body font and are right-aligned 5 units
        ' inside PageRight.
        lo_Font = go_RpController.BodyFont
        lo_Date = Now
        lr_TextX = go_RpController.PageRight - 5
        lr_TextY = go_RpController.PageTop + 5

        ' Subtracting the measured width right-aligns the text; each printed line moves the next
        ' one down by its own height.
        If go_RpController.PrintPageNumber Then
            ls_Text = "Page: " & CStr(go_RpController.PageNumber)
            lo_Size = PArgs.Graphics.MeasureString(ls_Text, lo_Font)
            PArgs.Graphics.DrawString(ls_Text, lo_Font, lo_Brush, lr_TextX - lo_Size.Width, lr_TextY)
            lr_TextY += lo_Size.Height
        End If

        ' Date and time are taken from one Now reading, so both lines show the same moment; the
        ' time format follows the current culture.
        If go_RpController.DateStamp Then
            ls_Text = Format(lo_Date.Date, "MM/dd/yyyy")
            lo_Size = PArgs.Graphics.MeasureString(ls_Text, lo_Font)
            PArgs.Graphics.DrawString(ls_Text, lo_Font, lo_Brush, lr_TextX - lo_Size.Width, lr_TextY)
            ls_Text = lo_Date.ToShortTimeString
            lo_Size = PArgs.Graphics.MeasureString(ls_Text, lo_Font)
            lr_TextY += lo_Size.Height
            PArgs.Graphics.DrawString(ls_Text, lo_Font, lo_Brush, lr_TextX - lo_Size.Width, lr_TextY)

        End If


        ' The fonts belong to the controller and are left undisposed.
        lo_Brush.Dispose()
        lo_Pen.Dispose()
        Return CSng(lr_Y + lr_Height)
    End Function

    ''' <summary>
    ''' Reloads the item list for this identifier in line-then-column order, replacing any items
    ''' already held. Each item is built from its Id on the company connection, and Index numbers
    ''' them from 1 in that order, so three rows become items 1, 2 and 3.
    ''' </summary>
    Sub FillRpItems(ByVal ab_WithText As Boolean)

        Dim lo_Comm As New OleDbCommand
        lo_Comm.Connection = go_Company.Connection
        lo_Comm.CommandText = _
            "SELECT Id FROM aRpItem " & _
            "WHERE RpIdentifier = " & CStr(CInt(me_Identifier)) & _
            " ORDER BY LinNumber, ColNumber"
        Dim lo_ad As New OleDbDataAdapter
        lo_ad.SelectCommand = lo_Comm
        Dim lo_DataTable As New DataTable
        lo_ad.Fill(lo_DataTable)

        mo_RpItemAL.Clear()
        Dim li_Sequence As Integer = 0
        Dim lo_Row As DataRow
        For Each lo_Row In lo_DataTable.Rows
            Dim lo_RpItem As New clsRpItem(lo_Comm.Connection, CInt(lo_Row("Id")), ab_WithText)
            li_Sequence += 1
            lo_RpItem.Index = li_Sequence
            mo_RpItemAL.Add(lo_RpItem)
        Next

    End Sub


    ''' <summary>
    ''' Builds a readable name such as "Arial, Bold, 10 Point"; underline and strikeout are ignored.
    ''' Without fractional sizes, CInt rounds halves to even, so 10.5 shows as 10 and 11.5 as 12;
    ''' with them, the size prints in the current culture's number format.
    ''' </summary>
    Public Shared Function FontDescription( _
            ByVal ao_Font As Font, _
            Optional ByVal ab_AllowFractionalSize As Boolean = False) As String
        Dim ls_String As String = ao_Font.Name & ", "
        If Not ao_Font.Bold And Not ao_Font.Italic Then
            ls_String &= "Regular"
        ElseIf ao_Font.Bold And Not ao_Font.Italic Then
            ls_String &= "Bold"
        ElseIf Not ao_Font.Bold And ao_Font.Italic Then
            ls_String &= "Italic"
        Else
            ls_String &= "Bold Italic"
        End If
        ls_String &= ", "
        If ab_AllowFractionalSize Then
            ls_String &= ao_Font.Size.ToString
        Else
            ls_String &= CInt(ao_Font.Size).ToString
        End If
        ls_String &= " Point"
        Return ls_String
    End Function

    ''' <summary>
    ''' Returns the zero-based calendar quarter, 0 for January to March up to 3 for October to
    ''' December.
    ''' </summary>
    Public Shared Function Quarter(ByVal ad_Date As Date) As Byte

        Select Case Month(ad_Date)
            Case 1, 2, 3
                Return 0
            Case 4, 5, 6
                Return 1
            Case 7, 8, 9
                Return 2
            Case 10, 11, 12
                Return 3
        End Select

    End Function

    ''' <summary>
    ''' Returns the English month name followed by the four-digit year, whatever the current
    ''' culture.
    ''' </summary>
    Public Shared Function DateToMonthString(ByVal ad_Date As Date) As String
        Select Case Month(ad_Date)
            Case 1
                Return "January " & CStr(Year(ad_Date))
            Case 2
                Return "February " & CStr(Year(ad_Date))
            Case 3
                Return "March " & CStr(Year(ad_Date))
            Case 4
                Return "April " & CStr(Year(ad_Date))
            Case 5
                Return "May " & CStr(Year(ad_Date))
            Case 6
                Return "June " & CStr(Year(ad_Date))
            Case 7
                Return "July " & CStr(Year(ad_Date))
            Case 8
                Return "August " & CStr(Year(ad_Date))
            Case 9
                Return "September " & CStr(Year(ad_Date))
            Case 10
                Return "October " & CStr(Year(ad_Date))
            Case 11
                Return "November " & CStr(Year(ad_Date))
            Case 12
                Return "December " & CStr(Year(ad_Date))
        End Select

    End Function

    ''' <summary>
    ''' Returns the ordinal quarter and year; Case Else covers October to December because Month is
    ''' always 1 to 12.
    ''' </summary>
    Public Shared Function DateToQuarterString(ByVal ad_date As Date) As String

        Select Case Month(ad_date)
            Case 1, 2, 3
                Return "1st Quarter " & CStr(Year(ad_date))
            Case 4, 5, 6
                Return "2nd Quarter " & CStr(Year(ad_date))
            Case 7, 8, 9
                Return "3rd Quarter " & CStr(Year(ad_date))
            Case Else
                Return "4th Quarter " & CStr(Year(ad_date))
        End Select

    End Function

    Public ReadOnly Property Id() As Integer
        Get
            Return mi_Id
        End Get
    End Property

    ''' <summary>
    ''' Fixed at construction; every dispatching method switches on this value.
    ''' </summary>
    Friend ReadOnly Property Identifier() As InvIdentRL
        Get
            Return me_Identifier
        End Get

    End Property

    Public Property Title() As String
        Get
            Return ms_Title
        End Get
        Set(ByVal Value As String)
            ms_Title = Value
        End Set
    End Property

    ''' <summary>
    ''' The constructor always queries with the initial "**" value, so a State set afterwards only
    ''' changes which row Save finds or creates.
    ''' </summary>
    Public Property State() As String
        Get
            Return ms_State
        End Get
        Set(ByVal Value As String)
            ms_State = Value
        End Set
    End Property

    ''' <summary>
    ''' The constructor loads using its own argument, so a later IdRef only affects Save.
    ''' </summary>
    Public Property IdRef() As Integer
        Get
            Return mi_IdRef
        End Get
        Set(ByVal Value As Integer)
            mi_IdRef = Value
        End Set
    End Property

    Public ReadOnly Property Tag() As String
        Get
            Select Case me_Identifier
                Case Else

            End Select
        End Get
    End Property

    Public Property ButtonText() As String
        Get
            Return ms_ButtonText
        End Get
        Set(ByVal Value As String)
            ms_ButtonText = Value
        End Set
    End Property

    Public ReadOnly Property IsOKtoPrint() As Boolean
        Get
            Return mb_IsOKtoPrint
        End Get
    End Property

    Public Property PermissionOK() As Boolean
        Get
            Return mb_PermissionOK
        End Get
        Set(ByVal Value As Boolean)
            mb_PermissionOK = Value
        End Set
    End Property

    Public Property IdItem() As Integer
        Get
            Return mi_IdItem
        End Get
        Set(ByVal Value As Integer)
            mi_IdItem = Value
        End Set
    End Property

    Public Property ItemFamily() As Integer
        Get
            Return mi_ItemFamily
        End Get
        Set(ByVal Value As Integer)
            mi_ItemFamily = Value
        End Set
    End Property

    Public Property ItemIndex() As Integer
        Get
            Return mi_ItemIndex
        End Get
        Set(ByVal Value As Integer)
            mi_ItemIndex = Value
        End Set
    End Property

    ''' <summary>
    ''' Valid only after Display or PrintOnPaper has computed the rectangle; the preview and paper
    ''' values differ by 25 units on each edge.
    ''' </summary>
    Public ReadOnly Property PageLeft() As Single
        Get
            Return mr_PageLeft
        End Get
    End Property

    Public ReadOnly Property PageTop() As Single
        Get
            Return mr_PageTop
        End Get
    End Property

    Public ReadOnly Property PageRight() As Single
        Get
            Return mr_PageRight
        End Get
    End Property

    Public ReadOnly Property PageBottom() As Single
        Get
            Return mr_PageBottom
        End Get
    End Property

    Public ReadOnly Property PageWidth() As Single
        Get
            Return mr_PageWidth
        End Get
    End Property

    Public ReadOnly Property PageHeight() As Single
        Get
            Return mr_PageHeight
        End Get
    End Property

    Public ReadOnly Property ShowNextButton() As Boolean
        Get
            Return mb_ShowNextButton
        End Get
    End Property

    Public ReadOnly Property IsForm() As Boolean
        Get
            Return mb_IsForm
        End Get
    End Property

    Public ReadOnly Property IncludeInactive() As Boolean
        Get
            Return mb_IncludeInactive
        End Get
    End Property

    Public ReadOnly Property IncludeArchive() As Boolean
        Get
            Return mb_IncludeArchive
        End Get
    End Property

    Public Property DateStart() As Date
        Get
            Return md_DateStart
        End Get
        Set(ByVal Value As Date)
            md_DateStart = Value
        End Set
    End Property

    Public Property DateEnd() As Date
        Get
            Return md_DateEnd
        End Get
        Set(ByVal Value As Date)
            md_DateEnd = Value
        End Set
    End Property


    Public Property DateString() As String
        Get
            Return ms_DateString
        End Get
        Set(ByVal Value As String)
            ms_DateString = Value
        End Set
    End Property

    Public Property AllowableDates() As RpAllowableDates
        Get
            Return me_AllowableDates
        End Get
        Set(ByVal Value As RpAllowableDates)
            me_AllowableDates = Value
        End Set
    End Property

    Friend Property DefaultDates() As RpDefaultDates
        Get
            Return me_DefaultDates
        End Get
        Set(ByVal Value As RpDefaultDates)
            me_DefaultDates = Value
        End Set
    End Property


    ''' <summary>
    ''' Replacing the list after Display does not change the Next button, which was enabled from the
    ''' list held then.
    ''' </summary>
    Public Property Items() As ArrayList
        Get
            Return mo_Items
        End Get
        Set(ByVal Value As ArrayList)
            mo_Items = Value
        End Set
    End Property


    Public Property PrintPageNumber() As Boolean
        Get
            Return mb_PrintPageNumber
        End Get
        Set(ByVal Value As Boolean)
            mb_PrintPageNumber = Value
        End Set
    End Property

    ''' <summary>
    ''' PrintOnPaper sets this one below the first requested page; Heading prints its current value.
    ''' </summary>
    Public Property PageNumber() As Integer
        Get
            Return mi_PageNumber
        End Get
        Set(ByVal Value As Integer)
            mi_PageNumber = Value
        End Set
    End Property

    ''' <summary>
    ''' Page count kept by per-page code; PrintOnPaper raises it to 1 when lower and uses it as the
    ''' dialog's maximum.
    ''' </summary>
    Public Property TotalPages() As Integer
        Get
            Return mi_TotalPages
        End Get
        Set(ByVal Value As Integer)
            mi_TotalPages = Value
        End Set
    End Property

    Public WriteOnly Property PrintIsCanceled() As Boolean
        Set(ByVal Value As Boolean)
            mb_PrintIsCanceled = Value
        End Set
    End Property

    Public Property PrintCount() As Integer
        Get
            Return mi_PrintCount
        End Get
        Set(ByVal Value As Integer)
            mi_PrintCount = Value
        End Set
    End Property

    Public Property PrintIndex() As Integer
        Get
            Return mi_PrintIndex
        End Get
        Set(ByVal Value As Integer)
            mi_PrintIndex = Value
        End Set
    End Property

    Public Property PrintSubIndex() As Integer
        Get
            Return mi_PrintSubIndex
        End Get
        Set(ByVal Value As Integer)
            mi_PrintSubIndex = Value
        End Set
    End Property

    Public Property PrintFamilyA() As Integer
        Get
            Return mi_PrintFamilyA
        End Get
        Set(ByVal Value As Integer)
            mi_PrintFamilyA = Value
        End Set
    End Property

    Public Property PrintIndexA() As Integer
        Get
            Return mi_PrintIndexA
        End Get
        Set(ByVal Value As Integer)
            mi_PrintIndexA = Value
        End Set
    End Property


    Public Property PrintFamilyB() As Integer
        Get
            Return mi_PrintFamilyB
        End Get
        Set(ByVal Value As Integer)
            mi_PrintFamilyB = Value
        End Set
    End Property


    Public Property PrintIndexB() As Integer
        Get
            Return mi_PrintIndexB
        End Get
        Set(ByVal Value As Integer)
            mi_PrintIndexB = Value
        End Set
    End Property


    ''' <summary>
    ''' Display sets this True before the preview renders; nothing shown here clears it.
    ''' </summary>
    Public Property MeasurePages() As Boolean
        Get
            Return mb_MeasurePages
        End Get
        Set(ByVal Value As Boolean)
            mb_MeasurePages = Value
        End Set
    End Property

    ''' <summary>
    ''' PrintOnPaper clears this after each call, so set it True before a later call that should
    ''' show the dialog again.
    ''' </summary>
    Public WriteOnly Property ShowDialog() As Boolean
        Set(ByVal Value As Boolean)
            mb_ShowDialog = Value
        End Set
    End Property

    Public WriteOnly Property IsStacked() As Boolean
        Set(ByVal Value As Boolean)
            mb_IsStacked = Value
        End Set
    End Property

    ''' <summary>
    ''' When True, the print dialog offers no page range and printing covers the whole report.
    ''' </summary>
    Public Property PrintAll() As Boolean
        Get
            Return mb_PrintAll
        End Get
        Set(ByVal Value As Boolean)
            mb_PrintAll = Value
        End Set
    End Property

    ''' <summary>
    ''' From and To reflect the last PrintOnPaper call: 1 to TotalPages without a dialog, the
    ''' dialog's choice otherwise.
    ''' </summary>
    Public ReadOnly Property FromPage() As Integer
        Get
            Return mi_FromPage
        End Get
    End Property

    Public ReadOnly Property ToPage() As Integer
        Get
            Return mi_ToPage
        End Get
    End Property
    ''' <summary>
    ''' Getter throws when the array was never set or the index is past its end. The setter's ReDim
    ''' Preserve makes the upper bound exactly ai_Index, so pages must be set in ascending order:
    ''' setting page 2 after page 5 drops pages 3 to 5.
    ''' </summary>
    Default Public Property FirstIndex(ByVal ai_Index As Integer) As Integer
        Get
            Return mi_FirstIndex(ai_Index)
        End Get
        Set(ByVal Value As Integer)
            ReDim Preserve mi_FirstIndex(ai_Index)
            mi_FirstIndex(ai_Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' True from Display or SameItem until PrintOnPaper starts printing.
    ''' </summary>
    Public ReadOnly Property IsDisplayed() As Boolean
        Get
            Return mb_IsDisplayed
        End Get
    End Property

    ''' <summary>
    ''' Save writes every item in this list, so a replaced list is what gets saved.
    ''' </summary>
    Public Property RpItemAL() As ArrayList
        Get
            Return mo_RpItemAL
        End Get
        Set(ByVal Value As ArrayList)
            mo_RpItemAL = Value
        End Set
    End Property

    ''' <summary>
    ''' Heading draws its title lines with this font; the setter replaces the reference without
    ''' disposing the old font.
    ''' </summary>
    Public Property TitleFont() As Font
        Get
            Return mo_TitleFont
        End Get
        Set(ByVal Value As Font)
            mo_TitleFont = Value
        End Set
    End Property

    Public Property HeadingFont() As Font
        Get
            Return mo_HeadingFont
        End Get
        Set(ByVal Value As Font)
            mo_HeadingFont = Value
        End Set
    End Property

    Public Property BodyFont() As Font
        Get
            Return mo_BodyFont
        End Get
        Set(ByVal Value As Font)
            mo_BodyFont = Value
        End Set
    End Property

    ''' <summary>
    ''' Paper kinds, orientation and copies are applied to the document only in the constructor;
    ''' later changes reach the database through Save but not the current document.
    ''' </summary>
    Public Property PaperSizeKind() As Integer
        Get
            Return mi_PaperSizeKind
        End Get
        Set(ByVal Value As Integer)
            mi_PaperSizeKind = Value
        End Set
    End Property

    Public Property PaperSourceKind() As Integer
        Get
            Return mi_PaperSourceKind
        End Get
        Set(ByVal Value As Integer)
            mi_PaperSourceKind = Value
        End Set
    End Property

    Public Property PaperSourceName() As String
        Get
            Return ms_PaperSourceName
        End Get
        Set(ByVal Value As String)
            ms_PaperSourceName = Value
        End Set
    End Property

    Public Property Landscape() As Boolean
        Get
            Return mb_Landscape
        End Get
        Set(ByVal Value As Boolean)
            mb_Landscape = Value
        End Set
    End Property

    ''' <summary>
    ''' Margins are read when Display or PrintOnPaper computes the rectangle, so changes apply from
    ''' the next of those calls.
    ''' </summary>
    Public Property LeftMargin() As Integer
        Get
            Return mi_LeftMargin
        End Get
        Set(ByVal Value As Integer)
            mi_LeftMargin = Value
        End Set
    End Property

    Public Property TopMargin() As Integer
        Get
            Return mi_TopMargin
        End Get
        Set(ByVal Value As Integer)
            mi_TopMargin = Value
        End Set
    End Property

    Public Property RightMargin() As Integer
        Get
            Return mi_RightMargin
        End Get
        Set(ByVal Value As Integer)
            mi_RightMargin = Value
        End Set
    End Property

    Public Property BottomMargin() As Integer
        Get
            Return mi_BottomMargin
        End Get
        Set(ByVal Value As Integer)
            mi_BottomMargin = Value
        End Set
    End Property

    Public Property LinesPerRow() As Integer
        Get
            Return mi_LinesPerRow
        End Get
        Set(ByVal Value As Integer)
            mi_LinesPerRow = Value
        End Set
    End Property

    Public Property ColumnsPerPage() As Integer
        Get
            Return mi_ColumnsPerPage
        End Get
        Set(ByVal Value As Integer)
            mi_ColumnsPerPage = Value
        End Set
    End Property

    Public Property Copies() As Integer
        Get
            Return mi_Copies
        End Get
        Set(ByVal Value As Integer)
            mi_Copies = Value
        End Set
    End Property

    ''' <summary>
    ''' Heading prints the date and time under the page number only when this is True.
    ''' </summary>
    Public Property DateStamp() As Boolean
        Get
            Return mb_DateStamp
        End Get
        Set(ByVal Value As Boolean)
            mb_DateStamp = Value
        End Set
    End Property

    Public Property PagePause() As Boolean
        Get
            Return mb_PagePause
        End Get
        Set(ByVal Value As Boolean)
            mb_PagePause = Value
        End Set
    End Property

    Friend Property FormOption() As RpFormOption
        Get
            Return me_FormOption
        End Get
        Set(ByVal Value As RpFormOption)
            me_FormOption = Value
        End Set
    End Property

    Public Property UpDown() As Integer
        Get
            Return mi_UpDown
        End Get
        Set(ByVal Value As Integer)
            mi_UpDown = Value
        End Set
    End Property

    Public Property LeftRight() As Integer
        Get
            Return mi_LeftRight
        End Get
        Set(ByVal Value As Integer)
            mi_LeftRight = Value
        End Set
    End Property

    ''' <summary>
    ''' The four MiscInt values round-trip through the table's MiscIntA to MiscIntD columns;
    ''' MiscText is neither loaded nor saved.
    ''' </summary>
    Public Property MiscIntA() As Integer
        Get
            Return mi_MiscIntA
        End Get
        Set(ByVal Value As Integer)
            mi_MiscIntA = Value
        End Set
    End Property

    Public Property MiscIntB() As Integer
        Get
            Return mi_MiscIntB
        End Get
        Set(ByVal Value As Integer)
            mi_MiscIntB = Value
        End Set
    End Property

    Public Property MiscIntC() As Integer
        Get
            Return mi_MiscIntC
        End Get
        Set(ByVal Value As Integer)
            mi_MiscIntC = Value
        End Set
    End Property

    Public Property MiscIntD() As Integer
        Get
            Return mi_MiscIntD
        End Get
        Set(ByVal Value As Integer)
            mi_MiscIntD = Value
        End Set
    End Property

    Public Property MiscText() As String
        Get
            Return ms_MiscText
        End Get
        Set(ByVal Value As String)
            ms_MiscText = Value
        End Set
    End Property

    Public Property ItemsOK() As Boolean
        Get
            Return mb_ItemsOK
        End Get
        Set(ByVal Value As Boolean)
            mb_ItemsOK = Value
        End Set
    End Property

End Class
