Partial Class Editor
  Inherits System.Windows.Forms.Form

  Private components As System.ComponentModel.IContainer

  ' DESIGN PROPERTIES ========================================================

  ' MENU >> MAIN MENU
  Protected WithEvents MainMenu As System.Windows.Forms.MainMenu

  ' MENU >> FILE
  Protected WithEvents FileMenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents FileNewMenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents FileOpenMenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents FileSaveMenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents FileSaveAsMenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents FileExitMenuItem As System.Windows.Forms.MenuItem

  ' TOOLBAR
  Protected WithEvents ToolBar As System.Windows.Forms.ToolBar
  Protected WithEvents ToolBarImageList As System.Windows.Forms.ImageList

  ' STATUS BAR
  Protected WithEvents StatusBar As System.Windows.Forms.StatusBar

  ' CONTENT >> PANEL
  Protected WithEvents Panel As System.Windows.Forms.Panel

  ' CONTENT >> PANEL >> SPLITTER
  Protected WithEvents Splitter As System.Windows.Forms.Splitter

  ' CONTENT >> PANEL >> TREE
  Protected WithEvents Tree As Tree

  ' CONTENT >> PANEL >> PROPERTY GRID >> PANEL
  Protected WithEvents PropertyGridPanel As System.Windows.Forms.Panel

  ' CONTENT >> PANEL >> PROPERTY GRID >> GRID
  Protected WithEvents PropertyGrid As System.Windows.Forms.PropertyGrid

  ' CONTENT >> PANEL >> PROPERTY GRID >> LABEL
  Protected WithEvents PropertyGridLabel As System.Windows.Forms.Label

  ' TREE IMAGE LIST
  Protected WithEvents TreeImageList As System.Windows.Forms.ImageList

  ' TOOLBAR >> BUTTONS
  Protected WithEvents Separator1Button As System.Windows.Forms.ToolBarButton
  Protected WithEvents AddPageButton As System.Windows.Forms.ToolBarButton
  Protected WithEvents AddFieldButton As System.Windows.Forms.ToolBarButton
  Protected WithEvents Separator2Button As System.Windows.Forms.ToolBarButton
  Protected WithEvents CutButton As System.Windows.Forms.ToolBarButton
  Protected WithEvents CopyButton As System.Windows.Forms.ToolBarButton
  Protected WithEvents PasteButton As System.Windows.Forms.ToolBarButton
  Protected WithEvents Separator3Button As System.Windows.Forms.ToolBarButton
  Protected WithEvents DeleteButton As System.Windows.Forms.ToolBarButton

  ' MAIN MENU >> EDIT
  Protected WithEvents EditMenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents EditCutMenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents EditCopyMenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents EditPasteMenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents EditSeparator1MenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents EditDeleteMenuItem As System.Windows.Forms.MenuItem

  ' TOOLBAR >> BUTTONS
  Protected WithEvents NewTemplateButton As System.Windows.Forms.ToolBarButton
  Protected WithEvents OpenTemplateButton As System.Windows.Forms.ToolBarButton
  Protected WithEvents SaveTemplateButton As System.Windows.Forms.ToolBarButton

  ' MAIN MENU >> HELP
  Protected WithEvents HelpMenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents HelpAboutMenuItem As System.Windows.Forms.MenuItem

  ' TREE CONTEXT MENU >> TEMPLATE NODE
  Protected WithEvents TemplateContextMenu As System.Windows.Forms.ContextMenu
  Protected WithEvents TemplateAddPageMenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents TemplateSeparator1MenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents TemplatePasteMenuItem As System.Windows.Forms.MenuItem

  ' TREE CONTEXT MENU >> TEMPLATE PAGE NODE
  Protected WithEvents TemplatePageContextMenu As System.Windows.Forms.ContextMenu
  Protected WithEvents TemplatePageAddFieldMenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents TemplatePageSeparator1MenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents TemplatePageCutMenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents TemplatePageCopyMenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents TemplatePagePasteMenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents TemplatePageSeparator2MenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents TemplatePageDeleteMenuItem As System.Windows.Forms.MenuItem

  ' TREE CONTEXT MENU >> TEMPLATE FIELD NODE
  Protected WithEvents TemplateFieldContextMenu As System.Windows.Forms.ContextMenu
  Protected WithEvents TemplateFieldCutMenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents TemplateFieldCopyMenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents TemplateFieldPasteMenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents TemplateFieldSeparator1MenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents TemplateFieldDeleteMenuItem As System.Windows.Forms.MenuItem

  ' MAIN MENU >> TOOLS
  Protected WithEvents ToolsMenuItem As System.Windows.Forms.MenuItem

  ' PROPERTY GRID CONTEXT MENU
  Protected WithEvents PropertyGridContextMenu As System.Windows.Forms.ContextMenu
  Protected WithEvents PropertyGridResetMenuItem As System.Windows.Forms.MenuItem

  ' FURTHER MENU ITEMS AND BUTTONS
  Protected WithEvents TemplateSeparator2MenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents TemplateCloseMenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents FileCloseMenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents FileCloseAllMenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents FileSaveAllMenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents FileSeparator1MenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents FileSeparator2MenuItem As System.Windows.Forms.MenuItem
  Protected WithEvents Separator4Button As System.Windows.Forms.ToolBarButton
  Protected WithEvents LocalizeButton As System.Windows.Forms.ToolBarButton
  Protected WithEvents ToolsLocalizeTemplateMenu As System.Windows.Forms.MenuItem

  ' Clean up any resources being used.
  Protected Overrides Sub Dispose( disposing As Boolean )
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If

    MyBase.Dispose( disposing )
  End Sub

  ' Required method for designer support - do not modify the contents of this method with the code editor.
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Editor))
    Me.MainMenu = New System.Windows.Forms.MainMenu()
    Me.FileMenuItem = New System.Windows.Forms.MenuItem()
    Me.FileNewMenuItem = New System.Windows.Forms.MenuItem()
    Me.FileOpenMenuItem = New System.Windows.Forms.MenuItem()
    Me.FileCloseMenuItem = New System.Windows.Forms.MenuItem()
    Me.FileCloseAllMenuItem = New System.Windows.Forms.MenuItem()
    Me.FileSeparator1MenuItem = New System.Windows.Forms.MenuItem()
    Me.FileSaveMenuItem = New System.Windows.Forms.MenuItem()
    Me.FileSaveAsMenuItem = New System.Windows.Forms.MenuItem()
    Me.FileSaveAllMenuItem = New System.Windows.Forms.MenuItem()
    Me.FileSeparator2MenuItem = New System.Windows.Forms.MenuItem()
    Me.FileExitMenuItem = New System.Windows.Forms.MenuItem()
    Me.EditMenuItem = New System.Windows.Forms.MenuItem()
    Me.EditCutMenuItem = New System.Windows.Forms.MenuItem()
    Me.EditCopyMenuItem = New System.Windows.Forms.MenuItem()
    Me.EditPasteMenuItem = New System.Windows.Forms.MenuItem()
    Me.EditSeparator1MenuItem = New System.Windows.Forms.MenuItem()
    Me.EditDeleteMenuItem = New System.Windows.Forms.MenuItem()
    Me.ToolsMenuItem = New System.Windows.Forms.MenuItem()
    Me.ToolsLocalizeTemplateMenu = New System.Windows.Forms.MenuItem()
    Me.HelpMenuItem = New System.Windows.Forms.MenuItem()
    Me.HelpAboutMenuItem = New System.Windows.Forms.MenuItem()
    Me.ToolBar = New System.Windows.Forms.ToolBar()
    Me.NewTemplateButton = New System.Windows.Forms.ToolBarButton()
    Me.OpenTemplateButton = New System.Windows.Forms.ToolBarButton()
    Me.SaveTemplateButton = New System.Windows.Forms.ToolBarButton()
    Me.Separator1Button = New System.Windows.Forms.ToolBarButton()
    Me.AddPageButton = New System.Windows.Forms.ToolBarButton()
    Me.AddFieldButton = New System.Windows.Forms.ToolBarButton()
    Me.Separator2Button = New System.Windows.Forms.ToolBarButton()
    Me.CutButton = New System.Windows.Forms.ToolBarButton()
    Me.CopyButton = New System.Windows.Forms.ToolBarButton()
    Me.PasteButton = New System.Windows.Forms.ToolBarButton()
    Me.Separator3Button = New System.Windows.Forms.ToolBarButton()
    Me.DeleteButton = New System.Windows.Forms.ToolBarButton()
    Me.Separator4Button = New System.Windows.Forms.ToolBarButton()
    Me.LocalizeButton = New System.Windows.Forms.ToolBarButton()
    Me.ToolBarImageList = New System.Windows.Forms.ImageList(Me.components)
    Me.StatusBar = New System.Windows.Forms.StatusBar()
    Me.Panel = New System.Windows.Forms.Panel()
    Me.PropertyGridPanel = New System.Windows.Forms.Panel()
    Me.PropertyGrid = New System.Windows.Forms.PropertyGrid()
    Me.PropertyGridContextMenu = New System.Windows.Forms.ContextMenu()
    Me.PropertyGridResetMenuItem = New System.Windows.Forms.MenuItem()
    Me.PropertyGridLabel = New System.Windows.Forms.Label()
    Me.Splitter = New System.Windows.Forms.Splitter()
    Me.Tree = New Tree()
    Me.TreeImageList = New System.Windows.Forms.ImageList(Me.components)
    Me.TemplateContextMenu = New System.Windows.Forms.ContextMenu()
    Me.TemplateAddPageMenuItem = New System.Windows.Forms.MenuItem()
    Me.TemplateSeparator1MenuItem = New System.Windows.Forms.MenuItem()
    Me.TemplatePasteMenuItem = New System.Windows.Forms.MenuItem()
    Me.TemplateSeparator2MenuItem = New System.Windows.Forms.MenuItem()
    Me.TemplateCloseMenuItem = New System.Windows.Forms.MenuItem()
    Me.TemplatePageContextMenu = New System.Windows.Forms.ContextMenu()
    Me.TemplatePageAddFieldMenuItem = New System.Windows.Forms.MenuItem()
    Me.TemplatePageSeparator1MenuItem = New System.Windows.Forms.MenuItem()
    Me.TemplatePageCutMenuItem = New System.Windows.Forms.MenuItem()
    Me.TemplatePageCopyMenuItem = New System.Windows.Forms.MenuItem()
    Me.TemplatePagePasteMenuItem = New System.Windows.Forms.MenuItem()
    Me.TemplatePageSeparator2MenuItem = New System.Windows.Forms.MenuItem()
    Me.TemplatePageDeleteMenuItem = New System.Windows.Forms.MenuItem()
    Me.TemplateFieldContextMenu = New System.Windows.Forms.ContextMenu()
    Me.TemplateFieldCutMenuItem = New System.Windows.Forms.MenuItem()
    Me.TemplateFieldCopyMenuItem = New System.Windows.Forms.MenuItem()
    Me.TemplateFieldPasteMenuItem = New System.Windows.Forms.MenuItem()
    Me.TemplateFieldSeparator1MenuItem = New System.Windows.Forms.MenuItem()
    Me.TemplateFieldDeleteMenuItem = New System.Windows.Forms.MenuItem()
    Me.Panel.SuspendLayout()
    Me.PropertyGridPanel.SuspendLayout()
    Me.SuspendLayout()
    '
    'MainMenu
    '
    Me.MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.FileMenuItem, Me.EditMenuItem, Me.ToolsMenuItem, Me.HelpMenuItem})
    '
    'FileMenuItem
    '
    Me.FileMenuItem.Index = 0
    Me.FileMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.FileNewMenuItem, Me.FileOpenMenuItem, Me.FileCloseMenuItem, Me.FileCloseAllMenuItem, Me.FileSeparator1MenuItem, Me.FileSaveMenuItem, Me.FileSaveAsMenuItem, Me.FileSaveAllMenuItem, Me.FileSeparator2MenuItem, Me.FileExitMenuItem})
    Me.FileMenuItem.Text = "&File"
    '
    'FileNewMenuItem
    '
    Me.FileNewMenuItem.Index = 0
    Me.FileNewMenuItem.Shortcut = System.Windows.Forms.Shortcut.CtrlN
    Me.FileNewMenuItem.Text = "&New"
    '
    'FileOpenMenuItem
    '
    Me.FileOpenMenuItem.Index = 1
    Me.FileOpenMenuItem.Shortcut = System.Windows.Forms.Shortcut.CtrlO
    Me.FileOpenMenuItem.Text = "&Open..."
    '
    'FileCloseMenuItem
    '
    Me.FileCloseMenuItem.Index = 2
    Me.FileCloseMenuItem.Text = "&Close"
    '
    'FileCloseAllMenuItem
    '
    Me.FileCloseAllMenuItem.Index = 3
    Me.FileCloseAllMenuItem.Text = "Close All"
    '
    'FileSeparator1MenuItem
    '
    Me.FileSeparator1MenuItem.Index = 4
    Me.FileSeparator1MenuItem.Text = "-"
    '
    'FileSaveMenuItem
    '
    Me.FileSaveMenuItem.Index = 5
    Me.FileSaveMenuItem.Shortcut = System.Windows.Forms.Shortcut.CtrlS
    Me.FileSaveMenuItem.Text = "&Save"
    '
    'FileSaveAsMenuItem
    '
    Me.FileSaveAsMenuItem.Index = 6
    Me.FileSaveAsMenuItem.Text = "Save &As..."
    '
    'FileSaveAllMenuItem
    '
    Me.FileSaveAllMenuItem.Index = 7
    Me.FileSaveAllMenuItem.Shortcut = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.S), System.Windows.Forms.Shortcut)
    Me.FileSaveAllMenuItem.Text = "Save A&ll"
    '
    'FileSeparator2MenuItem
    '
    Me.FileSeparator2MenuItem.Index = 8
    Me.FileSeparator2MenuItem.Text = "-"
    '
    'FileExitMenuItem
    '
    Me.FileExitMenuItem.Index = 9
    Me.FileExitMenuItem.Text = "E&xit"
    '
    'EditMenuItem
    '
    Me.EditMenuItem.Index = 1
    Me.EditMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.EditCutMenuItem, Me.EditCopyMenuItem, Me.EditPasteMenuItem, Me.EditSeparator1MenuItem, Me.EditDeleteMenuItem})
    Me.EditMenuItem.Text = "&Edit"
    '
    'EditCutMenuItem
    '
    Me.EditCutMenuItem.Index = 0
    Me.EditCutMenuItem.Shortcut = System.Windows.Forms.Shortcut.CtrlX
    Me.EditCutMenuItem.Text = "Cu&t"
    '
    'EditCopyMenuItem
    '
    Me.EditCopyMenuItem.Index = 1
    Me.EditCopyMenuItem.Shortcut = System.Windows.Forms.Shortcut.CtrlC
    Me.EditCopyMenuItem.Text = "&Copy"
    '
    'EditPasteMenuItem
    '
    Me.EditPasteMenuItem.Index = 2
    Me.EditPasteMenuItem.Shortcut = System.Windows.Forms.Shortcut.CtrlV
    Me.EditPasteMenuItem.Text = "&Paste"
    '
    'EditSeparator1MenuItem
    '
    Me.EditSeparator1MenuItem.Index = 3
    Me.EditSeparator1MenuItem.Text = "-"
    '
    'EditDeleteMenuItem
    '
    Me.EditDeleteMenuItem.Index = 4
    Me.EditDeleteMenuItem.Shortcut = System.Windows.Forms.Shortcut.Del
    Me.EditDeleteMenuItem.Text = "&Delete"
    '
    'ToolsMenuItem
    '
    Me.ToolsMenuItem.Index = 2
    Me.ToolsMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ToolsLocalizeTemplateMenu})
    Me.ToolsMenuItem.Text = "&Tools"
    '
    'ToolsLocalizeTemplateMenu
    '
    Me.ToolsLocalizeTemplateMenu.Index = 0
    Me.ToolsLocalizeTemplateMenu.Text = "Localize Template..."
    '
    'HelpMenuItem
    '
    Me.HelpMenuItem.Index = 3
    Me.HelpMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.HelpAboutMenuItem})
    Me.HelpMenuItem.Text = "&Help"
    '
    'HelpAboutMenuItem
    '
    Me.HelpAboutMenuItem.Index = 0
    Me.HelpAboutMenuItem.Text = "&About..."
    '
    'ToolBar
    '
    Me.ToolBar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
    Me.ToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.NewTemplateButton, Me.OpenTemplateButton, Me.SaveTemplateButton, Me.Separator1Button, Me.AddPageButton, Me.AddFieldButton, Me.Separator2Button, Me.CutButton, Me.CopyButton, Me.PasteButton, Me.Separator3Button, Me.DeleteButton, Me.Separator4Button, Me.LocalizeButton})
    Me.ToolBar.ButtonSize = New System.Drawing.Size(23, 22)
    Me.ToolBar.DropDownArrows = True
    Me.ToolBar.ImageList = Me.ToolBarImageList
    Me.ToolBar.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.ToolBar.Location = New System.Drawing.Point(0, 0)
    Me.ToolBar.Name = "ToolBar"
    Me.ToolBar.ShowToolTips = True
    Me.ToolBar.Size = New System.Drawing.Size(584, 28)
    Me.ToolBar.TabIndex = 0
    '
    'NewTemplateButton
    '
    Me.NewTemplateButton.ImageIndex = 0
    Me.NewTemplateButton.ToolTipText = "New Template"
    '
    'OpenTemplateButton
    '
    Me.OpenTemplateButton.ImageIndex = 1
    Me.OpenTemplateButton.ToolTipText = "Open Template..."
    '
    'SaveTemplateButton
    '
    Me.SaveTemplateButton.ImageIndex = 2
    Me.SaveTemplateButton.ToolTipText = "Save Template"
    '
    'Separator1Button
    '
    Me.Separator1Button.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
    '
    'AddPageButton
    '
    Me.AddPageButton.ImageIndex = 3
    Me.AddPageButton.ToolTipText = "Add Page"
    '
    'AddFieldButton
    '
    Me.AddFieldButton.ImageIndex = 4
    Me.AddFieldButton.ToolTipText = "Add Field"
    '
    'Separator2Button
    '
    Me.Separator2Button.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
    '
    'CutButton
    '
    Me.CutButton.ImageIndex = 5
    Me.CutButton.ToolTipText = "Cut"
    '
    'CopyButton
    '
    Me.CopyButton.ImageIndex = 6
    Me.CopyButton.ToolTipText = "Copy"
    '
    'PasteButton
    '
    Me.PasteButton.ImageIndex = 7
    Me.PasteButton.ToolTipText = "Paste"
    '
    'Separator3Button
    '
    Me.Separator3Button.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
    '
    'DeleteButton
    '
    Me.DeleteButton.ImageIndex = 8
    Me.DeleteButton.ToolTipText = "Delete"
    '
    'Separator4Button
    '
    Me.Separator4Button.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
    '
    'LocalizeButton
    '
    Me.LocalizeButton.ImageIndex = 9
    Me.LocalizeButton.ToolTipText = "Localize Template..."
    '
    'ToolBarImageList
    '
    Me.ToolBarImageList.ImageSize = New System.Drawing.Size(16, 16)
    Me.ToolBarImageList.ImageStream = CType(resources.GetObject("ToolBarImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
    Me.ToolBarImageList.TransparentColor = System.Drawing.Color.Transparent
    '
    'StatusBar
    '
    Me.StatusBar.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.StatusBar.Location = New System.Drawing.Point(0, 299)
    Me.StatusBar.Name = "StatusBar"
    Me.StatusBar.Size = New System.Drawing.Size(584, 22)
    Me.StatusBar.TabIndex = 2
    '
    'Panel
    '
    Me.Panel.Controls.Add(Me.PropertyGridPanel)
    Me.Panel.Controls.Add(Me.Splitter)
    Me.Panel.Controls.Add(Me.Tree)
    Me.Panel.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Panel.DockPadding.All = 4
    Me.Panel.Location = New System.Drawing.Point(0, 28)
    Me.Panel.Name = "Panel"
    Me.Panel.Size = New System.Drawing.Size(584, 271)
    Me.Panel.TabIndex = 1
    '
    'PropertyGridPanel
    '
    Me.PropertyGridPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.PropertyGridPanel.Controls.Add(Me.PropertyGrid)
    Me.PropertyGridPanel.Controls.Add(Me.PropertyGridLabel)
    Me.PropertyGridPanel.Dock = System.Windows.Forms.DockStyle.Fill
    Me.PropertyGridPanel.Location = New System.Drawing.Point(280, 4)
    Me.PropertyGridPanel.Name = "PropertyGridPanel"
    Me.PropertyGridPanel.Size = New System.Drawing.Size(300, 263)
    Me.PropertyGridPanel.TabIndex = 2
    '
    'PropertyGrid
    '
    Me.PropertyGrid.CommandsVisibleIfAvailable = True
    Me.PropertyGrid.ContextMenu = Me.PropertyGridContextMenu
    Me.PropertyGrid.Dock = System.Windows.Forms.DockStyle.Fill
    Me.PropertyGrid.LargeButtons = False
    Me.PropertyGrid.LineColor = System.Drawing.SystemColors.ScrollBar
    Me.PropertyGrid.Location = New System.Drawing.Point(0, 16)
    Me.PropertyGrid.Name = "PropertyGrid"
    Me.PropertyGrid.Size = New System.Drawing.Size(296, 243)
    Me.PropertyGrid.TabIndex = 1
    Me.PropertyGrid.Text = "PropertyGrid"
    Me.PropertyGrid.ViewBackColor = System.Drawing.SystemColors.Window
    Me.PropertyGrid.ViewForeColor = System.Drawing.SystemColors.WindowText
    '
    'PropertyGridContextMenu
    '
    Me.PropertyGridContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.PropertyGridResetMenuItem})
    Me.PropertyGridContextMenu.RightToLeft = System.Windows.Forms.RightToLeft.No
    '
    'PropertyGridResetMenuItem
    '
    Me.PropertyGridResetMenuItem.Index = 0
    Me.PropertyGridResetMenuItem.Text = "Reset"
    '
    'PropertyGridLabel
    '
    Me.PropertyGridLabel.BackColor = System.Drawing.SystemColors.InactiveCaption
    Me.PropertyGridLabel.Dock = System.Windows.Forms.DockStyle.Top
    Me.PropertyGridLabel.ForeColor = System.Drawing.SystemColors.InactiveCaptionText
    Me.PropertyGridLabel.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.PropertyGridLabel.Location = New System.Drawing.Point(0, 0)
    Me.PropertyGridLabel.Name = "PropertyGridLabel"
    Me.PropertyGridLabel.Size = New System.Drawing.Size(296, 16)
    Me.PropertyGridLabel.TabIndex = 0
    Me.PropertyGridLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Splitter
    '
    Me.Splitter.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.Splitter.Location = New System.Drawing.Point(272, 4)
    Me.Splitter.MinExtra = 100
    Me.Splitter.MinSize = 100
    Me.Splitter.Name = "Splitter"
    Me.Splitter.Size = New System.Drawing.Size(8, 263)
    Me.Splitter.TabIndex = 1
    Me.Splitter.TabStop = False
    '
    'Tree
    '
    Me.Tree.Dock = System.Windows.Forms.DockStyle.Left
    Me.Tree.HideSelection = False
    Me.Tree.ImageList = Me.TreeImageList
    Me.Tree.Indent = 19
    Me.Tree.ItemHeight = 16
    Me.Tree.Location = New System.Drawing.Point(4, 4)
    Me.Tree.Name = "Tree"
    Me.Tree.ShowRootLines = False
    Me.Tree.Size = New System.Drawing.Size(268, 263)
    Me.Tree.TabIndex = 0
    '
    'TreeImageList
    '
    Me.TreeImageList.ImageSize = New System.Drawing.Size(16, 16)
    Me.TreeImageList.ImageStream = CType(resources.GetObject("TreeImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
    Me.TreeImageList.TransparentColor = System.Drawing.Color.Transparent
    '
    'TemplateContextMenu
    '
    Me.TemplateContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.TemplateAddPageMenuItem, Me.TemplateSeparator1MenuItem, Me.TemplatePasteMenuItem, Me.TemplateSeparator2MenuItem, Me.TemplateCloseMenuItem})
    Me.TemplateContextMenu.RightToLeft = System.Windows.Forms.RightToLeft.No
    '
    'TemplateAddPageMenuItem
    '
    Me.TemplateAddPageMenuItem.Index = 0
    Me.TemplateAddPageMenuItem.Text = "Add Page"
    '
    'TemplateSeparator1MenuItem
    '
    Me.TemplateSeparator1MenuItem.Index = 1
    Me.TemplateSeparator1MenuItem.Text = "-"
    '
    'TemplatePasteMenuItem
    '
    Me.TemplatePasteMenuItem.Index = 2
    Me.TemplatePasteMenuItem.Text = "Paste"
    '
    'TemplateSeparator2MenuItem
    '
    Me.TemplateSeparator2MenuItem.Index = 3
    Me.TemplateSeparator2MenuItem.Text = "-"
    '
    'TemplateCloseMenuItem
    '
    Me.TemplateCloseMenuItem.Index = 4
    Me.TemplateCloseMenuItem.Text = "Close"
    '
    'TemplatePageContextMenu
    '
    Me.TemplatePageContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.TemplatePageAddFieldMenuItem, Me.TemplatePageSeparator1MenuItem, Me.TemplatePageCutMenuItem, Me.TemplatePageCopyMenuItem, Me.TemplatePagePasteMenuItem, Me.TemplatePageSeparator2MenuItem, Me.TemplatePageDeleteMenuItem})
    Me.TemplatePageContextMenu.RightToLeft = System.Windows.Forms.RightToLeft.No
    '
    'TemplatePageAddFieldMenuItem
    '
    Me.TemplatePageAddFieldMenuItem.Index = 0
    Me.TemplatePageAddFieldMenuItem.Text = "Add Field"
    '
    'TemplatePageSeparator1MenuItem
    '
    Me.TemplatePageSeparator1MenuItem.Index = 1
    Me.TemplatePageSeparator1MenuItem.Text = "-"
    '
    'TemplatePageCutMenuItem
    '
    Me.TemplatePageCutMenuItem.Index = 2
    Me.TemplatePageCutMenuItem.Text = "Cu&t"
    '
    'TemplatePageCopyMenuItem
    '
    Me.TemplatePageCopyMenuItem.Index = 3
    Me.TemplatePageCopyMenuItem.Text = "&Copy"
    '
    'TemplatePagePasteMenuItem
    '
    Me.TemplatePagePasteMenuItem.Index = 4
    Me.TemplatePagePasteMenuItem.Text = "&Paste"
    '
    'TemplatePageSeparator2MenuItem
    '
    Me.TemplatePageSeparator2MenuItem.Index = 5
    Me.TemplatePageSeparator2MenuItem.Text = "-"
    '
    'TemplatePageDeleteMenuItem
    '
    Me.TemplatePageDeleteMenuItem.Index = 6
    Me.TemplatePageDeleteMenuItem.Text = "&Delete"
    '
    'TemplateFieldContextMenu
    '
    Me.TemplateFieldContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.TemplateFieldCutMenuItem, Me.TemplateFieldCopyMenuItem, Me.TemplateFieldPasteMenuItem, Me.TemplateFieldSeparator1MenuItem, Me.TemplateFieldDeleteMenuItem})
    Me.TemplateFieldContextMenu.RightToLeft = System.Windows.Forms.RightToLeft.No
    '
    'TemplateFieldCutMenuItem
    '
    Me.TemplateFieldCutMenuItem.Index = 0
    Me.TemplateFieldCutMenuItem.Text = "Cu&t"
    '
    'TemplateFieldCopyMenuItem
    '
    Me.TemplateFieldCopyMenuItem.Index = 1
    Me.TemplateFieldCopyMenuItem.Text = "&Copy"
    '
    'TemplateFieldPasteMenuItem
    '
    Me.TemplateFieldPasteMenuItem.Index = 2
    Me.TemplateFieldPasteMenuItem.Text = "&Paste"
    '
    'TemplateFieldSeparator1MenuItem
    '
    Me.TemplateFieldSeparator1MenuItem.Index = 3
    Me.TemplateFieldSeparator1MenuItem.Text = "-"
    '
    'TemplateFieldDeleteMenuItem
    '
    Me.TemplateFieldDeleteMenuItem.Index = 4
    Me.TemplateFieldDeleteMenuItem.Text = "&Delete"
    '
    'Editor
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.ClientSize = New System.Drawing.Size(584, 321)
    Me.Controls.Add(Me.Panel)
    Me.Controls.Add(Me.StatusBar)
    Me.Controls.Add(Me.ToolBar)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Menu = Me.MainMenu
    Me.MinimumSize = New System.Drawing.Size(240, 216)
    Me.Name = "Editor"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "DrariNo Template Editor"
    Me.Panel.ResumeLayout(False)
    Me.PropertyGridPanel.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

End Class
