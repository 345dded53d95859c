''' <summary>
''' Shows a TemplateField as a tree node under a page node. Its icon and caption follow the field's
''' type, its protected flag, its name and its caption, and they are refreshed whenever the field
''' raises PropertyChanged.
''' </summary>
Public Class TemplateFieldNode
    Inherits EditorNode
    Implements IClipboardObject
    Protected WithEvents _InnerTemplateField As TemplateField

    Public Overrides ReadOnly Property CurrentTemplate() As TemplateNode
        Get
            ' The field sits under a page node, and the page sits under the template node.
            Return Parent.Parent
        End Get
    End Property

    Public Sub New()
        _InnerTemplateField = New TemplateField
        ImageIndex = 2
        SelectedImageIndex = 2
        ' UpdateNode replaces the provisional image index 2 when the field's type calls for a
        ' different icon.
        UpdateNode()
    End Sub
    Public Sub New(ByVal templateField As TemplateField)
        _InnerTemplateField = templateField
        ImageIndex = 2
        SelectedImageIndex = 2
        UpdateNode()
    End Sub

    Protected Sub _InnerTemplateField_PropertyChanged() Handles _InnerTemplateField.PropertyChanged
        UpdateNode()
    End Sub

    Public Overrides Function Clone() As Object
        Dim node As TemplateFieldNode = MyBase.Clone
        ' Assigning to the WithEvents field moves the PropertyChanged handler to the field's Clone
        ' result, so the copy refreshes from its own field.
        node._InnerTemplateField = _InnerTemplateField.Clone
        Return node
    End Function
    Public Sub DoCut() Implements IClipboardObject.DoCut
        Remove()
    End Sub

    Public ReadOnly Property InnerTemplateField() As TemplateField
        Get
            Return _InnerTemplateField
        End Get
    End Property
    Public Sub UpdateNode()
        ' Unprotected and protected icons come in pairs: text box 2/3, combo box 4/5, link 6/7. A
        ' type not listed here keeps its current icon.
        Select Case _InnerTemplateField.Type
            Case TemplateField.FieldType.TextBox
                If Not _InnerTemplateField.Protected Then
                    ImageIndex = 2
                    SelectedImageIndex = 2
                Else
                    ImageIndex = 3
                    SelectedImageIndex = 3
                End If
            Case TemplateField.FieldType.ComboBox
                If Not _InnerTemplateField.Protected Then
                    ImageIndex = 4
                    SelectedImageIndex = 4
                Else
                    ImageIndex = 5
                    SelectedImageIndex = 5
                End If
            Case TemplateField.FieldType.Link
                If Not _InnerTemplateField.Protected Then
                    ImageIndex = 6
                    SelectedImageIndex = 6
                Else
                    ImageIndex = 7
                    SelectedImageIndex = 7
                End If
        End Select
        Dim final As New Text.StringBuilder(_InnerTemplateField.Name)
        ' An empty caption leaves the node showing only the name.
        If _InnerTemplateField.Caption <> "" Then
            final.Append(" - " & _InnerTemplateField.Caption)
        End If
        Text = final.ToString
    End Sub
End Class
