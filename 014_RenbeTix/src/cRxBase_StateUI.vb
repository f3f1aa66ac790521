' Supplies the employee and tax data that state unemployment reports add to their XML.
' Base_StateUI_FillEmList queries the employees paid through the state's UI deduction within the
' report period and caches them in a private list. Base_StateUI_XML_NumberOfEmployees reads that
' cache, so it must run after the fill. It counts employees, and female employees, for each month
' of the quarter. Base_StateUI_XML_UIData writes the rate, wage base, wages and tax of the state's
' unemployment deduction from the accumulated bu_Addup totals. Each XML method appends one element
' under the report's root.
Imports Microsoft.VisualBasic
Imports RenbeTix.Support

Friend MustInherit Class cRxBase_StateUI
    Inherits cRxBase_Form

    ''' <summary>
    ''' Filled by Base_StateUI_FillEmList and replaced on each call; it stays Nothing until the
    ''' first fill, and the employee count method cannot iterate it before then.
    ''' </summary>
    Private mo_EmItemAL As ArrayList

    ''' <summary>
    ''' Each row is stored boxed in the ArrayList, so For Each hands back a copy of the stored
    ''' value.
    ''' </summary>
    Private Structure EmItemType
        Public IdEm As Integer
        Public Prefix As String
        Public FirstName As String
        Public MiddleName As String
        Public LastName As String
        Public Suffix As String
        Public SSAN As String
        Public Sex As String
        Public MonthlyEmployment As String
        Public Switches As String
    End Structure

#Region " Routines for Verifing Data Fields in Form "
    Protected Sub Base_StateUI_XML_NumberOfEmployees()
        Dim vi_Month1 As Integer
        Dim vi_Month2 As Integer
        Dim vi_Month3 As Integer

        Dim vi_EmployedMonth1 As Integer = 0
        Dim vi_EmployedMonth2 As Integer = 0
        Dim vi_EmployedMonth3 As Integer = 0

        Dim vi_FemaleEmployedMonth1 As Integer = 0
        Dim vi_FemaleEmployedMonth2 As Integer = 0
        Dim vi_FemaleEmployedMonth3 As Integer = 0

        Dim vo_El As Xml.XmlElement
        Dim vo_Elc As Xml.XmlElement

#Region " Count all the Employed this Quarter "
        ' First Month Employed = bi_Quarter * 3 + 1
        ' Second Month Employed = bi_Quarter * 3 + 2
        ' Third Month Employed = bi_Quarter * 3 + 3

        vi_Month1 = Me.bi_Quarter * 3 + 1
        ' Months are numbered from a quarter index: bi_Quarter 0 gives months 1, 2 and 3, and
        ' bi_Quarter 1 gives months 4, 5 and 6. Each month number is then tested against an
        ' employee's MonthlyEmployment value.
        vi_Month2 = Me.bi_Quarter * 3 + 2
        vi_Month3 = Me.bi_Quarter * 3 + 3

        ' An employee counts once in each month whose flag is set, and also in that month's female
        ' count when Sex is exactly "F".
        For Each vo_EmItem As EmItemType In mo_EmItemAL
            If cGen.BitCheck(vo_EmItem.MonthlyEmployment, vi_Month1) Then
                vi_EmployedMonth1 += 1
                If vo_EmItem.Sex = "F" Then
                    vi_FemaleEmployedMonth1 += 1
                End If
            End If
            If cGen.BitCheck(vo_EmItem.MonthlyEmployment, vi_Month2) Then
                vi_EmployedMonth2 += 1
                If vo_EmItem.Sex = "F" Then
                    vi_FemaleEmployedMonth2 += 1
                End If
            End If

            If cGen.BitCheck(vo_EmItem.MonthlyEmployment, vi_Month3) Then
                vi_EmployedMonth3 += 1
                If vo_EmItem.Sex = "F" Then
                    vi_FemaleEmployedMonth3 += 1
                End If
            End If
        Next vo_EmItem
