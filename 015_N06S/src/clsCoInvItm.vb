' Holds one invoice-item setup row from aCoInvItemSetup, linked by IdMaster to a master bill item
' in aMasterBillItem, and reads, saves and deletes it over OleDb. An item is built empty, copied
' from a clsMasInvItm, or read by Id. The by-Id and by-IdMaster constructors then call
' Master_Title, which scans the master table through go_Program.Connection to set the shown Title,
' the master status and UseKeyWord. KeyWord is stored with the row but Title is not, so after a
' load Title comes from Master_Title. An Id of 0 marks an item not yet stored: Save inserts it and
' fills Id from the new autonumber, and otherwise updates the existing row.
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB

Public Class clsCoInvItm
    ''' <summary>
    ''' 0 means the item has no stored row yet; Save picks insert or update from this value, and
    ''' Delete uses it as its key.
    ''' </summary>
    Private mi_Id As Integer = 0
    Private mi_IdMaster As Integer = 0
    Private ms_Title As String = ""
    Private ms_KeyWord As String = ""
    Private me_MastStatus As RenbeTix.Support.cEnum.Status = Status.Active
    Private mi_IdIndex As Integer = 0
    Private mi_DelIndex As Integer = 1
    Private mi_ListPosition As Integer = 0
    Private me_Calc As RenbeTix.Support.cEnumB.InvCalc = cEnumB.InvCalc.None
    Private md_Rate As Double = 0.0
    Private md_Amount As Decimal = 0.0
    Private md_FixedCount As Double = 0.0
    Private mb_UseFixedAmt As Boolean = False
    Private mb_PrintZero As Boolean = False
    Private mb_PrintCount As Boolean = False
    Private mb_PrintRate As Boolean = False
    Private mb_ApplyNeg As Boolean = False
    Private mb_EditTitle As Boolean = False
    Private mb_UseKeyWord As Boolean = False
    Private mb_NoEffectTtl As Boolean = False

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copies the master item's settings into a new unsaved item with Id 0. Title is taken straight
    ''' from the master without any database access, UseKeyWord starts False, and the status is set
    ''' to Active rather than taken from the master.
    ''' </summary>
    Public Sub New(ByVal mo_MasInvItm As clsMasInvItm)
        mi_Id = 0
        mi_IdMaster = mo_MasInvItm.Id
        ms_KeyWord = mo_MasInvItm.KeyWord
        ms_Title = mo_MasInvItm.Title
        mi_IdIndex = 0
        mi_DelIndex = 1
        me_MastStatus = Status.Active
        mi_ListPosition = 0
        me_Calc = mo_MasInvItm.Calc
        md_Rate = mo_MasInvItm.Rate
        md_Amount = mo_MasInvItm.Amount
        md_FixedCount = mo_MasInvItm.FixedCount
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
    ''' Builds an item for master GetTitle and resolves its Title at once. go_Program.Connection
    ''' must be closed on entry, because Master_Title opens it.
    ''' </summary>
    Public Sub New(ByVal GetTitle As Integer)
        mi_IdMaster = GetTitle
        ms_Title = ""
        me_MastStatus = Status.Active
        Master_Title(go_Program.Connection)
    End Sub

    ''' <summary>
    ''' ao_CNN must already be open, since this reader does not open it. A missing row or a failed
    ''' read is raised to the caller.
    ''' </summary>
    Public Sub New(ByVal ao_CNN As OleDb.OleDbConnection, ByVal ai_Id As Integer)
        Dim loCmd As OleDb.OleDbCommand
        Dim loReader As OleDb.OleDbDataReader = Nothing
        Try
            loCmd = New OleDb.OleDbCommand
            loCmd.Connection = ao_CNN
            loCmd.CommandText = "SELECT * FROM aCoInvItemSetup WHERE Id = ?"
            loCmd.Parameters.AddWithValue("@Id", ai_Id)
            loReader = loCmd.ExecuteReader
            loReader.Read()
            mi_Id = ai_Id
            ' Title is not read from this row; only KeyWord is, and Master_Title derives Title
            ' afterwards.
            mi_IdMaster = loReader("IdMaster")
            ms_KeyWord = loReader("KeyWord")
            mi_DelIndex = 1
            ' IdIndex mirrors the stored Id for rows loaded from the table, while the other
            ' constructors leave it at 0.
            mi_IdIndex = ai_Id
            mi_ListPosition = CInt(loReader("ListPosition"))
            me_Calc = CType(loReader("Calc"), cEnumB.InvCalc)
            md_Rate = loReader("Rate")
            md_Amount = loReader("Amount")
            md_FixedCount = CDec(loReader("FixedCount"))
            mb_UseFixedAmt = CBool(loReader("UseFixedAmt"))
            mb_PrintZero = CBool(loReader("PrintZero"))
            mb_PrintCount = CBool(loReader("PrintCount"))
            mb_PrintRate = CBool(loReader("PrintRate"))
            mb_ApplyNeg = CBool(loReader("ApplyNeg"))
            mb_EditTitle = CBool(loReader("EditTitle"))
            mb_NoEffectTtl = CBool(loReader("NoEffectTtl"))
        Catch loEx As Exception
            Throw
        Finally
            If loReader IsNot Nothing AndAlso Not loReader.IsClosed Then
                loReader.Close()
            End If
        End Try

        ' Reached only when the row was read without error, because the Catch rethrows. It opens
        ' go_Program.Connection itself and closes it before returning.
        Master_Title(go_Program.Connection)
    End Sub

