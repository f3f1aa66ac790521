' Shows a decision chart of three question panels leading to two tax-form report buttons, plus two
' list reports, as a child window of fMain. On load it disables report buttons the user's
' permissions do not allow and puts the next year into the second question. The paint handler
' draws the connecting lines and arrowheads from the current panel and button positions. Each
' report button event creates a new shared go_RpController for its report and then opens the
' layout dialog, opens the setup dialog, or runs the report. Layout and run push this form onto
' go_FormStack first, and closing the form pops the stack.
Option Explicit On 

Public Class frmRpTX_FUTA

    ''' <summary>
    ''' Setting MdiParent to fMain makes the form open inside the main window instead of as a
    ''' separate top-level window.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        MdiParent = fMain

    End Sub

#Region "Form Events"

    ''' <summary>
    ''' Two separate permission groups are checked: the forms group disables both 940 buttons
    ''' together, and the lists group disables both list buttons together.
    ''' </summary>
    Private Sub frmRpTX_FUTA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Disable report buttons based on user permissions.
        If Not go_Permissions.Checked(RenbeTix.Support.cEnumB.UserPermission.FUTA_Forms) Then
            rpb940EZ.LinksEnabled = False
            rpb940.LinksEnabled = False
        End If
        If Not go_Permissions.Checked(RenbeTix.Support.cEnumB.UserPermission.FUTA_Lists) Then
            rpbExemptList.LinksEnabled = False
            rpbWageList.LinksEnabled = False
        End If

        'Set the NextYear name so it appears in questions.
        lblQ2.Text = "Did you pay all state unemployment contributions by January 31, " & go_Program.NextYear & "?"

    End Sub

    ''' <summary>
    ''' Every coordinate is taken from the controls' current bounds on each paint, so the chart
    ''' follows any change to the designer layout. For example, pnlQ1 with Left 20 and Width 200
    ''' puts the main vertical line at x = 120.
    ''' </summary>
    Private Sub frmRpTX_Form940_Sel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim Left As Single

        'Vertical line between questions.
        Left = pnlQ1.Left + pnlQ1.Width / 2
        ' The main vertical line runs from the bottom of the first question down to the 940EZ
        ' button, with downward arrowheads where it meets the second question, the third question
        ' and that button.
        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.Black), Left, _
        pnlQ1.Top + pnlQ1.Height, Left, rpb940EZ.Top)

        'Pointers to questions and results.
        TriangleDown(e, Left, pnlQ2.Top)
        TriangleDown(e, Left, pnlQ3.Top)
        TriangleDown(e, Left, rpb940EZ.Top)

        ' A second vertical line sits 100 pixels into rpb940 and runs from the first question's
        ' mid-height down to that button. Integer division is used here, so a height of 45 gives
        ' 22 rather than 22.5.
        Left = rpb940.Left + 100
        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.Black), Left, _
        pnlQ1.Top + pnlQ1.Height \ 2, Left, rpb940.Top)
        TriangleDown(e, Left, rpb940.Top)

        Dim Right As Single
        ' From the right edge of each question panel, a horizontal line at the panel's mid-height
        ' runs to the rpb940 vertical line and ends in a right-pointing arrowhead.
        Left = pnlQ1.Left + pnlQ1.Width
        Right = rpb940.Left + 100

        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.Black), Left, _
            CSng(pnlQ1.Top + pnlQ1.Height / 2), Right, CSng(pnlQ1.Top + pnlQ1.Height / 2))
        Triangle(e, Right, pnlQ1.Top + pnlQ1.Height / 2)

        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.Black), Left, _
            CSng(pnlQ2.Top + pnlQ2.Height / 2), Right, CSng(pnlQ2.Top + pnlQ2.Height / 2))
        Triangle(e, Right, pnlQ2.Top + pnlQ2.Height / 2)

        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.Black), Left, _
            CSng(pnlQ3.Top + pnlQ3.Height / 2), Right, CSng(pnlQ3.Top + pnlQ3.Height / 2))
        Triangle(e, Right, pnlQ3.Top + pnlQ3.Height / 2)

    End Sub

    ''' <summary>
    ''' Pops go_FormStack whenever the form closes, whichever way it is closed.
    ''' </summary>
    Private Sub frmRpTX_Form940_Sel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        'Remove this form from the form stack.
        go_FormStack.Pop()

    End Sub

    ''' <summary>
    ''' Draws a filled arrowhead with its tip at (X, Y) and its base 8 pixels to the left. For X =
    ''' 300 and Y = 50, the points are (300,50), (292,46) and (292,54). It is Shared, so it needs no
    ''' form instance.
    ''' </summary>
    Public Shared Sub Triangle(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal X As Single, ByVal Y As Single)
        Dim Points(2) As System.Drawing.Point
        Points(0) = New System.Drawing.Point(CInt(X), CInt(Y))
        Points(1) = New System.Drawing.Point(CInt(X - 8), CInt(Y - 4))
        Points(2) = New System.Drawing.Point(CInt(X - 8), CInt(Y + 4))
        Dim Brush As New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        e.Graphics.FillPolygon(Brush, Points)
    End Sub

    ''' <summary>
    ''' Puts the tip at (X, Y) with the base 8 pixels above it, so the point touches the top edge of
    ''' the target control.
    ''' </summary>
    Private Sub TriangleDown(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal X As Single, ByVal Y As Single)
        Dim Points(2) As System.Drawing.Point
        Points(0) = New System.Drawing.Point(CInt(X), CInt(Y))
        Points(1) = New System.Drawing.Point(CInt(X - 4), CInt(Y - 8))
        Points(2) = New System.Drawing.Point(CInt(X + 4), CInt(Y - 8))
        Dim Brush As New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        e.Graphics.FillPolygon(Brush, Points)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        'Close the Form.
        Me.Close()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        'Show help for this form.
        Me.ShowHelp()

    End Sub

    Private Sub FormHelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking the event handled stops default help processing, so F1 shows the same topic as
        ' the Help button.
        hlpevent.Handled = True
        Me.ShowHelp()

    End Sub

    Private Sub ShowHelp()

        'Show the help topic for this Form.
        Support.cGenB.ShowHelpTopic(fMain, "RpTX_FUTA")

    End Sub

