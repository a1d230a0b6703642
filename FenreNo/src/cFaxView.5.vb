' Menu, toolbar, keyboard, tree and timer handlers for the fax job viewer form, most of which act
' on the job focused in JobList. Many entry points chain into a few core handlers: pop-up items,
' toolbar buttons and shortcut keys call the matching menu handler, and the resend actions first
' open the focused job's report and then pass control to ReportForm. Transmitter actions go
' through WMCom.IPC: reload, show, end, and pause or resume via SetXmitState. RefreshTimer drives
' the periodic job-list refresh and the staged shutdown requested through EndApplicationAsap, and
' InRefreshTimer keeps it from re-entering. SpoolerTimer polls the spool directories at an
' interval chosen by each check, and the profile pop-up shown from the tree is the menu owned by
' SendFaxForm, refilled from the registry before every display.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class cFaxView
    Inherits System.Windows.Forms.Form

#Region "Event handler"

    Public Sub Menu_Refresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Refresh.Click
        Dim Defined As Integer
        Dim ProfileName As String = ""

        ' The earliest time a reload may repeat is the last reload time plus ten seconds per step
        ' of the options spinner. For example, a last reload at 1000 s with the spinner at 3 gives
        ' 1030 s.
        Defined = Profile.LastGeneralReload(ProfileName) + 10 * Val(Fax4Win.Options.UpDown1.Value)

        ' A reload goes ahead if throttling is off, if the wait has passed, or if the clock is
        ' below the last reload time. DateAndTime.Timer counts seconds since midnight, so that
        ' last case covers a reload taken before midnight.
        If IsReloadThrottleDisabled() Or DateAndTime.Timer >= Defined Or DateAndTime.Timer < Profile.LastGeneralReload(ProfileName) Then
            Dim Result As Integer

            With WMCom.IPC
                Result = .XmitReload(0)
            End With

            If Result = 0 Then
                ProfileName = ""
                ' After a successful request the profile's last reload time is set to -1.
                Profile.SetLastGeneralReload(-1, ProfileName)
            Else
                MsgBoxFailedXmitIPC(False)
            End If

        End If

    End Sub

    Public Sub Menu_SaveImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_SaveImage.Click
        If JobList.FocusedItem Is Nothing Then Exit Sub
        ' Saves the image whose path is held in the Tag of the focused row's second subitem; with
        ' no focused row nothing happens.
        SaveTiffFile(JobList.FocusedItem.SubItems(1).Tag, "")
    End Sub

    Public Sub Menu_NewQuickFax_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_NewQuickFax.Click


        ' A quick fax starts with no recipients and blank info and comment, takes billing code and
        ' blacklist switches from the profile, and is sent immediately.
        Dim CallNumber() As CallNumber_Info = {}

        Dim Info As String = ""
        Dim Comment As String = ""
        Dim BillingCode As String
        Dim UseBlacklist As Boolean
        Dim UsePersonalBlacklist As Boolean
        Dim SendNow As Boolean

        BillingCode = Profile.DefaultBillingCode("")
        UseBlacklist = Profile.UseBlackList("")

        UsePersonalBlacklist = Profile.UsePersonalBlackList("")
        SendNow = True

        NewFaxJob(Info, CallNumber, Comment, BillingCode, UseBlacklist, UsePersonalBlacklist, SendNow)
    End Sub

    Public Sub Menu_PopUp_SendtoAll2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_PopUp_SendtoAll2.Click
        ' Each pop-up variant only forwards to the next handler, so all three send-to-all entry
        ' points end in Menu_SendtoAll_Click.
        Menu_PopUp_SendtoAll_Click(Menu_PopUp_SendtoAll, New System.EventArgs())
    End Sub

    Public Sub Menu_PopUp_SendtoAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_PopUp_SendtoAll.Click
        Menu_SendtoAll_Click(Menu_SendtoAll, New System.EventArgs())
    End Sub

    Public Sub Menu_SendtoAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_SendtoAll.Click
        ' The focused job's report is opened first so that ReportForm acts on that job when it is
        ' asked to resend.
        Menu_ShowReport_Click(Menu_ShowReport, New System.EventArgs())

        ReportForm.Menu_SendtoAll_Click(Nothing, New System.EventArgs())
    End Sub

    Public Sub Menu_PopUp_SendtoNotOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_PopUp_SendtoNotOK.Click
        Menu_SendtoNotOK_Click(Menu_SendtoNotOK, New System.EventArgs())
    End Sub

    Public Sub Menu_SendtoNotOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_SendtoNotOK.Click
        Menu_ShowReport_Click(Menu_ShowReport, New System.EventArgs())

        ReportForm.Menu_SendtoNotOK_Click(Nothing, New System.EventArgs())
    End Sub

    Public Sub Menu_Goto_PBlacklist_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Goto_PBlacklist.Click
        Profiles.ShowModal("Tab_Blacklist", False)
    End Sub

    Public Sub Menu_Show_Profiles_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Show_Profiles.Click
        Profiles.ShowModal("Tab_Basic", False)
    End Sub

    Public Sub Menu_Show_Settings_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Show_Settings.Click
        Options.ShowDialog(Me)
    End Sub

    Public Sub Menu_ShowImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_ShowImage.Click
        On Error Resume Next
        ' The image path is the Tag of the "comment" subitem. With no focused row the lookup
        ' raises an error, which On Error Resume Next skips, so nothing is shown.
        ShowTiff(JobList.FocusedItem.SubItems("comment").Tag)
    End Sub

    Public Sub Menu_PopUp_ShowImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_PopUp_ShowImage.Click
        Menu_ShowImage_Click(Menu_ShowImage, New System.EventArgs())
    End Sub

    Public Sub Menu_PopUp_ShowJobFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_PopUp_ShowJobFile.Click
        Dim JobID As String
        Dim JobPath As String
        Dim File As String

        If JobList.FocusedItem Is Nothing Then Exit Sub

        If JobList.FocusedItem.SubItems("comment").Tag IsNot Nothing Then
            JobPath = JobList.FocusedItem.SubItems("comment").Tag
        Else
            JobPath = ""
        End If

        JobID = JobList.FocusedItem.Name

        ' The job file sits in the folder of the job path, up to and including the backslash
        ' before "job-". For example, "D:\Q\job-42.tif" with job ID 42 gives "D:\Q\job-42.rfj". If
        ' "\job-" is absent, InStr returns 0 and the name is left relative.
        File = Strings.Left(JobPath, InStr(1, JobPath, "\job-")) & "job-" & JobID & ".rfj"

        If FileExists(File) Then
            ' The job file is opened in notepad, with the application folder as working directory.
            ShellExecute(Me.Handle.ToInt32, "open", "notepad", File, AppPath, SW_SHOWNORMAL)
        Else
            MsgBox("Job file not found", MsgBoxStyle.Exclamation, "Job-ID = " & JobID)
        End If
    End Sub

    Public Sub Menu_ShowReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_ShowReport.Click
        Dim JobID As String

        If JobList.FocusedItem Is Nothing Then GoTo Vyhod

        With JobList.FocusedItem
            JobID = .Name
            ' Report_ShowJob may act on the list, so the row's Name is written back with the saved
            ' ID afterwards and the row is selected again.
            Report_ShowJob(JobID)
            .Name = JobID
        End With

        If JobList.FocusedItem IsNot Nothing Then JobList.FocusedItem.Selected = True
        Exit Sub

