Imports RenbeTix.Support

''' <summary>
''' Consolidates the state unemployment insurance report across the selected companies.
''' </summary>
Public Class clsRpCON_StateUI

  ''' <summary>
  ''' Rows from the company open on entry set the layout; other companies only add their Amount to
  ''' the row at the same position.
  ''' </summary>
  Public Shared Sub Generate(ByVal as_State As String)

    Dim lo_RpDataAL As New System.Collections.ArrayList
    Dim lu_RpData As clsRpTX_StateUI.RpDataType
    Dim lu_RpData2 As clsRpTX_StateUI.RpDataType
    Dim lo_RpController As clsRpController
    Dim le_OpenCoResult As cEnumB.OpenCoResults
    Dim li_IdCoSave As Integer
    Dim li_Row As Integer
    Dim li_Row2 As Integer

    'Set cursor
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    fMain.ProgressStart("Generating Report:", go_RpController.IdCo.GetUpperBound(0))

    'Save current Company Id
    li_IdCoSave = go_Company.Id

    'Loop thru each company to extract Report data
    For li_Row = 0 To go_RpController.IdCo.GetUpperBound(0)
      fMain.ProgressUpdate(li_Row, "")

      'Open Company
      le_OpenCoResult = clsCMain.OpenCompany(cEnumB.OpenCoCaller.Report, go_RpController.IdCo(li_Row), "")
      If le_OpenCoResult = cEnumB.OpenCoResults.NormalOpen Or _
         le_OpenCoResult = cEnumB.OpenCoResults.SetupIncomplete Or le_OpenCoResult = cEnumB.OpenCoResults.AlreadyOpen Then

        'Generate Report for current company
        lo_RpController = New clsRpController(cEnumR.RpIdentifier.State_UI, as_State, 0, Nothing)
        ' Generate refills clsRpTX_StateUI.mo_RpDataAL, which must be read before the next company
        ' is opened.
        lo_RpController.Generate(as_State)

        If go_RpController.IdCo(li_Row) = li_IdCoSave Then
          'Append data from Current Co
          For li_Row2 = 0 To clsRpTX_StateUI.mo_RpDataAL.Count - 1
            lo_RpDataAL.Add(clsRpTX_StateUI.mo_RpDataAL.Item(li_Row2))
          Next li_Row2
        Else
          'Add data from Total Co
          'Since State is same, only adding Amount
          For li_Row2 = 0 To Math.Min(lo_RpDataAL.Count, clsRpTX_StateUI.mo_RpDataAL.Count) - 1
            lu_RpData = CType(lo_RpDataAL(li_Row2), clsRpTX_StateUI.RpDataType)
            ' Rows are matched by position, not by key: positions present in both lists are
            ' summed, and rows past the end of the list are appended below.
            lu_RpData2 = CType(clsRpTX_StateUI.mo_RpDataAL(li_Row2), clsRpTX_StateUI.RpDataType)
            ' Only Amount is summed; all other fields stay as the company open on entry reported
            ' them.
            lu_RpData.Amount += lu_RpData2.Amount
            lo_RpDataAL(li_Row2) = lu_RpData
          Next li_Row2
          For li_Row2 = lo_RpDataAL.Count To clsRpTX_StateUI.mo_RpDataAL.Count - 1
            lo_RpDataAL.Add(clsRpTX_StateUI.mo_RpDataAL.Item(li_Row2))
          Next li_Row2
        End If

      End If 'OpenCompany
    Next li_Row

    'Restore current Company
    clsCMain.OpenCompany(cEnumB.OpenCoCaller.Closing, li_IdCoSave, "")

    'Pass data to Report class
    clsRpTX_StateUI.mo_RpDataAL = lo_RpDataAL

    'Generate Final Report
    clsRpTX_StateUI.Generate_Final()

    fMain.ProgressEnd()
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

  End Sub

End Class
