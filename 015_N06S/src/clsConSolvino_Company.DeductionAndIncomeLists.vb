' Moves an older payroll company's tax deposit types, states, deductions and incomes into the
' current company database. Old rows are read over an OleDb connection, old settings come from the
' old company file, and the records are written through clsCoDpo, clsCoState, clsCoDed and
' clsCoInc objects. Deposit types, deductions and incomes are matched to an existing record by old
' anchor (and state, where given); when none matches, a new record is built from the old fields,
' and the old Id is kept in SId. DeductionList returns an array mapping old deduction Id to new
' deduction Id, which IncomeList needs in order to move deduction bits in income flags, so
' DeductionList must run first. Each method that takes the old connection opens it itself and
' closes it in Finally, so the connection must be passed in closed.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum_Solvino
Imports RenbeTix.Check
Imports RenbeTix.Database

Partial Friend Class clsConSolvino_Company
	
    ''' <summary>
    ''' For each old Tt row outside OR, finds or builds the new deposit type, copies payee, address,
    ''' memo and list position onto it, and saves it. It then copies two sort options from the old
    ''' company file. An error is shown in a message box and ends the row loop, but the sort options
    ''' are still copied afterward.
    ''' </summary>
    Public Shared Sub DepositTypeList(ByVal ao_Converter As clsConverter, _
                                    ByVal ao_OldCNN As OleDbConnection)

        'Solvino has a limited number of default company taxdeposit types
        'if company does not have a particular type, then convert from 
        'the old type and add it to the company.

        Try
            ' oCmd runs on the new company connection while oReader holds the old one, so two
            ' connections are in use at once inside the loop.
            Dim oCmd As New System.Data.OleDb.OleDbCommand
            oCmd.Connection = go_Company.Connection
            Dim oReader As System.Data.OleDb.OleDbDataReader
            Dim oCmd0 As System.Data.OleDb.OleDbCommand
            Dim loProgramMode As cEnum.ProgramMode
            Dim liId As Integer
            Dim liIdOld As Integer
            Dim loCoDpo As clsCoDpo
            Dim lsTaxState As String
            Dim lsText As String

            ' Open throws if the connection is already open; Finally closes it again.
            ao_OldCNN.Open()

            'old tax deposit types
            oCmd0 = New System.Data.OleDb.OleDbCommand
            oCmd0.Connection = ao_OldCNN
            oCmd0.CommandText = "SELECT * FROM Tt"

            oReader = oCmd0.ExecuteReader

            Do While oReader.Read

                liIdOld = oReader.Item("Id")

                lsTaxState = CStr(oReader.Item("TaxState"))

                'if state is OR, don't convert from UI deductions.
                If lsTaxState <> "OR" Then

                    ' Matches a deposit type already in the company by old anchor, accepting the
                    ' row's own state or the '**' and 'US' entries. ExecuteScalar gives the first
                    ' match's Id; with no match it gives Nothing, which CInt turns into 0.
                    oCmd.CommandText = "SELECT Id FROM aCoDpo WHERE " & _
                        "SAnchor=?" & _
                        " AND (TaxState = ?" & _
                        " OR TaxState = '**' OR TaxState = 'US')"
                    ' Clearing first stops parameters from earlier rows from piling up, since the
                    ' two ? marks bind by position.
                    oCmd.Parameters.Clear()
                    oCmd.Parameters.Add(New OleDbParameter("SAnchor", CInt(oReader.Item("Anchor"))))
                    oCmd.Parameters.Add(New OleDbParameter("TaxState", CStr(oReader.Item("TaxState"))))
                    liId = CInt(oCmd.ExecuteScalar)

                    ' Only a new record takes its kind, mode, title, anchors and state from the
                    ' old row; an existing one keeps them and gets only the fields below. Example:
                    ' old Mode 1 with TaxDed 2 gives a Computer-mode Tax type, while any other
                    ' Mode gives Manual and any other TaxDed gives Ded.
                    If liId = 0 Then
                        'doesn't exist so create new and get ID

                        If CInt(oReader.Item("Mode")) = 1 Then
                            loProgramMode = cEnum.ProgramMode.Computer
                        Else
                            loProgramMode = cEnum.ProgramMode.Manual
                        End If
                        If CInt(oReader.Item("TaxDed")) = 2 Then
                            loCoDpo = New clsCoDpo(cEnum.TaxDed.Tax, loProgramMode)
                        Else
                            loCoDpo = New clsCoDpo(cEnum.TaxDed.Ded, loProgramMode)
                        End If

                        'keep as much of old information as possible
                        loCoDpo.Title = CStr(oReader.Item("Title0"))
                        loCoDpo.SAnchor = CInt(oReader.Item("Anchor"))

                        'leave these as default values, as they more closely
                        'match the value stored in v6
                        loCoDpo.Anchor = 0
                        loCoDpo.TaxState = CStr(oReader.Item("TaxState"))

                    Else
                        loCoDpo = New clsCoDpo(liId)

                    End If
                    ' SId holds the old Tt Id on both new and existing records.
                    loCoDpo.SId = liIdOld


                    ' A null old checking account falls back to Id 1; otherwise the old account Id
                    ' is turned into a new one through cCkAct.GetId.
                    If IsDBNull(oReader.Item("IdCkAct")) Then
                        loCoDpo.IdCkAct = 1
                    Else
                        loCoDpo.IdCkAct = cCkAct.GetId(go_Company.Connection, CInt(oReader.Item("IdCkAct")))
                    End If
                    loCoDpo.Payee = CStr(oReader.Item("Payee"))
                    loCoDpo.Address.Street1 = CStr(oReader.Item("Address1"))
                    loCoDpo.Address.Street2 = CStr(oReader.Item("Address2"))
                    loCoDpo.Address.City = CStr(oReader.Item("City"))
                    loCoDpo.Address.State = CStr(oReader.Item("State"))
                    loCoDpo.Address.PostalCode = CStr(oReader.Item("ZipCode"))

                    ' An empty old country turns the country line off and blanks it; any text
                    ' turns it on.
                    lsText = CStr(oReader.Item("Country"))
                    If lsText.Length > 0 Then
                        loCoDpo.Address.IncludeCountry = True
                        loCoDpo.Address.Country = lsText
                    Else
                        loCoDpo.Address.IncludeCountry = False
                        loCoDpo.Address.Country = ""
                    End If

                    ' Memo follows the same rule: text sets option 1, while an empty memo sets
                    ' option 0 with a blank memo.
                    lsText = CStr(oReader.Item("Memo"))
                    If lsText.Length > 0 Then
                        loCoDpo.CheckMemoOption = 1
                        loCoDpo.CheckMemo = lsText
                    Else
                        loCoDpo.CheckMemoOption = 0
                        loCoDpo.CheckMemo = ""
                    End If

                    ' Deduction types are shifted by 1000 so they sort after tax types in one
                    ' list. For example, old Order 4 gives position 4 for a tax and 1004 for a
                    ' deduction.
                    If loCoDpo.TaxDed = cEnum.TaxDed.Tax Then
                        loCoDpo.ListPosition = CInt(oReader.Item("Order"))
                    Else
                        loCoDpo.ListPosition = CInt(oReader.Item("Order")) + 1000
                    End If

                    loCoDpo.Save()

                End If

            Loop
            oReader.Close()

        Catch ex As Exception
            MessageBox.Show(ex.ToString)

        Finally
            ' ConnectionState.Open is 1, so the old connection is closed only if it is open.
            If ao_OldCNN.State = 1 Then
                ao_OldCNN.Close()
            End If

        End Try

        ' "0" is the default when the old file has no value. The second setting is stored under
        ' the key "Deduction Payment Type Sort".
        Dim lsSort As String
        'get sort settings
        lsSort = fs_file_coRead("Sort Options", "Tax Deposit Type List", _
                                "0", ao_Converter.OLD_CFileName)
        go_Company.SaveSetting("Program", "Tax Deposit Type Sort", lsSort)
        lsSort = fs_file_coRead("Sort Options", "Deduction Deposit Type List", _
                                "0", ao_Converter.OLD_CFileName)
        go_Company.SaveSetting("Program", "Deduction Payment Type Sort", lsSort)


    End Sub

    ''' <summary>
    ''' Rebuilds the company's states from the old company file's numbered "State n" entries, which
    ''' run from 1 to "State count"; a count of 0 or a missing count adds nothing. Each kept state
    ''' is saved, and then its state taxes are added by abbreviation.
    ''' </summary>
    Public Shared Sub StateList(ByVal ao_Converter As clsConverter)

        Dim liCount As Integer
        liCount = CInt(fs_file_coRead("US State Setup", "State count", _
                                      "0", ao_Converter.OLD_CFileName))

        If liCount > 0 Then

            Dim liCntr As Integer
            Dim lsName As String
            Dim loState As clsCoState

            For liCntr = 1 To liCount
                lsName = fs_file_coRead("US State Setup", "State " & liCntr & " Name", _
                                        "", ao_Converter.OLD_CFileName)
                ' Deleted slots keep their number in the old file, so they are skipped rather than
                ' ending the loop. Only the first two characters are kept as the abbreviation, and
                ' Substring raises an exception out of StateList for a shorter name.
                If lsName <> "<DELETED>" Then
                    lsName = lsName.Substring(0, 2)

                    loState = New clsCoState
                    loState.Status = cEnum.Status.Active
                    loState.Abbreviation = lsName
                    loState.AccountWH = fs_file_coRead("US State Setup", "State " & liCntr & " Income Tax ID", "", ao_Converter.OLD_CFileName)
                    loState.AccountUI = fs_file_coRead("US State Setup", "State " & liCntr & " Unemployment Ins ID", "", ao_Converter.OLD_CFileName)
                    ' lsName is reused for the rounding option. An empty value becomes "0", so
                    ' CBool gives False, while "1" gives True.
                    lsName = fs_file_coRead("US State Setup", "State " & liCntr & " Rounding Option", "0", ao_Converter.OLD_CFileName)
                    If lsName = "" Then
                        lsName = "0"
                    End If
                    loState.Round = CBool(lsName)
                    loState.Save()

                    cDbCompany.AddStateTaxes(go_Company.Connection, _
                        loState.Abbreviation)
                End If
            Next liCntr


        End If

    End Sub

    ''' <summary>
    ''' Converts old CoDed rows into new deductions in two passes. The first pass finds or creates
    ''' each deduction and records old Id to new Id in the returned array. The second rewrites each
    ''' converted deduction's Flags so its bits point at new Ids. Slots stay 0 for old Ids that were
    ''' skipped or never saved, and index 0 is never filled.
    ''' </summary>
    Public Shared Function DeductionList(ByVal ao_OldCNN As OleDbConnection) As Integer()

        Dim loCmd As System.Data.OleDb.OleDbCommand
        Dim loCmd0 As System.Data.OleDb.OleDbCommand
        Dim loReader As System.Data.OleDb.OleDbDataReader

        Dim liId As Integer
        Dim liIdOld As Integer

        Dim lbIsBullet As Boolean
        ' Index is old deduction Id and value is new deduction Id; the array starts with one slot
        ' and grows as larger old Ids appear.
        Dim liIdCoDedNew(0) As Integer

        Dim loCoDed As clsCoDed
        Dim liReportCode As Integer
        Dim lsFlags As String
        Dim lsFlagsNew As String

        ' Any error ends the conversion with a message, and the partly filled array is still
        ' returned.
        Try

            loCmd = New System.Data.OleDb.OleDbCommand
            loCmd.Connection = go_Company.Connection
            ao_OldCNN.Open()

            'old deductions
            loCmd0 = New System.Data.OleDb.OleDbCommand
            loCmd0.Connection = ao_OldCNN
            loCmd0.CommandText = "SELECT * FROM CoDed"

            loReader = loCmd0.ExecuteReader

            'codeds:
            Do While loReader.Read

                'create new deductions, prepare array of iDs for flags field
                liIdOld = CInt(loReader.Item("Id"))
                ' Grows the array so liIdOld is a valid index. Starting at upper bound 0, old Id 1
                ' passes the test (1 > -1) and the array becomes 0 to 1; Ids below the current
                ' upper bound leave it as is.
                If liIdOld > liIdCoDedNew.GetUpperBound(0) - 1 Then
                    ReDim Preserve liIdCoDedNew(liIdOld)
                End If

                'if it is used on taxes or state updates, it is no longer needed.
                liReportCode = CInt(loReader.Item("ReportCode"))
                ' Bit 512 of the old report code marks deductions that are dropped; they get no
                ' new record, and their slot stays 0.
                If (liReportCode And 512) <> 512 Then

                    lbIsBullet = False
                    loCmd.CommandText = "SELECT Id FROM aCoDed WHERE " & _
                        "SAnchor=?" & _
                        " AND (TaxState = ?" & _
                        " OR TaxState = '**' OR TaxState = 'US')"
                    ' Parameters bind by position to the two ? marks, so SAnchor must be added
                    ' before TaxState.
                    loCmd.Parameters.Add(New OleDbParameter("SAnchor", CInt(loReader.Item("Anchor"))))
                    loCmd.Parameters.Add(New OleDbParameter("TaxState", CStr(loReader.Item("State"))))
                    liId = CInt(loCmd.ExecuteScalar)
                    ' Clearing right after the lookup leaves the command with no parameters for
                    ' the aCoDpoLine query below and for the next row's lookup.
                    loCmd.Parameters.Clear()

                    ' Only a deduction not yet in the company is built here, and the branches pick
                    ' its kind. Branches that set lbIsBullet build an object that is filled in but
                    ' never saved, so that old row adds no deduction and its slot stays 0.
                    If liId = 0 Then
                        'special hard coded stuff - when necessary
                        If CInt(loReader.Item("Anchor")) = ppDedAnchor.SUTA Then
                            loCoDed = New clsCoDed(cEnum.TaxDed.None)
                            'SUTA does not get added as deduction
                            loCoDed.IsLocalTax = False
                            lbIsBullet = True

                        ElseIf CInt(loReader.Item("Anchor")) = ppDedAnchor.SUTAIL Then
                            loCoDed = New clsCoDed(cEnum.TaxDed.None)
                            'SUTA does not get added as deduction
                            loCoDed.IsLocalTax = False
                            lbIsBullet = True

                        ElseIf CInt(loReader.Item("Anchor")) = ppDedAnchor.SUTADC Then
                            loCoDed = New clsCoDed(cEnum.TaxDed.None)
                            'SUTA does not get added as deduction
                            loCoDed.IsLocalTax = False
                            lbIsBullet = True

                        ElseIf CInt(loReader.Item("Anchor")) = ppDedAnchor.PAFUI Then
                            loCoDed = New clsCoDed(cEnum.TaxDed.None)
                            'SUTA does not get added as deduction
                            loCoDed.IsLocalTax = False
                            lbIsBullet = True

                        ElseIf CStr(loReader.Item("State")) = "VI" And _
                            (CInt(loReader.Item("Anchor")) = (ppDedAnchor.WH1) _
                            Or CInt(loReader.Item("Anchor")) = (ppDedAnchor.WH2) _
                            Or CInt(loReader.Item("Anchor")) = (ppDedAnchor.WH3)) Then
                            'special case for the virgin islands -
                            'they are set as taxes right now, but should be deductions
                            'this fix should just make the company record look correct.

                            loCoDed = New clsCoDed(cEnum.TaxDed.None)
                            loCoDed.IsLocalTax = False
                            lbIsBullet = True

                        ElseIf CInt(loReader.Item("TaxDed")) = 2 Then
                            'is a tax, therefore must not be a SUI or FUTA
                            loCoDed = New clsCoDed(cEnum.TaxDed.Tax)

                            'is the tax a federal or a local tax?
                            'federal taxes are anchors 1 to 99
                            'state taxes are anchors 100 to 199
                            'local taxes are anchors 201 to 299 (ppDA_US_IN_County and up)
                            If CInt(loReader.Item("Anchor")) > 200 And _
                                CInt(loReader.Item("Anchor")) <= 299 Then
                                ' Example: old anchor 250 is local, while anchors 200 and 300 are
                                ' not.
                                loCoDed.IsLocalTax = True
                            Else
                                loCoDed.IsLocalTax = False
                            End If

                        ElseIf CInt(loReader.Item("TaxDed")) = 3 Then
                            'is a company defined deduction
                            loCoDed = New clsCoDed(cEnum.TaxDed.Ded)
                            loCoDed.IsLocalTax = False

                        Else
                            ' Any TaxDed other than 2 or 3 that is not one of the special anchors
                            ' above is also left unsaved.
                            loCoDed = New clsCoDed(cEnum.TaxDed.None)
                            loCoDed.IsLocalTax = False
                            lbIsBullet = True

                        End If
                        loCoDed.Title = CStr(loReader.Item("Title0"))
                        loCoDed.Abbreviation = CStr(loReader.Item("Abbrev0"))
                        loCoDed.SAnchor = CInt(loReader.Item("Anchor"))

                        ' The old row's IdTt goes through clsCoDpo.GetId. The Id of the first
                        ' aCoDpoLine row with that IdCoDpo becomes the deduction's deposit line,
                        ' or 0 if there is no such row.
                        liId = CInt(loReader.Item("IdTt"))
                        liId = clsCoDpo.GetId(liId)
                        loCmd.CommandText = "SELECT Id FROM aCoDpoLine WHERE IdCoDpo = " & liId
                        liId = CInt(loCmd.ExecuteScalar)
                        loCoDed.IdCoDpoLine = liId

                        loCoDed.W2Code = CStr(loReader.Item("W2Code"))

                        ' Old EmCo 3 and 2 become combination and company payers; every other
                        ' value, including 1, means employee.
                        Select Case CInt(loReader.Item("EmCo"))
                            Case 3
                                loCoDed.Payer = cEnum.DedPayer.Combination
                            Case 2
                                loCoDed.Payer = cEnum.DedPayer.Company
                            Case Else
                                loCoDed.Payer = cEnum.DedPayer.Employee
                        End Select

                        ' Report code conversion is done only for new deductions; an existing one
                        ' keeps its own.
                        loCoDed.ReportCode = ConvertReportCode(liReportCode)

                        loCoDed.TaxEntityCode = CStr(loReader.Item("TaxEntityCode"))
                        loCoDed.TaxTypeCode = CStr(loReader.Item("TaxTypeCode"))

                    Else
                        ' An existing deduction keeps its kind, title, anchors, deposit line,
                        ' payer and codes. lbIsBullet stays False for it, so it is always updated
                        ' and saved.
                        loCoDed = New clsCoDed(liId)

                    End If

                    ' Only kept records get the old Id, list position, calculation and amounts,
                    ' are saved, and have their new Id stored at the old Id's index.
                    If Not lbIsBullet Then
                        loCoDed.SId = liIdOld

                        loCoDed.ListPosition = CInt(loReader.Item("Order"))
                        ' DedMethod takes the anchor as well as the method, because some old
                        ' methods map differently by anchor.
                        loCoDed.Calculation = DedMethod(CInt(loReader.Item("Method")), CInt(loReader.Item("Anchor")))
                        ' Old rates are numbered 1 to 4 and new ones 0 to 3, so each shifts down
                        ' by one: Rate1 goes into Rate0, and Rate4 into Rate3.
                        loCoDed.Rate0 = CDec(loReader.Item("Rate1"))
                        loCoDed.Rate1 = CDec(loReader.Item("Rate2"))
                        loCoDed.Rate2 = CDec(loReader.Item("Rate3"))
                        loCoDed.Rate3 = CDec(loReader.Item("Rate4"))
                        loCoDed.Basis = CDec(loReader.Item("Basis"))
                        loCoDed.Wagebase = CDec(loReader.Item("Wagebase"))
                        loCoDed.Save()

                        'store for flags field setup
                        liIdCoDedNew(liIdOld) = loCoDed.Id
                    End If

                End If

            Loop
            ' The first reader must be closed before loCmd0 runs again on the same old connection.
            loReader.Close()


            'set flags field on codeds
            loCmd0.CommandText = ("SELECT Id, Flags FROM CoDed")

            ' The second pass reads every old row again, including rows skipped in the first pass;
            ' a row changes something only if a saved deduction carries its old Id as SId.
            loReader = loCmd0.ExecuteReader

            'codeds:
            Do While loReader.Read

                lbIsBullet = False
                liIdOld = CInt(loReader.Item("Id"))
                lsFlags = CStr(loReader.Item("Flags"))
                loCmd.CommandText = "SELECT Id FROM aCoDed WHERE SId =" & liIdOld
                liId = CInt(loCmd.ExecuteScalar)

                ' the ideal of the IF is ... If we created the code dead in the step above then set the flags
                If liId > 0 Then
                    loCoDed = New clsCoDed(liId)

                    lsFlagsNew = loCoDed.Flags
                    ' liIdOld is reused as the loop index over every old Id that has a new Id. Bit
                    ' number old Id in the old flags decides bit number new Id in the new flags.
                    ' Example: if old Id 3 became new Id 17, a set old bit 3 sets new bit 17 and a
                    ' clear one resets it; bits for unconverted Ids keep what the new record held.
                    For liIdOld = 1 To CInt(liIdCoDedNew.GetLength(0) - 1)
                        If liIdCoDedNew(liIdOld) > 0 Then
                            If fb_spBitCheck(lsFlags, CShort(liIdOld)) Then
                                lsFlagsNew = cGen.BitSet(lsFlagsNew, liIdCoDedNew(liIdOld))
                            Else
                                lsFlagsNew = cGen.BitReset(lsFlagsNew, liIdCoDedNew(liIdOld))
                            End If
                        End If
                    Next liIdOld
                    loCoDed.Flags = lsFlagsNew
                    loCoDed.Save()
                End If

            Loop
            loReader.Close()

        Catch ex As Exception
            MessageBox.Show(ex.ToString)

        Finally
            If ao_OldCNN.State = 1 Then
                ao_OldCNN.Close()
            End If

        End Try

        Return liIdCoDedNew

    End Function

    ''' <summary>
    ''' Maps an old deduction method to a new calculation. Most methods map one to one, while
    ''' PercentGross, ScheduleD and AllReportingAgents also look at the old anchor.
    ''' </summary>
    Private Shared Function DedMethod(ByVal ae_Method As ppDedMethod, _
                               ByVal ae_OLDAnchor As ppDedAnchor) As cEnum.DedCalculation

        Dim liNewMethod As cEnum.DedCalculation

        Select Case ae_Method

            Case ppDedMethod.Flat
                liNewMethod = cEnum.DedCalculation.Flat


            Case ppDedMethod.PercentNet
                liNewMethod = cEnum.DedCalculation.PercentNet

            ' Percent of gross becomes the matching SUTA calculation for the SUIDC, SUIIL and SUI
            ' anchors, and basis wage for any other anchor.
            Case ppDedMethod.PercentGross
                Select Case ae_OLDAnchor
                    Case ppDedAnchor.SUIDC
                        liNewMethod = cEnum.DedCalculation.SUTADC

                    Case ppDedAnchor.SUIIL
                        liNewMethod = cEnum.DedCalculation.SUTAIL

                    Case ppDedAnchor.SUI
                        liNewMethod = cEnum.DedCalculation.SUTA

                    Case Else
                        liNewMethod = cEnum.DedCalculation.BasisWage
                End Select

            ' Compares the anchor's number, so every anchor from CkFIT through CkLIT inclusive
            ' takes the tax table calculation; other anchors keep ScheduleD.
            Case ppDedMethod.ScheduleD
                If CInt(ae_OLDAnchor) >= ppDedAnchor.CkFIT AndAlso _
                    CInt(ae_OLDAnchor) <= ppDedAnchor.CkLIT Then
                    liNewMethod = cEnum.DedCalculation.TaxTable
                Else
                    liNewMethod = cEnum.DedCalculation.ScheduleD
                End If

            Case ppDedMethod.BasisWage
                liNewMethod = cEnum.DedCalculation.BasisWage

            Case ppDedMethod.AvgWeight
                liNewMethod = cEnum.DedCalculation.AvgWeight

            Case ppDedMethod.Cumulative
                liNewMethod = cEnum.DedCalculation.Cumulative

            Case ppDedMethod.AllReportingAgents
                ' Only anchors NHW1 and NHW2 map to NHW; any other anchor with this method maps to
                ' NHD.
                If ae_OLDAnchor = ppDedAnchor.NHW1 Or ae_OLDAnchor = ppDedAnchor.NHW2 Then
                    liNewMethod = cEnum.DedCalculation.NHW
                Else
                    liNewMethod = cEnum.DedCalculation.NHD
                End If

            Case ppDedMethod.Vacation
                liNewMethod = cEnum.DedCalculation.Vacation

            Case ppDedMethod.William
                liNewMethod = cEnum.DedCalculation.William

            Case ppDedMethod.Flex
                liNewMethod = cEnum.DedCalculation.Flex

            Case ppDedMethod.GarnishRule
                liNewMethod = cEnum.DedCalculation.GarnishRule

            Case ppDedMethod.Fraction
                liNewMethod = cEnum.DedCalculation.Fraction

            Case ppDedMethod.EIC
                liNewMethod = cEnum.DedCalculation.EIC

            Case ppDedMethod.CARES
                liNewMethod = cEnum.DedCalculation.CARES

            Case ppDedMethod.EmployerMatch
                liNewMethod = cEnum.DedCalculation.EmployerMatch

            Case ppDedMethod.AmountByEmployee
                liNewMethod = cEnum.DedCalculation.AmountByEmployee

            Case ppDedMethod.PercentnetByEmployee
                liNewMethod = cEnum.DedCalculation.PercentNetByEmployee

            Case ppDedMethod.CARESHours
                'was passed from pmt hours to make sure it is a caresact.
                'this has been changed and it should not exist anymore.

                'keeping as a cares even though is not designed as one (request from company).
                liNewMethod = cEnum.DedCalculation.CARES

            ' The older product's EIC, piece, aggregate percent, Indiana county and Ohio school
            ' methods have other numbers in the new calculations, as its employees' deductions are
            ' converted; its Canadian methods have none.
            Case ppDedMethod.ppDM_US_EIC_Single : liNewMethod = cEnum.DedCalculation.EIC_Single
            Case ppDedMethod.ppDM_US_EIC_Married : liNewMethod = cEnum.DedCalculation.EIC_Married
            Case ppDedMethod.ppDM_US_EIC_Dual : liNewMethod = cEnum.DedCalculation.EIC_Dual
            Case ppDedMethod.ppDM_Piece : liNewMethod = cEnum.DedCalculation.Piece
            Case ppDedMethod.ppDM_AgPercent : liNewMethod = cEnum.DedCalculation.AgPercent
            Case ppDedMethod.ppDM_US_INCounty : liNewMethod = cEnum.DedCalculation.IN_County
            Case ppDedMethod.ppDM_US_OHSchool : liNewMethod = cEnum.DedCalculation.OH_School
            Case ppDedMethod.ppDM_CN_Fed, ppDedMethod.ppDM_CN_QC, ppDedMethod.ppDM_CN_CPP, ppDedMethod.ppDM_CN_QPP
                liNewMethod = cEnum.DedCalculation.NoCalc

            ' Other old methods keep their number, the new calculation's where old and new agree
            ' (federal, state, variable, fixed, match tips, hourly, annual, no calculation).
            Case Else
                ' CType keeps the numeric value, so such an old method becomes whichever new
                ' calculation has the same number.
                liNewMethod = CType(ae_Method, cEnum.DedCalculation)

        End Select

        Return liNewMethod

    End Function

    ''' <summary>
    ''' Converts old CoInc rows into new incomes and returns old income Id to new income Id in the
    ''' same array form as DeductionList. ai_IdCoDedNew, from DeductionList, is used to move each
    ''' income's deduction bits to new deduction Ids. The old overtime deduction's Id is looked up
    ''' first so that incomes not marked against it can be flagged NotInOvertime.
    ''' </summary>
    Public Shared Function IncomeList(ByVal ao_OldCNN As OleDbConnection, _
                                    ByVal ai_IdCoDedNew() As Integer) As Integer()

        Dim loCmd As System.Data.OleDb.OleDbCommand
        Dim loCmd0 As System.Data.OleDb.OleDbCommand
        Dim liCntr As Integer

        Dim loReader As System.Data.OleDb.OleDbDataReader

        Dim liIdOld As Integer
        Dim liId As Integer
        Dim lsSql As String
        Dim loCoInc As clsCoInc
        Dim lsNewFlags As String
        Dim lsFlags As String
        Dim liReportCode As Integer
        Dim liIdOLDOVTInc As Integer

        ' Index is old income Id and value is new income Id; the array starts with the single slot
        ' 0.
        Dim liIdCoInc() As Integer
        ReDim liIdCoInc(0)

        'ovt must be done first - getting id of this special income.
        Try

            ao_OldCNN.Open()

            ' Finds the old Id of the overtime deduction. Any failure in this block is ignored and
            ' leaves liIdOLDOVTInc at 0. The connection is opened and closed here, then opened
            ' again for the main read.
            lsSql = "SELECT Id FROM CoDed WHERE Anchor = " & CStr(ppDedAnchor.Overtime)
            loCmd = New System.Data.OleDb.OleDbCommand(lsSql, ao_OldCNN)

            liIdOLDOVTInc = CInt(loCmd.ExecuteScalar)

        Catch ex As Exception

        Finally
            If ao_OldCNN.State = 1 Then
                ao_OldCNN.Close()
            End If

        End Try

        Try
            ao_OldCNN.Open()

            lsSql = "SELECT * FROM CoInc"
            loCmd = New System.Data.OleDb.OleDbCommand(lsSql, ao_OldCNN)

            loReader = loCmd.ExecuteReader

            'incomes:
            Do While loReader.Read

                'see if correct id already exists.  If not, add new from resource.
                liReportCode = CInt(loReader.Item("ReportCode"))

                If (liReportCode And 512) <> 512 Then

                    'create new incomes, prepare array of iDs for flags field
                    liIdOld = CInt(loReader.Item("Id"))
                    ' Grows the array to exactly liIdOld when an old Id is past the upper bound;
                    ' old Id 5 with upper bound 2 gives an array 0 to 5.
                    If liIdOld > liIdCoInc.GetUpperBound(0) Then
                        ReDim Preserve liIdCoInc(liIdOld)
                    End If

                    ' Matches an existing income by old anchor only, with no state. Anchor 500 is
                    ' excluded, so an old row with anchor 500 always gets a new income.
                    lsSql = "SELECT Id FROM aCoInc WHERE SAnchor = ?" & _
                        " AND SAnchor <> 500"
                    ' A new command is made on the company connection for each row, while the
                    ' reader keeps the old connection busy.
                    loCmd0 = New System.Data.OleDb.OleDbCommand(lsSql, go_Company.Connection)
                    loCmd0.Parameters.Add(New OleDbParameter("SAnchor", CInt(loReader.Item("Anchor"))))
                    liId = CInt(loCmd0.ExecuteScalar)

                    ' New incomes take their title, abbreviation and anchor from the old row,
                    ' while existing ones keep their own. Both then get the old Id and every field
                    ' below, including the calculation and report code.
                    If liId = 0 Then
                        loCoInc = New clsCoInc
                        loCoInc.Title = CStr(loReader.Item("Title0"))
                        loCoInc.Abbreviation = CStr(loReader.Item("Abbrev0"))
                        loCoInc.SAnchor = CInt(loReader.Item("Anchor"))
                    Else
                        loCoInc = New clsCoInc(liId)
                    End If
                    loCoInc.SId = liIdOld

                    'load Method, Rate, Basis, ListPosition, W2Code props
                    loCoInc.Calculation = IncMethod(CInt(loReader.Item("Method")))
                    loCoInc.Rate = CDec(loReader.Item("Rate"))
                    loCoInc.Basis = CDec(loReader.Item("Basis"))
                    loCoInc.ListPosition = CInt(loReader.Item("Order"))
                    loCoInc.W2Code = CStr(loReader.Item("W2Code"))

                    'deal with bits
                    lsFlags = CStr(loReader.Item("Flags"))


                    ' The report code is set before the overtime check because that check ORs onto
                    ' it.
                    loCoInc.ReportCode = ConvertReportCode(liReportCode)

                    Try
                        ' An old income whose flags lack the overtime deduction's bit is marked
                        ' NotInOvertime. If the check throws, the mark is skipped and the report
                        ' code stays as converted.
                        If Not fb_spBitCheck(lsFlags, CShort(liIdOLDOVTInc)) Then
                            loCoInc.ReportCode = loCoInc.ReportCode Or cEnum.ReportCode.NotInOvertime
                        End If
                    Catch ex As Exception

                    End Try

                    lsNewFlags = loCoInc.Flags
                    ' Uses the same bit move as DeductionList: for each old deduction Id that has
                    ' a new Id, its bit in the old flags sets or resets the new Id's bit in the
                    ' income's flags.
                    For liCntr = 1 To ai_IdCoDedNew.GetLength(0) - 1
                        If ai_IdCoDedNew(liCntr) > 0 Then
                            If fb_spBitCheck(lsFlags, CShort(liCntr)) Then
                                lsNewFlags = cGen.BitSet(lsNewFlags, ai_IdCoDedNew(liCntr))
                            Else
                                lsNewFlags = cGen.BitReset(lsNewFlags, ai_IdCoDedNew(liCntr))
                            End If

                        End If
                    Next

                    loCoInc.Flags = lsNewFlags

                    loCoInc.Save()

                    ' Every converted income, new or existing, is recorded; rows with report bit
                    ' 512 leave their slot at 0.
                    liIdCoInc(liIdOld) = loCoInc.Id

                End If

            Loop


        Catch ex As Exception
            MessageBox.Show(ex.ToString)

        Finally
            If ao_OldCNN.State = 1 Then
                ao_OldCNN.Close()
            End If

        End Try

        ' After an error, the message is shown and the array is returned as filled so far.
        Return liIdCoInc

    End Function

    ''' <summary>
    ''' Maps an old income method to a new calculation; the older product's methods keep their
    ''' number, which is the new calculation's (hourly 1 to hourly not counted 7).
    ''' </summary>
    Private Shared Function IncMethod(ByVal ae_Method As ppIncMethod) As cEnum.IncCalculation

        Select Case ae_Method

            Case ppIncMethod.Flat
                IncMethod = cEnum.IncCalculation.Flat

            Case ppIncMethod.ByHours
                IncMethod = cEnum.IncCalculation.ByHours

            Case ppIncMethod.GrossMultiple
                IncMethod = cEnum.IncCalculation.GrossMultiple

            Case ppIncMethod.PercentBasePay
                IncMethod = cEnum.IncCalculation.PercentBasis

            Case ppIncMethod.PercentOfOvertime
                IncMethod = cEnum.IncCalculation.PercentFedOVT

            Case ppIncMethod.PercentbyClass
                IncMethod = cEnum.IncCalculation.PercentByAcct

            Case ppIncMethod.AmountByClass
                IncMethod = cEnum.IncCalculation.AmountByAcct

            Case Else
                IncMethod = CType(ae_Method, cEnum.IncCalculation)
        End Select

    End Function

    ''' <summary>
    ''' Builds the new report code bit by bit, starting from 0. Old bits 1, 2, 4, 8, 16, 32, 128,
    ''' 256 and 1024 each add one new flag, while bit 64, bit 512 and any higher bits add nothing.
    ''' Example: old 1 + 8 + 1024 = 1033 gives W2 Or DedPurch Or c401k.
    ''' </summary>
    Private Shared Function ConvertReportCode(ByVal ai_OldReportCode As Integer) As cEnum.ReportCode

        Dim liReportCode As cEnum.ReportCode

        If (ai_OldReportCode And 1) = 1 Then
            liReportCode = liReportCode Or cEnum.ReportCode.W2
        End If

        If (ai_OldReportCode And 2) = 2 Then
            liReportCode = liReportCode Or cEnum.ReportCode.NewHireReporting
        End If

        If (ai_OldReportCode And 4) = 4 Then
            liReportCode = liReportCode Or cEnum.ReportCode.PensionByEmp
        End If

        If (ai_OldReportCode And 8) = 8 Then
            liReportCode = liReportCode Or cEnum.ReportCode.DedPurch
        End If

        If (ai_OldReportCode And 16) = 16 Then
            liReportCode = liReportCode Or cEnum.ReportCode.PensionLiability
        End If

        If (ai_OldReportCode And 32) = 32 Then
            liReportCode = liReportCode Or cEnum.ReportCode.SUIBase
        End If

        If (ai_OldReportCode And 128) = 128 Then
            liReportCode = liReportCode Or cEnum.ReportCode.OVouts
        End If

        If (ai_OldReportCode And 256) = 256 Then
            liReportCode = liReportCode Or cEnum.ReportCode.AskOverOvertime
        End If

        If (ai_OldReportCode And 1024) = 1024 Then
            liReportCode = liReportCode Or cEnum.ReportCode.c401k
        End If

        Return liReportCode

    End Function


End Class
