' A Windows form that lists active employees, runs a payroll calculation for each selected one,
' and posts the results as an XML payroll document with a cPySet header through cRm.Service. On
' load it restores the pay, begin and end dates and the title from company settings, then Fill
' loads the employee list. Post checks the pay-date year, then builds the Header, Options, an
' optional Departments section and PayrollRecords, one record per selected employee, before
' calling PySet_PostNew. Every close of the form, including Cancel and a successful post, pops one
' entry off gu_Core.FormStack.
Imports RenbeTix.VELRIVIK

Public Class frmRmPayrollAdd
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Creates a frmRmUserSignIn only to copy its picture into this form, then disposes it without
    ''' ever showing it.
    ''' </summary>
    Private Sub frmRmPayrollAdd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim dlg As New frmRmUserSignIn

        pic.Image = dlg.pic.Image
        dlg.Dispose()

        ' The default date keeps today's month and day but uses the program year; with program
        ' year 2023 on 5 March it is 03/05/2023, and on 29 February DateSerial rolls a non-leap
        ' year over to 1 March.
        Dim dtm As Date = DateSerial(CInt(go_Program.Year), Month(Today), Microsoft.VisualBasic.Day(Today))

        ' A stored setting wins over the default; the stored text is converted implicitly to the
        ' picker's Date value, so it must be parseable as a date.
        dtpPayDate.Value = gu_Core.Co.GetSetting("Payroll", "Pay Date", Format(dtm, "MM/dd/yyyy"))
        dtpBeginDate.Value = gu_Core.Co.GetSetting("Payroll", "Begin Date", Format(dtm, "MM/dd/yyyy"))
        dtpEndDate.Value = gu_Core.Co.GetSetting("Payroll", "End Date", Format(dtm, "MM/dd/yyyy"))
        ' Title is the only one of these four values that btnOK saves back, so the dates fall back
        ' to whatever the Payroll settings already hold on the next open.
        txtTitle.Text = gu_Core.Co.GetSetting("Payroll", "Remote Title", "Regular Payroll")

        ' Fill runs last so the list is built after the pickers are set.
        Me.Fill()

    End Sub

    Private Sub frmRmDataPyNew_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        gu_Core.FormStack.Pop()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Places the selector 300 pixels right of and 100 pixels below the main form's top-left corner
    ''' and hands it the link label and the employee list; the created object is not kept by this
    ''' form.
    ''' </summary>
    Private Sub lnkSelect_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelect.LinkClicked

        Dim pt As New Point

        pt.X = fMain.Left + 300
        pt.Y = fMain.Top + 100

        Dim dlg As New clsSpSelect(Me.lnkSelect, Me.lst, pt, Support.cEnum.ProgramMode.Remote)

    End Sub

    ''' <summary>
    ''' Loads employees into lst through the shared gu_Core.Co.Cmd; the reader is closed before the
    ''' method ends so the shared command can be reused by btnOK.
    ''' </summary>
    Private Sub Fill()

        Dim drEm As OleDb.OleDbDataReader
        Dim dtm As Date = Me.dtpPayDate.Value

        ' Only rows with Status 1 are listed, in ListPosition order, which also fixes the order of
        ' records in the posted document.
        gu_Core.Co.Cmd.CommandText = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix, SSAN, EmNumber FROM aEm WHERE Status =" & 1 & _
            " ORDER BY ListPosition"

        drEm = gu_Core.Co.Cmd.ExecuteReader

        Me.lst.DisplayMember = "Display"

        Do While drEm.Read

            Dim iId As Integer = CInt(drEm("Id"))
            ' CStr throws on a database null, so every name column must hold a value for the loop
            ' to finish.
            Dim sName As String = Support.cGen.FormatName(gu_Core.Co.NameFormat, CStr(drEm("FirstName")), CStr(drEm("MiddleName")), CStr(drEm("LastName")), CStr(drEm("Prefix")), CStr(drEm("Suffix")))

            ' The item's Id is what btnOK later uses to calculate payroll, and its Display text
            ' becomes the record's Name.
            Me.lst.Items.Add(New cListItem(sName, CStr(drEm("SSAN")), CStr(drEm("EmNumber")), iId, 0))

        Loop

        drEm.Close()

        ' "Remote Select All" defaults to "1", which CBool turns into True, so all employees start
        ' selected; selecting them raises SelectedIndexChanged, which enables Post.
        If Me.lst.Items.Count > 0 AndAlso CBool(gu_Core.Co.GetSetting("Payroll", "Remote Select All", "1")) Then

            For i As Integer = 0 To Me.lst.Items.Count - 1
                Me.lst.SetSelected(i, True)
            Next

        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPost.Click

        ' The pay date must fall in the program year; with year 2024, a pay date of 2023-12-29 is
        ' refused and focus returns to the picker with nothing posted.
        If Year(Me.dtpPayDate.Value) <> CInt(gu_Core.Pg.Year) Then

            MessageBox.Show("The pay date must be in " & gu_Core.Pg.Year, "Invalid Date", MessageBoxButtons.OK, MessageBoxIcon.Error)

            dtpPayDate.Focus()

        Else

            Cursor.Current = Cursors.WaitCursor

            ' The progress range is the number of selected employees, and ProgressUpdate is fed
            ' the zero-based loop index.
            fMain.ProgressStart("Posting Data", Me.lst.SelectedItems.Count)

            gu_Core.Co.SaveSetting("Payroll", "Remote Title", Me.txtTitle.Text)

            Dim dtBeginDate As Date = Me.dtpBeginDate.Value
            Dim dtEndDate As Date = Me.dtpEndDate.Value
            ' These two settings decide which leave entries reach the document; both default to
            ' "1", meaning include.
            Dim bIncludeLeaveEarned As Boolean = CBool(gu_Core.Co.GetSetting("Payroll", "Remote Include Leave Earned", "1"))
            Dim bIncludeLeaveUsed As Boolean = CBool(gu_Core.Co.GetSetting("Payroll", "Remote Include Leave Used", "1"))

            Dim oPySet As New cPySet

            With oPySet
                ' The Remote GUID setting must hold a well-formed GUID string, otherwise the Guid
                ' constructor throws here before any XML is built.
                .CoGUID = New Guid(gu_Core.Co.GetSetting("Identification", "Remote GUID", ""))
                .CoName = gu_Core.Co.Name
                .CustomerNo = cRm.CurrentUser.CustomerNo
                .PayDate = Me.dtpPayDate.Value
                .Title = Me.txtTitle.Text
                .Availability = VELRIVIK.Availability.Unlocked
                .Status = VELRIVIK.Status.ReadyForEdit
            End With

            Dim xmlPyDoc As New Xml.XmlDocument

            ' The root keeps its own fixed Title element, separate from the Header Title that
            ' carries the user's text.
            xmlPyDoc.LoadXml("<Payroll><Title>Remote Payroll</Title></Payroll>")

            Dim newXmlDeclaration As Xml.XmlDeclaration = xmlPyDoc.CreateXmlDeclaration("1.0", Nothing, Nothing)

            Dim xmlRootElement As Xml.XmlElement = xmlPyDoc.DocumentElement

            ' Putting the declaration before the root makes the saved document start with a
            ' version 1.0 XML declaration.
            xmlPyDoc.InsertBefore(newXmlDeclaration, xmlRootElement)

            '' Header

            Dim xmlSection As Xml.XmlElement = xmlPyDoc.CreateElement("Header")

            Dim xmlData As Xml.XmlElement

            Dim dtm As Date = Me.dtpPayDate.Value

            xmlData = xmlPyDoc.CreateElement("PayDate")
            ' All dates in the document use yyyy-MM-dd, so 15 March 2024 becomes 2024-03-15.
            xmlData.InnerText = Format(dtm, "yyyy-MM-dd")
            xmlSection.AppendChild(xmlData)

            dtm = Me.dtpPayDate.Value

            xmlData = xmlPyDoc.CreateElement("BeginDate")
            xmlData.InnerText = Format(Me.dtpBeginDate.Value, "yyyy-MM-dd")
            xmlSection.AppendChild(xmlData)

            dtm = Me.dtpPayDate.Value

            xmlData = xmlPyDoc.CreateElement("EndDate")
            xmlData.InnerText = Format(Me.dtpEndDate.Value, "yyyy-MM-dd")
            xmlSection.AppendChild(xmlData)

            xmlData = xmlPyDoc.CreateElement("Title")
            xmlData.InnerText = Me.txtTitle.Text
            xmlSection.AppendChild(xmlData)

            xmlRootElement.AppendChild(xmlSection)

            '' Payroll Options

            xmlSection = xmlPyDoc.CreateElement("Options")

            xmlData = xmlPyDoc.CreateElement("IncludeBeginDate")
            ' The include flags are copied as raw setting text, so these usually read "1", while
            ' IncludeDepartments below is written through CStr(Boolean) and reads "True" or
            ' "False".
            xmlData.InnerText = gu_Core.Co.GetSetting("Payroll", "Remote Include Begin Date", "1")
            xmlSection.AppendChild(xmlData)

            xmlData = xmlPyDoc.CreateElement("IncludeEndDate")
            xmlData.InnerText = gu_Core.Co.GetSetting("Payroll", "Remote Include End Date", "1")
            xmlSection.AppendChild(xmlData)

            xmlData = xmlPyDoc.CreateElement("IncludeDepartments")
            Dim bIncludeDepartments As Boolean

            ' Departments are included only when the program has the Departments feature and the
            ' setting is true; in any other case the flag is False and no Departments section is
            ' written.
            If gu_Core.Pg.Feature(Support.cEnumB.ProgramFeature.Departments) = True Then

                If CBool(gu_Core.Co.GetSetting("Payroll", "Remote Include Departments", "1")) Then
                    bIncludeDepartments = True
                    xmlData.InnerText = CStr(True)
                Else
                    bIncludeDepartments = False
                    xmlData.InnerText = CStr(False)
                End If

            Else

                bIncludeDepartments = False
                xmlData.InnerText = CStr(False)

            End If

            xmlSection.AppendChild(xmlData)

            xmlRootElement.AppendChild(xmlSection)

            '' Department data

            If bIncludeDepartments Then

                xmlSection = xmlPyDoc.CreateElement("Departments")

                ' Reuses the shared command for active departments in ListPosition order; the
                ' reader is closed before the record loop starts.
                gu_Core.Co.Cmd.CommandText = "SELECT Id, Title FROM aDp" & _
                    " WHERE Status = " & 1 & _
                    " ORDER BY ListPosition"

                Dim drDp As OleDb.OleDbDataReader = gu_Core.Co.Cmd.ExecuteReader
                Dim xmlDpItem As Xml.XmlElement

                Do Until drDp.Read = False

                    xmlDpItem = xmlPyDoc.CreateElement("Department")

                    xmlData = xmlPyDoc.CreateElement("IdDp")
                    xmlData.InnerText = CStr(drDp("Id"))
                    xmlDpItem.AppendChild(xmlData)

                    xmlData = xmlPyDoc.CreateElement("Title")
                    xmlData.InnerText = CStr(drDp("Title"))
                    xmlDpItem.AppendChild(xmlData)

                    xmlSection.AppendChild(xmlDpItem)

                Loop

                drDp.Close()

                xmlRootElement.AppendChild(xmlSection)

            End If

            '' Payroll Records

            Dim xmlRecord As Xml.XmlElement
            xmlSection = xmlPyDoc.CreateElement("PayrollRecords")

            Dim clsPy As clsPy

            Dim iEm As Integer
            ' iCn counts appended records and ends equal to the selected count; it is only used in
            ' the success message.
            Dim iCn As Integer = 0

            ' Records follow the order of lst.SelectedItems, and each pass updates the progress
            ' bar before calculating.
            For i As Integer = 0 To Me.lst.SelectedItems.Count - 1

                fMain.ProgressUpdate(i, "")

                xmlRecord = xmlPyDoc.CreateElement("Record")

                iEm = CType(lst.SelectedItems(i), cListItem).Id

                ' Each employee gets a fresh clsPy for the pay date and the picked period; IdDp,
                ' PayByJob and the income, leave and deduction lists below are read after
                ' Calculate(True).
                clsPy = New clsPy(dtm, dtBeginDate, dtEndDate, iEm)

                clsPy.Calculate(True)

                '' Employee Master

                xmlData = xmlPyDoc.CreateElement("IdEm")
                xmlData.InnerText = CStr(iEm)
                xmlRecord.AppendChild(xmlData)

                ' Skip, Terminate, TermDate and TermReason are written with the same fixed values
                ' in every record, regardless of the calculation.
                xmlData = xmlPyDoc.CreateElement("Skip")
                xmlData.InnerText = CStr(False)
                xmlRecord.AppendChild(xmlData)

                xmlData = xmlPyDoc.CreateElement("Terminate")
                xmlData.InnerText = CStr(False)
                xmlRecord.AppendChild(xmlData)

                xmlData = xmlPyDoc.CreateElement("TermDate")
                xmlData.InnerText = Format(New Date(1753, 1, 1), "yyyy-MM-dd")
                xmlRecord.AppendChild(xmlData)

                xmlData = xmlPyDoc.CreateElement("TermReason")
                xmlData.InnerText = ""
                xmlRecord.AppendChild(xmlData)

                '' Department

                xmlData = xmlPyDoc.CreateElement("IdDp")
                xmlData.InnerText = CStr(clsPy.IdDp)
                xmlRecord.AppendChild(xmlData)

                '' Job

                xmlData = xmlPyDoc.CreateElement("PayByJob")
                xmlData.InnerText = CStr(clsPy.PayByJob)
                xmlRecord.AppendChild(xmlData)

                '' Name

                xmlData = xmlPyDoc.CreateElement("Name")
                ' The name comes from the list's display text, already formatted with the company
                ' NameFormat in Fill.
                xmlData.InnerText = CType(lst.SelectedItems(i), cListItem).Display
                xmlRecord.AppendChild(xmlData)

                xmlData = xmlPyDoc.CreateElement("BeginDate")
                xmlData.InnerText = Format(dtBeginDate, "yyyy-MM-dd")
                xmlRecord.AppendChild(xmlData)

                xmlData = xmlPyDoc.CreateElement("EndDate")
                xmlData.InnerText = Format(dtEndDate, "yyyy-MM-dd")
                xmlRecord.AppendChild(xmlData)

                xmlData = xmlPyDoc.CreateElement("Notes")
                xmlData.InnerText = ""
                xmlRecord.AppendChild(xmlData)

                '' Income

                Dim clsInc As clsPyInc
                Dim xmlInc As Xml.XmlElement

                ' Every income item from the calculation is written, without filtering.
                For Each clsInc In clsPy.IncAL

                    xmlInc = xmlPyDoc.CreateElement("Inc")

                    xmlData = xmlPyDoc.CreateElement("IdCoInc")
                    xmlData.InnerText = CStr(clsInc.IdCoInc)
                    xmlInc.AppendChild(xmlData)

                    xmlData = xmlPyDoc.CreateElement("Title")
                    xmlData.InnerText = clsInc.Title
                    xmlInc.AppendChild(xmlData)

                    xmlData = xmlPyDoc.CreateElement("Abbreviation")
                    xmlData.InnerText = clsInc.Abbreviation
                    xmlInc.AppendChild(xmlData)

                    xmlData = xmlPyDoc.CreateElement("Calculation")
                    xmlData.InnerText = CStr(clsInc.Calculation)
                    xmlInc.AppendChild(xmlData)

                    xmlData = xmlPyDoc.CreateElement("Hours")
                    xmlData.InnerText = CStr(clsInc.Hours)
                    xmlInc.AppendChild(xmlData)

                    xmlData = xmlPyDoc.CreateElement("Rate")
                    xmlData.InnerText = CStr(clsInc.Rate)
                    xmlInc.AppendChild(xmlData)

                    xmlData = xmlPyDoc.CreateElement("Amount")
                    xmlData.InnerText = CStr(clsInc.Amount)
                    xmlInc.AppendChild(xmlData)

                    xmlRecord.AppendChild(xmlInc)

                Next

                '' Leave

                Dim clsLv As clsPyLv
                Dim xmlLv As Xml.XmlElement

                For Each clsLv In clsPy.LvAL

                    ' A leave entry is written only when it is earned or accrued and earned leave
                    ' is included, or when it is used and used leave is included; any other
                    ' UseEarn value is never written.
                    If bIncludeLeaveEarned AndAlso clsLv.UseEarn = Support.cEnum.LvUseEarn.EarnedAccrued Then

                        xmlLv = xmlPyDoc.CreateElement("Lv")

                        xmlData = xmlPyDoc.CreateElement("IdCoLv")
                        xmlData.InnerText = CStr(clsLv.IdCoLv)
                        xmlLv.AppendChild(xmlData)

                        xmlData = xmlPyDoc.CreateElement("Title")
                        xmlData.InnerText = clsLv.Title
                        xmlLv.AppendChild(xmlData)

                        xmlData = xmlPyDoc.CreateElement("Abbreviation")
                        xmlData.InnerText = clsLv.Abbreviation
                        xmlLv.AppendChild(xmlData)

                        xmlData = xmlPyDoc.CreateElement("UseEarn")
                        ' UseEarn is written as its numeric byte value, not as the enum name.
                        xmlData.InnerText = CStr(CByte(clsLv.UseEarn))
                        xmlLv.AppendChild(xmlData)

                        xmlData = xmlPyDoc.CreateElement("Calculation")
                        xmlData.InnerText = CStr(clsLv.Calculation)
                        xmlLv.AppendChild(xmlData)

                        xmlData = xmlPyDoc.CreateElement("Amount")
                        xmlData.InnerText = CStr(clsLv.Amount)
                        xmlLv.AppendChild(xmlData)

                        xmlRecord.AppendChild(xmlLv)

                    ElseIf bIncludeLeaveUsed AndAlso clsLv.UseEarn = Support.cEnum.LvUseEarn.Used Then

                        xmlLv = xmlPyDoc.CreateElement("Lv")

                        xmlData = xmlPyDoc.CreateElement("IdCoLv")
                        xmlData.InnerText = CStr(clsLv.IdCoLv)
                        xmlLv.AppendChild(xmlData)

                        xmlData = xmlPyDoc.CreateElement("Title")
                        xmlData.InnerText = clsLv.Title
                        xmlLv.AppendChild(xmlData)

                        xmlData = xmlPyDoc.CreateElement("Abbreviation")
                        xmlData.InnerText = clsLv.Abbreviation
                        xmlLv.AppendChild(xmlData)

                        xmlData = xmlPyDoc.CreateElement("UseEarn")
                        xmlData.InnerText = CStr(CByte(clsLv.UseEarn))
                        xmlLv.AppendChild(xmlData)

                        xmlData = xmlPyDoc.CreateElement("Calculation")
                        xmlData.InnerText = CStr(clsLv.Calculation)
                        xmlLv.AppendChild(xmlData)

                        ' Only used-leave entries carry their own BeginDate and EndDate.
                        xmlData = xmlPyDoc.CreateElement("BeginDate")
                        xmlData.InnerText = Format(clsLv.BeginDate, "yyyy-MM-dd")
                        xmlLv.AppendChild(xmlData)

                        xmlData = xmlPyDoc.CreateElement("EndDate")
                        xmlData.InnerText = Format(clsLv.EndDate, "yyyy-MM-dd")
                        xmlLv.AppendChild(xmlData)

                        xmlData = xmlPyDoc.CreateElement("Amount")
                        xmlData.InnerText = CStr(clsLv.Amount)
                        xmlLv.AppendChild(xmlData)

                        xmlRecord.AppendChild(xmlLv)

                    End If

                Next

                '' Deductions

                Dim clsDed As clsPyDed
                Dim xmlDed As Xml.XmlElement

                For Each clsDed In clsPy.DedAL

                    ' Only deductions whose Calculation is 5 are written; all others are left out
                    ' of the record.
                    If clsDed.Calculation = 5 Then

                        xmlDed = xmlPyDoc.CreateElement("Ded")

                        xmlData = xmlPyDoc.CreateElement("IdCoDed")
                        xmlData.InnerText = CStr(clsDed.IdCoDed)
                        xmlDed.AppendChild(xmlData)

                        xmlData = xmlPyDoc.CreateElement("Title")
                        xmlData.InnerText = clsDed.Title
                        xmlDed.AppendChild(xmlData)

                        xmlData = xmlPyDoc.CreateElement("Abbreviation")
                        xmlData.InnerText = clsDed.Abbreviation
                        xmlDed.AppendChild(xmlData)

                        xmlData = xmlPyDoc.CreateElement("Amount")
                        xmlData.InnerText = CStr(clsDed.Amount)
                        xmlDed.AppendChild(xmlData)

                        xmlRecord.AppendChild(xmlDed)

                    End If

                Next

                '' Add <Record> into <Section> 

                xmlSection.AppendChild(xmlRecord)

                iCn += 1

            Next

            '' Save the document

            xmlRootElement.AppendChild(xmlSection)

            ' The copy on disk goes to a fixed path, and any failure there is swallowed, so
            ' posting goes ahead whether or not the file was written.
            Try

                xmlPyDoc.Save("C:\XMLSchemas\Instances\remote.xml")

            Catch

            End Try

            With oPySet
                ' The service receives the document in memory through PyDoc, not the file saved
                ' above.
                .PyDoc = xmlPyDoc
            End With

            ' Progress and the wait cursor end before the service call, so the call itself runs
            ' with no progress display.
            fMain.ProgressEnd()
            Cursor.Current = Cursors.Default

            Dim sMsg As String

            ' Only AddedOK counts as success: then UpdatePyFlag is set and the form closes; any
            ' other result leaves the form open with the flag cleared.
            If cRm.Service.PySet_PostNew(oPySet) = VELRIVIK.Result.AddedOK Then

                ' For example, a title of Regular Payroll and three selected employees gives a
                ' message quoting "Regular Payroll" with data for 3 payroll records.
                sMsg = """" & oPySet.Title & """" & " with data for " & iCn & " payroll records as been posted."

                MessageBox.Show(sMsg, "Post Payroll Data Set", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cRm.UpdatePyFlag = True
                Me.Close()

            Else

                sMsg = oPySet.Title & " could not be posted."

                MessageBox.Show(sMsg, "Post Payroll Data Set", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cRm.UpdatePyFlag = False

            End If

        End If

    End Sub

    ''' <summary>
    ''' The dialog's settings are reread by Post on each click, but Remote Select All only takes
    ''' effect the next time the form loads.
    ''' </summary>
    Private Sub btnOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptions.Click

        Dim dlg As New frmRmPayrollOptions

        dlg.ShowDialog()
        dlg.Dispose()

    End Sub

    Private Sub lst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged

        ' Post is enabled exactly when at least one employee is selected, so btnOK never runs with
        ' an empty selection.
        If Me.lst.SelectedItems.Count > 0 Then
            Me.btnPost.Enabled = True
        Else
            Me.btnPost.Enabled = False
        End If

    End Sub

    Private Sub dtpPayDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtpPayDate.KeyPress, txtTitle.KeyPress

        ' When the user's Tab On Enter setting is on, Enter in the pay date or title sends a Tab
        ' to move focus, and the key is marked handled so it does nothing else.
        If Convert.ToInt32(e.KeyChar) = Keys.Enter And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If

    End Sub

    Private Sub txtTitle_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating

        ' When the user's Auto Capitals setting is on, the title is rewritten through ProperNoun
        ' as focus leaves the box, before Post reads it.
        If go_User.Setting_AutoCapitals Then txtTitle.Text = Support.cGenB.ProperNoun(txtTitle.Text)

    End Sub

End Class
