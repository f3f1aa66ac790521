' Loads one employee's extra W-2 figures from the aEmW2 table and writes them back, using the
' shared go_Company connection for both. The constructor looks the row up by employee id and
' copies every column into a private field, and the properties read and change those fields. Save
' uses mi_Id to decide what to do. If mi_Id is zero it inserts a new row and then reads back the
' identity value. Otherwise it updates the row with that Id. Because of this, a record the
' constructor did not find is inserted on its first Save and updated on every later Save.
Imports System.Data.OleDb

Public Class clsEmW2
    Private mi_Id As Integer
    Private mi_IdEm As Integer
    Private mc_AllocatedTips As Decimal
    Private mc_NonQualPlans As Decimal
    ''' <summary>
    ''' Both override fields start at 2 and keep that value when no row is found, so a new record is
    ''' inserted with 2 in OverrideRetirement and OverrideSickPay.
    ''' </summary>
    Private mi_OverrideRetirement As Integer = 2
    Private mi_OverrideSickPay As Integer = 2
    Private ms_Other0 As String
    Private ms_Other1 As String
    Private ms_Other2 As String
    Private ms_Other3 As String
    Private mc_SickFedWages As Decimal
    Private mc_SickFedTax As Decimal
    Private mc_SickSSWages As Decimal
    Private mc_SickSSTax As Decimal
    Private mc_SickMedWages As Decimal
    Private mc_SickMedTax As Decimal
    Private mc_SickStateWages0 As Decimal
    Private mc_SickStateTax0 As Decimal
    Private mc_SickLocalWages0 As Decimal
    Private mc_SickLocalTax0 As Decimal
    Private mc_SickStateWages1 As Decimal
    Private mc_SickStateTax1 As Decimal
    Private mc_SickLocalWages1 As Decimal
    Private mc_SickLocalTax1 As Decimal


    ''' <summary>
    ''' The constructor fills every field from the row whose IdEm matches. If no row matches, the
    ''' loop never runs, mi_Id stays 0, and the other fields keep their declared defaults. If
    ''' several rows match, each pass overwrites the fields, so the last row read wins.
    ''' </summary>
    Public Sub New(ByVal ai_IdEm As Integer)
        Dim lo_Command As New OleDbCommand
        Dim lo_Reader As OleDbDataReader
        mi_IdEm = ai_IdEm

        ' ExecuteReader needs this shared connection to be open already, and it must have no other
        ' reader open on it.
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT * FROM aEmW2 WHERE IdEm = " & ai_IdEm
        lo_Reader = lo_Command.ExecuteReader
        Try
        Do While lo_Reader.Read

            ' Item returns Object, and each assignment relies on implicit conversion. A null
            ' column value raises a cast error here, and the Finally block still closes the
            ' reader.
            mi_Id = lo_Reader.Item("Id")
            mc_AllocatedTips = lo_Reader.Item("AllocatedTips")
            mc_NonQualPlans = lo_Reader.Item("NonQualPlans")
            mi_OverrideRetirement = lo_Reader.Item("OverrideRetirement")
            mi_OverrideSickPay = lo_Reader.Item("OverrideSickPay")

            ms_Other0 = lo_Reader.Item("Other0")
            ms_Other1 = lo_Reader.Item("Other1")
            ms_Other2 = lo_Reader.Item("Other2")
            ms_Other3 = lo_Reader.Item("Other3")

            mc_SickFedWages = lo_Reader.Item("SickFedWages")
            mc_SickFedTax = lo_Reader.Item("SickFedTax")
            mc_SickSSWages = lo_Reader.Item("SickSSWages")
            mc_SickSSTax = lo_Reader.Item("SickSSTax")
            mc_SickMedWages = lo_Reader.Item("SickMedWages")
            mc_SickMedTax = lo_Reader.Item("SickMedTax")
            mc_SickStateWages0 = lo_Reader.Item("SickStateWages0")
            ' The column is named SickStatetax0 here but SickStateTax0 in Save. The reader's name
            ' lookup falls back to a case-insensitive match, so both names reach the same column.
            mc_SickStateTax0 = lo_Reader.Item("SickStatetax0")
            mc_SickLocalWages0 = lo_Reader.Item("SickLocalWages0")
            mc_SickLocalTax0 = lo_Reader.Item("SickLocalTax0")
            mc_SickStateWages1 = lo_Reader.Item("SickStateWages1")
            mc_SickStateTax1 = lo_Reader.Item("SickStatetax1")
            mc_SickLocalWages1 = lo_Reader.Item("SickLocalWages1")
            mc_SickLocalTax1 = lo_Reader.Item("SickLocalTax1")

        Loop
        Finally
        ' The reader is closed in Finally so that the shared connection can run later commands,
        ' including those in Save, even when a conversion failed.
        lo_Reader.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Save copies every field into one DataRow and lets the adapter decide between INSERT and
    ''' UPDATE from the row's state. A new row is added and inserted, while an existing row that has
    ''' been changed is updated.
    ''' </summary>
    Public Sub Save()
        Dim lo_Da As New OleDbDataAdapter()
        Dim lo_Cb As OleDbCommandBuilder
        Dim lo_Dr As DataRow
        Dim lo_Dt As New DataTable
        Dim lo_Com1 As OleDbCommand
        Dim ls_Sql As String

        ' The query runs even when mi_Id is 0, because Fill gives the DataTable its columns and
        ' NewRow needs them to build the new row.
        ls_Sql = "SELECT TOP 1 * FROM aEmW2 WHERE Id =" & mi_Id
        lo_Com1 = New OleDbCommand
        lo_Com1.Connection = go_Company.Connection
        lo_Com1.CommandText = ls_Sql
        lo_Da.SelectCommand = lo_Com1
        ' The command builder derives the INSERT and UPDATE statements that Update runs from this
        ' select command, so the select must stay attached to the adapter until Update finishes.
        lo_Cb = New OleDbCommandBuilder(lo_Da)

        lo_Da.Fill(lo_Dt)
        If mi_Id = 0 Then
            lo_Dr = lo_Dt.NewRow
        Else
            ' If mi_Id is non-zero but no row has that Id, Fill leaves the table empty and Rows(0)
            ' raises an exception.
            lo_Dr = lo_Dt.Rows(0)
            lo_Dr("Id") = mi_Id
        End If

        lo_Dr("IdEm") = mi_IdEm
        lo_Dr("AllocatedTips") = mc_AllocatedTips
        lo_Dr("NonQualPlans") = mc_NonQualPlans
        lo_Dr("OverrideRetirement") = mi_OverrideRetirement
        lo_Dr("OverrideSickPay") = mi_OverrideSickPay

        lo_Dr("Other0") = ms_Other0
        lo_Dr("Other1") = ms_Other1
        lo_Dr("Other2") = ms_Other2
        lo_Dr("Other3") = ms_Other3

        lo_Dr("SickFedWages") = mc_SickFedWages
        lo_Dr("SickFedTax") = mc_SickFedTax
        lo_Dr("SickSSWages") = mc_SickSSWages
        lo_Dr("SickSSTax") = mc_SickSSTax
        lo_Dr("SickMedWages") = mc_SickMedWages
        lo_Dr("SickMedTax") = mc_SickMedTax
        lo_Dr("SickStateWages0") = mc_SickStateWages0
        lo_Dr("SickStateTax0") = mc_SickStateTax0
        lo_Dr("SickLocalWages0") = mc_SickLocalWages0
        lo_Dr("SickLocalTax0") = mc_SickLocalTax0
        lo_Dr("SickStateWages1") = mc_SickStateWages1
        lo_Dr("SickStateTax1") = mc_SickStateTax1
        lo_Dr("SickLocalWages1") = mc_SickLocalWages1
        lo_Dr("SickLocalTax1") = mc_SickLocalTax1

        ' Only a new row has to be added. A row taken from Rows(0) is already in the table and is
        ' marked as modified by the assignments above.
        If mi_Id = 0 Then
            lo_Dt.Rows.Add(lo_Dr)
        End If
        lo_Da.Update(lo_Dt)

        If mi_Id = 0 Then
            ' @@IDENTITY gives the last identity value created on this connection. It must run on
            ' the same connection directly after Update, before any other insert. For example, if
            ' the insert got Id 57, mi_Id becomes 57, so the next Save updates that row instead of
            ' inserting a second one.
            lo_Com1.CommandText = "SELECT @@IDENTITY as IdNew FROM aEmW2"
            mi_Id = lo_Com1.ExecuteScalar()
        End If
    End Sub


    ''' <summary>
    ''' Setting Id to 0 makes the next Save insert a new row. Setting any other value makes it
    ''' update the row with that Id.
    ''' </summary>
    Public Property Id() As Integer
        Get
            Id = mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property
    ''' <summary>
    ''' IdEm is written on every Save, so changing it moves the saved record to another employee.
    ''' The constructor found the record by the old value.
    ''' </summary>
    Public Property IdEm() As Integer
        Get
            IdEm = mi_IdEm
        End Get
        Set(ByVal Value As Integer)
            mi_IdEm = Value
        End Set
    End Property
    Public Property AllocatedTips() As Decimal
        Get
            AllocatedTips = mc_AllocatedTips
        End Get
        Set(ByVal Value As Decimal)
            mc_AllocatedTips = Value
        End Set
    End Property
    Public Property NonQualPlans() As Decimal
        Get
            NonQualPlans = mc_NonQualPlans
        End Get
        Set(ByVal Value As Decimal)
            mc_NonQualPlans = Value
        End Set
    End Property
    ''' <summary>
    ''' Neither override setter checks its value, so any Integer is stored and saved as given.
    ''' </summary>
    Public Property OverrideRetirement() As Integer
        Get
            OverrideRetirement = mi_OverrideRetirement
        End Get
        Set(ByVal Value As Integer)
            mi_OverrideRetirement = Value
        End Set
    End Property
    Public Property OverrideSickPay() As Integer
        Get
            OverrideSickPay = mi_OverrideSickPay
        End Get
        Set(ByVal Value As Integer)
            mi_OverrideSickPay = Value
        End Set
    End Property
    ''' <summary>
    ''' When the constructor found no row, Other0 to Other3 hold Nothing and are saved that way
    ''' unless they are set first.
    ''' </summary>
    Public Property Other0() As String
        Get
            Other0 = ms_Other0
        End Get
        Set(ByVal Value As String)
            ms_Other0 = Value
        End Set
    End Property
    Public Property Other1() As String
        Get
            Other1 = ms_Other1
        End Get
        Set(ByVal Value As String)
            ms_Other1 = Value
        End Set
    End Property
    Public Property Other2() As String
        Get
            Other2 = ms_Other2
        End Get
        Set(ByVal Value As String)
            ms_Other2 = Value
        End Set
    End Property
    Public Property Other3() As String
        Get
            Other3 = ms_Other3
        End Get
        Set(ByVal Value As String)
            ms_Other3 = Value
        End Set
    End Property

    ''' <summary>
    ''' The sick pay properties come as wage and tax pairs: federal, SS and Med, then two state and
    ''' local slots marked by the suffixes 0 and 1.
    ''' </summary>
    Public Property SickFedWages() As Decimal
        Get
            SickFedWages = mc_SickFedWages
        End Get
        Set(ByVal Value As Decimal)
            mc_SickFedWages = Value
        End Set
    End Property
    Public Property SickFedTax() As Decimal
        Get
            SickFedTax = mc_SickFedTax
        End Get
        Set(ByVal Value As Decimal)
            mc_SickFedTax = Value
        End Set
    End Property
    Public Property SickSSWages() As Decimal
        Get
            SickSSWages = mc_SickSSWages
        End Get
        Set(ByVal Value As Decimal)
            mc_SickSSWages = Value
        End Set
    End Property
    Public Property SickSSTax() As Decimal
        Get
            SickSSTax = mc_SickSSTax
        End Get
        Set(ByVal Value As Decimal)
            mc_SickSSTax = Value
        End Set
    End Property
    Public Property SickMedWages() As Decimal
        Get
            SickMedWages = mc_SickMedWages
        End Get
        Set(ByVal Value As Decimal)
            mc_SickMedWages = Value
        End Set
    End Property
    Public Property SickMedTax() As Decimal
        Get
            SickMedTax = mc_SickMedTax
        End Get
        Set(ByVal Value As Decimal)
            mc_SickMedTax = Value
        End Set
    End Property
    ''' <summary>
    ''' Each Sick property only reads or writes its field. Nothing reaches the database until Save
    ''' is called.
    ''' </summary>
    Public Property SickStateWages0() As Decimal
        Get
            SickStateWages0 = mc_SickStateWages0
        End Get
        Set(ByVal Value As Decimal)
            mc_SickStateWages0 = Value
        End Set
    End Property
    Public Property SickStateTax0() As Decimal
        Get
            SickStateTax0 = mc_SickStateTax0
        End Get
        Set(ByVal Value As Decimal)
            mc_SickStateTax0 = Value
        End Set
    End Property
    Public Property SickLocalWages0() As Decimal
        Get
            SickLocalWages0 = mc_SickLocalWages0
        End Get
        Set(ByVal Value As Decimal)
            mc_SickLocalWages0 = Value
        End Set
    End Property
    Public Property SickLocalTax0() As Decimal
        Get
            SickLocalTax0 = mc_SickLocalTax0
        End Get
        Set(ByVal Value As Decimal)
            mc_SickLocalTax0 = Value
        End Set
    End Property
    Public Property SickStateWages1() As Decimal
        Get
            SickStateWages1 = mc_SickStateWages1
        End Get
        Set(ByVal Value As Decimal)
            mc_SickStateWages1 = Value
        End Set
    End Property
    Public Property SickStateTax1() As Decimal
        Get
            SickStateTax1 = mc_SickStateTax1
        End Get
        Set(ByVal Value As Decimal)
            mc_SickStateTax1 = Value
        End Set
    End Property
    Public Property SickLocalWages1() As Decimal
        Get
            SickLocalWages1 = mc_SickLocalWages1
        End Get
        Set(ByVal Value As Decimal)
            mc_SickLocalWages1 = Value
        End Set
    End Property
    ''' <summary>
    ''' SickLocalTax1 is the last field that Save writes.
    ''' </summary>
    Public Property SickLocalTax1() As Decimal
        Get
            SickLocalTax1 = mc_SickLocalTax1
        End Get
        Set(ByVal Value As Decimal)
            mc_SickLocalTax1 = Value
        End Set
    End Property
End Class
