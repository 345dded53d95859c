''' <summary>
''' Reads back the colour, font, icon and localized-string layouts that the matching BinaryWriter
''' emits, so each Read method must consume fields in the same order its Write overload wrote them.
''' </summary>
Public Class BinaryReader
    Inherits IO.BinaryReader
    Public Sub New(ByVal input As IO.Stream)
        MyBase.New(input)
    End Sub

    Public Overridable Function ReadColor() As Drawing.Color
        Return Drawing.Color.FromArgb(MyBase.ReadInt32)
    End Function
    Public Overridable Function ReadFont() As Font
        Return New Font(MyBase.ReadString, MyBase.ReadSingle, MyBase.ReadInt32, GraphicsUnit.Point)
    End Function
    Public Overridable Function ReadIcon() As Drawing.Icon
        ' The Int64 length prefix matches the stream length the writer stores ahead of the icon
        ' bytes.
        Dim stream As New IO.MemoryStream(MyBase.ReadBytes(MyBase.ReadInt64))
        Return New Drawing.Icon(stream)
    End Function
    Public Overridable Function ReadLocalizedString() As LocalizedString
        Return New LocalizedString(Me)
    End Function
End Class
