''' <summary>
''' What FaxView_Load (cFaxView.2) does first: the settings root, the three bundles, then
''' Fax4WinBasics.Init. Run once per test process; every step may be repeated anyway.
''' </summary>
Friend Module ProgramStart
    Private Done As Boolean
    Sub Run()
        If Done Then Return
        Import.RegInit("Norvato")
        For Each Bundle In New String() {"Common_ClientVB", "Fax4Win_Client", "Fax4Win_VB"}
            Assert.True(Localized.LoadBundle(Bundle), Bundle)
        Next
        Utilities.AppPath = FenreNo.My.MyProject.Application.Info.DirectoryPath   ' the program's folder
        Utilities.AppEXEName = "FenreNo.exe"
        Utilities.AppRelease = "1.00.000"
        Fax4WinBasics.Init(Utilities.AppEXEName, Utilities.AppRelease, 0)
        Done = True
    End Sub
End Module

''' <summary>
''' Settings, profiles, call numbers, blacklist, licence and week numbers through the program's
''' own wrappers (Utilities, Profile, Fax4WinBasics), as the start, the send path and the tree use them.
''' </summary>
Public Class FoundationTests
    Private Const HKCU As Integer = -2147483647, HKLM As Integer = -2147483646

    Public Sub New()
        ProgramStart.Run()
    End Sub

    <Fact>
    Public Sub SavedSettingReadsBackAlsoThroughTheRegistry()
        Try
            Utilities.RegSaveSetting("Options", "Locale", "it_IT")
            Assert.Equal("it_IT", Utilities.RegGetSetting("Options", "Locale"))
            Assert.Equal("it_IT", Utilities.RegGetSetting("OPTIONS", "locale"))
            Assert.Equal("it_IT", Localized.getStoredLangCode())
            Utilities.RegSaveSetting("Options", "Test Text", "<a & ""b"">")
            Using Key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Norvato\Options")
                Assert.Equal("<a & ""b"">", Key.GetValue("Test Text"))
            End Using
            ' A machine-wide value shows through where the user has none, not for an HKCU read.
            Utilities.RegSaveSetting("Files", "Test Machine", "m", HKLM)
            Assert.Equal("m", Utilities.RegGetSetting("Files", "Test Machine", "d"))
            Assert.Equal("d", Utilities.RegGetSetting("Files", "Test Machine", "d", HKCU))
        Finally
            Utilities.RegSaveSetting("Options", "Locale", "")
        End Try
    End Sub

    <Fact>
    Public Sub ProfilesAreListedInTheirOwnCaseInBothHives()
        ' The user profile keeps its data in HKCU; "Keep at HKEY_CURRENT_USER" = 0 puts it in HKLM.
        Dim UserKey As String = "Sales Team Profile", MachineKey As String = "Shared Desk Profile", Nobody As String = "Nobody Profile"
        Profile.SetProfileAtCurrentUser(1, UserKey)
        Utilities.RegSaveSetting(UserKey, "Archive Dir Prefix", "C:\Fax\Archive")
        Profile.SetProfileAtCurrentUser(0, MachineKey)
        Utilities.RegSaveSetting(MachineKey, "Archive Dir Prefix", "D:\Shared\Archive")
        ' FaxView_Load's loop: by index until "", HKCU first, then HKLM.
        Dim Found As New Dictionary(Of String, Integer)
        For Each Hive In New Integer() {HKCU, HKLM}
            Dim Index As Short = 0, Name As String
            Do
                Name = Utilities.RegGetSection(Index, Hive)
                If Name <> "" Then Found(Name) = Hive
                Index += 1S
            Loop While Name <> ""
        Next
        Assert.Equal(HKCU, Found(UserKey))
        Assert.Equal(HKLM, Found(MachineKey))
        Assert.True(Profile.ProfileExisting(UserKey))
        Assert.True(Profile.ProfileExisting(MachineKey))
        Assert.False(Profile.ProfileExisting(Nobody))
        Assert.Equal("D:\Shared", Profile.ArchiveDir(MachineKey))
    End Sub

    ''' <summary>A profile in Germany, Munich, with its area code in use, made current and loaded.</summary>
    Private Function LoadMunichProfile(Key As String) As String
        Profile.SetProfileAtCurrentUser(1, Key)
        Utilities.RegSaveSetting(Key, "Archive Dir Prefix", "C:\Fax\Archive")
        Profile.SetCountryCode("0049", Key)
        Profile.SetAreaCode("89", Key)
        Profile.SetUseAreaCode(1, Key)
        Profile.SetCurrProfileKey(Key, False, True)
        Return Key
    End Function

    <Fact>
    Public Sub CallNumbersFollowTheProfilesCountryAndAreaCode()
        LoadMunichProfile("Munich Profile")
        Assert.Equal("089", Profile.AreaCode("Munich Profile"))
        Assert.Equal("0891234567", Utilities.Beautify("+49 (89) 123 45-67"))
        Assert.Equal("0891234567", Utilities.Beautify("1234567"))
        Assert.Equal("1234567", Utilities.Beautify("1234567", True))
        Assert.Equal("0033123456789", Utilities.Beautify("+33 1 23 45 67 89"))
        Assert.Equal("0891234567", Utilities.Beautify("089 1234567 ext"))
        ' Refused: letters where they are not allowed, too few digits, nothing at all.
        Assert.Equal("", Utilities.Beautify("089 1234567 ext", False, True))
        Assert.Equal("", Utilities.Beautify("0123"))
        Assert.Equal("", Utilities.Beautify(Nothing))
    End Sub

    <Fact>
    Public Sub PersonalBlackListBlocksListedNumbersAndAllWhenItsFileIsGone()
        Dim Key As String = LoadMunichProfile("Blacklist Profile")
        Dim ListFile As String = IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), "Fax-BlackList.Blacklist.txt")
        IO.File.WriteAllText(ListFile, "Fax Number" & vbTab & "Comment" & vbLf & "089 1234567" & vbTab & "Spam" & vbLf)
        Try
            Profile.SetPersonalBlackListFileName(ListFile, Key)
            Profile.SetUsePersonalBlackList(1, Key)
            Fax4WinBasics.LoadProfile(Key, -1)
            Assert.True(Utilities.CallNumberIsBlackListed(Utilities.Beautify("123 45 67")))
            Assert.False(Utilities.CallNumberIsBlackListed("0897654321"))
            Assert.False(Utilities.BlackListBlocksAllCallNumbers())
            Assert.NotEqual(0, Utilities.FileExists(Profile.PersonalBlackListFileName(Key)))
            ' Fax4Win.ReleaseJob: a list in use but unreadable blocks all, and its file is missing.
            IO.File.Delete(ListFile)
            Assert.True(Utilities.BlackListBlocksAllCallNumbers())
            Assert.Equal(0, Utilities.FileExists(Profile.PersonalBlackListFileName(Key)))
        Finally
            IO.File.Delete(ListFile)
            Profile.SetUsePersonalBlackList(0, Key)
            Profile.SetPersonalBlackListFileName("", Key)
            Fax4WinBasics.LoadProfile(Key, -1)
        End Try
    End Sub

    <Fact>
    Public Sub LicenceIsRefused()
        ' The check of cProfiles.IsLicenseMissing, cFaxView.4 and cSendFaxForm.5: nonzero = no licence.
        Dim Key As String = "Licence Profile"
        Profile.SetLicenseSigned("S1#LNOT-A-LICENCE#2030-01-01#0000", Key)
        Assert.Equal("S1" & vbCrLf & "LNOT-A-LICENCE" & vbCrLf & "2030-01-01" & vbCrLf & "0000", Profile.LicenseSigned(Key))
        Assert.Equal("LNOT-A-LICENCE", Profile.License(Key))
        Assert.NotEqual(0, CInt(Import.ValidateLicenseText(Profile.LicenseSigned(Key))))
    End Sub

    <Fact>
    Public Sub CurrentWeekIsTheIsoWeekAsTheArchiveTreeAsksForIt()
        ' WeekNumTree_Add: GetWeekYear(tYear, tWeek, 0, 1); January days before week 1 give week 0.
        Dim Y As Integer, W As Integer, D As Date = DateTime.Today
        Import.GetWeekYear(Y, W, 0, 1)
        Dim IsoWeek As Integer = New Globalization.GregorianCalendar().GetWeekOfYear(D, Globalization.CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday)
        Dim IsoYear As Integer = D.Year
        If D.Month = 1 And IsoWeek > 50 Then IsoWeek = 0
        If D.Month = 12 And IsoWeek = 53 And (New Date(IsoYear + 1, 1, 1).DayOfWeek + 6) Mod 7 < 4 Then IsoYear += 1 : IsoWeek = 1
        Assert.Equal(IsoYear, Y)
        Assert.Equal(IsoWeek, W)
    End Sub
End Class
