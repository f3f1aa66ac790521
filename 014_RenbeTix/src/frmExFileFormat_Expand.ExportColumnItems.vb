' Turns each chosen export field into a report column descriptor, and runs the buttons that refine
' the export layout. GetHeaderItem maps one ppExpandExport value to a new clsRpItem, choosing its
' title, abbreviation, family and a fixed IdItem. It then appends that item to the shared
' mo_RpItemAL list with its width and column position. btnFixed_Click calls SaveHeader and
' LoadHeader, hands mo_RpItemAL to the fixed-width dialog, and afterwards either takes that
' dialog's list back and saves again or lowers every item's Id by one. The shared state is
' me_Category, which changes titles and custom-field sources, together with mo_Ex and mo_RpItemAL.
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support

Partial Public Class frmExFileFormat_Expand
    Inherits System.Windows.Forms.Form

    ' BREAKOUT DEPARTMENTS

    Friend Structure FixedWidthFileType
        ''' <summary>
        ''' Pairs a column width with the export field it sizes; because this is a Structure,
        ''' assigning it copies both members rather than sharing them.
        ''' </summary>
        Dim FixedWidth As Integer
        ''' <summary>
        ''' The export field that this width applies to.
        ''' </summary>
        Dim Item As ppExpandExport
    End Structure

#Region " Footer "
    ''' <summary>
    ''' Builds exactly one clsRpItem per call and appends it to mo_RpItemAL, so the caller's column
    ''' counter and the list stay in step. The lookup runs in three stages guarded by lb_Find: fixed
    ''' general fields, then the eight custom fields whose text comes from clsCoCustom, then the
    ''' record start and end markers. A value matched by none of them still yields a blank active
    ''' item, so the width and position assignments at the end never run on a null item.
    ''' </summary>
    Private Sub GetHeaderItem(ByVal ae_ItemHeader As ppExpandExport, ByVal ai_FixedWidth As Integer, _
                              ByVal ai_ColumnCounter As Integer)
        ' Stays Nothing only until a stage or the fallback creates the item; by the end of the
        ' method it always refers to a new clsRpItem.
        Dim lo_Rp As clsRpItem = Nothing
        ' Set by whichever branch builds the item; each later stage checks it, so a value is
        ' matched at most once and the fallback fires only when nothing matched.
        Dim lb_Find As Boolean = False

        ' IdItem numbers here are grouped rather than sequential with the case order: 1 to 9 for
        ' pay amounts, 10 to 19 for period and parameter fields, 100 to 120 for person, address
        ' and identity fields, 200 to 207 for department and job fields. Cases can be reordered
        ' freely, but each IdItem must stay with its field, because abbreviations repeat and
        ' IdItem is what tells the columns apart.
        Select Case ae_ItemHeader
            Case ppExpandExport.PayDateEmpex02
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Pay Date"
                    .Abbreviation = "Pay Date"
                    .Family = RpItemFamily.General
                    .Status = Status.Active
                    .IdItem = 1
                    lb_Find = True
                End With

            Case ppExpandExport.PayItemEmpex04
                lo_Rp = New clsRpItem
                ' Title depends on me_Category: payroll exports say "Payroll Item", 1099 exports
                ' say "Form 1099 Pay Item", and both abbreviate to "Pay Item". For any other
                ' category neither branch runs, so Title and Abbreviation keep clsRpItem's
                ' defaults, yet the item is still marked found with IdItem 2.
                Select Case me_Category
                    Case ExCategory.Payroll
                        lo_Rp.Title = "Payroll Item"
                        lo_Rp.Abbreviation = "Pay Item"
                    Case ExCategory.Form1099
                        lo_Rp.Title = "Form 1099 Pay Item"
                        lo_Rp.Abbreviation = "Pay Item"
                End Select

                With lo_Rp
                    .Family = RpItemFamily.General
                    .IdItem = 2
                    .Status = Status.Active
                    lb_Find = True
                End With

            ' Hours, pieces and rate follow the pay item as IdItem 3, 4 and 5; none of these
            ' depends on the category.
            Case ppExpandExport.HoursEmpex05
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Hours"
                    .Abbreviation = "Hours"
                    .Family = RpItemFamily.General
                    .IdItem = 3
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.Pieces
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Pieces"
                    .Abbreviation = "Pcs"
                    .Family = RpItemFamily.General
                    .IdItem = 4
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.RateEmpex07
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Rate"
                    .Abbreviation = "Rate"
                    .Family = RpItemFamily.General
                    .IdItem = 5
                    .Status = Status.Active
                    lb_Find = True
                End With

            ' Debit takes IdItem 6; together with 7, 8 and 9 it forms the group of amount columns.
            Case ppExpandExport.Debit
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Debit"
                    .Abbreviation = "Debit"
                    .Family = RpItemFamily.General
                    .IdItem = 6
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.Credit
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Credit"
                    .Abbreviation = "Credit"
                    .Family = RpItemFamily.General
                    .IdItem = 7
                    .Status = Status.Active
                    lb_Find = True
                End With

            ' Shares the abbreviation "Credit" with the plain credit column; only the title and
            ' IdItem 8 against 7 separate the signed and unsigned credit columns.
            Case ppExpandExport.NegativeCredit
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "(-)Credit"
                    .Abbreviation = "Credit"
                    .Family = RpItemFamily.General
                    .IdItem = 8
                    .Status = Status.Active
                    lb_Find = True
                End With

            ' Debit and signed credit in one column, IdItem 9, with its own abbreviation so it
            ' does not collide with the separate debit and credit columns.
            Case ppExpandExport.DebitCredit
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Debit/(-)Credit"
                    .Abbreviation = "Debit/Credit"
                    .Family = RpItemFamily.General
                    .IdItem = 9
                    .Status = Status.Active
                    lb_Find = True
                End With

            ' The department and job items come in title/abbreviation pairs that share one short
            ' abbreviation, for example "Dept" for both 200 and 201. Headers built from
            ' Abbreviation alone therefore show the same text for each pair.
            Case ppExpandExport.TitleDept
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Department Title"
                    .Abbreviation = "Dept"
                    .Family = RpItemFamily.General
                    .IdItem = 200
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.AbbDept
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Department Abbreviation"
                    .Abbreviation = "Dept"
                    .Family = RpItemFamily.General
                    .IdItem = 201
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.TitleCode
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Job Code Title"
                    .Abbreviation = "Code"
                    .Family = RpItemFamily.General
                    .IdItem = 202
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.AbbCode
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Job Code Abbreviation"
                    .Abbreviation = "Code"
                    .Family = RpItemFamily.General
                    .IdItem = 203
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.TitleClass
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Job Class Title"
                    .Abbreviation = "Class"
                    .Family = RpItemFamily.General
                    .IdItem = 204
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.AbbClass
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Job Class Abbreviation"
                    .Abbreviation = "Class"
                    .Family = RpItemFamily.General
                    .IdItem = 205
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.TitleCateg
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Job Category Title"
                    .Abbreviation = "Category"
                    .Family = RpItemFamily.General
                    .IdItem = 206
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.AbbCateg
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Job Category Abbreviation"
                    .Abbreviation = "Category"
                    .Family = RpItemFamily.General
                    .IdItem = 207
                    .Status = Status.Active
                    lb_Find = True
                End With

                ' PARAMETER SECTION
            Case ppExpandExport.GLAccount
                ' IdItem 10 opens the parameter group. The group runs from 10 to 19, but the cases
                ' below list them out of numeric order: 14 and 15 come before 12 and 13, and 16
                ' comes last. Find an item by its enum case, not by its position.
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "GL Account Number"
                    .Abbreviation = "GL Account"
                    .Family = RpItemFamily.General
                    .IdItem = 10
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.CheckNumber
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Check Number"
                    .Abbreviation = "Chk Num"
                    .Family = RpItemFamily.General
                    .IdItem = 11
                    .Status = Status.Active
                    lb_Find = True
                End With

            ' Pay frequency and weeks take 14 and 15, even though they are listed before the work
            ' period dates 12 and 13.
            Case ppExpandExport.PayFrequency
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Pay Frequency"
                    .Abbreviation = "Frequency"
                    .Family = RpItemFamily.General
                    .IdItem = 14
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.Weeks
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Weeks"
                    .Abbreviation = "Weeks"
                    .Family = RpItemFamily.General
                    .IdItem = 15
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.WorkPeriodBeginnigDate
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Work Period Beginning Date"
                    .Abbreviation = "Begin Date"
                    .Family = RpItemFamily.General
                    .IdItem = 12
                    .Status = Status.Active
                    lb_Find = True
                End With

            ' "End Date" is also the abbreviation of the export period end date (IdItem 18); the
            ' work period version keeps IdItem 13.
            Case ppExpandExport.WorkPeriodEndingDate
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Work Period Ending Date"
                    .Abbreviation = "End Date"
                    .Family = RpItemFamily.General
                    .IdItem = 13
                    .Status = Status.Active
                    lb_Find = True
                End With

            ' The export period dates take 17 and 18; their abbreviation "End Date" overlaps with
            ' the work period end date.
            Case ppExpandExport.ExportPeriodStartDate
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Export Period Start Date"
                    .Abbreviation = "Start Date"
                    .Family = RpItemFamily.General
                    .IdItem = 17
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.ExportPeriodEndDate
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Export Period End Date"
                    .Abbreviation = "End Date"
                    .Family = RpItemFamily.General
                    .IdItem = 18
                    .Status = Status.Active
                    lb_Find = True
                End With

            ' The system export date takes IdItem 19, the top of the parameter range.
            Case ppExpandExport.ExportDate
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "System Export Date"
                    .Abbreviation = "Sys Date"
                    .Family = RpItemFamily.General
                    .IdItem = 19
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.RecordNumber
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Record Number"
                    .Abbreviation = "Record"
                    .Family = RpItemFamily.General
                    .IdItem = 16
                    .Status = Status.Active
                    lb_Find = True
                End With

            ' Person and identity fields start at IdItem 100 and run through 120 with Badge.
            Case ppExpandExport.FullName
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Full Name"
                    .Abbreviation = "Name"
                    .Family = RpItemFamily.General
                    .IdItem = 100
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.FirstName
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "First Name"
                    .Abbreviation = "First"
                    .Family = RpItemFamily.General
                    .IdItem = 101
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.MiddleName
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Middle Name"
                    .Abbreviation = "Middle"
                    .Family = RpItemFamily.General
                    .IdItem = 102
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.MidInit
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Middle Initial"
                    .Abbreviation = "M Initial"
                    .Family = RpItemFamily.General
                    .IdItem = 103
                    .Status = Status.Active
                    lb_Find = True
                End With

            ' Same category switch as the pay item: for 1099 exports the last-name column is
            ' titled "Last Name/Company Name". Any other category leaves the text at its defaults
            ' while the item is still found.
            Case ppExpandExport.LastName
                lo_Rp = New clsRpItem
                Select Case me_Category
                    Case ExCategory.Payroll
                        lo_Rp.Title = "Last Name"
                        lo_Rp.Abbreviation = "Last"
                    Case ExCategory.Form1099
                        lo_Rp.Title = "Last Name/Company Name"
                        lo_Rp.Abbreviation = "Last/Company"
                End Select
                With lo_Rp
                    .Family = RpItemFamily.General
                    .IdItem = 104
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.Suffix
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Suffix"
                    .Abbreviation = "Suffix"
                    .Family = RpItemFamily.General
                    .IdItem = 105
                    .Status = Status.Active
                    lb_Find = True
                End With

            ' All three address variants, including the combined one, abbreviate to "Address";
            ' IdItem 106, 107 and 108 keep them distinct.
            Case ppExpandExport.AddressOne
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Address Line One"
                    .Abbreviation = "Address"
                    .Family = RpItemFamily.General
                    .IdItem = 106
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.AddressTwo
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Address Line Two"
                    .Abbreviation = "Address"
                    .Family = RpItemFamily.General
                    .IdItem = 107
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.AddressCombined
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Address Combined"
                    .Abbreviation = "Address"
                    .Family = RpItemFamily.General
                    .IdItem = 108
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.City
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "City"
                    .Abbreviation = "City"
                    .Family = RpItemFamily.General
                    .IdItem = 109
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.State
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "State"
                    .Abbreviation = "State"
                    .Family = RpItemFamily.General
                    .IdItem = 110
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.Postal
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Postal Code"
                    .Abbreviation = "Postal"
                    .Family = RpItemFamily.General
                    .IdItem = 111
                    .Status = Status.Active
                    lb_Find = True
                End With

            ' Combined city, state and postal column, IdItem 112, alongside the separate columns
            ' 109 to 111.
            Case ppExpandExport.CityStateZip
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "City State Zip"
                    .Abbreviation = "City/State/Zip"
                    .Family = RpItemFamily.General
                    .IdItem = 112
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.Country
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Country"
                    .Abbreviation = "Country"
                    .Family = RpItemFamily.General
                    .IdItem = 113
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.EmNum
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Employee Number"
                    .Abbreviation = "Em Num"
                    .Family = RpItemFamily.General
                    .IdItem = 114
                    .Status = Status.Active
                    lb_Find = True
                End With

            ' IdItem 115 and 116 keep the social security and federal identification columns
            ' distinct.
            Case ppExpandExport.Ssan
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Social Security Number"
                    .Abbreviation = "SSAN"
                    .Family = RpItemFamily.General
                    .IdItem = 115
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.Fein
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Federal Identification Number"
                    .Abbreviation = "FEIN"
                    .Family = RpItemFamily.General
                    .IdItem = 116
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.FormType
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Form Type"
                    .Abbreviation = "Form Type"
                    .Family = RpItemFamily.General
                    .IdItem = 117
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.RcAccount
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Rc Account Number"
                    .Abbreviation = "Rc Account"
                    .Family = RpItemFamily.General
                    .IdItem = 118
                    .Status = Status.Active
                    lb_Find = True
                End With

            Case ppExpandExport.Contract
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Contract Title"
                    .Abbreviation = "Contract"
                    .Family = RpItemFamily.General
                    .IdItem = 119
                    .Status = Status.Active
                    lb_Find = True
                End With

            ' Badge, IdItem 120, closes the 100 range; the custom fields continue at 121 in the
            ' second stage.
            Case ppExpandExport.Badge
                lo_Rp = New clsRpItem
                With lo_Rp
                    .Title = "Badge Number"
                    .Abbreviation = "Badge"
                    .Family = RpItemFamily.General
                    .IdItem = 120
                    .Status = Status.Active
                    lb_Find = True
                End With

        End Select

        ' Second stage, the custom fields: Custom1Em through Custom8Em map to slots 0 through 7 of
        ' clsCoCustom and to IdItem 121 through 128 in both categories. Payroll reads the slot
        ' with EmRc.Payroll and tags the family CustomPy; Form1099 reads it with EmRc.Accounts and
        ' tags Custom1099. For example, Custom3Em in a 1099 export becomes
        ' clsCoCustom(EmRc.Accounts, 2), IdItem 123, family Custom1099. Under any other category
        ' nothing matches here and lb_Find stays False.
        If lb_Find = False Then
            ' Created fresh for each matched custom field; only its Title and Abbreviation are
            ' read, and they are copied into the item.
            Dim lo_Cu As clsCoCustom
            Select Case me_Category
                Case ExCategory.Payroll
                    Select Case ae_ItemHeader
                        ' Slot numbers are zero-based while the enum names count from one, so
                        ' Custom1Em reads slot 0.
                        Case ppExpandExport.Custom1Em
                            lo_Cu = New clsCoCustom(EmRc.Payroll, 0)
                            lo_Rp = New clsRpItem
                            With lo_Rp
                                .Title = lo_Cu.Title
                                .Abbreviation = lo_Cu.Abbreviation
                                .Family = RpItemFamily.CustomPy
                                .IdItem = 121
                                .Status = Status.Active
                                lb_Find = True
                            End With
                        Case ppExpandExport.Custom2Em
                            lo_Cu = New clsCoCustom(EmRc.Payroll, 1)
                            lo_Rp = New clsRpItem
                            With lo_Rp
                                .Title = lo_Cu.Title
                                .Abbreviation = lo_Cu.Abbreviation
                                .Family = RpItemFamily.CustomPy
                                .IdItem = 122
                                .Status = Status.Active
                                lb_Find = True
                            End With
                        Case ppExpandExport.Custom3Em
                            lo_Cu = New clsCoCustom(EmRc.Payroll, 2)
                            lo_Rp = New clsRpItem
                            With lo_Rp
                                .Title = lo_Cu.Title
                                .Abbreviation = lo_Cu.Abbreviation
                                .Family = RpItemFamily.CustomPy
                                .IdItem = 123
                                .Status = Status.Active
                                lb_Find = True
                            End With
                        Case ppExpandExport.Custom4Em
                            lo_Cu = New clsCoCustom(EmRc.Payroll, 3)
                            lo_Rp = New clsRpItem
                            With lo_Rp
                                .Title = lo_Cu.Title
                                .Abbreviation = lo_Cu.Abbreviation
                                .Family = RpItemFamily.CustomPy
                                .IdItem = 124
                                .Status = Status.Active
                                lb_Find = True
                            End With
                        Case ppExpandExport.Custom5Em
                            lo_Cu = New clsCoCustom(EmRc.Payroll, 4)
                            lo_Rp = New clsRpItem
                            With lo_Rp
                                .Title = lo_Cu.Title
                                .Abbreviation = lo_Cu.Abbreviation
                                .Family = RpItemFamily.CustomPy
                                .IdItem = 125
                                .Status = Status.Active
                                lb_Find = True
                            End With
                        Case ppExpandExport.Custom6Em
                            lo_Cu = New clsCoCustom(EmRc.Payroll, 5)
                            lo_Rp = New clsRpItem
                            With lo_Rp
                                .Title = lo_Cu.Title
                                .Abbreviation = lo_Cu.Abbreviation
                                .Family = RpItemFamily.CustomPy
                                .IdItem = 126
                                .Status = Status.Active
                                lb_Find = True
                            End With
                        Case ppExpandExport.Custom7Em
                            lo_Cu = New clsCoCustom(EmRc.Payroll, 6)
                            lo_Rp = New clsRpItem
                            With lo_Rp
                                .Title = lo_Cu.Title
                                .Abbreviation = lo_Cu.Abbreviation
                                .Family = RpItemFamily.CustomPy
                                .IdItem = 127
                                .Status = Status.Active
                                lb_Find = True
                            End With
                        Case ppExpandExport.Custom8Em
                            lo_Cu = New clsCoCustom(EmRc.Payroll, 7)
                            lo_Rp = New clsRpItem
                            With lo_Rp
                                .Title = lo_Cu.Title
                                .Abbreviation = lo_Cu.Abbreviation
                                .Family = RpItemFamily.CustomPy
                                .IdItem = 128
                                .Status = Status.Active
                                lb_Find = True
                            End With
                    End Select
                ' Same slot and IdItem numbering as payroll, so a custom column keeps IdItem 121
                ' to 128 whichever category is active; only the source passed to clsCoCustom and
                ' the family differ.
                Case ExCategory.Form1099
                    Select Case ae_ItemHeader
                        Case ppExpandExport.Custom1Em
                            lo_Cu = New clsCoCustom(EmRc.Accounts, 0)
                            lo_Rp = New clsRpItem
                            With lo_Rp
                                .Title = lo_Cu.Title
                                .Abbreviation = lo_Cu.Abbreviation
                                .Family = RpItemFamily.Custom1099
                                .IdItem = 121
                                .Status = Status.Active
                                lb_Find = True
                            End With
                        Case ppExpandExport.Custom2Em
                            lo_Cu = New clsCoCustom(EmRc.Accounts, 1)
                            lo_Rp = New clsRpItem
                            With lo_Rp
                                .Title = lo_Cu.Title
                                .Abbreviation = lo_Cu.Abbreviation
                                .Family = RpItemFamily.Custom1099
                                .IdItem = 122
                                .Status = Status.Active
                                lb_Find = True
                            End With
                        Case ppExpandExport.Custom3Em
                            lo_Cu = New clsCoCustom(EmRc.Accounts, 2)
                            lo_Rp = New clsRpItem
                            With lo_Rp
                                .Title = lo_Cu.Title
                                .Abbreviation = lo_Cu.Abbreviation
                                .Family = RpItemFamily.Custom1099
                                .IdItem = 123
                                .Status = Status.Active
                                lb_Find = True
                            End With
                        Case ppExpandExport.Custom4Em
                            lo_Cu = New clsCoCustom(EmRc.Accounts, 3)
                            lo_Rp = New clsRpItem
                            With lo_Rp
                                .Title = lo_Cu.Title
                                .Abbreviation = lo_Cu.Abbreviation
                                .Family = RpItemFamily.Custom1099
                                .IdItem = 124
                                .Status = Status.Active
                                lb_Find = True
                            End With
                        Case ppExpandExport.Custom5Em
                            lo_Cu = New clsCoCustom(EmRc.Accounts, 4)
                            lo_Rp = New clsRpItem
                            With lo_Rp
                                .Title = lo_Cu.Title
                                .Abbreviation = lo_Cu.Abbreviation
                                .Family = RpItemFamily.Custom1099
                                .IdItem = 125
                                .Status = Status.Active
                                lb_Find = True
                            End With
                        Case ppExpandExport.Custom6Em
                            lo_Cu = New clsCoCustom(EmRc.Accounts, 5)
                            lo_Rp = New clsRpItem
                            With lo_Rp
                                .Title = lo_Cu.Title
                                .Abbreviation = lo_Cu.Abbreviation
                                .Family = RpItemFamily.Custom1099
                                .IdItem = 126
                                .Status = Status.Active
                                lb_Find = True
                            End With
                        Case ppExpandExport.Custom7Em
                            lo_Cu = New clsCoCustom(EmRc.Accounts, 6)
                            lo_Rp = New clsRpItem
                            With lo_Rp
                                .Title = lo_Cu.Title
                                .Abbreviation = lo_Cu.Abbreviation
                                .Family = RpItemFamily.Custom1099
                                .IdItem = 127
                                .Status = Status.Active
                                lb_Find = True
                            End With
                        Case ppExpandExport.Custom8Em
                            lo_Cu = New clsCoCustom(EmRc.Accounts, 7)
                            lo_Rp = New clsRpItem
                            With lo_Rp
                                .Title = lo_Cu.Title
                                .Abbreviation = lo_Cu.Abbreviation
                                .Family = RpItemFamily.Custom1099
                                .IdItem = 128
                                .Status = Status.Active
                                lb_Find = True
                            End With
                    End Select
            End Select

        End If

        ' Third stage, the record markers: their IdItem values 252 and 253 sit far above every
        ' field range, so they cannot be confused with data columns by IdItem.
        If lb_Find = False Then
            ' end of record
            Select Case ae_ItemHeader
                Case ppExpandExport.EOR
                    lo_Rp = New clsRpItem
                    With lo_Rp
                        .Title = "End of Record Marker"
                        .Abbreviation = "EOR"
                        .Family = RpItemFamily.General
                        .IdItem = 252
                        .Status = Status.Active
                        lb_Find = True
                    End With

                ' The start marker takes 253, one above the end marker's 252, even though it is
                ' listed second.
                Case ppExpandExport.SOR
                    lo_Rp = New clsRpItem
                    With lo_Rp
                        .Title = "Start of Record Marker"
                        .Abbreviation = "SOR"
                        .Family = RpItemFamily.General
                        .IdItem = 253
                        .Status = Status.Active
                        lb_Find = True
                    End With

            End Select
        End If

        ' Fallback for an unmatched value: an item with only Status set, leaving title,
        ' abbreviation and IdItem at clsRpItem's defaults. It still takes a column position, which
        ' keeps later columns at the positions the caller counted.
        If lb_Find = False Then
            lo_Rp = New clsRpItem
            lo_Rp.Status = Status.Active
        End If
        ' Id receives the fixed width passed in, not an identifier; the field's identity is in
        ' IdItem. The cancel path of btnFixed_Click lowers this Id by one on every item.
        lo_Rp.Id = ai_FixedWidth
        ' Index is one-based and ColNumber zero-based, both from the same counter: a counter of 4
        ' gives Index 5 and ColNumber 4.
        lo_Rp.Index = ai_ColumnCounter + 1

        lo_Rp.ColNumber = ai_ColumnCounter
        ' Appends to the shared list; this method never clears it, so the list holds one item per
        ' call, in call order.
        mo_RpItemAL.Add(lo_Rp)
    End Sub

