''' <summary>
''' Exposes the product name and year as shared read-only strings returned as fixed constants.
''' </summary>
Public Class Program

    Public Shared ReadOnly Property Name() As String
        Get
            Return "RenbeTix Payroll Plus"
        End Get
    End Property

    Public Shared ReadOnly Property Year() As String
        Get
            Return "2006"
        End Get
    End Property

End Class