Vyhod:
    End Sub

    Public Sub Menu_PopUp_ShowReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_PopUp_ShowReport.Click
        Menu_ShowReport_Click(Menu_ShowReport, New System.EventArgs())
    End Sub

    Public Sub Menu_ExitProgram_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_ExitProgram.Click
        Me.Close()
        End
    End Sub

    Public Sub Menu_ToolbarStyle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_ToolbarStyle.Click
        Dim i As Integer

        ' When unchecked, each caption is moved into the item's Tag and the text is blanked.
        ' Otherwise, captions come back from Tag, and items whose Tag is blank keep their current
        ' text.
        If Menu_ToolbarStyle.Checked = False Then
            For i = Toolbar.Items.Count - 1 To 0 Step -1
                Toolbar.Items(i).Tag = Toolbar.Items(i).Text
                Toolbar.Items(i).Text = ""
            Next
        Else
            For i = Toolbar.Items.Count - 1 To 0 Step -1
                If Trim(Toolbar.Items(i).Tag) <> "" Then
                    Toolbar.Items(i).Text = Toolbar.Items(i).Tag
                End If
            Next
        End If
        Toolbar.Refresh()

        ' The same style switch is passed on to the send and report forms so all toolbars match.
        SendFaxForm.Menu_ToolbarStyle_Click(Nothing, New System.EventArgs())
        ReportForm.Menu_ToolbarStyle_Click(Nothing, New System.EventArgs())
    End Sub

    Public Function Menu_ToolbarStyle_GetValue() As Boolean
        Menu_ToolbarStyle_GetValue = Menu_ToolbarStyle.Checked
    End Function

    Public Sub Menu_About_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_About.Click
        About.ShowDialog()
    End Sub

    Public Sub Menu_Readme_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Readme.Click
        Dim File As String = AppPath & "\readme.txt"

        If FileExists(File) Then
            ' The readme is opened through its file association rather than a fixed program.
            ShellExecute(Me.Handle.ToInt32, "open", File, "", AppPath, SW_SHOWNORMAL)
        Else
            MsgBox(Localized.GetLocalized("Fax4Win.FaxView.ReadmeNotFound.Msg", "%1", "%2", "%3"), MsgBoxStyle.OkOnly + MsgBoxStyle.Information + MsgBoxStyle.MsgBoxSetForeground, Localized.GetLocalized("Fax4Win.FaxView.ReadmeNotFound.Caption", "%1", "%2", "%3"))
        End If
    End Sub

    Public Sub Menu_FAQs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_FAQs.Click
        Dim FN As String = "Fax4Win_FAQs.pdf"
        Dim FN_Path As String = AppPath & "\" & FN
        Dim t As Integer

        If FileExists(FN_Path) Then
            ' ShellExecute returns a value above 32 on success and a smaller error code otherwise.
            ' The cases below map the file-not-found, path-not-found, no-association and
            ' incomplete-association codes to separate messages, and any other code is shown as a
            ' number.
            t = ShellExecute(Me.Handle.ToInt32, "open" & Chr(0), "Fax4Win_FAQs.pdf" & Chr(0), FN_Path & Chr(0), AppPath & Chr(0), SW_SHOWNORMAL)
            Select Case t
                Case Is > 32 : 'Fine
                Case 2, 3
                    MsgBox(Localized.GetLocalized("Fax4Win.FaxView.DisplayFAQsFailed.Msg_ReaderNoFound", "%1", "%2", "%3"), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxSetForeground, Localized.GetLocalized("Fax4Win.FaxView.DisplayFAQsFailed.Caption", "%1", "%2", "%3"))
                Case 31
                    ' On a no-association result the call is repeated with an empty verb, letting
                    ' the shell pick the default action; only if that also reports no association
                    ' is the reader-missing message shown.
                    If SE_ERR_NOASSOC = ShellExecute(Me.Handle.ToInt32, "", "Fax4Win_FAQs.pdf" & Chr(0), FN_Path & Chr(0), AppPath & Chr(0), SW_SHOWNORMAL) Then
                        MsgBox(Localized.GetLocalized("Fax4Win.FaxView.DisplayFAQsFailed.Msg_ReaderMissing", "%1", "%2", "%3"), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxSetForeground, Localized.GetLocalized("Fax4Win.FaxView.DisplayFAQsFailed.Caption", "%1", "%2", "%3"))
                    End If
                Case 27
                    MsgBox(Localized.GetLocalized("Fax4Win.FaxView.DisplayFAQsFailed.Msg_ReaderBad", "%1", "%2", "%3"), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxSetForeground, Localized.GetLocalized("Fax4Win.FaxView.DisplayFAQsFailed.Caption", "%1", "%2", "%3"))
                Case Else
                    MsgBox(Localized.GetLocalized("Fax4Win.FaxView.DisplayFAQsFailed.Msg_ErrorCode", VB6.Format(t, "0"), "%2", "%3"), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxSetForeground, Localized.GetLocalized("Fax4Win.FaxView.DisplayFAQsFailed.Caption", "%1", "%2", "%3"))
            End Select
        Else
            MsgBox(Localized.GetLocalized("Fax4Win.FaxView.DisplayFAQsFailed.Msg_FileNotFound", FN, "%2", "%3"), MsgBoxStyle.OkOnly + MsgBoxStyle.Information + MsgBoxStyle.MsgBoxSetForeground, Localized.GetLocalized("Fax4Win.FaxView.DisplayFAQsFailed.Caption", "%1", "%2", "%3"))
        End If

    End Sub

    Public Sub Menu_Update_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Update.Click
        Dim MyUpdateForm As New UpdateForm
        ' The menu item stays disabled while the modal update dialog is open, so it cannot be
        ' started twice. Finally re-enables it and disposes the form even if the dialog throws.
        Menu_Update.Enabled = False

        Try
            MyUpdateForm.ShowDialog(Me)
        Finally
            Menu_Update.Enabled = True
            MyUpdateForm.Dispose()
        End Try

        MyUpdateForm = Nothing
    End Sub

