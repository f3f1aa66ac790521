' Represents one job package on a pay: the three job ids IdJ1 to IdJ3 and an ordered list of
' clsPyJbInc increment lines. A package comes from the employee's aEm job ids and aEmInc
' increments, from a stored aPyJb row with its aPyJbInc children, as a copy of another package, or
' as an empty shell with a given Id. Calculate fills hour-based amounts and refreshes the totals.
' Save writes the aPyJb row first, so its key exists before each child line is saved with it.
' Every query here uses the shared go_Company.Connection.
Imports RenbeTix.Support

Public Class clsPyJb

    Private mi_Id As Integer                                                        ' PK
    Private mi_IdPy As Integer                                                      ' Id of related pay
    Private mi_IdJ1 As Integer
    Private mi_IdJ2 As Integer
    Private mi_IdJ3 As Integer
    ''' <summary>
    ''' Holds clsPyJbInc objects; the constructors fill it in display order, and Calculate and Save
    ''' walk it in that order.
    ''' </summary>
    Private mo_JbIncAL As New ArrayList
    Private mi_Index As Integer

    Private ms_J1Title As String
    Private ms_J2Title As String
    Private ms_J3Title As String

    ' Calculated fields

    Private mc_TotalHours As Decimal
    Private mc_TotalAmount As Decimal

    ' New
    Sub New(ByVal ai_IdPy As Integer, _
        ByVal ai_IdEm As Integer, _
        ByVal ae_Frequency As cEnum.Frequency)

        ' Gets job package from employee

        Dim lo_Command As New OleDb.OleDbCommand
        Dim lo_Reader As OleDb.OleDbDataReader
        Dim lo_JbInc As clsPyJbInc
        Dim li_ListPosition As Integer

        ' The aEm row for ai_IdEm must exist with non-null job ids. The reader is closed before
        ' the second query because the same connection is reused.
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT IdJ1, IdJ2, IdJ3 FROM aEm WHERE Id = " & ai_IdEm
        lo_Reader = lo_Command.ExecuteReader
        lo_Reader.Read()

        mi_Id = 0
        mi_IdPy = ai_IdPy
        mi_IdJ1 = lo_Reader.Item("IdJ1")
        mi_IdJ2 = lo_Reader.Item("IdJ2")
        mi_IdJ3 = lo_Reader.Item("IdJ3")

        lo_Reader.Close()

        ' Get employee calculations
        mo_JbIncAL.Clear()
        lo_Command.CommandText = "SELECT aCoInc.Title, aCoInc.Abbreviation, " & _
                                "aCoInc.Anchor, " & _
                                "aEmInc.IdCoInc, aEmInc.Calculation, aEmInc.Rate, aEmInc.Basis " & _
                                "FROM aCoInc INNER JOIN aEmInc ON aCoInc.Id = aEmInc.IdCoInc " & _
                                "WHERE aEmInc.IdEm = " & ai_IdEm & _
                                " ORDER BY aCoInc.ListPosition"
        lo_Reader = lo_Command.ExecuteReader()

        li_ListPosition = 0

        Do While lo_Reader.Read()

            ' Index is the 1-based place in that order, not the ListPosition value: positions 10,
            ' 20 and 40 become 1, 2 and 3.
            li_ListPosition = li_ListPosition + 1

            lo_JbInc = New clsPyJbInc()

            lo_JbInc.Id = 0
            lo_JbInc.Title = lo_Reader.Item("Title")
            lo_JbInc.Abbreviation = lo_Reader.Item("Abbreviation")
            lo_JbInc.IdCoInc = lo_Reader.Item("IdCoInc")
            lo_JbInc.Anchor = lo_Reader.Item("Anchor")
            lo_JbInc.Hours = 0
            lo_JbInc.Rate = lo_Reader.Item("Rate")
            lo_JbInc.Calculation = lo_Reader.Item("Calculation")

            ' Fixed kinds take Basis as the amount. Hour, rate and piece kinds start at 0 until
            ' Calculate fills them. Percent divides Basis by the frequency's numeric value, so
            ' 2400 over a value of 24 gives 100. HoursAmount takes its hours from the Rate column.
            ' Any other kind leaves Amount unset.
            Select Case lo_JbInc.Calculation
                Case cEnum.IncCalculation.Amount, _
                    cEnum.IncCalculation.PiecesAmount

                    lo_JbInc.Amount = lo_Reader.Item("Basis")

                Case cEnum.IncCalculation.Hours, _
                    cEnum.IncCalculation.HoursRate2, _
                    cEnum.IncCalculation.HoursRate1, _
                    cEnum.IncCalculation.Piece

                    lo_JbInc.Amount = 0

                Case cEnum.IncCalculation.Percent
                    ' CDec converts the Basis object first, so the division is done in Decimal.
                    lo_JbInc.Amount = CDec(lo_Reader.Item("Basis")) / ae_Frequency

                Case cEnum.IncCalculation.HoursAmount
                    lo_JbInc.Hours = lo_Reader.Item("Rate")
                    lo_JbInc.Amount = lo_Reader.Item("Basis")

            End Select

            lo_JbInc.Index = li_ListPosition
            mo_JbIncAL.Add(lo_JbInc)

        Loop

        lo_Reader.Close()

    End Sub

    ' Gets employee records from pyJb table
    Sub New(ByVal ai_Id As Integer, _
        ByVal ab_GetAbbreviations As Boolean)

        Dim lo_Command As New OleDb.OleDbCommand
        Dim lo_Reader As OleDb.OleDbDataReader
        Dim lo_Adapter As OleDb.OleDbDataAdapter
        Dim lo_PyJbInc As clsPyJbInc
        Dim li_Index As Integer
        Dim lo_Row As DataRow

        ' The aPyJb row must exist; Id comes from the argument and everything else from the row.
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT * FROM aPyJb WHERE Id = " & ai_Id

        lo_Reader = lo_Command.ExecuteReader
        lo_Reader.Read()

        mi_Id = ai_Id
        mi_IdPy = lo_Reader.Item("IdPy")
        mi_IdJ1 = lo_Reader.Item("IdJ1")
        mi_IdJ2 = lo_Reader.Item("IdJ2")
        mi_IdJ3 = lo_Reader.Item("IdJ3")

        lo_Reader.Close()

        ' The flag chooses abbreviations or full titles for the job labels, and it is passed on to
        ' each child increment.
        If ab_GetAbbreviations Then
            lo_Command.CommandText = "SELECT Abbreviation FROM aJ1 WHERE Id = " & mi_IdJ1
            ms_J1Title = lo_Command.ExecuteScalar
            lo_Command.CommandText = "SELECT Abbreviation FROM aJ2 WHERE Id = " & mi_IdJ2
            ms_J2Title = lo_Command.ExecuteScalar
            lo_Command.CommandText = "SELECT Abbreviation FROM aJ3 WHERE Id = " & mi_IdJ3
            ms_J3Title = lo_Command.ExecuteScalar
         Else
            lo_Command.CommandText = "SELECT Title FROM aJ1 WHERE Id = " & mi_IdJ1
            ms_J1Title = lo_Command.ExecuteScalar
            lo_Command.CommandText = "SELECT Title FROM aJ2 WHERE Id = " & mi_IdJ2
            ms_J2Title = lo_Command.ExecuteScalar
            lo_Command.CommandText = "SELECT Title FROM aJ3 WHERE Id = " & mi_IdJ3
            ms_J3Title = lo_Command.ExecuteScalar
        End If

        lo_Adapter = New OleDb.OleDbDataAdapter
        ' Fill loads all child Ids at once, so no reader stays open while each child then runs its
        ' own queries on the same connection.
        lo_Command.CommandText = "SELECT Id FROM aPyJbInc WHERE IdPyJb = " & ai_Id
        lo_Adapter.SelectCommand = lo_Command
        Dim lo_Data = New DataTable
        lo_Adapter.Fill(lo_Data)

        li_Index = 0
        For Each lo_Row In lo_Data.Rows

            ' Children are numbered 1, 2, 3 in the order the rows are returned.
            li_Index = li_Index + 1

            lo_PyJbInc = New clsPyJbInc(lo_Row("Id"), ab_GetAbbreviations)
            lo_PyJbInc.Index = li_Index
            mo_JbIncAL.Add(lo_PyJbInc)

        Next

    End Sub

    ' Copy
    Sub New(ByVal ao_PyJb As clsPyJb)

        Dim lo_JbInc As clsPyJbInc

        ' Scalar fields, including Id and Index, are copied. Each increment is re-created through
        ' clsPyJbInc's copy constructor into this object's own list, so adding or removing lines
        ' leaves the source list unchanged.
        mi_Id = ao_PyJb.Id
        mi_IdPy = ao_PyJb.IdPy
        mi_IdJ1 = ao_PyJb.IdJ1
        mi_IdJ2 = ao_PyJb.IdJ2
        mi_IdJ3 = ao_PyJb.IdJ3
        mi_Index = ao_PyJb.Index

        ms_J1Title = ao_PyJb.J1Title
        ms_J2Title = ao_PyJb.J2Title
        ms_J3Title = ao_PyJb.J3Title

        For Each lo_JbInc In ao_PyJb.JbIncAL
            mo_JbIncAL.Add(New clsPyJbInc(lo_JbInc))
        Next

    End Sub

    Sub New(ByVal ai_OldId As Integer)

        ' A shell holding only an Id: job ids are 0 and the increment list is empty.
        mi_Id = ai_OldId
        mi_IdPy = 0
        mi_IdJ1 = 0
        mi_IdJ2 = 0
        mi_IdJ3 = 0

    End Sub

    ''' <summary>
    ''' Recomputes line amounts and both totals from scratch. Hours, HoursRate2 and Piece use hours
    ''' times rate (8 × 12.50 = 100). HoursRate1 divides that product by 100 (8 × 1500 / 100 = 120).
    ''' Other kinds keep their amount and add no hours. Each amount is rounded to the cent before it
    ''' is summed.
    ''' </summary>
    Sub Calculate()

        Dim lo_JbInc As clsPyJbInc

        mc_TotalAmount = 0
        mc_TotalHours = 0

        For Each lo_JbInc In mo_JbIncAL

            Select Case lo_JbInc.Calculation
                Case cEnum.IncCalculation.Hours, _
                        cEnum.IncCalculation.HoursRate2, _
                        cEnum.IncCalculation.Piece
                    lo_JbInc.Amount = lo_JbInc.Hours * lo_JbInc.Rate
                    mc_TotalHours = mc_TotalHours + lo_JbInc.Hours
                Case cEnum.IncCalculation.HoursRate1
                    lo_JbInc.Amount = lo_JbInc.Hours * lo_JbInc.Rate / 100
                    mc_TotalHours = mc_TotalHours + lo_JbInc.Hours
            End Select

            lo_JbInc.Amount = cGen.Round(lo_JbInc.Amount, cEnum.Round.Cent)
            mc_TotalAmount = mc_TotalAmount + lo_JbInc.Amount
        Next

    End Sub

    Sub Save()

        Dim lo_Adapter As New OleDb.OleDbDataAdapter
        Dim lo_Builder As New OleDb.OleDbCommandBuilder
        Dim lo_Table As DataTable
        Dim ls_Sql As String
        Dim lo_NewRow As DataRow
        Dim lo_IdCommand As OleDb.OleDbCommand
        Dim lo_JbInc As clsPyJbInc

        Try

            ' Get idUS
            ls_Sql = "SELECT TOP 1 * FROM aPyJb WHERE Id =" & mi_Id
            lo_Adapter.SelectCommand = _
                New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
            lo_Builder = New OleDb.OleDbCommandBuilder(lo_Adapter)
            lo_Table = New DataTable
            lo_Adapter.Fill(lo_Table)

            ' Set new row
            If mi_Id = 0 Then
                lo_NewRow = lo_Table.NewRow

                ' Set Ids to zero for increments
                For Each lo_JbInc In JbIncAL
                    lo_JbInc.Id = 0
                Next

            Else
                ' A non-zero Id must name an existing aPyJb row, which is then edited in place.
                lo_NewRow = lo_Table.Rows(0)
            End If

            ' Assign values
            lo_NewRow("IdPy") = mi_IdPy
            lo_NewRow("IdJ1") = mi_IdJ1
            lo_NewRow("IdJ2") = mi_IdJ2
            lo_NewRow("IdJ3") = mi_IdJ3

            If mi_Id = 0 Then lo_Table.Rows.Add(lo_NewRow)

            ' Update database
            lo_Adapter.Update(lo_Table)

            ' Get idUs
            If mi_Id = 0 Then
                ls_Sql = "SELECT @@IDENTITY AS IdNew FROM aPyJb"
                lo_IdCommand = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                mi_Id = lo_IdCommand.ExecuteScalar
            End If

            ' Set Ids
            For Each lo_JbInc In JbIncAL
                lo_JbInc.IdPyJb = mi_Id
                lo_JbInc.Save()
            Next

        Catch loException As Exception
            ' Throw rethrows the same exception with its stack intact, so callers see the original
            ' failure.
            Throw
        End Try

    End Sub

