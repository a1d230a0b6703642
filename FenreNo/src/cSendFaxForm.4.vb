' Event handlers of the send-fax form that switch profiles, toggle resolution, front page and
' draft mode, and preview, save, replace or extend the fax image before the job is sent. The image
' lives in two slots: TiffFileName(0) is the file that gets sent, and TiffFileName(1) may hold the
' same pages in the other resolution. Each DeleteTiffFile(i) checkbox marks whether that slot's
' file is removed when it is replaced. Every handler that changes the slots calls
' CheckCurrTiffFile afterwards. Several handlers set UseFrontPage or OnHold themselves, which
' fires those handlers again, so the unchecked branches must stay free of further changes to those
' checkboxes.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Imaging
Partial Friend Class cSendFaxForm
	Inherits System.Windows.Forms.Form
	
	
    ''' <summary>
    ''' Acts only when the chosen entry differs from the current profile, compared
    ''' case-insensitively. After switching, the Express field and the resolution status panel are
    ''' shown or hidden from the new profile's settings.
    ''' </summary>
    Sub Menu_PopUp_Profiles_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Menu_PopUp_Profiles.Click
        Dim Index As Short = Menu_PopUp_Profiles.GetIndex(eventSender)
		Dim Value As String
		
		' Value is reset before each profile query because the same variable is passed to every
		' call.
		Value = ""
		If UCase(Profile.CurrProfileName(Value)) <> UCase(Menu_PopUp_Profiles(Index).Text) Then
			With Menu_PopUp_Profiles(Index)
				Value = .Text
				Profile.SetCurrProfile(Value)
				' The menu text is rewritten from Value after the call, so if SetCurrProfile
				' changes Value through a by-reference argument, the menu shows that changed text.
				.Text = Value
			End With
			
			Value = ""
            ' Only a flag value of exactly 1 hides the Express field; 0, 2 or any other value
            ' shows it.
            Express.Visible = (Profile.ExpressHidden(Value) <> 1)


			Value = ""
            ' Values 0 and 1 keep the resolution panel visible; 2 or more hide it.
            SB_Resolution.Visible = (Profile.ResolutionHidden(Value) < 2)
		End If
    End Sub
	
	
	''' <summary>
	''' Change2LowNow is 1 to go to low resolution and 0 to go to high. The result is an empty
	''' string when the change was made or nothing was needed, and a localized message when low
	''' cannot be turned back into high. The click handler unchecks the clicked item before calling,
	''' so the item still checked tells the current mode.
	''' </summary>
	Function Resolution_Change2Low(ByRef Change2LowNow As Short) As String
		On Error Resume Next
		Dim NewTifFileName, TempDir, FileExt As String
		Dim CopyFileResult As Short
		
		Resolution_Change2Low = ""
		' Both items are unchecked only when the user clicked the item that was already checked,
		' so clicking the current mode does nothing here and the caller checks the item again.
		If Menu_PopUp_Resolution_Change2Low(0).Checked = False And Menu_PopUp_Resolution_Change2Low(1).Checked = False Then Exit Function
		' With no pages there is no file to convert, so only the resolution label is set.
		If PageCount.Text = CStr(0) Then
			If Change2LowNow = 1 Then
				Resolution.Text = Fax4WinBasics.ResolutionLowString
			Else
				Resolution.Text = Fax4WinBasics.ResolutionHighString
			End If
		Else
			Dim NewChange2Low As Short
			NewChange2Low = 0
			' Example: the user picks high (0) while item 1 (low) is still checked, so
			' NewChange2Low is 1 and the two differ, which means work is needed.
			If Menu_PopUp_Resolution_Change2Low(1).Checked Then NewChange2Low = 1
			If Change2LowNow <> NewChange2Low Then
				' A file in slot 1 means both resolutions already exist, so swapping names and
				' delete flags flips the mode without converting anything.
				If VB.Len(TiffFileName(1).Text) > 0 Then
					Dim SwapCheckState As Short
					NewTifFileName = TiffFileName(0).Text
					TiffFileName(0).Text = TiffFileName(1).Text
					TiffFileName(1).Text = NewTifFileName
					SwapCheckState = DeleteTiffFile(1).CheckState
					DeleteTiffFile(1).CheckState = DeleteTiffFile(0).CheckState
					DeleteTiffFile(0).CheckState = SwapCheckState
					CheckCurrTiffFile()
				Else
					' Only high-to-low can be produced by converting; going to high without a
					' stored high version ends in the message at the else branch.
					If Change2LowNow Then
						TiffFileName(1).Text = TiffFileName(0).Text
						' The converted copy goes to a unique temporary name in the Temp folder
						' under the profile's data directory.
						TempDir = Profile.DefaultDataDir() & "\Temp"
						FileExt = ".tif"
						NewTifFileName = Utilities.GetTempFileName(TempDir, "changed2low", FileExt)
						If TiffFileName(1).Text <> "" Then
							' Both paths are passed with a trailing null character to the
							' conversion routine.
							CopyFileResult = Import.TiffConvert2Low(TiffFileName(1).Text & vbNullChar, NewTifFileName & vbNullChar)
							TiffFileName(0).Text = NewTifFileName
							' A nonzero result puts the original back in slot 0 and empties slot
							' 1. A zero result keeps the converted file in slot 0 marked for
							' deletion, while the original in slot 1 keeps the delete flag it had
							' before.
							If CopyFileResult Then
								TiffFileName(0).Text = TiffFileName(1).Text
								TiffFileName(1).Text = ""
							Else
								DeleteTiffFile(1).CheckState = DeleteTiffFile(0).CheckState
								DeleteTiffFile(0).CheckState = System.Windows.Forms.CheckState.Checked
							End If
						End If
						CheckCurrTiffFile()
					Else
						' Returned for the caller to show; no file or slot is touched in this
						' case.
						Resolution_Change2Low = GetLocalized("Fax4Win.SendFax.ResolutionChangeLow2High.Msg", "%1", "%2", "%3")
					End If
				End If
			End If
		End If
	End Function
	
	''' <summary>
	''' Menu index 0 requests high resolution and index 1 requests low. The wait cursor covers a
	''' possibly slow conversion.
	''' </summary>
	Sub Menu_PopUp_Resolution_Change2Low_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Menu_PopUp_Resolution_Change2Low.Click
        Dim Index, Change2LowNow As Short
		Dim ErrMsg As String
		
        Index = Menu_PopUp_Resolution_Change2Low.GetIndex(eventSender)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		If Index = 0 Then
			Change2LowNow = 0
		Else
			Change2LowNow = 1
		End If
		' Unchecking the clicked item first is what lets Resolution_Change2Low read the other item
		' as the current mode.
		CType(eventSender, System.Windows.Forms.ToolStripMenuItem).Checked = False
		ErrMsg = Resolution_Change2Low(Change2LowNow)
        Me.Cursor = System.Windows.Forms.Cursors.Default
		' On failure the other item stays checked. Since failure only happens when asking for
		' high, the low item keeps showing the mode still in effect.
		If VB.Len(ErrMsg) > 0 Then
            VB.MsgBox(ErrMsg, MsgBoxStyle.Information Or MsgBoxStyle.MsgBoxSetForeground, GetLocalized("Fax4Win.SendFax.ResolutionChangeLow2High.Caption", "%1", "%2", "%3"))
		ElseIf Index = 0 Then 
			_Menu_PopUp_Resolution_Change2Low_0.Checked = True
			_Menu_PopUp_Resolution_Change2Low_1.Checked = False
		Else
			_Menu_PopUp_Resolution_Change2Low_0.Checked = False
			_Menu_PopUp_Resolution_Change2Low_1.Checked = True
		End If
	End Sub
	
	
	''' <summary>
	''' Forwarded to the archive form's handler with no sender and empty event data.
	''' </summary>
	Sub Menu_About_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Menu_About.Click
		Call FaxView.Menu_About_Click(Nothing, New System.EventArgs())
	End Sub
	
	
	Private Sub Menu_Help_Click()
		Call FaxView.Menu_Help_Click()
	End Sub
	
	Sub Menu_Readme_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Menu_Readme.Click
		Call FaxView.Menu_Readme_Click(Nothing, New System.EventArgs())
	End Sub
	
	Sub Menu_Update_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Menu_Update.Click
		Call FaxView.Menu_Update_Click(Nothing, New System.EventArgs())
	End Sub
	
	Sub Menu_FAQs_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Menu_FAQs.Click
		Call FaxView.Menu_FAQs_Click(Nothing, New System.EventArgs())
	End Sub
	
	''' <summary>
	''' Flips the menu check and mirrors it onto the UseBlackList checkbox, so the menu and the form
	''' stay in step.
	''' </summary>
	Sub Menu_PopUp_UseBlacklist_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Menu_PopUp_UseBlacklist.Click
		Dim UseBlackListNow As Boolean
		
		With Menu_PopUp_UseBlacklist
			UseBlackListNow = .Checked
			UseBlackListNow = Not UseBlackListNow
			.Checked = UseBlackListNow
		End With
		If UseBlackListNow Then
			UseBlackList.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			UseBlackList.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
	End Sub
	
	''' <summary>
	''' Same toggle as the general blacklist item, but for the personal blacklist checkbox.
	''' </summary>
	Sub Menu_PopUp_UsePBlacklist_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Menu_PopUp_UsePBlacklist.Click
		Dim UsePBlackListNow As Boolean
		
		With Menu_PopUp_UsePBlacklist
			UsePBlackListNow = .Checked
			UsePBlackListNow = Not UsePBlackListNow
			.Checked = UsePBlackListNow
		End With
		If UsePBlackListNow Then
			UsePersonalBlackList.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			UsePersonalBlackList.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
	End Sub
	
	''' <summary>
	''' Draft mode relabels the send button and menu item between send and save. Draft mode cannot
	''' be combined with a front page, so checking it while a front page is on reverts the check.
	''' That revert fires this handler again, which restores the send labels. Any error jumps to L0
	''' and is ignored.
	''' </summary>
	Private Sub OnHold_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OnHold.CheckStateChanged
		On Error GoTo L0

        If OnHold.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            SendFaxButton.Text = GetLocalized("Fax4Win.SendFax.DraftBox.UnChecked.ButtonTextSend", "%1", "%2", "%3")
            Menu_JobFinished.Text = GetLocalized("Fax4Win.SendFax.DraftBox.UnChecked.MenuTextSend", "%1", "%2", "%3")
        Else
            If (UseFrontPage.CheckState = System.Windows.Forms.CheckState.Checked) Then
                OnHold.CheckState = System.Windows.Forms.CheckState.Unchecked
                MsgBox(GetLocalized("Fax4Win.SendFax.DraftBox.Checked.NoFrontPageMsg", "%1", "%2", "%3"))
            Else
                SendFaxButton.Text = GetLocalized("Fax4Win.SendFax.DraftBox.Checked.ButtonTextSave", "%1", "%2", "%3")
                Menu_JobFinished.Text = GetLocalized("Fax4Win.SendFax.DraftBox.Checked.MenuTextSave", "%1", "%2", "%3")
            End If
        End If

L0:
	End Sub
	
	
	''' <summary>
	''' Front page toggling. Checking is refused, by unchecking again, for more than one recipient,
	''' for draft mode, or when the front page file check fails. Messages appear only while the form
	''' is visible. Each refusal re-enters this handler through the unchecked branch.
	''' </summary>
	Sub UseFrontPage_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles UseFrontPage.CheckStateChanged
		Dim ShowConfigManual As Boolean
		On Error GoTo L0
		
		' The first page-insert menu entry is available only without a front page.
		Menu_FaxPageInsert(0).Visible = (UseFrontPage.CheckState = System.Windows.Forms.CheckState.Unchecked)
		
		If UseFrontPage.CheckState = System.Windows.Forms.CheckState.Checked Then
			If RecipientList.Items.Count > 1 Then
				UseFrontPage.CheckState = System.Windows.Forms.CheckState.Unchecked
                If Me.Visible = True Then MsgBox(GetLocalized("Fax4Win.SendFax.FrontPage.SingleRecipientOnlyMsg", "%1", "%2", "%3"))
				Exit Sub
			End If
			
			If OnHold.CheckState = System.Windows.Forms.CheckState.Checked Then
				UseFrontPage.CheckState = System.Windows.Forms.CheckState.Unchecked
                If Me.Visible = True Then MsgBox(GetLocalized("Fax4Win.SendFax.DraftBox.Checked.NoFrontPageMsg", "%1", "%2", "%3"))
				Exit Sub
			Else
				If Not FrontPageCtrl.FrontPageFileName_Check() Then
					UseFrontPage.CheckState = System.Windows.Forms.CheckState.Unchecked
				Else
					Dim Receiver, SenderComment As String
					Dim ReceiversFull As String
					Receiver = FrontPageCtrl.GetReceiverFax()
					SenderComment = FrontPageCtrl.GetReceiverComment()
					' The recipient is copied onto the front page only when it has no comment yet.
					If VB.Len(SenderComment) = 0 Then 
						' From here a failing statement is skipped, for example reading item 0 of
						' an empty recipient list.
						On Error Resume Next
						If VB.Len(Receiver) = 0 Then 
							' Without a front page fax number, it is taken from the single list
							' entry, or otherwise from the manual number fields.
							If RecipientList.Items.Count = 1 Then 
								Receiver = RecipientList.Items.Item(0).Text
								SenderComment = RecipientList.Items.Item(0).SubItems(1).Text
							Else
								Receiver = CallNumber.Text
								SenderComment = CallNumberComment.Text
							End If
						Else
							' With a fax number already there, its formatted form is matched
							' against the first list entry, then against the manual number, to
							' find the comment.
							ReceiversFull = Utilities.Beautify(Receiver, False, False, False)
							If ReceiversFull = RecipientList.Items.Item(0).Text Then 
								SenderComment = RecipientList.Items.Item(0).SubItems(1).Text
							Else
								If ReceiversFull = Utilities.Beautify(CallNumber.Text, False, False, False) Then 
									SenderComment = CallNumberComment.Text
								End If
							End If
						End If
						FrontPageCtrl.SetRecipient(Receiver, SenderComment, "", "", "")
					End If
				End If
			End If
		Else 
			' Quick fax with no pages needs a front page. If the front page file check fails, the
			' form closes; otherwise the box is checked again and the user is told why.
			If QuickFax.CheckState = System.Windows.Forms.CheckState.Checked And PageCount.Text = CStr(0) Then 
				If Not FrontPageCtrl.FrontPageFileName_Check() Then 
					Me.Close()
				Else
					UseFrontPage.CheckState = System.Windows.Forms.CheckState.Checked
                    If Me.Visible = True Then MsgBox(GetLocalized("Fax4Win.SendFax.QuickfaxNeedsFrontPage.Msg", "%1", "%2", "%3"), MsgBoxStyle.Information, GetLocalized("Fax4Win.SendFax.QuickfaxNeedsFrontPage.Caption", "%1", "%2", "%3"))
				End If
			Else
				' Unchecking carries the front page recipient into the empty manual fields. If a
				' number results, the recipient list is later replaced by a manual entry.
				If VB.Len(CallNumber.Text) = 0 Then 
					CallNumber.Text = FrontPageCtrl.GetReceiverFax()
				End If
				If VB.Len(CallNumberComment.Text) = 0 Then 
					CallNumberComment.Text = FrontPageCtrl.GetReceiverComment()
				End If
				' Cannot uncheck UseFrontPage here because that would start this procedure again
				If VB.Len(CallNumber.Text) > 0 Then ShowConfigManual = True
			End If
		End If
		Dim UseFrontPageNow As Boolean
		' Checked converts to True and Unchecked to False; Indeterminate would also count as True.
		UseFrontPageNow = UseFrontPage.CheckState
		Dim Receiver1, Receiver2 As String
		Receiver1 = ""
		Receiver2 = ""
		
		' When the front page panel is about to appear, its fax dropdown is filled from the
		' distribution list. If entry 1 cannot be read, the favourite list is loaded first.
		' Entries are read from index 1 until FileListGet returns False.
		If FrontPageCtrl.Visible = False And UseFrontPageNow = True Then
			If DistriFromFile.FileListGet(1, Receiver1, Receiver2) = False Then
				DistriFromFile.LoadFileName(Profile.FavouriteDistriList(""))
			End If
			Dim DL_Index As Integer = 1
			FrontPageCtrl.ReceiverFax_ClearList()
			Do While DistriFromFile.FileListGet(DL_Index, Receiver1, Receiver2)
				FrontPageCtrl.ReceiverFax_Add(Receiver1, Receiver2)
				DL_Index = DL_Index + 1
			Loop 
		End If
		
		' The front page panel and the manual, number and recipient panels are shown alternately.
		FrontPageCtrl.Visible = UseFrontPageNow
		ManualFrame.Visible = Not UseFrontPageNow
		TabSheetSrcNumbers.Visible = Not UseFrontPageNow
		RecipientsFrame.Visible = Not UseFrontPageNow
		' Re-running the page count handler updates the controls that depend on the page count for
		' the new mode.
		PageCount_TextChanged(PageCount, New System.EventArgs())
		' Runs after the panels switch, so dropping the recipients and adding the manual entry act
		' on the now visible manual view.
		If ShowConfigManual = True Then 
			Menu_DropAllRecipients_Click(Menu_DropAllRecipients, New System.EventArgs())
			AddManual_Click(eventSender, eventArgs)
		End If
		
		' While the form is hidden, the file check is deferred to the next paint through the flag,
		' so no dialog appears before the form does.
		If UseFrontPageNow = True Then 
			If Me.Visible = True Then 
				FrontPageCtrl.FrontPageFileName_Check()
			Else
				CheckFrontPageFileNameOnNextPaint = True
			End If
		End If
		Exit Sub
