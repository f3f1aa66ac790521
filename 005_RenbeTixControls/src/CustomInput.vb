' Puts a date control (dtp) and a text box (txt) behind one input, with Mode choosing which one is
' shown at the top-left corner. Text, ValueChanged and EnterPressed are routed to or from the
' control that the stored mode selects. Set Mode before using Text, because both the getter and
' the setter of Text choose their control from the stored mode.
Imports RenbeTix.Support
Public Class CustomInput

    Public Event EnterPressed()
    Public Event ValueChanged()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private me_Mode As cEnumB.InputMode
    Public Property Mode() As cEnumB.InputMode
        Get
            Return me_Mode
        End Get
        Set(ByVal Value As cEnumB.InputMode)
            me_Mode = Value
            ' Only BWUDate shows the date control and every other mode falls back to the text box;
            ' the hidden control keeps its old contents and position.
            Select Case me_Mode
                Case cEnumB.InputMode.BWUDate
                    dtp.Location = New Point(0, 0)
                    dtp.Visible = True
                    txt.Visible = False
                Case Else
                    txt.Location = New Point(0, 0)
                    dtp.Visible = False
                    txt.Visible = True
            End Select
        End Set
    End Property

    Public Overrides Property Text() As String
        Get
            Select Case me_Mode
                Case cEnumB.InputMode.BWUDate
                    Return dtp.Text
                Case Else
                    Return txt.Text
            End Select
        End Get
        Set(ByVal Value As String)
            Select Case me_Mode
                Case cEnumB.InputMode.BWUDate
                    If IsDate(Value) = True Then
                        dtp.Value = CDate(Value)
                    Else
                        ' A string that IsDate rejects, such as an empty one, resets the date
                        ' control to 1/1/1753 instead of raising an error.
                        dtp.Value = #1/1/1753#
                    End If
                Case Else
                    txt.Text = Value
            End Select

        End Set
    End Property

    ''' <summary>
    ''' Maps to the text box only, so it has no effect while the date control is shown.
    ''' </summary>
    Public Property MaxLength() As Integer
        Get
            Return txt.MaxLength
        End Get
        Set(ByVal Value As Integer)
            txt.MaxLength = Value
        End Set
    End Property
    Private Sub Input_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        dtp.Width = MyBase.Width
        txt.Width = MyBase.Width
    End Sub

    ''' <summary>
    ''' Both controls raise ValueChanged whether or not they are the visible one.
    ''' </summary>
    Private Sub txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt.TextChanged
        RaiseEvent ValueChanged()
    End Sub

    Private Sub dtp_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp.ValueChanged
        RaiseEvent ValueChanged()
    End Sub

    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt.KeyPress
        ' Character 13 is Enter; marking it handled keeps it from reaching the control once
        ' EnterPressed has been raised.
        If Convert.ToInt32(e.KeyChar) = 13 Then
            RaiseEvent EnterPressed()
            e.Handled = True
        End If
    End Sub

    Private Sub dtp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtp.KeyPress
        If Convert.ToInt32(e.KeyChar) = 13 Then
            RaiseEvent EnterPressed()
            e.Handled = True
        End If
    End Sub
End Class
