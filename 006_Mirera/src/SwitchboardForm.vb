Imports System.Windows.Forms

Partial Public Class SwitchboardForm

	''' <summary>
	''' All setup happens in InitializeComponent, which sets only the page's name and size.
	''' </summary>
	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

End Class
