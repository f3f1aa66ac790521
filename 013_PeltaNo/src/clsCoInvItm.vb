' Holds one invoice item setup row from aCoInvItemSetup and links it by IdMaster to a row in
' aMasterBillItem. The constructors build it empty, copy it from a clsMasInvItm, start from a
' master Id alone, or read a stored row by Id. The last two then call Master_Title, which decides
' whether Title comes from the master row or from the item's own KeyWord, and sets UseKeyWord to
' match. Save inserts the row when Id is 0, updates it otherwise, and reads back the new identity;
' Delete removes it by Id. Master_Title and NewDefKeyWord open and close their connection
' themselves, so it must be closed when they start. The stored-row constructor, Save and Delete
' use the connection as given, so it must already be open.
Option Strict Off
Option Explicit On 

Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB

Public Class clsCoInvItm


    ''' <summary>
    ''' Row Id in aCoInvItemSetup; 0 means not yet stored, and Save uses this to choose between
    ''' insert and update.
    ''' </summary>
    Private mi_Id As Integer
    ''' <summary>
    ''' Id of the aMasterBillItem row that Master_Title and NewDefKeyWord look up.
    ''' </summary>
    Private mi_IdMaster As Integer
    ''' <summary>
    ''' Taken from the master row's Status when Master_Title finds a match, otherwise reset to
    ''' Active; never saved.
    ''' </summary>
    Private me_MastStatus As Status
    ''' <summary>
    ''' The item's own text, saved to the KeyWord column and compared with the master KeyWord to
    ''' pick the title.
    ''' </summary>
    Private ms_KeyWord As String
    ''' <summary>
    ''' Set to 1 by the empty, master-copy and stored-row constructors; nothing in this class reads
    ''' or saves it.
    ''' </summary>
    Private mi_DelIndex As Integer
    ''' <summary>
    ''' Equals the loaded Id in the stored-row constructor and 0 in the others; not saved.
    ''' </summary>
    Private mi_IdIndex As Integer
    ''' <summary>
    ''' Display title, never saved; Master_Title recomputes it from the master row or from the
    ''' KeyWord.
    ''' </summary>
    Private ms_Title As String
    Private mi_ListPosition As Integer
    Private me_Calc As InvCalc
    Private md_Rate As Double
    Private md_Amount As Decimal
    ''' <summary>
    ''' Held as Double although the stored-row constructor converts the column with CDec first.
    ''' </summary>
    Private md_FixedCount As Double
    Private mb_UseFixedAmt As Boolean
    Private mb_PrintZero As Boolean
    Private mb_PrintCount As Boolean
    Private mb_PrintRate As Boolean
    Private mb_ApplyNeg As Boolean
    Private mb_EditTitle As Boolean
    ''' <summary>
    ''' True when Title was taken from KeyWord instead of the master Title; derived on load and
    ''' never saved.
    ''' </summary>
    Private mb_UseKeyWord As Boolean
    Private mb_NoEffectTtl As Boolean

    Public Sub New()
        ' Id 0 makes the first Save insert a new row.
        Me.mi_Id = 0
        Me.mi_IdMaster = 0
        Me.ms_Title = ""
        Me.ms_KeyWord = ""
        Me.me_MastStatus = Status.Active
        Me.mi_IdIndex = 0
        Me.mi_DelIndex = 1
        Me.mi_ListPosition = 0
        Me.me_Calc = InvCalc.Rate
        Me.md_Rate = 0
        Me.md_Amount = 0
        Me.md_FixedCount = 0
        Me.mb_UseFixedAmt = False
        Me.mb_PrintZero = False
        Me.mb_PrintCount = False
        Me.mb_PrintRate = False
        Me.mb_ApplyNeg = False
        Me.mb_EditTitle = False
        Me.mb_UseKeyWord = False
        Me.mb_NoEffectTtl = False
    End Sub

    ''' <summary>
    ''' Copies the master configuration but sets status to Active rather than copying it, unlike
    ''' UseMasterConf. Id stays 0, so Save inserts.
    ''' </summary>
    Public Sub New(ByVal mo_MasInvItm As clsMasInvItm)
        Me.mi_Id = 0
        Me.mi_IdMaster = mo_MasInvItm.Id
        Me.ms_KeyWord = mo_MasInvItm.KeyWord
        Me.ms_Title = mo_MasInvItm.Title
        Me.mi_IdIndex = 0
        Me.mi_DelIndex = 1
        Me.me_MastStatus = Status.Active
        Me.mi_ListPosition = 0
        Me.me_Calc = mo_MasInvItm.Calc
        Me.md_Rate = mo_MasInvItm.Rate
        Me.md_Amount = mo_MasInvItm.Amount
        Me.md_FixedCount = mo_MasInvItm.FixedCount
        Me.mb_UseFixedAmt = mo_MasInvItm.UseFixedAmt
        Me.mb_PrintZero = mo_MasInvItm.PrintZero
        Me.mb_PrintCount = mo_MasInvItm.PrintCount
        Me.mb_PrintRate = mo_MasInvItm.PrintRate
        Me.mb_ApplyNeg = mo_MasInvItm.ApplyNeg
        Me.mb_EditTitle = mo_MasInvItm.EditTitle
        Me.mb_NoEffectTtl = mo_MasInvItm.NoEffectTtl
        ' Title was copied from the master, so it is not keyword-based.
        Me.mb_UseKeyWord = False
    End Sub

    ''' <summary>
    ''' GetTitle is taken as the master Id. Master_Title opens go_Program.Connection, so it must be
    ''' closed on entry.
    ''' </summary>
    Public Sub New(ByVal GetTitle As Integer)
        Me.mi_IdMaster = GetTitle
        Me.ms_Title = ""
        Me.me_MastStatus = Status.Active
        ' ms_KeyWord is still Nothing here, which VB's = treats as an empty string. The master
        ' Title is therefore kept only when the master KeyWord is empty.
        Master_Title(go_Program.Connection)
    End Sub
    ''' <summary>
    ''' Loads one stored row by Id, then resolves the title against the master table. ao_CNN must
    ''' already be open for ExecuteReader. A failed read is raised to the caller.
    ''' </summary>
    Public Sub New(ByVal ao_CNN As System.Data.OleDb.OleDbConnection, ByVal ai_Id As Integer)

        Dim lo_Rdr As System.Data.OleDb.OleDbDataReader = Nothing

        Try

            Dim lo_Cmd As New System.Data.OleDb.OleDbCommand
            lo_Cmd.Connection = ao_CNN
            ' ai_Id is an Integer, so the concatenated text is only digits.
            lo_Cmd.CommandText = "SELECT * FROM aCoInvItemSetup WHERE Id = " & ai_Id

            lo_Rdr = lo_Cmd.ExecuteReader

            ' The Read result is not checked. With no row for ai_Id, the Item calls below throw,
            ' and the Catch rethrows to the caller.
            lo_Rdr.Read()

            Me.mi_Id = ai_Id

            ' Option Strict Off lets these Object values convert implicitly into the typed fields;
            ' a DBNull value fails the conversion and throws.
            Me.mi_IdMaster = lo_Rdr.Item("IdMaster")
            Me.ms_KeyWord = lo_Rdr.Item("KeyWord")
            Me.mi_DelIndex = 1
            Me.mi_IdIndex = ai_Id
            Me.mi_ListPosition = lo_Rdr.Item("ListPosition")

            Me.me_Calc = lo_Rdr.Item("Calc")
            Me.md_Rate = lo_Rdr.Item("Rate")
            Me.md_Amount = lo_Rdr.Item("Amount")
            Me.md_FixedCount = CDec(lo_Rdr.Item("FixedCount"))

            Me.mb_UseFixedAmt = lo_Rdr.Item("UseFixedAmt")
            Me.mb_PrintZero = lo_Rdr.Item("PrintZero")
            Me.mb_PrintCount = lo_Rdr.Item("PrintCount")
            Me.mb_PrintRate = lo_Rdr.Item("PrintRate")
            Me.mb_ApplyNeg = lo_Rdr.Item("ApplyNeg")
            Me.mb_EditTitle = lo_Rdr.Item("EditTitle")
            Me.mb_NoEffectTtl = lo_Rdr.Item("NoEffectTtl")

            ' Closed here on success. The Finally closes it only if an exception left it open.
            lo_Rdr.Close()

        Catch ex As Exception
            Throw
        Finally
            If lo_Rdr IsNot Nothing AndAlso Not lo_Rdr.IsClosed Then
                lo_Rdr.Close()
            End If
        End Try

        ' Runs after the reader is closed and after the Try. It opens go_Program.Connection
        ' itself, so that connection must be closed by now.
        Master_Title(go_Program.Connection)

    End Sub

    ''' <summary>
    ''' Loads all of aMasterBillItem and walks it in order until the row whose Id equals
    ''' mi_IdMaster. Example: IdMaster 5 and KeyWord "Fee". If row 5 has KeyWord "Fee" and Title
    ''' "Service fee", Title becomes "Service fee" and UseKeyWord is False. If row 5 has KeyWord
    ''' "Other", Title becomes "Fee" and UseKeyWord is True. With no match, the last pass leaves
    ''' Active, KeyWord as title and UseKeyWord True. With an empty table, the fields stay
    ''' unchanged.
    ''' </summary>
    Private Sub Master_Title(ByVal ao_CNN As System.Data.OleDb.OleDbConnection)
        '/*--------------------------
        '/*	Title	
        '/*--------------------------

        Dim lb_Exist As Boolean = False

        ' Callers in this class pass go_Program.Connection, the same object the command uses
        ' below, so the adapter works on the connection opened here.
        ao_CNN.Open()

        Dim lo_Cmd As New System.Data.OleDb.OleDbCommand
        lo_Cmd.Connection = go_Program.Connection
        '/*--- Create Select Command 
        lo_Cmd.CommandText = "SELECT * FROM  aMasterBillItem"

        '/*--- Create Data Adapter
        Dim lo_Ada As New System.Data.OleDb.OleDbDataAdapter
        lo_Ada.SelectCommand = lo_Cmd
        Dim lo_CBD As New System.Data.OleDb.OleDbCommandBuilder(lo_Ada)

        '/*--- Attach DataTable
        Dim lo_Row As DataRow
        Dim lo_Tbl As New DataTable
        Try
            ' A failed Fill closes the connection and rethrows, so the calling constructor fails
            ' too.
            lo_Ada.Fill(lo_Tbl)
        Catch
            If ao_CNN.State = ConnectionState.Open Then ao_CNN.Close()
            Throw
        End Try

        Try

            For Each lo_Row In lo_Tbl.Rows

                '/*--------------------------
                '/*	Title example
                '/*--------------------------
                If CInt(lo_Row.Item("Id")) = mi_IdMaster Then
                    ' lb_Exist only becomes True on the matching row, and both branches below
                    ' leave the Sub on that same pass.
                    lb_Exist = True
                End If

                If lb_Exist Then

                    Me.me_MastStatus = lo_Row.Item("Status")

                    If Me.ms_KeyWord = CStr(lo_Row.Item("KeyWord")) Then
                        Me.mb_UseKeyWord = False
                        Me.ms_Title = lo_Row.Item("Title")
                        ' Exit Sub still runs the Finally block, so the connection is closed.
                        Exit Sub
                    Else
                        Me.mb_UseKeyWord = True
                        Me.ms_Title = Me.ms_KeyWord
                        Exit Sub
                    End If

                Else
                    ' Rows before the match, or every row when none matches, leave keyword-based
                    ' defaults that a later match overwrites.
                    Me.me_MastStatus = Status.Active
                    Me.ms_Title = Me.ms_KeyWord
                    Me.mb_UseKeyWord = True
                End If
            Next

        Catch
            ' A conversion failure, such as a null KeyWord in CStr, falls back to the keyword
            ' title instead of propagating.
            Me.me_MastStatus = Status.Active
            Me.ms_Title = Me.ms_KeyWord
            Me.mb_UseKeyWord = True

        Finally
            If ao_CNN.State = ConnectionState.Open Then
                ao_CNN.Close()
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Replaces KeyWord with the master row's Title; the connection must be closed on entry. If no
    ''' row is found, the value is null or Open fails, KeyWord becomes "Title Undefined", UseKeyWord
    ''' becomes True and status becomes Active.
    ''' </summary>
    Public Sub NewDefKeyWord(ByVal ao_CNN As System.Data.OleDb.OleDbConnection)
        Try
            '/*--------------------------
            '/*	Title	
            '/*--------------------------
            ao_CNN.Open()

            '/* Create Command object (Query only one record)
            Dim lo_Cmd As New System.Data.OleDb.OleDbCommand

            '/* Define our connection
            lo_Cmd.Connection = ao_CNN
            lo_Cmd.CommandText = "SELECT Title FROM aMasterBillItem WHERE aMasterBillItem.Id = " & Me.mi_IdMaster

            '/* Create Reader to get Id
            Dim lo_Rdr As System.Data.OleDb.OleDbDataReader = lo_Cmd.ExecuteReader
            lo_Rdr.Read()

            Me.ms_KeyWord = lo_Rdr.Item("Title")

            lo_Rdr.Close()

        Catch

            Me.me_MastStatus = Status.Active
            Me.ms_KeyWord = "Title Undefined"
            Me.mb_UseKeyWord = True

        Finally
            If ao_CNN.State = ConnectionState.Open Then
                ao_CNN.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Does not open ao_CNN, so the caller must pass an open connection. Failures are rethrown
    ''' unchanged.
    ''' </summary>
    Public Sub Save(ByVal ao_CNN As System.Data.OleDb.OleDbConnection)


        Try
            '/*--- Create Select Command 
            
            Dim lo_Cmd As New OleDb.OleDbCommand
            lo_Cmd.Connection = ao_CNN

            ' The select gives the adapter its schema. With Id 0 it returns no rows but still
            ' supplies the columns for NewRow and for the command builder's INSERT and UPDATE.
            lo_Cmd.CommandText = "SELECT TOP 1 * FROM aCoInvItemSetup WHERE Id = " & mi_Id

            '/*--- Create Data Adapter
            Dim lo_Ada As New OleDb.OleDbDataAdapter
            lo_Ada.SelectCommand = lo_Cmd
            Dim lo_CBD As New OleDb.OleDbCommandBuilder(lo_Ada)

            '/*--- Attach DataTable
            Dim lo_Row As DataRow
            Dim lo_Tbl As New DataTable
            lo_Ada.Fill(lo_Tbl)

            If Me.mi_Id = 0 Then
                lo_Row = lo_Tbl.NewRow
            Else
                ' A nonzero Id with no stored row makes Rows(0) throw.
                lo_Row = lo_Tbl.Rows(0)
            End If

            ' Title, UseKeyWord, status, DelIndex and IdIndex are not written; only these columns
            ' are persisted.
            lo_Row.Item("IdMaster") = mi_IdMaster
            lo_Row.Item("KeyWord") = ms_KeyWord
            lo_Row.Item("ListPosition") = mi_ListPosition
            lo_Row.Item("Calc") = me_Calc
            lo_Row.Item("Rate") = md_Rate
            lo_Row.Item("Amount") = md_Amount
            lo_Row.Item("FixedCount") = md_FixedCount

            lo_Row.Item("UseFixedAmt") = mb_UseFixedAmt
            lo_Row.Item("PrintZero") = mb_PrintZero
            lo_Row.Item("PrintCount") = mb_PrintCount
            lo_Row.Item("PrintRate") = mb_PrintRate
            lo_Row.Item("ApplyNeg") = mb_ApplyNeg
            lo_Row.Item("EditTitle") = mb_EditTitle
            lo_Row.Item("NoEffectTtl") = mb_NoEffectTtl

            If Me.mi_Id = 0 Then
                lo_Tbl.Rows.Add(lo_Row)
            End If
            ' Sends an INSERT for the added row or an UPDATE for the changed one, built by lo_CBD
            ' from the select.
            lo_Ada.Update(lo_Tbl)

            If Me.mi_Id = 0 Then '//--- if SAVEAS or a
                ' @@IDENTITY on the same connection returns the identity generated by the insert
                ' just made. Afterwards Id is nonzero, so later Saves update.
                lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aCoInvItemSetup "
                Me.mi_Id = lo_Cmd.ExecuteScalar
            End If

        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Needs an open connection. It returns True whenever ExecuteNonQuery does not throw, whether
    ''' or not a row matched; exceptions reach the caller.
    ''' </summary>
    Public Function Delete(ByVal ao_CNN As System.Data.OleDb.OleDbConnection) As Boolean

        Dim lo_Cmd As New System.Data.OleDb.OleDbCommand
        lo_Cmd.Connection = ao_CNN

        lo_Cmd.CommandText = "DELETE FROM aCoInvItemSetup WHERE Id=" & mi_Id

        lo_Cmd.ExecuteNonQuery()
        Delete = True

    End Function
    ''' <summary>
    ''' Refreshes title, status, calculation and options from the master, overwriting edits. Id,
    ''' ListPosition, FixedCount and UseKeyWord keep their current values.
    ''' </summary>
    Public Sub UseMasterConf(ByVal mo_MasInvItm As clsMasInvItm)
        '/*---------------------------------------
        '/*	Title	
        '/*---------------------------------------
        Me.mi_IdMaster = mo_MasInvItm.Id
        ' Copies status directly, unlike the master-copy constructor, which resets it to Active.
        Me.me_MastStatus = mo_MasInvItm.Status
        Me.ms_KeyWord = mo_MasInvItm.KeyWord
        Me.ms_Title = mo_MasInvItm.Title

        '/*---------------------------------------
        '/*	Calculation	
        '/*---------------------------------------
        Me.me_Calc = mo_MasInvItm.Calc
        Me.md_Rate = mo_MasInvItm.Rate
        Me.md_Amount = mo_MasInvItm.Amount

        '/*------------------------------------------------------------
        '/*	Option	- cannot be UMC (User modifible)
        '/*------------------------------------------------------------
        Me.mb_UseFixedAmt = mo_MasInvItm.UseFixedAmt
        Me.mb_PrintZero = mo_MasInvItm.PrintZero
        Me.mb_PrintCount = mo_MasInvItm.PrintCount
        Me.mb_PrintRate = mo_MasInvItm.PrintRate
        Me.mb_ApplyNeg = mo_MasInvItm.ApplyNeg
        Me.mb_EditTitle = mo_MasInvItm.EditTitle
        Me.mb_NoEffectTtl = mo_MasInvItm.NoEffectTtl

    End Sub
    '// Property ==============================================================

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
    ''' Friend, so only code in the same assembly can read or change the master status.
    ''' </summary>
    Friend Property MastStatus() As Status
        Get
            MastStatus = me_MastStatus

        End Get

        Set(ByVal Value As Status)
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
    ''' Set by Master_Title or UseMasterConf; Save never stores it.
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
    ''' <summary>
    ''' Friend like MastStatus. Save writes the enum to the Calc column.
    ''' </summary>
    Friend Property Calc() As InvCalc
        Get
            Calc = me_Calc

        End Get

        Set(ByVal Value As InvCalc)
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
    ''' Saved to the FixedCount column, but neither the master-copy constructor nor UseMasterConf
    ''' changes it.
    ''' </summary>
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
    ''' Recomputed by Master_Title and NewDefKeyWord, so a value set here lasts only until the next
    ''' lookup.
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
End Class
