' Models one time and attendance entry stored in the aTm table, plus the shared enums and clock
' arithmetic used with it, and adds a flag summary to the partial clsPy class. A clsTmMdyr is
' either built empty for an employee and entry mode, or loaded from aTm by Id. Its Status then
' decides what Save does: insert or update, or delete. Abbreviations are filled only by a separate
' GetAbbreviations call after the Ids are set. All database work goes through the shared
' go_Company.Connection. TGeneral converts typed clock strings to minutes after midnight, formats
' minutes back per clock option, and turns two times into rounded hours.
Imports RenbeTix.Support

Partial Public Class clsPy

   '---------------------------------------------------------------------------------------
   ' procedure : ModifyText
   ' date      : 12/02/2006
   ' purpose   : Returns textual description of a number of the flags held in this object.
   '---------------------------------------------------------------------------------------
   Public ReadOnly Property ModifyText() As String
      Get
         Dim lb_CheckNumber As Boolean
         Dim lb_Check As Boolean
         Dim lb_Exported As Boolean
         Dim lb_DD As Boolean
         Dim ls_Temp As String = ""

         ' A check number of zero or more counts as assigned, so a negative value marks "none".
         ' The other three flags come from positions 0, 1 and 2 of ms_Switches through
         ' cGen.BitCheck.
         lb_CheckNumber = (mi_CheckNumber >= 0)
         lb_Check = cGen.BitCheck(ms_Switches, 0)
         lb_DD = cGen.BitCheck(ms_Switches, 1)
         lb_Exported = cGen.BitCheck(ms_Switches, 2)

         ' Check number and printed check merge into one sentence for the three possible
         ' combinations. The direct deposit and export sentences are then appended, each ending in
         ' a space. With no flags set the result is an empty string.
         If lb_CheckNumber Or lb_Check Then
            If lb_CheckNumber And lb_Check Then
               ls_Temp = "This record has been assigned a check number and the check has been printed. "
            ElseIf lb_CheckNumber Then
               ls_Temp = "This record has been assigned a check number. "
            Else
               ls_Temp = "A check for this record has been printed. "
            End If
         End If

         If lb_DD Then
            ls_Temp = ls_Temp & "The direct deposit data for this record has already been processed. "
         End If

         If lb_Exported Then
            ls_Temp = ls_Temp & "The data in this record has been exported. "
         End If

         Return ls_Temp
      End Get
   End Property

End Class

