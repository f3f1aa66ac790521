Option Strict Off
Option Explicit On

Imports System.Data.OleDb

''' <summary>
''' A master billing item read back from aMasterBillItem by its Id (the invoicing module's lists and item forms).
''' </summary>
Partial Public Class clsMasInvItm

    ''' <summary>
    ''' Loads the row with Id ai_Id through ao_CNN; a closed connection is opened and closed again. With no such
    ''' row the item keeps its defaults and Id 0, so Save would insert it.
    ''' </summary>
    Public Sub New(ByVal ao_CNN As OleDbConnection, ByVal ai_Id As Integer)

        Dim lo_Cmd As OleDbCommand
        Dim lo_Dtb As New DataTable
        Dim lo_Drw As DataRow
        Dim lb_Close As Boolean = (ao_CNN.State = ConnectionState.Closed)

        Try
            If lb_Close Then ao_CNN.Open()
            lo_Cmd = New OleDbCommand("SELECT * FROM aMasterBillItem WHERE Id = ?", ao_CNN)
            lo_Cmd.Parameters.AddWithValue("Id", ai_Id)
            Dim lo_Adp As New OleDbDataAdapter(lo_Cmd)
            lo_Adp.Fill(lo_Dtb)
            If lo_Dtb.Rows.Count > 0 Then
                lo_Drw = lo_Dtb.Rows(0)
                mi_Id = lo_Drw("Id")
                If Not IsDBNull(lo_Drw("Title")) Then ms_Title = lo_Drw("Title")
                If Not IsDBNull(lo_Drw("KeyWord")) Then ms_KeyWord = lo_Drw("KeyWord")
                If Not IsDBNull(lo_Drw("ListPosition")) Then mi_ListPosition = lo_Drw("ListPosition")
                If Not IsDBNull(lo_Drw("Status")) Then me_Status = lo_Drw("Status")
                If Not IsDBNull(lo_Drw("Calc")) Then me_Calc = lo_Drw("Calc")
                If Not IsDBNull(lo_Drw("Rate")) Then md_Rate = lo_Drw("Rate")
                If Not IsDBNull(lo_Drw("Amount")) Then md_Amount = lo_Drw("Amount")
                If Not IsDBNull(lo_Drw("FixedCount")) Then md_FixedCount = lo_Drw("FixedCount")
                If Not IsDBNull(lo_Drw("UseFixedAmt")) Then mb_UseFixedAmt = lo_Drw("UseFixedAmt")
                If Not IsDBNull(lo_Drw("PrintZero")) Then mb_PrintZero = lo_Drw("PrintZero")
                If Not IsDBNull(lo_Drw("PrintCount")) Then mb_PrintCount = lo_Drw("PrintCount")
                If Not IsDBNull(lo_Drw("PrintRate")) Then mb_PrintRate = lo_Drw("PrintRate")
                If Not IsDBNull(lo_Drw("ApplyNeg")) Then mb_ApplyNeg = lo_Drw("ApplyNeg")
                If Not IsDBNull(lo_Drw("EditTitle")) Then mb_EditTitle = lo_Drw("EditTitle")
                If Not IsDBNull(lo_Drw("NoEffectTtl")) Then mb_NoEffectTtl = lo_Drw("NoEffectTtl")
            End If
        Finally
            If lb_Close AndAlso ao_CNN.State = ConnectionState.Open Then ao_CNN.Close()
        End Try

    End Sub

End Class
