Imports System.Windows.Forms

''' <summary>
''' Defaults are position 0,0, size 800 by 600, and the first FormWindowState value, Normal.
''' </summary>
Public Class clsOpeningState
  ' Again, same idea - BOL class for use by the master settings class, not the app

  Private mo_Location As New System.Drawing.Point
  Private mo_Size As New System.Drawing.Size
  Private ml_WindowState As FormWindowState

  Public Sub New()
    ' ctor returns new object
    Dim lo_Location As New System.Drawing.Point
    Dim lo_Size As New System.Drawing.Size
    lo_Location.X = 0
    lo_Location.Y = 0
    mo_Location = lo_Location
    lo_Size.Height = 600
    lo_Size.Width = 800
    mo_Size = lo_Size
  End Sub

  Public Property Location() As System.Drawing.Point
    Get
      'Gets or sets the main window position
      Dim lo_Location As New System.Drawing.Point
      ' Point is a structure, so callers always get a copy and cannot change the stored position
      ' through it.
      lo_Location.X = mo_Location.X
      lo_Location.Y = mo_Location.Y
      Return lo_Location
    End Get
    Set(ByVal value As System.Drawing.Point)
      ' mo_Location is a field, so X and Y can be set in place; doing this through the Location
      ' property would change only a copy.
      mo_Location.X = value.X
      mo_Location.Y = value.Y
    End Set
  End Property

  Public Property Size() As System.Drawing.Size
    Get
      'Gets or sets the main window size
      Dim lo_Size As New System.Drawing.Size
      lo_Size.Height = mo_Size.Height
      lo_Size.Width = mo_Size.Width
      Return lo_Size
    End Get
    Set(ByVal value As System.Drawing.Size)
      mo_Size.Height = value.Height
      mo_Size.Width = value.Width
    End Set
  End Property

  Public Property WindowState() As FormWindowState
    Get
      'Gets or sets the main window state
      Return ml_WindowState
    End Get
    Set(ByVal value As FormWindowState)
      ml_WindowState = value
    End Set
  End Property
End Class
