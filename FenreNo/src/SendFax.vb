' Builds and sends fax jobs through the shared SendFaxForm dialog, from a GUI start, a
' caller-supplied TIFF and recipient array, or named options. A job is normally started by
' SendFaxForm_NewJob or NewFaxJob, which reset the form with SetOption("NextJob") and then hand a
' command line to ProcessCommandline. FinishJob then either shows the form to the user or sends
' the job at once. The module-level flags QuietProcessing and ProcessingSerienFax are cleared at
' each new job, set by options, and read by FinishJob and SetOption to choose between message
' boxes and logged or silent errors.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Module SendFax
    ''' <summary>
    ''' Indexes into the form's TiffFileName and DeleteTiffFile control arrays: slot 0 holds the
    ''' main document, slot 1 a second TIFF that DELETETIFFFILE treats as the attachment.
    ''' </summary>
    Public Const Distribution As Int16 = 0
    Public Const ReportIndex As Int16 = 1

    ''' <summary>
    ''' Priority values, ordered night below day below express.
    ''' </summary>
    Public Const PrioNightFax As Int16 = 1
    Public Const PrioDayFax As Int16 = 3
    Public Const PrioExpressFax As Int16 = 5

    ''' <summary>
    ''' Set back to False by the NextJob option of SetOption whenever a job is reset.
    ''' </summary>
    Public SendFaxFormPaintPrepared As Boolean
    Public SendFaxFormInPreparation As Boolean

    ''' <summary>
    ''' ProcessingSerienFax is set by the SERIENFAX option and changes FinishJob's captions and
    ''' error handling. QuietProcessing is set by QUIET, or by NextJob during command-line
    ''' processing; when True, errors are logged or collected instead of being shown.
    ''' </summary>
    Public ProcessingSerienFax As Boolean
    Public QuietProcessing As Boolean

    Public FileList_ReadBytes As Integer


    ''' <summary>
    ''' Starts a job from a command line. If slot 0 already names a document, the user is asked
    ''' whether to discard that job; answering No brings the form forward and returns False.
    ''' Otherwise the form is reset and the command line processed, and the result is True only when
    ''' ProcessCommandline returns 0.
    ''' </summary>
    Public Function SendFaxForm_NewJob(Optional ByRef CommandLine As String = "") As Boolean
        Dim ReturnValue As Boolean
        ' Both flags are cleared before the discard question, so they stay cleared even when the
        ' user keeps the current job.
        QuietProcessing = False
        ProcessingSerienFax = False
        ' A non-empty slot-0 file name is what marks a job as still being set up; FinishJob clears
        ' it after sending so this test passes again.
        If Len(SendFaxForm.TiffFileName(SendFax.Distribution).Text) > 0 Then
            If MsgBox(Localized.GetLocalized("Fax4Win.SendFax.DiscardJobInSetup.Msg"),  _
                MsgBoxStyle.YesNo + MsgBoxStyle.Information + MsgBoxStyle.MsgBoxSetForeground,  _
                Localized.GetLocalized("Fax4Win.SendFax.DiscardJobInSetup.Caption")) = MsgBoxResult.No Then
                ReturnValue = False
                SendFaxForm.Show()
                SendFaxForm.BringToFront()
                SendFaxForm.Activate()
                GoTo L0
            End If
        End If


        'User will etwas ganz neues Tun ---> Ggf. UnterVerteiler löschen
        Call SetOption("NextJob")
        ' The NextJob reset's own return value is ignored here; only the command-line result can
        ' turn the outcome to False.
        ReturnValue = True
        If ProcessCommandline(CommandLine) <> 0 Then ReturnValue = False
L0:
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Returns the file when it is a valid fax TIFF. Otherwise the reason is shown and "" is
    ''' returned, which the caller's FileExists test rejects.
    ''' </summary>
    Public Function CheckTiffImage(ByVal TiffFileName As String) As String
        ' A result of 0 means the file is accepted; any other value is the error code that
        ' MsgBoxBadTiffFile reports.
        Dim TiffError As Integer = TiffQuickInfo3(TiffFileName)
        If TiffError = 0 Then Return TiffFileName
        MsgBoxBadTiffFile(TiffError)
        Return ""
    End Function

    ''' <summary>
    ''' Prepares the form for a job from a given TIFF and recipient array and always brings the form
    ''' forward, even when preparation fails. The ByRef arguments can change: TiffFileName may point
    ''' to a temporary copy afterwards, and either blacklist flag may be switched on by the profile.
    ''' Returns True only if the copy, TIFF check, discard question and command-line processing all
    ''' succeeded.
    ''' </summary>
    Public Function NewFaxJob(ByRef TiffFileName As String, ByRef Recipients() As CallNumber_Info, ByRef JobDescription As String, ByRef BillingCode As String, ByRef UseBlackList As Boolean, ByRef UsePersonalBlackList As Boolean, Optional ByRef DoQuickFax As Boolean = False) As Boolean
        Dim Successful As Boolean = True

        Dim I, Failure As Integer
        Dim CallNumber, Comment As String
        Dim FavList As String
        Dim StoredFileName As String = ""

        Dim FN, FD As String
        ' Paths containing "Outbox" in any letter case are copied first, and the job continues on
        ' the copy. The copy goes to the temp folder's FenreNo subfolder as
        ' "ReSend-<user>.<yyyy-MM-dd-HH-mm-ss>.<random hex>.tif".
        If TiffFileName.IndexOf("Outbox", 0, TiffFileName.Length, StringComparison.OrdinalIgnoreCase) > -1 Then
            Try
                Dim DestDir As String
                DestDir = IO.Path.Combine(IO.Path.GetTempPath(), "FenreNo")
                ' Seeded from the current millisecond; the random hex suffix keeps two copies made
                ' in the same second from colliding, since File.Copy fails when the target already
                ' exists.
                Dim RNG As New Random(DateTime.Now.Millisecond)
                FN = String.Format("ReSend-{0}.{1}.{2}.tif", Environment.UserName, DateTime.Now.ToString("yyyy-MM-dd-HH-mm-ss"), RNG.Next().ToString("X"))
                FD = IO.Path.Combine(DestDir, FN)
                ' CreateDirectory does nothing when the folder already exists.
                IO.Directory.CreateDirectory(DestDir)
                IO.File.Copy(TiffFileName, FD)
                TiffFileName = FD
            Catch ex As Exception
                ' On any copy failure the NOFILE message is shown and all job setup below is
                ' skipped, but the form is still reset to zero marked recipients and brought to
                ' the front.
                Successful = False
                FD = Localized.GetLocalized("Fax4Win.MsgBoxCaption")
                MsgBox(Localized.GetLocalized("Fax4Win.FaxHubStatusDescription.NOFILE"), _
                       MsgBoxStyle.Critical, FD)

            End Try

        End If

        QuietProcessing = False
        ProcessingSerienFax = False

        'Neuen Job anfangen
        If Successful AndAlso DoQuickFax Then
            Successful = True
        Else
            If Successful Then
                ' CheckTiffImage returns "" for a rejected file, so FileExists fails and
                ' Successful becomes False.
                StoredFileName = CheckTiffImage(TiffFileName) 'Nur einmal Konvertieren
                Successful = FileExists(StoredFileName)
            End If
        End If

        ' These lines can only switch the blacklist flags on: a nonzero profile setting forces the
        ' check even when the caller passed False, and the ByRef change is visible to the caller.
        If (Not UsePersonalBlackList) And Profile.UsePersonalBlackList() <> 0 Then UsePersonalBlackList = True
        If (Not UseBlackList) And Profile.UseBlackList() <> 0 Then UseBlackList = True

        ' Asks again only when the form reports a job in creation; a No keeps that job, leaves
        ' Successful False and skips the reset.
        If Successful And SendFaxForm.JobInCreation Then
            'Laufenden Job löschen (oder Fenster wieder nach vorne, wenn gewünscht)
            If MsgBox(Localized.GetLocalized("Fax4Win.SendFax.DiscardJobInSetup.Msg"), _
                MsgBoxStyle.YesNo + MsgBoxStyle.Information, _
                Localized.GetLocalized("Fax4Win.SendFax.DiscardJobInSetup.Caption")) = MsgBoxResult.No Then
                Successful = False
                SendFaxForm.Show()
                SendFaxForm.BringToFront()
                SendFaxForm.Activate()
            End If
        End If


        'Input vorbereiten
        If Successful Then

            'User will etwas ganz neues Tun ---> Ggf. UnterVerteiler löschen
            Failure = SetOption("NextJob")

            ' The Failure value from NextJob is overwritten here, so only ProcessCommandline's
            ' result decides success.
            If DoQuickFax Then
                'Temp front.xxx und Fax-Seite sollen verwendet werden
                Failure = ProcessCommandline("quickfax")

                If Not SendFaxForm.FrontPageCtrl.Visible Then SendFaxForm.Hide()

            Else
                ' Quoting keeps a path with spaces as one argument, so a stored file of C:\My
                ' Faxes\a.tif becomes the command line "C:\My Faxes\a.tif" donotdelete.
                Failure = ProcessCommandline("""" & StoredFileName & """ donotdelete")
            End If


            ' Any nonzero Failure counts as True and fails the job.
            If Failure Then Successful = False
        End If

        CallNumber = ""
        Comment = ""
        If Successful Then

            'AutoQuality erzwingen
            If Len(SendFaxForm.TiffFileName(SendFax.ReportIndex).Text) > 0 And _
               ((DefResolution() = "high")) Then
                Call SetOption("RESOLUTION", "HIGH")
            End If

            ' The checkboxes mirror the flags after any profile forcing above.
            If UseBlackList Then
                SendFaxForm.UseBlackList.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                SendFaxForm.UseBlackList.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If
            If UsePersonalBlackList Then
                SendFaxForm.UsePersonalBlackList.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                SendFaxForm.UsePersonalBlackList.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            SendFaxForm.JobComment.Text = JobDescription

            'Inhalte des UnterverteilerListe durch den üblichen Feuerwehr-Verteiler ersetzen
            FavList = SendFaxForm.DistriFromFile.LoadedFileName

            'Ggf. UnterVerteiler löschen
            SendFaxForm.DistriFromFile.ListEmpty()

            ' FavList keeps the previously loaded list file name from before ListEmpty, so it can
            ' be reloaded when no recipient ends up marked.
            Try
                ' Entries with an empty call number are skipped, and a quick fax takes only the
                ' first non-empty one. Any exception in the loop is swallowed, leaving the entries
                ' added so far.
                For I = LBound(Recipients) To UBound(Recipients)
                    If Len(Recipients(I).CallNumber) > 0 Then
                        SendFaxForm.DistriFromFile.ListAdd(Recipients(I).CallNumber, Recipients(I).Comment)
                        If DoQuickFax Then Exit For
                    End If
                Next
            Catch ex As Exception

            End Try

            ' With two or more recipients the front page is switched off; a single recipient
            ' leaves its state unchanged.
            If SendFaxForm.DistriFromFile.FileListCount > 1 Then
                SendFaxForm.UseFrontPage.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If
            SendFaxForm.DistriFromFile.AddAllToRecipientList(False)
            ' When no recipient is marked, for example when the array held only empty numbers, the
            ' remembered list is reloaded, or the favourite list if none was loaded.
            If SendFaxForm.DistriFromFile.FileListMarkedCount = 0 Then
                If Len(FavList) = 0 Then FavList = FavouriteDistriList()
                SendFaxForm.DistriFromFile.LoadFileName(FavList)

                If SendFaxForm.UseFrontPage.CheckState = System.Windows.Forms.CheckState.Checked Then
                    'Für das Fax-Vorblatt neu füllen
                    I = 0
                    SendFaxForm.FrontPageCtrl.ReceiverFax_ClearList()
                    ' FileListGet returns False past the last entry. CallNumber and Comment
                    ' receive the number and comment of entry I.
                    Do While SendFaxForm.DistriFromFile.FileListGet(I, CallNumber, Comment)
                        SendFaxForm.FrontPageCtrl.ReceiverFax_Add(CallNumber, Comment)
                        I = I + 1
                    Loop
                End If

            End If

        End If

        ' Resets the marked count and calls its TextChanged handler directly, so the form reacts
        ' as it does to a user change.
        SendFaxForm.RecipientMarked.Text = 0
        SendFaxForm.RecipientMarked_TextChanged(Nothing, New System.EventArgs)

        ' The billing code is written unless BillingTabHidden returns 1.
        If BillingTabHidden() <> 1 Then
            Call SendFaxForm.setBillingCodeText(BillingCode)
        End If

        'Maske anzeigen
        SendFaxForm.BringToFront()
        SendFaxForm.Activate()

        ' A minimized form is restored so the job is visible.
        If SendFaxForm.WindowState = FormWindowState.Minimized Then
            SendFaxForm.WindowState = System.Windows.Forms.FormWindowState.Normal
        End If
        Return Successful

    End Function

    ''' <summary>
    ''' Either shows the form for the user or sends the job directly. Mode 0 or below sends, and so
    ''' does quiet processing; Mode 1 shows the form and waits until it is hidden; higher modes show
    ''' it and return at once. On Error Resume Next skips any failing statement. The result is the
    ''' number of jobs created during the call, including those created by nested FinishJob(1)
    ''' calls.
    ''' </summary>
    Public Function FinishJob(Optional ByVal Mode As Int16 = 1) As Integer
        On Error Resume Next
        Dim ErrMessage As String
        Dim FrontMatter As String
        Dim SaveIndex As System.Int16
        Dim MaxJobsCreatedCount As Integer
        Dim FrontPageLoaded As Boolean

        ' Snapshot for the return value; for example, a count of 7 before and 8 after returns 1.
        MaxJobsCreatedCount = JobsCreatedCount

        ' The cancel button text and the caption depend on whether a mail-merge run is in
        ' progress.
        If ProcessingSerienFax Then
            SendFaxForm.CancelButton_Renamed.Text = Localized.GetLocalized("Fax4Win.SendFax.MailMergeYes.CancelButtonText")
            SendFaxForm.Text = Localized.GetLocalized("Fax4Win.SendFax.MailMergeYes.FormCaption")
        Else
            SendFaxForm.CancelButton_Renamed.Text = Localized.GetLocalized("Fax4Win.SendFax.MailMergeNo.CancelButtonText")
            SendFaxForm.Text = Localized.GetLocalized("Fax4Win.SendFax.MailMergeNo.FormCaption")
        End If

        'TIFF für den normalen Verteiler auf jeden Fall vorhanden ???????????
        If SendFaxForm.QuickFax.CheckState = System.Windows.Forms.CheckState.Unchecked And _
           Len(SendFaxForm.TiffFileName(SendFax.Distribution).Text) = 0 Then
            ' Neither quick fax nor a slot-0 document means there is nothing to send. In quiet
            ' mode this returns -1 at once; otherwise the user is warned, and a send request (Mode
            ' 0 or below) is turned into Mode 1 so the form is shown instead.
            If QuietProcessing Then
                FinishJob = -1
                Exit Function
            End If

            MsgBox(Localized.GetLocalized("Fax4Win.SendFax.TiffNotFound.Msg"), MsgBoxStyle.OkOnly + MsgBoxStyle.MsgBoxSetForeground + MsgBoxStyle.Exclamation, _
                   Localized.GetLocalized("Fax4Win.SendFax.TiffNotFound.Caption"))

            If Mode <= 0 Then Mode = 1
        End If

        If Not QuietProcessing And Not Mode <= 0 Then
            ' The rate selection is read before Show/Activate and written back afterwards, so the
            ' selection made before showing is kept. It stays -1, and is not restored, when the
            ' form was not yet loaded.
            SaveIndex = -1
            If SendFaxFormLoaded Then SaveIndex = SendFaxForm.RateCombo.SelectedIndex
            SendFaxForm.Show()
            SendFaxForm.BringToFront()
            SendFaxForm.Activate()

            If SaveIndex <> -1 Then SendFaxForm.RateCombo.SelectedIndex = SaveIndex

            'Maske auf "senden" vorbereiten, wenn der Empfängerliste gefüllt ist
            If SendFaxForm.RecipientList.Items.Count > 0 Then SendFaxForm.SendFaxButton.Focus()

            'Wenn keine UnterListe vorhanden, dann aktuellen Verteiler aufrufen
            If SendFaxForm.DistriFromFile.GetFileList.Items.Count = 0 Then
                SendFaxForm.DistriFromFile.LoadFileName(FavouriteDistriList())
            End If
            ' Mode 1 blocks, pumping messages every 100 ms until the form is hidden or unloaded;
            ' FrontPageLoaded serves only as the loop's exit flag.
            If Mode = 1 Then
                Do While SendFaxFormLoaded And Not FrontPageLoaded
                    If Not SendFaxForm.Visible Then
                        FrontPageLoaded = True
                    Else
                        System.Windows.Forms.Application.DoEvents()
                        Sleep(100)
                    End If
                Loop
            End If
        Else
            'Job versenden oder zumindestens versuchen den Auftrag loszuschicken
            ErrMessage = SendFaxForm.Send_Job(True)

            ' A non-empty ErrMessage means the send failed. In quiet mode it is only logged as
            ' event 40. Otherwise the form is reopened with FinishJob(1): silently when the
            ' message starts with the common empty-recipient-list prefix outside mail merge, after
            ' a message box in every other case. Jobs sent from that reopened form count in this
            ' call's result.
            If Len(ErrMessage) Then
                If QuietProcessing Then
                    Call ErrorLogEvent(40, ErrMessage)
                Else
                    FrontMatter = Localized.GetLocalized("Fax4Win.SendFax.SendJobFailed.Msg.RecipientListEmpty.CommonPrefix")
                    If Left(ErrMessage, Len(FrontMatter)) = FrontMatter And _
                       Not ProcessingSerienFax Then
                        Call FinishJob(1)
                    Else
                        MsgBox(ErrMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.MsgBoxSetForeground + MsgBoxStyle.Exclamation, _
                        Localized.GetLocalized("Fax4Win.SendFax.SendJobFailed.Caption"))
                        Call FinishJob(1)
                    End If
                End If
            End If

            ' Runs after every send attempt, including after any reopened form is closed. It
            ' deletes the TIFFs whose delete box is checked and then blanks both names. An empty
            ' slot 0 is what lets SendFaxForm_NewJob start a job without asking.
            If SendFaxFormLoaded Then
                If SendFaxForm.DeleteTiffFile(SendFax.Distribution).CheckState Then Call DeleteFile(SendFaxForm.TiffFileName(SendFax.Distribution).Text)
                If SendFaxForm.DeleteTiffFile(SendFax.ReportIndex).CheckState Then Call DeleteFile(SendFaxForm.TiffFileName(SendFax.ReportIndex).Text)

                'Achtung: TiffFileName(Distribution).Text muß auch weiterhin Leer sein
                SendFaxForm.TiffFileName(SendFax.Distribution).Text = ""
                SendFaxForm.TiffFileName(SendFax.ReportIndex).Text = ""
            End If
        End If
        FinishJob = (JobsCreatedCount - MaxJobsCreatedCount)
    End Function


    'Übergabe von Variablen an externe Routinen ausgeführt wird
    Public Function cSetOption(ByVal cOptionName As Integer, ByVal cValue As Integer, ByRef cError As Integer) As Integer
        Dim OptionName, Value, PErr As String

        PErr = ""
        Value = ""
        If cError Then DeleteArray(cError)
        OptionName = cStr2bStr(cOptionName, -1)
        Value = cStr2bStr(cValue, -1)
        cSetOption = SetOption(OptionName, Value, PErr)
        If Len(PErr) Then
            cError = StrClone(PErr, -1)
        Else
            cError = 0
        End If
    End Function

    ''' <summary>
    ''' Applies one named option, matched case-insensitively, to the send form. The result is 0 on
    ''' success and -1 on failure, with the reason in Error_Renamed. Any error text also forces -1
    ''' at the end, so options that only set a message still fail. Runtime errors jump to
    ''' ErrHandler. doInizialisizing runs before every option, including nested calls from QUICKFAX.
    ''' </summary>
    Public Function SetOption(ByRef OptionName As String, Optional ByRef Value As String = "", Optional ByRef Error_Renamed As String = "") As Integer
        Dim Ptr As String
        Dim StartIndex As Integer
        Dim SystemTime As Integer
        Dim Replacement, FileListCur As String

        Dim TimeHH, TimeMM, DateDD, DateMM, DateCCYY As String


        SetOption = 0
        On Error GoTo ErrHandler

        With SendFaxForm
            .doInizialisizing()
            Select Case UCase(OptionName)
                Case "SERIENFAX"
                    ProcessingSerienFax = True
                    .UseFrontPage.CheckState = CheckState.Unchecked


                Case "NEXTJOB"
                    ' Only during command-line processing does NextJob take quiet mode from the
                    ' Options default; otherwise QuietProcessing is left as it is.
                    If FaxView.ProcessingCommandLine Then QuietProcessing = (Options.QuietDefault.CheckState = CheckState.Checked)

                    ' The previous job's TIFFs are deleted here, before their names are cleared
                    ' further down, and only where the delete box is checked and temp files are
                    ' not kept.
                    If Not KeepTempFiles Then
                        If .DeleteTiffFile(Distribution).CheckState Then Call DeleteFile(.TiffFileName(Distribution).Text)
                        If .DeleteTiffFile(ReportIndex).CheckState Then Call DeleteFile(.TiffFileName(ReportIndex).Text)
                    End If
                    SendFaxFormPaintPrepared = False

                    Utilities.ListViewFocus(ReportIndex) = Nothing
                    Utilities.ListViewStart(ReportIndex) = Nothing

                    ' A blacklist that blocks every number only sets a message; the reset still
                    ' completes, but the option then returns -1.
                    If BlackListBlocksAllCallNumbers Then Error_Renamed = Localized.GetLocalized("Fax4Win.SendFax.Error.BadBlackListConfig")

                    ' A 12-hour profile time format becomes the picker's "h:mm tt". Any other is
                    ' used as it is: date "dd.MM.yyyy" with time "HH:mm" gives "ddd dd.MM.yyyy
                    ' HH:mm".
                    If DefaultTimeFormat(CurrProfileKey()) = "h:mm AM/PM" Then
                        .Scheduled.CustomFormat = "ddd " & DefaultDateFormat(CurrProfileKey()) & " h:mm tt"
                    Else
                        .Scheduled.CustomFormat = "ddd " & DefaultDateFormat(CurrProfileKey()) & " " & DefaultTimeFormat(CurrProfileKey())
                    End If
                    .Scheduled.Format = DateTimePickerFormat.Custom
                    ' Limits the schedule to the range from now to 365 days ahead and starts it at
                    ' now.
                    .Scheduled.MinDate = Now
                    .Scheduled.Value = Now
                    .Scheduled.MaxDate = Now.AddDays(365)

                    .CallNumber.Text = ""
                    .CallNumberComment.Text = ""
                    .setBillingCodeText(DefaultBillingCode())
                    .JobComment.Text = ""
                    .SuperJobId.Text = ""
                    .Express.CheckState = CheckState.Unchecked

                    .RecipientList.Items.Clear()
                    .rHashList.Clear()
                    .TiffFileName(SendFax.Distribution).Text = ""
                    .TiffFileName(SendFax.ReportIndex).Text = ""
                    .DeleteTiffFile(SendFax.Distribution).CheckState = CheckState.Unchecked
                    .DeleteTiffFile(SendFax.ReportIndex).CheckState = CheckState.Unchecked

                    .FrontPageCtrl.ResetValues()

                    ' After the profile is read, quick fax and hold are cleared, the front page
                    ' takes its default, and its change handler is called directly.
                    .ReadProfile(True)
                    .QuickFax.CheckState = CheckState.Unchecked
                    .OnHold.CheckState = CheckState.Unchecked
                    .UseFrontPage.CheckState = UseFrontPage()
                    .UseFrontPage_CheckStateChanged(Nothing, Nothing)

                    .Resolution.Text = ResolutionHighString

                    .PageCount.Text = "0"
                    .SB_FileSize.Visible = False


                Case "TIFFFILE"
                    ' StartIndex is reused here: first for the TIFF error code, where nonzero
                    ' aborts with BadTiffFileMessage, then for the copy count shown by
                    ' MsgBoxTiffNumCopies.
                    If FileExists(Value) = 0 Then
                        Error_Renamed = Localized.GetLocalized("Fax4Win.SendFax.Error.TiffNotFound", Value)
                        GoTo ExitRoutine
                    End If
                    StartIndex = TiffQuickInfo3(Value)
                    If StartIndex Then
                        Error_Renamed = BadTiffFileMessage(StartIndex)
                        GoTo ExitRoutine
                    End If

                    StartIndex = TiffGetPrinterNumCopies(Value)

                    MsgBoxTiffNumCopies(StartIndex)

                    ' A new document replaces slot 0 and empties slot 1. It is marked for deletion
                    ' unless temp files are kept.
                    .TiffFileName(SendFax.Distribution).Text = Value
                    .TiffFileName(SendFax.ReportIndex).Text = ""
                    If KeepTempFiles Then
                        .DeleteTiffFile(SendFax.Distribution).CheckState = CheckState.Unchecked
                    Else
                        .DeleteTiffFile(SendFax.Distribution).CheckState = CheckState.Checked
                    End If
                    .DeleteTiffFile(SendFax.ReportIndex).CheckState = CheckState.Unchecked

                    ' The document name fills the job comment only when it is empty, so an earlier
                    ' JOBCOMMENT wins.
                    If Len(.JobComment.Text) = 0 Then .JobComment.Text = TiffGetDocumentName(.TiffFileName(SendFax.Distribution).Text)

                    Call .CheckCurrTiffFile()
                    If DefResolution() = "low" Then
                        Call .Resolution_Change2Low(1)
                    End If

                Case "DELETETIFFFILE"
                    'TIFF des Verteilers oder des Attachments sollen gelöscht werden
                    If Len(.TiffFileName(SendFax.ReportIndex).Text) > 0 Then StartIndex = SendFax.ReportIndex Else StartIndex = SendFax.Distribution
                    If UCase(Value) = "NO" Then
                        .DeleteTiffFile(StartIndex).CheckState = System.Windows.Forms.CheckState.Unchecked
                    Else
                        .DeleteTiffFile(StartIndex).CheckState = System.Windows.Forms.CheckState.Checked
                    End If

                Case "SUPERJOBID"

                    SendFaxForm.SuperJobId.Text = Value

                Case "RECIPIENT"
                    'RecipientList Werte eintragen
                    StartIndex = InStr(1, Value, ",")

                    ' The value has the form "number, comment": "0301234, Office" gives number
                    ' "0301234" and comment "Office", trimmed. Without a comma the whole value is
                    ' the number.
                    If StartIndex > 0 Then
                        .CallNumber.Text = Left(Value, StartIndex - 1)
                        .CallNumberComment.Text = Trim(Mid(Value, StartIndex + 1))
                    Else
                        .CallNumber.Text = Value
                        .CallNumberComment.Text = ""
                    End If

                    Ptr = Beautify(.CallNumber.Text, False, False, False)

                    ' An empty Beautify result is reported as invalid. The personal blacklist is
                    ' consulted only when its box is checked. In quiet mode a rejected entry is
                    ' still added, flagged True, under code 0001 (blacklisted) or 0000 (invalid)
                    ' with the raw value, and the option returns -1.
                    If Len(Ptr) > 0 Then
                        If .UsePersonalBlackList.CheckState = System.Windows.Forms.CheckState.Checked Then
                            If CallNumberIsBlackListed(Ptr) Then
                                Error_Renamed = Localized.GetLocalized("Fax4Win.SendFax.Error.FaxNumberBlacklisted", Ptr)
                                If QuietProcessing Then .RecipientList_Add("0001", Value, True)
                                GoTo ExitRoutine
                            End If
                        End If
                        .RecipientList_Add(Ptr, .CallNumberComment.Text, False)
                    Else
                        Error_Renamed = Localized.GetLocalized("Fax4Win.SendFax.Error.FaxNumberInvalid", .CallNumber.Text)
                        If QuietProcessing Then .RecipientList_Add("0000", Value, True)
                    End If

                Case "RECIPIENTLIST"
                    'Verteileraufruf notwendig
                    Ptr = Value
                    ' A missing list file in quiet mode leaves Ptr empty, so nothing is loaded and
                    ' no error is set. Otherwise the user is warned and picks a file, starting in
                    ' DistriListDir or, when that is empty, the application path.
                    If FileExists(Ptr) = 0 Then
                        FileListCur = DistriListDir()
                        If Len(FileListCur) = 0 Then
                            FileListCur = Utilities.AppPath
                        End If

                        If QuietProcessing Then
                            Ptr = ""
                        Else
                            'Kommt der Verteiler tatsächlich von dort
                            'oder muß er auch erst geholt werden
                            MsgBox(Localized.GetLocalized("Fax4Win.SendFax.DistriList.Msg", Value), _
                                MsgBoxStyle.OkOnly + MsgBoxStyle.MsgBoxSetForeground + MsgBoxStyle.Exclamation, _
                                Localized.GetLocalized("Fax4Win.SendFax.DistriList.Caption"))

                            Ptr = Utilities.SelectDistributionFile("", FileListCur, Ptr, "", 3, True, True)
                        End If
                    End If

                    ' AddAllToRecipientList's return value becomes the option's error text.
                    If Len(Ptr) > 0 Then
                        SendFaxForm.DistriFromFile.LoadFileName(Ptr)
                        Error_Renamed = SendFaxForm.DistriFromFile.AddAllToRecipientList(QuietProcessing)
                    End If


                Case "RESOLUTION"
                    'Umstellung der Auflösung auf "niedrig" (==> SmallSize)
                    If UCase(Value) = "LOW" Then
                        Error_Renamed = .Resolution_Change2Low(1)
                    Else
                        Error_Renamed = .Resolution_Change2Low(0)
                    End If

                Case "EXECUTIONTIME"
                    'Absendezeitraum
                    If UCase(Value) = "NOW" Then
                        .RateCombo.SelectedIndex = 0
                    ElseIf UCase(Value) = "NIGHT" Then
                        .RateCombo.SelectedIndex = 1
                    Else
                        .RateCombo.SelectedIndex = 2

                        DateCCYY = Left(Value, 4)
                        DateMM = Mid(Value, 6, 2)
                        DateDD = Mid(Value, 9, 2)
                        TimeHH = ""
                        TimeMM = ""
                        If Len(Trim(Value)) > 9 Then TimeHH = Mid(Value, 12, 2)
                        If Len(Trim(Value)) > 15 Then TimeMM = Mid(Value, 15, 2)

                        With SendFaxForm.UnlimitedScheduled
                            ' First tries the full "DD.MM.CCYY HH:MM" text; if assigning it raises
                            ' an error, jumps to L0 and uses the date alone.
                            On Error GoTo L0
                            .Value = DateDD & "." & DateMM & "." & DateCCYY & " " & TimeHH & ":" & TimeMM
                            GoTo L1
L0:
                            .Value = DateDD & "." & DateMM & "." & DateCCYY
L1:
                            On Error GoTo ErrHandler
                            ' Each parsed field must match the stored value formatted back with
                            ' the same width; hour and minute are checked only when given.
                            ' SystemTime serves as the failure flag. An hour written as "7:30"
                            ' yields the hour field "7:", which never equals a two-digit hour, so
                            ' it is reported invalid.
                            If VB6.Format(.Value.Year, "0000") <> DateCCYY Then SystemTime = -1
                            If VB6.Format(.Value.Month, "00") <> DateMM Then SystemTime = -1
                            If VB6.Format(.Value.Day, "00") <> DateDD Then SystemTime = -1
                            If VB6.Format(.Value.Hour, "00") <> TimeHH And "" <> TimeHH Then SystemTime = -1
                            If VB6.Format(.Value.Minute, "00") <> TimeMM And "" <> TimeMM Then SystemTime = -1
                        End With
                        ' The checked time is copied to the Scheduled picker, and the rate box is
                        ' set from PrioTimeString.
                        SendFaxForm.Scheduled.Value = SendFaxForm.UnlimitedScheduled.Value
                        SendFaxForm.setRateComboBox2PrioString(PrioTimeString)
                    End If
                    If SystemTime Then Error_Renamed = Localized.GetLocalized("Fax4Win.SendFax.Error.InvalidExecutionTime", Value)

                Case "JOBCOMMENT"
                    SendFaxForm.JobComment.Text = Value

                Case "EXPRESS"
                    If UCase(Value) = "NO" Then
                        .Express.CheckState = CheckState.Unchecked
                    Else
                        .Express.CheckState = CheckState.Checked
                    End If

                Case "ONHOLD"
                    If UCase(Value) = "NO" Then
                        .OnHold.CheckState = CheckState.Unchecked
                    Else
                        ' Putting a job on hold also switches the front page off.
                        .UseFrontPage.CheckState = CheckState.Unchecked
                        .OnHold.CheckState = CheckState.Checked
                    End If
                Case "PROFILE"
                    ' Preset to -1, so the option fails without a message both when the name is
                    ' already the current profile and when no such profile exists.
                    SetOption = -1
                    Ptr = UCase(Value)
                    If UCase(CurrProfileName()) = Ptr Then
                        GoTo ExitRoutine
                    ElseIf Not ProfileNameExisting(Value) Then
                        GoTo ExitRoutine
                    End If

                    ' SystemTime is reused as the section root passed to RegGetSection. When the
                    ' first root gives nothing at the current index, the loop switches once to the
                    ' second root from index 0. Sections ending in " Profile" are mapped to
                    ' profile names; a case-insensitive match becomes current and blanks
                    ' Replacement, which ends the loop like running out of sections.
                    SystemTime = -2147483647
                    Do
                        Replacement = RegGetSection(StartIndex, SystemTime)

                        If Len(Replacement) = 0 And SystemTime = -2147483647 Then
                            SystemTime = -2147483646
                            StartIndex = 0
                            Replacement = RegGetSection(StartIndex, SystemTime)
                        End If
                        If Right(Replacement, 8) = " Profile" Then
                            Replacement = CurrProfileName(Replacement)
                            If UCase(Replacement) = Ptr Then
                                SetCurrProfile(Replacement)
                                Replacement = ""
                            End If
                        End If
                        StartIndex = StartIndex + 1
                    Loop Until Len(Replacement) = 0

                    ' Confirms that the switch really happened before the form and viewer reread
                    ' the profile.
                    If UCase(CurrProfileName()) <> Ptr Then GoTo ExitRoutine

                    SetOption = 0

                    If SendFaxFormLoaded Then SendFaxForm.ReadProfile(False)

                    If FaxView.Visible Then FaxView.ReadProfile()

                Case "BILLINGCODE"
                    Ptr = .BillingCode.Text
                    Call .setBillingCodeText(Value)

                Case "BLACKLIST"
                    If UCase(Value) <> "NO" Then
                        .UseBlackList.CheckState = System.Windows.Forms.CheckState.Checked
                    Else
                        .UseBlackList.CheckState = System.Windows.Forms.CheckState.Unchecked
                    End If

                Case "PBLACKLIST"
                    If UCase(Value) <> "NO" Then
                        ' StartIndex keeps the previous state (0 for unchecked). Turning the list
                        ' on from unchecked with recipients marked appends one blacklisted message
                        ' per selected recipient, using the text before any comma, so the option
                        ' returns -1.
                        StartIndex = .UsePersonalBlackList.CheckState
                        .UsePersonalBlackList.CheckState = System.Windows.Forms.CheckState.Checked
                        If StartIndex = 0 And Val(.RecipientMarked.Text) > 0 Then
                            For StartIndex = 0 To .RecipientList.Items.Count - 1
                                If .RecipientList.Items.Item(StartIndex).Selected Then
                                    Ptr = .RecipientList.Items.Item(StartIndex).SubItems(0).Text
                                    SystemTime = InStr(1, Ptr, ",")
                                    If SystemTime > 0 Then Ptr = Left(Ptr, SystemTime - 1)
                                    Error_Renamed = Error_Renamed & Localized.GetLocalized("Fax4Win.SendFax.Error.FaxNumberBlacklisted", Ptr)
                                End If
                            Next StartIndex
                        End If
                    Else
                        .UsePersonalBlackList.CheckState = System.Windows.Forms.CheckState.Unchecked
                    End If

                Case "HEADER"
                    'Hat es noch keine Bedeutung
                    SetOption = -1
                    Error_Renamed = "Änderung des Fax-Headers nicht möglich."

                Case "CSID"
                    'Hat es noch keine Bedeutung
                    SetOption = -1
                    Error_Renamed = "Änderung der Fax-Kennung nicht möglich."

                Case "ATTACH"
                    ' Same existence and TIFF checks as TIFFFILE; the form's FaxPageInsert then
                    ' returns the error text, empty on success.
                    If FileExists(Value) = 0 Then
                        Error_Renamed = Localized.GetLocalized("Fax4Win.SendFax.Error.AttachmentNotFound", Value)
                        GoTo ExitRoutine
                    End If
                    StartIndex = TiffQuickInfo3(Value)
                    If StartIndex Then
                        Error_Renamed = BadTiffFileMessage(StartIndex)
                        GoTo ExitRoutine
                    End If
                    Error_Renamed = .FaxPageInsert(Value, 1)

                Case "DELETETHISFILE"
                    If Not KeepTempFiles Then DeleteFile(Value)

                Case "QUIET"
                    If UCase(Value) <> "NO" Then
                        QuietProcessing = True
                    Else
                        QuietProcessing = False
                    End If

                Case "QUICKFAX"
                    If UCase(Value) <> "NO" Then
                        SendFaxForm.UseFrontPage.CheckState = CheckState.Checked
                        SendFaxForm.QuickFax.CheckState = CheckState.Checked
                        ' Also sets the execution time by a nested SetOption call that shares
                        ' Error_Renamed. Its result becomes this option's result, chosen by
                        ' SendNowOrNight ("now" or night).
                        If SendNowOrNight() = "now" Then
                            SetOption = SetOption("ExecutionTime", "now", Error_Renamed)
                        Else
                            SetOption = SetOption("ExecutionTime", "NIGHT", Error_Renamed)
                        End If
                    Else
                        SendFaxForm.QuickFax.CheckState = CheckState.Unchecked
                    End If

                Case Else
                    Error_Renamed = Localized.GetLocalized("Fax4Win.SendFax.Error.UnknownOption", OptionName)
            End Select
ExitRoutine:
        End With

        ' For example, an invalid RECIPIENT sets only a message, leaving SetOption 0, so it
        ' becomes -1 here.
        If Len(Error_Renamed) > 0 And SetOption = 0 Then SetOption = -1

        Exit Function

ErrHandler:
        ' Appended, so text from earlier in the call is kept; the description and number are added
        ' only for positive error numbers.
        Error_Renamed = Error_Renamed & "Error set Option: " & OptionName & " Value: " & Value
        If Err.Number > 0 Then
            Error_Renamed = Error_Renamed & vbCrLf & Err.Description & "  " & Err.Number
        End If
        SetOption = -1
    End Function

    ''' <summary>
    ''' Holt der Reihe nach die einzelnen Felder RecipientList ab
    ''' </summary>
    ''' <param name="IsNotSubItem">Zurückgegeben wird, ob es sich um den Callnumber(1) oder um Kommentarfelder(0) handelt</param>
    Public Function RecipientList_GetNext(ByRef IsNotSubItem As Int16) As Integer
        ' Returns one field per call as a StrClone handle, or 0 at the end, keeping its position
        ' in the list's Tag (the last index returned) and in FocusedItem. With no focused item it
        ' returns the column headers, then focuses the first item; it then returns each item's
        ' text and subitems and moves to the next item after the last column. With 2 columns, one
        ' item and Tag "-1", successive calls return header 0, header 1, the item text, subitem 1,
        ' then 0. IsNotSubItem is 1 only for index 0.
        Dim cFieldText, I As Integer
        With SendFaxForm.RecipientList
            I = Val(.Tag) + 1
            cFieldText = 0
            If .FocusedItem Is Nothing Then
                If I >= 0 Then
                    If .Columns.Count - 1 >= I Then
                        cFieldText = StrClone(.Columns(I).Text, -1)
                    Else
                        ' An empty list ends at once, returning 0 and leaving Tag unchanged.
                        If .Items.Count = 0 Then GoTo ExitRoutine
                        I = 0
                        .FocusedItem = .Items(0)
                    End If
                Else
                    GoTo ExitRoutine
                End If
            End If
            Do While Not .FocusedItem Is Nothing
                If I = 0 Then
                    cFieldText = StrClone(.FocusedItem.Text, -1)
                    Exit Do
                Else
                    If .Columns.Count - 1 >= I Then
                        cFieldText = StrClone(.FocusedItem.SubItems.Item(I).Text, -1)
                        Exit Do
                    Else
                        If .FocusedItem.Index < .Items.Count - 1 Then
                            .FocusedItem = .Items(.FocusedItem.Index + 1)
                            I = 0
                        Else
                            ' Past the last column of the last item, the loop exits with
                            ' cFieldText still 0, and Tag is stored beyond the columns so later
                            ' calls also return 0.
                            Exit Do
                        End If
                    End If
                End If
            Loop


            If I = 0 Then
                IsNotSubItem = 1
            Else
                IsNotSubItem = 0
            End If
            .Tag = CStr(I)

        End With

ExitRoutine:
        Return cFieldText

    End Function

    Function FileList_Add(ByVal IsNotSubItem As Int16, ByVal cValue As Integer) As Integer
        ' Forwards to the form's list control unchanged.
        FileList_Add = SendFaxForm.DistriFromFile.FileList_Add(IsNotSubItem, cValue)
    End Function


    ''' <summary>
    ''' Einfügung eines Faxes in ein bestehendes TIFF-File
    ''' </summary>
    ''' <param name="MainFileName">Haupt-TIFF, dessen Seiten ggf. verschoben werden</param>
    ''' <param name="AttachFileName">Neu einzufügendes TIFF</param>
    ''' <param name="InsertAtEnd">Ist True, wird AttachFileName an MainFileName angehangen, sonst wird AttachFileName vor MainFileName eingefügt</param>
    ''' <param name="MergeFileName">In dieses TIFF soll die Zusammenmischung passieren und wird ggf. erzeugt</param>
    ''' <returns>Fehlermeldung bei Zugriffsfehlern oder fehlerhaften Tiff-Dateien, sonst Leerstring</returns>
    Public Function FaxPageInsert(ByRef MainFileName As String, ByRef AttachFileName As String, ByRef InsertAtEnd As Int16, ByRef MergeFileName As String) As String
        Dim ErrCode As Integer
        Dim DestFileName, SourceFileName1, SourceFileName2 As String

        FaxPageInsert = ""

        ' An empty attachment name returns "" without merging.
        If Len(AttachFileName) = 0 Then
            Exit Function
        ElseIf InsertAtEnd Then
            SourceFileName1 = MainFileName
            SourceFileName2 = AttachFileName
        Else
            SourceFileName1 = AttachFileName
            SourceFileName2 = MainFileName
        End If

        ' When no merge file is given, a temp name starting "merged-" in the data folder's Temp
        ' subfolder is generated; because the argument is ByRef, the caller receives it.
        If Len(MergeFileName) = 0 Then MergeFileName = GetTempFileName(DefaultDataDir() + "\Temp", "merged-", ".tif")

        ' Each name is passed with a trailing null character.
        SourceFileName1 = SourceFileName1 + vbNullChar
        SourceFileName2 = SourceFileName2 + vbNullChar
        DestFileName = MergeFileName + vbNullChar

        ErrCode = TiffMergeFiles(SourceFileName1, SourceFileName2, DestFileName)

        ' Negative codes are reported as file access failures, positive ones as invalid TIFFs with
        ' the code and its TiffFormatError text; 0 returns "".
        If ErrCode Then
            If ErrCode < 0 Then
                Return Localized.GetLocalized("Fax4Win.SendFax.FaxPageInsertFailed.FileAccess")
            Else
                Return Localized.GetLocalized("Fax4Win.SendFax.FaxPageInsertFailed.TiffInvalid", VB6.Format(ErrCode, "#"), TiffFormatError(ErrCode))
            End If
        End If
    End Function
End Module
