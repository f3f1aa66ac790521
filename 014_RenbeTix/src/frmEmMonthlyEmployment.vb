' Presents a modal dialog showing an employee's hire and termination dates and one checkbox per
' month, all backed by a single flag string. The caller sets DateHired, IsTerminated,
' DateTerminated and MonthlyEmployment, then calls Initialize before showing the form so the text
' boxes and checkboxes are filled. Fill copies the month flags into the checkboxes. The Auto
' checkbox either rebuilds the flags from the dates or frees them for manual editing. OK writes
' the checkboxes back into the string, which the caller reads through MonthlyEmployment.
#Region " Imports "

Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cGenB

#End Region

Public Class frmEmMonthlyEmployment
    Inherits System.Windows.Forms.Form

#Region " Class Data "

    ''' <summary>
    ''' These hire and termination inputs are write-only because the form uses them only to display
    ''' dates and to derive month flags in Auto mode; #1/1/1753# is displayed as Unknown.
    ''' </summary>
    Private md_DateHired As Date
    Private mb_IsTerminated As Boolean
    Private md_DateTerminated As Date

    ''' <summary>
    ''' Flag string holding the Auto flag and one flag per month, tested and changed only through
    ''' BitCheck, BitSetAs and BitReset.
    ''' </summary>
    Private ms_MonthlyEmployment As String

#End Region

#Region " Constructor "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region " Class Properties "

    Public WriteOnly Property DateHired() As Date
        Set(ByVal Value As Date)
            md_DateHired = Value
        End Set
    End Property

    Public WriteOnly Property IsTerminated() As Boolean
        Set(ByVal Value As Boolean)
            mb_IsTerminated = Value
        End Set
    End Property

    Public WriteOnly Property DateTerminated() As Date
        Set(ByVal Value As Date)
            md_DateTerminated = Value
        End Set
    End Property

    Public Property MonthlyEmployment() As String
        Get
            MonthlyEmployment = ms_MonthlyEmployment
        End Get
        Set(ByVal Value As String)
            ms_MonthlyEmployment = Value
        End Set
    End Property

#End Region

#Region " Class Methods "

    ''' <summary>
    ''' Must run after the properties are set and before the dialog is shown, otherwise the controls
    ''' keep their designer defaults.
    ''' </summary>
    Public Sub Initialize()

        ' #1/1/1753# is treated as no date recorded and shown as Unknown instead of being
        ' formatted.
        If md_DateHired = #1/1/1753# Then
            txtHired.Text = "Unknown"
        Else
            txtHired.Text = Format(md_DateHired, modMain.go_Company.DateFormat)
        End If

        ' A termination date is displayed only for terminated employees; otherwise N/A is shown
        ' whatever DateTerminated holds.
        If mb_IsTerminated Then
            If md_DateTerminated = #1/1/1753# Then
                txtTerminated.Text = "Unknown"
            Else
                txtTerminated.Text = Format(md_DateTerminated, modMain.go_Company.DateFormat)
            End If
        Else
            txtTerminated.Text = "N/A"
        End If

        ' When the stored value is marked Auto, the months are recomputed from the dates instead
        ' of using the stored month flags. Setting Checked raises CheckedChanged only when the
        ' value actually changes, so this method recomputes and calls Fill itself rather than
        ' relying on that handler.
        If BitCheck(ms_MonthlyEmployment, dzMonthlyEmploymentStatus.Auto) Then
            chkAuto.Checked = True
            ms_MonthlyEmployment = MonthlyEmploymentStatus(md_DateHired, mb_IsTerminated, md_DateTerminated)
        Else
            chkAuto.Checked = False
        End If

        Fill()

    End Sub

    ''' <summary>
    ''' Only reads month flags into checkboxes; the Auto flag is handled by Initialize and the Auto
    ''' handler.
    ''' </summary>
    Private Sub Fill()

        chkJan.Checked = BitCheck(ms_MonthlyEmployment, dzMonthlyEmploymentStatus.January)
        chkFeb.Checked = BitCheck(ms_MonthlyEmployment, dzMonthlyEmploymentStatus.February)
        chkMar.Checked = BitCheck(ms_MonthlyEmployment, dzMonthlyEmploymentStatus.March)
        chkApr.Checked = BitCheck(ms_MonthlyEmployment, dzMonthlyEmploymentStatus.April)
        chkMay.Checked = BitCheck(ms_MonthlyEmployment, dzMonthlyEmploymentStatus.May)
        chkJun.Checked = BitCheck(ms_MonthlyEmployment, dzMonthlyEmploymentStatus.June)
        chkJul.Checked = BitCheck(ms_MonthlyEmployment, dzMonthlyEmploymentStatus.July)
        chkAug.Checked = BitCheck(ms_MonthlyEmployment, dzMonthlyEmploymentStatus.August)
        chkSep.Checked = BitCheck(ms_MonthlyEmployment, dzMonthlyEmploymentStatus.September)
        chkOct.Checked = BitCheck(ms_MonthlyEmployment, dzMonthlyEmploymentStatus.October)
        chkNov.Checked = BitCheck(ms_MonthlyEmployment, dzMonthlyEmploymentStatus.November)
        chkDec.Checked = BitCheck(ms_MonthlyEmployment, dzMonthlyEmploymentStatus.December)

    End Sub

