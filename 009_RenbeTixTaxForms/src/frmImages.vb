Partial Public Class frmImages

	Public Sub New()
		' InitializeComponent creates the seals, logos and barcode control the forms use.
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

End Class
