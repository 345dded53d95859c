''' <summary>
''' Acts as the root tree node of one template file and owns its pages and fields as child nodes.
''' Open reads tagged records and rebuilds the tree from them: the header creates this node, each
''' page is attached to it, and each field is attached to the last page. Save writes the same
''' nesting back in depth-first order. _Saved records whether there are unsaved edits: NotifyUpdate
''' clears it, and a successful Open or Save sets it.
''' </summary>
Public Class TemplateNode
    Inherits EditorNode
    Protected WithEvents _InnerTemplate As Template
    ''' <summary>
    ''' This starts out True, so a node created in memory counts as saved until NotifyUpdate is
    ''' called.
    ''' </summary>
    Protected _Saved As Boolean = True
    ''' <summary>
    ''' This stays Nothing until Open or Save(path) sets it; Save() fails while it is unset.
    ''' </summary>
    Protected _Path As String = Nothing

    Public Overrides ReadOnly Property CurrentTemplate() As TemplateNode
        Get
            Return Me
        End Get
    End Property
    Public ReadOnly Property Saved() As Boolean
        Get
            Return _Saved
        End Get
    End Property
    Public ReadOnly Property Path() As String
        Get
            Return _Path
        End Get
    End Property
    Public ReadOnly Property InnerTemplate() As Template
        Get
            Return _InnerTemplate
        End Get
    End Property

    Public Sub New()
        _InnerTemplate = New Template
        ImageIndex = 0
        SelectedImageIndex = 0
        UpdateNode()
    End Sub
    Public Sub New(ByVal template As Template)
        _InnerTemplate = template
        ImageIndex = 0
        SelectedImageIndex = 0
        UpdateNode()
    End Sub

    Protected Sub _InnerTemplate_PropertyChanged() Handles _InnerTemplate.PropertyChanged
        UpdateNode()
    End Sub

    Public Sub UpdateNode()
        Dim final As New Text.StringBuilder(_InnerTemplate.Name)
        If _InnerTemplate.Title <> "" Then
            final.Append(" - " & _InnerTemplate.Title)
        End If
        Text = final.ToString
    End Sub
    Public Sub NotifyUpdate()
        _Saved = False
    End Sub
    Public Shared Function Open(ByVal path As String) As TemplateNode
        Dim stream As IO.FileStream
        Dim reader As TemplateReader
        Dim templateNode As TemplateNode
        Dim pageNode As TemplatePageNode
        Dim readPage As TemplatePage
        Dim readField As TemplateField
        Dim tag As TemplateFileTag

        Try
            stream = New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read)
            reader = New TemplateReader(stream)
            ' Records are read until the stream position reaches the end of the file.
            While stream.Position <> stream.Length
                tag = reader.ReadTemplateTag
                Select Case tag
                    Case TemplateFileTag.Header
                        Dim headerTemplate As Template = reader.ReadTemplate
                        If headerTemplate IsNot Nothing Then
                            templateNode = New TemplateNode(headerTemplate)
                        End If
                    Case TemplateFileTag.Page
                        readPage = reader.ReadTemplatePage
                        If readPage Is Nothing Then
                            ' Clearing the page keeps fields that follow an unreadable page from
                            ' being attached to the previous page.
                            pageNode = Nothing
                        Else
                            ' A page that comes before any header is dropped.
                            If templateNode IsNot Nothing Then
                                pageNode = New TemplatePageNode(readPage)
                                templateNode.Nodes.Add(pageNode)
                            End If
                        End If
                    Case TemplateFileTag.Field
                        readField = reader.ReadTemplateField
                        If readField IsNot Nothing Then
                            If pageNode IsNot Nothing Then
                                pageNode.Nodes.Add(New TemplateFieldNode(readField))
                            End If
                        End If
                End Select
            End While
            ' If no header was read, this call throws. The catch then makes Open return Nothing,
            ' which is also the result for any other read or file error.
            templateNode.Expand()
            templateNode._Saved = True
            templateNode._Path = path
            Return templateNode
        Catch ex As Exception
            Return Nothing
        Finally
            If reader IsNot Nothing Then reader.Close()
            If stream IsNot Nothing Then stream.Close()
        End Try
    End Function
    Public Function Save(ByVal path As String) As Boolean
        ' The new path is kept even when the save that follows fails.
        _Path = path
        Return Save()
    End Function
    Public Function Save() As Boolean
        Dim stream As IO.FileStream
        Dim writer As TemplateWriter
        Dim pageNode As TemplatePageNode
        Dim fieldNode As TemplateFieldNode

        Try
            ' FileMode.Create overwrites any existing file at the path.
            stream = New IO.FileStream(_Path, IO.FileMode.Create)
            writer = New TemplateWriter(stream)

            writer.Write(_InnerTemplate)
            ' Every child must be a TemplatePageNode, and every grandchild a TemplateFieldNode;
            ' otherwise the cast throws and Save returns False. Each page is followed by its own
            ' fields, which is the order Open rebuilds from.
            For Each pageNode In Nodes
                writer.Write(pageNode.InnerTemplatePage)
                For Each fieldNode In pageNode.Nodes
                    writer.Write(fieldNode.InnerTemplateField)
                Next
            Next
            ' This is reached only after everything was written, so a failed save leaves _Saved
            ' unchanged.
            _Saved = True
            Return True
        Catch ex As Exception
            Return False
        Finally
            If writer IsNot Nothing Then writer.Close()
            If stream IsNot Nothing Then stream.Close()
        End Try
    End Function
End Class