#End Region

        'Create a new element node.
        vo_El = bo_RpXML.CreateElement("EmployeeCount")

        vo_Elc = bo_RpXML.CreateElement("Month1")
        vo_Elc.InnerText = CStr(vi_EmployedMonth1)
        vo_El.AppendChild(vo_Elc)

        vo_Elc = bo_RpXML.CreateElement("Month1Female")
        vo_Elc.InnerText = CStr(vi_FemaleEmployedMonth1)
        vo_El.AppendChild(vo_Elc)

        vo_Elc = bo_RpXML.CreateElement("Month2")
        vo_Elc.InnerText = CStr(vi_EmployedMonth2)
        vo_El.AppendChild(vo_Elc)

        vo_Elc = bo_RpXML.CreateElement("Month2Female")
        vo_Elc.InnerText = CStr(vi_FemaleEmployedMonth2)
        vo_El.AppendChild(vo_Elc)

        vo_Elc = bo_RpXML.CreateElement("Month3")
        vo_Elc.InnerText = CStr(vi_EmployedMonth3)
        vo_El.AppendChild(vo_Elc)

        vo_Elc = bo_RpXML.CreateElement("Month3Female")
        vo_Elc.InnerText = CStr(vi_FemaleEmployedMonth3)
        vo_El.AppendChild(vo_Elc)

        vo_Elc = bo_RpXML.CreateElement("Total")
        ' Total adds the three monthly counts, so an employee counted in several months adds once
        ' per month. For example, one employee flagged in months 1 and 2 and another flagged in
        ' month 2 give Month1 1, Month2 2, Month3 0 and Total 3.
        vo_Elc.InnerText = CStr(vi_EmployedMonth1 + vi_EmployedMonth2 + vi_EmployedMonth3)
        vo_El.AppendChild(vo_Elc)


        'Add the element to the document.
        bo_RpXML.DocumentElement.AppendChild(vo_El)

    End Sub

    ''' <summary>
    ''' All six figures come from the accumulated totals of the state's unemployment-tax deduction,
    ''' looked up by its anchor and bs_State.
    ''' </summary>
    Protected Sub Base_StateUI_XML_UIData()
        Dim vi_Ded As Integer
        Dim vo_El As Xml.XmlElement
        Dim vo_Elc As Xml.XmlElement

        ' Must add mandated Ded to file 
        vi_Ded = clsCoDed.GetId(cEnum.DedAnchor.UnemploymentTax, bs_State)

        'Create a new element node.
        vo_El = bo_RpXML.CreateElement("UIData")

        vo_Elc = bo_RpXML.CreateElement("UI_Rate")
        ' The rate keeps at least two and up to six decimals: 0.034 prints as 0.034 and 2.7 as
        ' 2.70.
        vo_Elc.InnerText = Format$(bu_Addup.DedData(vi_Ded).Rate, "0.00####")
        vo_El.AppendChild(vo_Elc)

        vo_Elc = bo_RpXML.CreateElement("UI_Wagebase")
        vo_Elc.InnerText = Format$(bu_Addup.DedData(vi_Ded).Wagebase, "0.00")
        vo_El.AppendChild(vo_Elc)

        vo_Elc = bo_RpXML.CreateElement("UI_SubjectWages")
        vo_Elc.InnerText = Format$(bu_Addup.DedData(vi_Ded).Subject, "0.00")
        vo_El.AppendChild(vo_Elc)

        vo_Elc = bo_RpXML.CreateElement("UI_ExcessWages")
        ' Excess wages are the subject wages above the taxable amount. For example, subject
        ' 50000.00 with taxable 42000.00 gives 8000.00.
        vo_Elc.InnerText = Format$(bu_Addup.DedData(vi_Ded).Subject - bu_Addup.DedData(vi_Ded).Pot, "0.00")
        vo_El.AppendChild(vo_Elc)

        vo_Elc = bo_RpXML.CreateElement("UI_TaxableWages")
        vo_Elc.InnerText = Format$(bu_Addup.DedData(vi_Ded).Pot, "0.00")
        vo_El.AppendChild(vo_Elc)

        vo_Elc = bo_RpXML.CreateElement("UI_TaxDue")
        vo_Elc.InnerText = Format$(bu_Addup.DedData(vi_Ded).Amount, "0.00")
        vo_El.AppendChild(vo_Elc)


        'Add the element to the document.
        bo_RpXML.DocumentElement.AppendChild(vo_El)

    End Sub

    ''' <summary>
    ''' An employee is selected once (DISTINCT) if any pay record with Included status has a
    ''' deduction row for the chosen deduction ids. The matching employees are loaded into
    ''' mo_EmItemAL in the order the query gives.
    ''' </summary>
    Protected Sub Base_StateUI_FillEmList()
        Dim vo_DR As OleDb.OleDbDataReader
        Dim vx_UIe As Integer
        Dim vx_UI As Integer
        Dim vx_WHe As Integer
        Dim vx_WH As Integer
        Dim vx_AT As Integer

        Dim vo_EmItem As EmItemType

        ' For New Jersey the employer unemployment deduction is chosen; every other state uses the
        ' unemployment-tax deduction.
        If be_Identifier = cEnumR.RpIdentifier.State_UI_NewJersey Then
            vx_UIe = clsCoDed.GetId(cEnum.DedAnchor.Unemployment_Employer, bs_State)
        Else
            vx_UIe = clsCoDed.GetId(cEnum.DedAnchor.UnemploymentTax, bs_State)
        End If

        ' Hawaii and Louisiana also count the employee unemployment deduction. Its hook id is read
        ' straight from aCoDed by anchor and tax state, with single quotes doubled so the state
        ' code cannot end the SQL literal.
        If be_Identifier = cEnumR.RpIdentifier.State_UI_Hawaii _
            OrElse be_Identifier = cEnumR.RpIdentifier.State_UI_Louisiana Then
            gu_Core.Co.Cmd.CommandText = "SELECT IdHook FROM aCoDed " & _
             "WHERE Anchor = " & cEnum.DedAnchor.Unemployment_Employee _
             & " AND TaxState = '" & Replace(bs_State, "'", "''") & "'"
            vx_UI = gu_Core.Co.Cmd.ExecuteScalar
        End If

        ' Get all emoloyees that worked this entity in the period
        ' This is for 1st, 2nd or 3rd Quarter

        If Me.be_Identifier = cEnumR.RpIdentifier.State_UI_Hawaii _
            Or be_Identifier = cEnumR.RpIdentifier.State_UI_Louisiana Then

            ' Database table 
            gu_Core.Co.Cmd.CommandText = "SELECT DISTINCT " _
            & "aEm.Id, Prefix, LastName, FirstName, MiddleName, Suffix, " _
            & "SSAN, Sex, MonthlyEmployment, aEm.Switches, aEm.ListPosition " _
            & "FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm) " _
            & "INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy " _
            & "WHERE aPy.Status = " & PyStatus.Included _
            & " AND aPy.PayDate BETWEEN " & DTCHAR & bd_DateStart.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & DTCHAR _
            & " AND " & DTCHAR & bd_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & DTCHAR _
            & " AND (aPyDed.IdCoDed = " & vx_UIe _
            & " OR aPyDed.IdCoDed = " & vx_UI & ")" _
            & " ORDER BY aEm.ListPosition"


        ElseIf be_Identifier = cEnumR.RpIdentifier.State_UI_Texas _
            AndAlso bi_Quarter = 3 Then

            ' For Texas with bi_Quarter 3, the query has no PayDate range, so pay records from any
            ' date qualify, and it matches the five deduction ids held in the vx_ variables.
            gu_Core.Co.Cmd.CommandText = "SELECT DISTINCT " _
            & "aEm.Id, Prefix, LastName, FirstName, MiddleName, Suffix, " _
            & "SSAN, Sex, MonthlyEmployment, aEm.Switches, aEm.ListPosition " _
            & "FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm) " _
            & "INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy " _
            & "WHERE aPy.Status = " & PyStatus.Included _
            & " AND (aPyDed.IdCoDed = " & vx_UIe _
            & " OR aPyDed.IdCoDed = " & vx_UI _
            & " OR aPyDEd.IdCoDEd = " & vx_WHe _
            & " OR aPyDEd.IdCoDEd = " & vx_WH _
            & " OR aPyDEd.IdCoDEd = " & vx_AT & ")" _
             & " ORDER BY aEm.ListPosition"


        ElseIf Me.be_Identifier = cEnumR.RpIdentifier.State_UI_Indiana Then
            ' Indiana uses only the UI deduction and sorts by SSAN instead of the list position
            ' used by the other queries.
            gu_Core.Co.Cmd.CommandText = "SELECT DISTINCT " _
           & "aEm.Id, Prefix, LastName, FirstName, MiddleName, Suffix, " _
           & "SSAN, Sex, MonthlyEmployment, aEm.Switches, aEm.ListPosition " _
           & "FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm) " _
           & "INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy " _
           & "WHERE aPy.Status = " & PyStatus.Included _
           & " AND aPy.PayDate BETWEEN " & DTCHAR & bd_DateStart.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & DTCHAR _
           & " AND " & DTCHAR & bd_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & DTCHAR _
           & " AND aPyDed.IdCoDed = " & vx_UIe _
           & " ORDER BY aEm.SSAN"

        Else
            ' The default case requires a PayDate between the period's start and end, with both
            ' dates written in invariant culture inside DTCHAR delimiters, so the SQL text does
            ' not depend on the machine's locale.
            gu_Core.Co.Cmd.CommandText = "SELECT DISTINCT " _
            & "aEm.Id, Prefix, LastName, FirstName, MiddleName, Suffix, " _
            & "SSAN, Sex, MonthlyEmployment, aEm.Switches, aEm.ListPosition " _
            & "FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm) " _
            & "INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy " _
            & "WHERE aPy.Status = " & PyStatus.Included _
            & " AND aPy.PayDate BETWEEN " & DTCHAR & bd_DateStart.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & DTCHAR _
            & " AND " & DTCHAR & bd_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & DTCHAR _
            & " AND aPyDed.IdCoDed = " & vx_UIe _
            & " ORDER BY aEm.ListPosition"

        End If

        ' The reader is opened before the Try, and the Finally closes it even if a row fails to
        ' load.
        vo_DR = gu_Core.Co.Cmd.ExecuteReader
        Try

        'Dimension Emlist
        mo_EmItemAL = New ArrayList

        'Establish flags for weeks employed
        While vo_DR.Read
            ' A fresh structure for each row keeps values from an earlier row out of the new item
            ' before it is added.
            vo_EmItem = New EmItemType
            vo_EmItem.IdEm = vo_DR.Item("Id")
            vo_EmItem.FirstName = vo_DR.Item("FirstName")
            vo_EmItem.MiddleName = vo_DR.Item("MiddleName")
            vo_EmItem.LastName = vo_DR.Item("LastName")
            vo_EmItem.Suffix = vo_DR.Item("Suffix")
            vo_EmItem.SSAN = vo_DR.Item("SSAN")
            vo_EmItem.Sex = vo_DR.Item("Sex")
            vo_EmItem.MonthlyEmployment = vo_DR.Item("MonthlyEmployment")
            vo_EmItem.Switches = vo_DR.Item("Switches")
            mo_EmItemAL.Add(vo_EmItem)
        End While

        Finally
            ' Closing here frees the shared command's connection for the next query.
            vo_DR.Close()
        End Try
    End Sub
#End Region

End Class
