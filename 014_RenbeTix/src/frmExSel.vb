' Lists the export formats this program edition and its features allow, and reselects the one the
' company last used. OK opens the matching export form and Setup opens the matching setup dialog.
' Both first check the ExportData permission and store the chosen identifier under the
' "Export"/"Last Export Type" company setting, which the next Load reads back. A shared default
' instance is kept for code that reaches the form through DefInstance. Each instance becomes an
' MDI child of fMain.
Option Explicit On 

Public Class frmExSel
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Default instance. The constructor fills it only while DefInstance is creating the form (the
    ''' initializing flag is True) or when this form's type declares the assembly entry point.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmExSel
    Private Shared m_InitializingDefInstance As Boolean

    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    ' Any exception from the entry-point lookup is swallowed, and the default
                    ' instance is left unset.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' This runs after InitializeComponent, so every instance, including the default one, opens
        ' inside fMain.
        Me.MdiParent = fMain
    End Sub

    ''' <summary>
    ''' The getter rebuilds the form when it is Nothing or disposed. It raises the initializing flag
    ''' around construction so the constructor stores the new form as the default. The setter
    ''' replaces the stored form without any checks.
    ''' </summary>
    Public Shared Property DefInstance() As frmExSel
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmExSel()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmExSel)
            m_vb6FormDefInstance = Value
        End Set
    End Property

#End Region


