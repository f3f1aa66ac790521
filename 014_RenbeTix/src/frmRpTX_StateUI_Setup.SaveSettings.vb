' Persists the report-setup dialog's entries: Save reads which report is active from
' modMain.go_RpController and writes the dialog's controls into modMain.go_Company as string-keyed
' settings. Control runs in one pass. A quarter prefix is built from the controller's end date,
' and the three monthly employee counts go to a section built from the controller's State. A
' Select on the controller's Identifier then writes that report's own amounts, flags, dates and
' choices, mostly to the section named by the controller's Tag, and three checkbox flags close
' every save. The controller must already hold the state, tag, identifier and end date before Save
' runs, because every section and key is built from them. The shared boxes txt0 to txt4 and the
' picker dtpDateDue are reused by many reports, so the key a box feeds depends on which branch
' runs, and in most cases anything that does not parse is stored as "0".
Partial Public Class frmRpTX_StateUI_Setup
    Inherits System.Windows.Forms.Form


#Region "Read/Write Data Controls"

#Region "Reading GUI to Variables"

#End Region

#Region "Populate Control from Variables"

#End Region

#Region "Clear Controls"

#End Region


    ''' <summary>
    ''' Copies the dialog's fields into the company settings for the report chosen by
    ''' go_RpController. Quarter-prefixed keys keep each quarter's values apart. Keys written
    ''' without the prefix are shared by all quarters and keep only the last save. Each key is
    ''' written as soon as it is read, so an exception part way through leaves the earlier keys
    ''' already saved.
    ''' </summary>
    Private Sub Save()
        ' The employee counts and the C1/C3 amounts are written under this name-based section.
        ' Every other case writes to the controller's Tag section, so a loader must read each key
        ' from the section it was written to.
        Dim s_Name As String = "TX_" & modMain.go_RpController.State & "_StateUI"
        ' Every key's value passes through this one String. Integer and Decimal results become
        ' text when assigned. A branch that writes without assigning first stores whatever the
        ' previous step left here.
        Dim s_Value As String
        ' Every section name below is "Report:" plus a bare name, so a Tag of X gives the section
        ' "Report:X" for the case-specific keys and for the closing flags.
        Dim s_Tag As String = modMain.go_RpController.Tag  'Report Section setting file
        ' Built once and reused for every key, so all quarter-prefixed keys from one call land in
        ' the same quarter even if the controller's DateEnd changes while Save is running.
        Dim s_Quarter As String

        ' The prefix ends with a space so a field name can be appended directly. If Quarter
        ' returns 2, "Credit" is saved as "Qtr 2 Credit". The quarter comes from the period end
        ' date, so a period that crosses quarters files under the quarter it ends in.
        s_Quarter = "Qtr " & Support.cGen.Quarter(modMain.go_RpController.DateEnd) & " "

        'Employee Count 
        If IsNumeric(txtMonth1.Text) = True Then
            ' IsNumeric accepts culture-formatted text such as "1,200" or "12.5". CInt rounds half
            ' to even, so "12.5" stores 12 and "13.5" stores 14. A number outside the Int32 range
            ' passes IsNumeric but makes CInt throw, which ends Save at this point.
            s_Value = CInt(txtMonth1.Text)
        Else
            ' Blank or non-numeric text is saved as "0", so an empty box and an explicit zero
            ' cannot be told apart later.
            s_Value = "0"
        End If
        ' The counts are written before the Select, so they are saved for every identifier whether
        ' or not its report uses them.
        modMain.go_Company.SaveSettingYear("Report:" & s_Name, s_Quarter & "Month 1 Employee Count", s_Value)
        ' Month 2 repeats the month 1 gate on its own box, so each month parses on its own. A
        ' blank Month 2 stores "0" while valid Month 1 and Month 3 entries are still saved.
        If IsNumeric(txtMonth2.Text) = True Then
            ' An entry such as "1,200" passes IsNumeric in a culture that groups with commas, and
            ' CInt returns 1200, so the stored text is "1200" without the separator.
            s_Value = CInt(txtMonth2.Text)
        Else
            ' An empty Month 2 box fails IsNumeric, so "0" is written over any count saved earlier
            ' for this quarter instead of leaving it in place.
            s_Value = "0"
        End If
        ' With quarter 3 this writes the key "Qtr 3 Month 2 Employee Count" into the section
        ' "Report:TX_" plus State plus "_StateUI", the same section the other two months use.
        modMain.go_Company.SaveSettingYear("Report:" & s_Name, s_Quarter & "Month 2 Employee Count", s_Value)
        If IsNumeric(txtMonth3.Text) = True Then
            ' Month 3 is the last value placed in s_Value before the Select, so a branch that
            ' writes s_Value without assigning it first stores this count.
            s_Value = CInt(txtMonth3.Text)
        Else
            s_Value = "0"
        End If
        ' The three count keys share one section and differ only in the month number, so a reader
        ' can build them as "Month " & n & " Employee Count" for n from 1 to 3 after the quarter
        ' prefix.
        modMain.go_Company.SaveSettingYear("Report:" & s_Name, s_Quarter & "Month 3 Employee Count", s_Value)

        'TX-C1 - Texas UI Contribution Return
        Select Case modMain.go_RpController.Identifier
            ' C1 and C3 share one layout: txt0 is Credit, txt1 is Interest, txt2 is Penalty.
            Case Support.cEnumR.RpIdentifier.TX_UI_C1, Support.cEnumR.RpIdentifier.TX_UI_C3
                ' Only three keys are written for these two identifiers, and all of them go to the
                ' name-based section. The Tag section gets nothing from this branch apart from the
                ' closing flags.
                If IsNumeric(txt0.Text) = True Then
                    ' s_Value is a String, so the Decimal is turned back into text in the current
                    ' culture's number format. Values saved under one culture may not parse under
                    ' another. A number too large for Decimal passes IsNumeric but makes CDec
                    ' throw.
                    s_Value = CDec(txt0.Text)
                Else
                    ' A failed parse stores the literal text "0", while a typed "0.00" parses and
                    ' is stored as CDec's text for it. The saved text for a zero can therefore
                    ' take more than one form.
                    s_Value = "0"
                End If
                ' With quarter 1 and txt0 holding "1,200.5", CDec gives 1200.5 and the key "Qtr 1
                ' Credit" receives that number written in the current culture's format, without
                ' the group separator.
                modMain.go_Company.SaveSettingYear("Report:" & s_Name, s_Quarter & "Credit", s_Value)
                ' Interest comes from the second box for C1 and C3. The same box feeds Penalty
                ' under C1B, so the values a user types must match the branch that will read them.
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                ' Interest is written under "Qtr N Interest" in the name-based section. Most other
                ' branches use the same key name in the Tag section, so the values stay separate
                ' unless Tag equals the built name.
                modMain.go_Company.SaveSettingYear("Report:" & s_Name, s_Quarter & "Interest", s_Value)
                If IsNumeric(txt2.Text) = True Then
                    s_Value = CDec(txt2.Text)
                Else
                    s_Value = "0"
                End If
                ' Penalty is the last key for C1 and C3. After it, control leaves the Select and
                ' goes straight to the three closing flags.
                modMain.go_Company.SaveSettingYear("Report:" & s_Name, s_Quarter & "Penalty", s_Value)

                'TX-C1-A - Texas Cash Activity Schedule
            Case Support.cEnumR.RpIdentifier.TX_UI_C1A
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                ' C1A writes the same three keys and box order as C1/C3, but to the Tag section
                ' instead of the name-based one.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Credit", s_Value)
                ' For C1A, Interest lands in the Tag section, so it neither overwrites nor reads
                ' back a C1 Interest saved under the name-based section for the same quarter.
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Interest", s_Value)
                ' txt2 is Penalty here, as it is under C1 and C3, but it is Credit under C1B.
                If IsNumeric(txt2.Text) = True Then
                    s_Value = CDec(txt2.Text)
                Else
                    s_Value = "0"
                End If
                ' Penalty completes C1A. No other amount box and no date is read for this
                ' identifier.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Penalty", s_Value)

                'TX-C1-B - Texas Accrual Activity Schedule
            Case Support.cEnumR.RpIdentifier.TX_UI_C1B
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                ' C1B maps txt0 to Interest, txt1 to Penalty and txt2 to Credit, which is the
                ' reverse of C1A's order. The same box holds a different field depending on the
                ' report.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Interest", s_Value)
                ' txt1 feeds Penalty under C1B. It matches C1's Penalty only by key name, because
                ' C1 takes Penalty from txt2.
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Penalty", s_Value)
                If IsNumeric(txt2.Text) = True Then
                    s_Value = CDec(txt2.Text)
                Else
                    s_Value = "0"
                End If
                ' Worked case: with txt0 "100", txt1 "0" and txt2 "5", C1A saves Credit 100 and
                ' Penalty 5. C1B saves Interest 100 and Credit 5 from the same boxes.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Credit", s_Value)

                'TX-C5 - UI Careers Tax and Wage File
            Case Support.cEnumR.RpIdentifier.TX_UI_C5
                ' Each flag is reset to "0" before its checkbox is read, so a "1" from the
                ' previous flag is never carried into the next key.
                s_Value = "0"
                ' C5's checkbox flags are stored as the strings "1" and "0" under quarter-prefixed
                ' keys, so each quarter keeps its own exemption choices.
                If Me.chk_CA_DE6_Religious.Checked = True Then
                    s_Value = "1"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Exemption: Religious", s_Value)
                s_Value = "0"
                If Me.chk_CA_DE6_Stockholder.Checked = True Then
                    s_Value = "1"
                End If
                ' The key is spelled "Exemption: Stock Holder", with a space and a colon, so any
                ' code reading it back must use exactly that text.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Exemption: Stock Holder", s_Value)
                s_Value = "0"
                If Me.chk_CA_DE6_Sickpay.Checked = True Then
                    s_Value = "1"
                End If
                ' An unchecked box writes "0" rather than skipping the key, so a "1" saved earlier
                ' for this quarter is overwritten, not kept.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Exemption: Sick Pay", s_Value)
                s_Value = "0"
                If Me.chk_CA_DE6_VoluntaryDI.Checked = True Then
                    s_Value = "1"
                End If
                ' Voluntary DI and the flags after it carry no "Exemption:" text, unlike the first
                ' three C5 flags, though they are still quarter-prefixed.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Voluntary DI", s_Value)
                s_Value = "0"
                If Me.chk_CA_DE6_NoPayroll.Checked = True Then
                    s_Value = "1"
                End If
                ' No Payroll is per quarter here, unlike C6's No Payroll, which uses the same key
                ' text without the quarter prefix.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "No Payroll", s_Value)
                s_Value = "0"
                If Me.chk_CA_DE6_Final.Checked = True Then
                    s_Value = "1"
                End If
                ' Final is written before Final Date. Both are quarter-prefixed, so a final flag
                ' set in one quarter does not carry into another quarter's keys.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Final", s_Value)
                ' The date is saved even when Final is unchecked, so the stored date only has
                ' meaning when the Final flag is "1".
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Final Date", Me.dtp_CA_DE6_FinalDate.Value)

            ' C6 reads the CA_DE7 controls, not C5's CA_DE6 boxes, so the two branches save from
            ' separate checkboxes and pickers.
            Case Support.cEnumR.RpIdentifier.TX_UI_C6
                s_Value = "0"
                ' The flag is rebuilt from "0" on every save, so an unchecked box overwrites an
                ' earlier "1" in this report-wide key.
                If Me.chk_CA_DE7_NoPayroll.Checked = True Then
                    s_Value = "1"
                End If
                ' C6 keys carry no quarter prefix, so No Payroll, Final and Final Date are shared
                ' by every quarter and the last save wins.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, "No Payroll", s_Value)
                s_Value = "0"
                If Me.chk_CA_DE7_Final.Checked = True Then
                    s_Value = "1"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, "Final", s_Value)
                ' The picker's DateTime is passed directly, without being turned into text here,
                ' so its stored format is whatever SaveSettingYear produces for a DateTime.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, "Final Date", Me.dtp_CA_DE7_FinalDate.Value)


                'TX-C88 - Payment Schedule by Wireline, UI Payment Advice
            Case Support.cEnumR.RpIdentifier.TX_UI_C88
                ' s_Value is not reset before these checks, so one of the four options must be
                ' checked for Payment Type to hold a payment type. If more than one reads as
                ' checked, the last matching check wins.
                If Me.rdoCADE88_NextDay.Checked = True Then
                    ' If none of the four options is checked, s_Value still holds the Month 3
                    ' employee count text set before the Select, and that text is what Payment
                    ' Type receives.
                    s_Value = "Next Banking Day"
                End If
                If Me.rdoCADE88_SemiWeekly.Checked = True Then
                    ' The stored label is "Semiweekly" with a lower-case w, so a reader must
                    ' compare against this exact spelling, not the control's capitalisation.
                    s_Value = "Semiweekly"
                End If
                If Me.rdoCADE88_Monthly.Checked = True Then
                    s_Value = "Monthly"
                End If
                If Me.rdoCADE88_Quarterly.Checked = True Then
                    s_Value = "Quarterly"
                End If
                ' Payment Type uses SaveSetting with no quarter prefix, so it is one value for the
                ' report rather than one per quarter.
                modMain.go_Company.SaveSetting("Report:" & modMain.go_RpController.Tag, "Payment Type", s_Value)
                ' After Payment Type, txt0 feeds Penalty and txt1 feeds Interest. This is the
                ' opposite box order from C9, which puts Interest in txt0.
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                ' Unlike Payment Type, Penalty is quarter-prefixed and goes through
                ' SaveSettingYear.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Penalty", s_Value)
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                ' C88 reads only two amount boxes, so txt2 to txt4 and the date picker are ignored
                ' for this identifier.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Interest", s_Value)

                'TX-C9 - Texas UI Employer's Report of Deficiency
            Case Support.cEnumR.RpIdentifier.TX_UI_C9
                ' For C9, txt0 is Interest and txt1 is Penalty, while txt2 holds the signed amount
                ' saved after them. A due date follows.
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Interest", s_Value)
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Penalty", s_Value)
                If IsNumeric(txt2.Text) = True Then
                    s_Value = CDec(txt2.Text)
                Else
                    s_Value = "0"
                End If
                ' One signed amount is stored here. A negative entry stays negative, so this
                ' single key covers both debit and credit.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Debit or Credit", s_Value)
                'Due Date
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Due Date", dtpDateDue.Value)

                'TX-C12 - Texas UI Employer's Request for Waiver of Penalty and Interest
            Case Support.cEnumR.RpIdentifier.TX_UI_C12
                ' C12 starts with Penalty from txt0 and Interest from txt1, the same order as C88
                ' and 164.
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                ' Reading these C12 keys back in C9's box order would swap the two amounts,
                ' because C9 saves Interest from txt0.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Penalty", s_Value)
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Interest", s_Value)
                ' C12 does not read txt2. Applied and Refunded come from txt3 and txt4.
                If IsNumeric(txt3.Text) = True Then
                    ' Applied uses the fourth box. An empty box saves "0", so the key is written
                    ' even when nothing was entered.
                    s_Value = CDec(txt3.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Applied", s_Value)
                If IsNumeric(txt4.Text) = True Then
                    s_Value = CDec(txt4.Text)
                Else
                    s_Value = "0"
                End If
                ' Refunded from txt4 is the last C12 key, and no due date is saved for this
                ' report.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Refunded", s_Value)

                'TX-C15 - Quarterly Wage Report Dispute
            Case Support.cEnumR.RpIdentifier.TX_UI_C15
                ' C15 takes Interest, Penalty and Credit from txt0, txt1 and txt2, the same box
                ' order as C1B.
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Interest", s_Value)
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Penalty", s_Value)
                If IsNumeric(txt2.Text) = True Then
                    s_Value = CDec(txt2.Text)
                Else
                    s_Value = "0"
                End If
                ' Credit from txt2 is the last C15 amount. The two checkbox keys written next are
                ' C15's only keys that are not amounts.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Credit", s_Value)
                ' These flags go through SaveSetting, not SaveSettingYear, even though their keys
                ' still carry the quarter prefix.
                modMain.go_Company.SaveSetting("Report:" & modMain.go_RpController.Tag, s_Quarter & "Mag Media", Me.chkDC_MagMedia.Checked)
                ' Both flags pass the Checked Boolean itself instead of a "1" or "0" string, so
                ' their stored form depends on how SaveSetting converts a Boolean.
                modMain.go_Company.SaveSetting("Report:" & modMain.go_RpController.Tag, s_Quarter & "Self Insured", Me.chkDC_SelfInsured.Checked)

                'TX_164 - Business Owner Exemption Request
            Case Support.cEnumR.RpIdentifier.TX_UI_164
                ' 164 reads Penalty and then Interest from the first two boxes and adds a due
                ' date. No other amount box is used.
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Penalty", s_Value)
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Interest", s_Value)
                'Due Date
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Due Date", dtpDateDue.Value)

            ' C17 reads Interest, Penalty and Balance from txt0 to txt2, then the due date, for
            ' four keys in all.
            Case Support.cEnumR.RpIdentifier.TX_UI_C17
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Interest", s_Value)
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Penalty", s_Value)
                If IsNumeric(txt2.Text) = True Then
                    s_Value = CDec(txt2.Text)
                Else
                    s_Value = "0"
                End If
                ' Balance from txt2 is stored like any other amount, so a negative entry stays
                ' negative in the saved text.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Balance", s_Value)
                'Due Date
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Due Date", dtpDateDue.Value)

            ' C18 saves only Penalty and Interest. Unlike 164, which reads the same two boxes, it
            ' stores no due date.
            Case Support.cEnumR.RpIdentifier.TX_UI_C18
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Penalty", s_Value)
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                ' C18 has no Balance or date key, so txt2 to txt4 and dtpDateDue are ignored for
                ' this identifier.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Interest", s_Value)

                'TX-C20 - Texas UI Reimbursement Unemployment Benefits Chargeback Appeal
            Case Support.cEnumR.RpIdentifier.TX_UI_C20
                ' C20 writes eight keys: four amounts, a packed reason string, a diskette flag,
                ' county text and an exceed amount.
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Interest", s_Value)
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Penalty", s_Value)
                If IsNumeric(txt2.Text) = True Then
                    s_Value = CDec(txt2.Text)
                Else
                    s_Value = "0"
                End If
                ' AmountDue and CreditDue are written without a space between words, unlike most
                ' multi-word keys here, so a reader must match this exact spelling.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "AmountDue", s_Value)
                If IsNumeric(txt3.Text) = True Then
                    s_Value = CDec(txt3.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "CreditDue", s_Value)
                ' The six reason boxes are packed into one string, one character each, in order 1
                ' to 6. For example, boxes 1 and 4 checked gives "100100". The first box assigns
                ' instead of appending, so the CreditDue amount still held in s_Value is dropped.
                If Me.chkIAReason1.Checked = True Then
                    s_Value = "1"
                Else
                    s_Value = "0"
                End If
                If Me.chkIAReason2.Checked = True Then
                    ' Each later box appends one character, so after all six checks the string
                    ' always has exactly six characters.
                    s_Value = s_Value & "1"
                Else
                    s_Value = s_Value & "0"
                End If
                If Me.chkIAReason3.Checked = True Then
                    s_Value = s_Value & "1"
                Else
                    s_Value = s_Value & "0"
                End If
                If Me.chkIAReason4.Checked = True Then
                    s_Value = s_Value & "1"
                Else
                    s_Value = s_Value & "0"
                End If
                If Me.chkIAReason5.Checked = True Then
                    s_Value = s_Value & "1"
                Else
                    s_Value = s_Value & "0"
                End If
                If Me.chkIAReason6.Checked = True Then
                    s_Value = s_Value & "1"
                Else
                    ' Box 6 sets the last character. With only box 6 checked the result is
                    ' "000001", and with none checked it is "000000".
                    s_Value = s_Value & "0"
                End If
                ' A loader must read six characters by position. A new reason has to be appended
                ' as a seventh character so the existing positions keep their meaning.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Reasons", s_Value)


                ' Diskette keeps the quarter prefix but passes the Checked Boolean through
                ' SaveSetting, unlike the "1" and "0" characters in the reason string.
                modMain.go_Company.SaveSetting("Report:" & modMain.go_RpController.Tag, s_Quarter & "Diskette", Me.chkIADiskette.Checked)
                ' County is saved as typed, with no quarter prefix and no check for empty text.
                modMain.go_Company.SaveSetting("Report:" & modMain.go_RpController.Tag, "County", txtIACounty.Text)
                ' Exceed goes through CDec like the amounts, so "12.5" is stored unrounded and a
                ' blank box stores "0".
                If IsNumeric(txtIAExceed.Text) = True Then
                    s_Value = CDec(txtIAExceed.Text)
                Else
                    s_Value = "0"
                End If
                ' Exceed is quarter-prefixed while County just before it is not, so one county
                ' value serves every quarter but each quarter keeps its own exceed amount.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Exceed", s_Value)

            Case Support.cEnumR.RpIdentifier.IL_UI_UI340
                ' Upper-cased before saving, so "ab12" is stored as "AB12". There is no numeric
                ' check, and an empty box stores an empty string.
                s_Value = Me.txt_IL_UI340_Doc.Text.ToUpper
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Document Control Number", s_Value)
                ' UI340 uses txt0 to txt3 for Interest, Penalty, Underpayment and Overpayment in
                ' that order, and txt4 is not read.
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Interest", s_Value)
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Penalty", s_Value)
                If IsNumeric(txt2.Text) = True Then
                    s_Value = CDec(txt2.Text)
                Else
                    s_Value = "0"
                End If
                ' Underpayment and Overpayment are two keys, each from its own box, so both can
                ' hold non-zero amounts at the same time.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Underpayment", s_Value)
                If IsNumeric(txt3.Text) = True Then
                    s_Value = CDec(txt3.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Overpayment", s_Value)

            ' UI3882 keeps the Interest-then-Penalty box order of C9 and C17 and uses txt2 for
            ' Prior Amount.
            Case Support.cEnumR.RpIdentifier.IL_UI_UI3882
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Interest", s_Value)
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Penalty", s_Value)
                If IsNumeric(txt2.Text) = True Then
                    s_Value = CDec(txt2.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Prior Amount", s_Value)

            ' NY 45R begins with Overpayment and Delinquency, so its Interest and Penalty move to
            ' txt2 and txt3 instead of the first two boxes.
            Case Support.cEnumR.RpIdentifier.NY_UI_45R
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Overpayment", s_Value)
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Delinquency", s_Value)
                If IsNumeric(txt2.Text) = True Then
                    s_Value = CDec(txt2.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Interest", s_Value)
                If IsNumeric(txt3.Text) = True Then
                    s_Value = CDec(txt3.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Penalty", s_Value)

            ' C30 fills txt0 to txt3 and ends with Credit, which comes from txt3 here but from
            ' txt0 under C1.
            Case Support.cEnumR.RpIdentifier.TX_UI_C30
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Interest", s_Value)
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Penalty", s_Value)
                If IsNumeric(txt2.Text) = True Then
                    s_Value = CDec(txt2.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Balance", s_Value)
                If IsNumeric(txt3.Text) = True Then
                    s_Value = CDec(txt3.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Credit", s_Value)

            Case Support.cEnumR.RpIdentifier.MA_UI_Form1
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                ' On this form txt0 and txt1 hold the deferral amounts, not the interest and
                ' penalty other reports put in those boxes.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Previous Deferral", s_Value)
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Max Deferral", s_Value)
                If IsNumeric(txt2.Text) = True Then
                    s_Value = CDec(txt2.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Credit", s_Value)
                'Organization Type
                If Me.rdo_MA_Form1_Individual.Checked = True Then
                    ' The ElseIf chain stops at the first checked option, so if two read as
                    ' checked, the one earlier in this list is saved.
                    s_Value = "Individual"
                ElseIf Me.rdo_MA_Form1_Corporation.Checked = True Then
                    s_Value = "Corporation"
                ElseIf Me.rdo_MA_Form1_Estate.Checked = True Then
                    s_Value = "Estate"
                ElseIf Me.rdo_MA_Form1_Partnership.Checked = True Then
                    s_Value = "Partnership"
                ElseIf Me.rdo_MA_Form1_Trust.Checked = True Then
                    s_Value = "Trust"
                Else
                    ' When none of the five options is checked, Organization is saved as "Other".
                    s_Value = "Other"
                End If
                ' Organization has no quarter prefix and goes through SaveSetting, so it is one
                ' value for the report whichever quarter is being saved.
                modMain.go_Company.SaveSetting("Report:" & modMain.go_RpController.Tag, "Organization", s_Value)
                ' The Other text is saved whichever organization is chosen, so it can hold text
                ' even when Other is not selected.
                modMain.go_Company.SaveSetting("Report:" & modMain.go_RpController.Tag, "Other", txt_MA_Form1.Text)

            ' 1700HI saves one quarter-prefixed Credit and a Future Employees answer that is
            ' shared by the whole report.
            Case Support.cEnumR.RpIdentifier.MA_UI_1700HI
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Credit", s_Value)
                'Future Employees
                If Me.rdo_MA_1700HI_Yes.Checked = True Then
                    ' Only the Yes button is tested, so any other state, including neither button
                    ' checked, saves "No".
                    s_Value = "Yes"
                Else
                    s_Value = "No"
                End If
                modMain.go_Company.SaveSetting("Report:" & modMain.go_RpController.Tag, "Future Employees", s_Value)

            ' 1726 uses the Interest, Penalty, third-amount box order, and here the third amount
            ' is stored as Prior Quarters.
            Case Support.cEnumR.RpIdentifier.IL_UI_1726
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Interest", s_Value)
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Penalty", s_Value)
                If IsNumeric(txt2.Text) = True Then
                    s_Value = CDec(txt2.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Prior Quarters", s_Value)

            Case Support.cEnumR.RpIdentifier.TX_UI_C32
                ' For C32 only the due date is saved, and the amount boxes are ignored.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Due Date", dtpDateDue.Value)

            Case Support.cEnumR.RpIdentifier.MO_UI100
                ' Sold is written first, with the Checked Boolean and no quarter prefix, so it
                ' applies to every quarter of this report.
                modMain.go_Company.SaveSetting("Report:" & modMain.go_RpController.Tag, "Sold", chk_MO_Sold.Checked)
                ' MO UI100 uses all five shared boxes, txt0 to txt4, for Assessment, Interest,
                ' Penalty, Outstanding and Adjustment.
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                ' Assessment from txt0 is this branch's first per-quarter key.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Assessment", s_Value)
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Interest", s_Value)
                If IsNumeric(txt2.Text) = True Then
                    s_Value = CDec(txt2.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Penalty", s_Value)
                If IsNumeric(txt3.Text) = True Then
                    s_Value = CDec(txt3.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Outstanding", s_Value)
                If IsNumeric(txt4.Text) = True Then
                    s_Value = CDec(txt4.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Adjustment", s_Value)

            Case Support.cEnumR.RpIdentifier.MN_UI_Sch8_10
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                ' Keys here carry their line labels after the quarter, so quarter 2 gives "Qtr 2
                ' 8a Adjustment".
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "8a Adjustment", s_Value)
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "10a Penalty/Interest", s_Value)
                ' txt2 is not read for this report. The "b" lines come from txt3 and txt4.
                If IsNumeric(txt3.Text) = True Then
                    s_Value = CDec(txt3.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "8b Adjustment", s_Value)
                If IsNumeric(txt4.Text) = True Then
                    s_Value = CDec(txt4.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "10b Penalty/Interest", s_Value)

            Case Support.cEnumR.RpIdentifier.NY_UI_40F
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Late Payment", s_Value)
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Late Report", s_Value)

            Case Support.cEnumR.RpIdentifier.NJ_UI_DI_C
                'DI Plan Type
                If Me.rdoNJ_Private.Checked = True Then
                    ' Plan type is saved as a one-letter code: Private gives "P", Combination
                    ' gives "C", and anything else, including no choice, gives "S".
                    s_Value = "P"
                ElseIf Me.rdoNJ_Combination.Checked = True Then
                    s_Value = "C"
                Else
                    s_Value = "S"
                End If
                ' DI Plan is quarter-prefixed, so the plan code can differ between quarters of the
                ' same year.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "DI Plan", s_Value)
                If IsNumeric(txtNJ_Workers.Text) = True Then
                    ' The worker count goes through CDec, not CInt, so a fractional entry such as
                    ' "2.5" is stored unrounded.
                    s_Value = CDec(txtNJ_Workers.Text)
                Else
                    s_Value = "0"
                End If
                ' The worker count is stored under the key Private Plan, not under a key named for
                ' a count.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Private Plan", s_Value)
                'Overpayment
                If Me.rdoNJ_Credit.Checked = True Then
                    s_Value = "Credit"
                Else
                    ' Refund is the fallback, so whenever the Credit option is not checked,
                    ' "Refund" is saved.
                    s_Value = "Refund"
                End If
                ' Overpayment here holds a word, "Credit" or "Refund", whereas UI340 and NY 45R
                ' store a number under the same key name.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Overpayment", s_Value)

            Case Support.cEnumR.RpIdentifier.NY_UI_45
                'Seasonal
                s_Value = "0"
                ' Seasonal is saved once for the report with no quarter prefix. The other NY-45
                ' flags below are saved per quarter.
                If Me.chk_NY_NYS45_Seasonal.Checked = True Then
                    s_Value = "1"
                End If
                ' Seasonal uses SaveSetting with a "1" or "0" string, so it stays the same across
                ' quarters until the next save changes it.
                modMain.go_Company.SaveSetting("Report:" & modMain.go_RpController.Tag, "Seasonal", s_Value)
                'Amended
                s_Value = "0"
                If Me.chk_NY_NYS45_Amended.Checked = True Then
                    s_Value = "1"
                End If
                ' Amended, UI Refund and WT Refund each reset s_Value to "0" first, so each is an
                ' independent per-quarter "1" or "0" flag.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Amended", s_Value)
                'UI Refund
                s_Value = "0"
                If Me.chk_NY_NYS45_UIRefund.Checked = True Then
                    s_Value = "1"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "UI Refund", s_Value)
                'WT Refund
                s_Value = "0"
                If Me.chk_NY_NYS45_WTRefund.Checked = True Then
                    s_Value = "1"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "WT Refund", s_Value)
                'Underpaid
                If IsNumeric(Me.txt_NY_NYS45_Underpaid.Text) = True Then
                    ' Underpaid reads a box of its own instead of txt0, so NY 45 uses none of the
                    ' shared amount boxes.
                    s_Value = CDec(txt_NY_NYS45_Underpaid.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Underpaid", s_Value)

            Case Support.cEnumR.RpIdentifier.NH_UI_U65
                ' NH U65 stores Charge, Additional Charge and Interest from txt0 to txt2, and no
                ' Penalty key is written.
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Charge", s_Value)
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Additional Charge", s_Value)
                If IsNumeric(txt2.Text) = True Then
                    s_Value = CDec(txt2.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Interest", s_Value)

            Case Support.cEnumR.RpIdentifier.IA_UI_24
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Interest", s_Value)
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                ' IA 24 splits the penalty into separate late-filing and late-payment keys from
                ' txt1 and txt2, with Interest in txt0.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Penalty Late Filing", s_Value)
                If IsNumeric(txt2.Text) = True Then
                    s_Value = CDec(txt2.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Penalty Late Payment", s_Value)

            Case Support.cEnumR.RpIdentifier.SC_UI_205
                ' SC 205 stores Forfeiture from txt0 and Interest from txt1, and nothing else is
                ' read.
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Forfeiture", s_Value)
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Interest", s_Value)

            Case Support.cEnumR.RpIdentifier.OK_UI_20
                'Disk
                modMain.go_Company.SaveSetting("Report:" & modMain.go_RpController.Tag, "Disk", chk_OK_Disk.Checked)
                ' Disk is saved just above with the Checked Boolean and no quarter prefix. The
                ' four amounts that follow are per quarter.
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Interest", s_Value)
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Penalty", s_Value)
                If IsNumeric(txt2.Text) = True Then
                    s_Value = CDec(txt2.Text)
                Else
                    s_Value = "0"
                End If
                ' OK 20 keeps Debit and Credit as two separate keys from txt2 and txt3, unlike
                ' C9's single signed amount.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Debit", s_Value)
                If IsNumeric(txt3.Text) = True Then
                    s_Value = CDec(txt3.Text)
                Else
                    s_Value = "0"
                End If
                ' Credit from txt3 closes the amounts for OK 20, and no due date is saved for this
                ' report.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Credit", s_Value)

            Case Support.cEnumR.RpIdentifier.OR_UI_C0
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                ' After Penalty, Monthly, TriMet and Lane go through SaveSetting and Offset goes
                ' through SaveSettingYear. All four pass the Checked Boolean with no quarter
                ' prefix, so only Penalty and the due date are per quarter.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Penalty", s_Value)
                'Monthly
                modMain.go_Company.SaveSetting("Report:" & modMain.go_RpController.Tag, "Monthly", chkOROQ_Monthly.Checked)
                'Offset
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, "Offset", chkOROQ_Offset.Checked)
                'TriMet
                modMain.go_Company.SaveSetting("Report:" & modMain.go_RpController.Tag, "TriMet", chkOROQ_TriMet.Checked)
                'Lane
                modMain.go_Company.SaveSetting("Report:" & modMain.go_RpController.Tag, "Lane", chkOROQ_Lane.Checked)

                'Due Date
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Due Date", dtpDateDue.Value)

                'Interest & Penalty WV
            Case Support.cEnumR.RpIdentifier.WV_UI_UI9
                ' WV UI9 writes Interest and Penalty from the first two boxes only, with no third
                ' amount and no due date.
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Interest", s_Value)
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Penalty", s_Value)

            ' Name and Telephone are saved as typed, once for the report. No amount boxes are
            ' read.
            Case Support.cEnumR.RpIdentifier.PA_UI_UC2A
                'Name
                modMain.go_Company.SaveSetting("Report:" & modMain.go_RpController.Tag, "Name", txtPAUC2A_Name.Text)
                'Telephone
                modMain.go_Company.SaveSetting("Report:" & modMain.go_RpController.Tag, "Telephone", txtPAUC2A_Telephone.Text)

            Case Support.cEnumR.RpIdentifier.RI_UI_0045
                ' RI 0045 uses the same Interest, Penalty, Credit box order as C1B and C15.
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Interest", s_Value)
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Penalty", s_Value)
                If IsNumeric(txt2.Text) = True Then
                    s_Value = CDec(txt2.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Credit", s_Value)

            Case Support.cEnumR.RpIdentifier.UT_UI_675
                ' UT 675 starts with Adjustment in txt0, which moves Interest to txt1.
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Adjustment", s_Value)
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Interest", s_Value)
                ' txt2 is not read for this report. The two penalty keys come from txt3 and txt4.
                If IsNumeric(txt3.Text) = True Then
                    s_Value = CDec(txt3.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Penalty, Late Filing", s_Value)
                If IsNumeric(txt4.Text) = True Then
                    s_Value = CDec(txt4.Text)
                Else
                    s_Value = "0"
                End If
                ' Both penalty keys contain a comma after "Penalty", so a reader must use these
                ' exact key strings.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Penalty, Late Payment", s_Value)
                'Due Date
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Due Date", dtpDateDue.Value)

            Case Support.cEnumR.RpIdentifier.OR_UI_FD301
                ' FD301 and FD301E both put Interest in txt0 and JSF Interest in txt1, then map
                ' the remaining boxes differently.
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Interest", s_Value)
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                ' JSF Interest is a separate key from Interest, so two interest amounts are kept
                ' for each quarter.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "JSF Interest", s_Value)
                ' FD301 skips txt2 and reads Penalty from txt3, while FD301E reads Penalty from
                ' txt2. The two reports map the same boxes to different keys.
                If IsNumeric(txt3.Text) = True Then
                    s_Value = CDec(txt3.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Penalty", s_Value)
                If IsNumeric(txt4.Text) = True Then
                    s_Value = CDec(txt4.Text)
                Else
                    s_Value = "0"
                End If
                ' Outstanding Debit comes from txt4 here but from txt3 under FD301E, so the same
                ' box feeds a different key for each report.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Outstanding Debit", s_Value)
                'Due Date
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Due Date", dtpDateDue.Value)

            Case Support.cEnumR.RpIdentifier.OR_UI_FD301E
                'Sign->Interest
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Interest", s_Value)
                'JSF Interest
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "JSF Interest", s_Value)
                'Penalty
                If IsNumeric(txt2.Text) = True Then
                    s_Value = CDec(txt2.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Penalty", s_Value)
                'Outstanding Debit
                If IsNumeric(txt3.Text) = True Then
                    s_Value = CDec(txt3.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Outstanding Debit", s_Value)
                'Outstanding Credit
                If IsNumeric(txt4.Text) = True Then
                    s_Value = CDec(txt4.Text)
                Else
                    s_Value = "0"
                End If
                ' FD301E ends with Outstanding Credit, a key FD301 never writes, and unlike FD301
                ' it saves no due date.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Outstanding Credit", s_Value)

            Case Support.cEnumR.RpIdentifier.IL_UI_UI3343
                ' UI3343 stores three amounts and a due date, then two more per-quarter entries
                ' from controls of their own.
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Interest", s_Value)
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Penalty", s_Value)
                If IsNumeric(txt2.Text) = True Then
                    s_Value = CDec(txt2.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Balance", s_Value)
                'Due Date
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Due Date", dtpDateDue.Value)
                'Other State
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Other State", chkTX_OtherState.Checked)
                'Outside County
                If IsNumeric(txtTX_OutsideCounty.Text) = True Then
                    ' A blank or non-numeric outside-county entry is saved as "0", the same as the
                    ' amounts.
                    s_Value = CDec(txtTX_OutsideCounty.Text)
                Else
                    s_Value = "0"
                End If
                ' Outside County is the last UI3343 key. The Other State key written before it
                ' passes the Checked Boolean under a quarter prefix.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Outside County", s_Value)

            Case Support.cEnumR.RpIdentifier.TX_UI_C148
                ' C148 starts with Balance in txt0, so its Interest and Penalty sit one box later
                ' than they do in C17.
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Balance", s_Value)
                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Interest", s_Value)
                If IsNumeric(txt2.Text) = True Then
                    s_Value = CDec(txt2.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Penalty", s_Value)
                If IsNumeric(txt3.Text) = True Then
                    s_Value = CDec(txt3.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Enclosed", s_Value)

            Case Support.cEnumR.RpIdentifier.WA_IIF_Form_5208
                ' Form 5208 reads its two exempt entries from boxes of their own before it reads
                ' the shared amount boxes.
                If IsNumeric(Me.txt_WA_5208_ExemptAmount.Text) = True Then
                    s_Value = CDec(txt_WA_5208_ExemptAmount.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Exempt Amount", s_Value)

                If IsNumeric(Me.txt_WA_5208_ExemptCount.Text) = True Then
                    ' The exempt count goes through CDec, unlike the monthly counts which use
                    ' CInt, so "3.5" is stored unrounded.
                    s_Value = CDec(txt_WA_5208_ExemptCount.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Exempt Count", s_Value)

                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                ' On this form txt0 is Late Payment Penalty, txt1 is Interest and txt2 is Late
                ' Report Penalty.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Late Payment Penalty", s_Value)

                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Interest", s_Value)

                If IsNumeric(txt2.Text) = True Then
                    s_Value = CDec(txt2.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Late Report Penalty", s_Value)

                If IsNumeric(txt3.Text) = True Then
                    s_Value = CDec(txt3.Text)
                Else
                    s_Value = "0"
                End If
                ' Balance from txt3 is the last amount in this branch that falls back to "0".
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Balance", s_Value)

                ' Unlike every other amount here, a blank or non-numeric remittance is saved as an
                ' empty string rather than "0", so a loader can tell "not entered" apart from
                ' zero.
                If IsNumeric(Me.txt_WA_5208_Remit.Text) = True Then
                    s_Value = CDec(txt_WA_5208_Remit.Text)
                Else
                    s_Value = ""
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Amount Remitted", s_Value)

            Case Support.cEnumR.RpIdentifier.WA_IIF_Form_5216
                ' Form 5216 reads Penalty, Interest and Balance from txt0 to txt2, then several
                ' settings shared by the whole report.
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Penalty", s_Value)

                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Interest", s_Value)

                If IsNumeric(txt2.Text) = True Then
                    s_Value = CDec(txt2.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Balance", s_Value)

                '5216 Rate Option
                s_Value = CStr(Me.cbo_WA_IIF_Base.SelectedIndex)
                ' SelectedIndex is zero-based and is -1 when nothing is selected, so no choice
                ' saves "-1" and the first item saves "0".
                modMain.go_Company.SaveSetting("Report:" & modMain.go_RpController.Tag, "Rate Option", s_Value)

                'IIF Account
                modMain.go_Company.SaveSetting("Report:" & modMain.go_RpController.Tag, "IIF Account Id", txt_WA_IIF_Account.Text)
                ' The IIF account fields are saved as typed, with no numeric check and no quarter
                ' prefix.
                modMain.go_Company.SaveSetting("Report:" & modMain.go_RpController.Tag, "IIF Class", txt_WA_IIF_Class.Text)
                modMain.go_Company.SaveSetting("Report:" & modMain.go_RpController.Tag, "IIF SubClass", txt_WA_IIF_SubClass.Text)
                modMain.go_Company.SaveSetting("Report:" & modMain.go_RpController.Tag, "IIF Work", txt_WA_IIF_Work.Text)

                'Organization Type
                If Me.rdo_WA_Corp.Checked = True Then
                    ' As with MA Form1, the first checked option in the chain wins, and no
                    ' selection saves "Other".
                    s_Value = "Corp"
                ElseIf Me.rdo_WA_LLC.Checked = True Then
                    s_Value = "LLC"
                ElseIf Me.rdo_WA_Individual.Checked = True Then
                    s_Value = "Individual"
                ElseIf Me.rdo_WA_Partnership.Checked = True Then
                    s_Value = "Partnership"
                Else
                    s_Value = "Other"
                End If
                ' The Zero flag that follows uses Boolean.ToString, so it stores "True" or "False"
                ' rather than "1" or "0".
                modMain.go_Company.SaveSetting("Report:" & modMain.go_RpController.Tag, "Organization", s_Value)

                'Zero
                modMain.go_Company.SaveSetting("Report:" & modMain.go_RpController.Tag, "IIF Zero", Me.chk_WA_Zero.Checked.ToString)

            ' Both Vermont identifiers share one layout and write the same keys.
            Case Support.cEnumR.RpIdentifier.VT_UI_UN163, Support.cEnumR.RpIdentifier.VT_UI_UC29

                ' UN163 and UC29 map txt0 to txt3 to Late Filing, Late Wage Report, EFT Payment
                ' and Credit.
                If IsNumeric(txt0.Text) = True Then
                    s_Value = CDec(txt0.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Late Filing", s_Value)

                If IsNumeric(txt1.Text) = True Then
                    s_Value = CDec(txt1.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Late Wage Report", s_Value)

                If IsNumeric(txt2.Text) = True Then
                    s_Value = CDec(txt2.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "EFT Payment", s_Value)

                If IsNumeric(txt3.Text) = True Then
                    s_Value = CDec(txt3.Text)
                Else
                    s_Value = "0"
                End If
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Credit", s_Value)

                ' The due date has a quarter prefix, so each quarter keeps its own date from the
                ' same picker.
                modMain.go_Company.SaveSettingYear("Report:" & modMain.go_RpController.Tag, s_Quarter & "Due Date", dtpDateDue.Value)
        End Select

        ' These three flags are written after the Select for every identifier, including ones with
        ' no Case. An identifier with no Case saves only the employee counts and these flags. None
        ' of the three carries a quarter prefix.
        If Me.chkRound.Checked = True Then
            ' Rounding uses the "1" or "0" convention and goes to the Tag section even for C1 and
            ' C3, whose amounts went to the name-based section.
            s_Value = "1"
        Else
            s_Value = "0"
        End If
        ' s_Tag was read at the start and names the same section as the Tag used inside the cases.
        modMain.go_Company.SaveSetting("Report:" & s_Tag, "Rounding", s_Value)

        'INCLUDE FEIN STUFF Added 3.6.44
        If Me.chkIncludeFEIN.Checked = True Then
            ' Include FEIN is shared by the whole report and is written whichever branch ran.
            s_Value = "1"
        Else
            s_Value = "0"
        End If
        modMain.go_Company.SaveSetting("Report:" & s_Tag, "Include FEIN", s_Value)


        If Me.chkIncludeAccountNumber.Checked = True Then
            s_Value = "1"
        Else
            s_Value = "0"
        End If
        ' This is the last write. When Save returns normally, every key for the chosen identifier
        ' and all three closing flags have been stored.
        modMain.go_Company.SaveSetting("Report:" & s_Tag, "Include Account Number", s_Value)

    End Sub

#End Region

  
End Class
