' Raises Click repeatedly while the inner button is held down: mouse-down arms a timer and a
' firing flag, each tick raises Click and shortens the interval, and mouse-up stops both.
' Orientation sets which arrow image the button shows.
Imports RenbeTix.Support.cEnumB

Public Class RepeatButton
    Public Event Click()

    Private mb_FireEvent As Boolean
    Private mi_Orientation As Orientation = Orientation.Undefined
    Private mi_Count As Int32

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Property Orientation() As Orientation
        Get
            Return mi_Orientation
        End Get
        Set(ByVal Value As Orientation)
            mi_Orientation = Value
            ' The image comes from the matching group's background; Undefined or any other value
            ' falls back to the Up image.
            Select Case mi_Orientation
                Case Orientation.Up
                    btn.Image = grpUp.BackgroundImage
                Case Orientation.Down
                    btn.Image = grpDown.BackgroundImage
                Case Orientation.Left
                    btn.Image = grpLeft.BackgroundImage
                Case Orientation.Right
                    btn.Image = grpRight.BackgroundImage
                Case Else
                    btn.Image = grpUp.BackgroundImage
            End Select
            ' Draws into a new Bitmap so white can be made transparent on the copy rather than on
            ' the group's background.
            Dim bm As New Bitmap(btn.Image)
            Call bm.MakeTransparent(Color.White)
            btn.Image = bm
        End Set
    End Property
    Public Property Enabled() As Boolean
        Get
            Return btn.Enabled
        End Get
        Set(ByVal Value As Boolean)
            btn.Enabled = Value
        End Set
    End Property

    Private Sub tmr_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr.Tick
        If mb_FireEvent Then
            mi_Count += 1
            ' Tick one fires 50 ms after press and sets 70 ms; ticks two to six follow 70 ms
            ' apart, and tick six switches to 20 ms for the rest.
            If (mi_Count > 5) Then
                tmr.Interval = 20
            Else
                tmr.Interval = 70
            End If
            RaiseEvent Click()
        End If
    End Sub

    Private Sub btn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn.MouseDown
        ' Press itself raises no Click, so a release within 50 ms raises none.
        mi_Count = 0
        tmr.Interval = 50
        tmr.Enabled = True
        mb_FireEvent = True
    End Sub
    Private Sub btn_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn.MouseUp
        mb_FireEvent = False
        tmr.Enabled = False
    End Sub

End Class
