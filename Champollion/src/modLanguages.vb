' Keeps the main language, French by default, and sends a chosen language to its setter routine;
' any other value changes nothing.
Partial Module modLanguages
    'Variable pour la langue principale
    Public mainLanguage As languages = languages.french

    Public Sub SetLanguages(ByVal chosenLanguage As languages)
        Select Case chosenLanguage
            Case languages.french
                SetLanguageToFrench()
            Case languages.english
                SetLanguageToEnglish()
        End Select
    End Sub

End Module
