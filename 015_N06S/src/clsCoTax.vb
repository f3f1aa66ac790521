' Holds one row of the aCoTax table as fields and moves it to and from the database over the
' shared go_Company connection, which the code here uses without opening or closing it. One
' constructor prepares an unsaved tax with defaults and the next free anchor. The other loads an
' existing row by Id. Save writes the fields back, inserting when Id is 0 and updating otherwise,
' and then records the assigned Id so later calls target that row. GetTitle reads a single title
' without building an object, and Delete removes the row matching the current Id.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports System.Data.OleDb

Public Class clsCoTax
    Private mi_Id As Integer
    Private mi_IdCoDpoLine As Integer
    Private me_Status As Status
    Private mi_SId As Integer
    Private me_RecordType As RecordType
    Private ms_Title As String
    Private ms_Abbreviation As String
    Private mi_ListPosition As Integer
    Private me_TaxDed As TaxDed
    ''' <summary>
    ''' Typed as the TaxAnchor enum but given computed integers by the new-tax constructor; an enum
    ''' variable can hold values that have no named member.
    ''' </summary>
    Private me_Anchor As TaxAnchor
    Private mi_SAnchor As Integer
    ''' <summary>
    ''' For a new record, Save sets this to the record's own Id, so any value assigned before the
    ''' first Save is not written.
    ''' </summary>
    Private mi_IdHook As Integer
    Private mb_IsPaired As Boolean
    Private ms_TaxState As String
    Private me_Calculation As TaxCalculation
    Private mc_Rate As Decimal
    Private mc_Basis As Decimal
    Private mc_Cutoff As Decimal
    Private me_FormType As Form1099Type
    Private me_Box As Form1099Box
    Private mi_ReportCode As Integer

    ''' <summary>
    ''' Builds an unsaved tax of the given kind. Only the anchor comes from the database, so the
    ''' table must be reachable even though nothing is written until Save.
    ''' </summary>
    Public Sub New(ByVal ae_TaxDed As TaxDed)

        ' Find new Tax Anchor (lowest Anchor allowed is 1000)
        Dim lo_Cmd As New OleDbCommand
        Dim li_NewAnchor As Integer

        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT MAX(Anchor) AS NewAnchor FROM aCoTax "

        ' MAX over an empty table yields DBNull, and Nothing is handled as well, so the addition
        ' below always works on a number.
        Dim lo_MaxAnchor As Object = lo_Cmd.ExecuteScalar
        If IsDBNull(lo_MaxAnchor) OrElse lo_MaxAnchor Is Nothing Then lo_MaxAnchor = 0
        ' Worked example: if the largest stored anchor is 1205 this gives 1206. With an empty
        ' table the result is 1, which the next line raises to 1000.
        li_NewAnchor = lo_MaxAnchor + 1

        If li_NewAnchor < 1000 Then li_NewAnchor = 1000

        ' Id 0 marks the object as new; Save relies on this to choose insert over update and to
        ' fetch a fresh Id.
        mi_Id = 0
        mi_IdCoDpoLine = 1
        me_Status = cEnum.Status.NoValue
        mi_SId = 0
        me_RecordType = cEnum.RecordType.NoValue
        ms_Title = ""
        ms_Abbreviation = ""
        mi_ListPosition = 0
        me_TaxDed = ae_TaxDed
        me_Anchor = li_NewAnchor
        mi_SAnchor = 0
        mi_IdHook = 0
        mb_IsPaired = False
        ms_TaxState = "**"
        me_Calculation = cEnum.TaxCalculation.NoValue
        mc_Rate = 0
        mc_Basis = 0
        mc_Cutoff = -1
        me_FormType = cEnum.Form1099Type.NoValue
        me_Box = cEnum.Form1099Box.NoValue
        mi_ReportCode = 0

    End Sub

    ''' <summary>
    ''' Loads the row whose Id matches. If none matches, the loop body never runs and every field
    ''' keeps its type default (0, False, or Nothing for strings), including Id, so a later Save
    ''' would insert a new record.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Integer)

        Dim lo_Cmd As New OleDbCommand
        Dim lo_DR As OleDbDataReader

        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT * FROM aCoTax WHERE Id =" & ai_Id

        lo_DR = lo_Cmd.ExecuteReader()

        ' Each column is converted implicitly under Option Strict Off, so a DBNull value in any
        ' column fails that conversion and raises an exception.
        Do While lo_DR.Read()
            mi_Id = lo_DR.Item("Id")
            mi_IdCoDpoLine = lo_DR.Item("IdCoDpoLine")
            me_Status = lo_DR.Item("Status")
            mi_SId = lo_DR.Item("SId")
            me_RecordType = lo_DR.Item("RecordType")
            ms_Title = lo_DR.Item("Title")
            ms_Abbreviation = lo_DR.Item("Abbreviation")
            mi_ListPosition = lo_DR.Item("ListPosition")
            me_TaxDed = lo_DR.Item("TaxDed")
            me_Anchor = lo_DR.Item("Anchor")
            mi_SAnchor = lo_DR.Item("SAnchor")
            mi_IdHook = lo_DR.Item("IdHook")
            mb_IsPaired = lo_DR.Item("IsPaired")
            ms_TaxState = lo_DR.Item("TaxState")
            me_Calculation = lo_DR.Item("Calculation")
            mc_Rate = lo_DR.Item("Rate")
            mc_Basis = lo_DR.Item("Basis")
            mc_Cutoff = lo_DR.Item("Cutoff")
            me_FormType = lo_DR.Item("FormType")
            me_Box = lo_DR.Item("Box")
            mi_ReportCode = lo_DR.Item("ReportCode")
        Loop

        lo_DR.Close()

    End Sub

    ''' <summary>
    ''' New ids come from Find_NextIdCoTax, not from an identity column. If that lookup raises an
    ''' exception, nothing is written, Id stays 0 and the exception goes to the caller.
    ''' </summary>
    Public Sub Save()

        ' Create and save new Tax

        Dim li_Id As Integer
        Dim ls_SQL_SELECT As String
        Dim lo_DA As OleDbDataAdapter
        ' The command builder derives INSERT and UPDATE statements from the SELECT; to build the
        ' update it needs the table's key among the selected columns.
        Dim lo_CB As OleDbCommandBuilder
        Dim lo_DT As DataTable
        Dim lo_DR As DataRow

        ' Find new Tax Id if we're saving a new Tax
        If mi_Id = 0 Then
            Try
                li_Id = RenbeTix.Database.cDbCompany.Find_NextIdCoTax(go_Company.Connection)
            Catch ex As Exception
                Throw
            End Try
        End If

        ' Save basic Tax information 
        ls_SQL_SELECT = "SELECT TOP 1 * FROM aCoTax WHERE Id =" & mi_Id

        ' Load DataTable using DataAdapter
        lo_DA = New OleDbDataAdapter
        lo_DA.SelectCommand = New OleDbCommand(ls_SQL_SELECT, go_Company.Connection)

        ' Implicitly instantiate DataAdapter InsertCommand and UpdateCommand
        lo_CB = New OleDbCommandBuilder(lo_DA)

        ' Use table from schema to populate new DataTable
        lo_DT = New DataTable
        ' For a new tax the query asks for Id 0, which normally returns no rows, but Fill still
        ' loads the column schema so NewRow below gets the right columns.
        lo_DA.Fill(lo_DT)

        ' Create new Tax record if we're saving a new Tax
        If mi_Id = 0 Then
            ' New row: both Id and IdHook take the freshly found Id, making the record its own
            ' hook.
            lo_DR = lo_DT.NewRow
            lo_DR("Id") = li_Id
            lo_DR("IdHook") = li_Id
        Else
            ' Existing row: the object's Id must still be in the table, since an empty result
            ' makes Rows(0) throw before anything is written.
            lo_DR = lo_DT.Rows(0)
            lo_DR("Id") = mi_Id
            lo_DR("IdHook") = mi_IdHook
        End If

        ' Update fields
        lo_DR("IdCoDpoLine") = mi_IdCoDpoLine
        lo_DR("Status") = me_Status
        lo_DR("SId") = mi_SId
        lo_DR("RecordType") = me_RecordType
        lo_DR("Title") = ms_Title
        lo_DR("Abbreviation") = ms_Abbreviation
        lo_DR("ListPosition") = mi_ListPosition
        lo_DR("TaxDed") = me_TaxDed
        lo_DR("Anchor") = me_Anchor
        lo_DR("SAnchor") = mi_SAnchor
        lo_DR("IsPaired") = mb_IsPaired
        lo_DR("TaxState") = ms_TaxState
        lo_DR("Calculation") = me_Calculation
        lo_DR("Rate") = mc_Rate
        lo_DR("Basis") = mc_Basis
        lo_DR("Cutoff") = mc_Cutoff
        lo_DR("FormType") = me_FormType
        lo_DR("Box") = me_Box
        lo_DR("ReportCode") = mi_ReportCode

        ' Add records and update database
        If mi_Id = 0 Then
            ' Only a new row is added. An existing row is already in the table and its edits mark
            ' it Modified, so Update issues an UPDATE for it instead of an INSERT.
            lo_DT.Rows.Add(lo_DR)
        End If
        lo_DA.Update(lo_DT)

        ' The object takes the new Id only after Update succeeds, so a failed write leaves Id at 0
        ' and a retry still inserts, drawing a fresh Id.
        If mi_Id = 0 Then
            mi_Id = li_Id
            mi_IdHook = li_Id
        End If

    End Sub

    ''' <summary>
    ''' Removes the row for the current Id and leaves the object's fields, Id included, unchanged; a
    ''' later Save would then take the update path and find no row.
    ''' </summary>
    Public Function Delete() As Boolean
        Dim lo_Cmd As New OleDbCommand

        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "DELETE FROM aCoTax WHERE Id=" & mi_Id

        lo_Cmd.ExecuteNonQuery()

    End Function

    ''' <summary>
    ''' Reads one title by Id without building an object. When no row matches, ExecuteScalar returns
    ''' Nothing and so does this function.
    ''' </summary>
    Shared Function GetTitle(ByVal ai_Id As Integer) As String
        Dim lo_Cmd As New OleDbCommand
        Dim ls_Title As String

        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT Title FROM aCoTax WHERE Id = " & ai_Id

        ls_Title = lo_Cmd.ExecuteScalar

        Return ls_Title
    End Function

    ''' <summary>
    ''' Setting a nonzero Id switches Save from insert to update and retargets Delete; it does not
    ''' reload the other fields.
    ''' </summary>
    Property Id() As Integer
        Get
            Id = mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property

    Property IdCoDpoLine() As Integer
        Get
            IdCoDpoLine = mi_IdCoDpoLine
        End Get
        Set(ByVal Value As Integer)
            mi_IdCoDpoLine = Value
        End Set
    End Property

    Public Property Status() As Status
        Get
            Status = me_Status
        End Get
        Set(ByVal Value As Status)
            me_Status = Value
        End Set
    End Property

    Property SId() As Integer
        Get
            SId = mi_SId
        End Get
        Set(ByVal Value As Integer)
            mi_SId = Value
        End Set
    End Property

    Public Property RecordType() As RecordType
        Get
            RecordType = me_RecordType
        End Get
        Set(ByVal Value As RecordType)
            me_RecordType = Value
        End Set
    End Property

    Property Title() As String
        Get
            Title = ms_Title
        End Get
        Set(ByVal Value As String)
            ms_Title = Value
        End Set
    End Property

    Property Abbreviation() As String
        Get
            Abbreviation = ms_Abbreviation
        End Get
        Set(ByVal Value As String)
            ms_Abbreviation = Value
        End Set
    End Property

    Property ListPosition() As Integer
        Get
            ListPosition = mi_ListPosition
        End Get
        Set(ByVal Value As Integer)
            mi_ListPosition = Value
        End Set
    End Property

    Public Property TaxDed() As TaxDed
        Get
            TaxDed = me_TaxDed
        End Get
        Set(ByVal Value As TaxDed)
            me_TaxDed = Value
        End Set
    End Property

    Public Property Anchor() As TaxAnchor
        Get
            Anchor = me_Anchor
        End Get
        Set(ByVal Value As TaxAnchor)
            me_Anchor = Value
        End Set
    End Property

    Property SAnchor() As Integer
        Get
            SAnchor = mi_SAnchor
        End Get
        Set(ByVal Value As Integer)
            mi_SAnchor = Value
        End Set
    End Property

    Property IdHook() As Integer
        Get
            IdHook = mi_IdHook
        End Get
        Set(ByVal Value As Integer)
            mi_IdHook = Value
        End Set
    End Property

    Property IsPaired() As Boolean
        Get
            IsPaired = mb_IsPaired
        End Get
        Set(ByVal Value As Boolean)
            mb_IsPaired = Value
        End Set
    End Property

    Property TaxState() As String
        Get
            TaxState = ms_TaxState
        End Get
        Set(ByVal Value As String)
            ms_TaxState = Value
        End Set
    End Property

    Public Property Calculation() As TaxCalculation
        Get
            Calculation = me_Calculation
        End Get
        Set(ByVal Value As TaxCalculation)
            me_Calculation = Value
        End Set
    End Property

    Property Rate() As Decimal
        Get
            Rate = mc_Rate
        End Get
        Set(ByVal Value As Decimal)
            mc_Rate = Value
        End Set
    End Property

    Property Basis() As Decimal
        Get
            Basis = mc_Basis
        End Get
        Set(ByVal Value As Decimal)
            mc_Basis = Value
        End Set
    End Property

    Property Cutoff() As Decimal
        Get
            Cutoff = mc_Cutoff
        End Get
        Set(ByVal Value As Decimal)
            mc_Cutoff = Value
        End Set
    End Property

    Public Property FormType() As Form1099Type
        Get
            FormType = me_FormType
        End Get
        Set(ByVal Value As Form1099Type)
            me_FormType = Value
        End Set
    End Property

    Public Property Box() As Form1099Box
        Get
            Box = me_Box
        End Get
        Set(ByVal Value As Form1099Box)
            me_Box = Value
        End Set
    End Property

    Property ReportCode() As Integer
        Get
            ReportCode = mi_ReportCode
        End Get
        Set(ByVal Value As Integer)
            mi_ReportCode = Value
        End Set
    End Property
End Class
