Public Class LicenseDialog

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
		FillForm()
	End Sub

	''' <summary>
	''' Must run after InitializeComponent, which creates LicenseText.
	''' </summary>
	Protected Sub FillForm()
		LicenseText.Text = ResourceManager.GetString("LicenseDialog.License.Text")
	End Sub
End Class
