''' <summary>
''' Escape closes the dialog through CancelButton, returning DialogResult.Cancel.
''' </summary>
Public Class frmPyMod_Time

  Public Sub New()
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call

  End Sub

End Class