#Region " Update clsMasInv Information "
    ''' <summary>
    ''' Opens ao_CNN and reads every master item. Open and Fill sit outside the Try, so their
    ''' exceptions propagate; a failed Fill closes ao_CNN first. With no rows the loop never runs
    ''' and Title and status stay as they were.
    ''' </summary>
    Private Sub Master_Title(ByVal ao_CNN As OleDb.OleDbConnection)
        Dim loCmd As OleDb.OleDbCommand
        Dim lb_NotFound As Boolean = False
        Dim loDA As OleDb.OleDbDataAdapter
        'Check Master Information
        ao_CNN.Open()
        loCmd = New OleDb.OleDbCommand
        ' The constructors pass go_Program.Connection as ao_CNN, so the connection opened above is
        ' the one this command runs on.
        loCmd.Connection = go_Program.Connection
        loCmd.CommandText = "SELECT * FROM  aMasterBillItem"
        loDA = New OleDb.OleDbDataAdapter
        loDA.SelectCommand = loCmd
        Dim loCmb As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(loDA)
        Dim ldt_Data As New DataTable
        Try
            loDA.Fill(ldt_Data)
        Catch
            If ao_CNN.State = ConnectionState.Open Then ao_CNN.Close()
            Throw
        End Try
        Try
            Dim loRow As DataRow
            For Each loRow In ldt_Data.Rows
                ' The flag turns True at the first row whose Id equals IdMaster. Every
                ' non-matching row before it resets status and title to the keyword fallback, so
                ' when no row matches the result is Active status, Title = KeyWord and UseKeyWord
                ' True.
                If CInt(loRow("Id")) = mi_IdMaster Then
                    lb_NotFound = True
                End If
                If lb_NotFound Then
                    ' The integer Status column is converted implicitly to the Status enum.
                    me_MastStatus = CInt(loRow("Status"))
                    ' Example: KeyWord "Fee" against a master row with KeyWord "Fee" and Title
                    ' "Service Fee" gives Title "Service Fee" and UseKeyWord False. If the master
                    ' KeyWord is "Charge" instead, Title stays "Fee" and UseKeyWord becomes True.
                    If ms_KeyWord = CStr(loRow("KeyWord")) Then
                        mb_UseKeyWord = False
                        ms_Title = CStr(loRow("Title"))
                    Else
                        mb_UseKeyWord = True
                        ms_Title = ms_KeyWord
                    End If
                    Exit For
                Else
                    me_MastStatus = Status.Active
                    ms_Title = ms_KeyWord
                    mb_UseKeyWord = True
                End If
            Next
        Catch loEx As Exception
            ' A row that cannot be read, such as one with a null or non-numeric column, falls back
            ' to the keyword in the same way as having no match.
            me_MastStatus = Status.Active
            ms_Title = ms_KeyWord
            mb_UseKeyWord = True
        Finally
            If ao_CNN.State = ConnectionState.Open Then ao_CNN.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Replaces KeyWord with the master item's Title and leaves Title itself unchanged. ao_CNN must
    ''' be closed on entry, since Open on an open connection raises and lands in the Catch. Any
    ''' failure, including a missing master row, sets KeyWord to "Title Undefined", status to Active
    ''' and UseKeyWord to True.
    ''' </summary>
    Public Sub NewDefKeyWord(ByVal ao_CNN As OleDb.OleDbConnection)
        Dim loCmd As OleDb.OleDbCommand
        Dim loReader As OleDb.OleDbDataReader
        Try
            ao_CNN.Open()
            loCmd = New OleDb.OleDbCommand
            loCmd.Connection = ao_CNN
            loCmd.CommandText = "SELECT Title FROM aMasterBillItem" & _
                                " WHERE aMasterBillItem.Id = ?"
            loCmd.Parameters.AddWithValue("@Id", mi_IdMaster)
            loReader = loCmd.ExecuteReader
            loReader.Read()
            ms_KeyWord = loReader("Title")
            loReader.Close()
        Catch loEx As Exception
            me_MastStatus = Status.Active
            ms_KeyWord = "Title Undefined"
            mb_UseKeyWord = True
        Finally
            If ao_CNN.State = ConnectionState.Open Then ao_CNN.Close()
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Inserts when Id is 0 and updates otherwise, using a command builder that derives the INSERT
    ''' or UPDATE from the SELECT. Title, status and UseKeyWord are never written, and failures
    ''' propagate to the caller.
    ''' </summary>
    Public Sub Save(ByVal ao_CNN As OleDb.OleDbConnection)
        Dim lo_Cmd As OleDb.OleDbCommand
        Try
            lo_Cmd = New OleDb.OleDbCommand
            lo_Cmd.Connection = ao_CNN
            'Set Data Adapter
            lo_Cmd.CommandText = "SELECT TOP 1 * FROM aCoInvItemSetup WHERE Id = ?"
            lo_Cmd.Parameters.AddWithValue("@Id", mi_Id)
            Dim loDA As OleDb.OleDbDataAdapter
            loDA = New OleDb.OleDbDataAdapter
            loDA.SelectCommand = lo_Cmd
            Dim loCB As OleDb.OleDbCommandBuilder
            loCB = New OleDb.OleDbCommandBuilder(loDA)
            'Fill the Data Adapter with the Original Data
            Dim ldt_Data As New DataTable
            ' For Id 0 the SELECT matches nothing but still supplies the table schema that NewRow
            ' needs. For a nonzero Id with no stored row, Rows(0) below raises.
            loDA.Fill(ldt_Data)
            Dim lo_Row As DataRow
            If mi_Id = 0 Then ' New Row
                lo_Row = ldt_Data.NewRow()
            Else
                'Identify which Row to Save 
                lo_Row = ldt_Data.Rows(0)
            End If
            lo_Row("IdMaster") = mi_IdMaster
            lo_Row("KeyWord") = ms_KeyWord
            lo_Row("ListPosition") = mi_ListPosition
            lo_Row("Calc") = me_Calc
            lo_Row("Rate") = md_Rate
            lo_Row("Amount") = md_Amount
            lo_Row("FixedCount") = md_FixedCount
            lo_Row("UseFixedAmt") = mb_UseFixedAmt
            lo_Row("PrintZero") = mb_PrintZero
            lo_Row("PrintCount") = mb_PrintCount
            lo_Row("PrintRate") = mb_PrintRate
            lo_Row("ApplyNeg") = mb_ApplyNeg
            lo_Row("EditTitle") = mb_EditTitle
            lo_Row("NoEffectTtl") = mb_NoEffectTtl
            If mi_Id = 0 Then 'Is New Row? Then Add Row
                ldt_Data.Rows.Add(lo_Row)
            End If
            '///Save Data
            loDA.Update(ldt_Data)
            'Get Autonumber for New 
            If mi_Id = 0 Then
                lo_Cmd.Parameters.Clear()
                ' @@IDENTITY is scoped to the connection, so ao_CNN must stay open from the Update
                ' through this query for the value to be this insert's autonumber. ExecuteScalar
                ' also fails on a closed connection.
                lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aCoInvItemSetup "
                mi_Id = CInt(lo_Cmd.ExecuteScalar())
            End If
        Catch loEx As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the stored row for Id on an already open ao_CNN. It returns True whenever the
    ''' command runs, even when no row matched (for example Id 0), and errors propagate rather than
    ''' returning False.
    ''' </summary>
    Public Function Delete(ByVal ao_CNN As OleDb.OleDbConnection) As Boolean
        Dim lo_Cmd As OleDb.OleDbCommand
        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = ao_CNN
        lo_Cmd.CommandText = "DELETE FROM aCoInvItemSetup WHERE Id=?"
        lo_Cmd.Parameters.AddWithValue("@Id", mi_Id)
        lo_Cmd.ExecuteNonQuery()
        Delete = True
        Exit Function
    End Function

    ''' <summary>
    ''' Re-applies a master item's settings to an existing item and keeps its Id, ListPosition and
    ''' IdIndex. Unlike the master-copying constructor, it also takes the master's Status.
    ''' FixedCount and UseKeyWord are left unchanged.
    ''' </summary>
    Public Sub UseMasterConf(ByVal mo_MasInvItm As clsMasInvItm)
        mi_IdMaster = mo_MasInvItm.Id
        me_MastStatus = mo_MasInvItm.Status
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

