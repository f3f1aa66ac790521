' Rebuilds a tax or payroll report after its settings are changed, and forces landscape printing
' for one report type. Setup picks a form-specific Setup call from me_Identifier, which is shared
' state set elsewhere in the class. When that call returns True, the open fReport window is
' closed, and then ReSet, Generate_Final and Display run in that order. When it returns False, the
' report is left as it is and Setup returns True. SetOrientation uses the same me_Identifier to
' decide page orientation while printing.
Partial Friend Class clsRpController
#Region "Form and Setup "
    Public Function Setup() As Boolean
        ' The return value is inverted from the form call. True means the form-specific Setup
        ' returned False and nothing was rebuilt. False (the function's default) means the report
        ' was regenerated, or that me_Identifier matched no case here. For example, Form941Sum
        ' goes to clsRpTX_Form941.Setup, and a False there makes this method return True.
        Select Case me_Identifier
#Region "Form Setup"
            ' The regular and summary 941 identifiers share one setup class, so both rebuild the
            ' same way.
            Case Support.cEnumR.RpIdentifier.Form941, _
                    Support.cEnumR.RpIdentifier.Form941Sum
                ' Close runs before ReSet, so the window showing the old output is gone before its
                ' state is cleared and the report is generated and displayed again.
                If clsRpTX_Form941.Setup Then
                    fReport.Close()
                    ReSet()
                    Generate_Final()
                    Display()
                Else
                    ' The rebuild is skipped, and True tells the caller that the report was not
                    ' regenerated.
                    Return True
                End If
            Case Support.cEnumR.RpIdentifier.Form943
                If clsRpTX_Form943.Setup Then
                    fReport.Close()
                    ReSet()
                    Generate_Final()
                    Display()
                Else
                    Return True
                End If
            Case Support.cEnumR.RpIdentifier.Form944
                If clsRpTX_Form944.Setup Then
                    fReport.Close()
                    ReSet()
                    Generate_Final()
                    Display()
                Else
                    Return True
                End If
            ' These four identifiers all go through clsRpTX_Form940.Setup, including the two
            ' Under941 variants.
            Case Support.cEnumR.RpIdentifier.Under941, _
                 Support.cEnumR.RpIdentifier.Under941Sum, _
                 Support.cEnumR.RpIdentifier.Form940_Under50, _
                 Support.cEnumR.RpIdentifier.Form940_Under100
                If clsRpTX_Form940.Setup Then
                    fReport.Close()
                    ReSet()
                    Generate_Final()
                    Display()
                Else
                    Return True
                End If
            Case Support.cEnumR.RpIdentifier.FormW3
                If clsRpTX_FormW3.Setup Then
                    fReport.Close()
                    ReSet()
                    Generate_Final()
                    Display()
                Else
                    Return True
                End If

            Case Support.cEnumR.RpIdentifier.Form945
                If clsRpTX_Form945.Setup Then
                    fReport.Close()
                    ReSet()
                    Generate_Final()
                    Display()
                Else
                    Return True
                End If
            Case Support.cEnumR.RpIdentifier.ScheduleH
                If clsRpTX_ScheduleH.Setup Then
                    fReport.Close()
                    ReSet()
                    Generate_Final()
                    Display()
                Else
                    Return True
                End If
            ' StateUI and StateQuartReturn share the clsRpTX_StateUI setup.
            Case Support.cEnumR.RpIdentifier.StateUI, Support.cEnumR.RpIdentifier.StateQuartReturn
                If clsRpTX_StateUI.Setup Then
                    fReport.Close()
                    ReSet()
                    Generate_Final()
                    Display()
                Else
                    Return True
                End If
            ' WagesList and SS18 both use the state wage list setup.
            Case Support.cEnumR.RpIdentifier.WagesList, Support.cEnumR.RpIdentifier.SS18
                If clsRpTX_StateWageList.Setup Then
                    fReport.Close()
                    ReSet()
                    Generate_Final()
                    Display()
                Else
                    Return True
                End If
            ' StateWH, ScheduleT1 and WithholdingSum all use clsRpTX_StateWH.Setup.
            Case Support.cEnumR.RpIdentifier.StateWH, Support.cEnumR.RpIdentifier.ScheduleT1, Support.cEnumR.RpIdentifier.WithholdingSum
                If clsRpTX_StateWH.Setup Then
                    fReport.Close()
                    ReSet()
                    Generate_Final()
                    Display()
                Else
                    Return True
                End If

            ' Every identifier in this long list, from the schedules and EEO reports to the
            ' employee lists and Weekreports, is routed to clsRpTX_StateUI.Setup. They follow the
            ' same close, reset, generate and display sequence as the cases above.
            Case Support.cEnumR.RpIdentifier.Schedule3, Support.cEnumR.RpIdentifier.Schedule3Total, _
                    Support.cEnumR.RpIdentifier.Schedule6, Support.cEnumR.RpIdentifier.Schedule6Total, Support.cEnumR.RpIdentifier.Schedule7A, _
                    Support.cEnumR.RpIdentifier.Schedule7B, Support.cEnumR.RpIdentifier.Schedule7C, Support.cEnumR.RpIdentifier.Schedule8, Support.cEnumR.RpIdentifier.ScheduleI, Support.cEnumR.RpIdentifier.Schedule8ESummary, Support.cEnumR.RpIdentifier.Schedule8E, _
                    Support.cEnumR.RpIdentifier.Schedule17, Support.cEnumR.RpIdentifier.Schedule16, Support.cEnumR.RpIdentifier.ScheduleI_Total, Support.cEnumR.RpIdentifier.ScheduleD, _
                Support.cEnumR.RpIdentifier.EEO1, Support.cEnumR.RpIdentifier.EEO1Group, _
                Support.cEnumR.RpIdentifier.EEO5, Support.cEnumR.RpIdentifier.EEO5_1, Support.cEnumR.RpIdentifier.EEO5_2, Support.cEnumR.RpIdentifier.EEO5_3, _
                Support.cEnumR.RpIdentifier.EEO6C, Support.cEnumR.RpIdentifier.EEO7, _
                Support.cEnumR.RpIdentifier.Wage_Analyses, Support.cEnumR.RpIdentifier.Projection_WH, _
                Support.cEnumR.RpIdentifier.IndexReport, Support.cEnumR.RpIdentifier.XLS_Report, _
                Support.cEnumR.RpIdentifier.List_VacationTime, Support.cEnumR.RpIdentifier.HS007, _
                Support.cEnumR.RpIdentifier.ScheduleL, _
                Support.cEnumR.RpIdentifier.Emp_for_PTO, Support.cEnumR.RpIdentifier.List_UnionCode, _
                Support.cEnumR.RpIdentifier.Emp_for_OtherPayMethod, Support.cEnumR.RpIdentifier.Emp_for_vacation, _
                Support.cEnumR.RpIdentifier.Emp_for_Memo, Support.cEnumR.RpIdentifier.Emp_for_Memo_Number, _
                Support.cEnumR.RpIdentifier.Emp_for_CheckNumber, Support.cEnumR.RpIdentifier.Emp_for_NoVacation_Start, _
                Support.cEnumR.RpIdentifier.Emp_for_NoVacation_Term, Support.cEnumR.RpIdentifier.Emp_for_PTO_balance_vs_used, _
                Support.cEnumR.RpIdentifier.List_of_records_IRIS, Support.cEnumR.RpIdentifier.Weekreports
                If clsRpTX_StateUI.Setup Then
                    fReport.Close()
                    ReSet()
                    Generate_Final()
                    Display()
                Else
                    Return True
                End If
#End Region
        End Select
    End Function


    ''' <summary>
    ''' Its signature matches a System.Drawing.Printing QueryPageSettings handler, which is raised
    ''' before each page prints. Any setting made here therefore applies page by page.
    ''' </summary>
    Private Sub SetOrientation(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)
        ' Only STWVacation turns landscape on. For every other identifier, e.PageSettings is left
        ' untouched, so those pages keep whatever orientation they already have.
        Select Case me_Identifier
            Case Support.cEnumR.RpIdentifier.STWVacation
                e.PageSettings.Landscape = True
        End Select
    End Sub

#End Region


End Class
