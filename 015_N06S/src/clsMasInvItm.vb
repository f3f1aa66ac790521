Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports RenbeTix.Support.cEnumB

''' <summary>
''' A master billing item of the common database (aMasterBillItem), from which the default and
''' company invoice items are copied.
''' </summary>
Public Class clsMasInvItm

#Region " Class Data"

    Private mi_Id As Integer = 0
    Private ms_Title As String = ""
    Private ms_KeyWord As String = ""
    Private mi_ListPosition As Integer = 0
    Private me_Status As RenbeTix.Support.cEnum.Status = RenbeTix.Support.cEnum.Status.Active
    Private me_Calc As InvCalc
    Private md_Rate As Decimal = 0
    Private md_Amount As Decimal = 0
    Private md_FixedCount As Decimal = 0
    Private mb_UseFixedAmt As Boolean = False
    Private mb_PrintZero As Boolean = False
    Private mb_PrintCount As Boolean = False
    Private mb_PrintRate As Boolean = False
    Private mb_ApplyNeg As Boolean = False
    Private mb_EditTitle As Boolean = False
    Private mb_NoEffectTtl As Boolean = False

#End Region

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Writes the item through ao_CNN, which must be closed: it is opened here and closed again.
    ''' Id 0 inserts a new row and takes its Id; any other Id updates that row. Errors are
    ''' swallowed.
    ''' </summary>
    Public Sub Save(ByVal ao_CNN As OleDbConnection)

        Dim lo_Cbr As OleDbCommandBuilder
        Dim lo_Cmd As OleDbCommand
        Dim lo_Adp As OleDbDataAdapter
        Dim lo_Dtb As DataTable
        Dim lo_Drw As DataRow

        Try

            ao_CNN.Open()

            lo_Cmd = New OleDbCommand
            lo_Cmd.Connection = ao_CNN
            lo_Cmd.CommandText = "SELECT TOP 1 * FROM aMasterBillItem WHERE Id = " & mi_Id

            lo_Adp = New OleDbDataAdapter
            lo_Adp.SelectCommand = lo_Cmd
            lo_Cbr = New OleDbCommandBuilder(lo_Adp)

            lo_Dtb = New DataTable
            lo_Adp.Fill(lo_Dtb)

            If mi_Id = 0 Then
                lo_Drw = lo_Dtb.NewRow
            Else
                lo_Drw = lo_Dtb.Rows(0)
            End If

            lo_Drw("Title") = ms_Title
            lo_Drw("KeyWord") = ms_KeyWord
            lo_Drw("ListPosition") = mi_ListPosition
            lo_Drw("Status") = me_Status
            lo_Drw("Calc") = me_Calc
            lo_Drw("Rate") = md_Rate
            lo_Drw("Amount") = md_Amount
            lo_Drw("FixedCount") = md_FixedCount
            lo_Drw("UseFixedAmt") = mb_UseFixedAmt
            lo_Drw("PrintZero") = mb_PrintZero
            lo_Drw("PrintCount") = mb_PrintCount
            lo_Drw("PrintRate") = mb_PrintRate
            lo_Drw("ApplyNeg") = mb_ApplyNeg
            lo_Drw("EditTitle") = mb_EditTitle
            lo_Drw("NoEffectTtl") = mb_NoEffectTtl

            If mi_Id = 0 Then
                lo_Dtb.Rows.Add(lo_Drw)
            End If

            lo_Adp.Update(lo_Dtb)

            If mi_Id = 0 Then
                lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aMasterBillItem "
                mi_Id = lo_Cmd.ExecuteScalar
            End If

        Catch ex As Exception

        Finally

            If ao_CNN.State = ConnectionState.Open Then ao_CNN.Close()

        End Try

    End Sub

#Region " Properties"

    Public Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property

    Public Property Title() As String
        Get
            Return ms_Title
        End Get
        Set(ByVal Value As String)
            ms_Title = Value
        End Set
    End Property

    Public Property KeyWord() As String
        Get
            Return ms_KeyWord
        End Get
        Set(ByVal Value As String)
            ms_KeyWord = Value
        End Set
    End Property

    Public Property ListPosition() As Integer
        Get
            Return mi_ListPosition
        End Get
        Set(ByVal Value As Integer)
            mi_ListPosition = Value
        End Set
    End Property

    Public Property Status() As RenbeTix.Support.cEnum.Status
        Get
            Return me_Status
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.Status)
            me_Status = Value
        End Set
    End Property

    Public Property Calc() As InvCalc
        Get
            Return me_Calc
        End Get
        Set(ByVal Value As InvCalc)
            me_Calc = Value
        End Set
    End Property

    Public Property Rate() As Decimal
        Get
            Return md_Rate
        End Get
        Set(ByVal Value As Decimal)
            md_Rate = Value
        End Set
    End Property

    Public Property Amount() As Decimal
        Get
            Return md_Amount
        End Get
        Set(ByVal Value As Decimal)
            md_Amount = Value
        End Set
    End Property

    Public Property FixedCount() As Decimal
        Get
            Return md_FixedCount
        End Get
        Set(ByVal Value As Decimal)
            md_FixedCount = Value
        End Set
    End Property

    Public Property UseFixedAmt() As Boolean
        Get
            Return mb_UseFixedAmt
        End Get
        Set(ByVal Value As Boolean)
            mb_UseFixedAmt = Value
        End Set
    End Property

    Public Property PrintZero() As Boolean
        Get
            Return mb_PrintZero
        End Get
        Set(ByVal Value As Boolean)
            mb_PrintZero = Value
        End Set
    End Property

    Public Property PrintCount() As Boolean
        Get
            Return mb_PrintCount
        End Get
        Set(ByVal Value As Boolean)
            mb_PrintCount = Value
        End Set
    End Property

    Public Property PrintRate() As Boolean
        Get
            Return mb_PrintRate
        End Get
        Set(ByVal Value As Boolean)
            mb_PrintRate = Value
        End Set
    End Property

    Public Property ApplyNeg() As Boolean
        Get
            Return mb_ApplyNeg
        End Get
        Set(ByVal Value As Boolean)
            mb_ApplyNeg = Value
        End Set
    End Property

    Public Property EditTitle() As Boolean
        Get
            Return mb_EditTitle
        End Get
        Set(ByVal Value As Boolean)
            mb_EditTitle = Value
        End Set
    End Property

    Public Property NoEffectTtl() As Boolean
        Get
            Return mb_NoEffectTtl
        End Get
        Set(ByVal Value As Boolean)
            mb_NoEffectTtl = Value
        End Set
    End Property

#End Region

End Class
