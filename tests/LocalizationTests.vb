''' <summary>
''' Texts from the bundles the start loads (ProgramStart), through Localized and Fax4WinBasics.Init.
''' </summary>
Public Class LocalizationTests
    ''' <summary>
    ''' xUnit makes an instance per test, so the bundles are loaded by the program's own start
    ''' before each test.
    ''' </summary>
    Public Sub New()
        ProgramStart.Run()
    End Sub

    <Fact>
    Public Sub CaptionsComeFromTheLoadedBundles()
        Assert.Equal("Archive is read-only", Localized.GetLocalized("Fax4Win.ArchiveReadOnly.Caption"))
        Assert.Equal("Transmitter", Localized.GetLocalized("Xmit.TransmitterForm.Caption"))
    End Sub

    <Fact>
    Public Sub ArgumentsFillThePlaceholders()
        ' Each argument replaces its numbered placeholder, here %1 with the folder path.
        Assert.Equal("The work folder ""/srv/fax"" is not writable.", Localized.GetLocalized("Fax4Win.MessageBox.WorkDirNotWritable", "/srv/fax"))
        ' Two arguments fill %1 and %2. The text's own line break is a bare line feed.
        Assert.Equal("3 lines could not be read:" & vbLf & "Line 2", Localized.GetLocalized("Fax4Win.BlackList.ParsingFileFailed.Msg_few", "3", "Line 2"))
        ' An argument equal to its placeholder leaves the placeholder.
        Assert.Equal("The work folder ""%1"" is not writable.", Localized.GetLocalized("Fax4Win.MessageBox.WorkDirNotWritable", "%1"))
    End Sub

    <Fact>
    Public Sub KeyInNoBundleGivesEmptyTextAndMarkedList()
        ' An unknown key gives an empty text whether or not arguments are passed.
        Assert.Equal("", Localized.GetLocalized("Fax4Win.No.Such.Key"))
        Assert.Equal("", Localized.GetLocalized("Fax4Win.No.Such.Key", "x"))
        ' GetAllLocalized instead marks the key with "???" on both sides, so a missing entry is
        ' visible in a list.
        Dim Missing() As String = Localized.GetAllLocalized("Fax4Win.No.Such.Key")
        Assert.Equal("???Fax4Win.No.Such.Key???", Missing(0))
    End Sub

    <Fact>
    Public Sub AllTranslationsOfAKey()
        ' Only one language bundle holds this key here, so the array has exactly one element.
        Assert.Equal(New String() {"Archive is read-only"}, Localized.GetAllLocalized("Fax4Win.ArchiveReadOnly.Caption"))
    End Sub

    <Fact>
    Public Sub InitFillsTheProgramsTextsAndReportHeadings()
        ' German, the start's default language: no bundle has it here, so its texts come from en_US.
        Dim Lang As String = "de_DE"
        ' Cleared first, so the next assertion shows that Localized.Init itself sets the country
        ' code.
        Fax4WinBasics.DefaultCountryCode = Nothing
        Localized.Init(Lang)
        Assert.Equal("001", Fax4WinBasics.DefaultCountryCode)
        Assert.Equal("Default Profile", Fax4WinBasics.regValueDefaultProfile)
        Assert.Equal("Completed", Fax4WinBasics.JobStateStringCompleted)
        ' A fresh ten-slot array (indices 0 to 9). The assertion after Init then proves that Init
        ' writes every heading.
        Fax4WinBasics.JobDetailsColumnHeadings = New String(9) {}
        Fax4WinBasics.Init(Utilities.AppEXEName, Utilities.AppRelease, 0)
        Assert.Equal(New String() {"Fax Number", "Comment", "Date", "Time", "Duration", "Status", "CSID", "Billing Code", "Not OK", "Fax ID"}, Fax4WinBasics.JobDetailsColumnHeadings)
    End Sub
End Class
