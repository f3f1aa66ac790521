' Collects a caller-chosen subset of twelve payment item strings into one ArrayList. A caller
' fills the PayItem properties, turns on the matching UsePayItem flags, and then calls GetPayDp.
' GetPayDp appends each flagged item in slot order from 1 to 12 and clears the cancel flag.
' Callers read the result through PayDpAL, which hands out the same list object the class appends
' to. ClickCancel is a separate flag that callers set and read, and GetPayDp resets it to False.
Option Strict Off
Option Explicit On

Public Class clsPayDeposit

    ''' <summary>
    ''' These hold one value per slot and start as empty strings. A slot whose flag is on but whose
    ''' value was never set still adds an empty string to the list, unless a caller assigned Nothing
    ''' through the property.
    ''' </summary>
    Private ms_PayItem1 As String = ""
    Private ms_PayItem2 As String = ""
    Private ms_PayItem3 As String = ""
    Private ms_PayItem4 As String = ""
    Private ms_PayItem5 As String = ""
    Private ms_PayItem6 As String = ""
    Private ms_PayItem7 As String = ""
    Private ms_PayItem8 As String = ""
    Private ms_PayItem9 As String = ""
    Private ms_PayItem10 As String = ""
    Private ms_PayItem11 As String = ""
    Private ms_PayItem12 As String = ""

    ''' <summary>
    ''' These per-slot switches are read only by GetPayDp, and slot N is copied only while its flag
    ''' is True. All start False, so calling GetPayDp on a new instance adds nothing to the list.
    ''' </summary>
    Private mb_UsePayItem1 As Boolean = False
    Private mb_USePayItem2 As Boolean = False
    Private mb_USePayItem3 As Boolean = False
    Private mb_UsePayItem4 As Boolean = False
    Private mb_UsePayItem5 As Boolean = False
    Private mb_UsePayItem6 As Boolean = False
    Private mb_UsePayItem7 As Boolean = False
    Private mb_UsePayItem8 As Boolean = False
    Private mb_UsePayItem9 As Boolean = False
    Private mb_UsePayItem10 As Boolean = False
    Private mb_UsePayItem11 As Boolean = False
    Private mb_UsePayItem12 As Boolean = False

    ''' <summary>
    ''' This is the destination list, shared with callers through PayDpAL. It is created once per
    ''' instance and is never cleared here, so each GetPayDp call appends after whatever earlier
    ''' calls or callers left in it.
    ''' </summary>
    Private mo_PayDbAL As New ArrayList
    ''' <summary>
    ''' This backs ClickCancel. GetPayDp forces it back to False after copying.
    ''' </summary>
    Private mb_Cancel As Boolean = False

    ''' <summary>
    ''' Appends each flagged item's current value in slot order, so list order follows the slot
    ''' number, not the order in which flags were set. Example: with an empty list, flags 5 and 2
    ''' on, PayItem2 = "100" and PayItem5 = "250", the list becomes "100" at index 0 and "250" at
    ''' index 1. A second call without clearing gives four entries. Changing a PayItem property
    ''' afterwards does not alter entries already added, because the field is reassigned rather than
    ''' the stored string.
    ''' </summary>
    Public Sub GetPayDp()
        'Save pay item for ArrayList
        Dim iIndex As Integer
        If mb_UsePayItem1 Then iIndex = mo_PayDbAL.Add(ms_PayItem1)
        If mb_USePayItem2 Then iIndex = mo_PayDbAL.Add(ms_PayItem2)
        If mb_USePayItem3 Then iIndex = mo_PayDbAL.Add(ms_PayItem3)
        If mb_UsePayItem4 Then iIndex = mo_PayDbAL.Add(ms_PayItem4)
        If mb_UsePayItem5 Then iIndex = mo_PayDbAL.Add(ms_PayItem5)
        If mb_UsePayItem6 Then iIndex = mo_PayDbAL.Add(ms_PayItem6)
        If mb_UsePayItem7 Then iIndex = mo_PayDbAL.Add(ms_PayItem7)
        If mb_UsePayItem8 Then iIndex = mo_PayDbAL.Add(ms_PayItem8)
        If mb_UsePayItem9 Then iIndex = mo_PayDbAL.Add(ms_PayItem9)
        If mb_UsePayItem10 Then iIndex = mo_PayDbAL.Add(ms_PayItem10)
        If mb_UsePayItem11 Then iIndex = mo_PayDbAL.Add(ms_PayItem11)
        If mb_UsePayItem12 Then iIndex = mo_PayDbAL.Add(ms_PayItem12)
        ' The reset runs even when no flag is on, so any call clears a cancel request set earlier.
        mb_Cancel = False
    End Sub

    ''' <summary>
    ''' 支払項目１
    ''' </summary>
    Public Property PayItem1() As String
        Get
            Return ms_PayItem1
        End Get
        Set(ByVal Value As String)
            ' The value is only captured when GetPayDp runs. Setting it after that call has no
            ' effect until the next call.
            ms_PayItem1 = Value
        End Set
    End Property

    ''' <summary>
    ''' 支払項目２
    ''' </summary>
    Public Property PayItem2() As String
        Get
            Return ms_PayItem2
        End Get
        Set(ByVal Value As String)
            ms_PayItem2 = Value
        End Set
    End Property

    ''' <summary>
    ''' 支払項目３
    ''' </summary>
    Public Property PayItem3() As String
        Get
            Return ms_PayItem3
        End Get
        Set(ByVal Value As String)
            ms_PayItem3 = Value
        End Set
    End Property

    ''' <summary>
    ''' 支払項目４
    ''' </summary>
    Public Property PayItem4() As String
        Get
            Return ms_PayItem4
        End Get
        Set(ByVal Value As String)
            ms_PayItem4 = Value
        End Set
    End Property

    ''' <summary>
    ''' 支払項目５
    ''' </summary>
    Public Property PayItem5() As String
        Get
            Return ms_PayItem5
        End Get
        Set(ByVal Value As String)
            ms_PayItem5 = Value
        End Set
    End Property

    ''' <summary>
    ''' 支払項目6
    ''' </summary>
    Public Property PayItem6() As String
        Get
            Return ms_PayItem6
        End Get
        Set(ByVal Value As String)
            ms_PayItem6 = Value
        End Set
    End Property

    ''' <summary>
    ''' 支払項目7
    ''' </summary>
    Public Property PayItem7() As String
        Get
            Return ms_PayItem7
        End Get
        Set(ByVal Value As String)
            ms_PayItem7 = Value
        End Set
    End Property

    ''' <summary>
    ''' 支払項目8
    ''' </summary>
    Public Property PayItem8() As String
        Get
            Return ms_PayItem8
        End Get
        Set(ByVal Value As String)
            ms_PayItem8 = Value
        End Set
    End Property

    ''' <summary>
    ''' 支払項目9
    ''' </summary>
    Public Property PayItem9() As String
        Get
            Return ms_PayItem9
        End Get
        Set(ByVal Value As String)
            ms_PayItem9 = Value
        End Set
    End Property

    ''' <summary>
    ''' 支払項目10
    ''' </summary>
    Public Property PayItem10() As String
        Get
            Return ms_PayItem10
        End Get
        Set(ByVal Value As String)
            ms_PayItem10 = Value
        End Set
    End Property

    ''' <summary>
    ''' 支払項目11
    ''' </summary>
    Public Property PayItem11() As String
        Get
            Return ms_PayItem11
        End Get
        Set(ByVal Value As String)
            ms_PayItem11 = Value
        End Set
    End Property

    ''' <summary>
    ''' 支払項目12
    ''' </summary>
    Public Property PayItem12() As String
        Get
            Return ms_PayItem12
        End Get
        Set(ByVal Value As String)
            ' Slot 12 is checked last in GetPayDp, so when flagged it always lands after every
            ' other item added in the same call.
            ms_PayItem12 = Value
        End Set
    End Property


    ''' <summary>
    ''' 支払項目１使用有無
    ''' </summary>
    Public Property UsePayItem1() As Boolean
        Get
            Return mb_UsePayItem1
        End Get
        Set(ByVal Value As Boolean)
            ' A flag takes effect only at the next GetPayDp call. Items already in the list stay
            ' there even if the flag is later turned off.
            mb_UsePayItem1 = Value
        End Set
    End Property

    ''' <summary>
    ''' 支払項目２使用有無
    ''' </summary>
    Public Property UsePayItem2() As Boolean
        Get
            Return mb_USePayItem2
        End Get
        Set(ByVal Value As Boolean)
            ' Slots 2 and 3 use fields spelled mb_USePayItem2 and mb_USePayItem3. Visual Basic
            ' ignores identifier case, so these are the same fields GetPayDp checks.
            mb_USePayItem2 = Value
        End Set
    End Property

    ''' <summary>
    ''' 支払項目３使用有無
    ''' </summary>
    Public Property UsePayItem3() As Boolean
        Get
            Return mb_USePayItem3
        End Get
        Set(ByVal Value As Boolean)
            mb_USePayItem3 = Value
        End Set
    End Property

    ''' <summary>
    ''' 支払項目４使用有無
    ''' </summary>
    Public Property UsePayItem4() As Boolean
        Get
            Return mb_UsePayItem4
        End Get
        Set(ByVal Value As Boolean)
            mb_UsePayItem4 = Value
        End Set
    End Property

    ''' <summary>
    ''' 支払項目５使用有無
    ''' </summary>
    Public Property UsePayItem5() As Boolean
        Get
            Return mb_UsePayItem5
        End Get
        Set(ByVal Value As Boolean)
            mb_UsePayItem5 = Value
        End Set
    End Property

    ''' <summary>
    ''' 支払項目６使用有無
    ''' </summary>
    Public Property UsePayItem6() As Boolean
        Get
            Return mb_UsePayItem6
        End Get
        Set(ByVal Value As Boolean)
            mb_UsePayItem6 = Value
        End Set
    End Property

    ''' <summary>
    ''' 支払項目７使用有無
    ''' </summary>
    Public Property UsePayItem7() As Boolean
        Get
            Return mb_UsePayItem7
        End Get
        Set(ByVal Value As Boolean)
            mb_UsePayItem7 = Value
        End Set
    End Property

    ''' <summary>
    ''' 支払項目８使用有無
    ''' </summary>
    Public Property UsePayItem8() As Boolean
        Get
            Return mb_UsePayItem8
        End Get
        Set(ByVal Value As Boolean)
            mb_UsePayItem8 = Value
        End Set
    End Property

    ''' <summary>
    ''' 支払項目９使用有無
    ''' </summary>
    Public Property UsePayItem9() As Boolean
        Get
            Return mb_UsePayItem9
        End Get
        Set(ByVal Value As Boolean)
            mb_UsePayItem9 = Value
        End Set
    End Property

    ''' <summary>
    ''' 支払項目１0使用有無
    ''' </summary>
    Public Property UsePayItem10() As Boolean
        Get
            Return mb_UsePayItem10
        End Get
        Set(ByVal Value As Boolean)
            mb_UsePayItem10 = Value
        End Set
    End Property

    ''' <summary>
    ''' 支払項目１1使用有無
    ''' </summary>
    Public Property UsePayItem11() As Boolean
        Get
            Return mb_UsePayItem11
        End Get
        Set(ByVal Value As Boolean)
            mb_UsePayItem11 = Value
        End Set
    End Property

    ''' <summary>
    ''' 支払項目１2使用有無
    ''' </summary>
    Public Property UsePayItem12() As Boolean
        Get
            Return mb_UsePayItem12
        End Get
        Set(ByVal Value As Boolean)
            mb_UsePayItem12 = Value
        End Set
    End Property

    ''' <summary>
    ''' キャンセルの有無
    ''' </summary>
    Public Property ClickCancel() As Boolean
        Get
            ' This reads True only if a caller set it after the last GetPayDp call, because that
            ' method resets it.
            Return mb_Cancel
        End Get
        Set(ByVal Value As Boolean)
            mb_Cancel = Value
        End Set
    End Property

    ''' <summary>
    ''' 支払超過金額保存リスト
    ''' </summary>
    Public Property PayDpAL() As ArrayList
        Get
            ' Returns the list object itself, not a copy. Changes a caller makes to it, such as
            ' clearing it, affect what later GetPayDp calls append to.
            Return mo_PayDbAL
        End Get
        Set(ByVal Value As ArrayList)
            ' Replaces the list that later GetPayDp calls append to. If it is set to Nothing,
            ' GetPayDp raises a NullReferenceException as soon as it reaches a flagged slot.
            mo_PayDbAL = Value
        End Set
    End Property

End Class
