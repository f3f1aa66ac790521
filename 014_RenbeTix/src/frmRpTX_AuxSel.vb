' Shows a dialog that lists four TX reports as cListItem entries, each holding a display title, a
' Setup flag and the report identifier. Changing the selection turns OK and Layout on or off, and
' turns Setup on only when the chosen item's flag is True. OK, Layout and Setup each build a new
' clsRpController for the selected identifier in the shared go_RpController and push this form
' onto go_FormStack before they run the report or open a dialog. Closing the form pops that stack.
Option Strict Off
Option Explicit On
Imports System.ComponentModel
Imports RenbeTix.Support
Partial Public Class frmRpTX_AuxSel
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    '-------------------------------------------------------------------------------
    ' frmRpTX_AuxSel - Class Declarations
    '-------------------------------------------------------------------------------

#Region " frmRpTX_AuxSel - Form Level Disclosures "

    '*** Reference Disclosure
    ' None

#End Region '*** frmRpTX_AuxSel

#Region " frmRpTX_AuxSel - Methods & Properties "

    '*** Form Event Handlers ***

    Private Sub frmRpTX_AuxSel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '*** Form Housekeeping ***
        With lst
            .DisplayMember = "Display"
            ' DisplayMember is set before any item is added, so the list shows each item's Display
            ' text while the identifier is kept in Id.
            .Items.Add(New cListItem(clsRpController.GetTitle(cEnumR.RpIdentifier.TX_Due_by_Payer, "", 0), False, cEnumR.RpIdentifier.TX_Due_by_Payer))
            ' The second argument is True only for the two subject wage summaries. It becomes
            ' the item's Flag, which decides whether Setup is enabled.
            .Items.Add(New cListItem(clsRpController.GetTitle(cEnumR.RpIdentifier.TX_Sales_Summary, "", 0), True, cEnumR.RpIdentifier.TX_Sales_Summary))
            .Items.Add(New cListItem(clsRpController.GetTitle(cEnumR.RpIdentifier.TX_Purchases_Summary, "", 0), True, cEnumR.RpIdentifier.TX_Purchases_Summary))
            .Items.Add(New cListItem(clsRpController.GetTitle(cEnumR.RpIdentifier.TX_Aux_Control, "", 0), False, cEnumR.RpIdentifier.TX_Aux_Control))
            ' Selecting index 0 raises SelectedIndexChanged. The buttons are therefore set for the
            ' first item on load, where a False flag leaves Setup disabled.
            .SelectedIndex = 0
        End With

    End Sub

    '-------------------------------------------------------------------------------
    ' Method: Event Handler for the 'OK' button
    '-------------------------------------------------------------------------------
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The chosen item's Id holds the identifier added in Load. It is cast back to
        ' cEnumR.RpIdentifier and passed with "**", 0 and Nothing to a new controller.
        Dim rpi As cEnumR.RpIdentifier

        '*** Get the RI
        rpi = CType(CType(lst.SelectedItem, cListItem).Id, cEnumR.RpIdentifier)

        '*** Show Report
        go_RpController = New clsRpController(rpi, "**", 0, Nothing)
        ' This form is pushed before Process runs, so it is on go_FormStack while the report is
        ' handled.
        go_FormStack.Push(Me)

        '*** Process RpController
        go_RpController.Process()

    End Sub

    ''' <summary>
    ''' Close raises the Closing event, which pops go_FormStack.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        '*** OK Then I'll go
        Close()
    End Sub

    Private Sub btnLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLayout.Click
        Dim rpi As cEnumR.RpIdentifier
        Dim layout As frmRpLayout

        '*** Get the RI
        rpi = CType(CType(lst.SelectedItem, cListItem).Id, cEnumR.RpIdentifier)

        '*** Create RPC
        go_RpController = New clsRpController(rpi, "**", 0, Nothing)

        '*** Show Layout Form
        layout = New frmRpLayout(go_RpController, True)
        go_FormStack.Push(Me)
        ' ShowDialog blocks until the layout form closes. That form receives the controller just
        ' created, plus True.
        layout.ShowDialog()

    End Sub

    Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click
        Dim rpi As cEnumR.RpIdentifier

        '*** Get ID
        rpi = CType(CType(lst.SelectedItem, cListItem).Id, cEnumR.RpIdentifier)

        '*** Create RPC
        go_RpController = New clsRpController(rpi, "**", 0, Nothing)

        '*** Show Setup Form

        Select Case go_RpController.Identifier
            ' For either summary, the controller is rebuilt with the same arguments, replacing the
            ' one made above. The setup form takes no arguments, so the selected report reaches it
            ' only through go_RpController.
            Case cEnumR.RpIdentifier.TX_Sales_Summary
                Dim sm As frmRpSM_Summary_Setup

                go_FormStack.Push(Me)
                go_RpController = New clsRpController(cEnumR.RpIdentifier.TX_Sales_Summary, "**", 0, Nothing)
                sm = New frmRpSM_Summary_Setup
                sm.ShowDialog()

            ' Any other identifier matches no case, so nothing is pushed or shown. Setup stays
            ' disabled for those items because their flag is False.
            Case cEnumR.RpIdentifier.TX_Purchases_Summary
                Dim sm As frmRpSM_Summary_Setup

                go_FormStack.Push(Me)
                go_RpController = New clsRpController(cEnumR.RpIdentifier.TX_Purchases_Summary, "**", 0, Nothing)
                sm = New frmRpSM_Summary_Setup
                sm.ShowDialog()

        End Select

    End Sub

    Private Sub lst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged
        '*** Enable/Disable Setup
        If lst.SelectedIndex = -1 Or CType(lst.SelectedItem, cListItem).Id = 0 Then
            btnOK.Enabled = False
            btnLayout.Enabled = False
            btnSetup.Enabled = False
        Else
            btnOK.Enabled = True
            btnLayout.Enabled = True
            btnSetup.Enabled = CType(lst.SelectedItem, cListItem).Flag
        End If
    End Sub

    ''' <summary>
    ''' Each close pops go_FormStack once, matching the push made before a report or dialog is
    ''' opened.
    ''' </summary>
    Private Sub frmRpTX_AuxSel_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        '*** Form Flow ***

        go_FormStack.Pop()

    End Sub

#End Region '*** frmRpTX_AuxSel Methods & Properties

#Region " frmRpTX_AuxSel - Help Menu Code "
    '-------------------------------------------------------------------------------
    ' Methods: Processes the 'Help' menu Button Clicks
    '-------------------------------------------------------------------------------

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event as handled stops the default help handling, so only ShowHelp responds.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' Help goes through the shared go_RpController, which may be one left by an earlier
        ' button, and is given the identifier of the current selection.
        go_RpController.ShowHelp(CType(CType(lst.SelectedItem, cListItem).Id, cEnumR.RpIdentifier))
    End Sub


#End Region '*** frmRpTX_AuxSel - Help Menu Code

End Class
'*******************************************************************************
'*** End of Form Definition
'*******************************************************************************
