' Turns one layout header and one data row into one output field. The field goes either into the
' fixed-width line buffer ms_Line or, quoted and delimited, to mo_Stream, as the class-level flag
' mb_UseFixedWidth selects. FieldExport decodes the header into a field type and a start column,
' then picks the value from au_RowData and from run settings such as me_Modifier, me_NameFormat,
' me_ExportJobsAs and mi_Reverser. Account, job, frequency and form-type text come from mo_Ex,
' clsExAccount, clsCoJob and cGenB. State carries between calls: mi_PreviousLength holds the last
' start column for blank padding, mi_RecordNumber counts record-number fields, and mo_Ex collects
' missing accounts, so fixed-width padding depends on the order headers arrive in.
Imports RenbeTix.Support
Imports RenbeTix.clsEx_Expand


Partial Public Class clsEx_Expand

    ''' <summary>
    ''' Writes one export field for au_RowData. as_Header has the form "type:column": the first part
    ''' picks the field type and the second the start column, so a header whose second part is 30
    ''' starts the field at column 30. Both parts go through CInt, so a non-numeric part throws and
    ''' a header without a colon throws on the missing second part. Parts after the second are
    ''' ignored. In fixed-width mode the value is inserted into ms_Line at that column. Otherwise it
    ''' is appended to mo_Stream, wrapped in ms_Quotes and followed by ms_Delimiter, so each field
    ''' normally adds one delimiter whether or not it has a value. mi_PreviousLength is updated on
    ''' the way out and is read by the next call.
    ''' </summary>
    Private Shared Sub FieldExport(ByVal as_Header As String, ByVal au_RowData As RowDataType)
        Dim ls_Header As String
        Dim laHeader() As String
        Dim li_Type As cEnumB.ppExpandExport
        Dim li_FromCol As Integer
        ' li_Length is only the width of a blank fixed-width field. It is worked out fresh from
        ' li_FromCol and mi_PreviousLength each time it is used and never survives the call, so
        ' one field's width never carries over to the next field or the next record.
        Dim li_Length As Integer
        Dim lo_RpBreakout As clsRpBreakout
        ' li_HeadJob is set by the primary-account case from the department breakout and again by
        ' the check-job title and abbreviation cases. Only one Case runs per call, and each of
        ' those cases assigns li_HeadJob before reading it, so no job id passes from one field
        ' type to another.
        Dim li_HeadJob As Integer
        Dim li_CHJ1 As Integer
        Dim li_CHJ2 As Integer
        Dim li_CHJ3 As Integer
        ' A new clsExAccount is built for every primary-account field of a row outside the
        ' deduction and tax categories. This method keeps no cache of earlier lookups, so the same
        ' combination of keys on two records is looked up twice.
        Dim lo_ExAccount As clsExAccount
        ' ls_Value is a shared scratch string. Every case that reads it assigns it first, so text
        ' left by an earlier branch never reaches the output of another branch within the same
        ' call.
        Dim ls_Value As String
        ' lo_CalcInfo walks mo_IsTaxDedIncRatesAL in the hours case. Each entry supplies a Family,
        ' a CoId and a DedTaxIncRate, and only the first two decide whether the entry applies to
        ' the current row.
        Dim lo_CalcInfo As clsEx_Expand.CalcInfoType
        ' ln_Frequency holds the pay frequency read from either Payroll or Form1099Data, depending
        ' on the row's category, before it is turned into text.
        Dim ln_Frequency As cEnum.Frequency

        ls_Header = as_Header
        ' The colon is the only separator, so the type and column parts cannot themselves contain
        ' one.
        laHeader = ls_Header.Split(":"c)
        ' CInt converts the text through a number and rounds it, so a part such as "12.7" becomes
        ' 13 instead of failing. CType then does no range check on the enum. A number that names
        ' no ppExpandExport member is still accepted here and ends in the Case Else blank field
        ' further down.
        li_Type = CType(CInt(laHeader(0)), cEnumB.ppExpandExport)
        ' The column part goes through the same conversion. The result has two uses: it is the
        ' position passed to ms_Line.Insert, and at the very end it is stored in mi_PreviousLength
        ' for the next call's padding.
        li_FromCol = CInt(laHeader(1))

        ' This pre-padding runs for every header in fixed-width mode, before the field type is
        ' examined. Fields that end up with a value and fields that end up blank both receive it.
        ' Delimited output has no matching step, because its fields are placed by header order
        ' alone.
        If mb_UseFixedWidth Then
            ' --------------------------------------------------------------------------------------
            'If there's a gap between the start column and where we're at on the header line, then  
            ' add the gap
            ' --------------------------------------------------------------------------------------
            If mi_MaxRecord > li_FromCol Then
                ' For example, with mi_MaxRecord at 40 and this field starting at column 30, ten
                ' spaces go in at column 30. With mi_MaxRecord at 30 or below, nothing is
                ' inserted. This method reads mi_MaxRecord but never changes it, so the value is
                ' the same for every field of a call sequence unless other code moves it.
                ms_Line.Insert(li_FromCol, New String(" "c, mi_MaxRecord - li_FromCol))
            End If
        End If

        ' Each Case decides both the value and what a missing value looks like. In fixed width a
        ' blank is gap padding from Space. In delimited output a blank is an empty pair of
        ' ms_Quotes followed by ms_Delimiter. Keeping that one-value-per-header pattern in any new
        ' Case keeps delimited columns lined up with the layout's headers.
        Select Case li_Type
            ' Deduction and tax rows get their account from mo_Ex.GetAccount by identifier,
            ' category, family and CoId. Every other category resolves the account through
            ' clsExAccount, using the job title and the breakout ids gathered below.
            Case cEnumB.ppExpandExport.ppReExPrimaryAccount
                ' Only the row's Category picks the path here. Family is passed to both lookups
                ' but never decides which lookup runs, so a row in the deduction category goes
                ' through mo_Ex.GetAccount whatever its family is.
                If au_RowData.Category = cEnumB.ExCategory.cebExDeductions OrElse au_RowData.Category = cEnumB.ExCategory.cebExTaxes Then
                    ' GetAccount may return Nothing or an empty string. Both are caught by the
                    ' missing-account check after the If, exactly as an empty result from the
                    ' clsExAccount path is.
                    ls_Value = mo_Ex.GetAccount(mo_Ex.Identifier, au_RowData.Category, au_RowData.Family, au_RowData.CoId)
                Else
                    ' Each breakout id starts at 1 and is only overwritten by an active breakout
                    ' of that kind. A breakout that is inactive or absent from BreakoutAL is
                    ' therefore looked up with id 1. If more than one active breakout maps to the
                    ' same slot, the later one in the list wins.
                    li_HeadJob = 1
                    li_CHJ1 = 1
                    li_CHJ2 = 1
                    li_CHJ3 = 1
                    ' BreakoutAL is read from go_RpController on every primary-account field, so
                    ' the ids follow whatever breakouts the controller holds at that moment. An
                    ' empty list leaves all four ids at their starting value of 1, and the lookup
                    ' then runs with 1 in every breakout slot.
                    For Each lo_RpBreakout In go_RpController.BreakoutAL
                        If lo_RpBreakout.Status = cEnum.Status.ACTIVE Then ' We have to check this here, 
                            '   because the checking for ACTIVE will be done in the SQL statements, but
                            '   because PR is a CHJ1, 2, and 3, there will be 3 records for PR. 
                            Select Case lo_RpBreakout.Breakout
                                ' Under the check-job modifier the department slot takes the
                                ' check's own job id instead of the payroll department.
                                Case cEnumB.Breakout.ppbDepartment
                                    ' For example, with the check-job modifier and a row whose
                                    ' IdJob is 12 and whose Payroll.IdDp is 4, li_HeadJob becomes
                                    ' 12. Under any other modifier it becomes 4. Among the four
                                    ' slots, me_Modifier is consulted only for this one.
                                    If me_Modifier = cEnumB.ExModifier.ppmCheckJob Then
                                        li_HeadJob = au_RowData.IdJob
                                    Else
                                        li_HeadJob = au_RowData.Payroll.IdDp
                                    End If
                                ' The CHJ2 and CHJ3 slots copy the row's own ids directly, with no
                                ' modifier check and no category check.
                                Case cEnumB.Breakout.ppbCHJ2
                                    li_CHJ2 = au_RowData.IdJobCHJ2
                                Case cEnumB.Breakout.ppbCHJ3
                                    li_CHJ3 = au_RowData.IdJobCHJ3
                                ' Any active breakout other than department, CHJ2 or CHJ3 sets the
                                ' CHJ1 id.
                                Case Else
                                    li_CHJ1 = au_RowData.IdJobCHJ1
                            End Select
                        End If

                    Next lo_RpBreakout

                    ' The job title and all four breakout ids go into the lookup, so a change to
                    ' the breakout defaults above changes which account is found.
                    lo_ExAccount = New clsExAccount(mo_Ex.Identifier, au_RowData.Category, au_RowData.Family, au_RowData.CoId,
                                                    au_RowData.JobTitle, li_HeadJob, li_CHJ1, li_CHJ2, li_CHJ3)
                    ' Both branches of the category test leave the candidate account in ls_Value.
                    ' The empty check below therefore serves deductions, taxes and every other
                    ' category in the same way.
                    ls_Value = lo_ExAccount.Account

                End If

                ' A missing or empty account is recorded through AddToMissingAccounts and written
                ' as an empty value, so the record keeps its layout and the export carries on. The
                ' IsNothing test comes first so Length is never read on Nothing.
                If IsNothing(ls_Value) OrElse ls_Value.Length = 0 Then
                    ' Only Category, Family and CoId are passed on, not the job title or the
                    ' breakout ids. Two rows that lack an account only because their jobs differ
                    ' therefore produce identical calls. Whether such repeats are merged is up to
                    ' mo_Ex.
                    mo_Ex.AddToMissingAccounts(au_RowData.Category, au_RowData.Family, au_RowData.CoId)
                    ' Nothing is replaced with an empty string here, so both writers below always
                    ' receive a string.
                    ls_Value = ""
                End If

                If mb_UseFixedWidth Then
                    ' In fixed width a missing account inserts an empty string, which adds no gap
                    ' padding, unlike the blank fields that use Space. The column then depends
                    ' only on the pre-padding done at the top of the method.
                    ms_Line.Insert(li_FromCol, ls_Value)
                Else
                    ' With ms_Quotes set to a double quote and ms_Delimiter set to a comma, a
                    ' value X is written as "X", with the delimiter after every field, including
                    ' the last one on the record.
                    mo_Stream.Write(ms_Quotes & ls_Value & ms_Quotes & ms_Delimiter)
                End If

            ' The pay date comes from the row itself for every category, with no NoEmInfo test and
            ' no category test. The begin and end dates further down instead switch between
            ' Payroll and Form1099Data.
            Case cEnumB.ppExpandExport.ppReExPayDate
                If mb_UseFixedWidth Then
                    ' Every date field goes through Format with ms_DateFormat, so a single format
                    ' string governs all dates in the export.
                    ms_Line.Insert(li_FromCol, Format(au_RowData.PayDate, ms_DateFormat))
                Else
                    ' Delimited output uses the same format string as fixed width, so the date
                    ' text is identical in both modes; only the quotes and the delimiter differ.
                    mo_Stream.Write(ms_Quotes & Format(au_RowData.PayDate, ms_DateFormat) & ms_Quotes & ms_Delimiter)
                End If

            Case cEnumB.ppExpandExport.ppReExItemTitle
                If mb_UseFixedWidth Then
                    ' The item title is written as stored, with no trim and no NoEmInfo check.
                    ms_Line.Insert(li_FromCol, au_RowData.ItemTitle)
                Else
                    mo_Stream.Write(ms_Quotes & au_RowData.ItemTitle & ms_Quotes & ms_Delimiter)
                End If


            ' ppReExHours and ppReExRegHrs share this branch and produce identical output. Both
            ' write au_RowData.Hours, and nothing here tells regular hours apart from total hours.
            Case cEnumB.ppExpandExport.ppReExHours, cEnumB.ppExpandExport.ppReExRegHrs
                If mb_UseFixedWidth Then
                    ' Zero hours never reach the family or rate checks and always produce a blank
                    ' field.
                    If au_RowData.Hours = 0 Then
                        ' A blank fixed-width field inserts as many spaces as the distance from
                        ' the previous field's start column, not this field's own width. With the
                        ' previous field at column 10 and this one at 25, 15 spaces go in at
                        ' column 25. When this column is at or before the previous one, the zero
                        ' or negative result is clamped to 0 and nothing is inserted. Every blank
                        ' fixed-width field below uses this same rule.
                        li_Length = li_FromCol - mi_PreviousLength
                        ' Space raises an error for a negative count. This clamp is what lets a
                        ' column at or left of the previous one fall through to an empty insert
                        ' instead of failing.
                        If li_Length < 1 Then li_Length = 0
                        ms_Line.Insert(li_FromCol, Space(li_Length))
                    Else
                        ' Only earnings, direct-deposit and check rows carry hours. Every other
                        ' family gets a blank field.
                        If au_RowData.Family = cEnum.ExFamily.enuEarnings Or
                            au_RowData.Family = cEnum.ExFamily.enuDirectDeposits Or
                            au_RowData.Family = cEnum.ExFamily.enuChecks Then
                            ' Only entries whose Family and CoId both equal the row's are acted
                            ' on, and each matching entry does its own insert. If
                            ' mo_IsTaxDedIncRatesAL holds no matching entry, nothing is inserted
                            ' for this field, not even gap padding. If it holds two matching
                            ' entries, the field is inserted twice.
                            For Each lo_CalcInfo In mo_IsTaxDedIncRatesAL
                                ' Matching uses only Family and CoId. The row's Category, job
                                ' title and breakout ids play no part in which rate entry applies.
                                ' For a row with Family enuEarnings and CoId 7, only entries
                                ' carrying exactly that pair are considered, and every other entry
                                ' in the list is passed over without output.
                                If lo_CalcInfo.Family = au_RowData.Family And lo_CalcInfo.CoId = au_RowData.CoId Then
                                    ' DedTaxIncRate values 3, 4, 5 and 7 leave the hours blank.
                                    ' Only values outside those four reach the hours format
                                    ' further down.
                                    If CInt(lo_CalcInfo.DedTaxIncRate) = 5 Or CInt(lo_CalcInfo.DedTaxIncRate) = 3 Or
                                        CInt(lo_CalcInfo.DedTaxIncRate) = 4 Or CInt(lo_CalcInfo.DedTaxIncRate) = 7 Then
                                        li_Length = li_FromCol - mi_PreviousLength
                                        If li_Length < 1 Then li_Length = 0
                                        ms_Line.Insert(li_FromCol, Space(li_Length))
                                    Else
                                        If CInt(lo_CalcInfo.DedTaxIncRate) = 4 OrElse CInt(lo_CalcInfo.DedTaxIncRate) = 3 Then
                                            li_Length = li_FromCol - mi_PreviousLength
                                            If li_Length < 1 Then li_Length = 0
                                            ms_Line.Insert(li_FromCol, Space(li_Length))
                                        Else
                                            ' Right alignment of hours is a fixed-width setting
                                            ' only; the delimited branch below ignores
                                            ' mb_AlignRightHours and mi_HoursAR. Format follows
                                            ' the current culture, so the decimal separator in the
                                            ' written hours is whatever that culture uses.
                                            If mb_AlignRightHours Then
                                                ' "0.00####" keeps at least two and at most six
                                                ' decimals: 8 becomes 8.00, 7.5 becomes 7.50 and
                                                ' 1.2345678 becomes 1.234568. The hours are
                                                ' multiplied by mi_Reverser, so with mi_Reverser at
                                                ' -1, 8 hours writes -8.00. PadLeft only adds
                                                ' spaces: text shorter than mi_HoursAR is
                                                ' right-aligned in that width, and longer text is
                                                ' inserted at full length without being cut.
                                                ms_Line.Insert(li_FromCol, Format((au_RowData.Hours * mi_Reverser), "0.00####").PadLeft(mi_HoursAR, " "c))
                                            Else
                                                ' Without right alignment, 37.5 hours with
                                                ' mi_Reverser at 1 inserts the five characters
                                                ' "37.50" at li_FromCol, with no padding before or
                                                ' after.
                                                ms_Line.Insert(li_FromCol, Format((au_RowData.Hours * mi_Reverser), "0.00####"))
                                            End If
                                        End If
                                    End If
                                End If
                            Next lo_CalcInfo
                        Else
                            ' Families outside the three that carry hours land here. A
                            ' direct-deposit bank row, for instance, gets a blank hours field even
                            ' when its Hours is not zero.
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If

                    End If
                Else
                    ' Delimited output follows the fixed-width rules. Zero hours, a family outside
                    ' earnings, direct deposits and checks, or a matching rate of 3, 4, 5 or 7
                    ' each write an empty quoted value.
                    If au_RowData.Hours = 0 Then
                        mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                    Else
                        If au_RowData.Family = cEnum.ExFamily.enuEarnings Or
                            au_RowData.Family = cEnum.ExFamily.enuDirectDeposits Or
                            au_RowData.Family = cEnum.ExFamily.enuChecks Then

                            ' Same lookup as the fixed-width branch: one write per matching Family
                            ' and CoId entry, and no write at all, not even the empty quoted value
                            ' and delimiter, when nothing matches.
                            For Each lo_CalcInfo In mo_IsTaxDedIncRatesAL
                                ' This is the same Family and CoId test as in fixed width, so the
                                ' two modes pick the same entries and write the same number of
                                ' values for a row.
                                If (lo_CalcInfo.Family = au_RowData.Family) And (lo_CalcInfo.CoId = au_RowData.CoId) Then
                                    If CInt(lo_CalcInfo.DedTaxIncRate) = 5 Or CInt(lo_CalcInfo.DedTaxIncRate) = 3 Or
                                        CInt(lo_CalcInfo.DedTaxIncRate) = 4 Or CInt(lo_CalcInfo.DedTaxIncRate) = 7 Then
                                        mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                                    Else
                                        If CInt(lo_CalcInfo.DedTaxIncRate) = 4 OrElse CInt(lo_CalcInfo.DedTaxIncRate) = 3 Then
                                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                                        Else
                                            ' Delimited hours are never padded. Hours 40 with
                                            ' mi_Reverser at -1 is written as "-40.00" between the
                                            ' quotes.
                                            mo_Stream.Write(ms_Quotes & Format((au_RowData.Hours * mi_Reverser), "0.00####") & ms_Quotes & ms_Delimiter)
                                        End If

                                    End If
                                End If

                            Next lo_CalcInfo

                        Else
                            ' This empty value covers every family outside earnings, direct
                            ' deposits and checks, so those rows still add exactly one delimiter
                            ' for this header.
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    End If

                End If

            ' The rate passes three gates in order: NoEmInfo, then family, then the value itself.
            ' The first gate that fails produces the blank. A NoEmInfo earnings row with a rate of
            ' 15 therefore still gets a blank, because the family and value are never looked at.
            Case cEnumB.ppExpandExport.ppReExRate
                If mb_UseFixedWidth Then
                    ' Rows flagged NoEmInfo get a blank rate before the family is checked.
                    If Not au_RowData.NoEmInfo Then
                        If au_RowData.Family = cEnum.ExFamily.enuEarnings Or
                            au_RowData.Family = cEnum.ExFamily.enuDirectDeposits Or
                            au_RowData.Family = cEnum.ExFamily.enuChecks Then
                            ' A rate of -9999 or 0 is written as a blank field, not as a number.
                            ' Rates are not multiplied by mi_Reverser, unlike hours and amounts,
                            ' so a rate always keeps its stored sign.
                            If au_RowData.Rate <> -9999 AndAlso au_RowData.Rate <> 0 Then
                                If mb_AlignRightRates Then
                                    ' "0.00####" writes 12 as 12.00 and 12.3456789 as 12.345679.
                                    ' The value is right-aligned to mi_RatesAR only when it is
                                    ' shorter than that width.
                                    ms_Line.Insert(li_FromCol, Format(au_RowData.Rate, "0.00####").PadLeft(mi_RatesAR, " "c))
                                Else
                                    ' Without right alignment, a rate of 15.25 inserts "15.25",
                                    ' and a rate of -3 inserts "-3.00" because the sign is kept.
                                    ms_Line.Insert(li_FromCol, (Format(au_RowData.Rate, "0.00####")))
                                End If
                            Else
                                ' Only a rate of exactly -9999 or 0 reaches this blank. A rate of
                                ' -9998.5 passes the test and is written as "-9998.50".
                                li_Length = li_FromCol - mi_PreviousLength
                                If li_Length < 1 Then li_Length = 0
                                ms_Line.Insert(li_FromCol, Space(li_Length))
                            End If
                        Else
                            ' Deduction, tax and direct-deposit bank rows receive this blank,
                            ' because the rate list holds only earnings, direct deposits and
                            ' checks.
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If

                    Else
                        ' NoEmInfo blanks the rate before the family or the value is looked at.
                        li_Length = li_FromCol - mi_PreviousLength
                        If li_Length < 1 Then li_Length = 0
                        ms_Line.Insert(li_FromCol, Space(li_Length))
                    End If

                Else
                    If Not au_RowData.NoEmInfo Then
                        If au_RowData.Family = cEnum.ExFamily.enuEarnings Or
                            au_RowData.Family = cEnum.ExFamily.enuDirectDeposits Or
                            au_RowData.Family = cEnum.ExFamily.enuChecks Then
                            ' NoEmInfo, a family other than earnings, direct deposits or checks,
                            ' and a rate of -9999 or 0 each give an empty quoted value.
                            If au_RowData.Rate <> -9999 AndAlso au_RowData.Rate <> 0 Then
                                ' Delimited rates have no alignment; mb_AlignRightRates and
                                ' mi_RatesAR apply only to fixed width. The format is the same
                                ' "0.00####", so 12 is written as 12.00 in both modes.
                                mo_Stream.Write(ms_Quotes & Format(au_RowData.Rate, "0.00####") & ms_Quotes & ms_Delimiter)
                            Else
                                mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                            End If
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)

                        End If
                    Else
                        mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                    End If
                End If


            ' Amount is read from the row and multiplied by mi_Reverser, so Amount 120 with
            ' mi_Reverser at -1 writes -120.00. The same multiplier also drives the hours field
            ' and every deduction, debit and credit amount below, so changing it flips all of them
            ' together.
            Case cEnumB.ppExpandExport.ppReExAmount
                If mb_UseFixedWidth Then
                    ' This list uses enuDirDepBanks, while the deduction lists below use
                    ' enuDirectDeposits. The amount field is not gated by NoEmInfo. A family
                    ' outside this list gets a blank field.
                    If au_RowData.Family = cEnum.ExFamily.enuEarnings Or
                        au_RowData.Family = cEnum.ExFamily.enuDirDepBanks Or
                        au_RowData.Family = cEnum.ExFamily.enuFcticaTips Or
                        au_RowData.Family = cEnum.ExFamily.enuChecks Or
                        au_RowData.Family = cEnum.ExFamily.enuFlatTax Then
                        ' mi_AmountsAR is one width shared by this field and by the deduction,
                        ' debit and credit amount fields, so changing it moves all four together.
                        If mb_AlignRightAmounts Then
                            ' Amounts are multiplied by mi_Reverser and written with exactly two
                            ' decimals and no thousands separator, so 1234.5 becomes 1234.50.
                            ' Right alignment pads to mi_AmountsAR only when the text is shorter.
                            ms_Line.Insert(li_FromCol, Format((au_RowData.Amount * mi_Reverser), "0.00").PadLeft(mi_AmountsAR, " "c))
                        Else
                            ' Without right alignment, the two-decimal format rounds 1234.567 to
                            ' "1234.57".
                            ms_Line.Insert(li_FromCol, (Format((au_RowData.Amount * mi_Reverser), "0.00")))
                        End If

                    Else
                        ' Deduction, tax, direct-deposit and check-box rows fall here, since this
                        ' list takes only the earnings-side families.
                        li_Length = li_FromCol - mi_PreviousLength
                        If li_Length < 1 Then li_Length = 0
                        ms_Line.Insert(li_FromCol, Space(li_Length))
                    End If
                Else
                    If au_RowData.Family = cEnum.ExFamily.enuEarnings Or
                        au_RowData.Family = cEnum.ExFamily.enuDirDepBanks Or
                        au_RowData.Family = cEnum.ExFamily.enuFcticaTips Or
                        au_RowData.Family = cEnum.ExFamily.enuChecks Or
                        au_RowData.Family = cEnum.ExFamily.enuFlatTax Then
                        ' Same families and formatting as the fixed-width branch, quoted and
                        ' delimited.
                        mo_Stream.Write(ms_Quotes & Format((au_RowData.Amount * mi_Reverser), "0.00") & ms_Quotes & ms_Delimiter)
                    Else
                        mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                    End If
                End If


            ' This family list and the plain amount list above share no family, so a row has a
            ' value in at most one of the two fields. The credit amount field further down covers
            ' the families of both lists in one column.
            Case cEnumB.ppExpandExport.ppReExDedAmount
                If mb_UseFixedWidth Then
                    ' Deduction-side amounts keep the stored sign times mi_Reverser and are not
                    ' negated. ppReExDedTaxDebitAmount is the variant that negates them.
                    If au_RowData.Family = cEnum.ExFamily.enuDirectDeposits Or
                        au_RowData.Family = cEnum.ExFamily.enuDeductions Or
                        au_RowData.Family = cEnum.ExFamily.enuCheckBox Or
                        au_RowData.Family = cEnum.ExFamily.enuTaxesRegular Or
                        au_RowData.Family = cEnum.ExFamily.enuChecksManual Or
                        au_RowData.Family = cEnum.ExFamily.enuSickLeave Or
                        au_RowData.Family = cEnum.ExFamily.enuTaxesSupplemental Then
                        ' Alignment uses the same mb_AlignRightAmounts and mi_AmountsAR pair as
                        ' the plain amount field.
                        If mb_AlignRightAmounts Then
                            ms_Line.Insert(li_FromCol, Format((au_RowData.Amount * mi_Reverser), "0.00").PadLeft(mi_AmountsAR, " "c))
                        Else
                            ' With Amount -25.5 and mi_Reverser at 1, "-25.50" is inserted with
                            ' its sign unchanged.
                            ms_Line.Insert(li_FromCol, (Format((au_RowData.Amount * mi_Reverser), "0.00")))
                        End If

                    Else
                        ' Earnings, checks, direct-deposit bank, tips and flat-tax rows get this
                        ' blank.
                        li_Length = li_FromCol - mi_PreviousLength
                        If li_Length < 1 Then li_Length = 0
                        ms_Line.Insert(li_FromCol, Space(li_Length))
                    End If

                Else
                    If au_RowData.Family = cEnum.ExFamily.enuDirectDeposits Or
                        au_RowData.Family = cEnum.ExFamily.enuDeductions Or
                        au_RowData.Family = cEnum.ExFamily.enuCheckBox Or
                        au_RowData.Family = cEnum.ExFamily.enuTaxesRegular Or
                        au_RowData.Family = cEnum.ExFamily.enuChecksManual Or
                        au_RowData.Family = cEnum.ExFamily.enuSickLeave Or
                        au_RowData.Family = cEnum.ExFamily.enuTaxesSupplemental Then
                        ' Same seven families as the fixed-width branch. The value is written with
                        ' its stored sign.
                        mo_Stream.Write(ms_Quotes & Format((au_RowData.Amount * mi_Reverser), "0.00") & ms_Quotes & ms_Delimiter)
                    Else
                        mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                    End If
                End If

            ' enuCheckBox is left out of this list and is handled by the ElseIf below, which keeps
            ' the stored sign. With Amount 50 and mi_Reverser 1, a deduction row writes -50.00 and
            ' a check-box row writes 50.00.
            Case cEnumB.ppExpandExport.ppReExDedTaxDebitAmount ' negate that which is passed
                If mb_UseFixedWidth Then
                    If au_RowData.Family = cEnum.ExFamily.enuDirectDeposits Or
                        au_RowData.Family = cEnum.ExFamily.enuDeductions Or
                        au_RowData.Family = cEnum.ExFamily.enuTaxesRegular Or
                        au_RowData.Family = cEnum.ExFamily.enuChecksManual Or
                        au_RowData.Family = cEnum.ExFamily.enuSickLeave Or
                        au_RowData.Family = cEnum.ExFamily.enuTaxesSupplemental Then
                        If mb_AlignRightAmounts Then
                            ' The negation and mi_Reverser multiply together, so a negative
                            ' mi_Reverser cancels the negation. Amount 50 with mi_Reverser at -1
                            ' writes 50.00, and so does Amount -50 with mi_Reverser at 1.
                            ms_Line.Insert(li_FromCol, Format(((au_RowData.Amount * -1) * mi_Reverser), "0.00").PadLeft(mi_AmountsAR, " "c))
                        Else
                            ms_Line.Insert(li_FromCol, (Format(((au_RowData.Amount * -1) * mi_Reverser), "0.00")))
                        End If

                    ElseIf au_RowData.Family = cEnum.ExFamily.enuCheckBox Then
                        ' The check-box branch uses the same alignment pair as the negated branch,
                        ' so the only difference between the two is the sign.
                        If mb_AlignRightAmounts Then
                            ms_Line.Insert(li_FromCol, Format((au_RowData.Amount * mi_Reverser), "0.00").PadLeft(mi_AmountsAR, " "c))
                        Else
                            ms_Line.Insert(li_FromCol, (Format((au_RowData.Amount * mi_Reverser), "0.00")))
                        End If

                    Else
                        ' Earnings-side families such as earnings, checks and flat tax get a blank
                        ' debit amount.
                        li_Length = li_FromCol - mi_PreviousLength
                        If li_Length < 1 Then li_Length = 0
                        ms_Line.Insert(li_FromCol, Space(li_Length))
                    End If
                Else
                    If au_RowData.Family = cEnum.ExFamily.enuDirectDeposits Or
                        au_RowData.Family = cEnum.ExFamily.enuDeductions Or
                        au_RowData.Family = cEnum.ExFamily.enuTaxesRegular Or
                        au_RowData.Family = cEnum.ExFamily.enuChecksManual Or
                        au_RowData.Family = cEnum.ExFamily.enuSickLeave Or
                        au_RowData.Family = cEnum.ExFamily.enuTaxesSupplemental Then
                        ' Same negation as the fixed-width branch: Amount 50 with mi_Reverser 1
                        ' writes -50.00.
                        mo_Stream.Write(ms_Quotes & Format(((au_RowData.Amount * -1) * mi_Reverser), "0.00") & ms_Quotes & ms_Delimiter)
                    ElseIf au_RowData.Family = cEnum.ExFamily.enuCheckBox Then
                        ' Check-box rows keep their sign here too.
                        mo_Stream.Write(ms_Quotes & Format((au_RowData.Amount * mi_Reverser), "0.00") & ms_Quotes & ms_Delimiter)
                    Else
                        mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                    End If
                End If

            ' Earnings-side families keep their sign and deduction-side families are negated. With
            ' Amount 50 and mi_Reverser 1, an earnings row writes 50.00 and a tax row writes
            ' -50.00. enuCheckBox is matched by this first list, so it is never negated here.
            ' Families in neither list get a blank field.
            Case cEnumB.ppExpandExport.ppReExDedTaxCreditAmount
                If mb_UseFixedWidth Then
                    If au_RowData.Family = cEnum.ExFamily.enuEarnings Or
                        au_RowData.Family = cEnum.ExFamily.enuDirDepBanks Or
                        au_RowData.Family = cEnum.ExFamily.enuFcticaTips Or
                        au_RowData.Family = cEnum.ExFamily.enuCheckBox Or
                        au_RowData.Family = cEnum.ExFamily.enuChecks Or
                        au_RowData.Family = cEnum.ExFamily.enuFlatTax Then
                        If mb_AlignRightAmounts Then
                            ms_Line.Insert(li_FromCol, Format((au_RowData.Amount * mi_Reverser), "0.00").PadLeft(mi_AmountsAR, " "c))
                        Else
                            ms_Line.Insert(li_FromCol, (Format((au_RowData.Amount * mi_Reverser), "0.00")))
                        End If

                    ElseIf au_RowData.Family = cEnum.ExFamily.enuDirectDeposits Or
                        au_RowData.Family = cEnum.ExFamily.enuDeductions Or
                        au_RowData.Family = cEnum.ExFamily.enuTaxesRegular Or
                        au_RowData.Family = cEnum.ExFamily.enuChecksManual Or
                        au_RowData.Family = cEnum.ExFamily.enuSickLeave Or
                        au_RowData.Family = cEnum.ExFamily.enuTaxesSupplemental Then
                        ' Negated values are padded just like positive ones. With mi_AmountsAR at
                        ' 10, the six characters of -50.00 get four leading spaces.
                        If mb_AlignRightAmounts Then
                            ms_Line.Insert(li_FromCol, Format(((au_RowData.Amount * -1) * mi_Reverser), "0.00").PadLeft(mi_AmountsAR, " "c))
                        Else
                            ms_Line.Insert(li_FromCol, (Format(((au_RowData.Amount * -1) * mi_Reverser), "0.00")))
                        End If

                    Else
                        ' Every family named in the debit field's lists also appears in one of the
                        ' credit lists, with the same sign treatment. For those families the debit
                        ' and credit fields therefore write the same text, and only the
                        ' earnings-side families differ between the two.
                        li_Length = li_FromCol - mi_PreviousLength
                        If li_Length < 1 Then li_Length = 0
                        ms_Line.Insert(li_FromCol, Space(li_Length))
                    End If

                Else
                    If au_RowData.Family = cEnum.ExFamily.enuEarnings Or
                        au_RowData.Family = cEnum.ExFamily.enuDirDepBanks Or
                        au_RowData.Family = cEnum.ExFamily.enuFcticaTips Or
                        au_RowData.Family = cEnum.ExFamily.enuCheckBox Or
                        au_RowData.Family = cEnum.ExFamily.enuChecks Or
                        au_RowData.Family = cEnum.ExFamily.enuFlatTax Then
                        ' Written with the stored sign, matching the fixed-width branch.
                        mo_Stream.Write(ms_Quotes & Format((au_RowData.Amount * mi_Reverser), "0.00") & ms_Quotes & ms_Delimiter)
                    ElseIf au_RowData.Family = cEnum.ExFamily.enuDirectDeposits Or
                        au_RowData.Family = cEnum.ExFamily.enuDeductions Or
                        au_RowData.Family = cEnum.ExFamily.enuTaxesRegular Or
                        au_RowData.Family = cEnum.ExFamily.enuChecksManual Or
                        au_RowData.Family = cEnum.ExFamily.enuSickLeave Or
                        au_RowData.Family = cEnum.ExFamily.enuTaxesSupplemental Then
                        ' Negated, matching the fixed-width branch.
                        mo_Stream.Write(ms_Quotes & Format(((au_RowData.Amount * -1) * mi_Reverser), "0.00") & ms_Quotes & ms_Delimiter)
                    Else
                        mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                    End If
                End If

            Case cEnumB.ppExpandExport.ppReExCheckNumber
                If mb_UseFixedWidth Then
                    ' Deduction and tax rows always carry their check number, even when NoEmInfo
                    ' is set. Other categories blank it under NoEmInfo.
                    If au_RowData.Category = cEnumB.ExCategory.cebExDeductions OrElse au_RowData.Category = cEnumB.ExCategory.cebExTaxes Then
                        ms_Line.Insert(li_FromCol, au_RowData.CheckNumber)
                    Else

                        ' For example, a payroll row flagged NoEmInfo loses its check number here,
                        ' while a tax row with the same flag keeps it through the branch above.
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.CheckNumber)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExDeductions OrElse au_RowData.Category = cEnumB.ExCategory.cebExTaxes Then
                        ' Delimited output keeps the same category-first rule, so the two modes
                        ' agree on which rows show a check number.
                        mo_Stream.Write(ms_Quotes & au_RowData.CheckNumber & ms_Quotes & ms_Delimiter)
                    Else
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.CheckNumber & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    End If
                End If

            Case cEnumB.ppExpandExport.ppReExPayFrequencies
                ' NoEmInfo rows get a blank frequency. Payroll rows read Payroll.Frequency, and
                ' every other category reads Form1099Data.Frequency.
                If Not au_RowData.NoEmInfo Then
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        ln_Frequency = au_RowData.Payroll.Frequency
                    Else
                        ln_Frequency = au_RowData.Form1099Data.Frequency
                    End If
                    ' Each recognized member maps to the text cGenB.FrequencyAsString gives for
                    ' that same member. A frequency added elsewhere also needs a Case here, or it
                    ' is written empty.
                    Select Case ln_Frequency
                        ' The stored value 365 is compared as a plain number and written as the
                        ' _365Day text.
                        Case 365
                            ls_Value = cGenB.FrequencyAsString(cEnum.Frequency._365Day)
                        Case cEnum.Frequency._52Wks
                            ls_Value = cGenB.FrequencyAsString(cEnum.Frequency._52Wks)
                        Case cEnum.Frequency._26BiWks
                            ls_Value = cGenB.FrequencyAsString(cEnum.Frequency._26BiWks)
                        Case cEnum.Frequency._24SemiMnths
                            ls_Value = cGenB.FrequencyAsString(cEnum.Frequency._24SemiMnths)
                        Case cEnum.Frequency._12Mnths
                            ls_Value = cGenB.FrequencyAsString(cEnum.Frequency._12Mnths)
                        Case cEnum.Frequency._4Qtrs
                            ls_Value = cGenB.FrequencyAsString(cEnum.Frequency._4Qtrs)
                        Case cEnum.Frequency._2Annuals
                            ls_Value = cGenB.FrequencyAsString(cEnum.Frequency._2Annuals)
                        Case cEnum.Frequency._1Annuals
                            ls_Value = cGenB.FrequencyAsString(cEnum.Frequency._1Annuals)
                        ' An unrecognized frequency writes an empty value. In fixed-width mode
                        ' that inserts nothing, not the gap padding that the NoEmInfo branch adds.
                        Case Else
                            ls_Value = ""
                    End Select
                    ' Frequency text is inserted without padding, so its width in a fixed-width
                    ' record is whatever length FrequencyAsString returns.
                    If mb_UseFixedWidth Then
                        ms_Line.Insert(li_FromCol, ls_Value)
                    Else
                        mo_Stream.Write(ms_Quotes & ls_Value & ms_Quotes & ms_Delimiter)
                    End If
                Else
                    ' NoEmInfo rows take the standard blank: gap padding in fixed width, and an
                    ' empty quoted value with its delimiter in delimited output.
                    If mb_UseFixedWidth Then
                        li_Length = li_FromCol - mi_PreviousLength
                        If li_Length < 1 Then li_Length = 0
                        ms_Line.Insert(li_FromCol, Space(li_Length))
                    Else
                        mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                    End If
                End If

            Case cEnumB.ppExpandExport.ppReExPayWeeks
                ' Only payroll rows have pay weeks, and NoEmInfo is not checked here. Every other
                ' category gets a blank field.
                If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                    If mb_UseFixedWidth Then
                        ' Payroll.Weeks is inserted as stored, with no format or alignment.
                        ms_Line.Insert(li_FromCol, au_RowData.Payroll.Weeks)
                    Else
                        ' The & operator turns Payroll.Weeks into text, so a numeric value of 2 is
                        ' written as "2" between the quotes.
                        mo_Stream.Write(ms_Quotes & au_RowData.Payroll.Weeks & ms_Quotes & ms_Delimiter)
                    End If
                Else
                    ' Deduction, tax and form rows get this blank in both modes.
                    If mb_UseFixedWidth Then
                        li_Length = li_FromCol - mi_PreviousLength
                        If li_Length < 1 Then li_Length = 0
                        ms_Line.Insert(li_FromCol, Space(li_Length))
                    Else
                        mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                    End If
                End If


            Case cEnumB.ppExpandExport.ppReExBeg
                If mb_UseFixedWidth Then
                    ' Payroll rows use the payroll begin date and every other category uses the
                    ' 1099 data. NoEmInfo is not checked.
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        ms_Line.Insert(li_FromCol, Format(au_RowData.Payroll.BeginDate, ms_DateFormat))
                    Else
                        ' Every category other than payroll reads Form1099Data.BeginDate, and that
                        ' includes deductions and taxes.
                        ms_Line.Insert(li_FromCol, Format(au_RowData.Form1099Data.BeginDate, ms_DateFormat))
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        mo_Stream.Write(ms_Quotes & Format(au_RowData.Payroll.BeginDate, ms_DateFormat) & ms_Quotes & ms_Delimiter)
                    Else
                        mo_Stream.Write(ms_Quotes & Format(au_RowData.Form1099Data.BeginDate, ms_DateFormat) & ms_Quotes & ms_Delimiter)
                    End If
                End If

            Case cEnumB.ppExpandExport.ppReExEnd
                If mb_UseFixedWidth Then
                    ' Same split as the begin date: the payroll end date for payroll rows and the
                    ' 1099 end date for all others.
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        ms_Line.Insert(li_FromCol, Format(au_RowData.Payroll.EndDate, ms_DateFormat))
                    Else
                        ms_Line.Insert(li_FromCol, Format(au_RowData.Form1099Data.EndDate, ms_DateFormat))
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        mo_Stream.Write(ms_Quotes & Format(au_RowData.Payroll.EndDate, ms_DateFormat) & ms_Quotes & ms_Delimiter)
                    Else
                        mo_Stream.Write(ms_Quotes & Format(au_RowData.Form1099Data.EndDate, ms_DateFormat) & ms_Quotes & ms_Delimiter)
                    End If
                End If

            Case cEnumB.ppExpandExport.ppReExDateRangeFrom
                If mb_UseFixedWidth Then
                    ' md_DateStart is a run-level value, so it is the same on every record.
                    ms_Line.Insert(li_FromCol, Format(md_DateStart, ms_DateFormat))
                Else
                    mo_Stream.Write(ms_Quotes & Format(md_DateStart, ms_DateFormat) & ms_Quotes & ms_Delimiter)
                End If

            ' md_DateStart and md_DateEnd both go through ms_DateFormat, so the range's start and
            ' end fields always share one text layout.
            Case cEnumB.ppExpandExport.ppReExDateRangeTo
                If mb_UseFixedWidth Then
                    ' md_DateEnd is a run-level value, so it is the same on every record.
                    ms_Line.Insert(li_FromCol, Format(md_DateEnd, ms_DateFormat))
                Else
                    mo_Stream.Write(ms_Quotes & Format(md_DateEnd, ms_DateFormat) & ms_Quotes & ms_Delimiter)
                End If

            Case cEnumB.ppExpandExport.ppReExSystemDate
                If mb_UseFixedWidth Then
                    ' md_SysDate is a run-level value, so every record carries the same system
                    ' date.
                    ms_Line.Insert(li_FromCol, Format(md_SysDate, ms_DateFormat))
                Else
                    mo_Stream.Write(ms_Quotes & Format(md_SysDate, ms_DateFormat) & ms_Quotes & ms_Delimiter)
                End If

            Case cEnumB.ppExpandExport.ppReExRecordNumber
                ' The counter is raised before it is written, so each record-number field writes
                ' one more than the last one written. A layout with two record-number fields gives
                ' them different numbers.
                mi_RecordNumber += 1
                If mb_UseFixedWidth Then
                    ' CStr writes the counter without padding: the ninth record-number field gives
                    ' "9" and the tenth gives "10", so the field grows by one character at each
                    ' power of ten. Nothing in this method resets mi_RecordNumber, so the count
                    ' runs on across records unless other code changes it.
                    ms_Line.Insert(li_FromCol, CStr(mi_RecordNumber))
                Else
                    mo_Stream.Write(ms_Quotes & CStr(mi_RecordNumber) & ms_Quotes & ms_Delimiter)
                End If

            ' In delimited mode the end-of-record string is quoted and followed by ms_Delimiter
            ' like any data field.
            Case cEnumB.ppExpandExport.ppReExRecordEndString
                If mb_UseFixedWidth Then
                    ' ms_EOR and ms_SOR are read here but never changed, so every record carries
                    ' the same start and end strings.
                    ms_Line.Insert(li_FromCol, ms_EOR)
                Else
                    mo_Stream.Write(ms_Quotes & ms_EOR & ms_Quotes & ms_Delimiter)
                End If

            ' The start-of-record string is placed like any other field: by its column in fixed
            ' width, or by header order in delimited output.
            Case cEnumB.ppExpandExport.ppReExRecordStartString
                If mb_UseFixedWidth Then
                    ms_Line.Insert(li_FromCol, ms_SOR)
                Else
                    mo_Stream.Write(ms_Quotes & ms_SOR & ms_Quotes & ms_Delimiter)
                End If

            Case cEnumB.ppExpandExport.ppReExEmNameFull
                ' NoEmInfo is tested first here, before category. That order is what lets
                ' deduction and tax rows fall back to PayeeName below. The separate name-part
                ' fields test category first and have no such fallback.
                If Not au_RowData.NoEmInfo Then
                    ' Payroll rows take the name from Employee, and every other category takes it
                    ' from Recipient. The same split applies to the name, address, SSN and custom
                    ' fields below.
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        ' The "Last First M." layout is built here instead of through FormattedAs.
                        ' Last "AAA", first "BB" and initial "C" give "AAA BB C.". The period is
                        ' appended even when the initial is blank, which gives "AAA BB .".
                        If me_NameFormat = cEnumB.ExNameFormat.naf_LastFirstMiddle Then
                            If mb_UseFixedWidth Then
                                ' Fixed width starts from an empty string, because the line buffer
                                ' needs no quote characters around the name.
                                ls_Value = ""
                            Else
                                ' In delimited mode ls_Value starts with the opening quote. The
                                ' closing quote and the delimiter are added only after the name is
                                ' built.
                                ls_Value = ms_Quotes
                            End If
                            ' Each part is trimmed before joining, so a stored last name "AAA   "
                            ' contributes just "AAA". Only the single spaces added here separate
                            ' the parts.
                            ls_Value += au_RowData.Employee.Name.Last.Trim()
                            ls_Value += " " & au_RowData.Employee.Name.First.Trim()
                            ls_Value += " " & au_RowData.Employee.Name.MiddleInitial.Trim() & "."
                            If mb_UseFixedWidth Then
                                ms_Line.Insert(li_FromCol, ls_Value)
                            Else
                                ' The closing quote and the delimiter are appended only after the
                                ' whole name is built, so the name goes out in a single Write
                                ' call.
                                ls_Value += ms_Quotes & ms_Delimiter
                                mo_Stream.Write(ls_Value)
                            End If
                        Else
                            If mb_UseFixedWidth Then
                                ' Every other name format is handed to FormattedAs with
                                ' me_NameFormat, and its result is written without any trimming
                                ' here.
                                ms_Line.Insert(li_FromCol, au_RowData.Employee.Name.FormattedAs(me_NameFormat))
                            Else
                                mo_Stream.Write(ms_Quotes & au_RowData.Employee.Name.FormattedAs(me_NameFormat) & ms_Quotes & ms_Delimiter)
                            End If
                        End If
                    Else
                        ' Non-payroll rows build the same layout from Recipient.Name, so the
                        ' employee and recipient paths produce names of the same shape.
                        If me_NameFormat = cEnumB.ExNameFormat.naf_LastFirstMiddle Then
                            If mb_UseFixedWidth Then
                                ls_Value = ""
                            Else
                                ls_Value = ms_Quotes
                            End If
                            ls_Value += au_RowData.Recipient.Name.Last.Trim()
                            ls_Value += " " & au_RowData.Recipient.Name.First.Trim()
                            ls_Value += " " & au_RowData.Recipient.Name.MiddleInitial.Trim() & "."
                            If mb_UseFixedWidth Then
                                ms_Line.Insert(li_FromCol, ls_Value)
                            Else
                                ls_Value += ms_Quotes & ms_Delimiter
                                mo_Stream.Write(ls_Value)
                            End If
                        Else
                            If mb_UseFixedWidth Then
                                ' Recipient names in other formats go through the same FormattedAs
                                ' call as employee names.
                                ms_Line.Insert(li_FromCol, au_RowData.Recipient.Name.FormattedAs(me_NameFormat))
                            Else
                                mo_Stream.Write(ms_Quotes & au_RowData.Recipient.Name.FormattedAs(me_NameFormat) & ms_Quotes & ms_Delimiter)
                            End If
                        End If

                    End If
                Else
                    ' Without employee info, deduction and tax rows fall back to PayeeName. It is
                    ' written as stored, whatever me_NameFormat is set to.
                    If au_RowData.Category = cEnumB.ExCategory.cebExDeductions OrElse au_RowData.Category = cEnumB.ExCategory.cebExTaxes Then

                        If mb_UseFixedWidth Then
                            ' PayeeName is inserted untrimmed, unlike the name parts built above.
                            ms_Line.Insert(li_FromCol, au_RowData.PayeeName)
                        Else
                            mo_Stream.Write(ms_Quotes & au_RowData.PayeeName & ms_Quotes & ms_Delimiter)
                        End If
                    Else
                        ' Payroll and form rows flagged NoEmInfo get only gap padding here, with
                        ' no name text.
                        If mb_UseFixedWidth Then
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then
                                li_Length = 0
                            End If
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        Else
                            If me_NameFormat = cEnumB.ExNameFormat.naf_LastFirstMiddle Then
                                ' With the Last First Middle format, a blank name is written as a
                                ' single space between the quotes instead of an empty value.
                                ls_Value = " "
                            Else
                                ls_Value = ""

                            End If
                            mo_Stream.Write(ms_Quotes & ls_Value & ms_Quotes & ms_Delimiter)
                        End If
                    End If
                End If


            Case cEnumB.ppExpandExport.ppReExEmployeeFirstName
                If mb_UseFixedWidth Then

                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            ' Name parts are trimmed before they are written. Suffix, address and
                            ' identifier fields below are written untrimmed.
                            ms_Line.Insert(li_FromCol, au_RowData.Employee.Name.First.Trim())
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Recipient.Name.First.Trim())
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            ' Delimited output trims the same way, so a stored first name "BB  "
                            ' is written as "BB" between the quotes.
                            mo_Stream.Write(ms_Quotes & au_RowData.Employee.Name.First.Trim() & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)

                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Recipient.Name.First.Trim() & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)

                        End If
                    End If
                End If


            Case cEnumB.ppExpandExport.ppReExEmployeeLastName
                If mb_UseFixedWidth Then
                    ' Under NoEmInfo a deduction or tax row gets a blank last name here, whereas
                    ' the full-name field gives the same row its PayeeName.
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Employee.Name.Last.Trim())
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Recipient.Name.Last.Trim())
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Employee.Name.Last.Trim() & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)

                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Recipient.Name.Last.Trim() & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)

                        End If
                    End If
                End If

            ' Middle is the full middle name. It is separate from MiddleInitial, which the next
            ' case and the hand-built full name use.
            Case cEnumB.ppExpandExport.ppReExEmployeeMiddleName
                If mb_UseFixedWidth Then
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Employee.Name.Middle.Trim())
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Recipient.Name.Middle.Trim())
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Employee.Name.Middle.Trim() & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)

                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Recipient.Name.Middle.Trim() & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)

                        End If
                    End If
                End If

            ' No period is added here, unlike the hand-built full name, which appends "." after
            ' the initial.
            Case cEnumB.ppExpandExport.ppReExEmployeeMiddleInitial
                If mb_UseFixedWidth Then
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Employee.Name.MiddleInitial.Trim())
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Recipient.Name.MiddleInitial.Trim())
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Employee.Name.MiddleInitial.Trim() & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)

                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Recipient.Name.MiddleInitial.Trim() & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)

                        End If
                    End If
                End If

            ' Suffix is not part of the hand-built full name, so a layout that needs it has to
            ' include this field separately.
            Case cEnumB.ppExpandExport.ppReExEmployeeSuffix
                If mb_UseFixedWidth Then
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Employee.Name.Suffix)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Recipient.Name.Suffix)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Employee.Name.Suffix & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)

                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Recipient.Name.Suffix & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)

                        End If
                    End If
                End If

            ' Address fields follow the first-name pattern: NoEmInfo blanks them for every
            ' category, with no PayeeName fallback.
            Case cEnumB.ppExpandExport.ppReExEmAddressLine1
                If mb_UseFixedWidth Then
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Employee.Address.Street1)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Recipient.Address.Street1)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Employee.Address.Street1 & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Recipient.Address.Street1 & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    End If
                End If

            ' An empty Street2 inserts an empty string in fixed width, which adds no gap padding,
            ' unlike the NoEmInfo blank. The same holds for any field in this method whose stored
            ' value is empty.
            Case cEnumB.ppExpandExport.ppReExEmAddressLine2
                If mb_UseFixedWidth Then
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Employee.Address.Street2)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Recipient.Address.Street2)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Employee.Address.Street2 & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Recipient.Address.Street2 & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    End If
                End If

            Case cEnumB.ppExpandExport.ppReExEmAddressLine1and2
                If mb_UseFixedWidth Then
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            ' Street2 is appended after ", " only when it is non-blank after
                            ' trimming, but it is written untrimmed. "1 Main St" with "Apt 2"
                            ' gives "1 Main St, Apt 2", and a blank Street2 gives "1 Main St"
                            ' alone.
                            If au_RowData.Employee.Address.Street2.Trim() <> "" Then
                                ' The two streets are joined with a literal comma and space, so in
                                ' delimited mode that comma sits inside the quotes of this one
                                ' field.
                                ms_Line.Insert(li_FromCol, au_RowData.Employee.Address.Street1 & ", " & au_RowData.Employee.Address.Street2)
                            Else
                                ms_Line.Insert(li_FromCol, au_RowData.Employee.Address.Street1)
                            End If
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            If au_RowData.Recipient.Address.Street2.Trim() <> "" Then
                                ms_Line.Insert(li_FromCol, au_RowData.Recipient.Address.Street1 & ", " & au_RowData.Recipient.Address.Street2)
                            Else
                                ms_Line.Insert(li_FromCol, au_RowData.Recipient.Address.Street1)
                            End If
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            ' The quoted value is written in two parts: the opening quote and
                            ' Street1 first, then either ", " plus Street2 or nothing. Both
                            ' branches finish with the closing quote and the delimiter.
                            mo_Stream.Write(ms_Quotes & au_RowData.Employee.Address.Street1)
                            ' This test runs after Street1 has already been written. With Street1
                            ' "1 Main St" and a blank Street2, the two writes give the opening
                            ' quote and "1 Main St", then the closing quote and the delimiter: the
                            ' same text a single Write would give.
                            If au_RowData.Employee.Address.Street2.Trim() <> "" Then
                                mo_Stream.Write(", " & au_RowData.Employee.Address.Street2 & ms_Quotes & ms_Delimiter)
                            Else
                                mo_Stream.Write(ms_Quotes & ms_Delimiter)
                            End If
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            ' Recipient rows use the same two-part write, so both branches end the
                            ' field with the closing quote and one delimiter.
                            mo_Stream.Write(ms_Quotes & au_RowData.Recipient.Address.Street1)
                            If au_RowData.Recipient.Address.Street2.Trim() <> "" Then
                                mo_Stream.Write(", " & au_RowData.Recipient.Address.Street2 & ms_Quotes & ms_Delimiter)
                            Else
                                mo_Stream.Write(ms_Quotes & ms_Delimiter)
                            End If
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    End If
                End If

            Case cEnumB.ppExpandExport.ppReExEmAddressCity
                If mb_UseFixedWidth Then
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            ' City is written alone and untrimmed. The combined city, state and
                            ' postal code comes from the CityStateZip field instead.
                            ms_Line.Insert(li_FromCol, au_RowData.Employee.Address.City)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Recipient.Address.City)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Employee.Address.City & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Recipient.Address.City & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    End If
                End If

            Case cEnumB.ppExpandExport.ppReExEmAddressState
                If mb_UseFixedWidth Then
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            ' State is written as stored, with no case change or length limit
                            ' applied here.
                            ms_Line.Insert(li_FromCol, au_RowData.Employee.Address.State)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Recipient.Address.State)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Employee.Address.State & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Recipient.Address.State & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    End If
                End If

            Case cEnumB.ppExpandExport.ppReExEmAddressPostalCode
                If mb_UseFixedWidth Then
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            ' The postal code is inserted as held, with no digit formatting or
                            ' separator handling here.
                            ms_Line.Insert(li_FromCol, au_RowData.Employee.Address.PostalCode)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Recipient.Address.PostalCode)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Employee.Address.PostalCode & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Recipient.Address.PostalCode & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    End If
                End If

            Case cEnumB.ppExpandExport.ppReExEmAddressCityStateZip
                If mb_UseFixedWidth Then
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            ' CityStateZip is written as the address object returns it, with no
                            ' separator added here.
                            ms_Line.Insert(li_FromCol, au_RowData.Employee.Address.CityStateZip)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Recipient.Address.CityStateZip)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            ' Delimited output takes CityStateZip as the address returns it, the
                            ' same text the fixed-width branch inserts.
                            mo_Stream.Write(ms_Quotes & au_RowData.Employee.Address.CityStateZip & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Recipient.Address.CityStateZip & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    End If
                End If

            Case cEnumB.ppExpandExport.ppReExCountry
                If mb_UseFixedWidth Then
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            ' Country is written as stored; a blank country inserts an empty
                            ' string, not gap padding.
                            ms_Line.Insert(li_FromCol, au_RowData.Employee.Address.Country)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Recipient.Address.Country)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Employee.Address.Country & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Recipient.Address.Country & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    End If
                End If


            Case cEnumB.ppExpandExport.ppReExEmployeeNumber
                If mb_UseFixedWidth Then
                    ' Employee numbers exist only for payroll rows. Every other category always
                    ' gets a blank field.
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Employee.EmNumber)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    Else
                        li_Length = li_FromCol - mi_PreviousLength
                        If li_Length < 1 Then li_Length = 0
                        ms_Line.Insert(li_FromCol, Space(li_Length))
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            ' Delimited output writes EmNumber as stored between the quotes, with
                            ' no padding or alignment.
                            mo_Stream.Write(ms_Quotes & au_RowData.Employee.EmNumber & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)

                        End If
                    Else
                        mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                    End If
                End If

            Case cEnumB.ppExpandExport.ppReExSsnOrTin
                If mb_UseFixedWidth Then
                    ' Payroll rows write Employee.SSAN and other categories write Recipient.SSAN.
                    ' NoEmInfo blanks both.
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            ' The identifier is written exactly as held in SSAN, with no
                            ' reformatting applied here.
                            ms_Line.Insert(li_FromCol, au_RowData.Employee.SSAN)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Recipient.SSAN)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Employee.SSAN & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Recipient.SSAN & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    End If
                End If

            Case cEnumB.ppExpandExport.ppReExEmployerEIN
                If mb_UseFixedWidth Then
                    ' Payroll rows always get a blank EIN. Only non-payroll recipients carry
                    ' FederalEIN, and NoEmInfo blanks it.
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        li_Length = li_FromCol - mi_PreviousLength
                        If li_Length < 1 Then li_Length = 0
                        ms_Line.Insert(li_FromCol, Space(li_Length))
                    Else
                        If Not au_RowData.NoEmInfo Then
                            ' FederalEIN is written as stored. In both modes it appears only for
                            ' non-payroll rows without NoEmInfo.
                            ms_Line.Insert(li_FromCol, au_RowData.Recipient.FederalEIN)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                    Else
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Recipient.FederalEIN & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    End If
                End If

            Case cEnumB.ppExpandExport.ppReExRec1099Type
                If mb_UseFixedWidth Then
                    ' The form type is written only for non-payroll rows, as the text from
                    ' Form1099TypeAsString.
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        li_Length = li_FromCol - mi_PreviousLength
                        If li_Length < 1 Then li_Length = 0
                        ms_Line.Insert(li_FromCol, Space(li_Length))
                    Else
                        If Not au_RowData.NoEmInfo Then
                            ' cGenB.Form1099TypeAsString turns the recipient's FormType into text,
                            ' and that text, not the numeric type, goes into the record.
                            ls_Value = cGenB.Form1099TypeAsString(au_RowData.Recipient.FormType)
                            ms_Line.Insert(li_FromCol, ls_Value)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                    Else
                        If Not au_RowData.NoEmInfo Then
                            ls_Value = cGenB.Form1099TypeAsString(au_RowData.Recipient.FormType)
                            mo_Stream.Write(ms_Quotes & ls_Value & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    End If
                End If
            Case cEnumB.ppExpandExport.ppReExRecAccount
                If mb_UseFixedWidth Then
                    ' Recipient account, blank for payroll rows and under NoEmInfo.
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        li_Length = li_FromCol - mi_PreviousLength
                        If li_Length < 1 Then li_Length = 0
                        ms_Line.Insert(li_FromCol, Space(li_Length))
                    Else
                        If Not au_RowData.NoEmInfo Then
                            ' Recipient.Account is the recipient's own value. It is unrelated to
                            ' the account the primary-account field looks up through mo_Ex and
                            ' clsExAccount.
                            ms_Line.Insert(li_FromCol, au_RowData.Recipient.Account)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                    Else
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Recipient.Account & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    End If
                End If

            Case cEnumB.ppExpandExport.ppReX1099to1220Ext2006ContractNo
                If mb_UseFixedWidth Then
                    ' Recipient contract, blank for payroll rows and under NoEmInfo.
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        li_Length = li_FromCol - mi_PreviousLength
                        If li_Length < 1 Then li_Length = 0
                        ms_Line.Insert(li_FromCol, Space(li_Length))
                    Else
                        If Not au_RowData.NoEmInfo Then
                            ' This field type writes Recipient.Contract in both output modes, with
                            ' the same payroll and NoEmInfo blanks as the recipient account field.
                            ms_Line.Insert(li_FromCol, au_RowData.Recipient.Contract)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                    Else
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Recipient.Contract & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    End If
                End If

            Case cEnumB.ppExpandExport.ppReExBadge
                If mb_UseFixedWidth Then
                    ' Badges exist only for payroll rows. Every other category always gets a blank
                    ' field.
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Employee.Badge)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    Else
                        li_Length = li_FromCol - mi_PreviousLength
                        If li_Length < 1 Then li_Length = 0
                        ms_Line.Insert(li_FromCol, Space(li_Length))
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            ' Delimited badges follow the fixed-width rule and are written only
                            ' for payroll rows without NoEmInfo.
                            mo_Stream.Write(ms_Quotes & au_RowData.Employee.Badge & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    Else
                        mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                    End If
                End If

            ' The field types count from 1 but the properties count from 0: ppReEx1 writes Custom0
            ' and ppReEx8 writes Custom7. The same offset applies to every custom field below.
            Case cEnumB.ppExpandExport.ppReEx1
                If mb_UseFixedWidth Then
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            ' Custom values are written as stored, for Employee and Recipient
                            ' alike, with no trim and no placeholder replacement.
                            ms_Line.Insert(li_FromCol, au_RowData.Employee.Custom0)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Recipient.Custom0)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Employee.Custom0 & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Recipient.Custom0 & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    End If
                End If

            Case cEnumB.ppExpandExport.ppReEx2
                If mb_UseFixedWidth Then
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Employee.Custom1)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Recipient.Custom1)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Employee.Custom1 & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Recipient.Custom1 & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    End If
                End If

            Case cEnumB.ppExpandExport.ppReEx3
                If mb_UseFixedWidth Then
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Employee.Custom2)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Recipient.Custom2)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Employee.Custom2 & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Recipient.Custom2 & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    End If
                End If

            Case cEnumB.ppExpandExport.ppReEx4
                If mb_UseFixedWidth Then
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Employee.Custom3)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Recipient.Custom3)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Employee.Custom3 & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Recipient.Custom3 & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    End If
                End If

            Case cEnumB.ppExpandExport.ppReEx5
                If mb_UseFixedWidth Then
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Employee.Custom4)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Recipient.Custom4)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Employee.Custom4 & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Recipient.Custom4 & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    End If
                End If

            Case cEnumB.ppExpandExport.ppReEx6
                If mb_UseFixedWidth Then
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Employee.Custom5)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Recipient.Custom5)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Employee.Custom5 & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Recipient.Custom5 & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    End If
                End If

            Case cEnumB.ppExpandExport.ppReEx7
                If mb_UseFixedWidth Then
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Employee.Custom6)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Recipient.Custom6)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Employee.Custom6 & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Recipient.Custom6 & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                        End If
                    End If
                End If

            Case cEnumB.ppExpandExport.ppReEx8
                If mb_UseFixedWidth Then
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Employee.Custom7)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            ms_Line.Insert(li_FromCol, au_RowData.Recipient.Custom7)
                        Else
                            li_Length = li_FromCol - mi_PreviousLength
                            If li_Length < 1 Then li_Length = 0
                            ms_Line.Insert(li_FromCol, Space(li_Length))
                        End If
                    End If
                Else
                    If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Employee.Custom7 & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)

                        End If
                    Else
                        If Not au_RowData.NoEmInfo Then
                            mo_Stream.Write(ms_Quotes & au_RowData.Recipient.Custom7 & ms_Quotes & ms_Delimiter)
                        Else
                            mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)

                        End If
                    End If
                End If

            Case cEnumB.ppExpandExport.ppReExChkJobTitle
                ' Payroll rows use the check's own job under the check-job modifier and
                ' Payroll.IdDp otherwise. Form rows make the same choice with Form1099Data.IdDp.
                ' Any other category gets "<None>", which the placeholder rules below then
                ' replace.
                If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                    If me_Modifier = cEnumB.ExModifier.ppmCheckJob Then
                        li_HeadJob = au_RowData.IdJob
                    Else
                        li_HeadJob = au_RowData.Payroll.IdDp
                    End If
                    ' GetTitle is asked for a Department-type job even when the id comes from the
                    ' check's own IdJob under the check-job modifier.
                    ls_Value = clsCoJob.GetTitle(li_HeadJob, cEnum.JobType.Department)
                ElseIf au_RowData.Category = cEnumB.ExCategory.cebExForms Then
                    If me_Modifier = cEnumB.ExModifier.ppmCheckJob Then
                        li_HeadJob = au_RowData.IdJob
                    Else
                        li_HeadJob = au_RowData.Form1099Data.IdDp
                    End If
                    ' Form rows go through the same Department lookup, using Form1099Data.IdDp
                    ' unless the check-job modifier applies.
                    ls_Value = clsCoJob.GetTitle(li_HeadJob, cEnum.JobType.Department)
                Else
                    ls_Value = "<None>"
                End If

                ' When both mb_LeaveOneJobBlank and mb_OKItemBlank are set, the value is blanked
                ' before any placeholder check, whatever the lookup returned.
                If mb_LeaveOneJobBlank And mb_OKItemBlank Then
                    ' Either flag alone changes nothing here. With mb_LeaveOneJobBlank on and
                    ' mb_OKItemBlank off, the lookup result still goes through the placeholder
                    ' rules.
                    ls_Value = ""
                Else
                    ' Placeholder replacement is skipped when jobs are exported as abbreviations,
                    ' so a literal "<None>" can reach the output in that setting. Otherwise
                    ' "<None>" or "No Department", compared after trimming, becomes
                    ' ms_ExportNoJobsText for the customer-reserved setting and an empty string
                    ' for every other setting.
                    If me_ExportJobsAs <> cEnumB.ppExpandExport.ppReExTitleAbbreviation Then
                        ' Trim affects only the comparison. A title that passes is written with
                        ' its original spacing, so " Sales " keeps its spaces.
                        If ls_Value.Trim = "<None>" OrElse ls_Value.Trim = "No Department" Then
                            If me_ExportJobsAs = cEnumB.ppExpandExport.ppReExTitleCustomerReserved Then
                                ' Under the customer-reserved setting, the placeholder becomes
                                ' whatever text ms_ExportNoJobsText holds for the run.
                                ls_Value = ms_ExportNoJobsText
                            Else
                                ls_Value = ""
                            End If
                        End If
                    End If
                End If

                ' The result is written even when it is empty, so the column stays in place.
                If mb_UseFixedWidth Then
                    ms_Line.Insert(li_FromCol, ls_Value)
                Else
                    mo_Stream.Write(ms_Quotes & ls_Value & ms_Quotes & ms_Delimiter)
                End If

            Case cEnumB.ppExpandExport.ppReExChkJobAbbrev
                If au_RowData.Category = cEnumB.ExCategory.cebExPayroll Then
                    If me_Modifier = cEnumB.ExModifier.ppmCheckJob Then
                        li_HeadJob = au_RowData.IdJob
                    Else
                        li_HeadJob = au_RowData.Payroll.IdDp
                    End If
                    ' Same job choice as the title field, returning the abbreviation instead of
                    ' the title.
                    ls_Value = clsCoJob.GetAbbreviation(li_HeadJob, cEnum.JobType.Department)
                ElseIf au_RowData.Category = cEnumB.ExCategory.cebExForms Then
                    If me_Modifier = cEnumB.ExModifier.ppmCheckJob Then
                        li_HeadJob = au_RowData.IdJob
                    Else
                        li_HeadJob = au_RowData.Form1099Data.IdDp
                    End If
                    ' For form rows the abbreviation lookup uses Form1099Data.IdDp, as the title
                    ' field does.
                    ls_Value = clsCoJob.GetAbbreviation(li_HeadJob, cEnum.JobType.Department)
                Else
                    ls_Value = "<None>"
                End If

                If mb_LeaveOneJobBlank And mb_OKItemBlank Then
                    ls_Value = ""
                Else
                    ' Same placeholder rules as the title field: skipped for the abbreviation
                    ' setting, otherwise "<None>" and "No Department" become ms_ExportNoJobsText
                    ' or an empty string.
                    If me_ExportJobsAs <> cEnumB.ppExpandExport.ppReExTitleAbbreviation Then
                        ' For example, with me_ExportJobsAs at a setting other than abbreviation
                        ' or customer-reserved, an abbreviation result of "No Department" is
                        ' written as an empty field.
                        If ls_Value.Trim = "<None>" OrElse ls_Value.Trim = "No Department" Then
                            If me_ExportJobsAs = cEnumB.ppExpandExport.ppReExTitleCustomerReserved Then
                                ls_Value = ms_ExportNoJobsText
                            Else
                                ls_Value = ""
                            End If
                        End If
                    End If
                End If

                If mb_UseFixedWidth Then
                    ms_Line.Insert(li_FromCol, ls_Value)
                Else
                    mo_Stream.Write(ms_Quotes & ls_Value & ms_Quotes & ms_Delimiter)
                End If

            Case cEnumB.ppExpandExport.ppReExHdJobTitle
                ' Deduction and tax rows have no CHJ1 job and start from "<None>". All other
                ' categories look up the CHJ1 title.
                If au_RowData.Category = cEnumB.ExCategory.cebExDeductions OrElse
                    au_RowData.Category = cEnumB.ExCategory.cebExTaxes Then
                    ls_Value = "<None>"
                Else
                    ' Unlike the check-job fields, the CHJ1 title ignores me_Modifier and always
                    ' looks up IdJobCHJ1 as a JobCHJ1 job.
                    ls_Value = clsCoJob.GetTitle(au_RowData.IdJobCHJ1, cEnum.JobType.JobCHJ1)
                End If

                If mb_LeaveOneJobBlank And mb_OKItemBlank Then
                    ls_Value = ""
                Else
                    If me_ExportJobsAs <> cEnumB.ppExpandExport.ppReExTitleAbbreviation Then
                        ' For CHJ1 the lookup's own placeholder is "No Job Code", checked
                        ' alongside "<None>".
                        If ls_Value.Trim = "<None>" OrElse ls_Value.Trim = "No Job Code" Then
                            ' Each case tests only its own placeholders. Here "No Job Code" is
                            ' replaced, while "No Department" or "No Job Class" would pass through
                            ' unchanged.
                            If me_ExportJobsAs = cEnumB.ppExpandExport.ppReExTitleCustomerReserved Then
                                ls_Value = ms_ExportNoJobsText
                            Else
                                ls_Value = ""
                            End If
                        End If
                    End If
                End If

                If mb_UseFixedWidth Then
                    ms_Line.Insert(li_FromCol, ls_Value)
                Else
                    mo_Stream.Write(ms_Quotes & ls_Value & ms_Quotes & ms_Delimiter)
                End If

            Case cEnumB.ppExpandExport.ppReExHdJobAbbrev
                If au_RowData.Category = cEnumB.ExCategory.cebExDeductions OrElse
                    au_RowData.Category = cEnumB.ExCategory.cebExTaxes Then
                    ' A tax row with me_ExportJobsAs at the abbreviation setting writes "<None>"
                    ' literally for this field, since the placeholder rules are skipped for that
                    ' setting.
                    ls_Value = "<None>"
                Else
                    ' Same CHJ1 rules as the title field, returning the abbreviation.
                    ls_Value = clsCoJob.GetAbbreviation(au_RowData.IdJobCHJ1, cEnum.JobType.JobCHJ1)
                End If

                If mb_LeaveOneJobBlank And mb_OKItemBlank Then
                    ls_Value = ""
                Else
                    If me_ExportJobsAs <> cEnumB.ppExpandExport.ppReExTitleAbbreviation Then
                        If ls_Value.Trim = "<None>" OrElse ls_Value.Trim = "No Job Code" Then
                            If me_ExportJobsAs = cEnumB.ppExpandExport.ppReExTitleCustomerReserved Then
                                ls_Value = ms_ExportNoJobsText
                            Else
                                ls_Value = ""
                            End If
                        End If
                    End If
                End If

                If mb_UseFixedWidth Then
                    ms_Line.Insert(li_FromCol, ls_Value)
                Else
                    mo_Stream.Write(ms_Quotes & ls_Value & ms_Quotes & ms_Delimiter)
                End If

            Case cEnumB.ppExpandExport.ppReExHdJobClassTitle
                ' CHJ2 fields follow the CHJ1 rules, with "No Job Class" as the placeholder.
                If au_RowData.Category = cEnumB.ExCategory.cebExDeductions OrElse
                    au_RowData.Category = cEnumB.ExCategory.cebExTaxes Then
                    ls_Value = "<None>"
                Else
                    ' IdJobCHJ2 is looked up as a JobCHJ2 job, whatever me_Modifier is.
                    ls_Value = clsCoJob.GetTitle(au_RowData.IdJobCHJ2, cEnum.JobType.JobCHJ2)
                End If

                If mb_LeaveOneJobBlank And mb_OKItemBlank Then
                    ls_Value = ""
                Else
                    If me_ExportJobsAs <> cEnumB.ppExpandExport.ppReExTitleAbbreviation Then
                        If ls_Value.Trim = "<None>" OrElse ls_Value.Trim = "No Job Class" Then
                            If me_ExportJobsAs = cEnumB.ppExpandExport.ppReExTitleCustomerReserved Then
                                ls_Value = ms_ExportNoJobsText
                            Else
                                ls_Value = ""
                            End If
                        End If
                    End If
                End If

                If mb_UseFixedWidth Then
                    ms_Line.Insert(li_FromCol, ls_Value)
                Else
                    mo_Stream.Write(ms_Quotes & ls_Value & ms_Quotes & ms_Delimiter)
                End If

            Case cEnumB.ppExpandExport.ppReExHdJobClassAbbrev
                If au_RowData.Category = cEnumB.ExCategory.cebExDeductions OrElse
                    au_RowData.Category = cEnumB.ExCategory.cebExTaxes Then
                    ls_Value = "<None>"
                Else
                    ' Every category except deductions and taxes gets this abbreviation lookup,
                    ' payroll and form rows alike.
                    ls_Value = clsCoJob.GetAbbreviation(au_RowData.IdJobCHJ2, cEnum.JobType.JobCHJ2)
                End If

                If mb_LeaveOneJobBlank And mb_OKItemBlank Then
                    ls_Value = ""
                Else
                    If me_ExportJobsAs <> cEnumB.ppExpandExport.ppReExTitleAbbreviation Then
                        If ls_Value.Trim = "<None>" OrElse ls_Value.Trim = "No Job Class" Then
                            If me_ExportJobsAs = cEnumB.ppExpandExport.ppReExTitleCustomerReserved Then
                                ls_Value = ms_ExportNoJobsText
                            Else
                                ls_Value = ""
                            End If
                        End If
                    End If
                End If

                If mb_UseFixedWidth Then
                    ms_Line.Insert(li_FromCol, ls_Value)
                Else
                    mo_Stream.Write(ms_Quotes & ls_Value & ms_Quotes & ms_Delimiter)
                End If

            Case cEnumB.ppExpandExport.ppReExHdJobCategoryTitle
                ' CHJ3 fields follow the CHJ1 rules, with "No Job Category" as the placeholder.
                If au_RowData.Category = cEnumB.ExCategory.cebExDeductions OrElse
                    au_RowData.Category = cEnumB.ExCategory.cebExTaxes Then
                    ls_Value = "<None>"
                Else
                    ' IdJobCHJ3 is looked up as a JobCHJ3 job, whatever me_Modifier is. The result
                    ' then meets the "No Job Category" placeholder test below.
                    ls_Value = clsCoJob.GetTitle(au_RowData.IdJobCHJ3, cEnum.JobType.JobCHJ3)
                End If

                If mb_LeaveOneJobBlank And mb_OKItemBlank Then
                    ls_Value = ""
                Else
                    If me_ExportJobsAs <> cEnumB.ppExpandExport.ppReExTitleAbbreviation Then
                        If ls_Value.Trim = "<None>" OrElse ls_Value.Trim = "No Job Category" Then
                            If me_ExportJobsAs = cEnumB.ppExpandExport.ppReExTitleCustomerReserved Then
                                ls_Value = ms_ExportNoJobsText
                            Else
                                ls_Value = ""
                            End If
                        End If
                    End If
                End If

                If mb_UseFixedWidth Then
                    ms_Line.Insert(li_FromCol, ls_Value)
                Else
                    mo_Stream.Write(ms_Quotes & ls_Value & ms_Quotes & ms_Delimiter)
                End If

            Case cEnumB.ppExpandExport.ppReExHdJobCategoryAbbrev
                If au_RowData.Category = cEnumB.ExCategory.cebExDeductions OrElse
                    au_RowData.Category = cEnumB.ExCategory.cebExTaxes Then
                    ls_Value = "<None>"
                Else
                    ' The same CHJ3 id is used here, and the lookup returns the abbreviation
                    ' instead of the title.
                    ls_Value = clsCoJob.GetAbbreviation(au_RowData.IdJobCHJ3, cEnum.JobType.JobCHJ3)
                End If

                If mb_LeaveOneJobBlank And mb_OKItemBlank Then
                    ls_Value = ""
                Else
                    If me_ExportJobsAs <> cEnumB.ppExpandExport.ppReExTitleAbbreviation Then
                        If ls_Value.Trim = "<None>" OrElse ls_Value.Trim = "No Job Category" Then
                            If me_ExportJobsAs = cEnumB.ppExpandExport.ppReExTitleCustomerReserved Then
                                ls_Value = ms_ExportNoJobsText
                            Else
                                ls_Value = ""
                            End If
                        End If
                    End If
                End If

                If mb_UseFixedWidth Then
                    ms_Line.Insert(li_FromCol, ls_Value)
                Else
                    mo_Stream.Write(ms_Quotes & ls_Value & ms_Quotes & ms_Delimiter)
                End If

            ' An unhandled field type still writes a blank field. Delimited output keeps one value
            ' and one delimiter for this header, and fixed-width output keeps its gap padding.
            Case Else
                If mb_UseFixedWidth Then
                    li_Length = li_FromCol - mi_PreviousLength
                    If li_Length < 1 Then li_Length = 0
                    ms_Line.Insert(li_FromCol, Space(li_Length))
                Else
                    mo_Stream.Write(ms_Quotes & ms_Quotes & ms_Delimiter)
                End If


        End Select

        ' This field's start column becomes the reference for the next blank field's padding. That
        ' padding is the next column minus this value, so it only comes out positive when headers
        ' are processed in ascending column order. A header at or left of the previous one gets no
        ' padding.
        mi_PreviousLength = li_FromCol

    End Sub

End Class
