' Holds the setup and account-mapping lists for one export or report target, chosen by an
' identifier. The constructor fixes the side labels, file defaults, extension and settings
' section, and the rest of the class works from those values and from me_Identifier. FillAccounts
' picks a fill routine by identifier and modifier. That routine rebuilds one of four ArrayLists of
' clsExAccount entries from company tables through go_Company.Connection, and then the category's
' dirty flag is cleared. Forms edit those lists through the list properties and then call Save.
' AddToMissingAccounts gathers unmapped items without duplicates, and GetAccount reads one stored
' mapping straight from the database.
Option Explicit On
Option Strict On

Imports System.Collections
Imports System.Data

Imports RenbeTix.Support

''' <summary>
''' An instance is bound to one identifier when it is built. Its four category lists and the
''' missing-account list live as long as the instance. FillAccounts must run for a category before
''' Save or a form has anything to work with in that category's list.
''' </summary>
Public Class clsEx

#Region "Declarations"

    ''' <summary>
    ''' Selects every per-identifier branch in this class. The Identifier property can change it
    ''' later, but the constructor's string fields are not recomputed when it does.
    ''' </summary>
    Private me_Identifier As cEnumB.ExIdentifier
    ''' <summary>
    ''' The debit, credit, account, file, run and extension strings are set by the constructor from
    ''' me_Identifier. An identifier with no case there leaves them Nothing. The debit and credit
    ''' texts are the side labels AddToMissingAccounts attaches to each missing entry.
    ''' </summary>
    Private ms_Title, ms_DebitText, ms_CreditText, ms_AccountText, ms_DefaultFile, ms_DefaultRun, ms_Extension As String
    ''' <summary>
    ''' ms_Section is the section name that GetSetting and SaveSetting pass to go_Company. Every
    ''' configured identifier gets a distinct section string, so their keys never collide.
    ''' </summary>
    Private ms_FileDiscription, ms_Section As String

    ''' <summary>
    ''' Entries for category Py, rebuilt in place by the fill routines. The single-list fill routine
    ''' writes here whatever category it is given.
    ''' </summary>
    Private mo_PyAL As New ArrayList
    ''' <summary>
    ''' Entries for category DpoTax, drawn from aCoDpo headers whose TaxDed is On, and in the full
    ''' layout from their aCoDpoLine rows.
    ''' </summary>
    Private mo_DpoTaxAL As New ArrayList
    ''' <summary>
    ''' Entries for category DpoDed, drawn from aCoDpo headers whose TaxDed is Off, and in the full
    ''' layout from their aCoDpoLine rows.
    ''' </summary>
    Private mo_DpoDedAL As New ArrayList
    ''' <summary>
    ''' Entries for category Pa, built from aCoCmp, aCoTax or aDp rows depending on the fill routine
    ''' that ran last.
    ''' </summary>
    Private mo_PaAL As New ArrayList
    ''' <summary>
    ''' clsExMissingAccount entries appended by AddToMissingAccounts. The class only ever adds to
    ''' this list, so entries stay for the life of the instance.
    ''' </summary>
    Private mo_MissingAL As New ArrayList

    ' Used when updating form fields.
    Private mb_IsDirty_Py, mb_IsDirty_DpoTax, mb_IsDirty_DpoDed, mb_IsDirty_Pa As Boolean

#End Region