#Region " Public properties "

    Public Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property

    Public Property IdPy() As Integer
        Get
            Return mi_IdPy
        End Get
        Set(ByVal Value As Integer)
            mi_IdPy = Value
        End Set
    End Property

    Public Property IdJ1() As Integer
        Get
            Return mi_IdJ1
        End Get
        Set(ByVal Value As Integer)
            mi_IdJ1 = Value
        End Set
    End Property

    Public Property IdJ2() As Integer
        Get
            Return mi_IdJ2
        End Get
        Set(ByVal Value As Integer)
            mi_IdJ2 = Value
        End Set
    End Property

    Public Property IdJ3() As Integer
        Get
            Return mi_IdJ3
        End Get
        Set(ByVal Value As Integer)
            mi_IdJ3 = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting the list replaces it entirely; Calculate and Save then work on whatever list was
    ''' set.
    ''' </summary>
    Public Property JbIncAL() As ArrayList
        Get
            Return mo_JbIncAL
        End Get
        Set(ByVal Value As ArrayList)
            mo_JbIncAL = Value
        End Set
    End Property

    Public Property Index() As Integer
        Get
            Return mi_Index
        End Get
        Set(ByVal Value As Integer)
            mi_Index = Value
        End Set
    End Property

    Public Property J1Title() As String
        Get
            Return ms_J1Title
        End Get
        Set(ByVal Value As String)
            ms_J1Title = Value
        End Set
    End Property

    Public Property J2Title() As String
        Get
            Return ms_J2Title
        End Get
        Set(ByVal Value As String)
            ms_J2Title = Value
        End Set
    End Property

    Public Property J3Title() As String
        Get
            Return ms_J3Title
        End Get
        Set(ByVal Value As String)
            ms_J3Title = Value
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

#End Region

End Class
