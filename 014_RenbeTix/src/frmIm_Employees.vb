Imports System.Xml
Imports System.IO
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

''' <summary>
''' txtFile holds the import path. The chkEm_ controls apply in payroll mode and the chkRc_ controls
''' and cboRc_Type in 1099 mode; pnlPy and pnlPa hold the advanced options for each mode.
''' </summary>
Public Class frmIm_Employees

#Region "Declarations"

    ''' <summary>
    ''' Shared default instance returned by DefInstance; it is rebuilt whenever it is Nothing or the
    ''' form has been disposed, for example after the user closes it.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmIm_Employees
    ''' <summary>
    ''' True only while the DefInstance getter is constructing a form, so the constructor can tell
    ''' that the new form is meant to become the default.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' Lazily supplies the default form, creating a new one when none exists or the previous one
    ''' was disposed. The setter stores whatever it is given, so assigning Nothing makes the next
    ''' read build a fresh form.
    ''' </summary>
    Public Shared Property DefInstance() As frmIm_Employees
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' The flag is raised around New so the constructor registers the form itself; the
                ' assignment after it stores the same object again.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmIm_Employees
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmIm_Employees)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' Settings store for the current mode, created in Load with either the Employees or the
    ''' Recipients identifier; every GetSetting and SaveSetting call in this form goes through it,
    ''' so Save relies on Load having run.
    ''' </summary>
    Private mo_Im As clsIm

