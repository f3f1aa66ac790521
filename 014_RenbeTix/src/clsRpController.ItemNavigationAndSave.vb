' Resets per-form report state, steps the on-screen preview through a list of items, loads and
' saves a report's layout definition, and asks for report dates. NextItem and PreviousItem move
' mi_ItemIndex within mo_Items, copy the chosen item's Id and IdAux, and rebuild pages through
' Initialize, Generate and InitializeDisplay before giving mo_PDoc to the preview control.
' FillRpItems and Save use the program database for Chart and ChrtdBal reports and the company
' database otherwise, opening and closing the program connection themselves. Save writes one
' aRpController row, then has each loaded item and breakout save itself.
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports RenbeTix.Support

#Region " Report On Screen "

Partial Class clsRpController

  '===========
  ' Variables
  '===========


  '==========
  ' Init
  '==========

  Public Sub ReSet()

    ' Each listed identifier calls the ReSet of the class that holds its form state; any
    ' identifier not listed does nothing here.
    Select Case me_Identifier

      Case cEnumR.RpIdentifier.CK_Email
          clsRpCK_Email.Reset()

      Case cEnumR.RpIdentifier.TX_Form941_Qrtr1, _
           cEnumR.RpIdentifier.TX_Form941_Qrtr2
          clsRpTX_Form940.ReSet()     ' Note : 940 not 941

      Case cEnumR.RpIdentifier.TX_Form941_Year
          clsRpTX_Form941.ReSet()

      Case cEnumR.RpIdentifier.TX_Form943_Year
          clsRpTX_Form943.ReSet()

      Case cEnumR.RpIdentifier.TX_Form944_Year
          clsRpTX_Form944.ReSet()

      Case cEnumR.RpIdentifier.TX_ScheduleH
          clsRpTX_ScheduleH.ReSet()

      Case cEnumR.RpIdentifier.TX_FormW3_Year
          clsRpTX_FormW3.ReSet()

      Case cEnumR.RpIdentifier.TX_Form945_Year
          clsRpTX_Form945.ReSet()

      Case cEnumR.RpIdentifier.TX_Form940Schedule_ChgQrtr, _
           cEnumR.RpIdentifier.TX_Form940Schedule_ErnYear   ' Change940Schedule, Earnings Per Employee
          clsRpTX_Form940.ReSet()

      ' This detailed 940 schedule resets the 941 class, the reverse of the quarterly 941 pairing
      ' above.
      Case cEnumR.RpIdentifier.TX_Form940Schedule_DetYear   ' Detailed by Account type
          clsRpTX_Form941.ReSet()

    End Select

  End Sub


  '=============
  ' NextItem
  '=============

  Public Sub NextItem()

    ' Reset
    mi_ItemIndex += 1
    ' Clamps at the last index, so with 3 items at index 2 the increment gives 3, which is set
    ' back to 2 and the same item is regenerated. With no items the index becomes -1, so the
    ' lookup below needs at least one item.
    If mi_ItemIndex > mo_Items.Count - 1 Then mi_ItemIndex = mo_Items.Count - 1

    ' Set the new item to whatever
    mi_IdItem = CType(mo_Items(mi_ItemIndex), cListItem).Id
    ' The item's Id and IdAux become the current item and family before Initialize and Generate
    ' run.
    mi_ItemFamily = CType(mo_Items(mi_ItemIndex), cListItem).IdAux

    ' Measure number of pages
    mb_MeasurePages = True

    ' Generate pages
    Initialize()
    ' mb_MeasurePages is set before this pair, so page measuring covers the newly chosen item.
    Generate()

    ' Initialize variables
    InitializeDisplay()

    '  Assign Choice - make available or not
    fReport.btnFile.Enabled = mb_EnableFileButton
    ' The button flags are re-applied after each regeneration.
    fReport.btnSetup.Enabled = mb_EnableSetupButton

    ' Assign the generated report to the ppv
    fReport.ppv.Document = mo_PDoc

    ' Bump item index - turn off bump button
    If mi_ItemIndex >= mo_Items.Count - 1 Then
      ' With 3 items, index 2 meets 2 >= 2, so Next turns off on the last item.
      fReport.btnNext.Enabled = False
    Else
      fReport.btnNext.Enabled = True
    End If

    ' turn on previous button
    If mo_Items.Count > 0 Then fReport.btnPrevious.Enabled = True

  End Sub
  ''' <summary>
  ''' Mirrors NextItem but moves toward index 0 and manages the Previous button, turning Next back
  ''' on when there is more than one item.
  ''' </summary>
  Public Sub PreviousItem()

    ' Reset
    mi_ItemIndex -= 1
    ' Clamps at the first item, so stepping back from index 0 regenerates item 0.
    If mi_ItemIndex < 0 Then mi_ItemIndex = 0

    ' Set the new item to whatever
    mi_IdItem = CType(mo_Items(mi_ItemIndex), cListItem).Id
    mi_ItemFamily = CType(mo_Items(mi_ItemIndex), cListItem).IdAux

    ' Measure number of pages
    mb_MeasurePages = True

    ' Generate pages
    Initialize()
    Generate()

    ' Initialize variables
    InitializeDisplay()

    '  Assign Choice - make available or not
    fReport.btnFile.Enabled = mb_EnableFileButton
    fReport.btnSetup.Enabled = mb_EnableSetupButton

    ' Assign the generated report to the ppv
    fReport.ppv.Document = mo_PDoc

    ' Bump item index - turn off bump button
    If mi_ItemIndex <= 0 Then
      ' Previous turns off once index 0 is reached.
      fReport.btnPrevious.Enabled = False
    Else
      fReport.btnPrevious.Enabled = True
    End If

    ' turn on next button
    If mo_Items.Count > 1 Then fReport.btnNext.Enabled = True

  End Sub
  ''' <summary>
  ''' Shows the already generated mo_PDoc again without regenerating pages.
  ''' </summary>
  Public Sub SameItem()

    mb_IsDisplayed = True

    fReport.ppv.Document = mo_PDoc

  End Sub

  '=============
  ' FillRpItems
  '=============

  Public Sub FillRpItems(ByVal ab_WithText As Boolean)

    Dim lo_Cmd As New OleDbCommand
    ' Chart and ChrtdBal items are read from the program database. That connection is opened here and closed at
    ' the end of this routine.
    If me_Identifier = cEnumR.RpIdentifier.Chart _
     OrElse me_Identifier = cEnumR.RpIdentifier.ChrtdBal Then
      ' Open throws if the program connection is already open, so callers must not leave it open.
      go_Program.Connection.Open()
      lo_Cmd.Connection = go_Program.Connection
    Else
      ' The company connection is used in whatever state it is in; Fill opens and closes a closed
      ' connection by itself.
      lo_Cmd.Connection = go_Company.Connection
    End If

    ' Items come back ordered by line, then by column.
    lo_Cmd.CommandText = "SELECT Id FROM aRpItem " & _
                         "WHERE RpIdentifier = " & CInt(me_Identifier) & _
                         " ORDER BY LinNumber, ColNumber"

    Dim lo_DA As New OleDbDataAdapter
    lo_DA.SelectCommand = lo_Cmd

    Dim lo_DT As New DataTable
    lo_DA.Fill(lo_DT)

    Dim lo_Row As DataRow

    mo_RpItemAL.Clear()

    Dim li_RpItemIndex As Int32 = 0

    For Each lo_Row In lo_DT.Rows
      ' Each item loads itself by Id through the same connection the query used.
      Dim lo_RpItem As New clsRpItem(lo_Cmd.Connection, CInt(lo_Row.Item("Id")), ab_WithText)
      li_RpItemIndex += 1
      ' Index is 1-based and follows the query order.
      lo_RpItem.Index = li_RpItemIndex
      mo_RpItemAL.Add(lo_RpItem)
    Next

    ' Only the program connection is closed; the company connection keeps its state.
    If go_Program.Connection.State = ConnectionState.Open Then go_Program.Connection.Close()

  End Sub
  ''' <summary>
  ''' Breakouts always come from the company database, in ListPosition order, and the list is
  ''' replaced with a new ArrayList rather than cleared.
  ''' </summary>
  Public Sub FillBreakout()

    Dim lo_Cmd As New OleDbCommand
    lo_Cmd.Connection = go_Company.Connection

    lo_Cmd.CommandText = "SELECT Id FROM aRpBreakout " & _
                         "WHERE Identifier = " & CInt(me_Identifier) & _
                         " ORDER BY ListPosition"

    Dim lo_DA As New OleDbDataAdapter
    lo_DA.SelectCommand = lo_Cmd

    Dim lo_DT As New DataTable
    lo_DA.Fill(lo_DT)

    Dim lo_Row As DataRow

    mo_RpBreakoutAL = New ArrayList

    Dim li_RpItemIndex As Int32 = 0

    For Each lo_Row In lo_DT.Rows
      Dim lo_RpItem As New clsRpBreakout(CInt(lo_Row.Item("Id")))
      li_RpItemIndex += 1
      lo_RpItem.Index = li_RpItemIndex
      mo_RpBreakoutAL.Add(lo_RpItem)
    Next

  End Sub

  '======
  ' Save
  '======

  Public Sub Save()

    ' Connect and FillTable
    Dim lo_Cmd As New OleDbCommand
    If me_Identifier = cEnumR.RpIdentifier.Chart _
     OrElse me_Identifier = cEnumR.RpIdentifier.ChrtdBal Then
      go_Program.Connection.Open()
      lo_Cmd.Connection = go_Program.Connection
    Else
      lo_Cmd.Connection = go_Company.Connection
    End If

    ' State goes in as a parameter, with Nothing turned into an empty string; the row is written
    ' with that same value, so the next lookup finds it.
    lo_Cmd.CommandText = "SELECT TOP 1 * FROM aRpController " & _
                         "WHERE Identifier = " & CInt(me_Identifier) & _
                         " AND State = ?" & _
                         " AND IdRef = " & mi_IdRef
    lo_Cmd.Parameters.AddWithValue("@State", If(ms_State, ""))

    Dim lo_DA As New OleDbDataAdapter
    lo_DA.SelectCommand = lo_Cmd
    ' The command builder derives the insert and update commands from this SELECT for the Update
    ' call below, which needs aRpController to expose a key.
    Dim lo_DCB As New OleDbCommandBuilder(lo_DA)

    Dim lo_DT As New DataTable
    lo_DA.Fill(lo_DT)

    ' Get/Create a Data Row
    Dim lo_DR As DataRow
    Dim lb_IsNewRow As Boolean
    ' With no matching row a new one is built, otherwise the first match is overwritten.
    If lo_DT.Rows.Count = 0 Then
      lo_DR = lo_DT.NewRow
      lb_IsNewRow = True
    Else
      lo_DR = lo_DT.Rows(0)
      lb_IsNewRow = False
    End If

    lo_DR.Item("State") = If(ms_State, "")
    lo_DR.Item("IdRef") = mi_IdRef

    lo_DR.Item("Title") = ms_Title
    lo_DR.Item("ButtonText") = ms_ButtonText
    lo_DR.Item("Identifier") = me_Identifier

    lo_DR.Item("TitleFontName") = mo_TitleFont.Name
    lo_DR.Item("TitleFontSize") = mo_TitleFont.Size
    lo_DR.Item("TitleFontStyle") = mo_TitleFont.Style

    lo_DR.Item("HeadingFontName") = mo_HeadingFont.Name
    lo_DR.Item("HeadingFontSize") = mo_HeadingFont.Size
    lo_DR.Item("HeadingFontStyle") = mo_HeadingFont.Style

    lo_DR.Item("BodyFontName") = mo_BodyFont.Name
    lo_DR.Item("BodyFontSize") = mo_BodyFont.Size
    lo_DR.Item("BodyFontStyle") = mo_BodyFont.Style

    lo_DR.Item("PaperSizeKind") = mi_PaperSizeKind
    lo_DR.Item("PaperSourceKind") = mi_PaperSourceKind
    lo_DR.Item("PaperSourceName") = ms_PaperSourceName

    lo_DR.Item("Landscape") = mb_Landscape

    lo_DR.Item("LinesPerRow") = mi_LinesPerRow
    lo_DR.Item("ColumnsPerPage") = mi_ColumnsPerPage

    lo_DR.Item("Copies") = mi_Copies

    lo_DR.Item("DateStamp") = mb_DateStamp
    lo_DR.Item("PrintPageNumber") = mb_PrintPageNumber
    lo_DR.Item("PagePause") = mb_PagePause

    lo_DR.Item("FormOption") = me_FormOption
    lo_DR.Item("FormOptionCont") = mb_FormOptionCont
    lo_DR.Item("LeftMargin") = mi_LeftMargin
    lo_DR.Item("TopMargin") = mi_TopMargin
    lo_DR.Item("RightMargin") = mi_RightMargin
    lo_DR.Item("BottomMargin") = mi_BottomMargin

    lo_DR.Item("UpDownOffset") = mi_UpDown
    lo_DR.Item("LeftRightOffset") = mi_LeftRight

    lo_DR.Item("MiscIntA") = mi_MiscIntA
    lo_DR.Item("MiscIntB") = mi_MiscIntB
    lo_DR.Item("MiscIntC") = mi_MiscIntC
    lo_DR.Item("MiscIntD") = mi_MiscIntD

    ' Only a new row must be added; an existing row is already tracked as modified.
    If lb_IsNewRow = True Then lo_DT.Rows.Add(lo_DR)

    lo_DA.Update(lo_DT)

    ' Save RpItems + Breakouts
    Dim lo_RpItem As clsRpItem
    For Each lo_RpItem In mo_RpItemAL
      ' Items save through the connection chosen above, while breakouts take no connection.
      lo_RpItem.Save(lo_Cmd.Connection)
    Next
    Dim lo_RpBreakout As clsRpBreakout
    For Each lo_RpBreakout In mo_RpBreakoutAL
      lo_RpBreakout.Save()
    Next

    ' Closeout
    If go_Program.Connection.State = ConnectionState.Open Then go_Program.Connection.Close()

  End Sub

  '=========
  ' Set Dates
  '=========

  Public Function SetDates() As Boolean

    Dim fRpDates As New frmRpDates
    ' Returns True only when the dialog ends with OK; the dialog is disposed either way.
    If fRpDates.ShowDialog = DialogResult.OK Then
      SetDates = True
    Else
      SetDates = False
    End If
    fRpDates.Dispose()

  End Function

End Class

#End Region