#Region "Form and Control Event Procedures"


    Private Sub frmExSel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each row shows the item's Display member, while its Id carries the export identifier.
        Me.lst.DisplayMember = "Display"
        ' AX_Basic appears only in the Body and Enterprise editions. The order of the Add calls
        ' below is the order the user sees.
        Select Case go_Program.Edition
            Case Is = Support.cEnum.ProgramEdition.Body, Is = Support.cEnum.ProgramEdition.Enterprise
                Me.lst.Items.Add(New cListItem(clsEx.GetTitle(Support.cEnumB.ExIdentifier.AX_Basic), Support.cEnumB.ExIdentifier.AX_Basic))
            Case Else
        End Select
        Me.lst.Items.Add(New cListItem(clsEx.GetTitle(Support.cEnumB.ExIdentifier.Acct_QB_Desktop), Support.cEnumB.ExIdentifier.Acct_QB_Desktop))
        Me.lst.Items.Add(New cListItem(clsEx.GetTitle(Support.cEnumB.ExIdentifier.Acct_QB_Online), Support.cEnumB.ExIdentifier.Acct_QB_Online))
        Me.lst.Items.Add(New cListItem(clsEx.GetTitle(Support.cEnumB.ExIdentifier.Acct_IIF), Support.cEnumB.ExIdentifier.Acct_IIF))
        ' The ACH payment export is offered only when the AccountsPayable feature is on, and so is
        ' Vend_CSV further down.
        If go_Program.Feature(Support.cEnumB.ProgramFeature.AccountsPayable) Then
            Me.lst.Items.Add(New cListItem( _
             clsEx.GetTitle(Support.cEnumB.ExIdentifier.Pay_Bank_ACH), _
             Support.cEnumB.ExIdentifier.Pay_Bank_ACH))
        End If
        Me.lst.Items.Add(New cListItem( _
         clsEx.GetTitle(Support.cEnumB.ExIdentifier.Rep_Excel_Columns), _
         Support.cEnumB.ExIdentifier.Rep_Excel_Columns))
        Me.lst.Items.Add(New cListItem( _
         clsEx.GetTitle(Support.cEnumB.ExIdentifier.Rep_Excel_Flat), _
         Support.cEnumB.ExIdentifier.Rep_Excel_Flat))

        Me.lst.Items.Add(New cListItem( _
         clsEx.GetTitle(Support.cEnumB.ExIdentifier.Cust_Cartito), _
         Support.cEnumB.ExIdentifier.Cust_Cartito))
        Me.lst.Items.Add(New cListItem( _
         clsEx.GetTitle(Support.cEnumB.ExIdentifier.Cust_TaxoStor), _
         Support.cEnumB.ExIdentifier.Cust_TaxoStor))
        Me.lst.Items.Add(New cListItem( _
         clsEx.GetTitle(Support.cEnumB.ExIdentifier.Cust_PenLobb), _
         Support.cEnumB.ExIdentifier.Cust_PenLobb))
        Me.lst.Items.Add(New cListItem( _
         clsEx.GetTitle(Support.cEnumB.ExIdentifier.Cust_PenPage), _
         Support.cEnumB.ExIdentifier.Cust_PenPage))

        ' Vend_IBank is offered only in the Body edition.
        Select Case go_Program.Edition
            Case Is = Support.cEnum.ProgramEdition.Body
                Me.lst.Items.Add(New cListItem( _
                 clsEx.GetTitle(Support.cEnumB.ExIdentifier.Vend_IBank), _
                 Support.cEnumB.ExIdentifier.Vend_IBank))
            Case Else
        End Select
        Me.lst.Items.Add(New cListItem( _
         clsEx.GetTitle(Support.cEnumB.ExIdentifier.Acct_Zero), _
         Support.cEnumB.ExIdentifier.Acct_Zero))
        Me.lst.Items.Add(New cListItem(clsEx.GetTitle(Support.cEnumB.ExIdentifier.Acct_Sage50), Support.cEnumB.ExIdentifier.Acct_Sage50))
        ' Acct_List is shown only when TechSupport is set.
        If go_Program.TechSupport Then
            Me.lst.Items.Add(New cListItem( _
             clsEx.GetTitle(Support.cEnumB.ExIdentifier.Acct_List), _
             Support.cEnumB.ExIdentifier.Acct_List))
        End If
        Me.lst.Items.Add(New cListItem( _
         clsEx.GetTitle(Support.cEnumB.ExIdentifier.Acct_Rusty), _
         Support.cEnumB.ExIdentifier.Acct_Rusty))
        If go_Program.Feature(Support.cEnumB.ProgramFeature.AccountsPayable) Then
            Me.lst.Items.Add(New cListItem( _
             clsEx.GetTitle(Support.cEnumB.ExIdentifier.Vend_CSV), _
             Support.cEnumB.ExIdentifier.Vend_CSV))
        End If
        Me.lst.Items.Add(New cListItem( _
         clsEx.GetTitle(Support.cEnumB.ExIdentifier.Acct_Generic), _
         Support.cEnumB.ExIdentifier.Acct_Generic))

        ' Select last export file type
        Dim le_LastExportType As Support.cEnumB.ExIdentifier
        Dim li_Row As Int32

        ' The stored text, or "0" when nothing is saved, is converted to the enum. If no row has
        ' that id, for example because a feature was switched off since it was saved, nothing is
        ' selected and SelectedIndexChanged never fires, so the buttons keep their design-time
        ' state.
        le_LastExportType = go_Company.GetSetting("Export", "Last Export Type", "0")
        For li_Row = 0 To Me.lst.Items.Count - 1
            If CType(Me.lst.Items(li_Row), cListItem).Id = le_LastExportType Then
                Me.lst.SelectedIndex = li_Row
                Exit For
            End If
        Next
    End Sub

    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        Dim lfrm_Save As System.Windows.Forms.Form

        If Not go_Permissions.Checked(Support.cEnumB.UserPermission.ExportData) Then
            MessageBox.Show( _
             "You do not have permission to export data.  See your system administrator.", _
             "No Permission", _
             MessageBoxButtons.OK, _
             MessageBoxIcon.Exclamation)
        Else
            ' Save this export type as the last export type
            Dim le_Current As Support.cEnumB.ExIdentifier
            le_Current = CType(Me.lst.SelectedItem, cListItem).Id
            ' The value is stored as an Int32 so that Load can compare it with each item's Id next
            ' time.
            go_Company.SaveSetting("Export", "Last Export Type", CType(le_Current, Int32))

            ' QB_Desktop_Direct gets its own form with the MDI parent set here. Every other
            ' identifier is passed to frmExFile, which decides the export from it.
            Select Case le_Current
                Case Is = Support.cEnumB.ExIdentifier.QB_Desktop_Direct
                    lfrm_Save = New frmEx_QBDirect
                    lfrm_Save.MdiParent = fMain
                Case Else
                    lfrm_Save = New frmExFile(le_Current)

            End Select
            ' This form is pushed onto go_FormStack and stays open. The export form is then shown
            ' modelessly.
            go_FormStack.Push(Me)
            lfrm_Save.Show()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub btnSetup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSetup.Click
        Dim le_Current As Support.cEnumB.ExIdentifier, le_Category As Support.cEnumB.ExCategory
        Dim lo_Acct As clsEx
        Dim lfrm_Setup As System.Windows.Forms.Form
        Dim lfrm_Acct As frmExAccounts

        If Not go_Permissions.Checked(Support.cEnumB.UserPermission.ExportData) Then
            MessageBox.Show( _
             "You do not have permission to export data so you can't change the export setup either.  See your system administrator.", _
             "No Permission", _
             MessageBoxButtons.OK, _
             MessageBoxIcon.Exclamation)
        Else
            ' Save this export type as the last export type
            le_Current = CType(Me.lst.SelectedItem, cListItem).Id
            go_Company.SaveSetting("Export", "Last Export Type", CType(le_Current, Int32))

            ' Cust_PenLobb does not use the generic setup. Instead it edits the Customer accounts
            ' of a new clsEx modally, with the QBOL modifier, and then calls Save however the
            ' dialog was closed. This branch does not push onto go_FormStack.
            Select Case le_Current
                Case Is = Support.cEnumB.ExIdentifier.Cust_PenLobb
                    lo_Acct = New clsEx(Support.cEnumB.ExIdentifier.Cust_PenLobb)
                    le_Category = Support.cEnumB.ExCategory.Customer
                    lfrm_Acct = New frmExAccounts(lo_Acct, Support.cEnumB.ExCategory.Customer, Support.cEnumB.ExModifier.QBOL)
                    lfrm_Acct.ShowDialog()
                    lo_Acct.Save()
                    lfrm_Acct.Dispose()
                Case Is = Support.cEnumB.ExIdentifier.QB_Desktop_Direct
                    ' The two remaining branches push this form onto go_FormStack, show the setup
                    ' modally, and dispose it once it closes.
                    go_FormStack.Push(Me)
                    lfrm_Setup = New frmEx_QBDirect_Setup
                    lfrm_Setup.ShowDialog()
                    lfrm_Setup.Dispose()
                Case Else
                    go_FormStack.Push(Me)
                    lfrm_Setup = New frmExSetup(le_Current)
                    lfrm_Setup.ShowDialog()
                    lfrm_Setup.Dispose()
            End Select
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the default F1 processing, so only the topic below
        ' opens.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' The OK-button path and the F1 path both open the same "ExOverview" topic, owned by
        ' fMain.
        Call Support.cGenB.ShowHelpTopic(fMain, "ExOverview")
    End Sub


    Private Sub lst_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst.SelectedIndexChanged
        ' OK and Setup are enabled only while a row is selected, because both read SelectedItem
        ' without checking it.
        If Me.lst.SelectedIndex <> -1 Then
            Me.btnOK.Enabled = True
            Me.btnSetup.Enabled = True
        Else
            Me.btnOK.Enabled = False
            Me.btnSetup.Enabled = False
        End If
    End Sub

#End Region

End Class
