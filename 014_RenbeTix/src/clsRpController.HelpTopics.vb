' Opens the help topic that matches the report this controller currently holds. ShowHelp reads the
' me_Identifier field and picks a topic name in one Select Case. It then hands that name, with
' fMain, to cGenB.ShowHelpTopic, so the identifier must be set before the call. An identifier with
' no matching Case falls through the Select with no action, and no help appears. Several
' identifiers share one topic, and a few forward to a ShowHelp overload instead of naming a topic
' here.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports RenbeTix.Support

Partial Class clsRpController

    ''' <summary>
    ''' The only input is me_Identifier. To give a new report help, add a Case whose string is the
    ''' wanted topic name; without one, the Select leaves that report with no help.
    ''' </summary>
    Public Sub ShowHelp()
        '--------------------------------------------------------------------------------------------
        'Purpose: Display the Help Topic of the current report
        '--------------------------------------------------------------------------------------------
        Select Case me_Identifier
            '  == PD Reports ================================================================================
            Case 100 : cGenB.ShowHelpTopic(fMain, "RpPD_PayDates")
            Case 101 : cGenB.ShowHelpTopic(fMain, "RpPD_Totals")
            Case 102 : cGenB.ShowHelpTopic(fMain, "RpPD_Deposit")
            Case 103 : cGenB.ShowHelpTopic(fMain, "RpPD_Ledger")
            ' The identifiers are not in ascending order here or elsewhere, since 108 sits between
            ' 103 and 104. Select Case tests every value on its own, so order would matter only if
            ' a value were listed twice, and then the first Case would win.
            Case 108 : cGenB.ShowHelpTopic(fMain, "RpPD_GLDept")
            Case 104 : cGenB.ShowHelpTopic(fMain, "RpPD_Summary")
            Case 105 : cGenB.ShowHelpTopic(fMain, "RpPD_Details")
            Case 106 : cGenB.ShowHelpTopic(fMain, "RpPD_Records")
            Case 107 : cGenB.ShowHelpTopic(fMain, "RpPD_Register")
            ' The 1099 variants follow the regular numbers plus ten, e.g. 101 opens RpPD_Totals
            ' and 111 opens RpPD1099_Totals. There is no Case for 113, 117 or 118, so those
            ' numbers open nothing.
            Case 110 : cGenB.ShowHelpTopic(fMain, "RpPD1099_PayDates")
            Case 111 : cGenB.ShowHelpTopic(fMain, "RpPD1099_Totals")
            Case 112 : cGenB.ShowHelpTopic(fMain, "RpPD1099_Deposit")
            Case 114 : cGenB.ShowHelpTopic(fMain, "RpPD1099_Summary")
            Case 115 : cGenB.ShowHelpTopic(fMain, "RpPD1099_Details")
            Case 116 : cGenB.ShowHelpTopic(fMain, "RpPD1099_Records")
            '  == TX Reports ================================================================================
            Case 1000 : cGenB.ShowHelpTopic(fMain, "RpTX_Status")
            Case 1002 : cGenB.ShowHelpTopic(fMain, "RpTX_LiabByDpo")
            Case 1004 : cGenB.ShowHelpTopic(fMain, "RpTX_LiabByTax")
            Case 1101 : cGenB.ShowHelpTopic(fMain, "RpTX_Form940")
            Case 1102 : cGenB.ShowHelpTopic(fMain, "RpTX_Form940EZ")
            Case 1103 : cGenB.ShowHelpTopic(fMain, "RpTX_FUTAExemptList")
            Case 1104 : cGenB.ShowHelpTopic(fMain, "RpTX_FUTAWageList")
            Case 1105 : cGenB.ShowHelpTopic(fMain, "RpTX_Form941")
            Case 1106 : cGenB.ShowHelpTopic(fMain, "RpTX_Form943")
            Case 1109 : cGenB.ShowHelpTopic(fMain, "RpTX_Form944")
            Case 1108 : cGenB.ShowHelpTopic(fMain, "RpTX_ScheduleH")
            Case 1121 : cGenB.ShowHelpTopic(fMain, "RpTX_FormW3")
            ' TX status and liability reports come in pairs: the even number (1000, 1002, 1004
            ' above) is the regular report and the next odd number is its 1099 counterpart.
            Case 1001 : cGenB.ShowHelpTopic(fMain, "RpTX1099_Status")
            Case 1003 : cGenB.ShowHelpTopic(fMain, "RpTX1099_LiabByDpo")
            Case 1005 : cGenB.ShowHelpTopic(fMain, "RpTX1099_LiabByTax")
            Case 1107 : cGenB.ShowHelpTopic(fMain, "RpTX1099_Form945")
            Case 1136 : cGenB.ShowHelpTopic(fMain, "RpTX1099_Form1096")
            Case 1201 : cGenB.ShowHelpTopic(fMain, "RpTX_StateUI")
            Case 1202 : cGenB.ShowHelpTopic(fMain, "RpTX_StateWageList")
            Case 1203 : cGenB.ShowHelpTopic(fMain, "RpTX_StateWH")
            Case 1230 : cGenB.ShowHelpTopic(fMain, "RpTX_CA_DE6")
            Case 1231 : cGenB.ShowHelpTopic(fMain, "RpTX_CA_DE7")
            Case 1232 : cGenB.ShowHelpTopic(fMain, "RpTX_CA_DE88")
            Case 1310 : cGenB.ShowHelpTopic(fMain, "RpTX_MD_OUI15")
            Case 1311 : cGenB.ShowHelpTopic(fMain, "RpTX_MD_OUI16")
            Case 1320 : cGenB.ShowHelpTopic(fMain, "RpTX_MI_UIA1017")
            Case 1330 : cGenB.ShowHelpTopic(fMain, "RpTX_MO_MODES47")
            Case 1386 : cGenB.ShowHelpTopic(fMain, "RpTX_OH_JFS66111")
            Case 1385 : cGenB.ShowHelpTopic(fMain, "RpTX_OH_JFS66113")
            Case 1415 : cGenB.ShowHelpTopic(fMain, "RpTX_SC_UCE120")
            Case 1430 : cGenB.ShowHelpTopic(fMain, "RpTX_TX_C3")
            ' 1440 and 1441 reuse the generic state topics of 1201 and 1202. Renaming the topic in
            ' the 1201 or 1202 Case does not change what 1440 or 1441 open.
            Case 1440 : cGenB.ShowHelpTopic(fMain, "RpTX_StateUI")
            Case 1441 : cGenB.ShowHelpTopic(fMain, "RpTX_StateWageList")
            Case 1457 : cGenB.ShowHelpTopic(fMain, "RpTX_WA_IIF")
            Case 1455 : cGenB.ShowHelpTopic(fMain, "RpTX_WA_5208")
            Case 1601 : cGenB.ShowHelpTopic(fMain, "RpTX_LocalCombined")
            Case 1602 : cGenB.ShowHelpTopic(fMain, "RpTX_LocalWH")
            Case 1603 : cGenB.ShowHelpTopic(fMain, "RpTX_LocalByEmployee")
            Case 1604 : cGenB.ShowHelpTopic(fMain, "RpTX_LocalByEmployeeAddress")
            ' 1141 to 1144 name no topic here. Each passes its own number to a ShowHelp overload
            ' that takes an argument, so their topic choice lives in that overload, and editing
            ' this Select does not change it.
            Case 1141 : ShowHelp(1141)
            Case 1142 : ShowHelp(1142)
            Case 1143 : ShowHelp(1143)
            Case 1144 : ShowHelp(1144)
            ' The 1800-series DN topics sit under the TX heading but use their own topic prefix.
            ' Only the even numbers 1800 to 1806 are listed.
            Case 1800 : cGenB.ShowHelpTopic(fMain, "RpDN_Status")
            Case 1802 : cGenB.ShowHelpTopic(fMain, "RpDN_LiabByDpo")
            Case 1804 : cGenB.ShowHelpTopic(fMain, "RpDN_LiabByDed")
            Case 1806 : cGenB.ShowHelpTopic(fMain, "RpDN_Retirement")
            '  == SM Reports ================================================================================
            Case 300, 301, 302 : cGenB.ShowHelpTopic(fMain, "RpSM_PreDefined")
            ' Groups such as 310 to 315 are spelled out value by value rather than written with
            ' To. An identifier such as 316 therefore opens nothing until it is added to the list.
            Case 310, 311, 312, 313, 314, 315 : cGenB.ShowHelpTopic(fMain, "RpSM_UserDefined")
            Case 320, 321 : cGenB.ShowHelpTopic(fMain, "RpSM_ByEmployee")
            Case 350 : cGenB.ShowHelpTopic(fMain, "RpSM1099_Overview")
            Case 360, 361, 362, 363 : cGenB.ShowHelpTopic(fMain, "RpSM1099_UserDefined")
            Case 370, 371 : cGenB.ShowHelpTopic(fMain, "RpSM1099_ByRecipient")
            '  == CM Reports ================================================================================
            Case 400, 401, 402 : cGenB.ShowHelpTopic(fMain, "RpCM_PreDefined")
            Case 410, 411, 412, 413, 414, 415 : cGenB.ShowHelpTopic(fMain, "RpCM_UserDefined")
            Case 450 : cGenB.ShowHelpTopic(fMain, "RpCM1099_Overview")
            Case 460, 461, 462, 463 : cGenB.ShowHelpTopic(fMain, "RpCM1099_UserDefined")
            '  == MN Reports ================================================================================
            Case 500, 501, 502 : cGenB.ShowHelpTopic(fMain, "RpMN_PreDefined")
            ' 505 is listed before 503 and 504, but no value repeats, so the order of the Cases
            ' has no effect on which topic opens.
            Case 505 : cGenB.ShowHelpTopic(fMain, "RpMN_Education")
            Case 503 : cGenB.ShowHelpTopic(fMain, "RpMN_NewHire")
            Case 504 : cGenB.ShowHelpTopic(fMain, "RpMN_Terminated")
            Case 510, 511, 512, 513, 514, 515 : cGenB.ShowHelpTopic(fMain, "RpMN_UserDefined")
            '  == MN1099 Reports ============================================================================
            Case 550, 551 : cGenB.ShowHelpTopic(fMain, "RpMN1099_PreDefined")
            Case 552 : cGenB.ShowHelpTopic(fMain, "RpMN1099_Terminated")
            Case 560, 561, 562, 563 : cGenB.ShowHelpTopic(fMain, "RpMN1099_UserDefined")
            '  == LV Reports ============================================================================
            Case 2301 : cGenB.ShowHelpTopic(fMain, "RpLV_Summary")
            Case 2302 : cGenB.ShowHelpTopic(fMain, "RpLV_Balances")
            Case 2303 : cGenB.ShowHelpTopic(fMain, "RpLV_Details")
            '  == TM Reports ============================================================================
            Case 2400 : cGenB.ShowHelpTopic(fMain, "RpTM_DateList")
            Case 2401 : cGenB.ShowHelpTopic(fMain, "RpTM_Daily")
            Case 2402 : cGenB.ShowHelpTopic(fMain, "RpTM_Employee")
            Case 2403 : cGenB.ShowHelpTopic(fMain, "RpTM_Summary")
            ' 2450 has its own topic apart from the 2400 to 2403 group, even though it shares the
            ' 2400 range.
            Case 2450 : cGenB.ShowHelpTopic(fMain, "RpTM_Certified")
            '  == DP Reports ================================================================================
            Case 600, 601 : cGenB.ShowHelpTopic(fMain, "RpDP_PreDefined")
            Case 610, 611, 612, 613, 614, 615 : cGenB.ShowHelpTopic(fMain, "RpDP_UserDefined")
            '  == DP1099 Reports ============================================================================
            Case 650, 651 : cGenB.ShowHelpTopic(fMain, "RpDP1099_PreDefined")
            Case 660, 661, 662, 663, 664, 665 : cGenB.ShowHelpTopic(fMain, "RpDP1099_UserDefined")
            '  == OT Reports ================================================================================
            Case 1901 : cGenB.ShowHelpTopic(fMain, "RpOT_CoList")
            Case 1902 : cGenB.ShowHelpTopic(fMain, "RpOT_CoNotes")
            Case 1904 : cGenB.ShowHelpTopic(fMain, "RpOT_CoAddress")
            Case 1910 : cGenB.ShowHelpTopic(fMain, "RpOT_EmSetup")
            Case 1911 : cGenB.ShowHelpTopic(fMain, "RpOT_EmNotes")
            ' 1903 is placed among the employee setup cases although it is numbered with the
            ' company ones. It still opens its own topic, because only the number is compared.
            Case 1903 : cGenB.ShowHelpTopic(fMain, "RpOT_Abbreviations")
            Case 1920 : cGenB.ShowHelpTopic(fMain, "RpOT1099_RcSetup")
            Case 1921 : cGenB.ShowHelpTopic(fMain, "RpOT1099_RcNotes")
            '  == Forms ================================================================================
            Case 2001 : cGenB.ShowHelpTopic(fMain, "CoLabels")
            Case 2002 : cGenB.ShowHelpTopic(fMain, "EmLabels")
            Case 2003 : cGenB.ShowHelpTopic(fMain, "RcLabels")
            Case 2004 : cGenB.ShowHelpTopic(fMain, "EmWorksheets")
            Case 2005 : cGenB.ShowHelpTopic(fMain, "RcWorksheets")
            '  == Processing ================================================================================
            Case 2007 : cGenB.ShowHelpTopic(fMain, "DDProcessing_Log")
            Case 2008 : cGenB.ShowHelpTopic(fMain, "DDJournal")
            Case 2009 : cGenB.ShowHelpTopic(fMain, "DDIntercept")
            Case 2014 : cGenB.ShowHelpTopic(fMain, "MMProcessing")
            ' 2014 and 2015 open the same MMProcessing topic as separate Cases, and 2030 to 2032
            ' likewise share MM1099Processing. Merging each set into one comma list would behave
            ' the same.
            Case 2015 : cGenB.ShowHelpTopic(fMain, "MMProcessing")
            Case 2030 : cGenB.ShowHelpTopic(fMain, "MM1099Processing")
            Case 2031 : cGenB.ShowHelpTopic(fMain, "MM1099Processing")
            Case 2032 : cGenB.ShowHelpTopic(fMain, "MM1099Processing")
            Case 2020 : cGenB.ShowHelpTopic(fMain, "TM_Processing")
            Case 2012 : cGenB.ShowHelpTopic(fMain, "ExLog")
            '  ==================================================================================== MACRA
            Case 12000 : cGenB.ShowHelpTopic(fMain, "RpTX_StateUI")
            Case 12001 : cGenB.ShowHelpTopic(fMain, "RpTX_StateWageList")
            Case 12002 : cGenB.ShowHelpTopic(fMain, "RpTX_StateWH")
        End Select
    End Sub

End Class
