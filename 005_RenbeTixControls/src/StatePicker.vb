' Lets the user enter a two-character state code, either by typing it in a text box or by choosing
' a full name from a drop-down whose items begin with that code. Style chooses which array
' StateNames supplies, and each change of Style refills the combo. Picking an item copies its
' first two characters into the text box and empties the combo. Opening the list first preselects
' the item that matches the current code, and mb_Flag keeps that preselection from counting as a
' pick. Text, TextChanged and KeyPress all come from the text box.
Option Strict On
Option Explicit On 

Imports RenbeTix.Support.cGenB
Imports RenbeTix.Support.cEnumB

Partial Public Class StatePicker

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        FillStates()


    End Sub

    ' ============================
    '           STYLE
    ' ============================
    Dim me_Style As StateSet = CType(100, StateSet)

    Public Property Style() As StateSet
        Get
            Style = me_Style
        End Get
        Set(ByVal Value As StateSet)
            me_Style = Value
            FillStates()
        End Set
    End Property


    ' ============================
    '              TEXT
    ' ============================
    Public Overrides Property Text() As String
        Get
            Text = Me.txt.Text
        End Get
        Set(ByVal Value As String)
            Me.txt.Text = Value
        End Set
    End Property

    ' ============================
    '          EVENT HANDLERS
    ' ============================

    Dim mb_Flag As Boolean

    ''' <summary>
    ''' This acts only when mb_Flag is True. The flag is False until the list has been opened once,
    ''' so earlier selections are ignored. Substring(0, 2) needs every item to be at least two
    ''' characters long.
    ''' </summary>
    Private Sub cbo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo.SelectedIndexChanged
        If mb_Flag Then
            Me.txt.Text = Me.cbo.Text.Substring(0, 2)
            Me.cbo.Text = ""
            txt.Focus()
        End If
    End Sub

    Private Sub cbo_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo.DropDown
        Dim i_Ndx As Integer
        ' Cleared so that setting SelectedIndex below does not overwrite the text box or blank the
        ' combo.
        mb_Flag = False
        For i_Ndx = 0 To cbo.Items.Count - 1
            ' The comparison is case-sensitive. For example, if txt holds the two characters that
            ' the third item starts with, index 2 is selected. With no match the selection stays
            ' as it was.
            If txt.Text = CStr(cbo.Items(i_Ndx)).Substring(0, 2) Then
                cbo.SelectedIndex = i_Ndx
                Exit For
            End If
        Next
        mb_Flag = True
    End Sub

    ' counteract marshalling objects
    Public Event TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Private Sub txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt.TextChanged
        ' The sender passed on is the inner text box, not the StatePicker.
        RaiseEvent TextChanged(sender, e)
    End Sub

    Public Event KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Private Sub txt_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt.KeyPress
        RaiseEvent KeyPress(sender, e)
    End Sub

    Private Sub FillStates()
        Dim i_Ndx As Integer
        Dim s_Array() As String
        s_Array = StateNames(me_Style)
        Me.cbo.Items.Clear()
        ' The loop starts at 1, so element 0 of the array from StateNames is never added. An array
        ' whose only element is 0 leaves the list empty.
        For i_Ndx = 1 To s_Array.GetUpperBound(0)
            Me.cbo.Items.Add(s_Array(i_Ndx))
        Next
    End Sub

    Private Sub StatePicker_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.EnabledChanged
        ' The text box and the label switch together between window and control colours, so the
        ' whole picker looks disabled or enabled as one.
        If Me.Enabled Then
            Me.txt.BackColor = System.Drawing.SystemColors.Window
            Me.txt.ForeColor = System.Drawing.SystemColors.WindowText
            Me.lbl.BackColor = System.Drawing.SystemColors.Window
        Else
            Me.txt.BackColor = System.Drawing.SystemColors.Control
            Me.txt.ForeColor = System.Drawing.SystemColors.ControlText
            Me.lbl.BackColor = System.Drawing.SystemColors.Control
        End If
    End Sub

End Class
