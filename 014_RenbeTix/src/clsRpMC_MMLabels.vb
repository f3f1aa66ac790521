' Prints mailing labels for magnetic-media wage and tax submissions on a sheet of 30 label slots,
' three across and ten down. Generate must run first: it stores the report controller in a shared
' field and resets the page number, label count and label index that PrintPage reads and advances.
' The print engine calls PrintPage once per page, and each call puts the next labels into free
' slots. For each label, PrintPage picks a text template from the global report identifier and
' fills it from submitter settings, company data and the report end date. The controller carries
' state between calls: PrintIndex, the page counts, the measured start index of each page, and
' MiscIntB, the first free slot on a partly used sheet.
Imports RenbeTix.Support

'================================================================================
Public Class clsRpMC_MMLabels
  '------------------------------------------------------------------------------
  Private Shared mo_RpCtrl As clsRpController
  '------------------------------------------------------------------------------
  'Receive the parent report control object.
  '------------------------------------------------------------------------------
  Friend Shared Sub Generate(ByVal ao_RpCtrl As clsRpController)
    ' The controller is kept in a shared field, so only one label run can be active at a time, and
    ' PrintPage raises a null reference error if it is called before this method has stored a
    ' controller.
    mo_RpCtrl = ao_RpCtrl
    ' Starting at zero makes PrintPage's first increment produce page 1. Page 1 is the only page
    ' that starts at the saved slot in MiscIntB rather than at slot 0.
    mo_RpCtrl.PageNumber = 0
    ' The number of labels comes from MiscIntD. With zero or a negative value, PrintPage's loop
    ' never runs and no label is drawn, though a page is still counted and MiscIntB is written
    ' back unchanged.
    mo_RpCtrl.PrintCount = mo_RpCtrl.MiscIntD
    ' PrintIndex is zero-based and runs across the whole job. It is also the volume offset, so the
    ' label at index n prints as volume n + 1 of PrintCount when volumes are numbered.
    mo_RpCtrl.PrintIndex = 0
  End Sub
  '------------------------------------------------------------------------------
  'Print one report page.
  '------------------------------------------------------------------------------
  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
    ' lfX and lfY are the top-left point of the next line of text. Every template moves lfY down
    ' one line height after each line it finishes.
    Dim lfX, lfY, lfM As Single
    ' lnNext is a Single local that starts at zero, so the single addition of the font height
    ' below makes it exactly one line height in the printer graphics' units.
    Dim lnNext As Single
    Dim lnCurrent As Integer
    Dim loBrushBlack As Brush = Brushes.Black
    ' Every line on every label uses the controller's body font. DrawString at a point does not
    ' clip or wrap, so text longer than about 275 units runs into the next slot to the right.
    Dim loFontB As Font = mo_RpCtrl.BodyFont
    Dim lcText, lcText2 As String
    Dim lmNum As Decimal
    Dim lsIn As System.IO.StreamReader
    Dim lcFileName As String
    Dim loError As System.Exception
    Dim loAddress As cAddress
    Dim lcName, lcPhone As String
    Dim loAddr2 As cAddress
    Dim loCoOption As cEnumB.MMCoOption
    '------------------------------------------------------------------------------
    'Keep track of page and print count.
    '------------------------------------------------------------------------------
    mo_RpCtrl.PageNumber += 1
    ' In a measuring pass, each call adds one to the page total. It also stores the PrintIndex
    ' this page starts at under the page's number, through the controller's default indexer.
    ' Example: 45 labels from slot 0 record index 0 for page 1 and index 30 for page 2.
    If mo_RpCtrl.MeasurePages Then
      '----------------------------------
      'Measuring pass, extend page arrays.
      '----------------------------------
      mo_RpCtrl.TotalPages += 1
      mo_RpCtrl(mo_RpCtrl.TotalPages) = mo_RpCtrl.PrintIndex
    End If
    ' Only the first page of a run resumes at MiscIntB, the next free slot left by an earlier real
    ' print on a partly used sheet. Each later page is a fresh sheet starting at slot 0. MiscIntB
    ' is expected to be in 0 to 29, since only those values have a position in the slot table.
    If mo_RpCtrl.PageNumber = 1 Then
      '----------------------------------
      'First page of report, reload column.
      '----------------------------------
      lnCurrent = mo_RpCtrl.MiscIntB
    Else
      '----------------------------------
      'Not first page, start at first column.
      '----------------------------------
      lnCurrent = 0
    End If
    ' HasMorePages starts false, so a cancelled prompt, an empty label list or a run that ends
    ' mid-sheet all end the print job. Only the full-page branch near the end of the method can
    ' set it to true.
    PArgs.HasMorePages = False
    '------------------------------------------------------------------------------
    'Do we need to pause for the next page and is this pass a real print?
    '------------------------------------------------------------------------------
    If Not mo_RpCtrl.IsDisplayed And mo_RpCtrl.PagePause Then
      '----------------------------------
      'Yes, ask if user is ready for the next page.
      '----------------------------------
      lcText = "Are you ready to print page " _
             & CStr(mo_RpCtrl.PageNumber) _
             & "?   "
      ' The prompt appears only when printing for real with page pause on. It comes before any
      ' drawing, so answering Cancel leaves this page blank and stops the job.
      If MessageBox.Show(lcText,
                         mo_RpCtrl.Title,
                         MessageBoxButtons.OKCancel,
                         MessageBoxIcon.Question) = DialogResult.Cancel Then
        '----------------------------------
        'Operator does not want to print any more pages.
        '----------------------------------
        PArgs.Cancel = True
        ' Returning here skips all counter updates. PrintIndex and MiscIntB keep the values they
        ' had at the end of the previous page, although PageNumber, and in a measuring pass
        ' TotalPages, have already gone up.
        Exit Sub
      End If
    End If
    '------------------------------------------------------------------------------
    'Line spacing.
    '------------------------------------------------------------------------------
    lnNext += loFontB.GetHeight(PArgs.Graphics)
    '------------------------------------------------------------------------------
    'Print as many items as will fit.
    '------------------------------------------------------------------------------
    Do While mo_RpCtrl.PrintIndex <= mo_RpCtrl.PrintCount - 1
      '----------------------------------
      'Determine position on page of current item.
      '----------------------------------
      Select Case lnCurrent
        '------------------------------------------------------------------------------
        Case 0
          ' Slot n sits at column n Mod 3 and row n \ 3, with slots 275 units apart across and 100
          ' units apart down. For example, slot 7 is column 1, row 2, giving X 275 and Y 200. No
          ' case covers values outside 0 to 29, so such a slot keeps whatever X and Y these locals
          ' already hold.
          lfX = 0
          lfY = 0
          '------------------------------------------------------------------------------
        Case 1
          lfX = 275
          lfY = 0
          '------------------------------------------------------------------------------
        Case 2
          lfX = 550
          lfY = 0
          '------------------------------------------------------------------------------
        Case 3
          lfX = 0
          lfY = 100
          '------------------------------------------------------------------------------
        Case 4
          lfX = 275
          lfY = 100
          '------------------------------------------------------------------------------
        Case 5
          lfX = 550
          lfY = 100
          '------------------------------------------------------------------------------
        Case 6
          lfX = 0
          lfY = 200
          '------------------------------------------------------------------------------
        Case 7
          lfX = 275
          lfY = 200
          '------------------------------------------------------------------------------
        Case 8
          lfX = 550
          lfY = 200
          '------------------------------------------------------------------------------
        Case 9
          lfX = 0
          lfY = 300
          '------------------------------------------------------------------------------
        Case 10
          lfX = 275
          lfY = 300
          '------------------------------------------------------------------------------
        Case 11
          lfX = 550
          lfY = 300
          '------------------------------------------------------------------------------
        Case 12
          lfX = 0
          lfY = 400
          '------------------------------------------------------------------------------
        Case 13
          lfX = 275
          lfY = 400
          '------------------------------------------------------------------------------
        Case 14
          lfX = 550
          lfY = 400
          '------------------------------------------------------------------------------
        Case 15
          lfX = 0
          lfY = 500
          '------------------------------------------------------------------------------
        Case 16
          lfX = 275
          lfY = 500
          '------------------------------------------------------------------------------
        Case 17
          lfX = 550
          lfY = 500
          '------------------------------------------------------------------------------
        Case 18
          lfX = 0
          lfY = 600
          '------------------------------------------------------------------------------
        Case 19
          lfX = 275
          lfY = 600
          '------------------------------------------------------------------------------
        Case 20
          lfX = 550
          lfY = 600
          '------------------------------------------------------------------------------
        Case 21
          lfX = 0
          lfY = 700
          '------------------------------------------------------------------------------
        Case 22
          lfX = 275
          lfY = 700
          '------------------------------------------------------------------------------
        Case 23
          lfX = 550
          lfY = 700
          '------------------------------------------------------------------------------
        Case 24
          lfX = 0
          lfY = 800
          '------------------------------------------------------------------------------
        Case 25
          lfX = 275
          lfY = 800
          '------------------------------------------------------------------------------
        Case 26
          lfX = 550
          lfY = 800
          '------------------------------------------------------------------------------
        Case 27
          lfX = 0
          lfY = 900
          '------------------------------------------------------------------------------
        Case 28
          lfX = 275
          lfY = 900
          '------------------------------------------------------------------------------
        Case 29
          lfX = 550
          lfY = 900
          '------------------------------------------------------------------------------
      End Select
      '------------------------------------------------------------------------------
      'Line margin and page margin.
      '------------------------------------------------------------------------------
      lfX += 25 + mo_RpCtrl.PageLeft + mo_RpCtrl.LeftRight
      ' The slot origin is shifted by a fixed inset of 25 across and 50 down, plus the
      ' controller's page margins and the LeftRight and UpDown adjustments, so a whole sheet can
      ' be moved without touching the slot table. Example: slot 4 with PageLeft 10, PageTop 20 and
      ' both adjustments 0 starts at X 310 and Y 170.
      lfY += 50 + mo_RpCtrl.PageTop + mo_RpCtrl.UpDown
      '------------------------------------------------------------------------------
      'Print data.
      '------------------------------------------------------------------------------
      lfM = lfY
      'Physically draw current item.
      With PArgs.Graphics
        '------------------------------------------------------------------------------
        'Use report identifier to determine template.
        '------------------------------------------------------------------------------
        Select Case go_RpController.Identifier
          ' The template comes from the Identifier of the global go_RpController, not of
          ' mo_RpCtrl, while label counts and volume numbers come from mo_RpCtrl. Each branch
          ' draws its lines top-down, advancing lfY by one line height. A draw at lfX + 110 puts a
          ' second item on the same line.
          Case cEnumR.RpIdentifier.AL_AWR
            ' An empty submitter name falls back to the company name. Likewise, an empty state
            ' account setting falls back to the account from clsCoState. Most branches below
            ' repeat these two fallbacks.
            lcText = go_Program.GetSetting("Mag Media Submitter", "Name", "")
            If lcText.Length = 0 Then
              lcText = go_Company.Name
            End If
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = go_Program.GetSetting("Mag Media Submitter", "AL Account", "")
            If lcText.Length = 0 Then
              lcText = clsCoState.GetAccountUI("AL")
            End If
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            ' The quarter shown is one more than cGen.Quarter returns for the report end date, and
            ' the format yyyy gives the four-digit year of that date. Every branch that prints a
            ' period takes the quarter this way.
            lcText = "Qtr: " _
                  & CStr(cGen.Quarter(go_RpController.DateEnd) + 1) _
                  & " Yr: " _
                  & Format(go_RpController.DateEnd, "yyyy")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            '------------------------------------------------------------------------------
          Case cEnumR.RpIdentifier.AZ_AWR
            lcText = go_Program.GetSetting("Mag Media Submitter", "Name", "")
            If lcText.Length = 0 Then
              lcText = go_Company.Name
            End If
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = go_Program.GetSetting("Mag Media Submitter", "AZ Account", "")
            If lcText.Length = 0 Then
              lcText = clsCoState.GetAccountUI("AZ")
            End If
            ' In this template the account and the period share one line, while AL prints them on
            ' separate lines.
            lcText = lcText _
                  & " Qtr: " _
                  & CStr(cGen.Quarter(go_RpController.DateEnd) + 1) _
                  & " Yr: " _
                  & Format(go_RpController.DateEnd, "yyyy")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            ' Contact and telephone have no fallback, so an empty setting prints only the caption.
            lcText = "Contact: " & go_Program.GetSetting("Mag Media Submitter", "Contact", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = "Telephone: " & go_Program.GetSetting("Mag Media Submitter", "Telephone", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            ' The record count is the controller's LinesPerRow, so every label in the run shows
            ' the same number.
            lcText = "Records: " & CStr(mo_RpCtrl.LinesPerRow)
            ' MiscIntA zero marks a single-volume run, and every label then reads Vol 1 of 1.
            ' Otherwise each label numbers itself from PrintIndex. Example: with MiscIntA non-zero
            ' and PrintCount 3, the label at PrintIndex 1 reads Vol 2 of 3.
            If mo_RpCtrl.MiscIntA = 0 Then
              lcText = lcText & " Vol 1 of 1"
            Else
              lcText = lcText _
                     & " Vol " _
                     & CStr(mo_RpCtrl.PrintIndex + 1) _
                     & " of " _
                     & CStr(mo_RpCtrl.PrintCount)
            End If
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            '------------------------------------------------------------------------------
          Case cEnumR.RpIdentifier.CA_DE6
            .DrawString("California DE 6 Information", loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext

            ' Unlike the branches above, the submitter name here has no company fallback, so an
            ' empty setting prints only the caption.
            lcText = "Submitter: " & go_Program.GetSetting("Mag Media Submitter", "Name", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext

            lcText = "Qtr: " _
                    & CStr(cGen.Quarter(go_RpController.DateEnd) + 1) _
                    & " Yr: " _
                    & Format(go_RpController.DateEnd, "yyyy")
            ' The period is built first and then drawn after its caption, giving text such as Rpt
            ' Period: Qtr: 2 Yr: followed by the four-digit year.
            .DrawString("Rpt Period: " & lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext

            lcText = go_Program.GetSetting("Mag Media Submitter", "Inventory Number", "1")
            ' The inventory number goes up by PrintIndex only in a single-volume run, and only
            ' when the setting is numeric, so each label gets its own number. Example: setting 100
            ' and PrintIndex 2 print INV# 102. In a multi-volume run, or with a non-numeric
            ' setting, every label repeats the stored text.
            If mo_RpCtrl.MiscIntA = 0 And IsNumeric(lcText) Then
              lmNum = CDec(lcText) + mo_RpCtrl.PrintIndex
              lcText = CStr(lmNum)
            End If
            ' INV# and the volume text share this last line, with the volume 110 units to the
            ' right. lfY is not advanced afterwards because nothing follows in this template.
            .DrawString("INV# " & lcText, loFontB, loBrushBlack, lfX, lfY)

            If mo_RpCtrl.MiscIntA = 0 Then
              .DrawString("VOL. 1 OF 1", loFontB, loBrushBlack, lfX + 110, lfY)
            Else
              .DrawString("VOL. " & CStr(mo_RpCtrl.PrintIndex + 1) _
                                  & " OF " _
                                  & CStr(mo_RpCtrl.PrintCount), _
                          loFontB, loBrushBlack, lfX + 110, lfY)
            End If

            '------------------------------------------------------------------------------
          Case cEnumR.RpIdentifier.DC_UI
            lcText = go_Program.GetSetting("Mag Media Submitter", "Name", "")
            If lcText.Length = 0 Then
              lcText = go_Company.Name
            End If
            ' CBool converts the stored string. The default 0 gives False, and True or a non-zero
            ' number gives True. Any other text raises an InvalidCastException, and no handler
            ' here catches it.
            If CBool(go_Program.GetSetting("Mag Media Submitter", "DC Test", "0")) Then
              ' The TEST prefix is added to whichever name was chosen, including the company-name
              ' fallback.
              lcText = "TEST: " & lcText
            End If
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            ' The DC account joins the period on one line, separated by three spaces.
            lcText = go_Program.GetSetting("Mag Media Submitter", "DC Account", "")
            If lcText.Length = 0 Then
              lcText = clsCoState.GetAccountUI("DC")
            End If
            lcText = lcText _
                  & "   Qtr: " _
                  & CStr(cGen.Quarter(go_RpController.DateEnd) + 1) _
                  & " Yr: " _
                  & Format(go_RpController.DateEnd, "yyyy")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = "Contact: " & go_Program.GetSetting("Mag Media Submitter", "Contact", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = "Telephone: " & go_Program.GetSetting("Mag Media Submitter", "Telephone", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = "Email: " & go_Program.GetSetting("Mag Media Submitter", "EMail", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            '------------------------------------------------------------------------------
          Case cEnumR.RpIdentifier.GA_DOL4N
            .DrawString("GA DOL-4N Wage Report", loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            ' The GA period is printed as quarter / year with no captions. The GA account shares
            ' that line, 110 units to the right, and always comes from clsCoState, with no
            ' submitter setting in front of it.
            lcText = CStr(cGen.Quarter(go_RpController.DateEnd) + 1) _
                   & " / " _
                   & Format(go_RpController.DateEnd, "yyyy")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            '----------------------------------
            lcText = "GDOL: " & clsCoState.GetAccountUI("GA")
            .DrawString(lcText, loFontB, loBrushBlack, lfX + 110, lfY)
            lfY += lnNext
            '----------------------------------
            lcText = "Contact: " & go_Program.GetSetting("Mag Media Submitter", "Contact", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            '----------------------------------
            lcText = "Telephone: " & go_Program.GetSetting("Mag Media Submitter", "Telephone", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            '----------------------------------
            lcText = go_Program.GetSetting("Mag Media Submitter", "Inventory Number", "1")
            ' Same inventory rule as in the CA branch: the number goes up by PrintIndex only for a
            ' single-volume run with a numeric setting.
            If mo_RpCtrl.MiscIntA = 0 And IsNumeric(lcText) Then
              lmNum = CDec(lcText) + mo_RpCtrl.PrintIndex
              lcText = CStr(lmNum)
            End If
            .DrawString("INV# " & lcText, loFontB, loBrushBlack, lfX, lfY)
            '----------------------------------
            If mo_RpCtrl.MiscIntA = 0 Then
              .DrawString("VOL. 1 OF 1", loFontB, loBrushBlack, lfX + 110, lfY)
            Else
              .DrawString("VOL. " & CStr(mo_RpCtrl.PrintIndex + 1) _
                                  & " OF " _
                                  & CStr(mo_RpCtrl.PrintCount), _
                          loFontB, loBrushBlack, lfX + 110, lfY)
            End If
            '------------------------------------------------------------------------------
          Case cEnumR.RpIdentifier.IA_UI
            lcText = go_Program.GetSetting("Mag Media Submitter", "Name", "")
            If lcText.Length = 0 Then
              lcText = go_Company.Name
            End If
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = go_Program.GetSetting("Mag Media Submitter", "IA Account", "")
            If lcText.Length = 0 Then
              lcText = clsCoState.GetAccountUI("IA")
            End If
            ' The account line here is printed without a caption.
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = "Qtr: " _
                  & CStr(cGen.Quarter(go_RpController.DateEnd) + 1) _
                  & " Yr: " _
                  & Format(go_RpController.DateEnd, "yyyy")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = "Contact: " & go_Program.GetSetting("Mag Media Submitter", "Contact", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = "Telephone: " & go_Program.GetSetting("Mag Media Submitter", "Telephone", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            '------------------------------------------------------------------------------
          Case cEnumR.RpIdentifier.IL_AWR
            lcText = go_Program.GetSetting("Mag Media Submitter", "Name", "")
            If lcText.Length = 0 Then
              lcText = go_Company.Name
            End If
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = go_Program.GetSetting("Mag Media Submitter", "IL Account", "")
            If lcText.Length = 0 Then
              lcText = clsCoState.GetAccountUI("IL")
            End If
            ' IL keeps the account and period on one line, like DC, and then adds a record count
            ' line that shares its line with the volume text.
            lcText = lcText _
                  & "   Qtr: " _
                  & CStr(cGen.Quarter(go_RpController.DateEnd) + 1) _
                  & " Yr: " _
                  & Format(go_RpController.DateEnd, "yyyy")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = "Contact: " & go_Program.GetSetting("Mag Media Submitter", "Contact", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = "Telephone: " & go_Program.GetSetting("Mag Media Submitter", "Telephone", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            '----------------------------------
            'Line count.
            '----------------------------------
            lcText = "Records: " _
                   & CStr(mo_RpCtrl.LinesPerRow)
            ' The record count is drawn at the left and the volume at lfX + 110 on the same line,
            ' which ends this template.
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            If mo_RpCtrl.MiscIntA = 0 Then
              .DrawString("VOL. 1 OF 1", loFontB, loBrushBlack, lfX + 110, lfY)
            Else
              .DrawString("VOL. " & CStr(mo_RpCtrl.PrintIndex + 1) _
                                  & " OF " _
                                  & CStr(mo_RpCtrl.PrintCount), _
                          loFontB, loBrushBlack, lfX + 110, lfY)
            End If
            '------------------------------------------------------------------------------
          Case cEnumR.RpIdentifier.KY_UI
            ' Here the fixed title and the period come before the name, the reverse of the order
            ' in most other branches.
            .DrawString("UI Tax and Wage Records", loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = CStr(cGen.Quarter(go_RpController.DateEnd) + 1) _
                   & " / " _
                   & Format(go_RpController.DateEnd, "yyyy")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = go_Program.GetSetting("Mag Media Submitter", "Name", "")
            If lcText.Length = 0 Then
              lcText = go_Company.Name
            End If
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = go_Program.GetSetting("Mag Media Submitter", "KY Account", "")
            If lcText.Length = 0 Then
              lcText = clsCoState.GetAccountUI("KY")
            End If
            ' The account gets its KEIN caption after the fallback, so a clsCoState account is
            ' labelled the same way as a setting.
            lcText = "KEIN: " & lcText
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            '----------------------------------
            'Read wages.
            '----------------------------------
            Try
              ' The path is the Disk Drive setting joined directly to the file name setting, with
              ' no separator added. The drive setting must therefore end with its own separator,
              ' as the default A:\ does.
              lcFileName = go_Program.GetSetting("Mag Media Submitter", "Disk Drive", "A:\")
              lcFileName = lcFileName & go_Program.GetSetting("Mag Media Submitter", "KY UI File Name", "UIWAGES.TXT")
              ' The file is opened and summed again for every KY label and in every pass, so each
              ' label shows the file's total at the moment it is drawn.
              lsIn = New System.IO.StreamReader(lcFileName)
              lmNum = 0
              ' Only lines starting with T are summed. The 14 characters from index 12 are read as
              ' a whole number of cents and divided by 100, so 00000000123456 adds 1234.56.
              Do While lsIn.Peek >= 0
                lcText = lsIn.ReadLine
                ' An empty line makes Substring(0, 1) throw. A T line shorter than 26 characters,
                ' or with non-numeric text in that field, makes the next step throw. Either case
                ' jumps to the Catch and no total is drawn.
                If lcText.Substring(0, 1) = "T" Then
                  lmNum += CDec(lcText.Substring(12, 14)) / 100
                End If
              Loop
              lsIn.Close()
              ' The total is drawn with two decimals as the last line of the label. lfY is not
              ' advanced, since nothing follows.
              lcText = Format(lmNum, "0.00")
              .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            Catch loError
              ' A failure to open or read the file only drops the total line. The label's other
              ' lines are already drawn, and the loop goes on to the next label.
              If lsIn IsNot Nothing Then lsIn.Close()
            End Try
            '------------------------------------------------------------------------------
          Case cEnumR.RpIdentifier.LA_DOL56
            ' The first line joins year / quarter, NO: with the inventory number, and the volume
            ' text, with two spaces between parts. With MiscIntA zero, setting 5 and PrintIndex 1,
            ' the tail reads NO: 6  VOL. 1 OF 1.
            lcText = Format(go_RpController.DateEnd, "yyyy") _
                   & " / " _
                   & CStr(cGen.Quarter(go_RpController.DateEnd) + 1)
            lcText2 = go_Program.GetSetting("Mag Media Submitter", "Inventory Number", "1")
            If mo_RpCtrl.MiscIntA = 0 And IsNumeric(lcText2) Then
              lmNum = CDec(lcText2) + mo_RpCtrl.PrintIndex
              lcText2 = CStr(lmNum)
            End If
            lcText = lcText _
                   & "  NO: " _
                   & lcText2
            If mo_RpCtrl.MiscIntA = 0 Then
              lcText2 = "VOL. 1 OF 1"
            Else
              lcText2 = "VOL. " _
                      & CStr(mo_RpCtrl.PrintIndex + 1) _
                      & " OF " _
                      & CStr(mo_RpCtrl.PrintCount)
            End If
            lcText = lcText _
                   & "  " _
                   & lcText2
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            '----------------------------------
            'Use Louisiana or company address.
            '----------------------------------
            loAddress = New cAddress
            lcText = go_Program.GetSetting("Mag Media Submitter", "LA Account", "")
            ' A non-empty LA Account setting switches the whole block to submitter settings:
            ' account line, contact, phone and address. An empty one takes all of them from the
            ' company's account and its Contact and Address settings, so the two sources are never
            ' mixed on one label.
            If lcText.Length <> 0 Then
              lcText = lcText _
                     & " " _
                     & go_Program.GetSetting("Mag Media Submitter", "Name", "")
              lcName = go_Program.GetSetting("Mag Media Submitter", "Contact", "")
              lcPhone = go_Program.GetSetting("Mag Media Submitter", "Telephone", "")
              loAddress.Street1 = go_Program.GetSetting("Mag Media Submitter", "Location", "")
              loAddress.Street2 = go_Program.GetSetting("Mag Media Submitter", "Delivery", "")
              loAddress.City = go_Program.GetSetting("Mag Media Submitter", "City", "")
              loAddress.State = go_Program.GetSetting("Mag Media Submitter", "State", "")
              loAddress.PostalCode = go_Program.GetSetting("Mag Media Submitter", "Postal Code", "")
            Else
              lcText = clsCoState.GetAccountUI("LA")
              lcText = lcText _
                     & " " _
                     & go_Company.Name
              ' The company block reads contact and address from the company's own settings
              ' sections rather than from the Mag Media Submitter section.
              lcName = go_Company.GetSetting("Contact", "Name", "")
              lcPhone = go_Company.GetSetting("Contact", "Telephone", "")
              loAddress.Street1 = go_Company.GetSetting("Address", "Street1", "")
              loAddress.Street2 = go_Company.GetSetting("Address", "Street2", "")
              loAddress.City = go_Company.GetSetting("Address", "City", "")
              loAddress.State = go_Company.GetSetting("Address", "State", "")
              loAddress.PostalCode = go_Company.GetSetting("Address", "Postal Code", "")
            End If
            ' The account and name line is drawn only after the branch above, so it matches the
            ' source chosen there.
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            '----------------------------------
            lcText = lcName _
                   & " " _
                   & lcPhone
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            '----------------------------------
            lcText = loAddress.Lines2(0)
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            '----------------------------------
            lcText = loAddress.Lines2(1)
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            '------------------------------------------------------------------------------
          Case cEnumR.RpIdentifier.MI_UI
            ' This template has no fallbacks: name, FEIN and address all come from submitter
            ' settings, and empty settings print empty text.
            .DrawString("MDOR-Employers Quarterly Wage Report", loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = go_Program.GetSetting("Mag Media Submitter", "Name", "")
            lcText = lcText _
                   & " " _
                   & go_Program.GetSetting("Mag Media Submitter", "FEIN", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            loAddr2 = New cAddress
            loAddr2.Street1 = go_Program.GetSetting("Mag Media Submitter", "Location", "")
            loAddr2.Street2 = go_Program.GetSetting("Mag Media Submitter", "Delivery", "")
            loAddr2.City = go_Program.GetSetting("Mag Media Submitter", "City", "")
            loAddr2.State = go_Program.GetSetting("Mag Media Submitter", "State", "")
            loAddr2.PostalCode = go_Program.GetSetting("Mag Media Submitter", "Postal Code", "")
            ' The address is a separate cAddress instance from the one in the LA branch, and only
            ' its first two Lines2 entries are used.
            .DrawString(loAddr2.Lines2(0), loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            .DrawString(loAddr2.Lines2(1), loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = "Qtr/yr: " _
                    & CStr(cGen.Quarter(go_RpController.DateEnd) + 1) _
                    & " / " _
                    & Format(go_RpController.DateEnd, "yyyy")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            '------------------------------------------------------------------------------
            'MD changed 17Apr2012
            '------------------------------------------------------------------------------
          Case cEnumR.RpIdentifier.MD_UI
            lcText = go_Program.GetSetting("Mag Media Submitter", "Name", "")
            If lcText.Length = 0 Then
              lcText = go_Company.Name
            End If
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = go_Program.GetSetting("Mag Media Submitter", "MD Account", "")
            If lcText.Length = 0 Then
              lcText = clsCoState.GetAccountUI("MD")
            End If
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = "Qtr/yr: " _
                    & CStr(cGen.Quarter(go_RpController.DateEnd) + 1) _
                    & " / " _
                    & Format(go_RpController.DateEnd, "yyyy")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            ' Contact and telephone are printed without captions. lfY is not advanced after the
            ' telephone, since it ends this template.
            lcText = go_Program.GetSetting("Mag Media Submitter", "Contact", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = go_Program.GetSetting("Mag Media Submitter", "Telephone", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            '------------------------------------------------------------------------------
          Case cEnumR.RpIdentifier.MO_UI
            ' MO always takes its account from clsCoState and its name from the company, with no
            ' submitter overrides.
            .DrawString("UIWAGE.TXT", loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = clsCoState.GetAccountUI("MO")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = go_Company.Name
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = "Qtr/yr: " _
                   & CStr(cGen.Quarter(go_RpController.DateEnd) + 1) _
                   & " / " _
                   & Format(go_RpController.DateEnd, "yyyy")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            ' The fixed format line and the volume text share one line, with the volume at the 110
            ' offset.
            .DrawString("ICESA Y2K", loFontB, loBrushBlack, lfX, lfY)
            If mo_RpCtrl.MiscIntA = 0 Then
              .DrawString("VOL. 1 OF 1", loFontB, loBrushBlack, lfX + 110, lfY)
            Else
              .DrawString("VOL. " & CStr(mo_RpCtrl.PrintIndex + 1) _
                                  & " OF " _
                                  & CStr(mo_RpCtrl.PrintCount), _
                          loFontB, loBrushBlack, lfX + 110, lfY)
            End If
            lfY += lnNext
            '------------------------------------------------------------------------------
          Case cEnumR.RpIdentifier.NC_UI
            .DrawString("NC Quarterly Wage Data", loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            ' Unlike the other settings read here, the remitter number is read with a non-empty
            ' default. The remitter and the period then share the second line.
            lcText = "Remitter: " & go_Program.GetSetting("Mag Media Submitter", "NC Remitter", "999996")
            lcText = lcText _
                   & "   " _
                   & CStr(cGen.Quarter(go_RpController.DateEnd) + 1) _
                   & " / " _
                   & Format(go_RpController.DateEnd, "yyyy")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = "Federal with NCUI 101"
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            ' The volume text sits on its own line at the 110 offset, and the left side of that
            ' line stays empty.
            If mo_RpCtrl.MiscIntA = 0 Then
              .DrawString("VOL. 1 OF 1", loFontB, loBrushBlack, lfX + 110, lfY)
            Else
              .DrawString("VOL. " & CStr(mo_RpCtrl.PrintIndex + 1) _
                                  & " OF " _
                                  & CStr(mo_RpCtrl.PrintCount), _
                          loFontB, loBrushBlack, lfX + 110, lfY)
            End If
            lfY += lnNext
            '------------------------------------------------------------------------------
          Case cEnumR.RpIdentifier.NJ_UI

            ' The authorization and FEIN share the first line, and neither has a fallback when
            ' empty.
            lcText = "Auth: " & go_Program.GetSetting("Mag Media Submitter", "NJ Magnetic Authorization", "")
            lcText = lcText & "  FEIN: " & go_Program.GetSetting("Mag Media Submitter", "FEIN", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext

            lcText = go_Program.GetSetting("Mag Media Submitter", "Name", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext

            lcText = "Qtr/Yr: " _
                   & CStr(cGen.Quarter(go_RpController.DateEnd) + 1) _
                   & " / " _
                   & Format(go_RpController.DateEnd, "yyyy")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext

            lcText = "Contact: " & go_Program.GetSetting("Mag Media Submitter", "Contact", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext

            lcText = "Telephone: " & go_Program.GetSetting("Mag Media Submitter", "Telephone", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            '------------------------------------------------------------------------------
          Case cEnumR.RpIdentifier.OH_UI
            ' OH prints the transmitter name with no company fallback, then the period and FEIN
            ' together on one line.
            lcText = "Transmitter: " & go_Program.GetSetting("Mag Media Submitter", "Name", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = "Qtr/yr: " _
                   & CStr(cGen.Quarter(go_RpController.DateEnd) + 1) _
                   & " / " _
                   & Format(go_RpController.DateEnd, "yyyy")
            lcText = lcText _
                   & "  FEIN: " _
                   & go_Program.GetSetting("Mag Media Submitter", "FEIN", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            ' The volume is worded Submission n OF m and drawn at the left edge on its own line,
            ' not at the 110 offset.
            If mo_RpCtrl.MiscIntA = 0 Then
              .DrawString("Submission 1 OF 1", loFontB, loBrushBlack, lfX, lfY)
            Else
              .DrawString("Submission " & CStr(mo_RpCtrl.PrintIndex + 1) _
                                        & " OF " _
                                        & CStr(mo_RpCtrl.PrintCount), _
                          loFontB, loBrushBlack, lfX, lfY)
            End If
            lfY += lnNext

            ' The text returned by cGenB.GetOSVersion is printed after its caption when the label
            ' is drawn.
            lcText = "Operating System: " & cGenB.GetOSVersion()
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext

            ' The record length line is fixed text and does not depend on any setting.
            .DrawString("Record Length: 512", loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            '------------------------------------------------------------------------------
          Case cEnumR.RpIdentifier.OH_UI_SR
            lcText = "Transmitter: " & go_Program.GetSetting("Mag Media Submitter", "Name", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext

            lcText = go_Program.GetSetting("Mag Media Submitter", "OH Account", "")
            If lcText.Length = 0 Then
              lcText = clsCoState.GetAccountUI("OH")
            End If
            ' The caption is added after the fallback, so both sources print as Account: followed
            ' by the value.
            lcText = "Account: " & lcText
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext

            lcText = "Telephone: " & go_Program.GetSetting("Mag Media Submitter", "Telephone", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext

            lcText = "Qtr/yr: " _
                   & CStr(cGen.Quarter(go_RpController.DateEnd) + 1) _
                   & " / " _
                   & Format(go_RpController.DateEnd, "yyyy")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext

            ' Same inventory rule as the other branches: the number goes up by PrintIndex only for
            ' a single-volume run with a numeric setting.
            lcText = go_Program.GetSetting("Mag Media Submitter", "Inventory Number", "1")
            If mo_RpCtrl.MiscIntA = 0 And IsNumeric(lcText) Then
              lmNum = CDec(lcText) + mo_RpCtrl.PrintIndex
              lcText = CStr(lmNum)
            End If
            .DrawString("INV# " & lcText, loFontB, loBrushBlack, lfX, lfY)

            If mo_RpCtrl.MiscIntA = 0 Then
              .DrawString("VOL. 1 OF 1", loFontB, loBrushBlack, lfX + 110, lfY)
            Else
              .DrawString("VOL. " & CStr(mo_RpCtrl.PrintIndex + 1) _
                                  & " OF " _
                                  & CStr(mo_RpCtrl.PrintCount), _
                          loFontB, loBrushBlack, lfX + 110, lfY)
            End If
            '------------------------------------------------------------------------------
          Case cEnumR.RpIdentifier.SC_DOL3
            ' The submitter name follows a fixed caption and has no company fallback.
            lcText = "Wage Data: " & go_Program.GetSetting("Mag Media Submitter", "Name", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext

            ' The period uses a slash with no spaces around it, unlike the spaced form used in
            ' other branches.
            lcText = CStr(cGen.Quarter(go_RpController.DateEnd) + 1) _
                   & "/" _
                   & Format(go_RpController.DateEnd, "yyyy")
            .DrawString("Period: " & lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext

            ' This line is fixed text.
            lcText = "ASCII Diskette 275 chars"
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext

            lcText = go_Program.GetSetting("Mag Media Submitter", "Contact", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext

            lcText = go_Program.GetSetting("Mag Media Submitter", "Telephone", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            '------------------------------------------------------------------------------
          Case cEnumR.RpIdentifier.SC_R17
            lcText = "Sender: " & go_Program.GetSetting("Mag Media Submitter", "Name", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext

            ' The quarter digit runs straight into the two-digit year with no separator, so
            ' quarter 3 with a year ending in 09 prints 309.
            lcText = CStr(cGen.Quarter(go_RpController.DateEnd) + 1) _
                   & Format(go_RpController.DateEnd, "yy")
            .DrawString("Quarter Ending: " & lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext

            ' Here the volume text has its own line at the left edge and ends the template.
            If mo_RpCtrl.MiscIntA = 0 Then
              .DrawString("VOL. 1 OF 1", loFontB, loBrushBlack, lfX, lfY)
            Else
              .DrawString("VOL. " & CStr(mo_RpCtrl.PrintIndex + 1) _
                                  & " OF " _
                                  & CStr(mo_RpCtrl.PrintCount), _
                          loFontB, loBrushBlack, lfX, lfY)
            End If
            '------------------------------------------------------------------------------
          Case cEnumR.RpIdentifier.SC_UI
            lcText = go_Program.GetSetting("Mag Media Submitter", "Name", "")
            If lcText.Length = 0 Then
              lcText = go_Company.Name
            End If
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            ' The SC account falls back to clsCoState, and the contact, telephone and email lines
            ' that follow are printed without captions.
            lcText = go_Program.GetSetting("Mag Media Submitter", "SC Account", "")
            If lcText.Length = 0 Then
              lcText = clsCoState.GetAccountUI("SC")
            End If
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = go_Program.GetSetting("Mag Media Submitter", "Contact", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = go_Program.GetSetting("Mag Media Submitter", "Telephone", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = go_Program.GetSetting("Mag Media Submitter", "Email", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            '------------------------------------------------------------------------------
          Case cEnumR.RpIdentifier.TN_UI_EFT
            '------------------------------------------------------------------------------
            'TN changed 12Mar2014
            '------------------------------------------------------------------------------
            'Labels depend on company option.
            '------------------------------------------------------------------------------
            loCoOption = CInt(go_Program.GetSetting("Magnetic Media", "Company Option", 1))
            ' The company option setting is converted with CInt, so non-numeric text throws. When
            ' it equals the MMCoOption member compared here, the label shows the company name and
            ' later the TN account from clsCoState. Any other value shows the submitter name and
            ' prints no account line.
            If loCoOption = cEnumB.MMCoOption.TaxCaddieName Then
              lcText = go_Company.Name
            Else
              '----------------------------------
              lcText = go_Program.GetSetting("Mag Media Submitter", "Name", "")
            End If
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            '----------------------------------
            lcText = "Qtr/Yr: " _
                   & CStr(cGen.Quarter(go_RpController.DateEnd) + 1) _
                   & " / " _
                   & Format(go_RpController.DateEnd, "yyyy")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            '----------------------------------
            If loCoOption = cEnumB.MMCoOption.TaxCaddieName Then
              ' This line is drawn only for the matching option. With any other option, the label
              ' ends after the period line.
              lcText = clsCoState.GetAccountUI("TN")
              .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            End If
            '------------------------------------------------------------------------------
          Case cEnumR.RpIdentifier.TX_C34
            ' TX puts the account first, with its C3 & C4 caption, and the name second. Both use
            ' the usual fallbacks.
            lcText = go_Program.GetSetting("Mag Media Submitter", "TX Account", "")
            If lcText.Length = 0 Then
              lcText = clsCoState.GetAccountUI("TX")
            End If
            lcText = "C3 & C4 / Account: " & lcText
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = go_Program.GetSetting("Mag Media Submitter", "Name", "")
            If lcText.Length = 0 Then
              lcText = go_Company.Name
            End If
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            ' The format yy gives a two-digit year here, so the period reads, for example, 2 / 09.
            lcText = "Qtr/yr: " _
                   & CStr(cGen.Quarter(go_RpController.DateEnd) + 1) _
                   & " / " _
                   & Format(go_RpController.DateEnd, "yy")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            ' The volume text goes on its own line at the left edge.
            If mo_RpCtrl.MiscIntA = 0 Then
              .DrawString("VOL. 1 OF 1", loFontB, loBrushBlack, lfX, lfY)
            Else
              .DrawString("VOL. " & CStr(mo_RpCtrl.PrintIndex + 1) _
                                  & " OF " _
                                  & CStr(mo_RpCtrl.PrintCount), _
                          loFontB, loBrushBlack, lfX, lfY)
            End If
            '------------------------------------------------------------------------------
          Case cEnumR.RpIdentifier.UT_WR19
            lcText = "Transmitter: " & go_Program.GetSetting("Mag Media Submitter", "Name", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            ' UT prints the transmitter name and FEIN from settings only, with no fallbacks.
            lcText = "FEIN: " & go_Program.GetSetting("Mag Media Submitter", "FEIN", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            lcText = "Qtr/yr: " _
                   & CStr(cGen.Quarter(go_RpController.DateEnd) + 1) _
                   & " / " _
                   & Format(go_RpController.DateEnd, "yyyy")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            '----------------------------------
            'Inventory number.
            '----------------------------------
            lcText = go_Program.GetSetting("Mag Media Submitter", "Inventory Number", "1")
            ' Same inventory rule as the other branches: the number goes up by PrintIndex only for
            ' a single-volume run with a numeric setting.
            If mo_RpCtrl.MiscIntA = 0 And IsNumeric(lcText) Then
              lmNum = CDec(lcText) + mo_RpCtrl.PrintIndex
              lcText = CStr(lmNum)
            End If
            .DrawString("INV# " & lcText, loFontB, loBrushBlack, lfX, lfY)
            '----------------------------------
            If mo_RpCtrl.MiscIntA = 0 Then
              .DrawString("VOL. 1 OF 1", loFontB, loBrushBlack, lfX + 110, lfY)
            Else
              .DrawString("VOL. " & CStr(mo_RpCtrl.PrintIndex + 1) _
                                  & " OF " _
                                  & CStr(mo_RpCtrl.PrintCount), _
                          loFontB, loBrushBlack, lfX + 110, lfY)
            End If
            '------------------------------------------------------------------------------
          Case Else
            ' Every identifier without its own case above gets this template.
            .DrawString("SSA AWR MMREF-1", loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            '----------------------------------
            lcText = go_Program.GetSetting("Mag Media Submitter", "FEIN", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            ' The telephone shares the FEIN line, at the 110 offset.
            lcText = go_Program.GetSetting("Mag Media Submitter", "Telephone", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX + 110, lfY)
            lfY += lnNext
            '----------------------------------
            lcText = go_Program.GetSetting("Mag Media Submitter", "Name", "")
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            '----------------------------------
            lcText = go_Program.GetSetting("Mag Media Submitter", "City", "").Trim & " "
            lcText = lcText & go_Program.GetSetting("Mag Media Submitter", "State", "").Trim & " "
            lcText = lcText & go_Program.GetSetting("Mag Media Submitter", "Postal Code", "").Trim
            .DrawString(lcText, loFontB, loBrushBlack, lfX, lfY)
            lfY += lnNext
            '----------------------------------
            'Inventory number.
            '----------------------------------
            lcText = go_Program.GetSetting("Mag Media Submitter", "Inventory Number", "1")
            ' The inventory number goes up by PrintIndex only for a single-volume run with a
            ' numeric setting. For example, setting 7 and PrintIndex 3 print INV# 10.
            If mo_RpCtrl.MiscIntA = 0 And IsNumeric(lcText) Then
              lmNum = CDec(lcText) + mo_RpCtrl.PrintIndex
              lcText = CStr(lmNum)
            End If
            .DrawString("INV# " & lcText, loFontB, loBrushBlack, lfX, lfY)
            '----------------------------------
            If mo_RpCtrl.MiscIntA = 0 Then
              .DrawString("VOL. 1 OF 1", loFontB, loBrushBlack, lfX + 110, lfY)
            Else
              .DrawString("VOL. " & CStr(mo_RpCtrl.PrintIndex + 1) _
                                  & " OF " _
                                  & CStr(mo_RpCtrl.PrintCount), _
                          loFontB, loBrushBlack, lfX + 110, lfY)
            End If
        End Select
      End With
      '------------------------------------------------------------------------------
      'Bump counters.
      '------------------------------------------------------------------------------
      mo_RpCtrl.PrintIndex += 1
      ' PrintIndex counts labels across the whole run and across calls, while lnCurrent counts
      ' slots on this sheet only. Both advance for every label, even one whose KY total failed to
      ' draw.
      lnCurrent += 1
      '------------------------------------------------------------------------------
      'At end of page?
      '------------------------------------------------------------------------------
      If lnCurrent > 29 Then
        '------------------------------------------------------------------------------
        'Yes.
        'Do we need to pause before the next page?
        '------------------------------------------------------------------------------
        If Not mo_RpCtrl.IsDisplayed And mo_RpCtrl.PagePause Then
          ' The page is full. When pausing in a real print, the job ends here and PrintPage is not
          ' called again in it. PrintIndex stays in the controller, so a later call continues with
          ' the next unprinted label, and the pause prompt runs at the start of that call.
          ' Otherwise another page is requested while labels remain.
          PArgs.HasMorePages = False
        Else
          ' Another page is requested only while labels remain. Example: 30 labels from slot 0 end
          ' with PrintIndex 30; 30 <= 29 is false, so the job ends with this page.
          PArgs.HasMorePages = mo_RpCtrl.PrintIndex <= mo_RpCtrl.PrintCount - 1
        End If
        ' If the last label fills slot 29, this exit is taken instead of the end of the loop, so
        ' the full sheet is recorded here by resetting MiscIntB to the first slot.
        If Not mo_RpCtrl.IsDisplayed And mo_RpCtrl.MiscIntC = 0 Then
          ' MiscIntB changes only in a real print with MiscIntC zero. A preview, or a run with
          ' MiscIntC set, leaves the remembered slot untouched.
          mo_RpCtrl.MiscIntB = 0
        End If
        ' Returning here skips the save after the loop, so a full sheet leaves MiscIntB at 0 when
        ' the condition above holds.
        Exit Sub
      End If
    Loop
    If Not mo_RpCtrl.IsDisplayed And mo_RpCtrl.MiscIntC = 0 Then
      ' When the labels run out mid-sheet, lnCurrent is the first unused slot, and it is saved for
      ' the next run's first page. Example: MiscIntB 27 and 5 labels fill slots 27 to 29 and reset
      ' MiscIntB to 0; page 2 then fills slots 0 and 1 and saves 2 here. An empty run writes back
      ' the slot it started at.
      mo_RpCtrl.MiscIntB = lnCurrent
    End If
  End Sub
End Class
