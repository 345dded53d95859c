''' <summary>
''' Shows a TemplatePage as a tree node directly under a template node and above its field nodes.
''' Its caption is the page name, plus the title when there is one, and it is refreshed whenever the
''' page raises PropertyChanged.
''' </summary>
Public Class TemplatePageNode
    Inherits EditorNode
    Implements IClipboardObject
    Protected WithEvents _InnerTemplatePage As TemplatePage

    Public Overrides ReadOnly Property CurrentTemplate() As TemplateNode
        Get
            ' A page's parent is the template node.
            Return Parent
        End Get
    End Property

    Public Sub New()
        _InnerTemplatePage = New TemplatePage
        ImageIndex = 1
        SelectedImageIndex = 1
        UpdateNode()
    End Sub
    Public Sub New(ByVal templatePage As TemplatePage)
        _InnerTemplatePage = templatePage
        ImageIndex = 1
        SelectedImageIndex = 1
        UpdateNode()
    End Sub

    Protected Sub _InnerTemplatePage_PropertyChanged() Handles _InnerTemplatePage.PropertyChanged
        UpdateNode()
    End Sub

    Public Overrides Function Clone() As Object Implements IClipboardObject.Clone
        Dim node As TemplatePageNode = MyBase.Clone()
        ' The WithEvents assignment rewires the copy's handler to the page's Clone result.
        node._InnerTemplatePage = _InnerTemplatePage.Clone
        Return node
    End Function
    Public Sub DoCut() Implements IClipboardObject.DoCut
        ' Removes the node, together with its field nodes, from its parent.
        Remove()
    End Sub

    Public ReadOnly Property InnerTemplatePage() As TemplatePage
        Get
            Return _InnerTemplatePage
        End Get
    End Property
    Public Sub UpdateNode()
        Dim final As New Text.StringBuilder(_InnerTemplatePage.Name)
        If _InnerTemplatePage.Title <> "" Then
            final.Append(" - " & _InnerTemplatePage.Title)
        End If
        Text = final.ToString
    End Sub
End Class
