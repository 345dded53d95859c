''' <summary>
''' Checks the rules that the setters of Template, TemplatePage and TemplateField enforce and how
''' the node wrappers reflect them. Tree labels and field icons follow changes to the inner objects
''' at once, with no explicit update call.
''' </summary>
Public Class TemplatePropertyTests

    <Fact> Public Sub NodeLabelsFollowNameAndTextEdits()
        Dim template As New TemplateNode()
        Dim page As New TemplatePageNode()
        Dim field As New TemplateFieldNode()

        template.InnerTemplate.Title = "Cards"
        page.InnerTemplatePage.Name = "Main"
        ' An empty title drops the " - " part, so the label is just "Main".
        page.InnerTemplatePage.Title = ""
        field.InnerTemplateField.Caption = "Age:"

        Assert.Equal("MyTemplate - Cards", template.Text)
        Assert.Equal("Main", page.Text)
        Assert.Equal("MyField - Age:", field.Text)
    End Sub

    <Fact> Public Sub EmptyNamesAreRefusedWithTheirMessage()
        Dim template As New Template()
        Dim page As New TemplatePage()
        Dim field As New TemplateField()

        ' A refused name throws InvalidPropertyValueException with a message naming the object,
        ' Nothing is refused like "", and the default name stays in place.
        Assert.Equal("The template name cannot be empty.", Assert.Throws(Of InvalidPropertyValueException)(Sub() template.Name = "").Message)
        Assert.Equal("The page name cannot be empty.", Assert.Throws(Of InvalidPropertyValueException)(Sub() page.Name = Nothing).Message)
        Assert.Equal("The field name cannot be empty.", Assert.Throws(Of InvalidPropertyValueException)(Sub() field.Name = "").Message)
        Assert.Equal("MyTemplate", template.Name)
        Assert.Equal("MyPage", page.Name)
        Assert.Equal("MyField", field.Name)
    End Sub

    <Fact> Public Sub MultilineForcesTheTextBoxTypeOnlyWhenTurnedOn()
        Dim field As New TemplateField With {.Type = TemplateField.FieldType.ComboBox}
        ' Turning Multiline off leaves the type alone, while turning it on forces TextBox.
        field.Multiline = False
        Assert.Equal(TemplateField.FieldType.ComboBox, field.Type)

        field.Multiline = True
        Assert.Equal(TemplateField.FieldType.TextBox, field.Type)
    End Sub

    <Fact> Public Sub FieldIconFollowsTypeAndProtected()
        Dim node As New TemplateFieldNode()
        Dim icons As New List(Of Integer)

        For Each type As TemplateField.FieldType In {TemplateField.FieldType.TextBox, TemplateField.FieldType.ComboBox, TemplateField.FieldType.Link}
            node.InnerTemplateField.Type = type
            For Each isProtected As Boolean In {False, True}
                node.InnerTemplateField.Protected = isProtected
                icons.Add(node.ImageIndex)
            Next
        Next

        ' The indices run in pairs in the tested order, unprotected then protected: TextBox 2 and
        ' 3, ComboBox 4 and 5, Link 6 and 7, so a protected ComboBox shows icon 5.
        Assert.Equal({2, 3, 4, 5, 6, 7}, icons)
    End Sub

End Class