#Region "Time & Attendance Class Declaration"
''' <summary>
''' Sorting a list of these orders entries by punch-in time through IComparable.
''' </summary>
Public Class clsTmMdyr : Implements IComparable

   ''' <summary>
   ''' Zero means the entry has not been stored yet. Save inserts in that case and replaces this
   ''' with the new identity value.
   ''' </summary>
   Private mi_Id As Integer
   Private mi_IdEm As Integer
   Private mi_IdPy As Integer
   Private me_Mode As TGeneral.ppTmMode
   ''' <summary>
   ''' Set to 0 by both constructors and never written by Save, so it only carries an in-memory
   ''' position.
   ''' </summary>
   Private mi_Index As Integer
   ''' <summary>
   ''' Drives Save: Open writes the row, Delete removes it, and any other value makes Save do
   ''' nothing.
   ''' </summary>
   Private me_Status As cEnum.Status
   Private md_PunchIn As Date
   Private md_PunchOut As Date
   Private mc_Rate As Decimal
   Private mc_Hours As Decimal
   Private mi_IdCoInc As Integer
   Private me_IncType As TGeneral.ppTmIncType
   ''' <summary>
   ''' The abbreviation fields are not read from or written to aTm. They hold only what
   ''' GetAbbreviations or the setters put there.
   ''' </summary>
   Private ms_IncAbbreviation As String
   Private mi_IdDp As Integer
   Private ms_DpAbbreviation As String
   Private mi_IdJ1 As Integer
   Private ms_J1Abbreviation As String
   Private mi_IdJ2 As Integer
   Private ms_J2Abbreviation As String
   Private mi_IdJ3 As Integer
   Private ms_J3Abbreviation As String

   '---------------------------------------------------------------------------------------
   ' procedure : CompareTo
   ' date      : 4/28/06
   ' purpose   : Required by Interface IComparable
   '---------------------------------------------------------------------------------------
   ' History
   ' --------
   ' Date      By    Reason
   '---------------------------------------------------------------------------------------
   Private Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
      Dim x_Mdyr As clsTmMdyr

      x_Mdyr = CType(obj, clsTmMdyr)
      ' Only PunchIn is compared, so entries with the same punch-in time compare equal and keep no
      ' defined order among themselves. CType fails if obj is not a clsTmMdyr.
      If md_PunchIn > x_Mdyr.PunchIn Then
         ' returns 1 indicating first one comes after second one
         Return 1
      ElseIf md_PunchIn = x_Mdyr.PunchIn Then
         ' returns 0 indicating both equal
         Return 0
      Else
         ' returns -1 indicating second one comes first
         Return -1
      End If

   End Function

   '---------------------------------------------------------------------------------------
   ' procedure : New clsTmMdyr
   ' date      : :01/29/2007
   ' purpose   : Override New constructor so we can pass arguments
   '---------------------------------------------------------------------------------------
   '
   Public Sub New(ByVal ai_IdEm As Integer, ByVal ae_Mode As TGeneral.ppTmMode)

      ' Builds an unsaved entry: Id 0 makes Save insert, and status Open makes Save write it at
      ' all.
      mi_Id = 0
      mi_IdEm = ai_IdEm
      mi_IdPy = 0
      me_Mode = ae_Mode
      me_Status = cEnum.Status.Open

      mi_Index = 0
      ' Both punch times start at the same fixed early date, so hours are not computed from them
      ' until real times are set.
      md_PunchIn = #1/1/1753#
      md_PunchOut = #1/1/1753#
      mc_Hours = 0
      mc_Rate = 0

      mi_IdCoInc = 0
      me_IncType = TGeneral.ppTmIncType.Unknown
      ms_IncAbbreviation = ""

      mi_IdDp = 0
      ms_DpAbbreviation = ""

      mi_IdJ1 = 0
      ms_J1Abbreviation = ""

      mi_IdJ2 = 0
      ms_J2Abbreviation = ""

      mi_IdJ3 = 0
      ms_J3Abbreviation = ""
   End Sub

   '---------------------------------------------------------------------------------------
   ' procedure : New clsTmMdyr
   ' date      : :01/29/2007
   ' purpose   : Override New constructor so we can load a record by Id
   '---------------------------------------------------------------------------------------
   '
   Public Sub New(ByVal ai_Id As Integer)
      Dim oCmd As New System.Data.OleDb.OleDbCommand
      Dim oData As System.Data.OleDb.OleDbDataReader

      ' Loads the row whose Id matches. The Id is concatenated directly into the SQL text.
      oCmd.Connection = go_Company.Connection
      oCmd.CommandText = "SELECT * FROM aTm WHERE Id = " & ai_Id

      oData = oCmd.ExecuteReader

      ' If no row matches, every field keeps its type default, including Id 0. A later Save with
      ' status Open would then insert a new row.
      If oData.HasRows Then
         oData.Read()

         mi_Id = oData.Item("Id")
         mi_IdEm = oData.Item("IdEm")
         mi_IdPy = oData.Item("IdPy")
         ' EntryMode, Status and IncType are stored as numbers and converted to the enum types on
         ' assignment.
         me_Mode = oData.Item("EntryMode")
         me_Status = oData.Item("Status")

         ' Index is not stored, so it is reset rather than read.
         mi_Index = 0
         md_PunchIn = oData.Item("PunchIn")
         md_PunchOut = oData.Item("PunchOut")
         mc_Hours = oData.Item("Hours")
         mc_Rate = oData.Item("Rate")

         mi_IdCoInc = oData.Item("IdCoInc")
         me_IncType = oData.Item("IncType")
         ' Abbreviations are cleared here. A caller that needs them must call GetAbbreviations
         ' after this constructor.
         ms_IncAbbreviation = ""

         mi_IdDp = oData.Item("IdDp")
         ms_DpAbbreviation = ""

         mi_IdJ1 = oData.Item("IdJ1")
         ms_J1Abbreviation = ""

         mi_IdJ2 = oData.Item("IdJ2")
         ms_J2Abbreviation = ""

         mi_IdJ3 = oData.Item("IdJ3")
         ms_J3Abbreviation = ""

      End If

      ' The reader is closed whether or not a row was found.
      oData.Close()

   End Sub

   '---------------------------------------------------------------------------------------
   ' procedure : Save
   ' date      : :01/29/2007
   ' purpose   : Saves record
   '---------------------------------------------------------------------------------------
   '
   Public Sub Save()
      Dim oCmd As New System.Data.OleDb.OleDbCommand
      Dim oAdapt As System.Data.OleDb.OleDbDataAdapter
      Dim oBuild As System.Data.OleDb.OleDbCommandBuilder
      Dim oTable As DataTable
      Dim oRow As DataRow

      oCmd.Connection = go_Company.Connection

      ' Statuses other than Open and Delete fall through both cases, so nothing is written for
      ' them.
      Select Case me_Status

      Case cEnum.Status.Open
         ' The same query serves insert and update. With Id 0 the filled table is expected to be
         ' empty and a new row is created; otherwise row 0 is the stored record.
         oCmd.CommandText = "SELECT TOP 1 * FROM aTm WHERE Id =" & mi_Id

         oAdapt = New System.Data.OleDb.OleDbDataAdapter
         oAdapt.SelectCommand = oCmd

         ' The command builder attached to the adapter supplies the INSERT and UPDATE commands
         ' that oAdapt.Update needs. Without it Update could not write the changes.
         oBuild = New System.Data.OleDb.OleDbCommandBuilder(oAdapt)
         oTable = New DataTable
         oAdapt.Fill(oTable)

         If mi_Id = 0 Then
            oRow = oTable.NewRow
         Else
            ' If Id is nonzero but no row with that Id exists, Rows(0) throws.
            oRow = oTable.Rows(0)
         End If

         oRow.Item("IdEm") = mi_IdEm
         oRow.Item("IdPy") = mi_IdPy
         oRow.Item("EntryMode") = me_Mode
         oRow.Item("Status") = me_Status
         oRow.Item("PunchIn") = md_PunchIn
         oRow.Item("PunchOut") = md_PunchOut
         oRow.Item("Hours") = mc_Hours
         oRow.Item("Rate") = mc_Rate
         oRow.Item("IdCoInc") = mi_IdCoInc
         oRow.Item("IncType") = me_IncType
         oRow.Item("IdDp") = mi_IdDp
         oRow.Item("IdJ1") = mi_IdJ1
         oRow.Item("IdJ2") = mi_IdJ2
         oRow.Item("IdJ3") = mi_IdJ3

         ' A row from NewRow is detached until added; it must be added before Update for the
         ' adapter to insert it.
         If mi_Id = 0 Then oTable.Rows.Add(oRow)
         oAdapt.Update(oTable)

         If mi_Id = 0 Then
            ' @@IDENTITY is read on the same connection right after the insert, so it returns the
            ' Id just generated. That value becomes mi_Id, and later Saves update instead of
            ' inserting again.
            oCmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aTm"
            mi_Id = oCmd.ExecuteScalar
         End If


      Case cEnum.Status.Delete
         ' An entry never saved (Id 0) has no row to delete, so nothing is sent.
         If mi_Id > 0 Then
            oCmd.CommandText = "DELETE FROM aTm WHERE Id = " & mi_Id
            oCmd.ExecuteNonQuery()
         End If

      End Select

   End Sub

   '---------------------------------------------------------------------------------------
   ' procedure : GetAbbreviations
   ' date      : :01/29/2007
   ' purpose   : When loading from record, use this to set the abbreviations
   '---------------------------------------------------------------------------------------
   '
   Public Sub GetAbbreviations()
      ' Runs five scalar lookups keyed on the current Id fields, so the Ids must be set first, for
      ' example by the loading constructor. ExecuteScalar returns Nothing when no row matches, for
      ' instance an Id of 0, leaving that abbreviation as Nothing.
      Dim oCmd As New System.Data.OleDb.OleDbCommand

      oCmd.Connection = go_Company.Connection

      oCmd.CommandText = "SELECT Abbreviation FROM aCoInc WHERE Id = " & mi_IdCoInc
      ms_IncAbbreviation = oCmd.ExecuteScalar

      oCmd.CommandText = "SELECT Abbreviation FROM aDp WHERE Id = " & mi_IdDp
      ms_DpAbbreviation = oCmd.ExecuteScalar

      oCmd.CommandText = "SELECT Abbreviation FROM aJ1 WHERE Id = " & mi_IdJ1
      ms_J1Abbreviation = oCmd.ExecuteScalar

      oCmd.CommandText = "SELECT Abbreviation FROM aJ2 WHERE Id = " & mi_IdJ2
      ms_J2Abbreviation = oCmd.ExecuteScalar

      oCmd.CommandText = "SELECT Abbreviation FROM aJ3 WHERE Id = " & mi_IdJ3
      ms_J3Abbreviation = oCmd.ExecuteScalar

   End Sub

#Region "Time & Attendance Properties"
   ''' <summary>
   ''' The property accessors are plain pass-throughs with no checks. Changing Id changes which aTm
   ''' row Save updates or deletes.
   ''' </summary>
   Public Property Id() As Integer
      Get
         Id = mi_Id
      End Get
      Set(ByVal Value As Integer)
         mi_Id = Value
      End Set
   End Property
   Public Property IdEm() As Integer
      Get
         IdEm = mi_IdEm
      End Get
      Set(ByVal Value As Integer)
         mi_IdEm = Value
      End Set
   End Property
   Public Property IdPy() As Integer
      Get
         IdPy = mi_IdPy
      End Get
      Set(ByVal Value As Integer)
         mi_IdPy = Value
      End Set
   End Property
   Property Mode() As TGeneral.ppTmMode
      Get
         Mode = me_Mode
      End Get
      Set(ByVal Value As TGeneral.ppTmMode)
         me_Mode = Value
      End Set
   End Property
   ''' <summary>
   ''' Setting Status to Delete before calling Save is how an entry is removed from aTm.
   ''' </summary>
   Public Property Status() As cEnum.Status
      Get
         Status = me_Status
      End Get
      Set(ByVal Value As cEnum.Status)
         me_Status = Value
      End Set
   End Property

   Public Property Index() As Integer
      Get
         Index = mi_Index
      End Get
      Set(ByVal Value As Integer)
         mi_Index = Value
      End Set
   End Property
   Public Property PunchIn() As Date
      Get
         PunchIn = md_PunchIn
      End Get
      Set(ByVal Value As Date)
         md_PunchIn = Value
      End Set
   End Property
   Public Property PunchOut() As Date
      Get
         PunchOut = md_PunchOut
      End Get
      Set(ByVal Value As Date)
         md_PunchOut = Value
      End Set
   End Property
   Public Property Hours() As Decimal
      Get
         Hours = mc_Hours
      End Get
      Set(ByVal Value As Decimal)
         mc_Hours = Value
      End Set
   End Property
   Public Property Rate() As Decimal
      Get
         Rate = mc_Rate
      End Get
      Set(ByVal Value As Decimal)
         mc_Rate = Value
      End Set
   End Property
   Public Property IdCoInc() As Integer
      Get
         IdCoInc = mi_IdCoInc
      End Get
      Set(ByVal Value As Integer)
         mi_IdCoInc = Value
      End Set
   End Property
   Public Property IncType() As TGeneral.ppTmIncType
      Get
         IncType = me_IncType
      End Get
      Set(ByVal Value As TGeneral.ppTmIncType)
         me_IncType = Value
      End Set
   End Property
   Public Property IncAbbreviation() As String
      Get
         IncAbbreviation = ms_IncAbbreviation
      End Get
      Set(ByVal Value As String)
         ms_IncAbbreviation = Value
      End Set
   End Property
   Public Property IdDp() As Integer
      Get
         IdDp = mi_IdDp
      End Get
      Set(ByVal Value As Integer)
         mi_IdDp = Value
      End Set
   End Property
   Public Property DpAbbreviation() As String
      Get
         DpAbbreviation = ms_DpAbbreviation
      End Get
      Set(ByVal Value As String)
         ms_DpAbbreviation = Value
      End Set
   End Property
   Public Property IdJ1() As Integer
      Get
         IdJ1 = mi_IdJ1
      End Get
      Set(ByVal Value As Integer)
         mi_IdJ1 = Value
      End Set
   End Property
   Public Property J1Abbreviation() As String
      Get
         J1Abbreviation = ms_J1Abbreviation
      End Get
      Set(ByVal Value As String)
         ms_J1Abbreviation = Value
      End Set
   End Property
   Public Property IdJ2() As Integer
      Get
         IdJ2 = mi_IdJ2
      End Get
      Set(ByVal Value As Integer)
         mi_IdJ2 = Value
      End Set
   End Property
   Public Property J2Abbreviation() As String
      Get
         J2Abbreviation = ms_J2Abbreviation
      End Get
      Set(ByVal Value As String)
         ms_J2Abbreviation = Value
      End Set
   End Property
   Public Property IdJ3() As Integer
      Get
         IdJ3 = mi_IdJ3
      End Get
      Set(ByVal Value As Integer)
         mi_IdJ3 = Value
      End Set
   End Property
   Public Property J3Abbreviation() As String
      Get
         J3Abbreviation = ms_J3Abbreviation
      End Get
      Set(ByVal Value As String)
         ms_J3Abbreviation = Value
      End Set
   End Property