#End Region

    ''' <summary>
    ''' Builds the form, claims the default-instance slot when appropriate, and sets the title, MDI
    ''' parent and collapsed height for the current mode.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Only a form built while no default exists can claim the slot; later instances leave the
        ' shared field alone.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' EntryPoint is Nothing when the executing assembly has no entry point, so reading
                ' DeclaringType throws and the empty Catch simply leaves the default unset.
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        If go_Program.ProgramMode = cEnum.ProgramMode.Payroll Then
            ' In any mode other than Payroll the form is titled for 1099 recipients, even though
            ' Load and Save only act on the Payroll and COW1099 modes.
            Me.Text = " Import Employee Data"
        Else
            Me.Text = " Import Form 1099 Recipient Data"
        End If
        ' Makes the form a child window of fMain, the same window that receives progress updates
        ' and owns the help topics.
        Me.MdiParent = fMain
        ' 140 is the collapsed height; chkAdvanced_CheckedChanged switches between this and 208
        ' when the options panels are shown.
        Me.Height = 140
    End Sub

#Region "Form Events"

    ''' <summary>
    ''' Creates mo_Im for the mode and restores the saved file path and options, falling back to
    ''' defaults when a setting has never been saved.
    ''' </summary>
    Private Sub frmIm_Employees_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Select Case go_Program.ProgramMode
            Case cEnum.ProgramMode.Payroll
                ' mo_Im must exist before any GetSetting call here and before Save runs on import
                ' or close.
                mo_Im = New clsIm(cEnumB.ImIdentifier.Employees)
                ' The default path is Employees.xml in the folder of the running executable, used
                ' until a path has been saved.
                txtFile.Text = mo_Im.GetSetting("Import Employee File Spec", Path.GetDirectoryName(Application.ExecutablePath) & "\Employees.xml")
                ' The setting comes back as text and VB converts it to Boolean on assignment; the
                ' default "0" gives an unchecked box.
                chkEm_GetRc.Checked = mo_Im.GetSetting("Import Recipient as Employee", "0")
                chkEm_NoSSAN.Checked = mo_Im.GetSetting("Import Employee with No SSAN", "0")
            Case cEnum.ProgramMode.COW1099
                mo_Im = New clsIm(cEnumB.ImIdentifier.Recipients)
                txtFile.Text = mo_Im.GetSetting("Import Recipient File Spec", Path.GetDirectoryName(Application.ExecutablePath) & "\Recipients.xml")
                chkRc_GetEm.Checked = mo_Im.GetSetting("Import Employee as Recipient", "0")
                Dim ln_FormType As Form1099Type
                Dim li_Idx As Integer
                ' The combo is rebuilt from scratch so that repeated loads don't duplicate items;
                ' each cListItem shows its Display text and carries the Form1099Type value as its
                ' Id.
                Me.cboRc_Type.Items.Clear()
                Me.cboRc_Type.DisplayMember = "Display"
                Me.cboRc_Type.Items.Add(New cListItem(cGenB.Form1099TypeAsString(Form1099Type.MISC), Form1099Type.MISC))
                Me.cboRc_Type.Items.Add(New cListItem(cGenB.Form1099TypeAsString(Form1099Type.DIV), Form1099Type.DIV))
                Me.cboRc_Type.Items.Add(New cListItem(cGenB.Form1099TypeAsString(Form1099Type.INT), Form1099Type.INT))
                Me.cboRc_Type.Items.Add(New cListItem(cGenB.Form1099TypeAsString(Form1099Type.R), Form1099Type.R))
                ' The saved form type defaults to MISC; the loop below selects the first item
                ' whose Id equals it.
                ln_FormType = mo_Im.GetSetting("Import Recipient Form Type", Form1099Type.MISC)
                For li_Idx = 0 To Me.cboRc_Type.Items.Count - 1
                    If CType(Me.cboRc_Type.Items(li_Idx), cListItem).Id = ln_FormType Then
                        Me.cboRc_Type.SelectedIndex = li_Idx
                        Exit For
                    End If
                Next
                ' If the stored value matches none of the four items, the first item (MISC) is
                ' selected. This keeps SelectedItem non-Nothing, which Save and ImportRc cast
                ' without checking.
                If Me.cboRc_Type.SelectedIndex = -1 Then
                    Me.cboRc_Type.SelectedIndex = 0
                End If
                chkRc_NoSSAN.Checked = mo_Im.GetSetting("Import Recipient with No SSAN", "0")
        End Select
    End Sub

#End Region

#Region "Command Button Events"

    ''' <summary>
    ''' Opens a file dialog that starts from the folder and name currently in txtFile and writes the
    ''' chosen path back to it.
    ''' </summary>
    Private Sub btnFileBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileBrowse.Click
        Dim lo_File As OpenFileDialog
        Dim ls_Path As String
        Dim ls_File As String
        ' Splits the current text into folder and file name. If either Path call throws, for
        ' example on invalid path characters, the dialog instead starts in the executable's folder
        ' with employee.xml.
        Try
            ls_Path = Path.GetDirectoryName(Me.txtFile.Text)
            ls_File = Path.GetFileName(Me.txtFile.Text)
        Catch
            ls_Path = Path.GetDirectoryName(Application.ExecutablePath)
            ls_File = "employee.xml"
        End Try
        ' Any exception from building or showing the dialog is swallowed, leaving txtFile
        ' unchanged.
        Try
            lo_File = New OpenFileDialog
            With lo_File
                .Title = "Import File"
                ' InitialDirectory and FileName together preselect the file the user last chose.
                .InitialDirectory = ls_Path
                .Filter = "XML Data Files (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 0
                .FileName = ls_File
                ' Typing a name without an extension in the dialog gets .xml appended.
                .DefaultExt = "xml"
                ' The box receives FileName only when the dialog closes with OK.
                If .ShowDialog() = DialogResult.OK Then _
                    Me.txtFile.Text = .FileName
            End With
        Catch
        Finally
            ' Only the local reference is cleared here; the dialog object itself is not disposed.
            lo_File = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Opens the file named in txtFile in Notepad so the user can inspect it before importing.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Dim lo_Proc As New Process
        lo_Proc.StartInfo.FileName = "Notepad"
        lo_Proc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
        lo_Proc.StartInfo.Arguments = Me.txtFile.Text
        ' Start launches Notepad and returns at once; the form does not wait for the process or
        ' track it.
        lo_Proc.Start()
    End Sub

    ''' <summary>
    ''' Persists the current options and then runs the import for the current mode.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        ' Saving first keeps the path and options even when the import exits early on a load
        ' error.
        Me.Save()
        Select Case go_Program.ProgramMode
            Case cEnum.ProgramMode.Payroll
                Me.ImportEm()
            Case cEnum.ProgramMode.COW1099
                Me.ImportRc()
        End Select
    End Sub

    ''' <summary>
    ''' Reads every Employee element, or every Recipient element when chkEm_GetRc is checked, from
    ''' the file in txtFile. Each accepted element is matched to an existing record by SSN or
    ''' becomes a new one, and its optional fields, direct deposits and education entries are merged
    ''' in before the record is saved. Per-reason counters are tallied and reported at the end.
    ''' </summary>
    Private Sub ImportEm()
        Dim lo_Xml As XmlDocument
        Dim lo_Em As clsEm
        Dim lo_Dd As clsEmDD
        Dim lo_Ed As clsEmEd
        Dim lo_DdNew As clsEmDD
        Dim lo_EdNew As clsEmEd
        Dim lo_Rc As XmlNode
        Dim lo_Rcs As XmlNodeList
        Dim lo_Tr As XmlTextReader
        Dim lo_DdNode As XmlNode
        Dim lo_DdNodes As XmlNodeList
        Dim lo_EdNode As XmlNode
        Dim lo_EdNodes As XmlNodeList
        Dim ls_Id As String
        Dim ls_State As String
        Dim ls_EmNumber As String
        Dim li_Dig As Integer
        Dim li_NewRecs As Integer
        Dim li_UpdtRecs As Integer
        Dim ls_Status As String
        Dim ls_Sex As String
        Dim li_Id As Integer
        Dim li_EmId As Integer
        Dim li_Incomplete As Integer
        Dim li_HaveSSAN As Integer
        Dim li_ValidSSAN As Integer
        Dim lb_Exists As Boolean
        Dim li_Idx As Integer
        Dim ls_Msg As String

        Try
            ' Both the document and the reader have XmlResolver set to Nothing, so DTDs or
            ' external entities referenced by the file are not fetched.
            lo_Xml = New XmlDocument
            lo_Xml.XmlResolver = Nothing
            lo_Tr = New XmlTextReader(Me.txtFile.Text)
            lo_Tr.XmlResolver = Nothing
            ' The whole file is parsed into memory here, so the reader is no longer needed once
            ' Load returns.
            lo_Xml.Load(lo_Tr)
        Catch lo_Err As FileNotFoundException
            MessageBox.Show("The import file could not be found", "Import Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Catch lo_Err As ArgumentException
            MessageBox.Show("You must specify an import file", "Import Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Catch lo_Err As Exception
            MessageBox.Show("Unable to process the import file", "Import Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Finally
            ' Runs even after the Exit Sub in the Catch blocks, so the file is released on every
            ' path; the check guards the case where the reader was never created.
            If Not IsNothing(lo_Tr) Then lo_Tr.Close()
        End Try
        ' The wait cursor stays up for the whole loop and is reset only just before the summary is
        ' shown.
        Cursor.Current = Cursors.WaitCursor
        ' "//" matches elements at any depth, so records are found wherever they sit in the file.
        ' Checking chkEm_GetRc reads recipient elements as employees, using the same child names.
        If Me.chkEm_GetRc.Checked Then
            lo_Rcs = lo_Xml.SelectNodes("//Recipient")
        Else
            lo_Rcs = lo_Xml.SelectNodes("//Employee")
        End If
        ' All counters start at zero so that the summary reflects this import run alone.
        li_Idx = 0
        li_NewRecs = 0
        li_UpdtRecs = 0
        li_Incomplete = 0
        li_HaveSSAN = 0
        li_ValidSSAN = 0
        ' The progress bar is sized to the node count, and li_Idx advances it from 1 to that
        ' count, one step per element.
        fMain.ProgressStart("Importing Data", lo_Rcs.Count)
        For Each lo_Rc In lo_Rcs
            li_Idx += 1
            fMain.ProgressUpdate(li_Idx, "")
            ' An element with no SocialSecurity child is processed only when chkEm_NoSSAN is
            ' checked; otherwise it falls to the Else below and is counted in li_HaveSSAN.
            If Me.chkEm_NoSSAN.Checked Or Not IsNothing(lo_Rc.SelectSingleNode("SocialSecurity")) Then
                ' A missing SSN and an invalid one both leave ls_Id empty. An invalid SSN is
                ' additionally counted in li_ValidSSAN, but the element still continues and is
                ' treated as having no SSN, which sends it down the new-record branch.
                If IsNothing(lo_Rc.SelectSingleNode("SocialSecurity")) Then
                    ls_Id = ""
                Else
                    ls_Id = lo_Rc.SelectSingleNode("SocialSecurity").InnerText
                    If Not cGen.IsValid(ls_Id, ValidateDataType.SSN, False) Then
                        li_ValidSSAN += 1
                        ls_Id = ""
                    End If
                End If
                ' LastName must be present and non-blank after trimming; an element that fails
                ' this is counted in li_Incomplete and nothing is saved for it. The stored last
                ' name is the untrimmed text.
                If Not IsNothing(lo_Rc.SelectSingleNode("LastName")) AndAlso _
                    lo_Rc.SelectSingleNode("LastName").InnerText.Trim <> "" Then
                    'Use the Default data when creating a new object.
                    li_Id = go_Company.GetSetting("Employees", "Id Default", "0")
                    ' The company's address state is handed to the constructor of new records; a
                    ' State child in the element overwrites it later.
                    ls_State = go_Company.GetSetting("Address", "State", "")
                    ls_EmNumber = ""
                    ' Auto-numbering reads the last employee number and adds one, but only when
                    ' that setting is numeric. Otherwise the number stays blank, or keeps the
                    ' non-numeric text.
                    If CType(go_Company.GetSetting("Employees", "Auto Increment Em Number", "0"), Boolean) Then
                        ls_EmNumber = go_Company.GetSetting("Employees", "Last Em Number", "0")
                        If IsNumeric(ls_EmNumber) Then
                            ' ls_EmNumber is a string, so VB converts it to a number, adds 1 and
                            ' stores the result back as text, e.g. "41" becomes "42".
                            ls_EmNumber = ls_EmNumber + 1
                            If CType(go_Company.GetSetting("Employees", "Auto Pad Em Number", "0"), Boolean) Then
                                li_Dig = go_Company.GetSetting("Employees", "Digits in Em Number", "6")
                                ' PadLeft only widens the number: with 6 digits, "42" becomes
                                ' "000042", while a value already longer than li_Dig is left as it
                                ' is.
                                ls_EmNumber = ls_EmNumber.PadLeft(li_Dig, "0"c)
                            End If
                        End If
                    End If
                    'Check for existing.
                    If ls_Id = "" Then
                        lo_Em = New clsEm(ls_EmNumber, li_Id, ls_State)
                        li_NewRecs += 1
                    Else
                        li_EmId = clsEm.GetId(ls_Id)
                        If li_EmId = 0 Then
                            lo_Em = New clsEm(ls_EmNumber, li_Id, ls_State)
                            li_NewRecs += 1
                        Else
                            ' An existing record is loaded by its id; the computed ls_EmNumber is
                            ' used only by the two new-record constructors.
                            lo_Em = New clsEm(li_EmId, True)
                            li_UpdtRecs += 1
                        End If
                    End If
                    ' SSAN is always assigned. New records get the valid SSN or an empty string,
                    ' and a matched record is written back with the same SSN that found it.
                    lo_Em.SSAN = ls_Id
                    If Not IsNothing(lo_Rc.SelectSingleNode("EmployeeNumber")) Then _
                        lo_Em.EmNumber = lo_Rc.SelectSingleNode("EmployeeNumber").InnerText
                    ' The status match ignores case: "inactive" and "Archive" are recognised, and
                    ' any other text, including an empty one, means Active. With no Status child
                    ' the record is also set to Active, so an update always resets its status.
                    If Not IsNothing(lo_Rc.SelectSingleNode("Status")) Then
                        ls_Status = lo_Rc.SelectSingleNode("Status").InnerText.ToUpper
                        If ls_Status = "INACTIVE" Then
                            lo_Em.Status = cEnum.Status.Inactive
                        ElseIf ls_Status = "ARCHIVE" Then
                            lo_Em.Status = cEnum.Status.Archive
                        Else
                            lo_Em.Status = cEnum.Status.Active
                        End If
                    Else
                        lo_Em.Status = cEnum.Status.Active
                    End If
                    ' ListPosition and the other fields below are assigned as raw text and
                    ' converted by VB to each property's type. A child that is absent leaves the
                    ' current value, while a child that is present but empty overwrites it.
                    If Not IsNothing(lo_Rc.SelectSingleNode("ListPosition")) Then _
                        lo_Em.ListPosition = lo_Rc.SelectSingleNode("ListPosition").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("Prefix")) Then _
                        lo_Em.Name.Prefix = lo_Rc.SelectSingleNode("Prefix").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("FirstName")) Then _
                        lo_Em.Name.First = lo_Rc.SelectSingleNode("FirstName").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("MiddleName")) Then _
                        lo_Em.Name.Middle = lo_Rc.SelectSingleNode("MiddleName").InnerText
                    'No null check; LastName is required to be in the data
                    lo_Em.Name.Last = lo_Rc.SelectSingleNode("LastName").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("Suffix")) Then _
                        lo_Em.Name.Suffix = lo_Rc.SelectSingleNode("Suffix").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("Street1")) Then _
                        lo_Em.Address.Street1 = lo_Rc.SelectSingleNode("Street1").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("Street2")) Then _
                        lo_Em.Address.Street2 = lo_Rc.SelectSingleNode("Street2").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("City")) Then _
                        lo_Em.Address.City = lo_Rc.SelectSingleNode("City").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("State")) Then _
                        lo_Em.Address.State = lo_Rc.SelectSingleNode("State").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("PostalCode")) Then _
                        lo_Em.Address.PostalCode = lo_Rc.SelectSingleNode("PostalCode").InnerText
                    ' IncludeCountry is passed as raw text and converted by VB when it is assigned
                    ' to the property.
                    If Not IsNothing(lo_Rc.SelectSingleNode("IncludeCountry")) Then _
                        lo_Em.Address.IncludeCountry = lo_Rc.SelectSingleNode("IncludeCountry").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("Country")) Then _
                        lo_Em.Address.Country = lo_Rc.SelectSingleNode("Country").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("DateOfBirth")) Then _
                        lo_Em.DateOfBirth = lo_Rc.SelectSingleNode("DateOfBirth").InnerText
                    ' "male" and "female" in any case map to "M" and "F"; any other text clears
                    ' the field, and a missing Sex child leaves it unchanged.
                    If Not IsNothing(lo_Rc.SelectSingleNode("Sex")) Then
                        ls_Sex = lo_Rc.SelectSingleNode("Sex").InnerText.ToUpper
                        If ls_Sex = "MALE" Then
                            lo_Em.Sex = "M"
                        ElseIf ls_Sex = "FEMALE" Then
                            lo_Em.Sex = "F"
                        Else
                            lo_Em.Sex = ""
                        End If
                    End If
                    If Not IsNothing(lo_Rc.SelectSingleNode("Race")) Then _
                        lo_Em.Race = lo_Rc.SelectSingleNode("Race").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("HomePhone")) Then _
                        lo_Em.HomePhone = lo_Rc.SelectSingleNode("HomePhone").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("EmergencyPhone")) Then _
                        lo_Em.EmergencyPhone = lo_Rc.SelectSingleNode("EmergencyPhone").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("MobilePhone")) Then _
                        lo_Em.MobilePhone = lo_Rc.SelectSingleNode("MobilePhone").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("SpouseName")) Then _
                        lo_Em.SpouseName = lo_Rc.SelectSingleNode("SpouseName").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("ContactName")) Then _
                        lo_Em.ContactName = lo_Rc.SelectSingleNode("ContactName").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("EMailAddress")) Then _
                        lo_Em.EMailAddress = lo_Rc.SelectSingleNode("EMailAddress").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("JobTitle")) Then _
                        lo_Em.JobTitle = lo_Rc.SelectSingleNode("JobTitle").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("Badge")) Then _
                        lo_Em.Badge = lo_Rc.SelectSingleNode("Badge").InnerText
                    ' IsStatutory updates position 4 of Switches through cGen.BitSetAs, and the
                    ' result replaces Switches so that the withholding calls below build on it.
                    If Not IsNothing(lo_Rc.SelectSingleNode("IsStatutory")) Then _
                        lo_Em.Switches = cGen.BitSetAs(lo_Em.Switches, 4, lo_Rc.SelectSingleNode("IsStatutory").InnerText)
                    If Not IsNothing(lo_Rc.SelectSingleNode("DateHired")) Then _
                        lo_Em.DateHired = lo_Rc.SelectSingleNode("DateHired").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("DateRehired")) Then _
                        lo_Em.DateRehired = lo_Rc.SelectSingleNode("DateRehired").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("DateOfLastRaise")) Then _
                        lo_Em.DateRaise = lo_Rc.SelectSingleNode("DateOfLastRaise").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("DateOfLastEvaluation")) Then _
                        lo_Em.DateEval = lo_Rc.SelectSingleNode("DateOfLastEvaluation").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("IsTerminated")) Then _
                        lo_Em.IsTerminated = lo_Rc.SelectSingleNode("IsTerminated").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("DateTerminated")) Then _
                        lo_Em.DateTerminated = lo_Rc.SelectSingleNode("DateTerminated").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("ReasonForTermination")) Then _
                        lo_Em.TerminationReason = lo_Rc.SelectSingleNode("ReasonForTermination").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("CheckMemo")) Then _
                        lo_Em.CkMemo = lo_Rc.SelectSingleNode("CheckMemo").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("PayByJob")) Then _
                        lo_Em.PayByJob = lo_Rc.SelectSingleNode("PayByJob").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("Frequency")) Then _
                        lo_Em.Frequency = lo_Rc.SelectSingleNode("Frequency").InnerText
                    ' The three withholding flags go to positions 0, 1 and 2 of the same Switches
                    ' value, each call starting from the result of the one before.
                    If Not IsNothing(lo_Rc.SelectSingleNode("WithholdFederal")) Then _
                        lo_Em.Switches = cGen.BitSetAs(lo_Em.Switches, 0, lo_Rc.SelectSingleNode("WithholdFederal").InnerText)
                    If Not IsNothing(lo_Rc.SelectSingleNode("WithholdState")) Then _
                        lo_Em.Switches = cGen.BitSetAs(lo_Em.Switches, 1, lo_Rc.SelectSingleNode("WithholdState").InnerText)
                    If Not IsNothing(lo_Rc.SelectSingleNode("WithholdLocal")) Then _
                        lo_Em.Switches = cGen.BitSetAs(lo_Em.Switches, 2, lo_Rc.SelectSingleNode("WithholdLocal").InnerText)
                    If Not IsNothing(lo_Rc.SelectSingleNode("RetirementAccount")) Then _
                        lo_Em.RetireAccount = lo_Rc.SelectSingleNode("RetirementAccount").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("RetirementDateEligible")) Then _
                        lo_Em.RetireDateEligible = lo_Rc.SelectSingleNode("RetirementDateEligible").InnerText
                    If Not IsNothing(lo_Rc.SelectSingleNode("RetirementDateOfEnrollment")) Then _
                        lo_Em.RetireDateEnrollment = lo_Rc.SelectSingleNode("RetirementDateOfEnrollment").InnerText
                    ' GetCustom is called only when at least one Custom0 to Custom7 child is
                    ' present, and it runs once, before any of them is assigned.
                    If Not IsNothing(lo_Rc.SelectSingleNode("Custom0")) Or _
                        Not IsNothing(lo_Rc.SelectSingleNode("Custom1")) Or _
                        Not IsNothing(lo_Rc.SelectSingleNode("Custom2")) Or _
                        Not IsNothing(lo_Rc.SelectSingleNode("Custom3")) Or _
                        Not IsNothing(lo_Rc.SelectSingleNode("Custom4")) Or _
                        Not IsNothing(lo_Rc.SelectSingleNode("Custom5")) Or _
                        Not IsNothing(lo_Rc.SelectSingleNode("Custom6")) Or _
                        Not IsNothing(lo_Rc.SelectSingleNode("Custom7")) Then
                        lo_Em.GetCustom()
                        If Not IsNothing(lo_Rc.SelectSingleNode("Custom0")) Then _
                            lo_Em.Custom0 = lo_Rc.SelectSingleNode("Custom0").InnerText
                        If Not IsNothing(lo_Rc.SelectSingleNode("Custom1")) Then _
                            lo_Em.Custom1 = lo_Rc.SelectSingleNode("Custom1").InnerText
                        If Not IsNothing(lo_Rc.SelectSingleNode("Custom2")) Then _
                            lo_Em.Custom2 = lo_Rc.SelectSingleNode("Custom2").InnerText
                        If Not IsNothing(lo_Rc.SelectSingleNode("Custom3")) Then _
                            lo_Em.Custom3 = lo_Rc.SelectSingleNode("Custom3").InnerText
                        If Not IsNothing(lo_Rc.SelectSingleNode("Custom4")) Then _
                            lo_Em.Custom4 = lo_Rc.SelectSingleNode("Custom4").InnerText
                        If Not IsNothing(lo_Rc.SelectSingleNode("Custom5")) Then _
                            lo_Em.Custom5 = lo_Rc.SelectSingleNode("Custom5").InnerText
                        If Not IsNothing(lo_Rc.SelectSingleNode("Custom6")) Then _
                            lo_Em.Custom6 = lo_Rc.SelectSingleNode("Custom6").InnerText
                        If Not IsNothing(lo_Rc.SelectSingleNode("Custom7")) Then _
                            lo_Em.Custom7 = lo_Rc.SelectSingleNode("Custom7").InnerText
                    End If
                    ' Notes follows the same rule as the other fields: replaced only when the
                    ' child exists.
                    If Not IsNothing(lo_Rc.SelectSingleNode("Notes")) Then _
                        lo_Em.Notes = lo_Rc.SelectSingleNode("Notes").InnerText
                    ' "./DirectDeposit" selects only direct children of this element, so deposits
                    ' nested deeper, or belonging to another record, are not picked up.
                    lo_DdNodes = lo_Rc.SelectNodes("./DirectDeposit")
                    For Each lo_DdNode In lo_DdNodes
                        ' Both BankRoutingNumber and Account are required; a deposit without
                        ' either one is skipped without being counted.
                        If Not IsNothing(lo_DdNode.SelectSingleNode("BankRoutingNumber")) And _
                            Not IsNothing(lo_DdNode.SelectSingleNode("Account")) Then
                            'See if the Direct Deposit Account already exists
                            lb_Exists = False
                            ' An existing deposit matches only when both the trimmed routing
                            ' number and the trimmed account equal the stored values exactly, case
                            ' included; the first match is updated in place.
                            For Each lo_Dd In lo_Em.DDAL
                                If lo_Dd.BankACH = lo_DdNode.SelectSingleNode("BankRoutingNumber").InnerText.Trim And _
                                    lo_Dd.Account = lo_DdNode.SelectSingleNode("Account").InnerText.Trim Then
                                    lo_DdNew = lo_Dd
                                    lb_Exists = True
                                    Exit For
                                End If
                            Next
                            ' Create new object
                            If Not lb_Exists Then
                                ' A new deposit is tied to the owner through lo_Em.Id as it stands
                                ' at this point and is added to DDAL only after all of its fields
                                ' are set.
                                lo_DdNew = New clsEmDD(lo_Em.Id)
                            End If
                            ' Every imported deposit is forced to Active status, and a missing
                            ' ListPosition becomes 0, so updated deposits lose their earlier
                            ' values.
                            lo_DdNew.Status = cEnum.Status.Active
                            If IsNothing(lo_DdNode.SelectSingleNode("ListPosition")) Then
                                lo_DdNew.ListPosition = 0
                            Else
                                lo_DdNew.ListPosition = lo_DdNode.SelectSingleNode("ListPosition").InnerText
                            End If
                            lo_DdNew.BankACH = lo_DdNode.SelectSingleNode("BankRoutingNumber").InnerText.Trim
                            lo_DdNew.Account = lo_DdNode.SelectSingleNode("Account").InnerText.Trim
                            ' Only "percent" in any case selects Percent; a missing Calculation
                            ' and any other text both mean Balance.
                            If IsNothing(lo_DdNode.SelectSingleNode("Calculation")) Then
                                lo_DdNew.Calculation = cEnum.DDCalculation.Balance
                            ElseIf lo_DdNode.SelectSingleNode("Calculation").InnerText.ToUpper = "PERCENT" Then
                                lo_DdNew.Calculation = cEnum.DDCalculation.Percent
                            Else
                                lo_DdNew.Calculation = cEnum.DDCalculation.Balance
                            End If
                            ' Rate falls back to -1 when the child is missing, says "balance" in
                            ' any case, or is not numeric: "25" gives 25, "abc" gives -1.
                            If IsNothing(lo_DdNode.SelectSingleNode("Rate")) Then
                                lo_DdNew.Rate = -1
                            ElseIf lo_DdNode.SelectSingleNode("Rate").InnerText.ToUpper = "BALANCE" Then
                                lo_DdNew.Rate = -1
                            ElseIf IsNumeric(lo_DdNode.SelectSingleNode("Rate").InnerText) Then
                                lo_DdNew.Rate = lo_DdNode.SelectSingleNode("Rate").InnerText
                            Else
                                lo_DdNew.Rate = -1
                            End If
                            ' A missing TransactionCode defaults to Savings; otherwise the text is
                            ' converted by VB to the property's type.
                            If IsNothing(lo_DdNode.SelectSingleNode("TransactionCode")) Then
                                lo_DdNew.TransactionCode = cEnum.DDTransactionCode.Savings
                            Else
                                lo_DdNew.TransactionCode = lo_DdNode.SelectSingleNode("TransactionCode").InnerText
                            End If
                            ' Deposits are active unless an IsActive child says otherwise.
                            If IsNothing(lo_DdNode.SelectSingleNode("IsActive")) Then
                                lo_DdNew.IsActive = True
                            Else
                                lo_DdNew.IsActive = lo_DdNode.SelectSingleNode("IsActive").InnerText
                            End If
                            ' Matched deposits are already in DDAL, so only new ones are added;
                            ' this prevents duplicates within one import as well.
                            If Not lb_Exists Then _
                                lo_Em.DDAL.Add(lo_DdNew)
                        End If
                    Next
                    ' Education entries come only from direct children named Education, and each
                    ' one needs a Course child to be imported.
                    lo_EdNodes = lo_Rc.SelectNodes("./Education")
                    For Each lo_EdNode In lo_EdNodes
                        If Not IsNothing(lo_EdNode.SelectSingleNode("Course")) Then
                            ' See if the Education already exists
                            lb_Exists = False
                            For Each lo_Ed In lo_Em.EdAL
                                ' Courses match ignoring case. The incoming text is trimmed and
                                ' the stored one is not, so a stored course with surrounding
                                ' spaces never matches and a second entry is added.
                                If lo_Ed.Course.ToUpper = lo_EdNode.SelectSingleNode("Course").InnerText.Trim.ToUpper Then
                                    lo_EdNew = lo_Ed
                                    lb_Exists = True
                                    Exit For
                                End If
                            Next
                            ' Create new object
                            If Not lb_Exists Then
                                ' A new entry gets its owner id from lo_Em.Id before it is added
                                ' to EdAL.
                                lo_EdNew = New clsEmEd
                                lo_EdNew.IdEm = lo_Em.Id
                            End If
                            ' As with deposits, an imported course is made Active and gets
                            ' ListPosition 0 when none is given.
                            lo_EdNew.Status = cEnum.Status.Active
                            If IsNothing(lo_EdNode.SelectSingleNode("ListPosition")) Then
                                lo_EdNew.ListPosition = 0
                            Else
                                lo_EdNew.ListPosition = lo_EdNode.SelectSingleNode("ListPosition").InnerText
                            End If
                            lo_EdNew.Course = lo_EdNode.SelectSingleNode("Course").InnerText.Trim
                            If Not IsNothing(lo_EdNode.SelectSingleNode("DateStart")) Then _
                                lo_EdNew.DateStart = lo_EdNode.SelectSingleNode("DateStart").InnerText
                            If Not IsNothing(lo_EdNode.SelectSingleNode("DateComplete")) Then _
                                lo_EdNew.DateComplete = lo_EdNode.SelectSingleNode("DateComplete").InnerText
                            ' DoesExpire and StopPay default to False when the child is absent, so
                            ' an update clears flags that the file leaves out.
                            If IsNothing(lo_EdNode.SelectSingleNode("DoesExpire")) Then
                                lo_EdNew.DoesExpire = False
                            Else
                                lo_EdNew.DoesExpire = lo_EdNode.SelectSingleNode("DoesExpire").InnerText
                            End If
                            If Not IsNothing(lo_EdNode.SelectSingleNode("DateExpires")) Then _
                                lo_EdNew.DateExpire = lo_EdNode.SelectSingleNode("DateExpires").InnerText
                            If IsNothing(lo_EdNode.SelectSingleNode("StopPay")) Then
                                lo_EdNew.StopPay = False
                            Else
                                lo_EdNew.StopPay = lo_EdNode.SelectSingleNode("StopPay").InnerText
                            End If
                            ' Only newly created entries are added to the list; matched ones were
                            ' changed in place.
                            If Not lb_Exists Then _
                                lo_Em.EdAL.Add(lo_EdNew)
                        End If
                    Next
                    ' Each record is saved before the next element is read, so records already
                    ' processed stay saved if a later element throws.
                    lo_Em.Save()
                Else
                    ' Counted for the summary line about records that have no last name.
                    li_Incomplete += 1
                End If
            Else
                ' Reached only when chkEm_NoSSAN is unchecked and the element has no
                ' SocialSecurity child.
                li_HaveSSAN += 1
            End If
        Next
        lo_Tr.Close()
        ' Closes the progress display before the summary appears.
        fMain.ProgressEnd()
        ' Each count picks its wording: 0 gives "No new employees were added.", 1 gives "One new
        ' employee was added.", and 3 gives "3 employees were added."
        If li_NewRecs = 0 Then
            ls_Msg = "No new employees were added."
        ElseIf li_NewRecs = 1 Then
            ls_Msg = "One new employee was added."
        Else
            ls_Msg = li_NewRecs & " employees were added."
        End If
        ls_Msg += vbCrLf
        If li_UpdtRecs = 0 Then
            ls_Msg += "No employees were updated."
        ElseIf li_UpdtRecs = 1 Then
            ls_Msg += "One employee was updated."
        Else
            ls_Msg += li_UpdtRecs & " employees were updated."
        End If
        ls_Msg += vbCrLf
        ' The lines about skipped records are added only when their counter is above zero, each
        ' ending in its own line break.
        If li_Incomplete = 1 Then
            ls_Msg += "One record was skipped because it contains no last name." & vbCrLf
        ElseIf li_Incomplete > 1 Then
            ls_Msg += li_Incomplete & " records were skipped because they contain no last name." & vbCrLf
        End If
        If li_HaveSSAN = 1 Then
            ls_Msg += "One record was skipped because it contains no social security number." & vbCrLf
        ElseIf li_HaveSSAN > 1 Then
            ls_Msg += li_HaveSSAN & " records were skipped because they contain no social security number." & vbCrLf
        End If
        If li_ValidSSAN = 1 Then
            ls_Msg += "One record was skipped because it contains an invalid social security number." & vbCrLf
        ElseIf li_ValidSSAN > 1 Then
            ls_Msg += li_ValidSSAN & " records were skipped because they contain invalid social security numbers." & vbCrLf
        End If
        ' The cursor is reset before the modal message box so that the user doesn't see a busy
        ' cursor while reading it.
        Cursor.Current = Cursors.Default
        MessageBox.Show(ls_Msg, "Import Employee Data", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Imports Recipient elements, or Employee elements when chkRc_GetEm is checked, as 1099
    ''' recipients. Records are matched by federal EIN first and then by SSN, and each record's form
    ''' type comes from the combo, the FormType child or the MISC fallback. Otherwise it follows the
    ''' same load, merge, save and summary steps as ImportEm, but with no education section and with
    ''' Contract and Account fields.
    ''' </summary>
    Private Sub ImportRc()
        Dim lo_Xml As XmlDocument
        Dim lo_Rc As clsRc
        Dim lo_Dd As clsRcDD
        Dim lo_DdNew As clsRcDD
        Dim lo_XmlRc As XmlNode
        Dim lo_Rcs As XmlNodeList
        Dim lo_Tr As XmlTextReader
        Dim lo_DdNode As XmlNode
        Dim lo_DdNodes As XmlNodeList
        Dim ls_Id As String
        Dim ls_Ein As String
        Dim ls_State As String
        Dim li_NewRecs As Integer
        Dim li_UpdtRecs As Integer
        Dim ls_Status As String
        Dim li_Id As Integer
        Dim li_RcId As Integer
        Dim li_Incomplete As Integer
        Dim li_Fein As Integer
        Dim li_Both As Integer
        Dim ls_FormType As String
        Dim ln_FormType As Form1099Type
        Dim li_Idx As Integer
        Dim ls_Msg As String
        Dim lb_Exists As Boolean
        Dim lb_BadSsan As Boolean
        Dim lb_BadFein As Boolean
        Dim ls_Sex As String

        ' Loads the file with the same resolver settings, exception messages and reader cleanup as
        ' ImportEm.
        Try
            lo_Xml = New XmlDocument
            lo_Xml.XmlResolver = Nothing
            lo_Tr = New XmlTextReader(Me.txtFile.Text)
            lo_Tr.XmlResolver = Nothing
            lo_Xml.Load(lo_Tr)
        Catch lo_Err As FileNotFoundException
            MessageBox.Show("The import file could not be found", "Import Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Catch lo_Err As ArgumentException
            MessageBox.Show("You must specify an import file", "Import Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Catch lo_Err As Exception
            MessageBox.Show("Unable to process the import file", "Import Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Finally
            If Not IsNothing(lo_Tr) Then lo_Tr.Close()
        End Try
        Cursor.Current = Cursors.WaitCursor
        ' This selection is the reverse of the payroll import: a checked box reads Employee
        ' elements into recipients.
        If Me.chkRc_GetEm.Checked Then
            lo_Rcs = lo_Xml.SelectNodes("//Employee")
        Else
            lo_Rcs = lo_Xml.SelectNodes("//Recipient")
        End If
        li_Idx = 0
        li_NewRecs = 0
        li_UpdtRecs = 0
        li_Incomplete = 0
        li_Fein = 0
        li_Both = 0
        fMain.ProgressStart("Importing Data", lo_Rcs.Count)
        For Each lo_XmlRc In lo_Rcs
            li_Idx += 1
            fMain.ProgressUpdate(li_Idx, "")
            ' The bad-ID flags are reset for each element, so one element's result cannot leak
            ' into the next.
            lb_BadSsan = False
            lb_BadFein = False
            ' An element continues when chkRc_NoSSAN is checked or when it has either identifier;
            ' one with neither, and the box unchecked, is counted in li_Fein.
            If Me.chkRc_NoSSAN.Checked Or _
                    Not IsNothing(lo_XmlRc.SelectSingleNode("SocialSecurity")) Or _
                    Not IsNothing(lo_XmlRc.SelectSingleNode("FederalEIN")) Then
                If IsNothing(lo_XmlRc.SelectSingleNode("SocialSecurity")) Then
                    ls_Id = ""
                Else
                    ls_Id = lo_XmlRc.SelectSingleNode("SocialSecurity").InnerText
                    If Not cGen.IsValid(ls_Id, ValidateDataType.SSN, False) Then
                        lb_BadSsan = True
                        ls_Id = ""
                    End If
                End If
                ' An EIN that fails validation is cleared and flagged just like an invalid SSN.
                If IsNothing(lo_XmlRc.SelectSingleNode("FederalEIN")) Then
                    ls_Ein = ""
                Else
                    ls_Ein = lo_XmlRc.SelectSingleNode("FederalEIN").InnerText
                    If Not cGen.IsValid(ls_Ein, ValidateDataType.FEIN, False) Then
                        lb_BadFein = True
                        ls_Ein = ""
                    End If
                End If
                ' An element with both identifiers invalid is counted in li_Both. It still carries
                ' on with both ids empty, so it becomes a new record, provided it has a last name.
                If lb_BadSsan And lb_BadFein Then
                    li_Both += 1
                End If
                If Not IsNothing(lo_XmlRc.SelectSingleNode("LastName")) AndAlso _
                    lo_XmlRc.SelectSingleNode("LastName").InnerText.Trim <> "" Then
                    'Use the Default data when creating a new object.
                    li_Id = go_Company.GetSetting("Recipients", "Id Default", "0")
                    ls_State = go_Company.GetSetting("Address", "State", "")
                    ' With Employee elements the form type comes from the combo. Otherwise the
                    ' FormType text must match exactly and is case-sensitive, so "misc" or
                    ' "1099-DIV" falls back to MISC, as does a missing FormType.
                    If Me.chkRc_GetEm.Checked Then
                        ln_FormType = CType(cboRc_Type.SelectedItem, cListItem).Id
                    ElseIf Not IsNothing(lo_XmlRc.SelectSingleNode("FormType")) Then
                        ls_FormType = lo_XmlRc.SelectSingleNode("FormType").InnerText
                        If ls_FormType = "MISC" Then
                            ln_FormType = Form1099Type.MISC
                        ElseIf ls_FormType = "DIV" Then
                            ln_FormType = Form1099Type.DIV
                        ElseIf ls_FormType = "INT" Then
                            ln_FormType = Form1099Type.INT
                        ElseIf ls_FormType = "R" Then
                            ln_FormType = Form1099Type.R
                        Else
                            ln_FormType = Form1099Type.MISC
                        End If
                    Else
                        ln_FormType = Form1099Type.MISC
                    End If
                    ' Each form type reads its own default id setting, e.g. DIV reads "Id Default
                    ' DIV", and 0 is used when that setting is absent.
                    Select Case ln_FormType
                        Case Form1099Type.MISC
                            li_Id = go_Company.GetSetting("Recipients", "Id Default MISC", "0")
                        Case Form1099Type.DIV
                            li_Id = go_Company.GetSetting("Recipients", "Id Default DIV", "0")
                        Case Form1099Type.INT
                            li_Id = go_Company.GetSetting("Recipients", "Id Default INT", "0")
                        Case Form1099Type.R
                            li_Id = go_Company.GetSetting("Recipients", "Id Default R", "0")
                    End Select
                    'Check for existing.
                    If ls_Id = "" And ls_Ein = "" Then
                        lo_Rc = New clsRc(ln_FormType, li_Id, ls_State)
                        li_NewRecs += 1
                    ElseIf ls_Ein <> "" Then
                        li_RcId = clsRc.GetId_EIN(ls_Ein)
                        If li_RcId = 0 Then
                            lo_Rc = New clsRc(ln_FormType, li_Id, ls_State)
                            li_NewRecs += 1
                        Else
                            ' An existing recipient is loaded by id alone; ln_FormType and li_Id
                            ' are then used only for new records.
                            lo_Rc = New clsRc(li_RcId)
                            li_UpdtRecs += 1
                        End If
                    Else
                        li_RcId = clsRc.GetId_SSAN(ls_Id)
                        If li_RcId = 0 Then
                            lo_Rc = New clsRc(ln_FormType, li_Id, ls_State)
                            li_NewRecs += 1
                        Else
                            lo_Rc = New clsRc(li_RcId)
                            li_UpdtRecs += 1
                        End If
                    End If
                    ' The form type is worked out again and assigned so that updated records pick
                    ' it up too; new records already received it in their constructor.
                    If Me.chkRc_GetEm.Checked Then
                        lo_Rc.FormType = CType(cboRc_Type.SelectedItem, cListItem).Id
                    ElseIf Not IsNothing(lo_XmlRc.SelectSingleNode("FormType")) Then
                        ls_FormType = lo_XmlRc.SelectSingleNode("FormType").InnerText
                        If ls_FormType = "MISC" Then
                            lo_Rc.FormType = Form1099Type.MISC
                        ElseIf ls_FormType = "DIV" Then
                            lo_Rc.FormType = Form1099Type.DIV
                        ElseIf ls_FormType = "INT" Then
                            lo_Rc.FormType = Form1099Type.INT
                        ElseIf ls_FormType = "R" Then
                            lo_Rc.FormType = Form1099Type.R
                        Else
                            lo_Rc.FormType = Form1099Type.MISC
                        End If
                    Else
                        lo_Rc.FormType = Form1099Type.MISC
                    End If
                    ' This runs for updates too. The stored SSN is replaced only when the record
                    ' carries a valid SSN.
                    If ls_Id <> "" Then _
                        lo_Rc.SSAN = ls_Id
                    ' The EIN is stored only when it passed the check above.
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("FederalEIN")) AndAlso Not lb_BadFein Then _
                        lo_Rc.FederalEIN = lo_XmlRc.SelectSingleNode("FederalEIN").InnerText
                    ' Status uses the same case-insensitive mapping as the employee import, with
                    ' Active for missing or unrecognised text.
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("Status")) Then
                        ls_Status = lo_XmlRc.SelectSingleNode("Status").InnerText.ToUpper
                        If ls_Status = "INACTIVE" Then
                            lo_Rc.Status = cEnum.Status.Inactive
                        ElseIf ls_Status = "ARCHIVE" Then
                            lo_Rc.Status = cEnum.Status.Archive
                        Else
                            lo_Rc.Status = cEnum.Status.Active
                        End If
                    Else
                        lo_Rc.Status = cEnum.Status.Active
                    End If
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("ListPosition")) Then _
                        lo_Rc.ListPosition = lo_XmlRc.SelectSingleNode("ListPosition").InnerText
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("Prefix")) Then _
                        lo_Rc.Name.Prefix = lo_XmlRc.SelectSingleNode("Prefix").InnerText
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("FirstName")) Then _
                        lo_Rc.Name.First = lo_XmlRc.SelectSingleNode("FirstName").InnerText
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("MiddleName")) Then _
                        lo_Rc.Name.Middle = lo_XmlRc.SelectSingleNode("MiddleName").InnerText
                    ' No null check is needed because the LastName gate above has already shown
                    ' that the child exists.
                    lo_Rc.Name.Last = lo_XmlRc.SelectSingleNode("LastName").InnerText
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("Suffix")) Then _
                        lo_Rc.Name.Suffix = lo_XmlRc.SelectSingleNode("Suffix").InnerText
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("Street1")) Then _
                        lo_Rc.Address.Street1 = lo_XmlRc.SelectSingleNode("Street1").InnerText
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("Street2")) Then _
                        lo_Rc.Address.Street2 = lo_XmlRc.SelectSingleNode("Street2").InnerText
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("City")) Then _
                        lo_Rc.Address.City = lo_XmlRc.SelectSingleNode("City").InnerText
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("State")) Then _
                        lo_Rc.Address.State = lo_XmlRc.SelectSingleNode("State").InnerText
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("PostalCode")) Then _
                        lo_Rc.Address.PostalCode = lo_XmlRc.SelectSingleNode("PostalCode").InnerText
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("IncludeCountry")) Then _
                        lo_Rc.Address.IncludeCountry = lo_XmlRc.SelectSingleNode("IncludeCountry").InnerText
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("Country")) Then _
                        lo_Rc.Address.Country = lo_XmlRc.SelectSingleNode("Country").InnerText
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("DateOfBirth")) Then _
                        lo_Rc.DateOfBirth = lo_XmlRc.SelectSingleNode("DateOfBirth").InnerText
                    ' Sex maps the same way as for employees: "male" to "M", "female" to "F", any
                    ' other text to "", and a missing child keeps the stored value.
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("Sex")) Then
                        ls_Sex = lo_XmlRc.SelectSingleNode("Sex").InnerText.ToUpper
                        If ls_Sex = "MALE" Then
                            lo_Rc.Sex = "M"
                        ElseIf ls_Sex = "FEMALE" Then
                            lo_Rc.Sex = "F"
                        Else
                            lo_Rc.Sex = ""
                        End If
                    End If
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("Race")) Then _
                        lo_Rc.Race = lo_XmlRc.SelectSingleNode("Race").InnerText
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("HomePhone")) Then _
                        lo_Rc.HomePhone = lo_XmlRc.SelectSingleNode("HomePhone").InnerText
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("EmergencyPhone")) Then _
                        lo_Rc.EmergencyPhone = lo_XmlRc.SelectSingleNode("EmergencyPhone").InnerText
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("MobilePhone")) Then _
                        lo_Rc.MobilePhone = lo_XmlRc.SelectSingleNode("MobilePhone").InnerText
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("SpouseName")) Then _
                        lo_Rc.SpouseName = lo_XmlRc.SelectSingleNode("SpouseName").InnerText
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("ContactName")) Then _
                        lo_Rc.ContactName = lo_XmlRc.SelectSingleNode("ContactName").InnerText
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("EMailAddress")) Then _
                        lo_Rc.EMailAddress = lo_XmlRc.SelectSingleNode("EMailAddress").InnerText
                    ' Contract, Account and DateStart are recipient fields with no counterpart in
                    ' the employee import. Here Account is a direct child of the element and is
                    ' not the deposit account.
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("Contract")) Then _
                        lo_Rc.Contract = lo_XmlRc.SelectSingleNode("Contract").InnerText
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("Account")) Then _
                        lo_Rc.Account = lo_XmlRc.SelectSingleNode("Account").InnerText
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("DateStart")) Then _
                        lo_Rc.DateStart = lo_XmlRc.SelectSingleNode("DateStart").InnerText
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("IsTerminated")) Then _
                        lo_Rc.IsTerminated = lo_XmlRc.SelectSingleNode("IsTerminated").InnerText
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("DateTerminated")) Then _
                        lo_Rc.DateTerminated = lo_XmlRc.SelectSingleNode("DateTerminated").InnerText
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("ReasonForTermination")) Then _
                        lo_Rc.TerminationReason = lo_XmlRc.SelectSingleNode("ReasonForTermination").InnerText
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("CheckMemo")) Then _
                        lo_Rc.CkMemo = lo_XmlRc.SelectSingleNode("CheckMemo").InnerText
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("PayByJob")) Then _
                        lo_Rc.PayByJob = lo_XmlRc.SelectSingleNode("PayByJob").InnerText
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("Frequency")) Then _
                        lo_Rc.Frequency = lo_XmlRc.SelectSingleNode("Frequency").InnerText
                    ' As for employees, GetCustom runs once, before the assignments, and only when
                    ' any of Custom0 to Custom7 is present.
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("Custom0")) Or _
                        Not IsNothing(lo_XmlRc.SelectSingleNode("Custom1")) Or _
                        Not IsNothing(lo_XmlRc.SelectSingleNode("Custom2")) Or _
                        Not IsNothing(lo_XmlRc.SelectSingleNode("Custom3")) Or _
                        Not IsNothing(lo_XmlRc.SelectSingleNode("Custom4")) Or _
                        Not IsNothing(lo_XmlRc.SelectSingleNode("Custom5")) Or _
                        Not IsNothing(lo_XmlRc.SelectSingleNode("Custom6")) Or _
                        Not IsNothing(lo_XmlRc.SelectSingleNode("Custom7")) Then
                        lo_Rc.GetCustom()
                        If Not IsNothing(lo_XmlRc.SelectSingleNode("Custom0")) Then _
                            lo_Rc.Custom0 = lo_XmlRc.SelectSingleNode("Custom0").InnerText
                        If Not IsNothing(lo_XmlRc.SelectSingleNode("Custom1")) Then _
                            lo_Rc.Custom1 = lo_XmlRc.SelectSingleNode("Custom1").InnerText
                        If Not IsNothing(lo_XmlRc.SelectSingleNode("Custom2")) Then _
                            lo_Rc.Custom2 = lo_XmlRc.SelectSingleNode("Custom2").InnerText
                        If Not IsNothing(lo_XmlRc.SelectSingleNode("Custom3")) Then _
                            lo_Rc.Custom3 = lo_XmlRc.SelectSingleNode("Custom3").InnerText
                        If Not IsNothing(lo_XmlRc.SelectSingleNode("Custom4")) Then _
                            lo_Rc.Custom4 = lo_XmlRc.SelectSingleNode("Custom4").InnerText
                        If Not IsNothing(lo_XmlRc.SelectSingleNode("Custom5")) Then _
                            lo_Rc.Custom5 = lo_XmlRc.SelectSingleNode("Custom5").InnerText
                        If Not IsNothing(lo_XmlRc.SelectSingleNode("Custom6")) Then _
                            lo_Rc.Custom6 = lo_XmlRc.SelectSingleNode("Custom6").InnerText
                        If Not IsNothing(lo_XmlRc.SelectSingleNode("Custom7")) Then _
                            lo_Rc.Custom7 = lo_XmlRc.SelectSingleNode("Custom7").InnerText
                    End If
                    If Not IsNothing(lo_XmlRc.SelectSingleNode("Notes")) Then _
                        lo_Rc.Notes = lo_XmlRc.SelectSingleNode("Notes").InnerText
                    ' Direct deposits are merged with the same matching rules and defaults as in
                    ' ImportEm, but using clsRcDD objects keyed to lo_Rc.Id.
                    lo_DdNodes = lo_XmlRc.SelectNodes("./DirectDeposit")
                    For Each lo_DdNode In lo_DdNodes
                        If Not IsNothing(lo_DdNode.SelectSingleNode("BankRoutingNumber")) And _
                            Not IsNothing(lo_DdNode.SelectSingleNode("Account")) Then
                            'See if the Direct Deposit Account already exists
                            lb_Exists = False
                            ' The match requires both the trimmed routing number and the trimmed
                            ' account to be equal, case-sensitive; a matched deposit is updated
                            ' rather than added.
                            For Each lo_Dd In lo_Rc.DDAL
                                If lo_Dd.BankACH = lo_DdNode.SelectSingleNode("BankRoutingNumber").InnerText.Trim And _
                                    lo_Dd.Account = lo_DdNode.SelectSingleNode("Account").InnerText.Trim Then
                                    lo_DdNew = lo_Dd
                                    lb_Exists = True
                                    Exit For
                                End If
                            Next
                            ' Create new object
                            If Not lb_Exists Then
                                lo_DdNew = New clsRcDD(lo_Rc.Id)
                            End If
                            lo_DdNew.Status = cEnum.Status.Active
                            If IsNothing(lo_DdNode.SelectSingleNode("ListPosition")) Then
                                lo_DdNew.ListPosition = 0
                            Else
                                lo_DdNew.ListPosition = lo_DdNode.SelectSingleNode("ListPosition").InnerText
                            End If
                            lo_DdNew.BankACH = lo_DdNode.SelectSingleNode("BankRoutingNumber").InnerText.Trim
                            lo_DdNew.Account = lo_DdNode.SelectSingleNode("Account").InnerText.Trim
                            If IsNothing(lo_DdNode.SelectSingleNode("Calculation")) Then
                                lo_DdNew.Calculation = cEnum.DDCalculation.Balance
                            ElseIf lo_DdNode.SelectSingleNode("Calculation").InnerText.ToUpper = "PERCENT" Then
                                lo_DdNew.Calculation = cEnum.DDCalculation.Percent
                            Else
                                lo_DdNew.Calculation = cEnum.DDCalculation.Balance
                            End If
                            ' Rate becomes -1 when it is missing, says "balance" in any case, or
                            ' is non-numeric; otherwise the numeric text is converted on
                            ' assignment.
                            If IsNothing(lo_DdNode.SelectSingleNode("Rate")) Then
                                lo_DdNew.Rate = -1
                            ElseIf lo_DdNode.SelectSingleNode("Rate").InnerText.ToUpper = "BALANCE" Then
                                lo_DdNew.Rate = -1
                            ElseIf IsNumeric(lo_DdNode.SelectSingleNode("Rate").InnerText) Then
                                lo_DdNew.Rate = lo_DdNode.SelectSingleNode("Rate").InnerText
                            Else
                                lo_DdNew.Rate = -1
                            End If
                            If IsNothing(lo_DdNode.SelectSingleNode("TransactionCode")) Then
                                lo_DdNew.TransactionCode = cEnum.DDTransactionCode.Savings
                            Else
                                lo_DdNew.TransactionCode = lo_DdNode.SelectSingleNode("TransactionCode").InnerText
                            End If
                            If IsNothing(lo_DdNode.SelectSingleNode("IsActive")) Then
                                lo_DdNew.IsActive = True
                            Else
                                lo_DdNew.IsActive = lo_DdNode.SelectSingleNode("IsActive").InnerText
                            End If
                            If Not lb_Exists Then _
                                lo_Rc.DDAL.Add(lo_DdNew)
                        End If
                    Next
                    ' Saved per element, before the next one is read.
                    lo_Rc.Save()
                Else
                    li_Incomplete += 1
                End If
            Else
                ' Counts elements skipped because they had neither identifier while chkRc_NoSSAN
                ' was unchecked.
                li_Fein += 1
            End If
        Next
        lo_Tr.Close()
        fMain.ProgressEnd()
        ' The summary is built the same way as in ImportEm, singular and plural wording included,
        ' but with recipient text and the li_Fein and li_Both counters.
        If li_NewRecs = 0 Then
            ls_Msg = "No new recipients were added."
        ElseIf li_NewRecs = 1 Then
            ls_Msg = "One new recipient was added."
        Else
            ls_Msg = li_NewRecs & " recipients were added."
        End If
        ls_Msg += vbCrLf
        If li_UpdtRecs = 0 Then
            ls_Msg += "No recipients were updated."
        ElseIf li_UpdtRecs = 1 Then
            ls_Msg += "One recipient was updated."
        Else
            ls_Msg += li_UpdtRecs & " recipients were updated."
        End If
        ls_Msg += vbCrLf
        If li_Incomplete = 1 Then
            ls_Msg += "One record was skipped because it contains no last name." & vbCrLf
        ElseIf li_Incomplete > 1 Then
            ls_Msg += li_Incomplete & " records were skipped because they contain no last name." & vbCrLf
        End If
        If li_Fein = 1 Then
            ls_Msg += "One record was skipped because it contains no social security number or federal EIN." & vbCrLf
        ElseIf li_Fein > 1 Then
            ls_Msg += li_Fein & " records were skipped because they contain no social security number or federal EIN." & vbCrLf
        End If
        ' li_Both counts elements where both identifiers were present and both failed validation.
        If li_Both = 1 Then
            ls_Msg += "One record was skipped because it contains both an invalid social security number and federal EIN." & vbCrLf
        ElseIf li_Both > 1 Then
            ls_Msg += li_Both & " records were skipped because they contain both invalid social security numbers and federal EINs." & vbCrLf
        End If
        Cursor.Current = Cursors.Default
        ' The message box title names the 1099 recipient import, matching the form title in this
        ' mode.
        MessageBox.Show(ls_Msg, "Import Form 1099 Recipient Data", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Copies whichever address children exist on ao_Node into ao_Address and returns that same
    ''' instance. Missing children leave the matching properties unchanged, which is the same rule
    ''' the inline address code in both import routines follows.
    ''' </summary>
    Private Function GetAddress(ByVal ao_Node As XmlNode, ByVal ao_Address As cAddress) As cAddress
        If Not IsNothing(ao_Node.SelectSingleNode("Street1")) Then _
            ao_Address.Street1 = ao_Node.SelectSingleNode("Street1").InnerText
        If Not IsNothing(ao_Node.SelectSingleNode("Street2")) Then _
            ao_Address.Street2 = ao_Node.SelectSingleNode("Street2").InnerText
        If Not IsNothing(ao_Node.SelectSingleNode("City")) Then _
            ao_Address.City = ao_Node.SelectSingleNode("City").InnerText
        If Not IsNothing(ao_Node.SelectSingleNode("State")) Then _
            ao_Address.State = ao_Node.SelectSingleNode("State").InnerText
        If Not IsNothing(ao_Node.SelectSingleNode("PostalCode")) Then _
            ao_Address.PostalCode = ao_Node.SelectSingleNode("PostalCode").InnerText
        If Not IsNothing(ao_Node.SelectSingleNode("IncludeCountry")) Then _
            ao_Address.IncludeCountry = ao_Node.SelectSingleNode("IncludeCountry").InnerText
        If Not IsNothing(ao_Node.SelectSingleNode("Country")) Then _
            ao_Address.Country = ao_Node.SelectSingleNode("Country").InnerText
        Return ao_Address
    End Function

    ''' <summary>
    ''' Expands the form to 208 and shows the options panel for the current mode, or collapses it
    ''' back to 140 and hides both panels.
    ''' </summary>
    Private Sub chkAdvanced_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAdvanced.CheckedChanged
        If chkAdvanced.Checked Then
            chkAdvanced.Text = "Advanced <<"
            Me.Height = 208
            Select Case go_Program.ProgramMode
                Case cEnum.ProgramMode.Payroll
                    pnlPy.Visible = True
                    pnlPa.Visible = False
                Case cEnum.ProgramMode.COW1099
                    pnlPy.Visible = False
                    ' pnlPa is moved to where pnlPy sits, so that either panel fills the same area
                    ' of the expanded form.
                    pnlPa.Location = pnlPy.Location
                    pnlPa.Visible = True
            End Select
        Else
            chkAdvanced.Text = "Advanced >>"
            Me.Height = 140
            pnlPy.Visible = False
            pnlPa.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Closing raises the Closing event, and its handler saves the settings.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The form-type combo and its label are enabled only while Employee elements are being
    ''' imported as recipients, since only then does the combo decide the form type.
    ''' </summary>
    Private Sub chkPa_GetEm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRc_GetEm.CheckedChanged
        Me.lblRc_Type.Enabled = chkRc_GetEm.Checked
        Me.cboRc_Type.Enabled = chkRc_GetEm.Checked
    End Sub

    ''' <summary>
    ''' Saves the settings on every close, including through the window's close box, so that the
    ''' path and options are restored next time.
    ''' </summary>
    Private Sub frmIm_Employees_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Me.Save()
    End Sub

    ''' <summary>
    ''' Writes the path and options for the current mode under the same keys that Load reads; any
    ''' key renamed in one place must be renamed in the other.
    ''' </summary>
    Private Sub Save()
        Select Case go_Program.ProgramMode
            Case cEnum.ProgramMode.Payroll
                mo_Im.SaveSetting("Import Employee File Spec", txtFile.Text)
                mo_Im.SaveSetting("Import Recipient as Employee", chkEm_GetRc.Checked)
                mo_Im.SaveSetting("Import Employee with No SSAN", chkEm_NoSSAN.Checked)
            Case cEnum.ProgramMode.COW1099
                mo_Im.SaveSetting("Import Recipient File Spec", txtFile.Text)
                mo_Im.SaveSetting("Import Employee as Recipient", chkRc_GetEm.Checked)
                ' Stores the Id of the selected form type. Load always leaves an item selected, so
                ' the cast is made without a check.
                mo_Im.SaveSetting("Import Recipient Form Type", CType(cboRc_Type.SelectedItem, cListItem).Id)
                mo_Im.SaveSetting("Import Recipient with No SSAN", chkRc_NoSSAN.Checked)
        End Select
    End Sub

    ''' <summary>
    ''' The Help button and F1 both end up in ShowHelp.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Me.ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops it from being passed on for further help handling, so
        ' only the mode's topic opens.
        hlpevent.Handled = True
        Me.ShowHelp()
    End Sub

    ''' <summary>
    ''' Opens the help topic for the current mode through cGenB.ShowHelpTopic with fMain as the
    ''' owner; any other mode shows nothing.
    ''' </summary>
    Private Sub ShowHelp()
        Select Case go_Program.ProgramMode
            Case cEnum.ProgramMode.Payroll
                cGenB.ShowHelpTopic(fMain, "ImEmployee")
            Case cEnum.ProgramMode.COW1099
                cGenB.ShowHelpTopic(fMain, "ImRecipient")
        End Select
    End Sub

#End Region

End Class
