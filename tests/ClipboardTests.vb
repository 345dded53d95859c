''' <summary>
''' Checks that copying a page or field to the Clipboard and pasting it yields an independent copy.
''' The German title and caption set before copying come across unchanged. Later edits to the pasted
''' objects, in English and in other languages, leave the source page and field as they were.
''' </summary>
Public Class ClipboardTests

    <Fact> Public Sub PastedPageAndFieldKeepTheirTextsApartFromTheSources()
        Dim page As New TemplatePageNode()
        Dim field As New TemplateFieldNode()
        page.Nodes.Add(field)
        page.InnerTemplatePage.TitleLocalizedString.Value(Language.ApplicationLanguage.German) = "Seite"
        field.InnerTemplateField.CaptionLocalizedString.Value(Language.ApplicationLanguage.German) = "Feld:"

        ' Each Copy replaces what the clipboard holds, so the page is pasted before the field is
        ' copied.
        Clipboard.Copy(page)
        Dim pastedPage As TemplatePage = CType(Clipboard.Paste(), TemplatePageNode).InnerTemplatePage
        Clipboard.Copy(field)
        Dim pastedField As TemplateField = CType(Clipboard.Paste(), TemplateFieldNode).InnerTemplateField
        Assert.Equal("Seite", pastedPage.TitleLocalizedString.Value(Language.ApplicationLanguage.German))
        Assert.Equal("Feld:", pastedField.CaptionLocalizedString.Value(Language.ApplicationLanguage.German))
        ' The edits touch both the plain English property and the localized values, so a shared
        ' LocalizedString in either direction would show up in the asserts below.
        pastedPage.Title = "Copy"
        pastedPage.TitleLocalizedString.Value(Language.ApplicationLanguage.Spanish) = "Copia"
        pastedField.Caption = "Copy:"
        pastedField.CaptionLocalizedString.Value(Language.ApplicationLanguage.German) = "Kopie:"

        ' "My Page" and "My Field:" are the defaults of a new page and field, and the Spanish
        ' value falls back to the English default because the source never set one.
        Assert.Equal("My Page", page.InnerTemplatePage.Title)
        Assert.Equal("My Page", page.InnerTemplatePage.TitleLocalizedString.Value(Language.ApplicationLanguage.Spanish))
        Assert.Equal("My Field:", field.InnerTemplateField.Caption)
        Assert.Equal("Feld:", field.InnerTemplateField.CaptionLocalizedString.Value(Language.ApplicationLanguage.German))
    End Sub

End Class