#End Region

#Region "Timer handler (+Timer)"

    Private Sub RefreshTimerTick()
        Dim XmitHWND As Integer

        ' Guard flag against re-entry: if a tick arrives while the previous one is still running,
        ' for example during a message box or a close, it returns at once. Finally clears the flag
        ' on every exit.
        If InRefreshTimer Then Exit Sub
        InRefreshTimer = True
        Try
            If EndApplicationAsap <> 0 Then
                ' A shutdown request waits while the command line is still being processed; the
                ' next tick tries again.
                If ProcessingCommandLine Then
                    InRefreshTimer = False
                    Exit Sub
                End If

                ' Shutdown runs in order: close the profile and options dialogs, then exit at once
                ' if this form is visible. Otherwise the send form is closed if it is loaded, or
                ' the process ends.
                If Profiles.Visible Then
                    Profiles.Close()
                End If

                If Options.Visible Then
                    Options.Close()
                End If

                If Me.Visible Then
                    Me.Close()
                    End
                End If


                If SendFaxFormLoaded Then
                    SendFaxForm.Close()
                Else
                    Me.Close()
                    End
                End If

                If SendFaxFormLoaded Then
                    ' While the send form is still loaded, the tick interval is set to 5 s and the
                    ' shutdown is retried on the next tick.
                    RefreshTimer.Interval = 5000
                End If

                InRefreshTimer = False
                Exit Sub
            End If
            If Me.Visible Then
                XmitHWND = WMCom.IPC.FaxViewHWND()
                If XmitHWND <> 0 Then
                    ' When the IPC layer reports a nonzero viewer handle lower than this form's
                    ' own IPC handle, this instance hides itself, and it exits unless the send
                    ' form still needs it.
                    If XmitHWND < WMCom.IPC.Handle.ToInt32 Then
                        Me.Visible = False

                        If SendFaxFormLoaded = False Then
                            Me.Close()
                            End
                        End If
                    End If
                End If

                Call JobListUtils.JobList_Refresh()

                If StatusBar.Items("SB_Online") Is Nothing Then
                    If LastTransmitterHWND() <> 0 Then
                    End If
                Else
                    ' The online indicator is removed from the status bar once no transmitter
                    ' window handle is known.
                    If LastTransmitterHWND() = 0 Then
                        StatusBar.Items.RemoveByKey("SB_Online")
                    End If
                End If

            End If
        Catch ex As Exception
        Finally
            InRefreshTimer = False
        End Try

    End Sub

    Private Sub RefreshTimer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RefreshTimer.Tick
        RefreshTimerTick()
    End Sub

    Private Sub SpoolerTimer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SpoolerTimer.Tick
        ' The timer is stopped during the check so ticks cannot pile up. The next interval is the
        ' value CheckAllSpoolDirs returns, and once the form is hidden the timer stays off.
        SpoolerTimer.Enabled = False
        If Me.Visible Then
            SpoolerTimer.Interval = CheckAllSpoolDirs()
            SpoolerTimer.Enabled = True
        End If
    End Sub

