''' <summary>
''' Holds one item's export category, family, numeric id, description and type string, all set once
''' through the Friend constructor and then exposed as read-only properties, so an instance never
''' changes after it is built; Category and Family are readable only inside the assembly, while
''' IdItem, Description and Type are Public.
''' </summary>
Public Class clsExMissingAccount

#Region "Class MEMBER Variable Declarations (PRIVATE)"

    ' Self Properties
    Private me_Category As Support.cEnumB.ExCategory
    Private me_Family As Support.cEnum.ExFamily
    Private mi_IdItem As Int32
    Private ms_Description As String, ms_Type As String

#End Region


#Region "Class CONSTRUCTION and DESTRUCTION Method Procedures (PRIVATE)"

    Friend Sub New( _
     ByVal ae_Category As Support.cEnumB.ExCategory, _
     ByVal ae_Family As Support.cEnum.ExFamily, _
     ByVal ai_IdItem As Int32, _
     ByVal as_Description As String, _
     ByVal as_Type As String)

        Me.me_Category = ae_Category
        Me.me_Family = ae_Family
        Me.mi_IdItem = ai_IdItem
        Me.ms_Description = as_Description
        Me.ms_Type = as_Type

    End Sub

#End Region


#Region "Class PUBLIC Property Procedures"

    Friend ReadOnly Property Category() As Support.cEnumB.ExCategory
        Get
            Return Me.me_Category
        End Get
    End Property

    Friend ReadOnly Property Family() As Support.cEnum.ExFamily
        Get
            Return Me.me_Family
        End Get
    End Property

    Public ReadOnly Property IdItem() As Int32
        Get
            Return Me.mi_IdItem
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return Me.ms_Description
        End Get
    End Property

    Public ReadOnly Property Type() As String
        Get
            Return Me.ms_Type
        End Get
    End Property

#End Region


End Class
