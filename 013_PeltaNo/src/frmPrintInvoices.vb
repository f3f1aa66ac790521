Option Strict Off
Option Explicit On 

Imports RenbeTix.Support.cEnumB

''' <summary>
''' The mode (global or company) is fixed at construction and decides the title, the sort choices
''' and which report controller is built.
''' </summary>
Public Class frmPrintInvoices
    'Purpose:   Allow the user to print a list of invoices marked as printed (Global invoice
    '           numbers only) or noted (Company invoice numbers only), along with the
    '           date printed/noted. This list should reflect ONLY those invoice numbers generated
    '           during the current session.

    'Preconditions:
    '   It is assumed that, as no other forms exist at this time, this form will accept any
    '   general invoice numbers that qualify. If the report is viewed and the user decides to
    '   disregard some invoices, they may open the invoice and remove them from the list, and
    '   create and register a new general batch. The program keeps track of invoices it creates.
    '   It immediately removes invoices from the current activity list after they are registered

    'Conditions under which invoking an instance of this object is legal
    '   1.  At least one global invoice number must be active for the company.

    Dim me_SortLevel As RenbeTix.Support.cEnumB.InvLevel

    Friend Sub New(ByVal ae_SortLevel As RenbeTix.Support.cEnumB.InvLevel)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        me_SortLevel = ae_SortLevel
    End Sub

    ''' <summary>
    ''' The Display button starts disabled in the designer and is enabled here only after a default
    ''' sort item is selected. This keeps SelectedItem from being Nothing in btnPrint_Click.
    ''' </summary>
    Private Sub frmPrintInvoices_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim I As Integer

        ' Every level other than GlobalInv is handled as the company report.
        If me_SortLevel = InvLevel.GlobalInv Then
            Me.Text = "Global Invoice Numbers Activity (This session only)"
            Me.lblGlobal.Visible = True

            With cmbOrderBy
                .DisplayMember = "Display"
                .ValueMember = "Id"

                .Items.Add(New cListItem("Company, Date, Then Invoice Numbers", InvActivitySort.CoDateInvNum))
                .Items.Add(New cListItem("Invoice Numbers Only", InvActivitySort.InvNum))
                .Items.Add(New cListItem("Invoice Date Only", InvActivitySort.InvDate))

                ' The default Id must match one of the items added above. Otherwise SelectedIndex
                ' stays -1 and the cast in btnPrint_Click fails on Nothing.
                For I = 0 To .Items.Count - 1
                    If CType(.Items.Item(I), cListItem).Id = InvActivitySort.CoDateInvNum Then
                        .SelectedIndex = I
                        Exit For
                    End If
                Next I
            End With
        Else
            ' go_Company must be set before this form loads.
            Me.Text = go_Company.Name & " Invoice Numbers Activity (This session only)"
            Me.lblGlobal.Visible = False

            With cmbOrderBy
                .DisplayMember = "Display"
                .ValueMember = "Id"

                .Items.Add(New cListItem("Actual Order, Ascending", InvSort.ActOrderAsc))
                .Items.Add(New cListItem("Actual Order, Decending", InvSort.ActOrderDesc))
                .Items.Add(New cListItem("Amount, Ascending", InvSort.AmountAsc))
                .Items.Add(New cListItem("Amount, Decending", InvSort.AmountDesc))
                .Items.Add(New cListItem("Date Then Invoice Id (Alphanumeric), Ascending", InvSort.DateInvIdAlphaAsc))
                .Items.Add(New cListItem("Date Then Invoice Id (Alphanumeric), Decending", InvSort.DateInvIdAlphaDesc))
                .Items.Add(New cListItem("Date Then Invoice Id (Numeric), Ascending", InvSort.DateInvIdNumericAsc))
                .Items.Add(New cListItem("Date Then Invoice Id (Numeric), Decending", InvSort.DateInvIdNumericDesc))
                .Items.Add(New cListItem("Invoice Id (Alphanumeric), Ascending", InvSort.InvIdAlphaAsc))
                .Items.Add(New cListItem("Invoice Id (Alphanumeric), Decending", InvSort.InvIdAlphaDesc))
                .Items.Add(New cListItem("Invoice Id (Numeric), Ascending", InvSort.InvIdNumericAsc))
                .Items.Add(New cListItem("Invoice Id (Numeric), Decending", InvSort.InvIdNumericDesc))

                For I = 0 To .Items.Count - 1
                    If CType(.Items.Item(I), cListItem).Id = InvSort.InvIdNumericAsc Then
                        .SelectedIndex = I
                        Exit For
                    End If
                Next I
            End With
        End If

        Me.chkActive.Checked = True
        Me.btnPrint.Enabled = True
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        'Purpose: Displays the Invoice Numbers Activity report.

        'NOTES
        'I made the global invoices activity separate from the company activity
        'so that, for counting purposes, I could just select records based on a simple boolean
        'value for printed/not printed/both (Global Invoice Activity). Company invoice
        'will simply select all records for that company.
        'This also gets around the point at which the registered company's invoice type changes
        'from general to detail. We had tossed around the idea of somehow tracking these
        'changes so the invoice numbers activity report could record these changes. We even
        'created a table to hold this data, but it became
        'too messy and we decided the customer wanted the changes recorded as they happened.
        'This solution also allows us to recognize and report these changes as they happen,
        'without all the added complexity of jumping through table joins.

        fMain.mnuGlbInvNum.Enabled = False
        ' These menus are re-enabled here only when the report comes back empty. On the display
        ' path this form leaves them disabled.
        fMain.mnuCoInvNum.Enabled = False
        fMain.mnuCoNotes.Enabled = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        'Set the sort order
        If me_SortLevel = InvLevel.GlobalInv Then
            ' The selection cannot be cleared, because the combo is a DropDownList with a default
            ' already chosen in Load.
            go_GlbInvActivitySort = CType(CType(Me.cmbOrderBy.SelectedItem, cListItem).Id, InvActivitySort)
        Else
            ' The company sort is stored as InvSort, not InvActivitySort. The global-only and
            ' company-only items are not interchangeable.
            go_CoInvActivitySort = CType(CType(Me.cmbOrderBy.SelectedItem, cListItem).Id, InvSort)
        End If

        If Me.chkActive.Checked Then
            ' An unchecked box sets NotActive, so the report is never left unfiltered from here.
            go_InvActivity = InvActivity.Active 'display only those numbers not yet closed
        Else
            go_InvActivity = InvActivity.NotActive
        End If

        'Instantiate the report controller
        If me_SortLevel = InvLevel.GlobalInv Then
            go_RpController = New clsRpInvCont(InvIdentRL.GlbInvActivity, 0)
        Else
            go_RpController = New clsRpInvCont(InvIdentRL.CoInvActivity, 0)
        End If
        ' The controller is reset before Generate so that earlier report state is not mixed into
        ' this list.
        go_RpController.ReSet()

        'Build the invoice list
        go_RpController.Generate()

        'Display the invoices
        If Not go_RpController.ItemsOK Then
            System.Windows.Forms.MessageBox.Show("There are no invoice numbers to display.", "No Invoice Numbers", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
            ' The controller is reset again so the empty result is not kept for later use.
            go_RpController.ReSet()

            fMain.mnuGlbInvNum.Enabled = True
            fMain.mnuCoInvNum.Enabled = True
            fMain.mnuCoNotes.Enabled = True
        Else
            ' The form closes right after this on both paths, whether or not anything was shown.
            go_RpController.Display()
        End If

        'Get out
        Me.Close()
    End Sub
End Class