#End Region

    ''' <summary>
    ''' Saves the selected group's Id as the sort setting before opening the options dialog. The key
    ''' is "Sort ItemsPy" for payroll and "Sort ItemsPa" for 1099, so each category keeps its own
    ''' sort choice. cboGroup must have a cListItem selected; with no selection the cast yields
    ''' Nothing and reading Id throws. For any other category nothing is saved, but the dialog still
    ''' opens.
    ''' </summary>
    Private Sub btnOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptions.Click
        ' SORTING
        Select Case me_Category
            Case ExCategory.Payroll
                mo_Ex.SaveSetting("Sort ItemsPy", CType(cboGroup.SelectedItem, cListItem).Id)
            Case ExCategory.Form1099
                mo_Ex.SaveSetting("Sort ItemsPa", CType(cboGroup.SelectedItem, cListItem).Id)
        End Select
        ' The dialog receives the category, me_BreakoutDept and mo_Ex, and opens at this form's
        ' location; it is modal and its result is not checked here.
        Dim lo_Fm As New frmExDetailOp_Expand(me_Category, me_BreakoutDept, mo_Ex, Me.Location)
        lo_Fm.ShowDialog()
    End Sub

    Private Sub btnFixed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFixed.Click
        Dim lA_StructFixedWidth As New ArrayList
        lA_StructFixedWidth.Clear()
        ' Progress runs over five steps, but only steps 1, 2 and 5 are shown: li_Pb reaches 3 and
        ' 4 without an update, and the last update jumps from 2 to 5.
        fMain.ProgressStart("Saving File Header:", 5)
        Dim li_Pb As Integer = 0
        li_Pb += 1 : fMain.ProgressUpdate(li_Pb, "") ' 1

        ' The header is saved and then reloaded before the fixed-width form is built, so
        ' mo_RpItemAL is handed over only after both calls have run.
        SaveHeader()

        li_Pb += 1 : fMain.ProgressUpdate(li_Pb, "") ' 2

        LoadHeader()

        li_Pb += 1 ' 3

        ' Built with mo_Ex, the category and pnlIn; the column list is assigned before
        ' GetHeaderWidth is called.
        Dim lo_SetColumns As New frmExFixedWidth_Expand(mo_Ex, me_Category, pnlIn)
        li_Pb += 1 : lo_SetColumns.RpItemAL = mo_RpItemAL ' 4
        li_Pb += 1
        lo_SetColumns.GetHeaderWidth()
        fMain.ProgressUpdate(li_Pb, "") ' 5

        ' The progress display is closed before ShowDialog, which blocks until the user closes the
        ' fixed-width dialog.
        fMain.ProgressEnd()
        lo_SetColumns.ShowDialog()

        ' OKToSave decides which list survives: when it is true, the dialog's RpItemAL replaces
        ' mo_RpItemAL and the header is saved and reloaded a second time.
        If lo_SetColumns.OKToSave Then
            ' After this assignment mo_RpItemAL refers to what the dialog exposes, so the
            ' SaveHeader call below works on the adjusted columns.
            mo_RpItemAL = lo_SetColumns.RpItemAL
            ' Ya grabď las ßreas descartadas. Tengo que
            ' guardar otra vez
            SaveHeader()

            LoadHeader()
        Else
            ' Tengo que mandar la columna a la ultima posiciˇn
            Dim lo_Rp As clsRpItem
            ' When the dialog is not accepted, nothing is saved. Instead every item's Id, the
            ' value GetHeaderItem sets from the fixed width, drops by one, so an Id of 10 becomes
            ' 9.
            For Each lo_Rp In mo_RpItemAL
                lo_Rp.Id -= 1
            Next
        End If
    End Sub

    Private Sub cmbNoJobs_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNoJobs.SelectedIndexChanged
        ' Only index 2 shows txtNoJobs; every other index, including -1 when the selection is
        ' cleared, hides it.
        If cmbNoJobs.SelectedIndex = 2 Then
            Me.txtNoJobs.Visible = True
        Else
            Me.txtNoJobs.Visible = False
        End If
    End Sub

End Class
