Imports System.Text
Imports VB = Microsoft.VisualBasic
Imports RenbeTix.Support

Partial Public Class frmMMProcess
  Inherits System.Windows.Forms.Form

#Region " Private Methods "

  ''' <summary>
  ''' Fills mu_StateData for one state from the period's payroll addup. Only the fields named in
  ''' that state's branch are assigned, and nothing is cleared first, so other fields keep whatever
  ''' an earlier call left. An unlisted state changes nothing.
  ''' </summary>
  Private Sub GetStateData(ByVal as_State As String)
    '20140318 - this routine is used in 3 different procedures and I was copying it into all three!
    Dim li_DedId As Integer
    Dim li_UIDedId As Integer
    Dim lu_Addup As clsRpTax.PyAddupType
    Dim ls_RprtProcGrp As String
    Dim ls_Quarter As String
    Dim ls_Tag As String

    ' The settings group comes from the controller's state, not as_State. For example,
    ' "TX_FL_StateUI" when the controller state is FL.
    ls_RprtProcGrp = "TX_" + go_RpController.State + "_StateUI"
    ls_Tag = go_RpController.Tag
    ' Prefix for the yearly setting keys. If Quarter returns 2, the key reads "Qtr 2 Month 1
    ' Employee Count".
    ls_Quarter = "Qtr " & cGen.Quarter(go_RpController.DateEnd) & " "

    Select Case as_State
      Case "DC"
        'DC MMREF has no gross wages...
        li_DedId = clsCoDed.GetId(cEnum.DedAnchor.STTAX, "DC")
        lu_Addup = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, False, True)
        ' Excess wages here are subject wages above the taxable pot. For example, 50000 subject
        ' with a 30000 pot gives 20000. DC sets no gross wages.
        mu_StateData.UIExcessWages = lu_Addup.DedData(li_DedId).Subject - lu_Addup.DedData(li_DedId).Pot
        mu_StateData.UIRate = lu_Addup.DedData(li_DedId).Rate
        mu_StateData.UITax = lu_Addup.DedData(li_DedId).Amount
      Case "FL"
        'get UI info and monthly employment counts
        li_DedId = clsCoDed.GetId(cEnum.DedAnchor.STTAX, as_State)
        lu_Addup = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, False, True)
        ' FL gross is subject minus exempt, unlike MO, OH, TN, TX and WA, which report subject
        ' wages as gross.
        mu_StateData.GrossWages = lu_Addup.DedData(li_DedId).Subject - lu_Addup.DedData(li_DedId).Exempt
        mu_StateData.TaxDue = lu_Addup.DedData(li_DedId).Amount
        '20120413 - months are now hard-wired to current quarter.
        mu_StateData.Month1 = CInt(go_Company.GetSettingYear("Report:" & ls_RprtProcGrp, ls_Quarter & "Month 1 Employee Count", "0"))
        ' Each month reads its own quarter-prefixed key. A missing key yields "0", and a
        ' non-numeric stored value makes CInt throw.
        mu_StateData.Month2 = CInt(go_Company.GetSettingYear("Report:" & ls_RprtProcGrp, ls_Quarter & "Month 2 Employee Count", "0"))
        mu_StateData.Month3 = CInt(go_Company.GetSettingYear("Report:" & ls_RprtProcGrp, ls_Quarter & "Month 3 Employee Count", "0"))
      Case "GA"
        li_DedId = clsCoDed.GetId(cEnum.DedAnchor.STTAX, as_State)
        lu_Addup = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, False, True)
        mu_StateData.UISubjectWages = lu_Addup.DedData(li_DedId).Subject
        ' Subject wages split into exempt (above the pot) and taxable (the pot). For example,
        ' 50000 subject and a 30000 pot give 20000 exempt and 30000 taxable.
        mu_StateData.UIExemptWages = _
           lu_Addup.DedData(li_DedId).Subject - lu_Addup.DedData(li_DedId).Pot
        mu_StateData.UITaxableWages = lu_Addup.DedData(li_DedId).Pot
        'Tax data is a combined number
        mu_StateData.TaxDue = lu_Addup.DedData(li_DedId).Amount
        '12/06/2007 - Add local tax numbers
        li_DedId = clsCoDed.GetId(cEnum.DedAnchor.LOTAX, as_State)
        ' This uses the same addup as the state deduction, so state and local amounts cover the
        ' same date range. TaxDue must be assigned above before these additions.
        mu_StateData.TaxDue += lu_Addup.DedData(li_DedId).Amount
        '20101006 - use hard-coded settings values.
        mu_StateData.TaxDue += _
           CDec(go_Company.GetSettingYear("Report:TX_GA_DOL4NII", ls_Quarter & "Interest", "0"))
        ' Interest, penalty and balance come from yearly settings keyed by quarter and default to
        ' 0. A non-numeric value makes CDec throw.
        mu_StateData.TaxDue += _
           CDec(go_Company.GetSettingYear("Report:TX_GA_DOL4NII", ls_Quarter & "Penalty", "0"))
        mu_StateData.TaxDue += _
           CDec(go_Company.GetSettingYear("Report:TX_GA_DOL4NII", ls_Quarter & "Balance", "0"))

      Case "IL"
        li_DedId = clsCoDed.GetId(cEnum.DedAnchor.STTAX, as_State)
        lu_Addup = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, False, True)
        mu_StateData.UIExcessWages = lu_Addup.DedData(li_DedId).Subject - lu_Addup.DedData(li_DedId).Pot
        mu_StateData.UIRate = lu_Addup.DedData(li_DedId).Rate
        mu_StateData.UITax = lu_Addup.DedData(li_DedId).Amount
      Case "KY"
        '20110105 new UI state KY.
        li_DedId = clsCoDed.GetId(cEnum.DedAnchor.STTAX, as_State)
        lu_Addup = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, False, True)
        mu_StateData.UIExcessWages = lu_Addup.DedData(li_DedId).Subject - lu_Addup.DedData(li_DedId).Pot
        mu_StateData.UIRate = lu_Addup.DedData(li_DedId).Rate
        mu_StateData.UITax = lu_Addup.DedData(li_DedId).Amount
      Case "MO"
        '20121207 - add MO to the state list.
        li_DedId = clsCoDed.GetId(cEnum.DedAnchor.STTAX, as_State)
        lu_Addup = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, False, True)
        mu_StateData.GrossWages = lu_Addup.DedData(li_DedId).Subject
        mu_StateData.UIExcessWages = lu_Addup.DedData(li_DedId).Subject - lu_Addup.DedData(li_DedId).Pot
        mu_StateData.UIRate = lu_Addup.DedData(li_DedId).Rate
        mu_StateData.UITax = lu_Addup.DedData(li_DedId).Amount

      Case "NC"
        'not used for UI, but for contribution rate.
        li_DedId = clsCoDed.GetId(cEnum.DedAnchor.STTAX, as_State)
        lu_Addup = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, False, True)
        mu_StateData.UISubjectWages = lu_Addup.DedData(li_DedId).Subject
        mu_StateData.UIExemptWages = lu_Addup.DedData(li_DedId).Subject - lu_Addup.DedData(li_DedId).Pot
        mu_StateData.UITaxableWages = lu_Addup.DedData(li_DedId).Pot

      Case "NJ"
        '20130121 - NJ changed requirements without any warning whatsoever.  Somehow we managed to file OK without this data set.
        li_DedId = clsCoDed.GetId(cEnum.DedAnchor.STTAX, as_State)
        lu_Addup = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, False, True)
        mu_StateData.GrossWages = lu_Addup.DedData(li_DedId).Subject - lu_Addup.DedData(li_DedId).Exempt

      Case "OH"
        li_DedId = clsCoDed.GetId(cEnum.DedAnchor.STTAX, as_State)
        lu_Addup = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, False, True)
        mu_StateData.GrossWages = lu_Addup.DedData(li_DedId).Subject
        mu_StateData.UIExcessWages = lu_Addup.DedData(li_DedId).Subject - lu_Addup.DedData(li_DedId).Pot
        mu_StateData.UIRate = lu_Addup.DedData(li_DedId).Rate
        mu_StateData.UITax = lu_Addup.DedData(li_DedId).Amount
      Case "TN"
        li_DedId = clsCoDed.GetId(cEnum.DedAnchor.STTAX, as_State)
        lu_Addup = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, False, True)
        mu_StateData.GrossWages = lu_Addup.DedData(li_DedId).Subject
        mu_StateData.UIExemptWages = lu_Addup.DedData(li_DedId).Exempt
        mu_StateData.UIExcessWages = lu_Addup.DedData(li_DedId).Subject - lu_Addup.DedData(li_DedId).Pot
        mu_StateData.UIRate = lu_Addup.DedData(li_DedId).Rate
        mu_StateData.UITax = lu_Addup.DedData(li_DedId).Amount
        '20071001 - Add XT tax (Pseudo-UI)
        li_UIDedId = clsCoDed.GetId(cEnum.DedAnchor.TNXT, as_State)
        ' The auxiliary deduction is read from the addup built in this branch. It has to follow
        ' the PyAddup call above, or it would read a stale or empty addup.
        mu_StateData.AuxRate = lu_Addup.DedData(li_UIDedId).Rate
        mu_StateData.AuxTax = lu_Addup.DedData(li_UIDedId).Amount
      Case "TX"
        li_DedId = clsCoDed.GetId(cEnum.DedAnchor.STTAX, "TX")
        lu_Addup = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, False, True)
        mu_StateData.GrossWages = lu_Addup.DedData(li_DedId).Subject
        mu_StateData.UIExemptWages = lu_Addup.DedData(li_DedId).Exempt
        mu_StateData.UIExcessWages = lu_Addup.DedData(li_DedId).Subject - lu_Addup.DedData(li_DedId).Pot
        mu_StateData.UIRate = lu_Addup.DedData(li_DedId).Rate
        mu_StateData.UITax = lu_Addup.DedData(li_DedId).Amount
        '20071001 - Add XT tax GenRate
        li_UIDedId = clsCoDed.GetId(cEnum.DedAnchor.TXXT, "TX")
        mu_StateData.AuxRate = lu_Addup.DedData(li_UIDedId).Rate
        mu_StateData.AuxTax = lu_Addup.DedData(li_UIDedId).Amount
        '20110913 - add TGC tax (Construction Rates)
        li_UIDedId = clsCoDed.GetId(cEnum.DedAnchor.TXTGC, "TX")
        ' The second auxiliary slot is used only by TX.
        mu_StateData.AuxRate2 = lu_Addup.DedData(li_UIDedId).Rate
        mu_StateData.AuxTax2 = lu_Addup.DedData(li_UIDedId).Amount
      Case "WA"
        'not used for UI, but for contribution rate.
        li_DedId = clsCoDed.GetId(cEnum.DedAnchor.STTAX, as_State)
        lu_Addup = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, False, True)
        mu_StateData.GrossWages = lu_Addup.DedData(li_DedId).Subject
        mu_StateData.UIExemptWages = lu_Addup.DedData(li_DedId).Exempt
        mu_StateData.UIExcessWages = lu_Addup.DedData(li_DedId).Subject - lu_Addup.DedData(li_DedId).Pot
        '20090709 - Add WRF contribution data
        mu_StateData.UIRate = lu_Addup.DedData(li_DedId).Rate
        mu_StateData.UITax = lu_Addup.DedData(li_DedId).Amount
        li_UIDedId = clsCoDed.GetId(cEnum.DedAnchor.WAWRF, as_State)
        mu_StateData.AuxRate = lu_Addup.DedData(li_UIDedId).Rate
        mu_StateData.AuxTax = lu_Addup.DedData(li_UIDedId).Amount
    End Select

  End Sub

  ''' <summary>
  ''' Get the employer's monthly employment counts
  ''' </summary>
  ''' <param name="ao_ListAL"></param>
  ''' <remarks></remarks>
  Private Sub GetMonthlyEmployment(ByVal ao_ListAL As ArrayList)
    ' Adds one to each month's count for every record whose MonthlyEmployment bit is set. Counts
    ' accumulate onto existing Month values, which are not reset here, so FL values read from
    ' settings would be added to.
    Dim li_Qtr As Integer
    Dim li_M1 As Integer
    Dim li_M2 As Integer
    Dim li_M3 As Integer
    Dim lo_Rec As clsRpTX_FormW2.W2ListType

    'Get the quarter months into which active employees fall
    li_Qtr = cGen.Quarter(go_RpController.DateEnd)
    ' Bit numbers are quarter times three plus 1 to 3. For example, li_Qtr 1 gives bits 4, 5 and
    ' 6.
    li_M1 = (li_Qtr * 3) + 1
    li_M2 = (li_Qtr * 3) + 2
    li_M3 = (li_Qtr * 3) + 3
    For Each lo_Rec In ao_ListAL
      'Count the active employees for each month
      If cGen.BitCheck(lo_Rec.MonthlyEmployment, li_M1) Then mu_StateData.Month1 += 1
      If cGen.BitCheck(lo_Rec.MonthlyEmployment, li_M2) Then mu_StateData.Month2 += 1
      If cGen.BitCheck(lo_Rec.MonthlyEmployment, li_M3) Then mu_StateData.Month3 += 1
    Next

  End Sub