#Region "Properties "
    ''' <summary>
    ''' Setting this to 0 makes the next Save insert a new row instead of updating one.
    ''' </summary>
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

    Public Property MastStatus() As RenbeTix.Support.cEnum.Status
        Get
            MastStatus = me_MastStatus
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.Status)
            me_MastStatus = Value
        End Set
    End Property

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
    ''' Derived from the master table when the item loads and not written by Save; KeyWord is the
    ''' stored text.
    ''' </summary>
    Public Property Title() As String
        Get
            Title = ms_Title
        End Get
        Set(ByVal Value As String)
            ms_Title = Value
        End Set
    End Property

    Public Property KeyWord() As String
        Get
            KeyWord = ms_KeyWord
        End Get
        Set(ByVal Value As String)
            ms_KeyWord = Value
        End Set
    End Property

    Public Property ListPosition() As Integer
        Get
            ListPosition = mi_ListPosition
        End Get
        Set(ByVal Value As Integer)
            mi_ListPosition = Value
        End Set
    End Property

    Public Property Calc() As RenbeTix.Support.cEnumB.InvCalc
        Get
            Calc = me_Calc
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnumB.InvCalc)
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

    Public Property FixedCount() As Double
        Get
            FixedCount = md_FixedCount
        End Get
        Set(ByVal Value As Double)
            md_FixedCount = Value
        End Set
    End Property

    Public Property UseFixedAmt() As Boolean
        Get
            UseFixedAmt = mb_UseFixedAmt
        End Get
        Set(ByVal Value As Boolean)
            mb_UseFixedAmt = Value
        End Set
    End Property

    Public Property PrintZero() As Boolean
        Get
            PrintZero = mb_PrintZero
        End Get
        Set(ByVal Value As Boolean)
            mb_PrintZero = Value
        End Set
    End Property

    Public Property PrintCount() As Boolean
        Get
            PrintCount = mb_PrintCount
        End Get
        Set(ByVal Value As Boolean)
            mb_PrintCount = Value
        End Set
    End Property

    Public Property PrintRate() As Boolean
        Get
            PrintRate = mb_PrintRate
        End Get
        Set(ByVal Value As Boolean)
            mb_PrintRate = Value
        End Set
    End Property

    Public Property ApplyNeg() As Boolean
        Get
            ApplyNeg = mb_ApplyNeg
        End Get
        Set(ByVal Value As Boolean)
            mb_ApplyNeg = Value
        End Set
    End Property

    Public Property EditTitle() As Boolean
        Get
            EditTitle = mb_EditTitle
        End Get
        Set(ByVal Value As Boolean)
            mb_EditTitle = Value
        End Set
    End Property

    ''' <summary>
    ''' True when Title shows KeyWord instead of the master title. It is set by Master_Title and
    ''' NewDefKeyWord and is not saved.
    ''' </summary>
    Public Property UseKeyWord() As Boolean
        Get
            UseKeyWord = mb_UseKeyWord
        End Get
        Set(ByVal Value As Boolean)
            mb_UseKeyWord = Value
        End Set
    End Property

    Public Property NoEffectTtl() As Boolean
        Get
            NoEffectTtl = mb_NoEffectTtl
        End Get
        Set(ByVal Value As Boolean)
            mb_NoEffectTtl = Value
        End Set
    End Property
#End Region

End Class
