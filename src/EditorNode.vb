' Abstract tree node whose subclasses must each supply a TemplateNode through CurrentTemplate.
Option Explicit On
Option Strict On

Public MustInherit Class EditorNode
    Inherits System.Windows.Forms.TreeNode

    Public MustOverride ReadOnly Property CurrentTemplate() As TemplateNode

End Class
