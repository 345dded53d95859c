''' <summary>
''' Writes colours, fonts, icons and localized strings in layouts that the matching BinaryReader
''' reads back field by field.
''' </summary>
Public Class BinaryWriter
    Inherits IO.BinaryWriter
    Public Sub New(ByVal output As IO.Stream)
        MyBase.New(output)
    End Sub
    Public Overloads Sub Write(ByVal color As Color)
        MyBase.Write(color.ToArgb)
    End Sub
    Public Overloads Sub Write(ByVal font As Font)
        MyBase.Write(font.Name)
        MyBase.Write(font.SizeInPoints)
        ' The style goes out as an Int32 after the name and point size, which is the order
        ' ReadFont reads them in.
        MyBase.Write(CInt(font.Style))
    End Sub
    Public Overloads Sub Write(ByVal icon As Icon)
        Dim stream As New IO.MemoryStream
        ' The icon is saved to memory first, so its byte count can be written before the bytes.
        icon.Save(stream)
        MyBase.Write(stream.Length)
        MyBase.Write(stream.ToArray)
    End Sub
    Public Overloads Sub Write(ByVal LocalizedString As LocalizedString)
        LocalizedString.WriteTo(Me)
    End Sub
End Class
