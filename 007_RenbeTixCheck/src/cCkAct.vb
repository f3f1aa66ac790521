' Holds one checking account row from the aCkAct table in memory, with its bank, check-printing,
' signature, MICR and font settings, and moves it to and from the database through OleDb. One
' constructor sets defaults for a new account and the other loads an existing row by Id. Both keep
' the connection, which Save and SaveCheckNumber later reuse. Save inserts when Id is 0 and
' updates otherwise, then stores the generated Id so the next Save updates the same row. Delete
' checks five referencing tables, then deletes the row, marks it inactive, or shows why neither is
' allowed, and two shared functions look up a title or an Id without building an instance. Option
' Strict is off so the loader can assign the Object values read from the data reader straight to
' typed fields.
Option Strict Off
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen

Public Class cCkAct

    ''' <summary>
    ''' Builds an unsaved account. Id stays 0, which is what makes the first Save insert a new row
    ''' rather than update one.
    ''' </summary>
    Public Sub New(ByVal ao_CoConnection As OleDb.OleDbConnection)

        mo_CoConnection = ao_CoConnection

        mi_Id = 0
        me_Status = cEnum.Status.Active
        mi_SId = 0
        me_RecordType = cEnum.RecordType.Normal
        ms_Title = ""
        mi_ListPosition = 0
        mi_LastCheckNumber = 0
        ' Options starts as four zero characters and is then passed through BitSet with 7 and then
        ' 8; the resulting string is stored as it is in the Options column.
        ms_Options = "0000"
        ms_Options = BitSet(ms_Options, 7)
        ms_Options = BitSet(ms_Options, 8)
        ms_BankACH = ""
        ms_Account = ""
        mi_IdCkStyle = 0
        me_TransactionCode = cEnum.DDTransactionCode.CheckingPayment
        ' Replaces the object made by the field initializer, so each new account gets its own
        ' print setup.
        mo_PrintSetup = New cPrintSetup()
        mi_SignatureX = 0
        mi_SignatureY = 0
        mi_SignatureZoom = 100
        mb_InRegister = True
        mc_Balance = 0

        ms_MICRBankName = ""
        mo_MICRBankAddress = New cAddress()
        ms_MICRABAFraction = ""
        mi_MICRSignatureLines = 1
        mb_MICROnUsCheckNo = False
        mi_MICROnUsCheckNoOption = 0
        mi_MICROnUsPosition = 31
        ' The four fonts are kept as Font objects; Save splits each into name, size and style
        ' columns, and the loading constructor rebuilds them from those columns.
        mo_CoNmFont = New Font("Arial", 12, FontStyle.Bold)
        mo_CoAdFont = New Font("Arial", 10, FontStyle.Regular)
        mo_BkAdFont = New Font("Arial", 10, FontStyle.Regular)
        mo_LblsFont = New Font("Arial", 10, FontStyle.Regular)
        ' This is the same value the loading constructor uses when PaperSourceKind is null, so new
        ' accounts and accounts loaded with a null column match.
        mi_PaperSourceKind = 15
        ms_PaperSourceName = ""

    End Sub

    ''' <summary>
    ''' Loads the aCkAct row whose Id is ai_Id, with the integer joined into the SQL text. ai_Id
    ''' must name an existing row: with none, Read finds no data and the first Item read throws.
    ''' </summary>
    Public Sub New(ByVal ao_CoConnection As OleDb.OleDbConnection, ByVal ai_Id As Integer)

        Dim lo_CNS As String
        Dim lo_CMD As OleDb.OleDbCommand
        Dim lo_DR As OleDb.OleDbDataReader

        mo_CoConnection = ao_CoConnection

        lo_CNS = "SELECT * FROM aCkAct WHERE Id =" & ai_Id
        lo_CMD = New OleDb.OleDbCommand(lo_CNS, mo_CoConnection)
        ' ExecuteReader runs before the Try, so if it throws there is no reader to close. Once the
        ' reader exists, the Finally closes it whether or not a column read fails.
        lo_DR = lo_CMD.ExecuteReader
        Try

        lo_DR.Read()
        ' Under Option Strict Off each Object from the reader converts implicitly to the field's
        ' type. A DBNull in any of these columns makes that conversion throw; only Signature and
        ' the two paper source columns are tested for null first.
        mi_Id = lo_DR.Item("Id")
        me_Status = lo_DR.Item("Status")
        mi_SId = lo_DR.Item("SId")
        me_RecordType = lo_DR.Item("RecordType")
        ms_Title = lo_DR.Item("Title")
        mi_ListPosition = lo_DR.Item("ListPosition")
        mi_LastCheckNumber = lo_DR.Item("LastCheckNumber")
        ms_Options = lo_DR.Item("Options")
        ms_BankACH = lo_DR.Item("BankACH")
        ms_Account = lo_DR.Item("Account")
        mi_IdCkStyle = lo_DR.Item("IdCkStyle")
        me_TransactionCode = lo_DR.Item("TransactionCode")
        mb_InRegister = lo_DR.Item("InRegister")
        mc_Balance = lo_DR.Item("Balance")
        ' This constructor does not create mo_PrintSetup or mo_MICRBankAddress; the field
        ' initializers have already made them, and these lines only fill their properties.
        mo_PrintSetup.PrinterName = lo_DR.Item("PrinterName")
        mo_PrintSetup.FontName = lo_DR.Item("FontName")
        mo_PrintSetup.FontSize = lo_DR.Item("FontSize")
        mo_PrintSetup.FontStyle = lo_DR.Item("FontStyle")
        mo_PrintSetup.UpDown = lo_DR.Item("UpDown")
        mo_PrintSetup.LeftRight = lo_DR.Item("LeftRight")
        ' A null signature leaves mo_Signature as Nothing, and Save turns Nothing back into a
        ' null, so an account without a signature keeps none across load and save.
        If Not IsDBNull(lo_DR.Item("Signature")) Then
            mo_Signature = lo_DR.Item("Signature")
        End If
        ' If any of the signature position columns fails to read, X and Y fall back to 0, the
        ' zoom falls back to 100 and loading goes on.
        Try
            mi_SignatureX = lo_DR.Item("SignatureX")
            mi_SignatureY = lo_DR.Item("SignatureY")
            mi_SignatureZoom = lo_DR.Item("SignatureZoom")
        Catch
            mi_SignatureX = 0
            mi_SignatureY = 0
            mi_SignatureZoom = 100
        End Try

        ms_MICRBankName = lo_DR.Item("MICRBankName")
        mo_MICRBankAddress.Street1 = lo_DR.Item("MICRBankStreet1")
        mo_MICRBankAddress.Street2 = lo_DR.Item("MICRBankStreet2")
        mo_MICRBankAddress.City = lo_DR.Item("MICRBankCity")
        mo_MICRBankAddress.State = lo_DR.Item("MICRBankState")
        mo_MICRBankAddress.PostalCode = lo_DR.Item("MICRBankPostalCode")
        mo_MICRBankAddress.IncludeCountry = lo_DR.Item("MICRBankIncludeCountry")
        mo_MICRBankAddress.Country = lo_DR.Item("MICRBankCountry")
        ms_MICRABAFraction = lo_DR.Item("MICRABAFraction")
        mi_MICRSignatureLines = lo_DR.Item("MICRSignatureLines")
        mb_MICROnUsCheckNo = lo_DR.Item("MICROnUsCheckNo")
        mi_MICROnUsCheckNoOption = lo_DR.Item("MICROnUsCheckNoOption")
        mi_MICROnUsPosition = lo_DR.Item("MICROnUsPosition")
        ' Each font is rebuilt from three columns, and the style column holds the FontStyle value
        ' that Save wrote, cast back here.
        mo_CoNmFont = New Font(CStr(lo_DR.Item("CoNmFontName")), CSng(lo_DR.Item("CoNmFontSize")), CType(lo_DR.Item("CoNmFontStyle"), FontStyle))
        mo_CoAdFont = New Font(CStr(lo_DR.Item("CoAdFontName")), CSng(lo_DR.Item("CoAdFontSize")), CType(lo_DR.Item("CoAdFontStyle"), FontStyle))
        mo_BkAdFont = New Font(CStr(lo_DR.Item("BkAdFontName")), CSng(lo_DR.Item("BkAdFontSize")), CType(lo_DR.Item("BkAdFontStyle"), FontStyle))
        mo_LblsFont = New Font(CStr(lo_DR.Item("LblsFontName")), CSng(lo_DR.Item("LblsFontSize")), CType(lo_DR.Item("LblsFontStyle"), FontStyle))
        ' A null kind falls back to 15 and a null name to an empty string, matching what the
        ' new-account constructor sets.
        If IsDBNull(lo_DR.Item("PaperSourceKind")) Then
            mi_PaperSourceKind = 15
        Else
            mi_PaperSourceKind = lo_DR.Item("PaperSourceKind")
        End If
        If IsDBNull(lo_DR.Item("PaperSourceName")) Then
            ms_PaperSourceName = ""
        Else
            ms_PaperSourceName = lo_DR.Item("PaperSourceName")
        End If

        Finally
            lo_DR.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Writes every in-memory value to aCkAct. The SELECT for the current Id gives the data adapter
    ''' the table's schema, and the command builder derives the INSERT and UPDATE commands from it.
    ''' Example: a new account has Id 0, so a new row is built, added and inserted. The identity
    ''' query then returns the new key, say 12, and the next Save selects Id 12 and updates that row
    ''' in place.
    ''' </summary>
    Public Sub Save()

        Dim lo_CBD As OleDb.OleDbCommandBuilder
        Dim lo_CNS As String
        Dim lo_CMD As OleDb.OleDbCommand
        Dim lo_DAP As OleDb.OleDbDataAdapter
        Dim lo_DRW As DataRow
        Dim lo_DTB As DataTable

        lo_CNS = "SELECT * FROM aCkAct WHERE Id =" & mi_Id
        lo_DAP = New OleDb.OleDbDataAdapter(lo_CNS, mo_CoConnection)
        lo_CBD = New OleDb.OleDbCommandBuilder(lo_DAP)

        lo_DTB = New DataTable()
        lo_DAP.Fill(lo_DTB)
        ' Id 0 means the account was never saved, so a fresh row is made from the filled table's
        ' columns. Any other Id must already have a row, or Rows(0) throws.
        If mi_Id = 0 Then
            lo_DRW = lo_DTB.NewRow()
        Else
            lo_DRW = lo_DTB.Rows(0)
        End If

        ' Id is never written here. For a new row the database supplies it, and for an existing
        ' row it stays unchanged.
        lo_DRW.Item("Status") = me_Status
        lo_DRW.Item("SId") = mi_SId
        lo_DRW.Item("RecordType") = me_RecordType
        lo_DRW.Item("Title") = ms_Title
        lo_DRW.Item("ListPosition") = mi_ListPosition
        lo_DRW.Item("LastCheckNumber") = mi_LastCheckNumber
        lo_DRW.Item("Options") = ms_Options
        lo_DRW.Item("BankACH") = ms_BankACH
        lo_DRW.Item("Account") = ms_Account
        lo_DRW.Item("IdCkStyle") = mi_IdCkStyle
        lo_DRW.Item("TransactionCode") = me_TransactionCode
        ' A DataRow column takes DBNull.Value, not Nothing, to hold a null, so a missing signature
        ' is converted here.
        If mo_Signature Is Nothing Then
            lo_DRW.Item("Signature") = System.DBNull.Value
        Else
            lo_DRW.Item("Signature") = mo_Signature
        End If
        lo_DRW.Item("SignatureX") = mi_SignatureX
        lo_DRW.Item("SignatureY") = mi_SignatureY
        lo_DRW.Item("SignatureZoom") = mi_SignatureZoom
        lo_DRW.Item("InRegister") = mb_InRegister
        lo_DRW.Item("Balance") = mc_Balance
        ' Save reads properties of mo_PrintSetup, mo_MICRBankAddress and the four fonts, so none
        ' of them may be set to Nothing through their properties before saving.
        lo_DRW.Item("PrinterName") = mo_PrintSetup.PrinterName
        lo_DRW.Item("FontName") = mo_PrintSetup.FontName
        lo_DRW.Item("FontSize") = mo_PrintSetup.FontSize
        lo_DRW.Item("FontStyle") = mo_PrintSetup.FontStyle
        lo_DRW.Item("UpDown") = mo_PrintSetup.UpDown
        lo_DRW.Item("LeftRight") = mo_PrintSetup.LeftRight

        lo_DRW.Item("MICRBankName") = ms_MICRBankName
        lo_DRW.Item("MICRBankStreet1") = mo_MICRBankAddress.Street1
        lo_DRW.Item("MICRBankStreet2") = mo_MICRBankAddress.Street2
        lo_DRW.Item("MICRBankCity") = mo_MICRBankAddress.City
        lo_DRW.Item("MICRBankState") = mo_MICRBankAddress.State
        lo_DRW.Item("MICRBankPostalCode") = mo_MICRBankAddress.PostalCode
        lo_DRW.Item("MICRBankIncludeCountry") = mo_MICRBankAddress.IncludeCountry
        lo_DRW.Item("MICRBankCountry") = mo_MICRBankAddress.Country
        lo_DRW.Item("MICRABAFraction") = ms_MICRABAFraction
        lo_DRW.Item("MICRSignatureLines") = mi_MICRSignatureLines
        lo_DRW.Item("MICROnUsCheckNo") = mb_MICROnUsCheckNo
        lo_DRW.Item("MICROnUsCheckNoOption") = mi_MICROnUsCheckNoOption
        lo_DRW.Item("MICROnUsPosition") = mi_MICROnUsPosition
        lo_DRW.Item("CoNmFontName") = mo_CoNmFont.Name
        lo_DRW.Item("CoNmFontSize") = mo_CoNmFont.Size
        lo_DRW.Item("CoNmFontStyle") = mo_CoNmFont.Style
        lo_DRW.Item("CoAdFontName") = mo_CoAdFont.Name
        lo_DRW.Item("CoAdFontSize") = mo_CoAdFont.Size
        lo_DRW.Item("CoAdFontStyle") = mo_CoAdFont.Style

        lo_DRW.Item("BkAdFontName") = mo_BkAdFont.Name
        lo_DRW.Item("BkAdFontSize") = mo_BkAdFont.Size
        lo_DRW.Item("BkAdFontStyle") = mo_BkAdFont.Style

        lo_DRW.Item("LblsFontName") = mo_LblsFont.Name
        lo_DRW.Item("LblsFontSize") = mo_LblsFont.Size
        lo_DRW.Item("LblsFontStyle") = mo_LblsFont.Style
        lo_DRW.Item("PaperSourceKind") = mi_PaperSourceKind
        lo_DRW.Item("PaperSourceName") = ms_PaperSourceName

        ' Only a new row has to be added to the table. An existing row was changed in place, and
        ' Update sends it as an UPDATE.
        If mi_Id = 0 Then
            lo_DTB.Rows.Add(lo_DRW)
        End If
        lo_DAP.Update(lo_DTB)

        If mi_Id = 0 Then
            ' @@IDENTITY gives the last identity value generated on this connection, which is the
            ' row just inserted. Storing it in mi_Id makes later Save, SaveCheckNumber and Delete
            ' calls target that row.
            lo_CNS = "SELECT @@IDENTITY AS IdNew FROM aCkAct"
            lo_CMD = New OleDb.OleDbCommand(lo_CNS, mo_CoConnection)
            mi_Id = lo_CMD.ExecuteScalar()
        End If

    End Sub
    ''' <summary>
    ''' Updates only LastCheckNumber for the current Id and leaves every other column as stored, so
    ''' a new check number can be recorded without rewriting the whole row. The account must already
    ''' be saved so that mi_Id names its row.
    ''' </summary>
    Public Sub SaveCheckNumber()

        Dim lo_CMD As OleDb.OleDbCommand

        lo_CMD = New OleDb.OleDbCommand()
        lo_CMD.Connection = mo_CoConnection
        lo_CMD.CommandText = "UPDATE aCkAct SET LastCheckNumber = " & mi_LastCheckNumber & " WHERE Id = " & mi_Id
        lo_CMD.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' Chooses one of three outcomes from how aEm, aPy, aCoDpo, aPmt and aPa reference this
    ''' account. lb_Delete starts True and any reference clears it. lb_MarkAsInactive starts True
    ''' and is cleared by any employee reference, or by an active-status reference in the other four
    ''' tables. The method uses the connection passed in, not the one the instance holds. It returns
    ''' nothing, so a refused delete is reported only through the message box.
    ''' </summary>
    Public Sub Delete(ByRef ao_CNN As OleDb.OleDbConnection)

        Dim lo_CMD As OleDb.OleDbCommand
        Dim lb_Delete As Boolean
        Dim lb_MarkAsInactive As Boolean
        Dim lb_UsedInEmployee As Boolean = False
        Dim lb_UsedInInactivePayroll As Boolean = False
        Dim lb_UsedInActivePayment As Boolean = False
        Dim lb_UsedInInactivePayment As Boolean = False
        Dim ls_Msg As String

        lb_UsedInInactivePayment = False
        lb_UsedInActivePayment = False
        lb_Delete = True
        lb_MarkAsInactive = True

        'This is the query for the DELETE decision
        lo_CMD = New OleDb.OleDbCommand()
        lo_CMD.Connection = ao_CNN
        ' An employee reference blocks both deleting and deactivating whatever its status, so
        ' employees are not counted by status.
        lo_CMD.CommandText = "SELECT COUNT(Id) FROM aEm WHERE IdCkAct = " & mi_Id
        If CInt(lo_CMD.ExecuteScalar) > 0 Then
            lb_Delete = False
            lb_MarkAsInactive = False
            lb_UsedInEmployee = True
        End If
        ' For this table and the next three, the first count decides whether the row can be
        ' removed, and the second, limited to active records, whether it can at least be
        ' deactivated. Example: two aPy rows, both inactive, and no other references give
        ' lb_Delete False and lb_MarkAsInactive True, so the account is set inactive.
        lo_CMD.CommandText = "SELECT Count(Id) FROM aPy WHERE IdCkAct = " & mi_Id
        If CInt(lo_CMD.ExecuteScalar) > 0 Then
            lb_Delete = False
            lb_UsedInInactivePayroll = True
            lo_CMD.CommandText = "SELECT Count(Id) FROM aPy WHERE IdCkAct = " & mi_Id & " AND Status = " & cEnum.Status.Active
            If CInt(lo_CMD.ExecuteScalar) > 0 Then
                lb_MarkAsInactive = False
            End If
        End If
        lo_CMD.CommandText = "SELECT COUNT(Id) FROM aCoDpo WHERE IdCkAct = " & mi_Id
        If CInt(lo_CMD.ExecuteScalar) > 0 Then
            lb_Delete = False
            lb_UsedInInactivePayment = True
            lo_CMD.CommandText = "SELECT Count(Id) FROM aCoDpo WHERE IdCkAct = " & mi_Id & " AND Status = " & cEnum.Status.Active
            If CInt(lo_CMD.ExecuteScalar) > 0 Then
                lb_MarkAsInactive = False
            End If
        End If
        lo_CMD.CommandText = "SELECT COUNT(Id) FROM aPmt WHERE IdCkAct = " & mi_Id
        If CInt(lo_CMD.ExecuteScalar) > 0 Then
            lb_Delete = False
            lb_UsedInActivePayment = True
            lo_CMD.CommandText = "SELECT Count(Id) FROM aPmt WHERE IdCkAct = " & mi_Id & " AND Status = " & cEnum.Status.Active
            If CInt(lo_CMD.ExecuteScalar) > 0 Then
                lb_MarkAsInactive = False
            End If
        End If
        ' aPa references set the same flag as aPy references, so either table adds the same single
        ' line to the message.
        lo_CMD.CommandText = "SELECT Count(Id) FROM aPa WHERE IdCkAct = " & mi_Id
        If CInt(lo_CMD.ExecuteScalar) > 0 Then
            lb_Delete = False
            lb_UsedInInactivePayroll = True
            lo_CMD.CommandText = "SELECT Count(Id) FROM aPa WHERE IdCkAct = " & mi_Id & " AND Status = " & cEnum.Status.Active
            If CInt(lo_CMD.ExecuteScalar) > 0 Then
                lb_MarkAsInactive = False
            End If
        End If

        ' Both Try blocks rethrow with Throw, which keeps the original stack trace, so a database
        ' error reaches the caller unchanged.
        If lb_Delete Then
            Try
                lo_CMD.CommandText = "DELETE FROM aCkAct WHERE Id = " & mi_Id
                lo_CMD.ExecuteNonQuery()
            Catch ex As Exception
                Throw
            End Try
        ElseIf lb_MarkAsInactive Then
            Try
                ' Deactivation changes only the stored Status column; me_Status on this instance
                ' keeps its old value.
                lo_CMD.CommandText = "UPDATE aCkAct SET Status = " & cEnum.Status.Inactive & " WHERE Id = " & mi_Id
                lo_CMD.ExecuteNonQuery()
            Catch ex As Exception
                Throw
            End Try
        Else
            ' This branch is reached only when an employee uses the account or some reference is
            ' active. Each flag set during the checks adds one tab-indented line, and the closing
            ' paragraph tells the user what to remove first.
            ls_Msg = ms_Title & " cannot be deleted because:" & vbNewLine & vbNewLine
            If lb_UsedInEmployee Then
                ls_Msg = ls_Msg & vbTab & "It is associated with at least one employee" & vbNewLine
            End If
            If lb_UsedInInactivePayroll Then
                ls_Msg = ls_Msg & vbTab & "It was used in at least one active payroll record" & vbNewLine
            End If
            If lb_UsedInInactivePayment Then
                ls_Msg = ls_Msg & vbTab & "It is associated with at least one tax deposit or deduction payment type" & vbNewLine
            End If
            If lb_UsedInActivePayment Then
                ls_Msg = ls_Msg & vbTab & "It was used in at least one active tax or deduction payment record" & vbNewLine
            End If

            ls_Msg = ls_Msg & vbNewLine & "Before this checking account can be deleted you must remove it from the setup of all employees, Form 1099 recipients, tax deposit types, and deduction payment types.  " & _
                                            "In addition and you must delete all payroll or payment records that were paid from this account."
            MessageBox.Show(ls_Msg, "Unable to Delete Checking Account", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    ''' <summary>
    ''' Shared lookup that needs no instance. It returns the Title of the row with Id ai_Id,
    ''' converted with CStr.
    ''' </summary>
    Public Shared Function GetTitle(ByVal ao_CoConn As System.Data.OleDb.OleDbConnection, ByVal ai_Id As Integer) As String

        Dim lo_CMD As OleDb.OleDbCommand

        lo_CMD = New OleDb.OleDbCommand()
        lo_CMD.Connection = ao_CoConn
        lo_CMD.CommandText = "SELECT Title FROM aCkAct WHERE Id = " & ai_Id
        GetTitle = CStr(lo_CMD.ExecuteScalar())

    End Function
    ''' <summary>
    ''' Shared lookup from SId to Id. ExecuteScalar returns the first column of the first row, so if
    ''' several rows share an SId one of them is returned. With no match it returns Nothing, which
    ''' CInt turns into 0, the same value that marks an unsaved account.
    ''' </summary>
    Public Shared Function GetId(ByVal ao_CoConn As System.Data.OleDb.OleDbConnection, ByVal ai_SId As Integer) As Integer

        Dim lo_CMD As OleDb.OleDbCommand

        lo_CMD = New OleDb.OleDbCommand()
        lo_CMD.Connection = ao_CoConn
        lo_CMD.CommandText = "SELECT Id FROM aCkAct WHERE SId = " & ai_SId
        GetId = CInt(lo_CMD.ExecuteScalar())

    End Function

