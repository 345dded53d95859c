' Keeps one text per language, keyed by the enum name, and returns the text for a chosen language
' with a fallback to English. The count-then-pairs layout written by WriteTo is the same layout
' the reading constructor consumes, and Clone depends on that match. Only the dictionary is
' serialized; the selected Language is not.
Imports System.Collections.Specialized

Public Class LocalizedString
    Implements IComparable, ILocalizable
    Protected _Language As Language.ApplicationLanguage = Jalmetra.DrariVo.Language.ApplicationLanguage.English
    Protected _Dictionary As New StringDictionary

    Public Sub New()
    End Sub
    Public Sub New(ByVal value As String)
        ' The text is stored under the default English key.
        _Dictionary(_Language.ToString) = value
    End Sub
    Public Sub New(ByVal binaryReader As IO.BinaryReader)
        Dim count As Integer
        ' The count is read once, before the loop, and is followed by that many key/value string
        ' pairs. A repeated key makes Add throw.
        For count = 0 To (binaryReader.ReadInt32 - 1)
            _Dictionary.Add(binaryReader.ReadString, binaryReader.ReadString)
        Next
    End Sub

    Public Property Language() As Language.ApplicationLanguage Implements ILocalizable.Language
        Get
            Return _Language
        End Get
        Set(ByVal Value As Language.ApplicationLanguage)
            _Language = Value
        End Set
    End Property
    Public Property Value() As String
        Get
            Return Me.Value(_Language)
        End Get
        Set(ByVal Value As String)
            Me.Value(_Language) = Value
        End Set
    End Property
    Public Property Value(ByVal language As Language.ApplicationLanguage) As String
        Get
            ' StringDictionary treats keys case-insensitively, so keys that were lowercased on
            ' storage and read back still match enum names. When a language is missing, English is
            ' returned; for example, asking only-English data for French gives the English text.
            If _Dictionary.ContainsKey(language.ToString) Then
                Return _Dictionary(language.ToString)
            ElseIf _Dictionary.ContainsKey(Jalmetra.DrariVo.Language.ApplicationLanguage.English.ToString) Then
                Return _Dictionary(Jalmetra.DrariVo.Language.ApplicationLanguage.English.ToString)
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            _Dictionary(language.ToString) = value
        End Set
    End Property

    Public Sub WriteTo(ByVal binaryWriter As IO.BinaryWriter)
        Dim key As String
        ' The entry count comes first, so the reader knows how many key/value pairs follow.
        binaryWriter.Write(_Dictionary.Count)
        For Each key In _Dictionary.Keys
            binaryWriter.Write(key)
            binaryWriter.Write(_Dictionary.Item(key))
        Next
    End Sub

    ''' <summary>
    ''' A copy of its own holding every language, made through WriteTo and the reading
    ''' constructor.
    ''' </summary>
    Public Function Clone() As LocalizedString
        Dim stream As New IO.MemoryStream
        WriteTo(New IO.BinaryWriter(stream))
        ' The stream is rewound so the reader starts at the count. The copy's Language starts at
        ' English, because Language is not written.
        stream.Position = 0
        Return New LocalizedString(New IO.BinaryReader(stream))
    End Function

    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        ' The cast assumes obj is a LocalizedString. Each side is compared using its own selected
        ' Language.
        Dim other As LocalizedString = obj
        If Value = other.Value Then
            Return 0
        ElseIf Value < other.Value Then
            Return -1
        Else
            Return 1
        End If
    End Function
End Class
