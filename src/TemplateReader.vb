' Reads template files in format versions 1, 2 and 3 and turns their records into Template,
' TemplatePage and TemplateField objects. The constructor consumes the leading Int32 version. Each
' record is then read by calling ReadTemplateTag followed by the matching Read method, and the
' read order must match the file byte for byte. Older versions are mapped onto the current model,
' and obsolete values are read and discarded. Version 3 follows the layout TemplateWriter
' produces. An unknown version or tag raises TemplateReaderException.
Imports System.IO

''' <summary>
''' This class is used to read a template from a CCT file
''' </summary>
Public Class TemplateReader
    Inherits BinaryReader

    ' Variables
    Protected _TemplateVersion As TemplateVersion

    ' Constructors
    Public Sub New(ByVal input As Stream)
        MyBase.New(input)

        ' Every later branch depends on this version, so it is read once here and kept for the
        ' whole stream.
        _TemplateVersion = CType(MyBase.ReadInt32(), TemplateVersion)

        Select Case _TemplateVersion

            Case TemplateVersion.Version1, TemplateVersion.Version2, TemplateVersion.Version3

                ' Supported file format

            Case Else

                Throw New TemplateReaderException()

        End Select
    End Sub

    ' Methods
    Public Function ReadTemplateTag() As TemplateFileTag

        Select Case _TemplateVersion

            Case TemplateVersion.Version1, TemplateVersion.Version2

                ' Older files use their own tag numbers, and Control records become Field records.
                ' Any other tag falls through to the exception at the end.
                Select Case CType(MyBase.ReadInt32(), TemplateV1FileTag)

                    Case TemplateV1FileTag.Header

                        Return TemplateFileTag.Header

                    Case TemplateV1FileTag.Page

                        Return TemplateFileTag.Page

                    Case TemplateV1FileTag.Control

                        Return TemplateFileTag.Field

                End Select

            Case TemplateVersion.Version3

                ' Version 3 tags are returned unchanged once they match one of the three known
                ' values.
                Dim fileTag As TemplateFileTag = CType(MyBase.ReadInt32(), TemplateFileTag)

                Select Case fileTag

                    Case TemplateFileTag.Header, TemplateFileTag.Page, TemplateFileTag.Field

                        Return fileTag

                End Select

        End Select

        Throw New TemplateReaderException()

    End Function

    Public Function ReadTemplate() As Template

        ' Constructing a Template already sets the default icon, so version 1 and 2 files, which
        ' store no icon, keep it. An empty stored name makes the Name setter throw
        ' InvalidPropertyValueException to the caller.
        Dim tmpl As New Template()

        ' Template Name
        tmpl.Name = MyBase.ReadString()

        Select Case _TemplateVersion

            Case TemplateVersion.Version1, TemplateVersion.Version2

                ' Template Title
                tmpl.Title = MyBase.ReadString()
                ' Template Reserved
                MyBase.ReadBoolean()
                ' Template Default Card Name
                tmpl.DefaultCardName = MyBase.ReadString()

            Case TemplateVersion.Version3

                ' Template Title
                tmpl.TitleLocalizedString = MyBase.ReadLocalizedString()
                ' Template Default Card Name
                tmpl.DefaultCardName = MyBase.ReadString()
                ' Template Icons
                tmpl.Icon = MyBase.ReadIcon()

        End Select

        Return tmpl

    End Function
    Public Function ReadTemplatePage() As TemplatePage

        Dim page As New TemplatePage()

        ' Page Name
        page.Name = MyBase.ReadString()

        Select Case _TemplateVersion

            Case TemplateVersion.Version1

                ' Page Title
                page.Title = MyBase.ReadString()

            Case TemplateVersion.Version2

                ' Page Title
                page.Title = MyBase.ReadString()

                ' Version 2 pages carry a platform value. A Desktop page returns Nothing, which
                ' callers must skip, while PocketPC and any other value return the page.
                Select Case CType(MyBase.ReadInt32(), TemplateV2PagePlatform)

                    Case TemplateV2PagePlatform.PocketPC

                        Return page

                    Case TemplateV2PagePlatform.Desktop

                        Return Nothing

                End Select

            Case TemplateVersion.Version3

                ' Page Title
                page.TitleLocalizedString = MyBase.ReadLocalizedString()

        End Select

        Return page

    End Function
    Public Function ReadTemplateField() As TemplateField

        Dim field As New TemplateField

        Select Case _TemplateVersion

            Case TemplateVersion.Version1, TemplateVersion.Version2

                ' Field Type
                Dim controlTag As TemplateV1FileTag = CType(MyBase.ReadInt32(), TemplateV1FileTag)
                ' Field Name
                field.Name = MyBase.ReadString()
                ' Field Left On Page
                MyBase.ReadInt32()
                ' Field Top On Page
                MyBase.ReadInt32()
                ' Field Width On Page
                MyBase.ReadInt32()
                ' Field Height On Page
                MyBase.ReadInt32()
                ' Field Reserved
                Select Case _TemplateVersion
                    ' Only version 2 has this extra Boolean, which comes after the four discarded
                    ' Int32 layout values (16 bytes).
                    Case TemplateVersion.Version2
                        MyBase.ReadBoolean()
                End Select
                ' Field Based On Field Type
                Select Case controlTag
                    ' A label record becomes a TextBox field whose caption is the label text. Tags
                    ' not listed here read nothing more and keep the TextBox default.
                    Case TemplateV1FileTag.Label
                        field.Type = TemplateField.FieldType.TextBox
                        field.Caption = MyBase.ReadString()
                    Case TemplateV1FileTag.TextBox
                        field.Type = TemplateField.FieldType.TextBox
                        field.Multiline = MyBase.ReadBoolean()
                    Case TemplateV1FileTag.ProtectedTextBox
                        field.Type = TemplateField.FieldType.TextBox
                        ' A protected text box record carries no extra data after the common part.
                        field.Protected = True
                    Case TemplateV1FileTag.ComboBox
                        field.Type = TemplateField.FieldType.ComboBox
                        field.List = MyBase.ReadString()
                End Select

            ' Multiline is assigned after Type, so a stored True flag forces TextBox even when the
            ' stored type was ComboBox or Link.
            Case TemplateVersion.Version3

                ' Field Name
                field.Name = MyBase.ReadString()
                ' Field Import Expression
                field.ImportExpression = MyBase.ReadString()
                ' Field Caption
                field.CaptionLocalizedString = MyBase.ReadLocalizedString()
                ' Field Border Style
                field.BorderStyle = CType(MyBase.ReadInt32(), TemplateField.BorderStyleEnum)
                ' Field Type
                field.Type = CType(MyBase.ReadInt32(), TemplateField.FieldType)
                ' Field Default Value
                field.DefaultValue = MyBase.ReadString()
                ' Field Protected
                field.Protected = MyBase.ReadBoolean()
                ' Field List
                field.List = MyBase.ReadString()
                ' Field Multiline
                field.Multiline = MyBase.ReadBoolean()

        End Select

        Return field

    End Function

End Class
