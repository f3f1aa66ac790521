' Loads, edits and stores one employee row in table aEm together with the employee's child lists:
' incomes, deductions, leave levels, direct deposits and Ed items. It also handles an optional row
' of eight custom fields in aEmCustom. Three constructors set up the state: a blank new employee;
' a new employee whose children are defaulted from company incomes and deductions or copied from
' another employee; and an existing employee read by Id, with or without its children. Save writes
' the aEm row first and learns the new Id when it was 0. It then stamps that Id on each child
' before saving it, and writes custom fields only if GetCustom ran earlier. Every query here goes
' through go_Company.Connection, and the DataReader calls need that connection already open.
Option Strict On
Option Explicit On 

Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Collections
Imports RenbeTix.Support
Imports RenbeTix.Support.cGen

Public Class clsEm

    ''' <summary>
    ''' Employee fields a report item of family Em names by its IdItem, numbered as
    ''' cEnumB.RpManagementItem.
    ''' </summary>
    Public Enum Fields
        ''' <summary>
        ''' Members take their numbers from cEnumB.RpManagementItem but some are named differently:
        ''' EmpNumber is EmNumber, DOB is DateOfBirth and Phone is HomePhone. Search both names when
        ''' tracing a report item.
        ''' </summary>
        EmpNumber = cEnumB.RpManagementItem.EmNumber
        Status = cEnumB.RpManagementItem.Status
        DOB = cEnumB.RpManagementItem.DateOfBirth
        Phone = cEnumB.RpManagementItem.HomePhone
        RetireAccount = cEnumB.RpManagementItem.RetireAccount
        RetireDateEligible = cEnumB.RpManagementItem.RetireDateEligible
        RetireDateEnrollment = cEnumB.RpManagementItem.RetireDateEnrollment
    End Enum

    ''' <summary>The further employee fields of report items of family Em, numbered as Fields.</summary>
    Public Enum FieldsB
        ''' <summary>
        ''' Same numbering scheme as Fields, so a report IdItem is matched against either enum by
        ''' value; DateTerm corresponds to DateTerminated.
        ''' </summary>
        SSAN = cEnumB.RpManagementItem.SSAN
        DateHired = cEnumB.RpManagementItem.DateHired
        DateReHired = cEnumB.RpManagementItem.DateRehired
        DateTerm = cEnumB.RpManagementItem.DateTerminated
    End Enum

    'member variables
    Private mi_Id As Integer
    ''' <summary>
    ''' On a new employee this comes from FindCkAct, unless a default employee is given, in which
    ''' case that employee's value replaces it.
    ''' </summary>
    Private mi_IdCkAct As Integer
    ''' <summary>
    ''' Loaded from the row, but Save writes go_User.Id rather than this field, so the stored value
    ''' is the user current at save time.
    ''' </summary>
    Private mi_IdUser As Integer
    Private me_Status As cEnum.Status
    Private mi_ListPosition As Integer
    Private mo_Name As New cName
    Private ms_EmNumber As String
    Private ms_SSAN As String
    ''' <summary>
    ''' Eight flags, indices 0 to 7, read from the Groups string column with cGen.BitCheck and
    ''' written back with BitSetAs.
    ''' </summary>
    Private mb_Group(7) As Boolean
    ''' <summary>
    ''' Both new-employee constructors start the department and the three job ids at 1, not 0.
    ''' </summary>
    Private mi_IdDp As Integer
    Private mb_PayByJob As Boolean
    Private mi_IdJ1 As Integer
    Private mi_IdJ2 As Integer
    Private mi_IdJ3 As Integer
    Private mo_Address As New cAddress
    Private ms_HomePhone As String
    Private ms_SpouseName As String
    Private ms_EmergencyPhone As String
    Private ms_ContactName As String
    Private ms_MobilePhone As String
    Private ms_EMailAddress As String
    Private ms_Sex As String
    ''' <summary>
    ''' Unknown dates here and below default to #1/1/1753#, the same value GetLastPayDate returns
    ''' when no active pay row exists.
    ''' </summary>
    Private md_DateOfBirth As Date
    Private ms_Race As String
    Private ms_CkMemo As String
    ' base benefit settings
    Private ms_JobTitle As String
    Private ms_Badge As String
    Private md_DateHired As Date
    Private md_DateRehired As Date
    Private md_DateRaise As Date
    Private md_DateEval As Date
    Private mb_IsTerminated As Boolean
    Private md_DateTerminated As Date
    Private ms_TerminationReason As String
    ''' <summary>
    ''' Kept as a string and defaulted to "FFFF"; nothing in this class interprets it.
    ''' </summary>
    Private ms_MonthlyEmployment As String
    ''' <summary>
    ''' A string of switch bits edited through cGen bit helpers; the alternate constructor addresses
    ''' its positions by cEnum.EmSwitch.
    ''' </summary>
    Private ms_Switches As String
    Private me_Frequency As cEnum.Frequency
    Private ms_Notes As String

    ' benefit settings
    'Stores the users selections when enrolling/terminating/retiring someone from a plan
    Private ms_RetireAccount As String
    ''' <summary>
    ''' The two retirement dates share the #1/1/1753# default with the other dates.
    ''' </summary>
    Private md_RetireDateEligible As Date
    Private md_RetireDateEnrollment As Date

    'arrays to hold the childern
    Private mo_EmInc As clsEmInc
    ''' <summary>
    ''' mo_EmInc through mo_EmEd are reused as loop variables by the constructors, Save and
    ''' SaveIncAL. After a loop each holds only the last child touched, so they carry no meaning
    ''' between calls.
    ''' </summary>
    Private mo_EmDed As clsEmDed
    Private mo_EmLv As clsEmLv
    Private mo_EmDD As clsEmDD
    Private mo_EmEd As clsEmEd
    Private mo_IncAL As New clsEmIncArray
    ''' <summary>
    ''' The ArrayList lists are sorted with ArrayList.Sort, which needs each element to implement
    ''' IComparable. Only the income list uses the clsEmIncArray type.
    ''' </summary>
    Private mo_DedAL As New ArrayList
    Private mo_LvAL As New ArrayList
    Private mo_DDAL As New ArrayList
    Private mo_EdAL As New ArrayList

    'member variables for Custom Fields
    Private mb_CustomAvailable As Boolean = False
    Private ms_Custom0 As String = ""
    Private ms_Custom1 As String = ""
    Private ms_Custom2 As String = ""
    Private ms_Custom3 As String = ""
    Private ms_Custom4 As String = ""
    Private ms_Custom5 As String = ""
    Private ms_Custom6 As String = ""
    Private ms_Custom7 As String = ""

    'constructor usually for a new employee
    Public Sub New()
        ' Id 0 marks an unsaved employee: Save inserts instead of updating while it stays 0.
        mi_Id = 0
        ' Needs go_Company and go_User initialised before any employee object is built.
        mi_IdCkAct = FindCkAct(go_Company.Connection)
        mi_IdUser = go_User.Id
        me_Status = cEnum.Status.Active
        mi_ListPosition = 0
        mo_Name.Last = ""
        mo_Name.First = ""
        mo_Name.Middle = ""
        mo_Name.Prefix = ""
        mo_Name.Suffix = ""
        ms_EmNumber = ""
        ms_SSAN = ""
        Dim li_Index As Integer
        For li_Index = 0 To 7
            mb_Group(li_Index) = False
        Next
        mi_IdDp = 1
        mb_PayByJob = False
        mi_IdJ1 = 1
        mi_IdJ2 = 1
        mi_IdJ3 = 1
        mo_Address.Street1 = ""
        mo_Address.Street2 = ""
        mo_Address.City = ""
        mo_Address.State = ""
        mo_Address.PostalCode = ""
        mo_Address.IncludeCountry = False
        mo_Address.Country = ""
        mo_Address.UseCountryCode = False
        mo_Address.Province = ""
        mo_Address.CountryCode = ""
        ms_HomePhone = ""
        ms_SpouseName = ""
        ms_EmergencyPhone = ""
        ms_ContactName = ""
        ms_MobilePhone = ""
        ms_EMailAddress = ""
        ms_Sex = ""
        md_DateOfBirth = #1/1/1753#
        ms_Race = ""
        ms_CkMemo = ""
        ms_JobTitle = ""
        ms_Badge = ""
        md_DateHired = #1/1/1753#
        md_DateRehired = #1/1/1753#
        md_DateRaise = #1/1/1753#
        md_DateEval = #1/1/1753#
        mb_IsTerminated = False
        md_DateTerminated = #1/1/1753#
        ms_TerminationReason = ""
        'payroll switches
        ms_MonthlyEmployment = "FFFF"
        ms_Switches = "FF"
        ' Starts from "FF" and clears switch positions 4, 3, 5, 6 and 7 by number through
        ' cGen.BitReset. The alternate constructor clears the switches named by cEnum.EmSwitch
        ' instead.
        ms_Switches = BitReset(ms_Switches, 4)
        ms_Switches = BitReset(ms_Switches, 3)
        ms_Switches = BitReset(ms_Switches, 5)
        ms_Switches = BitReset(ms_Switches, 6)
        ms_Switches = BitReset(ms_Switches, 7)
        ' With no default employee, frequency stays weekly and the child lists stay empty here.
        me_Frequency = cEnum.Frequency.Weekly
        'other
        ms_Notes = ""
        ms_RetireAccount = ""
        md_RetireDateEligible = #1/1/1753#
        md_RetireDateEnrollment = #1/1/1753#

    End Sub

    'alternate constructor new employee that will default new children to align with the
    'default employee selected
    Public Sub New(ByVal as_EmNumber As String, Optional ByVal ai_IdDefaultEm As Integer = 0, Optional ByVal as_State As String = "")
        ' Id stays 0 throughout this constructor, so every child built below gets IdEm 0 and only
        ' receives the real employee Id when Save stamps it.
        mi_Id = 0
        mi_IdCkAct = FindCkAct(go_Company.Connection)
        mi_IdUser = go_User.Id
        me_Status = cEnum.Status.Active
        mi_ListPosition = 0
        mo_Name.Last = ""
        mo_Name.First = ""
        mo_Name.Middle = ""
        mo_Name.Prefix = ""
        mo_Name.Suffix = ""
        ' The passed employee number is the only field set from an argument apart from the address
        ' state.
        ms_EmNumber = as_EmNumber
        ms_SSAN = ""
        Dim li_Index As Integer
        For li_Index = 0 To 7
            mb_Group(li_Index) = False
        Next
        mi_IdDp = 1
        mb_PayByJob = False
        mi_IdJ1 = 1
        mi_IdJ2 = 1
        mi_IdJ3 = 1
        mo_Address.Street1 = ""
        mo_Address.Street2 = ""
        mo_Address.City = ""
        mo_Address.State = as_State 'by default give it the state of the company
        mo_Address.PostalCode = ""
        mo_Address.IncludeCountry = False
        mo_Address.Country = ""
        mo_Address.UseCountryCode = False
        mo_Address.Province = ""
        mo_Address.CountryCode = ""
        ms_HomePhone = ""
        ms_SpouseName = ""
        ms_EmergencyPhone = ""
        ms_ContactName = ""
        ms_MobilePhone = ""
        ms_EMailAddress = ""
        ms_Sex = ""
        md_DateOfBirth = #1/1/1753#
        ms_Race = ""
        ms_CkMemo = ""
        ms_JobTitle = ""
        ms_Badge = ""
        md_DateHired = #1/1/1753#
        md_DateRehired = #1/1/1753#
        md_DateRaise = #1/1/1753#
        md_DateEval = #1/1/1753#
        mb_IsTerminated = False
        md_DateTerminated = #1/1/1753#
        ms_TerminationReason = ""
        'payroll switches
        ms_MonthlyEmployment = "FFFF"
        ms_Switches = "FF"
        ms_Switches = BitReset(ms_Switches, cEnum.EmSwitch.Calculator)
        ms_Switches = BitReset(ms_Switches, cEnum.EmSwitch.CkOnly)
        ms_Switches = BitReset(ms_Switches, cEnum.EmSwitch.UseDDPrenote)
        ms_Switches = BitReset(ms_Switches, cEnum.EmSwitch.PayDedsInCk)
        ms_Switches = BitReset(ms_Switches, cEnum.EmSwitch.CkHasInc)
        me_Frequency = cEnum.Frequency.Weekly
        'other
        ms_Notes = ""
        ms_RetireAccount = ""
        md_RetireDateEligible = #1/1/1753#
        md_RetireDateEnrollment = #1/1/1753#

        ' One command object serves every query in this constructor. The TaxState parameter added
        ' later stays on it, but no later query in that same path runs, because the level and
        ' deduction copies need a nonzero ai_IdDefaultEm.
        Dim lo_CMD As New OleDbCommand
        lo_CMD.Connection = go_Company.Connection

        'default the level items
        Dim lo_EmrDr As DataRow

        ' If ai_IdDefaultEm matches no row, the loop never runs and the blank defaults above
        ' remain. Street1 and Street2 are never copied, only city, state, postal and country
        ' details.
        If ai_IdDefaultEm <> 0 Then

            'get the basis for the level
            lo_CMD.CommandText = "SELECT * FROM aEm WHERE Id = " & ai_IdDefaultEm
            Dim lo_DR As OleDbDataReader = lo_CMD.ExecuteReader
            Dim ls_Groups As String
            Do While lo_DR.Read
                ' Overwrites the FindCkAct result taken above with the default employee's check
                ' account.
                mi_IdCkAct = CInt(lo_DR.Item("IdCkAct"))
                mo_Address.City = CStr(lo_DR.Item("City"))
                mo_Address.State = CStr(lo_DR.Item("State"))
                mo_Address.PostalCode = CStr(lo_DR.Item("PostalCode"))
                mo_Address.IncludeCountry = CBool(lo_DR.Item("IncludeCountry"))
                mo_Address.Country = CStr(lo_DR.Item("Country"))
                mo_Address.UseCountryCode = CBool(lo_DR.Item("UseCountryCode"))
                mo_Address.Province = CStr(lo_DR.Item("Province"))
                mo_Address.CountryCode = CStr(lo_DR.Item("CountryCode"))
                ' Replaces the whole switch string, so the BitReset calls above only matter when
                ' no default employee is given.
                ms_Switches = CStr(lo_DR.Item("Switches"))
                me_Frequency = CType(lo_DR.Item("Frequency"), cEnum.Frequency)
                ls_Groups = CStr(lo_DR.Item("Groups"))
                For li_Index = 0 To 7
                    ' Decodes the eight group flags the same way the loading constructor does.
                    mb_Group(li_Index) = cGen.BitCheck(ls_Groups, li_Index)
                Next
            Loop
            lo_DR.Close()
        End If

        'default incs and Deds from company
        If ai_IdDefaultEm = 0 Then
            'default from the company
            lo_CMD.CommandText = "SELECT Id FROM aCoInc WHERE Anchor = " & cEnum.Anchor.HourlyRate & _
                " OR Anchor = " & cEnum.Anchor.WhpRate
            ' Company path: one clsEmInc per company income anchored on HourlyRate or WhpRate,
            ' each tied to that company income's Id.
            Dim lo_DA As New OleDbDataAdapter
            lo_DA.SelectCommand = lo_CMD
            Dim lo_DT As New DataTable
            lo_DA.Fill(lo_DT)
            For Each lo_EmrDr In lo_DT.Rows
                mo_EmInc = New clsEmInc(mi_Id, CType(lo_EmrDr.Item("Id"), Integer))
                mo_IncAL.Add(mo_EmInc)
            Next
            lo_DT.Clear()
            ' Example: with as_State "OH" this picks every Fitwt-priority deduction plus the
            ' Fiet-priority deductions whose TaxState is "OH". A Nothing state is sent as ""
            ' through If(as_State, "").
            lo_CMD.CommandText = "SELECT Id FROM aCoDed WHERE (Priority = " & cEnum.DedOrder.Fitwt & _
                 ") OR (Priority = " & cEnum.DedOrder.Fiet & " AND TaxState = ?)"
            lo_CMD.Parameters.AddWithValue("@TaxState", If(as_State, ""))
            lo_DA = New OleDbDataAdapter
            lo_DA.SelectCommand = lo_CMD
            lo_DT = New DataTable
            lo_DA.Fill(lo_DT)
            For Each lo_EmrDr In lo_DT.Rows
                ' These company deductions are the only deductions added when ai_IdDefaultEm is 0;
                ' the copy block further down handles the other case.
                mo_EmDed = New clsEmDed(mi_Id, CType(lo_EmrDr.Item("Id"), Integer))
                mo_DedAL.Add(mo_EmDed)
            Next
        Else
            'default from the other employee
            lo_CMD.CommandText = "SELECT DISTINCT  Title, ListPosition, aEmInc.* FROM aCoInc LEFT JOIN " _
                & "aEmInc ON aCoInc.Id = aEmInc.IdCoInc WHERE aEmInc.IdEm = " & CStr(ai_IdDefaultEm)

            ' The WHERE on aEmInc.IdEm keeps only company incomes the default employee actually
            ' has, so the LEFT JOIN yields just matching rows.
            Dim lo_DA As New OleDbDataAdapter
            lo_DA.SelectCommand = lo_CMD
            Dim lo_DT As New DataTable
            lo_DA.Fill(lo_DT)
            For Each lo_EmrDr In lo_DT.Rows
                ' Each copy is built from IdCoInc rather than the source row's Id. It then takes
                ' that employee's calculation, basis, rate, flags and shift settings.
                mo_EmInc = New clsEmInc(mi_Id, CType(lo_EmrDr.Item("IdCoInc"), Integer))
                mo_EmInc.Calculation = CType(lo_EmrDr.Item("Calculation"), cEnum.IncCalculation)
                mo_EmInc.Title = CStr(lo_EmrDr.Item("Title"))
                mo_EmInc.ListPosition = CInt(lo_EmrDr.Item("ListPosition"))
                mo_EmInc.Basis = CDec(lo_EmrDr.Item("Basis"))
                mo_EmInc.Rate = CDec(lo_EmrDr.Item("Rate"))
                mo_EmInc.Flags = CStr(lo_EmrDr.Item("Flags"))
                mo_EmInc.ShiftIdCoInc = CInt(lo_EmrDr.Item("ShiftIdCoInc"))
                mo_EmInc.ShiftMethod = CType(lo_EmrDr.Item("ShiftMethod"), cEnum.ShiftMethod)
                mo_EmInc.ShiftRate = CDec(lo_EmrDr.Item("ShiftRate"))
                mo_IncAL.Add(mo_EmInc)
            Next
        End If
        ' Runs in both paths, so incomes are ordered however clsEmIncArray.Sort orders them before
        ' any caller sees the list.
        mo_IncAL.Sort()

        'default lvs
        If ai_IdDefaultEm <> 0 Then

            'get the basis for the level
            lo_CMD.CommandText = "SELECT DISTINCT aCoLv.Id, aEmLv.* " _
                & "FROM aCoLv LEFT JOIN aEmLv ON aCoLv.Id = aEmLv.IdCoLv " _
                & "WHERE aEmLv.IdEm = " & ai_IdDefaultEm

            ' Leave levels are copied only from a default employee; in the company path LvAL stays
            ' empty.
            Dim lo_DA As New OleDbDataAdapter
            lo_DA.SelectCommand = lo_CMD
            Dim lo_DT As New DataTable

            lo_DA.Fill(lo_DT)
            'loop through levels and get their basis
            For Each lo_EmrDr In lo_DT.Rows
                'create a new clsEmLv
                mo_EmLv = New clsEmLv(mi_Id, CInt(lo_EmrDr.Item("aColv.Id")))
                ' Accrual date, rate and both limits come straight from the other employee's level
                ' row.
                mo_EmLv.AccrueDate = CDate(lo_EmrDr.Item("AccrueDate"))
                mo_EmLv.Rate = CDec(lo_EmrDr.Item("Rate"))
                mo_EmLv.MaxBalance = CDec(lo_EmrDr.Item("MaxBalance"))
                mo_EmLv.MaxCarryOver = CDec(lo_EmrDr.Item("MaxCarryOver"))
                'add new clsEmLv to the arraylist
                mo_LvAL.Add(mo_EmLv)
            Next
        End If
        ' Sorting an empty list is harmless, so this runs unconditionally.
        mo_LvAL.Sort()

        'default Deds
        If ai_IdDefaultEm <> 0 Then
            'default from the other employee
            lo_CMD.CommandText = "SELECT DISTINCT  Title, ListPosition, aEmDed.* FROM aCoDed LEFT JOIN " _
                & "aEmDed ON aCoDed.Id = aEmDed.IdCoDed WHERE aEmDed.IdEm = " & CStr(ai_IdDefaultEm)

            ' Deductions are filled in exactly one place per path: the company query when
            ' ai_IdDefaultEm is 0, here otherwise.
            Dim lo_DA As New OleDbDataAdapter
            lo_DA.SelectCommand = lo_CMD
            Dim lo_DT As New DataTable
            lo_DA.Fill(lo_DT)
            For Each lo_EmrDr In lo_DT.Rows
                ' Like incomes, each copied deduction is keyed by its company deduction IdCoDed
                ' and carries over calculation, basis, rate and flags.
                mo_EmDed = New clsEmDed(mi_Id, CType(lo_EmrDr.Item("IdCoDed"), Integer))
                mo_EmDed.Calculation = CType(lo_EmrDr.Item("Calculation"), cEnum.DedCalculation)
                mo_EmDed.Title = CStr(lo_EmrDr.Item("Title"))
                mo_EmDed.ListPosition = CInt(lo_EmrDr.Item("ListPosition"))
                mo_EmDed.Basis = CDec(lo_EmrDr.Item("Basis"))
                mo_EmDed.Rate = CDec(lo_EmrDr.Item("Rate"))
                mo_EmDed.Flags = CStr(lo_EmrDr.Item("Flags"))
                mo_DedAL.Add(mo_EmDed)
            Next
        End If
        ' Orders the deductions for both paths.
        mo_DedAL.Sort()

    End Sub

    'constructor for an exisitng employee for EntryForm
    Public Sub New(ByVal ai_Id As Integer, Optional ByVal ab_IncludeLists As Boolean = True)
        ' The adapter, command and table declared here are reused for the aEm read and all five
        ' child queries below.
        Dim lo_DA As New OleDbDataAdapter
        Dim li_Index As Integer
        Dim lo_CMD As OleDbCommand
        Dim lo_DR As OleDbDataReader
        Dim li_Id As Integer
        Dim lo_DT As New DataTable
        Dim lo_DataRow As DataRow

        lo_DA = New OleDbDataAdapter

        'Get the Em Details
        lo_CMD = New OleDbCommand
        lo_CMD.Connection = go_Company.Connection
        ' mi_Id is taken from the row, not from ai_Id. An unknown ai_Id leaves it 0, and the child
        ' queries below then search for IdEm = 0.
        lo_CMD.CommandText = "SELECT * FROM aEm WHERE Id = " & ai_Id
        lo_DR = lo_CMD.ExecuteReader
        Dim ls_Groups As String
        Do While lo_DR.Read
            mi_Id = CInt(lo_DR.Item("Id"))
            mi_IdCkAct = CInt(lo_DR.Item("IdCkAct"))
            mi_IdUser = CInt(lo_DR.Item("IdUser"))
            me_Status = CType(lo_DR.Item("Status"), cEnum.Status)
            mi_ListPosition = CInt(lo_DR.Item("ListPosition"))
            ' Custom fields are not read here; call GetCustom afterwards if they are needed.
            mo_Name.Prefix = CStr(lo_DR.Item("Prefix"))
            mo_Name.First = CStr(lo_DR.Item("FirstName"))
            mo_Name.Middle = CStr(lo_DR.Item("MiddleName"))
            mo_Name.Last = CStr(lo_DR.Item("LastName"))
            mo_Name.Suffix = CStr(lo_DR.Item("Suffix"))
            ms_EmNumber = CStr(lo_DR.Item("EmNumber"))
            ms_SSAN = CStr(lo_DR.Item("SSAN"))
            ' Groups is decoded bit by bit with cGen.BitCheck, matching how Save encodes it with
            ' BitSetAs.
            ls_Groups = CStr(lo_DR.Item("Groups"))
            For li_Index = 0 To 7
                mb_Group(li_Index) = cGen.BitCheck(ls_Groups, li_Index)
            Next
            mi_IdDp = CInt(lo_DR.Item("IdDp"))
            mb_PayByJob = CBool(lo_DR.Item("PayByJob"))
            mi_IdJ1 = CInt(lo_DR.Item("IdJ1"))
            mi_IdJ2 = CInt(lo_DR.Item("IdJ2"))
            mi_IdJ3 = CInt(lo_DR.Item("IdJ3"))
            mo_Address.Street1 = CStr(lo_DR.Item("Street1"))
            mo_Address.Street2 = CStr(lo_DR.Item("Street2"))
            mo_Address.City = CStr(lo_DR.Item("City"))
            mo_Address.State = CStr(lo_DR.Item("State"))
            mo_Address.PostalCode = CStr(lo_DR.Item("PostalCode"))
            mo_Address.IncludeCountry = CBool(lo_DR.Item("IncludeCountry"))
            mo_Address.Country = CStr(lo_DR.Item("Country"))
            mo_Address.UseCountryCode = CBool(lo_DR.Item("UseCountryCode"))
            mo_Address.Province = CStr(lo_DR.Item("Province"))
            mo_Address.CountryCode = CStr(lo_DR.Item("CountryCode"))
            ms_HomePhone = CStr(lo_DR.Item("HomePhone"))
            ms_SpouseName = CStr(lo_DR.Item("SpouseName"))
            ms_EmergencyPhone = CStr(lo_DR.Item("EmergencyPhone"))
            ms_ContactName = CStr(lo_DR.Item("ContactName"))
            ms_MobilePhone = CStr(lo_DR.Item("MobilePhone"))
            ms_EMailAddress = CStr(lo_DR.Item("EmailAddress"))
            ms_Sex = CStr(lo_DR.Item("Sex"))
            ' Every date column is read with CDate, so these columns must hold dates rather than
            ' nulls for the load to succeed.
            md_DateOfBirth = CDate(lo_DR.Item("DateOfBirth"))
            ms_Race = CStr(lo_DR.Item("Race"))
            ms_CkMemo = CStr(lo_DR.Item("CkMemo"))
            'base benefit settings
            ms_JobTitle = CStr(lo_DR.Item("JobTitle"))
            ms_Badge = CStr(lo_DR.Item("Badge"))
            md_DateHired = CDate(lo_DR.Item("DateHired"))
            md_DateRehired = CDate(lo_DR.Item("DateRehired"))
            md_DateRaise = CDate(lo_DR.Item("DateRaise"))
            md_DateEval = CDate(lo_DR.Item("DateEval"))
            mb_IsTerminated = CBool(lo_DR.Item("IsTerminated"))
            md_DateTerminated = CDate(lo_DR.Item("DateTerminated"))
            ms_TerminationReason = CStr(lo_DR.Item("TerminationReason"))
            ms_MonthlyEmployment = CStr(lo_DR.Item("MonthlyEmployment"))
            ms_Switches = CStr(lo_DR.Item("Switches"))
            me_Frequency = CType(lo_DR.Item("Frequency"), cEnum.Frequency)
            'retirement settings
            ms_Notes = CStr(lo_DR.Item("Notes")).Trim
            ms_RetireAccount = CStr(lo_DR.Item("RetireAccount"))
            md_RetireDateEligible = CDate(lo_DR.Item("RetireDateEligible"))
            md_RetireDateEnrollment = CDate(lo_DR.Item("RetireDateEnrollment"))
        Loop
        ' The reader must be closed before the adapter fills below run on the same connection.
        lo_DR.Close()

        'Get the arrays of items
        If ab_IncludeLists = True Then

            'get the Ems Incs
            lo_DT.Clear()
            ' Each child table is cleared and refilled into the same DataTable. Every query
            ' selects a single Id column, so the schema stays compatible across the reuse.
            lo_CMD.CommandText = "SELECT Id FROM aEmInc WHERE IdEm = " & mi_Id
            lo_DA.SelectCommand = lo_CMD
            lo_DA.Fill(lo_DT)
            For Each lo_DataRow In lo_DT.Rows
                li_Id = CInt(lo_DataRow.Item("Id"))
                'create a new clsEmInc
                mo_EmInc = New clsEmInc(li_Id)
                'add new clsEmInc to the arraylist
                mo_IncAL.Add(mo_EmInc)
            Next
            ' Incomes, deductions and levels get their order from Sort, while direct deposits and
            ' Ed items below get theirs from ORDER BY ListPosition.
            mo_IncAL.Sort()

            'get the Ems Deds
            lo_DT.Clear()
            lo_CMD.CommandText = "SELECT Id FROM aEmDed WHERE IdEm = " & mi_Id
            lo_DA.SelectCommand = lo_CMD
            lo_DA.Fill(lo_DT)
            For Each lo_DataRow In lo_DT.Rows
                li_Id = CInt(lo_DataRow.Item("Id"))
                'create a new clsEmDed
                mo_EmDed = New clsEmDed(li_Id)
                'add new clsEmDed to the arraylist
                mo_DedAL.Add(mo_EmDed)
            Next
            mo_DedAL.Sort()

            'Get the Levels
            lo_DT.Clear()
            lo_CMD.CommandText = "SELECT Id FROM aEmLv WHERE IdEm =" & mi_Id
            lo_DA.SelectCommand = lo_CMD
            lo_DA.Fill(lo_DT)
            For Each lo_DataRow In lo_DT.Rows
                li_Id = CInt(lo_DataRow.Item("Id"))
                'create a new clsEmLv
                mo_EmLv = New clsEmLv(li_Id)
                'add new clsEmLv to the arraylist
                mo_LvAL.Add(mo_EmLv)
            Next
            mo_LvAL.Sort()

            'Get the Direct Deposits
            lo_DT.Clear()
            lo_CMD.CommandText = "SELECT Id FROM aEmDD WHERE IdEm = " & mi_Id & " ORDER BY ListPosition"
            lo_DA.SelectCommand = lo_CMD
            lo_DA.Fill(lo_DT)
            For Each lo_DataRow In lo_DT.Rows
                li_Id = CInt(lo_DataRow.Item("Id"))
                'create a new clsEmDD
                mo_EmDD = New clsEmDD(go_Company.Connection, li_Id)
                'add new clsEmDD to the arraylist
                mo_DDAL.Add(mo_EmDD)
            Next

            'Get the Eds
            lo_DT.Clear()
            lo_CMD.CommandText = "SELECT Id FROM aEmEd WHERE IdEm = " & mi_Id & " ORDER BY ListPosition"
            lo_DA.SelectCommand = lo_CMD
            lo_DA.Fill(lo_DT)
            For Each lo_DataRow In lo_DT.Rows
                li_Id = CInt(lo_DataRow.Item("Id"))
                'create a new clsEmEd
                mo_EmEd = New clsEmEd(li_Id)
                'add new clsEmEd to the arraylist
                mo_EdAL.Add(mo_EmEd)
            Next
        End If
    End Sub

    'saves, assuming all outside validation has already be done.
    Public Sub Save()

        'get a ref to the Em borrowed from clsCompany
        Dim lo_DA As New OleDbDataAdapter
        Dim lo_CB As OleDbCommandBuilder

        ' The command builder on this one-row SELECT lets DataAdapter.Update produce the INSERT or
        ' UPDATE. Id 0 means a new row is added; any other Id updates the fetched row, and Rows(0)
        ' throws if that Id has no row.
        Dim lo_Cmd As New OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT TOP 1 * FROM aEm WHERE Id =" & mi_Id
        lo_DA.SelectCommand = lo_Cmd
        lo_CB = New OleDbCommandBuilder(lo_DA)

        Dim Index As Integer
        'get the dataset from cCompany & add data to it
        Dim lo_DT As New DataTable
        Dim lo_DR As DataRow
        lo_DA.Fill(lo_DT)
        If mi_Id = 0 Then
            lo_DR = lo_DT.NewRow
        Else
            lo_DR = lo_DT.Rows(0)
            lo_DR.Item("Id") = mi_Id
        End If
        lo_DR.Item("IdCkAct") = mi_IdCkAct
        ' Stamps the current user, not mi_IdUser, on every save.
        lo_DR.Item("IdUser") = go_User.Id
        lo_DR.Item("Status") = me_Status
        lo_DR.Item("ListPosition") = mi_ListPosition
        lo_DR.Item("Prefix") = mo_Name.Prefix
        lo_DR.Item("FirstName") = mo_Name.First
        lo_DR.Item("MiddleName") = mo_Name.Middle
        lo_DR.Item("LastName") = mo_Name.Last
        lo_DR.Item("Suffix") = mo_Name.Suffix
        lo_DR.Item("EmNumber") = ms_EmNumber
        lo_DR.Item("SSAN") = ms_SSAN
        ' Groups is rebuilt from a fresh "FF" seed on each save, so only the eight flags decide
        ' the stored value, not what the column held before.
        Dim ls_Str As String = "FF"
        For Index = 0 To 7
            ls_Str = BitSetAs(ls_Str, Index, mb_Group(Index))
        Next
        lo_DR.Item("Groups") = ls_Str
        lo_DR.Item("IdDp") = mi_IdDp
        lo_DR.Item("PayByJob") = mb_PayByJob
        lo_DR.Item("IdJ1") = mi_IdJ1
        lo_DR.Item("IdJ2") = mi_IdJ2
        lo_DR.Item("IdJ3") = mi_IdJ3
        lo_DR.Item("Street1") = mo_Address.Street1
        lo_DR.Item("Street2") = mo_Address.Street2
        lo_DR.Item("City") = mo_Address.City
        lo_DR.Item("State") = mo_Address.State
        lo_DR.Item("Postalcode") = mo_Address.PostalCode
        lo_DR.Item("IncludeCountry") = mo_Address.IncludeCountry
        lo_DR.Item("Country") = mo_Address.Country
        lo_DR.Item("UseCountryCode") = mo_Address.UseCountryCode
        lo_DR.Item("Province") = mo_Address.Province
        lo_DR.Item("CountryCode") = mo_Address.CountryCode

        lo_DR.Item("HomePhone") = ms_HomePhone
        lo_DR.Item("SpouseName") = ms_SpouseName
        lo_DR.Item("EmergencyPhone") = ms_EmergencyPhone
        lo_DR.Item("ContactName") = ms_ContactName
        lo_DR.Item("MobilePhone") = ms_MobilePhone
        lo_DR.Item("EMailAddress") = ms_EMailAddress
        lo_DR.Item("Sex") = ms_Sex
        lo_DR.Item("DateOfBirth") = md_DateOfBirth
        lo_DR.Item("Race") = ms_Race
        lo_DR.Item("CkMemo") = ms_CkMemo
        'base benefit settings
        lo_DR.Item("JobTitle") = ms_JobTitle
        lo_DR.Item("Badge") = ms_Badge
        lo_DR.Item("DateHired") = md_DateHired
        lo_DR.Item("DateRehired") = md_DateRehired
        lo_DR.Item("DateRaise") = md_DateRaise
        lo_DR.Item("DateEval") = md_DateEval
        lo_DR.Item("IsTerminated") = mb_IsTerminated
        lo_DR.Item("DateTerminated") = md_DateTerminated
        lo_DR.Item("TerminationReason") = ms_TerminationReason
        lo_DR.Item("MonthlyEmployment") = ms_MonthlyEmployment
        'hack to add a character onto the end because in grid on aPy if one carraige character
        'at end with data it does not display in red
        lo_DR.Item("Switches") = ms_Switches
        lo_DR.Item("Frequency") = me_Frequency
        'retirement settings
        lo_DR.Item("Notes") = ms_Notes & " "
        lo_DR.Item("RetireAccount") = ms_RetireAccount
        lo_DR.Item("RetireDateEligible") = md_RetireDateEligible
        lo_DR.Item("RetireDateEnrollment") = md_RetireDateEnrollment

        ' Only a new row has to be attached to the table; an existing row is already tracked as
        ' modified.
        If mi_Id = 0 Then
            lo_DT.Rows.Add(lo_DR)
        End If
        lo_DA.Update(lo_DT)

        'set the proper Id
        If mi_Id = 0 Then
            ' Reads the last identity value generated on this connection. It must run straight
            ' after Update and before any other insert on the connection, or the child saves below
            ' get a different row's id.
            lo_Cmd.CommandText = "SELECT @@IDENTITY as IdNew FROM aEM"
            mi_Id = CInt(lo_Cmd.ExecuteScalar)
        End If

        'pass the proper context to this employees' children
        SaveIncAL(go_Company.Connection)

        ' Children are saved only once mi_Id is final. Each one is given IdEm = mi_Id before its
        ' own Save, with incomes handled by SaveIncAL above.
        For Each mo_EmDed In mo_DedAL
            mo_EmDed.IdEm = mi_Id
            mo_EmDed.Save()
        Next

        For Each mo_EmLv In mo_LvAL
            mo_EmLv.IdEm = mi_Id
            mo_EmLv.Save()
        Next

        For Each mo_EmDD In mo_DDAL
            mo_EmDD.IdEm = mi_Id
            mo_EmDD.Save()
        Next

        For Each mo_EmEd In mo_EdAL
            mo_EmEd.IdEm = mi_Id
            mo_EmEd.Save()
        Next

        ' Custom fields are written last and only when GetCustom loaded them, so an untouched
        ' aEmCustom row is left alone.
        If mb_CustomAvailable = True Then
            SaveCustom()
        End If

    End Sub

    'saves the IncAL
    Public Sub SaveIncAL(ByRef ao_CNN As OleDbConnection)

        ' mi_Id must already be the employee's stored Id when this is called on its own; with a
        ' new employee still at 0, every income is stamped with 0.
        For Each mo_EmInc In mo_IncAL
            mo_EmInc.IdEm = mi_Id
            mo_EmInc.Save()
        Next

    End Sub

    'determine if the user can delete this or not
    Public Function CanDelete() As Boolean
        ' Counts this employee's active aPy rows, and any count above 0 returns False. Delete does
        ' not call this, so callers must check it first.
        Dim lo_CMD As New OleDbCommand
        lo_CMD.Connection = go_Company.Connection
        lo_CMD.CommandText = "SELECT COUNT(*) AS Total FROM aPy WHERE IdEm = " & _
            CStr(mi_Id) & " AND Status = " & CStr(cEnum.Status.Active)
        If CInt(lo_CMD.ExecuteScalar) > 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    'deletes from the database
    Public Sub Delete()
        ' Removes only the aEm row; no child table and no aEmCustom row is touched by this
        ' statement.
        Dim lo_Cmd As New OleDbCommand
        lo_Cmd.CommandText = "DELETE FROM aEm WHERE Id =" & mi_Id
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.ExecuteNonQuery()
    End Sub

    'get the Custom Fields into memory
    Public Overloads Sub GetCustom()
        Dim lo_CMD As New OleDbCommand
        lo_CMD.Connection = go_Company.Connection
        ' With no aEmCustom row the loop never runs and the current custom values stay.
        ' mb_CustomAvailable still becomes True, so the next Save inserts a row from them.
        lo_CMD.CommandText = "SELECT * FROM aEmCustom WHERE IdEm = " & mi_Id
        Dim lo_DR As OleDbDataReader = lo_CMD.ExecuteReader
        Do While lo_DR.Read
            ms_Custom0 = CStr(lo_DR.Item("Custom0"))
            ms_Custom1 = CStr(lo_DR.Item("Custom1"))
            ms_Custom2 = CStr(lo_DR.Item("Custom2"))
            ms_Custom3 = CStr(lo_DR.Item("Custom3"))
            ms_Custom4 = CStr(lo_DR.Item("Custom4"))
            ms_Custom5 = CStr(lo_DR.Item("Custom5"))
            ms_Custom6 = CStr(lo_DR.Item("Custom6"))
            ms_Custom7 = CStr(lo_DR.Item("Custom7"))
        Loop
        lo_DR.Close()
        mb_CustomAvailable = True
    End Sub

    'allows a consumer to pass in an employee id and get one custom field value
    Public Overloads Shared Function GetCustom(ByVal ai_IdEm As Integer, _
            ByVal ai_Index As Integer) As String
        ' ai_Index picks the column by name; for example ai_Index 3 builds "SELECT Custom3 ...". A
        ' DBNull value comes back as "".
        Dim lo_CMD As New OleDbCommand
        lo_CMD.Connection = go_Company.Connection
        lo_CMD.CommandText = "SELECT Custom" & CStr(ai_Index) & " FROM aEmCustom WHERE IdEm = " & ai_IdEm
        If Not IsDBNull(lo_CMD.ExecuteScalar) Then
            Return CStr(lo_CMD.ExecuteScalar)
        Else
            Return ""
        End If
    End Function

    'updates the Custom Fields in the database
    Private Sub SaveCustom()
        ' Updates the first aEmCustom row for mi_Id, or inserts one with IdEm set when none
        ' exists. Save calls it only after mi_Id is final.
        Dim lo_Cmd As New OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT TOP 1 * FROM aEmCustom WHERE IdEm =" & mi_Id
        Dim lo_DA As New OleDbDataAdapter
        lo_DA.SelectCommand = lo_Cmd
        Dim lo_CB As New OleDbCommandBuilder(lo_DA)
        Dim lo_DT As New DataTable
        Dim lo_DR As DataRow
        lo_DA.Fill(lo_DT)
        If lo_DT.Rows.Count = 0 Then
            lo_DR = lo_DT.NewRow
        Else
            lo_DR = lo_DT.Rows(0)
        End If
        lo_DR.Item("IdEm") = mi_Id
        lo_DR.Item("Custom0") = ms_Custom0
        lo_DR.Item("Custom1") = ms_Custom1
        lo_DR.Item("Custom2") = ms_Custom2
        lo_DR.Item("Custom3") = ms_Custom3
        lo_DR.Item("Custom4") = ms_Custom4
        lo_DR.Item("Custom5") = ms_Custom5
        lo_DR.Item("Custom6") = ms_Custom6
        lo_DR.Item("Custom7") = ms_Custom7
        If lo_DT.Rows.Count = 0 Then
            lo_DT.Rows.Add(lo_DR)
        End If
        lo_DA.Update(lo_DT)
    End Sub

    ''' <summary>
    ''' Returned by GetPayrollImportData; Id 0 means no active employee matched the SSAN.
    ''' </summary>
    Public Structure EmPayrollImportType
        Public Id As Integer
        Public IdDp As Integer
        Public Status As cEnum.Status
        Public SSAN As String
        Public Frequency As cEnum.Frequency
        Public PayByJob As Boolean
    End Structure

    Public Overloads Shared Function GetPayrollImportData(ByVal as_SSAN As String) As EmPayrollImportType
        Dim lo_CMD As New OleDbCommand
        lo_CMD.Connection = go_Company.Connection
        ' Only Active employees match. If several share the SSAN, the loop keeps the last one
        ' read; with no match, SSAN is still echoed and the other members keep their zero or False
        ' defaults.
        lo_CMD.CommandText = "SELECT Id, IdDp, Status, PayByJob, Frequency FROM aEm WHERE Status = " _
                & CStr(cEnum.Status.Active) & " AND SSAN = ?"
        lo_CMD.Parameters.AddWithValue("@SSAN", If(as_SSAN, ""))
        Dim lo_DR As OleDbDataReader
        lo_DR = lo_CMD.ExecuteReader
        Dim lo_EmData As New EmPayrollImportType
        lo_EmData.Id = 0
        lo_EmData.SSAN = as_SSAN
        Do While lo_DR.Read
            lo_EmData.Id = CInt(lo_DR.Item("Id"))
            lo_EmData.IdDp = CInt(lo_DR.Item("IdDp"))
            lo_EmData.Status = CType(lo_DR.Item("Status"), cEnum.Status)
            lo_EmData.PayByJob = CBool(lo_DR.Item("PayByJob"))
            lo_EmData.Frequency = CType(lo_DR.Item("Frequency"), cEnum.Frequency)
        Loop
        lo_DR.Close()
        Return lo_EmData
    End Function

    Public Overloads Shared Function GetId(ByVal as_SSAN As String) As Integer
        Dim lo_CMD As New OleDbCommand
        lo_CMD.Connection = go_Company.Connection
        ' Ignores status, unlike GetPayrollImportData. With no matching row ExecuteScalar gives
        ' Nothing, and CInt(Nothing) is 0, so a missing employee also returns 0.
        lo_CMD.CommandText = "SELECT Id FROM aEm WHERE SSAN = ?"
        lo_CMD.Parameters.AddWithValue("@SSAN", If(as_SSAN, ""))
        If IsDBNull(lo_CMD.ExecuteScalar) Then
            Return 0
        Else
            Return CInt(lo_CMD.ExecuteScalar)
        End If
    End Function

    'gets the Name for a given Id (used in DeptForm)
    Public Overloads Shared Function GetName(ByVal ai_Id As Integer, ByVal ae_Format As cEnum.FormatName) As String
        ' The result of Read is not checked, so an Id with no row makes the Item calls throw.
        ' FormatName with ae_Format decides how the five name parts are arranged.
        Dim lo_Cmd As New OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = _
        "SELECT Prefix, FirstName, MiddleName, LastName, Suffix FROM aEm WHERE Id = " & ai_Id

        Dim lo_DR As OleDbDataReader
        Dim la_String As String
        lo_DR = lo_Cmd.ExecuteReader
        lo_DR.Read()
        la_String = FormatName(ae_Format, CStr(lo_DR.Item("FirstName")), _
            CStr(lo_DR.Item("MiddleName")), CStr(lo_DR.Item("LastName")), _
            CStr(lo_DR.Item("Prefix")), CStr(lo_DR.Item("Suffix")))
        lo_DR.Close()
        Return la_String

    End Function

    Public Overloads Shared Function GetPosition(ByVal ai_Id As Integer) As Integer
        Dim lo_CMD As New OleDbCommand
        lo_CMD.Connection = go_Company.Connection
        ' A missing row yields Nothing from ExecuteScalar, which CInt turns into 0.
        lo_CMD.CommandText = "SELECT ListPosition FROM aEm WHERE Id = " & ai_Id
        Return CInt(lo_CMD.ExecuteScalar)

    End Function

    Public Overloads Shared Function GetLastPayDate(ByVal ai_Id As Integer) As Date
        Dim lo_CMD As New OleDbCommand
        lo_CMD.Connection = go_Company.Connection
        ' Only Active pay rows count. With none, MAX gives DBNull, and the #1/1/1753# placeholder
        ' comes back instead.
        lo_CMD.CommandText = "SELECT MAX(PayDate) as LastDate FROM aPy WHERE IdEm = " & ai_Id & _
            " AND Status = " & CStr(cEnum.Status.Active)
        If IsDBNull(lo_CMD.ExecuteScalar) Then
            Return #1/1/1753#
        Else
            Return CDate(lo_CMD.ExecuteScalar)
        End If

    End Function

    Public Overloads Shared Function GetStatus(ByVal ai_Id As Integer) As cEnum.Status
        Dim lo_CMD As New OleDbCommand
        lo_CMD.Connection = go_Company.Connection
        ' Counting first lets a missing row be reported as Deleted instead of casting an absent
        ' scalar to a status.
        lo_CMD.CommandText = "SELECT Count(*) FROM aEm WHERE Id = " & ai_Id
        If CInt(lo_CMD.ExecuteScalar) = 0 Then
            Return cEnum.Status.Deleted
        Else
            lo_CMD.CommandText = "SELECT Status FROM aEm WHERE Id = " & ai_Id
            Return CType(lo_CMD.ExecuteScalar, cEnum.Status)
        End If
    End Function

    Public Overloads Shared Function GetGroup(ByVal ai_Id As Integer) As Boolean()
        ' Returns a new eight-flag array decoded exactly as the constructors decode Groups,
        ' without loading the whole employee.
        Dim lb_Group(7) As Boolean
        Dim lo_CMD As New OleDbCommand
        lo_CMD.Connection = go_Company.Connection
        lo_CMD.CommandText = "SELECT Groups FROM aEm WHERE Id = " & ai_Id
        Dim ls_Groups As String = CStr(lo_CMD.ExecuteScalar)
        Dim li_Index As Integer
        For li_Index = 0 To 7
            lb_Group(li_Index) = BitCheck(ls_Groups, li_Index)
        Next
        Return lb_Group
    End Function


    'properties begin here

    Public Property Id() As Integer
        Get
            ' Setting a nonzero Id makes the next Save update that aEm row instead of inserting a
            ' new one.
            Return mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property

    Public Property IdCkAct() As Integer
        Get
            Return mi_IdCkAct
        End Get
        Set(ByVal Value As Integer)
            mi_IdCkAct = Value
        End Set
    End Property

    ''' <summary>
    ''' Save does not read this value; it always writes go_User.Id.
    ''' </summary>
    Public Property IdUser() As Integer
        Get
            Return mi_IdUser
        End Get
        Set(ByVal Value As Integer)
            mi_IdUser = Value
        End Set
    End Property

    Public Property Status() As cEnum.Status
        Get
            Return me_Status
        End Get
        Set(ByVal Value As cEnum.Status)
            me_Status = Value
        End Set
    End Property

    Public Property ListPosition() As Integer
        Get
            Return mi_ListPosition
        End Get
        Set(ByVal Value As Integer)
            mi_ListPosition = Value
        End Set
    End Property

    Public Property Name() As cName
        Get
            Return mo_Name
        End Get
        Set(ByVal Value As cName)
            mo_Name = Value
        End Set
    End Property

    Public Property EmNumber() As String
        Get
            Return ms_EmNumber
        End Get
        Set(ByVal Value As String)
            ms_EmNumber = Value
        End Set
    End Property

    Public Property SSAN() As String
        Get
            Return ms_SSAN
        End Get
        Set(ByVal Value As String)
            ms_SSAN = Value
        End Set
    End Property

    ''' <summary>
    ''' ai_Index must be 0 to 7; any other index throws from the array.
    ''' </summary>
    Public Property Group(ByVal ai_Index As Integer) As Boolean
        Get
            Return mb_Group(ai_Index)
        End Get
        Set(ByVal Value As Boolean)
            mb_Group(ai_Index) = Value
        End Set
    End Property

    ''' <summary>Group membership by index 0 to 7 (groups A to H), the same as Group(ai_Index).</summary>
    Default Public Property Item(ByVal ai_Index As Integer) As Boolean
        Get
            Return mb_Group(ai_Index)
        End Get
        Set(ByVal Value As Boolean)
            mb_Group(ai_Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the live array rather than a copy, so edits through it reach Save. Assigning an
    ''' array with fewer than eight elements makes Save's loop over 0 to 7 throw.
    ''' </summary>
    Public Property Group() As Boolean()
        Get
            Return mb_Group
        End Get
        Set(ByVal Value As Boolean())
            mb_Group = Value
        End Set
    End Property

    ''' <summary>
    ''' Edited by callers through the cGen bit helpers; Save stores the string unchanged.
    ''' </summary>
    Public Property Switches() As String
        Get
            Return ms_Switches
        End Get
        Set(ByVal Value As String)
            ms_Switches = Value
        End Set
    End Property

    Public Property Frequency() As cEnum.Frequency
        Get
            Return me_Frequency
        End Get
        Set(ByVal Value As cEnum.Frequency)
            me_Frequency = Value
        End Set
    End Property

    Public Property IdDp() As Integer
        Get
            Return mi_IdDp
        End Get
        Set(ByVal Value As Integer)
            mi_IdDp = Value
        End Set
    End Property

    Public Property PayByJob As Boolean
        Get
            Return mb_PayByJob
        End Get
        Set(ByVal Value As Boolean)
            mb_PayByJob = Value
        End Set
    End Property

    Public Property IdJ1 As Integer
        Get
            Return mi_IdJ1
        End Get
        Set(ByVal Value As Integer)
            mi_IdJ1 = Value
        End Set
    End Property

    Public Property IdJ2 As Integer
        Get
            Return mi_IdJ2
        End Get
        Set(ByVal Value As Integer)
            mi_IdJ2 = Value
        End Set
    End Property

    Public Property IdJ3 As Integer
        Get
            Return mi_IdJ3
        End Get
        Set(ByVal Value As Integer)
            mi_IdJ3 = Value
        End Set
    End Property

    ''' <summary>
    ''' Save stores this with a space appended and loading trims both ends, so leading and trailing
    ''' spaces do not survive a reload.
    ''' </summary>
    Public Property Notes() As String
        Get
            Return ms_Notes
        End Get
        Set(ByVal Value As String)
            ms_Notes = Value
        End Set
    End Property


    ''' <summary>
    ''' Replacing the object swaps the whole address; Save reads its fields only at save time.
    ''' </summary>
    Public Property Address() As cAddress
        Get
            Return mo_Address
        End Get
        Set(ByVal Value As cAddress)
            mo_Address = Value
        End Set
    End Property

    Public Property HomePhone() As String
        Get
            Return ms_HomePhone
        End Get
        Set(ByVal Value As String)
            ms_HomePhone = Value
        End Set
    End Property

    Public Property SpouseName() As String
        Get
            Return ms_SpouseName
        End Get
        Set(ByVal Value As String)
            ms_SpouseName = Value
        End Set
    End Property

    Public Property EmergencyPhone() As String
        Get
            Return ms_EmergencyPhone
        End Get
        Set(ByVal Value As String)
            ms_EmergencyPhone = Value
        End Set
    End Property

    Public Property ContactName() As String
        Get
            Return ms_ContactName
        End Get
        Set(ByVal Value As String)
            ms_ContactName = Value
        End Set
    End Property

    Public Property MobilePhone() As String
        Get
            Return ms_MobilePhone
        End Get
        Set(ByVal Value As String)
            ms_MobilePhone = Value
        End Set
    End Property

    Public Property EMailAddress() As String
        Get
            Return ms_EMailAddress
        End Get
        Set(ByVal Value As String)
            ms_EMailAddress = Value
        End Set
    End Property

    Public Property Sex() As String
        Get
            Return ms_Sex
        End Get
        Set(ByVal Value As String)
            ms_Sex = Value
        End Set
    End Property

    Public Property DateOfBirth() As Date
        Get
            Return md_DateOfBirth
        End Get
        Set(ByVal Value As Date)
            md_DateOfBirth = Value
        End Set
    End Property

    Public Property Race() As String
        Get
            Return ms_Race
        End Get
        Set(ByVal Value As String)
            ms_Race = Value
        End Set
    End Property

    Public Property CkMemo() As String
        Get
            Return ms_CkMemo
        End Get
        Set(ByVal Value As String)
            ms_CkMemo = Value
        End Set
    End Property

    'public property for Custom fields

    Public ReadOnly Property CustomAvailable() As Boolean
        Get
            ' True only after the instance GetCustom has run; Save checks it before writing custom
            ' fields.
            Return mb_CustomAvailable
        End Get
    End Property

    ''' <summary>
    ''' Changing any custom value affects the database only when GetCustom was called before Save.
    ''' </summary>
    Public Property Custom0() As String
        Get
            Return ms_Custom0
        End Get
        Set(ByVal Value As String)
            ms_Custom0 = Value
        End Set
    End Property

    Public Property Custom1() As String
        Get
            Return ms_Custom1
        End Get
        Set(ByVal Value As String)
            ms_Custom1 = Value
        End Set
    End Property

    Public Property Custom2() As String
        Get
            Return ms_Custom2
        End Get
        Set(ByVal Value As String)
            ms_Custom2 = Value
        End Set
    End Property

    Public Property Custom3() As String
        Get
            Return ms_Custom3
        End Get
        Set(ByVal Value As String)
            ms_Custom3 = Value
        End Set
    End Property

    Public Property Custom4() As String
        Get
            Return ms_Custom4
        End Get
        Set(ByVal Value As String)
            ms_Custom4 = Value
        End Set
    End Property

    Public Property Custom5() As String
        Get
            Return ms_Custom5
        End Get
        Set(ByVal Value As String)
            ms_Custom5 = Value
        End Set
    End Property

    Public Property Custom6() As String
        Get
            Return ms_Custom6
        End Get
        Set(ByVal Value As String)
            ms_Custom6 = Value
        End Set
    End Property

    Public Property Custom7() As String
        Get
            Return ms_Custom7
        End Get
        Set(ByVal Value As String)
            ms_Custom7 = Value
        End Set
    End Property

    Public Property JobTitle() As String
        Get
            Return ms_JobTitle
        End Get
        Set(ByVal Value As String)
            ms_JobTitle = Value
        End Set
    End Property

    Public Property Badge() As String
        Get
            Return ms_Badge
        End Get
        Set(ByVal Value As String)
            ms_Badge = Value
        End Set
    End Property

    Public Property DateHired() As Date
        Get
            Return md_DateHired
        End Get
        Set(ByVal Value As Date)
            md_DateHired = Value
        End Set
    End Property

    Public Property DateRehired() As Date
        Get
            Return md_DateRehired
        End Get
        Set(ByVal Value As Date)
            md_DateRehired = Value
        End Set
    End Property

    Public Property DateRaise() As Date
        Get
            Return md_DateRaise
        End Get
        Set(ByVal Value As Date)
            md_DateRaise = Value
        End Set
    End Property

    Public Property DateEval() As Date
        Get
            Return md_DateEval
        End Get
        Set(ByVal Value As Date)
            md_DateEval = Value
        End Set
    End Property

    ''' <summary>
    ''' Kept independently of DateTerminated and TerminationReason; nothing in this class keeps the
    ''' three consistent.
    ''' </summary>
    Public Property IsTerminated() As Boolean
        Get
            Return mb_IsTerminated
        End Get
        Set(ByVal Value As Boolean)
            mb_IsTerminated = Value
        End Set
    End Property

    Public Property DateTerminated() As Date
        Get
            Return md_DateTerminated
        End Get
        Set(ByVal Value As Date)
            md_DateTerminated = Value
        End Set
    End Property

    Public Property TerminationReason() As String
        Get
            Return ms_TerminationReason
        End Get
        Set(ByVal Value As String)
            ms_TerminationReason = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored and reloaded verbatim; new employees start with "FFFF".
    ''' </summary>
    Public Property MonthlyEmployment() As String
        Get
            Return ms_MonthlyEmployment
        End Get
        Set(ByVal Value As String)
            ms_MonthlyEmployment = Value
        End Set
    End Property

    'retirement properties
    Public Property RetireAccount() As String
        Get
            Return ms_RetireAccount
        End Get
        Set(ByVal Value As String)
            ms_RetireAccount = Value
        End Set
    End Property

    Public Property RetireDateEligible() As Date
        Get
            Return md_RetireDateEligible
        End Get
        Set(ByVal Value As Date)
            md_RetireDateEligible = Value
        End Set
    End Property

    Public Property RetireDateEnrollment() As Date
        Get
            Return md_RetireDateEnrollment
        End Get
        Set(ByVal Value As Date)
            md_RetireDateEnrollment = Value
        End Set
    End Property


    'array lists for clsCompany.CreateEm
    Public Property IncAL() As clsEmIncArray
        Get
            Return mo_IncAL
        End Get
        Set(ByVal Value As clsEmIncArray)
            mo_IncAL = Value
        End Set
    End Property

    ''' <summary>
    ''' Entries are expected to be clsEmDed, because Save sets IdEm and calls Save on each.
    ''' </summary>
    Public Property DedAL() As ArrayList
        Get
            Return mo_DedAL
        End Get
        Set(ByVal Value As ArrayList)
            mo_DedAL = Value
        End Set
    End Property

    ''' <summary>
    ''' Entries are expected to be clsEmLv; only the defaulting and loading constructors fill it
    ''' here.
    ''' </summary>
    Public Property LvAL() As ArrayList
        Get
            Return mo_LvAL
        End Get
        Set(ByVal Value As ArrayList)
            mo_LvAL = Value
        End Set
    End Property

    ''' <summary>
    ''' Entries are expected to be clsEmDD. The loading constructor adds them in ListPosition order
    ''' and nothing re-sorts them.
    ''' </summary>
    Public Property DDAL() As ArrayList
        Get
            Return mo_DDAL
        End Get
        Set(ByVal Value As ArrayList)
            mo_DDAL = Value
        End Set
    End Property

    ''' <summary>
    ''' Entries are expected to be clsEmEd, kept in the ListPosition order the loading constructor
    ''' read them in.
    ''' </summary>
    Public Property EdAL() As ArrayList
        Get
            Return mo_EdAL
        End Get
        Set(ByVal Value As ArrayList)
            mo_EdAL = Value
        End Set
    End Property


End Class
