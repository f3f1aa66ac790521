' Holds one aEmEd record for an employee: a course with start, completion and expiry dates plus a
' StopPay flag. It moves that record to and from the database over go_Company.Connection. The
' parameterless constructor keeps the field defaults for a new record with Id 0, and the Integer
' constructor loads an existing row. Save inserts, updates or deletes according to Status and Id.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports RenbeTix.Support

Public Class clsEmEd
	''' <summary>
	''' A new record keeps Id 0, ListPosition 1000, an empty Course and all three dates at 1/1/1753
	''' until set. Save writes these values as they stand.
	''' </summary>
	Public Sub New()

	End Sub
	Public Sub New(ByVal ai_Id As Integer)
           Dim lo_Com As New OleDbCommand
           lo_Com.Connection = go_Company.Connection
           lo_Com.CommandText = "SELECT * FROM aEmEd WHERE Id = " & ai_Id
           Dim lo_Rea As OleDbDataReader = lo_Com.ExecuteReader
           ' The result of Read is not checked, so an Id with no row makes the first Item call
           ' throw. With Option Strict Off each value is converted implicitly, and a DBNull column
           ' fails that conversion.
           lo_Rea.Read()

           mi_Id = ai_Id
           mi_IdEm = lo_Rea.Item("IdEm")
           me_Status = lo_Rea.Item("Status")
           mi_ListPosition = lo_Rea.Item("ListPosition")
           ms_Course = lo_Rea.Item("Course")
           md_DateStart = lo_Rea.Item("DateStart")
           md_DateComplete = lo_Rea.Item("DateComplete")
           mb_DoesExpire = lo_Rea.Item("DoesExpire")
           md_DateExpire = lo_Rea.Item("DateExpire")
           mb_StopPay = lo_Rea.Item("StopPay")

           lo_Rea.Close()
       End Sub
	''' <summary>
	''' Active writes the row, Delete with an Id above 0 removes it, and any other status or an
	''' unsaved Delete does nothing.
	''' </summary>
	Public Sub Save()
           Dim lo_Com As New OleDbCommand
           lo_Com.Connection = go_Company.Connection

           If me_Status = cEnum.Status.Active Then
               'Get Datatable
               lo_Com.CommandText = "SELECT TOP 1 * FROM aEmEd WHERE Id =" & mi_Id
               Dim lo_Ada As New OleDbDataAdapter()
               lo_Ada.SelectCommand = lo_Com
               ' The builder attaches to the adapter so that Update can generate the INSERT or
               ' UPDATE from this SELECT.
               Dim lo_Cmb As New OleDbCommandBuilder(lo_Ada)
               Dim lo_Tbl As New DataTable
               lo_Ada.Fill(lo_Tbl)

               Dim lo_Row As DataRow
               If mi_Id = 0 Then
                   lo_Row = lo_Tbl.NewRow
               Else
                   ' An existing Id must still have its row, or Rows(0) throws.
                   lo_Row = lo_Tbl.Rows(0)
               End If

               lo_Row.Item("IdEm") = mi_IdEm
               lo_Row.Item("Status") = me_Status
               lo_Row.Item("ListPosition") = mi_ListPosition
               lo_Row.Item("Course") = ms_Course
               lo_Row.Item("DateStart") = md_DateStart
               lo_Row.Item("DateComplete") = md_DateComplete
               lo_Row.Item("DoesExpire") = mb_DoesExpire
               lo_Row.Item("DateExpire") = md_DateExpire
               lo_Row.Item("StopPay") = mb_StopPay

               If mi_Id = 0 Then lo_Tbl.Rows.Add(lo_Row)
               lo_Ada.Update(lo_Tbl)

               'Get ID for records added to the database
               If mi_Id = 0 Then
                   ' Must run right after Update on the same connection so that @@IDENTITY returns
                   ' the key of this insert, and storing it makes later Saves update.
                   lo_Com.CommandText = "SELECT @@IDENTITY AS IdNew FROM aEmEd"
                   mi_Id = lo_Com.ExecuteScalar
               End If
           ElseIf me_Status = cEnum.Status.Delete AndAlso mi_Id > 0 Then
               lo_Com.CommandText = "DELETE FROM aEmEd WHERE Id =" & mi_Id
               lo_Com.ExecuteNonQuery()
           End If
	End Sub

       'ID Numbers
       Private mi_Id As Integer = 0
	Public Property Id() As Integer
		Get
			Id = mi_Id
		End Get
		Set(ByVal Value As Integer)
			mi_Id = Value
		End Set
	End Property
	''' <summary>
	''' IdTemp is neither loaded nor saved, so it lives only in memory.
	''' </summary>
	Private mi_IdTemp As Integer
	Public Property IdTemp() As Integer
		Get
			IdTemp = mi_IdTemp
		End Get
		Set(ByVal Value As Integer)
			mi_IdTemp = Value
		End Set
	End Property
	Private mi_IdEm As Integer = 0
	Public Property IdEm() As Integer
		Get
			IdEm = mi_IdEm
		End Get
		Set(ByVal Value As Integer)
			mi_IdEm = Value
		End Set
	End Property

	'Regular Variables
	Private me_Status As cEnum.Status = cEnum.Status.Active
	Public Property Status() As cEnum.Status
		Get
			Status = me_Status
		End Get
		Set(ByVal Value As cEnum.Status)
			me_Status = Value
		End Set
	End Property
       ''' <summary>
       ''' New records start at 1000 unless the caller sets a position before Save.
       ''' </summary>
       Private mi_ListPosition As Integer = 1000
       Public Property ListPosition() As Integer
           Get
               ListPosition = mi_ListPosition
           End Get
           Set(ByVal Value As Integer)
               mi_ListPosition = Value
           End Set
       End Property
	Private ms_Course As String = ""
	Public Property Course() As String
		Get
			Course = ms_Course
		End Get
		Set(ByVal Value As String)
			ms_Course = Value
		End Set
	End Property
	Private md_DateStart As Date = #1/1/1753#
	Public Property DateStart() As Date
		Get
			DateStart = md_DateStart
		End Get
		Set(ByVal Value As Date)
			md_DateStart = Value
		End Set
	End Property
	Private md_DateComplete As Date = #1/1/1753#
	Public Property DateComplete() As Date
		Get
			DateComplete = md_DateComplete
		End Get
		Set(ByVal Value As Date)
			md_DateComplete = Value
		End Set
	End Property
	Private mb_DoesExpire As Boolean = False
	Public Property DoesExpire() As Boolean
		Get
			DoesExpire = mb_DoesExpire
		End Get
		Set(ByVal Value As Boolean)
			mb_DoesExpire = Value
		End Set
	End Property
	''' <summary>
	''' DateExpire is stored whatever DoesExpire holds, and Save writes both independently.
	''' </summary>
	Private md_DateExpire As Date = #1/1/1753#
	Public Property DateExpire() As Date
		Get
			DateExpire = md_DateExpire
		End Get
		Set(ByVal Value As Date)
			md_DateExpire = Value
		End Set
	End Property
	Private mb_StopPay As Boolean = False
	Public Property StopPay() As Boolean
		Get
			StopPay = mb_StopPay
		End Get
		Set(ByVal Value As Boolean)
			mb_StopPay = Value
		End Set
	End Property
End Class
