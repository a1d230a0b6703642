' Builds a fax job from the form's inputs and submits it, and keeps the recipient list view and
' its selection counter in step with user actions. Send_Job checks the fax image, then the
' license, then the recipients, in that order. It writes the recipient list to a temporary
' distribution file and can render and prepend a front page. It then creates the job and either
' registers it as a draft or hands it to transmission, and every exit passes through the Ende
' label, which removes temporary files and restores the wait cursor and message timer. The mouse
' and keyboard handlers share the anchor ListViewStart(1) and focus ListViewFocus(1) to keep the
' RecipientMarked count matching what is selected.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class cSendFaxForm
	Inherits System.Windows.Forms.Form

	'-----------------------------------------------------------------------
	'
	'           Aufbereiten der Eingaben und Job anlegen
	'           war mal eine Subroutine von cmdSendButton_Click
	'
	'-----------------------------------------------------------------------
    Public Function Send_Job(ByRef Silent As Boolean) As String
        ' Silent....... Keine Rückfragen bei Eingabefehler aufbauen
        Dim Job As JobParameter
        Dim rc As Integer
        Dim ISOScheduled As String
        Dim DateiName As String
        Dim BadFileReason As Integer

        ' Stays empty unless a front page is rendered, so the cleanup at Ende deletes a file only
        ' when one was named here.
        Dim FrontPageTiffDefaultFileName As String = ""

        ' Becomes the return value: empty when the job was created, a single space for a failure
        ' without message text, any other text is the failure message.
        Dim DidItFail As String = ""
        Dim DidItFail0 As String
        Dim Überschrift As String
        Dim Helper1, Helper2 As String
        Dim AoIddiff As Short
        Dim IdealRes As Integer
        Dim FrontPagePath As String

        ' Runs again only after the user agreed to swap in another image, so the new file is
        ' checked from the start; a visible front page control skips the image checks entirely.
        While True
            DidItFail0 = ""
            DidItFail = ""
            Job.OnHold = 1
            Helper1 = ""
            Helper2 = ""

            If FrontPageCtrl.Visible Then
                Exit While
            End If

            If Len(TiffFileName(0).Text) = 0 Then
                DidItFail0 = Localized.GetLocalized("Fax4Win.SendFax.SendJobFailed.Msg.FaxFileError.Reason_NoFaxFileGiven", "%1", "%2", "%3")
            Else
                With TiffFileName(0)
                    ' A FileExists result of 0 counts as missing; the path is split so the message
                    ' can name folder and file separately.
                    If FileExists(.Text) = 0 Then
                        SplitFilePath(TiffFileName(0).Text, Helper2, Helper1)
                        DidItFail0 = Localized.GetLocalized("Fax4Win.SendFax.SendJobFailed.Msg.FaxFileError.Reason_FileNotFound", Helper1, Helper2, "%3")
                    End If
                End With
            End If

            If Len(DidItFail0) > 0 Then
                DidItFail = DidItFail0
                If Not Silent Then
                    Überschrift = Localized.GetLocalized("Fax4Win.SendFax.SendJobFailed.Msg.FaxFileError.Msg", DidItFail0, "%2", "%3")
                    ' Yes swaps the image and loops to recheck it; No or Cancel ends the send with
                    ' the failure text already held in DidItFail.
                    If MsgBox(Überschrift, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, Localized.GetLocalized("Fax4Win.SendFax.SendJobFailed.Caption", "%1", "%2", "%3")) = MsgBoxResult.Yes Then
                        Menu_SwapImage_Click(Menu_SwapImage, New System.EventArgs())
                    Else
                        GoTo Ende
                    End If
                Else
                    GoTo Ende
                End If
            Else
                ' A nonzero reason code marks an unusable TIFF and is turned into text by
                ' BadTiffFileMessage; zero accepts the file and leaves the loop.
                BadFileReason = TiffQuickInfo3(TiffFileName(0).Text)
                If BadFileReason Then
                    DidItFail0 = BadTiffFileMessage(BadFileReason)
                    DidItFail = DidItFail0
                    If Not Silent Then
                        Überschrift = Localized.GetLocalized("Fax4Win.SendFax.SendJobFailed.Msg.FaxFileError.Msg", DidItFail0, "%2", "%3")
                        If MsgBox(Überschrift, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, Localized.GetLocalized("Fax4Win.SendFax.SendJobFailed.Caption", "%1", "%2", "%3")) = MsgBoxResult.Yes Then
                            Menu_SwapImage_Click(Menu_SwapImage, New System.EventArgs())
                            ' A file that is still bad after the swap ends the send with the
                            ' earlier reason; a good one goes to the next pass, which checks it
                            ' again.
                            If TiffQuickInfo3(TiffFileName(0).Text) Then
                                GoTo Ende
                            End If
                        Else
                            GoTo Ende
                        End If
                    Else
                        GoTo Ende
                    End If
                Else
                    Exit While
                End If
            End If
        End While

        ' In quiet processing a missing license is only written to the event log under 40 and does
        ' not stop the send.
        If Profiles.IsLicenseMissing(True) Then
            DidItFail0 = Localized.GetLocalized("Fax4Win.SendFax.SendJobFailed.Msg.LicenseMissing.Fact", "%1", "%2", "%3")
        Else
            DidItFail0 = ""
        End If

        If QuietProcessing And Len(DidItFail0) > 0 Then
            ErrorLogEvent(40, DidItFail0)
            DidItFail0 = ""
        End If

        ' Drafts skip the license check; for other jobs a nonzero ValidateLicenseText result is
        ' handled as an invalid license.
        If OnHold.CheckState Then
            'Ist ein Entwurf oder ein zu ersteller Job, erst bei Abschicken wird die Lizenz geprüft
            'Berechtigung für Absendung überprüfen
        ElseIf ValidateLicenseText(Profile.LicenseSigned("")) Then
            ' Without user interaction the job is turned into a draft and processing continues.
            If QuietProcessing Then
                'Es wird ein Entwurf erzeugt
                OnHold.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                If Silent Then
                    ' Silent callers get the save-as-draft text back without any dialog.
                    DidItFail = Localized.GetLocalized("Fax4Win.SendFax.SendJobFailed.Msg.LicenseMissing.SaveAsDraft", "%1", "%2", "%3")
                    GoTo Ende
                Else
                    ' The message variant depends on whether the profile has a CSID set.
                    If Len(Profile.CSID("")) Then
                        Überschrift = Localized.GetLocalized("Fax4Win.SendFax.SendJobFailed.Msg.LicenseMissing.Msg", "%1", "%2", "%3")
                    Else
                        Überschrift = Localized.GetLocalized("Fax4Win.SendFax.SendJobFailed.Msg.LicenseMissing.Msg_csid", "%1", "%2", "%3")
                    End If
                    rc = MsgBox(Überschrift, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxSetForeground, Localized.GetLocalized("Fax4Win.SendFax.SendJobFailed.Caption", "%1", "%2", "%3"))
                    ' 6 is the Yes result and opens the profile on its basic tab. Every branch
                    ' here ends the method without creating a job; the result is a single space
                    ' unless the license checks out after the dialog, in which case it stays
                    ' empty.
                    If 6 = rc Then
                        ' wieder ins Profil, Lizenzen reparieren / kaufen
                        Profiles.ShowModal("Tab_Basic", True)
                        If ValidateLicenseText(Profile.LicenseSigned("")) Then
                            DidItFail = " "
                        End If
                        GoTo Ende
                    Else
                        DidItFail = " "
                        GoTo Ende
                    End If
                End If
            End If
        End If

        ' Runs until a recipient list is ready; it only goes round again after AddManual_Click,
        ' whose new entry the next pass finds in RecipientList.
        Do While True
            If FrontPageCtrl.Visible Then
                ' The front page receiver replaces any entries in the recipient list and its hash
                ' list, so the job goes to that one number.
                If Len(FrontPageCtrl.GetReceiverFax) > 0 Then
                    ' Beautify returns an empty string for a number it cannot normalise, which
                    ' counts as invalid.
                    Helper1 = Beautify(FrontPageCtrl.GetReceiverFax, False, False, False)
                    If Len(Helper1) > 0 Then
                        'Gültige Fax Nummer im Empfangsnumernfild
                        RecipientList.Items.Clear()
                        rHashList.Clear()
                        If UsePersonalBlackList.CheckState = System.Windows.Forms.CheckState.Checked Then
                            ' Or does not short-circuit, so the number is always looked up; a
                            ' blacklist that is not OK blocks the send just like a listed number.
                            If Not Profiles.TabProfileBlackList.BlackListIsOK Or CallNumberIsBlackListed(Helper1) Then
                                DidItFail = Localized.GetLocalized("Fax4Win.SendFax.SendJobFailed.Msg.RecipientInBlackList", "%1", "%2", "%3")
                                FrontPageCtrl.Focus()
                                GoTo Ende
                            End If
                        End If
                        Call RecipientList_Add(Helper1, FrontPageCtrl.GetReceiverComment, False)
                        Exit Do
                    Else
                        ' In quiet processing an invalid number is still queued under "0000" with
                        ' the raw entry kept in the comment, e.g. number "abc" and comment "Sales"
                        ' give the comment "abc,Sales".
                        If QuietProcessing Then
                            RecipientList.Items.Clear()
                            rHashList.Clear()
                            Helper1 = FrontPageCtrl.GetReceiverComment
                            If Len(Helper1) > 0 Then
                                Helper1 = FrontPageCtrl.GetReceiverFax & "," & Helper1
                            Else
                                Helper1 = FrontPageCtrl.GetReceiverFax
                            End If
                            Call RecipientList_Add("0000", Helper1, False)
                            Exit Do
                        Else
                            DidItFail = Localized.GetLocalized("Fax4Win.SendFax.SendJobFailed.Msg.FaxNumberInvalid", "%1", "%2", "%3")
                            GoTo Ende
                        End If
                    End If
                Else
                    DidItFail = Localized.GetLocalized("Fax4Win.SendFax.SendJobFailed.Msg.FaxNumberMissing", "%1", "%2", "%3")
                    GoTo Ende
                End If
            Else
                ' Only an empty list needs work here; a filled list is used as it stands.
                If RecipientList.Items.Count = 0 Then
                    If QuietProcessing Then
                        ' Quiet processing never fails here: a personally blacklisted number is
                        ' queued under "0001" with number and comment as text, a usable one is
                        ' added manually and the loop rechecks, and an empty one is queued as
                        ' "0000". And evaluates CallNumberIsBlackListed even when the personal
                        ' blacklist is off.
                        Helper2 = Beautify(CallNumber.Text, False, False, False)
                        If Len(Helper2) > 0 Then
                            If UsePersonalBlackList.CheckState = System.Windows.Forms.CheckState.Checked And CallNumberIsBlackListed(Helper2) Then
                                Call RecipientList_Add("0001", CallNumber.Text & ", " & CallNumberComment.Text, False)
                                Exit Do
                            Else
                                AddManual_Click(AddManual, New System.EventArgs())
                                'Zurück zur entsprechenden Stelle
                            End If
                        Else
                            'Leere Eingabe
                            Call RecipientList_Add("0000", "", False)
                            Exit Do
                        End If
                    Else
                        ' A usable, not blacklisted typed number is added and the loop retries;
                        ' otherwise the more specific message replaces the common prefix and the
                        ' send ends.
                        DidItFail0 = Localized.GetLocalized("Fax4Win.SendFax.SendJobFailed.Msg.RecipientListEmpty.CommonPrefix", "%1", "%2", "%3")
                        If Len(CallNumber.Text) > 0 Then
                            Helper1 = Beautify(CallNumber.Text, False, False, False)
                            If Len(Helper1) > 0 And (UsePersonalBlackList.CheckState = System.Windows.Forms.CheckState.Unchecked Or Not CallNumberIsBlackListed(Helper1)) Then
                                AddManual_Click(AddManual, New System.EventArgs())
                            Else
                                DidItFail0 = Localized.GetLocalized("Fax4Win.SendFax.SendJobFailed.Msg.RecipientListEmpty.AddTypedNumber", "%1", "%2", "%3")
                                DidItFail = DidItFail0
                                Cursor = System.Windows.Forms.Cursors.Default
                                GoTo Ende
                            End If
                        Else
                            ' With nothing typed, the hint about loaded numbers is given only when
                            ' the distribution file list has entries; otherwise just the common
                            ' prefix is returned.
                            If DistriFromFile.GetFileList.Items.Count > 0 Then
                                DidItFail0 = Localized.GetLocalized("Fax4Win.SendFax.SendJobFailed.Msg.RecipientListEmpty.AddLoadedNumber", "%1", "%2", "%3")
                            End If
                            DidItFail = DidItFail0
                            Cursor = System.Windows.Forms.Cursors.Default
                            GoTo Ende
                        End If
                    End If
                Else
                    Exit Do
                End If
            End If
        Loop

        'Zeitpunkt und Rate speichern
        Select Case RateCombo.SelectedIndex
            ' Index 0 stores 0 and index 1 stores -1; index 2 builds a "yyyy-MM-dd-HH.mm.00"
            ' string from the picker; any other index leaves TimeScheduled unchanged.
            Case 0
                Job.TimeScheduled = 0
            Case 1
                Job.TimeScheduled = -1
            Case 2
                ISOScheduled = Scheduled.Value.Year & "-" & VB6.Format(Scheduled.Value.Month, "00") & "-" & VB6.Format(Scheduled.Value.Day, "00") & "-" & VB6.Format(Scheduled.Value.Hour, "00") & "." & VB6.Format(Scheduled.Value.Minute, "00") & ".00"
                ' A time in the past rejects the job and shows the formatted time; the converter
                ' receives the string with a trailing Chr(0).
                If Scheduled.Value < Now Then
                    DidItFail = Localized.GetLocalized("Fax4Win.SendFax.Error.InvalidExecutionTime", ISOScheduled, "%2", "%3")
                    GoTo Ende
                Else
                    Job.TimeScheduled = isoTime2time_t(ISOScheduled & Chr(0))
                End If
        End Select

        'leeres JobId Feld
        JobId.Text = ""

        ' The super job id travels wrapped in tabs, or as a lone tab when empty, into the
        ' distribution file written below.
        If Len(SuperJobId.Text) > 0 Then
            Helper2 = vbTab & SuperJobId.Text & vbTab
        Else
            Helper2 = vbTab
        End If

        'Adressatenliste entsprechend dem PopUp Menue
        Me.UseWaitCursor = True
        DateiName = ""
        ' Writes the recipients to a file and returns its name; an empty name means the write
        ' failed.
        DateiName = ListView2File(RecipientList.Handle.ToInt32, DateiName, 0, Helper2, 0, 1)
        If Len(DateiName) = 0 Then
            DidItFail = Localized.GetLocalized("Fax4Win.SendFax.SendJobFailed.Msg.SaveRecipientsFailed", "%1", "%2", "%3")
            GoTo Ende
        End If

        'Parameter zum Job hinzufügen
        Job.Priority = 1 + 4 * Express.CheckState
        Job.UseBlackList = UseBlackList.CheckState
        Job.UsePersonalBlackList = UsePersonalBlackList.CheckState
        ' These StrClone buffers are handed to CreateJob and released with DeleteArray once the
        ' job exists.
        Job.cDistributionFileName = StrClone(DateiName, -1)
        Job.cComment = StrClone(JobComment.Text, -1)
        ' A billing code is passed only when the profile setting is exactly 1; otherwise the field
        ' holds 0.
        If Profile.UseBillingCode("") = 1 Then
            Job.cBillingCode = StrClone(BillingCode.Text, -1)
        Else
            Job.cBillingCode = 0
        End If

        'Deckblatt entsprechend anfügen
        If FrontPageCtrl.Visible Then
            ' The front page is rendered to a fixed temporary name; IdealRes becomes 1 for high
            ' resolution and otherwise keeps its initial 0.
            FrontPageTiffDefaultFileName = Profile.DefaultDataDir & "\Temp\" & "Deckblatt.tif"
            If Resolution.Text = ResolutionHighString Then
                IdealRes = 1
            End If
            DidItFail = FrontPageCtrl.GenerateFrontPageTiff(FrontPageTiffDefaultFileName, IdealRes, QuietProcessing)
            ' In quiet processing the renderer's text is wrapped into a localized message;
            ' interactively the result is a single space.
            If Len(DidItFail) > 0 Then
                If QuietProcessing Then
                    DidItFail = Localized.GetLocalized("Fax4Win.SendFax.SendJobFailed.Msg.RenderingFrontPageFailed", DidItFail, "%2", "%3")
                Else
                    DidItFail = " "
                End If
                Cursor = System.Windows.Forms.Cursors.Default
                GoTo Ende
            Else
                AoIddiff = 0
                ' FaxPageInsert returns error text, so an empty result means the front page was
                ' prepended to the fax image.
                FrontPagePath = FaxPageInsert(FrontPageTiffDefaultFileName, AoIddiff)
                If Len(FrontPagePath) > 0 Then
                    ' Abbruchnachricht weitergeben
                    FrontPagePath = Localized.GetLocalized("Fax4Win.SendFax.SendJobFailed.Msg.PrependingFrontPageFailed", FrontPagePath, "%2", "%3")
                    Cursor = System.Windows.Forms.Cursors.Default
                    DidItFail = FrontPagePath
                    GoTo Ende
                End If
                ' Keeps DidItFail empty on success, since FrontPagePath is empty here.
                DidItFail = FrontPagePath
            End If
        End If

        Job.cTiffFileName = StrClone(TiffFileName(0).Text, -1)
        ' Job creation errors go to the event log in quiet processing and to a message box
        ' otherwise.
        If QuietProcessing Then
            JobId.Text = CreateJob(Job, AddressOf cErrorLogEvent)
        Else
            JobId.Text = CreateJob(Job, AddressOf cErrorMsgBox)
        End If

        'Zwischendatei nicht länger benötigt
        DeleteFile(DateiName)
        ' Every buffer set on Job is released, including the billing code when it was set to 0.
        DeleteArray(Job.cDistributionFileName)
        DeleteArray(Job.cTiffFileName)
        DeleteArray(Job.cComment)
        DeleteArray(Job.cBillingCode)
        ProcessingSerienFax = False

        ' The message timer switched off here is switched on again at Ende on every path.
        If FaxView.ProcessingCommandLine Then
            Application.DoEvents()

            ' Verhindern das für jeden sichtbaren Eintrag auch ein Thread eröffnet wird
            IPC.setMessageTimeroff()
            rc = IPC.FaxViewJobListSorted(False, 0) ' {wm} hat die GUI aktualisiert und die Seite gezählt
        End If

        'Bei Entwurf nur lokal berücksichtigen
        If OnHold.CheckState = System.Windows.Forms.CheckState.Checked Then
            ' A draft is only shown locally: an open viewer is told about it only while it shows
            ' drafts; without a viewer, and outside command-line processing, the draft is loaded
            ' into the job list and the viewer opened.
            If FaxViewHWND() Then
                If ShowingDraftsBox() Then
                    rc = IPC.FaxViewNewJob(JobId.Text, FaxViewHWND()) 'Hinzufügen nur, wenn entsprechendes Fenster sichtbar
                End If
            Else
                If Not FaxView.ProcessingCommandLine Then
                    rc = GetDraftJob(JobId.Text, AddressOf JobListUtils.AddJob)
                    FaxView.Show()
                End If
            End If
        Else
            ' Results 0 and -2 are not reported as transmission failures; afterwards the outbox
            ' view is updated the same way as drafts.
            rc = IPC.XmitTransmit(JobId.Text, 0)
            If rc <> 0 And rc <> -2 Then
                MsgBoxFailedXmitIPC(False)
            End If
            If FaxViewHWND() Then
                If ShowingOutBox() Then
                    rc = IPC.FaxViewNewJob((JobId.Text), 0)
                End If
            Else
                If Not FaxView.ProcessingCommandLine Then
                    rc = GetRunningJob(JobId.Text, AddressOf JobListUtils.AddJob)
                    FaxView.Show()
                End If
            End If
        End If

