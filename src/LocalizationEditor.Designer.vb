Option Explicit On
Option Strict On

Partial Class LocalizationEditor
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
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Protected WithEvents CloseDialogButton As System.Windows.Forms.Button
    Protected WithEvents DataGrid As System.Windows.Forms.DataGrid
    Protected WithEvents CopyColumnLink As System.Windows.Forms.LinkLabel
    Protected WithEvents PasteColumnLink As System.Windows.Forms.LinkLabel

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(LocalizationEditor))
        Me.CloseDialogButton = New System.Windows.Forms.Button
        Me.DataGrid = New System.Windows.Forms.DataGrid
        Me.CopyColumnLink = New System.Windows.Forms.LinkLabel
        Me.PasteColumnLink = New System.Windows.Forms.LinkLabel
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CloseDialogButton
        '
        Me.CloseDialogButton.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.CloseDialogButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.CloseDialogButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CloseDialogButton.Location = New System.Drawing.Point(556, 252)
        Me.CloseDialogButton.Name = "CloseDialogButton"
        Me.CloseDialogButton.Size = New System.Drawing.Size(72, 24)
        Me.CloseDialogButton.TabIndex = 3
        Me.CloseDialogButton.Text = "Close"
        '
        'DataGrid
        '
        Me.DataGrid.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.DataGrid.CaptionVisible = False
        Me.DataGrid.DataMember = ""
        Me.DataGrid.FlatMode = True
        Me.DataGrid.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid.Location = New System.Drawing.Point(8, 8)
        Me.DataGrid.Name = "DataGrid"
        Me.DataGrid.Size = New System.Drawing.Size(616, 236)
        Me.DataGrid.TabIndex = 0
        '
        'CopyColumnLink
        '
        Me.CopyColumnLink.ActiveLinkColor = System.Drawing.Color.Blue
        Me.CopyColumnLink.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.CopyColumnLink.AutoSize = True
        Me.CopyColumnLink.Location = New System.Drawing.Point(8, 256)
        Me.CopyColumnLink.Name = "CopyColumnLink"
        Me.CopyColumnLink.Size = New System.Drawing.Size(102, 16)
        Me.CopyColumnLink.TabIndex = 1
        Me.CopyColumnLink.TabStop = True
        Me.CopyColumnLink.Text = "Copy entire column"
        '
        'PasteColumnLink
        '
        Me.PasteColumnLink.ActiveLinkColor = System.Drawing.Color.Blue
        Me.PasteColumnLink.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.PasteColumnLink.AutoSize = True
        Me.PasteColumnLink.Location = New System.Drawing.Point(112, 256)
        Me.PasteColumnLink.Name = "PasteColumnLink"
        Me.PasteColumnLink.Size = New System.Drawing.Size(104, 16)
        Me.PasteColumnLink.TabIndex = 2
        Me.PasteColumnLink.TabStop = True
        Me.PasteColumnLink.Text = "Paste entire column"
        '
        'LocalizationEditor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.CloseDialogButton
        Me.ClientSize = New System.Drawing.Size(632, 281)
        Me.Controls.Add(Me.PasteColumnLink)
        Me.Controls.Add(Me.CopyColumnLink)
        Me.Controls.Add(Me.DataGrid)
        Me.Controls.Add(Me.CloseDialogButton)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "LocalizationEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DrariNo Template Editor"
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
