''' <summary>
''' Writes template files in the current format through TemplateNode.Save and in older formats byte
''' by byte through BinaryWriter, then reads them back with TemplateNode.Open. WriteFile starts
''' every file with the Int32 version number and hands the writer to a callback for the body.
''' WriteOldHeader and WriteOldField lay down header and control records tagged with
''' TemplateV1FileTag values. FieldsOf gathers the fields of the first page of an opened template.
''' The tests check what each version keeps, drops or refuses, and Open returns Nothing for a file
''' it rejects.
''' </summary>
Public Class TemplateFileTests

    ''' <summary>
    ''' The Using block closes the writer and the file before the path is returned, so Open always
    ''' reads a complete file.
    ''' </summary>
    Private Shared Function WriteFile(version As Integer, write As Action(Of IO.BinaryWriter)) As String
        Dim path As String = IO.Path.GetTempFileName()
        Using writer As New IO.BinaryWriter(IO.File.Create(path))
            writer.Write(version)
            write(writer)
        End Using
        Return path
    End Function

    ''' <summary>
    ''' A version 1 or 2 control record: tag, control kind, name, four position values, a reserved
    ''' Boolean in version 2 only, then the kind's own value.
    ''' </summary>
    Private Shared Sub WriteOldField(writer As IO.BinaryWriter, version As Integer, kind As TemplateV1FileTag, name As String, value As Object)
        ' BinaryWriter writes each Integer as four bytes, each String with a length prefix and
        ' each Boolean as one byte, so the order of these calls is the record layout itself.
        writer.Write(CInt(TemplateV1FileTag.Control))
        writer.Write(CInt(kind))
        writer.Write(name)
        ' The four position values are simply 1, 2, 3 and 4.
        For position As Integer = 1 To 4
            writer.Write(position)
        Next
        If version = 2 Then writer.Write(False)
        ' A value of Nothing writes no kind-specific value, as in the protected text box record.
        If TypeOf value Is String Then writer.Write(CStr(value))
        If TypeOf value Is Boolean Then writer.Write(CBool(value))
    End Sub

    ''' <summary>
    ''' The opened template shows the layout: name "Old", title "Old Cards", then a Boolean, then
    ''' default card name "Card".
    ''' </summary>
    Private Shared Sub WriteOldHeader(writer As IO.BinaryWriter)
        writer.Write(CInt(TemplateV1FileTag.Header))
        writer.Write("Old")
        writer.Write("Old Cards")
        writer.Write(True)
        writer.Write("Card")
    End Sub

    Private Shared Function FieldsOf(template As TemplateNode) As List(Of TemplateField)
        ' Only the first page is read, and the cast assumes every child there is a
        ' TemplateFieldNode.
        Return template.Nodes(0).Nodes.Cast(Of TemplateFieldNode).Select(Function(node) node.InnerTemplateField).ToList()
    End Function

    <Fact> Public Sub NewTemplateWithPageAndFieldSavesAndOpensAgain()
        Dim template As New TemplateNode()
        Dim page As New TemplatePageNode()
        page.Nodes.Add(New TemplateFieldNode())
        template.Nodes.Add(page)
        Dim path As String = IO.Path.GetTempFileName()

        ' Save reports success with True.
        Assert.True(template.Save(path))
        Dim opened As TemplateNode = TemplateNode.Open(path)

        ' A template, page and field left at their defaults keep their default names and texts
        ' through the round trip.
        Assert.Equal("MyTemplate - My Template", opened.Text)
        Assert.Equal("MyPage - My Page", opened.Nodes(0).Text)
        Assert.Equal("MyField - My Field:", opened.Nodes(0).Nodes(0).Text)
    End Sub

    <Fact> Public Sub Version3KeepsEveryPropertyLanguageAndTheIcon()
        Dim template As New TemplateNode()
        template.InnerTemplate.DefaultCardName = "[Name]"
        template.InnerTemplate.Icon = SystemIcons.Question
        template.InnerTemplate.TitleLocalizedString.Value(Language.ApplicationLanguage.French) = "Fiches"
        Dim page As New TemplatePageNode()
        page.InnerTemplatePage.TitleLocalizedString.Value(Language.ApplicationLanguage.Dutch) = "Pagina"
        Dim field As New TemplateField With {.Name = "Colour", .ImportExpression = "[Old]", .Caption = "Colour:",
            .BorderStyle = TemplateField.BorderStyleEnum.Box, .Type = TemplateField.FieldType.ComboBox, .DefaultValue = "Red",
            .Protected = True, .List = "Red;Blue"}
        field.CaptionLocalizedString.Value(Language.ApplicationLanguage.Portuguese) = "Cor:"
        page.Nodes.Add(New TemplateFieldNode(field))
        ' The second field sets only Multiline, which is checked after reopening.
        page.Nodes.Add(New TemplateFieldNode(New TemplateField With {.Multiline = True}))
        template.Nodes.Add(page)
        template.Save(IO.Path.GetTempFileName())

        Dim opened As TemplateNode = TemplateNode.Open(template.Path)
        Dim read As TemplateField = FieldsOf(opened)(0)

        ' A template just opened from its file counts as saved.
        Assert.True(opened.Saved)
        Assert.Equal("[Name]", opened.InnerTemplate.DefaultCardName)
        ' The icon is compared by size rather than identity, and it must differ in size from the
        ' default card icon so that a fallback to the default would be caught.
        Assert.Equal(SystemIcons.Question.Size, opened.InnerTemplate.Icon.Size)
        Assert.NotEqual(ResourceManager.GetIcon("Card.ico").Size, opened.InnerTemplate.Icon.Size)
        Assert.Equal("Fiches", opened.InnerTemplate.TitleLocalizedString.Value(Language.ApplicationLanguage.French))
        Assert.Equal("Pagina", CType(opened.Nodes(0), TemplatePageNode).InnerTemplatePage.TitleLocalizedString.Value(Language.ApplicationLanguage.Dutch))
        ' The enum and Boolean values are compared as strings so all nine properties fit into one
        ' array.
        Assert.Equal({"Colour", "[Old]", "Colour:", "Cor:", "Box", "ComboBox", "Red", "True", "Red;Blue"},
                     {read.Name, read.ImportExpression, read.Caption, read.CaptionLocalizedString.Value(Language.ApplicationLanguage.Portuguese),
                      read.BorderStyle.ToString(), read.Type.ToString(), read.DefaultValue, read.Protected.ToString(), read.List})
        Assert.True(FieldsOf(opened)(1).Multiline)
    End Sub

    <Fact> Public Sub Version1OpensHeaderPagesAndEveryControlKind()
        Dim path As String = WriteFile(1,
            Sub(writer)
                WriteOldHeader(writer)
                writer.Write(CInt(TemplateV1FileTag.Page))
                writer.Write("Main")
                writer.Write("Main Page")
                ' Version 1 records have no reserved Boolean, hence the version passed to
                ' WriteOldField.
                WriteOldField(writer, 1, TemplateV1FileTag.Label, "Title", "Title:")
                ' Per kind, the Label's string becomes the caption, the TextBox's True becomes
                ' Multiline, the protected box carries no value and the ComboBox's string becomes
                ' the list.
                WriteOldField(writer, 1, TemplateV1FileTag.TextBox, "Notes", True)
                WriteOldField(writer, 1, TemplateV1FileTag.ProtectedTextBox, "Secret", Nothing)
                WriteOldField(writer, 1, TemplateV1FileTag.ComboBox, "Kind", "A;B")
            End Sub)

        Dim opened As TemplateNode = TemplateNode.Open(path)
        Dim fields As List(Of TemplateField) = FieldsOf(opened)

        Assert.Equal("Old - Old Cards", opened.Text)
        Assert.Equal("Card", opened.InnerTemplate.DefaultCardName)
        ' A version 1 file has no icon, so the template gets the default card icon instance
        ' itself.
        Assert.Same(ResourceManager.GetIcon("Card.ico"), opened.InnerTemplate.Icon)
        Assert.Equal("Main - Main Page", opened.Nodes(0).Text)
        Assert.Equal("Title:", fields(0).Caption)
        Assert.True(fields(1).Multiline)
        Assert.True(fields(2).Protected)
        Assert.Equal(TemplateField.FieldType.ComboBox, fields(3).Type)
        Assert.Equal("A;B", fields(3).List)
    End Sub

    <Fact> Public Sub Version2DropsDesktopPagesWithTheirFields()
        Dim path As String = WriteFile(2,
            Sub(writer)
                WriteOldHeader(writer)
                ' Each version 2 page carries its name, an empty title and its platform as an
                ' Integer, followed by one text box record.
                For Each platform As TemplateV2PagePlatform In {TemplateV2PagePlatform.PocketPC, TemplateV2PagePlatform.Desktop}
                    writer.Write(CInt(TemplateV1FileTag.Page))
                    writer.Write(platform.ToString())
                    writer.Write("")
                    writer.Write(CInt(platform))
                    WriteOldField(writer, 2, TemplateV1FileTag.TextBox, "On" & platform.ToString(), False)
                Next
            End Sub)

        Dim opened As TemplateNode = TemplateNode.Open(path)

        Assert.Equal(1, opened.Nodes.Count)
        ' With an empty title the label is the name alone, and only the PocketPC page and its
        ' field survive.
        Assert.Equal("PocketPC", opened.Nodes(0).Text)
        Assert.Equal({"OnPocketPC"}, FieldsOf(opened).Select(Function(field) field.Name))
    End Sub

    <Fact> Public Sub UnknownVersionUnknownTagOrNoHeaderOpensAsNothing()
        ' Version 4 is refused even with a valid header.
        Assert.Null(TemplateNode.Open(WriteFile(4, AddressOf WriteOldHeader)))
        Assert.Null(TemplateNode.Open(WriteFile(1,
            Sub(writer)
                WriteOldHeader(writer)
                ' A bare Label value is written where the next record's tag belongs, and that
                ' makes the whole file fail to open.
                writer.Write(CInt(TemplateV1FileTag.Label))
            End Sub)))
        Assert.Null(TemplateNode.Open(WriteFile(3,
            Sub(writer)
                ' A version 3 file whose body starts with a page record and has no header opens as
                ' Nothing.
                writer.Write(CInt(TemplateFileTag.Page))
                writer.Write("Page")
                Call New LocalizedString("Title").WriteTo(writer)
            End Sub)))
        ' A version 1 header alone is enough for a file to open.
        Assert.NotNull(TemplateNode.Open(WriteFile(1, AddressOf WriteOldHeader)))
    End Sub

End Class
