''' <summary>
''' Covers the localization editor dialog and the fallback rule of LocalizedString. The dialog test
''' registers its handler with OnModal before clicking the menu item, because that click blocks
''' until the modal dialog closes. The handler reads the rows, copies one column and pastes into
''' another. The asserts run only after the dialog has closed and the click has returned.
''' </summary>
Public Class LocalizationTests

    <Fact> Public Sub LocalizeListsEveryTextAndCopiesAndPastesAColumn()
        Dim rows As New List(Of String)
        Dim copied As String = Nothing
        Using form As Editor = NewEditor()
            Click(form, "FileNewMenuItem")
            Click(form, "TemplateAddPageMenuItem")
            Click(form, "TemplatePageAddFieldMenuItem")
            Dim template As TemplateNode = TreeOf(form).CurrentTemplate
            ' Saving gives the template a path and the saved state, so the final assert shows that
            ' the paste marked it unsaved.
            template.Save(IO.Path.GetTempFileName())
            OnModal(Of LocalizationEditor)(
                Sub(dialog)
                    Dim grid As DataGrid = Part(Of DataGrid)(dialog, "DataGrid")
                    For row As Integer = 0 To 2
                        ' Column 0 names each text and column 1 holds its English value, one row
                        ' each for the template, the page and the field.
                        rows.Add(CStr(grid(row, 0)) & "=" & CStr(grid(row, 1)))
                    Next
                    ' Copying column 1 yields each row's text followed by a newline, including
                    ' after the last row.
                    grid.CurrentCell = New DataGridCell(0, 1)
                    Invoke(dialog, "CopyColumnLink_LinkClicked", Nothing, Nothing)
                    copied = CStr(System.Windows.Forms.Clipboard.GetDataObject().GetData(GetType(String)))
                    ' The expected Spanish values show that the third pasted line's leading tab
                    ' does not reach the field's caption.
                    System.Windows.Forms.Clipboard.SetDataObject("Plantilla" & vbLf & "Pagina" & vbLf & vbTab & "Campo:", False)
                    grid.CurrentCell = New DataGridCell(0, 2)
                    Invoke(dialog, "PasteColumnLink_LinkClicked", Nothing, Nothing)
                End Sub)

            Click(form, "ToolsLocalizeTemplateMenu")

            Assert.Equal({"Template.Title=My Template", "Page 'MyPage'.Title=My Page", "Field 'MyField'.Caption=My Field:"}, rows)
            Assert.Equal("My Template" & Environment.NewLine & "My Page" & Environment.NewLine & "My Field:" & Environment.NewLine, copied)
            Dim page As TemplatePageNode = CType(template.Nodes(0), TemplatePageNode)
            Assert.Equal({"Plantilla", "Pagina", "Campo:"},
                         {template.InnerTemplate.TitleLocalizedString.Value(Language.ApplicationLanguage.Spanish),
                          page.InnerTemplatePage.TitleLocalizedString.Value(Language.ApplicationLanguage.Spanish),
                          CType(page.Nodes(0), TemplateFieldNode).InnerTemplateField.CaptionLocalizedString.Value(Language.ApplicationLanguage.Spanish)})
            Assert.False(template.Saved)
        End Using
    End Sub

    <Fact> Public Sub MissingLanguageFallsBackToEnglishThenToEmpty()
        Dim text As New LocalizedString("Hello")
        text.Value(Language.ApplicationLanguage.Dutch) = "Hallo"

        Assert.Equal("Hallo", text.Value(Language.ApplicationLanguage.Dutch))
        Assert.Equal("Hello", text.Value(Language.ApplicationLanguage.French))
        ' With neither the asked language nor English set, Value returns an empty string rather
        ' than Nothing.
        Assert.Equal("", New LocalizedString().Value(Language.ApplicationLanguage.French))
    End Sub

End Class