#Region " LoadMMREFFile MMREF file record lines "

  ''' <summary>
  ''' Build the RA record.
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks>20090313</remarks>
  Private Function Process_MMREF_RA() As StringBuilder
    ' Builds the 512-character RA submitter record. Insert pushes text right instead of
    ' overwriting, so each offset below holds only when every earlier insert had exactly its field
    ' width. Missing or invalid required values are logged, and the record is still built.
    Dim ls_Buf As StringBuilder
    Dim ls_Data As String

    'Build the RA string
    ls_Buf = New StringBuilder(New String(" "c, 512))

    ' Layout by offset: 0 RA, 2 FEIN (9), 11 PIN (17), 28 resubmission (7), 35 code (2), 37 name
    ' (57), 94 location, 116 delivery and 138 city (22 each), 160 state, zip and filler (16), 176
    ' province (23), 199 postal (15), 214 country (2). From 216 the name and address block repeats
    ' up to 395.
    ls_Buf.Insert(0, "RA")

    'Field 1: Submitter FEIN, numeric, required.
    Select Case go_RpController.Identifier
      Case cEnumR.RpIdentifier.EXCEED_NY_WC, cEnumR.RpIdentifier.EXCEED_NJ_WC
        ls_Data = Space(9)
      Case Else
        ' Dashes are stripped before the check, so a stored 12-3456789 is checked and written as
        ' 123456789.
        ls_Data = go_Program.GetSetting("Mag Media Submitter", "FEIN", "").Replace("-", "")
        If Not EINCheck(ls_Data, True) Then
          mi_LogIndex += 1
          ReDim Preserve ms_Log(mi_LogIndex)
          ms_Log(mi_LogIndex) = _
            "Error: Missing or invalid submitter FEIN."

        End If
    End Select
    ls_Buf.Insert(2, ls_Data)

    'Field 2: Submitter PIN or FL Agent id, numeric, 8 or 17
    Select Case go_RpController.Identifier
      Case cEnumR.RpIdentifier.OH_XT
        ls_Data = go_Program.GetSetting("Mag Media Submitter", "PIN", "")
        If ls_Data.Trim.Length = 0 Then
          mi_LogIndex += 1
          ReDim Preserve ms_Log(mi_LogIndex)
          ms_Log(mi_LogIndex) = _
              "Error: Missing submitter PIN."

        End If
        ' Only the OH branch truncates the PIN. Its 8 characters plus the 9 blanks below fill the
        ' 17-character slot.
        If ls_Data.Length > 8 Then ls_Data = ls_Data.Substring(0, 8)
        ls_Buf.Insert(11, ls_Data)
        'Fields 3 & 4 are always blank for OH.
        ls_Buf.Insert(19, Space(9))
      Case cEnumR.RpIdentifier.FL_RPT
        '20100218 - added Florida.
        ls_Data = go_Program.GetSetting("Mag Media Submitter", "FL Agent Id", "").Replace("-", "")
        If ls_Data.Length = 0 Then
          mi_LogIndex += 1
          ReDim Preserve ms_Log(mi_LogIndex)
          ms_Log(mi_LogIndex) = "Error: Missing Florida Agent Id"
        ElseIf ls_Data.Length = 8 Then
          ' An 8-character agent id must start with A00 or E. Any other non-empty length,
          ' including 17, is logged as invalid but still written.
          If Not ls_Data.Substring(0, 3) = "A00" And Not ls_Data.Substring(0, 1) = "E" Then
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Invalid FL Agent Id"
          End If
        Else
          mi_LogIndex += 1
          ReDim Preserve ms_Log(mi_LogIndex)
          ms_Log(mi_LogIndex) = "Error: Invalid FL Agent Id"
        End If
        ls_Buf.Insert(11, ls_Data)
      Case cEnumR.RpIdentifier.EXCEED_NY_WC, cEnumR.RpIdentifier.EXCEED_NJ_WC, cEnumR.RpIdentifier.EXCEED_WC
        'Fields 3 & 4 are always blank for NY and NJ exceed.
        ls_Data = Space(17)
        ls_Buf.Insert(11, ls_Data)
      Case Else
        ls_Data = go_Program.GetSetting("Mag Media Submitter", "PIN", "")
        If ls_Data.Trim.Length = 0 Then
          mi_LogIndex += 1
          ReDim Preserve ms_Log(mi_LogIndex)
          ms_Log(mi_LogIndex) = _
              "Error: Missing submitter PIN."

        End If
        ls_Buf.Insert(11, ls_Data)
    End Select
    '20081008 - Field 3: Resubmission indicator.
    Select Case go_RpController.Identifier
      Case cEnumR.RpIdentifier.EXCEED_NY_WC, cEnumR.RpIdentifier.EXCEED_NJ_WC, cEnumR.RpIdentifier.EXCEED_WC
        Dim ls_space As String
        ls_space = " "
        ls_Buf.Insert(28, ls_space)
      Case Else
        ' CBool accepts "0", "1", "True" or "False". Any other non-numeric text throws.
        If CBool(go_Program.GetSetting("Mag Media Submitter", "Is Resubmission", "0")) Then
          ls_Data = go_Program.GetSetting("Mag Media Submitter", "WFID", "")
          If ls_Data.Trim.Length = 0 Then
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = _
                "Error: Missing resubmission WFID."

          End If
          ' The flag plus the WFID form the 7-character field, so a 6-character WFID fits. A
          ' non-resubmission writes "0" and six blanks.
          ls_Data = "1" & ls_Data
        Else
          ls_Data = "0" & Space(6)
        End If
        ls_Buf.Insert(28, ls_Data) '20120427 - this line should not be commented out.
    End Select

    'Field 4: Optional value 99, 3 char numeric.
    Select Case go_RpController.Identifier
      ' Each field lists its own EXCEED identifiers. EXCEED_NJ_WC still gets 99 here.
      Case cEnumR.RpIdentifier.EXCEED_NY_WC, cEnumR.RpIdentifier.EXCEED_WC
        ls_Buf.Insert(35, "  ")
      Case Else
        ls_Buf.Insert(35, "99")
    End Select

    'Field 5: Submitter name, FEIN, and address
    'Submitter name
    Select Case go_RpController.Identifier
      Case cEnumR.RpIdentifier.EXCEED_NY_WC, cEnumR.RpIdentifier.EXCEED_NJ_WC, cEnumR.RpIdentifier.EXCEED_WC
        ls_Data = Space(57)
      Case Else
        ls_Data = go_Program.GetSetting("Mag Media Submitter", "Name", "").ToUpper
        If ls_Data.Trim.Length = 0 Then
          mi_LogIndex += 1
          ReDim Preserve ms_Log(mi_LogIndex)
          ms_Log(mi_LogIndex) = _
              "Error: Submitter's name is missing."

        End If
        ' Only the name is padded to its width. The location and city values go in as read, and
        ' the name and delivery are cut to their widths of 57 and 22.
        ls_Data = ls_Data.PadRight(57, " "c)
        If ls_Data.Length > 57 Then ls_Data = ls_Data.Substring(0, 57)
    End Select
    ls_Buf.Insert(37, ls_Data)

    'Submitter's location address, optional, alpha numeric
    Select Case go_RpController.Identifier
      Case cEnumR.RpIdentifier.EXCEED_NY_WC, cEnumR.RpIdentifier.EXCEED_NJ_WC, cEnumR.RpIdentifier.EXCEED_WC
        ls_Data = Space(22)
      Case Else
        ls_Data = go_Program.GetSetting("Mag Media Submitter", "Location", "").ToUpper
    End Select
    ls_Buf.Insert(94, ls_Data)

    'Submitter's delivery address, required, alpha numeric
    Select Case go_RpController.Identifier
      Case cEnumR.RpIdentifier.EXCEED_NY_WC, cEnumR.RpIdentifier.EXCEED_WC
        ls_Data = Space(22)
      Case Else
        ls_Data = go_Program.GetSetting("Mag Media Submitter", "Delivery", "").ToUpper
        If ls_Data.Trim.Length = 0 Then
          mi_LogIndex += 1
          ReDim Preserve ms_Log(mi_LogIndex)
          ms_Log(mi_LogIndex) = _
              "Error: Submitter's delivery address is missing."

        End If
        If ls_Data.Length > 22 Then ls_Data = ls_Data.Substring(0, 22)
    End Select
    ls_Buf.Insert(116, ls_Data)

    'Submitter's city, required, alpha numeric
    Select Case go_RpController.Identifier
      Case cEnumR.RpIdentifier.EXCEED_NY_WC, cEnumR.RpIdentifier.EXCEED_NJ_WC, cEnumR.RpIdentifier.EXCEED_WC
        ls_Data = Space(22)
      Case Else
        ls_Data = go_Program.GetSetting("Mag Media Submitter", "City", "").ToUpper
        If ls_Data.Trim.Length = 0 Then
          mi_LogIndex += 1
          ReDim Preserve ms_Log(mi_LogIndex)
          ms_Log(mi_LogIndex) = _
              "Error: Submitter's city is missing."
        End If
    End Select
    ls_Buf.Insert(138, ls_Data)

    'Submitter's state, required, alpha numeric
    Select Case go_RpController.Identifier
      Case cEnumR.RpIdentifier.EXCEED_NY_WC, cEnumR.RpIdentifier.EXCEED_NJ_WC, cEnumR.RpIdentifier.EXCEED_WC
        'Submitter's postal code, required, numeric - 5 char
        ls_Data = Space(56)
        ls_Buf.Insert(160, ls_Data)
      Case Else
        If CBool(go_Program.GetSetting("Mag Media Submitter", "Is Foreign", "0")) Then
          '  (20110303, ML-3013) Added field 'Country Code' in magmedia submitter details.
          'SUBMITTER'S STATE (hard-coded to 2 spaces if foreign)
          'SUBMITTER'S POSTAL CODE (hard-coded to 5 spaces, if foreign)
          'SUBMITTER'S CODE-PLUS-FOUR (hard-coded to 4 spaces, if foreign)
          'SUBMITTER'S FILLER (hard-coded to 5 spaces, if foreign)
          ls_Buf.Insert(160, "  ").Insert(162, "     ").Insert(167, "    ").Insert(171, "     ")

          '  (20110303, ML-3013) Added 'Province' as foreign address details.
          'SUBMITTER'S PROVINCE/STATE
          ls_Data = go_Program.GetSetting("Mag Media Submitter", "Province", "").ToUpper
          If ls_Data.Trim.Length = 0 Then
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = _
                "Error: Submitter's state/province is missing."
          End If
          ls_Buf.Insert(176, ls_Data)

          '  (20110303, ML-3013) Added 'Postal Code' as foreign address details.
          'SUBMITTER'S POSTAL CODE
          'Making sure 'Foriegn' 'Postal Code' is not consists of space.
          ls_Data = go_Program.GetSetting("Mag Media Submitter", "Postal Code", "")
          If ls_Data.Trim.Length = 0 Then
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = _
              "Error: Submitter's postal code is missing"
          End If
          ls_Buf.Insert(199, ls_Data)


          '  (20110303, ML-3013) Added 'Country Code' as foreign address details.
          'SUBMITTER'S COUNTRY CODE
          'Making sure 'Foriegn' 'Country Code' is not consists of space.
          ls_Data = go_Program.GetSetting("Mag Media Submitter", "Country Code", "").ToUpper
          If ls_Data.Trim.Length = 0 Then
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = _
              "Error: Submitter's country code is missing"
          End If
          ls_Buf.Insert(214, ls_Data)
        Else
          ls_Data = go_Program.GetSetting("Mag Media Submitter", "State", "").ToUpper
          If ls_Data.Trim.Length = 0 Then
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = _
                "Error: Submitter's state is missing."

          End If
          ls_Buf.Insert(160, ls_Data)
          ls_Data = ZipSplit(5, go_Program.GetSetting("Mag Media Submitter", "Postal Code", ""))
          ' Compared after trimming, so the 5-character part must hold five non-blank characters.
          If ls_Data.Trim.Length <> 5 Then
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = _
                "Error: Submitter's postal code is missing or invalid."
          End If
          ls_Buf.Insert(162, ls_Data)
          ls_Data = ZipSplit(4, go_Program.GetSetting("Mag Media Submitter", "Postal Code", ""))
          ls_Buf.Insert(167, ls_Data)

          '  (20110303, ML-3013) Added '5 spaces' in domestic address after postal code.
          ls_Buf.Insert(171, "     ")

          ' (20110303, ML-3013) Added space for 'Province' and 'country code' in domestic address after '5space'.
          ls_Buf.Insert(176, Space(23))
          ls_Buf.Insert(199, Space(15))
          ls_Buf.Insert(214, "  ")

        End If
    End Select

    'Name control
    ls_Data = go_Program.GetSetting("Mag Media Submitter", "Name", "").ToUpper
    If ls_Data.Length > 57 Then ls_Data = ls_Data.Substring(0, 57)
    ls_Buf.Insert(216, ls_Data)

    'Submitter's location address (second line)
    ls_Data = go_Program.GetSetting("Mag Media Submitter", "Location", "").ToUpper
    ls_Buf.Insert(273, ls_Data)

    'Submitter's delivery address (second line)
    ls_Data = go_Program.GetSetting("Mag Media Submitter", "Delivery", "").ToUpper
    If ls_Data.Length > 22 Then ls_Data = ls_Data.Substring(0, 22)
    ls_Buf.Insert(295, ls_Data)

    'Submitter's city (second line)
    ls_Data = go_Program.GetSetting("Mag Media Submitter", "City", "").ToUpper
    ls_Buf.Insert(317, ls_Data)

    ' Mirrors the foreign/domestic split above, shifted by 179 (160 to 339, 176 to 355, 199 to
    ' 378, 214 to 393).
    If CBool(go_Program.GetSetting("Mag Media Submitter", "Is Foreign", "0")) Then
      '  (20110303, ML-3013) Added field 'Country Code' in magmedia submitter details.
      '  (20110303, ML-3013) Added 'Foreign' 'Country Code' as foreign address details.
      'SUBMITTER'S STATE (hard-coded to 2 spaces if foreign)
      'SUBMITTER'S POSTAL CODE (hard-coded to 5 spaces, if foreign)
      'SUBMITTER'S CODE-PLUS-FOUR (hard-coded to 4 spaces, if foreign)
      'SUBMITTER'S FILLER (hard-coded to 5 spaces, if foreign)
      ls_Buf.Insert(339, "  ").Insert(341, "     ").Insert(346, "    ").Insert(350, "     ")

      '  (20110303, ML-3013) Added 'Province' as foreign address details.
      'SUBMITTER'S Province
      ls_Data = go_Program.GetSetting("Mag Media Submitter", "Province", "").ToUpper
      ls_Buf.Insert(355, ls_Data)

      '  (20110303, ML-3013) Added 'Postal Code' as foreign address details.
      'SUBMITTER'S POSTAL CODE
      ls_Data = go_Program.GetSetting("Mag Media Submitter", "Postal Code", "")
      ls_Buf.Insert(378, ls_Data)

      '  (20110303, ML-3013) Added 'Country Code' as foreign address details.
      'SUBMITTER'S COUNTRY CODE
      ls_Data = go_Program.GetSetting("Mag Media Submitter", "Country Code", "").ToUpper
      ls_Buf.Insert(393, ls_Data)
    Else
      '  Field 'Country Code' doesn't belongs to domestic address. It needs to be saved as flat file when domestic address exitst.

      'For Domestic Address, there are no province and Country code, hence space (23)
      '  (20110303, ML-3013)Added with '23 spaces' at the end for 'Province' and 'Country Code' place in domestic address.
      '  (20120721, ML-3151)
      ls_Data = go_Program.GetSetting("Mag Media Submitter", "State", "").ToUpper
      ls_Buf.Insert(339, ls_Data)
      '  (20110303, ML-3013) Added 'Postal Code' as domestic address details.
      'SUBMITTER'S POSTAL CODE
      ls_Data = ZipSplit(5, go_Program.GetSetting("Mag Media Submitter", "Postal Code", ""))
      ls_Buf.Insert(341, ls_Data)

      'Zip code extension (4 chars)
      If go_RpController.Identifier = cEnumR.RpIdentifier.EXCEED_WC Then
        '  20140316 - hard code zip extension to four spaces.
        ls_Data = Space(4)
      Else
        '  (20110921, ML-3114)Added extion for 9-digits zip codes
        ls_Data = ZipSplit(4, go_Program.GetSetting("Mag Media Submitter", "Postal Code", ""))
      End If
      ls_Buf.Insert(346, ls_Data)

      'Space (5)

      ls_Buf.Insert(350, "     ")
      '  (20110411, ML-3057)Added with 23 and 15 spaces for 'Foreign Province' and '20FOREIGN POSTAL CODE XXX' place in domestic address.
      ls_Buf.Insert(355, Space(23))
      ls_Buf.Insert(378, Space(15))
      '  (20110315, ML-3013)Added with 2 '2space' at the end for 'Foreign Country Code' place in domestic address.
      ls_Buf.Insert(393, "  ")
    End If

    'Submitter's tax contact name, required, alpha numeric field
    ls_Data = go_Program.GetSetting("Mag Media Submitter", "Contact", "").ToUpper
    If ls_Data.Trim.Length = 0 Then
      mi_LogIndex += 1
      ReDim Preserve ms_Log(mi_LogIndex)
      ms_Log(mi_LogIndex) = _
          "Error: Submitter's contact name is missing."

    End If
    ls_Buf.Insert(395, ls_Data)

    'Submitter's telephone number, required, numeric field
    ls_Data = go_Program.GetSetting("Mag Media Submitter", "Telephone", "")
    ' Only parentheses, dashes and spaces are removed, so a stored "(555) 123-4567" becomes
    ' 5551234567.
    ls_Data = ls_Data.Replace("(", "")
    ls_Data = ls_Data.Replace(")", "")
    ls_Data = ls_Data.Replace("-", "")
    ls_Data = ls_Data.Replace(" ", "")
    If ls_Data.Trim.Length = 0 Then
      mi_LogIndex += 1
      ReDim Preserve ms_Log(mi_LogIndex)
      ms_Log(mi_LogIndex) = _
          "Error: Submitter's contact telephone number is missing."

    End If
    ls_Buf.Insert(422, ls_Data)

    'Submitter's telephone number extension, optional, alpha numeric field
    ls_Data = go_Program.GetSetting("Mag Media Submitter", "Extension", "")
    ls_Buf.Insert(437, ls_Data)

    'Submitter's telephone number filler, hard-coded to three spaces, alpha numeric field
    ls_Buf.Insert(442, "   ")

    'Submitter's contact email address, optional, alpha numeric
    Select Case go_RpController.Identifier
      Case cEnumR.RpIdentifier.EXCEED_NY_WC, cEnumR.RpIdentifier.EXCEED_NJ_WC
        ls_Data = Space(40)
      Case Else
        ls_Data = go_Program.GetSetting("Mag Media Submitter", "Email", "")
        If ls_Data.Trim.Length = 0 Then
          ' A missing email is logged only when email is the chosen notification, and as a warning
          ' rather than an error. This read defaults to 1.
          If CInt(go_Program.GetSetting("Mag Media Submitter", "Notification", 1)) = _
            clsMagMedia.NotificationType.Email Then

            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = _
                "Warning: Submitter's contact email address is missing."
          End If
        End If
    End Select
    ls_Buf.Insert(445, ls_Data)

    'Submitter's email address filler, hard-coded to three spaces, alpha numeric field
    ls_Buf.Insert(485, "   ")

    'Submitter's contact fax number, optional, numeric
    Select Case go_RpController.Identifier
      Case cEnumR.RpIdentifier.MTC_EXCEED
        ls_Data = Space(10)
      Case Else
        ls_Data = go_Program.GetSetting("Mag Media Submitter", "FAX", "")
        ls_Data = ls_Data.Replace("(", "")
        ls_Data = ls_Data.Replace(")", "")
        ls_Data = ls_Data.Replace("-", "")
        ls_Data = ls_Data.Replace(" ", "")
    End Select
    ls_Buf.Insert(488, ls_Data)

    'Notification Facsimile Code, alpha numeric
    Select Case go_RpController.Identifier
      Case cEnumR.RpIdentifier.EXCEED_NY_WC, cEnumR.RpIdentifier.EXCEED_NJ_WC, cEnumR.RpIdentifier.EXCEED_WC
        ls_Data = " "
      Case Else
        ' This read defaults to NotificationType.Fax. Email maps to 1, Fax to 2, and any other
        ' type to 0.
        Select Case CInt(go_Program.GetSetting( _
          "Mag Media Submitter", "Notification", clsMagMedia.NotificationType.Fax))
          Case clsMagMedia.NotificationType.Email
            ls_Data = "1"
          Case clsMagMedia.NotificationType.Fax
            ls_Data = "2"
          Case Else
            ls_Data = "0"
        End Select
    End Select
    ls_Buf.Insert(498, ls_Data)

    'Preparer code (2011 addition), alpha
    Select Case go_RpController.Identifier
      Case cEnumR.RpIdentifier.EXCEED_NY_WC, cEnumR.RpIdentifier.EXCEED_WC
        ls_Data = " "
      Case Else
        'Some states (FL) expect E, M or O only!?!
        Select Case CInt(go_Program.GetSetting("Mag Media Submitter", "Preparer Code", 2))
          Case 1
            ls_Data = "A"
          Case 2
            ls_Data = "L"
          Case 3
            ls_Data = "S"
          Case 4
            ls_Data = "P"
          Case Else
            ls_Data = "O"
        End Select
    End Select
    ls_Buf.Insert(499, ls_Data)

    'Filler, 12 alpha numeric space
    ls_Buf.Insert(500, Space(12))

    'Make sure we are exactly 512 chars in length.
    ls_Buf.Length = 512

    Return ls_Buf
  End Function

#End Region

#End Region

End Class