#Region "Methods"

    ''' <summary>
    ''' Maps the identifier to its display strings and file defaults. Paths built from
    ''' Application.ExecutablePath put the default file beside the running program, e.g. an
    ''' executable in C:\App gives C:\App\payroll.dat. An empty DefaultRun means no program is
    ''' preset to launch. Identifiers with no case here leave every string field Nothing, including
    ''' hEmployee and hRecipient, which ShowHelp does handle.
    ''' </summary>
    Public Sub New(ByVal ae_Identifier As cEnumB.ExIdentifier)

        me_Identifier = ae_Identifier
        Select Case me_Identifier

            ' Check (Peachtree). Good!
            Case cEnumB.ExIdentifier.CheckPeachtree
                ' This case and the last one build the same default file name from concatenated
                ' pieces, w06-ck.rpt in the executable's folder. They differ only in account label
                ' and settings section.
                ms_DebitText = "Debit" : ms_CreditText = "Credit" : ms_AccountText = "Business! Account"
                ms_DefaultFile = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\w" & "06" & "-ck.rpt" : ms_DefaultRun = "" : ms_Extension = "rpt"
                ms_FileDiscription = "Check Files" : ms_Section = "Export:Business"

            Case cEnumB.ExIdentifier.CharterGL
                ms_DebitText = "Debit" : ms_CreditText = "Credit" : ms_AccountText = "Charter Account"
                ' This case and several others use fixed absolute paths, so their defaults do not
                ' depend on where this program is run from.
                ms_DefaultFile = "C:\charter\pcpgl.fil" : ms_DefaultRun = "C:\charter\gl.exe" : ms_Extension = "fil"
                ms_FileDiscription = "Charter Import Files" : ms_Section = "Export:Charter"

            Case cEnumB.ExIdentifier.CompUFloorPayroll
                ms_DebitText = "Debit" : ms_CreditText = "Credit" : ms_AccountText = "Comp-U-Floor Account"
                ms_DefaultFile = "C:\Program Files\Comp-U-Floor for Windows\Payroll.flt" : ms_DefaultRun = "C:\Program Files\Comp-U-Floor for Windows\Comp-U-Floor.exe" : ms_Extension = "flt"
                ms_FileDiscription = "Comp-U-Floor Import Files" : ms_Section = "Export:Comp-U-Floor"

            ' Shares the account label, launch program and extension with the case above, but has
            ' its own default file and settings section, so the two keep separate settings.
            Case cEnumB.ExIdentifier.CompUFloorOrders
                ms_DebitText = "Debit" : ms_CreditText = "Credit" : ms_AccountText = "Comp-U-Floor Account"
                ms_DefaultFile = "C:\Program Files\Comp-U-Floor for Windows\Ayajrnl.flt" : ms_DefaultRun = "C:\Program Files\Comp-U-Floor for Windows\Comp-U-Floor.exe" : ms_Extension = "flt"
                ms_FileDiscription = "Comp-U-Floor Import Files" : ms_Section = "Export:Comp-U-Floor Orders"

            ' This case and the Expand case share the default file payroll.dat beside the
            ' executable. Only their descriptions and settings sections differ.
            Case cEnumB.ExIdentifier.Custom
                ms_DebitText = "Debit" : ms_CreditText = "Credit" : ms_AccountText = "Account"
                ms_DefaultFile = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\payroll.dat" : ms_DefaultRun = "" : ms_Extension = "dat"
                ms_FileDiscription = "Custom Export Files" : ms_Section = "Export:Custom"

            Case cEnumB.ExIdentifier.CMiSolutions
                ms_DebitText = "Debit" : ms_CreditText = "Credit" : ms_AccountText = "Account"
                ms_DefaultFile = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\glexport.txt" : ms_DefaultRun = "" : ms_Extension = "txt"
                ms_FileDiscription = "C-Store Books GL Export Files" : ms_Section = "Export:CMiSolutions"

            Case cEnumB.ExIdentifier.Expand
                ms_DebitText = "Debit" : ms_CreditText = "Credit" : ms_AccountText = "Account"
                ms_DefaultFile = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\payroll.dat" : ms_DefaultRun = "" : ms_Extension = "dat"
                ms_FileDiscription = "Universal Export Files" : ms_Section = "Export:Expand"

            Case cEnumB.ExIdentifier.GL_Peachtree
                ms_DebitText = "Debit" : ms_CreditText = "Credit" : ms_AccountText = "General Ledger Account"
                ' The two report cases share every value except the settings section. Their
                ' sections begin with Report: rather than Export:.
                ms_DefaultFile = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\ledger.rpt" : ms_DefaultRun = "" : ms_Extension = "dat"
                ms_FileDiscription = "Report Files" : ms_Section = "Report:GeneralLedger"

            Case cEnumB.ExIdentifier.GL_Department
                ms_DebitText = "Debit" : ms_CreditText = "Credit" : ms_AccountText = "General Ledger Account"
                ms_DefaultFile = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\ledger.rpt" : ms_DefaultRun = "" : ms_Extension = "dat"
                ms_FileDiscription = "Report Files" : ms_Section = "Report:GLDept"

            Case cEnumB.ExIdentifier.Juris
                ms_DebitText = "Debit" : ms_CreditText = "Credit" : ms_AccountText = "Account"
                ms_DefaultFile = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Juris.dat" : ms_DefaultRun = "" : ms_Extension = "dat"
                ms_FileDiscription = "Juris Export Files" : ms_Section = "Export:Juris"

            Case cEnumB.ExIdentifier.Money
                ' In this case and the other Expense/Income cases the side labels are not
                ' Debit/Credit. Missing-account entries for these identifiers therefore carry
                ' those words instead.
                ms_DebitText = "Expense" : ms_CreditText = "Income" : ms_AccountText = "Money Category/Class"
                ms_DefaultFile = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\payroll.qif" : ms_DefaultRun = "" : ms_Extension = "qif"
                ms_FileDiscription = "Microsoft Money Import Files" : ms_Section = "Export:Money"

            Case cEnumB.ExIdentifier.MoneyManager
                ms_DebitText = "Expense" : ms_CreditText = "Income" : ms_AccountText = "Money Manager Account"
                ' The default file is named after the company database via
                ' GetFileNameWithoutExtension, so a database file Payroll1.mdb gives Payroll1.mmf
                ' in the fixed folder. This needs go_Company to be set before the instance is
                ' constructed.
                ms_DefaultFile = "C:\Program Files\msi\connect\" & System.IO.Path.GetFileNameWithoutExtension(go_Company.Database) & ".mmf" : ms_DefaultRun = "" : ms_Extension = "mmf"
                ms_FileDiscription = "Money Manager Import Files" : ms_Section = "Export:MoneyManager"

            Case cEnumB.ExIdentifier.Peachtree
                ms_DebitText = "Debit" : ms_CreditText = "Credit" : ms_AccountText = "Peachtree Account"
                ms_DefaultFile = "C:\Peachw\payroll.csv" : ms_DefaultRun = "C:\Peachw\Peachw.exe" : ms_Extension = "csv"
                ms_FileDiscription = "Peachtree Import Files" : ms_Section = "Export:Peachtree"

            Case cEnumB.ExIdentifier.Prophet21Acclaim
                ms_DebitText = "Debit" : ms_CreditText = "Credit" : ms_AccountText = "Prophet 21-Acclaim Account"
                ms_DefaultFile = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\PRProchk.flt" : ms_DefaultRun = "" : ms_Extension = "flt"

                ms_FileDiscription = "Prophet 21-Acclaim Import Files" : ms_Section = "Export:P21Acclaim"

            Case cEnumB.ExIdentifier.QuickBooks
                ' Expense/Liability replace Debit/Credit for this case and the next one.
                ms_DebitText = "Expense" : ms_CreditText = "Liability" : ms_AccountText = "QuickBooks Account"
                ms_DefaultFile = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\payroll.iif" : ms_DefaultRun = "C:\Program Files\Intuit\QuickBooks\qbw32.exe" : ms_Extension = "iif"
                ms_FileDiscription = "QuickBooks Import Files" : ms_Section = "Export:QuickBooks"

            Case cEnumB.ExIdentifier.QuickBooksDirect
                ms_DebitText = "Expense" : ms_CreditText = "Liability" : ms_AccountText = "QuickBooks Account"
                ' The default file is empty here. Only the launch program, extension, description
                ' and section are given.
                ms_DefaultFile = "" : ms_DefaultRun = "C:\Program Files\Intuit\QuickBooks\qbw32.exe" : ms_Extension = "QBW"
                ms_FileDiscription = "QuickBooks Company Data File" : ms_Section = "Export:QuickBooksDirect"

            Case cEnumB.ExIdentifier.Quicken
                ms_DebitText = "Expense" : ms_CreditText = "Income" : ms_AccountText = "Quicken Category/Class"
                ms_DefaultFile = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\payroll.qif" : ms_DefaultRun = "C:\Program Files\Quicken\qw.exe" : ms_Extension = "qif"
                ms_FileDiscription = "Quicken Import Files" : ms_Section = "Export:Quicken"

            Case cEnumB.ExIdentifier.Quicken_QFX
                ms_DebitText = "Expense" : ms_CreditText = "Income" : ms_AccountText = "Quicken Category/Class"
                ms_DefaultFile = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\payroll.qfx" : ms_DefaultRun = "C:\Program Files\Quicken\qw.exe" : ms_Extension = "qfx"
                ms_FileDiscription = "Quicken Import Files" : ms_Section = "Export:Quicken_QFX"

            Case cEnumB.ExIdentifier.SoftwareTechnology
                ms_DebitText = "Debit" : ms_CreditText = "Credit" : ms_AccountText = "Software Technology GLS Account"
                ' The three GLS-style cases share the default file glspen.dta beside the
                ' executable and the extension dta. They differ in account label, description and
                ' settings section.
                ms_DefaultFile = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\glspen.dta" : ms_DefaultRun = "" : ms_Extension = "dta"
                ms_FileDiscription = "Software Technology GLS Import Files" : ms_Section = "Export:STIDetail"

            Case cEnumB.ExIdentifier.GenericGLS_Summary
                ms_DebitText = "Debit" : ms_CreditText = "Credit" : ms_AccountText = "Generic GLS Account"
                ms_DefaultFile = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\glspen.dta" : ms_DefaultRun = "" : ms_Extension = "dta"
                ms_FileDiscription = "Generic GLS Import Files" : ms_Section = "Export:STISummary"

            Case cEnumB.ExIdentifier.GenericGLS_Detail
                ms_DebitText = "Debit" : ms_CreditText = "Credit" : ms_AccountText = "Generic GLS Account"
                ms_DefaultFile = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\glspen.dta" : ms_DefaultRun = "" : ms_Extension = "dta"
                ms_FileDiscription = "Generic GLS Import Files" : ms_Section = "Export:GenericGLSDetail"

            Case cEnumB.ExIdentifier.YesICan
                ms_DebitText = "Debit" : ms_CreditText = "Credit" : ms_AccountText = "Yes! I Can Account"
                ms_DefaultFile = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\w" & "06" & "-ck.rpt" : ms_DefaultRun = "" : ms_Extension = "rpt"
                ms_FileDiscription = "Check Files" : ms_Section = "Export:YesICan"

        End Select

    End Sub
    ''' <summary>
    ''' Writes back every entry of the four lists. An entry with a non-empty Account is saved. An
    ''' entry with an empty Account but a non-zero Id is deleted. An entry with neither is skipped.
    ''' A list's dirty flag is reset only when that list has entries, so an empty list keeps
    ''' whatever flag it had.
    ''' </summary>
    Public Sub Save()

        ' Save all Accounts.
        If mo_PyAL.Count > 0 Then
            For Each lo_ExAccount As clsExAccount In mo_PyAL
                ' Clearing the Account of an entry that has an Id turns the next Save into a
                ' Delete for that entry. An empty Account with Id 0 is left untouched.
                If lo_ExAccount.Account <> "" Then
                    lo_ExAccount.Save()
                ElseIf lo_ExAccount.Id <> 0 Then
                    lo_ExAccount.Delete()
                End If
            Next
            ' Reset only after every entry of the list has been handled. An exception from Save or
            ' Delete leaves the flag as it was.
            mb_IsDirty_Py = False
        End If
        If mo_DpoTaxAL.Count > 0 Then
            For Each lo_ExAccount As clsExAccount In mo_DpoTaxAL
                If lo_ExAccount.Account <> "" Then
                    lo_ExAccount.Save()
                ElseIf lo_ExAccount.Id <> 0 Then
                    lo_ExAccount.Delete()
                End If
            Next
            mb_IsDirty_DpoTax = False
        End If
        If mo_DpoDedAL.Count > 0 Then
            For Each lo_ExAccount As clsExAccount In mo_DpoDedAL
                If lo_ExAccount.Account <> "" Then
                    lo_ExAccount.Save()
                ElseIf lo_ExAccount.Id <> 0 Then
                    lo_ExAccount.Delete()
                End If
            Next
            mb_IsDirty_DpoDed = False
        End If
        If mo_PaAL.Count > 0 Then
            For Each lo_ExAccount As clsExAccount In mo_PaAL
                If lo_ExAccount.Account <> "" Then
                    lo_ExAccount.Save()
                ElseIf lo_ExAccount.Id <> 0 Then
                    lo_ExAccount.Delete()
                End If
            Next
            mb_IsDirty_Pa = False
        End If

    End Sub
    ''' <summary>
    ''' Picks a help topic by identifier for the account-mapping screens. Two identifiers share one
    ''' topic, and identifiers absent from this list open nothing.
    ''' </summary>
    Public Sub ShowHelp()

        ' Call the Help system to show a Help topic.
        ' This Sub is called when a Help screen has to be shown in the Export Accounts screens.

        Select Case me_Identifier
            Case cEnumB.ExIdentifier.CheckPeachtree : cGenB.ShowHelpTopic(fMain, "ExBusiness")
            Case cEnumB.ExIdentifier.CharterGL : cGenB.ShowHelpTopic(fMain, "ExCharter")
            Case cEnumB.ExIdentifier.CompUFloorPayroll : cGenB.ShowHelpTopic(fMain, "ExCompUFloor")
            Case cEnumB.ExIdentifier.CompUFloorOrders : cGenB.ShowHelpTopic(fMain, "ExCompUFloor")
            Case cEnumB.ExIdentifier.Custom : cGenB.ShowHelpTopic(fMain, "ExCustom")
            Case cEnumB.ExIdentifier.CMiSolutions : cGenB.ShowHelpTopic(fMain, "ExCMiSolutions")
            Case cEnumB.ExIdentifier.Expand : cGenB.ShowHelpTopic(fMain, "ExExpand")
            Case cEnumB.ExIdentifier.Money : cGenB.ShowHelpTopic(fMain, "ExMoney")
            Case cEnumB.ExIdentifier.MoneyManager : cGenB.ShowHelpTopic(fMain, "ExMoneyManager")
            Case cEnumB.ExIdentifier.Peachtree : cGenB.ShowHelpTopic(fMain, "ExPeachtree")
            Case cEnumB.ExIdentifier.QuickBooks : cGenB.ShowHelpTopic(fMain, "ExQuickBooks")
            Case cEnumB.ExIdentifier.Quicken : cGenB.ShowHelpTopic(fMain, "ExQuicken")
            Case cEnumB.ExIdentifier.SoftwareTechnology : cGenB.ShowHelpTopic(fMain, "ExSoftwareTechnology")
            Case cEnumB.ExIdentifier.GenericGLS_Detail : cGenB.ShowHelpTopic(fMain, "ExGenericGLS_Detail")
            Case cEnumB.ExIdentifier.GenericGLS_Summary : cGenB.ShowHelpTopic(fMain, "ExGenericGLS_Summary")
            Case cEnumB.ExIdentifier.YesICan : cGenB.ShowHelpTopic(fMain, "ExYesICan")
            ' These two identifiers have help topics here but no case in the constructor or in
            ' GetTitle.
            Case cEnumB.ExIdentifier.hEmployee : cGenB.ShowHelpTopic(fMain, "ExEmployee")
            Case cEnumB.ExIdentifier.hRecipient : cGenB.ShowHelpTopic(fMain, "ExRecipient")
        End Select

    End Sub
    ''' <summary>
    ''' Same pattern as ShowHelp, but for the setup screens. The two report identifiers map to
    ''' report-setup topics here and have none in ShowHelp, while hEmployee and hRecipient have none
    ''' here.
    ''' </summary>
    Public Sub ShowHelp_Setup()

        ' Call the Help system to show a Help topic.
        ' This Sub is called when a Help screen has to be shown in the Export Setup and in the new G/L Distribution report setup screens.

        Select Case me_Identifier
            Case cEnumB.ExIdentifier.CheckPeachtree : cGenB.ShowHelpTopic(fMain, "ExBusiness_Setup")
            Case cEnumB.ExIdentifier.CharterGL : cGenB.ShowHelpTopic(fMain, "ExCharter_Setup")
            Case cEnumB.ExIdentifier.CompUFloorPayroll : cGenB.ShowHelpTopic(fMain, "ExCompUFloor_Setup")
            Case cEnumB.ExIdentifier.CompUFloorOrders : cGenB.ShowHelpTopic(fMain, "ExCompUFloor_Setup")
            Case cEnumB.ExIdentifier.Custom : cGenB.ShowHelpTopic(fMain, "ExCustom_Setup")
            Case cEnumB.ExIdentifier.CMiSolutions : cGenB.ShowHelpTopic(fMain, "ExCMiSolutions_Setup")
            Case cEnumB.ExIdentifier.Expand : cGenB.ShowHelpTopic(fMain, "ExExpand_Setup")
            ' The report identifiers use topics prefixed RpPD_ rather than Ex, unlike every other
            ' entry.
            Case cEnumB.ExIdentifier.GL_Peachtree : cGenB.ShowHelpTopic(fMain, "RpPD_Ledger_Setup")
            Case cEnumB.ExIdentifier.GL_Department : cGenB.ShowHelpTopic(fMain, "RpPD_GLDept_Setup")
            Case cEnumB.ExIdentifier.Money : cGenB.ShowHelpTopic(fMain, "ExMoney_Setup")
            Case cEnumB.ExIdentifier.MoneyManager : cGenB.ShowHelpTopic(fMain, "ExMoneyManager_Setup")
            Case cEnumB.ExIdentifier.Peachtree : cGenB.ShowHelpTopic(fMain, "ExPeachtree_Setup")
            Case cEnumB.ExIdentifier.QuickBooks : cGenB.ShowHelpTopic(fMain, "ExQuickBooks_Setup")
            Case cEnumB.ExIdentifier.Quicken : cGenB.ShowHelpTopic(fMain, "ExQuicken_Setup")
            Case cEnumB.ExIdentifier.SoftwareTechnology : cGenB.ShowHelpTopic(fMain, "ExSoftwareTechnology_Setup")
            Case cEnumB.ExIdentifier.GenericGLS_Detail : cGenB.ShowHelpTopic(fMain, "ExGenericGLS_Detail_Setup")
            Case cEnumB.ExIdentifier.GenericGLS_Summary : cGenB.ShowHelpTopic(fMain, "ExGenericGLS_Summary_Setup")
            Case cEnumB.ExIdentifier.YesICan : cGenB.ShowHelpTopic(fMain, "ExYesICan_Setup")
        End Select

    End Sub

