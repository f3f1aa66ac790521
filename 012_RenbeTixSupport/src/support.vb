' Holds small value classes used around the program: printer and font choices for printing, a
' person's name split into parts with a derived middle initial, a list entry carrying display text
' plus optional ids, keys, flags and a status, and a date paired with the format string used to
' show it. The classes share no state and do not call each other. cName hands its parts to
' cGen.FormatName, and cListItem takes its status type from cEnum. Every property is a plain field
' accessor except Font, Middle, FormattedAs and the date Display, which derive their values.
Option Strict On
Option Explicit On 
Imports System.Drawing.Printing

Public Class cPrintSetup

#Region " Member Variables "
    ''' <summary>
    ''' Starts as the default printer's name, as reported by a fresh PrinterSettings when this
    ''' object is created, so later changes to the system default are not picked up by an existing
    ''' object.
    ''' </summary>
    Private ms_PrinterName As String = New PrinterSettings().PrinterName
    Private mo_Font As Drawing.Font = New Drawing.Font("Courier New", 10, Drawing.FontStyle.Regular)
    ''' <summary>
    ''' Font reads these name, size and style fields; they start at the same values as mo_Font, so
    ''' both agree on a new object.
    ''' </summary>
    Private ms_FontName As String = "Courier New"
    Private mr_FontSize As Single = 10.0
    Private me_FontStyle As Drawing.FontStyle = Drawing.FontStyle.Regular
    ''' <summary>
    ''' These offsets are only stored for callers; nothing in this class reads or applies them.
    ''' </summary>
    Private mi_UpDown As Integer = 0
    Private mi_LeftRight As Integer = 0
#End Region

#Region " Properties "
    Public Property PrinterName() As String
        Get
            PrinterName = ms_PrinterName
        End Get
        Set(ByVal as_New As String)
            ms_PrinterName = as_New
        End Set
    End Property

    Public Property FontName() As String
        Get
            FontName = ms_FontName
        End Get
        Set(ByVal as_New As String)
            ms_FontName = as_New
        End Set
    End Property

    Public Property FontSize() As Single
        Get
            FontSize = mr_FontSize
        End Get
        Set(ByVal ar_New As Single)
            mr_FontSize = ar_New
        End Set
    End Property
    Public Property UpDown() As Integer
        Get
            UpDown = mi_UpDown
        End Get
        Set(ByVal ai_New As Integer)
            mi_UpDown = ai_New
        End Set
    End Property
    Public Property LeftRight() As Integer
        Get
            LeftRight = mi_LeftRight
        End Get
        Set(ByVal ai_New As Integer)
            mi_LeftRight = ai_New
        End Set
    End Property

    Public Property FontStyle() As Drawing.FontStyle
        Get
            FontStyle = me_FontStyle
        End Get
        Set(ByVal ae_New As Drawing.FontStyle)
            me_FontStyle = ae_New
        End Set
    End Property

    Public Property Font() As Drawing.Font
        Get
            ' Builds a new Font from the three separate fields on every read. Changes made through
            ' FontName, FontSize or FontStyle therefore show up here, and each read returns a
            ' different Font instance.
            Font = New Drawing.Font(ms_FontName, mr_FontSize, me_FontStyle)
        End Get
        Set(ByVal ao_New As Drawing.Font)
            ' Splits the incoming font into name, size and style so that the separate properties
            ' and later Font reads agree with it. Passing Nothing fails at the Name read.
            mo_Font = ao_New
            ms_FontName = ao_New.Name
            mr_FontSize = ao_New.Size
            me_FontStyle = ao_New.Style
        End Set
    End Property

#End Region

End Class
Public Class cName

#Region " Member Variables "
    Private ms_Prefix As String
    Private ms_First As String
    Private ms_Middle As String
    Private ms_MiddleInitial As String
    Private ms_Last As String
    Private ms_Suffix As String
#End Region

