' Keeps one row of the aDefInvItmSetup table in memory and moves it to and from the database
' through OleDb, linking it to a master bill item by IdMaster. An item is built empty, copied from
' a clsMasInvItm, or loaded by Id. Loading also fetches the title and status from aMasterBillItem,
' because Save never writes either of them to this row. Save inserts when Id is 0 and otherwise
' updates, and Delete removes the row with the same Id. Each database method opens and closes the
' caller's connection itself, so calls must not overlap on one connection. Option Strict Off lets
' the Object values read from the database convert implicitly into the typed fields.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports RenbeTix.Support.cEnumB

Public Class clsDefInvItm


#Region " Class Data"

    'Def Data
    Private mi_Id As Integer = 0
    ''' <summary>
    ''' Links to aMasterBillItem.Id; Master_Title and NewDefKeyWord query by this value, so it must
    ''' be set before either runs.
    ''' </summary>
    Private mi_IdMaster As Integer = 0
    Private me_MastStatus As RenbeTix.Support.cEnum.Status = 1
    Private ms_KeyWord As String = ""
    ''' <summary>
    ''' Set to 1 on every load; neither Save nor Delete reads it or IdIndex.
    ''' </summary>
    Private mi_DelIndex As Integer = 1
    ''' <summary>
    ''' Mirrors the Id the row was loaded with; stays 0 for items built from a master.
    ''' </summary>
    Private mi_IdIndex As Integer = 0
    ''' <summary>
    ''' Save never writes it: it comes from the master item or from Master_Title.
    ''' </summary>
    Private ms_Title As String = ""
    Private mi_ListPosition As Integer = 0

    Private me_Calc As RenbeTix.Support.cEnumB.InvCalc = 1
    Private md_Rate As Double = 0
    Private md_Amount As Decimal = 0
    ''' <summary>
    ''' Neither master copy sets it, so a new item keeps 0 until it is loaded or assigned through
    ''' FixedCount.
    ''' </summary>
    Private md_FixedCount As Double = 0
    Private mb_UseFixedAmt As Boolean = False
    Private mb_PrintZero As Boolean = False
    Private mb_PrintCount As Boolean = False
    Private mb_PrintRate As Boolean = False
    Private mb_ApplyNeg As Boolean = False
    Private mb_EditTitle As Boolean = False
    ''' <summary>
    ''' Held in memory only: no load or save touches it, and only the master constructor resets it
    ''' to False.
    ''' </summary>
    Private mb_UseKeyWord As Boolean = False
    Private mb_NoEffectTtl As Boolean = False

#End Region

#Region " Create/UseMaster Class"


    Public Sub New()


    End Sub

    ''' <summary>
    ''' Builds an unsaved item with Id 0, so a later Save inserts a new row; FixedCount and
    ''' ListPosition keep their defaults of 0 and the master status is taken as Active.
    ''' </summary>
    Public Sub New(ByVal mo_MasInvItm As clsMasInvItm)

        ' - Create from Master constructor

        mi_IdMaster = mo_MasInvItm.Id
        me_MastStatus = RenbeTix.Support.cEnum.Status.Active
        ms_KeyWord = mo_MasInvItm.KeyWord
        ms_Title = mo_MasInvItm.Title

        me_Calc = mo_MasInvItm.Calc
        md_Rate = mo_MasInvItm.Rate
        md_Amount = mo_MasInvItm.Amount
        mb_UseFixedAmt = mo_MasInvItm.UseFixedAmt
        mb_PrintZero = mo_MasInvItm.PrintZero
        mb_PrintCount = mo_MasInvItm.PrintCount
        mb_PrintRate = mo_MasInvItm.PrintRate
        mb_ApplyNeg = mo_MasInvItm.ApplyNeg
        mb_EditTitle = mo_MasInvItm.EditTitle
        mb_NoEffectTtl = mo_MasInvItm.NoEffectTtl
        mb_UseKeyWord = False

    End Sub

    ''' <summary>
    ''' Loads one saved item by Id. Every database method expects the connection closed on entry and
    ''' closes it again before returning. A missing row or a failed read is raised to the caller.
    ''' </summary>
    Public Sub New(ByVal ao_CNN As OleDbConnection, ByVal ai_Id As Integer)

        Dim ls_SQL As String
        Dim lo_Cmd As OleDbCommand
        Dim lo_Dtr As OleDbDataReader

        Try
            ao_CNN.Open()

            lo_Cmd = New OleDbCommand
            lo_Cmd.Connection = ao_CNN
            ls_SQL = "SELECT * " & _
                     "FROM aDefInvItmSetup " & _
                     "WHERE Id = " & ai_Id
            lo_Cmd.CommandText = ls_SQL

            lo_Dtr = lo_Cmd.ExecuteReader
            lo_Dtr.Read()

            ' - Master Data
            mi_Id = ai_Id
            ' If no row has this Id, reading a column throws to the caller.
            mi_IdMaster = lo_Dtr.Item("IdMaster")
            ms_KeyWord = lo_Dtr.Item("KeyWord")
            mi_ListPosition = lo_Dtr.Item("ListPosition")
            mi_DelIndex = 1
            ' IdIndex records the loaded Id, while DelIndex is reset to 1.
            mi_IdIndex = ai_Id

            ' - Detail Data
            me_Calc = lo_Dtr.Item("Calc")
            md_Rate = lo_Dtr.Item("Rate")
            md_Amount = lo_Dtr.Item("Amount")
            md_FixedCount = lo_Dtr.Item("FixedCount")
            mb_UseFixedAmt = lo_Dtr.Item("UseFixedAmt")
            mb_PrintZero = lo_Dtr.Item("PrintZero")
            mb_PrintCount = lo_Dtr.Item("PrintCount")
            mb_PrintRate = lo_Dtr.Item("PrintRate")
            mb_ApplyNeg = lo_Dtr.Item("ApplyNeg")
            mb_EditTitle = lo_Dtr.Item("EditTitle")
            mb_NoEffectTtl = lo_Dtr.Item("NoEffectTtl")

        Catch ex As Exception

            ' Rethrows with the original stack trace; the Finally block still closes the reader
            ' and connection before the error leaves this constructor.
            Throw

        Finally

            ' If Open or ExecuteReader failed, lo_Dtr is still Nothing, so only a reader that was
            ' actually created gets closed.
            If Not lo_Dtr Is Nothing Then lo_Dtr.Close()
            If ao_CNN.State = ConnectionState.Open Then ao_CNN.Close()

        End Try

        ' Runs after Finally has closed the connection, because Master_Title opens it again; it is
        ' reached only when the load did not throw.
        Master_Title(ao_CNN)

    End Sub

    ''' <summary>
    ''' Fills Title and MastStatus from the first row returned for the master Id. Any failure,
    ''' including an empty result, is swallowed and leaves the title "Title Undefined" with an
    ''' Active status, so the constructor never fails at this step.
    ''' </summary>
    Private Sub Master_Title(ByVal ao_CNN As OleDbConnection)

        Dim ls_SQL As String
        Dim lo_Cmd As OleDbCommand
        Dim lo_Dtr As OleDbDataReader

        Try
            ao_CNN.Open()

            lo_Cmd = New OleDbCommand
            lo_Cmd.Connection = ao_CNN
            ls_SQL = "SELECT Title, Status " & _
                     "FROM aDefInvItmSetup, aMasterBillItem " & _
                     "WHERE aMasterBillItem.Id = " & mi_IdMaster

            lo_Cmd.CommandText = ls_SQL

            lo_Dtr = lo_Cmd.ExecuteReader
            lo_Dtr.Read()

            ms_Title = lo_Dtr.Item("Title")
            me_MastStatus = lo_Dtr.Item("Status")

        Catch ex As Exception

            ms_Title = "Title Undefined"
            me_MastStatus = RenbeTix.Support.cEnum.Status.Active

        Finally

            If Not lo_Dtr Is Nothing Then lo_Dtr.Close()
            If ao_CNN.State = ConnectionState.Open Then ao_CNN.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Replaces KeyWord with the master item's Title, looked up by IdMaster; on any failure KeyWord
    ''' becomes "Title Undefined" instead of an error reaching the caller.
    ''' </summary>
    Public Sub NewDefKeyWord(ByVal ao_CNN As OleDbConnection)

        Dim ls_SQL As String
        Dim lo_Cmd As OleDbCommand
        Dim lo_Dtr As OleDbDataReader

        Try
            ao_CNN.Open()

            lo_Cmd = New OleDbCommand
            lo_Cmd.Connection = ao_CNN
            ls_SQL = "SELECT Title " & _
                     "FROM aMasterBillItem " & _
                     "WHERE aMasterBillItem.Id = " & mi_IdMaster

            lo_Cmd.CommandText = ls_SQL

            lo_Dtr = lo_Cmd.ExecuteReader
            lo_Dtr.Read()

            ms_KeyWord = lo_Dtr.Item("Title")

        Catch ex As Exception

            ms_KeyWord = "Title Undefined"

        Finally

            If Not lo_Dtr Is Nothing Then lo_Dtr.Close()
            If ao_CNN.State = ConnectionState.Open Then ao_CNN.Close()

        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Writes the stored fields through a data adapter whose insert and update commands
    ''' OleDbCommandBuilder derives from the SELECT. With Id 0 the SELECT returns no row but still
    ''' gives the table schema, so a new row is added and inserted; otherwise the first returned row
    ''' is updated. Title, MastStatus, DelIndex, IdIndex and UseKeyWord are not written.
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
            lo_Cmd.CommandText = "SELECT TOP 1 * FROM aDefInvItmSetup WHERE Id = " & mi_Id

            lo_Adp = New OleDbDataAdapter
            lo_Adp.SelectCommand = lo_Cmd
            lo_Cbr = New OleDbCommandBuilder(lo_Adp)

            lo_Dtb = New DataTable

            lo_Adp.Fill(lo_Dtb)

            If mi_Id = 0 Then
                lo_Drw = lo_Dtb.NewRow
            Else
                ' If no row has this nonzero Id, Rows(0) throws and the error is raised to the
                ' caller.
                lo_Drw = lo_Dtb.Rows(0)
            End If

            lo_Drw("IdMaster") = mi_IdMaster
            lo_Drw("KeyWord") = ms_KeyWord
            lo_Drw("ListPosition") = mi_ListPosition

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

            ' @@IDENTITY gives the last identity created on this connection, so it must run on the
            ' same open connection right after Update, before Finally closes it. If the insert is
            ' assigned Id 42, mi_Id becomes 42 and a second Save updates row 42 instead of
            ' inserting again.
            If mi_Id = 0 Then
                lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aDefInvItmSetup "
                mi_Id = lo_Cmd.ExecuteScalar
            End If

        Catch ex As Exception

            Throw

        Finally

            If ao_CNN.State = ConnectionState.Open Then ao_CNN.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Removes the row whose Id matches mi_Id. Returns False on any exception and True otherwise,
    ''' including when no row matched. The fields, mi_Id included, are left as they were, so a later
    ''' Save with the same Id finds no row and throws at Rows(0).
    ''' </summary>
    Public Function Delete(ByVal ao_CNN As OleDbConnection) As Boolean

        Dim lo_Cmd As OleDbCommand

        Try

            ao_CNN.Open()

            lo_Cmd = New OleDbCommand
            lo_Cmd.Connection = ao_CNN
            lo_Cmd.CommandText = "DELETE FROM aDefInvItmSetup WHERE Id=" & mi_Id
            lo_Cmd.ExecuteNonQuery()

        Catch ex As Exception

            ' Returning inside Catch still runs Finally, so the connection is closed on failure
            ' too.
            Return False

        Finally

            If ao_CNN.State = ConnectionState.Open Then ao_CNN.Close()

        End Try

        Return True

    End Function

    ''' <summary>
    ''' Copies the master's settings onto an existing item without touching Id, ListPosition,
    ''' FixedCount, DelIndex, IdIndex or UseKeyWord, so a saved item keeps its row and position
    ''' while taking the master's calculation and print settings.
    ''' </summary>
    Public Sub UseMasterConf(ByVal mo_MasInvItm As clsMasInvItm)

        mi_IdMaster = mo_MasInvItm.Id
        me_MastStatus = RenbeTix.Support.cEnum.Status.Active
        ms_KeyWord = mo_MasInvItm.KeyWord
        ms_Title = mo_MasInvItm.Title

        me_Calc = mo_MasInvItm.Calc
        md_Rate = mo_MasInvItm.Rate
        md_Amount = mo_MasInvItm.Amount
        mb_UseFixedAmt = mo_MasInvItm.UseFixedAmt
        mb_PrintZero = mo_MasInvItm.PrintZero
        mb_PrintCount = mo_MasInvItm.PrintCount
        mb_PrintRate = mo_MasInvItm.PrintRate
        mb_ApplyNeg = mo_MasInvItm.ApplyNeg
        mb_EditTitle = mo_MasInvItm.EditTitle
        mb_NoEffectTtl = mo_MasInvItm.NoEffectTtl

    End Sub

#Region " Class Properties"

    ''' <summary>
    ''' Setting this changes which row Save updates and Delete removes; 0 makes Save insert.
    ''' </summary>
    Public Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property

    Public Property IdMaster() As Integer
        Get
            Return mi_IdMaster
        End Get
        Set(ByVal Value As Integer)
            mi_IdMaster = Value
        End Set
    End Property

    ''' <summary>
    ''' Comes from aMasterBillItem on load or is set Active by a master copy; Save never stores it.
    ''' </summary>
    Public Property MastStatus() As RenbeTix.Support.cEnum.Status
        Get
            Return me_MastStatus
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.Status)
            me_MastStatus = Value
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

    Public Property DelIndex() As Integer
        Get
            Return mi_DelIndex
        End Get
        Set(ByVal Value As Integer)
            mi_DelIndex = Value
        End Set
    End Property

    Public Property IdIndex() As Integer
        Get
            Return mi_IdIndex
        End Get
        Set(ByVal Value As Integer)
            mi_IdIndex = Value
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

    Public Property Calc() As RenbeTix.Support.cEnumB.InvCalc
        Get
            Return me_Calc
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnumB.InvCalc)
            me_Calc = Value
        End Set
    End Property

    Public Property Rate() As Double
        Get
            Return md_Rate
        End Get
        Set(ByVal Value As Double)
            md_Rate = Value
        End Set
    End Property

    ''' <summary>
    ''' Decimal, unlike Rate and FixedCount, which are Double; the database value converts
    ''' implicitly on load.
    ''' </summary>
    Public Property Amount() As Decimal
        Get
            Return md_Amount
        End Get
        Set(ByVal Value As Decimal)
            md_Amount = Value
        End Set
    End Property

    Public Property FixedCount() As Double
        Get
            Return md_FixedCount
        End Get
        Set(ByVal Value As Double)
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

    Public Property UseKeyWord() As Boolean
        Get
            Return mb_UseKeyWord
        End Get
        Set(ByVal Value As Boolean)
            mb_UseKeyWord = Value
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
