''' <summary>
''' The language rules that the start and the Options dialog rest on (Localized).
''' </summary>
Public Class LocalizedRulesTests
    <Fact>
    Public Sub LanguageCodesMapToCulturesAndBack()
        ' Each supported code must survive both round trips: code to culture and back, and code to
        ' display name and back.
        For Each Code In New String() {"de_DE", "en_GB", "en_US", "fr_FR", "it_IT"}
            Assert.Equal(Code, Localized.getLANG_Code_by_CultureCode(Localized.getCultureCode(Code)))
            Assert.Equal(Code, Localized.getLANG_Code(Localized.getLANG_Name(Code)))
        Next
    End Sub

    <Fact>
    Public Sub UnknownCodesAndNamesFallBackToGerman()
        ' Unknown codes, cultures and names fall back to German, in whichever form each function
        ' returns.
        Assert.Equal("de-DE", Localized.getCultureCode("xx_XX"))
        Assert.Equal("de_DE", Localized.getLANG_Code_by_CultureCode("fr-CH"))
        Assert.Equal("de_DE", Localized.getLANG_Code("Klingon"))
        Assert.Equal(Localized.getLANG_Name("de_DE"), Localized.getLANG_Name("??"))
        ' Surrounding spaces are ignored when the code is matched.
        Assert.Equal("fr-FR", Localized.getCultureCode(" fr_FR "))
    End Sub
End Class