#Region " Properties "
    Public Property Prefix() As String
        Get
            Prefix = ms_Prefix
        End Get
        Set(ByVal as_New As String)
            ms_Prefix = as_New
        End Set
    End Property

    Public Property First() As String
        Get
            First = ms_First
        End Get
        Set(ByVal as_New As String)
            ms_First = as_New
        End Set
    End Property

    Public Property Middle() As String
        Get
            Middle = ms_Middle
        End Get
        Set(ByVal as_New As String)
            ms_Middle = as_New
            ' Passing Nothing fails here at the Length read, so an absent middle name must be
            ' given as an empty string. For example, Middle = "Ann" gives MiddleInitial "A", and
            ' Middle = "" gives "".
            If ms_Middle.Length > 0 Then
                ms_MiddleInitial = ms_Middle.Substring(0, 1)
            Else
                ms_MiddleInitial = ""
            End If

        End Set
    End Property
    ''' <summary>
    ''' Has no setter and changes only through Middle, so it stays Nothing until Middle is first
    ''' set.
    ''' </summary>
    Public ReadOnly Property MiddleInitial() As String
        Get
            MiddleInitial = ms_middleInitial
        End Get
    End Property

    Public Property Last() As String
        Get
            Last = ms_Last
        End Get
        Set(ByVal as_New As String)
            ms_Last = as_New
        End Set
    End Property

    Public Property Suffix() As String
        Get
            Suffix = ms_Suffix
        End Get
        Set(ByVal as_New As String)
            ms_Suffix = as_New
        End Set
    End Property

    Default Public ReadOnly Property FormattedAs(ByVal ae_Format As cEnum.FormatName) As String
        Get
            ' Passes first, middle, last, prefix and suffix in that order, which differs from the
            ' declaration order of the fields. Because this is the Default property, item(format)
            ' reads the same as item.FormattedAs(format).
            Return (cGen.FormatName(ae_Format, ms_First, ms_Middle, ms_Last, ms_Prefix, ms_Suffix))
        End Get
    End Property

#End Region


End Class
''' <summary>
''' This class sits outside the RenbeTix.Support namespace. cEnum.Status in the Status property
''' resolves through the Imports at the top of the file.
''' </summary>
Public Class cListItem

#Region "Member Variables"
    Private ms_Display As String
    Private mi_Id As Integer
    Private mi_IdAux As Integer
    Private ms_Key As String
    Private ms_KeyAux As String
    Private mb_Flag As Boolean
    Private mb_FlagAux As Boolean
    Private me_Status As RenbeTix.Support.cEnum.Status
#End Region

#Region "Constructors"
    'cListItem   no flag, one id
    Public Sub New(ByVal as_Display As String, ByVal ai_Id As Integer)
        ' The overloads are told apart only by argument types, and with Option Strict On no
        ' String, Integer or Boolean conversion blurs them. New("Row", 3, 7) picks the two-id
        ' form, while New("Row", "K", 7) picks the key-and-id form. Fields an overload does not
        ' take keep their defaults of 0, Nothing or False.
        MyBase.New()
        ms_Display = as_Display
        mi_id = ai_Id
    End Sub

    'cListItem   no flag, two ids
    Public Sub New(ByVal as_Display As String, ByVal ai_Id As Integer, ByVal ai_IdAux As Integer)
        MyBase.New()
        ms_Display = as_Display
        mi_Id = ai_Id
        mi_IdAux = ai_IdAux
    End Sub

    'cListItem   no flag, one string key
    Public Sub New(ByVal as_Display As String, ByVal as_Key As String)
        MyBase.New()
        ms_Display = as_Display
        ms_key = as_key
    End Sub

    'cListItem   no flag, one string key, 1 id
    Public Sub New(ByVal as_Display As String, ByVal as_Key As String, ByVal ai_Id As Integer)
        MyBase.New()
        ms_Display = as_Display
        ms_key = as_key
        mi_id = ai_Id
    End Sub

    'cListItem   flag, one string key, 1 id
    Public Sub New(ByVal as_display As String, ByVal as_Key As String, ByVal ab_Flag As Boolean, ByVal ai_Id As Integer)
        ' The four-argument forms differ by the types of the second and third arguments: String
        ' then Boolean here, Boolean then Boolean, Boolean then Integer, and String then Integer
        ' in the others.
        MyBase.New()
        ms_Display = as_display
        ms_key = as_key
        mb_flag = ab_Flag
        mi_id = ai_Id
    End Sub

    'cListItem   flag, one id
    Public Sub New(ByVal as_Display As String, ByVal ab_Flag As Boolean, ByVal ai_Id As Integer)
        MyBase.New()
        ms_Display = as_Display
        mb_flag = ab_Flag
        mi_id = ai_Id
    End Sub

    'cListItem   two flags, one id
    Public Sub New(ByVal as_Display As String, ByVal ab_Flag As Boolean, ByVal ab_FlagAux As Boolean, ByVal ai_Id As Integer)
        MyBase.New()
        ms_Display = as_Display
        mb_flag = ab_Flag
        mb_FlagAux = ab_FlagAux
        mi_id = ai_Id
    End Sub

    'cListItem   flag, two ids
    Public Sub New(ByVal as_Display As String, ByVal ab_Flag As Boolean, ByVal ai_Id As Integer, ByVal ai_IdAux As Integer)
        MyBase.New()
        ms_Display = as_Display
        mb_flag = ab_Flag
        mi_id = ai_Id
        mi_IdAux = ai_IdAux
        ' Only this overload sets Status, so items built any other way report the enum's zero
        ' value until Status is assigned.
        me_Status = RenbeTix.Support.cEnum.Status.Active
    End Sub

    'cListItem   no flag, two strings, two ints
    Public Sub New(ByVal as_Display As String, ByVal as_Key As String, ByVal ai_Id As Integer, ByVal ai_IdAux As Integer)
        MyBase.New()
        ms_Display = as_Display
        ms_key = as_key
        mi_id = ai_Id
        mi_IdAux = ai_IdAux
    End Sub


    'cListItem   no flag, 2 string keys, 2 ints
    Public Sub New(ByVal as_Display As String, ByVal as_Key As String, ByVal as_KeyAux As String, ByVal ai_Id As Integer, ByVal ai_IdAux As Integer)
        MyBase.New()
        ms_Display = as_Display
        ms_key = as_key
        ms_keyAux = as_keyAux
        mi_id = ai_Id
        mi_IdAux = ai_IdAux
    End Sub

