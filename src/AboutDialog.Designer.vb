Imports System.ComponentModel

Partial Class AboutDialog
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(AboutDialog))
		Me.TitlePanel = New System.Windows.Forms.Panel
		Me.IconPicture = New System.Windows.Forms.PictureBox
		Me.CompanyLabel = New System.Windows.Forms.Label
		Me.VersionLabel = New System.Windows.Forms.Label
		Me.TitleLabel = New System.Windows.Forms.Label
		Me.OkButton = New System.Windows.Forms.Button
		Me.SeparatorPanel = New System.Windows.Forms.Panel
		Me.DescriptionLabel = New System.Windows.Forms.Label
		Me.HomePageLink = New System.Windows.Forms.LinkLabel
		Me.LicenseLink = New System.Windows.Forms.LinkLabel
		Me.ContactLabel = New System.Windows.Forms.Label
		Me.PayPalLink = New System.Windows.Forms.LinkLabel
		Me.MailText = New System.Windows.Forms.TextBox
		Me.TitlePanel.SuspendLayout()
		Me.SuspendLayout()
		'
		'TitlePanel
		'
		Me.TitlePanel.BackColor = System.Drawing.Color.WhiteSmoke
		Me.TitlePanel.Controls.Add(Me.IconPicture)
		Me.TitlePanel.Controls.Add(Me.CompanyLabel)
		Me.TitlePanel.Controls.Add(Me.VersionLabel)
		Me.TitlePanel.Controls.Add(Me.TitleLabel)
		Me.TitlePanel.Dock = System.Windows.Forms.DockStyle.Top
		Me.TitlePanel.Location = New System.Drawing.Point(0, 0)
		Me.TitlePanel.Name = "TitlePanel"
		Me.TitlePanel.Size = New System.Drawing.Size(386, 52)
		Me.TitlePanel.TabIndex = 1
		'
		'IconPicture
		'
		Me.IconPicture.Image = CType(resources.GetObject("IconPicture.Image"), System.Drawing.Image)
		Me.IconPicture.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.IconPicture.Location = New System.Drawing.Point(8, 8)
		Me.IconPicture.Name = "IconPicture"
		Me.IconPicture.Size = New System.Drawing.Size(32, 32)
		Me.IconPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.IconPicture.TabIndex = 3
		Me.IconPicture.TabStop = False
		'
		'CompanyLabel
		'
		Me.CompanyLabel.AutoSize = True
		Me.CompanyLabel.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.CompanyLabel.Location = New System.Drawing.Point(48, 28)
		Me.CompanyLabel.Name = "CompanyLabel"
		Me.CompanyLabel.Size = New System.Drawing.Size(0, 16)
		Me.CompanyLabel.TabIndex = 2
		Me.CompanyLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'VersionLabel
		'
		Me.VersionLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.VersionLabel.AutoSize = True
		Me.VersionLabel.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.VersionLabel.Location = New System.Drawing.Point(336, 8)
		Me.VersionLabel.Name = "VersionLabel"
		Me.VersionLabel.Size = New System.Drawing.Size(0, 16)
		Me.VersionLabel.TabIndex = 1
		Me.VersionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'TitleLabel
		'
		Me.TitleLabel.AutoSize = True
		Me.TitleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
		Me.TitleLabel.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.TitleLabel.Location = New System.Drawing.Point(48, 8)
		Me.TitleLabel.Name = "TitleLabel"
		Me.TitleLabel.Size = New System.Drawing.Size(0, 16)
		Me.TitleLabel.TabIndex = 0
		Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'OkButton
		'
		Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.OkButton.BackColor = System.Drawing.Color.WhiteSmoke
		Me.OkButton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.OkButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.OkButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.OkButton.Location = New System.Drawing.Point(308, 224)
		Me.OkButton.Name = "OkButton"
		Me.OkButton.Size = New System.Drawing.Size(72, 24)
		Me.OkButton.TabIndex = 0
		Me.OkButton.Text = "Ok"
		'
		'SeparatorPanel
		'
		Me.SeparatorPanel.BackColor = System.Drawing.Color.Black
		Me.SeparatorPanel.Dock = System.Windows.Forms.DockStyle.Top
		Me.SeparatorPanel.Location = New System.Drawing.Point(0, 52)
		Me.SeparatorPanel.Name = "SeparatorPanel"
		Me.SeparatorPanel.Size = New System.Drawing.Size(386, 4)
		Me.SeparatorPanel.TabIndex = 2
		'
		'DescriptionLabel
		'
		Me.DescriptionLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.DescriptionLabel.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.DescriptionLabel.Location = New System.Drawing.Point(8, 64)
		Me.DescriptionLabel.Name = "DescriptionLabel"
		Me.DescriptionLabel.Size = New System.Drawing.Size(372, 20)
		Me.DescriptionLabel.TabIndex = 3
		Me.DescriptionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'HomePageLink
		'
		Me.HomePageLink.ActiveLinkColor = System.Drawing.Color.Blue
		Me.HomePageLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.HomePageLink.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.HomePageLink.LinkArea = New System.Windows.Forms.LinkArea(0, 100)
		Me.HomePageLink.Location = New System.Drawing.Point(8, 148)
		Me.HomePageLink.Name = "HomePageLink"
		Me.HomePageLink.Size = New System.Drawing.Size(372, 20)
		Me.HomePageLink.TabIndex = 6
		Me.HomePageLink.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'LicenseLink
		'
		Me.LicenseLink.ActiveLinkColor = System.Drawing.Color.Blue
		Me.LicenseLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.LicenseLink.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.LicenseLink.LinkArea = New System.Windows.Forms.LinkArea(0, 10)
		Me.LicenseLink.Location = New System.Drawing.Point(8, 88)
		Me.LicenseLink.Name = "LicenseLink"
		Me.LicenseLink.Size = New System.Drawing.Size(372, 20)
		Me.LicenseLink.TabIndex = 4
		Me.LicenseLink.TabStop = True
		Me.LicenseLink.Text = "License..."
		Me.LicenseLink.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'ContactLabel
		'
		Me.ContactLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ContactLabel.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.ContactLabel.Location = New System.Drawing.Point(8, 112)
		Me.ContactLabel.Name = "ContactLabel"
		Me.ContactLabel.Size = New System.Drawing.Size(372, 40)
		Me.ContactLabel.TabIndex = 5
		Me.ContactLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'PayPalLink
		'
		Me.PayPalLink.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
						Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.PayPalLink.Image = CType(resources.GetObject("PayPalLink.Image"), System.Drawing.Image)
		Me.PayPalLink.ImageAlign = System.Drawing.ContentAlignment.TopLeft
		Me.PayPalLink.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.PayPalLink.LinkArea = New System.Windows.Forms.LinkArea(0, 0)
		Me.PayPalLink.Location = New System.Drawing.Point(8, 204)
		Me.PayPalLink.Name = "PayPalLink"
		Me.PayPalLink.Size = New System.Drawing.Size(292, 48)
		Me.PayPalLink.TabIndex = 9
		Me.PayPalLink.TextAlign = System.Drawing.ContentAlignment.BottomLeft
		'
		'MailText
		'
		Me.MailText.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.MailText.BackColor = System.Drawing.Color.White
		Me.MailText.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.MailText.Location = New System.Drawing.Point(8, 176)
		Me.MailText.Name = "MailText"
		Me.MailText.ReadOnly = True
		Me.MailText.Size = New System.Drawing.Size(372, 13)
		Me.MailText.TabIndex = 8
		Me.MailText.Text = ""
		'
		'AboutDialog
		'
		Me.AcceptButton = Me.OkButton
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.Color.White
		Me.CancelButton = Me.OkButton
		Me.ClientSize = New System.Drawing.Size(386, 255)
		Me.Controls.Add(Me.MailText)
		Me.Controls.Add(Me.PayPalLink)
		Me.Controls.Add(Me.ContactLabel)
		Me.Controls.Add(Me.LicenseLink)
		Me.Controls.Add(Me.HomePageLink)
		Me.Controls.Add(Me.DescriptionLabel)
		Me.Controls.Add(Me.SeparatorPanel)
		Me.Controls.Add(Me.OkButton)
		Me.Controls.Add(Me.TitlePanel)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "AboutDialog"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "DrariNo Explorer - About..."
		Me.TitlePanel.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

	Protected WithEvents TitlePanel As Panel
	Protected WithEvents IconPicture As PictureBox
	Protected WithEvents TitleLabel As Label
	Protected WithEvents VersionLabel As Label
	Protected WithEvents CompanyLabel As Label
	Protected WithEvents SeparatorPanel As Panel
	Protected WithEvents DescriptionLabel As Label
	Protected WithEvents HomePageLink As LinkLabel
	Protected WithEvents OkButton As Button
	Protected WithEvents LicenseLink As LinkLabel
	Protected WithEvents ContactLabel As Label
	Protected WithEvents MailText As TextBox
	Protected WithEvents PayPalLink As LinkLabel

End Class
