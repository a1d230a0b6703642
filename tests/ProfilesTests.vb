''' <summary>
''' The profiles dialog (cProfiles with its pages), the profile settings behind it (Profile) and the
''' options dialog (cOptions), as the user drives them; questions are answered as a user would.
''' </summary>
Public Class ProfilesTests
    Implements IDisposable
    ''' <summary>
    ''' Hive selectors passed to Utilities.RegSaveSetting and RegGetSetting; Hive opens the
    ''' current-user root for HKCU and the local-machine root for any other value.
    ''' </summary>
    Private Const HKCU As Integer = -2147483647, HKLM As Integer = -2147483646
    ''' <summary>
    ''' The profile key that was current at construction, so that Dispose can restore it after tests
    ''' switch profiles with SetCurrProfileKey.
    ''' </summary>
    Private ReadOnly Current As String

    Public Sub New()
        ' The program is prepared before the current profile key is read below.
        ProgramStart.Run()
        Current = Profile.CurrProfileKey()
    End Sub

    ''' <summary>The profile that was current before is current again.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' The key is stored first and the profile then reloaded, so both the registry and the
        ' loaded settings point back to it.
        Utilities.RegSaveSetting("Options", "Current Profile", Current)
        Fax4WinBasics.LoadProfile(Current, -1)
    End Sub

    ''' <summary>Runs Action and clicks Button in each message box it opens; gives the boxes' texts.</summary>
    Private Shared Function Answering(Button As String, Action As Action) As List(Of String)
        ' A Windows Forms timer ticks on the UI thread, so it clicks only while Action pumps
        ' messages, as a modal message box does while it waits.
        Dim Seen As New List(Of String), Clicker As New Timer With {.Interval = 50}
        ' Forms open before Action are skipped, so only windows opened by Action are answered and
        ' the dialog under test is never clicked.
        Dim Before As New List(Of Form)
        For Each F As Form In Application.OpenForms
            Before.Add(F)
        Next
        AddHandler Clicker.Tick, Sub()
                                     For Each Box As Form In Application.OpenForms
                                         If Before.Contains(Box) Then Continue For
                                         For Each B In FindButtons(Box)
                                             ' The ampersand marks a mnemonic, so "&Yes" matches
                                             ' "Yes". The box caption is recorded, which lets a
                                             ' test count the boxes. The handler returns after one
                                             ' click because closing a box changes OpenForms; a
                                             ' later tick handles the next box.
                                             If B.Text.Replace("&", "") = Button Then Seen.Add(Box.Text) : B.PerformClick() : Return
                                         Next
                                     Next
                                 End Sub
        Clicker.Start()
        Try
            Action()
        Finally
            ' Disposing stops the timer, so no tick clicks in a box opened after Action returns or
            ' throws.
            Clicker.Dispose()
        End Try
        Return Seen
    End Function

    ''' <summary>
    ''' Walks the control tree depth first, so buttons nested in panels at any depth are found.
    ''' </summary>
    Private Shared Iterator Function FindButtons(Parent As Control) As IEnumerable(Of Button)
        For Each C As Control In Parent.Controls
            If TypeOf C Is Button Then Yield DirectCast(C, Button)
            For Each B In FindButtons(C)
                Yield B
            Next
        Next
    End Function

    Private Shared Function Hive(HKey As Integer, Key As String) As Boolean
        Dim Root = If(HKey = HKCU, Microsoft.Win32.Registry.CurrentUser, Microsoft.Win32.Registry.LocalMachine)
        ' OpenSubKey gives Nothing when the key is absent, and Using accepts that, so a missing
        ' key simply yields False.
        Using K = Root.OpenSubKey("Software\Norvato\" & Key)
            Return K IsNot Nothing
        End Using
    End Function

    <Fact>
    Public Sub ProfileWrittenThroughItsPagesReadsBackAfterAReload()
        Dim Key As String = "Pages Profile"
        Dim P As cProfiles = Fax4Win.Profiles()
        ' The key is made current before ReadValues, so the pages are filled from this profile.
        Profile.SetCurrProfileKey(Key, False, True)
        P.ReadValues(Key)
        P.TabProfileBasics.FaxCSID.Text = "+49 89 1234567"
        P.TabProfileBasics.LicenseText.Text = "S1" & vbCrLf & "LNOT-A-LICENCE" & vbCrLf & "2030-01-01"
        P.TabProfileBilling.DefaultBillingCode.Text = "PRJ-7"
        P.TabProfileBilling.CountUpDown.Value = 8
        P.TabProfileAdvanced.DefPriority.SelectedIndex = 1
        ' OnLeave is protected, so it is called through reflection to raise Leave as a loss of
        ' focus would, which runs the page's country-code check.
        Dim Advanced = P.TabProfileAdvanced, LeaveMethod = GetType(Control).GetMethod("OnLeave", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each Typed In {"+999", "+43"}          ' an unknown code falls back to Germany's
            Advanced.PlusCountryCode.Text = Typed
            ' After each leave, the text is rewritten with a leading 00 and the label shows the
            ' country. For example, "+43" becomes "0043" with "(Österreich)".
            LeaveMethod.Invoke(Advanced.PlusCountryCode, {EventArgs.Empty})
            Assert.Equal(If(Typed = "+43", "0043 (Österreich)", "0049 (Deutschland)"), Advanced.PlusCountryCode.Text & " " & Advanced.CountryNameLabel.Text)
        Next
        P.TabProfileAdvanced.AreaCode.Text = "089"
        P.TabProfileAdvanced.UseAreaCode.Checked = True
        ' WriteValues reports success with True.
        Assert.True(P.WriteValues(Key))
        ' The profile is listed, kept for this user, and its licence refused.
        Assert.True(Profile.ProfileExisting(Key))
        Assert.Equal(1S, Profile.ProfileAtCurrentUser(Key))
        ' The typed licence is refused, so the signed-licence setting stays empty.
        Assert.Equal("", Utilities.RegGetSetting(Key, "License Signed"))

        ' Clearing the cached dialog makes Profiles build a new one, so the values below come from
        ' the registry rather than from the old controls.
        Fax4Win.myProfiles = Nothing
        P = Fax4Win.Profiles()
        P.ReadValues(Key)
        ' The combo shows the key without its " Profile" suffix: "Pages Profile" gives "Pages".
        Assert.Equal("Pages", P.UserCombo.Text)
        Assert.Equal("+49 89 1234567", P.TabProfileBasics.FaxCSID.Text)
        ' Because the licence was refused, the box shows the localized guide text instead of what
        ' was typed.
        Assert.Equal(Localized.GetLocalized("Fax4Win.Profile.Basics.LicenseGuide"), P.TabProfileBasics.LicenseText.Text)
        Assert.Equal(Profile.ArchiveDir(Key), P.TabProfileBasics.GetDirectoryName(0))
        Assert.Equal("PRJ-7", P.TabProfileBilling.DefaultBillingCode.Text)
        Assert.Equal(8D, P.TabProfileBilling.CountUpDown.Value)
        Assert.Equal(1, P.TabProfileAdvanced.DefPriority.SelectedIndex)
        Assert.Equal("0043 (Österreich)", P.TabProfileAdvanced.PlusCountryCode.Text & " " & P.TabProfileAdvanced.CountryNameLabel.Text)
        Assert.Equal("089", P.TabProfileAdvanced.AreaCode.Text)
        Assert.True(P.TabProfileAdvanced.UseAreaCode.Checked)
        Assert.Equal("night", Profile.SendNowOrNight(Key))
    End Sub

    <Fact>
    Public Sub PrivateProfileMadePublicThenDeletedForAllUsers()
        ' Settings use the key, which is the name plus " Profile", while DeleteProfile takes the
        ' name alone.
        Dim Name As String = "Front Desk", Key As String = Name & " Profile"
        Dim P As cProfiles = Fax4Win.Profiles()
        Profile.SetCurrProfileKey(Key, False, True)
        P.ReadValues(Key)
        P.TabProfileBasics.FaxCSID.Text = "+49 30 555"
        Assert.True(P.WriteValues(Key))
        ' A new profile is first written to the current-user hive only.
        Assert.True(Hive(HKCU, Key) And Not Hive(HKLM, Key))
        ' The Access page: public; Apply asks whether all users may use it.
        P.ReadValues(Key)
        ' False makes the profile public. The next WriteValues asks exactly one question with the
        ' GrantAccess caption, which is answered Yes.
        P.TabProfileAccess.SetProfileAtCurrentUser(False)
        Assert.Equal({Localized.GetLocalized("Fax4Win.Profile.Access.GrantAccess.Caption")}, Answering("Yes", Sub() P.WriteValues(Key)))
        ' 0 marks a profile shared by all users, as against the 1 seen for a per-user profile.
        Assert.Equal(0S, Profile.ProfileAtCurrentUser(Key))
        Assert.Equal("+49 30 555", Utilities.RegGetSetting(Key, "CSID", "", HKLM))
        ' The settings moved hives, yet Profile.CSID still finds the value through the
        ' local-machine copy.
        Assert.Equal("", Utilities.RegGetSetting(Key, "CSID", "", HKCU))
        Assert.True(Profile.ProfileExisting(Key))
        Assert.Equal("+49 30 555", Profile.CSID(Key))
        ' Deleting a public profile asks once and removes it from both hives.
        Assert.Single(Answering("Yes", Sub() Utilities.DeleteProfile(Name)))
        Assert.False(Hive(HKCU, Key) Or Hive(HKLM, Key))
        Assert.False(Profile.ProfileExisting(Key))
    End Sub

    <Fact>
    Public Sub FoldersFallBackToTheDataFolderWhenNotWritable()
        Dim Key As String = "Folders Profile"
        ' A file at this path means no folder can be created beneath it.
        Dim Blocker As String = IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), "not-a-folder")
        IO.File.WriteAllText(Blocker, "")
        Dim Unusable As String = Blocker & "\sub", Writable As String = Environment.GetEnvironmentVariable("HOME")
        ' The expected fallback is the default data folder joined with the localized suffix for
        ' each kind of folder.
        Dim Fallback = Function(Suffix As String) Profile.DefaultDataDir() & "\" & Localized.GetLocalized("Fax4Win.Profile.Basics.DefaultFolderSuffix." & Suffix)
        For Each Name In New String() {"Distribution Lists Dir", "Export Report Dir", "Fax Images Dir"}
            ' The same unusable path is stored for each of the three folder settings.
            Utilities.RegSaveSetting(Key, Name, Unusable)
        Next
        Assert.Equal(Fallback("DistriListDir"), Profile.DistriListDir(Key))
        Assert.Equal(Fallback("ReportDir"), Profile.DefaultReportDir(Key))
        Assert.Equal(Fallback("FaxDir"), Profile.DefaultFaxDir(Key))
        ' Nothing stored gives the same; a writable folder is kept.
        Assert.Equal(Fallback("FaxDir"), Profile.DefaultFaxDir("Nothing Stored Profile"))
        Utilities.RegSaveSetting(Key, "Export Report Dir", Writable)
        Assert.Equal(Writable, Profile.DefaultReportDir(Key))
        ' The setters store the fallback in place of a folder that cannot be made.
        Profile.SetDistriListDir(Unusable, Key)
        ' The setter stores the fallback, not the path it was given.
        Assert.Equal(Fallback("DistriListDir"), Utilities.RegGetSetting(Key, "Distribution Lists Dir"))
    End Sub

    <Fact>
    Public Sub OptionsAppliedAreWhatTheNextStartShows()
        Dim O As cOptions = Fax4Win.Options()
        ' Set for the duration of this test and cleared again in Finally.
        Utilities.RegSaveSetting("Options", "Do Not Start Transmitter", "1")
        Try
            ' The dialog is shown first, so it is open while Apply runs.
            O.Show()
            ' The new language asks for a restart.
            Answering("OK", Sub()
                                O.cmbLang.SelectedItem = Localized.getLANG_Name("en_GB")
                                O.Proxy.Text = "proxy.local"
                                O.ProxyPort.Text = "8080"
                                O.UpDown1.Value = 3
                                ' The handler is called directly, as a click would call it. The
                                ' language change opens one box, which is answered OK.
                                O.cmdApply_Click(O.cmdApply, EventArgs.Empty)
                            End Sub)
            Assert.Equal("en_GB", Localized.getStoredLangCode())
            ' The Basics page of the profiles dialog reads the same stored language code.
            Assert.Equal("en_GB", Fax4Win.Profiles().TabProfileBasics.getStoredLangCode())
            ' Proxy and port are stored together as one "host:port" value, and giving a proxy
            ' stores Use Proxy as "2".
            Assert.Equal("proxy.local:8080", Utilities.RegGetSetting("Server Connection", "Proxy:Port"))
            Assert.Equal("2", Utilities.RegGetSetting("Server Connection", "Use Proxy"))
            O.Dispose()
            ' A new Options instance, so the asserts below show what is read back from the
            ' registry.
            O = Fax4Win.Options()
            Assert.Equal(Localized.getLANG_Name("en_GB"), O.cmbLang.SelectedItem)
            Assert.Equal("proxy.local", O.Proxy.Text)
            Assert.Equal("8080", O.ProxyPort.Text)
            Assert.True(O._HttpsProxy_2.Checked)
            Assert.Equal(3D, O.UpDown1.Value)
            ' A code the program does not know reads back as none.
            Utilities.RegSaveSetting("Options", "Locale", "xx_XX", HKCU)
            ' The unknown code reads back as empty, and the profiles page then falls back to the
            ' default language.
            Assert.Equal("", Localized.getStoredLangCode())
            Assert.Equal(Localized.getDefaultLangCode(), Fax4Win.Profiles().TabProfileBasics.getStoredLangCode())
        Finally
            O.Dispose()
            Utilities.RegSaveSetting("Options", "Locale", "", HKCU)
            Utilities.RegSaveSetting("Server Connection", "Proxy:Port", "")
            Utilities.RegSaveSetting("Server Connection", "Use Proxy", "1") ' as when none is stored
            Utilities.RegSaveSetting("Options", "Do Not Start Transmitter", "")
            ' Each setting written by the apply is cleared, so later tests read the stored
            ' defaults.
            Utilities.RegSaveSetting("Server Connection", "Gen.Reload Min.Interval (Minutes)", "")
        End Try
    End Sub

    <Fact>
    Public Sub FrontPageMarginsAreCappedAndStoredForTheEditedProfile()
        Dim Key As String = "Margins Profile"
        Dim Page As ProfileFrontPage = Fax4Win.Profiles().TabProfileFrontPage
        ' The page reads an explicit key that is not the current profile.
        Page.ReadValues(Key)
        ' A long margin is capped by the page width (210) less the opposite margin.
        Page.Margin_Renamed(2).Text = "10"
        Page.Margin_Renamed(0).Text = "123456"
        GetType(Control).GetMethod("OnLeave", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Page.Margin_Renamed(0), {EventArgs.Empty})
        Assert.Equal("200", Page.Margin_Renamed(0).Text)
        ' The profile edited is not the current one; the margins go to it all the same.
        Page.WriteValues(Key)
        ' The stored margins begin with margin 0, followed by a semicolon.
        Assert.StartsWith("200;", Profile.FrontPageMargins(Key))
    End Sub

    <Fact>
    Public Sub BlackListSearchHandsTheProfilesDialogBack()
        Dim P As cProfiles = Fax4Win.Profiles()
        ' Without a key, ReadValues reads the current profile.
        P.ReadValues()
        P.Show()
        Dim Page As ProfileBlackList = P.TabProfileBlackList
        Try
            ' The Blacklist tab is selected before the row is added, as a user would do it.
            P.TabStrip.SelectedTab = P.Tab_Blacklist
            Page.BlackList.AddRow("0891234567", "Acme")
            ' The pattern is set on the search form's default instance before Search is clicked.
            FenreNo.My.MyProject.Forms.SearchForm.Pattern.Text = "0891"
            ' The search dialog finds the row, says so and hides itself.
            Assert.Single(Answering("OK", Sub() Answering("Search", Sub() Page.SearchRow.PerformClick())))
            Assert.False(FenreNo.My.MyProject.Forms.SearchForm.Visible)
            ' The profiles dialog is enabled again once the search dialog hides.
            Assert.True(P.Enabled)
            ' A comment changed in its cell and given up with Escape stays as it was.
            Dim Editor As TextBox = Page.BlackList.LabelEdit
            ' EditRow blocks until editing ends, so a timer waits for the cell editor to appear.
            ' It stops itself, so it types only once.
            Dim T As New Timer With {.Interval = 300}
            AddHandler T.Tick, Sub()
                                   If Not Editor.Visible Then Return
                                   T.Stop()
                                   Editor.Text = "Changed"
                                   Type(Editor, ChrW(27))
                               End Sub
            T.Start()
            ' Cancelling the edit with Escape makes EditRow return False.
            Assert.False(Page.BlackList.EditRow(0, 1))
            T.Dispose()
            Assert.Equal("Acme", Page.BlackList.LVCallNumberList.Items(0).SubItems(1).Text)
        Finally
            ' All rows are dropped, so no later test sees the added number.
            Page.BlackList.DropAllRows()
            P.Hide()
        End Try
    End Sub

    ''' <summary>A key typed into Box: its KeyPress handlers, then the character unless handled.</summary>
    Private Shared Sub Type(Box As TextBox, Key As Char)
        Dim E As New KeyPressEventArgs(Key)
        ' OnKeyPress is protected, so it is invoked through reflection. A handler may set Handled
        ' to refuse the key; otherwise the character is inserted at the caret.
        GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Box, {E})
        If Not E.Handled Then Box.SelectedText = E.KeyChar
    End Sub

    <Fact>
    Public Sub FullCsidRefusesAnotherCharacter()
        Dim P As cProfiles = Fax4Win.Profiles()
        Profile.SetCurrProfileKey("Csid Profile", False, True)
        P.ReadValues()
        P.Show()
        Try
            Dim Csid As TextBox = P.TabProfileBasics.FaxCSID
            ' This text is 20 characters long, and SelectionStart 20 puts the caret at its end.
            Csid.Text = "+49 89 1234567 Sales"
            Csid.SelectionStart = 20
            Type(Csid, "X"c)
            Assert.Equal("+49 89 1234567 Sales", Csid.Text)
            Assert.Equal(Localized.GetLocalized("Fax4Win.Profile.Basics.Csid.MaxLengthReached"), P.TabProfileBasics.CSIDComment.Text)
            ' A space is refused at the start, a character is taken once there is room.
            Csid.Text = "12345"
            Csid.SelectionStart = 0
            ' The leading space is refused, so the text is still "12345" and "6" at position 5
            ' gives "123456".
            Type(Csid, " "c)
            Csid.SelectionStart = 5
            Type(Csid, "6"c)
            Assert.Equal("123456", Csid.Text)
        Finally
            P.Hide()
        End Try
    End Sub
End Class
