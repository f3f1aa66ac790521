' Defines two Short enums of copy choices and a class that only stores conversion settings. The
' class keeps each setting in a private field behind a Friend property, and the property names are
' grouped by OLD_ and NEW_ prefixes. No member reads or acts on the values; callers set them and
' read them back. Defaults come from the field initializers, and two of them are copied from
' go_Program.Persisted when an instance is created, so that object must exist first.
Imports RenbeTix

''' <summary>
''' Only nests the two option enums, so callers name them as SEnums.ppInactive and SEnums.ppNotes;
''' it has no other members.
''' </summary>
Public Class SEnums
   ''' <summary>
   ''' Stored as Short and numbered from 1, so zero is not one of the named options. clsConverter
   ''' uses this type for both its Inactive and Archive settings.
   ''' </summary>
   Public Enum ppInactive As Short
      CopyActive = 1
      CopyInactive = 2
      CopyArchive = 3
      DontCopy = 4
      StopAndAsk = 5
   End Enum

   ''' <summary>
   ''' Three choices numbered from 1, used for both the company notes setting and the employee notes
   ''' setting.
   ''' </summary>
   Public Enum ppNotes As Short
      Copy = 1
      DontCopy = 2
      StopAndAsk = 3
   End Enum
End Class

Public Class clsConverter
   ''' <summary>
   ''' Friend limits creation to the same assembly. The constructor body is empty, so every default
   ''' comes from the field initializers below, which run as part of this call.
   ''' </summary>
   Friend Sub New()
   End Sub

   ''' <summary>
   ''' The setter stores the caller's ArrayList reference itself, so changes made through either
   ''' reference are visible to both. The untyped list does not check what kind of item is added.
   ''' </summary>
   Friend Property CoAL() As ArrayList
      Get
         Return mo_CoAL
      End Get
      Set(ByVal value As ArrayList)
         mo_CoAL = value
      End Set
   End Property
   ''' <summary>
   ''' IndexCurrentCompany and ListPosition both start at 0 and are stored with no range check
   ''' against CoAL or any other list.
   ''' </summary>
   Friend Property IndexCurrentCompany() As Integer
      Get
         Return mi_IndexCurrentCompany
      End Get
      Set(ByVal value As Integer)
         mi_IndexCurrentCompany = value
      End Set
   End Property
   Friend Property CoName() As String
      Get
         Return ms_CoName
      End Get
      Set(ByVal value As String)
         ms_CoName = value
      End Set
   End Property
   Friend Property ListPosition() As Integer
      Get
         Return mi_ListPosition
      End Get
      Set(ByVal value As Integer)
         mi_ListPosition = value
      End Set
   End Property
   Friend Property DataSource() As Support.cEnumB.DataSource
      Get
         Return me_DataSource
      End Get
      Set(ByVal value As Support.cEnumB.DataSource)
         me_DataSource = value
      End Set
   End Property

   Friend Property CoNotes() As SEnums.ppNotes
      Get
         Return me_CoNotes
      End Get
      Set(ByVal value As SEnums.ppNotes)
         me_CoNotes = value
      End Set
   End Property

   Friend Property EmNotes() As SEnums.ppNotes
      Get
         Return me_EmNotes
      End Get
      Set(ByVal value As SEnums.ppNotes)
         me_EmNotes = value
      End Set
   End Property

   Friend Property Inactive() As SEnums.ppInactive
      Get
         Return me_Inactive
      End Get
      Set(ByVal value As SEnums.ppInactive)
         me_Inactive = value
      End Set
   End Property

   Friend Property Archive() As SEnums.ppInactive
      Get
         Return me_Archive
      End Get
      Set(ByVal value As SEnums.ppInactive)
         me_Archive = value
      End Set
   End Property

   Friend Property OLD_CommonFolder() As String
      Get
         Return ms_OLD_CommonFolder
      End Get
      Set(ByVal value As String)
         ms_OLD_CommonFolder = value
      End Set
   End Property

   Friend Property OLD_CFileName() As String
      Get
         Return ms_OLD_CFileName
      End Get
      Set(ByVal value As String)
         ms_OLD_CFileName = value
      End Set
   End Property

   Friend Property OLD_DFileName() As String
      Get
         Return ms_OLD_DFileName
      End Get
      Set(ByVal value As String)
         ms_OLD_DFileName = value
      End Set
   End Property

   Friend Property OLD_NFileName() As String
      Get
         Return ms_OLD_NFileName
      End Get
      Set(ByVal value As String)
         ms_OLD_NFileName = value
      End Set
   End Property
   Friend Property OLD_TFileName() As String
      Get
         Return ms_OLD_TFileName
      End Get
      Set(ByVal value As String)
         ms_OLD_TFileName = value
      End Set
   End Property
   Friend Property OLD_Provider() As Support.cEnumB.Provider
      Get
         Return ms_OLD_Provider
      End Get
      Set(ByVal value As Support.cEnumB.Provider)
         ms_OLD_Provider = value
      End Set
   End Property

   Friend Property OLD_CommonDataBase() As String
      Get
         Return ms_OLD_CommonDataBase
      End Get
      Set(ByVal value As String)
         ms_OLD_CommonDataBase = value
      End Set
   End Property
   Friend Property OLD_JETCoFileSpec() As String
      Get
         Return ms_OLD_JETCoFileSpec
      End Get
      Set(ByVal value As String)
         ms_OLD_JETCoFileSpec = value
      End Set
   End Property

   Friend Property OLD_SQLCoDBName() As String
      Get
         Return ms_OLD_SQLCoDBName
      End Get
      Set(ByVal value As String)
         ms_OLD_SQLCoDBName = value
      End Set
   End Property
   Friend Property OLD_Year() As String
      Get
         Return ms_OLD_Year
      End Get
      Set(ByVal value As String)
         ms_OLD_Year = value
      End Set
   End Property

   Friend Property OLD_Year2() As String
      Get
         Return ms_OLD_Year2
      End Get
      Set(ByVal value As String)
         ms_OLD_Year2 = value
      End Set
   End Property
   Friend Property NEW_Provider() As Support.cEnumB.Provider
      Get
         Return me_NEW_Provider
      End Get
      Set(ByVal value As Support.cEnumB.Provider)
         me_NEW_Provider = value
      End Set
   End Property

   Friend Property NEW_JETCommonFolder() As String
      Get
         Return ms_NEW_JETCommonFolder
      End Get
      Set(ByVal value As String)
         ms_NEW_JETCommonFolder = value
      End Set
   End Property
   Friend Property NEW_JETCoFileSpec() As String
      Get
         Return ms_NEW_JETCoFileSpec
      End Get
      Set(ByVal value As String)
         ms_NEW_JETCoFileSpec = value
      End Set
   End Property
   Friend Property NEW_SQLSetup() As Database.cSQLSetup
      Get
         Return mo_NEW_SQLSetup
      End Get
      Set(ByVal value As Database.cSQLSetup)
         mo_NEW_SQLSetup = value
      End Set
   End Property
   Friend Property NEW_SQLCoDBNameTemp() As String
      Get
         Return ms_NEW_SQLCoDBNameTemp
      End Get
      Set(ByVal value As String)
         ms_NEW_SQLCoDBNameTemp = value
      End Set
   End Property
   Friend Property NEW_SQLCoDBName() As String
      Get
         Return ms_NEW_SQLCoDBName
      End Get
      Set(ByVal value As String)
         ms_NEW_SQLCoDBName = value
      End Set
   End Property

   ''' <summary>
   ''' Each new converter starts with its own empty list rather than one shared between instances.
   ''' </summary>
   Private mo_CoAL As New ArrayList
   Private mi_IndexCurrentCompany As Integer = 0
   Private ms_CoName As String = ""
   Private mi_ListPosition As Integer = 0


   ''' <summary>
   ''' Has no initializer, so it holds the DataSource enum's zero value until a caller sets it.
   ''' </summary>
   Private me_DataSource As Support.cEnumB.DataSource

   ''' <summary>
   ''' Notes default to Copy for both companies and employees.
   ''' </summary>
   Private me_CoNotes As SEnums.ppNotes = SEnums.ppNotes.Copy
   Private me_EmNotes As SEnums.ppNotes = SEnums.ppNotes.Copy

   ''' <summary>
   ''' Inactive and Archive use the same enum but different defaults: CopyInactive and CopyArchive.
   ''' </summary>
   Private me_Inactive As SEnums.ppInactive = SEnums.ppInactive.CopyInactive
   Private me_Archive As SEnums.ppInactive = SEnums.ppInactive.CopyArchive

   Private ms_OLD_CommonFolder As String = ""
   Private ms_OLD_CFileName As String = ""
   Private ms_OLD_DFileName As String = ""
   Private ms_OLD_NFileName As String = ""
   Private ms_OLD_TFileName As String = ""
   Private ms_OLD_Provider As Support.cEnumB.Provider = Support.cEnumB.Provider.JET
   Private ms_OLD_CommonDataBase As String = ""
   Private ms_OLD_JETCoFileSpec As String = ""
   ''' <summary>
   ''' Unlike the other OLD_ strings this one has no initializer, so it reads as Nothing until it is
   ''' set.
   ''' </summary>
   Private ms_OLD_SQLCoDBName As String
   Private ms_OLD_Year As String = ""
   Private ms_OLD_Year2 As String = ""

   ''' <summary>
   ''' These two defaults are read from go_Program.Persisted once, when the instance is built, and
   ''' later changes to Persisted do not reach an existing converter. go_Program and its Persisted
   ''' object must already exist, or construction throws.
   ''' </summary>
   Private me_NEW_Provider As Support.cEnumB.Provider = go_Program.Persisted.Provider
   Private ms_NEW_JETCommonFolder As String = go_Program.Persisted.JETCommonFolder
   Private ms_NEW_JETCoFileSpec As String = ""
   ''' <summary>
   ''' A fresh cSQLSetup is created for every converter, so NEW_SQLSetup is never Nothing unless a
   ''' caller assigns Nothing.
   ''' </summary>
   Private mo_NEW_SQLSetup As New Database.cSQLSetup
   Private ms_NEW_SQLCoDBNameTemp As String = ""
   Private ms_NEW_SQLCoDBName As String = ""
End Class
