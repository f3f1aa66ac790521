' Converts one report layout from the old database's RpSetup table into a new report controller
' and saves it. ConvertReport reads the row for the old identifier, sets page size, margins and
' the Misc values by report kind, then walks the 27 GroupN/ItemN slots and turns each non-zero
' slot into a clsRpItem. For each item, FamilyFromGroup, WorksheetFamilyFromGroup or
' BatchFamilyFromGroup picks the new family from the old group. IdItemFromItem then turns the old
' item number into a new id, through the shared lookups mi_IdCoIncNew, mi_IdCoDedNew,
' mi_IdCoTaxNew, mi_IdCoCmpNew and mi_IdCoLvNew or through fixed tables. The connection is opened
' and closed inside each call, so it must be passed closed: Open on an already open connection
' throws before lb_Read is set, and the report is then skipped without an error.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports N06_Ab.clsRpItem
Imports N06_Ab.clsRpController
Imports RenbeTix.Support.cEnum_Solvino
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support
Imports N06_Ab
Partial Friend Class clsConSolvino_Company


#Region "Report Conversion"
    ''' <summary>
    ''' Reads the single RpSetup row for the old identifier and adjusts the layout by report kind.
    ''' It adds one item for each non-zero GroupN column (N from 0 to 26), then saves. An old file
    ''' without RpSetup, or a company without the new report, converts without it; an exception
    ''' after that (a missing RpSetup row, a null field, a failed lookup) reaches the caller.
    ''' </summary>
    Private Shared Sub ConvertReport(ByVal ao_OldCNN As OleDb.OleDbConnection, _
    ByVal ae_OldIdentifier As ppRpIdentifier, _
    ByVal ae_NewIdentifier As cEnumR.RpIdentifier)
        ' True only for the leave and vacation pay kinds. It selects the one-row layout, where
        ' slot N goes to column N and Item26 supplies the total in MiscIntC. Kinds that match no
        ' Case leave it False, so they get the three-line grid layout.
        Dim lb_RpItem21 As Boolean
        ' Highest column assigned so far in the one-row layout. ColumnsPerPage is raised along
        ' with it, so it ends at the largest used column.
        Dim li_ColumnsMin As Integer
        ' Decides in the Catch whether an error is passed on or swallowed. It becomes True only
        ' after the query has run and the controller has been built.
        Dim lb_Read As Boolean = False
        Try
            ' A failure from here until lb_Read is set, such as a missing RpSetup table or a
            ' failed connection, is swallowed by the Catch.
            ao_OldCNN.Open()

            Dim lo_Command As New System.Data.OleDb.OleDbCommand
            Dim lo_DataReader As System.Data.OleDb.OleDbDataReader
            'Read from RpSetup Table
            lo_Command.Connection = ao_OldCNN
            ' The enum is concatenated as its numeric value, so the Identifier column is compared
            ' as a number.
            lo_Command.CommandText = "SELECT * FROM RpSetup WHERE Identifier = " & CStr(ae_OldIdentifier)
            lo_DataReader = lo_Command.ExecuteReader
            lo_DataReader.Read()
            'write to RpController Table
            Dim lo_RpController As New ConRpController(ae_NewIdentifier)
            ' Everything before this point counts as "nothing to convert". From here on, any
            ' exception reaches the caller and Save is not reached.
            lb_Read = True
            Dim lo_RpItem As clsRpItem
            With lo_RpController
                ' CStr on a null field throws, so a null Title0 or Button0 stops this report
                ' before Save and reaches the caller.
                .Title = CStr(lo_DataReader.Item("Title0"))
                .ButtonText = CStr(lo_DataReader.Item("Button0"))
                ' Only the kinds in the first two Cases decrement this value. The leave and
                ' vacation pay kinds keep it as read, and the leave kinds also reuse it as flag
                ' bits.
                .LinesPerRow = CInt(lo_DataReader.Item("LinesPerRow")) ' will be reduced depending on report
                ' CBool turns any non-zero Orientation into True. Every listed kind overwrites
                ' this, so the value read here survives only for kinds that match no Case.
                .LandScape = CBool(lo_DataReader.Item("Orientation")) ' might make no differences
                ' An old identifier that matches no Case keeps the title, button, lines and
                ' orientation read above and whatever ColumnsPerPage the controller already has.
                ' It then goes through the grid layout below.
                Select Case ae_OldIdentifier
                    Case ppRpIdentifier.Ck_RegularCheck, _
                        ppRpIdentifier.Co_DedPreTaxSum, _
                        ppRpIdentifier.Co_DedNonPreTaxSum, _
                        ppRpIdentifier.Co_DedReport, _
                        ppRpIdentifier.Co_Deductions12, _
                        ppRpIdentifier.Co_Deductions13, _
                        ppRpIdentifier.Co_EarningsSummary, _
                        ppRpIdentifier.Ck_DirectDepCheck, _
                        ppRpIdentifier.Co_TaxesSummary, _
                        ppRpIdentifier.Co_TaxesLiability, _
                        ppRpIdentifier.Co_TaxesQuarterly, _
                        ppRpIdentifier.Co_TaxReportCombined
                        .LinesPerRow -= 1
                        ' Portrait gets 6 columns, a left margin of 75 and a top margin of 25.
                        ' Landscape gets 9 columns with the two margins swapped. The grid below
                        ' places at most 9 columns per line, so in portrait, columns 7 to 9 are
                        ' made inactive.
                        If CInt(lo_DataReader.Item("Orientation")) = 0 Then
                            .LandScape = False
                            .ColumnsPerPage = 6
                            .LeftMargin = 75
                            .TopMargin = 25
                        Else
                            .LandScape = True
                            .ColumnsPerPage = 9
                            .LeftMargin = 25
                            .TopMargin = 75
                        End If
                        ' ZeroOption is copied unchanged into MiscIntA.
                        .MiscIntA = CInt(lo_DataReader.Item("ZeroOption"))
                        lb_RpItem21 = False
                        ' Items that are already in RpItemAL are deactivated if they lie past
                        ' column 0 or below the last kept line. The converted items are appended
                        ' afterwards.
                        For Each lo_RpItem In .RpItemAL
                            If lo_RpItem.ColNumber > 0 Or lo_RpItem.LinNumber > .LinesPerRow Then
                                lo_RpItem.Status = cEnum.Status.Inactive
                            End If
                        Next
                    ' Same page setup as the previous group, but existing items are checked only
                    ' by column, not by line.
                    Case ppRpIdentifier.Co_TaxLiabByDepartment, _
                        ppRpIdentifier.Co_TaxLiabByDepartmentDet, _
                        ppRpIdentifier.Co_MasterControlTotals, _
                        ppRpIdentifier.Co_SaleLiabByEmployeeByMonth, _
                        ppRpIdentifier.Co_SaleLiabByEmployeeCumulat
                        .LinesPerRow -= 1
                        If CInt(lo_DataReader.Item("Orientation")) = 0 Then
                            .LandScape = False
                            .ColumnsPerPage = 6
                            .LeftMargin = 75
                            .TopMargin = 25
                        Else 'landscape 
                            .LandScape = True
                            .ColumnsPerPage = 9
                            .LeftMargin = 25
                            .TopMargin = 75
                        End If
                        .MiscIntA = CInt(lo_DataReader.Item("ZeroOption"))
                        lb_RpItem21 = False
                        For Each lo_RpItem In .RpItemAL
                            If lo_RpItem.ColNumber > 0 Then
                                lo_RpItem.Status = cEnum.Status.Inactive
                            End If
                        Next
                    ' The leave reports get no fixed ColumnsPerPage here. The slot loop sets it
                    ' from the highest used column.
                    Case ppRpIdentifier.Co_LvReport, _
                        ppRpIdentifier.Co_LvClosing, _
                        ppRpIdentifier.Co_LvHistoric, _
                        ppRpIdentifier.Co_LvLiableHistoric, _
                        ppRpIdentifier.Co_LvLiableHistoricByDep, _
                        ppRpIdentifier.Co_LvSummary, _
                        ppRpIdentifier.Co_LvByDepartment, _
                        ppRpIdentifier.Co_LvAccrued, _
                        ppRpIdentifier.Co_LvAccruedByDep, _
                        ppRpIdentifier.Co_LvTaken, _
                        ppRpIdentifier.Co_LvBalance
                        If CInt(lo_DataReader.Item("Orientation")) = 0 Then
                            .LandScape = False
                            .LeftMargin = 75
                            .TopMargin = 25
                        Else 'landscape 
                            .LandScape = True
                            .LeftMargin = 25
                            .TopMargin = 75
                        End If
                        ' Every existing item is deactivated, so only the converted items remain
                        ' active.
                        For Each lo_RpItem In .RpItemAL
                            lo_RpItem.Status = cEnum.Status.Inactive
                        Next
                        ' The old LinesPerRow works as two flag bits here, and the masked values
                        ' are kept as they are. For example, 3 gives MiscIntA 1 and MiscIntB 2,
                        ' not 1. The LinesPerRow property itself stays as read.
                        .MiscIntA = CInt(lo_DataReader.Item("LinesPerRow")) And 1 'show Mix YTD & TtlCum in same Line
                        .MiscIntB = CInt(lo_DataReader.Item("LinesPerRow")) And 2 'show date in a column(1) or in a row(opposit)
                        lb_RpItem21 = True
                        li_ColumnsMin = 0
                    ' Same as the leave reports, except that no MiscIntA or MiscIntB flags are
                    ' set.
                    Case ppRpIdentifier.Co_VacationPayByDepartment, ppRpIdentifier.Co_VacationPaySummary, ppRpIdentifier.Co_VacationPayHistory
                        If CInt(lo_DataReader.Item("Orientation")) = 0 Then
                            .LandScape = False
                            .LeftMargin = 75
                            .TopMargin = 25
                        Else 'landscape 
                            .LandScape = True
                            .LeftMargin = 25
                            .TopMargin = 75
                        End If
                        For Each lo_RpItem In .RpItemAL
                            lo_RpItem.Status = cEnum.Status.Inactive
                        Next
                        lb_RpItem21 = True
                        li_ColumnsMin = 0
                End Select
                Dim li_ItemX As Integer
                Dim ls_Group, ls_Item As String
                ' Slots 0 to 26 map to the columns Group0..Group26 and Item0..Item26. Every one of
                ' those columns must exist in the row, or Item throws and the exception reaches
                ' the caller.
                For li_ItemX = 0 To 26
                    ls_Group = "Group" & CStr(li_ItemX)
                    ls_Item = "Item" & CStr(li_ItemX)
                    ' In the one-row layout, MiscIntC and MiscIntD are set from Item26 even when
                    ' Group26 is zero. NetToPay maps straight to ttl_NetAmount. Any other code
                    ' goes through the Total table in IdItemFromItem, where an unlisted code gives
                    ' 0.
                    If lb_RpItem21 And li_ItemX = 26 Then
                        If CInt(lo_DataReader.Item(ls_Item)) = ppEmpTtlItems.NetToPay Then
                            .MiscIntC = ItemX.ttl_NetAmount
                        Else
                            .MiscIntC = IdItemFromItem(cEnumB.RpItemFamily.Total, CInt(lo_DataReader.Item(ls_Item)))
                        End If
                        .MiscIntD = cEnumB.RpItemFamily.Total
                    End If
                    ' A Group value of 0 marks an empty slot. Any other value creates a new item
                    ' flagged HasChanged for the new identifier.
                    If CInt(lo_DataReader.Item(ls_Group)) <> 0 Then
                        lo_RpItem = New clsRpItem
                        lo_RpItem.Status = cEnum.Status.HasChanged
                        lo_RpItem.RpIdentifier = ae_NewIdentifier
                        If lb_RpItem21 Then
                            ' Slot 26 gets no line or column here. It still gets a family and an
                            ' id below, and it is added to RpItemAL.
                            If li_ItemX = 26 Then
                            Else
                                lo_RpItem.LinNumber = 0
                                lo_RpItem.ColNumber = li_ItemX
                                ' For example, non-zero groups at slots 2, 5 and 3 leave
                                ' ColumnsPerPage at 5. Slot 0 lands in column 0, which never
                                ' exceeds the starting minimum of 0, so it never changes
                                ' ColumnsPerPage.
                                If lo_RpItem.ColNumber > li_ColumnsMin Then
                                    .ColumnsPerPage = lo_RpItem.ColNumber
                                    li_ColumnsMin = lo_RpItem.ColNumber
                                End If
                            End If
                        Else
                            If li_ItemX <= 8 Then
                                lo_RpItem.LinNumber = 0
                                lo_RpItem.ColNumber = li_ItemX + 1
                            ElseIf li_ItemX <= 17 Then
                                lo_RpItem.LinNumber = 1
                                lo_RpItem.ColNumber = li_ItemX - 8
                                ' After the earlier decrement, LinesPerRow is the highest kept
                                ' line. This line survives only if that value is at least 1.
                                If .LinesPerRow < 1 Then lo_RpItem.Status = cEnum.Status.Inactive
                            Else
                                lo_RpItem.LinNumber = 2
                                lo_RpItem.ColNumber = li_ItemX - 17
                                If .LinesPerRow < 2 Then lo_RpItem.Status = cEnum.Status.Inactive
                            End If
                            ' With the portrait setting of 6, columns 7 to 9 become inactive. The
                            ' items are still added, so they exist in the saved layout but are
                            ' inactive.
                            If lo_RpItem.ColNumber > .ColumnsPerPage Then
                                lo_RpItem.Status = cEnum.Status.Inactive
                            End If
                        End If
                        ' The family decides which lookup IdItemFromItem uses for the id, so the
                        ' family must be set before IdItem.
                        Select Case ae_OldIdentifier
                            Case ppRpIdentifier.Co_VacationPayByDepartment, ppRpIdentifier.Co_VacationPaySummary
                                ' Under Option Strict Off, the Integer from CInt converts
                                ' implicitly to the ppRpGroup parameter.
                                lo_RpItem.Family = WorksheetFamilyFromGroup(CInt(lo_DataReader.Item(ls_Group)), CInt(lo_DataReader.Item(ls_Item)))
                                lo_RpItem.IdItem = IdItemFromItem(lo_RpItem.Family, CInt(lo_DataReader.Item(ls_Item)))
                            Case ppRpIdentifier.Co_VacationPayHistory
                                lo_RpItem.Family = BatchFamilyFromGroup(CInt(lo_DataReader.Item(ls_Group)), CInt(lo_DataReader.Item(ls_Item)))
                                lo_RpItem.IdItem = IdItemFromItem(lo_RpItem.Family, CInt(lo_DataReader.Item(ls_Item)))
                            Case Else
                                lo_RpItem.Family = FamilyFromGroup(ae_OldIdentifier, CInt(lo_DataReader.Item(ls_Group)), CInt(lo_DataReader.Item(ls_Item)))
                                lo_RpItem.IdItem = IdItemFromItem(lo_RpItem.Family, CInt(lo_DataReader.Item(ls_Item)))
                        End Select
                        ' New items are appended after any existing items that the controller
                        ' already holds.
                        .RpItemAL.Add(lo_RpItem)
                    End If
                Next
            End With
            lo_DataReader.Close()
            lo_RpController.Save()
        Catch lo_Ex As Exception
            ' A bare Throw passes the original exception on with its stack trace. Errors raised
            ' before lb_Read was set are dropped, and the report is skipped.
            If lb_Read Then Throw
        Finally
            ' Runs on success, on a swallowed error and on a rethrown one, so the connection is
            ' closed whenever it is open when the call ends.
            If ao_OldCNN.State = ConnectionState.Open Then ao_OldCNN.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Only an Other group looks at the report kind and the item number. A group with no Case here,
    ''' or an Other group under an identifier not listed, reaches End Function and returns the
    ''' enum's default value, 0.
    ''' </summary>
    Private Shared Function FamilyFromGroup(ByVal ae_OldIdentifier As ppRpIdentifier, ByVal ae_Group As ppRpGroup, ByVal ai_ItemX As Integer) As cEnumB.RpItemFamily
        Select Case ae_Group
            Case ppRpGroup.Income : Return cEnumB.RpItemFamily.Income
            Case ppRpGroup.Employee : Return cEnumB.RpItemFamily.Employee
            Case ppRpGroup.Vacation : Return cEnumB.RpItemFamily.Vacation
            Case ppRpGroup.Sale : Return cEnumB.RpItemFamily.EmployerCost
            Case ppRpGroup.SaleLimit : Return cEnumB.RpItemFamily.EmployerCostLimit
            Case ppRpGroup.Wage : Return cEnumB.RpItemFamily.Wage
            Case ppRpGroup.Tax : Return cEnumB.RpItemFamily.Tax
            ' For Other, a negative item number is a special code and a non-negative one is a
            ' numbered item. How numbered items are read depends on the report kind.
            Case ppRpGroup.Other
                Select Case ae_OldIdentifier
                    Case ppRpIdentifier.Ck_RegularCheck, _
                        ppRpIdentifier.Co_DedPreTaxSum, _
                        ppRpIdentifier.Co_DedNonPreTaxSum, _
                        ppRpIdentifier.Co_DedReport, _
                        ppRpIdentifier.Co_Deductions12, _
                        ppRpIdentifier.Co_Deductions13, _
                        ppRpIdentifier.Co_EarningsSummary, _
                        ppRpIdentifier.Co_TaxLiabByDepartment, _
                        ppRpIdentifier.Co_TaxLiabByDepartmentDet, _
                        ppRpIdentifier.Co_MasterControlTotals, _
                        ppRpIdentifier.Co_SaleLiabByEmployeeByMonth, _
                        ppRpIdentifier.Co_SaleLiabByEmployeeCumulat
                        ' LastDayOfMonth becomes CheckDate and any other negative code becomes
                        ' Boolean. Zero or above becomes Number, which IdItemFromItem resolves
                        ' through mi_IdCoIncNew.
                        If ai_ItemX < 0 Then
                            Select Case ai_ItemX
                                Case ppRpOtherItem.LastDayOfMonth : Return cEnumB.RpItemFamily.CheckDate
                                Case Else : Return cEnumB.RpItemFamily.Boolean
                            End Select
                        Else : Return cEnumB.RpItemFamily.Number
                        End If

                    ' Negative codes are handled as in the previous group. Non-negative items
                    ' become EmployerCostLimit and are resolved through mi_IdCoCmpNew.
                    Case ppRpIdentifier.Ck_DirectDepCheck, _
                        ppRpIdentifier.Co_TaxesSummary, _
                        ppRpIdentifier.Co_TaxesLiability, _
                        ppRpIdentifier.Co_TaxesQuarterly, _
                        ppRpIdentifier.Co_TaxReportCombined
                        If ai_ItemX < 0 Then
                            Select Case ai_ItemX
                                Case ppRpOtherItem.LastDayOfMonth : Return cEnumB.RpItemFamily.CheckDate
                                Case Else : Return cEnumB.RpItemFamily.Boolean
                            End Select
                        Else : Return cEnumB.RpItemFamily.EmployerCostLimit
                        End If

                    Case ppRpIdentifier.Co_LvReport, _
                        ppRpIdentifier.Co_LvClosing, _
                        ppRpIdentifier.Co_LvHistoric, _
                        ppRpIdentifier.Co_LvLiableHistoric, _
                        ppRpIdentifier.Co_LvLiableHistoricByDep, _
                        ppRpIdentifier.Co_LvSummary, _
                        ppRpIdentifier.Co_LvByDepartment, _
                        ppRpIdentifier.Co_LvAccrued, _
                        ppRpIdentifier.Co_LvAccruedByDep, _
                        ppRpIdentifier.Co_LvTaken, _
                        ppRpIdentifier.Co_LvBalance
                        ' Every Other item in a leave report is a Total, so IdItemFromItem
                        ' translates it through its fixed table.
                        Return cEnumB.RpItemFamily.Total
                End Select
            Case ppRpGroup._1099
                Return cEnumB.RpItemFamily._1099
        End Select
    End Function
    ''' <summary>
    ''' Used for the vacation pay by department and summary reports. Groups with no Case, such as
    ''' Employee or Wage, reach End Function and return 0.
    ''' </summary>
    Private Shared Function WorksheetFamilyFromGroup(ByVal ae_Group As ppRpGroup, ByVal ai_ItemX As Integer) As cEnumB.RpItemFamily
        Select Case ae_Group
            Case ppRpGroup.Income : Return cEnumB.RpItemFamily.wks_Ded_Calculation
            Case ppRpGroup.Deduction : Return cEnumB.RpItemFamily.wks_Ded_Condition
            Case ppRpGroup.Vacation : Return cEnumB.RpItemFamily.wks_Va_Condition
            Case ppRpGroup.VacationPay : Return cEnumB.RpItemFamily.wks_Va_Calculation
            Case ppRpGroup.Sale : Return cEnumB.RpItemFamily.wks_Sale_Calculation
            Case ppRpGroup.SaleLimit : Return cEnumB.RpItemFamily.wks_Sale_Limit
            Case ppRpGroup.Tax : Return cEnumB.RpItemFamily.wks_IRSTaxes
            Case ppRpGroup.TaxWage : Return cEnumB.RpItemFamily.wks_TaxWage
            Case ppRpGroup.Other
                ' Schedule and accumulation codes become wks_Condition, and the three leave codes
                ' become wks_Leave. Any other Other code, including ones not listed, becomes
                ' wks_Total.
                Select Case ai_ItemX
                    Case ppRpOtherItem.Accumulated, _
                        ppRpOtherItem.AccumulatedLineBefore, _
                        ppRpOtherItem.Payroll1, _
                        ppRpOtherItem.Payroll2, _
                        ppRpOtherItem.DaysSince, _
                        ppRpOtherItem.DaysRemaining, _
                        ppRpOtherItem.Week, _
                        ppRpOtherItem.Month, _
                        ppRpOtherItem.Quarter
                        Return cEnumB.RpItemFamily.wks_Condition
                    Case ppRpOtherItem.LvVacation, _
                        ppRpOtherItem.LvSickLeave, _
                        ppRpOtherItem.LvPersonalLeave
                        Return cEnumB.RpItemFamily.wks_Leave
                    Case Else
                        Return cEnumB.RpItemFamily.wks_Total
                End Select
        End Select
    End Function
    ''' <summary>
    ''' mi_IdCoIncNew is indexed by the old item number. A negative or out-of-range item raises an
    ''' exception, which ConvertReport passes to its caller, and the report is then not saved.
    ''' </summary>
    Private Shared Function BatchFamilyFromGroup(ByVal ae_Group As ppRpGroup, ByVal ai_ItemX As Integer) As cEnumB.RpItemFamily
        Select Case ae_Group
            Case ppRpGroup.Income
                ' An income slot is classified by the Calculation of the income loaded through its
                ' new id. Days, hours, units and pennies count as bat_VaryVacation, and anything
                ' else counts as bat_Ded_Calculation.
                Select Case New clsCoInc(mi_IdCoIncNew(ai_ItemX)).Calculation
                    Case cEnum.IncCalculation.Days, _
                        cEnum.IncCalculation.Hours, _
                        cEnum.IncCalculation.Units, _
                        cEnum.IncCalculation.Pennies
                        Return cEnumB.RpItemFamily.bat_VaryVacation
                    Case Else : Return cEnumB.RpItemFamily.bat_Ded_Calculation
                End Select

            ' A group with no Case here returns the enum's default value, 0.
            Case ppRpGroup.Deduction : Return cEnumB.RpItemFamily.bat_Ded_Condition
            Case ppRpGroup.Vacation : Return cEnumB.RpItemFamily.bat_Va_Condition
        End Select
    End Function
    ''' <summary>
    ''' The family picks which shared lookup is indexed by the old item number, and several families
    ''' share one lookup. For example, Vacation and Employee both read mi_IdCoDedNew. A family with
    ''' no branch, or an item code with no Case inside a branch, returns 0.
    ''' </summary>
    Private Shared Function IdItemFromItem(ByVal ae_Family As cEnumB.RpItemFamily, ByVal ai_ItemX As Integer) As Integer
        If ae_Family = cEnumB.RpItemFamily.Income Or ae_Family = cEnumB.RpItemFamily.Number Or _
            ae_Family = cEnumB.RpItemFamily.wks_Ded_Calculation Or ae_Family = cEnumB.RpItemFamily.wks_Ded_Condition Or _
            ae_Family = cEnumB.RpItemFamily.bat_VaryVacation Or ae_Family = cEnumB.RpItemFamily.bat_Ded_Condition Or _
            ae_Family = cEnumB.RpItemFamily.bat_Ded_Calculation Then
            Return mi_IdCoIncNew(ai_ItemX)
        ElseIf ae_Family = cEnumB.RpItemFamily.Vacation Or ae_Family = cEnumB.RpItemFamily.Employee Or _
            ae_Family = cEnumB.RpItemFamily.wks_Va_Condition Or ae_Family = cEnumB.RpItemFamily.wks_Va_Calculation Or _
            ae_Family = cEnumB.RpItemFamily.bat_Va_Condition Then
            Return mi_IdCoDedNew(ai_ItemX)
        ElseIf ae_Family = cEnumB.RpItemFamily.Tax Or ae_Family = cEnumB.RpItemFamily.Wage Or _
            ae_Family = cEnumB.RpItemFamily.wks_IRSTaxes Or ae_Family = cEnumB.RpItemFamily.wks_TaxWage Then
            Return mi_IdCoTaxNew(ai_ItemX)
        ElseIf ae_Family = cEnumB.RpItemFamily.EmployerCost Or ae_Family = cEnumB.RpItemFamily.EmployerCostLimit Or _
            ae_Family = cEnumB.RpItemFamily.wks_Sale_Calculation Or ae_Family = cEnumB.RpItemFamily.wks_Sale_Limit Then
            Return mi_IdCoCmpNew(ai_ItemX)

        ElseIf ae_Family = cEnumB.RpItemFamily.wks_Leave Then
            ' For leave, the old code only selects the leave type. The id is then read from
            ' mi_IdCoLvNew at the matching ItemX constant, not at the old number.
            Select Case ai_ItemX
                Case ppRpOtherItem.LvVacation : Return mi_IdCoLvNew(ItemX.lv_Vacation)
                Case ppRpOtherItem.LvSickLeave : Return mi_IdCoLvNew(ItemX.lv_SickLeave)
                Case ppRpOtherItem.LvPersonalLeave : Return mi_IdCoLvNew(ItemX.lv_PersonalLeave)
            End Select

        ElseIf ae_Family = cEnumB.RpItemFamily._1099 Then
            ' The 1099 box translation is delegated to New1099Box.
            Return New1099Box(ai_ItemX)

        ElseIf ae_Family = cEnumB.RpItemFamily.Boolean Then
            ' Maps old flag codes to ItemX flag constants. EmpDedLimit_Available,
            ' EmpDedLimit_Reached and EmpDedLimit_Exceeded all give bl_EmpDedAvailable.
            Select Case CType(ai_ItemX, ppRpOtherItem)
                Case ppRpOtherItem.HasChanged : Return ItemX.bl_HasChanged
                Case ppRpOtherItem.CoDedLimit_Withheld : Return ItemX.bl_CoDedWithheld
                Case ppRpOtherItem.CoDedLimit_Available : Return ItemX.bl_CoDedAvailable
                Case ppRpOtherItem.CoTax_Withheld : Return ItemX.bl_CoTaxWithheldDiffer
                Case ppRpOtherItem.CoTax_Taxable : Return ItemX.bl_CoTaxTaxableDiffer
                Case ppRpOtherItem.EmpDedLimit_Withheld : Return ItemX.bl_EmpDedWithheld
                Case ppRpOtherItem.EmpDedLimit_Available : Return ItemX.bl_EmpDedAvailable
                Case ppRpOtherItem.EmpTax_Withheld : Return ItemX.bl_EmpTaxWithheldDiffer
                Case ppRpOtherItem.EmpTax_Taxable : Return ItemX.bl_EmpTaxTaxableDiffer
                Case ppRpOtherItem.EmpDedLimit_Reached : Return ItemX.bl_EmpDedAvailable
                Case ppRpOtherItem.EmpDedLimit_Exceeded : Return ItemX.bl_EmpDedAvailable
                Case ppRpOtherItem.Voided : Return ItemX.bl_Voided
            End Select

        ElseIf ae_Family = cEnumB.RpItemFamily.CheckDate Then
            Select Case CType(ai_ItemX, ppRpOtherItem)
                Case ppRpOtherItem.LastDayOfMonth : Return 100
            End Select

        ElseIf ae_Family = cEnumB.RpItemFamily.Total Or ae_Family = cEnumB.RpItemFamily.wks_Total Then
            ' A fixed table maps old negative total codes to new ids, so -300 returns 21 and -313
            ' returns 2. Any code not listed returns 0. It serves Other items of the leave
            ' reports, wks_Total worksheet items and MiscIntC from Item26.
            Select Case ai_ItemX
                Case -300 : Return 21
                Case -301 : Return 41
                Case -302 : Return 23
                Case -303 : Return 22
                Case -304 : Return 12
                Case -305 : Return 33
                Case -306 : Return 42
                Case -307 : Return 20
                Case -308 : Return 45
                Case -309 : Return 44
                Case -310 : Return 46
                Case -311 : Return 103
                Case -312 : Return 31
                Case -313 : Return 2
                Case -314 : Return 4
                Case -315 : Return 100
                Case -316 : Return 40
                Case -317 : Return 48
                Case -318 : Return 47
                Case -319 : Return 50
                Case -320 : Return 37
                Case -321 : Return 3
                Case -322 : Return 32
                Case -323 : Return 13
                Case -324 : Return 10
                Case -235 : Return 11
                Case -326 : Return 14
                Case -327 : Return 13
                Case -330 : Return 61
                Case -331 : Return 62
                Case -332 : Return 63
                Case -333 : Return 64
                Case -217 : Return 65
                Case -334 : Return 1
                Case -335 : Return 36
                Case -336 : Return 35
                Case -207 : Return 60
                Case -338 : Return 49
                Case -350 : Return 81
                Case -351 : Return 80
                Case -352 : Return 6
                Case -353 : Return 82
                Case -354 : Return 7
            End Select

        ElseIf ae_Family = cEnumB.RpItemFamily.wks_Condition Then
            ' Worksheet condition codes map to fixed ids. Any other code returns 0.
            Select Case ai_ItemX
                Case ppRpOtherItem.Payroll1 : Return 41
                Case ppRpOtherItem.DaysRemaining : Return 61
                Case ppRpOtherItem.Payroll2 : Return 6
                Case ppRpOtherItem.DaysSince : Return 60
                Case ppRpOtherItem.Week : Return 62
                Case ppRpOtherItem.Month : Return 63
                Case ppRpOtherItem.Quarter : Return 64
                Case ppRpOtherItem.AccumulatedLineBefore : Return 4
                Case ppRpOtherItem.Accumulated : Return 3
            End Select
        End If
    End Function
#End Region


End Class