#End Region

#Region "Properties"
    Public Property Display() As String
        Get
            Return ms_display
        End Get
        Set(ByVal Value As String)
            ms_display = Value
        End Set
    End Property

    Public Property Id() As Integer
        Get
            Return mi_id
        End Get
        Set(ByVal Value As Integer)
            mi_id = Value
        End Set
    End Property

   Public Property IdAux() As Integer
      Get
         Return mi_idAux
      End Get
      Set(ByVal Value As Integer)
         mi_idAux = value
      End Set
   End Property

   Public Property Key() As String
      Get
         Return ms_Key
      End Get
      Set(ByVal Value As String)
         ms_key = Value
      End Set
   End Property

   Public Property KeyAux() As String
      Get
         Return ms_KeyAux
      End Get
      Set(ByVal Value As String)
         ms_keyAux = value
      End Set
   End Property

    Public Property Flag() As Boolean
        Get
            Return mb_flag
        End Get
        Set(ByVal Value As Boolean)
            mb_flag = Value
        End Set
    End Property

    Public Property FlagAux() As Boolean
        Get
            Return mb_FlagAux
        End Get
        Set(ByVal Value As Boolean)
            mb_FlagAux = value
        End Set
    End Property

    ''' <summary>
    ''' Named here as cEnum.Status but declared on the field with the full RenbeTix.Support path, so
    ''' both must resolve to the same enum.
    ''' </summary>
    Public Property Status() As cEnum.Status
        Get
            Return me_Status
        End Get
        Set(ByVal Value As cEnum.Status)
            me_Status = Value
        End Set
    End Property

#End Region

End Class
Public Class cListDate

#Region " Member Variables "
    Private md_Date As Date
    Private ms_Format As String
#End Region

#Region " Constructor "

    ''' <summary>
    ''' The format string is fixed here and has no property to change it later; only the date can be
    ''' replaced, through ListDate.
    ''' </summary>
    Public Sub New(ByVal ad_Date As Date, ByVal as_Format As String)
        md_Date = ad_Date
        ms_Format = as_Format
    End Sub

#End Region   'Constructor


#Region " Properties "

    Public ReadOnly Property Display() As String
        Get
            ' Formats on every read with the Visual Basic Format function, so a date changed
            ' through ListDate shows at once. The stored string acts as a date format pattern; for
            ' example, "yyyy" yields the four-digit year.
            Display = Format(md_Date, ms_Format)
        End Get
    End Property

    Public Property ListDate() As Date

        Get
            Return md_Date
        End Get
        Set(ByVal Value As Date)
            md_Date = Value
        End Set
    End Property

#End Region

End Class
