' Loads one fax profile's basic settings into an editor panel, lets the user edit them, and writes
' them back: the CSID (the station identifier) with a 20-character limit, a signed license text,
' and three folders (archive, report, distribution list). ReadValues fills the controls from the
' stored profile and WriteValues stores them and then calls ReadValues again. Change handlers
' report edits through Profiles.Changed but stay silent until the Load event clears
' IsInitializing. License text is checked by ValidateLicenseText, where a nonzero result is
' treated as invalid, and invalid text is replaced by a localized guide text.
Imports Microsoft.VisualBasic.Compatibility

Friend Class ProfileBasics
	Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Localized instruction text shown in the license box whenever the stored or entered license
    ''' does not validate.
    ''' </summary>
    Private LicenseGuide As String
    ''' <summary>
    ''' Starts True so that the TextChanged handlers ignore changes made while the controls are
    ''' first filled; ProfileBasics_Load sets it to False.
    ''' </summary>
    Private IsInitializing As Boolean = True
	
	Private Sub UserControl_Initialize()
        LicenseGuide = GetLocalized("Fax4Win.Profile.Basics.LicenseGuide")
	End Sub
	
	''' <summary>
	''' ProfileKey is ByRef, so an empty key passed by a caller is overwritten with CurrProfileKey
	''' in the caller's variable.
	''' </summary>
	Public Sub ReadValues(Optional ByRef ProfileKey As String = "")
		
		Dim CurrReadOnly As Boolean
		Dim index As Short
		
        If Len(ProfileKey) = 0 Then
            ProfileKey = CurrProfileKey
        End If
		
		FaxCSID.Text = CSID(ProfileKey)
		UpdateCSIDCommentText()

        ' A stored flag of exactly 1 locks the license. The real box is hidden and
        ' LicenseTextDummy takes its exact bounds, so a placeholder shows in the same spot.
        LicenseText.ReadOnly = (LicenseSignedHidden(ProfileKey) = 1)
        LicenseText.Visible = Not LicenseText.ReadOnly
        LicenseTextDummy.Top = LicenseText.Top
        LicenseTextDummy.Left = LicenseText.Left
        LicenseTextDummy.Height = LicenseText.Height
        LicenseTextDummy.Width = LicenseText.Width
        LicenseTextDummy.Visible = LicenseText.ReadOnly

        SelectFile.Enabled = Not LicenseText.ReadOnly

        ' The stored license is loaded even when the box is hidden. If it fails validation, the
        ' guide text is shown in its place.
        LicenseText.Text = LicenseSigned(ProfileKey)
        If ValidateLicenseText(LicenseText.Text & Chr(0)) Then
            LicenseText.Text = LicenseGuide
        End If

        DirectoryName(0).Text = ArchiveDir(ProfileKey)
        DirectoryName(1).Text = DefaultReportDir(ProfileKey)
        DirectoryName(2).Text = DistriListDir(ProfileKey)
		
		' One flag controls all three folder boxes and their browse buttons. Only a stored value
		' of 1 makes them read-only.
		CurrReadOnly = (BasicsTabFolderNamesReadOnly(ProfileKey) = 1)
		For index = 0 To 2
			' This puts the caret at the end of each path, so the tail of a long folder path stays
			' visible.
			DirectoryName(index).SelectionStart = Len(DirectoryName(index).Text)
            DirectoryName(index).ReadOnly = CurrReadOnly
			If DirectoryName(index).ReadOnly Then
                ' Read-only folder boxes get a different background from editable ones. The system
                ' colours are named, as Mono's FromOle does not resolve OLE system colours.
                DirectoryName(index).BackColor = System.Drawing.SystemColors.ControlLight
			Else
                DirectoryName(index).BackColor = System.Drawing.SystemColors.Window
			End If
            SelectDirButton(index).Enabled = Not CurrReadOnly
        Next index
	End Sub
	
    ''' <summary>
    ''' Returns the stored language code and falls back to the default code when the stored one is
    ''' an empty string; ProfileKey is not consulted.
    ''' </summary>
    Public Function getStoredLangCode(Optional ByRef ProfileKey As String = "") As String
        getStoredLangCode = Localized.getStoredLangCode()
        If getStoredLangCode = "" Then
            getStoredLangCode = Localized.getDefaultLangCode()
        End If
    End Function

    Public Sub WriteValues(Optional ByRef ProfileKey As String = "")
        Dim NewCSID As String
        Dim li As Integer
        Dim tmp() As String
        Dim ansr As Boolean


        If Len(ProfileKey) = 0 Then
            ProfileKey = CurrProfileKey
        End If

        NewCSID = FaxCSID.Text
        ' The CSID is saved unconditionally. Its length and character limits are enforced only
        ' while typing, through FaxCSID_KeyPress and FaxCSID_TextChanged.
        SetCSID(NewCSID, ProfileKey)

        'A Fax4Win license is supplied
        If ValidateLicenseText(LicenseText.Text & Chr(0)) = 0 Then
            NewCSID = LicenseText.Text
            SetLicenseSigned(NewCSID, ProfileKey)
        End If


        ' The warning runs only for profiles not stored at the current user and only while it has
        ' not been suppressed.
        If Not Profiles.TabProfileAccess.IsProfileAtCurrentUser Then 'supress hint that report and distributionlist should always be stored at "All Users"
            If Not ArchiveDir_SupressHint() Then
                ansr = False
                tmp = GetAllLocalized("System.DocumentsAndSettingsFolder")
                For li = LBound(tmp) To UBound(tmp)
                    ' Both sides are upper-cased before a binary InStr, which makes the match
                    ' case-insensitive. Any of the localized folder names found in the archive
                    ' path sets ansr.
                    If InStr(1, UCase(DirectoryName(0).Text), UCase(tmp(li)), CompareMethod.Binary) Then
                        ansr = True
                    End If
                Next li
                If ansr Then
                    ' A path that already contains "All Users" in any letter case, such as "D:\all
                    ' users\Fax", skips the prompt.
                    If InStr(1, UCase(DirectoryName(0).Text), UCase("All Users"), CompareMethod.Binary) < 1 Then
                        With DirectoryName(0)
                            ' Only a No answer suppresses future hints. Yes and Cancel both leave
                            ' the hint active and still continue to save the folders.
                            If MsgBox(GetLocalized("Fax4Win.Profile.Basics.LimitedArchiveAccess.Msg", .Text), MsgBoxStyle.Information + MsgBoxStyle.YesNoCancel, GetLocalized("Fax4Win.Profile.Basics.LimitedArchiveAccess.Caption")) = MsgBoxResult.No Then
                                SetArchiveDir_SupressHint(True, "")
                            End If
                        End With
                    End If
                End If
            End If
        End If

        With DirectoryName(0)
            SetArchiveDir(.Text, ProfileKey)
        End With
        With DirectoryName(1)
            SetDefaultReportDir(.Text, ProfileKey)
        End With
        With DirectoryName(2)
            SetDistriListDir(.Text, ProfileKey)
        End With
        ' Reloading from storage makes the panel show what was actually kept, for example the
        ' guide text again if the license was not saved.
        ReadValues(ProfileKey)
    End Sub

    Private Sub DirectoryName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DirectoryName.TextChanged
        If Not IsInitializing Then
            Dim Index As Short = DirectoryName.GetIndex(eventSender)
            Profiles.Changed()
        End If
    End Sub

    Public Function GetDirectoryName(ByRef Index As Short) As String
        GetDirectoryName = DirectoryName(Index).Text
    End Function

    Public Sub SetFocusDirectoryName(ByRef Index As Short)
        Dim strTMP As String
        strTMP = DirectoryName(Index).Text
        DirectoryName(Index).Focus()
        DirectoryName(Index).SelectionLength = Len(strTMP)
    End Sub

    Private Sub FaxCSID_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles FaxCSID.KeyPress
        ' The handler works on a Short key code; setting it to 0 means "reject" and is turned into
        ' Handled below.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Select Case KeyAscii
            ' Backspace is let through with no checks so that the user can always shorten the
            ' text.
            Case System.Windows.Forms.Keys.Back
            Case System.Windows.Forms.Keys.Escape
                Me.Hide()
            Case Else
                ' The key is rejected when the text already holds 21 or more characters, or when
                ' it is a control code below 32 or a code above 175.
                If Len(FaxCSID.Text) >= 21 Or KeyAscii < 32 Or KeyAscii > 175 Then
                    KeyAscii = 0
                ElseIf FaxCSID.SelectionStart = 0 And KeyAscii = System.Windows.Forms.Keys.Space Then
                    KeyAscii = 0
                End If
        End Select
        UpdateCSIDCommentText()
        ' Writing back Chr(0) and setting Handled stops the key from reaching the text box.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Public Sub UpdateCSIDCommentText()
        If Len(FaxCSID.Text) < 19 Then
            ' Below 19 characters the remaining count is shown, e.g. 15 characters gives 20 - 15 =
            ' 5. At 19 a single-letter message appears, and at 20 or more the limit message
            ' appears.
            CSIDComment.Text = GetLocalized("Fax4Win.Profile.Basics.Csid.MaxLettersToCome", VB6.Format(20 - Len(FaxCSID.Text), "0"))
        ElseIf Len(FaxCSID.Text) < 20 Then
            CSIDComment.Text = GetLocalized("Fax4Win.Profile.Basics.Csid.MaxOneMoreLetter")
        Else
            CSIDComment.Text = GetLocalized("Fax4Win.Profile.Basics.Csid.MaxLengthReached")
        End If
    End Sub

    Private Sub FaxCSID_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FaxCSID.Leave
        ' Trimming on exit also removes any blanks that got in through pasting or at the end of
        ' the text.
        FaxCSID.Text = Trim(FaxCSID.Text)
    End Sub

    Private Sub FaxCSID_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FaxCSID.TextChanged
        If Not IsInitializing Then
            ' Pasted or programmatic text over 20 characters is cut back to 20, with the caret at
            ' the end.
            If Len(FaxCSID.Text) > 20 Then
                FaxCSID.Text = Microsoft.VisualBasic.Left(FaxCSID.Text, 20)
                FaxCSID.SelectionStart = 20
            End If
            ' A synthetic Chr(0) key takes the reject path in FaxCSID_KeyPress; its only useful
            ' effect is to refresh the remaining-length comment.
            FaxCSID_KeyPress(FaxCSID, New System.Windows.Forms.KeyPressEventArgs(Chr(0)))
            Profiles.Changed()
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the stream opened (handle &gt; 0); otherwise it returns False and
    ''' leaves the license box untouched.
    ''' </summary>
    Private Function LicenseText_LoadFile(ByRef LicenseFileName As String) As Boolean
        Dim tmpString As String
        Dim ifIfStream As Integer

        tmpString = ""
        If Len(LicenseFileName) > 0 Then
            ifIfStream = ifstreamNew(LicenseFileName)
            If ifIfStream > 0 Then
                LicenseText.Text = ""
                ' Each delimited chunk is appended with CR LF until the reader returns nonzero.
                ' The result always ends with a line break.
                Do While ifstreamGetDelimitedText(ifIfStream, tmpString, 0) = 0
                    LicenseText.Text = LicenseText.Text & tmpString & Chr(13) & Chr(10)
                Loop
                ifstreamDelete(ifIfStream)
                LicenseText_LoadFile = True
            End If
        End If
    End Function

    Private Sub LicenseText_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles LicenseText.DragDrop
        Dim IsFilenames As Boolean
        Dim IsText As Boolean
        Dim I As Long

        ' Any error during the drop jumps straight to the end, so a failed read leaves whatever
        ' text was already in place.
        On Error GoTo exit_dragDrop
        ' File names take priority over plain text when the dragged data offers both.
        IsFilenames = e.Data.GetDataPresent(DataFormats.FileDrop)
        If Not IsFilenames Then
            IsText = e.Data.GetDataPresent(DataFormats.Text)
        End If
        If IsFilenames Then
            For I = 0 To UBound(e.Data.GetData(DataFormats.FileDrop))
                If Len(e.Data.GetData(DataFormats.FileDrop)(I)) > 0 Then
                    If LicenseText_LoadFile(e.Data.GetData(DataFormats.FileDrop)(I)) Then
                        If ValidateLicenseText(LicenseText.Text & Chr(0)) Then
                            ActOnLicenseNotValid()
                            OleOK.Checked = False
                        Else
                            OleOK.Checked = True
                            I = UBound(e.Data.GetData(DataFormats.FileDrop)) + 1
                        End If
                    End If
                End If
            Next
        ElseIf IsText Then
            ' Dropped text replaces the box contents directly and is then validated like a loaded
            ' file.
            LicenseText.Text = e.Data.GetData(DataFormats.Text)
            If ValidateLicenseText(LicenseText.Text & Chr(0)) Then
                ActOnLicenseNotValid()
                OleOK.Checked = False
            Else
                OleOK.Checked = True
            End If
        End If