#Region "Properties"
    ''' <summary>
    ''' Setting Id by hand changes which row Save, SaveCheckNumber and Delete act on, and setting it
    ''' to 0 makes the next Save insert a new row.
    ''' </summary>
    Public Property Id() As Integer
        Get
            Id = mi_Id
        End Get
        Set(ByVal value As Integer)
            mi_Id = value
        End Set
    End Property
    Public Property Status() As cEnum.Status
        Get
            Status = me_Status
        End Get
        Set(ByVal value As cEnum.Status)
            me_Status = value
        End Set
    End Property
    Public Property SId() As Integer
        Get
            SId = mi_SId
        End Get
        Set(ByVal value As Integer)
            mi_SId = value
        End Set
    End Property
    Public Property RecordType() As cEnum.RecordType
        Get
            RecordType = me_RecordType
        End Get
        Set(ByVal value As cEnum.RecordType)
            me_RecordType = value
        End Set
    End Property
    Public Property ListPosition() As Integer
        Get
            ListPosition = mi_ListPosition
        End Get
        Set(ByVal value As Integer)
            mi_ListPosition = value
        End Set
    End Property
    Public Property Title() As String
        Get
            Title = ms_Title
        End Get
        Set(ByVal value As String)
            ms_Title = value
        End Set
    End Property
    Public Property BankACH() As String
        Get
            BankACH = ms_BankACH
        End Get
        Set(ByVal value As String)
            ms_BankACH = value
        End Set
    End Property
    Public Property Account() As String
        Get
            Account = ms_Account
        End Get
        Set(ByVal value As String)
            ms_Account = value
        End Set
    End Property
    Public Property IdCkStyle() As Integer
        Get
            IdCkStyle = mi_IdCkStyle
        End Get
        Set(ByVal value As Integer)
            mi_IdCkStyle = value
        End Set
    End Property
    Public Property TransactionCode() As cEnum.DDTransactionCode
        Get
            TransactionCode = me_TransactionCode
        End Get
        Set(ByVal value As cEnum.DDTransactionCode)
            me_TransactionCode = value
        End Set
    End Property
    ''' <summary>
    ''' A new value stays in memory until Save or SaveCheckNumber writes it.
    ''' </summary>
    Public Property LastCheckNumber() As Integer
        Get
            LastCheckNumber = mi_LastCheckNumber
        End Get
        Set(ByVal value As Integer)
            mi_LastCheckNumber = value
        End Set
    End Property
    Public Property Options() As String
        Get
            Options = ms_Options
        End Get
        Set(ByVal value As String)
            ms_Options = value
        End Set
    End Property
    Public Property InRegister() As Boolean
        Get
            InRegister = mb_InRegister
        End Get
        Set(ByVal value As Boolean)
            mb_InRegister = value
        End Set
    End Property
    Public Property Balance() As Decimal
        Get
            Balance = mc_Balance
        End Get
        Set(ByVal value As Decimal)
            mc_Balance = value
        End Set
    End Property
    ''' <summary>
    ''' BalanceCleared and BalanceEnd exist only in memory. Neither constructor loads them and Save
    ''' does not write them, so they start at 0 on every instance.
    ''' </summary>
    Public Property BalanceCleared() As Decimal
        Get
            BalanceCleared = mc_BalanceCleared
        End Get
        Set(ByVal value As Decimal)
            mc_BalanceCleared = value
        End Set
    End Property
    Public Property BalanceEnd() As Decimal
        Get
            BalanceEnd = mc_BalanceEnd
        End Get
        Set(ByVal value As Decimal)
            mc_BalanceEnd = value
        End Set
    End Property
    Public Property PrintSetup() As cPrintSetup
        Get
            PrintSetup = mo_PrintSetup
        End Get
        Set(ByVal value As cPrintSetup)
            mo_PrintSetup = value
        End Set
    End Property
    ''' <summary>
    ''' The raw bytes are written to the Signature column as they are, and Nothing is stored as
    ''' null.
    ''' </summary>
    Public Property Signature() As Byte()
        Get
            Signature = mo_Signature
        End Get
        Set(ByVal value As Byte())
            mo_Signature = value
        End Set
    End Property
    Public Property SignatureX() As Integer
        Get
            SignatureX = mi_SignatureX
        End Get
        Set(ByVal Value As Integer)
            mi_SignatureX = Value
        End Set
    End Property
    Public Property SignatureY() As Integer
        Get
            SignatureY = mi_SignatureY
        End Get
        Set(ByVal Value As Integer)
            mi_SignatureY = Value
        End Set
    End Property
    Public Property SignatureZoom() As Integer
        Get
            SignatureZoom = mi_SignatureZoom
        End Get
        Set(ByVal Value As Integer)
            mi_SignatureZoom = Value
        End Set
    End Property
    Public Property MICRBankName() As String
        Get
            Return ms_MICRBankName
        End Get
        Set(ByVal value As String)
            ms_MICRBankName = value
        End Set
    End Property
    Public Property MICRBankAddress() As cAddress
        Get
            Return mo_MICRBankAddress
        End Get
        Set(ByVal value As cAddress)
            mo_MICRBankAddress = value
        End Set
    End Property
    Public Property MICRABAFraction() As String
        Get
            Return ms_MICRABAFraction
        End Get
        Set(ByVal value As String)
            ms_MICRABAFraction = value
        End Set
    End Property
    Public Property MICRSignatureLines() As Integer
        Get
            Return mi_MICRSignatureLines
        End Get
        Set(ByVal value As Integer)
            mi_MICRSignatureLines = value
        End Set
    End Property
    Public Property MICROnUsCheckNo() As Boolean
        Get
            Return mb_MICROnUsCheckNo
        End Get
        Set(ByVal value As Boolean)
            mb_MICROnUsCheckNo = value
        End Set
    End Property
    Public Property MICROnUsCheckNoOption() As Short
        Get
            Return mi_MICROnUsCheckNoOption
        End Get
        Set(ByVal value As Short)
            mi_MICROnUsCheckNoOption = value
        End Set
    End Property
    Public Property MICROnUsPosition() As Short
        Get
            Return mi_MICROnUsPosition
        End Get
        Set(ByVal value As Short)
            mi_MICROnUsPosition = value
        End Set
    End Property
    Public Property CoNmFont() As Font
        Get
            Return mo_CoNmFont
        End Get
        Set(ByVal Value As Font)
            mo_CoNmFont = Value
        End Set
    End Property
    Public Property CoAdFont() As Font
        Get
            Return mo_CoAdFont
        End Get
        Set(ByVal Value As Font)
            mo_CoAdFont = Value
        End Set
    End Property
    Public Property BkAdFont() As Font
        Get
            Return mo_BkAdFont
        End Get
        Set(ByVal Value As Font)
            mo_BkAdFont = Value
        End Set
    End Property
    Public Property LblsFont() As Font
        Get
            Return mo_LblsFont
        End Get
        Set(ByVal Value As Font)
            mo_LblsFont = Value
        End Set
    End Property
    ''' <summary>
    ''' New accounts and accounts whose column is null both get 15; any other value comes from the
    ''' PaperSourceKind column.
    ''' </summary>
    Public Property PaperSourceKind() As Integer
        Get
            PaperSourceKind = mi_PaperSourceKind
        End Get
        Set(ByVal value As Integer)
            mi_PaperSourceKind = value
        End Set
    End Property
    Public Property PaperSourceName() As String
        Get
            PaperSourceName = ms_PaperSourceName
        End Get
        Set(ByVal value As String)
            ms_PaperSourceName = value
        End Set
    End Property
#End Region

#Region "Local Data Members"
    ''' <summary>
    ''' Held by each instance. Save and SaveCheckNumber use the connection this instance was
    ''' built with.
    ''' </summary>
    Private mo_CoConnection As OleDb.OleDbConnection
    Private mb_IsNew As Boolean
    ''' <summary>
    ''' Stays 0 until the first Save of a new account assigns the database key.
    ''' </summary>
    Private mi_Id As Integer
    Private me_Status As cEnum.Status
    Private mi_SId As Integer
    Private me_RecordType As cEnum.RecordType
    Private ms_Title As String
    Private mi_ListPosition As Integer
    Private mi_LastCheckNumber As Integer
    Private ms_Options As String
    Private ms_BankACH As String
    Private ms_Account As String
    Private mi_IdCkStyle As Integer
    Private me_TransactionCode As cEnum.DDTransactionCode
    ''' <summary>
    ''' Created by the initializer because the loading constructor fills its properties without
    ''' creating it first.
    ''' </summary>
    Private mo_PrintSetup As New cPrintSetup()
    Private mo_Signature As Byte()
    Private mi_SignatureX As Integer
    Private mi_SignatureY As Integer
    Private mi_SignatureZoom As Integer
    Private mb_InRegister As Boolean
    Private mc_Balance As Decimal
    Private mc_BalanceCleared As Decimal
    Private mc_BalanceEnd As Decimal

    Private ms_MICRBankName As String
    ''' <summary>
    ''' Created by the initializer for the same reason: the loading constructor sets its street,
    ''' city and country fields directly.
    ''' </summary>
    Private mo_MICRBankAddress As New cAddress()
    Private ms_MICRABAFraction As String
    Private mi_MICRSignatureLines As Integer
    Private mb_MICROnUsCheckNo As Boolean
    Private mi_MICROnUsCheckNoOption As Short
    Private mi_MICROnUsPosition As Short
    ''' <summary>
    ''' Both constructors create all four fonts, so they start set on every instance.
    ''' </summary>
    Private mo_CoNmFont As Font
    Private mo_CoAdFont As Font
    Private mo_BkAdFont As Font
    Private mo_LblsFont As Font
    Private mi_PaperSourceKind As Integer
    Private ms_PaperSourceName As String
#End Region

End Class