#End Region

#Region " Class Event Handlers "

    ''' <summary>
    ''' Each month checkbox overwrites its own flag and leaves the Auto flag as it is. In Auto mode
    ''' the group is disabled and shows the computed months, so this write-back keeps those months.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ms_MonthlyEmployment = BitSetAs(ms_MonthlyEmployment, dzMonthlyEmploymentStatus.January, chkJan.Checked)
        ms_MonthlyEmployment = BitSetAs(ms_MonthlyEmployment, dzMonthlyEmploymentStatus.February, chkFeb.Checked)
        ms_MonthlyEmployment = BitSetAs(ms_MonthlyEmployment, dzMonthlyEmploymentStatus.March, chkMar.Checked)
        ms_MonthlyEmployment = BitSetAs(ms_MonthlyEmployment, dzMonthlyEmploymentStatus.April, chkApr.Checked)
        ms_MonthlyEmployment = BitSetAs(ms_MonthlyEmployment, dzMonthlyEmploymentStatus.May, chkMay.Checked)
        ms_MonthlyEmployment = BitSetAs(ms_MonthlyEmployment, dzMonthlyEmploymentStatus.June, chkJun.Checked)
        ms_MonthlyEmployment = BitSetAs(ms_MonthlyEmployment, dzMonthlyEmploymentStatus.July, chkJul.Checked)
        ms_MonthlyEmployment = BitSetAs(ms_MonthlyEmployment, dzMonthlyEmploymentStatus.August, chkAug.Checked)
        ms_MonthlyEmployment = BitSetAs(ms_MonthlyEmployment, dzMonthlyEmploymentStatus.September, chkSep.Checked)
        ms_MonthlyEmployment = BitSetAs(ms_MonthlyEmployment, dzMonthlyEmploymentStatus.October, chkOct.Checked)
        ms_MonthlyEmployment = BitSetAs(ms_MonthlyEmployment, dzMonthlyEmploymentStatus.November, chkNov.Checked)
        ms_MonthlyEmployment = BitSetAs(ms_MonthlyEmployment, dzMonthlyEmploymentStatus.December, chkDec.Checked)


        Me.DialogResult = DialogResult.OK
        Me.Close()


    End Sub

    ''' <summary>
    ''' ms_MonthlyEmployment is not restored here, so after Cancel the property returns whatever the
    ''' Auto toggle last wrote; the caller decides from DialogResult whether to use it.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp()

    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking the event handled stops further processing of F1, so the same topic as the Help
        ' button opens once.
        hlpevent.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()

        Support.cGenB.ShowHelpTopic(modMain.fMain, "EmMod_Employment")

    End Sub

    Private Sub chkAuto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAuto.CheckedChanged

        ' Month checkboxes are editable only in manual mode.
        grp.Enabled = Not (chkAuto.Checked)

        If chkAuto.Checked Then
            ' Turning Auto on discards manual month edits and derives the flags from the dates
            ' again.
            ms_MonthlyEmployment = MonthlyEmploymentStatus(md_DateHired, mb_IsTerminated, md_DateTerminated)
        Else
            ' Turning Auto off clears only the Auto flag, so editing starts from the months last
            ' shown.
            ms_MonthlyEmployment = BitReset(ms_MonthlyEmployment, dzMonthlyEmploymentStatus.Auto)
        End If

        Fill()

    End Sub

#End Region

End Class
