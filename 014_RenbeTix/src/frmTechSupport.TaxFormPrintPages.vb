' Draws single printed pages of forms and runs database update and report routines from the
' frmTechSupport form. Nearly every PrintPage handler passes PArgs.Graphics and one or more fixed
' origin points to a drawing routine of a form class. Some handlers call that routine two, three
' or four times at different offsets to tile several copies on one sheet. Each handler then sets
' HasMorePages to False, so every print job ends after one page. The 941 handlers draw through the
' mu_Control and mo_Doc fields instead, and FormW2_4Up_Em_Print chooses its four copies from a
' report controller that it stores in the shared go_RpController.
#Region " System Namespaces "

Imports System.Drawing.Printing
Imports System.Xml

#End Region

#Region " RenbeTix Namespaces "

Imports RenbeTix.Domain
Imports RenbeTix.Common
Imports RenbeTix.Database
Imports RenbeTix.Forms
Imports RenbeTix.Gui
Imports RenbeTix.Support
Imports RenbeTix.Trans1
Imports RenbeTix.Utilities

#End Region

Partial Public Class frmTechSupport
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Draws two copies one above the other. The Double offsets shift both copies, so the origins
    ''' become (25, 35) and (25, 585), which are 550 units apart. Point takes Integer coordinates,
    ''' so the constants are converted implicitly: whole values lose nothing, but a fractional
    ''' offset would be rounded.
    ''' </summary>
    Private Sub FormW2_B_Reverse_Print(ByVal sender As Object, _
                                       ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        Const X_Offset As Double = 25, Y_Offset As Double = 5

        Call clsFormW2.DrawFormW2_CopyB_2Up_Reverse( _
            PArgs.Graphics, New Point(X_Offset, 30 + Y_Offset), "2006")
        Call clsFormW2.DrawFormW2_CopyB_2Up_Reverse( _
            PArgs.Graphics, New Point(X_Offset, 580 + Y_Offset), "2006")

        ' Setting HasMorePages to False tells the PrintDocument to end the job after this page, so
        ' each run of this handler prints exactly one sheet.
        PArgs.HasMorePages = False
    End Sub
    ''' <summary>
    ''' Uses the same offsets and origins as FormW2_B_Reverse_Print but calls the CopyC routine. The
    ''' offsets are repeated in each W2 reverse handler, so moving the sheet alignment means editing
    ''' all three.
    ''' </summary>
    Private Sub FormW2_C_Reverse_Print(ByVal sender As Object, _
                                       ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        Const X_Offset As Double = 25, Y_Offset As Double = 5

        Call clsFormW2.DrawFormW2_CopyC_2Up_Reverse( _
            PArgs.Graphics, New Point(X_Offset, 30 + Y_Offset), "2006")
        Call clsFormW2.DrawFormW2_CopyC_2Up_Reverse( _
            PArgs.Graphics, New Point(X_Offset, 580 + Y_Offset), "2006")

        PArgs.HasMorePages = False
    End Sub
    ''' <summary>
    ''' Uses the same two origins, (25, 35) and (25, 585), with the CopyD reverse routine.
    ''' </summary>
    Private Sub FormW2_D_Reverse_Print(ByVal sender As Object, _
                                       ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        Const X_Offset As Double = 25, Y_Offset As Double = 5

        Call clsFormW2.DrawFormW2_CopyD_2Up_Reverse( _
            PArgs.Graphics, New Point(X_Offset, 30 + Y_Offset), "2006")
        Call clsFormW2.DrawFormW2_CopyD_2Up_Reverse( _
            PArgs.Graphics, New Point(X_Offset, 580 + Y_Offset), "2006")

        PArgs.HasMorePages = False
    End Sub

    ''' <summary>
    ''' Tiles four copies in a 2x2 grid at (0,10), (410,10), (0,538) and (410,538). Each copy's
    ''' variant comes from one character of MiscText, read in the order top-left, top-right,
    ''' bottom-left, bottom-right.
    ''' </summary>
    Private Sub FormW2_4Up_Em_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        ' Set up the report controller so we can access the "section codes" that are
        ' in the MiscText field

        go_RpController = New clsRpController(cEnumR.RpIdentifier.W2, "**", 0, Nothing)

        ' If no form codes are specified use the default codes.

        If go_RpController.MiscText = "" Then
            ' VB's = operator treats a Nothing string as equal to an empty one, so a missing
            ' MiscText also falls back to this default. With "B2C2" the grid gets B top-left, 2
            ' top-right, C bottom-left and 2 bottom-right. The default is written back into the
            ' controller. That controller lives in the shared go_RpController and is replaced by a
            ' new one every time this page prints.
            go_RpController.MiscText = "B2C2"
        End If

        ' MiscText must hold at least four characters. A non-empty value that is shorter makes a
        ' later Substring call throw ArgumentOutOfRangeException after some copies are already
        ' drawn. Characters after the fourth are ignored.
        Dim liLowerPageCode As String = go_RpController.MiscText.Substring(0, 1)

        Call clsFormW2.DrawFormW2_4Up(PArgs.Graphics,
                                      liLowerPageCode, New Point(0, 10), "2006")

        ' The second character goes to the right half of the upper row, 410 units across.
        liLowerPageCode = go_RpController.MiscText.Substring(1, 1)
        Call clsFormW2.DrawFormW2_4Up(PArgs.Graphics,
                                      liLowerPageCode, New Point(410, 10), "2006")

        ' The third character starts the lower row, 528 units below the upper one (538 - 10).
        liLowerPageCode = go_RpController.MiscText.Substring(2, 1)
        Call clsFormW2.DrawFormW2_4Up(PArgs.Graphics,
                                      liLowerPageCode, New Point(0, 538), "2006")

        liLowerPageCode = go_RpController.MiscText.Substring(3, 1)
        Call clsFormW2.DrawFormW2_4Up(PArgs.Graphics,
                                      liLowerPageCode, New Point(410, 538), "2006")

        PArgs.HasMorePages = False

    End Sub
    ''' <summary>
    ''' Uses the same four origins as FormW2_4Up_Em_Print, but every copy is fixed to code "E" and
    ''' no report controller is created. MiscText therefore has no effect on this sheet.
    ''' </summary>
    Private Sub FormW2_4Up_Co_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        ' Special code to catch those favorite customers who don't quite fit on an
        ' 8.5 x 11 form

        Call clsFormW2.DrawFormW2_4Up(PArgs.Graphics,
                                      "E", New Point(0, 10), "2006")

        Call clsFormW2.DrawFormW2_4Up(PArgs.Graphics,
                                      "E", New Point(410, 10), "2006")

        Call clsFormW2.DrawFormW2_4Up(PArgs.Graphics,
                                      "E", New Point(0, 538), "2006")

        Call clsFormW2.DrawFormW2_4Up(PArgs.Graphics,
                                      "E", New Point(410, 538), "2006")

        PArgs.HasMorePages = False

    End Sub

    ''' <summary>
    ''' This and the single-sheet handlers below draw once at (0,0), so no offset is applied in this
    ''' file. Any alignment change has to be passed in as a different point.
    ''' </summary>
    Private Sub FormW3_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsFormW3.DrawForm(PArgs.Graphics, New Point(0, 0), "2006")

        PArgs.HasMorePages = False

    End Sub

    ''' <summary>
    ''' Form940 page 1 and its voucher variant call the same routine. Only the final Boolean
    ''' differs: False here and True in Form940_1_Voucher_Print.
    ''' </summary>
    Private Sub Form940_1_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm940.DrawForm940_Page1(PArgs.Graphics, New Point(0, 0), "2006", False)

        PArgs.HasMorePages = False

    End Sub
    Private Sub Form940_1_Voucher_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm940.DrawForm940_Page1(PArgs.Graphics, New Point(0, 0), "2006", True)

        PArgs.HasMorePages = False

    End Sub
    ''' <summary>
    ''' Page 2 has no Boolean switch, so it has no voucher variant.
    ''' </summary>
    Private Sub Form940_2_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm940.DrawForm940_Page2(PArgs.Graphics, New Point(0, 0), "2006")

        PArgs.HasMorePages = False

    End Sub

    ''' <summary>
    ''' Follows the same pattern as the 940 page 1 pair: one routine, with False here and True in
    ''' Form940EZ_Voucher_Print.
    ''' </summary>
    Private Sub Form940EZ_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm940.DrawForm940EZ(PArgs.Graphics, New Point(0, 0), "2006", False)

        PArgs.HasMorePages = False

    End Sub
    Private Sub Form940EZ_Voucher_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm940.DrawForm940EZ(PArgs.Graphics, New Point(0, 0), "2006", True)

        PArgs.HasMorePages = False

    End Sub

    ''' <summary>
    ''' The 941 pages take no point or literal from this file. They draw through the mu_Control
    ''' field and take their content from mo_Doc, so both fields must hold usable values before
    ''' printing starts. Surface is reassigned from each page's event arguments first, because that
    ''' Graphics object belongs to this one PrintPage event. Skipping the assignment would leave the
    ''' field holding the Graphics of an earlier page.
    ''' </summary>
    Private Sub Form941_1_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        mu_Control.Surface = PArgs.Graphics

        TaxForms.US_Form941.Print_Page1(mu_Control, mo_Doc)

        PArgs.HasMorePages = False

    End Sub
    ''' <summary>
    ''' Follows the same order as Form941_1_Print, setting Surface before drawing, but calls the
    ''' second-page routine.
    ''' </summary>
    Private Sub Form941_2_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        mu_Control.Surface = PArgs.Graphics

        TaxForms.US_Form941.Print_Page2(mu_Control, mo_Doc)

        PArgs.HasMorePages = False

    End Sub
    ''' <summary>
    ''' The voucher is drawn the same way, through mu_Control with mo_Doc, after its Surface is
    ''' refreshed for this page.
    ''' </summary>
    Private Sub Form941_Voucher_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        mu_Control.Surface = PArgs.Graphics

        TaxForms.US_Form941.Print_Voucher(mu_Control, mo_Doc)

        PArgs.HasMorePages = False

    End Sub
    ''' <summary>
    ''' Schedule B follows the same Surface-then-print order, reusing the same mu_Control and mo_Doc
    ''' fields.
    ''' </summary>
    Private Sub Form941_ScheduleB_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        mu_Control.Surface = PArgs.Graphics

        TaxForms.US_Form941.Print_ScheduleB(mu_Control, mo_Doc)

        PArgs.HasMorePages = False

    End Sub

    ''' <summary>
    ''' Form943 and its voucher share one routine, selected by the final Boolean: False here and
    ''' True in Form943_Voucher_Print.
    ''' </summary>
    Private Sub Form943_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm943.DrawForm943(PArgs.Graphics, New Point(0, 0), "2006", False)

        PArgs.HasMorePages = False

    End Sub
    Private Sub Form943_Voucher_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm943.DrawForm943(PArgs.Graphics, New Point(0, 0), "2006", True)

        PArgs.HasMorePages = False

    End Sub
    ''' <summary>
    ''' The 943A pages are drawn with only the Graphics and the origin; the literal passed to most
    ''' other routines is not given here.
    ''' </summary>
    Private Sub Form943A_1_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm943.DrawForm943A_Page1(PArgs.Graphics, New Point(0, 0))

        PArgs.HasMorePages = False

    End Sub
    Private Sub Form943A_2_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm943.DrawForm943A_Page2(PArgs.Graphics, New Point(0, 0))

        PArgs.HasMorePages = False

    End Sub

    ''' <summary>
    ''' The 945 form and its voucher use two separate routines, DrawForm945 and DrawForm945V,
    ''' instead of the Boolean switch used for 940 and 943.
    ''' </summary>
    Private Sub Form945_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm945.DrawForm945(PArgs.Graphics, New Point(0, 0), "2006")

        PArgs.HasMorePages = False

    End Sub
    Private Sub Form945_Voucher_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm945.DrawForm945V(PArgs.Graphics, New Point(0, 0), "2006")

        PArgs.HasMorePages = False

    End Sub
    Private Sub Form945A_1_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        ' The two 945-A pages are the only handlers here that change orientation. The page being
        ' drawn has already been begun by then, so btnForms_Click turns the document to landscape
        ' before it prints. Every other handler prints with the page settings it is given.
        PArgs.PageSettings.Landscape = True
        Call clsForm945.DrawForm945A_Page1(PArgs.Graphics, New Point(0, 0))

        PArgs.HasMorePages = False

    End Sub
    Private Sub Form945A_2_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        PArgs.PageSettings.Landscape = True
        Call clsForm945.DrawForm945A_Page2(PArgs.Graphics, New Point(0, 0))

        PArgs.HasMorePages = False

    End Sub

    ''' <summary>
    ''' Draws two copies per sheet at X 40. The first call draws at Y 32, near the top of the sheet
    ''' in GDI+ coordinates, and the second at Y 582, 550 units lower.
    ''' </summary>
    Private Sub Form1099MISC_B_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm1099.DrawForm1099_MISC_CopyB(PArgs.Graphics, New Point(40, 32), "2006")
        ' 1099MISC #1 Lower

        Call clsForm1099.DrawForm1099_MISC_CopyB(PArgs.Graphics, New Point(40, 582), "2006")
        ' 1099MISC #1 Upper

        PArgs.HasMorePages = False

    End Sub
    ''' <summary>
    ''' Uses the same two origins as Form1099MISC_B_Print, (40, 32) and (40, 582), with the CopyC
    ''' routine.
    ''' </summary>
    Private Sub Form1099MISC_C_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm1099.DrawForm1099_MISC_CopyC(PArgs.Graphics, New Point(40, 32), "2006")
        ' 1099MISC #1 Lower

        Call clsForm1099.DrawForm1099_MISC_CopyC(PArgs.Graphics, New Point(40, 582), "2006")
        ' 1099MISC #1 Upper

        PArgs.HasMorePages = False

    End Sub
    ''' <summary>
    ''' Uses the same two-up origins with the Copy1 routine.
    ''' </summary>
    Private Sub Form1099MISC_1_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm1099.DrawForm1099_MISC_Copy1(PArgs.Graphics, New Point(40, 32), "2006")
        ' 1099MISC #1 Lower

        Call clsForm1099.DrawForm1099_MISC_Copy1(PArgs.Graphics, New Point(40, 582), "2006")
        ' 1099MISC #1 Upper

        PArgs.HasMorePages = False

    End Sub
    ''' <summary>
    ''' Uses the same two-up origins with the Copy2 routine.
    ''' </summary>
    Private Sub Form1099MISC_2_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm1099.DrawForm1099_MISC_Copy2(PArgs.Graphics, New Point(40, 32), "2006")
        ' 1099MISC #2 Lower

        Call clsForm1099.DrawForm1099_MISC_Copy2(PArgs.Graphics, New Point(40, 582), "2006")
        ' 1099MISC #2 Upper

        PArgs.HasMorePages = False

    End Sub

    ''' <summary>
    ''' The reverse handlers use the same origins as the front handlers, so both sides place their
    ''' copies at Y 32 and Y 582.
    ''' </summary>
    Private Sub Form1099MISC_B_Reverse_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm1099.DrawForm1099_MISC_CopyB_Reverse(PArgs.Graphics, New Point(40, 32), "2006")
        ' 1099MISC #1 Lower

        Call clsForm1099.DrawForm1099_MISC_CopyB_Reverse(PArgs.Graphics, New Point(40, 582), "2006")
        ' 1099MISC #1 Upper

        PArgs.HasMorePages = False

    End Sub
    Private Sub Form1099MISC_C_Reverse_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm1099.DrawForm1099_MISC_CopyC_Reverse(PArgs.Graphics, New Point(40, 32), "2006")
        ' 1099MISC #1 Lower

        Call clsForm1099.DrawForm1099_MISC_CopyC_Reverse(PArgs.Graphics, New Point(40, 582), "2006")
        ' 1099MISC #1 Upper

        PArgs.HasMorePages = False

    End Sub

    ''' <summary>
    ''' The DIV copies use the same two-up layout as MISC: X 40, with Y 32 and Y 582.
    ''' </summary>
    Private Sub Form1099DIV_B_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm1099.DrawForm1099_DIV_CopyB(PArgs.Graphics, New Point(40, 32), "2006")
        ' 1099DIV #1 Lower

        Call clsForm1099.DrawForm1099_DIV_CopyB(PArgs.Graphics, New Point(40, 582), "2006")
        ' 1099DIV #1 Upper

        PArgs.HasMorePages = False

    End Sub
    Private Sub Form1099DIV_C_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm1099.DrawForm1099_DIV_CopyC(PArgs.Graphics, New Point(40, 32), "2006")
        ' 1099DIV #1 Lower

        Call clsForm1099.DrawForm1099_DIV_CopyC(PArgs.Graphics, New Point(40, 582), "2006")
        ' 1099DIV #1 Upper

        PArgs.HasMorePages = False

    End Sub

    ''' <summary>
    ''' The DIV reverse sides keep the front-side origins, (40, 32) and (40, 582).
    ''' </summary>
    Private Sub Form1099DIV_B_Reverse_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm1099.DrawForm1099_DIV_CopyB_Reverse(PArgs.Graphics, New Point(40, 32), "2006")
        ' 1099DIV #1 Lower

        Call clsForm1099.DrawForm1099_DIV_CopyB_Reverse(PArgs.Graphics, New Point(40, 582), "2006")
        ' 1099DIV #1 Upper

        PArgs.HasMorePages = False

    End Sub
    Private Sub Form1099DIV_C_Reverse_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm1099.DrawForm1099_DIV_CopyC_Reverse(PArgs.Graphics, New Point(40, 32), "2006")
        ' 1099DIV #1 Lower

        Call clsForm1099.DrawForm1099_DIV_CopyC_Reverse(PArgs.Graphics, New Point(40, 582), "2006")
        ' 1099DIV #1 Upper

        PArgs.HasMorePages = False

    End Sub

    ''' <summary>
    ''' Fits three copies per sheet instead of two, with origins at Y 20, 387 and 753. The steps
    ''' between them are 367 and then 366, and X stays at 40.
    ''' </summary>
    Private Sub Form1099INT_B_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm1099.DrawForm1099_INT_CopyB(PArgs.Graphics, New Point(40, 20), "2006")
        ' 1099INT #1 Lower

        Call clsForm1099.DrawForm1099_INT_CopyB(PArgs.Graphics, New Point(40, 387), "2006")
        ' 1099INT #1 Middle

        Call clsForm1099.DrawForm1099_INT_CopyB(PArgs.Graphics, New Point(40, 753), "2006")
        ' 1099INT #1 Upper

        PArgs.HasMorePages = False

    End Sub
    ''' <summary>
    ''' Uses the same three origins as Form1099INT_B_Print with the CopyC routine.
    ''' </summary>
    Private Sub Form1099INT_C_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm1099.DrawForm1099_INT_CopyC(PArgs.Graphics, New Point(40, 20), "2006")
        ' 1099INT #1 Lower

        Call clsForm1099.DrawForm1099_INT_CopyC(PArgs.Graphics, New Point(40, 387), "2006")
        ' 1099INT #1 Middle

        Call clsForm1099.DrawForm1099_INT_CopyC(PArgs.Graphics, New Point(40, 753), "2006")
        ' 1099INT #1 Upper

        PArgs.HasMorePages = False

    End Sub

    ''' <summary>
    ''' The INT reverse sides reuse the three front origins, 20, 387 and 753, so each side's copies
    ''' share the same positions.
    ''' </summary>
    Private Sub Form1099INT_B_Reverse_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm1099.DrawForm1099_INT_CopyB_Reverse(PArgs.Graphics, New Point(40, 20), "2006")
        ' 1099INT #1 Lower

        Call clsForm1099.DrawForm1099_INT_CopyB_Reverse(PArgs.Graphics, New Point(40, 387), "2006")
        ' 1099INT #1 Middle

        Call clsForm1099.DrawForm1099_INT_CopyB_Reverse(PArgs.Graphics, New Point(40, 753), "2006")
        ' 1099INT #1 Upper

        PArgs.HasMorePages = False

    End Sub
    Private Sub Form1099INT_C_Reverse_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm1099.DrawForm1099_INT_CopyC_Reverse(PArgs.Graphics, New Point(40, 20), "2006")
        ' 1099INT #1 Lower

        Call clsForm1099.DrawForm1099_INT_CopyC_Reverse(PArgs.Graphics, New Point(40, 387), "2006")
        ' 1099INT #1 Middle

        Call clsForm1099.DrawForm1099_INT_CopyC_Reverse(PArgs.Graphics, New Point(40, 753), "2006")
        ' 1099INT #1 Upper

        PArgs.HasMorePages = False

    End Sub

    ''' <summary>
    ''' The R handlers (copies B, C, D, 1 and 2, and reverses of B, C and D) all use the two-up
    ''' origins (40, 32) and (40, 582).
    ''' </summary>
    Private Sub Form1099R_B_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm1099.DrawForm1099_R_CopyB(PArgs.Graphics, New Point(40, 32), "2006")
        ' 1099R #1 Lower

        Call clsForm1099.DrawForm1099_R_CopyB(PArgs.Graphics, New Point(40, 582), "2006")
        ' 1099R #1 Upper

        PArgs.HasMorePages = False

    End Sub
    Private Sub Form1099R_C_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm1099.DrawForm1099_R_CopyC(PArgs.Graphics, New Point(40, 32), "2006")
        ' 1099R #1 Lower

        Call clsForm1099.DrawForm1099_R_CopyC(PArgs.Graphics, New Point(40, 582), "2006")
        ' 1099R #1 Upper

        PArgs.HasMorePages = False
    End Sub
    Private Sub Form1099R_D_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm1099.DrawForm1099_R_CopyD(PArgs.Graphics, New Point(40, 32), "2006")
        ' 1099R #1 Lower

        Call clsForm1099.DrawForm1099_R_CopyD(PArgs.Graphics, New Point(40, 582), "2006")
        ' 1099R #1 Upper

        PArgs.HasMorePages = False

    End Sub
    Private Sub Form1099R_1_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm1099.DrawForm1099_R_Copy1(PArgs.Graphics, New Point(40, 32), "2006")
        ' 1099R #1 Lower

        Call clsForm1099.DrawForm1099_R_Copy1(PArgs.Graphics, New Point(40, 582), "2006")
        ' 1099R #1 Upper

        PArgs.HasMorePages = False

    End Sub
    Private Sub Form1099R_2_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm1099.DrawForm1099_R_Copy2(PArgs.Graphics, New Point(40, 32), "2006")
        ' 1099R #2 Lower

        Call clsForm1099.DrawForm1099_R_Copy2(PArgs.Graphics, New Point(40, 582), "2006")
        ' 1099R #2 Upper

        PArgs.HasMorePages = False

    End Sub

    ''' <summary>
    ''' The reverse R copies keep the same two origins as the fronts.
    ''' </summary>
    Private Sub Form1099R_B_Reverse_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm1099.DrawForm1099_R_CopyB_Reverse(PArgs.Graphics, New Point(40, 32), "2006")
        ' 1099R #1 Lower

        Call clsForm1099.DrawForm1099_R_CopyB_Reverse(PArgs.Graphics, New Point(40, 582), "2006")
        ' 1099R #1 Upper

        PArgs.HasMorePages = False

    End Sub
    Private Sub Form1099R_C_Reverse_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm1099.DrawForm1099_R_CopyC_Reverse(PArgs.Graphics, New Point(40, 32), "2006")
        ' 1099R #1 Lower

        Call clsForm1099.DrawForm1099_R_CopyC_Reverse(PArgs.Graphics, New Point(40, 582), "2006")
        ' 1099R #1 Upper

        PArgs.HasMorePages = False

    End Sub
    Private Sub Form1099R_D_Reverse_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm1099.DrawForm1099_R_CopyD_Reverse(PArgs.Graphics, New Point(40, 32), "2006")
        ' 1099R #1 Lower

        Call clsForm1099.DrawForm1099_R_CopyD_Reverse(PArgs.Graphics, New Point(40, 582), "2006")
        ' 1099R #1 Upper

        PArgs.HasMorePages = False

    End Sub

    ''' <summary>
    ''' Page 1 takes two extra integer literals, 1300 and 1000, which are fixed here rather than
    ''' read from data. Page 2 takes no such values.
    ''' </summary>
    Private Sub ScheduleH_1_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsScheduleH.DrawScheduleH_Page1(PArgs.Graphics, New Point(0, 0), "2006", 1300, 1000)

        PArgs.HasMorePages = False

    End Sub
    Private Sub ScheduleH_2_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsScheduleH.DrawScheduleH_Page2(PArgs.Graphics, New Point(0, 0), "2006")

        PArgs.HasMorePages = False

    End Sub

    ''' <summary>
    ''' The WH347 form and its certification page are drawn at (0,0) without the literal passed to
    ''' most other routines.
    ''' </summary>
    Private Sub FormWH347_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsFormWH347.DrawFormWH347(PArgs.Graphics, New Point(0, 0))

        PArgs.HasMorePages = False

    End Sub
    Private Sub FormWH347_CertificationPage_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsFormWH347.DrawCertificationPage(PArgs.Graphics, New Point(0, 0))

        PArgs.HasMorePages = False

    End Sub

    ''' <summary>
    ''' Form4804 follows the same single-call pattern at (0,0) with no literal.
    ''' </summary>
    Private Sub Form4804_Print( _
        ByVal sender As Object, ByVal PArgs As PrintPageEventArgs)

        Call clsForm4804.DrawForm4804(PArgs.Graphics, New Point(0, 0))

        PArgs.HasMorePages = False

    End Sub

    ''' <summary>
    ''' Each update button runs one cDbCompany routine on go_Company.Connection and then reports the
    ''' update number. The message appears only after the routine returns. An exception from the
    ''' update is not caught here, so it skips the message and leaves the Click handler.
    ''' </summary>
    Private Sub btnUp3_06_0025_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp3_06_0025.Click

        cDbCompany.Update_06_0025(go_Company.Connection)

        System.Windows.Forms.MessageBox.Show("Update 3.06.0025 Activated")

    End Sub

    ''' <summary>
    ''' Follows the same pattern as btnUp3_06_0025_Click. The message text is typed by hand, so it
    ''' has to match the routine being called.
    ''' </summary>
    Private Sub btnUp3_06_0022_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp3_06_0022.Click

        cDbCompany.Update_06_0022(go_Company.Connection)

        System.Windows.Forms.MessageBox.Show("Update 3.06.0022 Activated")

    End Sub

    ''' <summary>
    ''' Follows the same run-then-report pattern for Update_06_0002.
    ''' </summary>
    Private Sub btnUp3_06_0002_Click(sender As System.Object, e As System.EventArgs) Handles btnUp3_06_0002.Click

        cDbCompany.Update_06_0002(go_Company.Connection)

        System.Windows.Forms.MessageBox.Show("Update 3.06.0002 Activated")

    End Sub

    Private Sub btnUp3_06_0008_Click(sender As System.Object, e As System.EventArgs) Handles btnUp3_06_0008.Click

        cDbCompany.Update_06_0008(go_Company.Connection)

        System.Windows.Forms.MessageBox.Show("Update 3.06.0008 Activated")

    End Sub

    ''' <summary>
    ''' Follows the same pattern for Update_06_0013, with no confirmation prompt before the update
    ''' runs.
    ''' </summary>
    Private Sub btnUp3_06_0013_Click(sender As System.Object, e As System.EventArgs) Handles btnUp3_06_0013.Click

        cDbCompany.Update_06_0013(go_Company.Connection)

        System.Windows.Forms.MessageBox.Show("Update 3.06.0013 Activated")

    End Sub

    Private Sub btnUp3_06_0028_Click(sender As System.Object, e As System.EventArgs) Handles btnUp3_06_0028.Click

        cDbCompany.Update_06_0028(go_Company.Connection)

        System.Windows.Forms.MessageBox.Show("Update 3.06.0028 Activated")

    End Sub

    ''' <summary>
    ''' Follows the same pattern for Update_06_0102, using the company connection that is current
    ''' when the button is clicked.
    ''' </summary>
    Private Sub btnUp3_06_0102_Click(sender As System.Object, e As System.EventArgs) Handles btnUp3_06_0102.Click

        cDbCompany.Update_06_0102(go_Company.Connection)

        System.Windows.Forms.MessageBox.Show("Update 3.06.0102 Activated")

    End Sub

    Private Sub btnUp3_06_0103_Click(sender As System.Object, e As System.EventArgs) Handles btnUp3_06_0103.Click

        cDbCompany.Update_06_0103(go_Company.Connection)

        System.Windows.Forms.MessageBox.Show("Update 3.06.0103 Activated")

    End Sub

    ''' <summary>
    ''' Each click creates a new cRxPD_PayDates and pushes this form onto the shared go_FormStack
    ''' before calling EditLayout. This order puts the form on the stack while the layout work runs.
    ''' </summary>
    Private Sub rpbPD_Paydates_ClickLayout() Handles rpbPD_Paydates.ClickLayout

        Dim lo_PDPayDates As New cRxPD_PayDates

        go_FormStack.Push(Me)
        lo_PDPayDates.EditLayout()

    End Sub
    ''' <summary>
    ''' Does the same as the layout click but calls Process instead of EditLayout. The form is
    ''' pushed again on every click.
    ''' </summary>
    Private Sub rpbPD_Paydates_ClickRun() Handles rpbPD_Paydates.ClickRun

        Dim lo_PDPayDates As New cRxPD_PayDates

        go_FormStack.Push(Me)
        lo_PDPayDates.Process()

    End Sub

    ''' <summary>
    ''' Totals follows the same push-then-call order as the pay-dates handlers, each time with a new
    ''' cRxPD_Totals instance.
    ''' </summary>
    Private Sub rpbPD_Totals_ClickLayout() Handles rpbPD_Totals.ClickLayout

        Dim lo_PDTotals As New cRxPD_Totals

        go_FormStack.Push(Me)
        lo_PDTotals.EditLayout()

    End Sub
    ''' <summary>
    ''' The run click pushes this form first and then calls Process on a new cRxPD_Totals.
    ''' </summary>
    Private Sub rpbPD_Totals_ClickRun() Handles rpbPD_Totals.ClickRun

        Dim lo_PDTotals As New cRxPD_Totals

        go_FormStack.Push(Me)
        lo_PDTotals.Process()

    End Sub

End Class
