' Stand-in for the third-party translation library GoogleTranslateAPI.dll (namespace Google.API.Translate),
' which no package registry serves. A translation service is not rebuilt here: this stand-in makes no
' network call and translates nothing; it answers as an unreachable service does (it throws), so the
' callers' own fallbacks (the untranslated text, language 0) run.
Namespace Global.Google.API.Translate

    Public Enum Language
        Unknown = 0
        Czech
        Slovak
        English
        German
        Polish
        French
        Italian
        Spanish
        Russian
        Hungarian
    End Enum

    Public Class Translator

        Public Shared Function Translate(ByVal text As String, ByVal from As Language, ByVal [to] As Language) As String
            Throw New System.Net.WebException("Translation service is not available.")
        End Function

        Public Shared Function Detect(ByVal text As String, ByRef isReliable As Boolean, ByRef confidence As Double) As Language
            Throw New System.Net.WebException("Translation service is not available.")
        End Function

    End Class

End Namespace
