''' <summary>
''' Holds one language setting shared by the whole process. The shared constructor seeds it from the
''' thread's formatting culture, and SetCurrentLanguage changes it and the calling thread's UI
''' culture together. That UI culture is what Localization's resource lookups follow.
''' </summary>
Public Class Language
    Public Enum ApplicationLanguage
        English
        Spanish
        French
        German
        Dutch
        Portuguese
    End Enum

    ''' <summary>
    ''' Stays English when the shared constructor finds no matching culture, for example a culture
    ''' whose two-letter name is "it".
    ''' </summary>
    Protected Shared _CurrentLanguage As ApplicationLanguage = ApplicationLanguage.English

    Shared Sub New()
        ' Only the language part of the culture is compared: "pt-BR" and "pt-PT" both give "pt"
        ' and select Portuguese.
        Dim prefix As String = Threading.Thread.CurrentThread.CurrentCulture.TwoLetterISOLanguageName
        If prefix = "en" Then
            _CurrentLanguage = ApplicationLanguage.English
        ElseIf prefix = "es" Then
            _CurrentLanguage = ApplicationLanguage.Spanish
        ElseIf prefix = "fr" Then
            _CurrentLanguage = ApplicationLanguage.French
        ElseIf prefix = "de" Then
            _CurrentLanguage = ApplicationLanguage.German
        ElseIf prefix = "nl" Then
            _CurrentLanguage = ApplicationLanguage.Dutch
        ElseIf prefix = "pt" Then
            _CurrentLanguage = ApplicationLanguage.Portuguese
        End If
    End Sub

    Public Shared Function GetCurrentLanguage() As ApplicationLanguage
        Return _CurrentLanguage
    End Function

    Public Shared Sub SetCurrentLanguage(ByVal language As ApplicationLanguage)
        ' The UI culture is set on the current thread only. Resource lookups made on other threads
        ' keep their own culture even though the shared field has changed.
        Select Case language
            Case ApplicationLanguage.English
                _CurrentLanguage = ApplicationLanguage.English
                Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("en")
            Case ApplicationLanguage.Spanish
                _CurrentLanguage = ApplicationLanguage.Spanish
                Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("es")
            Case ApplicationLanguage.French
                _CurrentLanguage = ApplicationLanguage.French
                Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("fr")
            Case ApplicationLanguage.German
                _CurrentLanguage = ApplicationLanguage.German
                Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("de")
            Case ApplicationLanguage.Dutch
                _CurrentLanguage = ApplicationLanguage.Dutch
                Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("nl")
            Case ApplicationLanguage.Portuguese
                _CurrentLanguage = ApplicationLanguage.Portuguese
                Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("pt")
        End Select
    End Sub
End Class
