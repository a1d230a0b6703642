' Implements a profile settings page for a personal blacklist of call numbers, shown and edited in
' the BlackList grid. ReadValues copies the profile's file name and use flag into the controls,
' then runs the PersonalBlackListFileName_Leave logic, which loads the named file into the grid
' and sets BlackListIsOK. WriteValues saves the grid to that file only when the grid's loaded file
' differs from the text box and BlackListIsOK is set, then writes both settings back to the
' profile. Most edits call Fax4Win.Profiles.Changed so the settings dialog knows there is
' something to apply.
Imports Microsoft.VisualBasic.Compatibility

Class ProfileBlackList

	''' <summary>
	''' Holds the file name as it stood after the last Leave run; SaveAs uses it as the dialog's
	''' start path and to check that the text box holds a name that has already been processed.
	''' </summary>
	Private LastPersonalBlackListFileName As String
	''' <summary>
	''' Stops a second ReadValues from overlapping a running one.
	''' </summary>
	Private ReadingValues As Boolean
	''' <summary>
	''' Stays False until the Load event, so CheckStateChanged ignores state changes made before
	''' then.
	''' </summary>
	Private isInizialisized As Boolean = False
    ''' <summary>
    ''' True only after rows were read from a file or imported; WriteValues will not save the grid
    ''' while it is False.
    ''' </summary>
    Public BlackListIsOK As Boolean = False

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Runs after InitializeComponent because it sets options on the BlackList grid, which must
        ' already exist.
        UserControl_Initialize()
    End Sub

	Private Sub UserControl_Initialize()

		BlackList.IgnoreAreaCode = True
		BlackList.FailOnAlpha = True
		BlackList.UniqeMode = 1

	End Sub

	Public Sub ProfileBlackList_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		' Modifier bits sit above bit 16 of KeyData, so this gives 1 for Shift, 2 for Ctrl and 4
		' for Alt, added together; Ctrl+Shift gives 3.
		Dim Shift As Short = eventArgs.KeyData \ &H10000
		If KeyCode = System.Windows.Forms.Keys.F3 Then
			' F3 passes True to NextMatch only when no modifier is held; when NextMatch returns
			' Nothing, the search dialog opens instead.
			If BlackList.NextMatch(CBool(Shift = 0)) Is Nothing Then SearchRow_Click(SearchRow, New System.EventArgs())
		ElseIf KeyCode = System.Windows.Forms.Keys.F And Shift = 2 Then 
			SearchRow_Click(SearchRow, New System.EventArgs())
		ElseIf KeyCode = System.Windows.Forms.Keys.A And Shift = 2 Or KeyCode = System.Windows.Forms.Keys.N And Shift >= 2 Then 
			BlackList.CallNumberList_KeyDown(eventSender, eventArgs)
		End If
	End Sub

	Public Sub ReadValues(Optional ByRef ProfileKey As String = "")

		' Errors are skipped, so execution still reaches the line that resets ReadingValues.
		On Error Resume Next

		' DoEvents keeps messages flowing while an earlier call is still running, because that
		' call may itself be waiting on message boxes or dialogs.
		While ReadingValues
			System.Windows.Forms.Application.DoEvents()
			Sleep(100)
		End While

		ReadingValues = True

		' When the profile forces a file name, the name, checkbox and select button are locked.
		Dim EnabledFlag As Boolean = CBool(Len(PersonalBlackListForcedFileName()) = 0)
		SelectBlacklistFile.Enabled = EnabledFlag
		UsePersonalBlackList.Enabled = EnabledFlag
		PersonalBlackListFileName.ReadOnly = Not EnabledFlag

		PersonalBlackListFileName.Text = Profile.PersonalBlackListFileName(ProfileKey)
		PersonalBlackListFileName.SelectionStart = Len(PersonalBlackListFileName.Text)
		UsePersonalBlackList.CheckState = Profile.UsePersonalBlackList(ProfileKey)

		' When Cancel was pressed and the grid holds a different file, the rows are dropped rather
		' than reloaded; in every other case the Leave logic decides whether a reload is needed.
		If BlackList.LoadedFileName <> PersonalBlackListFileName.Text Then
			If Fax4Win.Profiles.cmdCancelPressed Then
				BlackList.DropAllRows()
			Else
				PersonalBlackListFileName_Leave(PersonalBlackListFileName, New System.EventArgs())
			End If
		Else
			PersonalBlackListFileName_Leave(PersonalBlackListFileName, New System.EventArgs())
		End If

		ReadingValues = False

	End Sub

    Public Sub WriteValues(Optional ByRef ProfileKey As String = "")

        Dim ListSaveResult As Integer
        Dim ErrorTxt As String

        ' Saves only when a file name is set, it differs from the grid's loaded file, and the list
        ' came from a successful load or import.
        If WritingValuesNeeded() And BlackListIsOK Then
            ListSaveResult = BlackList.SaveListToFile(PersonalBlackListFileName.Text)
            ' SaveListToFile returns 0 on success; code 5 gets the missing-rights text and any
            ' other code is put into the message.
            If ListSaveResult Then
                If ListSaveResult = 5 Then
                    ErrorTxt = Localized.GetLocalized("Fax4Win.Profile.Blacklist.SaveFailed.Msg_MissingRights")
                Else
                    ErrorTxt = Localized.GetLocalized("Fax4Win.Profile.Blacklist.SaveFailed.Msg_ErrorNo", VB6.Format(ListSaveResult, "0"), "%2", "%3")
                End If

                ' Style 20 is Critical plus YesNo. Yes opens Save As; No throws away the grid's
                ' rows and reloads them from the named file.
                If MsgBox(ErrorTxt, 20, Localized.GetLocalized("Fax4Win.Profile.Blacklist.SaveFailed.Caption")) = MsgBoxResult.Yes Then
                    SaveAs_Click(SaveAs, New System.EventArgs())
                Else
                    BlackList.DropAllRows()
                    ListSaveResult = BlackList.AddRowsFromFile(PersonalBlackListFileName.Text, True)
                    If ListSaveResult > 0 Then
                        BlackListIsOK = True
                    Else
                        BlackListIsOK = False
                    End If
                End If
            End If
        End If

        ' Runs whether or not the save above happened or worked, so the profile always gets the
        ' current name and checkbox state.
        SetPersonalBlackListFileName(PersonalBlackListFileName.Text, ProfileKey)
        SetUsePersonalBlackList(CShort(UsePersonalBlackList.CheckState), ProfileKey)

    End Sub

	Private Sub FocusForBlackList_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles FocusForBlackList.Enter
		BlackList.CallNumberList_GotFocus(eventSender, eventArgs)
	End Sub

	''' <summary>
	''' Forward moves focus to the Import button and backward to the Select button, so focus passes
	''' around the grid in both directions.
	''' </summary>
	Public Sub BlackList_LostFocus(Optional ByRef Forward As Boolean = True)

		If Forward Then
			ImportFromFile.Focus()
		Else
			SelectBlacklistFile.Focus()
		End If
	End Sub

	Public Sub CallNumberListChanged(ByRef UserControlHWnd As Integer, ByRef ListIndex As Integer, ByRef ChangedColumn As Short, ByRef ChangedSucceeded As Boolean)
		' The other arguments are unused; only a successful change marks the profile as modified.
		If ChangedSucceeded Then
			Fax4Win.Profiles.Changed()
		End If
	End Sub

	''' <summary>
	''' Example: with the text "a.txt" and LoadedFileName "a.txt" it returns False; an empty text
	''' also returns False.
	''' </summary>
	Public Function WritingValuesNeeded() As Boolean
		If Len(PersonalBlackListFileName.Text) > 0 And PersonalBlackListFileName.Text <> BlackList.LoadedFileName Then
			WritingValuesNeeded = True
		Else
			WritingValuesNeeded = False
		End If
	End Function

	Public Function Search(ByRef Pattern As String, ByRef IgnoreCase As Boolean, ByRef MatchCell As Boolean, ByRef SearchDownward As Boolean) As Integer
		Search = BlackList.Search(Pattern, IgnoreCase, MatchCell, SearchDownward)
	End Function

	Private Sub PersonalBlackListFileName_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles PersonalBlackListFileName.Leave

		' Spaces are trimmed before any test, so a name of only spaces counts as empty.
		PersonalBlackListFileName.Text = Trim(PersonalBlackListFileName.Text)
        ' Unchecking here raises UsePersonalBlackList_CheckStateChanged again; because the text is
        ' empty and the box is now unchecked, that handler takes its Changed branch.
        If Len(PersonalBlackListFileName.Text) = 0 And UsePersonalBlackList.CheckState = System.Windows.Forms.CheckState.Checked Then
            BlackListIsOK = False
            UsePersonalBlackList.CheckState = System.Windows.Forms.CheckState.Unchecked
            MsgBox(Localized.GetLocalized("Fax4Win.Profile.Blacklist.NoFileConfigured.Msg"), 64, Localized.GetLocalized("Fax4Win.Profile.Blacklist.NoFileConfigured.Caption"))
            BlackList.DropAllRows()
            Fax4Win.Profiles.Changed()

        Else
            ' The grid decides whether this file must be read again; if not, the current rows stay
            ' as they are.
            If BlackList.NeedToReloadFile(PersonalBlackListFileName.Text) Then

                If FileSize(PersonalBlackListFileName.Text) > 0 Then
                    ' Rows without a loaded file name are unsaved, so the user may save them
                    ' through Save As before they are replaced.
                    If BlackList.RowCount > 0 AndAlso Len(BlackList.LoadedFileName) <= 0 Then 'Daten nicht gespeichert!
                        If MsgBox(Localized.GetLocalized("Fax4Win.Profile.Blacklist.SaveBeforeLoad.Msg"), 36, Localized.GetLocalized("Fax4Win.Profile.Blacklist.SaveBeforeLoad.Caption")) = MsgBoxResult.Yes Then
                            SaveAs_Click(SaveAs, New System.EventArgs())
                        End If
                    End If

                    BlackList.DropAllRows()
                    ' True asks for the loaded file name to be set; a result of 0 rows leaves
                    ' BlackListIsOK False even if the file was read.
                    If BlackList.AddRowsFromFile(PersonalBlackListFileName.Text, True) > 0 Then
                        BlackListIsOK = True
                        Fax4Win.Profiles.Changed()
                    Else
                        BlackListIsOK = False
                    End If
                Else
                    ' This branch covers files of size 0 and files that cannot be found; each case
                    ' drops the grid's rows and shows a Critical (16) message.
                    If PersonalBlackListFileName.Text.Length = 0 Then
                        If UsePersonalBlackList.CheckState = System.Windows.Forms.CheckState.Checked Then
                            BlackList.DropAllRows()
                            MsgBox(Localized.GetLocalized("Fax4Win.Profile.Blacklist.NoFileConfigured.Msg"), 16, Localized.GetLocalized("Fax4Win.Profile.Blacklist.NoFileConfigured.Caption"))
                            UsePersonalBlackList.CheckState = System.Windows.Forms.CheckState.Unchecked
                        End If
                    Else
                        If Utilities.FileExists(PersonalBlackListFileName.Text) = 0 Then 'Datei existiert nicht!
                            BlackList.DropAllRows()
                            MsgBox(Localized.GetLocalized("Fax4Win.Profile.Blacklist.FileNotFound.Msg"), 16, Localized.GetLocalized("Fax4Win.Profile.Blacklist.FileNotFound.Caption"))
                        Else 'Datei existiert, ist aber leer!
                            BlackList.DropAllRows()
                            MsgBox(Localized.GetLocalized("Fax4Win.Profile.Blacklist.FileEmpty.Msg"), 16, Localized.GetLocalized("Fax4Win.Profile.Blacklist.FileEmpty.Caption"))
                        End If
                    End If
                End If
            End If
        End If

        ' Updated on every exit path, so SaveAs can tell whether the text box still holds the last
        ' name that was processed.
        LastPersonalBlackListFileName = PersonalBlackListFileName.Text
        PersonalBlackListFileName.SelectionStart = Len(PersonalBlackListFileName.Text)

    End Sub

	Private Sub UsePersonalBlackList_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles UsePersonalBlackList.CheckStateChanged

        If isInizialisized Then
            ' Unchecking below re-enters this handler, which calls Profiles.Changed; writing the
            ' saved value back afterwards keeps the Apply button as it was before the rejected
            ' click.
            Dim SaveButtonState As Boolean = Fax4Win.Profiles.cmdApply.Enabled
            ' The box cannot be checked until a file name exists; example: empty text plus a click
            ' on the box gives a message and the box reverts to unchecked.
            If Len(PersonalBlackListFileName.Text) = 0 And UsePersonalBlackList.CheckState = System.Windows.Forms.CheckState.Checked Then
                MsgBox(Localized.GetLocalized("Fax4Win.Profile.Blacklist.EnableAfterFileSelect.Msg"), 64, Localized.GetLocalized("Fax4Win.Profile.Blacklist.EnableAfterFileSelect.Caption"))
                UsePersonalBlackList.CheckState = System.Windows.Forms.CheckState.Unchecked
                Fax4Win.Profiles.cmdApply.Enabled = SaveButtonState
            Else
                Fax4Win.Profiles.Changed()
            End If
        End If
        
    End Sub

    Private Sub SelectBlacklistFile_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles SelectBlacklistFile.Click

        Dim SelectedFile As String

        ' The dialog opens at the current name, and an empty return means it was canceled.
        SelectedFile = Utilities.SelectDistributionFile(Localized.GetLocalized("Fax4Win.Profile.Blacklist.SelectFileCaption"), Profile.DefaultBlackListDir(), PersonalBlackListFileName.Text, "", 3, False, True)

        If Len(SelectedFile) > 0 Then
            PersonalBlackListFileName.Text = SelectedFile
            ' Runs the Leave logic so the chosen file is checked and loaded straight away, without
            ' waiting for focus to leave.
            PersonalBlackListFileName_Leave(PersonalBlackListFileName, New System.EventArgs())
        End If

        PersonalBlackListFileName.SelectionStart = Len(PersonalBlackListFileName.Text)

    End Sub

	Private Sub ImportFromFile_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles ImportFromFile.Click

		Dim SelectedFile As String
        SelectedFile = Utilities.SelectDistributionFile(Localized.GetLocalized("Fax4Win.Profile.Blacklist.SelectForImportCaption"), Profile.DefaultBlackListDir(), "", "", 3, False, True)

		If Len(SelectedFile) > 0 Then
            ' False adds the file's rows to the rows already in the grid, because nothing is
            ' dropped first, unlike the load in Leave.
            If BlackList.AddRowsFromFile(SelectedFile, False) > 0 Then
                BlackListIsOK = True
                Fax4Win.Profiles.Changed()
            Else
                BlackListIsOK = False
            End If
		End If

	End Sub

    Private Sub SaveAs_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles SaveAs.Click

        Dim SelectedFile As String
        SelectedFile = Utilities.SelectBlacklistFile(Localized.GetLocalized("Fax4Win.Profile.Blacklist.SelectSaveAsCaption"), Profile.DefaultBlackListDir(), LastPersonalBlackListFileName, "", 1, False)
        ' Clears the thread's last Win32 error before the dialog and the save.
        SetLastError(0)
        If Len(SelectedFile) > 0 Then
            Dim ListSaveResult As Integer = BlackList.SaveListToFile(SelectedFile)

            ' Any nonzero result is a failure; Yes (style 52 is Exclamation plus YesNo) calls this
            ' method again, so the user can retry until they decline.
            If ListSaveResult Then 'Something went wrong...
                If MsgBox(Localized.GetLocalized("Fax4Win.Profile.Blacklist.SaveFailed.Msg_ErrorNo", VB6.Format(ListSaveResult, "0"), "%2", "%3"), 52, Localized.GetLocalized("Fax4Win.Profile.Blacklist.SaveFailed.Caption")) = MsgBoxResult.Yes Then
                    SaveAs_Click(SaveAs, New System.EventArgs())
                End If
            Else
                ' Offers to switch the profile to the new file only if the text box already holds
                ' a processed name and no name is forced; 291 is YesNoCancel with a Question icon
                ' and No as the default button.
                If PersonalBlackListFileName.Text <> SelectedFile Then
                    If LastPersonalBlackListFileName = PersonalBlackListFileName.Text Then
                        If Len(PersonalBlackListForcedFileName()) = 0 Then
                            If MsgBox(Localized.GetLocalized("Fax4Win.Profile.Blacklist.UseSavedFile.Msg"), 291, Localized.GetLocalized("Fax4Win.Profile.Blacklist.UseSavedFile.Caption")) = MsgBoxResult.Yes Then
                                PersonalBlackListFileName.Text = SelectedFile
                                PersonalBlackListFileName.SelectionStart = Len(SelectedFile)
                                ' Assigning Text does not run the Leave logic, so the grid is told
                                ' directly that the saved file is now its loaded file.
                                BlackList.SetSavedAsLoadedFileName()
                                Fax4Win.Profiles.Changed()
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub

	Private Sub SearchRow_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles SearchRow.Click
        ' Style 1 shows SearchForm modally, owned by the Profiles dialog, and focus goes back to
        ' the grid when it closes.
        VB6.ShowForm(SearchForm, 1, Fax4Win.Profiles)
		BlackList.CallNumberList_GotFocus(eventSender, eventArgs)
	End Sub

	Private Sub DropRow_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles DropRow.Click
		BlackList.DropRow()
	End Sub

	Private Sub InsertRow_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles InsertRow.Click

		Dim RowIndex As Integer
        ' Captured before AddRow so it can be restored if the new row is thrown away.
        Dim LoadedFileName As String = BlackList.LoadedFileName

        ' Backslash-escaped slashes stay as literal '/' instead of the locale's date separator;
        ' other formats are passed to Format unchanged.
        If Profile.DefaultDateFormat(Profile.CurrProfileKey()) = "dd/MM/yyyy" Then
			RowIndex = BlackList.AddRow("", Localized.GetLocalized("Fax4Win.BlackList.ClickHereToAdd", "%1", "%2", "%3"), VB6.Format(Today, "dd\/MM\/yyyy"), "", "", "", - 2)
		ElseIf Profile.DefaultDateFormat(Profile.CurrProfileKey()) = "MM/dd/yyyy" Then 
			RowIndex = BlackList.AddRow("", Localized.GetLocalized("Fax4Win.BlackList.ClickHereToAdd", "%1", "%2", "%3"), VB6.Format(Today, "MM\/dd\/yyyy"), "", "", "", - 2)
		Else
			RowIndex = BlackList.AddRow("", Localized.GetLocalized("Fax4Win.BlackList.ClickHereToAdd", "%1", "%2", "%3"), VB6.Format(Today, Profile.DefaultDateFormat(Profile.CurrProfileKey())), "", "", "", - 2)
		End If

		' EditRow returning False means the new row was not kept, so it is removed and the earlier
		' loaded file name is restored.
		If BlackList.EditRow(RowIndex, 0) = False Then
			BlackList.DropRow(RowIndex)
            BlackList.SetLoadedFileName(LoadedFileName)
        Else
            Fax4Win.Profiles.Changed()
        End If

    End Sub

    Private Sub ProfileBlackList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' From here on, checkbox changes are validated and reported.
        isInizialisized = True
    End Sub

    Private Sub BlackList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BlackList.KeyDown
        ' Keys pressed inside the grid go through the same shortcut handling as keys pressed on
        ' the page.
        ProfileBlackList_KeyDown(sender, e)
    End Sub

    Private Sub BlackList_KeyDown_My(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles BlackList.KeyDown_My
        ProfileBlackList_KeyDown(eventSender, eventArgs)
    End Sub

End Class