#End Region
End Class

#End Region

#Region "Math utilities for Time & Attendance"
''' <summary>
''' Holds the enums for time and attendance entry plus stateless shared helpers. Times move between
''' them as minutes after midnight, stored as Decimal.
''' </summary>
Public Class TGeneral

#Region "Enums"
   ''' <summary>
   ''' The order of declaration gives None 0, Payroll 1, Daily 2 and Both 3.
   ''' </summary>
   Public Enum ppTmOTOption
      None
      Payroll
      Daily
      Both
   End Enum

   ''' <summary>
   ''' The last four members are aliases with the same values as the first four, so either name
   ''' matches the same Case.
   ''' </summary>
   Public Enum ppTmClockOption
      Hour12 = 1
      Hour24 = 2
      DecimalHour12 = 3
      DecimalHour24 = 4
      HoursMinutesSeconds = 5
      ' HonorTmd has no case in the formatting functions.
      HonorTmd = 6
      TwelveHour = Hour12
      TwentyFourHour = Hour24
      DecimalTwelveHour = DecimalHour12
      DecimalTwentyFourHour = DecimalHour24
   End Enum

   ''' <summary>
   ''' The last four members are aliases of the first four.
   ''' </summary>
   Public Enum ppTmRoundOption
      TwoPlaces = 1
      OnePlace = 2
      QuarterHour = 3
      NextQuarterHour = 4
      ' Exact has no case in HoursFromTimes, so the hours stay unrounded.
      Exact = 5
      TwoDecimal = TwoPlaces
      NearestTenth = OnePlace
      NearestQuarter = QuarterHour
      UpQuarter = NextQuarterHour
   End Enum

   ''' <summary>
   ''' Each letter group uses a multiple of ten. Income subtypes add 0 for Hourly, 1 for Piece, 2
   ''' for Sales and 3 for Other, so 72 is the G group with Sales.
   ''' </summary>
   Public Enum ppTmMode
      A_Mode = 10 'Dated/Hours/Employee
      B_Mode = 20 'Dated/Clock Times/Employee
      C_Mode = 30 'Dated/Clock Times/Employee/Double

      DHourly_Mode = 40 'Dated/Hours By Employee/Income/(Hourly)
      DPiece_Mode = 41 'Dated/Hours By Employee/Income/(Piece)
      DSales_Mode = 42 'Dated/Hours By Employee/Income/(Sales)
      DOther_Mode = 43 'Dated/Hours By Employee/Income/(Other)

      E_Mode = 50 'Employee/Dated/Hours
      F_Mode = 60 'Employee/Dated/Clock Times

      GHourly_Mode = 70 'Employee/Dated/Income/(Hourly)
      GPiece_Mode = 71 'Employee/Dated/Income/(Piece)
      GSales_Mode = 72 'Employee/Dated/Income/(Sales)
      GOther_Mode = 73 'Employee/Dated/Income/(Other)
      ''' <summary>
      ''' GBatch_Mode has the same value as GOther_Mode, so the two cannot be told apart at run
      ''' time.
      ''' </summary>
      GBatch_Mode = GOther_Mode

      H_Mode = 80 'Employee/Dated/Job
      I_Mode = 90 'Employee/Dated/Job2

      JHourly_Mode = 100 'Employee/Dated/Income/Job/(Hourly)
      JPiece_Mode = 101 'Employee/Dated/Income/Job/(Piece)
      JSales_Mode = 102 'Employee/Dated/Income/Job/(Sales)
      JOther_Mode = 103 'Employee/Dated/Income/Job/(Other)


      K_Mode = 110 'Job/Dated(Projects)

      Total = 1000
   End Enum
   Public Enum ppTmNavOption
      SaveNextEm = 1
      AddNextDate = 2
      Add = 3
      SaveClose = 4
   End Enum
   Public Enum ppTmIncType
      Straight = 1
      Overtime = 2
      Unknown = 3
      NoCount = 4
   End Enum
