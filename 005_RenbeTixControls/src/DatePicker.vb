''' <summary>
''' Shows a date in a text box laid over a drop-down date control, so the date can be blank, typed,
''' picked or stepped with keys. The value lives in md_Value, and each way of changing it ends in
''' FormatDate, which redraws the text and raises ValueChanged when md_Value differs from the last
''' reported value. The date 1/1/1753 stands for no date and is shown as an empty box.
''' </summary>
Public Class DatePicker

#Region "'Events"
    Public Event ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Event CloseUp(ByVal sender As Object, ByVal e As System.EventArgs)
#End Region

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mb_IsActive = False

        ' mb_IsActive is False here, so the FormatDate call below does not report the initial
        ' blank value.
        md_Value = #1/1/1753#
        md_OldValue = #1/1/1753#
        dtp.Value = #1/1/1753#

        FormatDate()
        mb_IsActive = True
    End Sub

    Private Sub DatePicker_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        dtp.Width = MyBase.Width
        MyBase.Height = dtp.Height
        ' The text box is inset by 3 and 4 pixels and is 22 pixels narrower, so at a width of 120
        ' it covers x 3 to 101 and leaves the rightmost 19 pixels of dtp uncovered.
        txt.Location = New Point(dtp.Left + 3, dtp.Top + 4)
        txt.Width = dtp.Width - 22
    End Sub

    Private Sub dtp_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp.CloseUp
        ' The drop-down's date reaches md_Value only when the drop-down closes.
        md_Value = dtp.Value
        FormatDate()
        RaiseEvent CloseUp(Me, e)
    End Sub

    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt.KeyPress
        Select Case Convert.ToInt32(e.KeyChar)
            Case Asc("+")
                ' On a blank value, stepping starts from today, so the first + gives tomorrow and
                ' the first - gives yesterday.
                If md_Value = #1/1/1753# Then
                    md_Value = Today()
                End If
                If md_value < dtp.MaxDate Then
                    md_Value = md_Value.AddDays(1)
                    FormatDate()
                Else
                    Beep()
                End If
                ' Handled keeps the +, - and T characters out of the text box; every key, handled
                ' or not, is still passed on through KeyPress with this control as the sender.
                e.Handled = True
            Case Asc("-")
                If md_Value = #1/1/1753# Then
                    md_Value = Today()
                End If
                If md_value > dtp.MinDate Then
                    md_Value = md_Value.AddDays(-1)
                    FormatDate()
                Else
                    Beep()
                End If
                e.Handled = True
            Case Asc("t"), Asc("T")
                If Today() <= dtp.MaxDate And Today() >= dtp.MinDate Then
                    md_Value = Today()
                    FormatDate()
                Else
                    Beep()
                End If
                e.Handled = True
        End Select
        RaiseEvent KeyPress(Me, e)
    End Sub

    Private Sub FormatDate()
        If md_Value = #1/1/1753# Then
            txt.Text = ""
        ElseIf md_Value = #12/30/1899# Then
            txt.Text = ""
        Else
            txt.Text = Format(md_Value, ms_CustomFormat)
        End If
        If mb_IsActive = True Then
            ' md_OldValue moves only after the event is raised and only while active, so assigning
            ' the same date again raises nothing.
            If md_Value <> md_OldValue Then
                Dim ev As New System.EventArgs()
                RaiseEvent ValueChanged(Me, ev)
                md_OldValue = md_Value
            End If
        End If
    End Sub

    Private Sub txt_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt.Validating
        If IsDate(txt.Text) = True Then
            md_Value = CDate(txt.Text)
            ' As in Value, a date outside the picker's bounds is kept and shown, the picker keeps its own.
            If md_Value >= dtp.MinDate And md_Value <= dtp.MaxDate Then dtp.Value = md_Value
        Else
            ' Text that IsDate rejects, including an empty box, clears the value to the blank date
            ' and leaves dtp unchanged.
            md_Value = #1/1/1753#
        End If
        FormatDate()
    End Sub

#Region " Variables and Properties "
    Private mb_IsActive As Boolean
    Private md_Value As Date
    Private md_OldValue As Date
    Private mb_AllowDashes As Boolean
    ''' <summary>
    ''' Only FormatDate reads this, so a new CustomFormat appears at the next redraw rather than at
    ''' once.
    ''' </summary>
    Private ms_CustomFormat As String = "MM/dd/yyyy"

    Public Property Value() As Date
        Get
            Return md_Value
        End Get
        Set(ByVal Value As Date)
            md_Value = Value
            ' A date outside the bounds is still stored and shown, but the picker keeps its old
            ' date. An empty value opens the drop-down at today when today is within the bounds.
            If md_Value >= dtp.MinDate And md_Value <= dtp.MaxDate And md_Value <> #1/1/1753# Then
                dtp.Value = md_Value
            ElseIf md_Value = #1/1/1753# And Today() >= dtp.MinDate And Today() <= dtp.MaxDate Then
                dtp.Value = Today()
            End If
            FormatDate()
        End Set
    End Property

    Public Overrides Property Text() As String
        Get
            Return txt.Text
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    ''' <summary>
    ''' The bounds go straight to dtp, and the key handlers and Value read them back from it.
    ''' </summary>
    Public WriteOnly Property MaxDate() As Date
        Set(ByVal Value As Date)
            dtp.MaxDate = Value
        End Set
    End Property

    Public WriteOnly Property MinDate() As Date
        Set(ByVal Value As Date)
            dtp.MinDate = Value
        End Set
    End Property

    Public WriteOnly Property CustomFormat() As String
        Set(ByVal Value As String)
            ms_CustomFormat = Value
        End Set
    End Property
#End Region

End Class
