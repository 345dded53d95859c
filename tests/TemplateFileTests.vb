Public Class TemplateFileTests

    <Fact> Public Sub NewTemplateWithPageAndFieldSavesAndOpensAgain()
        Dim template As New TemplateNode()
        Dim page As New TemplatePageNode()
        page.Nodes.Add(New TemplateFieldNode())
        template.Nodes.Add(page)
        Dim path As String = IO.Path.GetTempFileName()

        Assert.True(template.Save(path))
        Dim opened As TemplateNode = TemplateNode.Open(path)

        Assert.Equal("MyTemplate - My Template", opened.Text)
        Assert.Equal("MyPage - My Page", opened.Nodes(0).Text)
        Assert.Equal("MyField - My Field:", opened.Nodes(0).Nodes(0).Text)
    End Sub

End Class
