Imports Champollion

''' <summary>
''' SetLanguages reassigns the shared message texts such as apiMessages_794, so each read after a
''' call shows that language's wording; English is set last for the tests that follow.
''' </summary>
Public Class LanguageTests
    <UIFact>
    Public Sub SetLanguagesSwitchesTheInterfaceTexts()
        modLanguages.SetLanguages(modLanguages.languages.french)
        Assert.Equal("La licence de Champollion n'est pas valide!", apiMessages_794)
        modLanguages.SetLanguages(modLanguages.languages.english)
        Assert.Equal("License of Champollion 2.0 is invalid!", apiMessages_794)
    End Sub
End Class
