' Two modal pickers offer the income items or the tax and deduction items that are not yet in the
' caller's list. Each stores the caller's ArrayList in its constructor. On Load it reads active
' rows from aCoInc or aCoDed in ListPosition order, drops rows whose Id matches an existing item,
' and fills lst with cListItem entries. OK or a double-click stores the selected Id for the
' read-only property and closes with DialogResult.OK.
Option Strict On
Option Explicit On
Public Class frmPyModNewInc

    ''' <summary>
    ''' Only the reference is kept, and Load casts every element to clsPyInc, so the list must be
    ''' non-Nothing and hold only that type.
    ''' </summary>
    Public Sub New(ByVal ao_IncAL As ArrayList)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        mo_IncAL = ao_IncAL

    End Sub

    ''' <summary>
    ''' Set only when OK is taken with a selection; otherwise it stays 0.
    ''' </summary>
    Private mi_IdCoInc As Integer
    Private mo_IncAL As ArrayList

    Private Sub frmPyModNewInc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.lst.Items.Clear()
        Me.lst.DisplayMember = "Display"

        Dim lo_Cmd As New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT Id, Title FROM aCoInc" & _
                        " WHERE Status = 1" & _
                        " ORDER BY ListPosition"

        Dim lo_Reader As OleDb.OleDbDataReader = lo_Cmd.ExecuteReader
        Dim lb_add As Boolean
        Dim i As Integer

        ' Each row is checked against every existing item, so with existing Ids 3 and 7 and rows
        ' 3, 5 and 7, only row 5 is listed.
        While lo_Reader.Read

            lb_add = True
            For i = 0 To mo_IncAL.Count - 1
                If CType(mo_IncAL(i), clsPyInc).IdCoInc = CType(lo_Reader("Id"), Integer) Then
                    lb_add = False
                    Exit For
                End If
            Next

            If lb_add Then
                Me.lst.Items.Add(New cListItem(CType(lo_Reader("Title"), String), CType(lo_Reader("Id"), Integer)))
            End If

        End While
        ' Closing the reader frees the shared connection for later commands.
        lo_Reader.Close()

        ' Preselecting the first entry makes OK usable at once. When nothing is left to add, OK
        ' and the list are disabled and the user can only cancel.
        If Me.lst.Items.Count > 0 Then
            Me.lst.SelectedIndex = 0
        Else
            Me.btnOK.Enabled = False
            Me.lst.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' A double-click on the list also lands here. With no selection the result is Cancel and
    ''' IdCoInc keeps its previous value.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.DoubleClick, btnOK.Click
        If Me.lst.SelectedIndex >= 0 Then
            mi_IdCoInc = CType(Me.lst.SelectedItem, cListItem).Id
            Me.DialogResult = DialogResult.OK
        Else
            Me.DialogResult = DialogResult.Cancel
        End If
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Public ReadOnly Property IdCoInc() As Integer
        Get
            Return mi_IdCoInc
        End Get
    End Property

End Class

''' <summary>
''' Same picker pattern over aCoDed, with the query and caption chosen by the two flags.
''' </summary>
Public Class frmPyModNewDed

    Public Sub New(ByVal ao_DedAL As ArrayList, ByVal ab_Tax As Boolean, ByVal ab_Ded As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mb_Tax = ab_Tax
        mb_Ded = ab_Ded
        mo_DedAL = ao_DedAL
    End Sub

    Private mb_Tax, mb_Ded As Boolean
    Private mi_IdCoDed As Integer
    Private mo_DedAL As ArrayList

    Private Sub frmPyModNewDed_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.lst.Items.Clear()
        Me.lst.DisplayMember = "Display"

        Dim lo_Cmd As New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        Dim lo_Reader As OleDb.OleDbDataReader

        Dim lb_add As Boolean
        Dim j As Integer

        ' With both flags set, the query admits rows where TaxDed = 2 or Payer = 1, so a row with
        ' TaxDed 1 and Payer 1 qualifies. Tax alone needs TaxDed 1 and Payer 1. Every other case,
        ' including both flags false, lists only TaxDed 2.
        If mb_Tax And mb_Ded Then
            Me.Text = " Add a New Tax or Deduction"
            lo_Cmd.CommandText = "SELECT Id, Title FROM aCoDed" & _
                                 " WHERE Status = 1" & _
                                 " AND (TaxDed = 2" & _
                                 " OR Payer = 1)" & _
                                 " ORDER BY ListPosition"

        ElseIf mb_Tax Then
            Me.Text = " Add a New Tax"
            lo_Cmd.CommandText = "SELECT Id, Title FROM aCoDed" & _
                                 " WHERE Status = 1" & _
                                 " AND TaxDed = 1" & _
                                 " AND Payer = 1" & _
                                 " ORDER BY ListPosition"

        Else
            Me.Text = " Add a New Deduction"
            lo_Cmd.CommandText = "SELECT Id, Title FROM aCoDed" & _
            " WHERE Status = 1" & _
            " AND TaxDed = 2" & _
            " ORDER BY ListPosition"

        End If

        lo_Reader = lo_Cmd.ExecuteReader
        While lo_Reader.Read

            lb_add = True
            ' Duplicates are matched on clsPyDed.IdCoDed, so the list must hold only that type.
            For j = 0 To mo_DedAL.Count - 1
                If CType(mo_DedAL(j), clsPyDed).IdCoDed = CType(lo_Reader("Id"), Integer) Then
                    lb_add = False
                    Exit For
                End If
            Next

            If lb_add Then
                Me.lst.Items.Add(New cListItem(CType(lo_Reader("Title"), String), CType(lo_Reader("Id"), Integer)))
            End If
        End While
        lo_Reader.Close()

        If Me.lst.Items.Count > 0 Then
            Me.lst.SelectedIndex = 0
        Else
            Me.btnOK.Enabled = False
            Me.lst.Enabled = False
        End If

        ' Forces an immediate repaint with the new caption and list.
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' As in the income picker, a Cancel result leaves IdCoDed unchanged.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click, lst.DoubleClick
        If Me.lst.SelectedIndex >= 0 Then
            mi_IdCoDed = CType(Me.lst.SelectedItem, cListItem).Id
            Me.DialogResult = DialogResult.OK
        Else
            Me.DialogResult = DialogResult.Cancel
        End If
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Public ReadOnly Property IdCoDed() As Integer
        Get
            Return mi_IdCoDed
        End Get
    End Property

End Class
