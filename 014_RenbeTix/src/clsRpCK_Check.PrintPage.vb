' Renders a single check, either for on-screen preview or for the printer, from the layout in
' go_RpController.CkStyle and the record held in mo_CkItem, which must be set before PrintPage
' runs. PrintPage first loads the record for the check's family and works out the amount to pay.
' It then settles the check number text. When printing for real, it writes that number back to the
' record and steps go_RpController.MiscIntA to the next number. It then walks every block and
' element of the layout, choosing text per family, and for MICR styles adds the bank line. Each
' call yields exactly one page.
Imports RenbeTix.Check
Imports RenbeTix.Support
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.IO

Partial Public Class clsRpCK_Check

    ''' <summary>
    ''' Draws one complete check onto PArgs.Graphics from the PrintPageEventArgs of a print-page
    ''' event. All data comes from shared state, so mo_CkItem, go_Company and go_RpController (its
    ''' CkStyle, CkAct, IsDisplayed and MiscIntA) must be ready first. The same routine serves
    ''' preview and printer. go_RpController.IsDisplayed picks between them and changes positions,
    ''' MICR font size, decorations and whether the check number is committed.
    ''' </summary>
    Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)

        'Compute and print all checks.

        Dim pi_Page As Integer

        Dim pb_PrintDedBox As Boolean

        ' Amount printed in figures and words. It is the record's pay less whatever part goes out
        ' as DDAmount or EFTPSAmount. Blank and LaserBlank checks never assign it, so their amount
        ' stays 0.
        Dim pd_NetPayNoDD As Decimal

        ' Payroll name style, read from the company setting with FirstLast as the default. The
        ' PayRoll and Test branches of the pay-to and address elements use it.
        Dim pn_EmNameFormat As cEnum.FormatName

        ' Contractor name style, read from the Form 1099 setting. Only Contractor checks assign or
        ' use it.
        Dim pn_CmNameFormat As cEnum.FormatName

        ' Top of the slot holding the current block. A block's Slot value of 0, 1 or 2 picks
        ' CkStyle.Slot0, Slot1 or Slot2. Any other value leaves the top set by the previous block.
        Dim pn_SlotTop As Integer

        ' Reset for every block. MemoText and MemoLblChNo104 both set it, and whichever of the two
        ' runs second draws the 'Memo' caption. The caption therefore appears once per block, and
        ' only beside non-empty memo text.
        Dim pb_ShowMemo As Boolean

        ' Solid black brush used for every text item. It is disposed with the pen and fill brush
        ' at the end of the call.
        Dim po_Black As Brush
        ' Fill brush for the preview box background, built from RGB 210, 255, 255.
        Dim po_LightYellow As Brush
        ' Shared pen for all rules and boxes. The preview section switches its DashStyle to Dot
        ' for the slot lines and back to Solid before any other drawing reuses it.
        Dim po_Pen As Pen

        ' MICR character pitch in page units: 12.5, which is one eighth of an inch at 1/100-inch
        ' units. Each MICR character's X is a whole multiple of this from the block's MICR
        ' reference point.
        Dim pf_Height As Single

        ' Position recorded by MemoLblChNo104, so that a MemoText element running later in the
        ' same block can draw the 'Memo' caption there.
        Dim pf_MemoX As Single
        Dim pf_MemoY As Single

        ' Data font from the print setup. It is used for nearly every value and for the stub field
        ' captions, and it is the basis for pf_ColOfs.
        Dim po_DPFnt As Font
        ' Company name font, also used by CoNm220, CoNmAd221 and BkNmAd300.
        Dim po_CoNameFnt As Font
        ' Company address font. It also carries the company EIN, the alignment instructions and
        ' the placeholder text on Blank checks.
        Dim po_CoAddressFnt As Font
        ' Bank block font. Its line height spaces every line of the BkNmAd element.
        Dim po_BkAddressFnt As Font
        ' Caption font for 'Check No.', 'Amount', 'Date', 'Dollars', 'Memo', 'To', '$' and the
        ' pay-to captions.
        Dim po_LblsFnt As Font

        ' Distance from a stub caption to its value column, so every caption/value element lines
        ' its values up at the same X.
        Dim pf_ColOfs As Single
        ' Current layout block. CkStyle.BlockAL holds the blocks, each with its own ElementAL.
        Dim po_BlockItem As cCkBlock
        ' Current layout element. Its Identifier selects the Case below, and its X and Y are
        ' offsets from the block origin.
        Dim po_ElementItem As cCkElement
        ' Family-specific records. Only those for mo_CkItem.Family are loaded, and each element
        ' branch touches only the objects its family set up.
        Dim po_EmItem As clsEm
        Dim po_DPItem As clsCoDpo
        Dim po_PyItem As clsPy
        Dim po_PaItem As clsPa
        Dim po_RcItem As clsRc
        Dim po_PmtItem As clsPmt
        Dim po_PyDedItem As clsPyDed
        Dim po_PaTaxItem As clsPaTax
        Dim po_CoStateItem As clsCoState

        ' State tax description looked up from a tax record's TaxState. It supplies the state
        ' name, the marital status texts, and whether exemptions A and B apply.
        Dim po_StateTax As clsSpStateTaxInfo

        ' Block origin: slot top plus the block's BaseTop/BaseLeft plus the user's
        ' UpDown/LeftRight offsets, less 25 each way when printing. Every element position adds
        ' its own X and Y to this.
        Dim pf_X As Single
        Dim pf_Y As Single

        ' Scratch position reused by most caption and field branches. Each branch recomputes it
        ' from pf_X/pf_Y before use, so no value carries between elements.
        Dim pf_AmountX As Single
        Dim pf_AmountY As Single

        ' Scratch position for amounts, words, memo, names and addresses. It is also reused to
        ' place MICR characters.
        Dim pf_SalX As Single
        Dim pf_SalY As Single

        ' Number already stored on the record. In preview, -1 and -2 are shown as 'None' and
        ' 'EFTPS'. It stays 0 for Test and Blank checks.
        Dim pi_CkNo As Integer
        ' Text of go_RpController.MiscIntA, read before the counter is stepped. This keeps the
        ' MICR line and the number saved on the record the same.
        Dim ps_CkNo As String

        ' MICR font, created for each MICR left-type block and disposed at the end of that branch.
        Dim po_Fnt As Font

        Dim ps_Text As String
        Dim ps_Text2 As String

        ' Check number text used by CkNoLbl, CkNoText and CkNumChNo200, composed once before any
        ' drawing.
        Dim ps_UsCkNo As String

        Dim pf_AccountX As Single
        Dim pf_AccountY As Single

        Dim pf_NoteX As Single
        Dim pf_NoteY As Single

        ' Address line buffer. Each 'pa_AddressLines = ...Lines' replaces the whole array, so the
        ' nine initial slots set no limit. The loops follow the assigned array through
        ' GetUpperBound.
        Dim pa_AddressLines(8) As String

        Dim pf_AddressX As Single
        Dim pf_AddressY As Single

        ' Stub section box size, set by TaxSectionBox and DedSectionBox. MessageSection also
        ' passes it to PrintMessage.
        Dim pf_BoxWidth As Single
        Dim pf_BoxHeight As Single

        Dim ps_Message As String
        Dim ps_File As String

        ' Signature image objects, created and disposed within the Signature element so none
        ' outlive one drawing.
        Dim pn_SigImage As Image
        Dim pn_SigStream As MemoryStream
        Dim pf_SigZoom As Single

        ' Value-column text for MisStateStatus1072, which stores the state marital status here and
        ' draws it at pf_ColOfs.
        Dim ps_FedStatus As String
        ' Value-column text for MisStateEx1073 and MisStateEx1074, holding the state exemption
        ' count.
        Dim ps_FedExempt As String

        ' One character cut from a MICR string. Each is drawn on its own so spacing follows
        ' pf_Height rather than the font's glyph widths.
        Dim ps_Validate As String

        Dim pf_StatusX As Single
        Dim pf_StatusY As Single

        ' Bank font line height, measured once per BkNmAd element and reused for every line of it.
        Dim pf_HeightBankName As Single
        ' Difference between the company name and address font heights. It lowers the inline
        ' address so the smaller text sits nearer the name's baseline.
        Dim pf_HeightFract As Single

        Dim po_SigBitmap As Bitmap

        ' Positions of the alignment guides and instructions drawn on Blank MICR checks.
        Dim pf_LineX As Single
        Dim pf_LineY As Single

        'Determine the colors used to print by default.

        po_Black = New SolidBrush(Color.Black)
        po_LightYellow = New SolidBrush(Color.FromArgb(210, 255, 255))

        po_Pen = New Pen(Color.Black)

        'Font setup

        po_DPFnt = go_RpController.CkAct.PrintSetup.Font
        ' Fonts are taken from the active check account settings (CkAct), not created here, so the
        ' cleanup at the end does not dispose them.
        po_CoNameFnt = go_RpController.CkAct.CoNmFont
        po_CoAddressFnt = go_RpController.CkAct.CoAdFont
        po_BkAddressFnt = go_RpController.CkAct.BkAdFont
        po_LblsFnt = go_RpController.CkAct.LblsFont

        ' pf_ColOfs is the width of the caption 'Social Security:' in the data font plus 5 units.
        ' For example, a measured width of 84 puts every value column 89 units right of its
        ' caption's X.
        pf_ColOfs = PArgs.Graphics.MeasureString("Social Security:", po_DPFnt).Width
        pf_ColOfs += 5

        ' Each call produces a single page, so page number and page count are both 1. HasMorePages
        ' is cleared at the end for the same reason.
        go_RpController.PageNumber = 1
        go_RpController.TotalPages = 1

        ' Load the record behind the check and work out the amount to print. Each family keeps its
        ' data in a different type inside mo_CkItem.CkData.
        Select Case mo_CkItem.Family

            Case cEnumB.CkFamily.PayRoll
                ' For payroll, CkData is the pay record, and the employee is loaded by its IdEm.
                po_PyItem = mo_CkItem.CkData
                ' The second constructor argument is passed as False. The loaded employee supplies
                ' the name, address, memo, notes and every employee stub field below.
                po_EmItem = New clsEm(po_PyItem.IdEm, False)

                ' GetSetting returns the stored name style, falling back to FirstLast when the
                ' company has none.
                pn_EmNameFormat = go_Company.GetSetting("Check Options", "Payroll Name Format", CInt(cEnum.FormatName.FirstLast))

                ' Only the part not covered by DDAmount goes on the paper check. For example,
                ' NetPay 1,000.00 with DDAmount 750.00 prints 250.00, and a zero DDAmount prints
                ' the full net pay.
                pd_NetPayNoDD = po_PyItem.NetPay - po_PyItem.DDAmount

            Case cEnumB.CkFamily.Contractor

                po_PaItem = mo_CkItem.CkData
                ' The recipient record loaded from IdRc supplies contractor names, addresses, form
                ' type and stub fields.
                po_RcItem = New clsRc(po_PaItem.IdRc)

                pn_CmNameFormat = go_Company.GetSetting("Check Options", "Form 1099 Name Format", CInt(cEnum.FormatName.FirstLast))

                ' Same rule as payroll: NetPay less DDAmount. For example, 600.00 − 600.00 prints
                ' 0.00 when all of it is deposited.
                pd_NetPayNoDD = po_PaItem.NetPay - po_PaItem.DDAmount

            Case cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual
                ' Accounts payable checks, automatic or manual, carry a payment record.
                po_PmtItem = mo_CkItem.CkData

                ' clsCoDpo is the payee behind the payment. Its Payee, Address, memo options and
                ' message options steer several elements below.
                po_DPItem = New clsCoDpo(po_PmtItem.IdCoDpo)


                ' DDIsActive is tested first, so when both flags are on only DDAmount is
                ' subtracted. For example, PaymentAmount 500.00 with DDAmount 200.00 prints
                ' 300.00, and with neither flag the full 500.00 prints.
                If po_PmtItem.DDIsActive Then
                    pd_NetPayNoDD = po_PmtItem.PaymentAmount - po_PmtItem.DDAmount
                ElseIf po_PmtItem.EFTPSIsActive Then
                    pd_NetPayNoDD = po_PmtItem.PaymentAmount - po_PmtItem.EFTPSAmount
                Else
                    pd_NetPayNoDD = po_PmtItem.PaymentAmount
                End If

            ' Test checks need no record. The payroll name style is still read so the sample payee
            ' is laid out like a payroll check, and a fixed 123.45 feeds the amount elements.
            Case cEnumB.CkFamily.Test

                pn_EmNameFormat = go_Company.GetSetting("Check Options", "Payroll Name Format", CInt(cEnum.FormatName.FirstLast))

                pd_NetPayNoDD = 123.45


            ' LaserBlank loads nothing, so its elements print blanks or captions only. Blank has
            ' no branch here and likewise loads nothing.
            Case cEnumB.CkFamily.LaserBlank

        End Select

        ' Number already held by the record. Test and Blank have no branch and keep 0.
        Select Case mo_CkItem.Family
            Case cEnumB.CkFamily.PayRoll
                pi_CkNo = po_PyItem.CheckNumber
            Case cEnumB.CkFamily.Contractor
                pi_CkNo = po_PaItem.CheckNumber
            Case cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual
                pi_CkNo = po_PmtItem.CheckNumber
            Case cEnumB.CkFamily.LaserBlank
                pi_CkNo = 0
        End Select


        ' The next number to issue comes from the controller's running counter, read here before
        ' the counter is advanced below.
        ps_CkNo = CStr(go_RpController.MiscIntA)

        ' Preview shows both numbers: the record's current one and, in brackets, the one printing
        ' would assign. With a counter of 1006, record -1 gives 'None [1006]', -2 gives 'EFTPS
        ' [1006]', and 57 gives '57 [1006]'.
        If go_RpController.IsDisplayed Then

            If pi_CkNo = -1 Then
                ps_Text = "None"
            ElseIf pi_CkNo = -2 Then
                ps_Text = "EFTPS"
            Else
                ps_Text = CStr(pi_CkNo)
            End If

            ps_UsCkNo = ps_Text & " [" & ps_CkNo & "]"

        Else

            ' When printing, the check simply shows the counter value it is about to receive.
            ps_UsCkNo = ps_CkNo

        End If


        ' Test checks always show a fixed number, in preview and on paper. The MICR line still
        ' uses ps_CkNo.
        If mo_CkItem.Family = cEnumB.CkFamily.Test Then
            ps_UsCkNo = "4321"
        End If


        ' Commit step, run only for real printing and before any drawing. The counter value
        ' becomes the record's check number and is saved, then the record's CkPrt switch is set.
        ' Preview skips all of this and changes no data.
        If Not go_RpController.IsDisplayed Then

            Select Case mo_CkItem.Family
                Case cEnumB.CkFamily.PayRoll
                    po_PyItem.CheckNumber = go_RpController.MiscIntA
                    po_PyItem.SaveCheckNumber()

                    po_PyItem.ThrowSwitch(cEnum.PySwitches.CkPrt, True)

                Case cEnumB.CkFamily.Contractor
                    po_PaItem.CheckNumber = go_RpController.MiscIntA
                    po_PaItem.SaveCheckNumber()

                    po_PaItem.ThrowSwitch(cEnum.PySwitches.CkPrt, True)

                Case cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual

                    'Save next check no.

                    po_PmtItem.CheckNumber = go_RpController.MiscIntA
                    po_PmtItem.SaveCheckNumber()

                    po_PmtItem.ThrowSwitch(cEnum.PySwitches.CkPrt, True)

            End Select

            ' Step the counter for the next page whatever the family, so Blank, LaserBlank and
            ' Test pages also consume a number. When cGen.BitCheck finds option 2 set in
            ' CkAct.Options the numbers run downward (1006 then 1005), otherwise upward (1006 then
            ' 1007).
            If cGen.BitCheck(go_RpController.CkAct.Options, 2) Then
                '----------------------------------------------------
                'Up
                '----------------------------------------------------
                go_RpController.MiscIntA -= 1
            Else
                '----------------------------------------------------
                'Down
                '----------------------------------------------------
                go_RpController.MiscIntA += 1
            End If
        End If

        ' Preview-only decorations drawn beneath the content: slot separator lines and one
        ' background box.
        If go_RpController.IsDisplayed Then

            '-----------------------------------------------------------
            'Construct the Dotted Lines
            '-----------------------------------------------------------
            po_Pen.DashStyle = DashStyle.Dot

            ' Dotted rules span the full width at the Slot1 and Slot2 tops. The 850-unit span is
            ' 8.5 inches at the default 1/100-inch printer unit. They show where the page divides
            ' between slots.
            PArgs.Graphics.DrawLine(po_Pen, 0, go_RpController.CkStyle.Slot1, 850, go_RpController.CkStyle.Slot1)
            PArgs.Graphics.DrawLine(po_Pen, 0, go_RpController.CkStyle.Slot2, 850, go_RpController.CkStyle.Slot2)


            ' Restore the solid style before any box or line below reuses the pen.
            po_Pen.DashStyle = DashStyle.Solid

            '-----------------------------------------------------------
            'Fill in the Box Backgrounds
            '-----------------------------------------------------------
            For Each po_BlockItem In go_RpController.CkStyle.BlockAL

                ' Only the first block whose Identifier is 1 or 7 gets the background, because
                ' Exit For stops after it.
                If (po_BlockItem.Identifier = 1 OrElse po_BlockItem.Identifier = 7) Then

                    ' Same slot lookup as the main loop, repeated because this pass runs before
                    ' it.
                    Select Case po_BlockItem.Slot
                        Case 0 : pn_SlotTop = go_RpController.CkStyle.Slot0
                        Case 1 : pn_SlotTop = go_RpController.CkStyle.Slot1
                        Case 2 : pn_SlotTop = go_RpController.CkStyle.Slot2
                    End Select

                    PArgs.Graphics.DrawRectangle(po_Pen, po_BlockItem.BaseLeft, pn_SlotTop + po_BlockItem.BaseTop, po_BlockItem.BaseWidth, po_BlockItem.BaseHeight)
                    PArgs.Graphics.DrawLine(po_Pen, po_BlockItem.BaseLeft, pn_SlotTop + po_BlockItem.BaseTop + po_BlockItem.BaseHeight - 36, po_BlockItem.BaseLeft + po_BlockItem.BaseWidth, pn_SlotTop + po_BlockItem.BaseTop + po_BlockItem.BaseHeight - 36)
                    PArgs.Graphics.FillRectangle(po_LightYellow, po_BlockItem.BaseLeft + 2, pn_SlotTop + po_BlockItem.BaseTop + 2, po_BlockItem.BaseWidth - 4, po_BlockItem.BaseHeight - 40)

                    Exit For

                End If

            Next

        End If

        ' Main pass: every block of the style, each with all its elements, then any MICR extras
        ' for that block.
        For Each po_BlockItem In go_RpController.CkStyle.BlockAL

            ' The memo handshake restarts per block, so a caption in one block never pairs with
            ' memo text in another.
            pb_ShowMemo = False

            Select Case po_BlockItem.Slot
                Case 0 : pn_SlotTop = go_RpController.CkStyle.Slot0
                Case 1 : pn_SlotTop = go_RpController.CkStyle.Slot1
                Case 2 : pn_SlotTop = go_RpController.CkStyle.Slot2
            End Select

            ' UpDown and LeftRight are the user's alignment offsets from the print setup and move
            ' every item on the page together.
            pf_Y = pn_SlotTop + po_BlockItem.BaseTop + go_RpController.CkAct.PrintSetup.UpDown
            pf_X = po_BlockItem.BaseLeft + go_RpController.CkAct.PrintSetup.LeftRight

            ' On paper the whole layout shifts 25 units up and left of where preview draws it. The
            ' MICR line and alignment guides inherit the same shift through pf_X and pf_Y.
            If Not go_RpController.IsDisplayed Then
                pf_Y -= 25
                pf_X -= 25
            End If

            ' Elements are drawn in list order. That order decides which memo element draws the
            ' caption, and which section box size MessageSection receives.
            For Each po_ElementItem In po_BlockItem.ElementAL

                Select Case po_ElementItem.Identifier

                    ' Amount in words, left-aligned at the element. Blank and LaserBlank print an
                    ' empty string.
                    Case cEnumB.CkElement.AmountWords

                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.Blank, cEnumB.CkFamily.LaserBlank
                                ps_Text = ""

                            Case cEnumB.CkFamily.PayRoll, cEnumB.CkFamily.Contractor, cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual, cEnumB.CkFamily.Test

                                ' AmountToWords is asked first with False. If that text is wider
                                ' than the room from the element to the block's right edge
                                ' (BaseWidth − X), it is rebuilt with True. The rebuilt text is
                                ' drawn without a further width check.
                                ps_Text = AmountToWords(pd_NetPayNoDD, False)

                                If PArgs.Graphics.MeasureString(ps_Text, po_DPFnt).Width > po_BlockItem.BaseWidth - po_ElementItem.X Then

                                    ps_Text = AmountToWords(pd_NetPayNoDD, True)

                                End If

                        End Select


                        pf_SalX = pf_X + po_ElementItem.X
                        pf_SalY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_SalX, pf_SalY)


                    ' Amount in figures with a dollar sign, right-aligned so its last character
                    ' ends at the element's X.
                    Case cEnumB.CkElement.AmountLeft

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.Blank, cEnumB.CkFamily.LaserBlank
                                ps_Text = ""

                            Case cEnumB.CkFamily.PayRoll, cEnumB.CkFamily.Contractor, cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual, cEnumB.CkFamily.Test

                                ' Negative amounts print bracketed and followed by 'XXX', with no
                                ' asterisk fill. For example, -12.5 becomes '[-12.50] XXX'.
                                If pd_NetPayNoDD < 0 Then
                                    ps_Text = "[" & Format(pd_NetPayNoDD, "0.00") & "] XXX"
                                Else
                                    ' Positive amounts are padded on the left with asterisks to 15
                                    ' characters: 123.45 becomes '$123.45', then
                                    ' '********$123.45'. Text already 15 characters or longer
                                    ' keeps only its rightmost 15, so no asterisks remain.
                                    ps_Text = Format(pd_NetPayNoDD, "$#,##0.00")
                                    ps_Text = Right("  ************" & ps_Text, 15)
                                End If
                        End Select
                        ' Right alignment: subtract the measured text width from the element's X.
                        pf_SalX = pf_X + po_ElementItem.X - PArgs.Graphics.MeasureString(ps_Text, po_DPFnt).Width
                        pf_SalY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_SalX, pf_SalY)

                    ' Same as AmountLeft but without the dollar sign and padded to 14 characters.
                    ' For example, 123.45 gives '********123.45' and 1,234.50 gives
                    ' '******1,234.50'.
                    Case cEnumB.CkElement.AmountRt

                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.Blank, cEnumB.CkFamily.LaserBlank
                                ps_Text = ""

                            Case cEnumB.CkFamily.PayRoll, cEnumB.CkFamily.Contractor, cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual, cEnumB.CkFamily.Test

                                If pd_NetPayNoDD < 0 Then
                                    ps_Text = "[" & Format(pd_NetPayNoDD, "0.00") & "] XXX"
                                Else
                                    ps_Text = Format(pd_NetPayNoDD, "#,##0.00")
                                    ps_Text = Right("  *************" & ps_Text, 14)
                                End If
                        End Select
                        pf_SalX = pf_X + po_ElementItem.X - PArgs.Graphics.MeasureString(ps_Text, po_DPFnt).Width
                        pf_SalY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_SalX, pf_SalY)

                    ' Check number, right-aligned at the element. Preview always shows it; on
                    ' paper it appears only when option 1 is set in CkAct.Options. Blank checks
                    ' never show it.
                    Case cEnumB.CkElement.CkNoLbl, cEnumB.CkElement.CkNoText

                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.Blank

                            Case Else

                                If go_RpController.IsDisplayed Or cGen.BitCheck(go_RpController.CkAct.Options, 1) Then


                                    pf_AccountX = pf_X + po_ElementItem.X - PArgs.Graphics.MeasureString(ps_UsCkNo, po_DPFnt).Width
                                    pf_AccountY = pf_Y + po_ElementItem.Y

                                    PArgs.Graphics.DrawString(ps_UsCkNo, po_DPFnt, po_Black, pf_AccountX, pf_AccountY)


                                    ' CkNoText also draws the caption 'Check No. ' directly to the
                                    ' left of the number. With a number 40 units wide and a
                                    ' caption 55 wide, the number starts at X − 40 and the caption
                                    ' at X − 95.
                                    If po_ElementItem.Identifier = cEnumB.CkElement.CkNoText Then

                                        ps_Text = "Check No. "
                                        pf_AccountX -= PArgs.Graphics.MeasureString(ps_Text, po_LblsFnt).Width

                                        PArgs.Graphics.DrawString(ps_Text, po_LblsFnt, po_Black, pf_AccountX, pf_AccountY)


                                    End If
                                End If

                        End Select

                    ' Company name, address and telephone, each line centred on the element's X.
                    ' They print only when option 3 is set in CkAct.Options.
                    Case cEnumB.CkElement.CoNmAd

                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.Blank

                            Case Else

                                If cGen.BitCheck(go_RpController.CkAct.Options, 3) Then

                                    ps_Text = go_Company.Name

                                    ' Centring starts each line at X minus half its measured
                                    ' width. Each following line steps down by its font's line
                                    ' height.
                                    pf_AddressX = pf_X + po_ElementItem.X - PArgs.Graphics.MeasureString(ps_Text, po_CoNameFnt).Width / 2
                                    pf_AddressY = pf_Y + po_ElementItem.Y

                                    PArgs.Graphics.DrawString(ps_Text, po_CoNameFnt, po_Black, pf_AddressX, pf_AddressY)

                                    pf_AddressY += po_CoNameFnt.GetHeight(PArgs.Graphics)

                                    pa_AddressLines = go_Company.Address.Lines

                                    ' pi_Page serves only as a line counter here. Every entry
                                    ' GetUpperBound reports is drawn, and empty lines still
                                    ' advance the position.
                                    For pi_Page = 0 To pa_AddressLines.GetUpperBound(0)

                                        pf_AddressX = pf_X + po_ElementItem.X - PArgs.Graphics.MeasureString(pa_AddressLines(pi_Page), po_CoAddressFnt).Width / 2

                                        PArgs.Graphics.DrawString(pa_AddressLines(pi_Page), po_CoAddressFnt, po_Black, pf_AddressX, pf_AddressY)

                                        pf_AddressY += po_CoAddressFnt.GetHeight(PArgs.Graphics)

                                    Next

                                    ' The telephone comes from the 'Contact' settings and is
                                    ' centred below the last address line. An unset value draws an
                                    ' empty string.
                                    ps_Text = go_Company.GetSetting("Contact", "Telephone", "")

                                    pf_AddressX = pf_X + po_ElementItem.X - PArgs.Graphics.MeasureString(ps_Text, po_CoAddressFnt).Width / 2

                                    PArgs.Graphics.DrawString(ps_Text, po_CoAddressFnt, po_Black, pf_AddressX, pf_AddressY)
                                End If
                        End Select

                    ' Check date formatted with the company's DateFormat. Test checks show today's
                    ' date.
                    Case cEnumB.CkElement.ChDateText

                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.PayRoll
                                ps_Text = Format(po_PyItem.PayDate, go_Company.DateFormat)
                            Case cEnumB.CkFamily.Contractor
                                ps_Text = po_PaItem.PayDate.ToString(go_Company.DateFormat)

                            Case cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual
                                ps_Text = Format(po_PmtItem.DateOfPayment, go_Company.DateFormat)

                            Case cEnumB.CkFamily.Blank
                                ps_Text = ""

                            Case cEnumB.CkFamily.Test
                                ps_Text = Format(Today, go_Company.DateFormat)

                            Case cEnumB.CkFamily.LaserBlank
                                ps_Text = ""

                        End Select

                        ' Dates are right-aligned so the last character ends at the element's X,
                        ' whatever length the DateFormat produces.
                        pf_SalX = pf_X + po_ElementItem.X - PArgs.Graphics.MeasureString(ps_Text, po_DPFnt).Width
                        pf_SalY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_SalX, pf_SalY)

                    ' Memo text. Payroll and contractor checks follow the company's memo option,
                    ' while accounts payable checks follow the payee's own CheckMemoOption.
                    Case cEnumB.CkElement.MemoText

                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.PayRoll

                                ' Payroll memo options: 0 none, 1 the company's fixed memo text, 2
                                ' the employee's CkMemo, and 3 the pay period as 'begin - end' in
                                ' the company date format.
                                Select Case CInt(go_Company.GetSetting("Check Options", "Payroll Memo Option", "0"))

                                    Case 0 'None
                                        ps_Text = ""

                                    Case 1 'Company Specfied Constant
                                        ps_Text = go_Company.GetSetting("Check Options", "Payroll Memo Text", "")

                                    Case 2 'System Specified Construction

                                        ps_Text = po_EmItem.CkMemo

                                    Case 3

                                        ps_Text = Format(po_PyItem.BeginDate, go_Company.DateFormat) & " - " & Format(po_PyItem.EndDate, go_Company.DateFormat)

                                End Select


                            Case cEnumB.CkFamily.Contractor

                                ' Contractor memo options mirror payroll, using the Form 1099
                                ' settings and the recipient's CkMemo.
                                Select Case CInt(go_Company.GetSetting("Check Options", "Form 1099 Memo Option", "0"))

                                    Case 0 'None
                                        ps_Text = ""

                                    Case 1 'Company Specfied Constant
                                        ps_Text = go_Company.GetSetting("Check Options", "Form 1099 Memo Text", "")

                                    Case 2 'System Specified Construction

                                        ps_Text = po_RcItem.CkMemo

                                    Case 3

                                        ps_Text = Format(po_PaItem.BeginDate, go_Company.DateFormat) & " - " & Format(po_PaItem.EndDate, go_Company.DateFormat)

                                End Select


                            Case cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual

                                ' Payee memo options: 0 none, 1 the payee's CheckMemo, 2 the
                                ' company's federal EIN setting, and 3 or 4 a state account
                                ' number.
                                Select Case po_DPItem.CheckMemoOption

                                    Case 0 'None
                                        ps_Text = ""

                                    Case 1 'Specific Payment Memo
                                        ps_Text = po_DPItem.CheckMemo

                                    Case 2 'Fed Annual Report
                                        ps_Text = go_Company.GetSetting("Federal", "EIN", "")

                                    Case 3 'State Annual Report UI Acct No
                                        ' For options 3 and 4, clsCoState is loaded fresh from the
                                        ' id stored on the payee (CheckMemoUI or CheckMemoWH) each
                                        ' time the memo prints.
                                        po_CoStateItem = New clsCoState(po_DPItem.CheckMemoUI)
                                        ps_Text = po_CoStateItem.AccountUI

                                    Case 4 'State Annual Report Withholding
                                        po_CoStateItem = New clsCoState(po_DPItem.CheckMemoWH)
                                        ps_Text = po_CoStateItem.AccountWH


                                End Select

                            Case cEnumB.CkFamily.Blank, cEnumB.CkFamily.LaserBlank
                                ps_Text = ""

                            Case cEnumB.CkFamily.Test
                                ps_Text = "Test Check"

                        End Select

                        'Only print the MEMO label once.  However we set the
                        'location for both appearances.

                        If Len(ps_Text) > 0 Then

                            ' Empty memo text draws nothing and leaves pb_ShowMemo unchanged, so
                            ' the caption element alone never prints 'Memo'. With text present,
                            ' the caption is drawn here if MemoLblChNo104 already stored its
                            ' position. Otherwise the flag tells that later element to draw it.
                            If pb_ShowMemo Then
                                PArgs.Graphics.DrawString("Memo", po_LblsFnt, po_Black, pf_MemoX, pf_MemoY)
                            Else
                                pb_ShowMemo = True
                            End If

                            pf_SalX = pf_X + po_ElementItem.X
                            pf_SalY = pf_Y + po_ElementItem.Y

                            PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_SalX, pf_SalY)

                        End If

                    ' Payee name, left-aligned. Payroll and contractor names use their configured
                    ' styles, accounts payable prints the payee's Payee text, and Test formats a
                    ' fixed sample name with the payroll style.
                    Case cEnumB.CkElement.PaytoText, cEnumB.CkElement.PaytoText1000

                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.PayRoll
                                ps_Text = po_EmItem.Name.FormattedAs(pn_EmNameFormat)

                            Case cEnumB.CkFamily.Contractor
                                ps_Text = po_RcItem.Name.FormattedAs(pn_CmNameFormat)

                            Case cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual
                                ps_Text = po_DPItem.Payee

                            Case cEnumB.CkFamily.Blank
                                ps_Text = ""

                            Case cEnumB.CkFamily.Test

                                ' cGen.FormatName arranges the fixed sample name parts in the
                                ' order the configured style asks for.
                                ps_Text = cGen.FormatName(pn_EmNameFormat, "John", "Quincy", "Doe", "Dr", "Jr")

                            Case cEnumB.CkFamily.LaserBlank
                                ps_Text = ""

                        End Select

                        pf_SalX = pf_X + po_ElementItem.X
                        pf_SalY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_SalX, pf_SalY)


                    ' Payee name with its address lines beneath, all in the data font and
                    ' left-aligned at the element's X.
                    Case cEnumB.CkElement.AddressIDX, cEnumB.CkElement.AddressIDX301, cEnumB.CkElement.AddressIDX1001

                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.PayRoll

                                ps_Text = po_EmItem.Name.FormattedAs(pn_EmNameFormat)
                                pa_AddressLines = po_EmItem.Address.Lines

                            Case cEnumB.CkFamily.Contractor

                                ps_Text = po_RcItem.Name.FormattedAs(pn_CmNameFormat)
                                pa_AddressLines = po_RcItem.Address.Lines

                            Case cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual         ' Address

                                ps_Text = po_DPItem.Payee
                                pa_AddressLines = po_DPItem.Address.Lines

                            Case cEnumB.CkFamily.Blank
                                ps_Text = ""

                            ' Test checks build a two-line sample address, so the layout can be
                            ' judged without real data.
                            Case cEnumB.CkFamily.Test
                                ps_Text = cGen.FormatName(pn_EmNameFormat, "John", "Quincy", "Doe", "Dr", "Jr")
                                ReDim pa_AddressLines(1)
                                pa_AddressLines(0) = "123 Main Street"
                                pa_AddressLines(1) = "Podunk VA 23423-3332"

                            ' LaserBlank resizes the buffer to one empty entry, so the line loop
                            ' below runs once over an empty entry.
                            Case cEnumB.CkFamily.LaserBlank

                                ps_Text = ""

                                ReDim pa_AddressLines(0)
                        End Select


                        pf_SalX = pf_X + po_ElementItem.X
                        pf_SalY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_SalX, pf_SalY)

                        ' Step down one data-font line before the address so it starts below the
                        ' name.
                        pf_SalY += po_DPFnt.GetHeight(PArgs.Graphics)

                        ' Each line starts at the element's left edge and moves down one data-font
                        ' height after drawing.
                        For pi_Page = 0 To pa_AddressLines.GetUpperBound(0)

                            pf_SalX = pf_X + po_ElementItem.X

                            PArgs.Graphics.DrawString(pa_AddressLines(pi_Page), po_DPFnt, po_Black, pf_SalX, pf_SalY)


                            pf_SalY += po_DPFnt.GetHeight(PArgs.Graphics)

                        Next

                        '****************************************************
                        '* Signature
                        '****************************************************

                    Case cEnumB.CkElement.Signature

                        ' The signature image is drawn only when option 6 is set in CkAct.Options
                        ' and CkAct.Signature holds bytes. Otherwise the element prints nothing.
                        If cGen.BitCheck(go_RpController.CkAct.Options, 6) AndAlso Not IsNothing(go_RpController.CkAct.Signature) AndAlso go_RpController.CkAct.Signature.Length > 0 Then

                            ' SignatureX and SignatureY nudge the image away from the element
                            ' position.
                            pf_SalX = pf_X + po_ElementItem.X + go_RpController.CkAct.SignatureX
                            pf_SalY = pf_Y + po_ElementItem.Y + go_RpController.CkAct.SignatureY

                            ' SignatureZoom is a percentage, and the image is scaled into a 250 ×
                            ' 50 box. A zoom of 120 gives 300 × 60, and 100 keeps 250 × 50,
                            ' whatever the image's own pixel size.
                            pf_SigZoom = go_RpController.CkAct.SignatureZoom / 100

                            pn_SigStream = New MemoryStream(go_RpController.CkAct.Signature, 0, go_RpController.CkAct.Signature.Length)

                            pn_SigImage = Image.FromStream(pn_SigStream)

                            ' Copied into a Bitmap because MakeTransparent is a Bitmap member.
                            ' Making white transparent keeps the image's white areas from covering
                            ' what is already drawn.
                            po_SigBitmap = New Bitmap(pn_SigImage)

                            po_SigBitmap.MakeTransparent(Color.White)

                            PArgs.Graphics.DrawImage(po_SigBitmap, pf_SalX, pf_SalY, 250 * pf_SigZoom, 50 * pf_SigZoom)

                            ' Disposed in reverse order of creation. The stream goes last because
                            ' the decoded image was read from it.
                            po_SigBitmap.Dispose()
                            pn_SigImage.Dispose()
                            pn_SigStream.Dispose()

                        End If

                        '****************************************************
                        '* Amount
                        '****************************************************

                    Case cEnumB.CkElement.AmountLabel

                        ' 'Amount' caption, omitted on Blank checks.
                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.Blank
                                ' Do Nothing
                            Case Else

                                ps_Text = "Amount"

                                ' Right-aligned like the amount figures, so the caption ends at
                                ' the element's X.
                                pf_AmountX = pf_X + po_ElementItem.X - PArgs.Graphics.MeasureString(ps_Text, po_LblsFnt).Width
                                pf_AmountY = pf_Y + po_ElementItem.Y

                                PArgs.Graphics.DrawString(ps_Text, po_LblsFnt, po_Black, pf_AmountX, pf_AmountY)

                        End Select

                    ' Bank block centred on the element's X: bank name, its address lines, then
                    ' the MICRABAFraction text. All are in the bank font and spaced by that font's
                    ' height.
                    Case cEnumB.CkElement.BkNmAd

                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.Blank

                            Case Else


                                ps_Text = go_RpController.CkAct.MICRBankName

                                pf_HeightBankName = po_BkAddressFnt.GetHeight(PArgs.Graphics)

                                pf_NoteX = pf_X + po_ElementItem.X - PArgs.Graphics.MeasureString(ps_Text, po_BkAddressFnt).Width / 2
                                pf_NoteY = pf_Y + po_ElementItem.Y

                                PArgs.Graphics.DrawString(ps_Text, po_BkAddressFnt, po_Black, pf_NoteX, pf_NoteY)

                                pf_NoteY += pf_HeightBankName

                                ' Bank address lines come from CkAct, the check account settings,
                                ' not from the company record.
                                pa_AddressLines = go_RpController.CkAct.MICRBankAddress.Lines

                                For pi_Page = 0 To pa_AddressLines.GetUpperBound(0)

                                    pf_NoteX = pf_X + po_ElementItem.X - PArgs.Graphics.MeasureString(pa_AddressLines(pi_Page), po_BkAddressFnt).Width / 2

                                    PArgs.Graphics.DrawString(pa_AddressLines(pi_Page), po_BkAddressFnt, po_Black, pf_NoteX, pf_NoteY)

                                    pf_NoteY += pf_HeightBankName

                                Next

                                ' The fraction line follows directly after the last bank address
                                ' line.
                                ps_Text = go_RpController.CkAct.MICRABAFraction

                                pf_NoteX = pf_X + po_ElementItem.X - PArgs.Graphics.MeasureString(ps_Text, po_BkAddressFnt).Width / 2

                                PArgs.Graphics.DrawString(ps_Text, po_BkAddressFnt, po_Black, pf_NoteX, pf_NoteY)


                        End Select

                    Rem========================================================================
                    Rem '* Micr Check Number Label
                    Rem========================================================================

                    Case cEnumB.CkElement.CkNoLblChNo107

                        ' 'Check No.' caption, left-aligned at the element and omitted on Blank
                        ' checks.
                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.Blank
                                'Do Nothing

                            Case Else

                                ps_Text = "Check No."

                                pf_AmountX = pf_X + po_ElementItem.X
                                pf_AmountY = pf_Y + po_ElementItem.Y

                                PArgs.Graphics.DrawString(ps_Text, po_LblsFnt, po_Black, pf_AmountX, pf_AmountY)

                        End Select


                    Rem========================================================================
                    Rem '* Micr Date Label
                    Rem========================================================================

                    Case cEnumB.CkElement.DateLblChNo105

                        ' 'Date' caption, right-aligned so it ends at the element's X.
                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.Blank
                                'Do Nothing

                            Case Else

                                ps_Text = "Date"

                                pf_AmountX = pf_X + po_ElementItem.X - PArgs.Graphics.MeasureString(ps_Text, po_LblsFnt).Width
                                pf_AmountY = pf_Y + po_ElementItem.Y

                                PArgs.Graphics.DrawString(ps_Text, po_LblsFnt, po_Black, pf_AmountX, pf_AmountY)

                        End Select

                    Rem========================================================================
                    Rem '* Micr Dollars Label
                    Rem========================================================================

                    Case cEnumB.CkElement.DollarsLblChNo101

                        ' 'Dollars' caption, right-aligned at the element.
                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.Blank
                                'Do Nothing

                            Case Else

                                ps_Text = "Dollars"

                                pf_AmountX = pf_X + po_ElementItem.X - PArgs.Graphics.MeasureString(ps_Text, po_LblsFnt).Width
                                pf_AmountY = pf_Y + po_ElementItem.Y

                                PArgs.Graphics.DrawString(ps_Text, po_LblsFnt, po_Black, pf_AmountX, pf_AmountY)

                        End Select

                    ' Memo caption. LaserBlank draws it outright. Other non-Blank families join
                    ' the pb_ShowMemo handshake, so the caption appears only next to actual memo
                    ' text.
                    Case cEnumB.CkElement.MemoLblChNo104

                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.Blank
                                'Do Nothing

                            Case cEnumB.CkFamily.LaserBlank
                                ps_Text = "Memo"

                                pf_AmountX = pf_X + po_ElementItem.X
                                pf_AmountY = pf_Y + po_ElementItem.Y

                                PArgs.Graphics.DrawString(ps_Text, po_LblsFnt, po_Black, pf_AmountX, pf_AmountY)

                            Case Else

                                ' Store the caption position before testing the flag, so a
                                ' MemoText element running later can draw the caption here.
                                pf_MemoX = pf_X + po_ElementItem.X
                                pf_MemoY = pf_Y + po_ElementItem.Y

                                If pb_ShowMemo Then
                                    PArgs.Graphics.DrawString("Memo", po_LblsFnt, po_Black, pf_MemoX, pf_MemoY)
                                Else
                                    pb_ShowMemo = True
                                End If

                        End Select

                    Rem========================================================================
                    Rem '* Micr Pay To The Order Of Label
                    Rem========================================================================

                    Case cEnumB.CkElement.PayToTheOrdLblChNo102

                        ' Two-line pay-to caption, the second line one caption-font height lower.
                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.Blank
                                'Do Nothing

                            Case Else

                                pf_AmountX = pf_X + po_ElementItem.X
                                pf_AmountY = pf_Y + po_ElementItem.Y

                                PArgs.Graphics.DrawString("Pay to the", po_LblsFnt, po_Black, pf_AmountX, pf_AmountY)

                                pf_AmountX = pf_X + po_ElementItem.X
                                ' X is reset to the element's left edge for each line; only Y
                                ' advances.
                                pf_AmountY += po_LblsFnt.GetHeight(PArgs.Graphics)

                                PArgs.Graphics.DrawString("Order of", po_LblsFnt, po_Black, pf_AmountX, pf_AmountY)

                        End Select


                    Rem========================================================================
                    Rem '* Micr Pay To The Order Of Label, Four Lines
                    Rem========================================================================

                    Case cEnumB.CkElement.PayToTheOrdLblChNo103

                        ' Four-line variant of the pay-to caption, each word group one
                        ' caption-font line below the previous.
                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.Blank
                                'Do Nothing

                            Case Else

                                pf_AmountX = pf_X + po_ElementItem.X
                                pf_AmountY = pf_Y + po_ElementItem.Y

                                PArgs.Graphics.DrawString("Pay", po_LblsFnt, po_Black, pf_AmountX, pf_AmountY)

                                pf_AmountX = pf_X + po_ElementItem.X
                                pf_AmountY += po_LblsFnt.GetHeight(PArgs.Graphics)

                                PArgs.Graphics.DrawString("to the", po_LblsFnt, po_Black, pf_AmountX, pf_AmountY)

                                pf_AmountX = pf_X + po_ElementItem.X
                                pf_AmountY += po_LblsFnt.GetHeight(PArgs.Graphics)

                                PArgs.Graphics.DrawString("Order", po_LblsFnt, po_Black, pf_AmountX, pf_AmountY)

                                pf_AmountX = pf_X + po_ElementItem.X
                                pf_AmountY += po_LblsFnt.GetHeight(PArgs.Graphics)

                                PArgs.Graphics.DrawString("of", po_LblsFnt, po_Black, pf_AmountX, pf_AmountY)

                        End Select

                    Rem========================================================================
                    Rem '* Micr Signature Lines
                    Rem========================================================================


                    Case cEnumB.CkElement.MICRSigLines

                        ' Signature rules, each 250 units long. MICRSignatureLines 1 draws one at
                        ' the element, and 2 adds a second rule 25 units higher. Any other count
                        ' draws none.
                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.Blank
                                'Do Nothing


                            Case Else

                                If go_RpController.CkAct.MICRSignatureLines = 1 Then

                                    pf_AmountX = pf_X + po_ElementItem.X
                                    pf_AmountY = pf_Y + po_ElementItem.Y

                                    PArgs.Graphics.DrawLine(po_Pen, pf_AmountX, pf_AmountY, pf_AmountX + 250, pf_AmountY)

                                ElseIf go_RpController.CkAct.MICRSignatureLines = 2 Then

                                    pf_AmountX = pf_X + po_ElementItem.X
                                    pf_AmountY = pf_Y + po_ElementItem.Y

                                    PArgs.Graphics.DrawLine(po_Pen, pf_AmountX, pf_AmountY, pf_AmountX + 250, pf_AmountY)

                                    pf_AmountY -= 25

                                    PArgs.Graphics.DrawLine(po_Pen, pf_AmountX, pf_AmountY, pf_AmountX + 250, pf_AmountY)

                                End If

                        End Select

                    Rem========================================================================
                    'Print the small MICR line
                    Rem========================================================================

                    Case cEnumB.CkElement.MICRSmall

                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.Blank
                                'Do Nothing


                            Case Else

                                pf_AmountX = pf_X + po_ElementItem.X
                                pf_AmountY = pf_Y + po_ElementItem.Y + 5

                                PArgs.Graphics.DrawLine(po_Pen, pf_AmountX, pf_AmountY, pf_AmountX + 125, pf_AmountY)

                        End Select

                    Rem========================================================================
                    'Print the medium MICR line
                    Rem========================================================================

                    Case cEnumB.CkElement.MICRMed

                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.Blank
                                'Do Nothing


                            Case Else

                                pf_AmountX = pf_X + po_ElementItem.X
                                pf_AmountY = pf_Y + po_ElementItem.Y + 5

                                PArgs.Graphics.DrawLine(po_Pen, pf_AmountX, pf_AmountY, pf_AmountX + 250, pf_AmountY)

                        End Select

                    Rem========================================================================
                    'Print the large MICR line
                    Rem========================================================================

                    Case cEnumB.CkElement.MICRLarge

                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.Blank
                                'Do Nothing


                            Case Else

                                pf_AmountX = pf_X + po_ElementItem.X
                                pf_AmountY = pf_Y + po_ElementItem.Y + 5

                                PArgs.Graphics.DrawLine(po_Pen, pf_AmountX, pf_AmountY, pf_AmountX + 500, pf_AmountY)

                        End Select

                        '---------------------------------------------------------------------------------------------
                    Case cEnumB.CkElement.MICRXXLarge

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.Blank

                                'Do Nothing

                            Case Else

                                pf_AmountX = pf_X + po_ElementItem.X
                                pf_AmountY = pf_Y + po_ElementItem.Y + 5

                                PArgs.Graphics.DrawLine(po_Pen, pf_AmountX, pf_AmountY, pf_AmountX + 700, pf_AmountY)

                        End Select


                        '---------------------------------------------------------------------------------------------
                    Case cEnumB.CkElement.MICRXLarge

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.Blank

                                'Do Nothing

                            Case Else

                                pf_AmountX = pf_X + po_ElementItem.X
                                pf_AmountY = pf_Y + po_ElementItem.Y + 5

                                PArgs.Graphics.DrawLine(po_Pen, pf_AmountX, pf_AmountY, pf_AmountX + 150, pf_AmountY)

                        End Select

                    Rem========================================================================
                    Rem '* Micr DollarSign Label
                    Rem========================================================================

                    Case cEnumB.CkElement.DollarSignLbl

                        ' '$' caption in the caption font, left-aligned at the element.
                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.Blank
                                'Do Nothing


                            Case Else

                                pf_AmountX = pf_X + po_ElementItem.X
                                pf_AmountY = pf_Y + po_ElementItem.Y

                                PArgs.Graphics.DrawString("$", po_LblsFnt, po_Black,
                                                          pf_AmountX, pf_AmountY)

                        End Select

                    Rem====================================================================

                    Case cEnumB.CkElement.CkNumChNo200
                        'Print the check number for normal checks.
                        'No label is printed.

                        Select Case mo_CkItem.Family

                            ' Same visibility rule as CkNoLbl: always in preview, and on paper
                            ' only with option 1. It is right-aligned at the element.
                            Case cEnumB.CkFamily.Blank
                                'Do Nothing

                            Case Else

                                If go_RpController.IsDisplayed Or cGen.BitCheck(go_RpController.CkAct.Options, 1) Then
                                    ps_Text = ps_UsCkNo

                                    pf_AmountX = pf_X + po_ElementItem.X - PArgs.Graphics.MeasureString(ps_Text, po_DPFnt).Width
                                    pf_AmountY = pf_Y + po_ElementItem.Y

                                    PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                                End If

                        End Select

                    Rem===========================================================================
                    Rem   '* Check Date
                    Rem===========================================================================

                    Case cEnumB.CkElement.ChDateCkNoDt204

                        ' Check date for this layout family, right-aligned in the data font, with
                        ' the same content rules as ChDateText.
                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.PayRoll
                                ps_Text = Format(po_PyItem.PayDate, go_Company.DateFormat)
                            Case cEnumB.CkFamily.Contractor
                                ps_Text = po_PaItem.PayDate.ToString(go_Company.DateFormat)
                            Case cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual
                                ps_Text = Format(po_PmtItem.DateOfPayment, go_Company.DateFormat)
                            Case cEnumB.CkFamily.Blank
                                ps_Text = ""
                            Case cEnumB.CkFamily.Test
                                ps_Text = Format(Today, go_Company.DateFormat)
                            Case cEnumB.CkFamily.LaserBlank
                                ps_Text = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X - PArgs.Graphics.MeasureString(ps_Text, po_DPFnt).Width
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    ' Right-aligned identifier: the employee number for payroll, the recipient's
                    ' FederalEIN for contractors, a fixed sample for Test, and blank for the rest.
                    Case cEnumB.CkElement.EmIdCmTxNm203


                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.PayRoll
                                ps_Text = po_EmItem.EmNumber
                            Case cEnumB.CkFamily.Contractor
                                ps_Text = po_RcItem.FederalEIN
                            Case cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual
                                ps_Text = ""
                            Case cEnumB.CkFamily.Blank
                                ps_Text = ""
                            Case cEnumB.CkFamily.Test
                                ps_Text = "000001"
                            Case cEnumB.CkFamily.LaserBlank
                                ps_Text = ""

                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X - PArgs.Graphics.MeasureString(ps_Text, po_DPFnt).Width
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    ' Payee name, left-aligned and formatted with the company-wide NameFormat
                    ' rather than the check-specific name styles.
                    Case cEnumB.CkElement.NameSSANCmRc201

                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.PayRoll
                                ps_Text = po_EmItem.Name.FormattedAs(go_Company.NameFormat)
                            Case cEnumB.CkFamily.Contractor
                                ps_Text = po_RcItem.Name.FormattedAs(go_Company.NameFormat)
                            Case cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual
                                ps_Text = po_DPItem.Payee
                            Case cEnumB.CkFamily.Blank
                                ps_Text = ""
                            Case cEnumB.CkFamily.Test

                                ps_Text = cGen.FormatName(go_Company.NameFormat, "John", "Quincy", "Doe", "Dr", "Jr")

                            Case cEnumB.CkFamily.LaserBlank
                                ps_Text = ""

                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    ' Tax identifier for the stub. The 'Include SSAN' settings default to '1', and
                    ' the If converts the returned setting to Boolean. A stored '0' therefore
                    ' hides the number and '1' shows it.
                    Case cEnumB.CkElement.MiscSSANCmRc202

                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.PayRoll

                                If go_Company.GetSetting("Check Options", "Payroll Include SSAN", "1") Then
                                    ps_Text = po_EmItem.SSAN
                                Else
                                    ps_Text = ""
                                End If

                            Case cEnumB.CkFamily.Contractor

                                If go_Company.GetSetting("Check Options", "Form 1099 Include SSAN", "1") Then
                                    ps_Text = po_RcItem.SSAN
                                Else
                                    ps_Text = ""
                                End If


                            Case cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual
                                ps_Text = ""

                            Case cEnumB.CkFamily.Blank
                                ps_Text = ""

                            Case cEnumB.CkFamily.Test
                                ps_Text = "123-12-3123"

                            Case cEnumB.CkFamily.LaserBlank
                                ps_Text = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    ' Federal marital status, value only. ps_Text is cleared first because the
                    ' Blank, Test and LaserBlank branches assign nothing, and would otherwise
                    ' print the previous element's text.
                    Case cEnumB.CkElement.MiscFedExem207

                        '----------------------------------------------------
                        'Get the Fed Status
                        '----------------------------------------------------

                        ps_Text = ""

                        Select Case mo_CkItem.Family

                            ' Payroll uses the first deduction whose Anchor is
                            ' FEDERALUnitedStatesFederal. MaritalStatus 1 prints 'Married' and any
                            ' other value 'Single'. With no such deduction the text stays blank.
                            Case cEnumB.CkFamily.PayRoll
                                For Each po_PyDedItem In po_PyItem.DedAL
                                    If po_PyDedItem.Anchor = cEnum.DedAnchor.FEDERALUnitedStatesFederal Then
                                        If po_PyDedItem.MaritalStatus = 1 Then
                                            ps_Text = "Married"
                                        Else
                                            ps_Text = "Single"
                                        End If
                                        Exit For
                                    End If
                                Next

                            Case cEnumB.CkFamily.Contractor
                                ' Only F1099 recipients are checked. The first TaxAL entry
                                ' supplies the status and the loop exits after it, so an empty
                                ' TaxAL leaves the text blank.
                                If po_RcItem.FormType = cEnum.Form1099Type.F1099 Then
                                    ps_Text = ""

                                    For Each po_PaTaxItem In po_PaItem.TaxAL
                                        If po_PaTaxItem.MaritalStatus = 1 Then
                                            ps_Text = "Married"
                                        Else
                                            ps_Text = "Single"
                                        End If
                                        Exit For
                                    Next
                                End If

                            Case cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual
                                ps_Text = ""

                            Case cEnumB.CkFamily.Blank

                            Case cEnumB.CkFamily.Test

                            Case cEnumB.CkFamily.LaserBlank
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    ' Federal exemption count (ExemptionsA), taken from the first federally
                    ' anchored deduction. For F1099 contractors it comes from the first federally
                    ' anchored tax record. It is blank when none exists.
                    Case cEnumB.CkElement.MiskFedExem208

                        '----------------------------------------------------
                        'Get the Fed Exemptions
                        '------------------------------------------------------

                        ps_Text = ""

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                For Each po_PyDedItem In po_PyItem.DedAL
                                    If po_PyDedItem.Anchor = cEnum.DedAnchor.FEDERALUnitedStatesFederal Then
                                        ps_Text = CStr(po_PyDedItem.ExemptionsA)
                                        Exit For
                                    End If
                                Next

                            Case cEnumB.CkFamily.Contractor
                                If po_RcItem.FormType = cEnum.Form1099Type.F1099 Then

                                    For Each po_PaTaxItem In po_PaItem.TaxAL
                                        ' The contractor exemption loop tests each tax record's
                                        ' Anchor and stops at the first federal one.
                                        If po_PaTaxItem.Anchor = cEnum.TaxAnchor.FEDERALUnitedStatesFederal Then
                                            ps_Text = CStr(po_PaTaxItem.ExemptionsA)
                                            Exit For
                                        End If
                                    Next
                                End If

                            Case cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual
                                ps_Text = ""

                            Case cEnumB.CkFamily.Blank

                            Case cEnumB.CkFamily.Test
                            Case cEnumB.CkFamily.LaserBlank

                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)


                    ' State marital status, taken from the first record whose Anchor is the state
                    ' anchor. Its TaxState is looked up in clsSpStateTaxInfo, and
                    ' MaritalStatusText is indexed by the record's MaritalStatus.
                    Case cEnumB.CkElement.MiscStateStatus209

                        '----------------------------------------------------
                        'Get the State Status
                        '----------------------------------------------------

                        ps_Text = ""

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll

                                For Each po_PyDedItem In po_PyItem.DedAL
                                    If po_PyDedItem.Anchor = cEnum.DedAnchor.STATEState Then

                                        ' A fresh clsSpStateTaxInfo is built from TaxState each
                                        ' time this element runs; nothing is cached between
                                        ' elements.
                                        po_StateTax = New clsSpStateTaxInfo(po_PyDedItem.TaxState)

                                        ' A state with MaritalStatusCount 0 defines no status
                                        ' texts, so nothing is printed for it.
                                        If po_StateTax.MaritalStatusCount > 0 Then
                                            ps_Text = CStr(po_StateTax.MaritalStatusText(po_PyDedItem.MaritalStatus))
                                        End If

                                        pb_PrintDedBox = True

                                        Exit For

                                    End If
                                Next


                            Case cEnumB.CkFamily.Contractor
                                If po_RcItem.FormType = cEnum.Form1099Type.F1099 Then

                                    For Each po_PaTaxItem In po_PaItem.TaxAL
                                        If po_PaTaxItem.Anchor = cEnum.TaxAnchor.STATEState Then

                                            po_StateTax = New clsSpStateTaxInfo(po_PaTaxItem.TaxState)

                                            If po_StateTax.MaritalStatusCount > 0 Then
                                                ps_Text = CStr(po_StateTax.MaritalStatusText(po_PaTaxItem.MaritalStatus))
                                            End If

                                            Exit For

                                        End If
                                    Next
                                End If

                            Case cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual
                                ps_Text = ""

                            Case cEnumB.CkFamily.Blank

                            Case cEnumB.CkFamily.Test
                            Case cEnumB.CkFamily.LaserBlank
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    ' State exemption count A. It prints only when the first state-anchored
                    ' record's state reports IsExemptionsA, and is otherwise blank.
                    Case cEnumB.CkElement.MiscStateExem210

                        '----------------------------------------------------
                        'Get the State Exemptions A
                        '----------------------------------------------------

                        ps_Text = ""

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll

                                For Each po_PyDedItem In po_PyItem.DedAL
                                    If po_PyDedItem.Anchor = cEnum.DedAnchor.STATEState Then

                                        po_StateTax = New clsSpStateTaxInfo(po_PyDedItem.TaxState)

                                        ' Exit For follows the first state record whether or not
                                        ' exemptions apply, so a second state record is never
                                        ' consulted.
                                        If po_StateTax.IsExemptionsA Then

                                            ps_Text = CStr(po_PyDedItem.ExemptionsA)

                                        End If
                                        Exit For
                                    End If
                                Next


                            Case cEnumB.CkFamily.Contractor
                                If po_RcItem.FormType = cEnum.Form1099Type.F1099 Then

                                    For Each po_PaTaxItem In po_PaItem.TaxAL
                                        If po_PaTaxItem.Anchor = cEnum.TaxAnchor.STATEState Then

                                            po_StateTax = New clsSpStateTaxInfo(po_PaTaxItem.TaxState)

                                            If po_StateTax.IsExemptionsA Then

                                                ps_Text = CStr(po_PaTaxItem.ExemptionsA)

                                            End If

                                            Exit For
                                        End If
                                    Next
                                End If

                            Case cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual
                                ps_Text = ""

                            Case cEnumB.CkFamily.Blank

                            Case cEnumB.CkFamily.Test

                            Case cEnumB.CkFamily.LaserBlank

                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)


                    ' State exemption count B, using the same lookup gated by IsExemptionsB.
                    Case cEnumB.CkElement.MiscStateExem211

                        '----------------------------------------------------
                        'Get the State Exemptions B
                        '----------------------------------------------------

                        ps_Text = ""

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll

                                For Each po_PyDedItem In po_PyItem.DedAL
                                    If po_PyDedItem.Anchor = cEnum.DedAnchor.STATEState Then

                                        po_StateTax = New clsSpStateTaxInfo(po_PyDedItem.TaxState)

                                        If po_StateTax.IsExemptionsB Then

                                            ps_Text = CStr(po_PyDedItem.ExemptionsB)

                                        End If
                                        Exit For
                                    End If
                                Next


                            Case cEnumB.CkFamily.Contractor
                                If po_RcItem.FormType = cEnum.Form1099Type.F1099 Then

                                    For Each po_PaTaxItem In po_PaItem.TaxAL
                                        If po_PaTaxItem.Anchor = cEnum.TaxAnchor.STATEState Then

                                            po_StateTax = New clsSpStateTaxInfo(po_PaTaxItem.TaxState)

                                            If po_StateTax.IsExemptionsB Then

                                                ps_Text = CStr(po_PaTaxItem.ExemptionsB)

                                            End If

                                            Exit For

                                        End If
                                    Next
                                End If

                            Case cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual
                                ps_Text = ""

                            Case cEnumB.CkFamily.Blank

                            Case cEnumB.CkFamily.Test

                            Case cEnumB.CkFamily.LaserBlank

                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)


                    ' Department title, looked up from the record's IdDp through
                    ' clsCoJob.GetTitle. Test checks print the formatted current date in this
                    ' place.
                    Case cEnumB.CkElement.MiscJobTitle212

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ps_Text = clsCoJob.GetTitle(po_PyItem.IdDp, cEnum.JobType.JtDepartment)
                            Case cEnumB.CkFamily.Contractor
                                ps_Text = clsCoJob.GetTitle(po_PaItem.IdDp, cEnum.JobType.JtDepartment)
                            Case cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual
                                ps_Text = ""
                            Case cEnumB.CkFamily.Blank
                                ps_Text = ""
                            Case cEnumB.CkFamily.Test
                                ps_Text = Format(Today, go_Company.DateFormat)
                            Case cEnumB.CkFamily.LaserBlank
                                ps_Text = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)


                    ' Company name alone, left-aligned in the company name font.
                    Case cEnumB.CkElement.CoNm220

                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.Blank


                            Case Else

                                ps_Text = go_Company.Name

                                pf_AmountX = pf_X + po_ElementItem.X
                                pf_AmountY = pf_Y + po_ElementItem.Y

                                PArgs.Graphics.DrawString(ps_Text, po_CoNameFnt, po_Black, pf_AmountX, pf_AmountY)

                        End Select


                    ' Company name, followed on the same line by the company address. The address
                    ' is added only when option 8 is set in CkAct.Options.
                    Case cEnumB.CkElement.CoNmAd221

                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.Blank

                            Case Else

                                ps_Text = go_Company.Name

                                pf_AmountX = pf_X + po_ElementItem.X
                                pf_AmountY = pf_Y + po_ElementItem.Y

                                ' When the address font is shorter, the address is lowered by the
                                ' height difference. Line heights of 18 and 12, for example, put
                                ' it 6 units below the name's top.
                                pf_HeightFract = po_CoNameFnt.GetHeight(PArgs.Graphics) - po_CoAddressFnt.GetHeight(PArgs.Graphics)

                                PArgs.Graphics.DrawString(ps_Text, po_CoNameFnt, po_Black, pf_AmountX, pf_AmountY)

                                ' The address starts where the name's measured width ends.
                                pf_AmountX += PArgs.Graphics.MeasureString(ps_Text, po_CoNameFnt).Width


                                If cGen.BitCheck(go_RpController.CkAct.Options, 8) Then

                                    ' Start with two spaces as separation from the name. Length >
                                    ' 2 then means a part was already added, so ', ' goes only
                                    ' between parts. Lines 'A', '' and 'B' give '  A, B'.
                                    ps_Text = "  "
                                    pa_AddressLines = go_Company.Address.Lines

                                    For pi_Page = 0 To pa_AddressLines.GetUpperBound(0)
                                        ' Empty lines are skipped entirely, so no doubled comma
                                        ' appears.
                                        If Len(pa_AddressLines(pi_Page)) > 0 Then
                                            If ps_Text.Length > 2 Then ps_Text += ", " 'If a component is missing, put in the comma but don't put it leading
                                            ps_Text += pa_AddressLines(pi_Page)
                                        End If
                                    Next
                                    PArgs.Graphics.DrawString(ps_Text, po_CoAddressFnt, po_Black, pf_AmountX, pf_AmountY + pf_HeightFract)
                                End If
                        End Select


                    ' Company federal EIN from settings, left-aligned in the company address font.
                    Case cEnumB.CkElement.CmRcFederalEIN222
                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.Blank
                            Case Else

                                ps_Text = go_Company.GetSetting("Federal", "EIN", "")
                                pf_AmountX = pf_X + po_ElementItem.X
                                pf_AmountY = pf_Y + po_ElementItem.Y

                                PArgs.Graphics.DrawString(ps_Text, po_CoAddressFnt, po_Black, pf_AmountX, pf_AmountY)


                        End Select

                    ' Fixed captions for this layout family ('Date', 'To', 'Amount' and 'Memo').
                    ' Each is left-aligned in the caption font and skipped on Blank checks.
                    Case cEnumB.CkElement.Date250
                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.Blank
                            Case Else
                                ps_Text = "Date"
                                pf_AmountX = pf_X + po_ElementItem.X
                                pf_AmountY = pf_Y + po_ElementItem.Y

                                PArgs.Graphics.DrawString(ps_Text, po_LblsFnt, po_Black, pf_AmountX, pf_AmountY)
                        End Select

                    Case cEnumB.CkElement.LabelTo251
                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.Blank
                            Case Else
                                ps_Text = "To"
                                pf_AmountX = pf_X + po_ElementItem.X
                                pf_AmountY = pf_Y + po_ElementItem.Y
                                PArgs.Graphics.DrawString(ps_Text, po_LblsFnt, po_Black, pf_AmountX, pf_AmountY)
                        End Select

                    Case cEnumB.CkElement.LabelAmount252
                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.Blank

                            Case Else

                                ps_Text = "Amount"

                                pf_AmountX = pf_X + po_ElementItem.X
                                pf_AmountY = pf_Y + po_ElementItem.Y

                                PArgs.Graphics.DrawString(ps_Text, po_LblsFnt, po_Black, pf_AmountX, pf_AmountY)

                        End Select

                    Case cEnumB.CkElement.LabelMemo253
                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.Blank

                            Case Else

                                ps_Text = "Memo"

                                pf_AmountX = pf_X + po_ElementItem.X
                                pf_AmountY = pf_Y + po_ElementItem.Y

                                PArgs.Graphics.DrawString(ps_Text, po_LblsFnt, po_Black, pf_AmountX, pf_AmountY)

                        End Select

                    ' Company name with its address left-aligned beneath, each line one font
                    ' height below the previous.
                    Case cEnumB.CkElement.BkNmAd300

                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.Blank

                            Case Else
                                ps_Text = go_Company.Name

                                pf_AmountX = pf_X + po_ElementItem.X
                                pf_AmountY = pf_Y + po_ElementItem.Y

                                PArgs.Graphics.DrawString(ps_Text, po_CoNameFnt, po_Black, pf_AmountX, pf_AmountY)

                                pf_AmountY += po_CoNameFnt.GetHeight(PArgs.Graphics)

                                pa_AddressLines = go_Company.Address.Lines

                                For pi_Page = 0 To pa_AddressLines.GetUpperBound(0)

                                    pf_AmountX = pf_X + po_ElementItem.X

                                    PArgs.Graphics.DrawString(pa_AddressLines(pi_Page), po_CoAddressFnt, po_Black, pf_AmountX, pf_AmountY)

                                    pf_AmountY += po_CoAddressFnt.GetHeight(PArgs.Graphics)

                                Next

                        End Select

                    ' Earnings section of the stub. The box is 60% of the block width, both
                    ' dimensions are shrunk to 98%, and 40 more units come off the height. A block
                    ' 800 wide and 300 high gives 470.4 × 254.
                    Case cEnumB.CkElement.TaxSectionBox

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        'Sections arbitrarily set to 60% and 40% of stub area
                        pf_BoxWidth = po_BlockItem.BaseWidth * 0.6 * 0.98
                        ' CSng applies to the height product before the 40 is subtracted. The
                        ' width expression is converted on assignment.
                        pf_BoxHeight = CSng(po_BlockItem.BaseHeight * 0.98) - 40

                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.PayRoll
                                ' The section printers receive the record, the element origin and
                                ' the box size. Accounts payable also passes the payee record.
                                PrintIncSection(po_PyItem, pf_AmountX, pf_AmountY, pf_BoxWidth, pf_BoxHeight, PArgs)
                            Case cEnumB.CkFamily.Contractor
                                PrintCmpSection(po_PaItem, pf_AmountX, pf_AmountY, pf_BoxWidth, pf_BoxHeight, PArgs)
                            Case cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual
                                PrintPmtSection(po_DPItem, po_PmtItem, pf_AmountX, pf_AmountY, pf_BoxWidth, pf_BoxHeight, PArgs)
                            Case cEnumB.CkFamily.Blank
                            Case cEnumB.CkFamily.Test
                                ' PrintIncTest receives the origin and height but no width.
                                PrintIncTest(pf_AmountX, pf_AmountY, pf_BoxHeight, PArgs)
                            Case cEnumB.CkFamily.LaserBlank
                        End Select

                    ' Deduction or tax section, 40% of the block width at 98%. An 800-wide block
                    ' gives 313.6, and the height rule matches TaxSectionBox. Accounts payable
                    ' checks draw nothing here.
                    Case cEnumB.CkElement.DedSectionBox

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        'Sections arbitrarily set to 60% and 40% of stub area
                        pf_BoxWidth = po_BlockItem.BaseWidth * 0.4 * 0.98
                        pf_BoxHeight = CSng(po_BlockItem.BaseHeight * 0.98) - 40

                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.PayRoll
                                PrintDedSection(po_PyItem, pf_AmountX, pf_AmountY, pf_BoxWidth, pf_BoxHeight, PArgs)
                            Case cEnumB.CkFamily.Contractor
                                PrintTaxSection(po_PaItem, pf_AmountX, pf_AmountY, pf_BoxWidth, pf_BoxHeight, PArgs)
                            Case cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual
                            Case cEnumB.CkFamily.Blank
                            Case cEnumB.CkFamily.Test
                                ' Test checks print a sample deduction section through
                                ' PrintDedTest.
                                PrintDedTest(pf_AmountX, pf_AmountY, pf_BoxWidth, pf_BoxHeight, PArgs)
                            Case cEnumB.CkFamily.LaserBlank
                        End Select

                        '---------------------------------------------------
                    Case cEnumB.CkElement.MessageSection

                        ' Message section at the element. PrintMessage gets pf_BoxWidth and
                        ' pf_BoxHeight as left by the most recent TaxSectionBox or DedSectionBox
                        ' element drawn before this one.
                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        Select Case mo_CkItem.Family

                            Case cEnumB.CkFamily.PayRoll

                                ' Payroll message options: 0 none, 1 the stored payroll message
                                ' from GetMessage, 2 the employee's Notes, and 3 text from
                                ' GetTextFromFile.
                                Select Case CInt(go_Company.GetSetting("Check Options", "Payroll Message Option", "0"))
                                    Case 0
                                    Case 1
                                        ps_Message = GetMessage(cEnumB.CkFamily.PayRoll, 0)
                                        PrintMessage(ps_Message, pf_AmountX, pf_AmountY, pf_BoxWidth, pf_BoxHeight, PArgs)
                                    Case 2
                                        ps_Message = po_EmItem.Notes
                                        PrintMessage(ps_Message, pf_AmountX, pf_AmountY, pf_BoxWidth, pf_BoxHeight, PArgs)
                                    Case 3
                                        ' An empty string is passed as the file argument for
                                        ' payroll and contractor, while payees pass their own
                                        ' MsgFile.
                                        ps_Message = GetTextFromFile(cEnumB.CkFamily.PayRoll, 0, "")
                                        PrintMessage(ps_Message, pf_AmountX, pf_AmountY, pf_BoxWidth, pf_BoxHeight, PArgs)

                                End Select

                            Case cEnumB.CkFamily.Contractor
                                Select Case CInt(go_Company.GetSetting("Check Options", "Form 1099 Message Option", "0"))
                                    Case 0
                                    Case 1
                                        ps_Message = GetMessage(cEnumB.CkFamily.Contractor, 0)
                                        PrintMessage(ps_Message, pf_AmountX, pf_AmountY, pf_BoxWidth, pf_BoxHeight, PArgs)
                                    Case 2
                                        ps_Message = po_RcItem.Notes
                                        PrintMessage(ps_Message, pf_AmountX, pf_AmountY, pf_BoxWidth, pf_BoxHeight, PArgs)
                                    Case 3
                                        ps_Message = GetTextFromFile(cEnumB.CkFamily.Contractor, 0, "")
                                        PrintMessage(ps_Message, pf_AmountX, pf_AmountY, pf_BoxWidth, pf_BoxHeight, PArgs)

                                End Select

                            Case cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual
                                ' Payees choose through MsgOption: 1 gives the stored message for
                                ' the payee's Id, and 2 gives the text of the payee's MsgFile.
                                Select Case po_DPItem.MsgOption
                                    Case 0
                                    Case 1
                                        ' Payee messages are looked up by family and the payee's
                                        ' Id, whereas payroll and contractor pass 0.
                                        ps_Message = GetMessage(mo_CkItem.Family, po_DPItem.Id)
                                        PrintMessage(ps_Message, pf_AmountX, pf_AmountY, pf_BoxWidth, pf_BoxHeight, PArgs)
                                    Case 2
                                        ps_File = po_DPItem.MsgFile
                                        ps_Message = GetTextFromFile(mo_CkItem.Family, po_DPItem.Id, ps_File)
                                        PrintMessage(ps_Message, pf_AmountX, pf_AmountY, pf_BoxWidth, pf_BoxHeight, PArgs)

                                End Select

                            ' Blank and Test checks show the word 'Message', so the section's
                            ' placement can be checked.
                            Case cEnumB.CkFamily.Blank
                                ps_Message = "Message"
                                PrintMessage(ps_Message, pf_AmountX, pf_AmountY, pf_BoxWidth, pf_BoxHeight, PArgs)
                            Case cEnumB.CkFamily.Test
                                ps_Message = "Message"
                                PrintMessage(ps_Message, pf_AmountX, pf_AmountY, pf_BoxWidth, pf_BoxHeight, PArgs)
                            Case cEnumB.CkFamily.LaserBlank

                        End Select

                    Rem==========================================================

                    Case cEnumB.CkElement.ElementLabelEmpNo

                        ' The stub fields from here on each draw a caption at the element and the
                        ' value pf_ColOfs to its right, both in the data font. The caption prints
                        ' for every family, even when the value is blank.
                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString("Employee No:", po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ps_Text = po_EmItem.EmNumber
                            Case cEnumB.CkFamily.Contractor
                                ps_Text = po_RcItem.FederalEIN
                            Case cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual
                                ps_Text = ""
                            Case cEnumB.CkFamily.Blank
                                ps_Text = ""
                            Case cEnumB.CkFamily.Test
                                ps_Text = "000001"
                            Case cEnumB.CkFamily.LaserBlank
                                ps_Text = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    Case cEnumB.CkElement.ElementLabelSSAN

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString("Social Security:", po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ' Same '1'-defaulted setting test as MiscSSANCmRc202.
                                If go_Company.GetSetting("Check Options", "Payroll Include SSAN", "1") Then
                                    ps_Text = po_EmItem.SSAN
                                Else
                                    ps_Text = ""
                                End If
                            Case cEnumB.CkFamily.Contractor
                                If go_Company.GetSetting("Check Options", "Form 1099 Include SSAN", "1") Then
                                    ps_Text = po_RcItem.SSAN
                                Else
                                    ps_Text = ""
                                End If
                            Case cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual
                                ps_Text = ""
                            Case cEnumB.CkFamily.Blank
                                ps_Text = ""
                            Case cEnumB.CkFamily.Test
                                ps_Text = "123-12-3123"
                            Case cEnumB.CkFamily.LaserBlank
                                ps_Text = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    Case cEnumB.CkElement.ElementLabelBD

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString("Birth Date:", po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ' The code's sentinel date marks an unset birth date and prints
                                ' blank rather than that date.
                                If po_EmItem.DateOfBirth <> #1/1/1753# Then
                                    ps_Text = Format(po_EmItem.DateOfBirth, go_Company.DateFormat)
                                Else
                                    ps_Text = ""
                                End If

                            Case cEnumB.CkFamily.Contractor
                                If po_RcItem.DateOfBirth <> #1/1/1753# Then
                                    ps_Text = Format(po_RcItem.DateOfBirth, go_Company.DateFormat)
                                Else
                                    ps_Text = ""
                                End If
                            Case Else
                                ps_Text = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)


                    Case cEnumB.CkElement.ElementLabelSex

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString("Sex:", po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ' cGenB.SexAsString turns the stored code into display text.
                                ps_Text = cGenB.SexAsString(po_EmItem.Sex)
                            Case cEnumB.CkFamily.Contractor
                                ps_Text = cGenB.SexAsString(po_RcItem.Sex)
                            Case Else
                                ps_Text = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    Case cEnumB.CkElement.ElementLabelRace

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString("Race:", po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ps_Text = po_EmItem.Race
                            Case cEnumB.CkFamily.Contractor
                                ps_Text = po_RcItem.Race
                            Case Else
                                ps_Text = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)


                    Case cEnumB.CkElement.ElementLabelHomePhone

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString("Home Phone:", po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ps_Text = po_EmItem.HomePhone
                            Case cEnumB.CkFamily.Contractor
                                ps_Text = po_RcItem.HomePhone
                            Case Else
                                ps_Text = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    Case cEnumB.CkElement.ElementLabelSpouse

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString("Spouse:", po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ps_Text = po_EmItem.SpouseName
                            Case cEnumB.CkFamily.Contractor
                                ps_Text = po_RcItem.SpouseName
                            Case Else
                                ps_Text = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    Case cEnumB.CkElement.ElementLabelEPhone

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString("Emergency:", po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ps_Text = po_EmItem.EmergencyPhone
                            Case cEnumB.CkFamily.Contractor
                                ps_Text = po_RcItem.EmergencyPhone
                            Case Else
                                ps_Text = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)


                    Case cEnumB.CkElement.ElementLabelContact

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString("Contact:", po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ps_Text = po_EmItem.ContactName
                            Case cEnumB.CkFamily.Contractor
                                ps_Text = po_RcItem.ContactName
                            Case Else
                                ps_Text = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    Case cEnumB.CkElement.ElementLabelMobilePh

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString("Mobile Phone:", po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ps_Text = po_EmItem.MobilePhone
                            Case cEnumB.CkFamily.Contractor
                                ps_Text = po_RcItem.MobilePhone
                            Case Else
                                ps_Text = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    Case cEnumB.CkElement.ElementLabelEMail

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString("Email:", po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ps_Text = po_EmItem.EMailAddress
                            Case cEnumB.CkFamily.Contractor
                                ps_Text = po_RcItem.EMailAddress
                            Case Else
                                ps_Text = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    Case cEnumB.CkElement.PyCtJobTitle1040

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString("Job Title:", po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ps_Text = po_EmItem.JobTitle
                            Case Else
                                ps_Text = ""
                        End Select


                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)


                    Case cEnumB.CkElement.MisBadge1041
                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString("Badge:", po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ps_Text = po_EmItem.Badge
                            Case Else
                                ps_Text = ""
                        End Select


                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    Case cEnumB.CkElement.ElementLabelDH

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString("Date Hired:", po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ' Hire, rehire, evaluation and last-raise dates apply to payroll
                                ' only and follow the same sentinel-date rule.
                                If po_EmItem.DateHired <> #1/1/1753# Then
                                    ps_Text = Format(po_EmItem.DateHired, go_Company.DateFormat)
                                Else
                                    ps_Text = ""
                                End If
                            Case Else
                                ps_Text = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    Case cEnumB.CkElement.ElementLabelDRH

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString("Date Rehired:", po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                If po_EmItem.DateRehired <> #1/1/1753# Then
                                    ps_Text = Format(po_EmItem.DateRehired, go_Company.DateFormat)
                                Else
                                    ps_Text = ""
                                End If
                            Case Else
                                ps_Text = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    Case cEnumB.CkElement.ElementLabelDEV

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString("Evaluation:", po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                If po_EmItem.DateEval <> #1/1/1753# Then
                                    ps_Text = Format(po_EmItem.DateEval, go_Company.DateFormat)
                                Else
                                    ps_Text = ""
                                End If
                            Case Else
                                ps_Text = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)


                    Case cEnumB.CkElement.ElementLabelDLR

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString("Last Raise:", po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                If po_EmItem.DateRaise <> #1/1/1753# Then
                                    ps_Text = Format(po_EmItem.DateRaise, go_Company.DateFormat)
                                Else
                                    ps_Text = ""
                                End If
                            Case Else
                                ps_Text = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    Case cEnumB.CkElement.ElementLabelFrequency

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString("Frequency:", po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ' Pay frequency text. Contractors show it only for F1099
                                ' recipients.
                                ps_Text = cGenB.FrequencyAsString(po_PyItem.Frequency)
                            Case cEnumB.CkFamily.Contractor
                                If po_RcItem.FormType = cEnum.Form1099Type.F1099 Then
                                    ps_Text = cGenB.FrequencyAsString(po_PaItem.Frequency)
                                Else
                                    ps_Text = ""
                                End If
                            Case Else
                                ps_Text = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)


                    ' Memo as a stub field. It uses the same option rules as MemoText but always
                    ' prints its caption and takes no part in the pb_ShowMemo handshake.
                    Case cEnumB.CkElement.ElementLabelMemo
                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString("Memo:", po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll

                                Select Case CInt(go_Company.GetSetting("Check Options", "Payroll Memo Option", "0"))
                                    Case 0 'None
                                        ps_Text = ""
                                    Case 1 'Company Specfied Constant
                                        ps_Text = go_Company.GetSetting("Check Options", "Payroll Memo Text", "")
                                    Case 2 'System Specified Construction
                                        ps_Text = po_EmItem.CkMemo
                                    Case 3
                                        ps_Text = Format(po_PyItem.BeginDate, go_Company.DateFormat) & " - " & Format(po_PyItem.EndDate, go_Company.DateFormat)
                                End Select

                            Case cEnumB.CkFamily.Contractor
                                Select Case CInt(go_Company.GetSetting("Check Options", "Form 1099 Memo Option", "0"))
                                    Case 0 'None
                                        ps_Text = ""
                                    Case 1 'Company Specfied Constant
                                        ps_Text = go_Company.GetSetting("Check Options", "Form 1099 Memo Text", "")
                                    Case 2 'System Specified Construction
                                        ps_Text = po_RcItem.CkMemo
                                    Case 3
                                        ps_Text = Format(po_PaItem.BeginDate, go_Company.DateFormat) & " - " & Format(po_PaItem.EndDate, go_Company.DateFormat)
                                End Select

                            Case cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual

                                Select Case po_DPItem.CheckMemoOption

                                    Case 0 'None
                                        ps_Text = ""

                                    Case 1 'Specific Payment Memo
                                        ps_Text = po_DPItem.CheckMemo

                                    Case 2 'Fed Annual Report
                                        ps_Text = go_Company.GetSetting("Federal", "EIN", "")

                                    Case 3 'State Annual Report UI Acct No
                                        po_CoStateItem = New clsCoState(po_DPItem.CheckMemoUI)
                                        ps_Text = po_CoStateItem.AccountUI

                                    Case 4 'State Annual Report Withholding
                                        po_CoStateItem = New clsCoState(po_DPItem.CheckMemoWH)
                                        ps_Text = po_CoStateItem.AccountWH

                                End Select
                            Case cEnumB.CkFamily.Blank
                                ps_Text = ""
                            Case cEnumB.CkFamily.Test
                                ps_Text = "Test Check"
                            Case cEnumB.CkFamily.LaserBlank
                                ps_Text = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    ' 'Fed Status:' caption plus the federal marital status, found the same way as
                    ' in MiscFedExem207.
                    Case cEnumB.CkElement.MisFedStatus1070

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y


                        PArgs.Graphics.DrawString("Fed Status:", po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        ps_Text = ""

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                For Each po_PyDedItem In po_PyItem.DedAL
                                    If po_PyDedItem.Anchor = cEnum.DedAnchor.FEDERALUnitedStatesFederal Then
                                        If po_PyDedItem.MaritalStatus = 1 Then
                                            ps_Text = "Married"
                                        Else
                                            ps_Text = "Single"
                                        End If
                                        Exit For
                                    End If
                                Next

                            Case cEnumB.CkFamily.Contractor
                                If po_RcItem.FormType = cEnum.Form1099Type.F1099 Then
                                    ps_Text = ""

                                    For Each po_PaTaxItem In po_PaItem.TaxAL
                                        ' As in MiscFedExem207, the contractor status comes from
                                        ' the first TaxAL entry.
                                        If po_PaTaxItem.MaritalStatus = 1 Then
                                            ps_Text = "Married"
                                        Else
                                            ps_Text = "Single"
                                        End If
                                        Exit For

                                    Next
                                End If

                            Case cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual
                                ps_Text = ""

                            Case cEnumB.CkFamily.Blank

                            Case cEnumB.CkFamily.Test

                            Case cEnumB.CkFamily.LaserBlank
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    ' 'Fed Exempt:' caption plus the federal ExemptionsA count, found the same way
                    ' as in MiskFedExem208.
                    Case cEnumB.CkElement.MisFedEx1071

                        Rem----------------------------------------------------
                        Rem Get the Fed Exemptions
                        Rem------------------------------------------------------
                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y


                        PArgs.Graphics.DrawString("Fed Exempt:", po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        ps_Text = ""

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                For Each po_PyDedItem In po_PyItem.DedAL
                                    If po_PyDedItem.Anchor = cEnum.DedAnchor.FEDERALUnitedStatesFederal Then
                                        ps_Text = CStr(po_PyDedItem.ExemptionsA)
                                        Exit For
                                    End If
                                Next

                            Case cEnumB.CkFamily.Contractor
                                If po_RcItem.FormType = cEnum.Form1099Type.F1099 Then

                                    For Each po_PaTaxItem In po_PaItem.TaxAL
                                        If po_PaTaxItem.Anchor = cEnum.TaxAnchor.FEDERALUnitedStatesFederal Then
                                            ps_Text = CStr(po_PaTaxItem.ExemptionsA)
                                            Exit For
                                        End If
                                    Next
                                End If

                            Case cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual
                                ps_Text = ""

                            Case cEnumB.CkFamily.Blank

                            Case cEnumB.CkFamily.Test
                            Case cEnumB.CkFamily.LaserBlank

                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)


                    ' Caption and value both depend on the state record. Without one, the default
                    ' 'State Status:' caption prints with an empty value, and accounts payable
                    ' blanks the caption too.
                    Case cEnumB.CkElement.MisStateStatus1072

                        Rem----------------------------------------------------
                        Rem Get the State Status
                        Rem----------------------------------------------------
                        ps_Text = "State Status:"
                        ps_FedStatus = ""

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll

                                For Each po_PyDedItem In po_PyItem.DedAL
                                    If po_PyDedItem.Anchor = cEnum.DedAnchor.STATEState Then

                                        po_StateTax = New clsSpStateTaxInfo(po_PyDedItem.TaxState)

                                        ' The state name in the caption comes from the
                                        ' clsSpStateTaxInfo record, not from the tax record's
                                        ' TaxState.
                                        ps_Text = po_StateTax.State & " Status:"

                                        ' The 'MD' test replaces the caption just built, while the
                                        ' value is still the marital status text.
                                        If po_PyDedItem.TaxState = "MD" Then
                                            ps_Text = "MD County:"
                                        End If

                                        If po_StateTax.MaritalStatusCount > 0 Then
                                            ps_FedStatus = CStr(po_StateTax.MaritalStatusText(po_PyDedItem.MaritalStatus))
                                        End If
                                        pb_PrintDedBox = True
                                        Exit For

                                    End If
                                Next


                            Case cEnumB.CkFamily.Contractor
                                If po_RcItem.FormType = cEnum.Form1099Type.F1099 Then

                                    For Each po_PaTaxItem In po_PaItem.TaxAL
                                        If po_PaTaxItem.Anchor = cEnum.TaxAnchor.STATEState Then

                                            po_StateTax = New clsSpStateTaxInfo(po_PaTaxItem.TaxState)

                                            ps_Text = po_StateTax.State & " Status:"

                                            If po_PaTaxItem.TaxState = "MD" Then
                                                ps_Text = "MD County:"
                                            End If

                                            If po_StateTax.MaritalStatusCount > 0 Then
                                                ps_FedStatus = CStr(po_StateTax.MaritalStatusText(po_PaTaxItem.MaritalStatus))
                                            End If

                                            Exit For

                                        End If
                                    Next
                                End If

                            Case cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual
                                ps_Text = ""

                            Case cEnumB.CkFamily.Blank

                            Case cEnumB.CkFamily.Test
                            Case cEnumB.CkFamily.LaserBlank
                        End Select

                        ' Caption at the element and value pf_ColOfs to the right; both are drawn
                        ' even when empty.
                        pf_StatusX = pf_X + po_ElementItem.X
                        pf_StatusY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_StatusX, pf_StatusY)

                        pf_StatusX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_StatusY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_FedStatus, po_DPFnt, po_Black, pf_StatusX, pf_StatusY)

                    ' Caption defaults to 'State Exempt:'. When the state uses exemptions A, it
                    ' becomes TaxState plus the state's ExemptionsAText, and the count fills the
                    ' value column.
                    Case cEnumB.CkElement.MisStateEx1073

                        Rem============================================================================
                        Rem '* State Exempt Label And Text State Exempt A
                        Rem============================================================================

                        Rem----------------------------------------------------------
                        Rem Get the State Exemptions A
                        Rem---------------------------------------------------------

                        ps_Text = "State Exempt:"
                        ps_FedExempt = ""

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll

                                For Each po_PyDedItem In po_PyItem.DedAL
                                    If po_PyDedItem.Anchor = cEnum.DedAnchor.STATEState Then

                                        po_StateTax = New clsSpStateTaxInfo(po_PyDedItem.TaxState)

                                        If po_StateTax.IsExemptionsA Then
                                            ' The caption joins the tax record's TaxState and the
                                            ' state's wording for exemption A. TaxState 'XX' with
                                            ' ExemptionsAText 'Allowances' gives 'XX Allowances'.
                                            ps_Text = po_PyDedItem.TaxState & " " & po_StateTax.ExemptionsAText
                                            ' ExemptionsA is assigned to a String variable and so
                                            ' is converted to text.
                                            ps_FedExempt = po_PyDedItem.ExemptionsA
                                        End If
                                        Exit For

                                    End If
                                Next


                            Case cEnumB.CkFamily.Contractor
                                If po_RcItem.FormType = cEnum.Form1099Type.F1099 Then

                                    For Each po_PaTaxItem In po_PaItem.TaxAL
                                        If po_PaTaxItem.Anchor = cEnum.TaxAnchor.STATEState Then

                                            po_StateTax = New clsSpStateTaxInfo(po_PaTaxItem.TaxState)

                                            If po_StateTax.IsExemptionsA Then
                                                ps_Text = po_PaTaxItem.TaxState & " " & po_StateTax.ExemptionsAText
                                                ps_FedExempt = po_PaTaxItem.ExemptionsA
                                            End If

                                            Exit For
                                        End If
                                    Next
                                End If

                            Case cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual
                                ps_Text = ""

                            Case cEnumB.CkFamily.Blank

                            Case cEnumB.CkFamily.Test

                            Case cEnumB.CkFamily.LaserBlank

                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_FedExempt, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)


                    ' Same as MisStateEx1073, but for exemptions B, using IsExemptionsB and
                    ' ExemptionsBtext.
                    Case cEnumB.CkElement.MisStateEx1074

                        Rem============================================================================
                        Rem '* State Exempt Label And Text State Exempt B
                        Rem============================================================================

                        Rem----------------------------------------------------------
                        Rem Get the State Exemptions B
                        Rem---------------------------------------------------------

                        ps_Text = "State Exempt:"
                        ps_FedExempt = ""

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll

                                For Each po_PyDedItem In po_PyItem.DedAL
                                    If po_PyDedItem.Anchor = cEnum.DedAnchor.STATEState Then

                                        po_StateTax = New clsSpStateTaxInfo(po_PyDedItem.TaxState)


                                        If po_StateTax.IsExemptionsB Then
                                            ps_Text = po_PyDedItem.TaxState & " " & po_StateTax.ExemptionsBtext
                                            ps_FedExempt = po_PyDedItem.ExemptionsB
                                        End If
                                        Exit For

                                    End If
                                Next


                            Case cEnumB.CkFamily.Contractor
                                If po_RcItem.FormType = cEnum.Form1099Type.F1099 Then

                                    For Each po_PaTaxItem In po_PaItem.TaxAL
                                        If po_PaTaxItem.Anchor = cEnum.TaxAnchor.STATEState Then

                                            po_StateTax = New clsSpStateTaxInfo(po_PaTaxItem.TaxState)

                                            If po_StateTax.IsExemptionsB Then
                                                ps_Text = po_PaTaxItem.TaxState & " " & po_StateTax.ExemptionsBtext
                                                ps_FedExempt = po_PaTaxItem.ExemptionsB
                                            End If

                                            Exit For

                                        End If
                                    Next
                                End If

                            Case cEnumB.CkFamily.AccountsPayable, cEnumB.CkFamily.AccountsPayableManual
                                ps_Text = ""

                            Case cEnumB.CkFamily.Blank

                            Case cEnumB.CkFamily.Test

                            Case cEnumB.CkFamily.LaserBlank

                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_FedExempt, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    ' Retirement account text for payroll checks. Other families print the caption
                    ' with no value.
                    Case cEnumB.CkElement.MisRetAcct1060

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString("Retire Acct:", po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ps_Text = po_EmItem.RetireAccount
                            Case Else
                                ps_Text = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    Case cEnumB.CkElement.MisEligible1061

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString("Eligible:", po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ' Retirement eligibility and enrollment dates also treat the
                                ' sentinel date as unset.
                                If po_EmItem.RetireDateEligible <> #1/1/1753# Then
                                    ps_Text = Format(po_EmItem.RetireDateEligible, go_Company.DateFormat)
                                Else
                                    ps_Text = ""
                                End If
                            Case Else
                                ps_Text = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    Case cEnumB.CkElement.MisEnrolled1062

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString("Enrolled:", po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                If po_EmItem.RetireDateEnrollment <> #1/1/1753# Then
                                    ps_Text = Format(po_EmItem.RetireDateEnrollment, go_Company.DateFormat)
                                Else
                                    ps_Text = ""
                                End If
                            Case Else
                                ps_Text = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    ' Department, job code, job class and job category resolve ids through
                    ' clsCoJob.GetTitle with the matching JobType. Department uses the pay
                    ' record's IdDp, and the others use the person's IdJ1, IdJ2 and IdJ3.
                    Case cEnumB.CkElement.DeptJobCodeCat1030


                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString("Department:", po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ps_Text = clsCoJob.GetTitle(po_PyItem.IdDp, cEnum.JobType.JtDepartment)
                            Case cEnumB.CkFamily.Contractor
                                ps_Text = clsCoJob.GetTitle(po_PaItem.IdDp, cEnum.JobType.JtDepartment)
                            Case Else
                                ps_Text = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)


                    Case cEnumB.CkElement.DeptJobCodeCat1031

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString("Job Code:", po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ps_Text = clsCoJob.GetTitle(po_EmItem.IdJ1, cEnum.JobType.JtCode)
                            Case cEnumB.CkFamily.Contractor
                                ps_Text = clsCoJob.GetTitle(po_RcItem.IdJ1, cEnum.JobType.JtCode)
                            Case Else
                                ps_Text = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    Case cEnumB.CkElement.DeptJobCodeCat1032


                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString("Job Class:", po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ps_Text = clsCoJob.GetTitle(po_EmItem.IdJ2, cEnum.JobType.JtClass)
                            Case cEnumB.CkFamily.Contractor
                                ps_Text = clsCoJob.GetTitle(po_RcItem.IdJ2, cEnum.JobType.JtClass)
                            Case Else
                                ps_Text = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    Case cEnumB.CkElement.DeptJobCodeCat1033


                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString("Job Category:", po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ps_Text = clsCoJob.GetTitle(po_EmItem.IdJ3, cEnum.JobType.JtCategory)
                            Case cEnumB.CkFamily.Contractor
                                ps_Text = clsCoJob.GetTitle(po_RcItem.IdJ3, cEnum.JobType.JtCategory)
                            Case Else
                                ps_Text = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    ' Custom fields 1020 to 1027 map to slot indexes 0 to 7. The caption is the
                    ' company's title for that slot (em for employees, rc for recipients), and the
                    ' value is the person's stored custom value at the same index.
                    Case cEnumB.CkElement.CustomLabelText1020

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ps_Text = clsCoCustom.GetTitle(cEnumB.EmRc.em, 0)
                                ps_Text2 = clsEm.GetCustom(po_EmItem.Id, 0)
                            Case cEnumB.CkFamily.Contractor
                                ps_Text = clsCoCustom.GetTitle(cEnumB.EmRc.rc, 0)
                                ps_Text2 = clsRc.GetCustom(po_RcItem.Id, 0)
                            Case Else
                                ps_Text = ""
                                ps_Text2 = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)


                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text2, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    Case cEnumB.CkElement.CustomLabelText1021

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ps_Text = clsCoCustom.GetTitle(cEnumB.EmRc.em, 1)
                                ps_Text2 = clsEm.GetCustom(po_EmItem.Id, 1)
                            Case cEnumB.CkFamily.Contractor
                                ps_Text = clsCoCustom.GetTitle(cEnumB.EmRc.rc, 1)
                                ps_Text2 = clsRc.GetCustom(po_RcItem.Id, 1)
                            Case Else
                                ps_Text = ""
                                ps_Text2 = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text2, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    Case cEnumB.CkElement.CustomLabelText1022

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ps_Text = clsCoCustom.GetTitle(cEnumB.EmRc.em, 2)
                                ps_Text2 = clsEm.GetCustom(po_EmItem.Id, 2)
                            Case cEnumB.CkFamily.Contractor
                                ps_Text = clsCoCustom.GetTitle(cEnumB.EmRc.rc, 2)
                                ps_Text2 = clsRc.GetCustom(po_RcItem.Id, 2)
                            Case Else
                                ps_Text = ""
                                ps_Text2 = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)


                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text2, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)


                    Case cEnumB.CkElement.CustomLabelText1023

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ps_Text = clsCoCustom.GetTitle(cEnumB.EmRc.em, 3)
                                ps_Text2 = clsEm.GetCustom(po_EmItem.Id, 3)
                            Case cEnumB.CkFamily.Contractor
                                ps_Text = clsCoCustom.GetTitle(cEnumB.EmRc.rc, 3)
                                ps_Text2 = clsRc.GetCustom(po_RcItem.Id, 3)
                            Case Else
                                ps_Text = ""
                                ps_Text2 = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)


                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text2, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    Case cEnumB.CkElement.CustomLabelText1024

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ps_Text = clsCoCustom.GetTitle(cEnumB.EmRc.em, 4)
                                ps_Text2 = clsEm.GetCustom(po_EmItem.Id, 4)
                            Case cEnumB.CkFamily.Contractor
                                ps_Text = clsCoCustom.GetTitle(cEnumB.EmRc.rc, 4)
                                ps_Text2 = clsRc.GetCustom(po_RcItem.Id, 4)
                            Case Else
                                ps_Text = ""
                                ps_Text2 = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)


                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text2, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    Case cEnumB.CkElement.CustomLabelText1025

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ps_Text = clsCoCustom.GetTitle(cEnumB.EmRc.em, 5)
                                ps_Text2 = clsEm.GetCustom(po_EmItem.Id, 5)
                            Case cEnumB.CkFamily.Contractor
                                ps_Text = clsCoCustom.GetTitle(cEnumB.EmRc.rc, 5)
                                ps_Text2 = clsRc.GetCustom(po_RcItem.Id, 5)
                            Case Else
                                ps_Text = ""
                                ps_Text2 = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)


                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text2, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                    Case cEnumB.CkElement.CustomLabelText1026

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ps_Text = clsCoCustom.GetTitle(cEnumB.EmRc.em, 6)
                                ps_Text2 = clsEm.GetCustom(po_EmItem.Id, 6)
                            Case cEnumB.CkFamily.Contractor
                                ps_Text = clsCoCustom.GetTitle(cEnumB.EmRc.rc, 6)
                                ps_Text2 = clsRc.GetCustom(po_RcItem.Id, 6)
                            Case Else
                                ps_Text = ""
                                ps_Text2 = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)


                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text2, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)


                    Case cEnumB.CkElement.CustomLabelText1027

                        Select Case mo_CkItem.Family
                            Case cEnumB.CkFamily.PayRoll
                                ps_Text = clsCoCustom.GetTitle(cEnumB.EmRc.em, 7)
                                ps_Text2 = clsEm.GetCustom(po_EmItem.Id, 7)
                            Case cEnumB.CkFamily.Contractor
                                ps_Text = clsCoCustom.GetTitle(cEnumB.EmRc.rc, 7)
                                ps_Text2 = clsRc.GetCustom(po_RcItem.Id, 7)
                            Case Else
                                ps_Text = ""
                                ps_Text2 = ""
                        End Select

                        pf_AmountX = pf_X + po_ElementItem.X
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)


                        pf_AmountX = pf_X + po_ElementItem.X + pf_ColOfs
                        pf_AmountY = pf_Y + po_ElementItem.Y

                        PArgs.Graphics.DrawString(ps_Text2, po_DPFnt, po_Black, pf_AmountX, pf_AmountY)

                End Select

            Next

            '----------------------------------------------------------
            'Additional print block processing
            '-----------------------------------------------------------

            If go_RpController.CkStyle.IsMICR Then

                ' MICR styles get a bank line at the foot of each left-type block, plus
                ' placeholder text in other blocks on Blank checks.
                Select Case po_BlockItem.Identifier

                    Case cEnumB.CkBlock.LeftBlock, cEnumB.CkBlock.SSTLeftBlock, cEnumB.CkBlock.WageTaxLeftBlock

                        ' Characters sit 12.5 units apart. Preview uses an 11-point MICR font and
                        ' printing a 12-point one, with the spacing unchanged.
                        pf_Height = 12.5

                        If go_RpController.IsDisplayed Then
                            po_Fnt = New Font("RenbeTix MICR", 11, FontStyle.Bold)
                        Else
                            po_Fnt = New Font("RenbeTix MICR", 12, FontStyle.Bold)
                        End If

                        ' MICR reference point: pf_X advances by the block's BaseRight less 438,
                        ' and pf_Y by BaseHeight less 22. Both are overwritten here, and the next
                        ' block recomputes them at the top of the loop.
                        pf_X = pf_X + po_BlockItem.BaseRight - 438
                        pf_Y = pf_Y + po_BlockItem.BaseHeight - 22

                        ' Blank MICR checks get alignment guides. These are a 75-unit vertical
                        ' tick just right of the reference point, an L-shaped mark ending where
                        ' the check-number field begins, and printed instructions in the company
                        ' address font.
                        If mo_CkItem.Family = cEnumB.CkFamily.Blank Then

                            pf_LineY = pf_Y - 4
                            pf_LineX = pf_X + 3

                            PArgs.Graphics.DrawLine(po_Pen, pf_LineX, pf_LineY, pf_LineX, pf_LineY - 75)

                            pf_LineY = pf_Y + 11
                            ' 22 pitches (275 units) left of the reference point is where the
                            ' check-number field starts, the same offset used below.
                            pf_LineX = pf_X - 22 * pf_Height

                            PArgs.Graphics.DrawLine(po_Pen, pf_LineX - 30, pf_LineY, pf_LineX, pf_LineY)
                            PArgs.Graphics.DrawLine(po_Pen, pf_LineX - 30, pf_LineY, pf_LineX - 30, pf_LineY - 90)

                            ps_Text = "To align the check adjust the up/down and left/right"

                            ' The first instruction pair sits 200 units above the reference point,
                            ' 50 units left of the L-mark's horizontal stroke end.
                            pf_LineY = pf_Y - 200
                            pf_LineX = pf_X - 22 * pf_Height - 50

                            PArgs.Graphics.DrawString(ps_Text, po_CoAddressFnt, po_Black, pf_LineX, pf_LineY)

                            ps_Text = "offsets in 1/100 of an inch increments."

                            pf_LineY += po_CoAddressFnt.GetHeight(PArgs.Graphics)

                            pf_LineX = pf_X - 22 * pf_Height - 50

                            PArgs.Graphics.DrawString(ps_Text, po_CoAddressFnt, po_Black, pf_LineX, pf_LineY)


                            ps_Text = "The bottom of the MICR"

                            ' The second instruction block starts 150 units above the reference
                            ' point at the same X, one line per address-font height.
                            pf_LineY = pf_Y - 150
                            pf_LineX = pf_X - 22 * pf_Height - 50

                            PArgs.Graphics.DrawString(ps_Text, po_CoAddressFnt, po_Black, pf_LineX, pf_LineY)

                            ps_Text = "characters should be"

                            pf_LineY += po_CoAddressFnt.GetHeight(PArgs.Graphics)

                            pf_LineX = pf_X - 22 * pf_Height - 50

                            PArgs.Graphics.DrawString(ps_Text, po_CoAddressFnt, po_Black, pf_LineX, pf_LineY)

                            ps_Text = "3/16 of an inch from the"

                            pf_LineY += po_CoAddressFnt.GetHeight(PArgs.Graphics)

                            pf_LineX = pf_X - 22 * pf_Height - 50

                            PArgs.Graphics.DrawString(ps_Text, po_CoAddressFnt, po_Black,
                                                      pf_LineX, pf_LineY)

                            ps_Text = "bottom edge of the check."

                            pf_LineY += po_CoAddressFnt.GetHeight(PArgs.Graphics)

                            pf_LineX = pf_X - 22 * pf_Height - 50

                            PArgs.Graphics.DrawString(ps_Text, po_CoAddressFnt, po_Black, pf_LineX, pf_LineY)


                            ' The third instruction column sits 20 units left of the reference
                            ' point, at the same height as the second.
                            ps_Text = "The right edge of this"

                            pf_LineY = pf_Y - 150
                            pf_LineX = pf_X - 20

                            PArgs.Graphics.DrawString(ps_Text, po_CoAddressFnt, po_Black, pf_LineX, pf_LineY)


                            ' A sample '<' is placed right after the measured width of the first
                            ' line and drawn in the MICR font, so it shows the printed symbol
                            ' itself.
                            pf_LineX = pf_X - 20 + PArgs.Graphics.MeasureString(ps_Text, po_CoAddressFnt).Width

                            PArgs.Graphics.DrawString("<", po_Fnt, po_Black, pf_LineX, pf_LineY)

                            ps_Text = "character should be 4-5/16"

                            pf_LineY += po_CoAddressFnt.GetHeight(PArgs.Graphics)

                            pf_LineX = pf_X - 20


                            PArgs.Graphics.DrawString(ps_Text, po_CoAddressFnt, po_Black, pf_LineX, pf_LineY)


                            ps_Text = "inches from the right edge"

                            pf_LineY += po_CoAddressFnt.GetHeight(PArgs.Graphics)

                            pf_LineX = pf_X - 20


                            PArgs.Graphics.DrawString(ps_Text, po_CoAddressFnt, po_Black, pf_LineX, pf_LineY)

                            ps_Text = "of the check."

                            pf_LineY += po_CoAddressFnt.GetHeight(PArgs.Graphics)

                            pf_LineX = pf_X - 20

                            PArgs.Graphics.DrawString(ps_Text, po_CoAddressFnt, po_Black, pf_LineX, pf_LineY)


                        End If

                        ' Option 0 prints the check number as its own field, wrapped in 'A'
                        ' symbols and zero-padded to eight digits. ps_CkNo '1005' gives
                        ' 'A00001005A', ten characters ending 150 units left of the reference
                        ' point.
                        If go_RpController.CkAct.MICROnUsCheckNoOption = 0 Then

                            ' Right keeps the last 8 characters, so a number with more than 8
                            ' digits loses its leading digits.
                            ps_Text = "A" & Right("000000000" & ps_CkNo, 8) & "A"
                            '------------------------------------------------
                            'Print the On Us Check Number
                            '------------------------------------------------

                            For pi_Page = 0 To ps_Text.Length - 1

                                ' Each character gets its own slot, so spacing is exactly
                                ' pf_Height whatever the glyph widths.
                                ps_Validate = ps_Text.Substring(pi_Page, 1)

                                pf_SalX = pf_X - 22 * pf_Height + pi_Page * pf_Height
                                pf_SalY = pf_Y

                                PArgs.Graphics.DrawString(ps_Validate, po_Fnt, po_Black,
                                                          pf_SalX, pf_SalY)

                            Next

                        End If


                        ' Routing field: BankACH between '<' symbols, starting 11 pitches (137.5
                        ' units) left of the reference point. A nine-character BankACH makes 11
                        ' characters that end exactly at the reference point.
                        ps_Text = "<" & go_RpController.CkAct.BankACH & "<"

                        For pi_Page = 0 To ps_Text.Length - 1

                            ps_Validate = ps_Text.Substring(pi_Page, 1)

                            pf_SalX = pf_X - 11 * pf_Height + pi_Page * pf_Height
                            pf_SalY = pf_Y

                            PArgs.Graphics.DrawString(ps_Validate, po_Fnt, po_Black, pf_SalX, pf_SalY)

                        Next

                        '------------------------------------------------
                        ps_Text = go_RpController.CkAct.Account

                        ' Options 1 and 2 put the check number inside the account field instead,
                        ' zero-padded to at least four digits and joined by a space. ps_CkNo '57'
                        ' with Account '123456' gives '0057 123456' for option 1 or '123456 0057'
                        ' for option 2. Longer numbers are neither padded nor cut.
                        If go_RpController.CkAct.MICROnUsCheckNoOption = 1 Then

                            ps_Text2 = ps_CkNo

                            If ps_Text2.Length < 4 Then
                                ps_Text2 = Right("0000" & ps_Text2, 4)
                            End If

                            ps_Text = ps_Text2 & " " & ps_Text


                        ElseIf go_RpController.CkAct.MICROnUsCheckNoOption = 2 Then

                            ps_Text2 = ps_CkNo

                            If ps_Text2.Length < 4 Then
                                ps_Text2 = Right("0000" & ps_Text2, 4)
                            End If

                            ps_Text = ps_Text & " " & ps_Text2

                        End If


                        For pi_Page = 0 To ps_Text.Length - 1

                            ps_Validate = ps_Text.Substring(pi_Page, 1)

                            ' The account field starts (32 − MICROnUsPosition) pitches right of
                            ' the reference point. A MICROnUsPosition of 12 puts its first
                            ' character 250 units right.
                            pf_SalX = pf_X + (32 - go_RpController.CkAct.MICROnUsPosition) * pf_Height + pi_Page * pf_Height
                            pf_SalY = pf_Y

                            PArgs.Graphics.DrawString(ps_Validate, po_Fnt, po_Black,
                                                      pf_SalX, pf_SalY)

                        Next

                        ' The MICR font is created per left-type block, so it is released here
                        ' before the next block.
                        po_Fnt.Dispose()

                    ' On Blank checks only, placeholder text 200 units right of and 125 units
                    ' below the block origin shows where the stub will print.
                    Case cEnumB.CkBlock.StubSection, cEnumB.CkBlock.WageTaxRightblock

                        If mo_CkItem.Family = cEnumB.CkFamily.Blank Then

                            pf_AmountX = pf_X + 200
                            pf_AmountY = pf_Y + 125

                            ps_Text = "A Check Stub Will Be Printed Here"

                            PArgs.Graphics.DrawString(ps_Text, po_CoAddressFnt, po_Black, pf_AmountX, pf_AmountY)

                        End If


                    Case cEnumB.CkBlock.SSTMiddleBlock

                        'This will become the message block.

                        If mo_CkItem.Family = cEnumB.CkFamily.Blank Then

                            pf_AmountX = pf_X + 200
                            pf_AmountY = pf_Y + 125

                            ps_Text = "A Message Block Will Be Printed Here"

                            PArgs.Graphics.DrawString(ps_Text, po_CoAddressFnt, po_Black, pf_AmountX, pf_AmountY)

                        End If

                    Case cEnumB.CkBlock.SSTRightBlock

                        If mo_CkItem.Family = cEnumB.CkFamily.Blank Then

                            pf_AmountX = pf_X + 200
                            pf_AmountY = pf_Y + 125

                            ps_Text = "An Address Block Will Be Printed Here"

                            PArgs.Graphics.DrawString(ps_Text, po_CoAddressFnt, po_Black, pf_AmountX, pf_AmountY)

                        End If

                End Select

            End If

        Next

        ' Brushes and pen are created per call and released here. The fonts belong to CkAct and
        ' are left alone.
        po_Black.Dispose()
        po_LightYellow.Dispose()
        po_Pen.Dispose()

        ' Each call prints one check, so the print job ends after this page.
        PArgs.HasMorePages = False

    End Sub


End Class