#End Region

   '---------------------------------------------------------------------------------------
   ' procedure : TmModeAsString
   ' date      : 5/3/06
   ' purpose   : Translates enum to string
   '---------------------------------------------------------------------------------------
   '
   Public Shared Function TmModeAsString(ByVal ae_Mode As ppTmMode) As String

      ' All income subtypes of a letter group share one description. A value not listed, such as
      ' K_Mode, matches no Case and the function returns Nothing.
      Select Case ae_Mode
      Case ppTmMode.A_Mode : Return "A. Hours by Date/Employee"
      Case ppTmMode.B_Mode : Return "B. Clock Times by Date/Employee"
      Case ppTmMode.C_Mode : Return "C. Clock Times by Date/Employee (Double)"

      Case ppTmMode.DHourly_Mode : Return "D. Hours by Date/Employee/Income"
      Case ppTmMode.DPiece_Mode : Return "D. Hours by Date/Employee/Income"
      Case ppTmMode.DSales_Mode : Return "D. Hours by Date/Employee/Income"
      Case ppTmMode.DOther_Mode : Return "D. Hours by Date/Employee/Income"

      Case ppTmMode.E_Mode : Return "E. Hours by Employee/Date"
      Case ppTmMode.F_Mode : Return "F. Clock Times by Employee/Date"

      Case ppTmMode.GHourly_Mode : Return "G. Hours by Employee/Date/Income"
      Case ppTmMode.GPiece_Mode : Return "G. Hours by Employee/Date/Income"
      Case ppTmMode.GSales_Mode : Return "G. Hours by Employee/Date/Income"
      Case ppTmMode.GOther_Mode : Return "G. Hours by Employee/Date/Income"

      Case ppTmMode.H_Mode : Return "H. Hours/Job by Employee/Date"
      Case ppTmMode.I_Mode : Return "I. Clock Times/Job by Employee/Date"

      Case ppTmMode.JHourly_Mode : Return "J. Hours/Job/Income by Employee/Date"
      Case ppTmMode.JPiece_Mode : Return "J. Hours/Job/Income by Employee/Date"
      Case ppTmMode.JSales_Mode : Return "J. Hours/Job/Income by Employee/Date"
      Case ppTmMode.JOther_Mode : Return "J. Hours/Job/Income by Employee/Date"
      Case ppTmMode.Total : Return ""
      End Select
      End Function

   '---------------------------------------------------------------------------------------
   ' procedure : TmModeAsShortString
   ' date      : 5/3/06
   ' purpose   : Translates enum to short string
   '---------------------------------------------------------------------------------------
   '
   Public Shared Function TmModeAsShortString(ByVal ae_Mode As ppTmMode) As String

      Select Case ae_Mode
      Case ppTmMode.A_Mode : Return "A"
      Case ppTmMode.B_Mode : Return "B"
      Case ppTmMode.C_Mode : Return "C"

      ' When go_Program.TechSupport is set, the short code gains a subtype tag, for example
      ' DPiece_Mode gives "D(Pc)" instead of "D". Otherwise all four D modes look the same.
      Case ppTmMode.DHourly_Mode : If go_Program.TechSupport Then Return "D(Hr)" Else Return "D"
      Case ppTmMode.DPiece_Mode : If go_Program.TechSupport Then Return "D(Pc)" Else Return "D"
      Case ppTmMode.DSales_Mode : If go_Program.TechSupport Then Return "D(Sl)" Else Return "D"
      Case ppTmMode.DOther_Mode : If go_Program.TechSupport Then Return "D(Am)" Else Return "D"

      Case ppTmMode.E_Mode : Return "E"
      Case ppTmMode.F_Mode : Return "F"

      Case ppTmMode.GHourly_Mode : If go_Program.TechSupport Then Return "G(Hr)" Else Return "G"
      Case ppTmMode.GPiece_Mode : If go_Program.TechSupport Then Return "G(Pc)" Else Return "G"
      Case ppTmMode.GSales_Mode : If go_Program.TechSupport Then Return "G(Sl)" Else Return "G"
      Case ppTmMode.GOther_Mode : If go_Program.TechSupport Then Return "G(Am)" Else Return "G"

      Case ppTmMode.H_Mode : Return "H"
      Case ppTmMode.I_Mode : Return "I"

      Case ppTmMode.JHourly_Mode : If go_Program.TechSupport Then Return "J(Hr)" Else Return "J"
      Case ppTmMode.JPiece_Mode : If go_Program.TechSupport Then Return "J(Pc)" Else Return "J"
      Case ppTmMode.JSales_Mode : If go_Program.TechSupport Then Return "J(Sl)" Else Return "J"
      Case ppTmMode.JOther_Mode : If go_Program.TechSupport Then Return "J(Am)" Else Return "J"
      Case ppTmMode.Total : Return ""
      End Select
      End Function


   '---------------------------------------------------------------------------------------
   ' procedure : TimeIsValid
   ' date      : 4/27/06
   '---------------------------------------------------------------------------------------
   ' History
   ' --------
   ' Date      By    Reason
   '---------------------------------------------------------------------------------------
   Public Shared Function TimeIsValid(ByVal as_Time As String, ByVal ae_Clock As ppTmClockOption) As Boolean
      Dim ai_Temp As Integer
      Dim ac_Temp As Decimal

      ' Colons and spaces are removed first, so "9:30", "9 30" and "930" are checked alike. Clock
      ' options without a Case, such as HoursMinutesSeconds, return the Boolean default False.
      as_Time = as_Time.Trim
      as_Time = as_Time.Replace(":", "")
      as_Time = as_Time.Replace(" ", "")

      Select Case ae_Clock

      Case ppTmClockOption.Hour12
         as_Time = as_Time.Replace(".", "")
         If IsNumeric(as_Time) = False Then Return False
         If as_Time.Length > 4 Then Return False
         ' One or two digits are treated as a whole hour: "7" becomes "700". The last two digits
         ' are always the minutes and the rest the hour. "9:30" gives minutes 30 and hour 9, which
         ' is valid; "1300" gives hour 13 and fails for Hour12 but passes for Hour24.
         If as_Time.Length <= 2 Then as_Time += "00"
         ai_Temp = as_Time.Substring(as_Time.Length - 2)
         If ai_Temp < 0 Or ai_Temp > 59 Then Return False
         ai_Temp = as_Time.Substring(0, as_Time.Length() - 2)
         If ai_Temp < 1 Or ai_Temp > 12 Then Return False
         Return True

      Case ppTmClockOption.Hour24
         as_Time = as_Time.Replace(".", "")
         If IsNumeric(as_Time) = False Then Return False
         If as_Time.Length > 4 Then Return False
         If as_Time.Length <= 2 Then as_Time += "00"
         ai_Temp = as_Time.Substring(as_Time.Length - 2)
         If ai_Temp < 0 Or ai_Temp > 59 Then Return False
         ai_Temp = as_Time.Substring(0, as_Time.Length() - 2)
         If ai_Temp < 0 Or ai_Temp > 23 Then Return False
         Return True

      Case ppTmClockOption.DecimalHour12
         ' Colons have already been stripped, so "8:30" becomes "830" here and fails the range
         ' check. A decimal time must be written like "8.5".
         If IsNumeric(as_Time) = False Then Return False
         ac_Temp = as_Time
         ' The upper bound is exclusive: 12.99 passes and 13 fails.
         If ac_Temp < 1 Or ac_Temp >= 13 Then Return False
         Return True

      Case ppTmClockOption.DecimalHour24
         If IsNumeric(as_Time) = False Then Return False
         ac_Temp = as_Time
         If ac_Temp < 0 Or ac_Temp >= 24 Then Return False
         Return True
      End Select

   End Function

   '---------------------------------------------------------------------------------------
   ' procedure : TimeAsMinutes
   ' date      : 4/27/06
   ' purpose   : Convert to minutes regardless of clock setting
   '---------------------------------------------------------------------------------------
   ' History
   ' --------
   ' Date      By    Reason
   '---------------------------------------------------------------------------------------
   Public Shared Function TimeAsMinutes(ByVal as_Time As String, ByVal ae_Clock As ppTmClockOption) As Decimal
      Dim ai_Index As Integer

      ' Returns minutes after midnight. Clock options without a Case return the Decimal default 0.
      as_Time = as_Time.Trim

      Select Case ae_Clock

      Case ppTmClockOption.Hour12, ppTmClockOption.Hour24
         as_Time = as_Time.Replace(":", "")
         as_Time = as_Time.Replace(" ", "")
         as_Time = as_Time.Replace(".", "")
         If as_Time.Length <= 2 Then as_Time += "00"
         ' Uses the same digit split as TimeIsValid: "9:30" becomes "930", giving 30 + 9 * 60 =
         ' 570 minutes. Hour12 input is not shifted for afternoon, so "2:00" is 120 whichever half
         ' of the day is meant.
         Return CInt(as_Time.Substring(as_Time.Length - 2)) + CInt(as_Time.Substring(0, as_Time.Length - 2)) * 60

      Case ppTmClockOption.DecimalHour12, ppTmClockOption.DecimalHour24
         as_Time = as_Time.Replace(":", ".")
         as_Time = as_Time.Replace(" ", ".")
         ' A bare hour such as "8" becomes "8.0", so the split below always finds a point.
         If as_Time.IndexOf(".") = -1 Then as_Time += ".0"
         ai_Index = as_Time.IndexOf(".")
         ' The whole part is scaled to minutes and the fraction, kept with its leading point, is
         ' scaled separately: "8.5" gives 8 * 60 + 0.5 * 60 = 510.
         Return CDec(as_Time.Substring(0, ai_Index)) * 60D + CDec(as_Time.Substring(ai_Index)) * 60D

      Case ppTmClockOption.HoursMinutesSeconds
         ' Expects fixed "HH:mm:ss" positions, as produced by FormatFromDate. "13:45:30" gives 13
         ' * 60 + 45 + 30 / 60 = 825.5 minutes.
         Return CDec(as_Time.Substring(0, 2)) * 60D + CDec(as_Time.Substring(3, 2)) + CDec(as_Time.Substring(6, 2)) / 60

      End Select
   End Function

   '---------------------------------------------------------------------------------------
   ' procedure : FormatFromMinutes
   ' date      : 4/27/06
   ' purpose   : When given minutes after midnight format as clock requests
   '---------------------------------------------------------------------------------------
   ' History
   ' --------
   ' Date      By    Reason
   '---------------------------------------------------------------------------------------
   Public Shared Function FormatFromMinutes(ByVal ac_Minutes As Decimal, ByVal ae_Clock As ppTmClockOption) As String
      Dim ac_Temp As Decimal
      Dim ai_Hours As Decimal
      Dim ai_Secs As Decimal
      Dim as_Hours As String

      ' Whole hours come from integer division of the truncated minutes, so 570 gives "9". Only
      ' Hour24 uses the two-digit padding, giving "09".
      as_Hours = CStr(Int(ac_Minutes) \ 60D)

      Select Case ae_Clock
      Case ppTmClockOption.Hour24, ppTmClockOption.DecimalHour24
         as_Hours = as_Hours.PadLeft(2, "0")
      End Select

      Select Case ae_Clock
      Case ppTmClockOption.Hour12, ppTmClockOption.Hour24
         Dim as_Temp As String
         ' The remainder keeps any fraction of a minute. For 570 the result is "9:30" with Hour12
         ' or "09:30" with Hour24. Hours are not wrapped to 12, so 825 gives "13:45" even for
         ' Hour12.
         as_Temp = CStr(ac_Minutes Mod 60D).PadLeft(2, "0")
         Return as_Hours & ":" & as_Temp

      Case ppTmClockOption.DecimalHour12, ppTmClockOption.DecimalHour24
         ac_Temp = ac_Minutes / 60D
         ' Minutes become decimal hours with at least two places: 510 gives "8.50".
         Return Format(ac_Temp, "0.00#")

      Case ppTmClockOption.HoursMinutesSeconds
         ' For 825.5, hours are 13, the remaining 45.5 minutes split into 45 minutes and 30
         ' seconds, giving "13:45:30".
         ai_Hours = Int(ac_Minutes) \ 60D
         ac_Temp = ac_Minutes - (ai_Hours * 60)
         ai_Secs = Int((ac_Temp - Int(ac_Temp)) * 60)
         ac_Temp = Int(ac_Temp)
         Return CStr(ai_Hours).PadLeft(2, "0") & ":" & CStr(ac_Temp).PadLeft(2, "0") & ":" & CStr(ai_Secs).PadLeft(2, "0")
      End Select

   End Function

   '---------------------------------------------------------------------------------------
   ' procedure : FormatFromDate
   ' date      : 5/2/06
   ' purpose   : Formats a full date and time based on ClockOption
   '---------------------------------------------------------------------------------------
   ' History
   ' --------
   ' Date      By    Reason
   '---------------------------------------------------------------------------------------
   Public Shared Function FormatFromDate(ByVal ad_Date As Date, ByVal ae_Clock As ppTmClockOption) As String
      Dim ac_Minutes As Decimal
      Dim as_Temp As String

      ' Twelve-hour options format the hour with "hh", so 13:45:00 becomes "01:45:00", which is
      ' 105 minutes and then "1:45" for Hour12. The 24-hour options give 825 minutes and "13:45".
      ' Any other option, such as HonorTmd, leaves as_Temp unset.
      Select Case ae_Clock
      Case ppTmClockOption.Hour12, ppTmClockOption.DecimalHour12
         as_Temp = Format(ad_Date, "hh:mm:ss")

      Case ppTmClockOption.Hour24, ppTmClockOption.DecimalHour24, ppTmClockOption.HoursMinutesSeconds
         as_Temp = Format(ad_Date, "HH:mm:ss")

      End Select

      ' The date's time is normalised through the fixed HoursMinutesSeconds layout so that
      ' TimeAsMinutes can parse it by position.
      ac_Minutes = TimeAsMinutes(as_Temp, ppTmClockOption.HoursMinutesSeconds)
      Return FormatFromMinutes(ac_Minutes, ae_Clock)

   End Function

   '---------------------------------------------------------------------------------------
   ' procedure : HoursFromTimes
   ' date      : 4/27/06
   ' purpose   : Calculate hours given two time values
   '---------------------------------------------------------------------------------------
   ' History
   ' --------
   ' Date      By    Reason
   '---------------------------------------------------------------------------------------
   Public Shared Function HoursFromTimes(ByVal ac_Minutes1 As Decimal, ByVal ac_Minutes2 As Decimal, _
      ByVal ae_Clock As ppTmClockOption, ByVal ae_Round As ppTmRoundOption) As Decimal
      Dim ac_Minutes As Decimal

      ' An end time earlier than the start is taken to cross over. Twelve-hour clocks add 720
      ' minutes and 24-hour clocks add 1440: in 22:00 (1320) and out 6:00 (360) on Hour24 give
      ' (1800 - 1320) / 60 = 8 hours. HoursMinutesSeconds gets no wrap and can yield negative
      ' hours.
      ac_Minutes = ac_Minutes2
      If ac_Minutes < ac_Minutes1 Then
         Select Case ae_Clock
         Case ppTmClockOption.Hour12, ppTmClockOption.DecimalHour12 : ac_Minutes += 720D
         Case ppTmClockOption.Hour24, ppTmClockOption.DecimalHour24 : ac_Minutes += 1440D
         End Select
      End If

      Dim ac_Temp As Decimal = (ac_Minutes - ac_Minutes1) / 60D

      Select Case ae_Round
      Case ppTmRoundOption.TwoPlaces : ac_Temp = cGen.Round(ac_Temp, cEnum.Round.TwoPlaces)
      Case ppTmRoundOption.OnePlace : ac_Temp = cGen.Round(ac_Temp, cEnum.Round.OnePlace)
      ' Adding an eighth before truncating to quarters rounds to the nearest quarter: 7.9 gives
      ' Fix(32.1) / 4 = 8, while 7.87 gives Fix(31.98) / 4 = 7.75.
      Case ppTmRoundOption.QuarterHour : ac_Temp = Fix((CDbl(ac_Temp) + 0.125) * 4) / 4
      ' Adding just under a quarter rounds up to the next quarter unless already on one: 7.8 gives
      ' Fix(32.199996) / 4 = 8, while 7.75 gives Fix(31.999996) / 4 = 7.75.
      Case ppTmRoundOption.NextQuarterHour : ac_Temp = Fix((CDbl(ac_Temp) + 0.249999) * 4) / 4
      End Select

      Return ac_Temp
   End Function

   '---------------------------------------------------------------------------------------
   ' procedure : StatusAsString
   ' date      : 11/15/09
   '---------------------------------------------------------------------------------------
   '
   Public Shared Function StatusAsString(ByVal ae_Status() As cEnum.Status) As String
      ' Reduces several statuses to one label. Error wins outright and stops the scan. Otherwise
      ' the highest rank seen is kept: Closed 3, Open 2, Nothing 1, and Clear is skipped. For
      ' example, {Open, Closed} gives "Processed".
      Dim li_Count As Integer = 0
      Dim lb_Error As Boolean

      For x As Integer = 1 To ae_Status.Length - 1
         If ae_Status(x) = cEnum.Status.Error Then
            lb_Error = True
            Exit For
         ElseIf ae_Status(x) = cEnum.Status.Clear Then
            Continue For
         ElseIf ae_Status(x) = cEnum.Status.Open Then
            If li_Count < 2 Then li_Count = 2
         ElseIf ae_Status(x) = cEnum.Status.Closed Then
            If li_Count < 3 Then li_Count = 3
         ElseIf ae_Status(x) = cEnum.Status.[Nothing] Then
            If li_Count < 1 Then li_Count = 1
         End If
      Next

      If lb_Error Then
         Return "ERROR"

      Else
         ' The ranks are labelled differently from the enum names: rank 1, from Status.Nothing, is
         ' shown as "Clear", and rank 3, from Closed, as "Processed". Rank 0 means only Clear or
         ' no statuses were seen, which gives an empty string.
         Select Case li_Count
         Case 0
            Return ""
         Case 1
            Return "Clear"
         Case 2
            Return "Open"
         Case 3
            Return "Processed"
         End Select

         Return ""
      End If

   End Function

End Class

#End Region
