Imports RenbeTix.Support

''' <summary>
''' Represents save data about Payment Job (Hours and Amounts for each Job). 
''' refers to: aPaJb
''' is part of 'Payment Transaction Data'
''' </summary>
''' <remarks></remarks>
Public Class clsPaJb

    Private mi_Id As Integer
    Private mi_IdPa As Integer
    Private mi_IdJ1 As Integer
    Private mi_IdJ2 As Integer
    Private mi_IdJ3 As Integer

    Private mo_JbCmpAL As New ArrayList

    Private mi_Index As Integer
    Private ms_J1Title As String
    Private ms_J2Title As String
    Private ms_J3Title As String

    ''' <summary>
    ''' Filled only by Calculate. The constructors leave both at 0, and Save writes neither.
    ''' </summary>
    Private mc_TotalHours As Decimal
    Private mc_TotalAmount As Decimal

    ''' <summary>
    ''' Creates a JobCompensations for new Job, the database-row is not yet created, no 'Id' yet
    '''     Compensations are based on Employee-Compensations and current Rates
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal ai_IdPa As Integer, ByVal ai_IdRc As Integer)

        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim lo_Read As OleDb.OleDbDataReader
 
        lo_Cmd.Connection = go_Company.Connection

        lo_Cmd.CommandText = "SELECT IdJ1, IdJ2, IdJ3 FROM aRc WHERE Id = " & ai_IdRc
        lo_Read = lo_Cmd.ExecuteReader
        lo_Read.Read()
        ' Id 0 marks the job as not yet saved, so Save inserts it.
        mi_Id = 0
        mi_IdPa = ai_IdPa
        mi_IdJ1 = lo_Read("IdJ1")
        mi_IdJ2 = lo_Read("IdJ2")
        mi_IdJ3 = lo_Read("IdJ3")

        lo_Read.Close()

        mo_JbCmpAL.Clear()

        lo_Cmd.CommandText = "SELECT aCoCmp.Title, aRcCmp.IdCoCmp, aRcCmp.Calculation, aRcCmp.Rate, aRcCmp.Basis " & _
                             "FROM aCoCmp INNER JOIN aRcCmp ON aCoCmp.Id = aRcCmp.IdCoCmp " & _
                             "WHERE aRcCmp.IdRc = " & ai_IdRc

        lo_Read = lo_Cmd.ExecuteReader
        Dim li_Index As Integer = 0
        Dim lo_JbCmp As clsPaJbCmp
        While lo_Read.Read()
            li_Index += 1
            lo_JbCmp = New clsPaJbCmp
            ' Id 0 makes each component insert a new aPaJbCmp row when saved.
            lo_JbCmp.Id = 0
            lo_JbCmp.Title = lo_Read("Title")
            lo_JbCmp.IdCoCmp = lo_Read("IdCoCmp")

            ' the following may be overwritten with employee-specific values when
            '   employee-specific values are set
            lo_JbCmp.Hours = 0
            lo_JbCmp.Rate = lo_Read("Rate")
            lo_JbCmp.Calculation = lo_Read("Calculation")
            ' Fixed and MinimumAdditional (Variable) start from the stored Basis, as in clsPaCmp;
            ' CmpCalculation.Amount is a quantity kind to the check stub and batch entry. Hours,
            ' Pieces and Sales start at 0 and get their amount from Calculate. Other kinds get no
            ' Amount here.
            Select Case lo_JbCmp.Calculation
                Case cEnum.CmpCalculation.Fixed, cEnum.CmpCalculation.MinimumAdditional
                    lo_JbCmp.Amount = lo_Read("Basis")
                Case cEnum.CmpCalculation.Hours, cEnum.CmpCalculation.Pieces, cEnum.CmpCalculation.Sales
                    lo_JbCmp.Amount = 0
            End Select
            ' Index runs 1, 2, 3 in the order the reader returns the rows.
            lo_JbCmp.Index = li_Index
            mo_JbCmpAL.Add(lo_JbCmp)
        End While
        lo_Read.Close()

    End Sub
    ''' <summary>
    ''' Creates a JobCompensations for an existing PaJob, will read PaJbCmp-Entries based on IdPaJb
    ''' </summary>
    ''' <param name="ai_Id">The ID to be retrieved from aPaJb</param>
    ''' <param name="ab_GetAbbreviations">Select TitleAbbreviation when true, else use TitleFull</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal ai_Id As Integer, ByVal ab_GetAbbreviations As Boolean)

        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim lo_Read As OleDb.OleDbDataReader

        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT * FROM aPaJb WHERE Id = " & ai_Id
        lo_Read = lo_Cmd.ExecuteReader
        lo_Read.Read()
        mi_Id = ai_Id
        mi_IdPa = lo_Read("IdPa")


        mi_IdJ1 = lo_Read("IdJ1")
        mi_IdJ2 = lo_Read("IdJ2")
        mi_IdJ3 = lo_Read("IdJ3")

        lo_Read.Close()

        ' The titles are display text only; Save never writes them.
        If ab_GetAbbreviations Then
            lo_Cmd.CommandText = "SELECT Abbreviation FROM aJ1 WHERE Id = " & mi_IdJ1
            ms_J1Title = lo_Cmd.ExecuteScalar

            lo_Cmd.CommandText = "SELECT Abbreviation FROM aJ2 WHERE Id = " & mi_IdJ2
            ms_J2Title = lo_Cmd.ExecuteScalar

            lo_Cmd.CommandText = "SELECT Abbreviation FROM aJ3 WHERE Id = " & mi_IdJ3
            ms_J3Title = lo_Cmd.ExecuteScalar
        Else
            lo_Cmd.CommandText = "SELECT Title FROM aJ1 WHERE Id = " & mi_IdJ1
            ms_J1Title = lo_Cmd.ExecuteScalar

            lo_Cmd.CommandText = "SELECT Title FROM aJ2 WHERE Id = " & mi_IdJ2
            ms_J2Title = lo_Cmd.ExecuteScalar

            lo_Cmd.CommandText = "SELECT Title FROM aJ3 WHERE Id = " & mi_IdJ3
            ms_J3Title = lo_Cmd.ExecuteScalar
        End If

        ' Component ids are buffered in a DataTable first, so no reader stays open on the shared
        ' connection while each clsPaJbCmp loads its own row.
        Dim lo_Dap As New OleDb.OleDbDataAdapter
        lo_Cmd.CommandText = "SELECT Id FROM aPaJbCmp WHERE IdPaJb = " & ai_Id
        lo_Dap.SelectCommand = lo_Cmd
        Dim lo_Tbl As New DataTable
        Dim li_Index As Integer
        lo_Dap.Fill(lo_Tbl)
        li_Index = 0
        Dim lo_JbCmp As clsPaJbCmp
        Dim lo_Row As DataRow
        For Each lo_Row In lo_Tbl.Rows
            li_Index += 1
            lo_JbCmp = New clsPaJbCmp(lo_Row("Id"), ab_GetAbbreviations)
            lo_JbCmp.Index = li_Index
            mo_JbCmpAL.Add(lo_JbCmp)
        Next lo_Row
    End Sub
    ''' <summary>
    ''' COPIES PaJb that exists already (mainly for 'paste')
    '''  NO DATABASE-MANIPULATION HERE
    ''' </summary>
    ''' <param name="ao_PaJb"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal ao_PaJb As clsPaJb)

        ' In which database (=which employer), we work, is known due to taking values "over"

        mi_Id = ao_PaJb.Id
        ' With the source Id carried over, Save on this copy updates the same aPaJb row unless the
        ' caller first sets Id to 0.
        mi_IdPa = ao_PaJb.IdPa
        mi_IdJ1 = ao_PaJb.IdJ1
        mi_IdJ2 = ao_PaJb.IdJ2
        mi_IdJ3 = ao_PaJb.IdJ3

        mi_Index = ao_PaJb.Index
        ms_J1Title = ao_PaJb.J1Title
        ms_J2Title = ao_PaJb.J2Title
        ms_J3Title = ao_PaJb.J3Title

        ' Each component is copied into a new object in a new list, so adding or removing
        ' components on the copy leaves the source list unchanged. TotalAmount and TotalHours are
        ' not copied and read 0 until Calculate runs.
        Dim lo_JbCmp As clsPaJbCmp
        For Each lo_JbCmp In ao_PaJb.JbCmpAL
            mo_JbCmpAL.Add(New clsPaJbCmp(lo_JbCmp))
        Next
    End Sub
    ''' <summary>
    '''     !Only called by frmPaFolder when a record is new, the database-record is not yet computed
    ''' </summary>
    ''' <param name="ai_OldId"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal ai_OldId As Integer)

        ' Only the Id is set. The job ids are 0, the titles are Nothing and JbCmpAL is empty until
        ' the caller fills them.
        mi_Id = ai_OldId 'Id
        mi_IdPa = 0
        mi_IdJ1 = 0
        mi_IdJ2 = 0
        mi_IdJ3 = 0

    End Sub
    ''' <summary>
    ''' Recomputes every component amount and both totals from zero, so it can be called repeatedly.
    ''' Each amount is rounded to the cent before it is summed, so TotalAmount equals the sum of the
    ''' stored amounts. Other components (Fixed, Variable) keep their amount and are only rounded
    ''' and summed.
    ''' </summary>
    Public Sub Calculate()

        Dim lo_PaJbCmp As clsPaJbCmp

        mc_TotalAmount = 0
        mc_TotalHours = 0

        For Each lo_PaJbCmp In mo_JbCmpAL

            ' ======================================================
            ' Calculate Amount
            ' ====================================================================
            Select Case lo_PaJbCmp.Calculation
                ' Pieces use the same formula as hours, with Hours holding the count. For example,
                ' 7.5 at a rate of 18.40 gives 138.00. Both kinds add into TotalHours.
                Case cEnum.CmpCalculation.Hours, cEnum.CmpCalculation.Pieces
                    lo_PaJbCmp.Amount = lo_PaJbCmp.Hours * lo_PaJbCmp.Rate
                    mc_TotalHours += lo_PaJbCmp.Hours

                ' Here Hours holds a sales value and Rate a percentage, so 2500.00 at rate 4 gives
                ' 100.00.
                Case cEnum.CmpCalculation.Sales
                    lo_PaJbCmp.Amount = lo_PaJbCmp.Hours * lo_PaJbCmp.Rate / 100
                    mc_TotalHours += lo_PaJbCmp.Hours 'Sales-Value
            End Select
            ' ====================================================================

            lo_PaJbCmp.Amount = cGen.Round(lo_PaJbCmp.Amount, cEnum.Round.Cent)


            ' ======================================================
            ' Add Amount
            ' ====================================================================
            mc_TotalAmount += lo_PaJbCmp.Amount


        Next

        ' ====================================================================

    End Sub
    ''' <summary>
    ''' Writes the aPaJb row before any component, because each component needs IdPaJb before it can
    ''' save. An Id with no matching aPaJb row makes Rows(0) throw.
    ''' </summary>
    Public Sub Save()

        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim lo_Dap As OleDb.OleDbDataAdapter
        Dim lo_Cmb As OleDb.OleDbCommandBuilder
        Dim lo_Tbl As DataTable
        Dim lo_Row As DataRow
        Dim lo_JbCmp As clsPaJbCmp

        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT TOP 1 * FROM aPaJb " & _
                                "WHERE Id =" & mi_Id
        lo_Dap = New OleDb.OleDbDataAdapter
        lo_Dap.SelectCommand = lo_Cmd
        ' The command builder derives the insert and update commands from the SELECT, so that
        ' query must keep returning the key column.
        lo_Cmb = New OleDb.OleDbCommandBuilder(lo_Dap)
        lo_Tbl = New DataTable
        lo_Dap.Fill(lo_Tbl)

        If mi_Id = 0 Then
            lo_Row = lo_Tbl.NewRow

            ' Resetting the component ids makes every component insert a new aPaJbCmp row under
            ' the new parent, whatever Id it carried before.
            For Each lo_JbCmp In JbCmpAL
                lo_JbCmp.Id = 0
 
            Next
        Else
            lo_Row = lo_Tbl.Rows(0)
        End If

        lo_Row("IdPa") = mi_IdPa
        lo_Row("IdJ1") = mi_IdJ1
        lo_Row("IdJ2") = mi_IdJ2
        lo_Row("IdJ3") = mi_IdJ3

        If mi_Id = 0 Then lo_Tbl.Rows.Add(lo_Row)

        lo_Dap.Update(lo_Tbl) 'Write on disk

        If mi_Id = 0 Then
            ' The identity is read on the same connection right after Update has inserted the row,
            ' so this step must stay after Update.
            lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPaJb"
            mi_Id = lo_Cmd.ExecuteScalar
        End If

        ' Every component gets the parent Id, new or existing, before it saves.
        For Each lo_JbCmp In JbCmpAL
            lo_JbCmp.IdPaJb = mi_Id
            lo_JbCmp.Save()
        Next lo_JbCmp
    End Sub

    Public Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal value As Integer)
            mi_Id = value
        End Set
    End Property
    Public Property IdPa() As Integer
        Get
            Return mi_IdPa
        End Get
        Set(ByVal value As Integer)
            mi_IdPa = value
        End Set
    End Property
    Public Property IdJ1() As Integer
        Get
            Return mi_IdJ1
        End Get
        Set(ByVal value As Integer)
            mi_IdJ1 = value
        End Set
    End Property

    Public Property IdJ2() As Integer
        Get
            Return mi_IdJ2
        End Get
        Set(ByVal value As Integer)
            mi_IdJ2 = value
        End Set
    End Property

    Public Property IdJ3() As Integer
        Get
            Return mi_IdJ3
        End Get
        Set(ByVal value As Integer)
            mi_IdJ3 = value
        End Set
    End Property
    ' ====================================================================
    ' Related collection of single Job Components
    ' ====================================================================
    Public Property JbCmpAL() As ArrayList
        Get
            Return mo_JbCmpAL
        End Get
        Set(ByVal value As ArrayList)
            mo_JbCmpAL = value
        End Set
    End Property

    ' ====================================================================
    ' Set within clsPayEntry, when clsPaJb is added to the clsPaJbAL
    ' ====================================================================
    Public Property Index() As Integer
        Get
            Return mi_Index
        End Get
        Set(ByVal value As Integer)
            mi_Index = value
        End Set
    End Property

    ' ====================================================================
    ' Titel-Surrogates (for Grid-Displays, if returned Substitutes are used) 
    ' ====================================================================

    ' ====================================================================
    ' Titel-Surrogate J1 (for Grid-Displays, if returned Substitutes are used) 
    ' ====================================================================
    Public Property J1Title() As String
        Get
            Return ms_J1Title
        End Get
        Set(ByVal value As String)
            ms_J1Title = value
        End Set
    End Property
    Public Property J2Title() As String
        Get
            Return ms_J2Title
        End Get
        Set(ByVal value As String)
            ms_J2Title = value
        End Set
    End Property
    Public Property J3Title() As String
        Get
            Return ms_J3Title
        End Get
        Set(ByVal value As String)
            ms_J3Title = value
        End Set
    End Property

    Public ReadOnly Property TotalAmount() As Decimal
        Get
            Return mc_TotalAmount
        End Get
    End Property
    Public ReadOnly Property TotalHours() As Decimal
        Get
            Return mc_TotalHours
        End Get
    End Property
End Class