exit_dragDrop:
    End Sub

    Private Sub LicenseText_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LicenseText.TextChanged
        If Not IsInitializing Then
            ' A valid license shows the value that GetLicense returns for it; anything else shows
            ' the localized "none" text.
            If ValidateLicenseText(LicenseText.Text & Chr(0)) = 0 Then
                License.Text = GetLicense(LicenseText.Text & Chr(0))
            Else
                License.Text = GetLocalized("Fax4Win.Profile.Basics.LicenseTokenNone")
            End If
            Profiles.Changed()
        End If
    End Sub

    Private Sub LicenseText_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LicenseText.Leave
        ' On leaving the box, invalid text is replaced by the guide, so after focus moves the box
        ' holds either the guide or a license that validates.
        If ValidateLicenseText(LicenseText.Text & Chr(0)) Then
            LicenseText.Text = LicenseGuide
        End If
    End Sub

    ''' <summary>
    ''' Warns that the license format is invalid and resets the box to the guide text.
    ''' </summary>
    Public Sub ActOnLicenseNotValid()
        MsgBox(GetLocalized("Fax4Win.Profile.Basics.LicenseInvalidFormat"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, GetLocalized("Fax4Win.MsgBoxCaption"))
        LicenseText.Text = LicenseGuide
    End Sub

    Private Sub SelectFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SelectFile.Click
        Dim tmpString As String

        ' An empty return from SelectLicFile means no file was chosen, and nothing changes.
        tmpString = SelectLicFile()
        If Len(tmpString) > 0 Then
            LicenseText_LoadFile(tmpString)
            If ValidateLicenseText(LicenseText.Text & Chr(0)) Then
                ActOnLicenseNotValid()
            End If
        End If
    End Sub

    Private Sub SelectDirButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SelectDirButton.Click
        Dim Index As Short = SelectDirButton.GetIndex(eventSender)
        ' The folder dialog opens at the path currently shown in the matching box.
        Selector.SelectedPath = DirectoryName(Index).Text
        Profiles.IsLicenseMissing_TextShowed = False
        ' Only OK with a non-empty path updates the box, and the resulting TextChanged marks the
        ' profile as changed.
        If Selector.ShowDialog() = System.Windows.Forms.DialogResult.OK And Len(Selector.SelectedPath) > 0 Then
            DirectoryName(Index).Text = Selector.SelectedPath
        End If
    End Sub

    Private Sub ProfileBasics_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' From here on, edits in the CSID, license and folder boxes are reported as profile
        ' changes.
        IsInitializing = False
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not IsInitializing Then
            Profiles.Changed()
        End If
    End Sub

    Private Sub LicenseText_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles LicenseText.DragEnter
        ' Text and file drops are accepted as copies; the DragDrop handler then chooses between
        ' them.
        If e.Data.GetDataPresent(DataFormats.Text) Or e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub _SelectDirButton_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _SelectDirButton_0.Click

    End Sub

    Private Sub _DirectoryName_1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _DirectoryName_1.TextChanged

    End Sub
End Class
