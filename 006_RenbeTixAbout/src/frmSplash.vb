#Region "Namespace info"
#End Region


Public Class frmSplash

#Region "Constructor"
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
    End Sub
#End Region

#Region "Event subs"

    ''' <summary>
    ''' The timer is enabled from construction, so the three-second countdown starts before the form
    ''' is shown.
    ''' </summary>
    Private Sub tmr_Tick(ByVal sender As System.Object, _
     ByVal e As System.EventArgs) Handles tmr.Tick
        Me.Close()

    End Sub

    ''' <summary>
    ''' Clicking the title or picture closes the splash early.
    ''' </summary>
    Private Sub lbl_Click(ByVal sender As System.Object, _
     ByVal e As System.EventArgs) Handles lbl.Click
        Me.Close()

    End Sub

    Private Sub pic_Click(ByVal sender As System.Object, _
     ByVal e As System.EventArgs) Handles pic.Click
        Me.Close()

    End Sub

#End Region

End Class

#Region "Namespace info"
#End Region
