''' <summary>
''' Exposes the language in which an object reads and writes its localized text.
''' </summary>
Public Interface ILocalizable
    Property Language() As Language.ApplicationLanguage
End Interface
