Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class cProfiles
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Set by ReadValues and compared in UserCombo_Leave to avoid reloading the profile already
	''' shown.
	''' </summary>
	Public ShownProfileKey As String 'ProfileKey, der in die Gui geladen wurde
    ''' <summary>
    ''' Beinhaltet die Tabs
    ''' </summary>
    ''' <remarks></remarks>
    Private TabBodies(10) As System.Windows.Forms.Control

    ''' <summary>
    ''' Flag zur Kenntnis des Control-Ladezustandes
    ''' </summary>
    ''' <remarks></remarks>
    Public FormLoaded As Boolean

    ''' <summary>
    ''' Wird auf true gesetzt, wenn btnCancel geklickt wird
    ''' </summary>
    ''' <remarks></remarks>
    Public cmdCancelPressed As Boolean

    ''' <summary>
    ''' Wird bei ShowDialog gesetzt, um nicht bei jedem Aufruf
    ''' der Form bei fehlender Lizensierung eine MsgBox anzuzeigen
    ''' </summary>
    ''' <remarks></remarks>
    Private DoLicenseCheck As Boolean

    ''' <summary>
    ''' True, wenn in Profiles_Activated Ini eingelesen wird
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadingValues As Boolean
    ''' <summary>
    ''' Zählt die Aufrufe von ReadValues in einem Durchlauf.
    ''' Bei Rekursionsprävention für Shell und NT Dateiauswahlfelder wichtig
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadingValues_counter As Long = 0

    ''' <summary>
    ''' Wird in Profiles_Load gesetzt und in Profiles_Activated
    ''' rückgesetzt. Wenn TRUE, wird Event Updates ignoriert.
    ''' </summary>
    ''' <remarks></remarks>
    Private IsInitializing As Boolean

    ''' <summary>
    ''' Wird true, wenn sich eine MsgBox über fehlende Lizensen wegen
    ''' Activated Events nicht mehrfach anzeigt
    ''' </summary>
    ''' <remarks></remarks>
    Public IsLicenseMissing_TextShowed As Boolean = False

    ''' <summary>
    ''' Wenn TRUE, schirmt ShowForm ab, dass nach Formload
    ''' nicht MultipleL aufgerufen werden
    ''' </summary>
    ''' <remarks></remarks>
    Private IsLoaded As Boolean = False


    Private Sub Profiles_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim dummy As Boolean = True
        Dim MsgBoxRet As Object

        FormLoaded = True

        FormGeometry(Me)

        ' The licence is checked only when ShowModal asked for it.
        If Not DoLicenseCheck Then Exit Sub

        ' The message appears once per form instance, however often Load runs.
        If IsLicenseMissing(dummy) And Not IsLicenseMissing_TextShowed Then
            IsLicenseMissing_TextShowed = True
            ' A different text is used when no CSID is set.
            If Len(CSID("")) = 0 Then
                MsgBoxRet = MsgBox(GetLocalized("Fax4Win.Profiles.LicenseMissing.Msg_csid", "%1", "%2", "%3"), MsgBoxStyle.Exclamation Or MsgBoxStyle.SystemModal Or MsgBoxStyle.MsgBoxSetForeground, GetLocalized("Fax4Win.Profiles.LicenseMissing.Caption", "%1", "%2", "%3"))
            Else
                MsgBoxRet = MsgBox(GetLocalized("Fax4Win.Profiles.LicenseMissing.Msg", "%1", "%2", "%3"), MsgBoxStyle.Exclamation Or MsgBoxStyle.SystemModal Or MsgBoxStyle.MsgBoxSetForeground, GetLocalized("Fax4Win.Profiles.LicenseMissing.Caption", "%1", "%2", "%3"))
            End If
        End If

    End Sub
	
	Private Sub Profiles_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        If Not IsInitializing Then
        End If
    End Sub

    Private Sub Profiles_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Cancel is passed back unchanged, so closing is never blocked here.
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As Short = eventArgs.CloseReason
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub Profiles_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        StoreFormGeometry(Me)
    End Sub

    Private Sub Profiles_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        ' KeyData keeps the modifiers above the low 16 bits, so this gives 1 for Shift, 2 for Ctrl
        ' and 4 for Alt, added together; Ctrl+Shift gives 3. A test for 2 therefore means Ctrl
        ' alone.
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        ' Ctrl+Tab goes to the next visible tab and wraps from the last to the first. Hidden tabs
        ' are removed, so TabCount counts only the shown ones.
        If Shift = 2 And KeyCode = System.Windows.Forms.Keys.Tab Then
            If TabStrip.SelectedIndex = TabStrip.TabCount - 1 Then
                TabStrip.SelectTab(0)
            Else
                TabStrip.SelectTab(TabStrip.SelectedIndex + 1)
            End If
            Exit Sub
        End If

        ' Ctrl+Z reloads the shown profile from the registry, but only while there are changes not
        ' yet applied.
        If Shift = 2 And KeyCode = System.Windows.Forms.Keys.Z Then
            If cmdApply.Enabled Then
                ReadValues(CurrProfileKey(UserCombo.Text))
            End If
        ElseIf KeyCode <> System.Windows.Forms.Keys.Enter Then
            ' KeyPreview lets the form see keys first, so F3, Ctrl+A, Ctrl+F and N with a modifier
            ' value of 2 or more (such as Ctrl+Shift+N, 3) are passed to the blacklist tab while
            ' it is visible. When focus is already on the blacklist control, it gets these keys
            ' itself.
            If (TabProfileBlackList.Visible And (Me.ActiveControl.Name <> TabProfileBlackList.Name)) And (KeyCode = System.Windows.Forms.Keys.F3 Or (KeyCode = System.Windows.Forms.Keys.A And Shift = 2) Or (KeyCode = System.Windows.Forms.Keys.F And Shift = 2) Or (KeyCode = System.Windows.Forms.Keys.N And Shift >= 2)) Then
                TabProfileBlackList.ProfileBlackList_KeyDown(eventSender, eventArgs)
            End If
        End If
    End Sub
	
	''' <summary>
	''' Zeigt die Form an, und übernimmt die Aktivierung der als
	''' TabKey angegebenen Lasche.
	''' </summary>
	''' <param name="TabKey"></param>
	''' <remarks></remarks>
	Public Sub ShowModal(Optional ByRef TabKey As String = "Tab_Basic", Optional ByRef SkipLicenseCheck As Boolean = False)

        Dim SDF_Loaded As Boolean

        On Error GoTo ErrorHandler
        ' Visible is read only when SendFaxFormLoaded is set.
        If SendFaxFormLoaded Then SDF_Loaded = SendFaxForm.Visible
        ' When neither FaxView nor the send form is visible, a zero-size helper form is shown
        ' off-screen so the dialog still has a taskbar entry. At 96 DPI, -5000 twips is about -333
        ' pixels.
        If Not FaxView.Visible And Not SDF_Loaded Then
            My.Forms.ProfilesInTaskBar.Icon = Icon
            My.Forms.ProfilesInTaskBar.Text = Text
            My.Forms.ProfilesInTaskBar.Left = CInt(VB6.TwipsToPixelsX(-5000))
            My.Forms.ProfilesInTaskBar.Height = 0
            My.Forms.ProfilesInTaskBar.Width = 0
            My.Forms.ProfilesInTaskBar.Show()
        End If
		
		'Globale Variable DoLicenseCheck setzen
		DoLicenseCheck =  Not SkipLicenseCheck
		
        UserCombo_Update()
        ReadValues()

        ' From here on, errors are ignored, so a TabKey naming a hidden or unknown tab leaves the
        ' selection unchanged.
        On Error Resume Next
        TabStrip.SelectTab(TabKey)

        Me.ShowDialog()

        My.Forms.ProfilesInTaskBar.Close()

        Exit Sub
ErrorHandler:
        'Fehlermeldung
        If Not SupportMode() Then
            MsgBox(GetLocalized("Fax4Win.Profiles.ShowFormFailed.Msg", AppPath, "%2", "%3"), MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, GetLocalized("Fax4Win.Profiles.ShowFormFailed.Caption", "%1", "%2", "%3"))
        Else
            ' In support mode the form is shown without being modal.
            MyBase.Show()
        End If

        IsLoaded = True

    End Sub

    ''' <summary>
    ''' Gibt die Infotextnachricht aus.
    ''' Wird in fmain aufgrufen, bevor erste Anmeldung in Tray minimiert wird.
    ''' True, wenn keine Lizenz zum Senden vorhanden.
    ''' </summary>
    Public Function IsLicenseMissing(Optional ByRef Silent As Boolean = False) As Boolean
        IsLicenseMissing = ValidateLicenseText(LicenseSigned(""))
        If IsLicenseMissing = True And Silent = True And IsLoaded = True Then
            ' When Silent is True and IsLoaded is set, a missing licence opens this dialog.
            ShowModal()
        End If
    End Function

    Private Sub NewProfileButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NewProfileButton.Click
        My.Forms.NewProfile.ShowDialog()
    End Sub

    Private Sub DeleteProfileButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DeleteProfileButton.Click

        Dim Count, SelectItem As Short
        Dim ProfileName As String

        ProfileName = UserCombo.Text

        'HKLM ist nur vorhanden, wenn das benutzte Profil global ist.
        '(Schlüssel Software\Norvato\... im HKCU mit Ziel im HKLM)
        'Prüfen, ob User HKLM Schreibrecht hat.
        If ProfileAtCurrentUser(CurrProfileKey(ProfileName)) = 0 And Not CanWriteToHKLM("Software\Norvato") Then
            'Schreibrecht wird nicht zum löschen benötigt, aber
            'fehlendes Schreibrecht deutet darauf hin, dass nicht
            'alle Schlüssel gelöscht werden dürfen. Da es hier nicht
            'ersichtlich welche noch bestehen dürfen, wird die
            'Fax4Win-eigene MsgBox angezeigt.
            Options.MsgBoxAccessRights()
            Exit Sub
        End If

        '-Alle BenutzerProfile des aktuellen Profiles, die keine Stammprofile sind,
        '-den Stammprofileinträge und seine Sections löschen.
        DeleteProfile(ProfileName)

        'User-Combo updaten
        UserCombo_Update()

        ' Index 0 is the first name in sorted order. It is used unless the deleted name is still
        ' listed.
        SelectItem = 0
        'Nach-oben-links-selektieren
        For Count = 0 To UserCombo.Items.Count - 1
            If VB6.GetItemString(UserCombo, Count) = ProfileName Then
                SelectItem = Count
                Exit For
            End If
        Next Count

        'Selektiertes Profil setzen
        UserCombo.Text = VB6.GetItemString(UserCombo, SelectItem)

        'GUI neu laden
        ReadValues(CurrProfileKey(UserCombo.Text))

        'Default Profile neu setzen
        SetCurrProfile(UserCombo.Text)

        cmdApply.Enabled = False
        cmdReset.Enabled = False

        'Anzeige auf geändertem Profile bringen
        If SendFaxFormLoaded = True Then SendFaxForm.ReadProfile(False)
        FaxView.ReadProfile()
    End Sub


    Private Sub UserCombo_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles UserCombo.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        If KeyCode = System.Windows.Forms.Keys.C And (Shift = 2) Then
            If Len(UserCombo.SelectedText) > 0 Then My.Computer.Clipboard.SetText(UserCombo.SelectedText)
            Shift = 0
        End If

        ' Profile names are limited to 27 characters. The same cut is made on KeyPress, on change
        ' and on Leave.
        If Len(UserCombo.Text) > 27 Then UserCombo.Text = Strings.Left(UserCombo.Text, 27)
    End Sub


    Private Sub UserCombo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles UserCombo.KeyPress
        On Error GoTo ErrorHandler
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' When profile creation is denied, every key is swallowed, Backspace included, so the name
        ' cannot be edited.
        If NewProfileButton.Enabled = False Then KeyAscii = 0

        ' Enter moves focus to the tab strip. UserCombo_Leave then loads or creates the named
        ' profile.
        If KeyAscii = 13 Then
            KeyAscii = 0
            TabStrip.Focus()
        ElseIf KeyAscii = 8 Then 'Backspace-Taste
            'Mache Nichts!
        ElseIf KeyAscii = 27 Then 'ESC-Taste - Eingabe verwerfen
            ' Esc puts back the name of the current profile.
            UserCombo.Text = CurrProfileName("")
        Else
            If Len(UserCombo.Text) > 27 Then
                KeyAscii = 0
                UserCombo.Text = Strings.Left(UserCombo.Text, 27)
            End If
        End If

        ' A KeyAscii of 0 marks the key as handled, so it is never typed.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
