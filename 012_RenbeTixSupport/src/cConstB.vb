Option Strict On
Option Explicit On

Public Class cConstB

    ' Standard Numeric Constants
    Public Const DBCOMPANY_EVENTCOUNT As Integer = 74
    Public Const DBCOMMON_EVENTCOUNT As Integer = 28

    Public Const HELP_FILE As String = "N06.chm"

    ' Standard String Constants
    Public Const FMT_RATE As String = "0.00####"
    ''' <summary>
    ''' The backslash makes the percent sign literal. A bare % would multiply the value by 100, so
    ''' 6.2 would show as "620.00%". With the backslash it shows as "6.20%", which fits rates stored
    ''' as whole percentages.
    ''' </summary>
    Public Const FMT_RATE_PERCENT As String = "#0.00####\%"
    Public Const FMT_AMOUNT As String = "0.00"
    ''' <summary>
    ''' The part after ';' formats negatives and replaces the automatic minus sign. Here the minus
    ''' comes only from the literal.
    ''' </summary>
    Public Const FMT_AMOUNT_SIGN As String = "+0.00;-0.00"
    ''' <summary>
    ''' -5 formats as "[5.00]", with no minus sign.
    ''' </summary>
    Public Const FMT_AMOUNT_SIGNBRACKET As String = "0.00;[0.00]"
    Public Const FMT_AMOUNT_SIGNPARENTHESES As String = "0.00;(0.00)"
    Public Const FMT_AMOUNT_COMMA As String = "#,##0.00"
    Public Const FMT_AMOUNT_DOLLAR As String = "$#,##0.00"
    Public Const FMT_AMOUNT_WHOLE As String = "#,##0"
    Public Const ELIPSIS As String = "..."
    Public Const CKSCALEFACTOR As Single = 1.2F

    ''' <summary>
    ''' Uppercase MM is the month; lowercase mm would be minutes. The "/" is the culture's date
    ''' separator, so other cultures can print a different character unless an invariant culture is
    ''' passed.
    ''' </summary>
    Public Const STDDATE As String = "MM/dd/yyyy"
    ''' <summary>
    ''' The year has only two digits, so the century is lost. Strings sort correctly only within one
    ''' century.
    ''' </summary>
    Public Const DDDATE As String = "yyMMdd"
    Public Const XMLDATE As String = "yyyy-MM-dd"

    Public Const FLAG_OR_OFFSET As Boolean = False

    ''' <summary>
    ''' One millionth is the smallest nonzero value FMT_RATE can display at six decimals.
    ''' </summary>
    Public Const MIN_DECIMAL As Decimal = 0.000001D
    ''' <summary>
    ''' This equals DateTime.FromOADate(0), the OLE Automation zero date.
    ''' </summary>
    Public Const ZERODATE As DateTime = #12/30/1899#
    Public Const MINIMUM_WAGE As Decimal = 5.15D

    ' Federal Withholding Tax
    Public Const RATE_FEDERAL_FIXED As Decimal = 25D
    Public Const RATE_FEDERAL_BACKUP As Decimal = 28D

    ' Federal FICA
    Public Const RATE_FICA_E As Decimal = 6.2D
    Public Const RATE_FICA_C As Decimal = 6.2D
    Public Const RATE_MEDICARE_E As Decimal = 1.45D
    Public Const RATE_MEDICARE_C As Decimal = 1.45D
    ''' <summary>
    ''' The maximum per side is 94200 times 6.2%, which is 5840.40. No Medicare wage base is defined
    ''' here.
    ''' </summary>
    Public Const WAGEBASE_FICA As Decimal = 94200D

    ' Federal FUTA
    Public Const RATE_FUTA_ALL As Decimal = 6.2D    ' before credit
    Public Const RATE_FUTA_CREDIT As Decimal = 5.4D ' the credit
    ''' <summary>
    ''' This must stay equal to RATE_FUTA_ALL minus RATE_FUTA_CREDIT (6.2 - 5.4 = 0.8), so change
    ''' all three together. For example, 7000 of wages times 0.8% is 56.
    ''' </summary>
    Public Const RATE_FUTA_EFFECTIVE As Decimal = 0.8D
    Public Const WAGEBASE_FUTA As Decimal = 7000D

    ' Federal 941 Limits
    Public Const LIMIT_SCHEDULEH_YEAR As Decimal = 1300D
    Public Const LIMIT_SCHEDULEH_QUARTER As Decimal = 1000D

    ' Federal Form 1099 limits
    Public Const LIMIT_FORM1099_MISC As Decimal = 600D
    Public Const LIMIT_FORM1099_DIV As Decimal = 10D
    Public Const LIMIT_FORM1099_INT As Decimal = 10D
    Public Const LIMIT_FORM1099_R As Decimal = 10D

    ' Federal 401K cutoffs
    Public Const CUTOFF_401K_E As Decimal = 15000D
    Public Const CUTOFF_401K_C As Decimal = 44000D
    Public Const CUTOFF_401A As Decimal = 10000D
    Public Const CUTOFF_403B As Decimal = 15000D
    Public Const CUTOFF_457B As Decimal = 15000D
    Public Const CUTOFF_SARSEP_E As Decimal = 15000D
    Public Const CUTOFF_SARSEP_C As Decimal = 44000D
    Public Const CUTOFF_SIMPLE_E As Decimal = 10000D
    Public Const CUTOFF_SIMPLE_C As Decimal = 10000D
    Public Const CUTOFF_DEPENDENT_CARE As Decimal = 5000D
    Public Const CUTOFF_HEALTHSAVINGS_C As Decimal = 1000D
    Public Const CUTOFF_HEALTHSAVINGS_E As Decimal = 1000D

    ' None
    Public Const WAGEBASE_NONE As Decimal = -1D

    ' Alabama - B
    Public Const RATE_STATE_FIXED As Decimal = 5D
    ' Alabama - UC
    Public Const WAGEBASE_AL_UI As Decimal = 8000D
    ' Alabama - ES
    Public Const WAGEBASE_AL_ESA As Decimal = 8000D

    ' Alaska
    Public Const WAGEBASE_AK_UI As Decimal = 28700D

    ' Arizona - UC
    Public Const WAGEBASE_AZ_UI As Decimal = 7000D
    ' Arizona - JTF
    Public Const WAGEBASE_AZ_JTT As Decimal = 7000D
    ''' <summary>
    ''' At the cap, 7000 times 0.1% is 7.00.
    ''' </summary>
    Public Const RATE_AZ_JTT As Decimal = 0.1D

    ' Arkansas
    Public Const WAGEBASE_AR_UI As Decimal = 10000D

    ' California - UC
    Public Const WAGEBASE_CA_UI As Decimal = 7000D
    ' California - SDI/PFL
    Public Const WAGEBASE_CA_SDI As Decimal = 79418D
    ''' <summary>
    ''' At the cap, 79418 times 0.8% is 635.344, which rounds to 635.34.
    ''' </summary>
    Public Const RATE_CA_SDI As Decimal = 0.8D
    ' California - ETT
    Public Const WAGEBASE_CA_ETT As Decimal = 7000D
    Public Const RATE_CA_ETT As Decimal = 0.1D

    ' Colorado
    Public Const WAGEBASE_CO_UI As Decimal = 10000D

    ' Connecticut
    Public Const WAGEBASE_CT_UI As Decimal = 15000D

    ' Delaware
    Public Const WAGEBASE_DE_UI As Decimal = 8500D

    ' DC - UC
    Public Const WAGEBASE_DC_UI As Decimal = 9000D
    ' DC - AA
    Public Const WAGEBASE_DC_AA As Decimal = 9000D
    Public Const RATE_DC_AA As Decimal = 0.2D

    ' Florida
    Public Const WAGEBASE_FL_UI As Decimal = 7000D

    ' Georgia 
    Public Const WAGEBASE_GA_UI As Decimal = 8500D
    ' Georgia - AA
    Public Const WAGEBASE_GA_AA As Decimal = 8500D
    Public Const RATE_GA_AA As Decimal = 0.08D

    ' Hawaii
    Public Const WAGEBASE_HI_UI As Decimal = 34000D
    ' Hawaii - ETA
    Public Const WAGEBASE_HI_ETA As Decimal = 34000D
    Public Const RATE_HI_ETA As Decimal = 0D
    ' Hawaii - Hith
    Public Const WAGEBASE_HI_HLTH As Decimal = 34000D
    Public Const RATE_HI_HLTH As Decimal = 0D
    ' Hawaii - SDI
    Public Const RATE_HI_SDI As Decimal = 0D

    ' Idaho
    Public Const WAGEBASE_ID_UI As Decimal = 29200D

    ' Illinois - UC
    Public Const WAGEBASE_IL_UI As Decimal = 11000D

    ' Indiana
    Public Const WAGEBASE_IN_UI As Decimal = 7000D

    ' Iowa - UC
    Public Const WAGEBASE_IA_UI As Decimal = 21300D
    ' Iowa - Reserve
    Public Const WAGEBASE_IA_RESERVE As Decimal = 21300D
    Public Const RATE_IA_RESERVE As Decimal = 0D
    ' Iowa - Surcharge
    Public Const WAGEBASE_IA_SURCHARGE As Decimal = 21300D
    Public Const RATE_IA_SURCHARGE As Decimal = 0D

    ' Kansas 
    Public Const WAGEBASE_KS_UI As Decimal = 8000D

    ' Kentucky 
    Public Const WAGEBASE_KY_UI As Decimal = 8000D

    ' Louisiana 
    Public Const WAGEBASE_LA_UI As Decimal = 7000D

    ' Maine
    Public Const WAGEBASE_ME_UI As Decimal = 12000D

    ' Maryland - UC
    Public Const WAGEBASE_MD_UI As Decimal = 8500D

    ' Massachussetts - UC
    Public Const WAGEBASE_MA_UI As Decimal = 14000D
    ' Massachussetts - Health
    Public Const WAGEBASE_MA_HLTH As Decimal = 14000D
    Public Const RATE_MA_HLTH As Decimal = 0D
    ' Massachussetts - WTF
    Public Const WAGEBASE_MA_WTF As Decimal = 14000D
    Public Const RATE_MA_WTF As Decimal = 0.06D

    Public Const RATE_MAX_DEFERRAL As Decimal = 34D

    ' Michigan
    Public Const WAGEBASE_MI_UI As Decimal = 9000D

    ' Minnesota - UC
    Public Const WAGEBASE_MN_UI As Decimal = 24000D
    ' Minnesota - WEF
    Public Const WAGEBASE_MN_WEF As Decimal = 24000D
    Public Const RATE_MN_WEF As Decimal = 0.1D

    ' Missouri
    Public Const WAGEBASE_MO_UI As Decimal = 11000D

    ' Mississippi
    Public Const WAGEBASE_MS_UI As Decimal = 7000D

    ' Montana - UC
    Public Const WAGEBASE_MT_UI As Decimal = 21600D
    ' Montana - AF
    Public Const WAGEBASE_MT_AF As Decimal = 21600D
    Public Const RATE_MT_AF As Decimal = 0D

    ' Nebraska
    Public Const WAGEBASE_NE_UI As Decimal = 8000D

    ' Nevada - UC
    Public Const WAGEBASE_NV_UI As Decimal = 24000D
    ' Nevada - CEP
    Public Const WAGEBASE_NV_CEP As Decimal = 24000D
    Public Const RATE_NV_CEP As Decimal = 0D
    Public Const RATE_NV_MBT As Decimal = 0.7D


    ' New Hampshire - UC
    Public Const WAGEBASE_NH_UI As Decimal = 8000D
    ' New Hampshire - AC
    Public Const WAGEBASE_NH_AC As Decimal = 8000D
    Public Const RATE_NH_AC As Decimal = 0D

    ' New Jersey - UC
    Public Const WAGEBASE_NJ_UI As Decimal = 25800D
    ' New Jersey - WFD
    Public Const WAGEBASE_NJ_WFD As Decimal = 25800D
    ' New Jersey - HCS
    Public Const WAGEBASE_NJ_HCS As Decimal = 25800D
    Public Const WEEKLIMIT_NJ As Decimal = 123D

    ' New Mexico
    Public Const WAGEBASE_NM_UI As Decimal = 17900D

    ' New York - UC
    Public Const WAGEBASE_NY_UI As Decimal = 8500D
    ' New York - DBL
    Public Const WAGEBASE_NY_SDI_M As Decimal = 6000D
    Public Const WAGEBASE_NY_SDI_F As Decimal = 6000D ' same as MALE
    Public Const RATE_NY_SDI_E As Decimal = 0.5D
    ' New York - RSF
    Public Const WAGEBASE_NY_RSF As Decimal = 8500D ' same as UI
    ''' <summary>
    ''' At the cap, 8500 times 0.075% is 6.375, so the rounding rule decides the last cent.
    ''' </summary>
    Public Const RATE_NY_RSF As Decimal = 0.075D

    ' North Carolina
    Public Const WAGEBASE_NC_UI As Decimal = 17300D

    ' North Dakota
    Public Const WAGEBASE_ND_UI As Decimal = 20300D

    ' Ohio
    Public Const WAGEBASE_OH_UI As Decimal = 9000D

    ' Oklahoma
    Public Const WAGEBASE_OK_UI As Decimal = 13500D

    ' Oregon - UC
    Public Const WAGEBASE_OR_UI As Decimal = 28000D
    ' Oregon - WBF
    Public Const RATE_OR_WBF_C As Decimal = 0.015D
    Public Const RATE_OR_WBF_E As Decimal = 0.015D
    ' Oregon - Purtabution
    Public Const RATE_OR_OFFSET_Q1 As Decimal = 0D
    Public Const RATE_OR_OFFSET_Q2 As Decimal = 0D
    Public Const RATE_OR_OFFSET_Q3 As Decimal = 0D
    Public Const RATE_OR_OFFSET_Q4 As Decimal = 0D
    ' Oregon - TriMet, Lane
    Public Const RATE_OR_TriMet As Decimal = 0.6418D
    Public Const RATE_OR_Lane As Decimal = 0.6D

    ' Pennsylvania
    Public Const WAGEBASE_PA_UI As Decimal = 8000D
    Public Const WEEKLIMIT_PA As Decimal = 50D

    ' Puerto Rico - UC
    Public Const WAGEBASE_PR_UI As Decimal = 7000D
    ' Puerto Rico - SDI
    Public Const WAGEBASE_PR_SDI As Decimal = 7000D

    ' Rhode Island - UC
    Public Const WAGEBASE_RI_UI As Decimal = 16000D
    ' Rhode Island - TDI
    Public Const WAGEBASE_RI_TDI As Decimal = 50600D
    ''' <summary>
    ''' At the cap, 50600 times 1.4% is 708.40.
    ''' </summary>
    Public Const RATE_RI_TDI As Decimal = 1.4D
    ' Rhode Island - JDF
    Public Const WAGEBASE_RI_JDF As Decimal = 16000D
    Public Const RATE_RI_JDF As Decimal = 0.21D
    ' Rhode Island - REA
    Public Const WAGEBASE_RI_REA As Decimal = 16000D
    Public Const RATE_RI_REA As Decimal = 0D

    ' South Carolina - UC
    Public Const WAGEBASE_SC_UI As Decimal = 7000D
    ' South Carolina - SCF
    Public Const WAGEBASE_SC_CA As Decimal = 7000D
    Public Const RATE_SC_Cont As Decimal = 0D

    ' South Dakota - UC
    Public Const WAGEBASE_SD_UI As Decimal = 7000D
    ' South Dakota - IF
    Public Const WAGEBASE_SD_IF As Decimal = 7000D
    Public Const RATE_SD_IF As Decimal = 0D

    ' Tennessee - UC
    Public Const WAGEBASE_TN_UI As Decimal = 7000D
    ' Tennessee - JSF
    Public Const WAGEBASE_TN_JSF As Decimal = 7000D
    Public Const RATE_TN_JSF As Decimal = 0D

    ' Texas - UC
    Public Const WAGEBASE_TX_UI As Decimal = 9000D
    ' Texas - ETA
    Public Const WAGEBASE_TX_ETA As Decimal = 9000D
    Public Const RATE_TX_ETA As Decimal = 0.1D
    ' Texas - UI Override
    Public Const WAGEBASE_TX_UIO As Decimal = 9000D
    Public Const RATE_TX_UIO As Decimal = 0D

    ' Utah - UC
    Public Const WAGEBASE_UT_UI As Decimal = 24000D

    ' Vermont - UC
    Public Const WAGEBASE_VT_UI As Decimal = 8000D

    ' Virginia - UC
    Public Const WAGEBASE_VA_UI As Decimal = 8000D

    ' Virgin Islands
    Public Const WAGEBASE_VI_UI As Decimal = 20000D

    ' Washington
    Public Const WAGEBASE_WA_UI As Decimal = 30900D

    ' West Virginia
    Public Const WAGEBASE_WV_UI As Decimal = 8000D

    ' Wisconsin
    Public Const WAGEBASE_WI_UI As Decimal = 10500D

    ' Wyoming
    Public Const WAGEBASE_WY_UI As Decimal = 17100D

End Class
