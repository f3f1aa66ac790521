' Produces the management listing report, either for employees read from table aEm or for 1099
' recipients read from table aRc, and then prints it or exports it as delimited text.
' Generate_Management or Generate_Management_1099 first checks the report permission. It then
' turns the report items chosen in go_RpController into column headings and a SELECT statement,
' runs the query, and converts every result row into one array of display strings. Headings and
' rows are kept in two shared lists, so one of the generate methods must run before PrintPage or
' SendToFile_Text, which only read those lists. PrintPage uses the controller's PrintIndex, page
' counters and measuring flag to split the rows across pages, and PeriodAsString supplies the
' years-months-days text for the period columns.
Option Strict On
Option Explicit On
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Drawing
Imports RenbeTix.Support
''' <summary>
''' Holds only shared members, so the report state lives in the two shared lists below. Each
''' successful call to a generate method replaces that state, which means only one generated report
''' is current at a time.
''' </summary>
Public Class clsRpMN_Management

   ''' <summary>
   ''' Describes one report column: how its heading and cells are aligned, how wide it is and what
   ''' its heading says. Width is not in pixels: PrintPage multiplies it by one tenth of the bold
   ''' font's digit width, so a width of 245 spans about 24.5 digits.
   ''' </summary>
   Private Structure MnHeadingType
      Public TextAlignment As System.Windows.Forms.HorizontalAlignment
      Public Width As Integer
      Public Text As String
   End Structure

   ''' <summary>
   ''' One output line of the report. Text is indexed by column, and both PrintPage and
   ''' SendToFile_Text pair cell i with heading i, so the index at which a generate method stores a
   ''' value decides which heading it appears under.
   ''' </summary>
   Private Structure MnRowType
      Public Id As Integer ' IdEm or IdRc
      Public Text() As String ' Column Text
   End Structure

   ''' <summary>
   ''' Column headings in report item order, rebuilt from scratch by each generate method that
   ''' passes its permission check. PrintPage and SendToFile_Text use its count to decide how many
   ''' cells of each row to emit.
   ''' </summary>
   Private Shared mo_HeadingAL As ArrayList ' of MnHeadingType
   ''' <summary>
   ''' Formatted rows in query order. After a generate method completes it always holds at least one
   ''' entry, because an empty result is replaced by a single row whose first cell reads No Data.
   ''' </summary>
   Private Shared mo_RowAL As ArrayList ' of MnRowType

   ''' <summary>
   ''' Builds the employee version of the report in two passes over the controller's report items.
   ''' The first pass creates one heading per item and appends the database fields each item needs
   ''' to the SELECT list. ORDER BY, FROM, WHERE and restriction clauses then come from the
   ''' controller's Misc values and Identifier. The second pass turns each returned employee into a
   ''' row whose cells follow the same item order as the headings.
   ''' </summary>
   Public Shared Sub Generate_Management()

      ' Without the Reports_Management permission the method returns before touching the shared
      ' lists. PrintPage then sees PermissionOK False and prints only the no-permission page.
      If go_Permissions.Checked(cEnumB.UserPermission.Reports_Management) Then
         go_RpController.PermissionOK = True
      Else
         ' The file export button is switched off and PermissionOK cleared; PrintPage tests that
         ' flag before drawing anything.
         go_RpController.EnableFileButton = False
         go_RpController.PermissionOK = False
         Return
      End If

      ' The lists are recreated only after the permission check has passed, so an earlier report
      ' is discarded only when a new one is about to be built.
      mo_HeadingAL = New ArrayList
      mo_RowAL = New ArrayList
      ' The wait cursor stays on through the query and the formatting of every row, and is reset
      ' only after the row loop.
      Cursor.Current = Cursors.WaitCursor
      Dim lo_Command As OleDbCommand
      Dim lo_DataAdapter As OleDbDataAdapter
      Dim lo_Reader As OleDbDataReader
      Dim ls_SQL As String
      Dim ls_Fields As String
      Dim ls_Order As String
      Dim ls_Temp As String
      Dim ln_Age As Integer
      Dim lb_IsFirst As Boolean
      Dim lb_IsFirstName As Boolean
      Dim lb_IsFirstAddress As Boolean
      Dim lb_IsFirstDateOfBirth As Boolean
      Dim lb_IsFirstDateHired As Boolean
      Dim lb_IsFirstDateRaise As Boolean
      Dim lb_IsFirstDateEval As Boolean
      Dim ld_Date As DateTime
      Dim li_ItemCount As Integer
      Dim li_RowCount As Integer
      Dim lo_Row As clsRpMN_Management.MnRowType
      Dim lo_Heading As clsRpMN_Management.MnHeadingType
      Dim lo_RpItem As clsRpItem
      Dim lo_CoCustom As clsCoCustom
      Dim lo_Row1 As DataRow
      Dim lo_Table As DataTable

      ' The employee Id is always the first selected column; every other field list is appended
      ' after it with a leading comma, for example SELECT aEm.Id , City. The row pass reads this
      ' Id for the custom and detail-table lookups.
      ls_SQL = "SELECT aEm.Id "

      ' Arrange the Heading Items and Build the Columns
      ' If the heading uses multiple fields then they are combined 
      ' and displayed in one column.

      go_RpController.FillRpItems(True)
      ' These flags let each group of items that share database fields add those fields only once.
      ' For example, all six name items read the same five name fields; with Name and Last Name
      ' both selected, only the first of them adds the fields and the second adds nothing.
      lb_IsFirstName = True
      lb_IsFirstAddress = True
      lb_IsFirstDateOfBirth = True
      lb_IsFirstDateHired = True
      lb_IsFirstDateEval = True
      lb_IsFirstDateRaise = True
      ' Every branch below that is reached sets lb_IsFirst, and it decides whether a comma is
      ' written before that item's fields. An item that adds no fields sets it False so that no
      ' stray comma appears in the SELECT list.
      lb_IsFirst = False
      ' Each report item produces exactly one heading, added in item order. The row-building loop
      ' later walks the same list in the same order, which keeps heading i and cell i together.
      For Each lo_RpItem In go_RpController.RpItemAL

         ' A new heading starts with zero width, empty text and the default alignment, so a branch
         ' that assigns nothing leaves a blank, zero-width column.
         lo_Heading = New clsRpMN_Management.MnHeadingType
         Select Case lo_RpItem.Family

            ' Employee
            Case cEnumB.RpItemFamily.Employee
               ' IdItem is compared with the integer values of RpManagementItem. Each branch sets
               ' the column's alignment, width and title, plus the database fields that the item
               ' needs.
               Select Case lo_RpItem.IdItem

                  ' Full Name
                  Case CInt(cEnumB.RpManagementItem.Employee_Name), _
                       CInt(cEnumB.RpManagementItem.Employee_Name_Prefix), _
                       CInt(cEnumB.RpManagementItem.Employee_Name_Suffix), _
                       CInt(cEnumB.RpManagementItem.Employee_Name_First), _
                       CInt(cEnumB.RpManagementItem.Employee_Name_Middle), _
                       CInt(cEnumB.RpManagementItem.Employee_Name_Last)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     ' Only the first name-type item adds the name fields. Later name items rely
                     ' on those fields already being in the SELECT list, because the row pass
                     ' reads name fields by column name, whichever item caused them to be
                     ' selected.
                     If lb_IsFirstName Then
                        ' All five name parts are selected even when only one part is shown,
                        ' because the full-name column passes all five to cGen.FormatName.
                        ls_Fields = "Prefix" & ", " & "FirstName" & ", " & "MiddleName" & ", " & "LastName" & ", " & "Suffix"
                        lb_IsFirstName = False
                        lb_IsFirst = True
                     Else
                        ls_Fields = ""
                        lb_IsFirst = False
                     End If
                     ' The inner selection only picks the width and the title: a full name is 245
                     ' wide, a single first, middle or last name 150, and a prefix or suffix 60.
                     Select Case lo_RpItem.IdItem
                        Case CInt(cEnumB.RpManagementItem.Employee_Name)
                           lo_Heading.Width = 245
                           lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Name)
                        Case CInt(cEnumB.RpManagementItem.Employee_Name_Last)
                           lo_Heading.Width = 150
                           lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Name_Last)
                        Case CInt(cEnumB.RpManagementItem.Employee_Name_First)
                           lo_Heading.Width = 150
                           lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Name_First)
                        Case CInt(cEnumB.RpManagementItem.Employee_Name_Middle)
                           lo_Heading.Width = 150
                           lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Name_Middle)
                        Case CInt(cEnumB.RpManagementItem.Employee_Name_Prefix)
                           lo_Heading.Width = 60
                           lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Name_Prefix)
                        Case CInt(cEnumB.RpManagementItem.Employee_Name_Suffix)
                           lo_Heading.Width = 60
                           lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Name_Suffix)
                     End Select
                  ' Full Address
                  Case CInt(cEnumB.RpManagementItem.Employee_Address), CInt(cEnumB.RpManagementItem.Employee_Address_Street1), CInt(cEnumB.RpManagementItem.Employee_Address_Street2)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 335
                     ' All three address items share the 335 width and the Street1 and Street2
                     ' fields, which are added only for the first of them.
                     If lb_IsFirstAddress Then
                        ls_Fields = "Street1" & ", " & "Street2"
                        lb_IsFirstAddress = False
                        lb_IsFirst = True
                     Else
                        ls_Fields = ""
                        lb_IsFirst = False
                     End If
                     Select Case lo_RpItem.IdItem
                        Case CInt(cEnumB.RpManagementItem.Employee_Address)
                           lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Address)
                        Case CInt(cEnumB.RpManagementItem.Employee_Address_Street1)
                           lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Address_Street1)
                        Case CInt(cEnumB.RpManagementItem.Employee_Address_Street2)
                           lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Address_Street2)
                     End Select
                  ' City, State, PostalCode, Country and the other single-field items have no
                  ' first-time flag. Each one adds its own field and sets lb_IsFirst so that a
                  ' comma precedes it.
                  Case CInt(cEnumB.RpManagementItem.Employee_Address_City)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 160
                     lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Address_City)
                     ls_Fields = "City"
                     lb_IsFirst = True
                  Case CInt(cEnumB.RpManagementItem.Employee_Address_State)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 50
                     lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Address_State)
                     ls_Fields = "State"
                     lb_IsFirst = True
                  Case CInt(cEnumB.RpManagementItem.Employee_Address_PostalCode)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 110
                     lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Address_PostalCode)
                     ls_Fields = "PostalCode"
                     lb_IsFirst = True
                  Case CInt(cEnumB.RpManagementItem.Employee_Address_Country)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 150
                     lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Address_Country)
                     ls_Fields = "Country"
                     lb_IsFirst = True
                  ' The SSAN and Number headings use fixed titles here instead of
                  ' cGenB.ManagementItemAsString.
                  Case CInt(cEnumB.RpManagementItem.Employee_SSAN)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 140
                     lo_Heading.Text = "Social Security"
                     ls_Fields = "SSAN"
                     lb_IsFirst = True
                  Case CInt(cEnumB.RpManagementItem.Employee_Number)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 100
                     lo_Heading.Text = "Number"
                     ls_Fields = "EmNumber"
                     lb_IsFirst = True
                  Case CInt(cEnumB.RpManagementItem.Employee_StatusCurrent)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 125
                     lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_StatusCurrent)
                     ls_Fields = "Status"
                     lb_IsFirst = True
                  ' Birthday
                  Case CInt(cEnumB.RpManagementItem.Employee_DateOfBirth), CInt(cEnumB.RpManagementItem.Employee_Age), _
                     CInt(cEnumB.RpManagementItem.Employee_DateOfBirth_MonthDay), CInt(cEnumB.RpManagementItem.Employee_DateOfBirth_Month)
                     ' Date of birth, age, birth month and the birthday-relative item all derive
                     ' their text from the single DateOfBirth field, so that field is selected
                     ' once for the whole group.
                     If lb_IsFirstDateOfBirth Then
                        ls_Fields = "DateOfBirth"
                        lb_IsFirstDateOfBirth = False
                        lb_IsFirst = True
                     Else
                        ls_Fields = ""
                        lb_IsFirst = False
                     End If
                     ' Each birth item chooses its own width and alignment, from 40 for age up to
                     ' 165 for the birthday-relative label.
                     Select Case lo_RpItem.IdItem
                        Case CInt(cEnumB.RpManagementItem.Employee_DateOfBirth)
                           lo_Heading.TextAlignment = HorizontalAlignment.Left
                           lo_Heading.Width = 125
                           lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_DateOfBirth)
                        Case CInt(cEnumB.RpManagementItem.Employee_Age)
                           ' Age is the only right-aligned employee item. PrintPage right-aligns
                           ' both the heading and the cells of such columns against the column's
                           ' right edge.
                           lo_Heading.TextAlignment = HorizontalAlignment.Right
                           lo_Heading.Width = 40
                           lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Age)
                        Case CInt(cEnumB.RpManagementItem.Employee_DateOfBirth_Month)
                           lo_Heading.TextAlignment = HorizontalAlignment.Left
                           lo_Heading.Width = 75
                           lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_DateOfBirth_Month)
                        Case CInt(cEnumB.RpManagementItem.Employee_DateOfBirth_MonthDay)
                           lo_Heading.TextAlignment = HorizontalAlignment.Left
                           lo_Heading.Width = 165
                           lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_DateOfBirth_MonthDay)
                     End Select
                  ' Phone Numbers
                  Case CInt(cEnumB.RpManagementItem.Employee_PhoneHome)
                     ' Phone numbers, spouse and contact names all share a width of 135, and each
                     ' maps one-to-one onto a single field.
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 135
                     lo_Heading.Text = "Home"
                     ls_Fields = "HomePhone"
                     lb_IsFirst = True
                  Case CInt(cEnumB.RpManagementItem.Employee_PhoneEmergency)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 135
                     lo_Heading.Text = "Emergency"
                     ls_Fields = "EmergencyPhone"
                     lb_IsFirst = True
                  Case CInt(cEnumB.RpManagementItem.Employee_PhoneMobile)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 135
                     lo_Heading.Text = "Mobile"
                     ls_Fields = "MobilePhone"
                     lb_IsFirst = True
                  Case CInt(cEnumB.RpManagementItem.Employee_NameSpouse)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 135
                     lo_Heading.Text = "Spouse"
                     ls_Fields = "SpouseName"
                     lb_IsFirst = True
                  Case CInt(cEnumB.RpManagementItem.Employee_NameContact)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 135
                     lo_Heading.Text = "Contact"
                     ls_Fields = "ContactName"
                     lb_IsFirst = True
                  Case CInt(cEnumB.RpManagementItem.Employee_Race)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 135
                     lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Race)
                     ls_Fields = "Race"
                     lb_IsFirst = True
                  Case CInt(cEnumB.RpManagementItem.Employee_Sex)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 100
                     lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Sex)
                     ls_Fields = "Sex"
                     lb_IsFirst = True
                  Case CInt(cEnumB.RpManagementItem.Employee_Email)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 300
                     lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Email)
                     ls_Fields = "EMailAddress"
                     lb_IsFirst = True
                  ' Pay frequency is selected as its raw stored value; the row pass turns it into
                  ' text through cGenB.FrequencyAsString.
                  Case CInt(cEnumB.RpManagementItem.Employee_PayFrequency)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 100
                     lo_Heading.Text = "Frequency"
                     ls_Fields = "Frequency"
                     lb_IsFirst = True
                  Case CInt(cEnumB.RpManagementItem.Employee_JobTitle)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 230
                     lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_JobTitle)
                     ls_Fields = "JobTitle"
                     lb_IsFirst = True
                  Case CInt(cEnumB.RpManagementItem.Employee_Badge)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 100
                     lo_Heading.Text = "Badge"
                     ls_Fields = "Badge"
                     lb_IsFirst = True
                  ' Last raise date and time since last raise both come from DateRaise, so only
                  ' the first of the pair selects it. The hire pair and the evaluation pair below
                  ' follow the same once-only rule.
                  Case CInt(cEnumB.RpManagementItem.Employee_DateLastRaise), CInt(cEnumB.RpManagementItem.Employee_PeriodRaise)
                     If lb_IsFirstDateRaise Then
                        ls_Fields = "DateRaise"
                        lb_IsFirstDateRaise = False
                        lb_IsFirst = True
                     Else
                        ls_Fields = ""
                        lb_IsFirst = False
                     End If
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     Select Case CInt(lo_RpItem.IdItem)
                        Case CInt(cEnumB.RpManagementItem.Employee_DateLastRaise)
                           lo_Heading.Width = 110
                           lo_Heading.Text = "Last Raise"
                        Case CInt(cEnumB.RpManagementItem.Employee_PeriodRaise)
                           ' Period columns are 250 wide because PeriodAsString can produce text
                           ' as long as 12 Years, 11 Months, 29 Days.
                           lo_Heading.Width = 250
                           lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_PeriodRaise)
                     End Select
                  Case CInt(cEnumB.RpManagementItem.Employee_DateHired), CInt(cEnumB.RpManagementItem.Employee_PeriodHired)
                     If lb_IsFirstDateHired Then
                        ls_Fields = "DateHired"
                        lb_IsFirstDateHired = False
                        lb_IsFirst = True
                     Else
                        ls_Fields = ""
                        lb_IsFirst = False
                     End If
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     Select Case CInt(lo_RpItem.IdItem)
                        Case CInt(cEnumB.RpManagementItem.Employee_DateHired)
                           lo_Heading.Width = 110
                           lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_DateHired)
                        Case CInt(cEnumB.RpManagementItem.Employee_PeriodHired)
                           lo_Heading.Width = 250
                           lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_PeriodHired)
                     End Select
                  ' Rehire, termination and retirement dates each have their own field and are
                  ' always added.
                  Case CInt(cEnumB.RpManagementItem.Employee_DateRehired)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 110
                     lo_Heading.Text = "Rehired"
                     ls_Fields = "DateRehired"
                     lb_IsFirst = True
                  Case CInt(cEnumB.RpManagementItem.Employee_DateLastEval), CInt(cEnumB.RpManagementItem.Employee_PeriodEval)
                     If lb_IsFirstDateEval Then
                        ls_Fields = "DateEval"
                        lb_IsFirstDateEval = False
                        lb_IsFirst = True
                     Else
                        ls_Fields = ""
                        lb_IsFirst = False
                     End If
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     Select Case CInt(lo_RpItem.IdItem)
                        Case CInt(cEnumB.RpManagementItem.Employee_DateLastEval)
                           lo_Heading.Width = 110
                           lo_Heading.Text = "Last Eval"
                        Case CInt(cEnumB.RpManagementItem.Employee_PeriodEval)
                           lo_Heading.Width = 250
                           lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_PeriodEval)
                     End Select
                  Case CInt(cEnumB.RpManagementItem.Employee_DateTerminated)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 110
                     lo_Heading.Text = "Terminated"
                     ls_Fields = "DateTerminated"
                     lb_IsFirst = True
                  Case CInt(cEnumB.RpManagementItem.Employee_TerminationReason)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 225
                     lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_TerminationReason)
                     ls_Fields = "TerminationReason"
                     lb_IsFirst = True
                  Case CInt(cEnumB.RpManagementItem.Employee_Retirement_Account)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 135
                     lo_Heading.Text = "Account"
                     ls_Fields = "RetireAccount"
                     lb_IsFirst = True
                  Case CInt(cEnumB.RpManagementItem.Employee_Retirement_DateEligible)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 110
                     lo_Heading.Text = "Eligible"
                     ls_Fields = "RetireDateEligible"
                     lb_IsFirst = True
                  Case CInt(cEnumB.RpManagementItem.Employee_Retirement_DateEnrollment)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 110
                     lo_Heading.Text = "Enrollment"
                     ls_Fields = "RetireDateEnrollment"
                     lb_IsFirst = True
                  ' Department and the three job items select only the stored id. The row pass
                  ' looks up the title through clsCoJob.GetTitle, and the FROM clause joins the
                  ' matching table only when one of these items is the sort key.
                  Case CInt(cEnumB.RpManagementItem.Employee_Dp)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 200
                     lo_Heading.Text = "Department"
                     ls_Fields = "IdDp"
                     lb_IsFirst = True
                  Case CInt(cEnumB.RpManagementItem.Employee_J1)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 200
                     lo_Heading.Text = "Job Code"
                     ls_Fields = "IdJ1"
                     lb_IsFirst = True
                  Case CInt(cEnumB.RpManagementItem.Employee_J2)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 200
                     lo_Heading.Text = "Job Class"
                     ls_Fields = "IdJ2"
                     lb_IsFirst = True
                  Case CInt(cEnumB.RpManagementItem.Employee_J3)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 200
                     lo_Heading.Text = "Job Category"
                     ls_Fields = "IdJ3"
                     lb_IsFirst = True
                  ' The dummy item yields an empty 100-wide column with no fields. The row pass
                  ' writes nothing for it, so its cells stay empty.
                  Case CInt(cEnumB.RpManagementItem.Employee_Dummy)
                     lo_Heading.TextAlignment = HorizontalAlignment.Left
                     lo_Heading.Width = 100
                     lo_Heading.Text = ""
                     ls_Fields = ""
                     lb_IsFirst = False
               End Select

            ' Custom
            Case cEnumB.RpItemFamily.Custom
               ' Custom fields are not read through the SELECT list. The clsCoCustom definition
               ' supplies the title and field type: alphanumeric fields get 200, anything else
               ' 110. Each cell is fetched later, one at a time, with clsEm.GetCustom.
               lo_CoCustom = New clsCoCustom(cEnumB.EmRc.Employee, CInt(lo_RpItem.IdItem))
               lo_Heading.TextAlignment = HorizontalAlignment.Left
               lo_Heading.Text = lo_CoCustom.Title
               Select Case lo_CoCustom.FieldType
                  Case cEnumB.InputMode.Alpha
                     lo_Heading.Width = 200
                  Case Else
                     lo_Heading.Width = 110
               End Select
               ls_Fields = ""
               lb_IsFirst = False

            ' Income
            Case cEnumB.RpItemFamily.Income
               ' Income, deduction and leave amounts are right-aligned and titled with the item's
               ' abbreviation. They add no fields, because each cell is read by a separate query
               ' against the employee's detail table during the row pass.
               lo_Heading.TextAlignment = HorizontalAlignment.Right
               lo_Heading.Width = 110
               lo_Heading.Text = lo_RpItem.Abbreviation
               ls_Fields = ""
               lb_IsFirst = False

            ' Deduction
            Case cEnumB.RpItemFamily.Deduction
               lo_Heading.TextAlignment = HorizontalAlignment.Right
               lo_Heading.Width = 110
               lo_Heading.Text = lo_RpItem.Abbreviation
               ls_Fields = ""
               lb_IsFirst = False

            ' Leave
            Case cEnumB.RpItemFamily.Leave
               lo_Heading.TextAlignment = HorizontalAlignment.Right
               lo_Heading.Width = 110
               lo_Heading.Text = lo_RpItem.Abbreviation
               ls_Fields = ""
               lb_IsFirst = False

         End Select
         ' The heading is added even for items that contribute no fields, which keeps exactly one
         ' heading per report item.
         mo_HeadingAL.Add(lo_Heading)
         ' The comma depends on this item's own flag. Trace: with Name first, the SQL becomes
         ' SELECT aEm.Id , Prefix, FirstName, MiddleName, LastName, Suffix; a later Income item
         ' sets the flag False and adds nothing.
         If lb_IsFirst Then
            ls_SQL = ls_SQL & ", "
         End If
         lb_IsFirst = True
         ls_SQL = ls_SQL & ls_Fields
      Next

      ' Build Order Clause
      Select Case CType(go_RpController.MiscIntD, cEnumB.RpItemFamily)
         Case cEnumB.RpItemFamily.Employee

            Select Case CType(go_RpController.MiscIntC, cEnumB.RpManagementItem)
               Case cEnumB.RpManagementItem.Employee_StatusCurrent
                  ls_Order = "Status, Lastname, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_Name_Last
                  ls_Order = "LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_Name_First
                  ls_Order = "FirstName, LastName"
               Case cEnumB.RpManagementItem.Employee_Name_Prefix
                  ls_Order = "Prefix, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_Name_Suffix
                  ls_Order = "Suffix, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_Address_City
                  ls_Order = "City, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_Address_State
                  ls_Order = "State, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_Address_PostalCode
                  ls_Order = "PostalCode, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_Address_Country
                  ls_Order = "Country, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_SSAN
                  ls_Order = "SSAN, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_Number
                  ls_Order = "EmNumber, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_DateOfBirth
                  ls_Order = "DateOfBirth, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_Age
                  ' Sorting by age uses DateOfBirth in descending order, so the youngest employees
                  ' come first.
                  ls_Order = "DateOfBirth DESC, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_DateOfBirth_Month
                  ' Birth-month order sorts by month and then by day of the month using DATEPART,
                  ' ignoring the year so that birthdays appear in calendar order.
                  ls_Order = "DATEPART('m', DateOfBirth), DATEPART('d', DateOfBirth), LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_PhoneHome
                  ls_Order = "HomePhone, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_PhoneEmergency
                  ls_Order = "EmergencyPhone, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_PhoneMobile
                  ls_Order = "MobilePhone, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_NameSpouse
                  ls_Order = "SpouseName, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_NameContact
                  ls_Order = "ContactName, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_Sex
                  ls_Order = "Sex, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_Race
                  ls_Order = "Race, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_Email
                  ls_Order = "EMailAddress, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_PayFrequency
                  ' Frequency is sorted in descending order of its stored value.
                  ls_Order = "Frequency DESC, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_JobTitle
                  ls_Order = "JobTitle, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_Badge
                  ls_Order = "Badge, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_DateHired
                  ls_Order = "DateHired, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_DateRehired
                  ls_Order = "DateRehired, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_DateLastRaise
                  ls_Order = "DateRaise, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_DateLastEval
                  ls_Order = "DateEval, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_DateTerminated
                  ls_Order = "DateTerminated, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_TerminationReason
                  ls_Order = "TerminationReason, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_PeriodHired
                  ' Period sorts use the underlying date in descending order, so the shortest
                  ' elapsed time is listed first.
                  ls_Order = "DateHired DESC, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_PeriodRaise
                  ls_Order = "DateRaise DESC, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_PeriodEval
                  ls_Order = "DateEval DESC, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_Retirement_Account
                  ls_Order = "RetireAccount, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_Retirement_DateEligible
                  ls_Order = "RetireDateEligible, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_Retirement_DateEnrollment
                  ls_Order = "RetireDateEnrollment, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_Dp
                  ' Department and job sorts use the ListPosition of the joined table, which is
                  ' why the FROM clause adds a LEFT JOIN for exactly these four items.
                  ls_Order = "aDp.ListPosition, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_J1
                  ls_Order = "aJ1.ListPosition, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_J2
                  ls_Order = "aJ2.ListPosition, LastName, FirstName, MiddleName"
               Case cEnumB.RpManagementItem.Employee_J3
                  ls_Order = "aJ3.ListPosition, LastName, FirstName, MiddleName"
            End Select

         Case cEnumB.RpItemFamily.Custom
            ' A custom sort names the column Custom followed by the field number. For example,
            ' MiscIntC 7 gives Custom7, which is read from the aEmCustom join added below.
            ls_Order = "Custom" & CStr(go_RpController.MiscIntC)

      End Select

      ' Build Join Clause
      Select Case CType(go_RpController.MiscIntD, cEnumB.RpItemFamily)
         ' The join is chosen from the same MiscIntD and MiscIntC values as the sort, so the table
         ' named in ORDER BY is joined for the department, job and custom keys. LEFT JOIN keeps
         ' employees that have no matching department, job or custom record.
         Case cEnumB.RpItemFamily.Employee

            Select Case CType(go_RpController.MiscIntC, cEnumB.RpManagementItem)
               Case cEnumB.RpManagementItem.Employee_Dp
                  ls_SQL = ls_SQL & (" FROM aEm LEFT JOIN aDp ON aEm.IdDp = aDp.Id")
               Case cEnumB.RpManagementItem.Employee_J1
                  ls_SQL = ls_SQL & (" FROM aEm LEFT JOIN aJ1 ON aEm.IdJ1 = aJ1.Id")
               Case cEnumB.RpManagementItem.Employee_J2
                  ls_SQL = ls_SQL & (" FROM aEm LEFT JOIN aJ2 ON aEm.IdJ2 = aJ2.Id")
               Case cEnumB.RpManagementItem.Employee_J3
                  ls_SQL = ls_SQL & (" FROM aEm LEFT JOIN aJ3 ON aEm.IdJ3 = aJ3.Id")
               Case Else
                  ' Every other employee sort key is a column of aEm itself, so no join is needed.
                  ls_SQL = ls_SQL & (" FROM aEm")
            End Select

         Case cEnumB.RpItemFamily.Custom
            ls_SQL = ls_SQL & (" FROM aEm LEFT JOIN aEmCustom ON aEm.Id = aEmCustom.IdEm")
      End Select

      ' BUILD WHERE 
      If (CBool(go_RpController.MiscIntA)) And Not (CBool(go_RpController.MiscIntB)) Then
         ' MiscIntA and MiscIntB act as two flags, where any nonzero value means True. A alone
         ' selects Active, B alone selects Terminated, neither selects Inactive, and both select
         ' Active or Terminated. The status values are written into the SQL as literal integers
         ' from cEnum.Status.
         ls_SQL += " WHERE aEm.Status = " & CInt(cEnum.Status.Active)
      ElseIf Not (CBool(go_RpController.MiscIntA)) And (CBool(go_RpController.MiscIntB)) Then
         ls_SQL += " WHERE aEm.Status = " & CInt(cEnum.Status.Terminated)
      ElseIf Not (CBool(go_RpController.MiscIntA)) And Not (CBool(go_RpController.MiscIntB)) Then
         ls_SQL += " WHERE aEm.Status = " & CInt(cEnum.Status.Inactive)
      Else
         ls_SQL += " WHERE (aEm.Status = " & CInt(cEnum.Status.Active) & " OR aEm.Status = " & CInt(cEnum.Status.Terminated) & ")"
      End If

      ' BUILD RESTRICTIONS

      Select Case go_RpController.Identifier
         Case cEnumR.RpIdentifier.Employee_Management_FromTo
            ' The from-to report keeps employees hired or rehired between the controller's
            ' DateStart and DateEnd, inclusive as BETWEEN is. Each date is written with CStr and
            ' enclosed in DTCHAR, and the OR is bracketed so that it stays inside the status
            ' condition joined by AND.
            ls_SQL += " AND (DateHired BETWEEN " & DTCHAR & CStr(go_RpController.DateStart) & DTCHAR & " AND " & DTCHAR & CStr(go_RpController.DateEnd) & DTCHAR & _
                  " OR DateReHired BETWEEN " & DTCHAR & CStr(go_RpController.DateStart) & DTCHAR & " AND " & DTCHAR & CStr(go_RpController.DateEnd) & DTCHAR & ")"
         Case cEnumR.RpIdentifier.Employee_Management_Terminated
            ' The terminated report also requires a nonzero IsTerminated.
            ls_SQL += " AND IsTerminated <> 0"
      End Select

      ' ADD ORDER BY
      ls_SQL += " ORDER BY " & ls_Order


      ' The command runs on the company's connection. It is reused later for the per-cell income,
      ' deduction and leave queries, after the adapter has finished filling the table.
      lo_Command = New OleDbCommand
      lo_Command.Connection = go_Company.Connection
      lo_Command.CommandText = ls_SQL
      lo_DataAdapter = New OleDbDataAdapter
      lo_DataAdapter.SelectCommand = lo_Command
      lo_Table = New DataTable
      ' The whole result is loaded into a DataTable first, so the row count is known for the
      ' progress bar before any row is formatted.
      lo_DataAdapter.Fill(lo_Table)
      fMain.ProgressStart("Generating Report", lo_Table.Rows.Count)
      li_RowCount = 0
      For Each lo_Row1 In lo_Table.Rows

         li_RowCount += 1
         ' The progress bar advances once per employee, before that employee's cells are built.
         fMain.ProgressUpdate(li_RowCount, "")
         lo_Row = New clsRpMN_Management.MnRowType
         ' The array is declared with ColumnsPerPage as its upper bound, so it has ColumnsPerPage
         ' + 1 slots; for example, 10 gives indexes 0 to 10. The number of report items must fit
         ' in that range, because li_ItemCount indexes the array directly.
         lo_Row.Text = New String(CInt(go_RpController.ColumnsPerPage)) {}
         ' li_ItemCount is the column index. It advances once per report item whatever the family,
         ' so each cell lands under the heading that the same item created in the first pass.
         li_ItemCount = 0
         For Each lo_RpItem In go_RpController.RpItemAL

            Select Case lo_RpItem.Family

               ' Employee
               Case cEnumB.RpItemFamily.Employee
                  Select Case lo_RpItem.IdItem

                     ' Full Name
                     Case cEnumB.RpManagementItem.Employee_Name
                        ' The full name is assembled by cGen.FormatName from the five name fields
                        ' according to the company's name format, which is why any name item
                        ' selects all five fields.
                        lo_Row.Text(li_ItemCount) = cGen.FormatName(go_Company.NameFormat, CStr(lo_Row1.Item("FirstName")), CStr(lo_Row1.Item("MiddleName")), CStr(lo_Row1.Item("LastName")), CStr(lo_Row1.Item("Prefix")), CStr(lo_Row1.Item("Suffix")))
                     Case cEnumB.RpManagementItem.Employee_Name_Prefix
                        lo_Row.Text(li_ItemCount) = CStr(lo_Row1.Item("Prefix"))
                     Case cEnumB.RpManagementItem.Employee_Name_First
                        lo_Row.Text(li_ItemCount) = CStr(lo_Row1.Item("FirstName"))
                     Case cEnumB.RpManagementItem.Employee_Name_Middle
                        lo_Row.Text(li_ItemCount) = CStr(lo_Row1.Item("MiddleName"))
                     Case cEnumB.RpManagementItem.Employee_Name_Last
                        lo_Row.Text(li_ItemCount) = CStr(lo_Row1.Item("LastName"))
                     Case cEnumB.RpManagementItem.Employee_Name_Suffix
                        lo_Row.Text(li_ItemCount) = CStr(lo_Row1.Item("Suffix"))

                     ' Address
                     Case cEnumB.RpManagementItem.Employee_Address_Street1
                        lo_Row.Text(li_ItemCount) = CStr(lo_Row1.Item("Street1"))
                     Case cEnumB.RpManagementItem.Employee_Address_Street2
                        lo_Row.Text(li_ItemCount) = CStr(lo_Row1.Item("Street2"))
                     Case cEnumB.RpManagementItem.Employee_Address
                        lo_Row.Text(li_ItemCount) = CStr(lo_Row1.Item("Street1"))
                        ' The combined address appends Street2 after a comma only when Street2 has
                        ' text. For example, A and B give A, B, while an empty Street2 leaves just
                        ' A.
                        If CStr(lo_Row1.Item("Street2")).Length > 0 Then
                           lo_Row.Text(li_ItemCount) = lo_Row.Text(li_ItemCount) & ", " & CStr(lo_Row1.Item("Street2"))
                        End If
                     Case cEnumB.RpManagementItem.Employee_Address_City
                        lo_Row.Text(li_ItemCount) = CStr(lo_Row1.Item("City"))
                     Case cEnumB.RpManagementItem.Employee_Address_State
                        lo_Row.Text(li_ItemCount) = CStr(lo_Row1.Item("State"))
                     Case cEnumB.RpManagementItem.Employee_Address_PostalCode
                        lo_Row.Text(li_ItemCount) = CStr(lo_Row1.Item("PostalCode"))
                     Case cEnumB.RpManagementItem.Employee_Address_Country
                        lo_Row.Text(li_ItemCount) = CStr(lo_Row1.Item("Country"))
                     Case cEnumB.RpManagementItem.Employee_SSAN
                        lo_Row.Text(li_ItemCount) = CStr(lo_Row1.Item("SSAN"))
                     Case cEnumB.RpManagementItem.Employee_StatusCurrent
                        ' The stored status integer is converted to cEnum.Status and shown through
                        ' cGenB.StatusAsString.
                        lo_Row.Text(li_ItemCount) = cGenB.StatusAsString(CType(CInt(lo_Row1.Item("Status")), cEnum.Status))

                     Case cEnumB.RpManagementItem.Employee_Number
                        lo_Row.Text(li_ItemCount) = CStr(lo_Row1.Item("EmNumber"))

                     ' Birthday
                     Case cEnumB.RpManagementItem.Employee_DateOfBirth
                        ld_Date = CType(lo_Row1.Item("DateOfBirth"), DateTime)
                        ' A date equal to this literal prints as a blank cell. The same test
                        ' guards every date column below, and PeriodAsString repeats it.
                        If ld_Date = #1/1/1753# Then
                           lo_Row.Text(li_ItemCount) = ""
                        Else
                           lo_Row.Text(li_ItemCount) = Format(ld_Date, go_Company.DateFormat)
                        End If
                     Case cEnumB.RpManagementItem.Employee_Age
                        ld_Date = CType(lo_Row1.Item("DateOfBirth"), DateTime)
                        If ld_Date = #1/1/1753# Then
                           lo_Row.Text(li_ItemCount) = ""
                        Else
                           ' Age is the difference in calendar years, less one if this year's
                           ' birthday has not yet come. Trace: born in month 8 on day 20, today
                           ' month 8 day 10, year difference 30; the day test is true, so the age
                           ' is 29.
                           ln_Age = Now.Year - ld_Date.Year
                           If ld_Date.Month > Now.Month Then
                              ln_Age = ln_Age - 1
                           ElseIf ld_Date.Month = Now.Month AndAlso _
                              ld_Date.Day > Now.Day Then
                              ln_Age = ln_Age - 1
                           End If
                           lo_Row.Text(li_ItemCount) = CStr(ln_Age)
                        End If
                     Case cEnumB.RpManagementItem.Employee_DateOfBirth_Month
                        ld_Date = CType(lo_Row1.Item("DateOfBirth"), DateTime)
                        If ld_Date = #1/1/1753# Then
                           lo_Row.Text(li_ItemCount) = ""
                        Else
                           ' Birth month text is the abbreviated month name followed by a
                           ' two-digit day, independent of the company date format.
                           lo_Row.Text(li_ItemCount) = Format(ld_Date, "MMM dd")
                        End If
                     Case cEnumB.RpManagementItem.Employee_DateOfBirth_MonthDay
                        ld_Date = CType(lo_Row1.Item("DateOfBirth"), DateTime)
                        ' The birthday label is tested from most to least specific. Same month and
                        ' day gives Birthday Today; same month otherwise gives Birthday This
                        ' Month; the following month gives Birthday Next Month, with the month-1
                        ' test covering the wrap from month 12. All other months leave the cell
                        ' blank.
                        If ld_Date = #1/1/1753# Then
                           lo_Row.Text(li_ItemCount) = ""
                        ElseIf ld_Date.Month = Now.Date.Month And _
                           ld_Date.Day = Now.Date.Day Then
                           lo_Row.Text(li_ItemCount) = "Birthday Today"
                        ElseIf ld_Date.Month = Now.Month Then
                           lo_Row.Text(li_ItemCount) = "Birthday This Month"
                        ElseIf ld_Date.Month = Now.Month + 1 Or _
                           (ld_Date.Month = 1 And Now.Month = 12) Then
                           lo_Row.Text(li_ItemCount) = "Birthday Next Month"
                        Else
                           lo_Row.Text(li_ItemCount) = ""
                        End If

                     ' Phone Numbers
                     Case cEnumB.RpManagementItem.Employee_PhoneHome
                        lo_Row.Text(li_ItemCount) = CStr(lo_Row1.Item("HomePhone"))
                     Case cEnumB.RpManagementItem.Employee_PhoneEmergency
                        lo_Row.Text(li_ItemCount) = CStr(lo_Row1.Item("EmergencyPhone"))
                     Case cEnumB.RpManagementItem.Employee_PhoneMobile
                        lo_Row.Text(li_ItemCount) = CStr(lo_Row1.Item("MobilePhone"))
                     Case cEnumB.RpManagementItem.Employee_NameSpouse
                        lo_Row.Text(li_ItemCount) = CStr(lo_Row1.Item("SpouseName"))
                     Case cEnumB.RpManagementItem.Employee_NameContact
                        lo_Row.Text(li_ItemCount) = CStr(lo_Row1.Item("ContactName"))
                     Case cEnumB.RpManagementItem.Employee_Sex
                        ' Sex is stored as a code. Only M and F are translated; any other value
                        ' prints blank.
                        ls_Temp = CStr(lo_Row1.Item("Sex"))
                        If ls_Temp = "M" Then
                           lo_Row.Text(li_ItemCount) = "Male"
                        ElseIf ls_Temp = "F" Then
                           lo_Row.Text(li_ItemCount) = "Female"
                        Else
                           lo_Row.Text(li_ItemCount) = ""
                        End If
                     Case cEnumB.RpManagementItem.Employee_Race
                        lo_Row.Text(li_ItemCount) = CStr(lo_Row1.Item("Race"))
                     Case cEnumB.RpManagementItem.Employee_Email
                        lo_Row.Text(li_ItemCount) = CStr(lo_Row1.Item("EmailAddress"))
                     Case cEnumB.RpManagementItem.Employee_PayFrequency
                        ' The stored frequency integer is converted to cEnum.Frequency and shown
                        ' through cGenB.FrequencyAsString.
                        lo_Row.Text(li_ItemCount) = cGenB.FrequencyAsString(CType(CInt(lo_Row1.Item("Frequency")), cEnum.Frequency))

                     Case cEnumB.RpManagementItem.Employee_JobTitle
                        lo_Row.Text(li_ItemCount) = CStr(lo_Row1.Item("JobTitle"))
                     Case cEnumB.RpManagementItem.Employee_Badge
                        lo_Row.Text(li_ItemCount) = CStr(lo_Row1.Item("Badge"))

                     Case cEnumB.RpManagementItem.Employee_DateHired
                        ' Hire, rehire, raise, evaluation, termination and retirement dates all
                        ' print in the company date format, or blank for the sentinel literal.
                        ld_Date = CType(lo_Row1.Item("DateHired"), DateTime)
                        If ld_Date = #1/1/1753# Then
                           lo_Row.Text(li_ItemCount) = ""
                        Else
                           lo_Row.Text(li_ItemCount) = Format(ld_Date, go_Company.DateFormat)
                        End If
                     Case cEnumB.RpManagementItem.Employee_PeriodHired
                        ld_Date = CType(lo_Row1.Item("DateHired"), DateTime)
                        If ld_Date = #1/1/1753# Then
                           lo_Row.Text(li_ItemCount) = ""
                        Else
                           ' Period columns show the time elapsed from the stored date to today,
                           ' as built by PeriodAsString.
                           lo_Row.Text(li_ItemCount) = PeriodAsString(ld_Date)
                        End If
                     Case cEnumB.RpManagementItem.Employee_DateRehired
                        ld_Date = CType(lo_Row1.Item("DateRehired"), DateTime)
                        If ld_Date = #1/1/1753# Then
                           lo_Row.Text(li_ItemCount) = ""
                        Else
                           lo_Row.Text(li_ItemCount) = Format(ld_Date, go_Company.DateFormat)
                        End If

                     Case cEnumB.RpManagementItem.Employee_DateLastRaise
                        ld_Date = CType(lo_Row1.Item("DateRaise"), DateTime)
                        If ld_Date = #1/1/1753# Then
                           lo_Row.Text(li_ItemCount) = ""
                        Else
                           lo_Row.Text(li_ItemCount) = Format(ld_Date, go_Company.DateFormat)
                        End If
                     Case cEnumB.RpManagementItem.Employee_PeriodRaise
                        ld_Date = CType(lo_Row1.Item("DateRaise"), DateTime)
                        If ld_Date = #1/1/1753# Then
                           lo_Row.Text(li_ItemCount) = ""
                        Else
                           lo_Row.Text(li_ItemCount) = PeriodAsString(ld_Date)
                        End If

                     Case cEnumB.RpManagementItem.Employee_DateLastEval
                        ld_Date = CType(lo_Row1.Item("DateEval"), DateTime)
                        If ld_Date = #1/1/1753# Then
                           lo_Row.Text(li_ItemCount) = ""
                        Else
                           lo_Row.Text(li_ItemCount) = Format(ld_Date, go_Company.DateFormat)
                        End If
                     Case cEnumB.RpManagementItem.Employee_PeriodEval
                        ld_Date = CType(lo_Row1.Item("DateEval"), DateTime)
                        If ld_Date = #1/1/1753# Then
                           lo_Row.Text(li_ItemCount) = ""
                        Else
                           lo_Row.Text(li_ItemCount) = PeriodAsString(ld_Date)
                        End If

                     Case cEnumB.RpManagementItem.Employee_DateTerminated
                        ld_Date = CType(lo_Row1.Item("DateTerminated"), DateTime)
                        If ld_Date = #1/1/1753# Then
                           lo_Row.Text(li_ItemCount) = ""
                        Else
                           lo_Row.Text(li_ItemCount) = Format(ld_Date, go_Company.DateFormat)
                        End If

                     Case cEnumB.RpManagementItem.Employee_TerminationReason
                        lo_Row.Text(li_ItemCount) = CStr(lo_Row1.Item("TerminationReason"))

                     Case cEnumB.RpManagementItem.Employee_Retirement_Account
                        lo_Row.Text(li_ItemCount) = CStr(lo_Row1.Item("RetireAccount"))
                     Case cEnumB.RpManagementItem.Employee_Retirement_DateEligible
                        ld_Date = CType(lo_Row1.Item("RetireDateEligible"), DateTime)
                        If ld_Date = #1/1/1753# Then
                           lo_Row.Text(li_ItemCount) = ""
                        Else
                           lo_Row.Text(li_ItemCount) = Format(ld_Date, go_Company.DateFormat)
                        End If
                     Case cEnumB.RpManagementItem.Employee_Retirement_DateEnrollment
                        ld_Date = CType(lo_Row1.Item("RetireDateEnrollment"), DateTime)
                        If ld_Date = #1/1/1753# Then
                           lo_Row.Text(li_ItemCount) = ""
                        Else
                           lo_Row.Text(li_ItemCount) = Format(ld_Date, go_Company.DateFormat)
                        End If

                     Case cEnumB.RpManagementItem.Employee_Dp
                        ' Department and job cells show the title that clsCoJob.GetTitle returns
                        ' for the stored id and job type, with one lookup per cell.
                        lo_Row.Text(li_ItemCount) = (clsCoJob.GetTitle(CInt(lo_Row1.Item("IdDp")), cEnum.JobType.Department))
                     Case CInt(cEnumB.RpManagementItem.Employee_J1)
                        lo_Row.Text(li_ItemCount) = (clsCoJob.GetTitle(CInt(lo_Row1.Item("IdJ1")), cEnum.JobType.Job1))
                     Case CInt(cEnumB.RpManagementItem.Employee_J2)
                        lo_Row.Text(li_ItemCount) = (clsCoJob.GetTitle(CInt(lo_Row1.Item("IdJ2")), cEnum.JobType.Job2))
                     Case CInt(cEnumB.RpManagementItem.Employee_J3)
                        lo_Row.Text(li_ItemCount) = (clsCoJob.GetTitle(CInt(lo_Row1.Item("IdJ3")), cEnum.JobType.Job3))

                     ' Items in the Employee_Custom1 to Employee_Custom30 range, and the dummy
                     ' item, write nothing, so those cells stay empty.
                     Case cEnumB.RpManagementItem.Employee_Custom1 To cEnumB.RpManagementItem.Employee_Custom30
                     Case cEnumB.RpManagementItem.Employee_Dummy
                        ' Do nothing
                  End Select

               ' Custom
               Case cEnumB.RpItemFamily.Custom
                  ' A custom cell is fetched with clsEm.GetCustom for this employee's Id and the
                  ' custom field number.
                  lo_Row.Text(li_ItemCount) = clsEm.GetCustom(CInt(lo_Row1.Item("Id")), CInt(lo_RpItem.IdItem))

               ' Income
               Case cEnumB.RpItemFamily.Income
                  ' One query per employee and income item reads the employee's own record for
                  ' that company income. The ids are concatenated into the SQL text, and the
                  ' reader is opened for a single row.
                  lo_Command.CommandText = "SELECT Rate, Basis, Calculation FROM aEmInc WHERE IdEm = " & CStr(lo_Row1.Item("Id")) & " AND IdCoInc = " & CStr(lo_RpItem.IdItem)
                  lo_Reader = lo_Command.ExecuteReader(CommandBehavior.SingleRow)
                  Try
                     ' If the employee has no such income record, Read finds no row, reading
                     ' Calculation throws, and the catch leaves the cell blank. Either way the
                     ' reader is closed afterwards, so the command can run again for the next
                     ' cell.
                     lo_Reader.Read()
                     Select Case CInt(lo_Reader.Item("Calculation"))
                        ' Rate-style calculations show the Rate with two to six decimals; for
                        ' example, 12.5 gives 12.50 and 0.1234567 gives 0.123457. Every other
                        ' calculation shows the Basis with exactly two decimals.
                        Case cEnumB.Income.Rate_Hourly, cEnumB.Income.Rate_Overtime, cEnumB.Income.Rate_Percent, cEnumB.Income.Employer_Matched
                           lo_Row.Text(li_ItemCount) = Format(CDbl(lo_Reader.Item("Rate")), "0.00####")
                        Case Else
                           lo_Row.Text(li_ItemCount) = Format(CDec(lo_Reader.Item("Basis")), "0.00")
                     End Select
                  Catch ex As Exception
                     lo_Row.Text(li_ItemCount) = ""
                  End Try
                  ' An open reader keeps the connection busy, so it must be closed before the same
                  ' command runs the next cell's query.
                  lo_Reader.Close()

               ' Deduction
               Case cEnumB.RpItemFamily.Deduction
                  ' Deductions are looked up the same way, in aEmDed, keyed by employee and
                  ' company deduction id.
                  lo_Command.CommandText = "SELECT Rate, Basis, Calculation FROM aEmDed WHERE IdEm = " & CStr(lo_Row1.Item("Id")) & " AND IdCoDed = " & CStr(lo_RpItem.IdItem)
                  lo_Reader = lo_Command.ExecuteReader(CommandBehavior.SingleRow)
                  Try
                     lo_Reader.Read()
                     Select Case CInt(lo_Reader.Item("Calculation"))
                        ' Percent-based deductions show the Rate, the two deferred types show the
                        ' Basis, and any other calculation leaves the cell blank.
                        Case cEnumB.Deduction.Employee_Contribution_Percent, cEnumB.Deduction.Employer_Contribution_Percent, _
                             cEnumB.Deduction.Employee_ContributionGross_Percent, cEnumB.Deduction.Employer_ContributionGross_Percent, _
                             cEnumB.Deduction.Employer_ContributionMatch_Percent, cEnumB.Deduction.Employer_ContributionSeverance_Percent, _
                             cEnumB.Deduction.Employee_ContributionNet_Percent, cEnumB.Deduction.Employer_ContributionNet_Percent
                           lo_Row.Text(li_ItemCount) = Format(CDbl(lo_Reader.Item("Rate")), "0.00####")
                        Case cEnumB.Deduction.Employee_Contribution_Deferred, cEnumB.Deduction.Employer_Contribution_Deferred
                           lo_Row.Text(li_ItemCount) = Format(CDec(lo_Reader.Item("Basis")), "0.00")
                        Case Else
                           lo_Row.Text(li_ItemCount) = ""
                     End Select
                  Catch ex As Exception
                     lo_Row.Text(li_ItemCount) = ""
                  End Try
                  lo_Reader.Close()

               ' Leave
               Case cEnumB.RpItemFamily.Leave
                  ' Leave cells always show the Rate with two to six decimals; a missing leave
                  ' record leaves the cell blank through the catch.
                  lo_Command.CommandText = "SELECT Rate FROM aEmLv WHERE IdEm = " & CStr(lo_Row1.Item("Id")) & " AND IdCoLv = " & CStr(lo_RpItem.IdItem)
                  lo_Reader = lo_Command.ExecuteReader(CommandBehavior.SingleRow)
                  Try
                     lo_Reader.Read()
                     lo_Row.Text(li_ItemCount) = Format(CDbl(lo_Reader.Item("Rate")), "0.00####")
                  Catch ex As Exception
                     lo_Row.Text(li_ItemCount) = ""
                  End Try
                  lo_Reader.Close()

            End Select

            ' The index advances after every item, including items that wrote nothing, so cells
            ' stay aligned with headings.
            li_ItemCount += 1

         Next

         ' Rows are stored in query order, which is the ORDER BY chosen above.
         mo_RowAL.Add(lo_Row)
      Next
      Cursor.Current = Cursors.Default
      ' An empty result still produces one row, so the printed and exported report shows No Data
      ' in its first column instead of an empty page.
      If mo_RowAL.Count = 0 Then
         lo_Row = New clsRpMN_Management.MnRowType
         lo_Row.Text = New String(CInt(go_RpController.ColumnsPerPage)) {}
         lo_Row.Id = 0
         lo_Row.Text(0) = "No Data"
         mo_RowAL.Add(lo_Row)
      End If
      ' Ends the progress display that was started with the row count.
      fMain.ProgressEnd()

   End Sub
   ''' <summary>
   ''' Builds the 1099 recipient version from table aRc using the same two passes as
   ''' Generate_Management. It adds recipient fields such as FederalEIN, Contract, Account,
   ''' FormType, DistributionCodes and DateStart, and reads compensation and tax items from
   ''' recipient detail tables. Cells are stored at each item's ColNumber instead of at a running
   ''' counter.
   ''' </summary>
   Public Shared Sub Generate_Management_1099()
      ' A separate Reports_Management1099 permission governs this report. If it is refused, the
      ' method returns before the shared lists are recreated.
      If go_Permissions.Checked(cEnumB.UserPermission.Reports_Management1099) Then
         go_RpController.PermissionOK = True
      Else
         go_RpController.EnableFileButton = False
         go_RpController.PermissionOK = False
         Return
      End If

      ' Same reset as the employee report: new lists, then the wait cursor.
      mo_HeadingAL = New ArrayList
      mo_RowAL = New ArrayList
      Cursor.Current = Cursors.WaitCursor
      Dim lo_Command As OleDbCommand
      Dim lo_DataAdapter As OleDbDataAdapter
      Dim lo_Reader As OleDbDataReader
      Dim ls_SQL As String
      Dim ls_Fields As String
      Dim ls_Order As String
      Dim ls_Temp As String
      Dim ln_Age As Integer
      Dim lb_IsFirst As Boolean
      Dim lb_IsFirstName As Boolean
      Dim lb_IsFirstAddress As Boolean
      Dim lb_IsFirstDateOfBirth As Boolean
      Dim lb_IsFirstDateHired As Boolean
      Dim lb_IsFirstDateRaise As Boolean
      Dim lb_IsFirstDateEval As Boolean
      Dim ld_Date As DateTime
      Dim li_RowCount As Integer
      Dim lo_Row As clsRpMN_Management.MnRowType
      Dim lo_Heading As clsRpMN_Management.MnHeadingType
      Dim lo_RpItem As clsRpItem
      Dim lo_CoCustom As clsCoCustom
      Dim lo_Row1 As DataRow
      Dim lo_Table As DataTable
      Dim le_Form1099Type As cEnum.Form1099Type

      ' Each item that adds fields puts a comma in front of them, the first such item included.
      ls_SQL = "SELECT aRc.Id "

      ' Arrange the Heading Items and Build the Columns
      ' If the heading uses multiple fields then
      ' they are combined and displayed in one column

      go_RpController.FillRpItems(True)
      ' The same once-only flags keep the shared name, address and birth date fields from being
      ' selected twice.
      lb_IsFirstName = True
      lb_IsFirstAddress = True
      lb_IsFirstDateOfBirth = True
      lb_IsFirstDateHired = True
      lb_IsFirstDateEval = True
      lb_IsFirstDateRaise = True
      lb_IsFirst = False
      For Each lo_RpItem In go_RpController.RpItemAL

         lo_Heading = New clsRpMN_Management.MnHeadingType
         ' Recipient items reuse the Employee family and the Employee_ values of RpManagementItem,
         ' alongside the Form1099_ items.
         Select Case lo_RpItem.Family

         ' Recipient
         Case cEnumB.RpItemFamily.Employee
            Select Case lo_RpItem.IdItem

            ' Full Name
               Case cEnumB.RpManagementItem.Employee_Name, _
                    cEnumB.RpManagementItem.Employee_Name_Prefix, _
                    cEnumB.RpManagementItem.Employee_Name_Suffix, _
                    cEnumB.RpManagementItem.Employee_Name_First, _
                    cEnumB.RpManagementItem.Employee_Name_Middle, _
                    cEnumB.RpManagementItem.Employee_Name_Last
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  ' Here the comma decision rests on ls_Fields alone, so repeat items only need to
                  ' clear ls_Fields to add nothing.
                  If lb_IsFirstName Then
                     ls_Fields = "Prefix" & ", " & "FirstName" & ", " & "MiddleName" & ", " & "LastName" & ", " & "Suffix"
                     lb_IsFirstName = False
                  Else
                     ls_Fields = ""
                     lb_IsFirst = False
                  End If
                  Select Case lo_RpItem.IdItem
                     Case CInt(cEnumB.RpManagementItem.Employee_Name)
                        lo_Heading.Width = 245
                        lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Name)
                     Case CInt(cEnumB.RpManagementItem.Employee_Name_Last)
                        lo_Heading.Width = 150
                        lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Name_Last)
                     Case CInt(cEnumB.RpManagementItem.Employee_Name_First)
                        lo_Heading.Width = 150
                        lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Name_First)
                     Case CInt(cEnumB.RpManagementItem.Employee_Name_Middle)
                        lo_Heading.Width = 150
                        lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Name_Middle)
                     Case CInt(cEnumB.RpManagementItem.Employee_Name_Prefix)
                        lo_Heading.Width = 60
                        lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Name_Prefix)
                     Case CInt(cEnumB.RpManagementItem.Employee_Name_Suffix)
                        lo_Heading.Width = 60
                        lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Name_Suffix)
                  End Select

               ' Full Address
               Case cEnumB.RpManagementItem.Employee_Address, CInt(cEnumB.RpManagementItem.Employee_Address_Street1), CInt(cEnumB.RpManagementItem.Employee_Address_Street2)
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  lo_Heading.Width = 335
                  If lb_IsFirstAddress Then
                     ' Street1 and Street2 are selected once, for the first of the three address
                     ' items.
                     ls_Fields = "Street1" & ", " & "Street2"
                     lb_IsFirstAddress = False
                  Else
                     ls_Fields = ""
                     lb_IsFirst = False
                  End If
                  Select Case lo_RpItem.IdItem
                     Case CInt(cEnumB.RpManagementItem.Employee_Address)
                        lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Address)
                     Case CInt(cEnumB.RpManagementItem.Employee_Address_Street1)
                        lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Address_Street1)
                     Case CInt(cEnumB.RpManagementItem.Employee_Address_Street2)
                        lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Address_Street2)
                  End Select
               Case CInt(cEnumB.RpManagementItem.Employee_Address_City)
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  lo_Heading.Width = 160
                  lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Address_City)
                  ls_Fields = "City"
               Case CInt(cEnumB.RpManagementItem.Employee_Address_State)
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  lo_Heading.Width = 50
                  lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Address_State)
                  ls_Fields = "State"
               Case CInt(cEnumB.RpManagementItem.Employee_Address_PostalCode)
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  lo_Heading.Width = 110
                  lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Address_PostalCode)
                  ls_Fields = "PostalCode"
               Case CInt(cEnumB.RpManagementItem.Employee_Address_Country)
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  lo_Heading.Width = 150
                  lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Address_Country)
                  ls_Fields = "Country"
               Case CInt(cEnumB.RpManagementItem.Employee_SSAN)
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  lo_Heading.Width = 140
                  lo_Heading.Text = "Social Security"
                  ls_Fields = "SSAN"
               ' FEIN reads the FederalEIN field, which the employee report does not select.
               Case CInt(cEnumB.RpManagementItem.Employee_FEIN)
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  lo_Heading.Width = 100
                  lo_Heading.Text = "FEIN"
                  ls_Fields = "FederalEIN"
               Case CInt(cEnumB.RpManagementItem.Employee_StatusCurrent)
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  lo_Heading.Width = 125
                  lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_StatusCurrent)
                  ls_Fields = "Status"

            ' Birthday
               Case cEnumB.RpManagementItem.Employee_DateOfBirth, CInt(cEnumB.RpManagementItem.Employee_Age), CInt(cEnumB.RpManagementItem.Employee_DateOfBirth_MonthDay), CInt(cEnumB.RpManagementItem.Employee_DateOfBirth_Month)
                  If lb_IsFirstDateOfBirth Then
                     ls_Fields = "DateOfBirth"
                     lb_IsFirstDateOfBirth = False
                  Else
                     ls_Fields = ""
                     lb_IsFirst = False
                  End If
                  Select Case lo_RpItem.IdItem
                     Case CInt(cEnumB.RpManagementItem.Employee_DateOfBirth)
                        lo_Heading.TextAlignment = HorizontalAlignment.Left
                        lo_Heading.Width = 125
                        lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_DateOfBirth)
                     Case CInt(cEnumB.RpManagementItem.Employee_Age)
                        lo_Heading.TextAlignment = HorizontalAlignment.Right
                        lo_Heading.Width = 40
                        lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Age)
                     Case CInt(cEnumB.RpManagementItem.Employee_DateOfBirth_Month)
                        lo_Heading.TextAlignment = HorizontalAlignment.Left
                        lo_Heading.Width = 75
                        lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_DateOfBirth_Month)
                     Case CInt(cEnumB.RpManagementItem.Employee_DateOfBirth_MonthDay)
                        lo_Heading.TextAlignment = HorizontalAlignment.Left
                        lo_Heading.Width = 165
                        lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_DateOfBirth_MonthDay)
                  End Select

               ' Phone Numbers
               Case cEnumB.RpManagementItem.Employee_PhoneHome
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  lo_Heading.Width = 135
                  lo_Heading.Text = "Home"
                  ls_Fields = "HomePhone"
               Case cEnumB.RpManagementItem.Employee_PhoneEmergency
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  lo_Heading.Width = 135
                  lo_Heading.Text = "Emergency"
                  ls_Fields = "EmergencyPhone"
               Case cEnumB.RpManagementItem.Employee_PhoneMobile
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  lo_Heading.Width = 135
                  lo_Heading.Text = "Mobile"
                  ls_Fields = "MobilePhone"
               Case cEnumB.RpManagementItem.Employee_NameSpouse
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  lo_Heading.Width = 135
                  lo_Heading.Text = "Spouse"
                  ls_Fields = "SpouseName"
               Case cEnumB.RpManagementItem.Employee_NameContact
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  lo_Heading.Width = 135
                  lo_Heading.Text = "Contact"
                  ls_Fields = "ContactName"
               Case cEnumB.RpManagementItem.Employee_Race
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  lo_Heading.Width = 135
                  lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Race)
                  ls_Fields = "Race"
               Case cEnumB.RpManagementItem.Employee_Sex
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  lo_Heading.Width = 100
                  lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Sex)
                  ls_Fields = "Sex"
               Case cEnumB.RpManagementItem.Employee_Email
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  lo_Heading.Width = 300
                  lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Email)
                  ls_Fields = "EMailAddress"

               ' Contract and account are plain text fields, shown as stored.
               Case cEnumB.RpManagementItem.Form1099_Contract
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  lo_Heading.Width = 150
                  lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Form1099_Contract)
                  ls_Fields = "Contract"
               Case cEnumB.RpManagementItem.Form1099_Account
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  lo_Heading.Width = 150
                  lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Form1099_Account)
                  ls_Fields = "Account"
               ' Form type is selected as its raw value and shown through
               ' cGenB.Form1099TypeAsString in the row pass.
               Case CInt(cEnumB.RpManagementItem.Form1099_FormType)
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  lo_Heading.Width = 60
                  lo_Heading.Text = "Form"
                  ls_Fields = "FormType"
               Case cEnumB.RpManagementItem.Form1099_Codes
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  lo_Heading.Width = 70
                  lo_Heading.Text = "Codes"
                  ls_Fields = "DistributionCodes"
               Case CInt(cEnumB.RpManagementItem.Form1099_DateStart)
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  lo_Heading.Width = 110
                  lo_Heading.Text = "Start"
                  ls_Fields = "DateStart"
               ' Frequency also selects FormType under the alias FrequencyFormType. The row pass
               ' can therefore find the form type under a fixed name, whether or not the Form item
               ' is also selected, and shows the frequency only for Type1099Misc recipients.
               Case CInt(cEnumB.RpManagementItem.Employee_PayFrequency)
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  lo_Heading.Width = 100
                  lo_Heading.Text = "Frequency"
                  ls_Fields = "Frequency, FormType AS FrequencyFormType"
               Case CInt(cEnumB.RpManagementItem.Employee_DateTerminated)
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  lo_Heading.Width = 110
                  lo_Heading.Text = "Terminated"
                  ls_Fields = "DateTerminated"
               Case CInt(cEnumB.RpManagementItem.Employee_TerminationReason)
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  lo_Heading.Width = 225
                  lo_Heading.Text = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_TerminationReason)
                  ls_Fields = "TerminationReason"
               Case CInt(cEnumB.RpManagementItem.Employee_Dp)
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  lo_Heading.Width = 200
                  lo_Heading.Text = "Department"
                  ls_Fields = "IdDp"
               Case CInt(cEnumB.RpManagementItem.Employee_J1)
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  lo_Heading.Width = 200
                  lo_Heading.Text = "Job Code"
                  ls_Fields = "IdJ1"
               Case CInt(cEnumB.RpManagementItem.Employee_J2)
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  lo_Heading.Width = 200
                  lo_Heading.Text = "Job Class"
                  ls_Fields = "IdJ2"
               Case CInt(cEnumB.RpManagementItem.Employee_J3)
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  lo_Heading.Width = 200
                  lo_Heading.Text = "Job Category"
                  ls_Fields = "IdJ3"
               Case CInt(cEnumB.RpManagementItem.Employee_Dummy)
                  lo_Heading.TextAlignment = HorizontalAlignment.Left
                  lo_Heading.Width = 100
                  lo_Heading.Text = ""
                  ls_Fields = ""
                  lb_IsFirst = False
            End Select

         ' Custom
         Case cEnumB.RpItemFamily.RecipientCustom
            ' Recipient custom fields use the Recipient definition of clsCoCustom for the title
            ' and width, and each cell is read with clsRc.GetCustom.
            lo_CoCustom = New clsCoCustom(cEnumB.EmRc.Recipient, CInt(lo_RpItem.IdItem))
            lo_Heading.TextAlignment = HorizontalAlignment.Left
            lo_Heading.Text = lo_CoCustom.Title
            Select Case lo_CoCustom.FieldType
               Case cEnumB.InputMode.Alpha
                  lo_Heading.Width = 200
               Case Else
                  lo_Heading.Width = 110
            End Select
            ls_Fields = ""
            lb_IsFirst = False

         ' Compensation
         Case cEnumB.RpItemFamily.Compensation
            ' Compensation, tax and withholding amounts add no fields; each cell is queried
            ' separately in the row pass.
            lo_Heading.TextAlignment = HorizontalAlignment.Right
            lo_Heading.Width = 110
            lo_Heading.Text = lo_RpItem.Abbreviation
            ls_Fields = ""
            lb_IsFirst = False

         ' Tax
         Case cEnumB.RpItemFamily.Form1099Tax
            lo_Heading.TextAlignment = HorizontalAlignment.Right
            lo_Heading.Width = 110
            lo_Heading.Text = lo_RpItem.Abbreviation
            ls_Fields = ""
            lb_IsFirst = False

         ' Withholding
         Case cEnumB.RpItemFamily.Form1099Withholding
            lo_Heading.TextAlignment = HorizontalAlignment.Right
            lo_Heading.Width = 110
            lo_Heading.Text = lo_RpItem.Abbreviation
            ls_Fields = ""
            lb_IsFirst = False
         End Select
         ' PrintPage and the export pair cell i with heading i, so the order of this list must
         ' match the ColNumber values that the row pass stores into.
         mo_HeadingAL.Add(lo_Heading)
         ' Comma rule for this version. A comma goes in front of the current item's fields only
         ' when it adds any; items that add no fields add nothing. Example: City then State
         ' gives SELECT aRc.Id , City, State.
         If ls_Fields <> "" Then
            ls_SQL = ls_SQL & ", "
         End If
         lb_IsFirst = True
         ls_SQL = ls_SQL & ls_Fields
      Next

      ' Build Order Clause

      Select Case go_RpController.MiscIntD

      ' MiscIntD is compared directly with the family values here. Recipient sorts break ties by
      ' last, first and middle name, except the first-name sort, which uses first and last name
      ' only.
      Case cEnumB.RpItemFamily.Employee
         Select Case CType(go_RpController.MiscIntC, cEnumB.RpManagementItem)
         Case cEnumB.RpManagementItem.Employee_Name_Last
            ls_Order = "LastName, FirstName, MiddleName"
         Case cEnumB.RpManagementItem.Employee_Name_First
            ls_Order = "FirstName, LastName"
         Case cEnumB.RpManagementItem.Employee_Name_Prefix
            ls_Order = "Prefix, LastName, FirstName, MiddleName"
         Case cEnumB.RpManagementItem.Employee_Name_Suffix
            ls_Order = "Suffix, LastName, FirstName, MiddleName"
         Case cEnumB.RpManagementItem.Employee_Address_City
            ls_Order = "City, LastName, FirstName, MiddleName"
         Case cEnumB.RpManagementItem.Employee_Address_PostalCode
            ls_Order = "PostalCode, LastName, FirstName, MiddleName"
         Case cEnumB.RpManagementItem.Employee_Address_Country
            ls_Order = "Country, LastName, FirstName, MiddleName"
         Case cEnumB.RpManagementItem.Employee_SSAN
            ls_Order = "SSAN, LastName, FirstName, MiddleName"
         Case cEnumB.RpManagementItem.Employee_FEIN
            ls_Order = "FederalEIN, LastName, FirstName, MiddleName"
         Case cEnumB.RpManagementItem.Employee_DateOfBirth
            ls_Order = "DateOfBirth, LastName, FirstName, MiddleName"
         Case cEnumB.RpManagementItem.Employee_Age
            ls_Order = "DateOfBirth DESC, LastName, FirstName, MiddleName"
         Case cEnumB.RpManagementItem.Employee_DateOfBirth_Month
            ls_Order = "DATEPART('m', DateOfBirth), DATEPART('d', DateOfBirth), LastName, FirstName, MiddleName"
         Case cEnumB.RpManagementItem.Employee_PhoneHome
            ls_Order = "HomePhone, LastName, FirstName, MiddleName"
         Case cEnumB.RpManagementItem.Employee_PhoneEmergency
            ls_Order = "EmergencyPhone, LastName, FirstName, MiddleName"
         Case cEnumB.RpManagementItem.Employee_PhoneMobile
            ls_Order = "MobilePhone, LastName, FirstName, MiddleName"
         Case cEnumB.RpManagementItem.Employee_NameSpouse
            ls_Order = "SpouseName, LastName, FirstName, MiddleName"
         Case cEnumB.RpManagementItem.Employee_NameContact
            ls_Order = "ContactName, LastName, FirstName, MiddleName"
         Case cEnumB.RpManagementItem.Employee_Sex
            ls_Order = "Sex, LastName, FirstName, MiddleName"
         Case cEnumB.RpManagementItem.Employee_Race
            ls_Order = "Race, LastName, FirstName, MiddleName"
         Case cEnumB.RpManagementItem.Employee_Email
            ls_Order = "EMailAddress, LastName, FirstName, MiddleName"
         Case cEnumB.RpManagementItem.Employee_PayFrequency
            ls_Order = "Frequency DESC, LastName, FirstName, MiddleName"
         Case cEnumB.RpManagementItem.Form1099_Account
            ls_Order = "Account, LastName, FirstName, MiddleName"
         Case cEnumB.RpManagementItem.Form1099_Contract
            ls_Order = "Contract, LastName, FirstName, MiddleName"
         Case cEnumB.RpManagementItem.Form1099_Codes
            ls_Order = "DistributionCodes, LastName, FirstName, MiddleName"
         Case cEnumB.RpManagementItem.Form1099_DateStart
            ls_Order = "DateStart, LastName, FirstName, MiddleName"
         Case cEnumB.RpManagementItem.Employee_DateTerminated
            ls_Order = "DateTerminated, LastName, FirstName, MiddleName"
         Case cEnumB.RpManagementItem.Employee_TerminationReason
            ls_Order = "TerminationReason, LastName, FirstName, MiddleName"
         Case cEnumB.RpManagementItem.Employee_Dp
            ls_Order = "aDp.ListPosition, LastName, FirstName, MiddleName"
         Case cEnumB.RpManagementItem.Employee_J1
            ls_Order = "aJ1.ListPosition, LastName, FirstName, MiddleName"
         Case cEnumB.RpManagementItem.Employee_J2
            ls_Order = "aJ2.ListPosition, LastName, FirstName, MiddleName"
         Case cEnumB.RpManagementItem.Employee_J3
            ls_Order = "aJ3.ListPosition, LastName, FirstName, MiddleName"
         End Select

      Case cEnumB.RpItemFamily.RecipientCustom
         ' A custom sort uses the column named Custom plus the field number, read from aRcCustom,
         ' which is joined below.
         ls_Order = "Custom" & CStr(go_RpController.MiscIntC)

      End Select

      ' Build Join Clause
      Select Case go_RpController.MiscIntD

      ' As in the employee version, the department table, the job tables and the custom table are
      ' joined only when they are the sort key; LEFT JOIN keeps recipients without a match.
      Case cEnumB.RpItemFamily.Employee
         Select Case CType(go_RpController.MiscIntC, cEnumB.RpManagementItem)
         Case cEnumB.RpManagementItem.Employee_Dp
            ls_SQL = ls_SQL & " FROM aRc LEFT JOIN aDp ON aRc.IdDp = aDp.Id"
         Case cEnumB.RpManagementItem.Employee_J1
            ls_SQL = ls_SQL & " FROM aRc LEFT JOIN aJ1 ON aRc.IdJ1 = aJ1.Id"
         Case cEnumB.RpManagementItem.Employee_J2
            ls_SQL = ls_SQL & " FROM aRc LEFT JOIN aJ2 ON aRc.IdJ2 = aJ2.Id"
         Case cEnumB.RpManagementItem.Employee_J3
            ls_SQL = ls_SQL & " FROM aRc LEFT JOIN aJ3 ON aRc.IdJ3 = aJ3.Id"
         Case Else
            ls_SQL = ls_SQL & " FROM aRc"
         End Select

      Case cEnumB.RpItemFamily.RecipientCustom
         ls_SQL = ls_SQL & " FROM aRc LEFT JOIN aRcCustom ON aRc.Id = aRcCustom.IdRc"

      End Select

      ' BUILD WHERE 

      If (CBool(go_RpController.MiscIntA)) And Not (CBool(go_RpController.MiscIntB)) Then
         ' Same four-way status filter as the employee report, applied to aRc.Status.
         ls_SQL += " WHERE aRc.Status = " & CInt(cEnum.Status.Active)
      ElseIf Not (CBool(go_RpController.MiscIntA)) And (CBool(go_RpController.MiscIntB)) Then
         ls_SQL += " WHERE aRc.Status = " & CInt(cEnum.Status.Terminated)
      ElseIf Not (CBool(go_RpController.MiscIntA)) And Not (CBool(go_RpController.MiscIntB)) Then
         ls_SQL += " WHERE aRc.Status = " & CInt(cEnum.Status.Inactive)
      Else
         ls_SQL += " WHERE (aRc.Status = " & CInt(cEnum.Status.Active) & " OR aRc.Status = " & CInt(cEnum.Status.Terminated) & ")"
      End If

      ' BUILD RESTRICTIONS

      Select Case go_RpController.Identifier
      ' The list and from-to identifiers add no restriction here; only the terminated identifier
      ' filters on a nonzero IsTerminated.
      Case cEnumR.RpIdentifier.Form1099_List
      ' none
      Case cEnumR.RpIdentifier.Form1099_FromTo
      ' none
      Case cEnumR.RpIdentifier.Form1099_Terminated
         ls_SQL += " AND IsTerminated <> 0"

      End Select

      ' ADD ORDER BY
      ls_SQL += (" ORDER BY " & ls_Order)

      ' Same load sequence as the employee report: fill a DataTable on the company connection,
      ' then reuse the command for the per-cell detail queries.
      lo_Command = New OleDbCommand
      lo_Command.Connection = go_Company.Connection
      lo_Command.CommandText = ls_SQL
      lo_DataAdapter = New OleDbDataAdapter
      lo_DataAdapter.SelectCommand = lo_Command
      lo_Table = New DataTable
      lo_DataAdapter.Fill(lo_Table)
      fMain.ProgressStart("Generating Report", lo_Table.Rows.Count)
      li_RowCount = 0
      For Each lo_Row1 In lo_Table.Rows

         li_RowCount = li_RowCount + 1
         fMain.ProgressUpdate(li_RowCount, "")
         lo_Row = New clsRpMN_Management.MnRowType
         ' Cells are addressed by lo_RpItem.ColNumber, so each item's ColNumber must fall within
         ' these ColumnsPerPage + 1 slots. It must also equal the item's position in the heading
         ' list, so that the printed and exported columns line up.
         lo_Row.Text = New String(CInt(go_RpController.ColumnsPerPage)) {}
         For Each lo_RpItem In go_RpController.RpItemAL

            Select Case lo_RpItem.Family

            ' Recipient
            Case cEnumB.RpItemFamily.Employee
               Select Case lo_RpItem.IdItem

               ' Full Name
               Case cEnumB.RpManagementItem.Employee_Name
                  ' The full name follows go_Company.NameFormat exactly as in the employee report.
                  lo_Row.Text(lo_RpItem.ColNumber) = cGen.FormatName(go_Company.NameFormat, CStr(lo_Row1.Item("FirstName")), CStr(lo_Row1.Item("MiddleName")), CStr(lo_Row1.Item("LastName")), CStr(lo_Row1.Item("Prefix")), CStr(lo_Row1.Item("Suffix")))
               Case cEnumB.RpManagementItem.Employee_Name_Prefix
                  lo_Row.Text(lo_RpItem.ColNumber) = CStr(lo_Row1.Item("Prefix"))
               Case cEnumB.RpManagementItem.Employee_Name_First
                  lo_Row.Text(lo_RpItem.ColNumber) = CStr(lo_Row1.Item("FirstName"))
               Case cEnumB.RpManagementItem.Employee_Name_Middle
                  lo_Row.Text(lo_RpItem.ColNumber) = CStr(lo_Row1.Item("MiddleName"))
               Case cEnumB.RpManagementItem.Employee_Name_Last
                  lo_Row.Text(lo_RpItem.ColNumber) = CStr(lo_Row1.Item("LastName"))
               Case cEnumB.RpManagementItem.Employee_Name_Suffix
                  lo_Row.Text(lo_RpItem.ColNumber) = CStr(lo_Row1.Item("Suffix"))

               ' Address
               Case cEnumB.RpManagementItem.Employee_Address_Street1
                  lo_Row.Text(lo_RpItem.ColNumber) = CStr(lo_Row1.Item("Street1"))
               Case cEnumB.RpManagementItem.Employee_Address_Street2
                  lo_Row.Text(lo_RpItem.ColNumber) = CStr(lo_Row1.Item("Street2"))
               Case cEnumB.RpManagementItem.Employee_Address
                  lo_Row.Text(lo_RpItem.ColNumber) = CStr(lo_Row1.Item("Street1"))
                  If CStr(lo_Row1.Item("Street2")).Length > 0 Then
                     lo_Row.Text(lo_RpItem.ColNumber) = lo_Row.Text(lo_RpItem.ColNumber) & ", " & CStr(lo_Row1.Item("Street2"))
                  End If
               Case cEnumB.RpManagementItem.Employee_Address_City
                  lo_Row.Text(lo_RpItem.ColNumber) = CStr(lo_Row1.Item("City"))
               Case cEnumB.RpManagementItem.Employee_Address_State
                  lo_Row.Text(lo_RpItem.ColNumber) = CStr(lo_Row1.Item("State"))
               Case cEnumB.RpManagementItem.Employee_Address_PostalCode
                  lo_Row.Text(lo_RpItem.ColNumber) = CStr(lo_Row1.Item("PostalCode"))
               Case cEnumB.RpManagementItem.Employee_Address_Country
                  lo_Row.Text(lo_RpItem.ColNumber) = CStr(lo_Row1.Item("Country"))
               Case cEnumB.RpManagementItem.Employee_SSAN
                  lo_Row.Text(lo_RpItem.ColNumber) = CStr(lo_Row1.Item("SSAN"))
               Case cEnumB.RpManagementItem.Employee_FEIN
                  lo_Row.Text(lo_RpItem.ColNumber) = CStr(lo_Row1.Item("FederalEIN"))
               Case cEnumB.RpManagementItem.Form1099_FormType
                  ' The stored form type integer becomes text through cGenB.Form1099TypeAsString.
                  lo_Row.Text(lo_RpItem.ColNumber) = cGenB.Form1099TypeAsString(CType(CInt(lo_Row1.Item("FormType")), cEnum.Form1099Type))

               Case cEnumB.RpManagementItem.Employee_StatusCurrent
                  lo_Row.Text(lo_RpItem.ColNumber) = cGenB.StatusAsString(CType(CInt(lo_Row1.Item("Status")), cEnum.Status))

               ' Birthday
               Case cEnumB.RpManagementItem.Employee_DateOfBirth
                  ld_Date = CType(lo_Row1.Item("DateOfBirth"), DateTime)
                  If ld_Date = #1/1/1753# Then
                     lo_Row.Text(lo_RpItem.ColNumber) = ""
                  Else
                     lo_Row.Text(lo_RpItem.ColNumber) = Format(ld_Date, go_Company.DateFormat)
                  End If
               Case cEnumB.RpManagementItem.Employee_Age
                  ld_Date = CType(lo_Row1.Item("DateOfBirth"), DateTime)
                  If ld_Date = #1/1/1753# Then
                     lo_Row.Text(lo_RpItem.ColNumber) = ""
                  Else
                     ' Same age rule as the employee report: the year difference, minus one while
                     ' this year's birthday is still ahead.
                     ln_Age = Now.Year - ld_Date.Year
                     If ld_Date.Month > Now.Month Then
                        ln_Age = ln_Age - 1
                     ElseIf ld_Date.Month = Now.Month AndAlso _
                        ld_Date.Day > Now.Day Then
                        ln_Age = ln_Age - 1
                     End If
                     lo_Row.Text(lo_RpItem.ColNumber) = CStr(ln_Age)
                  End If
               Case cEnumB.RpManagementItem.Employee_DateOfBirth_Month
                  ld_Date = CType(lo_Row1.Item("DateOfBirth"), DateTime)
                  If ld_Date = #1/1/1753# Then
                     lo_Row.Text(lo_RpItem.ColNumber) = ""
                  Else
                     lo_Row.Text(lo_RpItem.ColNumber) = Format(ld_Date, "MMM dd")
                  End If
               Case cEnumB.RpManagementItem.Employee_DateOfBirth_MonthDay
                  ld_Date = CType(lo_Row1.Item("DateOfBirth"), DateTime)
                  ' Birthday labels use the same order of today, this month and next month,
                  ' including the wrap from month 12 to month 1.
                  If ld_Date = #1/1/1753# Then
                     lo_Row.Text(lo_RpItem.ColNumber) = ""
                  ElseIf ld_Date.Month = Now.Date.Month And _
                     ld_Date.Day = Now.Date.Day Then
                     lo_Row.Text(lo_RpItem.ColNumber) = "Birthday Today"
                  ElseIf ld_Date.Month = Now.Month Then
                     lo_Row.Text(lo_RpItem.ColNumber) = "Birthday This Month"
                  ElseIf ld_Date.Month = Now.Month + 1 Or _
                     (ld_Date.Month = 1 And Now.Month = 12) Then
                     lo_Row.Text(lo_RpItem.ColNumber) = "Birthday Next Month"
                  Else
                     lo_Row.Text(lo_RpItem.ColNumber) = ""
                  End If

               ' Phone Numbers
               Case cEnumB.RpManagementItem.Employee_PhoneHome
                  lo_Row.Text(lo_RpItem.ColNumber) = CStr(lo_Row1.Item("HomePhone"))
               Case cEnumB.RpManagementItem.Employee_PhoneEmergency
                  lo_Row.Text(lo_RpItem.ColNumber) = CStr(lo_Row1.Item("EmergencyPhone"))
               Case cEnumB.RpManagementItem.Employee_PhoneMobile
                  lo_Row.Text(lo_RpItem.ColNumber) = CStr(lo_Row1.Item("MobilePhone"))
               Case cEnumB.RpManagementItem.Employee_NameSpouse
                  lo_Row.Text(lo_RpItem.ColNumber) = CStr(lo_Row1.Item("SpouseName"))
               Case cEnumB.RpManagementItem.Employee_NameContact
                  lo_Row.Text(lo_RpItem.ColNumber) = CStr(lo_Row1.Item("ContactName"))
               Case cEnumB.RpManagementItem.Employee_Sex
                  ls_Temp = CStr(lo_Row1.Item("Sex"))
                  If ls_Temp = "M" Then
                     lo_Row.Text(lo_RpItem.ColNumber) = "Male"
                  ElseIf ls_Temp = "F" Then
                     lo_Row.Text(lo_RpItem.ColNumber) = "Female"
                  Else
                     lo_Row.Text(lo_RpItem.ColNumber) = ""
                  End If
               Case cEnumB.RpManagementItem.Employee_Race
                  lo_Row.Text(lo_RpItem.ColNumber) = CStr(lo_Row1.Item("Race"))
               Case cEnumB.RpManagementItem.Employee_Email
                  lo_Row.Text(lo_RpItem.ColNumber) = CStr(lo_Row1.Item("EmailAddress"))
               Case cEnumB.RpManagementItem.Form1099_Account
                  lo_Row.Text(lo_RpItem.ColNumber) = CStr(lo_Row1.Item("Account"))
               Case cEnumB.RpManagementItem.Form1099_Contract
                  lo_Row.Text(lo_RpItem.ColNumber) = CStr(lo_Row1.Item("Contract"))
               Case cEnumB.RpManagementItem.Employee_PayFrequency
                  ' FrequencyFormType is the aliased copy of FormType; recipients with any other
                  ' form type get a blank frequency cell.
                  le_Form1099Type = CType(CInt(lo_Row1.Item("FrequencyFormType")), cEnum.Form1099Type)
                  If le_Form1099Type = cEnum.Form1099Type.Type1099Misc Then
                     lo_Row.Text(lo_RpItem.ColNumber) = cGenB.FrequencyAsString(CType(CInt(lo_Row1.Item("Frequency")), cEnum.Frequency))
                  Else
                     lo_Row.Text(lo_RpItem.ColNumber) = ""
                  End If
               Case cEnumB.RpManagementItem.Form1099_Codes
                  lo_Row.Text(lo_RpItem.ColNumber) = CStr(lo_Row1.Item("DistributionCodes"))
               Case cEnumB.RpManagementItem.Form1099_DateStart
                  ld_Date = CType(lo_Row1.Item("DateStart"), DateTime)
                  ' A start date equal to the sentinel literal prints blank, as with the other
                  ' dates.
                  If ld_Date = #1/1/1753# Then
                     lo_Row.Text(lo_RpItem.ColNumber) = ""
                  Else
                     lo_Row.Text(lo_RpItem.ColNumber) = Format(ld_Date, go_Company.DateFormat)
                  End If

               Case cEnumB.RpManagementItem.Employee_DateTerminated
                  ld_Date = CType(lo_Row1.Item("DateTerminated"), DateTime)
                  If ld_Date = #1/1/1753# Then
                     lo_Row.Text(lo_RpItem.ColNumber) = ""
                  Else
                     lo_Row.Text(lo_RpItem.ColNumber) = Format(ld_Date, go_Company.DateFormat)
                  End If

               Case cEnumB.RpManagementItem.Employee_TerminationReason
                  lo_Row.Text(lo_RpItem.ColNumber) = CStr(lo_Row1.Item("TerminationReason"))

               Case cEnumB.RpManagementItem.Employee_Dp
                  ' Department and job titles are looked up per cell by id and job type, as in the
                  ' employee report.
                  lo_Row.Text(lo_RpItem.ColNumber) = (clsCoJob.GetTitle(CInt(lo_Row1.Item("IdDp")), cEnum.JobType.Department))
               Case cEnumB.RpManagementItem.Employee_J1
                  lo_Row.Text(lo_RpItem.ColNumber) = (clsCoJob.GetTitle(CInt(lo_Row1.Item("IdJ1")), cEnum.JobType.Job1))
               Case cEnumB.RpManagementItem.Employee_J2
                  lo_Row.Text(lo_RpItem.ColNumber) = (clsCoJob.GetTitle(CInt(lo_Row1.Item("IdJ2")), cEnum.JobType.Job2))
               Case cEnumB.RpManagementItem.Employee_J3
                  lo_Row.Text(lo_RpItem.ColNumber) = (clsCoJob.GetTitle(CInt(lo_Row1.Item("IdJ3")), cEnum.JobType.Job3))

               ' Custom-range and dummy items write nothing, so their cells stay empty.
               Case cEnumB.RpManagementItem.Employee_Custom1 To cEnumB.RpManagementItem.Employee_Custom30
               Case cEnumB.RpManagementItem.Employee_Dummy
                  ' Do nothing
               End Select

            ' Custom
            Case cEnumB.RpItemFamily.RecipientCustom
               ' IdItem is passed directly to clsRc.GetCustom together with this recipient's Id.
               lo_Row.Text(lo_RpItem.ColNumber) = clsRc.GetCustom(CInt(lo_Row1.Item("Id")), lo_RpItem.IdItem)

            ' Compensation
            Case cEnumB.RpItemFamily.Compensation
               ' Reads the recipient's own compensation record by recipient id and company
               ' compensation id. A missing row makes the field read throw, and the catch leaves
               ' the cell blank.
               lo_Command.CommandText = "SELECT Rate, Basis, Calculation FROM aRcCmp WHERE IdRc = " & CStr(lo_Row1.Item("Id")) & " AND IdCoCmp = " & CStr(lo_RpItem.IdItem)
               lo_Reader = lo_Command.ExecuteReader(CommandBehavior.SingleRow)
               Try
                  lo_Reader.Read()
                  Select Case CInt(lo_Reader.Item("Calculation"))
                  ' Rate, percent and exempt calculations show the Rate with two to six decimals.
                  ' All other calculations show the Basis with two decimals; for example, 1500
                  ' gives 1500.00.
                  Case cEnumB.FormBox1099Misc.Amount_Rate, cEnumB.FormBox1099Misc.Amount_Percent, cEnumB.FormBox1099Misc.Amount_Exempt
                     lo_Row.Text(lo_RpItem.ColNumber) = Format(CDbl(lo_Reader.Item("Rate")), "0.00####")
                  Case Else
                     lo_Row.Text(lo_RpItem.ColNumber) = Format(CDec(lo_Reader.Item("Basis")), "0.00")
                  End Select
               Catch ex As Exception
                  lo_Row.Text(lo_RpItem.ColNumber) = ""
               End Try
               lo_Reader.Close()

            ' Tax and Withholding
            Case cEnumB.RpItemFamily.Form1099Tax, cEnumB.RpItemFamily.Form1099Withholding
               ' Tax and withholding items share one lookup in aRcTax, keyed by the recipient and
               ' the company tax id.
               lo_Command.CommandText = "SELECT Rate, Basis, Calculation FROM aRcTax WHERE IdRc = " & CStr(lo_Row1.Item("Id")) & " AND IdCoTax = " & CStr(lo_RpItem.IdItem)
               lo_Reader = lo_Command.ExecuteReader(CommandBehavior.SingleRow)
               Try
                  lo_Reader.Read()
                  Select Case CInt(lo_Reader.Item("Calculation"))
                  ' Federal and state rate calculations show the Rate, fixed ones show the Basis,
                  ' and any other calculation leaves the cell blank.
                  Case cEnumB.FormBoxTax.Rate_Federal, cEnumB.FormBoxTax.Rate_State
                     lo_Row.Text(lo_RpItem.ColNumber) = Format(CDbl(lo_Reader.Item("Rate")), "0.00####")
                  Case cEnumB.FormBoxTax.Fixed_Federal, cEnumB.FormBoxTax.Fixed_State
                     lo_Row.Text(lo_RpItem.ColNumber) = Format(CDec(lo_Reader.Item("Basis")), "0.00")
                  Case Else
                     lo_Row.Text(lo_RpItem.ColNumber) = ""
                  End Select
               Catch ex As Exception
                  lo_Row.Text(lo_RpItem.ColNumber) = ""
               End Try
               ' The reader must be closed before the same command and connection run the next
               ' item's query.
               lo_Reader.Close()

            End Select
         Next

         mo_RowAL.Add(lo_Row)

      Next
      Cursor.Current = Cursors.Default
      ' The No Data row fills only the first cell; the other columns remain empty.
      If mo_RowAL.Count = 0 Then
         lo_Row = New clsRpMN_Management.MnRowType
         lo_Row.Text = New String(CInt(go_RpController.ColumnsPerPage)) {}
         lo_Row.Id = 0
         lo_Row.Text(0) = "No Data"
         mo_RowAL.Add(lo_Row)
      End If
      fMain.ProgressEnd()

   End Sub

   ''' <summary>
   ''' Returns the time from ad_Date to today as years, months and days, skipping zero parts and
   ''' joining the rest with commas. A future date or the sentinel literal gives an empty string.
   ''' Only the two period columns of the employee report call it, and they have already tested for
   ''' the sentinel themselves.
   ''' </summary>
   Private Shared Function PeriodAsString(ByVal ad_Date As Date) As String
      Dim ln_Days As Integer
      Dim ln_Months As Integer
      Dim ln_Years As Integer
      Dim ls_Result As String

      If (Now.Date < ad_Date) Or _
         (ad_Date = #1/1/1753#) Then
         Return ""
      End If
      ' Years and months start as plain differences of the calendar fields, and a negative month
      ' count borrows one year. For example, start month 5 and current month 3 give -2, which
      ' becomes 10 months and one year less.
      ln_Years = Now.Date.Year - ad_Date.Year
      ln_Months = Now.Date.Month - ad_Date.Month
      If ln_Months < 0 Then
         ln_Years -= 1
         ln_Months += 12
      End If
      ' A negative day count borrows a month and adds a flat 30 days, whatever the month's real
      ' length; that borrow can push months below zero and take another year. Trace: today day 10
      ' of month 3, start day 25 of month 5 two years earlier: 2 years becomes 1 year and 10
      ' months, days -15 becomes 15 with 9 months, giving 1 Year, 9 Months, 15 Days.
      ln_Days = Now.Date.Day - ad_Date.Day
      If ln_Days < 0 Then
         ln_Months -= 1
         If ln_Months < 0 Then
            ln_Years -= 1
            ln_Months += 12
         End If
         ln_Days += 30
      End If
      ' Each part is written only when positive, in the singular for exactly 1, with a comma only
      ' when a later part follows. For example, 2 years, 0 months and 3 days gives 2 Years, 3
      ' Days. When all three counts are zero, nothing is appended.
      If ln_Years > 0 Then
         ls_Result = CStr(ln_Years)
         If ln_Years = 1 Then
            ls_Result += " Year"
         Else
            ls_Result += " Years"
         End If
         If ln_Months > 0 Or _
            ln_Days > 0 Then
            ls_Result += ", "
         End If
      End If
      If ln_Months > 0 Then
         ls_Result += CStr(ln_Months)
         If ln_Months = 1 Then
            ls_Result += " Month"
         Else
            ls_Result += " Months"
         End If
         If ln_Days > 0 Then
            ls_Result += ", "
         End If
      End If
      If ln_Days > 0 Then
         ls_Result += CStr(ln_Days)
         If ln_Days = 1 Then
            ls_Result += " Day"
         Else
            ls_Result += " Days"
         End If
      End If
      Return ls_Result

   End Function

   ''' <summary>
   ''' Draws one page of the report from the shared lists and is meant to run once per page. The
   ''' controller's PrintIndex carries the next row between calls, and the method sets HasMorePages
   ''' when the page fills before the rows run out. In measuring mode it records the first row of
   ''' each page in FirstIndex, so that a later pass can stop at page ToPage.
   ''' </summary>
   Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

      Dim lo_Font As System.Drawing.Font
      Dim lo_FontBold As System.Drawing.Font
      Dim lo_Brush As System.Drawing.Brush
      Dim lo_Pen As System.Drawing.Pen

      Dim lo_Heading As clsRpMN_Management.MnHeadingType
      Dim lo_Row As clsRpMN_Management.MnRowType
      Dim mn_RowHeight As Integer
      Dim mn_LineHeight As Integer
      Dim x As Single
      Dim y As Single
      Dim ls_Data As String
      Dim ln_PageTop As Single
      Dim ln_CharWidth As Single
      ' Holds each column's x position for indexes 0 to 35, so the heading list may have at most
      ' 36 entries. For left-aligned columns the position is the left edge; for right-aligned
      ' columns it is the right edge minus 5, where the text ends.
      Dim ln_ColLeft(35) As Single
      Dim i As Integer

      ' When generation was refused for lack of permission, only the standard page heading and the
      ' no-permission notice are drawn, and the method returns before HasMorePages is touched.
      If Not go_RpController.PermissionOK Then
         ln_PageTop = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, "")
         clsRpSupport.NoPermission(PArgs, ln_PageTop)
         Return
      End If

      ' INITIALIZE
      lo_FontBold = go_RpController.HeadingFont
      lo_Font = go_RpController.BodyFont
      ' The brush and pen are created for each page and disposed at the end of it.
      lo_Brush = New SolidBrush(Color.Black)
      lo_Pen = New Pen(Color.Black)
      ' Heading lines are spaced by the bold font's height and data rows by the body font's
      ' height, both measured on this page's Graphics.
      mn_LineHeight = CInt(lo_FontBold.GetHeight(PArgs.Graphics))
      mn_RowHeight = CInt(lo_Font.GetHeight(PArgs.Graphics))
      ln_ColLeft(0) = go_RpController.PageLeft
      x = go_RpController.PageLeft
      ' This is one unit of heading Width: the bold width of ten digits divided by 100, a tenth of
      ' an average digit. A column 110 wide therefore spans about eleven digits.
      ln_CharWidth = PArgs.Graphics.MeasureString("0123456789", lo_FontBold).Width / 100.0!

      ' IF NOT MORE DATA THEN GET OUT
      PArgs.HasMorePages = False

      ' CHECK IF THERE IS MORE DATA TO PRINT ON CURRENT PAGE

      If go_RpController.PrintIndex <= (mo_RowAL.Count - 1) Then

         ' A page is started only while rows remain. PageNumber counts every page drawn; while
         ' measuring, TotalPages also counts pages, and FirstIndex stores the row index at which
         ' each page begins.
         go_RpController.PageNumber += 1
         If go_RpController.MeasurePages Then
            go_RpController.TotalPages += 1
            go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
         End If

         'PRINT HEADING

         If go_RpController.Identifier = cEnumR.RpIdentifier.Employee_Management_FromTo Then
            ' Only the from-to employee report puts the controller's DateString into the page
            ' heading; other reports pass an empty subtitle.
            ln_PageTop = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
         Else
            ln_PageTop = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, "")
         End If
         ' clsRpSupport.Heading returns the vertical position below the page heading, and 10 more
         ' units of space come before the column titles.
         ln_PageTop = ln_PageTop + 10.0!

         'PRINT COLUMN HEADINGS

         With PArgs.Graphics
            ' Column positions are laid out left to right from PageLeft, each advancing by Width
            ' times the digit unit, and are recomputed on every page.
            For i = 0 To mo_HeadingAL.Count - 1
               lo_Heading = CType(mo_HeadingAL.Item(i), MnHeadingType)
               ls_Data = lo_Heading.Text
               ln_ColLeft(i) = x
               x = x + lo_Heading.Width * ln_CharWidth
               If lo_Heading.TextAlignment = HorizontalAlignment.Right Then
                  ' A right-aligned column records its right edge minus 5 as its position. Both
                  ' the title and every cell are drawn to end there, and the underline runs back
                  ' from that point across the column width minus 5.
                  ln_ColLeft(i) = x - 5.0!
                  y = ln_ColLeft(i) - .MeasureString(lo_Heading.Text, lo_FontBold).Width
                  .DrawString(ls_Data, lo_FontBold, lo_Brush, y, ln_PageTop)
                  .DrawLine(lo_Pen, ln_ColLeft(i) - (lo_Heading.Width * ln_CharWidth - 5.0!), ln_PageTop + mn_LineHeight, ln_ColLeft(i), ln_PageTop + mn_LineHeight)
               Else
                  y = ln_ColLeft(i)
                  .DrawString(ls_Data, lo_FontBold, lo_Brush, y, ln_PageTop)
                  ' A left-aligned title starts at the column's left edge and is underlined to 10
                  ' units short of the next column.
                  .DrawLine(lo_Pen, ln_ColLeft(i), ln_PageTop + mn_LineHeight, x - 10.0!, ln_PageTop + mn_LineHeight)
               End If
            Next
            ' Adds a third of a heading line as a gap; the first data row then moves down by a
            ' full row height before it is drawn.
            ln_PageTop = ln_PageTop + CSng(mn_LineHeight / 3)

            'PRINT DATA AREA

            While go_RpController.PrintIndex <= (mo_RowAL.Count - 1)
               ' Rows continue from the controller's PrintIndex, which persists between PrintPage
               ' calls, so each page resumes where the previous one stopped.
               lo_Row = CType(mo_RowAL.Item(go_RpController.PrintIndex), MnRowType)
               ln_PageTop = ln_PageTop + mn_RowHeight
               For i = 0 To mo_HeadingAL.Count - 1
                  lo_Heading = CType(mo_HeadingAL.Item(i), MnHeadingType)
                  ' Cell i is paired with heading i, so every row array must have at least as many
                  ' slots as there are headings.
                  ls_Data = lo_Row.Text(i)
                  If lo_Heading.TextAlignment = HorizontalAlignment.Right Then
                     ' Right-aligned cells start at the column position minus the text's measured
                     ' width, so numbers line up on their right edge.
                     y = ln_ColLeft(i) - .MeasureString(ls_Data, lo_Font).Width
                     .DrawString(ls_Data, lo_Font, lo_Brush, y, ln_PageTop)
                  Else
                     y = ln_ColLeft(i)
                     .DrawString(ls_Data, lo_Font, lo_Brush, y, ln_PageTop)
                  End If
               Next
               ' A row counts as printed as soon as it is drawn, before the page-end test, so the
               ' row that crosses the limit is not repeated on the next page.
               go_RpController.PrintIndex += 1
               ' The page ends once the vertical position passes 75 units above the controller's
               ' PageBottom; the row just drawn stays on this page.
               If ln_PageTop > go_RpController.PageBottom - 75.0! Then ' arbitrary adjustment
                  ' CHECK IF PAGE NEEDS TO BE DISPLAYED AGAIN

                  If Not go_RpController.MeasurePages AndAlso _
                     go_RpController.PrintIndex > go_RpController.FirstIndex(go_RpController.ToPage) Then
                     ' Outside measuring mode, printing stops once PrintIndex passes the first row
                     ' recorded for page ToPage, so no pages after it are produced.
                     PArgs.HasMorePages = False
                     Exit While
                  End If

                  ' PAGE ENDED BUT NOT DATA
                  PArgs.HasMorePages = True
                  ' Otherwise rows remain, so the print framework is asked for another page and
                  ' will call PrintPage again.
                  Exit While
               End If
            End While

         End With

      End If

      ' Only the brush and pen created here are disposed; the fonts come from the controller and
      ' are left as they are.
      lo_Brush.Dispose()
      lo_Pen.Dispose()

   End Sub
   ''' <summary>
   ''' Opens the frmRpToFile dialog modally and returns when the dialog closes.
   ''' </summary>
   Public Shared Sub SendToFile()
      Dim lfrm_SendToFile As New frmRpToFile

      lfrm_SendToFile.ShowDialog()
   End Sub
   ''' <summary>
   ''' Writes the generated headings and rows to a text file, using the settings that clsRpFile
   ''' holds for the current report identifier. Those settings cover optional double quotes around
   ''' each field, the delimiter and an optional heading line. It reads the same shared lists as
   ''' PrintPage, so a generate method must have run first.
   ''' </summary>
   Public Shared Sub SendToFile_Text()

      Dim lb_FirstTime As Boolean
      Dim ls_Quote As String
      Dim ls_Delimiter As String
      Dim ls_Data As String
      Dim i As Integer
      Dim j As Integer
      Dim lo_Row As clsRpMN_Management.MnRowType
      Dim lo_Heading As clsRpMN_Management.MnHeadingType
      Dim lo_File As New clsRpFile(go_RpController.Identifier)
      Dim lstrm_File As IO.StreamWriter

      ' Chr(34) is the double quote; when the quote option is on, it is written before and after
      ' every field, headings included.
      If lo_File.OptionQuotes Then
         ls_Quote = Chr(34)
      Else
         ls_Quote = ""
      End If
      ' Tab, comma, semicolon or space separates the fields; any other delimiter setting writes
      ' the fields back to back with nothing between them.
      Select Case lo_File.Delimiter
         Case cEnumB.RpDelimiter.Tab : ls_Delimiter = Chr(9)
         Case cEnumB.RpDelimiter.Comma : ls_Delimiter = Chr(44)
         Case cEnumB.RpDelimiter.Semicolon : ls_Delimiter = Chr(59)
         Case cEnumB.RpDelimiter.Space : ls_Delimiter = Chr(32)
         Case Else : ls_Delimiter = ""
      End Select
      ' The StreamWriter opens the path from clsRpFile's FileSpec, replacing any existing file
      ' there, and stays open until every line has been written.
      lstrm_File = New IO.StreamWriter(lo_File.FileSpec)

      If lo_File.OptionHeading Then
         ' lb_FirstTime starts False and becomes True after the first field, so a delimiter
         ' precedes every field except the first. With commas and quotes, a heading line reads
         ' "Name","City".
         lb_FirstTime = False
         For i = 0 To mo_HeadingAL.Count - 1
            lo_Heading = CType(mo_HeadingAL.Item(i), clsRpMN_Management.MnHeadingType)
            If lb_FirstTime Then
               lstrm_File.Write(ls_Delimiter)
            Else
               lb_FirstTime = True
            End If
            lstrm_File.Write(ls_Quote)
            lstrm_File.Write(lo_Heading.Text)
            lstrm_File.Write(ls_Quote)
         Next
         lstrm_File.WriteLine("")
      End If

      ' Each row is written with one field per heading, so cells beyond the heading count are
      ' never exported. Empty or unassigned cells produce an empty field between delimiters.
      For j = 0 To mo_RowAL.Count - 1
         lo_Row = CType(mo_RowAL.Item(j), clsRpMN_Management.MnRowType)
         lb_FirstTime = False
         For i = 0 To mo_HeadingAL.Count - 1
            lo_Heading = CType(mo_HeadingAL.Item(i), clsRpMN_Management.MnHeadingType)
            ls_Data = lo_Row.Text(i)
            If lb_FirstTime Then
               lstrm_File.Write(ls_Delimiter)
            Else
               lb_FirstTime = True
            End If
            lstrm_File.Write(ls_Quote)
            lstrm_File.Write(ls_Data)
            lstrm_File.Write(ls_Quote)
         Next
         lstrm_File.WriteLine("")
      Next
      ' Closing the writer flushes the buffered text to the file before the success message is
      ' shown.
      lstrm_File.Close()
      ls_Data = "The report file has been created successfully."
      MessageBox.Show(ls_Data, "Report to File", MessageBoxButtons.OK, MessageBoxIcon.Information)
   End Sub
End Class