#End Region

#Region "Methods - Computational"

    ''' <summary>
    ''' Shared, so a caller can get the display title without building an instance. An identifier
    ''' not listed, such as either report identifier, hEmployee or hRecipient, falls through the
    ''' Select and the function returns Nothing.
    ''' </summary>
    Public Shared Function GetTitle(ByVal ae_Identifier As cEnumB.ExIdentifier) As String
        Select Case ae_Identifier
            Case cEnumB.ExIdentifier.CheckPeachtree : Return "Business!"
            Case cEnumB.ExIdentifier.CharterGL : Return "Charter Software"
            Case cEnumB.ExIdentifier.CompUFloorPayroll : Return "Comp-U-Floor"
            Case cEnumB.ExIdentifier.CompUFloorOrders : Return "Comp-U-Floor Orders"
            Case cEnumB.ExIdentifier.Custom : Return "Custom Export"
            Case cEnumB.ExIdentifier.CMiSolutions : Return "C-Store Books"
            Case cEnumB.ExIdentifier.Expand : Return "Universal Export"
            Case cEnumB.ExIdentifier.GenericGLS_Detail : Return "Generic GLS - Detail"
            Case cEnumB.ExIdentifier.GenericGLS_Summary : Return "Generic GLS - Summary"
            Case cEnumB.ExIdentifier.Juris : Return "Juris"
            Case cEnumB.ExIdentifier.Money : Return "Microsoft Money"
            Case cEnumB.ExIdentifier.MoneyManager : Return "Money Manager"
            Case cEnumB.ExIdentifier.Peachtree : Return "Peachtree Accounting"
            Case cEnumB.ExIdentifier.Prophet21Acclaim : Return "Prophet 21 Acclaim"
            Case cEnumB.ExIdentifier.QuickBooks : Return "QuickBooks"
            Case cEnumB.ExIdentifier.QuickBooksDirect : Return "QuickBooks Direct"
            Case cEnumB.ExIdentifier.Quicken : Return "Quicken"
            Case cEnumB.ExIdentifier.Quicken_QFX : Return "Quicken QFX"
            Case cEnumB.ExIdentifier.SoftwareTechnology : Return "Software Technology GLS"
            Case cEnumB.ExIdentifier.YesICan : Return "Yes! I Can Run My Business"
        End Select
    End Function
    ''' <summary>
    ''' Delegates to go_Company with this instance's section, so the same key reads different values
    ''' for different identifiers.
    ''' </summary>
    Public Function GetSetting(ByVal as_Key As String, ByVal as_DefaultValue As String) As String

        ' Get the Value belonging to the requested Key.

        GetSetting = go_Company.GetSetting(ms_Section, as_Key, as_DefaultValue)

    End Function
    ''' <summary>
    ''' Writes under the same section GetSetting reads. A value saved here is read back by
    ''' GetSetting with the same key on any instance built for the same identifier.
    ''' </summary>
    Public Sub SaveSetting(ByVal as_Key As String, ByVal as_Value As String)

        ' Save the Value for the specified Key.

        go_Company.SaveSetting(ms_Section, as_Key, as_Value)

    End Sub
    ''' <summary>
    ''' Reads one stored mapping from aExAccount, keyed by identifier, category, family and item id.
    ''' It does not use the lists held by this instance. No matching row and a NULL column both give
    ''' an empty string. For one identifier, an empty result is then replaced by
    ''' clsExAccount.GetDefaultAccount.
    ''' </summary>
    Public Function GetAccount(ByVal ae_Identifier As cEnumB.ExIdentifier, ByVal ae_Category As cEnumB.ExCategory, ByVal ae_Family As cEnum.ExFamily, ByVal ai_IdItem As Integer) As String

        ' Get Exported Account.
        Dim lo_Cmd As New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        ' Enum arguments are written into the SQL as their underlying numbers, so an item id of 17
        ' becomes IdItem = 17 in the WHERE clause.
        lo_Cmd.CommandText = "SELECT Account FROM aExAccount " & _
                                "WHERE Identifier = " & CStr(ae_Identifier) & " AND " & _
                                            "Category = " & CStr(ae_Category) & " AND " & _
                                            "Family = " & CStr(ae_Family) & " AND " & _
                                            "IdItem = " & CStr(ai_IdItem)
        ' ExecuteScalar gives DBNull for a NULL column and Nothing when no row matches. Only
        ' DBNull is tested here. For Nothing, CStr yields Nothing, which the next step maps to an
        ' empty string.
        If Not IsDBNull(lo_Cmd.ExecuteScalar) Then
            GetAccount = CStr(lo_Cmd.ExecuteScalar)
            If GetAccount Is Nothing Then GetAccount = ""
        Else
            GetAccount = ""
        End If

        ' Only this identifier gets a fallback default. Every other identifier returns an empty
        ' string when nothing is stored.
        If ae_Identifier = cEnumB.ExIdentifier.MoneyManager Then
            If GetAccount = "" Then GetAccount = clsExAccount.GetDefaultAccount(cEnumB.ExIdentifier.MoneyManager, ae_Category, ae_Family, ai_IdItem)
        End If

    End Function
    ''' <summary>
    ''' Rebuilds the list for one category by choosing a fill routine from the identifier and
    ''' modifier, then clears that category's dirty flag so a freshly loaded list counts as
    ''' unchanged. The flag is cleared even when no routine runs, e.g. for an unlisted modifier. For
    ''' the single-list identifier, the Py list is rebuilt while the flag of ae_Category is the one
    ''' cleared.
    ''' </summary>
    Public Sub FillAccounts(ByVal ae_Category As cEnumB.ExCategory, ByVal ae_Modifier As cEnumB.ExModifier)

        Select Case me_Identifier
            ' For this identifier, Py and Pa follow the modifier. ByAccount gives the full
            ' structure, and the four grouping modifiers give the placeholder-first layout. The
            ' deposit categories always use the full structure.
            Case cEnumB.ExIdentifier.CharterGL
                Select Case ae_Category
                    Case cEnumB.ExCategory.Py, cEnumB.ExCategory.Pa
                        Select Case ae_Modifier
                            Case cEnumB.ExModifier.ByAccount : FillAccounts_Full(ae_Category)
                            Case cEnumB.ExModifier.ByDepartment, cEnumB.ExModifier.ByJobCode, cEnumB.ExModifier.ByJobClass, cEnumB.ExModifier.ByJobCategory : FillAccounts_Charter(ae_Category, ae_Modifier)
                        End Select
                    Case cEnumB.ExCategory.DpoTax, cEnumB.ExCategory.DpoDed
                        FillAccounts_Full(ae_Category)
                End Select

            ' These two identifiers offer three layouts. FullAccountStructure leaves out the Net
            ' Pay entry. NetOnly gives one net line per pay category. NetByDepartment gives one
            ' line per active department. Any other modifier fills nothing.
            Case cEnumB.ExIdentifier.Money, cEnumB.ExIdentifier.Quicken
                Select Case ae_Modifier
                    Case cEnumB.ExModifier.FullAccountStructure
                        FillAccounts_Full(ae_Category, False)
                    Case cEnumB.ExModifier.NetOnly
                        FillAccounts_NetOnly(ae_Category)
                    Case cEnumB.ExModifier.NetByDepartment
                        FillAccounts_NetByDepartment(ae_Category)
                End Select
            ' Full structure without the Net Pay entry or the Deposit Amount group entries.
            Case cEnumB.ExIdentifier.QuickBooks
                FillAccounts_Full(ae_Category, False)
            Case cEnumB.ExIdentifier.MoneyManager
                FillAccounts_MoneyManager(ae_Category)
            ' Every other identifier gets the full structure, including Net Pay and the Deposit
            ' Amount group entries.
            Case Else
                FillAccounts_Full(ae_Category)
        End Select

        Select Case ae_Category
            Case cEnumB.ExCategory.Py : mb_IsDirty_Py = False
            Case cEnumB.ExCategory.DpoTax : mb_IsDirty_DpoTax = False
            Case cEnumB.ExCategory.DpoDed : mb_IsDirty_DpoDed = False
            Case cEnumB.ExCategory.Pa : mb_IsDirty_Pa = False
        End Select

    End Sub
    ''' <summary>
    ''' Builds the short net-only layout. Py and Pa get one NetOnly entry with item id 1. Each
    ''' deposit category gets one DpoTaxDed entry per aCoDpo header, with no per-line detail. The
    ''' command object is created for every category, but only the deposit branches run it.
    ''' </summary>
    Private Sub FillAccounts_NetOnly(ByVal ae_Category As cEnumB.ExCategory)

        Dim lo_Cmd As New OleDb.OleDbCommand

        Dim lo_ExAccount As clsExAccount
        lo_Cmd.Connection = go_Company.Connection
        Select Case ae_Category
            Case cEnumB.ExCategory.Py
                mo_PyAL.Clear()
                ' Item id 1 and the title Net Pay match what AddToMissingAccounts records for a
                ' NetOnly family, so both sides refer to the same key.
                lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.NetOnly, 1, "Net Pay", "")
                mo_PyAL.Add(lo_ExAccount)

            Case cEnumB.ExCategory.Pa
                mo_PaAL.Clear()
                lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.NetOnly, 1, "Net Pay", "")
                mo_PaAL.Add(lo_ExAccount)

            Case cEnumB.ExCategory.DpoTax
                Dim lo_Row As DataRow
                Dim lo_Dt As New DataTable
                Dim lo_Da As New OleDb.OleDbDataAdapter
                mo_DpoTaxAL.Clear()
                ' With the Tips feature on, headers of every program mode are listed, ordered by
                ' mode and then list position. With it off, only Payroll-mode headers are read, so
                ' ordering by ListPosition alone is enough.
                If go_Program.Feature(cEnumB.ProgramFeature.Tips) Then
                    lo_Cmd.CommandText = "SELECT aCoDpo.Id , aCoDpo.Title " & _
                                                        "FROM aCoDpo " & _
                                                        "WHERE aCoDpo.TaxDed = " & CStr(cUtilB.TriState.On_Renamed) & " " & _
                                                        "ORDER BY aCoDpo.ProgramMode, aCoDpo.ListPosition"
                Else
                    lo_Cmd.CommandText = "SELECT aCoDpo.Id, aCoDpo.Title " & _
                                                        "FROM aCoDpo " & _
                                                        "WHERE aCoDpo.TaxDed = " & CStr(cUtilB.TriState.On_Renamed) & " " & _
                                                        "AND aCoDpo.ProgramMode = " & CStr(cEnumB.ProgramMode.Payroll) & " " & _
                                                        "ORDER BY aCoDpo.ListPosition"
                End If
                lo_Da.SelectCommand = lo_Cmd
                lo_Da.Fill(lo_Dt)
                For Each lo_Row In lo_Dt.Rows
                    ' Keyed by the aCoDpo Id, so the mapping is per deposit header. The last
                    ' argument, which carries TitleDpo in the full layout, is empty here.
                    lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.DpoTaxDed, CInt(lo_Row("Id")), CStr(lo_Row("Title")), "")
                    mo_DpoTaxAL.Add(lo_ExAccount)
                Next

            Case cEnumB.ExCategory.DpoDed
                Dim lo_Row As DataRow
                Dim lo_Dt As New DataTable
                Dim lo_Da As New OleDb.OleDbDataAdapter
                ' Same queries as the DpoTax branch with TaxDed Off, selecting the other set of
                ' deposit headers.
                mo_DpoDedAL.Clear()
                If go_Program.Feature(cEnumB.ProgramFeature.Tips) Then
                    lo_Cmd.CommandText = "SELECT aCoDpo.Id , aCoDpo.Title " & _
                                                        "FROM aCoDpo " & _
                                                        "WHERE aCoDpo.TaxDed = " & CStr(cUtilB.TriState.Off) & " " & _
                                                        "ORDER BY aCoDpo.ProgramMode, aCoDpo.ListPosition"
                Else
                    lo_Cmd.CommandText = "SELECT aCoDpo.Id, aCoDpo.Title " & _
                                                        "FROM aCoDpo " & _
                                                        "WHERE aCoDpo.TaxDed = " & CStr(cUtilB.TriState.Off) & " " & _
                                                        "AND aCoDpo.ProgramMode = " & CStr(cEnumB.ProgramMode.Payroll) & " " & _
                                                        "ORDER BY aCoDpo.ListPosition"
                End If
                lo_Da.SelectCommand = lo_Cmd
                lo_Da.Fill(lo_Dt)
                For Each lo_Row In lo_Dt.Rows
                    lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.DpoTaxDed, CInt(lo_Row("Id")), CStr(lo_Row("Title")), "")
                    mo_DpoDedAL.Add(lo_ExAccount)
                Next
        End Select

    End Sub
    ''' <summary>
    ''' Lists one Department entry per active aDp row for Py and for Pa, ordered by ListPosition, so
    ''' net pay is mapped per department. The deposit categories get the same lists as the net-only
    ''' layout.
    ''' </summary>
    Private Sub FillAccounts_NetByDepartment(ByVal ae_Category As cEnumB.ExCategory)

        Dim lo_Row As DataRow
        Dim lo_ExAccount As clsExAccount
        Select Case ae_Category
            Case cEnumB.ExCategory.Py
                Dim lo_Dt As New DataTable
                Dim lo_Da As New OleDb.OleDbDataAdapter
                Dim lo_Cmd As New OleDb.OleDbCommand
                lo_Cmd.Connection = go_Company.Connection
                mo_PyAL.Clear()
                ' Only departments whose Status is On get an entry. ListPosition fixes the order
                ' the form shows them in.
                lo_Cmd.CommandText = "SELECT Id, Title " & _
                                                "FROM aDp " & _
                                                "WHERE Status = " & CStr(cUtilB.TriState.On_Renamed) & " " & _
                                                "ORDER BY ListPosition"
                lo_Da.SelectCommand = lo_Cmd
                lo_Da.Fill(lo_Dt)
                For Each lo_Row In lo_Dt.Rows
                    lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Department, CInt(lo_Row("Id")), CStr(lo_Row("Title")), "")
                    mo_PyAL.Add(lo_ExAccount)
                Next

            Case cEnumB.ExCategory.Pa
                Dim lo_Dt As New DataTable
                Dim lo_Da As New OleDb.OleDbDataAdapter
                Dim lo_Cmd As New OleDb.OleDbCommand
                lo_Cmd.Connection = go_Company.Connection
                mo_PaAL.Clear()
                lo_Cmd.CommandText = "SELECT Id, Title " & _
                                                "FROM aDp " & _
                                                "WHERE Status = " & CStr(cUtilB.TriState.On_Renamed) & " " & _
                                                "ORDER BY ListPosition"
                lo_Da.SelectCommand = lo_Cmd
                lo_Da.Fill(lo_Dt)
                For Each lo_Row In lo_Dt.Rows
                    lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Department, CInt(lo_Row("Id")), CStr(lo_Row("Title")), "")
                    mo_PaAL.Add(lo_ExAccount)
                Next

            Case cEnumB.ExCategory.DpoTax, cEnumB.ExCategory.DpoDed
                ' Deposit lists are identical in the net-only and net-by-department layouts.
                FillAccounts_NetOnly(ae_Category)

        End Select

    End Sub
    ''' <summary>
    ''' Builds the full account layout for one category. ab_IncludeNet controls whether Net Pay (Py
    ''' and Pa) and the Deposit Amount group entries (deposit categories) are added. Each section
    ''' runs a new query through the same command and adapter and refills one DataTable. List order
    ''' is therefore the order of the sections and, within each section, ListPosition order.
    ''' </summary>
    Private Sub FillAccounts_Full(ByVal ae_Category As cEnumB.ExCategory, Optional ByVal ab_IncludeNet As Boolean = True)
        ' This Sub is also used for Export Files that
        ' do not concern themselves with the Account Guide.


        Dim lo_Cmd As New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        Dim lo_ExAccount As clsExAccount

        Select Case ae_Category
            Case cEnumB.ExCategory.Py

                Dim lo_Row As DataRow
                Dim lo_Dt As New DataTable
                Dim lo_Da As OleDb.OleDbDataAdapter
                mo_PyAL.Clear()

                lo_Da = New OleDb.OleDbDataAdapter
                ' Income items come first, one Inc entry per active aCoInc row. This table is new,
                ' so no Clear is needed before the first Fill.
                lo_Cmd.CommandText = "SELECT Id, Title " & _
                                                "FROM aCoInc " & _
                                                "WHERE Status = " & CStr(cUtilB.TriState.On_Renamed) & " " & _
                                                "ORDER BY ListPosition"
                lo_Da.SelectCommand = lo_Cmd
                lo_Da.Fill(lo_Dt)
                For Each lo_Row In lo_Dt.Rows
                    lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Inc, CInt(lo_Row("Id")), CStr(lo_Row("Title")), "")
                    mo_PyAL.Add(lo_ExAccount)
                Next

                ' Deductions with Payer = CoDed are added as CoDed entries ahead of Net Pay. The
                ' later deduction query has no Payer filter, so such a deduction appears under
                ' both the CoDed and the Ded family.
                If me_Identifier <> cEnumB.ExIdentifier.MoneyManager Then

                    lo_Cmd.CommandText = "SELECT Id, Title " & _
                                                    "FROM aCoDed " & _
                                                    "WHERE Status = " & CStr(cUtilB.TriState.On_Renamed) & " " & _
                                                    "AND Payer = " & CStr(cEnumB.ePayer.CoDed) & " " & _
                                                    "ORDER BY ListPosition"
                    lo_Da.SelectCommand = lo_Cmd
                    ' Clear removes the previous query's rows but keeps the columns. Without it,
                    ' Fill would append, and the loop would re-add earlier items under the new
                    ' family.
                    lo_Dt.Clear()
                    lo_Da.Fill(lo_Dt)
                    For Each lo_Row In lo_Dt.Rows
                        lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.CoDed, CInt(lo_Row("Id")), CStr(lo_Row("Title")), "")
                        mo_PyAL.Add(lo_ExAccount)
                    Next

                End If

                ' Net Pay uses the fixed item id 1, like the other Net entries in this class.
                If ab_IncludeNet Then
                    lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Net, 1, "Net Pay", "")
                    mo_PyAL.Add(lo_ExAccount)
                End If

                ' Every active deduction becomes a Ded entry, whatever its Payer.
                lo_Cmd.CommandText = "SELECT Id, Title " & _
                                                "FROM aCoDed " & _
                                                "WHERE Status = " & CStr(cUtilB.TriState.On_Renamed) & " " & _
                                                "ORDER BY ListPosition"
                lo_Da.SelectCommand = lo_Cmd
                lo_Dt.Clear()
                lo_Da.Fill(lo_Dt)
                For Each lo_Row In lo_Dt.Rows
                    lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Ded, CInt(lo_Row("Id")), CStr(lo_Row("Title")), "")
                    mo_PyAL.Add(lo_ExAccount)
                Next

                If me_Identifier <> cEnumB.ExIdentifier.MoneyManager Then
                    ' ReportCode is fetched only for this pass. Fill adds the column to the schema
                    ' left by the earlier Id, Title queries.
                    lo_Cmd.CommandText = "SELECT Id, Title, ReportCode " & _
                                                    "FROM aCoInc " & _
                                                    "WHERE Status = " & CStr(cUtilB.TriState.On_Renamed) & " " & _
                                                    "ORDER BY ListPosition"
                    lo_Da.SelectCommand = lo_Cmd
                    lo_Dt.Clear()
                    lo_Da.Fill(lo_Dt)
                    For Each lo_Row In lo_Dt.Rows
                        ' Bit test: an income item counts as a liability when all bits of
                        ' GL_Liability are set in its ReportCode. If that flag were 8, a
                        ' ReportCode of 12 passes and 4 does not. Liability items therefore appear
                        ' both as Inc and as Liability entries.
                        If (CInt(lo_Row("ReportCode")) And cEnumB.ReportCode.GL_Liability) = cEnumB.ReportCode.GL_Liability Then
                            lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Liability, CInt(lo_Row("Id")), CStr(lo_Row("Title")), "")
                            mo_PyAL.Add(lo_ExAccount)
                        End If
                    Next
                End If

            ' Builds grouped deposit-line entries. Every joined aCoDpoLine row becomes an
            ' AccountTip entry. When the header id changes, the finished group is closed with a
            ' Deposit Amount entry (if ab_IncludeNet), then one AccountTipRefund entry per refund
            ' line of that group, then a Spacer.
            Case cEnumB.ExCategory.DpoTax

                Dim lo_Dpo As clsExAccount, lo_Row, lo_RowL As DataRow
                Dim lo_Dt As New DataTable
                Dim lo_Da As New OleDb.OleDbDataAdapter
                Dim ll_Dpo As Integer
                Dim ls_TitleDpo As String
                mo_DpoTaxAL.Clear()

                If go_Program.Feature(cEnumB.ProgramFeature.Tips) Then
                    lo_Cmd.CommandText = "SELECT aCoDpo.Id AS IdDpo, aCoDpo.Title AS TitleDpo, " & _
                                                                "aCoDpoLine.Id, aCoDpoLine.Title, aCoDpoLine.IsRefund " & _
                                                    "FROM aCoDpo INNER JOIN aCoDpoLine ON aCoDpo.Id = aCoDpoLine.IdCoDpo " & _
                                                    "WHERE aCoDpo.TaxDed = " & CStr(cUtilB.TriState.On_Renamed) & " " & _
                                                    "ORDER BY aCoDpo.ProgramMode, aCoDpo.ListPosition, aCoDpoLine.ListPosition"
                Else
                    lo_Cmd.CommandText = "SELECT aCoDpo.Id AS IdDpo, aCoDpo.Title AS TitleDpo, " & _
                                                                "aCoDpoLine.Id, aCoDpoLine.Title, aCoDpoLine.IsRefund " & _
                                                    "FROM aCoDpo INNER JOIN aCoDpoLine ON aCoDpo.Id = aCoDpoLine.IdCoDpo " & _
                                                    "WHERE aCoDpo.TaxDed = " & CStr(cUtilB.TriState.On_Renamed) & " " & _
                                                    "AND aCoDpo.ProgramMode = " & CStr(cEnumB.ProgramMode.Payroll) & " " & _
                                                    "ORDER BY aCoDpo.ProgramMode, aCoDpo.ListPosition, aCoDpoLine.ListPosition"
                End If
                lo_Da.SelectCommand = lo_Cmd
                lo_Da.Fill(lo_Dt)
                ' ll_Dpo 0 means no group is open yet, so the first row never triggers a close.
                ' The test therefore needs header ids to be non-zero.
                ll_Dpo = 0 : ls_TitleDpo = ""
                For Each lo_Row In lo_Dt.Rows
                    If Not ll_Dpo = 0 And Not ll_Dpo = CInt(lo_Row("IdDpo")) Then
                        ' Another Special Add to keep track of the Categories of Accounts loaded, but only for Tips Paystubs.
                        If ab_IncludeNet Then
                            lo_Dpo = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.CategoryTip, ll_Dpo, "Deposit Amount", ls_TitleDpo)
                            mo_DpoTaxAL.Add(lo_Dpo)
                        End If

                        ' A full rescan of the table finds the refund lines of the group being
                        ' closed. Refund lines have already appeared in the group as ordinary
                        ' AccountTip entries.
                        For Each lo_RowL In lo_Dt.Rows
                            If ll_Dpo = CInt(lo_RowL("IdDpo")) And CBool(lo_RowL("IsRefund")) = True Then
                                lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.AccountTipRefund, CInt(lo_RowL("Id")), CStr(lo_RowL("Title")), CStr(lo_RowL("TitleDpo")))
                                mo_DpoTaxAL.Add(lo_ExAccount)
                            End If
                        Next

                        ' Another Special Add to keep track of the Categories of Accounts loaded, but only for Tips Paystubs.
                        lo_Dpo = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Spacer, 0, "", "")
                        mo_DpoTaxAL.Add(lo_Dpo)
                    End If
                    ' Added for every joined row, refund or not, after any close of the previous
                    ' group, so each group's lines come before its closing entries.
                    lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.AccountTip, CInt(lo_Row("Id")), CStr(lo_Row("Title")), CStr(lo_Row("TitleDpo")))
                    mo_DpoTaxAL.Add(lo_ExAccount)
                    ' Remembers the open group, so the next row can detect a header change and the
                    ' close after the loop knows which group came last.
                    ll_Dpo = CInt(lo_Row("IdDpo")) : ls_TitleDpo = CStr(lo_Row("TitleDpo"))
                Next

                ' Another Special Add to keep track of the Categories of Accounts loaded, but only for Tips Paystubs.
                If ab_IncludeNet Then
                    ' Closes the last group, which the loop itself never closes. On an empty
                    ' result ll_Dpo is still 0, so this adds a Deposit Amount entry with id 0 and
                    ' an empty title when ab_IncludeNet is set, and the Spacer below is still
                    ' added.
                    lo_Dpo = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.CategoryTip, ll_Dpo, "Deposit Amount", ls_TitleDpo)
                    mo_DpoTaxAL.Add(lo_Dpo)
                End If
                For Each lo_RowL In lo_Dt.Rows
                    If ll_Dpo = CInt(lo_RowL("IdDpo")) And CBool(lo_RowL("IsRefund")) = True Then
                        lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.AccountTipRefund, CInt(lo_RowL("Id")), CStr(lo_RowL("Title")), CStr(lo_RowL("TitleDpo")))
                        mo_DpoTaxAL.Add(lo_ExAccount)
                    End If
                Next

                ' Another Special Add to keep track of the Categories of Accounts loaded, but only for Tips Paystubs.
                lo_Dpo = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Spacer, 0, "", "")
                ' Every call ends the DpoTax list with a Spacer, even when no rows were read.
                mo_DpoTaxAL.Add(lo_Dpo)

            ' Same grouping as the DpoTax branch, over headers whose TaxDed is Off, and with the
            ' same close rule and empty-result behaviour.
            Case cEnumB.ExCategory.DpoDed

                Dim lo_Dpo As clsExAccount, lo_Row, lo_RowL As DataRow
                Dim lo_Dt As New DataTable
                Dim lo_Da As New OleDb.OleDbDataAdapter
                Dim ll_Dpo As Integer
                Dim ls_TitleDpo As String
                mo_DpoDedAL.Clear()

                If go_Program.Feature(cEnumB.ProgramFeature.Tips) Then
                    lo_Cmd.CommandText = "SELECT aCoDpo.Id AS IdDpo, aCoDpo.Title AS TitleDpo, " & _
                                                                "aCoDpoLine.Id, aCoDpoLine.Title, aCoDpoLine.IsRefund " & _
                                                    "FROM aCoDpo INNER JOIN aCoDpoLine ON aCoDpo.Id = aCoDpoLine.IdCoDpo " & _
                                                    "WHERE aCoDpo.TaxDed = " & CStr(cUtilB.TriState.Off) & " " & _
                                                    "ORDER BY aCoDpo.ProgramMode, aCoDpo.ListPosition, aCoDpoLine.ListPosition"
                Else
                    ' Without the Tips feature, the sort leaves out ProgramMode, since only
                    ' Payroll-mode rows are read.
                    lo_Cmd.CommandText = "SELECT aCoDpo.Id AS IdDpo, aCoDpo.Title AS TitleDpo, " & _
                                                                "aCoDpoLine.Id, aCoDpoLine.Title, aCoDpoLine.IsRefund " & _
                                                    "FROM aCoDpo INNER JOIN aCoDpoLine ON aCoDpo.Id = aCoDpoLine.IdCoDpo " & _
                                                    "WHERE aCoDpo.TaxDed = " & CStr(cUtilB.TriState.Off) & " " & _
                                                    "AND aCoDpo.ProgramMode = " & CStr(cEnumB.ProgramMode.Payroll) & " " & _
                                                    "ORDER BY aCoDpo.ListPosition, aCoDpoLine.ListPosition"
                End If
                lo_Da.SelectCommand = lo_Cmd
                lo_Da.Fill(lo_Dt)
                ' Group tracking starts afresh here, independent of any earlier DpoTax fill.
                ll_Dpo = 0 : ls_TitleDpo = ""
                For Each lo_Row In lo_Dt.Rows
                    If Not ll_Dpo = 0 And Not ll_Dpo = CInt(lo_Row("IdDpo")) Then
                        ' Another Special Add to keep track of the Categories of Accounts loaded, but only for Tips Paystubs.
                        If ab_IncludeNet Then
                            lo_Dpo = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.CategoryTip, ll_Dpo, "Deposit Amount", ls_TitleDpo)
                            mo_DpoDedAL.Add(lo_Dpo)
                        End If

                        For Each lo_RowL In lo_Dt.Rows
                            If ll_Dpo = CInt(lo_RowL("IdDpo")) And CBool(lo_RowL("IsRefund")) = True Then
                                lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.AccountTipRefund, CInt(lo_RowL("Id")), CStr(lo_RowL("Title")), CStr(lo_RowL("TitleDpo")))
                                mo_DpoDedAL.Add(lo_ExAccount)
                            End If
                        Next

                        ' Another Special Add to keep track of the Categories of Accounts loaded, but only for Tips Paystubs.
                        lo_Dpo = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Spacer, 0, "", "")
                        mo_DpoDedAL.Add(lo_Dpo)
                    End If
                    lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.AccountTip, CInt(lo_Row("Id")), CStr(lo_Row("Title")), CStr(lo_Row("TitleDpo")))
                    mo_DpoDedAL.Add(lo_ExAccount)
                    ll_Dpo = CInt(lo_Row("IdDpo")) : ls_TitleDpo = CStr(lo_Row("TitleDpo"))
                Next

                ' Another Special Add to keep track of the Categories of Accounts loaded, but only for Tips Paystubs.
                If ab_IncludeNet Then
                    lo_Dpo = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.CategoryTip, ll_Dpo, "Deposit Amount", ls_TitleDpo)
                    mo_DpoDedAL.Add(lo_Dpo)
                End If
                For Each lo_RowL In lo_Dt.Rows
                    If ll_Dpo = CInt(lo_RowL("IdDpo")) And CBool(lo_RowL("IsRefund")) = True Then
                        lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.AccountTipRefund, CInt(lo_RowL("Id")), CStr(lo_RowL("Title")), CStr(lo_RowL("TitleDpo")))
                        mo_DpoDedAL.Add(lo_ExAccount)
                    End If
                Next

                ' Another Special Add to keep track of the Categories of Accounts loaded, but only for Tips Paystubs.
                lo_Dpo = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Spacer, 0, "", "")
                mo_DpoDedAL.Add(lo_Dpo)

            ' Pa layout: active contributions as Cmp entries, then Net Pay if requested, then
            ' active aCoTax rows as Tax entries, then contributions whose ReportCode has the
            ' GL_Liability bits as Liability entries. A liability contribution therefore appears
            ' under both Cmp and Liability.
            Case cEnumB.ExCategory.Pa

                Dim lo_Row As DataRow
                Dim lo_Dt As New DataTable
                Dim lo_Da As OleDb.OleDbDataAdapter
                mo_PaAL.Clear()

                lo_Da = New OleDb.OleDbDataAdapter
                lo_Cmd.CommandText = "SELECT Id, Title " & _
                                                "FROM aCoCmp " & _
                                                "WHERE Status = " & CStr(cUtilB.TriState.On_Renamed) & " " & _
                                                "ORDER BY ListPosition"
                lo_Da.SelectCommand = lo_Cmd
                lo_Da.Fill(lo_Dt)
                For Each lo_Row In lo_Dt.Rows
                    lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Cmp, CInt(lo_Row("Id")), CStr(lo_Row("Title")), "")
                    mo_PaAL.Add(lo_ExAccount)
                Next

                ' Net Pay sits between the contributions and the taxes. Without it, those two
                ' sections run together.
                If ab_IncludeNet Then
                    lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Net, 1, "Net Pay", "")
                    mo_PaAL.Add(lo_ExAccount)
                End If

                ' The contribution rows are cleared below before the tax query refills the same
                ' table.
                lo_Cmd.CommandText = "SELECT Id, Title " & _
                                                "FROM aCoTax " & _
                                                "WHERE Status = " & CStr(cUtilB.TriState.On_Renamed) & " " & _
                                                "ORDER BY ListPosition"
                lo_Da.SelectCommand = lo_Cmd
                lo_Dt.Clear()
                lo_Da.Fill(lo_Dt)
                For Each lo_Row In lo_Dt.Rows
                    lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Tax, CInt(lo_Row("Id")), CStr(lo_Row("Title")), "")
                    mo_PaAL.Add(lo_ExAccount)
                Next

                ' ReportCode is needed only for the liability bit test, so this pass re-reads
                ' aCoCmp with that column added.
                lo_Cmd.CommandText = "SELECT Id, Title, ReportCode " & _
                                                "FROM aCoCmp " & _
                                                "WHERE Status = " & CStr(cUtilB.TriState.On_Renamed) & " " & _
                                                "ORDER BY ListPosition"
                lo_Da.SelectCommand = lo_Cmd
                lo_Dt.Clear()
                lo_Da.Fill(lo_Dt)
                For Each lo_Row In lo_Dt.Rows
                    If (CInt(lo_Row("ReportCode")) And cEnumB.ReportCode.GL_Liability) = cEnumB.ReportCode.GL_Liability Then
                        lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Liability, CInt(lo_Row("Id")), CStr(lo_Row("Title")), "")
                        mo_PaAL.Add(lo_ExAccount)
                    End If
                Next

        End Select

    End Sub
    ''' <summary>
    ''' Builds a single Py-list layout for one identifier, whatever category is passed: active
    ''' income items as Inc, then the deduction rows selected below as Ded. Each entry whose Account
    ''' came back empty gets a default from clsExAccount.GetDefaultAccount, always asked with
    ''' category Py, so entries start out with a proposed account.
    ''' </summary>
    Private Sub FillAccounts_MoneyManager(ByVal ae_Category As cEnumB.ExCategory)

        Dim lo_Cmd As New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        Dim lo_ExAccount As clsExAccount
        Dim lo_Row As DataRow
        Dim lo_Dt As New DataTable
        Dim lo_Da As OleDb.OleDbDataAdapter

        mo_PyAL.Clear()

        lo_Da = New OleDb.OleDbDataAdapter
        lo_Cmd.CommandText = "SELECT Id, Title " & _
                                        "FROM aCoInc " & _
                                        "WHERE Status = " & CStr(cUtilB.TriState.On_Renamed) & " " & _
                                        "ORDER BY ListPosition"
        lo_Da.SelectCommand = lo_Cmd
        lo_Da.Fill(lo_Dt)
        For Each lo_Row In lo_Dt.Rows
            lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Inc, CInt(lo_Row("Id")), CStr(lo_Row("Title")), "")
            ' Filling Account changes only the in-memory entry. Because Save stores every entry
            ' with a non-empty Account, these defaults become stored mappings on the next Save.
            If lo_ExAccount.Account = "" Then lo_ExAccount.Account = clsExAccount.GetDefaultAccount(cEnumB.ExIdentifier.MoneyManager, cEnumB.ExCategory.Py, cEnum.ExFamily.Inc, CInt(lo_Row("Id")))
            mo_PyAL.Add(lo_ExAccount)
        Next

        ' Only deductions with Payer = Ded, the company-paid ones its export reads, are listed,
        ' under Ded. Money Manager gets no CoDed, Net Pay or liability entries.
        lo_Cmd.CommandText = "SELECT Id, Title " & _
                                        "FROM aCoDed " & _
                                        "WHERE Status = " & CStr(cUtilB.TriState.On_Renamed) & " " & _
                                        "AND Payer = " & CStr(cEnumB.ePayer.Ded) & " " & _
                                        "ORDER BY ListPosition"
        ' Clear drops the income rows before the deduction rows are loaded into the same table.
        lo_Da.SelectCommand = lo_Cmd
        lo_Dt.Clear()
        lo_Da.Fill(lo_Dt)
        For Each lo_Row In lo_Dt.Rows
            lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Ded, CInt(lo_Row("Id")), CStr(lo_Row("Title")), "")
            If lo_ExAccount.Account = "" Then lo_ExAccount.Account = clsExAccount.GetDefaultAccount(cEnumB.ExIdentifier.MoneyManager, cEnumB.ExCategory.Py, cEnum.ExFamily.Ded, CInt(lo_Row("Id")))
            mo_PyAL.Add(lo_ExAccount)
        Next

    End Sub
    ''' <summary>
    ''' Builds the grouped layouts, where the first entry is a placeholder with item id 0 titled by
    ''' the modifier; ByJobClass, for example, gives No Job Class. Py continues with CoDed, Net Pay,
    ''' all deductions and liability incomes, but has no per-income entries. Pa gets the
    ''' placeholder, Net Pay, taxes and liability contributions. Other categories leave every list
    ''' untouched.
    ''' </summary>
    Public Sub FillAccounts_Charter(ByVal ae_Category As cEnumB.ExCategory, ByVal ae_Modifier As cEnumB.ExModifier)

        Dim lo_Cmd As New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        Dim lo_ExAccount As clsExAccount
        Select Case ae_Category
            Case cEnumB.ExCategory.Py

                Dim lo_Row As DataRow
                Dim lo_Dt As New DataTable
                Dim lo_Da As OleDb.OleDbDataAdapter
                mo_PyAL.Clear()

                lo_Da = New OleDb.OleDbDataAdapter
                ' FillAccounts passes only these four modifiers. The placeholder uses family Inc
                ' for Py and Cmp for Pa.
                Select Case ae_Modifier
                    Case cEnumB.ExModifier.ByDepartment : lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Inc, 0, "No Department", "")
                    Case cEnumB.ExModifier.ByJobCode : lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Inc, 0, "No Job Code", "")
                    Case cEnumB.ExModifier.ByJobClass : lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Inc, 0, "No Job Class", "")
                    Case cEnumB.ExModifier.ByJobCategory : lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Inc, 0, "No Job Category", "")
                End Select
                mo_PyAL.Add(lo_ExAccount)
                If me_Identifier <> cEnumB.ExIdentifier.MoneyManager Then
                    lo_Cmd.CommandText = "SELECT Id, Title " & _
                                                    "FROM aCoDed " & _
                                                    "WHERE Status = " & CStr(cUtilB.TriState.On_Renamed) & " " & _
                                                    "AND Payer = " & CStr(cEnumB.ePayer.CoDed) & " " & _
                                                    "ORDER BY ListPosition"
                    lo_Da.SelectCommand = lo_Cmd
                    lo_Dt.Clear()
                    lo_Da.Fill(lo_Dt)
                    For Each lo_Row In lo_Dt.Rows
                        lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.CoDed, CInt(lo_Row("Id")), CStr(lo_Row("Title")), "")
                        mo_PyAL.Add(lo_ExAccount)
                    Next
                End If

                ' Net Pay is always included here; this routine has no flag to leave it out.
                lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Net, 1, "Net Pay", "")
                mo_PyAL.Add(lo_ExAccount)

                lo_Cmd.CommandText = "SELECT Id, Title " & _
                                                "FROM aCoDed " & _
                                                "WHERE Status = " & CStr(cUtilB.TriState.On_Renamed) & " " & _
                                                "ORDER BY ListPosition"
                lo_Da.SelectCommand = lo_Cmd
                lo_Dt.Clear()
                lo_Da.Fill(lo_Dt)
                For Each lo_Row In lo_Dt.Rows
                    lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Ded, CInt(lo_Row("Id")), CStr(lo_Row("Title")), "")
                    mo_PyAL.Add(lo_ExAccount)
                Next

                If me_Identifier <> cEnumB.ExIdentifier.MoneyManager Then
                    lo_Cmd.CommandText = "SELECT Id, Title, ReportCode " & _
                                                    "FROM aCoInc " & _
                                                    "WHERE Status = " & CStr(cUtilB.TriState.On_Renamed) & " " & _
                                                    "ORDER BY ListPosition"
                    lo_Da.SelectCommand = lo_Cmd
                    lo_Dt.Clear()
                    lo_Da.Fill(lo_Dt)
                    For Each lo_Row In lo_Dt.Rows
                        If (CInt(lo_Row("ReportCode")) And cEnumB.ReportCode.GL_Liability) = cEnumB.ReportCode.GL_Liability Then
                            lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Liability, CInt(lo_Row("Id")), CStr(lo_Row("Title")), "")
                            mo_PyAL.Add(lo_ExAccount)
                        End If
                    Next
                End If

            ' Pa has no per-contribution Cmp entries here, only the placeholder, unlike the full
            ' layout.
            Case cEnumB.ExCategory.Pa

                Dim lo_Row As DataRow
                Dim lo_Dt As New DataTable
                Dim lo_Da As OleDb.OleDbDataAdapter
                mo_PaAL.Clear()

                lo_Da = New OleDb.OleDbDataAdapter
                Select Case ae_Modifier
                    Case cEnumB.ExModifier.ByDepartment : lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Cmp, 0, "No Department", "")
                    Case cEnumB.ExModifier.ByJobCode : lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Cmp, 0, "No Job Code", "")
                    Case cEnumB.ExModifier.ByJobClass : lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Cmp, 0, "No Job Class", "")
                    Case cEnumB.ExModifier.ByJobCategory : lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Cmp, 0, "No Job Category", "")
                End Select
                mo_PaAL.Add(lo_ExAccount)

                ' Net Pay follows the placeholder directly, ahead of the taxes.
                lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Net, 1, "Net Pay", "")
                mo_PaAL.Add(lo_ExAccount)

                lo_Cmd.CommandText = "SELECT Id, Title " & _
                                                "FROM aCoTax " & _
                                                "WHERE Status = " & CStr(cUtilB.TriState.On_Renamed) & " " & _
                                                "ORDER BY ListPosition"
                lo_Da.SelectCommand = lo_Cmd
                lo_Dt.Clear()
                lo_Da.Fill(lo_Dt)
                For Each lo_Row In lo_Dt.Rows
                    lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Tax, CInt(lo_Row("Id")), CStr(lo_Row("Title")), "")
                    mo_PaAL.Add(lo_ExAccount)
                Next

                lo_Cmd.CommandText = "SELECT Id, Title, ReportCode " & _
                                                "FROM aCoCmp " & _
                                                "WHERE Status = " & CStr(cUtilB.TriState.On_Renamed) & " " & _
                                                "ORDER BY ListPosition"
                lo_Da.SelectCommand = lo_Cmd
                lo_Dt.Clear()
                lo_Da.Fill(lo_Dt)
                For Each lo_Row In lo_Dt.Rows
                    If (CInt(lo_Row("ReportCode")) And cEnumB.ReportCode.GL_Liability) = cEnumB.ReportCode.GL_Liability Then
                        lo_ExAccount = New clsExAccount(me_Identifier, ae_Category, cEnum.ExFamily.Liability, CInt(lo_Row("Id")), CStr(lo_Row("Title")), "")
                        mo_PaAL.Add(lo_ExAccount)
                    End If
                Next

        End Select

    End Sub
    ''' <summary>
    ''' Records one item that has no mapping, at most once per category, family and item id, by
    ''' scanning the list for that key. Families tied to a table read the title from that table by
    ''' id. Fixed families record item id 1 and a literal title. Each entry also gets this
    ''' identifier's debit or credit label, so the same kind of item reads Debit or Expense
    ''' depending on the target.
    ''' </summary>
    Public Sub AddToMissingAccounts(ByVal ae_Category As cEnumB.ExCategory, _
                                                    ByVal ae_Family As cEnum.ExFamily, _
                                                    ByVal ai_IdItem As Integer)

        ' Add item to Missing Accounts array.
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lb_LoadIt As Boolean = True
        Dim lo_MissingAccount As clsExMissingAccount
        ' Exit For stops at the first matching key; one match is enough to skip the load.
        For Each lo_MissingAccount In mo_MissingAL
            If lo_MissingAccount.Category = ae_Category And _
                    lo_MissingAccount.Family = ae_Family And _
                    lo_MissingAccount.IdItem = ai_IdItem Then
                lb_LoadIt = False
                Exit For
            End If
        Next

        If lb_LoadIt Then
            ' A command is built only for a new key, so repeated calls for a known item do no
            ' database work.
            lo_Cmd = New OleDb.OleDbCommand
            lo_Cmd.Connection = go_Company.Connection
            Select Case ae_Category
                Case cEnumB.ExCategory.Py
                    Select Case ae_Family
                        Case cEnum.ExFamily.Inc
                            lo_Cmd.CommandText = "SELECT Title FROM aCoInc WHERE Id = " & CStr(ai_IdItem)
                            ' If no aCoInc row has this id, ExecuteScalar returns Nothing and the
                            ' entry's title is Nothing.
                            lo_MissingAccount = New clsExMissingAccount(ae_Category, ae_Family, ai_IdItem, CStr(lo_Cmd.ExecuteScalar), ms_DebitText)
                        Case cEnum.ExFamily.CoDed
                            lo_Cmd.CommandText = "SELECT Title FROM aCoDed WHERE Id = " & CStr(ai_IdItem)
                            lo_MissingAccount = New clsExMissingAccount(ae_Category, ae_Family, ai_IdItem, CStr(lo_Cmd.ExecuteScalar), ms_DebitText)
                        Case cEnum.ExFamily.NetOnly
                            ' A NetOnly entry takes the debit label, while the Net family below
                            ' takes the credit label.
                            lo_MissingAccount = New clsExMissingAccount(ae_Category, ae_Family, 1, "Net Pay", ms_DebitText)
                        Case cEnum.ExFamily.Department
                            lo_Cmd.CommandText = "SELECT Title FROM aDp WHERE Id = " & CStr(ai_IdItem)
                            lo_MissingAccount = New clsExMissingAccount(ae_Category, ae_Family, ai_IdItem, CStr(lo_Cmd.ExecuteScalar), ms_DebitText)
                        Case cEnum.ExFamily.Net
                            lo_MissingAccount = New clsExMissingAccount(ae_Category, ae_Family, 1, "Net Pay", ms_CreditText)
                        ' Adjustments are split by direction into two families, labelled credit
                        ' and debit respectively.
                        Case cEnum.ExFamily.AdjustmentCredit
                            lo_MissingAccount = New clsExMissingAccount(ae_Category, ae_Family, 1, "Adjustment", ms_CreditText)
                        Case cEnum.ExFamily.AdjustmentDebit
                            lo_MissingAccount = New clsExMissingAccount(ae_Category, ae_Family, 1, "Adjustment", ms_DebitText)
                        Case cEnum.ExFamily.Ded
                            lo_Cmd.CommandText = "SELECT Title FROM aCoDed WHERE Id = " & CStr(ai_IdItem)
                            lo_MissingAccount = New clsExMissingAccount(ae_Category, ae_Family, ai_IdItem, CStr(lo_Cmd.ExecuteScalar), ms_CreditText)
                        Case cEnum.ExFamily.Liability
                            ' Liability entries in Py are income items, matching the ReportCode
                            ' filter used when the lists are filled.
                            lo_Cmd.CommandText = "SELECT Title FROM aCoInc WHERE Id = " & CStr(ai_IdItem)
                            lo_MissingAccount = New clsExMissingAccount(ae_Category, ae_Family, ai_IdItem, CStr(lo_Cmd.ExecuteScalar), ms_CreditText)
                        ' These four No ... families record item id 1, whereas the fill routines
                        ' give their placeholders id 0 under family Inc or Cmp.
                        Case cEnum.ExFamily.CharterNoDepartment : lo_MissingAccount = New clsExMissingAccount(ae_Category, ae_Family, 1, "No Department", ms_DebitText)
                        Case cEnum.ExFamily.CharterNoJobCode : lo_MissingAccount = New clsExMissingAccount(ae_Category, ae_Family, 1, "No Job Code", ms_DebitText)
                        Case cEnum.ExFamily.CharterNoJobClass : lo_MissingAccount = New clsExMissingAccount(ae_Category, ae_Family, 1, "No Job Class", ms_DebitText)
                        Case cEnum.ExFamily.CharterNoJobCategory : lo_MissingAccount = New clsExMissingAccount(ae_Category, ae_Family, 1, "No Job Category", ms_DebitText)
                    End Select
                ' Both deposit categories share one mapping. Line-level families read aCoDpoLine,
                ' and the header-level DpoTaxDed reads aCoDpo.
                Case cEnumB.ExCategory.DpoTax, cEnumB.ExCategory.DpoDed
                    Select Case ae_Family
                        Case cEnum.ExFamily.AccountTip
                            lo_Cmd.CommandText = "SELECT Title FROM aCoDpoLine WHERE Id = " & CStr(ai_IdItem)
                            ' Ordinary deposit lines take the debit label. Refund lines, below,
                            ' take the credit label.
                            lo_MissingAccount = New clsExMissingAccount(ae_Category, ae_Family, ai_IdItem, CStr(lo_Cmd.ExecuteScalar), ms_DebitText)
                        Case cEnum.ExFamily.DpoTaxDed
                            lo_Cmd.CommandText = "SELECT Title FROM aCoDpo WHERE Id = " & CStr(ai_IdItem)
                            lo_MissingAccount = New clsExMissingAccount(ae_Category, ae_Family, ai_IdItem, CStr(lo_Cmd.ExecuteScalar), ms_DebitText)
                        Case cEnum.ExFamily.CategoryTip
                            ' Deposit Amount is recorded with item id 1 and the credit label,
                            ' whatever header it came from.
                            lo_MissingAccount = New clsExMissingAccount(ae_Category, ae_Family, 1, "Deposit Amount", ms_CreditText)
                        Case cEnum.ExFamily.AccountTipRefund
                            lo_Cmd.CommandText = "SELECT Title FROM aCoDpoLine WHERE Id = " & CStr(ai_IdItem)
                            lo_MissingAccount = New clsExMissingAccount(ae_Category, ae_Family, ai_IdItem, CStr(lo_Cmd.ExecuteScalar), ms_CreditText)
                    End Select
                Case cEnumB.ExCategory.Pa
                    Select Case ae_Family
                        ' Contributions, net-only and department entries take the debit text; Net
                        ' Pay, taxes and non-monetary credits take the credit text.
                        Case cEnum.ExFamily.Cmp
                            lo_Cmd.CommandText = "SELECT Title FROM aCoCmp WHERE Id = " & CStr(ai_IdItem)
                            lo_MissingAccount = New clsExMissingAccount(ae_Category, ae_Family, ai_IdItem, CStr(lo_Cmd.ExecuteScalar), ms_DebitText)
                        Case cEnum.ExFamily.Net
                            lo_MissingAccount = New clsExMissingAccount(ae_Category, ae_Family, 1, "Net Pay", ms_CreditText)
                        Case cEnum.ExFamily.NetOnly
                            lo_MissingAccount = New clsExMissingAccount(ae_Category, ae_Family, 1, "Net Pay", ms_DebitText)
                        Case cEnum.ExFamily.Department
                            lo_Cmd.CommandText = "SELECT Title FROM aDp WHERE Id = " & CStr(ai_IdItem)
                            lo_MissingAccount = New clsExMissingAccount(ae_Category, ae_Family, ai_IdItem, CStr(lo_Cmd.ExecuteScalar), ms_DebitText)
                        ' Taxes are looked up in aCoTax and take the credit label.
                        Case cEnum.ExFamily.Tax
                            lo_Cmd.CommandText = "SELECT Title FROM aCoTax WHERE Id = " & CStr(ai_IdItem)
                            lo_MissingAccount = New clsExMissingAccount(ae_Category, ae_Family, ai_IdItem, CStr(lo_Cmd.ExecuteScalar), ms_CreditText)
                        Case cEnum.ExFamily.Liability
                            ' This lookup binds the id as an OleDb positional parameter. OleDb
                            ' matches ? markers by position, so the name passed is only a label.
                            lo_Cmd.CommandText = "SELECT Title FROM aCoCmp WHERE Id = ?"
                            lo_Cmd.Parameters.AddWithValue("?", ai_IdItem)
                            lo_MissingAccount = New clsExMissingAccount(ae_Category, ae_Family, ai_IdItem, CStr(lo_Cmd.ExecuteScalar), ms_CreditText)
                        Case cEnum.ExFamily.CharterNoDepartment : lo_MissingAccount = New clsExMissingAccount(ae_Category, ae_Family, 1, "No Department", ms_DebitText)
                        Case cEnum.ExFamily.CharterNoJobCode : lo_MissingAccount = New clsExMissingAccount(ae_Category, ae_Family, 1, "No Job Code", ms_DebitText)
                        Case cEnum.ExFamily.CharterNoJobClass : lo_MissingAccount = New clsExMissingAccount(ae_Category, ae_Family, 1, "No Job Class", ms_DebitText)
                        Case cEnum.ExFamily.CharterNoJobCategory : lo_MissingAccount = New clsExMissingAccount(ae_Category, ae_Family, 1, "No Job Category", ms_DebitText)
                    End Select
            End Select
            ' Added once per new key. The list keeps insertion order, which is the order items
            ' were first reported.
            mo_MissingAL.Add(lo_MissingAccount)
        End If

    End Sub