#End Region

#Region "PoP_Up Xmit (Xmit_)"

    Public Sub Menu_PopUp_Xmit_Show_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_PopUp_Xmit_Show.Click
        WMCom.IPC.XmitShow(0)
    End Sub

    Public Sub Menu_PopUp_Xmit_End_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_PopUp_Xmit_End.Click
        If MsgBox(Localized.GetLocalized("Fax4Win.FaxView.StopTransmitter.Msg", "%1", "%2", "%3"), MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, Localized.GetLocalized("Fax4Win.FaxView.StopTransmitter.Caption", "%1", "%2", "%3")) = MsgBoxResult.Yes Then
            WMCom.IPC.XmitEnd(0)
        End If
    End Sub

    Public Sub Menu_PopUp_Xmit_Pause_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_PopUp_Xmit_Pause.Click
        SetXmitState("offline", True)
    End Sub

    Public Sub Menu_PopUp_Xmit_Resume_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_PopUp_Xmit_Resume.Click
        SetXmitState("online", True)
    End Sub

    ''' <summary>
    ''' Fills SendFaxForm's profile pop-up from registry sections whose names end in " Profile". It
    ''' reads the current-user hive first and moves to the local-machine hive, from index 0, when
    ''' the current-user list runs out. It returns the number of visible entries.
    ''' </summary>
    Private Function Refresh_PopUpProfiles() As Integer
        Dim Counter As Short
        Dim ST As String
        Dim total As Integer
        Dim totVisible As Integer
        Dim CurrProName As String
        Dim CheckProName As String
        Dim FaxViewProfilesCount As Integer

        Dim nr As Integer

        Dim i As Short

        CurrProName = Profile.CurrProfileName("")
        ' Slots 0 to total exist in the menu, so at most Count entries can be shown.
        total = Fax4Win.SendFaxForm.Menu_PopUp_Profiles.Count - 1

        Counter = 0
        totVisible = 0
        nr = HKEY_CURRENT_USER
        Do
            ST = RegGetSection(Counter, nr)
            ' An empty section name ends the current-user enumeration. The switch happens only
            ' once; an empty name from the machine hive ends the loop.
            If Len(ST) = 0 And nr = HKEY_CURRENT_USER Then
                nr = HKEY_LOCAL_MACHINE
                Counter = 0
                ST = RegGetSection(Counter, nr)
            End If

            If Strings.Right(ST, 8) = " Profile" Then
                CheckProName = Profile.CurrProfileName(ST)

                ' A name already shown, for example one found in both hives, is blanked so it is
                ' skipped. Setting i to totVisible ends the search early.
                For i = 0 To totVisible - 1
                    If CheckProName = Fax4Win.SendFaxForm.Menu_PopUp_Profiles(i).Text Then
                        i = totVisible
                        CheckProName = ""
                    End If
                Next

                If Len(CheckProName) > 0 And Profile.ProfileExisting(ST) Then

                    Fax4Win.SendFaxForm.Menu_PopUp_Profiles(totVisible).Visible = True
                    Fax4Win.SendFaxForm.Menu_PopUp_Profiles(totVisible).Text = CheckProName
                    ' The entry for the active profile is checked, so one item shows which profile
                    ' is in use.
                    Fax4Win.SendFaxForm.Menu_PopUp_Profiles(totVisible).Checked = CheckProName = CurrProName

                    totVisible = totVisible + 1
                End If
            End If
            Counter = Counter + 1
        Loop While (Len(ST) > 0) And (totVisible <= total)

        FaxViewProfilesCount = totVisible
        ' Slots left over from an earlier, longer fill are hidden.
        For totVisible = FaxViewProfilesCount To total
            Fax4Win.SendFaxForm.Menu_PopUp_Profiles(totVisible).Visible = False
        Next

        Refresh_PopUpProfiles = FaxViewProfilesCount

    End Function

#End Region

#Region "Toolbar & winSock"

    Private Sub Toolbar_ButtonClick(ByVal eventSender As System.Object, _
                                    ByVal eventArgs As System.EventArgs) _
                                                 Handles TB_NewQuickFax.Click, _
                                                         _Toolbar_Button2.Click, _
                                                         TB_Reload.Click, _
                                                         TB_ShowReport.Click, _
                                                         TB_SaveReport.Click, _
                                                         TB_ShowImage.Click, _
                                                         _Toolbar_Button7.Click, _
                                                         TB_CancelJob.Click, _
                                                         TB_DeleteJob.Click, _
                                                         _Toolbar_Button10_Splitter1.Click, _
                                                         TB_ReSend.Click, _
                                                         _Toolbar_Button12_Splitter2.Click, _
                                                         TB_GotoBlackList.Click

        With CType(eventSender, ToolStripItem)
            ' Errors raised in the dispatched handlers are ignored. Buttons with no matching case,
            ' such as the splitters, do nothing.
            On Error Resume Next

            Select Case .Name

                Case "TB_CreateJob" : Call Menu_CreateJob_Click()
                Case "TB_ShowReport" : Menu_ShowReport_Click(Menu_ShowReport, New System.EventArgs())
                Case "TB_SaveReport" : Menu_SaveReport_Click(Menu_SaveReport, New System.EventArgs())
                ' Reload and ReSend open their drop-downs instead of acting; the drop-down items
                ' are handled in Toolbar_ButtonMenuClick.
                Case "TB_Reload" : TB_Reload.ShowDropDown()
                Case "TB_ShowImage" : Menu_ShowImage_Click(Menu_ShowImage, New System.EventArgs())
                Case "TB_CancelJob" : Menu_CancelJob_Click(Menu_CancelJob, New System.EventArgs())
                Case "TB_DeleteJob" : Menu_DeleteJob_Click(Menu_DeleteJob, New System.EventArgs())
                Case "TB_NewQuickFax" : Menu_NewQuickFax_Click(Menu_NewQuickFax, New System.EventArgs())
                Case "TB_GotoBlackList" : Menu_Goto_PBlacklist_Click(Menu_Goto_PBlacklist, New System.EventArgs())
                Case "TB_ReSend" : TB_ReSend.ShowDropDown()

            End Select
        End With

    End Sub

#Region "TB_Reload Handler"

    Private Sub Toolbar_ButtonDropDown(ByVal eventSender As System.Object, _
                                       ByVal eventArgs As System.EventArgs) _
                                                    Handles TB_Reload.DropDownOpened, _
                                                            TB_ReSend.DropDownOpened
        With CType(eventSender, ToolStripItem)

            Select Case .Name
                Case "TB_ReSend"

                    Dim FaildJobIsSelected As Boolean

                    ' The row's main text holds the job status, so any focused job not marked "OK"
                    ' counts as failed.
                    If Not JobList.FocusedItem Is Nothing AndAlso _
                       JobList.FocusedItem.Text <> "OK" Then

                        FaildJobIsSelected = True

                    End If

                    ' Resending failed jobs is offered only for a failed focused job and only
                    ' while the matching menu command is enabled.
                    TB_ReSendNotOK.Enabled = (FaildJobIsSelected) And _
                                             (Menu_SendtoNotOK.Enabled)

            End Select
        End With
    End Sub

    Private Sub Toolbar_ButtonMenuClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
                    Handles TB_AllJobs.Click, _
                            TB_MarkedJobs.Click, _
                            TB_ReSendAll.Click, _
                            TB_ReSendNotOK.Click
        With CType(eventSender, ToolStripMenuItem)

            ' The clicked item is disabled while its action runs, blocking repeat clicks, and is
            ' enabled again afterwards.
            .Enabled = False

            Select Case CType(eventSender, ToolStripItem).Name
                Case TB_ReSendAll.Name : Menu_SendtoAll_Click(Menu_SendtoAll, New System.EventArgs())
                Case TB_ReSendNotOK.Name : Menu_PopUp_SendtoNotOK_Click(Menu_PopUp_SendtoNotOK, New System.EventArgs())
                ' "All jobs" goes through the throttled reload in Menu_Refresh_Click.
                Case TB_AllJobs.Name : Menu_Refresh_Click(Menu_Refresh, New System.EventArgs())
                Case TB_MarkedJobs.Name : Menu_ReloadState_Click(Menu_ReloadState, New System.EventArgs())

            End Select

            .Enabled = True
        End With

    End Sub

#End Region

#End Region

#Region "New Implementation"

#Region "Key Events"

    Private Sub FaxView_KeyPress(ByVal eventSender As System.Object, _
                                 ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Ano nepouziti pouziti ctrl-Q (Rychle odeslani)
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' ASCII 17 is what Ctrl+Q produces. A quick fax is opened only while the send form is
        ' hidden, and the key is then consumed by setting Handled.
        If (KeyAscii = Asc("q") Or (KeyAscii = 17)) And SendFaxForm.Visible = False Then
            Menu_NewQuickFax_Click(Menu_NewQuickFax, New System.EventArgs())
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub


    Public Sub FaxView_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        ' Modifier bits are shifted down: Shift gives 1, Ctrl gives 2, Alt gives 4. Combinations
        ' add up, so Ctrl+Shift gives 3 and matches neither F4 case below.
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        ' Enter clears the typed buffer, and the Shift key itself (virtual key 16) adds nothing.
        If KeyCode = 13 Then
            Easter.Text = ""
        Else
            If KeyCode <> 16 Then
                Dim ikod As Integer
                ' Mode 2 of MapVirtualKey turns the virtual key into its unshifted character,
                ' which is upper-cased only when Shift alone is held.
                ikod = MapVirtualKey(KeyCode, 2)
                If Shift = 1 Then
                    Easter.Text = Easter.Text & UCase(Chr(ikod))
                Else
                    Easter.Text = Easter.Text & LCase(Chr(ikod))
                End If
            End If
            ' Typing one of these exact sequences turns on support mode or shows the IPC window,
            ' and resets the buffer.
            If Easter.Text = "+Support" Then
                StartSupportMode()
                Easter.Text = ""
            End If

            If Easter.Text = "+IPC" Then
                WMCom.IPC.IPCvisible(True, 0)
                Easter.Text = ""
            End If
        End If


        If KeyCode = System.Windows.Forms.Keys.F5 Then
            Menu_Refresh_Click(Menu_Refresh, New System.EventArgs())
            KeyCode = 0
        ElseIf KeyCode = System.Windows.Forms.Keys.F4 Then
            ' Ctrl+F4 closes this viewer and ends the process. Alt+F4 first notifies the IPC side,
            ' then also closes the send form before ending.
            If (Shift = 2) Then
                Me.Close()
                End
            ElseIf Shift = 4 Then
                WMCom.IPC.Fax4WinAltF4()
                Me.Close()
                If SendFaxFormLoaded Then SendFaxForm.Close()
                End
            End If
            KeyCode = 0
        End If
    End Sub

#End Region

#Region "PopupMenu Refresh_PoPUp"

    Private Sub WeekNumTree_AfterCollapse(ByVal sender As Object, _
                                          ByVal e As System.Windows.Forms.TreeViewEventArgs) _
                                                                    Handles WeekNumTree.AfterCollapse
        If IsNothing(e.Node) Then
            Exit Sub
        End If

        With e.Node
            ' Only nodes that use the folder icons are switched; the selected image is set to the
            ' same key so the icon does not change when the node is selected.
            If .ImageKey = "openedFolder" Then
                .ImageKey = "closedFolder"
                .SelectedImageKey = .ImageKey
            End If
        End With

    End Sub

    Private Sub WeekNumTree_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles WeekNumTree.AfterExpand
        If IsNothing(e.Node) Then
            Exit Sub
        End If


        With e.Node
            If .ImageKey = "closedFolder" Then
                .ImageKey = "openedFolder"
                .SelectedImageKey = .ImageKey
            End If
            ' Unless the node is marked "NodeClick", expanding it selects its content. This
            ' happens for a year node with exactly one child and for the outbox and drafts nodes.
            If .Tag <> "NodeClick" Then
                If (Strings.Left(.Name, 4) = "year" And .FirstNode.NextNode Is Nothing) Then
                    TreeNodeSelectionChanged(e.Node)
                ElseIf (.Name = "outbox") Or (.Name = "draftsbox") Then
                    TreeNodeSelectionChanged(e.Node)
                End If
            End If
        End With
    End Sub

    ' New FaxView PopupMenues
    Private Sub WeekNumTree_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles WeekNumTree.MouseUp
        ' Mouse button values are shifted down so that the right button gives 2, which matches
        ' vbRightButton, and the left button gives 1.
        Dim Button As Short = e.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = e.X
        Dim Y As Single = e.Y

        ' Set the focus to the node we clicked on
        On Error GoTo ErrHandler

        If Button = vbRightButton Then
            If Me.WeekNumTree.GetNodeAt(X, Y) IsNot Nothing Then
                ' A right click selects the node under the pointer only if that node is the root.
                If Me.WeekNumTree.GetNodeAt(X, Y).Name = "root" Then
                    Me.WeekNumTree.SelectedNode = Me.WeekNumTree.GetNodeAt(X, Y)
                End If
            End If
        End If

        ' The profile menu is rebuilt from the registry just before it is shown at the click
        ' point, and only when the root is the selected node.
        If (Button And vbRightButton) And Me.WeekNumTree.SelectedNode IsNot Nothing Then
            If Me.WeekNumTree.SelectedNode.Name = "root" Then
                Refresh_PopUpProfiles()
                SendFaxForm.PopUp_Profiles.Show(Me.WeekNumTree, e.Location)
                Exit Sub
            End If
        End If

' Any error in the handler jumps here and is dropped.
ErrHandler:
    End Sub

#End Region

#End Region

End Class