Ende:
        ' Runs on every exit after the front page name was set, so a rendered front page is
        ' removed even when the send failed later.
        If Len(FrontPageTiffDefaultFileName) > 0 Then
            DeleteFile(FrontPageTiffDefaultFileName)
        End If

        Try
            ' Once sent, an image path that contains the temp folder is deleted; after a failed
            ' send it stays for the retry. Delete errors are ignored so cleanup never changes the
            ' result.
            If Len(DidItFail) = 0 AndAlso TiffFileName(0).Text.IndexOf(System.IO.Path.GetTempPath(), 0, TiffFileName(0).Text.Length, System.StringComparison.OrdinalIgnoreCase) > -1 Then
                System.IO.File.Delete(TiffFileName(0).Text)
            End If
        Catch ex As Exception

        End Try
        ' Cursor and message timer are restored on every path, including exits taken before the
        ' timer was switched off.
        Me.UseWaitCursor = False
        IPC.setMessageTimerOn()
        Send_Job = DidItFail
    End Function
    Private Sub SendFaxButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SendFaxButton.Click
        ' Disabling the button during the send keeps a second click from starting another send
        ' before it finishes.
        SendFaxButton.Enabled = False
        RateCombo.Focus()
        Menu_JobFinished_Click(Menu_JobFinished, New System.EventArgs())
        SendFaxButton.Enabled = True
    End Sub
    Public Sub Menu_CancelJob_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_CancelJob.Click
        ' The form is closed first, then the serial fax flag is cleared.
        Me.Close()
        ProcessingSerienFax = False
    End Sub
    Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        ' Set before the shared cancel path so later code can tell the button from the menu entry.
        CancelButton_Clicked = True
        Menu_CancelJob_Click(Menu_CancelJob, New System.EventArgs())
    End Sub
    Public Sub Menu_LoadDistribution_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_LoadDistribution.Click
        Dim ComboSelect As Integer
        Dim ReceiverFax As String = ""
        Dim ReceiverComment As String = ""

        ' With a front page, the loaded entries are copied by index into the front page receiver
        ' list until FileListGet returns False.
        DistriFromFile.LoadDistribution()
        If FrontPageCtrl.Visible Then
            ComboSelect = 0
            FrontPageCtrl.ReceiverFax_ClearList()
            Do While DistriFromFile.FileListGet(ComboSelect, ReceiverFax, ReceiverComment)
                FrontPageCtrl.ReceiverFax_Add(ReceiverFax, ReceiverComment)
                ComboSelect = ComboSelect + 1
            Loop
        End If
    End Sub
    Public Sub Menu_SaveDistribution_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_SaveDistribution.Click
        Dim Helper1, Helper2 As String
        Dim ProfileKey As String

        Helper2 = ""
        Helper1 = ""
        ' The dialog starts in the typed distribution file's folder, else the last loaded file's,
        ' else the profile's distribution folder, else AppPath.
        If Len(DistributionFileName.Text) > 0 Then
            SplitFilePath(DistributionFileName.Text, Helper2, Helper1)
        ElseIf Len(DistriFromFile.LoadedFileName()) > 0 Then
            SplitFilePath(DistriFromFile.LoadedFileName(), Helper2, Helper1)
        Else
            Helper1 = ""
            ProfileKey = ""
            Helper2 = Profile.DistriListDir(ProfileKey)
            If Len(Helper2) = 0 Then
                Helper2 = AppPath
            End If
        End If

        'Dialog mit: Speichern, DateiTyp Format und sonst wie von Registry
        ProfileKey = Localized.GetLocalized("Fax4Win.SendFax.SaveRecipientList.SelectFileCaption", "%1", "%2", "%3")
        ' An empty name means the dialog was cancelled; otherwise the list is written comma
        ' separated to the chosen file.
        Helper1 = SelectDistributionFile(ProfileKey, Helper2, Helper1, "", 3, False, False)
        If Len(Helper1) = 0 Then Exit Sub
        'Speichern in Datei
        ListView2File(RecipientList.Handle.ToInt32, Helper1, 1, ",", 0, 0)
    End Sub
    Private Sub SaveRecipientList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SaveRecipientList.Click
        Menu_SaveDistribution_Click(Menu_SaveDistribution, New System.EventArgs())
    End Sub
    Public Sub CheckCurrTiffFile()
        'Testen ob in der neu gesetzten Datei die Parameter richtig sind, KEIN Fehler zulässig
        Dim PageCnt As Integer
        Dim optimalRes As Integer
        Dim vulgo As String

        vulgo = TiffFileName(0).Text
        ' Page count and optimal resolution are returned through the arguments; a page count of 0
        ' or less falls back to 0 pages and high resolution.
        TiffQuickInfo2(vulgo, PageCnt, optimalRes, True)
        If PageCnt > 0 Then
            ' PageCount & Resolution OK
            PageCount.Text = VB6.Format(PageCnt, "0")
            ' A value of 1 means high resolution; menu item _0 is checked together with high and
            ' item _1 with low.
            If optimalRes = 1 Then
                Resolution.Text = ResolutionHighString
                _Menu_PopUp_Resolution_Change2Low_0.Checked = True
                _Menu_PopUp_Resolution_Change2Low_1.Checked = False
            Else
                Resolution.Text = ResolutionLowString
                _Menu_PopUp_Resolution_Change2Low_0.Checked = False
                _Menu_PopUp_Resolution_Change2Low_1.Checked = True
            End If
        Else
            ' Quick & Dirty Fallback
            PageCount.Text = "0"
            Resolution.Text = ResolutionHighString
            _Menu_PopUp_Resolution_Change2Low_0.Checked = True
            _Menu_PopUp_Resolution_Change2Low_1.Checked = False
        End If
    End Sub


    Private Sub RecipientList_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles RecipientList.MouseUp
        ' Dividing by &H100000 turns MouseButtons into VB6 codes (left 1, right 2, middle 4);
        ' dividing ModifierKeys by &H10000 gives Shift 1, Ctrl 2, Alt 4, summed.
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        ' The popup opens only over an item; X is shifted by the list's left edge, Y is used as
        ' given.
        If Button = VB6.MouseButtonConstants.RightButton And hitListItemIndex(RecipientList, Y) >= 0 Then
            'Popup bei Fokus
            PopUp_RecipientList.Show(RecipientList, eventArgs.Location.X + RecipientList.Bounds.X, eventArgs.Location.Y)
        End If
    End Sub
    Private Sub RecipientList_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles RecipientList.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim ZeilenVersatz As Short
        Dim i As Integer

        ' Any runtime error skips straight to the end of the handler.
        On Error GoTo Ende
        ' Only Ctrl alone with A selects all; KeyCode then serves as a flag, where 0 means the
        ' counter needs no further update.
        If KeyCode = System.Windows.Forms.Keys.A And Shift = 2 Then
            '^a  Alle markieren
            For i = 0 To RecipientList.Items.Count - 1
                RecipientList.Items.Item(i).Selected = True
            Next
            RecipientMarked.Text = Str(RecipientList.Items.Count)
            KeyCode = 0

        ElseIf RecipientList.FocusedItem Is Nothing Then
            KeyCode = 0

        ElseIf KeyCode = System.Windows.Forms.Keys.Delete Then
            Menu_PopUp_DropRecipient_Click(Menu_PopUp_DropRecipient, New System.EventArgs())
            KeyCode = 0

        ElseIf Shift >= 2 Then
            KeyCode = 0

        ElseIf KeyCode = System.Windows.Forms.Keys.Up Then
            ' Arrows at the first or last item are ignored; otherwise ZeilenVersatz gives the item
            ' focus will move to, because KeyDown comes before the list moves.
            If RecipientList.FocusedItem.Index = 0 Then
                KeyCode = 0
            Else
                ZeilenVersatz = -1
            End If

        ElseIf KeyCode = System.Windows.Forms.Keys.Down Then
            If RecipientList.FocusedItem.Index = RecipientList.Items.Count - 1 Then
                KeyCode = 0
            Else
                ZeilenVersatz = 1
            End If

        Else
            KeyCode = 0
        End If

        If KeyCode Then
            ' With Shift the count spans anchor to new focus, e.g. anchor 1 and Shift+Down from
            ' index 3 give focus 4 and count |4-1|+1 = 4; a plain arrow makes the new item the
            ' anchor with count 1.
            ListViewFocus(1) = RecipientList.Items.Item(RecipientList.FocusedItem.Index + ZeilenVersatz)
            If Shift = 0 Then
                RecipientMarked.Text = 1
                ListViewStart(1) = ListViewFocus(1)
            Else
                If ListViewStart(1) Is Nothing Then
                    ListViewStart(1) = RecipientList.Items.Item(0)
                End If
                RecipientMarked.Text = Math.Abs(ListViewFocus(1).Index - ListViewStart(1).Index) + 1
            End If
        End If
