' This module holds definitions for all custom exceptions.
' There is no inheritance, each exception type is fully
' self-contained.
#Region "Company Exceptions"

''' <summary>
''' Each exception class here derives directly from ApplicationException and offers the same three
''' constructors, so it can be thrown bare, with a message, or wrapping an inner exception. None
''' derives from another, so catching one type never catches a sibling.
''' </summary>
Public Class CompanyCouldNotBeOpenedException
    Inherits ApplicationException

    Public Sub New()
        ' Create custom exception.

    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)

    End Sub

    ''' <summary>
    ''' Keeps the caught exception as InnerException, so its message and stack trace stay reachable
    ''' after it is rethrown as this type.
    ''' </summary>
    Public Sub New(ByVal Message As String, ByVal Inner As Exception)
        MyBase.New(Message, Inner)

    End Sub

End Class

''' <summary>
''' Thrown by all three Employee constructors, Employee.Save and Employee.GetEmployees whenever
''' go_Company.IsOpen is false.
''' </summary>
Public Class CompanyNotOpenException
    Inherits ApplicationException

    ''' <summary>
    ''' Calls the base constructor with no arguments, so Message holds the framework's generic
    ''' default text. Employee throws this type this way, with no detail about which operation
    ''' needed the company.
    ''' </summary>
    Public Sub New()
        ' Create custom exception.

    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)

    End Sub

    Public Sub New(ByVal Message As String, ByVal Inner As Exception)
        MyBase.New(Message, Inner)

    End Sub
End Class


Public Class CompanyVersionException
    Inherits ApplicationException

    Public Sub New()
        ' Create custom exception.

    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)

    End Sub

    Public Sub New(ByVal Message As String, ByVal Inner As Exception)
        MyBase.New(Message, Inner)

    End Sub
End Class

#End Region

#Region "Employee Exceptions"

''' <summary>
''' Thrown by the Employee Id and SSAN constructors when the lookup finds no aEm row; the message
''' names the searched value, e.g. "Id: 12 not found".
''' </summary>
Public Class EmployeeNotFoundException
    Inherits ApplicationException

    Public Sub New()
        ' Create custom exception.

    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)

    End Sub

    Public Sub New(ByVal Message As String, ByVal Inner As Exception)
        MyBase.New(Message, Inner)

    End Sub
End Class

''' <summary>
''' Follows the same three-constructor shape as the classes above, with no members of its own.
''' </summary>
Public Class RecipientNotFoundException
    Inherits ApplicationException
    Public Sub New()
        ' Create custom exception.
    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub

    Public Sub New(ByVal Message As String, ByVal Inner As Exception)
        MyBase.New(Message, Inner)
    End Sub
End Class


''' <summary>
''' Thrown without a message by Employee.Save when the last name is empty after trimming, before
''' anything is written.
''' </summary>
Public Class NoLastNameException
    Inherits ApplicationException

    Public Sub New()
        ' Create custom exception.

    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)

    End Sub

    Public Sub New(ByVal Message As String, ByVal Inner As Exception)
        MyBase.New(Message, Inner)

    End Sub
End Class

#End Region

#Region "Account Exceptions"

Public Class AccountNotFoundException
    Inherits ApplicationException

    Public Sub New()
        ' Create custom exception.

    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)

    End Sub

    Public Sub New(ByVal Message As String, ByVal Inner As Exception)
        MyBase.New(Message, Inner)

    End Sub
End Class

#End Region

#Region "Paycheck Exceptions"

Public Class PayDateInvalidException
    Inherits ApplicationException

    Public Sub New()
        ' Create custom exception.

    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)

    End Sub

    Public Sub New(ByVal Message As String, ByVal Inner As Exception)
        MyBase.New(Message, Inner)

    End Sub
End Class

#End Region

#Region "Reporting Exceptions"

Public Class DataVersionInvalidException
    Inherits ApplicationException

    Public Sub New()
        ' Create custom exception.

    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)

    End Sub

    Public Sub New(ByVal Message As String, ByVal Inner As Exception)
        MyBase.New(Message, Inner)

    End Sub
End Class

Public Class NoPayrollDataException
    Inherits ApplicationException

    Public Sub New()
        ' Create custom exception.
    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub

    Public Sub New(ByVal Message As String, ByVal Inner As Exception)
        MyBase.New(Message, Inner)
    End Sub
End Class

Public Class InvalidReportingDateException
    Inherits ApplicationException

    Public Sub New()
        ' Create custom exception.
    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub

    Public Sub New(ByVal Message As String, ByVal Inner As Exception)
        MyBase.New(Message, Inner)
    End Sub
End Class

Public Class DepartmentNotFoundException
    Inherits ApplicationException

    Public Sub New()
        ' Create custom exception.
    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub

    Public Sub New(ByVal Message As String, ByVal Inner As Exception)
        MyBase.New(Message, Inner)
    End Sub
End Class

''' <summary>
''' DepartmentNotFoundException and JobNotFoundException share no base other than
''' ApplicationException, so a handler meant for both must catch each type or catch
''' ApplicationException.
''' </summary>
Public Class JobNotFoundException
    Inherits ApplicationException

    Public Sub New()
        ' Create custom exception.
    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub

    Public Sub New(ByVal Message As String, ByVal Inner As Exception)
        MyBase.New(Message, Inner)
    End Sub
End Class

#End Region
