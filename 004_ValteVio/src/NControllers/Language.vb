' Maps an ELanguage value to a fixed culture: mSet applies it to the calling thread, and
' mGetGlobalization only returns it. With no argument, mGetGlobalization returns the UI culture
' that mSet last set on that thread.
Imports System.Globalization
Imports System.Threading
Imports ValteVio.NEnums

Namespace NControllers
Public Class Language

    Public Shared Sub mSet(ByVal iLangauge As ELanguage)
        Dim cultureInfo As CultureInfo = Nothing

        Select Case iLangauge
            Case ELanguage.DE
                cultureInfo = CultureInfo.GetCultureInfo("de-DE")
            Case ELanguage.FR
                cultureInfo = CultureInfo.GetCultureInfo("fr-FR")
            Case ELanguage.NL
                cultureInfo = CultureInfo.GetCultureInfo("nl-NL")
            ' Any value without its own case, EN and DEFAULT included, falls back to en-GB.
            Case Else
                cultureInfo = CultureInfo.GetCultureInfo("en-GB")
        End Select

        ' Setting both cultures keeps formatting and resource lookup in the same language, and
        ' only for the current thread.
        Thread.CurrentThread.CurrentCulture = cultureInfo
        Thread.CurrentThread.CurrentUICulture = cultureInfo
    End Sub

    Public Shared Function mGetGlobalization(Optional ByVal iLanguage As ELanguage = ELanguage.DEFAULT) As CultureInfo
        Dim cultureInfo As CultureInfo = Nothing

        Select Case iLanguage
            Case ELanguage.DEFAULT
                cultureInfo = Thread.CurrentThread.CurrentUICulture
            Case ELanguage.NL
                cultureInfo = CultureInfo.GetCultureInfo("nl-NL")
            Case ELanguage.EN
                cultureInfo = CultureInfo.GetCultureInfo("en-GB")
            Case ELanguage.DE
                cultureInfo = CultureInfo.GetCultureInfo("de-DE")
            Case ELanguage.FR
                cultureInfo = CultureInfo.GetCultureInfo("fr-FR")
            ' For values not listed here, cultureInfo stays Nothing and is returned as Nothing.
            Case Else
                'do nothing
        End Select

        Return cultureInfo
    End Function

End Class
End Namespace
