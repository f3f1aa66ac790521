' Prints the current report through the shared print document mo_PDoc, then restores the default
' cursor. It first resets the page and print counters and derives the printable area from the
' margins. If both the user setting and mb_ShowDialog allow it, it shows the printer dialog, which
' can narrow the page range or cancel. Otherwise the whole range is used. Each report identifier
' then picks its own path: store settings for later stacked reports, loop until all items are
' printed, ask a confirmation question, or show an options form before calling Print.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports RenbeTix.Support

Partial Friend Class clsRpController

    '
    Public Sub PrintOnPaper()
        Dim lo_PrintDialog As PrintDialog
        Dim i As Integer
        ' Number of pages in the chosen range. It sets how many times the page-pause loops call
        ' Print.
        Dim li_Pages As Integer
        ' 20070727 reset print index for reports on more than one pages
        mi_PageNumber = 0
        mi_PrintIndex = 0
        mi_PrintSubIndex = 0
        '
        mi_PrintFamilyA = 0
        ' The A and B family/index pairs are cleared here too, so a new run does not carry over
        ' positions from an earlier one.
        mi_PrintIndexA = 0
        mi_PrintFamilyB = 0
        mi_PrintIndexB = 0
        '
        'UPGRADE_WARNING: PageSettings Methode Eigenschaft ergab definierte Standardeinstellung, um Neues Standardverhalten zu entsprechen. Weitere Informationen finden Sie unter 'ms-help://MS.VSCC.v110/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        With mo_PDoc.DefaultPageSettings
            '20080225 -25 glatter machen, von Hand
            mr_PageLeft = mi_LeftMargin - 25
            ' Left and right edges are both pulled in by 25 units. Bounds are in hundredths of an
            ' inch, so with Bounds.Right 850 and both margins 100, PageLeft is 75 and PageRight is
            ' 725.
            mr_PageTop = mi_TopMargin
            mr_PageRight = .Bounds.Right - mi_RightMargin - 25
            mr_PageBottom = .Bounds.Bottom - mi_BottomMargin
            ' Width and height use the raw margins without the 25 offset. In the example above,
            ' PageWidth is 850 - 100 - 100 = 650, which is more than PageRight - PageLeft.
            mr_PageWidth = .Bounds.Right - mi_LeftMargin - mi_RightMargin
            mr_PageHeight = .Bounds.Bottom - mi_TopMargin - mi_BottomMargin
        End With
        '
        If mi_TotalPages < 1 Then
            ' 20070626 Bug in Schlau-Control page = -1
            mi_TotalPages = 1
        End If
        ' Forcing at least one page keeps the dialog's MaximumPage at or above its MinimumPage of
        ' 1, and keeps li_Pages positive.
        li_Pages = mi_TotalPages
        mb_IsDisplayed = False
        ' The cancel flag is cleared before any printing, so the page-pause loops only react to a
        ' cancel raised during this run.
        mb_PrintIsCanceled = False
        mi_FromPage = 1
        ' Defaults to the full range 1..TotalPages. These values stay in effect when no dialog is
        ' shown.
        mi_ToPage = mi_TotalPages
        ' Starts as True, so printing goes ahead when the dialog is skipped. Only a cancelled
        ' dialog, or the check question further down, sets it to False.
        Dim lb_do As Boolean = True
        ' `And` does not short-circuit, so the user setting is read even when mb_ShowDialog is
        ' False. Both must be True for the dialog to appear.
        If go_User.Setting_ShowPrinterDialog = True And mb_ShowDialog = True Then
            lo_PrintDialog = New PrintDialog
            'UPGRADE_WARNING: PrinterSettings Methode Eigenschaft ergab definierte Standardeinstellung, um Neues Standardverhalten zu entsprechen. Weitere Informationen finden Sie unter 'ms-help://MS.VSCC.v110/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
            lo_PrintDialog.PrinterSettings = mo_PDoc.PrinterSettings
            ' The dialog shares mo_PDoc's PrinterSettings object, so the page limits set next
            ' apply directly to the document's settings.
            lo_PrintDialog.Document = mo_PDoc
            lo_PrintDialog.PrinterSettings.MinimumPage = 1
            lo_PrintDialog.PrinterSettings.FromPage = 1
            ' The selectable range is capped at the report's page count. With TotalPages 4, the
            ' user can only choose pages between 1 and 4.
            lo_PrintDialog.PrinterSettings.MaximumPage = mi_TotalPages
            lo_PrintDialog.PrinterSettings.ToPage = mi_TotalPages

            ' With mb_PrintAll, the dialog offers no page-range choice. The range is then fixed to
            ' page 1 below.
            If mb_PrintAll = True Then
                ' 20080810 So that only One page can be printed, not even a range of pages
                lo_PrintDialog.AllowSomePages = False
            Else
                lo_PrintDialog.AllowSomePages = True
            End If
            ' Printing to a file and printing a selection are both disabled, so the dialog result
            ' is only a printer and, at most, a page range.
            lo_PrintDialog.AllowPrintToFile = False
            lo_PrintDialog.AllowSelection = False
            ' On OK, the chosen printer settings are copied back to the document and the range is
            ' decided. On Cancel, nothing is printed.
            If lo_PrintDialog.ShowDialog = DialogResult.OK Then
                '
                mo_PDoc.PrinterSettings = lo_PrintDialog.PrinterSettings
                ' In print-all mode the range is 1..1 and the print index restarts at 0, so the
                ' print run begins with the first item again.
                If mb_PrintAll = True Then
                    mi_FromPage = 1
                    ' 20080217
                    mi_ToPage = 1
                    ' 20080929 reset print index for reports with multi-page persons
                    mi_PrintIndex = 0
                Else
                    ' A range of exactly 1..1 is handled like print-all: the index restarts at 0
                    ' rather than being looked up.
                    If lo_PrintDialog.PrinterSettings.FromPage = 1 And _
                              lo_PrintDialog.PrinterSettings.ToPage = 1 Then
                        ' assume print all
                        mi_FromPage = 1
                        ' 20080217
                        mi_ToPage = 1
                        ' 20080929 reset print index for reports with multi-page persons
                        mi_PrintIndex = 0
                    Else
                        ' A real range is taken as chosen. For pages 3..5, mi_FromPage is 3 and
                        ' mi_ToPage is 5.
                        mi_FromPage = lo_PrintDialog.PrinterSettings.FromPage
                        mi_ToPage = lo_PrintDialog.PrinterSettings.ToPage
                        ' When the page-to-first-item table exists, printing starts at the item
                        ' that opens the chosen first page. For pages 3..5, mi_PrintIndex becomes
                        ' mi_FirstIndex(3). Without the table, the index stays at 0.
                        If IsNothing(mi_FirstIndex) = False Then
                            mi_PrintIndex = mi_FirstIndex(mi_FromPage)
                        End If
                    End If
                    '
                End If
                '20080704 
                mi_PageNumber = lo_PrintDialog.PrinterSettings.FromPage - 1
                ' The page counter is set one before the dialog's first page, and li_Pages counts
                ' the range inclusively. Pages 3..5 give mi_PageNumber 2 and li_Pages 3.
                li_Pages = mi_ToPage - mi_FromPage + 1
                ' 20080211
                lb_do = True
            Else
                ' A cancelled dialog also clears mb_IsOKtoPrint. The Select below is then skipped
                ' entirely, and only the cursor is reset.
                lb_do = False
                mb_IsOKtoPrint = False
            End If
        End If
        ' 20080211   reset it to false 
        mb_ShowDialog = False
        '
        If lb_do Then
            ' From here the report identifier decides how printing happens. Stacked runs
            ' (mb_IsStacked) skip the options forms and reuse mo_StackPrinterSettings.
            Select Case me_Identifier
                Case cEnumR.RpIdentifier.rp2100_vaccination_data
                    ' This report prints nothing. It only stores the current printer settings,
                    ' which stacked reports in the branches below assign back to mo_PDoc before
                    ' they print.
                    mo_StackPrinterSettings = mo_PDoc.PrinterSettings
                Case cEnumR.RpIdentifier.H04P0424, _
                    cEnumR.RpIdentifier.H04P0425, _
                    cEnumR.RpIdentifier.H04P0426
                    ' Print is called repeatedly until mi_PrintIndex reaches mi_PrintCount.
                    ' Nothing in this method advances the index, so the loop ends only when the
                    ' printing itself moves it forward. With mi_PrintCount 0, Print is not called
                    ' at all.
                    While mi_PrintIndex <= mi_PrintCount - 1
                        mo_PDoc.Print()
                    End While
                    ' After the loop, MiscIntB on the global controller is cleared if its MiscIntC
                    ' is nonzero. The controller is then saved in every case.
                    If go_RpController.MiscIntC <> 0 Then
                        go_RpController.MiscIntB = 0
                    End If
                    go_RpController.Save()

                Case cEnumR.RpIdentifier.rp2200_10180_check
                    ' This report prints only when mi_MiscIntB is 1. With any other value this
                    ' branch does nothing.
                    If mi_MiscIntB = 1 Then
                        ' The confirmation question is asked only when MiscIntC is 1 and MiscIntD
                        ' is not 1. In every other case lb_do is still True here, so the report
                        ' prints without asking.
                        If mi_MiscIntC = 1 AndAlso mi_MiscIntD <> 1 Then
                            ' Yes prints and marks printing as OK. No marks it OK but skips
                            ' printing. Cancel clears both flags, so callers can tell No and
                            ' Cancel apart through mb_IsOKtoPrint.
                            Select Case clsRpCK_Check.IsOKtoPrint()
                                Case DialogResult.Yes
                                    ' do nothing with mi_MiscIntD
                                    mb_IsOKtoPrint = True
                                    lb_do = True
                                Case DialogResult.No
                                    mb_IsOKtoPrint = True
                                    lb_do = False
                                Case DialogResult.Cancel
                                    mb_IsOKtoPrint = False
                                    lb_do = False
                            End Select
                        End If
                        If lb_do Then
                            'UPGRADE_WARNING: Couldn't resolve default property of object Cursor.Current. Click for more: 'ms-help://MS.VSCC.v110/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            Cursor.Current = Cursors.WaitCursor
                            mo_PDoc.Print()
                        End If
                    End If
                Case cEnumR.RpIdentifier.rp0321_memo_invoice, _
                cEnumR.RpIdentifier.rp0803a_contract_supplily, _
                cEnumR.RpIdentifier.rp0803b_contract_personal, _
                cEnumR.RpIdentifier.rp1106_zerti_Rege_Pers, _
                cEnumR.RpIdentifier.rp1107_zerti_unit_Rot, _
                cEnumR.RpIdentifier.rp1108_zerti_pers, _
                cEnumR.RpIdentifier.H00P0118, _
                cEnumR.RpIdentifier.rp2032_Akt_Planung_Details

                    ' This report group and the group for rp11000..rp11002 follow the same
                    ' pattern. A non-stacked run shows the options form and prints only on OK.
                    Dim lo_frmRpPrint As frmRpFormPrint
                    If mb_IsStacked = False Then
                        lo_frmRpPrint = New frmRpFormPrint
                        lo_frmRpPrint.ShowDialog()
                        'UPGRADE_WARNING: Form Eigenschaft frmRpPrint.DialogResult hat eine neue Vorgabebehandlung. Weitere Informationen finden Sie unter 'ms-help://MS.VSCC.v110/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
                        If lo_frmRpPrint.DialogResult = Windows.Forms.DialogResult.OK Then
                            'UPGRADE_WARNING: Couldn't resolve default property of object Cursor.Current. Click for more: 'ms-help://MS.VSCC.v110/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            Cursor.Current = Cursors.WaitCursor
                            ' With page pause, Print is called once per page of the range, and
                            ' each call is a separate print job. For pages 2..4 that means three
                            ' calls. The loop stops early once mb_PrintIsCanceled becomes True.
                            If mb_PagePause Then
                                For i = 1 To li_Pages
                                    If mb_PrintIsCanceled = True Then
                                        Exit For
                                    End If
                                    mo_PDoc.Print()
                                Next i
                            Else
                                mo_PDoc.Print()
                            End If
                        End If
                        ' The form is disposed whether or not the user confirmed, since it was
                        ' shown modally and is no longer needed.
                        lo_frmRpPrint.Dispose()
                    Else
                        ' A stacked run shows no form. It prints at once with the printer settings
                        ' stored earlier by the rp2100 branch.
                        mo_PDoc.PrinterSettings = mo_StackPrinterSettings
                        mo_PDoc.Print()
                    End If
                Case cEnumR.RpIdentifier.rp1105_employ_change_A, _
                                        cEnumR.RpIdentifier.rp1109_personal_stamm_1_3_4, _
                                        cEnumR.RpIdentifier.rp1215_professional_bewerbung, _
                                        cEnumR.RpIdentifier.rp1216_professional_eintritt, _
                                        cEnumR.RpIdentifier.rp2500_bedarf_angemeldet_Gesamt, _
                                        cEnumR.RpIdentifier.rp1225_bedarf_anmelden, _
                                        cEnumR.RpIdentifier.rp1226_bedarf_angemeldet, _
                                        cEnumR.RpIdentifier.rp1231_betreuungs_bestellung, _
                                        cEnumR.RpIdentifier.rp1232_betreuungs_bestellungen_Gesamt, _
                                        cEnumR.RpIdentifier.rp2501_bewohner_abgetreten, _
                                        cEnumR.RpIdentifier.rp1245_Rai_Member_Assessment, _
                                        cEnumR.RpIdentifier.rp21255, _
                                        cEnumR.RpIdentifier.rp1280_Ptl_bewilligung, _
                                        cEnumR.RpIdentifier.rp1305_Personaleinsatz, _
                                        cEnumR.RpIdentifier.rp1306_tages_Einsatzplanung, _
                                        cEnumR.RpIdentifier.rp1310_Ptl_Leistungsuebersicht_brutto, _
                                        cEnumR.RpIdentifier.rp1311_Ptl_Leistungsuebersicht_netto, _
                                        cEnumR.RpIdentifier.H04P2504, _
                                        cEnumR.RpIdentifier.rp1320_Immobilien_Verwaltung, _
                                        cEnumR.RpIdentifier.rp1345_mutationen, _
                                        cEnumR.RpIdentifier.rp2505_Mutationen, _
                                        cEnumR.RpIdentifier.rp1365_bew_bezeichnung, _
                                        cEnumR.RpIdentifier.rp1366_bewohner_gruppe, _
                                        cEnumR.RpIdentifier.rp1375_leistungs_gruppe, _
                                        cEnumR.RpIdentifier.rp2506_Leistungs_gruppe, _
                                        cEnumR.RpIdentifier.rp1415_Akt_Zuordnung, _
                                        cEnumR.RpIdentifier.rp21425, _
                                        cEnumR.RpIdentifier.rp21426, _
                                        cEnumR.RpIdentifier.rp2507_Rai_controlling_Mwp, _
                                        cEnumR.RpIdentifier.rp1440_Pat_kontakt_plan, _
                                        cEnumR.RpIdentifier.rp1441_Pat_kontakt_zuordnung, _
                                        cEnumR.RpIdentifier.rp2509_Pflege_Diagnose, _
                                        cEnumR.RpIdentifier.H04P1455
                    ' Same flow as above, but this form receives the controller itself (Me), so it
                    ' can read or change the controller's state before printing.
                    If mb_IsStacked = False Then
                        Dim lo_frmRpPrintFull As frmRpFormPrint_Full = New frmRpFormPrint_Full(Me)
                        lo_frmRpPrintFull.ShowDialog()
                        'UPGRADE_WARNING: Form Eigenschaft frmRpPrintFull.DialogResult hat eine neue Vorgabebehandlung. Weitere Informationen finden Sie unter 'ms-help://MS.VSCC.v110/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
                        If lo_frmRpPrintFull.DialogResult = Windows.Forms.DialogResult.OK Then
                            'UPGRADE_WARNING: Couldn't resolve default property of object Cursor.Current. Click for more: 'ms-help://MS.VSCC.v110/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            Cursor.Current = Cursors.WaitCursor
                            If mb_PagePause Then
                                For i = 1 To li_Pages
                                    If mb_PrintIsCanceled = True Then
                                        Exit For
                                    End If
                                    mo_PDoc.Print()
                                Next i
                            Else
                                mo_PDoc.Print()
                            End If
                        End If
                        lo_frmRpPrintFull.Dispose()
                    Else
                        mo_PDoc.PrinterSettings = mo_StackPrinterSettings
                        mo_PDoc.Print()
                    End If
                Case cEnumR.RpIdentifier.rp1230_bedarf_ersatz_bestellung, _
                                                cEnumR.RpIdentifier.rp1270_bewohner_abtreten, _
                                                cEnumR.RpIdentifier.rp1300_bewohner_stammankommen, _
                                                cEnumR.RpIdentifier.rp1308_tages_einsatzplanung_Liste, _
                                                cEnumR.RpIdentifier.rp1330_Ptl_Leistungsuebersicht_Total_Monat_Betrag, _
                                                cEnumR.RpIdentifier.rp1390_Mutationen_mit_alter
                    ' These reports use the same form but ignore mb_PagePause. On OK they always
                    ' print as a single Print call.
                    If mb_IsStacked = False Then
                        Dim lo_frmRpPrintFull As frmRpFormPrint_Full = New frmRpFormPrint_Full(Me)
                        lo_frmRpPrintFull.ShowDialog()
                        If lo_frmRpPrintFull.DialogResult = Windows.Forms.DialogResult.OK Then
                            'UPGRADE_WARNING: Couldn't resolve default property of object Cursor.Current. Click for more: 'ms-help://MS.VSCC.v110/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            Cursor.Current = Cursors.WaitCursor
                            mo_PDoc.Print()
                        End If
                        lo_frmRpPrintFull.Dispose()
                    Else
                        mo_PDoc.PrinterSettings = mo_StackPrinterSettings
                        mo_PDoc.Print()
                    End If
                Case cEnumR.RpIdentifier.rp1295
                    If mb_IsStacked = False Then
                        Dim lo_frmRpPrintFull As frmRpFormPrint_Full = New frmRpFormPrint_Full(Me)
                        lo_frmRpPrintFull.ShowDialog()
                        If lo_frmRpPrintFull.DialogResult = Windows.Forms.DialogResult.OK Then
                            'UPGRADE_WARNING: Couldn't resolve default property of object Cursor.Current. Click for more: 'ms-help://MS.VSCC.v110/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            Cursor.Current = Cursors.WaitCursor
                            ' Page pause here counts from 0 and also checks the global
                            ' controller's page number before each call. This stops the loop from
                            ' printing past the last page.
                            If mb_PagePause Then
                                For i = 0 To li_Pages - 1
                                    If mb_PrintIsCanceled = True Then
                                        Exit For
                                    End If
                                    ' Print is called only while PageNumber is below TotalPages.
                                    ' With TotalPages 4 and PageNumber already 4, the remaining
                                    ' iterations are skipped.
                                    If go_RpController.PageNumber <= go_RpController.TotalPages - 1 Then
                                        mo_PDoc.Print()
                                    End If
                                Next i
                            Else
                                mo_PDoc.Print()
                            End If
                        End If
                        lo_frmRpPrintFull.Dispose()
                    Else
                        mo_PDoc.PrinterSettings = mo_StackPrinterSettings
                        mo_PDoc.Print()
                    End If
                Case cEnumR.RpIdentifier.rp1136, _
                        cEnumR.RpIdentifier.rp1235, _
                        cEnumR.RpIdentifier.rp1236, _
                        cEnumR.RpIdentifier.rp1255, _
                        cEnumR.RpIdentifier.rp1260, _
                        cEnumR.RpIdentifier.rp1261, _
                        cEnumR.RpIdentifier.rp1326, _
                        cEnumR.RpIdentifier.rp1385, _
                        cEnumR.RpIdentifier.rp1395, _
                        cEnumR.RpIdentifier.rp1396, _
                        cEnumR.RpIdentifier.rp1397, _
                        cEnumR.RpIdentifier.rp1400, _
                        cEnumR.RpIdentifier.rp1420_Rai_planung, _
                        cEnumR.RpIdentifier.rp1425_Rai_controlling_Mwp, _
                        cEnumR.RpIdentifier.rp1430, _
                        cEnumR.RpIdentifier.rp1460, _
                        cEnumR.RpIdentifier.rp1461, _
                        cEnumR.RpIdentifier.rp1462
                    ' These reports use the fill-only form, which is created without a reference
                    ' to the controller. The printing flow is otherwise the same as the groups
                    ' above.
                    If mb_IsStacked = False Then
                        Dim lo_frmRpPrintFillOnly As frmRpFormPrint_FillOnly = New frmRpFormPrint_FillOnly
                        lo_frmRpPrintFillOnly.ShowDialog()
                        If lo_frmRpPrintFillOnly.DialogResult = Windows.Forms.DialogResult.OK Then
                            'UPGRADE_WARNING: Couldn't resolve default property of object Cursor.Current. Click for more: 'ms-help://MS.VSCC.v110/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            Cursor.Current = Cursors.WaitCursor
                            If mb_PagePause Then
                                For i = 1 To li_Pages
                                    If mb_PrintIsCanceled = True Then
                                        Exit For
                                    End If
                                    mo_PDoc.Print()
                                Next i
                            Else
                                mo_PDoc.Print()
                            End If
                        End If
                        lo_frmRpPrintFillOnly.Dispose()
                    Else
                        mo_PDoc.PrinterSettings = mo_StackPrinterSettings
                        mo_PDoc.Print()
                    End If
                Case cEnumR.RpIdentifier.rp1401, _
                        cEnumR.RpIdentifier.rp1426
                    ' These two reports use the facsimile form, with the same OK, page-pause and
                    ' stacked handling as the other form-based groups.
                    If mb_IsStacked = False Then
                        Dim lo_frmRpPrintFacsimile As frmRpFormPrint_Facsimile = New frmRpFormPrint_Facsimile
                        lo_frmRpPrintFacsimile.ShowDialog()
                        If lo_frmRpPrintFacsimile.DialogResult = Windows.Forms.DialogResult.OK Then
                            'UPGRADE_WARNING: Couldn't resolve default property of object Cursor.Current. Click for more: 'ms-help://MS.VSCC.v110/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            Cursor.Current = Cursors.WaitCursor
                            If mb_PagePause Then
                                For i = 1 To li_Pages
                                    If mb_PrintIsCanceled = True Then
                                        Exit For
                                    End If
                                    mo_PDoc.Print()
                                Next i
                            Else
                                mo_PDoc.Print()
                            End If
                        End If
                        lo_frmRpPrintFacsimile.Dispose()
                    Else
                        mo_PDoc.PrinterSettings = mo_StackPrinterSettings
                        mo_PDoc.Print()
                    End If
                Case cEnumR.RpIdentifier.rp11000, _
                        cEnumR.RpIdentifier.rp11001, _
                        cEnumR.RpIdentifier.rp11002
                    Dim lo_frmRpPrint As frmRpFormPrint
                    If mb_IsStacked = False Then
                        ' A new form is created for each call and disposed after it. In stacked
                        ' mode no form is created.
                        lo_frmRpPrint = New frmRpFormPrint
                        lo_frmRpPrint.ShowDialog()
                        If lo_frmRpPrint.DialogResult = Windows.Forms.DialogResult.OK Then
                            'UPGRADE_WARNING: Couldn't resolve default property of object Cursor.Current. Click for more: 'ms-help://MS.VSCC.v110/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            Cursor.Current = Cursors.WaitCursor
                            If mb_PagePause Then
                                For i = 1 To li_Pages
                                    If mb_PrintIsCanceled = True Then
                                        Exit For
                                    End If
                                    mo_PDoc.Print()
                                Next i
                            Else
                                mo_PDoc.Print()
                            End If
                        End If
                        lo_frmRpPrint.Dispose()
                    Else
                        mo_PDoc.PrinterSettings = mo_StackPrinterSettings
                        mo_PDoc.Print()
                    End If
                ' All other reports print immediately with no extra form. A stacked run first
                ' switches to the stored stack printer settings.
                Case Else
                    'UPGRADE_WARNING: Couldn't resolve default property of object Cursor.Current. Click for more: 'ms-help://MS.VSCC.v110/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    Cursor.Current = Cursors.WaitCursor
                    ' The wait cursor is set before this check, so it also shows while a stacked
                    ' report prints.
                    If mb_IsStacked = True Then
                        mo_PDoc.PrinterSettings = mo_StackPrinterSettings
                    End If
                    mo_PDoc.Print()
            End Select

        End If

        'UPGRADE_WARNING: Couldn't resolve default property of object Cursor.Current. Click for more: 'ms-help://MS.VSCC.v110/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        Cursor.Current = Cursors.Default
    End Sub


End Class