Ende:
    End Sub
    Private Sub RecipientList_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles RecipientList.MouseDown
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        Dim ItemIndex As Integer
        Dim i As Integer

        ItemIndex = hitListItemIndex(RecipientList, Y)
        ' Only no button or the left button changes the selection counter.
        If Button <= 1 Then
            If ItemIndex < 0 Then
                ' A click beside the items clears the count unless a modifier is held, and removes
                ' the focus.
                If Shift = 0 Then
                    RecipientMarked.Text = 0
                End If
                If RecipientList.FocusedItem Is Nothing = False Then
                    RecipientList.FocusedItem = Nothing
                End If
            Else
                ListViewFocus(1) = RecipientList.Items.Item(ItemIndex)
                If Shift = 0 Then
                    ListViewStart(1) = ListViewFocus(1)
                    RecipientMarked.Text = 1
                ElseIf Shift = 1 Then
                    If ListViewStart(1) Is Nothing Then
                        ListViewStart(1) = RecipientList.Items.Item(0)
                    End If
                    RecipientMarked.Text = Math.Abs(ListViewFocus(1).Index - ListViewStart(1).Index) + 1
                Else
                    ' The selection state is read before the list applies the click, so Ctrl-click
                    ' toggles: with count 3, Ctrl-clicking a selected item gives 2. Other
                    ' combinations, such as Ctrl+Shift (3), only count items not yet selected.
                    i = Val(RecipientMarked.Text)
                    If Shift = 2 Then
                        ListViewStart(1) = ListViewFocus(1)
                        If RecipientList.Items.Item(ItemIndex).Selected Then
                            i = i - 1
                        Else
                            i = i + 1
                        End If
                    Else
                        If RecipientList.Items.Item(ItemIndex).Selected = False Then
                            i = i + 1
                        End If
                    End If
                    RecipientMarked.Text = i
                End If
            End If
        End If
    End Sub

    Private Sub RecipientList_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RecipientList.DoubleClick
        ' The focused entry's number and comment, from sub item 1, are copied into the input
        ' fields.
        If RecipientList.FocusedItem Is Nothing = False Then
            ' Item Nr.
            CallNumber.Text = RecipientList.FocusedItem.Text
            ' Item Comment
            CallNumberComment.Text = RecipientList.FocusedItem.SubItems.Item(1).Text
        End If
    End Sub
    Private Sub RecipientList_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles RecipientList.ColumnClick
        ' The anchor moves to the focused item before sorting, since sorting changes item
        ' positions.
        ListViewStart(1) = ListViewFocus(1)
        SortListView(RecipientList, eventArgs.Column, True)
    End Sub
    Private Sub RecipientList_BeforeLabelEdit(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.LabelEditEventArgs) Handles RecipientList.BeforeLabelEdit
        Dim Cancel As Boolean = eventArgs.CancelEdit
    End Sub
    Private Sub RecipientList_AfterLabelEdit(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.LabelEditEventArgs) Handles RecipientList.AfterLabelEdit
        Dim Cancel As Boolean = eventArgs.CancelEdit
        Dim NewText As String = eventArgs.Label
        Dim NeuAnrufliste As String

        ' Trim treats Nothing as an empty string, so an edit with no label text is ignored.
        If Trim(NewText) <> "" Then
            NeuAnrufliste = Beautify(NewText, False, False, False)
            If Len(NeuAnrufliste) = 0 Then
                ' A number Beautify cannot normalise is rejected and the edit is cancelled.
                MsgBox(Localized.GetLocalized("Fax4Win.SendFax.FaxNumberInvalid.Msg_Format", "%1", "%2", "%3"), MsgBoxStyle.MsgBoxSetForeground + MsgBoxStyle.Information, Localized.GetLocalized("Fax4Win.SendFax.FaxNumberInvalid.Caption_Edit", "%1", "%2", "%3"))
                eventArgs.CancelEdit = True
            Else
                NewText = NeuAnrufliste
                ' The item's Name, its key for keyed lookups in Items, becomes "K" plus the
                ' normalised number.
                RecipientList.FocusedItem.Name = "K" & NewText
            End If
        End If
    End Sub
End Class
