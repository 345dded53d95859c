''' <summary>
''' Builds an about box that is filled with application metadata and resource strings when it is
''' constructed, then handles three link clicks. The home page and PayPal links show a resource
''' string and pass that same string to Process.Start, so the displayed text is also the target. The
''' license link opens a modal dialog.
''' </summary>
Public Class AboutDialog

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		' FillForm must follow InitializeComponent, because the labels it writes to are created
		' there.
		FillForm()
	End Sub

	#Region "Functions"

	Protected Sub FillForm()
		TitleLabel.Text = Application.ProductName
		VersionLabel.Text = "v" & Application.Version
		CompanyLabel.Text = Application.Company
		DescriptionLabel.Text = Application.Description

		ContactLabel.Text = ResourceManager.GetString("AboutDialog.ContactLabel.Text")

		' Set the LinkLabel's Text and LinkArea
		SetLinkLabelText(HomePageLink, ResourceManager.GetString("AboutDialog.HomePageLink.Text"))

		' Fill the TextBox
		MailText.Text = ResourceManager.GetString("AboutDialog.MailText.Text")

		SetLinkLabelText(PayPalLink, ResourceManager.GetString("AboutDialog.PayPalLink.Text"))
	End Sub

	Protected Sub SetLinkLabelText(ByVal linkLabel As LinkLabel, ByVal text As String)
		linkLabel.Text = text
		' The link area runs from 0 to the text length, so every character is clickable; a
		' 20-character string gets LinkArea(0, 20).
		linkLabel.LinkArea = New LinkArea(0, text.Length)
	End Sub

	#End Region

	#Region "Events"

	Protected Sub LicenseLink_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LicenseLink.LinkClicked
		Dim license As LicenseDialog = New LicenseDialog
		license.ShowDialog()
		' ShowDialog does not dispose the form when it closes, so it is disposed here once it
		' returns.
		license.Dispose()
	End Sub

	Protected Sub HomePageLink_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles HomePageLink.LinkClicked
		Process.Start(ResourceManager.GetString("AboutDialog.HomePageLink.Text"))
	End Sub

	Protected Sub PayPalLink_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles PayPalLink.LinkClicked
		Process.Start(ResourceManager.GetString("AboutDialog.PayPalLink.Text"))
	End Sub

	#End Region

End Class