#End Region

#Region "Report Button Events"

    Private Sub rpb940_ClickLayout() Handles rpb940.ClickLayout

        ' Each report handler replaces the shared controller with a new one for its own report.
        ' The other arguments are the same in every handler.
        go_RpController = New clsRpController(Support.cEnumR.RpIdentifier.FUTA_Form940, "**", 0, Nothing)
        RpLayout()

    End Sub

    Private Sub rpb940_ClickSetup() Handles rpb940.ClickSetup
        Dim fRpSetup As frmRpTX_Form940_Setup

        ' Setup builds the controller too, but the setup dialog only receives the report
        ' identifier, and this form is not pushed onto the stack.
        go_RpController = New clsRpController(Support.cEnumR.RpIdentifier.FUTA_Form940, "**", 0, Nothing)

        'Show Setup Form.
        fRpSetup = New frmRpTX_Form940_Setup(Support.cEnumR.RpIdentifier.FUTA_Form940)
        fRpSetup.ShowDialog()

    End Sub

    Private Sub rpb940_ClickRun() Handles rpb940.ClickRun

        go_RpController = New clsRpController(Support.cEnumR.RpIdentifier.FUTA_Form940, "**", 0, Nothing)
        ' Pushes this form before processing starts.
        go_FormStack.Push(Me)
        go_RpController.Process()

    End Sub

    Private Sub rpb940EZ_ClickLayout() Handles rpb940EZ.ClickLayout

        go_RpController = New clsRpController(Support.cEnumR.RpIdentifier.FUTA_Form940EZ, "**", 0, Nothing)
        RpLayout()

    End Sub

    Private Sub rpb940EZ_ClickSetup() Handles rpb940EZ.ClickSetup
        Dim fRpSetup As frmRpTX_Form940_Setup

        go_RpController = New clsRpController(Support.cEnumR.RpIdentifier.FUTA_Form940EZ, "**", 0, Nothing)

        'Show Setup Form.
        fRpSetup = New frmRpTX_Form940_Setup(Support.cEnumR.RpIdentifier.FUTA_Form940EZ)
        fRpSetup.ShowDialog()

    End Sub

    Private Sub rpb940EZ_ClickRun() Handles rpb940EZ.ClickRun

        go_RpController = New clsRpController(Support.cEnumR.RpIdentifier.FUTA_Form940EZ, "**", 0, Nothing)
        go_FormStack.Push(Me)

        go_RpController.Process()

    End Sub

    ''' <summary>
    ''' The wage and exempt lists have only layout and run handlers, with no setup.
    ''' </summary>
    Private Sub rpbWageList_ClickLayout() Handles rpbWageList.ClickLayout


        go_RpController = New clsRpController(Support.cEnumR.RpIdentifier.FUTA_WageList, "**", 0, Nothing)
        RpLayout()

    End Sub

    Private Sub rpbWageList_ClickRun() Handles rpbWageList.ClickRun


        go_RpController = New clsRpController(Support.cEnumR.RpIdentifier.FUTA_WageList, "**", 0, Nothing)
        go_FormStack.Push(Me)

        go_RpController.Process()

    End Sub

    Private Sub rpbExemptList_ClickLayout() Handles rpbExemptList.ClickLayout


        go_RpController = New clsRpController(Support.cEnumR.RpIdentifier.FUTA_ExemptList, "**", 0, Nothing)
        RpLayout()

    End Sub

    Private Sub rpbExemptList_ClickRun() Handles rpbExemptList.ClickRun

        go_RpController = New clsRpController(Support.cEnumR.RpIdentifier.FUTA_ExemptList, "**", 0, Nothing)
        go_FormStack.Push(Me)
        go_RpController.Process()

    End Sub

    ''' <summary>
    ''' Expects the caller to have just set go_RpController. It pushes this form and shows the
    ''' layout dialog modally for that controller.
    ''' </summary>
    Private Sub RpLayout()

        Dim fRpLayout As frmRpLayout

        fRpLayout = New frmRpLayout(go_RpController, True)
        go_FormStack.Push(Me)
        fRpLayout.ShowDialog()
    End Sub

#End Region

End Class
