''' <summary>
''' Drives a shown Editor form through its menu items, toolbar buttons and property grid, then
''' checks the tree, the grid, the labels and the templates' saved state. Each test gets a fresh
''' editor from NewEditor, which also resets the clipboard, and Dispose closes the form after the
''' test. NewTemplateWithPages builds a template through the same menu commands a user clicks.
''' OpenSaved round-trips a template through a temporary file so that it has a path. Message boxes
''' must be answered with Answer before the click that opens them, because that click blocks until
''' the box closes.
''' </summary>
Public Class EditorTests
    Implements IDisposable

    ''' <summary>
    ''' The test framework builds one instance per test, so every test starts with its own editor
    ''' and an empty clipboard.
    ''' </summary>
    Private ReadOnly form As Editor = NewEditor()
    ''' <summary>
    ''' Other steps rely on this being the same Tree control that the form's menu commands act on.
    ''' </summary>
    Private ReadOnly tree As Tree = TreeOf(form)

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
    End Sub

    ''' <summary>
    ''' Each added page becomes the selected node, so it can be renamed through tree.SelectedNode
    ''' right after the click; with no names only the empty template is created.
    ''' </summary>
    Private Function NewTemplateWithPages(ParamArray names As String()) As TemplateNode
        Click(form, "FileNewMenuItem")
        For Each name As String In names
            Click(form, "TemplateAddPageMenuItem")
            CType(tree.SelectedNode, TemplatePageNode).InnerTemplatePage.Name = name
        Next
        Return tree.CurrentTemplate
    End Function

    ''' <summary>
    ''' The node returned is the one the editor opened from the file, not the argument, so it has a
    ''' Path and starts in the saved state.
    ''' </summary>
    Private Function OpenSaved(template As TemplateNode) As TemplateNode
        Dim path As String = IO.Path.GetTempFileName()
        template.Save(path)
        form.OpenTemplate(path)
        Return tree.CurrentTemplate
    End Function

    ''' <summary>
    ''' Probe that ProgramRun.Start runs in the program's domain; it reports the status-bar text,
    ''' the number of top-level nodes and the selected node's text, using an empty string when
    ''' nothing is selected.
    ''' </summary>
    Public Shared Function StartProbe(editor As Editor) As String
        Dim tree As Tree = TreeOf(editor)
        Return String.Join("|", Part(Of StatusBar)(editor, "StatusBar").Text, tree.Nodes.Count, If(tree.SelectedNode Is Nothing, "", tree.SelectedNode.Text))
    End Function

    <Fact> Public Sub StartOpensTheOneTemplateGivenAndNoneOtherwise()
        Dim exe As String = GetType(Editor).Assembly.Location
        ' The status bar is expected to show the product name, a space, then "v" and the file
        ' version.
        Dim status As String = FileVersionInfo.GetVersionInfo(exe).ProductName & " v" & FileVersionInfo.GetVersionInfo(exe).FileVersion
        Dim template As New TemplateNode()
        template.InnerTemplate.Name = "Given"
        Dim path As String = IO.Path.GetTempFileName()
        template.Save(path)

        ' No argument opens nothing, one path opens and selects that template, and the same path
        ' given twice opens nothing, so the count is 0 again.
        Assert.Equal(status & "|0|", ProgramRun.Start(AddressOf StartProbe))
        Assert.Equal(status & "|1|Given - My Template", ProgramRun.Start(AddressOf StartProbe, path))
        Assert.Equal(status & "|0|", ProgramRun.Start(AddressOf StartProbe, path, path))
    End Sub

    <Fact> Public Sub NewTemplateAddsSelectedTemplateNode()
        Click(form, "FileNewMenuItem")

        Assert.IsType(Of TemplateNode)(tree.SelectedNode)
        ' A template's label is its name, " - ", then its title: "MyTemplate - My Template" for a
        ' new one.
        Assert.Equal("MyTemplate - My Template", tree.SelectedNode.Text)
        Assert.Same(tree.CurrentTemplate.InnerTemplate, Part(Of PropertyGrid)(form, "PropertyGrid").SelectedObject)
        Assert.Equal("Template: MyTemplate", Part(Of Label)(form, "PropertyGridLabel").Text)
    End Sub

    <Fact> Public Sub AddPageGoesToTheTemplateAndMarksItUnsaved()
        Click(form, "FileNewMenuItem")
        ' A new template starts saved, so the change to unsaved below can only come from adding
        ' the page.
        Assert.True(tree.CurrentTemplate.Saved)

        Click(form, "TemplateAddPageMenuItem")

        Assert.IsType(Of TemplatePageNode)(tree.SelectedNode)
        ' The new page hangs under the first top-level node, which is the template just created.
        Assert.Same(tree.Nodes(0), tree.SelectedNode.Parent)
        Assert.False(tree.CurrentTemplate.Saved)
    End Sub

    <Fact> Public Sub AddFieldGoesToTheSelectedPageOrToTheSelectedFieldsPage()
        Dim template As TemplateNode = NewTemplateWithPages("A", "B")
        ' The first add runs with page A selected; the second runs with the new field selected and
        ' still lands on A, giving 2 fields on A and 0 on B.
        tree.SelectedNode = template.Nodes(0)

        Click(form, "TemplatePageAddFieldMenuItem")
        Assert.IsType(Of TemplateFieldNode)(tree.SelectedNode)
        Click(form, "TemplatePageAddFieldMenuItem")

        Assert.Equal(2, template.Nodes(0).Nodes.Count)
        Assert.Equal(0, template.Nodes(1).Nodes.Count)
    End Sub

    <Fact> Public Sub PastedPageGoesFirstOnTemplateAndAfterAPage()
        Dim template As TemplateNode = NewTemplateWithPages("A", "B")

        ' NewTemplateWithPages leaves page B selected, so B is the page copied.
        Click(form, "TemplatePageCopyMenuItem")
        tree.SelectedNode = template
        ' Pasting on the template inserts first, giving B, A, B; pasting with A (index 1) selected
        ' inserts after it, giving B, A, B, B.
        Click(form, "TemplatePasteMenuItem")
        Dim first As TreeNode = template.Nodes(0)
        tree.SelectedNode = template.Nodes(1)
        Click(form, "TemplatePagePasteMenuItem")

        Assert.Equal({"B - My Page", "A - My Page", "B - My Page", "B - My Page"}, template.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        ' Each paste creates a new node: the copy at index 2 is neither the first paste nor the
        ' original page B now at index 3.
        Assert.NotSame(first, template.Nodes(2))
        Assert.NotSame(template.Nodes(3), template.Nodes(2))
        ' A copied page stays on the clipboard after being pasted, so it can be pasted again.
        Assert.True(Clipboard.CanPaste(GetType(TemplatePageNode)))
    End Sub

    <Fact> Public Sub PastedFieldGoesFirstOnPageAndAfterAFieldAndACutOnlyOnce()
        ' Page A is selected after NewTemplateWithPages, so both fields go onto it; the second is
        ' renamed to tell the two apart.
        Dim page As TreeNode = NewTemplateWithPages("A").Nodes(0)
        Click(form, "TemplatePageAddFieldMenuItem")
        Click(form, "TemplatePageAddFieldMenuItem")
        CType(page.Nodes(1), TemplateFieldNode).InnerTemplateField.Name = "Second"
        tree.SelectedNode = page.Nodes(1)

        ' Cutting removes the field at once rather than on paste, and it marks the template
        ' unsaved.
        Click(form, "TemplateFieldCutMenuItem")
        Assert.Equal(1, page.Nodes.Count)
        Assert.False(CType(page.Parent, TemplateNode).Saved)
        tree.SelectedNode = page
        ' The cut field is pasted first on the page, giving Second, MyField, and a cut can be
        ' pasted only once, so nothing is left to paste afterwards.
        Click(form, "TemplatePagePasteMenuItem")
        Assert.False(Clipboard.CanPaste())
        ' Copying and pasting again adds another, distinct "Second" node ahead of MyField.
        Click(form, "TemplateFieldCopyMenuItem")
        Click(form, "TemplateFieldPasteMenuItem")

        Assert.Equal({"Second - My Field:", "Second - My Field:", "MyField - My Field:"}, page.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Assert.NotSame(page.Nodes(0), page.Nodes(1))
    End Sub

    <Fact> Public Sub PasteTakesOnlyTheExactNodeType()
        Dim template As TemplateNode = NewTemplateWithPages("A")
        Click(form, "TemplatePageAddFieldMenuItem")
        Click(form, "TemplateFieldCopyMenuItem")

        ' CanPaste compares the exact node type, so a copied field is refused both for pages and
        ' for the EditorNode type.
        Assert.True(Clipboard.CanPaste(GetType(TemplateFieldNode)))
        Assert.False(Clipboard.CanPaste(GetType(TemplatePageNode)))
        Assert.False(Clipboard.CanPaste(GetType(EditorNode)))
        tree.SelectedNode = template
        ' Pasting a field onto the template does nothing: it still has one page carrying the one
        ' field.
        Click(form, "TemplatePasteMenuItem")
        Assert.Equal(1, template.Nodes.Count)
        Assert.Equal(1, template.Nodes(0).Nodes.Count)
    End Sub

    <Fact> Public Sub DeleteRemovesAFieldAndAPageOnlyWhenConfirmed()
        ' OpenSaved gives the template a path, so the parameterless Save can write it and mark it
        ' saved before the delete.
        Dim template As TemplateNode = OpenSaved(NewTemplateWithPages("A"))
        tree.SelectedNode = template.Nodes(0)
        Click(form, "TemplatePageAddFieldMenuItem")
        template.Save()

        ' Deleting a field asks nothing and marks the template unsaved.
        Click(form, "TemplateFieldDeleteMenuItem")
        Assert.Equal(0, template.Nodes(0).Nodes.Count)
        Assert.False(template.Saved)

        tree.SelectedNode = template.Nodes(0)
        ' Deleting a page asks for confirmation, so the answer is queued before each click; "No"
        ' keeps the page and "Yes" removes it.
        Answer("No")
        Click(form, "TemplatePageDeleteMenuItem")
        Assert.Equal(1, template.Nodes.Count)
        Answer("Yes")
        Click(form, "TemplatePageDeleteMenuItem")
        Assert.Equal(0, template.Nodes.Count)
    End Sub

    <Fact> Public Sub ClosingOrDeletingLeavesNothingOfTheRemovedNodesToActOn()
        Dim page As TreeNode = NewTemplateWithPages("A").Nodes(0)
        Click(form, "TemplatePageAddFieldMenuItem")

        ' Every item of any context menu still attached to the tree is clicked after the delete;
        ' none of them may act on the removed field or throw.
        Click(form, "TemplateFieldDeleteMenuItem")
        If tree.ContextMenu IsNot Nothing Then
            For Each item As MenuItem In tree.ContextMenu.MenuItems
                item.PerformClick()
            Next
        End If
        tree.SelectedNode = page
        Click(form, "TemplatePageAddFieldMenuItem")
        ' The added field leaves the template unsaved, so closing asks first; answering "No" still
        ' closes it, as the empty tree below shows.
        Answer("No")
        Click(form, "FileCloseMenuItem")

        Assert.Equal(0, tree.Nodes.Count)
        Assert.Null(Part(Of PropertyGrid)(form, "PropertyGrid").SelectedObject)
        ' With nothing left open, the grid is cleared, the label shows its empty-selection text,
        ' Save is disabled and the tree has no context menu.
        Assert.Equal("Nothing selected", Part(Of Label)(form, "PropertyGridLabel").Text)
        Assert.False(Part(Of MenuItem)(form, "FileSaveMenuItem").Enabled)
        Assert.Null(tree.ContextMenu)
    End Sub

    <Fact> Public Sub NodeCommandsFollowAClickOnTheToolbarButNotOnTheGrid()
        Dim template As TemplateNode = NewTemplateWithPages("A")
        ' The tree has focus, so the toolbar's Copy and Paste act on the selected page; two pages
        ' afterwards show that both clicks reached it.
        tree.Focus()

        For Each name As String In {"CopyButton", "PasteButton"}
            ' Each click lands 5 pixels inside the button's top-left corner, and MouseClick passes
            ' it down to the innermost child control under that point.
            MouseClick(Part(Of ToolBar)(form, "ToolBar"), Part(Of ToolBarButton)(form, name).Rectangle.Location + New Size(5, 5))
        Next
        Assert.Equal(2, template.Nodes.Count)
        ' A click inside the grid moves focus away from the tree; DoEvents lets the resulting
        ' messages run before Delete is checked, which by then must be disabled.
        MouseClick(Part(Of PropertyGrid)(form, "PropertyGrid"), New Point(100, 60))
        System.Windows.Forms.Application.DoEvents()

        Assert.False(Part(Of MenuItem)(form, "EditDeleteMenuItem").Enabled)
    End Sub

    <Fact> Public Sub AnEditMarksUnsavedAndSaveAllWritesEveryTemplate()
        ' Both templates come from temp files, so each has a path that Save All can write to.
        Dim first As TemplateNode = OpenSaved(New TemplateNode())
        Dim second As TemplateNode = OpenSaved(New TemplateNode())
        Assert.True(second.Saved)

        second.InnerTemplate.Title = "Second"
        ' The grid's change handler, invoked with no sender or arguments, is what marks the
        ' current template unsaved here.
        Invoke(form, "PropertyGrid_PropertyValueChanged", Nothing, Nothing)
        Assert.False(second.Saved)
        ' The first template is changed without the handler, yet its file still holds the new
        ' title after Save All.
        first.InnerTemplate.Title = "First"
        Click(form, "FileSaveAllMenuItem")

        Assert.True(second.Saved)
        ' Reopening each path reads back what Save All wrote.
        Assert.Equal("MyTemplate - First", TemplateNode.Open(first.Path).Text)
        Assert.Equal("MyTemplate - Second", TemplateNode.Open(second.Path).Text)
    End Sub

    <Fact> Public Sub ResetRestoresTheDefaultTitleAndIconAndMarksUnsaved()
        ' A template with no pages stays selected, so the grid shows its Template object.
        Dim node As TemplateNode = NewTemplateWithPages()
        Dim template As Template = node.InnerTemplate
        Dim defaultIcon As Icon = template.Icon
        template.Title = "Changed"
        ' UpdateNode puts "Changed" into the label, so the label check below proves that the reset
        ' rebuilt it.
        node.UpdateNode()
        ' The icon becomes a new resized copy, so reset has to restore the very same default
        ' instance, which Assert.Same checks.
        template.Icon = New Icon(defaultIcon, 32, 32)
        Dim grid As PropertyGrid = Part(Of PropertyGrid)(form, "PropertyGrid")
        grid.Refresh()
        ' The grid's top item holds the categories, and their children are the property rows,
        ' flattened here so the Title and Icon rows can be found by label.
        Dim root As GridItem = grid.SelectedGridItem
        While root.Parent IsNot Nothing
            root = root.Parent
        End While
        Dim items = root.GridItems.Cast(Of GridItem).SelectMany(Function(category) category.GridItems.Cast(Of GridItem))

        For Each label As String In {"Title", "Icon"}
            grid.SelectedGridItem = items.First(Function(item) item.Label = label)
            ' The reset menu item acts on whichever grid item is selected, which is why the row is
            ' selected before each click.
            Click(form, "PropertyGridResetMenuItem")
        Next

        Assert.Equal("My Template", template.Title)
        Assert.Same(defaultIcon, template.Icon)
        Assert.False(node.Saved)
        Assert.Equal("MyTemplate - My Template", node.Text)
    End Sub

End Class