#End Region

#Region "Property Procedures"

    ''' <summary>
    ''' Set by the form when Py entries change, and reset by FillAccounts and Save. Nothing in this
    ''' class sets it to True.
    ''' </summary>
    Public Property IsDirty_Py() As Boolean
        Get
            IsDirty_Py = mb_IsDirty_Py
        End Get
        Set(ByVal Value As Boolean)
            mb_IsDirty_Py = Value
        End Set
    End Property
    ''' <summary>
    ''' Tracks unsaved edits to the DpoTax list, under the same rules as IsDirty_Py.
    ''' </summary>
    Public Property IsDirty_DpoTax() As Boolean
        Get
            IsDirty_DpoTax = mb_IsDirty_DpoTax
        End Get
        Set(ByVal Value As Boolean)
            mb_IsDirty_DpoTax = Value
        End Set
    End Property
    ''' <summary>
    ''' Tracks unsaved edits to the DpoDed list, under the same rules as IsDirty_Py.
    ''' </summary>
    Public Property IsDirty_DpoDed() As Boolean
        Get
            IsDirty_DpoDed = mb_IsDirty_DpoDed
        End Get
        Set(ByVal Value As Boolean)
            mb_IsDirty_DpoDed = Value
        End Set
    End Property
    ''' <summary>
    ''' Tracks unsaved edits to the Pa list, under the same rules as IsDirty_Py.
    ''' </summary>
    Public Property IsDirty_Pa() As Boolean
        Get
            IsDirty_Pa = mb_IsDirty_Pa
        End Get
        Set(ByVal Value As Boolean)
            mb_IsDirty_Pa = Value
        End Set
    End Property

    ''' <summary>
    ''' Changing the identifier later affects Title, both help methods, the fill dispatch and every
    ''' entry created afterwards. The labels, file defaults and settings section keep their values
    ''' from construction.
    ''' </summary>
    Public Property Identifier() As cEnumB.ExIdentifier
        Get
            Identifier = me_Identifier
        End Get
        Set(ByVal Value As cEnumB.ExIdentifier)
            me_Identifier = Value
        End Set
    End Property
    ''' <summary>
    ''' Label that AddToMissingAccounts gives debit-side entries: Debit or Expense, depending on the
    ''' identifier.
    ''' </summary>
    Public ReadOnly Property DebitText() As String
        Get
            DebitText = ms_DebitText
        End Get
    End Property
    ''' <summary>
    ''' Label for credit-side missing entries: Credit, Income or Liability, depending on the
    ''' identifier.
    ''' </summary>
    Public ReadOnly Property CreditText() As String
        Get
            CreditText = ms_CreditText
        End Get
    End Property
    ''' <summary>
    ''' Caption for the account column of the mapping screens, set per identifier by the
    ''' constructor.
    ''' </summary>
    Public ReadOnly Property AccountText() As String
        Get
            AccountText = ms_AccountText
        End Get
    End Property
    ''' <summary>
    ''' Fixed at construction, so later changes to the company database are not reflected. It is
    ''' empty for the one identifier whose default file is not preset.
    ''' </summary>
    Public ReadOnly Property DefaultFile() As String
        Get
            DefaultFile = ms_DefaultFile
        End Get
    End Property
    ''' <summary>
    ''' Empty string when no launch program is preset for the identifier.
    ''' </summary>
    Public ReadOnly Property DefaultRun() As String
        Get
            DefaultRun = ms_DefaultRun
        End Get
    End Property
    ''' <summary>
    ''' Extension without a leading dot, e.g. qif or dat.
    ''' </summary>
    Public ReadOnly Property DefaultExtension() As String
        Get
            DefaultExtension = ms_Extension
        End Get
    End Property
    ''' <summary>
    ''' Description text set alongside the extension in the constructor.
    ''' </summary>
    Public ReadOnly Property FileDiscription() As String
        Get
            FileDiscription = ms_FileDiscription
        End Get
    End Property

    ''' <summary>
    ''' Computed on each read from the current identifier, unlike the construction-time fields. It
    ''' is Nothing for identifiers that GetTitle does not list.
    ''' </summary>
    Public ReadOnly Property Title() As String
        Get
            Title = GetTitle(me_Identifier)
        End Get
    End Property

    ' ARRAY LISTS OF EXPORT ACCOUNT OBJECTS.
    Public Property PyAL() As ArrayList
        Get
            PyAL = mo_PyAL
        End Get
        Set(ByVal Value As ArrayList)
            ' Replacing the list swaps the object that Save and the fill routines use. The fill
            ' routines clear and refill the current list in place, so a caller still holding the
            ' old reference no longer sees updates.
            mo_PyAL = Value
        End Set
    End Property
    Public Property PaAL() As ArrayList
        Get
            PaAL = mo_PaAL
        End Get
        Set(ByVal Value As ArrayList)
            ' Same rule as PyAL, for the Pa list.
            mo_PaAL = Value
        End Set
    End Property
    Public Property DpoTaxAL() As ArrayList
        Get
            DpoTaxAL = mo_DpoTaxAL
        End Get
        Set(ByVal Value As ArrayList)
            ' Same rule as PyAL, for the DpoTax list.
            mo_DpoTaxAL = Value
        End Set
    End Property
    Public Property DpoDedAL() As ArrayList
        Get
            DpoDedAL = mo_DpoDedAL
        End Get
        Set(ByVal Value As ArrayList)
            ' Same rule as PyAL, for the DpoDed list.
            mo_DpoDedAL = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns the live list with no copy, so a caller can edit or clear the entries through this
    ''' reference even though the property is read-only.
    ''' </summary>
    Public ReadOnly Property MissingAccountAL() As ArrayList
        Get
            MissingAccountAL = mo_MissingAL
        End Get
    End Property

#End Region

End Class
