' Runs the main template editor window, which shows open templates as a tree of template, page and
' field nodes next to a property grid bound to the selected node's inner object. Main menu items,
' context menus and toolbar buttons all call one shared set of protected commands, so each action
' behaves the same wherever it is started. After any change to the tree, the selection, the focus
' or the clipboard, UpdateEditor recomputes which commands are enabled and UpdatePropertyGrid
' rebinds the grid. Commands that change a template end with NotifyUpdate on the template that
' owns the node. Closing a template or the window goes through QueryCloseTemplate, which offers to
' save unsaved work and can cancel the close.
Imports System.ComponentModel
Imports System.IO

''' <summary>
''' The commands below keep nothing between calls; each reads Tree.SelectedNode or
''' Tree.CurrentTemplate when it runs, so a menu click acts on whatever is selected at that moment.
''' </summary>
Public Class Editor

  ' CONSTRUCTOR & INITIALIZATION =============================================

  Public Sub New()
    ' Required for Windows Form Designer support.
    InitializeComponent()

    ' Connect events
    AddHandler Clipboard.StatusChange, AddressOf ClipboardStatusChange

    ' Initial update of editor
    UpdateEditor()
    ' With the tree still empty, the preceding UpdateEditor leaves every template and edit command
    ' disabled, and this call falls through to the no-selection label with SelectedObject set to
    ' Nothing.
    UpdatePropertyGrid()

    ' The status text is a localized format filled with the product name and the version, in that
    ' order.
    StatusBar.Text = Localization.GetString("Constant.0003", _
      New String() {Application.ProductName, Application.Version})
  End Sub

  ' BASE OVERRIDES ===========================================================

  Protected Overrides Sub OnClosing(e As CancelEventArgs)
    MyBase.OnClosing(e)
    ' The close is cancelled when QueryCloseAllTemplates returns False, which happens on a Cancel
    ' answer or on a failed or abandoned save for any unsaved template.
    e.Cancel = Not QueryCloseAllTemplates()
  End Sub

  ' MAIN MENU >> FILE

  Protected Sub FileNewMenuItem_Click(sender As Object, e As EventArgs) _
    Handles FileNewMenuItem.Click
    NewTemplate()
  End Sub

  Protected Sub FileOpenMenuItem_Click(sender As Object, e As EventArgs) _
    Handles FileOpenMenuItem.Click
    OpenTemplate()
  End Sub

  Protected Sub FileCloseMenuItem_Click(sender As Object, e As EventArgs) _
    Handles FileCloseMenuItem.Click
    ' Acts on the template that owns the selection, whichever kind of node is selected;
    ' UpdateEditor disables this item when there is no current template.
    CloseTemplate(Tree.CurrentTemplate)
  End Sub

  Protected Sub FileCloseAllMenuItem_Click(sender As Object, e As EventArgs) _
    Handles FileCloseAllMenuItem.Click
    CloseAllTemplates()
  End Sub

  Protected Sub FileSaveMenuItem_Click(sender As Object, e As EventArgs) _
    Handles FileSaveMenuItem.Click
    ' SaveTemplate falls back to the Save As dialog when the template has no path yet; its Boolean
    ' result is not used here.
    SaveTemplate(Tree.CurrentTemplate)
  End Sub

  Protected Sub FileSaveAsMenuItem_Click(sender As Object, e As EventArgs) _
    Handles FileSaveAsMenuItem.Click
    SaveTemplateAs(Tree.CurrentTemplate)
  End Sub

  Protected Sub FileSaveAllMenuItem_Click(sender As Object, e As EventArgs) _
    Handles FileSaveAllMenuItem.Click
    ' SaveAll stops at the first template that fails to save or whose Save As dialog is cancelled,
    ' so later templates stay unsaved.
    SaveAll()
  End Sub

  ' MAIN MENU >> HELP

  Protected Sub HelpAboutMenuItem_Click(sender As Object, e As EventArgs) _
    Handles HelpAboutMenuItem.Click
    ShowAbout()
  End Sub

  ' MAIN MENU >> FILE >> EXIT

  Protected Sub FileExitMenuItem_Click(sender As Object, e As EventArgs) _
    Handles FileExitMenuItem.Click

    ' Close raises OnClosing, which queries the templates.
    Close
  End Sub

  ' MAIN MENU >> EDIT

  Protected Sub EditCutMenuItem_Click(sender As Object, e As EventArgs) _
    Handles EditCutMenuItem.Click
    ' Cut and Copy have no null check here; UpdateEditor enables these items only while the tree
    ' has focus and a page or field node is selected.
    CutNode(Tree.SelectedNode)
  End Sub

  Protected Sub EditCopyMenuItem_Click(sender As Object, e As EventArgs) _
    Handles EditCopyMenuItem.Click
    CopyNode(Tree.SelectedNode)
  End Sub

  Protected Sub EditPasteMenuItem_Click(sender As Object, e As EventArgs) _
    Handles EditPasteMenuItem.Click

    If Tree.SelectedNode Is Nothing Then Return
    PasteOnNode(Tree.SelectedNode)
  End Sub

  Protected Sub EditDeleteMenuItem_Click(sender As Object, e As EventArgs) _
    Handles EditDeleteMenuItem.Click

    If Tree.SelectedNode Is Nothing Then Return
    ' DeleteNode reads node.CurrentTemplate, so calling it with no selection would throw; the
    ' check above prevents that.
    DeleteNode(Tree.SelectedNode)
  End Sub

  ' MAIN MENU >> TOOLS

  Protected Sub ToolsLocalizeTemplateMenu_Click( _
    sender As Object, e As EventArgs) Handles ToolsLocalizeTemplateMenu.Click
    ' LocalizeTemplate marks the template as changed after its dialog closes, whether or not
    ' anything was edited.
    LocalizeTemplate(Tree.CurrentTemplate)
  End Sub

  ' CONTEXT MENU >> TEMPLATE NODE

  Protected Sub TemplateContextMenu_Popup(sender As Object, e As EventArgs) _
    Handles TemplateContextMenu.Popup
    ' A template node accepts only pages, so the item is enabled just for a page on the clipboard,
    ' which PasteOnNode inserts as the first page.
    TemplatePasteMenuItem.Enabled = _
      Clipboard.CanPaste(GetType(TemplatePageNode))
  End Sub

  ' CONTEXT MENU >> TEMPLATE PAGE NODE

  Protected Sub TemplatePageContextMenu_Popup(sender As Object, e As EventArgs) _
    Handles TemplatePageContextMenu.Popup
    ' A page node accepts either kind: a page is inserted after it as a sibling, and a field
    ' becomes its first field.
    TemplatePagePasteMenuItem.Enabled = _
      Clipboard.CanPaste(GetType(TemplatePageNode)) Or _
      Clipboard.CanPaste(GetType(TemplateFieldNode))
  End Sub

  ' CONTEXT MENU >> TEMPLATE FIELD NODE

  Protected Sub TemplateFieldContextMenu_Popup(sender As Object, _
    e As EventArgs) Handles TemplateFieldContextMenu.Popup

    ' A field node accepts only fields, which PasteOnNode inserts right after it in the same page.
    TemplateFieldPasteMenuItem.Enabled = _
      Clipboard.CanPaste(GetType(TemplateFieldNode))
  End Sub

  ' CONTEXT MENU >> PROPERTY GRID

  Protected Sub PropertyGridContextMenu_Popup(sender As Object, _
    e As EventArgs) Handles PropertyGridContextMenu.Popup

    ' Reset needs an object in the grid; the click handler also checks that a property row is
    ' selected.
    PropertyGridResetMenuItem.Enabled = PropertyGrid.SelectedObject IsNot Nothing
  End Sub

  ' CONTEXT MENU >> TEMPLATE

  Protected Sub TemplateAddPageMenuItem_Click(sender As Object, e As EventArgs) _
    Handles TemplateAddPageMenuItem.Click
    AddPage()
  End Sub

  Protected Sub TemplatePasteMenuItem_Click(sender As Object, e As EventArgs) _
    Handles TemplatePasteMenuItem.Click

    PasteOnNode(Tree.SelectedNode)
  End Sub

  Protected Sub TemplateCloseMenuItem_Click(sender As Object, e As EventArgs) _
    Handles TemplateCloseMenuItem.Click
    CloseTemplate(Tree.CurrentTemplate)
  End Sub

  ' CONTEXT MENU >> TEMPLATE PAGE NODE

  Protected Sub TemplatePageAddFieldMenuItem_Click(sender As Object, e As EventArgs) _
    Handles TemplatePageAddFieldMenuItem.Click

    ' From a field node the new field goes into that field's page, so the command works at either
    ' level; any other selection does nothing.
    If TypeOf Me.Tree.SelectedNode Is TemplatePageNode Then
      AddField(CType(Me.Tree.SelectedNode, TemplatePageNode))
      Return
    End If

    If TypeOf Me.Tree.SelectedNode Is TemplateFieldNode Then
      ' The field's parent is cast to TemplatePageNode, which holds as long as fields are only
      ' ever added under pages.
      AddField(CType(Me.Tree.SelectedNode.Parent, TemplatePageNode))
      Return
    End If
  End Sub

  Protected Sub TemplatePageCutMenuItem_Click(sender As Object, e As EventArgs) _
    Handles TemplatePageCutMenuItem.Click
    CutNode(Tree.SelectedNode)
  End Sub

  Protected Sub TemplatePageCopyMenuItem_Click(sender As Object, e As EventArgs) _
    Handles TemplatePageCopyMenuItem.Click
    CopyNode(Tree.SelectedNode)
  End Sub

  Protected Sub TemplatePagePasteMenuItem_Click(sender As Object, e As EventArgs) _
    Handles TemplatePagePasteMenuItem.Click
    PasteOnNode(Tree.SelectedNode)
  End Sub

  Protected Sub TemplatePageDeleteMenuItem_Click(sender As Object, e As EventArgs) _
    Handles TemplatePageDeleteMenuItem.Click
    DeleteNode(Tree.SelectedNode)
  End Sub

  ' CONTEXT MENU >> TEMPLATE FIELD NODE

  Protected Sub TemplateFieldCutMenuItem_Click(sender As Object, e As EventArgs) _
    Handles TemplateFieldCutMenuItem.Click
    CutNode(Tree.SelectedNode)
  End Sub

  Protected Sub TemplateFieldCopyMenuItem_Click(sender As Object, e As EventArgs) _
    Handles TemplateFieldCopyMenuItem.Click
    CopyNode(Tree.SelectedNode)
  End Sub

  Protected Sub TemplateFieldPasteMenuItem_Click(sender As Object, e As EventArgs) _
    Handles TemplateFieldPasteMenuItem.Click
    PasteOnNode(Tree.SelectedNode)
  End Sub

  Protected Sub TemplateFieldDeleteMenuItem_Click(sender As Object, e As EventArgs) _
    Handles TemplateFieldDeleteMenuItem.Click
    DeleteNode(Tree.SelectedNode)
  End Sub

  ' CONTEXT MENU >> PROPERTY GRID

  Protected Sub PropertyGridResetMenuItem_Click(sender As Object, e As EventArgs) _
    Handles PropertyGridResetMenuItem.Click

    ' Only property rows carry a descriptor that can be reset; category and other rows return
    ' early.
    If PropertyGrid.SelectedGridItem.GridItemType <> GridItemType.Property Then Return
    ' ResetValue restores the default the descriptor defines; the grid is then redrawn, the
    ' template marked changed, and the label and node text refreshed in case the name was reset.
    PropertyGrid.SelectedGridItem.PropertyDescriptor.ResetValue( _
      PropertyGrid.SelectedObject)
    PropertyGrid.Refresh()
    Tree.CurrentTemplate.NotifyUpdate()
    UpdatePropertyGridLabel()
  End Sub

  ' TREE 

  Protected Sub Tree_BeforeSelect(sender As Object, e As TreeViewCancelEventArgs) _
    Handles Tree.BeforeSelect

    ' The menu is cleared first so that a node of none of the three kinds gets no context menu;
    ' the tree's right-click menu follows the node about to be selected.
    Tree.ContextMenu = Nothing
    If TypeOf e.Node Is TemplateNode Then Tree.ContextMenu = TemplateContextMenu
    If TypeOf e.Node Is TemplatePageNode Then Tree.ContextMenu = TemplatePageContextMenu
    If TypeOf e.Node Is TemplateFieldNode Then Tree.ContextMenu = TemplateFieldContextMenu
  End Sub

  Protected Sub Tree_AfterSelect(sender As Object, e As TreeViewEventArgs) _
    Handles Tree.AfterSelect

    ' A new selection changes which commands apply, so both the enable states and the grid's bound
    ' object are refreshed.
    UpdateEditor()
    UpdatePropertyGrid()
  End Sub

  ' TOOLBAR >> BUTTONS

  Protected Sub ToolBar_ButtonClick( _
    sender As Object, e As ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick

    ' Buttons are matched by their position in the toolbar's collection; each branch calls the
    ' same command as the matching menu item, with the same null checks for paste and delete.
    Dim index As Integer = ToolBar.Buttons.IndexOf(e.Button)

    If index = ToolBar.Buttons.IndexOf(NewTemplateButton) Then
      NewTemplate()

    ElseIf index = ToolBar.Buttons.IndexOf(OpenTemplateButton) Then
      OpenTemplate()

    ElseIf index = ToolBar.Buttons.IndexOf(SaveTemplateButton) Then
      SaveTemplate(Tree.CurrentTemplate)

    ElseIf index = ToolBar.Buttons.IndexOf(AddPageButton) Then
      AddPage()

    ElseIf index = ToolBar.Buttons.IndexOf(AddFieldButton) Then

      ' Same page-or-parent rule as the context menu's Add Field command.
      If TypeOf Me.Tree.SelectedNode Is TemplatePageNode Then
        AddField(CType(Me.Tree.SelectedNode, TemplatePageNode))
        Return
      End If

      If TypeOf Me.Tree.SelectedNode Is TemplateFieldNode Then
        AddField(CType(Me.Tree.SelectedNode.Parent, TemplatePageNode))
        Return
      End If

    ElseIf index = ToolBar.Buttons.IndexOf(CutButton) Then
      CutNode(Tree.SelectedNode)

    ElseIf index = ToolBar.Buttons.IndexOf(CopyButton) Then
      CopyNode(Tree.SelectedNode)

    ElseIf index = ToolBar.Buttons.IndexOf(PasteButton) Then
      If Tree.SelectedNode Is Nothing Then Return
      PasteOnNode(Tree.SelectedNode)

    ElseIf index = ToolBar.Buttons.IndexOf(DeleteButton) Then
      If Tree.SelectedNode Is Nothing Then Return
      DeleteNode(Tree.SelectedNode)

    ElseIf index = ToolBar.Buttons.IndexOf(LocalizeButton) Then
      LocalizeTemplate(Tree.CurrentTemplate)

    End If
  End Sub

  ' PROPERTY GRID

  Protected Sub PropertyGrid_Enter(sender As Object, e As EventArgs) _
    Handles PropertyGrid.Enter

    ' Entering and leaving the grid changes the active control, which decides which edit commands
    ' UpdateEditor enables. Mono raises Enter before the form's active control is the grid, so the
    ' update waits until the focus has moved.
    PropertyGridLabel.BackColor = SystemColors.ActiveCaption
    PropertyGridLabel.ForeColor = SystemColors.ActiveCaptionText
    ' Calling UpdateEditor directly here would still see the tree as the active control and leave
    ' the edit commands enabled.
    BeginInvoke(New MethodInvoker(AddressOf UpdateEditor))
  End Sub

  Protected Sub PropertyGrid_Leave(sender As Object, e As EventArgs) _
    Handles PropertyGrid.Leave

    PropertyGridLabel.BackColor = SystemColors.InactiveCaption
    PropertyGridLabel.ForeColor = SystemColors.InactiveCaptionText
    ' Leave restores the inactive caption colours and recomputes command states at once, without
    ' deferring.
    UpdateEditor()
  End Sub

  Private Sub PropertyGrid_PropertyValueChanged(s As Object, _
    e As PropertyValueChangedEventArgs) Handles PropertyGrid.PropertyValueChanged

    ' Any grid edit marks the owning template as changed, and the label and node text are
    ' refreshed because the edited property may be the name they show.
    Tree.CurrentTemplate.NotifyUpdate()
    UpdatePropertyGridLabel()
  End Sub

  ' EVENT HANDLERS ===========================================================

  Protected Sub ClipboardStatusChange()
    ' Clipboard contents decide the paste enable states, so every clipboard change recomputes
    ' them.
    UpdateEditor()
  End Sub

  ' PROTECTED ================================================================

  Protected Sub RequestShutdownHandler()
    ' Close goes through OnClosing, so the unsaved-template prompts still run and can stop the
    ' shutdown.
    Close()
  End Sub

  Protected Sub NewTemplate()
    Clipboard.Reset()
    Dim template As New TemplateNode
    ' Redraw is suspended while the node is added; setting SelectedNode afterwards raises the
    ' select events, which set the context menu and refresh the commands and the grid.
    Tree.BeginUpdate()
    Tree.Nodes.Add(template)
    Tree.EndUpdate()
    Tree.SelectedNode = template
  End Sub

  Protected Sub AddPage()
    Dim templatePage As New TemplatePageNode
    Tree.BeginUpdate()
    ' Needs a current template, which UpdateEditor guarantees by disabling Add Page when nothing
    ' is selected; the new page goes last, is shown by expanding the template, and is selected.
    Tree.CurrentTemplate.Nodes.Add(templatePage)
    Tree.CurrentTemplate.Expand()
    Tree.EndUpdate()
    Tree.SelectedNode = templatePage
    Tree.CurrentTemplate.NotifyUpdate()
  End Sub

  Protected Sub AddField(templatePageNode As TemplatePageNode)
    Dim templateField As New TemplateFieldNode
    Tree.BeginUpdate()
    ' The field is appended under the page passed in, not under the selected node, so callers
    ' choose the page.
    templatePageNode.Nodes.Add(templateField)
    templatePageNode.Expand()
    Tree.EndUpdate()
    Tree.SelectedNode = templateField
    Tree.CurrentTemplate.NotifyUpdate()
  End Sub

  Protected Sub CutNode(node As EditorNode)
    ' The cut node leaves the tree, so its template is taken first, and the selection and the
    ' grid are refreshed before the template is notified.
    Dim template As TemplateNode = node.CurrentTemplate
    Clipboard.Cut(node)
    ' UpdateEditor first clears any selection still pointing at the removed node, and only then
    ' does UpdatePropertyGrid rebind the grid.
    UpdateEditor()
    UpdatePropertyGrid()
    template.NotifyUpdate()
  End Sub

  Protected Sub CopyNode(node As EditorNode)
    ' Copy changes only the clipboard, so the template is not notified.
    Clipboard.Copy(node)
  End Sub

  Protected Sub PasteOnNode(node As EditorNode)

    ' Each branch casts the pasted object to the type CanPaste confirmed and places it by the kind
    ' of target: on a template it becomes the first page, on a page its next sibling. For example,
    ' pasting a page on the page at Index 2 inserts it at 3 in the template and shifts later pages
    ' down by one.
    If Clipboard.CanPaste(GetType(TemplatePageNode)) Then
      If TypeOf node Is TemplateNode Then
        Dim templatePage As TemplatePageNode = CType(Clipboard.Paste(), TemplatePageNode)
        node.Nodes.Insert(0, templatePage)
        Tree.SelectedNode = templatePage
        templatePage.EnsureVisible()
        Tree.CurrentTemplate.NotifyUpdate()
      End If

      If TypeOf node Is TemplatePageNode Then
        Dim templatePage As TemplatePageNode = CType(Clipboard.Paste(), TemplatePageNode)
        node.Parent.Nodes.Insert(node.Index + 1, templatePage)
        Tree.SelectedNode = templatePage
        templatePage.EnsureVisible()
        Tree.CurrentTemplate.NotifyUpdate()
      End If
    End If

    ' Fields follow the same rule one level down: on a page the field becomes its first field, on
    ' a field it is inserted right after it. With a field on the clipboard and a template node
    ' selected, no branch matches and nothing is pasted.
    If Clipboard.CanPaste(GetType(TemplateFieldNode)) Then
      If TypeOf node Is TemplatePageNode Then
        Dim templateField As TemplateFieldNode = _
          CType(Clipboard.Paste(), TemplateFieldNode)
        node.Nodes.Insert(0, templateField)
        Tree.SelectedNode = templateField
        templateField.EnsureVisible()
        Tree.CurrentTemplate.NotifyUpdate()
      End If

      If TypeOf node Is TemplateFieldNode Then
        Dim templateField As TemplateFieldNode = _
          CType(Clipboard.Paste(), TemplateFieldNode)
        node.Parent.Nodes.Insert(node.Index + 1, templateField)
        Tree.SelectedNode = templateField
        templateField.EnsureVisible()
        Tree.CurrentTemplate.NotifyUpdate()
      End If
    End If
  End Sub

  Protected Sub DeleteNode(node As EditorNode)

    ' Only pages ask for confirmation, naming the page in the question, and a No answer leaves the
    ' tree untouched; fields are removed at once.
    If TypeOf node Is TemplatePageNode Then
      Dim templatePageNode As TemplatePageNode = CType(node, TemplatePageNode)
      If Application.ShowDialog( _
        Localization.GetString("Message.0001", New String() {templatePageNode.InnerTemplatePage.Name}), _
        MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Return
    End If

    ' The template is taken before Remove for the same reason as in CutNode, and the selection and
    ' grid are refreshed before it is notified.
    Dim template As TemplateNode = node.CurrentTemplate
    node.Remove()
    UpdateEditor()
    UpdatePropertyGrid()
    template.NotifyUpdate
  End Sub

  Protected Sub CloseTemplate(templateNode As TemplateNode)
    ' A cancelled prompt or failed save leaves the template open; otherwise it is removed, even
    ' when the user chose not to save it.
    If Not QueryCloseTemplate(templateNode) Then Return
    Tree.BeginUpdate()
    templateNode.Remove()
    Tree.EndUpdate()
    UpdateEditor()
    UpdatePropertyGrid()
  End Sub

  Protected Sub CloseAllTemplates()
    If Not QueryCloseAllTemplates Then Return
    Tree.BeginUpdate()
    ' All templates are removed only after every unsaved one has been answered; a Cancel on any of
    ' them keeps them all open.
    Tree.Nodes.Clear()
    Tree.EndUpdate()
    UpdateEditor()
    UpdatePropertyGrid()
  End Sub

  Protected Function QueryCloseTemplate(templateNode As TemplateNode) As Boolean
    ' A missing template, or one already saved, closes without a prompt.
    If templateNode Is Nothing Then Return True
    If templateNode.Saved Then Return True

    ' Yes saves, and a failed save or a cancelled Save As dialog returns False so the close stops;
    ' No discards the changes; Cancel stops the close. Any other result reaches the end of the
    ' function, which returns the Boolean default False.
    Select Case Application.ShowDialog( _
      Localization.GetString("Message.0002", New String() {templateNode.InnerTemplate.Name}), _
      MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

      Case DialogResult.Yes
        Return SaveTemplate(templateNode)

      Case DialogResult.No
        Return True

      Case DialogResult.Cancel
        Return False
    End Select
  End Function

  Protected Function QueryCloseAllTemplates() As Boolean
    ' Asks in tree order and stops at the first template that refuses, so later templates are not
    ' asked and none has been removed yet.
    For Each templateNode As TemplateNode In Tree.Nodes
      If Not QueryCloseTemplate(templateNode) Then Return False
    Next

    Return True
  End Function

  Protected Sub LocalizeTemplate(templateNode As TemplateNode)
    ' The dialog is modal, so NotifyUpdate runs only after it has closed and been disposed.
    Dim dialog As New LocalizationEditor
    dialog.ShowDialog(templateNode)
    dialog.Dispose()
    templateNode.NotifyUpdate()
  End Sub

  Protected Sub ShowAbout()
    Dim aboutDialog As New AboutDialog
    aboutDialog.ShowDialog()
    aboutDialog.Dispose()
  End Sub

  Protected Sub LanguageChanged()
    ' A No answer returns with nothing changed.
    If Application.ShowDialog(Localization.GetString("Message.0003"), _
      MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Return
    ' Closes only after the user agrees; OnClosing then asks whether every template may be closed.
    Close
  End Sub

  ' SUPPORT >> OPEN TEMPLATE

  ' Shows an open file dialog and opens the selected template files
  Protected Sub OpenTemplate()

    ' Create open file dialog
    Dim openDialog As New OpenFileDialog

    ' Set open file dialog options
    openDialog.Title = Localization.GetString("UI.0005")
    ' The filter is a localized format with the template extension filled in, and Multiselect lets
    ' one dialog open several files.
    openDialog.Filter = _
      Localization.GetString("Constant.0002", New String() {Application.TEMPLATE_EXTENSION})
    openDialog.Multiselect = True
    openDialog.FileName = ""

    ' Set initial directory to current directory
    If Tree.CurrentTemplate Is Nothing Then
      ' With no current template, or one never saved, no initial folder is set; otherwise the
      ' dialog opens in the folder of the current template's file.
      openDialog.InitialDirectory = Nothing

    ElseIf Tree.CurrentTemplate.Path Is Nothing Then
      openDialog.InitialDirectory = Nothing

    Else
      openDialog.InitialDirectory = _
        System.IO.Path.GetDirectoryName(Tree.CurrentTemplate.Path)
    End If

    ' Show the open file dialog
    If openDialog.ShowDialog = DialogResult.Cancel Then
      openDialog.Dispose()
      Return
    End If

    ' Dispose of open file dialog
    openDialog.Dispose()

    ' Open the selected templates
    Dim path As String
    ' Each file is opened on its own: one that fails shows an error naming its path and the loop
    ' moves on, so one bad file does not stop the rest. The last template opened ends up selected.
    For Each path In openDialog.FileNames

      ' Open template
      Dim template As TemplateNode = TemplateNode.Open(path)

      ' Couldn't open template?
      If template Is Nothing Then
        Application.ShowErrorMessage( _
          Localization.GetString("Message.0008", New String() {path}))
        Continue For
      End If

      ' Add template
      Tree.BeginUpdate()
      Tree.Nodes.Add(template)
      Tree.EndUpdate()
      Tree.SelectedNode = template
    Next
  End Sub

  ''' <summary>
  ''' Public single-file form of the same steps; it shows the same error and returns when the file
  ''' cannot be opened.
  ''' </summary>
  Public Sub OpenTemplate(path As String)

    ' Open template
    Dim template As TemplateNode = TemplateNode.Open(path)

    ' Couldn't open template?
    If template Is Nothing Then
      Application.ShowErrorMessage( _
        Localization.GetString("Message.0008", New String() {path}))
      Return
    End If

    ' Add template
    Tree.BeginUpdate()
    Tree.Nodes.Add(template)
    Tree.EndUpdate()
    Tree.SelectedNode = template
  End Sub

  ' SUPPORT >> SAVE TEMPLATE

  ' Saves the template, also asking for a file if it's never been saved
  Protected Function SaveTemplate(templateNode As TemplateNode) As Boolean

    ' Save using "Save As" if template has never been saved
    If templateNode.Path Is Nothing Then return SaveTemplateAs(templateNode)

    ' Save the template
    If Not templateNode.Save Then
      ' A failed save is reported with the template's name and returned as False, which
      ' QueryCloseTemplate turns into a cancelled close.
      Application.ShowErrorMessage( _
        Localization.GetString("Message.0007", _
        New String() {templateNode.InnerTemplate.Name}))

      Return False
    End If

    Return True
  End Function

  ' SUPPORT >> SAVE TEMPLATE AS

  ' Asks the user for a file, then saves the template
  Protected Function SaveTemplateAs(templateNode As TemplateNode) As Boolean

    ' Create save file dialog
    Dim saveDialog As New SaveFileDialog

    ' Set save file dialog options
    saveDialog.Title = Localization.GetString("UI.0006")
    ' Same localized filter as the open dialog.
    saveDialog.Filter = _
      Localization.GetString("Constant.0002", New String() {Application.TEMPLATE_EXTENSION})

    ' Set initial filename and directory
    If templateNode.Path Is Nothing Then
      ' An unsaved template proposes its inner name as the file name; a saved one proposes its
      ' current file name, without extension, in its own folder.
      saveDialog.FileName = templateNode.InnerTemplate.Name
      saveDialog.InitialDirectory = Nothing

    Else
      saveDialog.FileName = Path.GetFileNameWithoutExtension(templateNode.Path)
      saveDialog.InitialDirectory = Path.GetDirectoryName(templateNode.Path)
    End If

    ' Show the save file dialog
    If saveDialog.ShowDialog = DialogResult.Cancel Then
      ' Cancel returns False, which SaveTemplate passes on, so cancelling Save As during a close
      ' prompt also stops the close.
      saveDialog.Dispose
      Return False
    End If

    ' Dispose of the save file dialog
    saveDialog.Dispose()

    ' Save the template
    If Not templateNode.Save(saveDialog.FileName) Then
      ' The error names the template's inner name, not the file chosen in the dialog.
      Application.ShowErrorMessage( _
        Localization.GetString("Message.0007", New String() {templateNode.InnerTemplate.Name}))
      Return False
    End If

    Return True
  End Function

  ' SUPPORT >> SAVE ALL TEMPLATES

  Protected Function SaveAll() As Boolean
    ' Every template is saved whether it has changed or not, and each untitled one asks for a file
    ' in turn.
    For Each templateNode As TemplateNode In Tree.Nodes
      If Not SaveTemplate(templateNode) Then Return False
    Next

    Return True
  End Function

  ' UI

  Protected Sub UpdateEditor()

    ' Under Mono, removing a node keeps the selection on a removed node and the tree's context menu
    ' on the removed node's menu, so both are cleared here.
    If Tree.SelectedNode IsNot Nothing AndAlso Tree.SelectedNode.TreeView Is Nothing Then
      Tree.SelectedNode = Nothing
    End If
    If Tree.SelectedNode Is Nothing Then Tree.ContextMenu = Nothing

    ' MAIN MENU >> FILE >> CLOSE ALL

    FileCloseAllMenuItem.Enabled = Not Tree.Nodes.Count = 0

    ' MAIN MENU >> FILE >> SAVE ALL

    FileSaveAllMenuItem.Enabled = Not Tree.Nodes.Count = 0

    ' CURRENT TEMPLATE COMMANDS

    If Tree.CurrentTemplate Is Nothing Then
      ' Close, Save, Save As and Localize all act on Tree.CurrentTemplate, so they are enabled
      ' exactly when there is one.
      FileCloseMenuItem.Enabled = False
      FileSaveMenuItem.Enabled = False
      FileSaveAsMenuItem.Enabled = False
      ToolsLocalizeTemplateMenu.Enabled = False
      SaveTemplateButton.Enabled = False
      LocalizeButton.Enabled = False

    Else
      FileCloseMenuItem.Enabled = True
      FileSaveMenuItem.Enabled = True
      FileSaveAsMenuItem.Enabled = True
      ToolsLocalizeTemplateMenu.Enabled = True
      SaveTemplateButton.Enabled = True
      LocalizeButton.Enabled = True
    End If

    ' ACTIVE CONTROL -> TREE

    If ActiveControl Is Tree OrElse ActiveControl Is ToolBar Then
      ' Edit commands and node buttons are enabled only while the tree (or, under Mono, the
      ' toolbar after a click) has focus. So with the property grid focused, the menu shortcuts
      ' Ctrl+X, Ctrl+C, Ctrl+V and Del do not act on tree nodes.
      If TypeOf Tree.SelectedNode Is TemplateNode Then

        ' A template selection allows only adding pages and pasting. The Edit menu's paste uses
        ' the untyped CanPaste, while the Paste button checks for a page, the one kind a template
        ' accepts; with a field on the clipboard the menu item is enabled and PasteOnNode pastes
        ' nothing.
        EditCutMenuItem.Enabled = False
        EditCopyMenuItem.Enabled = False
        EditPasteMenuItem.Enabled = Clipboard.CanPaste
        EditDeleteMenuItem.Enabled = False
        AddPageButton.Enabled = True
        AddFieldButton.Enabled = False
        CutButton.Enabled = False
        CopyButton.Enabled = False
        PasteButton.Enabled = Clipboard.CanPaste(GetType(TemplatePageNode))
        DeleteButton.Enabled = False

      ElseIf TypeOf Tree.SelectedNode Is TemplatePageNode Then

        ' Page and field selections enable every node command; they differ only in the Paste
        ' button, which for a page accepts either kind.
        EditCutMenuItem.Enabled = True
        EditCopyMenuItem.Enabled = True
        EditPasteMenuItem.Enabled = Clipboard.CanPaste
        EditDeleteMenuItem.Enabled = True
        AddPageButton.Enabled = True
        AddFieldButton.Enabled = True
        CutButton.Enabled = True
        CopyButton.Enabled = True
        PasteButton.Enabled = _
          Clipboard.CanPaste(GetType(TemplatePageNode)) Or _
          Clipboard.CanPaste(GetType(TemplateFieldNode))
        DeleteButton.Enabled = True

      ElseIf TypeOf Tree.SelectedNode Is TemplateFieldNode Then

        EditCutMenuItem.Enabled = True
        EditCopyMenuItem.Enabled = True
        EditPasteMenuItem.Enabled = Clipboard.CanPaste
        EditDeleteMenuItem.Enabled = True
        AddPageButton.Enabled = True
        AddFieldButton.Enabled = True
        CutButton.Enabled = True
        CopyButton.Enabled = True
        ' On a field only another field can be pasted.
        PasteButton.Enabled = Clipboard.CanPaste(GetType(TemplateFieldNode))
        DeleteButton.Enabled = True

      Else

        ' A selection of any other node type, or none, disables all node commands.
        EditCutMenuItem.Enabled = False
        EditCopyMenuItem.Enabled = False
        EditPasteMenuItem.Enabled = False
        EditDeleteMenuItem.Enabled = False
        AddPageButton.Enabled = False
        AddFieldButton.Enabled = False
        CutButton.Enabled = False
        CopyButton.Enabled = False
        PasteButton.Enabled = False
        DeleteButton.Enabled = False

      End If

    Else

      ' With focus elsewhere, such as in the property grid, all edit commands and node buttons are
      ' off, while the file commands above keep the states just set.
      EditCutMenuItem.Enabled = False
      EditCopyMenuItem.Enabled = False
      EditPasteMenuItem.Enabled = False
      EditDeleteMenuItem.Enabled = False
      AddPageButton.Enabled = False
      AddFieldButton.Enabled = False
      CutButton.Enabled = False
      CopyButton.Enabled = False
      PasteButton.Enabled = False
      DeleteButton.Enabled = False

    End If
  End Sub

  Protected Sub UpdatePropertyGrid()

    ' Template
    If TypeOf Tree.SelectedNode Is TemplateNode Then
      ' The grid edits the node's inner object, not the tree node itself, and the label names it
      ' through a localized format chosen per node kind.
      Dim templateNode As TemplateNode = CType(Tree.SelectedNode, TemplateNode)
      PropertyGridLabel.Text = Localization.GetString("UI.0003", _
        New String() {templateNode.InnerTemplate.Name})
      PropertyGrid.SelectedObject = templateNode.InnerTemplate
      Return
    End If

    ' Template Page
    If TypeOf Tree.SelectedNode Is TemplatePageNode Then
      Dim templatePageNode As TemplatePageNode = CType(Tree.SelectedNode, TemplatePageNode)
      PropertyGridLabel.Text = Localization.GetString("UI.0001", _
        New String() {templatePageNode.InnerTemplatePage.Name})
      PropertyGrid.SelectedObject = templatePageNode.InnerTemplatePage
      Return
    End If

    ' Template Field
    If TypeOf Tree.SelectedNode Is TemplateFieldNode Then
      Dim templateFieldNode As TemplateFieldNode = CType(Tree.SelectedNode, TemplateFieldNode)
      PropertyGridLabel.Text = Localization.GetString("UI.0002", _
        New String() {templateFieldNode.InnerTemplateField.Name})
      PropertyGrid.SelectedObject = templateFieldNode.InnerTemplateField
      Return
    End If

    ' No selection, or a node of an unknown kind, shows the placeholder label and an empty grid,
    ' which also disables Reset in the grid's context menu.
    PropertyGridLabel.Text = Localization.GetString("UI.0004")
    PropertyGrid.SelectedObject = Nothing
  End Sub

  ''' <summary>
  ''' Unlike UpdatePropertyGrid, this keeps the grid's bound object and only refreshes texts: the
  ''' label, and through UpdateNode the node's own display, after a property such as the name
  ''' changes. When no known node kind is selected, the label is left as it was.
  ''' </summary>
  Protected Sub UpdatePropertyGridLabel()

    ' Template
    If TypeOf Tree.SelectedNode Is TemplateNode Then
      Dim templateNode As TemplateNode = CType(Tree.SelectedNode, TemplateNode)
      PropertyGridLabel.Text = Localization.GetString("UI.0003", _
        New String() {templateNode.InnerTemplate.Name})
      templateNode.UpdateNode()
      Return
    End If

    ' Template Page
    If TypeOf Tree.SelectedNode Is TemplatePageNode Then
      Dim templatePageNode As TemplatePageNode = CType(Tree.SelectedNode, TemplatePageNode)
      PropertyGridLabel.Text = Localization.GetString("UI.0001", _
        New String() {templatePageNode.InnerTemplatePage.Name})
      templatePageNode.UpdateNode()
      Return
    End If

    ' Template Field
    If TypeOf Tree.SelectedNode Is TemplateFieldNode Then
      Dim templateFieldNode As TemplateFieldNode = CType(Tree.SelectedNode, TemplateFieldNode)
      PropertyGridLabel.Text = Localization.GetString("UI.0002", _
        New String() {templateFieldNode.InnerTemplateField.Name})
      templateFieldNode.UpdateNode()
      Return
    End If
  End Sub

End Class
