' Routes report work for clsRpController according to its me_Identifier value, and opens the
' preview window. The compiler picks each Generate overload from the argument type. A Select Case
' on me_Identifier then forwards the argument to one report class, and any identifier an overload
' does not list falls to Case Else and does nothing. Generate_Final runs the closing step for
' identifiers that finish in a separate call, and RecordCount asks one report class for its size.
' Display resets the print position fields, computes the printable area through InitializeDisplay,
' binds mo_PDoc to a new frmReport and lays out its toolbar buttons before showing it.
Option Explicit On

Partial Class clsRpController

#Region " - Reports declarations -"

#End Region

    ''' <summary>
    ''' Object overload: the argument's real type must match what the chosen case casts it to,
    ''' whether clsPy, clsPa, clsDDOrg, ArrayList, a nested log type or clsRpController. CType
    ''' raises InvalidCastException on a mismatch, so the caller must pair the identifier with the
    ''' right kind of object.
    ''' </summary>
    Public Sub Generate(ByVal ao_Object As Object)
        Select Case me_Identifier
            'Payroll Reports
            Case Support.cEnumR.RpIdentifier.TimesheetPyRecord
                clsRpTS_PyRecord.Generate(CType(ao_Object, clsPy))
            Case Support.cEnumR.RpIdentifier.TimesheetPaRecord
                clsRpTS_PaRecord.Generate(CType(ao_Object, clsPa))

            Case Support.cEnumR.RpIdentifier.MultiCmpMCDDJournal
                clsRpMC_DDJournal.Generate(CType(ao_Object, clsDDOrg))
            Case Support.cEnumR.RpIdentifier.MultiCmpMCPyBatch
                clsRpMC_PyBatch.Generate(CType(ao_Object, ArrayList))
            Case Support.cEnumR.RpIdentifier.MultiCmpMCExLog
                clsRpMC_ExLog.Generate(CType(ao_Object, clsRpMC_ExLog.ExLogType))
            Case Support.cEnumR.RpIdentifier.MultiCmpMCExSetup
                clsRpMC_ExSetup.Generate(CType(ao_Object, clsEx))
            Case Support.cEnumR.RpIdentifier.MultiCmpMCImLog
                clsRpMC_ImLog.Generate(CType(ao_Object, clsRpMC_ImLog.ImLogType))
            Case Support.cEnumR.RpIdentifier.MultiCmpMCMMJournal
                ' From here through the state transmittal forms, the Object must be a
                ' clsRpController instance, which is passed on unchanged apart from the cast.
                clsRpMC_MMJournal.Generate(CType(ao_Object, clsRpController))
            Case Support.cEnumR.RpIdentifier.MultiCmpMCMM1099Journal
                clsRpMC_MM1099Journal.Generate(CType(ao_Object, clsRpController))
            Case Support.cEnumR.RpIdentifier.MultiCmpMCMM1099Form4804
                clsRpMC_MM1099Form4804.Generate(CType(ao_Object, clsRpController))
            Case Support.cEnumR.RpIdentifier.MultiCmpMCDDInterceptList
                clsRpMC_DDIntercept.Generate(CType(ao_Object, ArrayList))
            Case Support.cEnumR.RpIdentifier.MultiCmpMCTmLog
                clsRpMC_TmLog.Generate(CType(ao_Object, clsRpMC_TmLog.TmLogType))

            Case Support.cEnumR.RpIdentifier.MMAlabamaXmitForm
                clsRpMM_AL_XmitForm.Generate(CType(ao_Object, clsRpController))
            Case Support.cEnumR.RpIdentifier.MMCaliforniaDE166
                clsRpMM_CA_DE166.Generate(CType(ao_Object, clsRpController))
            Case Support.cEnumR.RpIdentifier.MMGeorgiaXmitForm
                clsRpMM_GA_XmitForm.Generate(CType(ao_Object, clsRpController))
            Case Support.cEnumR.RpIdentifier.MMMarylandXmitForm
                clsRpMM_MD_XmitForm.Generate(CType(ao_Object, clsRpController))
            Case Support.cEnumR.RpIdentifier.MMNorthCarolinaXmitForm
                clsRpMM_NC_XmitForm.Generate(CType(ao_Object, clsRpController))
            Case Support.cEnumR.RpIdentifier.MMNYNYS202
                clsRpMM_NY_NYS202.Generate(CType(ao_Object, clsRpController))
            Case Support.cEnumR.RpIdentifier.MMTNLB0851
                clsRpMM_TN_LB0851.Generate(CType(ao_Object, clsRpController))
            Case Support.cEnumR.RpIdentifier.MMTexasT1W
                clsRpMM_TX_T1W.Generate(CType(ao_Object, clsRpController))
            Case Support.cEnumR.RpIdentifier.MMVAVecMM001
                clsRpMM_VA_VECMM001.Generate(CType(ao_Object, clsRpController))

            Case Support.cEnumR.RpIdentifier.TmsIndustryDirectory
                ' TmsIndustryDirectory is served by the timesheet log report class and expects a
                ' clsRpTS_Log.TSLogType value.
                clsRpTS_Log.Generate(CType(ao_Object, clsRpTS_Log.TSLogType))

            Case Support.cEnumR.RpIdentifier.CertifiedList
                ' CertifiedList also has a finishing step, clsRpTM_Certified.Generate_Final,
                ' reached through Generate_Final below.
                clsRpTM_Certified.Generate(CType(ao_Object, clsCertifiedProject))

            Case Else
                'No default layout
        End Select

    End Sub


    ''' <summary>
    ''' Int32 overload: ai_Id reaches only the four Tms list reports. The two local tax cases call
    ''' their parameterless Generate and ignore it.
    ''' </summary>
    Public Sub Generate(ByVal ai_Id As Int32)
        Select Case me_Identifier

            Case Support.cEnumR.RpIdentifier.TaxTxLocalByEmployee
                clsRpTX_LocalByEmployee.Generate()
            Case Support.cEnumR.RpIdentifier.TaxTxLocalByEmployeeWithAddress
                clsRpTX_LocalByEmployeeWithAddress.Generate()
            Case Support.cEnumR.RpIdentifier.TmsEmIncList
                clsRpTS_EmIncList.Generate(ai_Id)
            Case Support.cEnumR.RpIdentifier.TmsEmDedList
                clsRpTS_EmDedList.Generate(ai_Id)
            Case Support.cEnumR.RpIdentifier.TmsRcCmp
                clsRpTS_RcCmpList.Generate(ai_Id)
            Case Support.cEnumR.RpIdentifier.TmsRcTax
                clsRpTS_RcTaxList.Generate(ai_Id)

            Case Else
                'No default layout
        End Select
    End Sub


    ''' <summary>
    ''' String array overload serving a single identifier; for any other me_Identifier the call
    ''' changes nothing.
    ''' </summary>
    Public Sub Generate(ByVal as_Data() As String)
        Select Case me_Identifier

            Case Support.cEnumR.RpIdentifier.MultiCmpMCDDLog
                clsRpMC_DDLog.Generate(as_Data)

            Case Else
                'No default layout
        End Select
    End Sub


    ''' <summary>
    ''' The labels and GL department setup cases take only the controller and ignore as_Data, while
    ''' the three log cases receive both arguments.
    ''' </summary>
    Public Sub Generate(ByVal ao_RpCtrl As clsRpController, ByVal as_Data() As String)
        Select Case me_Identifier
            Case Support.cEnumR.RpIdentifier.MultiCmpMCMMLog
                clsRpMC_MMLog.Generate(ao_RpCtrl, as_Data)
            Case Support.cEnumR.RpIdentifier.MultiCmpMCMMLabels
                clsRpMC_MMLabels.Generate(ao_RpCtrl)
            Case Support.cEnumR.RpIdentifier.MultiCmpMCMM1099Log
                clsRpMC_MM1099Log.Generate(ao_RpCtrl, as_Data)
            Case Support.cEnumR.RpIdentifier.MultiCmpMCEFileLog
                clsRpMC_EFileLog.Generate(ao_RpCtrl, as_Data)
            Case Support.cEnumR.RpIdentifier.MultiCmpMCGLDeptSetup
                clsRpMC_GLDept_Setup.Generate(ao_RpCtrl)

            Case Else
                'No default layout
        End Select
    End Sub


    ''' <summary>
    ''' State code overload. For the three combined state reports, Generate and Generate_Final run
    ''' back to back, so the report is finished inside this call. The ByEmployee variants use the
    ''' same report classes but call only Generate, which leaves any finishing step to the caller.
    ''' The partial (Pt) identifiers go to the clsRpCON_ classes instead.
    ''' </summary>
    Public Sub Generate(ByVal as_State As String)
        Select Case me_Identifier
            'Tax Reports
            Case Support.cEnumR.RpIdentifier.TaxTxStateUI
                clsRpTX_StateUI.Generate(as_State)
                clsRpTX_StateUI.Generate_Final()
            Case Support.cEnumR.RpIdentifier.TaxTxStateWageList
                clsRpTX_StateWageList.Generate(as_State)
                clsRpTX_StateWageList.Generate_Final()

            Case Support.cEnumR.RpIdentifier.TaxTxStateWH
                clsRpTX_StateWH.Generate(as_State)
                clsRpTX_StateWH.Generate_Final()
            Case Support.cEnumR.RpIdentifier.TaxTxStateUIByEmployee
                clsRpTX_StateUI.Generate(as_State)
            Case Support.cEnumR.RpIdentifier.TaxTxStateWageListByEmployee
                clsRpTX_StateWageList.Generate(as_State)
            Case Support.cEnumR.RpIdentifier.TaxTxStateWHByEmployee
                clsRpTX_StateWH.Generate(as_State)

                '---------- Partial Reports ----------
            Case Support.cEnumR.RpIdentifier.TaxPtStateUI
                clsRpCON_StateUI.Generate(as_State)
            Case Support.cEnumR.RpIdentifier.TaxPtStateWageList
                clsRpCON_StateWageList.Generate(as_State)
            Case Support.cEnumR.RpIdentifier.TaxPtStateWH
                clsRpCON_StateWH.Generate(as_State)

            Case Else
                'No default layout
        End Select
    End Sub


    ''' <summary>
    ''' Finishing step, kept apart from Generate so that a caller can run it after the Generate
    ''' call. Many state identifiers share clsRpTX_State_XX, so a change there affects all of them.
    ''' The method name differs between classes (Generate_Final or GenerateFinal); match the target
    ''' class when adding a case. For AZ UC020 and WA IIF, the class's Generate is called here.
    ''' </summary>
    Public Sub Generate_Final()
        Select Case me_Identifier

            'PEO Form Report
            Case Support.cEnumR.RpIdentifier.TaxMMTx940
                ' Passing the identifier lets one Form940 class serve the MM and Pt variants of
                ' both 940 and 940S.
                clsRpTX_Form940.Generate_Final(Support.cEnumR.RpIdentifier.TaxMMTx940)
            Case Support.cEnumR.RpIdentifier.TaxMMTx940S
                clsRpTX_Form940.Generate_Final(Support.cEnumR.RpIdentifier.TaxMMTx940S)
            Case Support.cEnumR.RpIdentifier.TaxMMTx941
                clsRpTX_Form941.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTx943
                clsRpTX_Form943.Generate_Final()
            Case Support.cEnumR.RpIdentifier.TaxMMTx944
                clsRpTX_Form944.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTx945
                clsRpTX_Form945.Generate_Final()
            Case Support.cEnumR.RpIdentifier.TaxTxMMScheduleH
                clsRpTX_ScheduleH.Generate_Final()
            Case Support.cEnumR.RpIdentifier.TaxMMTxFormW3
                clsRpTX_FormW3.Generate_Final()

                'State Form Report
            Case Support.cEnumR.RpIdentifier.TaxTxStateUI    ' 1201
                ' The numbers in these trailing comments sit beside each identifier as written;
                ' the cases match on the enum member, not on those numbers.
                clsRpTX_StateUI.Generate_Final()
            Case Support.cEnumR.RpIdentifier.TaxTxStateWageList    ' 1202
                clsRpTX_StateWageList.Generate_Final()
            Case Support.cEnumR.RpIdentifier.TaxTxStateWH    ' 1203
                clsRpTX_StateWH.Generate_Final()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_AL_CR4    '1215
                clsRpTX_State_AL_CR4.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_AL_CR4A    '1216
                clsRpTX_State_AL_CR4A.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_AZ_UC018 '1225
                clsRpTX_State_AZ_UC018.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_AZ_UC020 '1226
                clsRpTX_State_AZ_UC020.Generate()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_CA_DE6   '1230
                clsRpTX_State_CA_DE6.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_CA_DE7   '1231
                clsRpTX_State_CA_DE7.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_CA_DE88  '1232
                clsRpTX_State_CA_DE88.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_CO_941   '1235
                clsRpTX_State_XX.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_CT_941  '1240
                clsRpTX_State_CT_941.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_DC_UC30  '1245
                clsRpTX_STate_DC_UC30.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_GA_WR30 '1255
                clsRpTX_State_XX.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_FL_UCT6 '21255
                clsRpTX_State_FL_UCT6.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_HI_UC1 '1261
                clsRpTX_State_XX.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_IN_5108   '1265
                clsRpTX_State_XX.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_KY_UI3   '1295
                clsRpTX_State_KY_UI3.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_IA_655300   '1270
                clsRpTX_State_IA_655300.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_IL_UI340   '1280
                clsRpTX_State_IL_UI340.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_LA_ES4   '1300
                clsRpTX_State_LA_ES4.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_MA_Form1  '1305
                clsRpTX_State_MA_Form1.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_MA_1700HI    '1306
                clsRpTX_State_MA_1700HI.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_MA_WR30    '1307
                clsRpTX_State_XX.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_MA_WR1  '1308
                clsRpTX_State_MA_WR1.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_MD_Form1 '1310
                clsRpTX_State_MD_OUI15.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_MD_OUI16 '1311
                clsRpTX_State_MD_OUI16.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_MI_UA1017 '1320
                clsRpTX_State_MI_UA1017.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_MN_941 '1325
                clsRpTX_State_XX.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_MS_941 '1326
                clsRpTX_State_XX.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_MO_941 '1330
                clsRpTX_State_MO_MODES47.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_MT_UC '1340
                clsRpTX_State_XX.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_NC_941 '1345
                clsRpTX_State_NC_101.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_ND_941 '1360
                clsRpTX_State_XX.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_NJ_NJ92 '1365
                clsRpTX_State_NJ_NJ927.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_NJ_WR30 '1366
                clsRpTX_State_NJ_WR30.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_NY_NYS45 '1375
                clsRpTX_State_NY_NYS45.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_PA_W3 '1380
                clsRpTX_State_XX.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_OH_JFS66111   '1386
                clsRpTX_State_OH_JFS66111.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_OK_OES3   '1390
                clsRpTX_State_OK_OES3.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_OR_FormOQ '1395
                clsRpTX_State_OR_FormOQ.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_RI_941 '1400
                clsRpTX_State_XX.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_SD_941 '1410
                clsRpTX_State_XX.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_SC_UCE120 '1415
                clsRpTX_State_SC_UCE120.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_TX_941 '1420
                clsRpTX_State_XX.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_UT_941 '1425
                clsRpTX_State_XX.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_TN_LB0456 '21425
                clsRpTX_State_TN_LB0456.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_TN_LB0851 '21426
                clsRpTX_State_TN_LB0851.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_VT_941 '1430
                clsRpTX_State_XX.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_VA_FC20 '1440
                clsRpTX_State_VA_FC20.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_WA_5208 '1455
                clsRpTX_State_WA_5208.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_WA_IIF '1457
                clsRpTX_State_WA_IIF.Generate()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_WA_UC1027 '1460
                clsRpTX_State_XX.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxMMTxState_WV_941 '1461
                clsRpTX_State_XX.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.CertifiedList
                clsRpTM_Certified.Generate_Final()

            ' Partial (Pt) federal and state identifiers finish through the same TX classes as the
            ' full reports, not through the clsRpCON_ classes that Generate(as_State) uses for
            ' them.
            Case Support.cEnumR.RpIdentifier.TaxPtTx940
                clsRpTX_Form940.Generate_Final(Support.cEnumR.RpIdentifier.TaxPtTx940)
            Case Support.cEnumR.RpIdentifier.TaxPtTx940S
                clsRpTX_Form940.Generate_Final(Support.cEnumR.RpIdentifier.TaxPtTx940S)
            Case Support.cEnumR.RpIdentifier.TaxPtTx941
                clsRpTX_Form941.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxPtStateUI
                clsRpTX_StateUI.Generate_Final()
            Case Support.cEnumR.RpIdentifier.TaxPtStateWageList
                clsRpTX_StateWageList.Generate_Final()
            Case Support.cEnumR.RpIdentifier.TaxPtStateWH
                clsRpTX_StateWH.Generate_Final()
            Case Else
                'No default layout
        End Select
    End Sub


    ''' <summary>
    ''' Only the GL department setup report supplies a count. For every other identifier the
    ''' function result is never assigned, so Visual Basic returns 0.
    ''' </summary>
    Public Function RecordCount() As Int32
        Select Case me_Identifier
            Case Support.cEnumR.RpIdentifier.MultiCmpMCGLDeptSetup
                RecordCount = clsRpMC_GLDept_Setup.RecordCount()
            Case Else
                'No default layout
        End Select
    End Function

    ''' <summary>
    ''' Zeroes the page counters and every print position field. Display resets the same position
    ''' fields but leaves mi_PageNumber and mi_TotalPages as they are.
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
    ''' Derives the printable rectangle from the default page bounds of mo_PDoc minus the four
    ''' margin fields. Example: bounds right 850 and bottom 1100 with all margins 50 give PageRight
    ''' 800, PageBottom 1050, PageWidth 750 and PageHeight 1000. mb_IsDisplayed is set before the
    ''' Try, so it is True even when the fallback values are used.
    ''' </summary>
    Private Sub InitializeDisplay()
        Dim lo_PageSettings As System.Drawing.Printing.PageSettings

        mb_IsDisplayed = True

        Try
            lo_PageSettings = mo_PDoc.DefaultPageSettings

            mr_PageLeft = mi_LeftMargin
            mr_PageTop = mi_TopMargin
            mr_PageRight = lo_PageSettings.Bounds.Right - mi_RightMargin
            mr_PageBottom = lo_PageSettings.Bounds.Bottom - mi_BottomMargin
            mr_PageWidth = lo_PageSettings.Bounds.Right - mi_LeftMargin - mi_RightMargin
            mr_PageHeight = lo_PageSettings.Bounds.Bottom - mi_TopMargin - mi_BottomMargin

        Catch
            mr_PageRight = 750
            mr_PageBottom = 1050
            mr_PageWidth = 750
            mr_PageHeight = 1050
        End Try
    End Sub


    Public Sub Display()

        Const LEFT_BUTTON As Int32 = 204
        Dim li_ButtonPos As Int32

        ' Rewinds the print position fields before the document is attached to the preview below.
        mi_PrintIndex = 0
        mi_PrintSubIndex = 0
        mi_PrintFamilyA = 0
        mi_PrintIndexA = 0
        mi_PrintFamilyB = 0
        mi_PrintIndexB = 0

        ' Must run before the form is built and mo_PDoc is assigned to the preview, so the page
        ' rectangle fields already hold the current bounds when the preview first draws.
        InitializeDisplay()

        ' The flag is raised before the document is attached, so the preview's first render sees
        ' it set.
        mb_MeasurePages = True

        ' frmReport receives this controller, and its preview control is bound to mo_PDoc at Zoom
        ' 1, which is 100 percent.
        fReport = New frmReport(Me)
        fReport.ppv.Zoom = 1
        fReport.ppv.Document = mo_PDoc

        ' Buttons are packed left to right from x = 204, 100 pixels apart, and only visible
        ' buttons take a slot. Example: with email hidden and file and setup shown, file sits at
        ' 204 and setup at 304.
        li_ButtonPos = 0

        fReport.btnEmail.Visible = mb_ShowEmailButton
        If mb_ShowEmailButton Then
            fReport.btnEmail.Left = LEFT_BUTTON + li_ButtonPos * 100
            li_ButtonPos += 1
        End If

        fReport.btnFile.Visible = mb_ShowFileButton
        ' The file button can be shown yet disabled. Only visibility decides whether it takes a
        ' slot.
        fReport.btnFile.Enabled = mb_EnableFileButton
        If mb_ShowFileButton Then
            fReport.btnFile.Left = LEFT_BUTTON + li_ButtonPos * 100
            li_ButtonPos += 1
        End If

        ' Setup follows the same rule as the file button: its Enabled state is set separately and
        ' does not affect its position.
        fReport.btnSetup.Visible = mb_ShowSetupButton
        fReport.btnSetup.Enabled = mb_EnableSetupButton
        If mb_ShowSetupButton Then
            fReport.btnSetup.Left = LEFT_BUTTON + li_ButtonPos * 100
            li_ButtonPos += 1
        End If


        fReport.btnMM.Visible = mb_ShowMMButton
        If mb_ShowMMButton Then
            fReport.btnMM.Left = LEFT_BUTTON + li_ButtonPos * 100
            li_ButtonPos += 1
        End If

        fReport.btnEFile.Visible = mb_ShowEFileButton
        If mb_ShowEFileButton Then
            fReport.btnEFile.Left = LEFT_BUTTON + li_ButtonPos * 100
            li_ButtonPos += 1
        End If

        ' Previous and Next share one flag and take two consecutive slots. Previous starts
        ' disabled. Next is enabled only when mo_Items holds more than one entry, so with a single
        ' item both appear but neither can be clicked.
        fReport.btnPrevious.Visible = mb_ShowNextButton
        fReport.btnNext.Visible = mb_ShowNextButton
        If mb_ShowNextButton Then
            fReport.btnPrevious.Left = LEFT_BUTTON + li_ButtonPos * 100
            fReport.btnPrevious.Enabled = False
            li_ButtonPos += 1

            fReport.btnNext.Left = LEFT_BUTTON + li_ButtonPos * 100
            fReport.btnNext.Enabled = mo_Items.Count > 1
            li_ButtonPos += 1
        End If


        ' Show is non-modal, so Display returns at once while the form stays open with this
        ' controller behind it.
        fReport.Show()

    End Sub


End Class
