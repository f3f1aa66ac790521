' Writes the pays of a date range on one checking account to an OFX (SGML) file that Quicken can
' import, and records the outcome in a shared export log. DoExport reads its settings from the
' clsEx object, resets the log, writes the fixed header and sign-on blocks, then writes one
' STMTTRN per qualifying pay, flagging each one as exported. ShowReport only renders that shared
' log, so it reflects whichever DoExport ran last in the process.
Imports RenbeTix.Support

Public Class clsEx_Quicken_QFX

    ''' <summary>
    ''' Shared between DoExport, which fills it, and ShowReport, which reads it, so each export
    ''' replaces the previous export's results.
    ''' </summary>
    Private Shared mu_Log As clsRpMC_ExLog.ExLogType

#Region " Export "

    ''' <summary>
    ''' Errors raised inside the Try are stored in the log as an Exception result instead of
    ''' reaching the caller.
    ''' </summary>
    Friend Shared Sub DoExport(ByVal ao_Ex As clsEx, _
                               ByVal ad_DateStart As Date, ByVal ad_DateEnd As Date)

        Dim li_IdCkAct As Integer
        Dim li_NameFormat As cEnum.FormatName
        Dim lb_IncludeAll As Boolean

        'Settings
        li_IdCkAct = CType(ao_Ex.GetSetting("Checking Account", "1"), Integer)
        li_NameFormat = CType(ao_Ex.GetSetting("Name Format", CStr(4)), cEnum.FormatName)
        ' The stored setting is a string, so VB converts "0" to False and "1" to True; by default,
        ' pays already flagged as exported are left out.
        lb_IncludeAll = CType(ao_Ex.GetSetting("Include All Items", "0"), Boolean)

        Dim lo_cmd As New OleDb.OleDbCommand
        lo_cmd.Connection = go_Company.Connection

        'Initialize Log
        mu_Log.ExportName = "Export to: " & ao_Ex.Title
        mu_Log.DateStart = ad_DateStart
        mu_Log.DateEnd = ad_DateEnd
        mu_Log.IdCkAct = li_IdCkAct

        ' All four log sections are reset, but this export fills only the pay section, so tax,
        ' deduction and the Pa section stay inactive with zero counts.
        mu_Log.IsPyActive = False
        mu_Log.PyCount = 0
        mu_Log.PySkipped = 0

        mu_Log.IsPmtTaxActive = False
        mu_Log.PmtTaxCount = 0
        mu_Log.PmtTaxSkipped = 0

        mu_Log.IsPmtDedActive = False
        mu_Log.PmtDedCount = 0
        mu_Log.PmtDedSkipped = 0

        mu_Log.IsPaActive = False
        mu_Log.PaCount = 0
        mu_Log.PaSkipped = 0

        ' Cleared here so that the list copied into the log in the Finally block holds only this
        ' run's entries.
        ao_Ex.MissingAccountAL.Clear()

        Dim Writer As System.IO.StreamWriter = Nothing

        Try

            'Export
            Dim ls_FileName As String = ao_Ex.GetSetting("Export File", "")
            ' Opening the writer this way overwrites any existing file at that path; an empty or
            ' invalid path throws and is logged by the general Catch.
            Writer = New System.IO.StreamWriter(ls_FileName)


            'HEADER
            Writer.WriteLine("OFXHEADER:100")
            Writer.WriteLine("DATA:OFXSGML")
            Writer.WriteLine("VERSION:102")
            Writer.WriteLine("SECURITY:NONE")
            Writer.WriteLine("ENCODING:USASCII")
            Writer.WriteLine("CHARSET:1252")
            Writer.WriteLine("COMPRESSION:NONE")
            Writer.WriteLine("OLDFILEUID:NONE")
            Writer.WriteLine("NEWFILEUID:NONE")
            ' The blank line ends the OFX 1.x header and separates it from the SGML body.
            Writer.WriteLine("")

            'General

            'General ISO codes: USD (US Dollar)

            'MAIN DATA BLOCK
            Writer.WriteLine("<OFX>")

            'SIGN-ON
            Writer.WriteLine("<SIGNONMSGSRSV1>")
            Writer.WriteLine("<SONRS>")
            Writer.WriteLine("<STATUS>")
            Writer.WriteLine("<CODE>0")
            Writer.WriteLine("<SEVERITY>INFO")
            Writer.WriteLine("</STATUS>")
            Writer.WriteLine("<DTSERVER>" & Format(Now, "yyyyMMddHHmmss"))
            Writer.WriteLine("<LANGUAGE>ENG")
            Writer.WriteLine("<FI>")
            Writer.WriteLine("<ORG>RENBETIX PAYROLL PLUS")
            Writer.WriteLine("<FID>12345")
            Writer.WriteLine("</FI>")
            Writer.WriteLine("<INTU.BID>12345")
            Writer.WriteLine("<INTU.USERID>12345")
            Writer.WriteLine("</SONRS>")
            Writer.WriteLine("</SIGNONMSGSRSV1>")


            'BANK STATEMENT RESPONSE TRANSACTIONS
            Writer.WriteLine("<BANKMSGSRSV1>")
            Writer.WriteLine("<STMTTRNRS>")
            Writer.WriteLine("<TRNUID>0")
            Writer.WriteLine("<STATUS>")
            Writer.WriteLine("<CODE>0")
            Writer.WriteLine("<SEVERITY>INFO")
            Writer.WriteLine("</STATUS>")
            Writer.WriteLine("<STMTRS>")

            'ISO codes of monetary values - CURDEF
            Writer.WriteLine("<CURDEF>USD")

            'BANKACCTFROM BLOCK 

            Dim lo_CkAct As New RenbeTix.Check.cCkAct(go_Company.Connection, li_IdCkAct)
            Writer.WriteLine("<BANKACCTFROM>")
            Writer.WriteLine("<BANKID>" & lo_CkAct.BankACH)
            Writer.WriteLine("<ACCTID>" & lo_CkAct.Account)
            Writer.WriteLine("<ACCTTYPE>CHECKING")
            Writer.WriteLine("</BANKACCTFROM>")

            Writer.WriteLine("<BANKTRANLIST>")
            ' Both bounds get a fixed 120000 (noon) time, the same form each DTPOSTED uses below.
            Writer.WriteLine("<DTSTART>" & Format(ad_DateStart, "yyyyMMdd") & "120000")
            Writer.WriteLine("<DTEND>" & Format(ad_DateEnd, "yyyyMMdd") & "120000")

            ' The period's pays written on the checking account, in employee list order, as the
            ' Quicken export reads them.
            lo_cmd.CommandText = "SELECT aPy.Id FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm " & _
              "WHERE PayDate BETWEEN ? AND ? AND aPy.IdCkAct = ? AND aPy.Status = ? ORDER BY aEm.ListPosition"
            ' OleDb binds parameters by position, not by name, so these must be added in the order
            ' of the ? marks: start, end, account, status.
            lo_cmd.Parameters.AddWithValue("@DateStart", ad_DateStart)
            lo_cmd.Parameters.AddWithValue("@DateEnd", ad_DateEnd)
            lo_cmd.Parameters.AddWithValue("@IdCkAct", li_IdCkAct)
            lo_cmd.Parameters.AddWithValue("@Status", CInt(cEnum.Status.Active))
            Dim lo_DT As New DataTable
            Dim lo_DA As New OleDb.OleDbDataAdapter(lo_cmd)
            lo_DA.Fill(lo_DT)
            ' Set only after the query has filled the table, so a failed query leaves the pay
            ' section marked inactive in the report.
            mu_Log.IsPyActive = True

            For Each lo_Row As DataRow In lo_DT.Rows
                Dim lo_Py As New clsPy(CInt(lo_Row.Item("Id")), False)
                ' With IncludeAll False, a pay whose HasExported bit is set goes to PySkipped;
                ' with IncludeAll True, the same pay is written again and counted in PyCount.
                If lb_IncludeAll Or Not cGen.BitCheck(lo_Py.Switches, cEnum.PySwitches.HasExported) Then
                    mu_Log.PyCount += 1
                    Dim lo_Em As New clsEm(lo_Py.IdEm, False)

                    'STMTTRN BLOCK
                    Writer.WriteLine("<STMTTRN>")

                    'Add transaction
                    Writer.WriteLine("<TRNTYPE>CHECK")

                    '<DTPOSTED>YYYYMMDD120000
                    Writer.WriteLine("<DTPOSTED>" & Format(lo_Py.PayDate, "yyyyMMdd") & "120000")

                    '<TRNAMT>-123.45
                    Writer.WriteLine("<TRNAMT>-" & Format(lo_Py.NetPay, "0.00"))

                    ' The pay Id gives each transaction a stable FITID, which OFX importers use to
                    ' recognise a transaction they have already seen.
                    Writer.WriteLine("<FITID>" & lo_Py.Id)
                    ' CHECKNUM is written only when the check number is zero or greater.
                    If lo_Py.CheckNumber >= 0 Then Writer.WriteLine("<CHECKNUM>" & lo_Py.CheckNumber)

                    Writer.WriteLine("<NAME>" & lo_Em.Name.FormattedAs(li_NameFormat))
                    Writer.WriteLine("</STMTTRN>")
                    ' The flag is set as each pay is written, so if a later step fails, the pays
                    ' written before it are already marked as exported.
                    lo_Py.ThrowSwitch(cEnum.PySwitches.HasExported, True)
                Else
                    mu_Log.PySkipped += 1
                End If
            Next
            Writer.WriteLine("</BANKTRANLIST>")
            Writer.WriteLine("</STMTRS>")
            Writer.WriteLine("</STMTTRNRS>")
            Writer.WriteLine("</BANKMSGSRSV1>")

            Writer.WriteLine("</OFX>")


            Writer.Close()

            ' A run that skipped every pay also counts as Nothing, because only written pays
            ' increase PyCount.
            If mu_Log.PyCount = 0 Then
                mu_Log.Result = cEnumB.ExResult.[Nothing]
                mu_Log.Reason = "There was nothing found to export."
            Else
                mu_Log.Result = cEnumB.ExResult.Successful
                mu_Log.Reason = ""
            End If

        Catch ex As System.IO.IOException

            mu_Log.Result = cEnumB.ExResult.Exception
            mu_Log.Reason = ex.Message

        Catch ex As Exception

            mu_Log.Result = cEnumB.ExResult.Exception
            mu_Log.Reason = ex.Message

        Finally

            If Writer IsNot Nothing Then Writer.Close()

            'Add Missing Accounts
            mu_Log.MissingAL = ao_Ex.MissingAccountAL

        End Try


    End Sub

#End Region

#Region " Report "

    Public Shared Sub ShowReport()

        ' The report is built from the shared log, so it shows the results of the last DoExport
        ' call.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpEx_Log, "**", 0, Nothing)
        go_RpController.Generate(mu_Log)
        go_RpController.Display()
    End Sub

#End Region

End Class
