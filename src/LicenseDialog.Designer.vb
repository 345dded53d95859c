Imports System.ComponentModel

Partial Class LicenseDialog
	Inherits System.Windows.Forms.Form

	Protected WithEvents LicenseText As System.Windows.Forms.TextBox
	Protected WithEvents OkButton As System.Windows.Forms.Button
	Private components As System.ComponentModel.IContainer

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
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(LicenseDialog))
		Me.OkButton = New System.Windows.Forms.Button
		Me.LicenseText = New System.Windows.Forms.TextBox
		Me.SuspendLayout()
		'
		'OkButton
		'
		Me.OkButton.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		Me.OkButton.BackColor = System.Drawing.Color.WhiteSmoke
		Me.OkButton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.OkButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.OkButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.OkButton.Location = New System.Drawing.Point(328, 236)
		Me.OkButton.Name = "OkButton"
		Me.OkButton.Size = New System.Drawing.Size(72, 24)
		Me.OkButton.TabIndex = 0
		Me.OkButton.Text = "Ok"
		'
		'LicenseText
		'
		Me.LicenseText.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right)
		Me.LicenseText.BackColor = System.Drawing.Color.White
		Me.LicenseText.Location = New System.Drawing.Point(8, 8)
		Me.LicenseText.Multiline = True
		Me.LicenseText.Name = "LicenseText"
		Me.LicenseText.ReadOnly = True
		Me.LicenseText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.LicenseText.Size = New System.Drawing.Size(392, 220)
		Me.LicenseText.TabIndex = 1
		Me.LicenseText.Text = ""
		'
		'LicenseDialog
		'
		Me.AcceptButton = Me.OkButton
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.Color.White
		Me.CancelButton = Me.OkButton
		Me.ClientSize = New System.Drawing.Size(406, 267)
		Me.Controls.Add(Me.LicenseText)
		Me.Controls.Add(Me.OkButton)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "LicenseDialog"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "DrariNo Explorer - License..."
		Me.ResumeLayout(False)

	End Sub
End Class
