' Starts check account reconciliation by choosing which in-process check account to work on.
' SetAccount counts aCkAct rows that are in process and not permanently hidden. With exactly one
' match it loads that account and opens the setup form directly; otherwise it opens the selection
' form. Either form receives the run-report flag given to the constructor.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data.OleDb
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumA
Imports RenbeTix.Support.cEnumB

Public Class clsCkReconcile
   ''' <summary>
   ''' Set only when SetAccount finds exactly one eligible account, so Account returns Nothing after
   ''' the selection path is taken.
   ''' </summary>
   Dim mo_CkAct As RenbeTix.Check.cCkAct
   Dim mb_RunReport As Boolean

   Public Sub New(ByVal ab_RunReport As Boolean)
      MyBase.New()
      mb_RunReport = ab_RunReport
   End Sub

   Public Sub SetAccount()
      '------------------------------------------------------------------------
      'Initial handling
      '------------------------------------------------------------------------
      Dim loCommand As New OleDb.OleDbCommand
      loCommand.Connection = go_Company.Connection

      'Just one account in process.  Start there.
      loCommand.CommandText = "SELECT Count(*) AS TheCount FROM aCkAct WHERE Status = " & DocStatus.InProcess & " AND RecordType <> " & RecordType.PermanentHidden
      Dim lnCount As Integer = CInt(loCommand.ExecuteScalar)
      ' Any count other than one, zero included, goes to the selection form. Both forms are shown
      ' modelessly, so SetAccount returns before the user acts.
      If lnCount = 1 Then
         loCommand.CommandText = "SELECT Id FROM aCkAct WHERE Status = " & DocStatus.InProcess & " AND RecordType <> " & RecordType.PermanentHidden
         mo_CkAct = New RenbeTix.Check.cCkAct(go_Company.Connection, CInt(loCommand.ExecuteScalar))

         Dim loSetup As New RenbeTix.frmCkReconcileSetup(mo_CkAct, mb_RunReport)
         loSetup.Show()
         Exit Sub

      Else
         'More than 1 account.  Present a list for selection.
         Dim loSel As New RenbeTix.frmCkReconcileSel(mb_RunReport)
         loSel.Show()
         Exit Sub
      End If
   End Sub

   Friend ReadOnly Property Account() As Check.cCkAct
      Get
         Account = mo_CkAct
      End Get
   End Property
End Class