L0: 
	End Sub
	
	
    ''' <summary>
    ''' Enter in the Express field moves focus to the send button instead of sending.
    ''' </summary>
    Private Sub Express_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Express.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        If KeyCode = System.Windows.Forms.Keys.Enter Then
            SendFaxButton.Focus()
        End If
    End Sub
	
	
	''' <summary>
	''' Index and value changes are routed to the text handler; during initialization all three
	''' handlers do nothing.
	''' </summary>
	Private Sub RateCombo_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RateCombo.SelectedIndexChanged
		If Not IsInitializing Then
			Call RateCombo_TextChanged(RateCombo, New System.EventArgs())
		End If
	End Sub

    Private Sub RateCombo_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RateCombo.SelectedValueChanged
        If Not IsInitializing Then
            Call RateCombo_TextChanged(RateCombo, New System.EventArgs())
        End If
    End Sub

    Private Sub RateCombo_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RateCombo.TextChanged
        If Not IsInitializing Then
            ' The schedule control is shown only for the third rate entry, index 2.
            Scheduled.Visible = (RateCombo.SelectedIndex = 2)
        End If
    End Sub

    ''' <summary>
    ''' The archive is opened from this process only when FaxViewSetFocus returns nonzero. During a
    ''' serial fax run a new minimized instance of the application is started; otherwise the archive
    ''' form is restored from minimized before being shown, because Show alone does not restore it.
    ''' </summary>
    Public Sub Menu_ShowArchive_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_ShowArchive.Click
        Dim IPC As cIPC = WMCom.IPC()

        If IPC.FaxViewSetFocus() <> 0 Then
            If SendFax.ProcessingSerienFax Then
                VB.Shell(Utilities.AppEXEName, AppWinStyle.MinimizedFocus)
            Else
                Call outDebugMsg("Menu_ShowArchive_Click:FaxView.Show()")
                If FaxView.WindowState = System.Windows.Forms.FormWindowState.Minimized Then FaxView.WindowState = System.Windows.Forms.FormWindowState.Normal
                FaxView.Show()
                FaxView.BringToFront()
                FaxView.Activate()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the profile dialog at the blacklist tab; the settings item below opens the options
    ''' dialog instead.
    ''' </summary>
    Public Sub Menu_Goto_PBlacklist_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Goto_PBlacklist.Click
        Profiles.ShowModal("Tab_Blacklist", False)
	End Sub

    Public Sub Menu_Show_Profiles_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Show_Profiles.Click
		Profiles.ShowModal("Tab_Basic", False)
    End Sub

    Public Sub Menu_Show_Settings_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Show_Settings.Click
		Options.ShowDialog()
	End Sub
	
	
	''' <summary>
	''' Preview. Without a front page, slot 0 is shown as is. With a front page, the front page is
	''' generated into a temporary file and put at position 0 of a temporary copy of the document,
	''' or generated alone when there is no document. A non-empty result from generating the front
	''' page cancels the preview.
	''' </summary>
	Public Sub Menu_ShowImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_ShowImage.Click
		Dim TiffFileName1, TiffFileName2 As String
		Dim Change2Low As Integer
		
		If UseFrontPage.CheckState = System.Windows.Forms.CheckState.Checked Then
			' Passes 1 when the resolution label differs from the low-resolution string, otherwise
			' 0.
			If Resolution.Text <> Fax4WinBasics.ResolutionLowString Then 
				Change2Low = 1
			End If
			' Preview with front page that does not yet have a target file name: we provide a temporary name:
			TiffFileName2 = Profile.DefaultDataDir() & "\Temp\" & GetLocalized("Fax4Win.SendFax.PreviewFileName.WithFrontPage", "%1", "%2", "%3")
			If VB.Len(TiffFileName(0).Text) > 0 Then 
				Dim NewFileName As String
				NewFileName = Profile.DefaultDataDir() & "\Temp\" & GetLocalized("Fax4Win.SendFax.PreviewFileName.FrontPage", "%1", "%2", "%3")
				TiffFileName1 = FrontPageCtrl.GenerateFrontPageTiff(NewFileName, Change2Low, False)
				If VB.Len(TiffFileName1) = 0 Then 
					TiffFileName1 = SendFax.FaxPageInsert(TiffFileName(0).Text, NewFileName, 0, TiffFileName2)
					' The temporary front page file is removed once merged; a non-empty result
					' from the merge is error text and is shown.
					Call DeleteFile(NewFileName)
					If VB.Len(TiffFileName1) > 0 Then
                        VB.MsgBox(TiffFileName1, MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxSetForeground, GetLocalized("Fax4Win.SendFax.FaxPageInsertFailed.FrontPageCaption", "%1", "%2", "%3"))
					End If
				Else
					TiffFileName2 = ""
				End If
			Else
				TiffFileName1 = FrontPageCtrl.GenerateFrontPageTiff(TiffFileName2, Change2Low, False)
				If VB.Len(TiffFileName1) > 0 Then
					TiffFileName2 = ""
				End If
			End If
		Else
			TiffFileName2 = TiffFileName(0).Text
		End If
		If VB.Len(TiffFileName2) > 0 Then
			Call Utilities.ShowTiff(TiffFileName2)
		End If
	End Sub
	
	
	
	''' <summary>
	''' Replaces the whole image. Both slots are emptied, with marked files deleted, and the
	''' selected file becomes slot 0 unmarked, so the user's own file is never deleted by this form.
	''' The copy count stored in the TIFF is then reported.
	''' </summary>
	Public Sub Menu_SwapImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_SwapImage.Click
		Dim FileName As String
		Dim ErrCode, Index As Integer
		Dim NumCopies As Short
		
		FileName = Utilities.SelectTiffFile(ErrCode, "", True, 0)
		If ErrCode <> 0 Then 
			Call Utilities.MsgBoxBadTiffFile(ErrCode)
		Else
			If VB.Len(FileName) > 0 Then 
				For Index = 0 To 1
					If DeleteTiffFile(Index).CheckState = System.Windows.Forms.CheckState.Checked Then Call DeleteFile(TiffFileName(Index).Text)
					TiffFileName(Index).Text = ""
					DeleteTiffFile(Index).CheckState = System.Windows.Forms.CheckState.Unchecked
				Next 
				TiffFileName(0).Text = FileName
				CheckCurrTiffFile()
				
				NumCopies = Fax4Win.TiffGetPrinterNumCopies(FileName)
				Utilities.MsgBoxTiffNumCopies(NumCopies)
			End If
		End If
	End Sub
	
	
	Public Sub Menu_FaxImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_FaxImage.Click
	End Sub
	
	
	''' <summary>
	''' The menu index is passed on as the InsertAtEnd argument. Cancelling the file dialog (empty
	''' name) does nothing, even if an error code was set.
	''' </summary>
	Public Sub Menu_FaxPageInsert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_FaxPageInsert.Click
        Dim Index As Short = Menu_FaxPageInsert.GetIndex(eventSender)
		Dim FileName, ErrText As String
		Dim ErrCode As Integer

        FileName = Utilities.SelectTiffFile(ErrCode, "", True, 384)
        If Not String.IsNullOrEmpty(FileName) Then
            If ErrCode <> 0 Then
                Call Utilities.MsgBoxBadTiffFile(ErrCode)
                Exit Sub
            End If
            ErrText = FaxPageInsert(FileName, Index)
            If VB.Len(ErrText) > 0 Then VB.MsgBox(ErrText, MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxSetForeground, GetLocalized("Fax4Win.SendFax.FaxPageInsertFailed.Caption", "%1", "%2", "%3"))
        End If
	End Sub
	
	''' <summary>
	''' Returns empty text on success or the merge's error text. With an existing document, a merged
	''' file is built. On success both old slots are cleared, deleting marked files, and the merged
	''' file takes slot 0 marked for deletion because it is generated. Without a document, the
	''' attachment itself becomes slot 0 unmarked and any stale slot 1 file is removed.
	''' </summary>
	Public Function FaxPageInsert(ByRef AttachFileName As String, ByRef InsertAtEnd As Short) As String
		Dim TiffFileName2, ErrMsg As String
		Dim ErrStatus As Integer
		Dim Index As Short
		
		TiffFileName2 = ""
		ErrMsg = ""
		If ErrStatus <> 0 Then 
			Call Utilities.MsgBoxBadTiffFile(ErrStatus)
		Else
			If VB.Len(TiffFileName(0).Text) > 0 Then 
				ErrMsg = SendFax.FaxPageInsert(TiffFileName(0).Text, AttachFileName, InsertAtEnd, TiffFileName2)
				If VB.Len(ErrMsg) = 0 Then 
					For Index = 0 To 1
						If DeleteTiffFile(Index).CheckState = System.Windows.Forms.CheckState.Checked Then Call DeleteFile(TiffFileName(Index).Text)
						TiffFileName(Index).Text = ""
						DeleteTiffFile(Index).CheckState = System.Windows.Forms.CheckState.Unchecked
					Next 
					TiffFileName(0).Text = TiffFileName2
					DeleteTiffFile(0).CheckState = System.Windows.Forms.CheckState.Checked
					Call CheckCurrTiffFile()
				End If
			Else
				If DeleteTiffFile(1).CheckState = System.Windows.Forms.CheckState.Checked Then
					Call DeleteFile(TiffFileName(1).Text)
					DeleteTiffFile(1).CheckState = System.Windows.Forms.CheckState.Unchecked
				End If
				TiffFileName(1).Text = ""
				
				TiffFileName(0).Text = AttachFileName
				DeleteTiffFile(0).CheckState = System.Windows.Forms.CheckState.Unchecked
				Call CheckCurrTiffFile()
			End If
		End If
		
		FaxPageInsert = ErrMsg
	End Function
	
	
	''' <summary>
	''' Same front page handling as the preview, but the result is handed to the save dialog instead
	''' of the viewer.
	''' </summary>
	Public Sub Menu_SaveImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_SaveImage.Click
		Dim TiffFileName1, TiffFileName2 As String
		Dim Change2Low As Integer
		
		If UseFrontPage.CheckState = System.Windows.Forms.CheckState.Checked Then
			If Resolution.Text <> Fax4WinBasics.ResolutionLowString Then 
				Change2Low = 1
			End If
			' Preview with front page that does not yet have a target file name: we provide a temporary name:
			TiffFileName2 = Profile.DefaultDataDir() & "\Temp\" & GetLocalized("Fax4Win.SendFax.PreviewFileName.WithFrontPage", "%1", "%2", "%3")
			If VB.Len(TiffFileName(0).Text) > 0 Then 
				Dim NewFileName As String
				NewFileName = Profile.DefaultDataDir() & "\Temp\" & GetLocalized("Fax4Win.SendFax.PreviewFileName.FrontPage", "%1", "%2", "%3")
				TiffFileName1 = FrontPageCtrl.GenerateFrontPageTiff(NewFileName, Change2Low, False)
				If VB.Len(TiffFileName1) = 0 Then 
					TiffFileName1 = SendFax.FaxPageInsert(TiffFileName(0).Text, NewFileName, 0, TiffFileName2)
					Call DeleteFile(NewFileName)
					If VB.Len(TiffFileName1) > 0 Then
                        VB.MsgBox(TiffFileName1, MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxSetForeground, GetLocalized("Fax4Win.SendFax.FaxPageInsertFailed.FrontPageCaption", "%1", "%2", "%3"))
					End If
				Else
					TiffFileName2 = ""
				End If
			Else
				TiffFileName1 = FrontPageCtrl.GenerateFrontPageTiff(TiffFileName2, Change2Low, False)
				If VB.Len(TiffFileName1) > 0 Then
					TiffFileName2 = ""
				End If
			End If
		Else
			TiffFileName2 = TiffFileName(0).Text
		End If
		If VB.Len(TiffFileName2) > 0 Then
			Call Utilities.SaveTiffFile(TiffFileName2, "")
		End If
	End Sub
	
	
    ''' <summary>
    ''' Finishes the job: checks the front page file and the mandatory billing code, and asks for a
    ''' job comment when there are several recipients. If the send succeeds, the process exits when
    ''' the archive form is missing, disposed or hidden; otherwise only this form closes. Because
    ''' errors resume, the job still goes ahead if an earlier step fails. While the form is hidden,
    ''' send error text is not shown and the form closes as on success.
    ''' </summary>
    Public Sub Menu_JobFinished_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_JobFinished.Click
        On Error Resume Next

        If FrontPageCtrl.Visible Then
            If Not FrontPageCtrl.FrontPageFileName_Check() Then
                Exit Sub
            End If
        End If

        If Profile.UseBillingCode("") <> 0 And Profile.MandatoryBillingCode("") <> 0 And BillingCode.Text.Trim() = "" Then
            MessageBox.Show(Me, GetLocalized("Fax4Win.SendFax.JobBillingCodeMissing.Msg", "%1", "%2", "%3"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            BillingCode.Focus()

        Else
            ' Every billing code entered, empty included, is added to the history before sending.
            Profile.SetBillingCodeHistory(BillingCode.Text, "")

            If Len(JobComment.Text) = 0 And RecipientList.Items.Count > 1 Then
                ' Answering Yes returns to the comment field without sending; No sends without a
                ' comment.
                If MsgBox(GetLocalized("Fax4Win.SendFax.JobCommentMissing.Msg", "%1", "%2", "%3"), MsgBoxStyle.Information Or MsgBoxStyle.YesNo Or MsgBoxStyle.MsgBoxSetForeground, GetLocalized("Fax4Win.SendFax.JobCommentMissing.Caption", "%1", "%2", "%3")) = MsgBoxResult.Yes Then
                    JobComment.Focus()
                    Exit Sub
                End If
            End If

            Dim UseBufferFalse As Boolean = False
            Dim ErrText As String = Trim(Send_Job(UseBufferFalse))
            If Len(ErrText) > 0 And Me.Visible Then
                MsgBox(ErrText, MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxSetForeground, GetLocalized("Fax4Win.SendFax.SendJobFailed.Caption", "%1", "%2", "%3"))
            Else
                If IsNothing(myFaxView) Then Environment.Exit(0)
                If myFaxView.IsDisposed Then Environment.Exit(0)
                If Not myFaxView.Visible Then Environment.Exit(0)
                Me.Close()
            End If
        End If
    End Sub
End Class
