Imports System.IO

''' <summary>
''' This class is used to write a template to a stream in a CCT version 3 format
''' </summary>
Public Class TemplateWriter
    Inherits BinaryWriter

    ' Constructor
    Public Sub New(ByVal output As Stream)
        ' Template layout: Int32 version 3, Int32 tag 0, then name, localized title, default
        ' card name and icon.
        MyBase.New(output)
    End Sub

    ' Methods
    Public Overloads Sub Write(ByVal template As Template)

        ' File Version
        MyBase.Write(CInt(TemplateVersion.Version3))
        ' Header
        MyBase.Write(CInt(TemplateFileTag.Header))
        ' Template Name
        MyBase.Write(template.Name)
        ' Template Title
        Me.Write(template.TitleLocalizedString)
        ' Template Default Card Name
        MyBase.Write(template.DefaultCardName)
        ' Template Icon
        Me.Write(template.Icon)

    End Sub
    ''' <summary>
    ''' Each record starts with an Int32 tag: 0 before the template header, 1 for a page, 2 for
    ''' a field. CInt makes these four-byte values, matching ReadInt32 in the reader.
    ''' </summary>
    Public Overloads Sub Write(ByVal templatePage As TemplatePage)

        ' Page
        MyBase.Write(CInt(TemplateFileTag.Page))
        ' Page Name
        MyBase.Write(templatePage.Name)
        ' Page Title
        Me.Write(templatePage.TitleLocalizedString)

    End Sub
    ''' <summary>
    ''' Field order must match the Version3 branch of TemplateReader.ReadTemplateField exactly;
    ''' enums are written as Int32.
    ''' </summary>
    Public Overloads Sub Write(ByVal templateField As TemplateField)

        ' Field
        MyBase.Write(CInt(TemplateFileTag.Field))
        ' Field Name
        MyBase.Write(templateField.Name)
        ' Field Import Expression
        MyBase.Write(templateField.ImportExpression)
        ' Field Caption
        Me.Write(templateField.CaptionLocalizedString)
        ' Field Border Style
        MyBase.Write(CInt(templateField.BorderStyle))
        ' Field Type
        MyBase.Write(CInt(templateField.Type))
        ' Field Default Value
        MyBase.Write(templateField.DefaultValue)
        ' Field Protected
        MyBase.Write(templateField.Protected)
        ' Field List
        MyBase.Write(templateField.List)
        ' Field Multiline
        MyBase.Write(templateField.Multiline)

    End Sub

End Class
