' Lets the user lay out the elements of one check block on a scaled-down panel. The Load handler
' sizes the panel from the block's base dimensions, fills two palettes with the element kinds that
' the block type allows, and shows each maintained element as a draggable label. Elements are
' dragged from the palettes onto the panel, moved with the mouse or the X/Y spinners, and removed
' with the Delete button or key. ElementLabel_Select keeps the selection flag on labels and
' elements in step through their shared Index. Block coordinates are 1.2 times panel pixels.
' Positions go back to the elements only when OK is pressed, and labels left outside the usable
' area are marked Deleted then.
Option Explicit On
Imports RenbeTix.Common
Imports RenbeTix.Support.cEnumB

Partial Public Class frmCkEdit_BlockEdit

#Region " Private Classes "

    ''' <summary>
    ''' A label that the left mouse button can drag around its parent, and that reports its Index
    ''' through SelectChanged whenever it is pressed; the form maps that Index back to the matching
    ''' cCkElement.
    ''' </summary>
    Private Class ElementLabel
        Inherits System.Windows.Forms.Label

        ''' <summary>
        ''' Raised on every mouse press, with any button, carrying this label's Index.
        ''' </summary>
        Public Event SelectChanged(ByVal ai_Index As Integer)

        ''' <summary>
        ''' Backing field for Selected; setting it through the property also changes the font
        ''' weight.
        ''' </summary>
        Private mb_Selected As Boolean
        ''' <summary>
        ''' Holds the same value as the Index of the cCkElement this label shows; the form finds
        ''' elements and labels by it.
        ''' </summary>
        Private mi_Index As Integer

        ''' <summary>
        ''' Only the left button starts a drag; it records where in the label the press landed, so
        ''' MouseMove can keep that point under the cursor. Any button selects the label and brings
        ''' it in front.
        ''' </summary>
        Private Sub Element_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
            If e.Button = Windows.Forms.MouseButtons.Left Then
                mb_Dragging = True
                mi_MouseDownX = e.X
                mi_MouseDownY = e.Y
            End If
            Focus()
            ' The form's ElementLabel_Select handler marks this label and its element selected and
            ' clears the selection on every other one.
            RaiseEvent SelectChanged(mi_Index)
            ' Bringing the label forward makes it draw over any label it overlaps and take mouse
            ' input before that label.
            BringToFront()
        End Sub

        ''' <summary>
        ''' e.X and e.Y are relative to the label, which moves with each step, so the difference
        ''' from the press point is how far the cursor moved since the last step. Example: pressed
        ''' at (10, 5) and now at (14, 5) relative to the label, the label shifts 4 pixels right and
        ''' the grabbed point is back at (10, 5).
        ''' </summary>
        Private Sub Element_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
            If mb_Dragging = True Then
                Dim lo_Point As New System.Drawing.Point
                lo_Point.X = Location.X + (e.X - mi_MouseDownX)
                lo_Point.Y = Location.Y + (e.Y - mi_MouseDownY)
                ' Setting Location raises LocationChanged, which the form uses to refresh the X/Y
                ' spinners while the label is dragged.
                Location = lo_Point
            End If
        End Sub

        ''' <summary>
        ''' Only a left-button release ends a drag, which matches the left-button press that started
        ''' it.
        ''' </summary>
        Private Sub Element_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
            If e.Button = Windows.Forms.MouseButtons.Left Then
                mb_Dragging = False
            End If
        End Sub

        ''' <summary>
        ''' Written by CreateElementLabel and read by the form to pair this label with its element.
        ''' </summary>
        Public Property Index() As Integer
            Get
                Return mi_Index
            End Get
            Set(ByVal Value As Integer)
                mi_Index = Value
            End Set
        End Property

        ''' <summary>
        ''' Selection shows only as font weight: bold 8.5 points when selected, regular 8.5 points
        ''' otherwise, keeping the current font family. Any other size the label had is replaced by
        ''' 8.5.
        ''' </summary>
        Public Property Selected() As Boolean
            Get
                Return mb_Selected
            End Get
            Set(ByVal Value As Boolean)
                mb_Selected = Value
                If mb_Selected = True Then
                    Font = New System.Drawing.Font(Font.FontFamily, 8.5, System.Drawing.FontStyle.Bold)
                Else
                    Font = New System.Drawing.Font(Font.FontFamily, 8.5, System.Drawing.FontStyle.Regular)
                End If
            End Set
        End Property

    End Class

#End Region

    ''' <summary>
    ''' Keeps the block to edit and whether MICR element kinds are offered; the Load handler reads
    ''' both, so they must be set before the form is shown.
    ''' </summary>
    Friend Sub New(ByVal ao_CkBlock As cCkBlock, ByVal ab_IsMICR As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        mo_CkBlock = ao_CkBlock
        mb_IsMICR = ab_IsMICR

    End Sub

#Region " Private Declarations "

    ''' <summary>
    ''' The drag state is Shared, so it belongs to the class and not to any one form or label;
    ''' ElementLabel reads and writes it directly, and only one drag at a time is tracked.
    ''' </summary>
    Private Shared mb_Dragging As Boolean
    ''' <summary>
    ''' Press point within the label, in label pixels, recorded on a left-button press and used by
    ''' MouseMove as the fixed grab point.
    ''' </summary>
    Private Shared mi_MouseDownX As Integer
    Private Shared mi_MouseDownY As Integer

    ''' <summary>
    ''' Highest Index handed out so far. It is reset to 0 on load and incremented for each new
    ''' label, so indices start at 1 and 0 can mean no selection.
    ''' </summary>
    Private mi_MaxIndex As Integer
    Private mo_CkBlock As cCkBlock
    ''' <summary>
    ''' When False, the MICR palette and its caption are hidden and no MICR element kinds are
    ''' listed.
    ''' </summary>
    Private mb_IsMICR As Boolean
    ''' <summary>
    ''' Set while ElementLabel_Moved writes a label's position into the spinners, so that
    ''' nud_ValueChanged doesn't push the rounded values back onto the label.
    ''' </summary>
    Private mb_IsMoving As Boolean
    ''' <summary>
    ''' Custom data format name shared by the drag source in lst_MouseDown and the drop target in
    ''' pnl_DragEnter and pnl_DragDrop; GetFormat registers the name if it is new.
    ''' </summary>
    Private CkElementFormat As DataFormats.Format = DataFormats.GetFormat("CkElementFormat")

#End Region

#Region " Event Procedures "

    ''' <summary>
    ''' Lays out the form from the block's base sizes, fills the palettes for the block type, sets
    ''' the spinner limits and then creates one label per maintained element. The spinner maximums
    ''' must be set before any label exists, because placing a label raises LocationChanged and the
    ''' move handler writes its position into the spinners.
    ''' </summary>
    Private Sub frmBlockEdit_Check_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Block units are divided by 1.2 to get pixels; for example, a BasePerf of 300 gives a
        ' paper panel 250 pixels high. The control panel sits directly under the paper, and the
        ' form grows to hold both plus 25 pixels.
        pnlPaper.Height = CSng(mo_CkBlock.BasePerf / 1.2)
        pnlControl.Top = pnlPaper.Top + pnlPaper.Height
        Height = pnlPaper.Top + pnlPaper.Height + pnlControl.Height + 25

        ' The editing panel pnl is placed and sized by the same division, so a block with
        ' BaseWidth 600 gets a panel 500 pixels wide.
        pnl.Top = CSng(mo_CkBlock.BaseTop / 1.2)
        pnl.Left = CSng(mo_CkBlock.BaseLeft / 1.2)
        pnl.Width = CSng(mo_CkBlock.BaseWidth / 1.2)
        pnl.Height = CSng(mo_CkBlock.BaseHeight / 1.2)

        ' Only Personal_Bank_Standard, Personal_Voucher and Payroll_Standard get the MICR band and
        ' the MICR background colour; every other block type gets a plain white panel with the
        ' band hidden.
        Select Case mo_CkBlock.Identifier
            Case CkBlock.Personal_Bank_Standard, CkBlock.Personal_Voucher, CkBlock.Payroll_Standard
                ' The band covers the bottom 32 pixels of pnl and starts one pixel left of it;
                ' btnOK_Click treats this strip as off limits for labels.
                pnlMICR.Top = pnl.Height - 32
                pnlMICR.Left = -1
                pnlMICR.Width = pnl.Width + 1
                pnlMICR.Height = 32
                pnlMICR.Visible = True
                pnl.BackColor = CkBackColorMICR
            Case Else
                pnlMICR.Visible = False
                pnl.BackColor = Color.White
        End Select

        ' Both palettes show cListItem.Display and keep the element kind in Id, which
        ' lst_MouseDown turns into a new cCkElement.
        lstPrime.Items.Clear()
        lstPrime.DisplayMember = "Display"
        lstMICR.Items.Clear()
        lstMICR.DisplayMember = "Display"
        ' Each block type offers its own element kinds, and MICR kinds go into lstMICR only when
        ' mb_IsMICR is set. Block types not matched here leave both palettes empty.
        Select Case mo_CkBlock.Identifier
            Case CkBlock.Personal_Bank_Standard, CkBlock.Personal_Voucher, CkBlock.Payroll_Standard
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Date), CkElement.Date))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.IfString), CkElement.IfString))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Offer), CkElement.Offer))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Payee), CkElement.Payee))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Amount), CkElement.Amount))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.SpelledAmount), CkElement.SpelledAmount))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Memo), CkElement.Memo))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.AdditionalInfo), CkElement.AdditionalInfo))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.BankName), CkElement.BankName))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Payer), CkElement.Payer))
                ' Only this group of block types preselects the first palette entry.
                lstPrime.SelectedIndex = 0

                If mb_IsMICR = True Then
                    lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Transit), CkElement.Transit))
                    lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Chase), CkElement.Chase))
                    lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.TransitLong), CkElement.TransitLong))
                    lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Account), CkElement.Account))
                    lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Serial), CkElement.Serial))
                    lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Form), CkElement.Form))
                    lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Class_), CkElement.Class_))
                    lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Transaction), CkElement.Transaction))
                    lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Memo5), CkElement.Memo5))
                    ' Payroll blocks add a second date, payee and amount, plus department, earning
                    ' and deduction codes, to the MICR palette.
                    If mo_CkBlock.Identifier = CkBlock.Payroll_Standard Then
                        lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Date2), CkElement.Date2))
                        lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Payee2), CkElement.Payee2))
                        lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Amount2), CkElement.Amount2))
                        lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.DepartmentID), CkElement.DepartmentID))
                        lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.EarningCode), CkElement.EarningCode))
                        lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.DeductionCode), CkElement.DeductionCode))
                    End If
                    lstMICR.SelectedIndex = 0
                End If

            ' Print, report and backup blocks offer the print kinds;
            ' PrintBiPfinOfficeBoxFromMargin is listed only when the program has the BiPfinBox
            ' feature.
            Case CkBlock.Print_Standard, CkBlock.Report_Standard, CkBlock.Backup_Standard
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.PrintText), CkElement.PrintText))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.PrintMemo), CkElement.PrintMemo))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.PrintAmount), CkElement.PrintAmount))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.PrintNumericDate), CkElement.PrintNumericDate))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.PrintStringDate), CkElement.PrintStringDate))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.PrintAnyDate), CkElement.PrintAnyDate))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.PrintX), CkElement.PrintX))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.PrintAsterisk1), CkElement.PrintAsterisk1))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.PrintAsterisk4), CkElement.PrintAsterisk4))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.PrintLine), CkElement.PrintLine))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.PrintBoxFromLeft), CkElement.PrintBoxFromLeft))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.PrintBoxFromMargin), CkElement.PrintBoxFromMargin))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.PrintBiPfinBoxFromMargin), CkElement.PrintBiPfinBoxFromMargin))
                ' The feature flag is read only here at load, so a change shows the next time the
                ' form opens.
                If fo_Program.Feature(ProgramFeature.BiPfinBox) = True Then
                    lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.PrintBiPfinOfficeBoxFromMargin), CkElement.PrintBiPfinOfficeBoxFromMargin))
                End If
                If mb_IsMICR = True Then
                    lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.PrintRT1), CkElement.PrintRT1))
                    lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.PrintAcct), CkElement.PrintAcct))
                    lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.PrintCheckNo), CkElement.PrintCheckNo))
                    ' Backup blocks also list Date, IfString, Offer, Payee and SpelledAmount in
                    ' the MICR palette.
                    If mo_CkBlock.Identifier = CkBlock.Backup_Standard Then
                        lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Date), CkElement.Date))
                        lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.IfString), CkElement.IfString))
                        lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Offer), CkElement.Offer))
                        lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Payee), CkElement.Payee))
                        lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.SpelledAmount), CkElement.SpelledAmount))
                    End If
                End If

            Case CkBlock.Statement_365
            ' StatementW_22 lists the statement date kinds and the optional field, plus
            ' StatementBiPfinBox when the feature is on; it adds nothing to the MICR palette.
            Case CkBlock.StatementW_22
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementBegNumeric), CkElement.StatementBegNumeric))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementBegString), CkElement.StatementBegString))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementBegDate), CkElement.StatementBegDate))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementEndNumeric), CkElement.StatementEndNumeric))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementEndString), CkElement.StatementEndString))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementEndDate), CkElement.StatementEndDate))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementYearNumeric), CkElement.StatementYearNumeric))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementMonthNumeric), CkElement.StatementMonthNumeric))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementDayNumeric), CkElement.StatementDayNumeric))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementYearString), CkElement.StatementYearString))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementMonthString), CkElement.StatementMonthString))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementDayString), CkElement.StatementDayString))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementOptional), CkElement.StatementOptional))
                If fo_Program.Feature(ProgramFeature.BiPfinBox) = True Then
                    lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementBiPfinBox), CkElement.StatementBiPfinBox))
                End If

            ' StatementW_24 has the StatementW_22 kinds plus the tax, other, WC, line and asterisk
            ' kinds, and with MICR it offers the print MICR kinds and four check fields.
            Case CkBlock.StatementW_24
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementBegNumeric), CkElement.StatementBegNumeric))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementBegString), CkElement.StatementBegString))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementBegDate), CkElement.StatementBegDate))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementEndNumeric), CkElement.StatementEndNumeric))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementEndString), CkElement.StatementEndString))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementEndDate), CkElement.StatementEndDate))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementYearNumeric), CkElement.StatementYearNumeric))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementMonthNumeric), CkElement.StatementMonthNumeric))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementDayNumeric), CkElement.StatementDayNumeric))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementYearString), CkElement.StatementYearString))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementMonthString), CkElement.StatementMonthString))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementDayString), CkElement.StatementDayString))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementOptional), CkElement.StatementOptional))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementPTax), CkElement.StatementPTax))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementQTaxCalendar), CkElement.StatementQTaxCalendar))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementQTaxFiscal), CkElement.StatementQTaxFiscal))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementYTaxCalendar), CkElement.StatementYTaxCalendar))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementYTaxFiscal), CkElement.StatementYTaxFiscal))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementOther), CkElement.StatementOther))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementWC), CkElement.StatementWC))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementLine), CkElement.StatementLine))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementAsterisk1), CkElement.StatementAsterisk1))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementAsterisk4), CkElement.StatementAsterisk4))
                If fo_Program.Feature(ProgramFeature.BiPfinBox) = True Then
                    lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.StatementBiPfinBox), CkElement.StatementBiPfinBox))
                End If
                If mb_IsMICR = True Then
                    lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.PrintRT1), CkElement.PrintRT1))
                    lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.PrintAcct), CkElement.PrintAcct))
                    lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.PrintCheckNo), CkElement.PrintCheckNo))
                    If mo_CkBlock.Identifier = CkBlock.StatementW_24 Then
                        lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Date), CkElement.Date))
                        lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.IfString), CkElement.IfString))
                        lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Offer), CkElement.Offer))
                        lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Payee), CkElement.Payee))
                    End If
                End If

            ' FederalW_22 mirrors StatementW_22 with the Federal kinds and no MICR kinds; its
            ' FederalMonthNumeric and FederalDayNumeric labels get special sizes in
            ' CreateElementLabel.
            Case CkBlock.FederalW_22
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.FederalBegNumeric), CkElement.FederalBegNumeric))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.FederalBegString), CkElement.FederalBegString))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.FederalBegDate), CkElement.FederalBegDate))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.FederalEndNumeric), CkElement.FederalEndNumeric))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.FederalEndString), CkElement.FederalEndString))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.FederalEndDate), CkElement.FederalEndDate))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.FederalYearNumeric), CkElement.FederalYearNumeric))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.FederalMonthNumeric), CkElement.FederalMonthNumeric))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.FederalDayNumeric), CkElement.FederalDayNumeric))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.FederalYearString), CkElement.FederalYearString))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.FederalMonthString), CkElement.FederalMonthString))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.FederalDayString), CkElement.FederalDayString))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.FederalOptional), CkElement.FederalOptional))
                If fo_Program.Feature(ProgramFeature.BiPfinBox) = True Then
                    lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.FederalBiPfinBox), CkElement.FederalBiPfinBox))
                End If

            ' Voucher_Standard lists the beginning, body and ending voucher kinds. With MICR it
            ' also offers batch, set and check numbers, the four RT kinds, account, transit, chase
            ' and serial.
            Case CkBlock.Voucher_Standard
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherBegNumeric), CkElement.VoucherBegNumeric))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherBegString), CkElement.VoucherBegString))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherBegDate), CkElement.VoucherBegDate))

                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherPayee), CkElement.VoucherPayee))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherPayor), CkElement.VoucherPayor))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherBankName), CkElement.VoucherBankName))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherAmountNumeric), CkElement.VoucherAmountNumeric))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherMemo), CkElement.VoucherMemo))

                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherEndNumeric), CkElement.VoucherEndNumeric))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherEndString), CkElement.VoucherEndString))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherEndDate), CkElement.VoucherEndDate))

                If mb_IsMICR = True Then
                    lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherBatchNoMICR), CkElement.VoucherBatchNoMICR))
                    lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherSetNoMICR), CkElement.VoucherSetNoMICR))
                    lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherCheckNoMICR), CkElement.VoucherCheckNoMICR))
                    If mo_CkBlock.Identifier = CkBlock.Voucher_Standard Then
                        lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherRT1MICR), CkElement.VoucherRT1MICR))
                        lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherRT2MICR), CkElement.VoucherRT2MICR))
                        lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherRT3MICR), CkElement.VoucherRT3MICR))
                        lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherRT4MICR), CkElement.VoucherRT4MICR))
                        lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Account), CkElement.Account))
                        lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Transit), CkElement.Transit))
                        lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Chase), CkElement.Chase))
                        lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.TransitLong), CkElement.TransitLong))
                        lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Serial), CkElement.Serial))
                    End If
                End If

            ' Voucher_Compact adds the check-number kinds at the top and VoucherAccount to the
            ' Voucher_Standard list, but offers only batch, set and check numbers for MICR.
            Case CkBlock.Voucher_Compact
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherCompactCheckNoNumeric), CkElement.VoucherCompactCheckNoNumeric))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherCompactCheckNoString), CkElement.VoucherCompactCheckNoString))

                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherBegNumeric), CkElement.VoucherBegNumeric))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherBegString), CkElement.VoucherBegString))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherBegDate), CkElement.VoucherBegDate))

                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherPayee), CkElement.VoucherPayee))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherPayor), CkElement.VoucherPayor))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherBankName), CkElement.VoucherBankName))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherAmountNumeric), CkElement.VoucherAmountNumeric))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherMemo), CkElement.VoucherMemo))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherAccount), CkElement.VoucherAccount))

                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherEndNumeric), CkElement.VoucherEndNumeric))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherEndString), CkElement.VoucherEndString))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherEndDate), CkElement.VoucherEndDate))

                If mb_IsMICR = True Then
                    lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherBatchNoMICR), CkElement.VoucherBatchNoMICR))
                    lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherSetNoMICR), CkElement.VoucherSetNoMICR))
                    lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherCheckNoMICR), CkElement.VoucherCheckNoMICR))
                End If

            ' Journal_Standard combines a name-change kind, the compact check numbers, the common
            ' check fields and the journal line kinds.
            Case CkBlock.Journal_Standard
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.JournalChangeName), CkElement.JournalChangeName))

                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherCompactCheckNoNumeric), CkElement.VoucherCompactCheckNoNumeric))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherCompactCheckNoString), CkElement.VoucherCompactCheckNoString))

                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Date), CkElement.Date))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.IfString), CkElement.IfString))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Offer), CkElement.Offer))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Payee), CkElement.Payee))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.AmountNoCent), CkElement.AmountNoCent))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Amount), CkElement.Amount))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Memo), CkElement.Memo))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Account), CkElement.Account))

                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.JournalDate), CkElement.JournalDate))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.JournalTransType), CkElement.JournalTransType))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.JournalAmount), CkElement.JournalAmount))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.JournalAccount), CkElement.JournalAccount))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.JournalName), CkElement.JournalName))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.JournalMemo), CkElement.JournalMemo))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.DepartmentID), CkElement.DepartmentID))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.EarningCode), CkElement.EarningCode))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.DeductionCode), CkElement.DeductionCode))

                If mb_IsMICR = True Then
                    lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherBatchNoMICR), CkElement.VoucherBatchNoMICR))
                    lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherSetNoMICR), CkElement.VoucherSetNoMICR))
                    lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherCheckNoMICR), CkElement.VoucherCheckNoMICR))
                End If

            ' SalesOrder_Standard combines the sales header kinds, the common check fields and the
            ' sales line kinds.
            Case CkBlock.SalesOrder_Standard
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.SalesDate), CkElement.SalesDate))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.SalesNumber), CkElement.SalesNumber))

                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Date), CkElement.Date))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.IfString), CkElement.IfString))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Offer), CkElement.Offer))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Payee), CkElement.Payee))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Amount), CkElement.Amount))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.SpelledAmount), CkElement.SpelledAmount))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.Memo), CkElement.Memo))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.AdditionalInfo), CkElement.AdditionalInfo))

                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.SalesDueDate), CkElement.SalesDueDate))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.SalesCustomerID), CkElement.SalesCustomerID))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.SalesQty), CkElement.SalesQty))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.SalesItem), CkElement.SalesItem))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.SalesDescription), CkElement.SalesDescription))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.SalesPrice), CkElement.SalesPrice))
                lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.SalesTotal), CkElement.SalesTotal))
                If mb_IsMICR = True Then
                    lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherBatchNoMICR), CkElement.VoucherBatchNoMICR))
                    lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherSetNoMICR), CkElement.VoucherSetNoMICR))
                    lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(CkElement.VoucherCheckNoMICR), CkElement.VoucherCheckNoMICR))
                End If


        End Select

        ' The MICR palette and its caption follow mb_IsMICR whatever the block type.
        lblMICR.Visible = mb_IsMICR
        lstMICR.Visible = mb_IsMICR

        ' The spinner limits are in block units and match the panel size; ElementLabel_Moved
        ' clamps to the same bound, so setting Value stays within Maximum. Example: a 500-pixel
        ' panel gives a maximum X of 600.
        nudX.Maximum = CInt(pnl.Width * 1.2)
        nudY.Maximum = CInt(pnl.Height * 1.2)

        ' Indices are reassigned from 1 on every load, in ElementAL order. Only Maintained elements
        ' get a label; deleted ones stay in the list but are never shown.
        mi_MaxIndex = 0
        For Each lo_CkElement As cCkElement In mo_CkBlock.ElementAL
            If lo_CkElement.Status = Support.cEnum.Status.Maintained Then CreateElementLabel(lo_CkElement)
        Next

    End Sub

    ''' <summary>
    ''' Gives the element the next Index and builds its label from the element's display properties.
    ''' It then places the label in panel pixels so that X marks the label's left edge, centre or
    ''' right edge. Both handlers are attached before Left and Top are set, so placing the label
    ''' already raises LocationChanged and updates the spinners.
    ''' </summary>
    Private Sub CreateElementLabel(ByVal ao_CkElement As cCkElement)
        Dim lo_Label As ElementLabel
        Dim li_Width As Integer

        ' The element's Index is overwritten here, and any earlier value is discarded.
        mi_MaxIndex = mi_MaxIndex + 1
        ao_CkElement.Index = mi_MaxIndex

        lo_Label = New ElementLabel
        AddHandler lo_Label.SelectChanged, AddressOf ElementLabel_Select
        AddHandler lo_Label.LocationChanged, AddressOf ElementLabel_LocationChanged
        lo_Label.Index = ao_CkElement.Index
        lo_Label.Text = ao_CkElement.DisplayText
        ' Tag holds the title that ElementLabel_Select shows in txtSelected.
        lo_Label.Tag = ao_CkElement.DisplayTitle
        lo_Label.Height = ao_CkElement.DisplayHeight
        lo_Label.BorderStyle = ao_CkElement.DisplayBorderStyle
        lo_Label.BackColor = ao_CkElement.DisplayBackColor
        lo_Label.TextAlign = ao_CkElement.Alignment

        ' Federal month and day labels are sized from the panel, not the element: 60% and 40% of
        ' its width less 3 pixels, and its height less 40. Example: a 500 by 200 panel gives
        ' widths 297 and 197 and a height of 160.
        Select Case ao_CkElement.Identifier
            Case CkElement.FederalMonthNumeric
                li_Width = CInt(pnl.Width * 0.6) - 3
                lo_Label.Height = pnl.Height - 40
            Case CkElement.FederalDayNumeric
                li_Width = CInt(pnl.Width * 0.4) - 3
                lo_Label.Height = pnl.Height - 40
            Case Else
                li_Width = ao_CkElement.DisplayWidth
        End Select

        lo_Label.Width = li_Width

        ' X and Y are scaled down to pixels, and Left is shifted by the width according to the
        ' alignment. Example: X 240 on a centred label 100 wide gives Left 200 - 50 = 150. Other
        ' alignments leave Left and Top at zero.
        Select Case ao_CkElement.Alignment
            Case ContentAlignment.TopLeft
                lo_Label.Left = CInt(ao_CkElement.X / 1.2F)
                lo_Label.Top = CInt(ao_CkElement.Y / 1.2F)
            Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter
                lo_Label.Left = CInt(ao_CkElement.X / 1.2F) - CInt(li_Width / 2)
                lo_Label.Top = CInt(ao_CkElement.Y / 1.2F)
            Case ContentAlignment.TopRight
                lo_Label.Left = CInt(ao_CkElement.X / 1.2F) - li_Width
                lo_Label.Top = CInt(ao_CkElement.Y / 1.2F)
        End Select
        ' Setting the parent to pnl makes the label appear on the panel and lets the loops over
        ' pnl.Controls find it.
        lo_Label.Parent = pnl
        lo_Label.Visible = True

    End Sub

    ''' <summary>
    ''' Makes the element and label with Index ai_Index the only selected ones, and syncs the title
    ''' box and spinners to that label. Passing 0, which no element receives, clears the selection
    ''' and disables the spinners and Delete.
    ''' </summary>
    Private Sub ElementLabel_Select(ByVal ai_Index As Integer)
        Dim lo_Element As cCkElement
        Dim lo_Control As Windows.Forms.Control
        Dim lo_Label As ElementLabel

        For Each lo_Element In mo_CkBlock.ElementAL
            If lo_Element.Index = ai_Index Then
                lo_Element.Selected = True
            Else
                lo_Element.Selected = False
            End If
        Next
        ' The exact type test skips any control on the panel that isn't an ElementLabel.
        For Each lo_Control In pnl.Controls
            If lo_Control.GetType Is GetType(ElementLabel) Then
                lo_Label = CType(lo_Control, ElementLabel)
                If lo_Label.Index = ai_Index Then
                    lo_Label.Selected = True
                    txtSelected.Text = CStr(lo_Label.Tag)
                    ' Writes the selected label's position into the spinners so they show its
                    ' block coordinates.
                    ElementLabel_Moved(lo_Label)
                Else
                    lo_Label.Selected = False
                End If
            End If
        Next
        ' Zeroing the spinners raises nud_ValueChanged, which finds no selected label and so moves
        ' nothing.
        If ai_Index = 0 Then
            txtSelected.Text = ""
            nudX.Value = 0
            nudX.Enabled = False
            nudY.Value = 0
            nudY.Enabled = False
            btnDelete.Enabled = False
        Else
            nudX.Enabled = True
            nudY.Enabled = True
            btnDelete.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Raised whenever a label's position changes, whether from dragging, a spinner edit or label
    ''' creation.
    ''' </summary>
    Private Sub ElementLabel_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ElementLabel_Moved(sender)
    End Sub

    ''' <summary>
    ''' Converts a label's pixel position back to block units for the spinners, using the point its
    ''' alignment anchors: the left edge, centre or right edge. Values are clamped below at 0 and
    ''' above at the panel size times 1.2, the same bound as the spinners' Maximum. Example: a
    ''' TopRight label with Left 100 and Width 50 gives X = 150 * 1.2 = 180.
    ''' </summary>
    Private Sub ElementLabel_Moved(ByVal sender As Object)
        Dim lo_Label As ElementLabel
        Dim li_X As Integer
        Dim li_Y As Integer

        lo_Label = CType(sender, ElementLabel)

        ' While this flag is set, nud_ValueChanged ignores the spinner updates below, so the label
        ' isn't moved again by rounded values.
        mb_IsMoving = True

        Select Case lo_Label.TextAlign
            Case ContentAlignment.TopLeft
                li_X = CInt(lo_Label.Left * 1.2F)
                If li_X < 0 Then li_X = 0
            Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter
                li_X = CInt((lo_Label.Left + (lo_Label.Width / 2)) * 1.2F)
                If li_X < 0 Then li_X = 0
            Case ContentAlignment.TopRight
                li_X = CInt((lo_Label.Left + lo_Label.Width) * 1.2F)
                If li_X < 0 Then li_X = 0
        End Select

        li_Y = CInt(lo_Label.Top * 1.2F)
        If li_X < 0 Then li_Y = 0

        If li_X < 0 Then li_X = 0
        ' The upper clamp keeps nudX.Value from exceeding the Maximum set in the Load handler.
        If li_X > pnl.Width * 1.2F Then li_X = CInt(pnl.Width * 1.2F)
        nudX.Value = li_X

        If li_Y < 0 Then li_Y = 0
        If li_Y > pnl.Height * 1.2F Then li_Y = CInt(pnl.Height * 1.2F)
        nudY.Value = li_Y

        mb_IsMoving = False

    End Sub

    ''' <summary>
    ''' Writes the label positions back to their elements and closes the form. A label is marked
    ''' Deleted instead if it lies wholly left of or above the panel, starts right of or below it,
    ''' or has its top inside a visible MICR band. Example: with a 200-pixel panel and the 32-pixel
    ''' band, any label with Top greater than 168 is deleted.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim lo_Control As Windows.Forms.Control
        Dim lo_Element As cCkElement
        Dim lo_Label As ElementLabel
        Dim lb_ZeroSize As Boolean
        Dim li_Width As Integer

        For Each lo_Control In pnl.Controls
            ' The flag is reset for each control, so one off-panel label doesn't mark later ones.
            lb_ZeroSize = False
            If lo_Control.GetType Is GetType(ElementLabel) Then
                lo_Label = CType(lo_Control, ElementLabel)
                If lo_Label.Left + lo_Label.Width < 0 Then lb_ZeroSize = True
                If lo_Label.Left > pnl.Width Then lb_ZeroSize = True
                If lo_Label.Top + lo_Label.Height < 0 Then lb_ZeroSize = True
                If lo_Label.Top > pnl.Height Then lb_ZeroSize = True
                ' The MICR test applies only when the band is visible, and measures the label's
                ' Top against the panel height less the band height.
                If pnlMICR.Visible And lo_Label.Top > pnl.Height - pnlMICR.Height Then
                    lb_ZeroSize = True
                End If
                For Each lo_Element In mo_CkBlock.ElementAL
                    If lo_Label.Index = lo_Element.Index Then
                        If lb_ZeroSize Then
                            lo_Element.Status = Support.cEnum.Status.Deleted
                        Else
                            ' Converts from pixels back to block units using the element's
                            ' alignment, the reverse of CreateElementLabel. Example: a centred
                            ' label with Left 100, Width 50 and Top 40 gives X = 120 + 30 = 150
                            ' and Y = 48.
                            Select Case lo_Element.Alignment
                                Case ContentAlignment.TopLeft
                                    lo_Element.X = CInt(lo_Label.Left * 1.2F)
                                    lo_Element.Y = CInt(lo_Label.Top * 1.2F)
                                Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter
                                    li_Width = CInt(lo_Label.Width / 2 * 1.2F)
                                    lo_Element.X = CInt(lo_Label.Left * 1.2F) + li_Width
                                    lo_Element.Y = CInt(lo_Label.Top * 1.2F)
                                Case ContentAlignment.TopRight
                                    li_Width = CInt(lo_Label.Width * 1.2F)
                                    lo_Element.X = CInt(lo_Label.Left * 1.2F) + li_Width
                                    lo_Element.Y = CInt(lo_Label.Top * 1.2F)
                            End Select
                        End If
                    End If
                Next
            End If
        Next

        ' Additions and deletions made while editing were already applied to mo_CkBlock when they
        ' happened; this handler adds only the position updates.
        Close()
    End Sub

    ''' <summary>
    ''' Closes without writing the label positions back to the elements.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Performs the same deletion as the Delete key.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ElementDelete()
    End Sub

    ''' <summary>
    ''' Starts a copy drag carrying a new element of the kind under the cursor. A click on empty
    ''' list space, where IndexFromPoint returns -1, does nothing. DoDragDrop doesn't return until
    ''' the drop completes or is cancelled, and a cancelled drag leaves nothing behind because the
    ''' element isn't stored anywhere yet.
    ''' </summary>
    Private Sub lst_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstMICR.MouseDown, lstPrime.MouseDown
        Dim lo_List As Windows.Forms.ListBox
        Dim li_Index As Integer
        Dim lo_CkElement As cCkElement
        Dim lo_DataObject As System.Windows.Forms.DataObject

        lo_List = CType(sender, System.Windows.Forms.ListBox)
        li_Index = lo_List.IndexFromPoint(e.X, e.Y)
        If li_Index < 0 Then Exit Sub
        lo_List.SetSelected(li_Index, True)
        lo_CkElement = New cCkElement(CType(CType(lo_List.Items(li_Index), cListItem).Id, CkElement))
        ' The element is stored under the form's own format name, which pnl_DragEnter checks for.
        lo_DataObject = New DataObject(CkElementFormat.Name, CType(lo_CkElement, Object))
        lo_List.DoDragDrop(lo_DataObject, DragDropEffects.Copy)

    End Sub

    ''' <summary>
    ''' With the effect left at None, the panel shows a no-drop cursor and no drop is delivered to
    ''' it.
    ''' </summary>
    Private Sub pnl_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pnl.DragEnter
        ' Only a dragged element is accepted for copy.
        If e.Data.GetDataPresent(CkElementFormat.Name) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Places the dropped element at the drop point, adds it to the block and gives it a label,
    ''' then selects it so the spinners show its position.
    ''' </summary>
    Private Sub pnl_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pnl.DragDrop
        Dim lo_CkElement As New cCkElement

        lo_CkElement = CType(e.Data.GetData(CkElementFormat.Name), cCkElement)
        ' e.X and e.Y are screen coordinates, so the form and panel offsets are subtracted and the
        ' pixel offset is scaled to block units before the element is placed.
        lo_CkElement.X = CInt((e.X - Left - pnl.Left - 10) * 1.2F)
        lo_CkElement.Y = CInt((e.Y - Top - pnl.Top - 25) * 1.2F)
        ' The element is added before CreateElementLabel, so that ElementLabel_Select, which walks
        ' ElementAL, finds it and marks it selected.
        mo_CkBlock.ElementAL.Add(lo_CkElement)

        ' CreateElementLabel assigns the Index that the following selection call uses.
        CreateElementLabel(lo_CkElement)
        ElementLabel_Select(lo_CkElement.Index)

    End Sub

    ''' <summary>
    ''' Removes the first selected label from the panel and marks its maintained element Deleted,
    ''' leaving the element in ElementAL, then clears the selection. With nothing selected it does
    ''' nothing.
    ''' </summary>
    Private Sub ElementDelete()
        Dim lo_Control As Windows.Forms.Control
        Dim lo_Element As cCkElement
        Dim lo_Label As ElementLabel

        For Each lo_Control In pnl.Controls
            If lo_Control.GetType Is GetType(ElementLabel) Then
                lo_Label = CType(lo_Control, ElementLabel)
                If lo_Label.Selected Then
                    pnl.Controls.Remove(lo_Label)
                    For Each lo_Element In mo_CkBlock.ElementAL
                        ' Only a Maintained element with this Index is changed; Deleted elements
                        ' that still carry the same Index are passed over.
                        If lo_Element.Index = lo_Label.Index AndAlso lo_Element.Status = Support.cEnum.Status.Maintained Then
                            lo_Element.Status = Support.cEnum.Status.Deleted
                            ElementLabel_Select(0)
                            Exit For
                        End If
                    Next
                    ' Stops after the first selected label, whether or not a matching element was
                    ' found, so pnl.Controls isn't enumerated further after the removal.
                    Exit Sub
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' The Delete key removes the selected element, the same as btnDelete.
    ''' </summary>
    Private Sub frmBlockEdit_Check_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Delete Then
            ElementDelete()
        End If
    End Sub

    ''' <summary>
    ''' Moving focus to a palette or to any of the buttons clears the label selection, which
    ''' disables the spinners and Delete.
    ''' </summary>
    Private Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMICR.Enter, lstPrime.Enter, btnOK.Enter, btnCancel.Enter, btnHelp.Enter
        ElementLabel_Select(0)
    End Sub

    ''' <summary>
    ''' Moves the selected label to the spinner values, converting block units to pixels with the
    ''' same alignment rule as CreateElementLabel. It is skipped while mb_IsMoving is set, because
    ''' the values then came from the label itself. Example: X 360 on a TopRight label 60 wide gives
    ''' Left 300 - 60 = 240.
    ''' </summary>
    Private Sub nud_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudX.ValueChanged, nudY.ValueChanged
        Dim lo_Control As Windows.Forms.Control
        Dim lo_Label As ElementLabel

        If mb_IsMoving Then Exit Sub

        For Each lo_Control In pnl.Controls
            If lo_Control.GetType Is GetType(ElementLabel) Then
                lo_Label = CType(lo_Control, ElementLabel)
                If lo_Label.Selected = True Then
                    Select Case lo_Label.TextAlign
                        Case ContentAlignment.TopLeft
                            lo_Label.Left = CInt(Convert.ToSingle(nudX.Value) / 1.2F)
                        Case ContentAlignment.MiddleCenter, ContentAlignment.TopCenter
                            lo_Label.Left = CInt(Convert.ToSingle(nudX.Value) / 1.2F) - CInt(lo_Label.Width / 2)
                        Case ContentAlignment.TopRight
                            lo_Label.Left = (CInt(Convert.ToSingle(nudX.Value) / 1.2F) - lo_Label.Width)
                    End Select
                    ' Setting Left and then Top raises LocationChanged each time;
                    ' ElementLabel_Moved then rewrites both spinners under the mb_IsMoving guard.
                    lo_Label.Top = CInt(Convert.ToSingle(nudY.Value) / 1.2F)
                    ' Only the first selected label is moved.
                    Exit Sub
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Draws a sample MICR line in the band when mb_IsMICR is set, using a font named RenbeTix
    ''' MICR. The font and brush are created and disposed on every paint.
    ''' </summary>
    Private Sub pnlMICR_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlMICR.Paint
        Dim lo_Font As New Drawing.Font("RenbeTix MICR", 10, Drawing.FontStyle.Bold)
        Dim lo_Brush As Drawing.Brush = New System.Drawing.SolidBrush(Color.Black)

        If mb_IsMICR = True Then
            e.Graphics.DrawString("A00123123A <000000000<  23423-2344A", lo_Font, lo_Brush, 166.66666F, pnlMICR.Height - 20.833332F)
        End If
        lo_Brush.Dispose()
        lo_Font.Dispose()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp()

    End Sub

    ''' <summary>
    ''' Setting Handled to True keeps the help request from going on to a parent, so only this topic
    ''' opens.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        hlpevent.Handled = True
        ShowHelp()

    End Sub

    ''' <summary>
    ''' Opens the CkStyleMod_BlockMod help topic, passing fo_Core.fPrimary along with the topic key.
    ''' </summary>
    Private Sub ShowHelp()

        Support.cGenB.ShowHelpTopic(fo_Core.fPrimary, "CkStyleMod_BlockMod")

    End Sub

#End Region

End Class
