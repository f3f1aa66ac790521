Imports RenbeTix.Support

''' <summary>
''' Consolidates the state wage list across the selected companies into one list with a single total
''' row.
''' </summary>
Public Class clsRpCON_StateWageList

  Public Shared Sub Generate(ByVal as_State As String)

    Dim lo_RpDataAL As New System.Collections.ArrayList
    Dim lu_RpData As clsRpTX_StateWageList.RpDataType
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
      ' Companies that fail to open are skipped and add no rows.
      If le_OpenCoResult = cEnumB.OpenCoResults.NormalOpen Or _
         le_OpenCoResult = cEnumB.OpenCoResults.SetupIncomplete Or le_OpenCoResult = cEnumB.OpenCoResults.AlreadyOpen Then

        'Generate Report for current company
        lo_RpController = New clsRpController(cEnumR.RpIdentifier.State_WageListLW, as_State, 0, Nothing)
        lo_RpController.Generate(as_State)

        'Append data from Current Co (exclude last row Total)
        For li_Row2 = 0 To clsRpTX_StateWageList.mo_RpDataAL.Count - 2
          ' Count - 2 keeps each company's total row out of the list, so totals are not repeated
          ' per company; a list with zero or one row adds nothing.
          lo_RpDataAL.Add(clsRpTX_StateWageList.mo_RpDataAL.Item(li_Row2))
        Next li_Row2

      End If 'OpenCompany
    Next li_Row

    'Restore current Company
    clsCMain.OpenCompany(cEnumB.OpenCoCaller.Closing, li_IdCoSave, "")

    'Add Total to last row
    lu_RpData = New clsRpTX_StateWageList.RpDataType
    ' The total row is added empty and kept last; no sums are computed here.
    lo_RpDataAL.Add(lu_RpData)

    'Pass data to Report class
    clsRpTX_StateWageList.mo_RpDataAL = lo_RpDataAL

    'Generate Final Report
    clsRpTX_StateWageList.Generate_Final()

    fMain.ProgressEnd()
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

  End Sub

End Class