' Both errors and the normal path end here, and the error is dropped.
ErrorHandler:
    End Sub

    Private Sub UserCombo_Changed()
        If Len(UserCombo.Text) > 27 Then UserCombo.Text = Strings.Left(UserCombo.Text, 27)
        Me.Changed()
    End Sub

    Private Sub UserCombo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UserCombo.Leave
        Dim grpName As String
        Dim UserProfileKey As String
        Dim Section As Integer
        Dim dontRead As Integer


        UserCombo.Text = Trim(UserCombo.Text) 'Schluss-Leerzeichen entfernen
        ' The comparison ignores case, so retyping the shown profile with different case neither
        ' reloads nor creates anything.
        If UCase(UserCombo.Text) <> UCase(CurrProfileName(ShownProfileKey)) Then 'nur ausführen, wenn nicht das aktuell angezeigte Profil
            If Len(UserCombo.Text) > 27 Then UserCombo.Text = Strings.Left(UserCombo.Text, 27)
            'Zero length UserCombo means DefaultProfile (only when delete checkbox clicked)
            If Len(UserCombo.Text) = 0 Then
                ReadValues()
            Else
                UserProfileKey = CurrProfileKey(UserCombo.Text)
                Section = 0
                dontRead = -2147483647
                Do
                    grpName = RegGetSection(Section, dontRead)
                    ' Same two-pass enumeration as UserCombo_Update, so a name matches here
                    ' exactly when it could appear in the list.
                    If Len(grpName) = 0 And dontRead = -2147483647 Then
                        dontRead = -2147483646
                        Section = 0
                        grpName = RegGetSection(Section, dontRead)
                    End If
                    ' Names match without regard to case, and the registry's own spelling of the
                    ' key is kept for reading.
                    If UCase(UserProfileKey) = UCase(grpName) Then
                        UserProfileKey = grpName
                        ReadValues(UserProfileKey)
                        Exit Sub
                    End If
                    Section = Section + 1
                Loop While Len(grpName) > 0
                'weitere Untersuchung nötig, wenn das Profil nicht existiert
                If WriteValues(UserProfileKey) Then
                    ReadValues(UserProfileKey)
                End If
            End If
        End If
    End Sub

    Private Sub UserCombo_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UserCombo.SelectedIndexChanged
        If Not IsInitializing Then
            ' Picking from the list runs the same load-or-create logic as leaving the box. It is
            ' skipped while IsInitializing is set.
            UserCombo_Leave(UserCombo, New System.EventArgs())
        End If
    End Sub

    Private Sub UserCombo_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UserCombo.DropDown
        Dim UserCombo_Text As String
        ' UserCombo_Update clears the text, so the typed text is saved and restored around the
        ' refill.
        UserCombo_Text = UserCombo.Text
        UserCombo_Update()
        UserCombo.Text = UserCombo_Text
    End Sub

    Private Sub UserCombo_Update()
        Dim Section As Integer
        Dim grpName As String
        Dim my_currName As String
        Dim ItemPos As Integer
        Dim my_index As Integer
        Dim dontRead As Integer

        Section = 0
        my_index = 0
        UserCombo.Text = ""
        UserCombo.Items.Clear()

        dontRead = -2147483647
        Do

            grpName = RegGetSection(Section, dontRead)

            ' If the first pass with -2147483647 finds no section at all, enumeration restarts
            ' from section 0 with -2147483646. dontRead is changed here, so the switch happens at
            ' most once.
            If Len(grpName) = 0 And dontRead = -2147483647 Then
                dontRead = -2147483646
                Section = 0
                grpName = RegGetSection(Section, dontRead)
            End If

            If Len(grpName) = 0 Then Exit Do

            ' Only section names ending in " Profile" (8 characters, leading space included) are
            ' offered, for example "Sales Profile".
            If Strings.Right(grpName, 8) = " Profile" Then
                my_currName = CurrProfileName(grpName)

                For ItemPos = 0 To my_index - 1
                    ' my_index equals the number of items added so far. A duplicate display name
                    ' is cleared so it is not added again, and setting ItemPos past my_index ends
                    ' the scan early.
                    If my_currName = VB6.GetItemString(UserCombo, ItemPos) Then my_currName = "" : ItemPos = my_index + 1
                Next ItemPos

                If Len(my_currName) > 0 And ProfileExisting(grpName) Then
                    UserCombo.Items.Add(my_currName)
                    my_index = my_index + 1
                End If
            End If

            Section = Section + 1

        Loop

    End Sub


    Public Function GetReadingValues() As Boolean
        GetReadingValues = ReadingValues
    End Function

    ''' <summary>
    ''' Ließt die Werte aus der Windows-Registry in die GUI.
    '''
    ''' </summary>
    ''' <param name="ProfileKey"></param>
    ''' <remarks></remarks>
    Public Sub ReadValues(Optional ByRef ProfileKey As String = "")
        Dim ActiveTab As String

        On Error Resume Next
        ' This guard keeps nested calls from tab controls out while a load runs. Because of On
        ' Error Resume Next, a failing tab still lets the flag be reset at the end.
        If ReadingValues Then Exit Sub 'Rekursion verhindern
        ReadingValues = True
        If Len(ProfileKey) = 0 Then
            ' ProfileKey is ByRef, so a caller passing an empty variable gets the resolved current
            ' key back.
            ProfileKey = CurrProfileKey("")
        End If
        UserCombo.Text = CurrProfileName(ProfileKey)
        ShownProfileKey = ProfileKey

        NewProfileButton.Enabled = (ProfileCreationDenied() = 0)
        DeleteProfileButton.Enabled = (ProfileDeletionDenied() = 0)

        TabProfileAccess.ReadValues(ProfileKey)
        'Soll die Spoolerlasche ausgeblendet werden?
        If SpoolerHidden() And TabStrip.TabPages.ContainsKey("Tab_Spooler") Then TabStrip.TabPages.RemoveByKey("Tab_Spooler")
        'Tab, der aktuell angezeigt wird, merken, weil er bei
        'Ein-/Ausblendung verloren geht
        ActiveTab = TabStrip.SelectedTab.Name
        'Soll die Abrechnungslasche ausgeblendet werden?
        If BillingTabHidden(ProfileKey) = 1 Then
            ' When the billing page was the selected tab, selection falls back to Tab_Advanced,
            ' because the remembered name no longer exists.
            If TabStrip.Controls.ContainsKey("Tab_Billing") Then TabStrip.Controls.RemoveByKey("Tab_Billing")
            If ActiveTab = "Tab_Billing" Then
                ActiveTab = "Tab_Advanced"
            End If
            TabStrip.SelectTab(ActiveTab)
        Else
            'Wenn die Billing-Lasche wieder eingeblendet
            'werden soll.
            If Not TabStrip.Controls.ContainsKey("Tab_Billing") Then
                'TabStrip enthält noch immer alle Tabs aber nicht die Controls in den Tabs
                TabStrip.TabPages.RemoveByKey("Tab_Billing")
                ' The billing page is rebuilt at index 1, after basics as in the designer order,
                ' and TabProfileBilling is moved into it. The "&" is removed from the caption.
                TabStrip.TabPages.Insert(1, "Tab_Billing", GetLocalized("Fax4Win.Profiles.BillingTab.Caption", "%1", "%2", "%3").Replace("&", ""))
                If TabStrip.TabPages("Tab_Billing") Is Nothing Then
                    TabStrip.TabPages.Add("Tab_Billing", GetLocalized("Fax4Win.Profiles.BillingTab.Caption", "%1", "%2", "%3").Replace("&", ""))
                End If
                TabStrip.TabPages("Tab_Billing").ToolTipText = GetLocalized("Fax4Win.Profiles.BillingTab.ToolTip", "%1", "%2", "%3")
                TabStrip.TabPages("Tab_Billing").Controls.Add(TabProfileBilling)
                TabStrip.TabPages("Tab_Billing").UseVisualStyleBackColor = True

                TabStrip.SelectTab(ActiveTab)
            End If
        End If

        If AccessTabHidden(ProfileKey) = 1 Then
            If TabStrip.Controls.ContainsKey("Tab_Access") Then TabStrip.Controls.RemoveByKey("Tab_Access")
            If ActiveTab = "Tab_Access" Then
                ActiveTab = "Tab_Advanced"
            End If
            TabStrip.SelectTab(ActiveTab)
        Else
            If Not TabStrip.TabPages.ContainsKey("Tab_Access") Then
                ' The access page is appended at the end, so once it has been hidden and shown
                ' again it follows Tab_ODBC instead of coming before it.
                TabStrip.TabPages.Insert(TabStrip.TabPages.Count, "Tab_Access", GetLocalized("Fax4Win.Profiles.AccessTab.Caption", "%1", "%2", "%3").Replace("&", ""))
                If TabStrip.TabPages("Tab_Access") Is Nothing Then
                    TabStrip.TabPages.Add("Tab_Access", GetLocalized("Fax4Win.Profiles.AccessTab.Caption", "%1", "%2", "%3").Replace("&", ""))
                End If
                TabStrip.TabPages("Tab_Access").ToolTipText = GetLocalized("Fax4Win.Profiles.AccessTab.ToolTip", "%1", "%2", "%3")
                TabStrip.TabPages("Tab_Access").Controls.Add(TabProfileAccess)
                TabStrip.TabPages("Tab_Access").UseVisualStyleBackColor = True
                TabStrip.SelectTab(ActiveTab)
            End If
        End If

        TabProfileBilling.ReadValues(ProfileKey)
        TabProfileBasics.ReadValues(ProfileKey)
        TabProfileAdvanced.ReadValues(ProfileKey)
        TabProfileFrontPage.ReadValues(ProfileKey)
        TabProfileBlackList.ReadValues(ProfileKey)
        TabProfileTrays.ReadValues(ProfileKey)
        TabProfileODBC.ReadValues(ProfileKey)
        ' The spooler tab is read only while it is shown. WriteValues uses the same condition.
        If Not SpoolerHidden() Then TabProfileSpooler.ReadValues(ProfileKey)

        'Grundsätzlich Apply-, Undo- und Reset-Buttons aktivieren,
        'AUSSER es wird das Standardprofile geladen.
        If ProfileKey = CurrProfileKey("") And Not TabProfileBlackList.WritingValuesNeeded() Then
            cmdApply.Enabled = False
            cmdReset.Enabled = False
        Else
            cmdApply.Enabled = True
            cmdReset.Enabled = True
        End If

        ReadingValues = False
    End Sub


    ''' <summary>
    ''' True bei Erfolg.
    ''' </summary>
    ''' <param name="ProfileKeyIn">Liefert out-Parameter mit WinReg ProfileKey</param>
    ''' <remarks>Schreibt Werte aus GUI in Registry.</remarks>
    Public Function WriteValues(Optional ByRef ProfileKeyIn As String = "") As Boolean
        Dim ProfileKey As String

        WriteValues = False
        'Aktuelen SchlüsselNamen laden, wenn nicht übergeben
        If Len(ProfileKeyIn) = 0 Then
            ProfileKey = CurrProfileKey("")
        Else
            ProfileKey = ProfileKeyIn
        End If
        '----------------------------------------------------------------------
        'Sicherheitscheck, wenn Out-Param als STAMMProfile überschrieben wird.

        'Prüfen, ob Write-Rechte
        If Not TabProfileAccess.IsProfileAtCurrentUser() Then
            'Rechtecheck, weil in HKLM geschrieben wird.
            If Not CanWriteToHKLM("Software\Norvato") Then
                'Sicherungsabfrage
                'Keine Abbruchbedingung. Nur Recht notwendig beibehalten? (Ja/Nein)

                '1. Fall: Ändern auf beibehalten (Ja)
                '2. Fall: Auf Lästigkeit verzichten (Nein)
                If MsgBox(GetLocalized("Fax4Win.Profiles.WritePublicProfileRightMissing.Msg", "%1", "%2", "%3"), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, GetLocalized("Fax4Win.Profiles.WritePublicProfileRightMissing.Caption", "%1", "%2", "%3")) = MsgBoxResult.Yes Then
                    ' Yes moves this profile to per-user storage, so the write below no longer
                    ' needs HKLM rights.
                    TabProfileAccess.SetProfileAtCurrentUser(True)
                Else
                    ' No or Cancel discards the edits by reloading the current profile and returns
                    ' False.
                    ReadValues()
                    GoTo ExitFunction
                End If
            End If
        End If


        TabProfileAccess.WriteValues(ProfileKey)
        If Len(ProfileKeyIn) = 0 Then 'Die werden nur aus Profiles.frm aufgerufen
            ' When the first directory on the basics tab is the archive directory, the last
            ' general reload value is carried over to this profile key.
            If TabProfileBasics.GetDirectoryName(0) = ArchiveDir("") Then SetLastGeneralReload(LastGeneralReload(""), ProfileKey)
        End If
        TabProfileBasics.WriteValues(ProfileKey)
        TabProfileBilling.WriteValues(ProfileKey)
        TabProfileAdvanced.WriteValues(ProfileKey)
        TabProfileBlackList.WriteValues(ProfileKey)
        TabProfileODBC.WriteValues(ProfileKey)
        TabProfileTrays.WriteValues(ProfileKey)
        TabProfileFrontPage.WriteValues(ProfileKey)
        If Not SpoolerHidden() Then
            TabProfileSpooler.WriteValues(ProfileKey)
        End If

        '==============Profile Keys aktivieren=========================
        SetCurrProfileKey(ProfileKey, True, True)

        'Geänderte Blacklist-Einträge aus Zwischenspeicher übernehmen
        TabProfileBlackList.BlackList.DropAllRows()
        TabProfileBlackList.BlackList.AddRowsFromFile(TabProfileBlackList.PersonalBlackListFileName.Text, True)

        cmdApply.Enabled = False
        cmdReset.Enabled = False

        'Anzeige auf geändertes Profile bringen
        If SendFaxFormLoaded = True Then SendFaxForm.ReadProfile(False)
        FaxView.ReadProfile()

        WriteValues = True

ExitFunction:

        Exit Function

    End Function

    Public Sub Changed()
        ' The label shows whether the name in the box is the active profile. Any edit enables
        ' Apply and Reset.
        If UserCombo.Text = CurrProfileName("") Then
            Label3.Text = GetLocalized("Fax4Win.Profiles.ProfileLabel.Active", "%1", "%2", "%3")
        Else
            Label3.Text = GetLocalized("Fax4Win.Profiles.ProfileLabel.InActive", "%1", "%2", "%3")
        End If
        cmdApply.Enabled = True
        cmdReset.Enabled = True
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        On Error Resume Next 'Wegen StoreFormGeometry
        StoreFormGeometry(Me)
        ' Apply runs even when its button is disabled, so OK always writes the shown profile. On
        ' Error Resume Next makes sure Close is still reached.
        cmdApply_Click(cmdApply, New System.EventArgs())
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        cmdCancelPressed = True

        If cmdApply.Enabled Then
            'Nur zurücklesen, wenn passiver Übernehmen-Knopf, sonst geht Profiles Form bei Abbruch kaputt.
            ReadValues(CurrProfileKey(UserCombo.Text))
        End If

        ' cmdCancelPressed is True only while the reload runs.
        cmdCancelPressed = False
        Me.Close()
    End Sub

    Private Sub cmdReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReset.Click
        'Zurückstellen der Userlist und Einlesen der Daten
        ReadValues(CurrProfileKey(UserCombo.Text))
    End Sub

    Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click

        Dim TreeSave As System.Windows.Forms.TreeNode

        Try

            ' The result of WriteValues is ignored. The root node is selected and then the saved
            ' node again, with DoEvents in between, so FaxView rebuilds its view for the changed
            ' profile. Exceptions are swallowed.
            WriteValues(CurrProfileKey(UserCombo.Text)) 'Aktives Profile aktualisieren
            With FaxView.WeekNumTree
                TreeSave = .SelectedNode
                FaxView.TreeNodeSelectionChanged(.Nodes.Item(0))
                System.Windows.Forms.Application.DoEvents()
                FaxView.TreeNodeSelectionChanged(TreeSave)
            End With

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Gibt den User Name bzw. die Profile Combobox Laufvariable zurück.
    ''' Dieser User Name wird in der Profile Form mit Apply OK und Cancel gemanaged.
    ''' Wird für den Profile Import statt CurrUserName innerhalb Fax4Win genutzt.
    ''' </summary>
    ''' <remarks></remarks>
    Public Function DisplayedCurrProfileName() As String
        ' This returns the text in the box, which may be a typed name not yet applied.
        DisplayedCurrProfileName = UserCombo.Text
    End Function

    Private Sub TabProfileFrontPage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabProfileFrontPage.Load

    End Sub

End Class
