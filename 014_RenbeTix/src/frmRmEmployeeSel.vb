' Lists the employee data sets that the remote service holds for this company and lets the user
' turn one into a local employee record or delete it. FillEm fetches the list using the company's
' Remote GUID setting. It runs on load, and again on activation while cRm.UpdateEmFlag is set.
' Processing reads the selected set's XML, warns when its SSAN already exists in the local aEm
' table, builds and saves a clsEm, marks the set processed, and can then delete it from the
' service. Both action handlers read the set's Id back from the first column of the selected row.
Imports System.Xml
Imports RenbeTix.Support
Imports RenbeTix.VELRIVIK
Imports RenbeTix.N06_Db

Public Class frmRmEmployeeSel

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

    Private Sub frmRmEmployeeSel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim FormSignIn As New frmRmUserSignIn

        ' Creates a sign-in form only to take its picture for this form's header, then disposes
        ' that form.
        pic.Image = FormSignIn.pic.Image
        FormSignIn.Dispose()
        FillEm()
    End Sub

    Private Sub FillEm()
        Dim Dm As DataSet
        Dim Dt As DataTable
        Dim Dr As DataRow
        Dim Lvi As ListViewItem

        Try
            ' Throws, and lands in the Catch, when the Remote GUID setting is empty or not in GUID
            ' format.
            Dm = cRm.Service.EmSetList_GetByCoGUID(New Guid(gu_Core.Co.GetSetting("Identification", "Remote GUID", "")))
            Dt = Dm.Tables(0)
            lsvEm.Items.Clear()
            For Each Dr In Dt.Rows
                Lvi = New ListViewItem
                ' SubItems(0) is the item's own text, so the Id becomes the first column; the
                ' button handlers parse it back with CInt.
                Lvi.SubItems(0).Text = Dr.Item("Id")
                Lvi.SubItems.Add(Dr.Item("Name"))
                Lvi.SubItems.Add(cRm.AvailabilityAsString(Dr.Item("Availability")))
                Lvi.SubItems.Add(cRm.StatusAsString(Dr.Item("Status")))
                lsvEm.Items.Add(Lvi)
            Next
            ' Preselects the first row so the buttons act on a row without a click; an empty list
            ' leaves nothing for them to act on.
            If lsvEm.Items.Count > 0 Then
                lsvEm.Items(0).Selected = True
                btnEmProcess.Enabled = True
                btnEmDelete.Enabled = True
            Else
                btnEmProcess.Enabled = False
                btnEmDelete.Enabled = False
            End If
        Catch ex As Exception
            lsvEm.Items.Clear()
            btnEmProcess.Enabled = False
            btnEmDelete.Enabled = False
            MessageBox.Show("Unable to load the employee list." & vbCrLf & ex.Message, _
                            "Load Failed", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        Finally
            ' Runs even when the fetch fails, so Activated will not refetch until something sets
            ' UpdateEmFlag again. The Catch clears the list, disables the buttons and tells the
            ' user, for example when the Remote GUID setting is missing and New Guid throws.
            cRm.UpdateEmFlag = False
        End Try
	End Sub

    Private Sub frmRmEmployeeSel_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Refetches only when another part of the program has raised the flag, so switching back
        ' to this form does not call the service every time.
        If cRm.UpdateEmFlag Then
            FillEm()
        End If
    End Sub

    Private Sub btnEmProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmProcess.Click
        Dim EmId As Integer, CoId As Integer = CInt(go_Company.GetSetting("Employees", "Id Default", "0"))
        Dim State As String = go_Company.GetSetting("Address", "State", ""), EmNumber As String = ""
        Dim SetX As VELRIVIK.cEmSet, Em As clsEm
        Dim Dd As clsEmDD, DdX As clsEmDed
        Dim PopX As XmlNode
        Dim CmdX As OleDb.OleDbCommand, SSAN As String, TaxHistFlag As Boolean

        ' Works out the fallback number before any row is checked. For example, a last number "41"
        ' gives 41 + 1 = 42, and with padding to 6 digits that becomes "000042". A non-numeric
        ' last number is used unchanged, and with auto increment off the fallback stays "".
        If CBool(go_Company.GetSetting("Employees", "Auto Increment Em Number", "0")) Then
            EmNumber = go_Company.GetSetting("Employees", "Last Em Number", "0")
            If IsNumeric(EmNumber) Then
                EmNumber = CStr(CDbl(EmNumber) + 1.0#)
                If CBool(go_Company.GetSetting("Employees", "Auto Pad Em Number", "0")) Then
                    EmNumber = EmNumber.PadLeft(CInt(go_Company.GetSetting("Employees", "Digits in Em Number", "6")), "0"c)
                End If
            End If
        End If

        ' Returns quietly when no row is selected, even though the numbering settings have already
        ' been read.
        If lsvEm.SelectedItems.Count = 0 Then Exit Sub
        EmId = CInt(lsvEm.SelectedItems(0).SubItems(0).Text)
        SetX = cRm.Service.EmSet_GetById(EmId)

        '--- Check to see if SSAN Already exists.
        SSAN = SetX.XMLDoc.SelectSingleNode("//IdNumbers/SSAN").InnerText
        CmdX = New OleDb.OleDbCommand
        CmdX.Connection = go_Company.Connection

        ' OleDb binds parameters by position to the ? markers, so the name "SSAN" given below is
        ' not used for matching.
        CmdX.CommandText = "SELECT COUNT(*) FROM aEm WHERE SSAN = ? "
        CmdX.Parameters.AddWithValue("SSAN", SSAN)

        Dim Duplicate As Boolean = CInt(CmdX.ExecuteScalar) > 0
        CmdX.Dispose()

        If Duplicate Then

            ' Reuses the SSAN variable to hold the prompt text; the number has already been used
            ' by the query above.
            SSAN = "The social security number is already in another employee's setup. Do you want to add this employee anyway?"

            ' Button2 makes No the default, so pressing Enter cancels adding the duplicate.
            If System.Windows.Forms.MessageBox.Show(SSAN, _
                          "Duplicate Social Security Number", _
                          MessageBoxButtons.YesNo, _
                          MessageBoxIcon.Warning, _
                          MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub

        End If

        '--- Populate Basic Employee info
        Em = New clsEm(EmNumber, CoId, State)
        PopX = SetX.XMLDoc.SelectSingleNode("//Name")
        Em.Name.Prefix = PopX.SelectSingleNode("Prefix").InnerText
        Em.Name.First = PopX.SelectSingleNode("FirstName").InnerText
        Em.Name.Middle = PopX.SelectSingleNode("MiddleName").InnerText
        Em.Name.Last = PopX.SelectSingleNode("LastName").InnerText
        Em.Name.Suffix = PopX.SelectSingleNode("Suffix").InnerText
        ' Each Boolean flag in the XML is stored as one bit of Em.Switches through cGen.BitSetAs.
        ' Here SuffixOnCard goes to position 7, and the employment block below uses positions 4,
        ' 3, 6 and 5.
        TaxHistFlag = CBool(PopX.SelectSingleNode("SuffixOnCard").InnerText)
        Em.Switches = cGen.BitSetAs(Em.Switches, 7, TaxHistFlag)

        '--- Populate ID Numbers
        PopX = SetX.XMLDoc.SelectSingleNode("//IdNumbers")
        ' A blank or whitespace-only EmNumber in the set falls back to the number worked out at
        ' the top of the handler.
        If PopX.SelectSingleNode("EmNumber").InnerText.Trim.Length > 0 Then
            Em.EmNumber = PopX.SelectSingleNode("EmNumber").InnerText
        Else
            Em.EmNumber = EmNumber
        End If
        Em.SSAN = PopX.SelectSingleNode("SSAN").InnerText

        '--- Populate Address
        PopX = SetX.XMLDoc.SelectSingleNode("//Address")
        Em.Address.Street1 = PopX.SelectSingleNode("Street1").InnerText
        Em.Address.Street2 = PopX.SelectSingleNode("Street2").InnerText
        Em.Address.City = PopX.SelectSingleNode("City").InnerText
        Em.Address.State = PopX.SelectSingleNode("State").InnerText
        Em.Address.PostalCode = PopX.SelectSingleNode("PostalCode").InnerText

        '--- Populate Personal Data
        PopX = SetX.XMLDoc.SelectSingleNode("//PersonalData")
        ' CDate follows the current culture and throws on empty text, so every date element read
        ' in this handler must hold a parseable date.
        Em.DateOfBirth = CDate(PopX.SelectSingleNode("DateOfBirth").InnerText)
        Em.HomePhone = PopX.SelectSingleNode("HomeTelephone").InnerText
        Em.MobilePhone = PopX.SelectSingleNode("MobileTelephone").InnerText
        Em.EmergencyPhone = PopX.SelectSingleNode("EmergencyTelephone").InnerText
        Em.Sex = PopX.SelectSingleNode("Sex").InnerText
        Em.Race = PopX.SelectSingleNode("Race").InnerText
        Em.SpouseName = PopX.SelectSingleNode("Spouse").InnerText
        Em.ContactName = PopX.SelectSingleNode("Contact").InnerText
        Em.EMailAddress = PopX.SelectSingleNode("Email").InnerText

        '--- Populate Employment Data
        PopX = SetX.XMLDoc.SelectSingleNode("//Employment")
        Em.JobTitle = PopX.SelectSingleNode("JobTitle").InnerText
        Em.Badge = PopX.SelectSingleNode("Badge").InnerText
        Em.DateHired = CDate(PopX.SelectSingleNode("DateHired").InnerText)
        TaxHistFlag = CBool(PopX.SelectSingleNode("Statutory").InnerText)
        Em.Switches = cGen.BitSetAs(Em.Switches, 4, TaxHistFlag)
        TaxHistFlag = CBool(PopX.SelectSingleNode("Officer").InnerText)
        Em.Switches = cGen.BitSetAs(Em.Switches, 3, TaxHistFlag)
        TaxHistFlag = CBool(PopX.SelectSingleNode("Seasonal").InnerText)
        Em.Switches = cGen.BitSetAs(Em.Switches, 6, TaxHistFlag)
        TaxHistFlag = CBool(PopX.SelectSingleNode("Family").InnerText)
        Em.Switches = cGen.BitSetAs(Em.Switches, 5, TaxHistFlag)
        Em.Frequency = CInt(PopX.SelectSingleNode("Frequency").InnerText)

        '--- Populate Federal/State W Status
        PopX = SetX.XMLDoc.SelectSingleNode("//TaxStatus")
        ' Fills the withholding entries already present in Em.DedAL and adds none. Federal entries
        ' get the federal values. State entries are filled only when their TaxState equals the
        ' StateState text, so entries for other states keep their values.
        For Each DdX In Em.DedAL
            If DdX.Anchor = cEnum.DedAnchor.FederalWH Then
                DdX.MaritalStatus = CInt(PopX.SelectSingleNode("FederalFiling").InnerText)
                DdX.ExemptionsA = CInt(PopX.SelectSingleNode("FederalExemptions").InnerText)
            End If
            If DdX.Anchor = cEnum.DedAnchor.StateWH Then
                If DdX.TaxState = PopX.SelectSingleNode("StateState").InnerText Then
                    DdX.MaritalStatus = CInt(PopX.SelectSingleNode("StateFiling").InnerText)
                    DdX.ExemptionsA = CInt(PopX.SelectSingleNode("StateExemptionsA").InnerText)
                    DdX.ExemptionsB = CInt(PopX.SelectSingleNode("StateExemptionsB").InnerText)
                End If
            End If
        Next

        ' Adds one direct-deposit entry for each Account element; when there are none, Em.DDAL
        ' gets nothing from this loop.
        For Each PopX In SetX.XMLDoc.SelectNodes("//DirectDeposit/Account")
            Dd = New clsEmDD(0)
            Dd.ListPosition = CInt(PopX.SelectSingleNode("ListPosition").InnerText)
            Dd.BankACH = PopX.SelectSingleNode("BankACH").InnerText
            Dd.Account = PopX.SelectSingleNode("Account").InnerText
            Dd.Calculation = CInt(PopX.SelectSingleNode("Calculation").InnerText)
            Dd.Rate = CDec(PopX.SelectSingleNode("Rate").InnerText)
            ' Maps code 0 to savings debit, 1 to checking debit, 2 to savings credit and 3 to
            ' checking credit. Any other code leaves the TransactionCode that clsEmDD(0) gave it.
            Select Case CInt(PopX.SelectSingleNode("TransactionCode").InnerText)
                Case 0 : Dd.TransactionCode = cEnum.DDTransactionCode.SavingsDebit
                Case 2 : Dd.TransactionCode = cEnum.DDTransactionCode.SavingsCredit
                Case 1 : Dd.TransactionCode = cEnum.DDTransactionCode.CheckingDebit
                Case 3 : Dd.TransactionCode = cEnum.DDTransactionCode.CheckingCredit
            End Select
            Em.DDAL.Add(Dd)
        Next

        '--- Populate Retirement Data
        PopX = SetX.XMLDoc.SelectSingleNode("//Retirement")
        Em.RetireAccount = PopX.SelectSingleNode("Account").InnerText
        Em.RetireDateEligible = CDate(PopX.SelectSingleNode("Eligibility").InnerText)
        Em.RetireDateEnrollment = CDate(PopX.SelectSingleNode("Enrollment").InnerText)
        ' Converts LF line ends in the notes to CR LF.
        Em.Notes = SetX.XMLDoc.SelectSingleNode("//Notes/Text").InnerText.Replace(vbLf, vbCrLf)
        ' Saves before the remote status changes, so an exception here leaves the set's remote
        ' status as it was.
        Em.Save()

        ' Marks the set processed and locked by the processor, after the save and before asking
        ' whether to remove it.
        cRm.Service.EmSet_SetStatusAndAvailability(EmId, Status.Processed, Availability.LockedByProcessor)

        SSAN = lsvEm.SelectedItems(0).SubItems(1).Text
        SSAN &= " has been added to the list of employees. Do you want to remove this item from the new employee list?"
        ' The name comes from the second column of the row. Yes is the default here, because the
        ' employee has already been saved at this point.
        If System.Windows.Forms.MessageBox.Show(SSAN, _
                                                "New Employee Added", _
                                                MessageBoxButtons.YesNo, _
                                                MessageBoxIcon.Question, _
                                                MessageBoxDefaultButton.Button1) = DialogResult.Yes Then

            ' The initiator name is built from the current user's first and last names, with the
            ' middle and other parts left empty.
            SSAN = cGen.FormatName(cEnum.FormatName.ByFirstItialMiddleInitialLast, _
                                   cRm.CurrentUser.FirstName, _
                                   "", _
                                   cRm.CurrentUser.LastName, _
                                   "", "")

            If cRm.Service.EmSet_Delete(EmId, SSAN) = Result.Failed Then
                MessageBox.Show("Unable to delete the employee data", _
                                "Delete Failed", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
            Else
                ' The list is reloaded only after a successful delete; if the user answers No, the
                ' processed row stays shown until the next fetch.
                FillEm()
            End If
        End If
	End Sub

    Private Sub btnEmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmDelete.Click
        Dim Id As Integer, AvailabilityCode As Availability, Initiator As String

        If lsvEm.SelectedItems.Count = 0 Then Exit Sub
        Id = CInt(lsvEm.SelectedItems(0).SubItems(0).Text)

        AvailabilityCode = cRm.Service.EmSet_GetAvailability(Id)
        ' Refuses to delete when the availability is Unknown or LockedByClient; every other value
        ' continues to the delete.
        If AvailabilityCode = Availability.Unknown Or AvailabilityCode = Availability.LockedByClient Then
            MessageBox.Show("The employee data is not available for deleting.", _
                                  "Employee Data Set Locked", _
                                  MessageBoxButtons.OK, _
                                  MessageBoxIcon.Warning)
        Else
            ' Marks the set suspended and locked by the processor before the delete request.
            cRm.Service.EmSet_SetStatusAndAvailability(Id, Status.Suspended, Availability.LockedByProcessor)
            Initiator = cGen.FormatName(cEnum.FormatName.ByFirstItialMiddleInitialLast, _
                                        cRm.CurrentUser.FirstName, _
                                        "", _
                                        cRm.CurrentUser.LastName, _
                                        "", "")
            ' Only Result.OK counts as success; any other result shows the failure message and
            ' leaves the list as it is.
            If cRm.Service.EmSet_Delete(Id, Initiator) = Result.OK Then
                MessageBox.Show("The employee data set was successfully deleted.", _
                                          "Delete Data", _
                                          MessageBoxButtons.OK, _
                                          MessageBoxIcon.Warning)
                ' Reloads the list so the deleted row disappears and the buttons follow the new
                ' row count.
                FillEm()
            Else
                MessageBox.Show("The employee data set could not be deleted.", _
                                          "Delete Data", _
                                          MessageBoxButtons.OK, _
                                          MessageBoxIcon.Warning)
            End If
        End If
	End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
	End Sub


End Class
