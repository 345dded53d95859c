''' <summary>
''' Gives the template that owns the selected node, or Nothing when no node is selected; every node
''' in the tree must be an EditorNode.
''' </summary>
Public Class Tree
    Inherits TreeView

    Public ReadOnly Property CurrentTemplate() As TemplateNode
        Get
            If SelectedNode Is Nothing Then Return Nothing
            Return CType(SelectedNode, EditorNode).CurrentTemplate
        End Get
    End Property
End Class
