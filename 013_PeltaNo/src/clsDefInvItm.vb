' Holds one row of the aDefInvItmSetup table: calculation mode, rate, amount, fixed count, print
' flags and a keyword, plus a title and status taken from the linked aMasterBillItem row. An
' instance comes from one of three constructors: blank defaults, a copy of a clsMasInvItm's
' settings, or a load by Id that then calls Master_Title to fill title and status. Save inserts or
' updates the row and, after an insert, stores the new identity in Id; Delete removes the row by
' Id. Each database method opens the passed connection itself and closes it in Finally, so the
' connection has to be closed when it is passed in.
Imports RenbeTix.Support

Public Class clsDefInvItm
    Private mi_Id As Integer
    Private mi_IdMaster As Integer
    ''' <summary>
    ''' Status of the linked master row, set by Master_Title or reset to Working; Save never writes
    ''' it.
    ''' </summary>
    Private me_MastStatus As cEnum.Status
    Private ms_KeyWord As String

    ''' <summary>
    ''' Every constructor sets this to 1; the class only exposes it through DelIndex and never
    ''' stores it.
    ''' </summary>
    Private mi_DelIndex As Integer
    ''' <summary>
    ''' Equals the loaded Id after the database constructor and is 0 otherwise; it is never saved.
    ''' </summary>
    Private mi_IdIndex As Integer
    Private ms_Title As String

    Private mi_ListPosition As Integer
    Private me_Calc As cEnumB.InvCalc
    Private md_Rate As Double
    Private md_Amount As Decimal
    Private md_FixedCount As Double
    Private mb_UseFixedAmt As Boolean
    Private mb_PrintZero As Boolean
    Private mb_PrintCount As Boolean
    Private mb_PrintRate As Boolean
    Private mb_ApplyNeg As Boolean
    Private mb_EditTitle As Boolean
    ''' <summary>
    ''' Starts False in every constructor and is neither loaded nor saved.
    ''' </summary>
    Private mb_UseKeyWord As Boolean
    Private mb_NoEffectTtl As Boolean

    ''' <summary>
    ''' Defaults describe an unsaved item: Id 0 (so Save inserts), Calc Sum, master status Working,
    ''' DelIndex 1, and all flags off.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mi_Id = 0
        mi_IdMaster = 0
        me_MastStatus = cEnum.Status.Working
        ms_KeyWord = ""
        ms_Title = ""
        mi_IdIndex = 0
        mi_DelIndex = 1
        mi_ListPosition = 0
        me_Calc = cEnumB.InvCalc.Sum
        md_Rate = 0
        md_Amount = 0
        md_FixedCount = 0
        mb_UseFixedAmt = False
        mb_PrintZero = False
        mb_PrintCount = False
        mb_PrintRate = False
        mb_ApplyNeg = False
        mb_EditTitle = False
        mb_UseKeyWord = False
        mb_NoEffectTtl = False
    End Sub

    ''' <summary>
    ''' Copies the master item's settings so a later Save inserts a new setup row tied to that
    ''' master. FixedCount is not taken from the master and keeps its field default of 0. UseKeyWord
    ''' is always False here.
    ''' </summary>
    Public Sub New(ByVal mo_MasInvItm As clsMasInvItm)
        mi_Id = 0
        mi_IdMaster = mo_MasInvItm.Id
        me_MastStatus = cEnum.Status.Working
        ms_KeyWord = mo_MasInvItm.KeyWord

        ms_Title = mo_MasInvItm.Title

        mi_IdIndex = 0
        mi_DelIndex = 1

        mi_ListPosition = 0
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
    ''' A missing row or a failed column read is raised to the caller once the connection is
    ''' closed.
    ''' </summary>
    Public Sub New(ByVal ao_CNN As OleDb.OleDbConnection, ByVal ai_Id As Integer)
        Dim ldr_Reader As OleDb.OleDbDataReader
        Try
            ao_CNN.Open()
            Dim lo_CMD As New OleDb.OleDbCommand()
            lo_CMD.Connection = ao_CNN
            lo_CMD.CommandText = "SELECT * FROM aDefInvItmSetup " & _
                                 "WHERE Id = ?"
            lo_CMD.Parameters.AddWithValue("@Id", ai_Id)
            'Return the reader object
            ldr_Reader = lo_CMD.ExecuteReader()
            'Advance to the next record in the reader obj
            ldr_Reader.Read()
            ' Id comes from the argument rather than the row, so the object keeps the requested
            ' key.
            mi_Id = ai_Id
            ' Columns are assigned with implicit conversion, so a DBNull or mistyped value throws
            ' and is raised through the Catch. Title is not read from this table; Master_Title
            ' fills it afterwards.
            mi_IdMaster = ldr_Reader("IdMaster")
            ms_KeyWord = ldr_Reader("KeyWord")
            mi_ListPosition = ldr_Reader("ListPosition")


            mi_DelIndex = 1
            mi_IdIndex = ai_Id


            me_Calc = ldr_Reader("Calc")
            md_Rate = ldr_Reader("Rate")
            md_Amount = ldr_Reader("Amount")
            md_FixedCount = ldr_Reader("FixedCount")

            mb_UseFixedAmt = ldr_Reader("UseFixedAmt")
            mb_PrintZero = ldr_Reader("PrintZero")
            mb_PrintCount = ldr_Reader("PrintCount")
            mb_PrintRate = ldr_Reader("PrintRate")
            mb_ApplyNeg = ldr_Reader("ApplyNeg")
            mb_EditTitle = ldr_Reader("EditTitle")
            mb_NoEffectTtl = ldr_Reader("NoEffectTtl")
        Catch mo_Exception As Exception
            Throw
        Finally
            ' ldr_Reader starts as Nothing, so this check also covers a failure in Open or
            ' ExecuteReader before a reader exists.
            If ldr_Reader IsNot Nothing Then
                ldr_Reader.Close()
            End If
            If ao_CNN.State = ConnectionState.Open Then
                ao_CNN.Close()
            End If
        End Try
        ' Runs only after the load succeeded and the connection was closed, because Master_Title
        ' opens the same connection again.
        Master_Title(ao_CNN)
    End Sub
    ''' <summary>
    ''' Fills Title and Status from the master row matching mi_IdMaster and uses only the first row
    ''' returned. Any failure, including no matching row (Read returns False and the column access
    ''' throws), is not raised: the title becomes "Title Undefined" and the status Working.
    ''' </summary>
    Private Sub Master_Title(ByVal ao_CNN As OleDb.OleDbConnection)
        Dim lo_CMD As OleDb.OleDbCommand
        Dim ldr_Reader As OleDb.OleDbDataReader
        Try
            ao_CNN.Open()
            lo_CMD = New OleDb.OleDbCommand()
            lo_CMD.Connection = ao_CNN
            lo_CMD.CommandText = "SELECT Title, Status FROM aDefInvItmSetup, " & _
                                 "aMasterBillItem WHERE aMasterBillItem.Id = ?"
            lo_CMD.Parameters.AddWithValue("@Id", mi_IdMaster)

            ldr_Reader = lo_CMD.ExecuteReader()
            ldr_Reader.Read()

            ms_Title = ldr_Reader("Title")
            me_MastStatus = CType(ldr_Reader("Status"), cEnum.Status)

        Catch mo_Exception As Exception
            ms_Title = "Title Undefined"
            me_MastStatus = cEnum.Status.Working
        Finally
            If ldr_Reader IsNot Nothing Then
                ldr_Reader.Close()
            End If
            If ao_CNN.State = ConnectionState.Open Then
                ao_CNN.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Replaces KeyWord with the Title of the master row for the current IdMaster, so IdMaster must
    ''' be set first. If the lookup fails for any reason, KeyWord becomes "Title Undefined" and no
    ''' error reaches the caller.
    ''' </summary>
    Public Sub NewDefKeyWord(ByVal ao_CNN As OleDb.OleDbConnection)
        Dim lo_CMD As OleDb.OleDbCommand
        Dim ldr_Reader As OleDb.OleDbDataReader
        Try
            ao_CNN.Open()
            lo_CMD = New OleDb.OleDbCommand()
            lo_CMD.Connection = ao_CNN
            lo_CMD.CommandText = "SELECT Title FROM aMasterBillItem " & _
                                    "WHERE aMasterBillItem.Id = ?"
            lo_CMD.Parameters.AddWithValue("@Id", mi_IdMaster)

            ldr_Reader = lo_CMD.ExecuteReader()
            ldr_Reader.Read()

            ms_KeyWord = ldr_Reader("Title")

        Catch mo_Exception As Exception
            ms_KeyWord = "Title Undefined"
        Finally
            If ldr_Reader IsNot Nothing Then
                ldr_Reader.Close()
            End If
            If ao_CNN.State = ConnectionState.Open Then
                ao_CNN.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Id 0 inserts a new row; any other Id updates that row. Title, MastStatus, UseKeyWord,
    ''' DelIndex and IdIndex are not written. Errors are raised to the caller once the connection
    ''' is closed.
    ''' </summary>
    Public Sub Save(ByVal ao_CNN As OleDb.OleDbConnection)
        Dim lo_AutoCMD As OleDb.OleDbCommandBuilder
        Try
            ao_CNN.Open()
            Dim lo_CMD As New OleDb.OleDbCommand()
            lo_CMD.Connection = ao_CNN
            ' Besides finding an existing row, this query gives the adapter the table's columns;
            ' with Id 0 the filled table is used only as a template for NewRow.
            lo_CMD.CommandText = "SELECT TOP 1 * FROM aDefInvItmSetup WHERE Id = ?"
            lo_CMD.Parameters.AddWithValue("@Id", mi_Id)

            Dim lo_Adaptor As New OleDb.OleDbDataAdapter()
            lo_Adaptor.SelectCommand = lo_CMD
            ' The command builder creates the INSERT and UPDATE commands from the select, which
            ' Update needs further down.
            lo_AutoCMD = New OleDb.OleDbCommandBuilder(lo_Adaptor)

            Dim lo_DR As DataRow
            Dim lo_Table As New DataTable()
            lo_Adaptor.Fill(lo_Table)
            If mi_Id = 0 Then
                lo_DR = lo_Table.NewRow()
            Else
                ' For a non-zero Id, Rows(0) throws when no row has that Id, and the error is
                ' raised to the caller.
                lo_DR = lo_Table.Rows(0)
            End If
            lo_DR("IdMaster") = mi_IdMaster
            lo_DR("KeyWord") = ms_KeyWord
            lo_DR("ListPosition") = mi_ListPosition
            lo_DR("Calc") = me_Calc
            lo_DR("Rate") = md_Rate
            lo_DR("Amount") = md_Amount
            lo_DR("FixedCount") = md_FixedCount
            lo_DR("UseFixedAmt") = mb_UseFixedAmt
            lo_DR("PrintZero") = mb_PrintZero
            lo_DR("PrintCount") = mb_PrintCount
            lo_DR("PrintRate") = mb_PrintRate
            lo_DR("ApplyNeg") = mb_ApplyNeg
            lo_DR("EditTitle") = mb_EditTitle
            lo_DR("NoEffectTtl") = mb_NoEffectTtl


            If mi_Id = 0 Then
                ' Only a new row is added. An existing row already belongs to the table, and
                ' editing its columns marks it modified for the update.
                lo_Table.Rows.Add(lo_DR)
            End If

            ' Sends the INSERT or UPDATE that matches the row's state.
            lo_Adaptor.Update(lo_Table)
            If mi_Id = 0 Then
                lo_CMD.Parameters.Clear()
                ' @@IDENTITY gives the last identity created on this connection, so it has to run
                ' before the connection closes in Finally. Example: if the insert creates row 57,
                ' Id becomes 57 and the next Save updates row 57 instead of inserting again.
                lo_CMD.CommandText = "SELECT @@IDENTITY AS IdNew " & _
                                     "FROM aDefInvItmSetup "
                mi_Id = lo_CMD.ExecuteScalar
            End If
        Catch mo_Exception As Exception
            Throw
        Finally
            If ao_CNN.State = ConnectionState.Open Then
                ao_CNN.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Returns False if any exception occurs and True otherwise. The count of affected rows is
    ''' ignored, so True is also returned when no row has this Id.
    ''' </summary>
    Public Function Delete(ByVal ao_CNN As OleDb.OleDbConnection) As Boolean
        Dim lo_CMD As OleDb.OleDbCommand
        Try
            ao_CNN.Open()
            lo_CMD = New OleDb.OleDbCommand()
            lo_CMD.Connection = ao_CNN
            lo_CMD.CommandText = "DELETE FROM aDefInvItmSetup " & _
                "WHERE Id=?"
            lo_CMD.Parameters.AddWithValue("@Id", mi_Id)
            lo_CMD.ExecuteNonQuery()

        Catch mo_Exception As Exception
            Return False
        Finally
            If ao_CNN.State = ConnectionState.Open Then
                ao_CNN.Close()
            End If
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Overwrites the settings with the master item's, like the copy constructor, but keeps Id,
    ''' ListPosition, FixedCount, DelIndex, IdIndex and UseKeyWord. A later Save therefore updates
    ''' the existing row with the master's values.
    ''' </summary>
    Public Sub UseMasterConf(ByVal mo_MasInvItm As clsMasInvItm)
        mi_IdMaster = mo_MasInvItm.Id
        me_MastStatus = cEnum.Status.Working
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


    Public Property Id() As Integer
        Get
            Id = mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property

    Public Property IdMaster() As Integer
        Get
            IdMaster = mi_IdMaster
        End Get
        Set(ByVal Value As Integer)
            mi_IdMaster = Value
        End Set
    End Property
    ''' <summary>
    ''' Friend only; after loading, this reflects the master row's Status column.
    ''' </summary>
    Friend Property MastStatus() As cEnum.Status
        Get
            MastStatus = me_MastStatus
        End Get
        Set(ByVal Value As cEnum.Status)
            me_MastStatus = Value
        End Set
    End Property
    ''' <summary>
    ''' Filled from the master item or by Master_Title; Save does not write it, so changes made here
    ''' stay in memory.
    ''' </summary>
    Public Property Title() As String
        Get
            Title = ms_Title
        End Get
        Set(ByVal Value As String)
            ms_Title = Value
        End Set
    End Property
    ''' <summary>
    ''' Saved to the KeyWord column. NewDefKeyWord can overwrite it with the master title.
    ''' </summary>
    Public Property KeyWord() As String
        Get
            KeyWord = ms_KeyWord
        End Get
        Set(ByVal Value As String)
            ms_KeyWord = Value
        End Set
    End Property

    ''' <summary>
    ''' Held in memory only and starts at 1.
    ''' </summary>
    Public Property DelIndex() As Integer
        Get
            DelIndex = mi_DelIndex
        End Get
        Set(ByVal Value As Integer)
            mi_DelIndex = Value
        End Set
    End Property

    Public Property IdIndex() As Integer
        Get
            IdIndex = mi_IdIndex
        End Get
        Set(ByVal Value As Integer)
            mi_IdIndex = Value
        End Set
    End Property

    ''' <summary>
    ''' Saved and loaded, but UseMasterConf and the copy constructor leave it unchanged or at 0.
    ''' </summary>
    Public Property ListPosition() As Integer
        Get
            ListPosition = mi_ListPosition
        End Get
        Set(ByVal Value As Integer)
            mi_ListPosition = Value
        End Set
    End Property

    ''' <summary>
    ''' Friend only; stored in the Calc column and defaults to Sum in a blank instance.
    ''' </summary>
    Friend Property Calc() As cEnumB.InvCalc
        Get
            Calc = me_Calc
        End Get
        Set(ByVal Value As cEnumB.InvCalc)
            me_Calc = Value
        End Set
    End Property

    Public Property Rate() As Double
        Get
            Rate = md_Rate
        End Get
        Set(ByVal Value As Double)
            md_Rate = Value
        End Set
    End Property

    Public Property Amount() As Decimal
        Get
            Amount = md_Amount
        End Get
        Set(ByVal Value As Decimal)
            md_Amount = Value
        End Set
    End Property

    ''' <summary>
    ''' Saved and loaded, but never copied from a master item.
    ''' </summary>
    Public Property FixedCount() As Double
        Get
            FixedCount = md_FixedCount
        End Get
        Set(ByVal Value As Double)
            md_FixedCount = Value
        End Set
    End Property

    Public Property UseFixedAmt As Boolean
        Get
            UseFixedAmt = mb_UseFixedAmt
        End Get
        Set(ByVal Value As Boolean)
            mb_UseFixedAmt = Value
        End Set
    End Property

    Public Property PrintZero As Boolean
        Get
            PrintZero = mb_PrintZero
        End Get
        Set(ByVal Value As Boolean)
            mb_PrintZero = Value
        End Set
    End Property

    Public Property PrintCount As Boolean
        Get
            PrintCount = mb_PrintCount
        End Get
        Set(ByVal Value As Boolean)
            mb_PrintCount = Value
        End Set
    End Property

    Public Property PrintRate As Boolean
        Get
            PrintRate = mb_PrintRate
        End Get
        Set(ByVal Value As Boolean)
            mb_PrintRate = Value
        End Set
    End Property

    Public Property ApplyNeg As Boolean
        Get
            ApplyNeg = mb_ApplyNeg
        End Get
        Set(ByVal Value As Boolean)
            mb_ApplyNeg = Value
        End Set
    End Property
    Public Property EditTitle As Boolean
        Get
            EditTitle = mb_EditTitle
        End Get
        Set(ByVal Value As Boolean)
            mb_EditTitle = Value
        End Set
    End Property


    ''' <summary>
    ''' Held in memory only; the constructors reset it to False and neither load nor Save touches
    ''' it.
    ''' </summary>
    Public Property UseKeyWord As Boolean
        Get
            UseKeyWord = mb_UseKeyWord
        End Get
        Set(ByVal Value As Boolean)
            mb_UseKeyWord = Value
        End Set
    End Property
    Public Property NoEffectTtl As Boolean
        Get
            NoEffectTtl = mb_NoEffectTtl
        End Get
        Set(ByVal Value As Boolean)
            mb_NoEffectTtl = Value
        End Set
    End Property

End Class
