' Converts an open company database for the new program version. It runs fixed update routines,
' moves settings to new sections and keys, clears transaction data and notes, and stamps the
' program version. All methods go through the shared go_Company object, and the SQL statements run
' on its open Connection. PurgeData calls GetLastInvoice between clearing invoice items and
' clearing invoices, so the last invoice number and suffix survive as company settings after
' aInvoice is emptied.
Imports RenbeTix.Database

Public Class clsConNemesis_Company

    ''' <summary>
    ''' Runs each older cDbCompany update routine in the listed order on the company connection;
    ''' nothing here catches, so one that throws stops the rest and goes to the caller.
    ''' </summary>
    Friend Shared Sub ApplyOldUpdates()
        cDbCompany.Update_05_0031(go_Company.Connection)
        cDbCompany.Update_05_0033(go_Company.Connection)
        cDbCompany.Update_05_0051(go_Company.Connection)
        cDbCompany.Update_05_0102(go_Company.Connection)
        cDbCompany.Update_05_0102_SetEmployees(go_Company.Connection)
        cDbCompany.Update_05_0104(go_Company.Connection)
        cDbCompany.Update_05_0215(go_Company.Connection)
    End Sub

    ''' <summary>
    ''' Same pattern for the newer update routines, applied in the listed order.
    ''' </summary>
    Friend Shared Sub ApplyNewUpdates()
        cDbCompany.Update_06_0002(go_Company.Connection)
        cDbCompany.Update_06_0008(go_Company.Connection)
        cDbCompany.Update_06_0013(go_Company.Connection)
        cDbCompany.Update_06_0022(go_Company.Connection)
        cDbCompany.Update_06_0025(go_Company.Connection)
        cDbCompany.Update_06_0102(go_Company.Connection)
        cDbCompany.Update_06_0103(go_Company.Connection)
    End Sub

    ''' <summary>
    ''' Decides from ao_Converter.CoNotes whether the company memo keyed 'Notes' is kept. Copy keeps
    ''' it without asking, and StopAndAsk keeps it only when the user answers Yes. A No answer, or
    ''' any other CoNotes value, falls through to the delete.
    ''' </summary>
    Public Shared Sub Notes(ByVal ao_Converter As clsConverter)
        'this is not done in the general table update because it applies to both regular and multi-year
        If ao_Converter.CoNotes = SEnums.ppNotes.Copy Then
            'do nothing, they are copied
        ElseIf ao_Converter.CoNotes = SEnums.ppNotes.StopAndAsk AndAlso MessageBox.Show("Do you want to bring this company's notes forward to 2006?", "Company Notes", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
            'do nothing, they are brought forward
        Else
            'let's run the deletion statement
            Dim l_Com As New System.Data.OleDb.OleDbCommand
            l_Com.Connection = go_Company.Connection
            ' Removes only memo rows whose Key is exactly 'Notes'; other aCoMemo rows stay.
            l_Com.CommandText = "DELETE FROM aCoMemo WHERE [Key] = 'Notes'"
            l_Com.ExecuteNonQuery()
        End If
    End Sub

    ''' <summary>
    ''' Empties the multi-year and transaction tables in sequence. An OleDbException partway through
    ''' leaves the earlier tables cleared and the later ones untouched, and only shows a message.
    ''' Any other exception is rethrown to the caller.
    ''' </summary>
    Public Shared Sub PurgeData()
        Dim l_Com As New System.Data.OleDb.OleDbCommand
        l_Com.Connection = go_Company.Connection
        Try
            'multi-year
            l_Com.CommandText = "DELETE FROM aCoSettingYear"
            l_Com.ExecuteNonQuery()
            l_Com.CommandText = "DELETE FROM aCoMemoYear"
            l_Com.ExecuteNonQuery()
            'regular
            l_Com.CommandText = "DELETE FROM aPmt"
            l_Com.ExecuteNonQuery()
            l_Com.CommandText = "DELETE FROM aPy"
            l_Com.ExecuteNonQuery()
            l_Com.CommandText = "DELETE FROM aTm"
            l_Com.ExecuteNonQuery()
            ' Employees and aRc rows are deleted only where Status equals the dbeStatus value, so
            ' rows with any other status carry over.
            l_Com.CommandText = "DELETE FROM aEm WHERE Status = " & CStr(cDbCommon.cSearchType.dbeStatus)
            l_Com.ExecuteNonQuery()
            l_Com.CommandText = "DELETE FROM aPa"
            l_Com.ExecuteNonQuery()
            l_Com.CommandText = "DELETE FROM aRc WHERE Status = " & CStr(cDbCommon.cSearchType.dbeStatus)
            l_Com.ExecuteNonQuery()
            'invoices
            l_Com.CommandText = "DELETE FROM aInvoiceItem"
            l_Com.ExecuteNonQuery()
            'let's get the last invoice and invoice suffix
            'we are losing the
            'settings from linked clients because they are completely deleted
            GetLastInvoice()
            'then we can delete the invoices
            l_Com.CommandText = "DELETE FROM aInvoice"
            l_Com.ExecuteNonQuery()
        Catch ex As OleDb.OleDbException
            MessageBox.Show("Not all of the data could be cleared.  This may be because the database is corrupt.  You should consider using the repair function in the utility program and then trying to convert this company again.")
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Saves the invoice number and AddSuffix of the aInvoice row with the highest Id as settings
    ''' under Invoice Options. With an empty table the subquery matches no row and ExecuteScalar
    ''' returns Nothing, so both settings are saved as empty strings. ExecuteScalar is called again
    ''' for each test and for the read, so each query can run up to three times.
    ''' </summary>
    Public Shared Sub GetLastInvoice()
        'this has to be moved here because it gets deleted when the invoices and payments are purged
        Dim l_Com As New OleDb.OleDbCommand
        Dim ls_LastInvoice As String
        Dim ls_LastInvoiceSuffix As String
        l_Com.Connection = go_Company.Connection
        l_Com.CommandText = "SELECT InvoiceNumber FROM aInvoice WHERE Id =(Select Max(Id)as MaxId from aInvoice)"
        ' Tests DBNull as well as Nothing, because a row can exist whose InvoiceNumber column is
        ' null.
        If IsDBNull(l_Com.ExecuteScalar) OrElse IsNothing(l_Com.ExecuteScalar) Then
            ls_LastInvoice = String.Empty
        Else
            ls_LastInvoice = CStr(l_Com.ExecuteScalar)
        End If
        l_Com.CommandText = "SELECT AddSuffix FROM aInvoice WHERE Id =(Select Max(Id)as MaxId from aInvoice)"
        If IsDBNull(l_Com.ExecuteScalar) OrElse IsNothing(l_Com.ExecuteScalar) Then
            ls_LastInvoiceSuffix = String.Empty
        Else
            ls_LastInvoiceSuffix = CStr(l_Com.ExecuteScalar)
        End If
        go_Company.SaveSetting("Invoice Options", "Last Invoice Num", ls_LastInvoice)
        go_Company.SaveSetting("Invoice Options", "Last Invoice Suffix", ls_LastInvoiceSuffix)
    End Sub

    ''' <summary>
    ''' Moves company settings from old sections and keys to new ones. Each move reads the old value
    ''' with a default, saves it under the new name and deletes the old key. The old keys are gone
    ''' afterwards, so a second run would read the defaults and save them over the moved values; run
    ''' it once per company.
    ''' </summary>
    Public Shared Sub UpdateStructure()

        Dim ls_Setting As String
        Dim ls_CompanyType As String

        'Version 5.7.221
        'actually it was about here so let's update those changes
        'allow legal names in identification
        ls_Setting = go_Company.GetSetting("Federal", "Use Legal Name", "0")
        go_Company.SaveSetting("Identification", "Use Legal Name", ls_Setting)
        go_Company.DeleteSetting("Federal", "Use Legal Name")
        ls_Setting = go_Company.GetSetting("Federal", "Legal Name", "")
        go_Company.SaveSetting("Identification", "Legal Name", ls_Setting)
        go_Company.DeleteSetting("Federal", "Legal Name")
        ' The DBA name is always set from the current company name, replacing any earlier value.
        go_Company.SaveSetting("Identification", "DBA Name", go_Company.Name)
        'Company type
        ls_CompanyType = go_Company.GetSetting("Federal", "Company Type", "0")
        ' Maps the stored code to a cCompany.CompanyType value. '1' gives dbeSubYes and '2' gives
        ' dbeSubNo; '0', a missing setting or any other text gives dbeNotSub. The result
        ' overwrites the same key.
        If ls_CompanyType = "1" Then
            ls_Setting = cCompany.CompanyType.dbeSubYes
        ElseIf ls_CompanyType = "2" Then
            ls_Setting = cCompany.CompanyType.dbeSubNo
        Else
            ls_Setting = cCompany.CompanyType.dbeNotSub
        End If
        go_Company.SaveSetting("Federal", "Company Type", ls_Setting)

        'Version 5.7.244
        'new designee settings
        ls_Setting = go_Company.GetSetting("Report:TX_Form941", "Default Designee Name", "")
        go_Company.SaveSetting("3rd Party Designee", "Name", ls_Setting)
        go_Company.DeleteSetting("Report:TX_Form941", "Default Designee Name")
        ls_Setting = go_Company.GetSetting("Report:TX_Form941", "Default Designee Phone", "")
        go_Company.SaveSetting("3rd Party Designee", "Telephone", ls_Setting)
        go_Company.DeleteSetting("Report:TX_Form941", "Default Designee Phone")
        ls_Setting = go_Company.GetSetting("Report:TX_Form941", "Default Designee PIN", "")
        go_Company.SaveSetting("3rd Party Designee", "PIN", ls_Setting)
        go_Company.DeleteSetting("Report:TX_Form941", "Default Designee PIN")

        'Version 5.7.260
        'Paid preparer section
        ls_Setting = go_Company.GetSetting("Preparer", "Use Common", "0")
        go_Company.SaveSetting("Paid Preparer", "Use Common", ls_Setting)
        go_Company.DeleteSetting("Preparer", "Use Common")
        ls_Setting = go_Company.GetSetting("Preparer", "Preparer Name", "")
        go_Company.SaveSetting("Paid Preparer", "Name", ls_Setting)
        go_Company.DeleteSetting("Preparer", "Preparer Name")
        ls_Setting = go_Company.GetSetting("Preparer", "Preparer Title", "")
        go_Company.SaveSetting("Paid Preparer", "Title", ls_Setting)
        go_Company.DeleteSetting("Preparer", "Preparer Title")
        ls_Setting = go_Company.GetSetting("Preparer", "Preparer Self Employed", "0")
        go_Company.SaveSetting("Paid Preparer", "Self Employed", ls_Setting)
        go_Company.DeleteSetting("Preparer", "Preparer Self Employed")
        ls_Setting = go_Company.GetSetting("Preparer", "Preparer Firm", "")
        go_Company.SaveSetting("Paid Preparer", "Firm", ls_Setting)
        go_Company.DeleteSetting("Preparer", "Preparer Firm")
        ls_Setting = go_Company.GetSetting("Preparer", "Preparer Street1", "")
        go_Company.SaveSetting("Paid Preparer", "Street1", ls_Setting)
        go_Company.DeleteSetting("Preparer", "Preparer Street1")
        ls_Setting = go_Company.GetSetting("Preparer", "Preparer Street2", "")
        go_Company.SaveSetting("Paid Preparer", "Street2", ls_Setting)
        go_Company.DeleteSetting("Preparer", "Preparer Street2")
        ls_Setting = go_Company.GetSetting("Preparer", "Preparer City", "")
        go_Company.SaveSetting("Paid Preparer", "City", ls_Setting)
        go_Company.DeleteSetting("Preparer", "Preparer City")
        ls_Setting = go_Company.GetSetting("Preparer", "Preparer State", "")
        go_Company.SaveSetting("Paid Preparer", "State", ls_Setting)
        go_Company.DeleteSetting("Preparer", "Preparer State")
        ls_Setting = go_Company.GetSetting("Preparer", "Preparer PostalCode", "")
        go_Company.SaveSetting("Paid Preparer", "PostalCode", ls_Setting)
        go_Company.DeleteSetting("Preparer", "Preparer PostalCode")
        ls_Setting = go_Company.GetSetting("Preparer", "Preparer EIN", "")
        ' This key keeps its 'Preparer' prefix in the new section, unlike the other moved preparer
        ' keys.
        go_Company.SaveSetting("Paid Preparer", "Preparer EIN", ls_Setting)
        go_Company.DeleteSetting("Preparer", "Preparer EIN")
        ls_Setting = go_Company.GetSetting("Preparer", "Preparer SSN", "")
        go_Company.SaveSetting("Paid Preparer", "SSN", ls_Setting)
        go_Company.DeleteSetting("Preparer", "Preparer SSN")
        ls_Setting = go_Company.GetSetting("Preparer", "Preparer Telephone", "")
        go_Company.SaveSetting("Paid Preparer", "Telephone", ls_Setting)
        go_Company.DeleteSetting("Preparer", "Preparer Telephone")
        ls_Setting = go_Company.GetSetting("Preparer", "Preparer Fax", "")
        go_Company.SaveSetting("Paid Preparer", "Fax", ls_Setting)
        go_Company.DeleteSetting("Preparer", "Preparer Fax")
    End Sub

    ''' <summary>
    ''' Records the running program's version in the company's Identification settings.
    ''' </summary>
    Public Shared Sub FinalSettings()
        go_Company.SaveSetting("Identification", "Version", go_Program.Version)
    End Sub


End Class
