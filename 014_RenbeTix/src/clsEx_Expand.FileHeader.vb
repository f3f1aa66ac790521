' Writes the heading for one export column, named by a "code:position" string, either into the
' fixed-width line buffer ms_Line or as a quoted, delimited entry on mo_Stream. GetFileHeader maps
' each field code it knows to a fixed caption. For any other code it takes a custom description
' abbreviation, picked by whether the payroll or the 1099 export is active. The output mode,
' padding width, quote and delimiter strings, the line buffer, the stream and the two export flags
' are all shared class fields, so they must be set before any call. Each call handles exactly one
' field and adds at most one heading.
#Region "Imports"
Imports System.Text
Imports RenbeTix.Support
#End Region 'Imports

Partial Public Class clsEx_Expand

#Region "Variables"
#End Region 'Variables

#Region "Private Subs and Functions"
#Region "Format Headers"
  ''' <summary>
  ''' Parses as_ItemHeader as "code:position" and emits the caption for that code. For example,
  ''' "5:12" gives code 5, which the case comment marks as Rate, and position 12. In fixed-width
  ''' mode "Rate" goes in at index 12; in delimited mode it is written as the next quoted entry.
  ''' Nothing is returned; all output goes through the shared ms_Line or mo_Stream.
  ''' </summary>
  Private Shared Sub GetFileHeader(ByVal as_ItemHeader As String)
    ' Tracks whether a fixed caption was produced. The custom-description fallback below runs only
    ' while this stays False. A new fixed case that does not set it True would, in payroll or 1099
    ' mode, also reach that fallback and emit a second, empty heading for the same field.
    Dim lb_Add As Boolean = False
    Dim ls_Header As String
    ' Splitting on the colon means input with no colon leaves a single element, so reading index 1
    ' below throws. Any text after a second colon is ignored.
    Dim ls_Value As String() = as_ItemHeader.Split(":"c)
    ' CType from String to an enum goes through a numeric conversion, so the code part must be
    ' numeric text or the cast throws. A number that matches no member is still accepted and just
    ' matches none of the fixed cases below.
    Dim li_Code As cEnumB.ppExpandExport = CType(ls_Value(0), cEnumB.ppExpandExport)
    ' Zero-based insert index into ms_Line, used only in fixed-width mode. In delimited mode the
    ' column order comes purely from the order of calls, and this value has no effect.
    Dim li_Pos As Integer = CInt(ls_Value(1))
    'Fill the area before the desc
    If mb_UseFixedWidth Then
      ' The padding count is mi_MaxRecord minus the position. For example, a max of 40 and a
      ' position of 12 insert 28 spaces at index 12. A position equal to or beyond the max inserts
      ' nothing. The padding goes in on every fixed-width call, even when no caption follows.
      If mi_MaxRecord - li_Pos > 0 Then
        ' The caption is later inserted at this same index, which pushes these spaces to the
        ' right. So in the 40/12 example the caption starts at index 12 and the 28 spaces follow
        ' it.
        ms_Line.Insert(li_Pos, New String(" "c, (mi_MaxRecord - li_Pos)))
      End If
    End If

    'These value are now name alias
    Select Case li_Code
      ' Every branch follows one pattern: in fixed-width mode insert the caption at li_Pos,
      ' otherwise write it wrapped in ms_Quotes and followed by ms_Delimiter. With a double quote
      ' and a comma configured, this branch writes "Pay Date", and the next heading follows
      ' straight after. Every delimited heading, the last included, therefore ends with the
      ' delimiter.
      Case cEnumB.ppExpandExport.Pay_Date '1
        ls_Header = "Pay Date"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          ' The stream is written immediately, so in delimited mode the headings appear in exactly
          ' the order the calls are made.
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
        lb_Add = True
      Case cEnumB.ppExpandExport.Pay_Item '2
        lb_Add = True
        ls_Header = "Pay Item"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
      Case cEnumB.ppExpandExport.Hours '3
        lb_Add = True
        ls_Header = "Hours"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
      Case cEnumB.ppExpandExport.Pcs
        lb_Add = True
        ls_Header = "Pcs"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
      Case cEnumB.ppExpandExport.Rate '5
        lb_Add = True
        ls_Header = "Rate"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
      Case cEnumB.ppExpandExport.Debit '6
        lb_Add = True
        ls_Header = "Debit"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
      Case cEnumB.ppExpandExport.Credit '7
        lb_Add = True
        ls_Header = "Credit"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If

      ' Shares the caption "Credit" with the plain Credit field, so an export holding both has two
      ' columns with the same heading.
      Case cEnumB.ppExpandExport.Credit_With_Name '8
        ls_Header = "Credit"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
        lb_Add = True
      ' One combined column gets the single caption "Debit/Credit", unlike the separate Debit and
      ' Credit columns above.
      Case cEnumB.ppExpandExport.DC '9
        ls_Header = "Debit/Credit"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
        lb_Add = True

      ' The description and code variants of the department both produce "Dept", so the heading
      ' does not show which of the two a column holds.
      Case cEnumB.ppExpandExport.Job_Depar '200 Description
        lb_Add = True
        ls_Header = "Dept"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
      Case cEnumB.ppExpandExport.J_Dept_Code '201 Code
        lb_Add = True
        ls_Header = "Dept"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If

      ' Job_Class and J_Class_Code both produce "Code", as the case comments note.
      Case cEnumB.ppExpandExport.Job_Class '202 Code
        lb_Add = True
        ls_Header = "Code"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
      Case cEnumB.ppExpandExport.J_Class_Code '203 Code
        lb_Add = True
        ls_Header = "Code"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If

      ' Job_Type and J_Type_Code both produce "Class", so the type fields are headed "Class" while
      ' the class fields above are headed "Code".
      Case cEnumB.ppExpandExport.Job_Type '204 Class
        ls_Header = "Class"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
        lb_Add = True
      Case cEnumB.ppExpandExport.J_Type_Code '205 Class
        ls_Header = "Class"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
        lb_Add = True

      ' J_Category and J_Category_Code both produce "Category", just as the department and class
      ' pairs share one heading each.
      Case cEnumB.ppExpandExport.J_Category
        lb_Add = True
        ls_Header = "Category"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
      Case cEnumB.ppExpandExport.J_Category_Code
        lb_Add = True
        ls_Header = "Category"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If

      Case cEnumB.ppExpandExport.GL_Acct '10
        lb_Add = True
        ls_Header = "GL Account"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
      ' The caption is abbreviated to "Chk Num", which helps keep fixed-width headings short.
      Case cEnumB.ppExpandExport.Check_Num '11
        lb_Add = True
        ls_Header = "Chk Num"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If

      Case cEnumB.ppExpandExport.Frequency '14
        lb_Add = True
        ls_Header = "Frequency"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
      ' The heading for this field is "Weeks", not a name built from the enum member.
      Case cEnumB.ppExpandExport.Bonus_Week '15
        ls_Header = "Weeks"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
        lb_Add = True

      ' Begin_Date is headed "Begin Date" while W_Begin_Date below is headed "Start Date".
      ' End_Date and W_End_Date, however, both produce "End Date".
      Case cEnumB.ppExpandExport.Begin_Date '12
        ls_Header = "Begin Date"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
        lb_Add = True
      Case cEnumB.ppExpandExport.End_Date '13
        ls_Header = "End Date"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
        lb_Add = True
        lb_Add = True
      Case cEnumB.ppExpandExport.W_Begin_Date
        ls_Header = "Start Date"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
        lb_Add = True
      Case cEnumB.ppExpandExport.W_End_Date
        ls_Header = "End Date"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
        lb_Add = True
      Case cEnumB.ppExpandExport.Sys_Date
        ls_Header = "Sys Date"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
        lb_Add = True

      ' Record, Record_EOR and Record_SOR produce "Record", "EOR" and "SOR" respectively.
      Case cEnumB.ppExpandExport.Record '16
        lb_Add = True
        ls_Header = "Record"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
      Case cEnumB.ppExpandExport.Record_EOR
        lb_Add = True
        ls_Header = "EOR"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
      Case cEnumB.ppExpandExport.Record_SOR
        lb_Add = True
        ls_Header = "SOR"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If

        '*********** From Std GEMS
      Case cEnumB.ppExpandExport.FullName '100
        ' Full, first, middle and last name each get their own short caption, so one export can
        ' carry both the full name and its parts.
        ls_Header = "Name"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
        lb_Add = True
      Case cEnumB.ppExpandExport.FirstName '101
        ls_Header = "First"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
        lb_Add = True
      ' The caption emitted is "Middle", because the second assignment replaces "Middle Name"
      ' before anything is written.
      Case cEnumB.ppExpandExport.MiddleName '102
        lb_Add = True
        ls_Header = "Middle Name"
        ls_Header = "Middle"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
      Case cEnumB.ppExpandExport.MInitial
        lb_Add = True
        ls_Header = "M Initial"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
      Case cEnumB.ppExpandExport.LastName '104
        lb_Add = True
        ' The last-name heading depends on go_Program.ProgramMode: Gems gives "Last" and Gems_N06
        ' gives "Last/Company". Any other mode matches neither case, so no caption is assigned
        ' here before it is inserted or written.
        Select Case go_Program.ProgramMode
          Case cEnum.ProgramMode.Gems
            ls_Header = "Last"
          Case cEnum.ProgramMode.Gems_N06
            ls_Header = "Last/Company"
        End Select
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
      Case cEnumB.ppExpandExport.Suffix '105
        lb_Add = True
        ls_Header = "Suffix"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
      ' All three address lines produce the same "Address" heading, so they are told apart only by
      ' their position.
      Case cEnumB.ppExpandExport.MAddress1 '106
        ls_Header = "Address"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
        lb_Add = True
      Case cEnumB.ppExpandExport.MAddress2 '107
        ls_Header = "Address"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
        lb_Add = True
      Case cEnumB.ppExpandExport.MAddress3 '108
        ls_Header = "Address"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
        lb_Add = True
      Case cEnumB.ppExpandExport.MCity '109
        ls_Header = "City"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
        lb_Add = True
      Case cEnumB.ppExpandExport.MState '110
        ls_Header = "State"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
        lb_Add = True
      Case cEnumB.ppExpandExport.MPostal '111
        ls_Header = "Postal"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
        lb_Add = True
      ' One combined column gets the caption "City State Zip", separate from the individual City,
      ' State and Postal columns.
      Case cEnumB.ppExpandExport.CityStateZip '112
        ls_Header = "City State Zip"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
        lb_Add = True
      Case cEnumB.ppExpandExport.Country
        ls_Header = "Country"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
        lb_Add = True
      Case cEnumB.ppExpandExport.Em_Num
        ls_Header = "Em Num"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
        lb_Add = True
      ' The identifying-number fields use short captions: "Em Num", "SSAN", "FEIN".
      Case cEnumB.ppExpandExport.Soc_Sec_Num
        ls_Header = "SSAN"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
        lb_Add = True
      Case cEnumB.ppExpandExport.Fed_Employer_Num
        ls_Header = "FEIN"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
        lb_Add = True
      Case cEnumB.ppExpandExport.Form_Type
        ls_Header = "Form Type"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
        lb_Add = True

      Case cEnumB.ppExpandExport.Reconcile_Account
        ls_Header = "Rc Account"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
        lb_Add = True

      Case cEnumB.ppExpandExport.Contract_Number
        ls_Header = "Contract"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
        lb_Add = True

      Case cEnumB.ppExpandExport.EmBadge
        ls_Header = "Badge"
        If mb_UseFixedWidth = True Then
          ms_Line.Insert(li_Pos, ls_Header)
        Else
          mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
        End If
        lb_Add = True

    End Select
    ' This fallback covers payroll-only exports and is reached only when no fixed caption matched.
    ' The code is checked against eight custom description slots, 0 to 7. If both flags are True,
    ' or both are False, neither fallback runs, and an unmatched code writes no heading. In
    ' fixed-width mode its padding is still inserted.
    If mb_ApplyPayroll = True And mb_Apply1099 = False Then
      If lb_Add = False Then
        Dim lo_Co As clsCoCustom
        Select Case li_Code
          Case cEnumB.ppExpandExport.Pyr_Custom_Desc_0
            ' Builds a fresh clsCoCustom for the Payroll record type and each matched slot, and
            ' uses its Abbreviation as the caption. The slot index matches the enum suffix, so
            ' Pyr_Custom_Desc_3 reads slot 3.
            lo_Co = New clsCoCustom(cEnumB.EmRc.Payroll, 0)
            ls_Header = lo_Co.Abbreviation
            If mb_UseFixedWidth = True Then
              ms_Line.Insert(li_Pos, ls_Header)
            Else
              mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
            End If
          Case cEnumB.ppExpandExport.Pyr_Custom_Desc_1

            lo_Co = New clsCoCustom(cEnumB.EmRc.Payroll, 1)
            ls_Header = lo_Co.Abbreviation
            If mb_UseFixedWidth = True Then
              ms_Line.Insert(li_Pos, ls_Header)
            Else
              mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
            End If
          Case cEnumB.ppExpandExport.Pyr_Custom_Desc_2
            lo_Co = New clsCoCustom(cEnumB.EmRc.Payroll, 2)
            ls_Header = lo_Co.Abbreviation
            If mb_UseFixedWidth = True Then
              ms_Line.Insert(li_Pos, ls_Header)
            Else
              mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
            End If
          Case cEnumB.ppExpandExport.Pyr_Custom_Desc_3
            lo_Co = New clsCoCustom(cEnumB.EmRc.Payroll, 3)
            ls_Header = lo_Co.Abbreviation
            If mb_UseFixedWidth = True Then
              ms_Line.Insert(li_Pos, ls_Header)
            Else
              mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
            End If
          Case cEnumB.ppExpandExport.Pyr_Custom_Desc_4
            lo_Co = New clsCoCustom(cEnumB.EmRc.Payroll, 4)
            ls_Header = lo_Co.Abbreviation
            If mb_UseFixedWidth = True Then
              ms_Line.Insert(li_Pos, ls_Header)
            Else
              mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
            End If
          Case cEnumB.ppExpandExport.Pyr_Custom_Desc_5
            lo_Co = New clsCoCustom(cEnumB.EmRc.Payroll, 5)
            ls_Header = lo_Co.Abbreviation
            If mb_UseFixedWidth = True Then
              ms_Line.Insert(li_Pos, ls_Header)
            Else
              mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
            End If
          Case cEnumB.ppExpandExport.Pyr_Custom_Desc_6
            lo_Co = New clsCoCustom(cEnumB.EmRc.Payroll, 6)
            ls_Header = lo_Co.Abbreviation
            If mb_UseFixedWidth = True Then
              ms_Line.Insert(li_Pos, ls_Header)
            Else
              mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
            End If
          Case cEnumB.ppExpandExport.Pyr_Custom_Desc_7
            lo_Co = New clsCoCustom(cEnumB.EmRc.Payroll, 7)
            ls_Header = lo_Co.Abbreviation
            If mb_UseFixedWidth = True Then
              ms_Line.Insert(li_Pos, ls_Header)
            Else
              mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
            End If
          ' Any other unmatched code still emits an empty caption. In delimited mode this writes
          ' an empty quoted entry plus the delimiter, so the heading line still holds one entry
          ' for this field. In fixed-width mode only the padding is added.
          Case Else
            ls_Header = ""
            If mb_UseFixedWidth = True Then
              ms_Line.Insert(li_Pos, ls_Header)
            Else
              mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
            End If
        End Select

      End If
    End If
    ' The 1099 fallback uses the same Pyr_Custom_Desc codes but the Reconciliation record type.
    ' The same code can therefore give a different abbreviation depending on which export flag is
    ' set.
    If mb_ApplyPayroll = False And mb_Apply1099 = True Then
      If lb_Add = False Then
        Dim lo_Co As clsCoCustom
        Select Case li_Code
          Case cEnumB.ppExpandExport.Pyr_Custom_Desc_0
            ' As in the payroll block, each slot builds its own clsCoCustom, here with
            ' Reconciliation and the slot index taken from the enum suffix, and its Abbreviation
            ' becomes the heading.
            lo_Co = New clsCoCustom(cEnumB.EmRc.Reconciliation, 0)
            ls_Header = lo_Co.Abbreviation
            If mb_UseFixedWidth = True Then
              ms_Line.Insert(li_Pos, ls_Header)
            Else
              mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
            End If
          Case cEnumB.ppExpandExport.Pyr_Custom_Desc_1

            lo_Co = New clsCoCustom(cEnumB.EmRc.Reconciliation, 1)
            ls_Header = lo_Co.Abbreviation
            If mb_UseFixedWidth = True Then
              ms_Line.Insert(li_Pos, ls_Header)
            Else
              mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
            End If
          Case cEnumB.ppExpandExport.Pyr_Custom_Desc_2
            lo_Co = New clsCoCustom(cEnumB.EmRc.Reconciliation, 2)
            ls_Header = lo_Co.Abbreviation
            If mb_UseFixedWidth = True Then
              ms_Line.Insert(li_Pos, ls_Header)
            Else
              mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
            End If
          Case cEnumB.ppExpandExport.Pyr_Custom_Desc_3
            lo_Co = New clsCoCustom(cEnumB.EmRc.Reconciliation, 3)
            ls_Header = lo_Co.Abbreviation
            If mb_UseFixedWidth = True Then
              ms_Line.Insert(li_Pos, ls_Header)
            Else
              mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
            End If
          Case cEnumB.ppExpandExport.Pyr_Custom_Desc_4
            lo_Co = New clsCoCustom(cEnumB.EmRc.Reconciliation, 4)
            ls_Header = lo_Co.Abbreviation
            If mb_UseFixedWidth = True Then
              ms_Line.Insert(li_Pos, ls_Header)
            Else
              mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
            End If
          Case cEnumB.ppExpandExport.Pyr_Custom_Desc_5
            lo_Co = New clsCoCustom(cEnumB.EmRc.Reconciliation, 5)
            ls_Header = lo_Co.Abbreviation
            If mb_UseFixedWidth = True Then
              ms_Line.Insert(li_Pos, ls_Header)
            Else
              mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
            End If
          Case cEnumB.ppExpandExport.Pyr_Custom_Desc_6
            lo_Co = New clsCoCustom(cEnumB.EmRc.Reconciliation, 6)
            ls_Header = lo_Co.Abbreviation
            If mb_UseFixedWidth = True Then
              ms_Line.Insert(li_Pos, ls_Header)
            Else
              mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
            End If
          Case cEnumB.ppExpandExport.Pyr_Custom_Desc_7
            lo_Co = New clsCoCustom(cEnumB.EmRc.Reconciliation, 7)
            ls_Header = lo_Co.Abbreviation
            If mb_UseFixedWidth = True Then
              ms_Line.Insert(li_Pos, ls_Header)
            Else
              mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
            End If
          ' An unmatched code in 1099 mode behaves as in payroll mode: an empty quoted entry in
          ' delimited output and padding only in fixed-width output.
          Case Else
            ls_Header = ""
            If mb_UseFixedWidth = True Then
              ms_Line.Insert(li_Pos, ls_Header)
            Else
              mo_Stream.Write(ms_Quotes & ls_Header & ms_Quotes & ms_Delimiter)
            End If
        End Select

      End If
    End If

  End Sub
#End Region 'Format Headers

#End Region 'Private Subs and Functions

End Class
