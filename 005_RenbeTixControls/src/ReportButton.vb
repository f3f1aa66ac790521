' Combines a caption label, a run button and two links into one control. Properties pass text
' through to the child controls and show, hide or disable the links. Each click is re-raised as an
' event with no arguments, so the host handles ClickRun, ClickSetup and ClickLayout instead of
' wiring the child controls itself.
Option Strict On
Option Explicit On 

Partial Public Class ReportButton

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Property CaptionText() As String
        Get
            CaptionText = lblCaption.Text
        End Get
        Set(ByVal Value As String)
            lblCaption.Text = Value
        End Set
    End Property

    Public Property ButtonText() As String
        Get
            ButtonText = Me.btnRun.Text
        End Get
        Set(ByVal Value As String)
            Me.btnRun.Text = Value
        End Set
    End Property

    ' -- allow Setup to be enabled or disabled
    Dim mb_CanSetup As Boolean
    ''' <summary>
    ''' The getter returns the stored flag, not lnkSetup.Visible, because Visible reads False
    ''' whenever the control or its parent is hidden. The flag is False until it is set.
    ''' </summary>
    Public Property CanSetup() As Boolean
        Get
            CanSetup = mb_CanSetup
        End Get
        Set(ByVal Value As Boolean)
            mb_CanSetup = Value
            Me.lnkSetup.Visible = Value
        End Set
    End Property

    ' -- allow Layout to be enabled or disabled
    Dim mb_CanLayout As Boolean
    ''' <summary>
    ''' Works like CanSetup, but for the layout link.
    ''' </summary>
    Public Property CanLayout() As Boolean
        Get
            CanLayout = mb_CanLayout
        End Get
        Set(ByVal Value As Boolean)
            mb_CanLayout = Value
            Me.lnkLayout.Visible = Value
        End Set
    End Property

    ' -- disable links during run
    Public WriteOnly Property LinksEnabled() As Boolean
        Set(ByVal Value As Boolean)
            ' Only Enabled changes here, so a link hidden by CanSetup or CanLayout stays hidden,
            ' and both Can flags keep their values.
            Me.lnkLayout.Enabled = Value
            Me.lnkSetup.Enabled = Value
        End Set
    End Property

    Public Event ClickRun()
    ''' <summary>
    ''' Sender and event arguments are dropped, so a handler of ClickRun gets nothing about the
    ''' click itself.
    ''' </summary>
    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click
        RaiseEvent ClickRun()
    End Sub

    Public Event ClickLayout()
    Private Sub lnkLayout_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLayout.LinkClicked
        RaiseEvent ClickLayout()
    End Sub

    Public Event ClickSetup()
    Private Sub lnkSetup_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSetup.LinkClicked
        RaiseEvent ClickSetup()
    End Sub

End Class
