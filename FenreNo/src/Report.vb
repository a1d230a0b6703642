''' <summary>
''' The report window (cReportForm) of one job: its fields from the Job structure, its rows from
''' the job's report file. The report file holds one line per recipient with the TAB-separated
''' fields number, comment, date, time, seconds, status code, remote CSID and fax id; FinalReport
''' shows them with the job's billing code (RF_CH_Billing) and a not-OK mark (RF_CH_notOK) put in
''' before the fax id.
''' </summary>
Module Report
    Public ReportFormInPreparation As Boolean
    Public ReportFormPaintPrepared As Boolean
    Public StateNotOKColumn As Integer = 8 ' RF_CH_notOK

    Private InTakeJobData As Boolean
    Private SuccessBarWidth As Integer

    ''' <summary>
    ''' The five SuccessBox fields make one bar: 0 succeeded, 1 cancelled, 2 killed (blacklist),
    ''' 3 failed and 4 the recipients still open. Each gets a share of the bar by its count and
    ''' shows the count; an empty share is hidden.
    ''' </summary>
    Public Sub Report_SetSuccess(ByVal Total As Integer, ByVal Succeeded As Integer, ByVal Failed As Integer, ByVal Cancelled As Integer, ByVal Killed As Integer)
        Dim Counts() As Integer = {Succeeded, Cancelled, Killed, Failed, Max(Total - Succeeded - Failed - Cancelled - Killed, 0)}
        Dim i, x, Sum, Last As Integer
        With Fax4Win.ReportForm()
            If SuccessBarWidth = 0 Then
                For i = 0 To 4
                    SuccessBarWidth = SuccessBarWidth + .SuccessBox(i).Width
                Next
            End If
            For i = 0 To 4
                Sum = Sum + Counts(i)
                If Counts(i) > 0 Then Last = i
            Next
            If Sum = 0 Then Counts(4) = 1 : Sum = 1 : Last = 4
            x = .SuccessBox(0).Left
            For i = 0 To 4
                .SuccessBox(i).Text = IIf(i = 4 And Total = 0, "0", CStr(Counts(i)))
                .SuccessBox(i).Left = x
                .SuccessBox(i).Visible = Counts(i) > 0
                ' The last share takes what rounding left, so the bar keeps its width.
                If i = Last Then .SuccessBox(i).Width = SuccessBarWidth - (x - .SuccessBox(0).Left) Else .SuccessBox(i).Width = SuccessBarWidth * Counts(i) \ Sum
                If Counts(i) > 0 Then x = x + .SuccessBox(i).Width
            Next
        End With
    End Sub

    ''' <summary>
    ''' Job callback (AddJobDelegate): fills the report window from the job and keeps the main
    ''' list's row in step. The rows are read again only when the job changed (TimeLastValidated)
    ''' or some are missing. Returns 0.
    ''' </summary>
    Public Function Report_TakeJobData(ByRef Job As Fax4WinBasics.Job) As Integer
        Dim f As cReportForm = Fax4Win.ReportForm()
        Dim Sorter As System.Collections.IComparer
        Dim Item As ListViewItem
        Dim Pages, HighRes As Integer
        Report_TakeJobData = 0
        JobListUtils.UpdateJob(Job)
        ' File2ListView lets messages through, so a timer tick may come back here meanwhile.
        If InTakeJobData Then Exit Function
        If cStr2bStr(Job.cJobId) = f.JobId.Text And CStr(Job.TimeLastValidated) = f.TimeLastValidated.Text And f.FinalReport.Items.Count = Job.CountTotal Then Exit Function
        InTakeJobData = True
        Try
            With f
                .JobId.Text = cStr2bStr(Job.cJobId)
                .TimeLastValidated.Text = CStr(Job.TimeLastValidated)
                .JobStateInt.Text = CStr(Job.State)
                .JobState.Text = job2StateLabel(Job)
                .ToolTip1.SetToolTip(.JobState, Job2ToolTip(Job))
                .SB_StatusText.Text = cStr2bStr(Job.cError)
                .TiffFileName.Text = cStr2bStr(Job.cTiffFileName)
                .TiffFileSize.Text = CStr(Job.TiffFileSize)
                .ReportFileName.Text = cStr2bStr(Job.cReportFileName)
                .JobCSID.Text = cStr2bStr(Job.cCsid)
                .Comment.Text = cStr2bStr(Job.cComment)
                .BillingCode.Text = cStr2bStr(Job.cBillingCode)
                .extJobId = cStr2bStr(Job.cExtJobId)
                .TimeScheduled.Text = IsoTime2WindowsTime(cStr2bStr(Job.cTimeScheduledString))
                .TimePosted.Text = IsoTime2WindowsTime(cStr2bStr(Job.cTimePostedString))
                .TimeCompleted.Text = IsoTime2WindowsTime(cStr2bStr(Job.cTimeCompletedString))
                .UseBlackList.CheckState = IIf(Job.UseBlackList <> 0, CheckState.Checked, CheckState.Unchecked)
                .UsePBlackList.CheckState = IIf(Job.UsePersonalBlackList <> 0, CheckState.Checked, CheckState.Unchecked)
                .TotalCount.Text = CStr(Job.CountTotal)
                Report_SetSuccess(Job.CountTotal, Job.CountSucceeded, Job.CountFailed, Job.CountCancelled, Job.CountKilled)
                .Incomplete.Visible = Job.State <> JobStateCompleted
                .SB_JobPrio.Text = tokenColumnHeadingExpress & ": " & JobPrio2ExpressValue(Job.Priority) & "  "
                .SB_PageCount.Text = Localized.GetLocalized("Fax4Win.SendFax.StatusBar.PageCount", CStr(Job.PageCount), "%2", "%3") & "  "
                TiffQuickInfo2(.TiffFileName.Text, Pages, HighRes, True)
                .SB_Resolution.Text = Localized.GetLocalized("Fax4Win.SendFax.StatusBar.Resolution", IIf(HighRes = 1, ResolutionHighString, ResolutionLowString), "%2", "%3") & "  "
                .SB_Profile.Text = Localized.GetLocalized("Fax4Win.FaxView.StatusBar.CurrProfile", Profile.CurrProfileName(), "%2", "%3") & "  "

                ' The rows go in unsorted (ListView_AddItem addresses them by index), then the
                ' sorter is put back.
                Sorter = .FinalReport.ListViewItemSorter
                .FinalReport.ListViewItemSorter = Nothing
                .FinalReport.BeginUpdate()
                .FinalReport.Items.Clear()
                File2ListView(.FinalReport.Handle.ToInt32, .ReportFileName.Text, 0, 9, 0, 0)
                ' Each row gets one sub-item past the columns, which the export leaves out
                ' (cReportForm.SaveReportFromList).
                For Each Item In .FinalReport.Items
                    Do While Item.SubItems.Count < 9
                        Item.SubItems.Add("")
                    Loop
                    Item.SubItems.Insert(.RF_CH_Billing.Index, New ListViewItem.ListViewSubItem(Item, .BillingCode.Text))
                    Item.SubItems.Insert(StateNotOKColumn, New ListViewItem.ListViewSubItem(Item, IIf(Item.SubItems(.RF_CH_State.Index).Text = "OK", "", "X")))
                Next
                .FinalReport.ListViewItemSorter = Sorter
                If Not Sorter Is Nothing Then .FinalReport.Sort()
                .FinalReport.EndUpdate()
            End With
        Finally
            InTakeJobData = False
        End Try
    End Function

    ''' <summary>
    ''' Reads the job again from whichever folder holds it; 0 if none does.
    ''' </summary>
    Private Function LoadJob(ByVal JobId As String, ByVal TimeLastValidated As Integer) As Short
        LoadJob = ValidateRunningJob(JobId, TimeLastValidated, AddressOf Report_TakeJobData)
        If LoadJob = 0 Then LoadJob = ValidateDraftJob(JobId, TimeLastValidated, AddressOf Report_TakeJobData)
        If LoadJob = 0 Then LoadJob = ValidateCompletedJob(JobId, TimeLastValidated, AddressOf Report_TakeJobData)
    End Function

    ''' <summary>
    ''' Mode 1 (Reload state) first asks the transmitter for a fresh report of a job still in the
    ''' outbox, a released job to be transmitted, as ReloadState_Marked does; then the job is read.
    ''' </summary>
    Public Sub Report_UpdateJob(ByVal JobId As String, ByVal TimeLastValidated As Integer, ByVal Mode As Integer)
        Dim State As Integer = Val(Fax4Win.ReportForm().JobStateInt.Text)
        If Mode = 1 And (State < 0 Or (State > JobStateOnHold And State < JobStateCompleted)) Then
            If State = JobStateReleased Then
                WMCom.IPC().XmitTransmit(JobId, 0)
            ElseIf WMCom.IPC().XmitReport(JobId, 0) <> 0 Then
                MsgBoxFailedXmitIPC(False)
            End If
        End If
        LoadJob(JobId, TimeLastValidated)
    End Sub

    ''' <summary>
    ''' Opens the report window on a job, or brings it to the front; the window carries the tag
    ''' "Report.JobId=&lt;id&gt;". A new window gets its column headings and the shown columns of
    ''' the profile ("Show Column &lt;heading&gt;", saved by Menu_Column_Click).
    ''' </summary>
    Public Sub Report_ShowJob(ByVal JobId As String)
        Dim f As cReportForm = Fax4Win.ReportForm()
        Dim i As Short
        If Not ReportFormLoaded Then
            For i = 0 To f.FinalReport.Columns.Count - 1
                f.FinalReport.Columns(i).Text = JobDetailsColumnHeadings(i)
                f.Menu_Column(i).Text = JobDetailsColumnHeadings(i)
                If Trim(RegGetSetting(CurrProfileKey(""), "Show Column " & JobDetailsColumnHeadings(i), "True", 0)) = "False" Then f.Menu_Column_ToggleChecked(i)
            Next
            If Profile.BillingCodeHidden("") = 1 Or Profile.UseBillingCode("") = 0 Then f.RF_CH_Billing.Width = 0
            StateNotOKColumn = f.RF_CH_notOK.Index
        End If
        If f.JobId.Text <> JobId Then
            WMCom.RemoveWindowTag(WMCom.IPC().Handle.ToInt32, "Report.JobId=" & f.JobId.Text)
            f.FinalReport.Items.Clear()
        End If
        f.JobId.Text = JobId
        f.TimeLastValidated.Text = ""
        f.Show()
        If f.WindowState = FormWindowState.Minimized Then f.WindowState = FormWindowState.Normal
        f.BringToFront()
        f.Activate()
        LoadJob(JobId, 0)
        WMCom.SetWindowTag(WMCom.IPC().Handle.ToInt32, "Report.JobId=" & JobId, 42)
    End Sub

    ''' <summary>
    ''' The report window's timer: reads the job again; the form changes only if the job did.
    ''' </summary>
    Public Sub Report_Refresh(ByVal JobId As String, ByVal TimeLastValidated As Integer)
        If Len(JobId) > 0 Then LoadJob(JobId, TimeLastValidated)
    End Sub

    ''' <summary>
    ''' Asks before a job is cancelled, with the texts and rules of the main window's Cancel:
    ''' error, transmitted, 2bcancelled and cancelling jobs only get the warning. True = cancel.
    ''' </summary>
    Public Function MsgBox_JobCancel(ByVal JobState As Integer) As Boolean
        Dim Msg As String = ""
        Dim Caption As String = Localized.GetLocalized("Fax4Win.FaxView.CancelJob.BeSure.Caption", "%1", "%2", "%3")
        If JobState < 0 Then
            Msg = Localized.GetLocalized("Fax4Win.FaxView.CancelJob.BeSure.MsgPart_ErrorState", "%1", "%2", "%3")
        ElseIf JobState = JobStateTransmitted Then
            Msg = Localized.GetLocalized("Fax4Win.FaxView.CancelJob.BeSure.MsgPart_State", JobStateStringOnHold, JobStateStringWaiting, JobStateStringProcessing)
        ElseIf JobState = JobState2bCancelled Or JobState = JobStateCancelling Then
            Msg = Localized.GetLocalized("Fax4Win.FaxView.CancelJob.BeSure.MsgPart_Update", "%1", "%2", "%3")
        End If
        If Len(Msg) > 0 Then
            MsgBox(Msg, vbOKOnly Or vbExclamation Or vbMsgBoxSetForeground, Caption)
            Return False
        End If
        If JobState <> JobStateOnHold Then
            Msg = Localized.GetLocalized("Fax4Win.FaxView.CancelJob.BeSure.MsgPart_Performance", "%1", "%2", "%3").Replace(vbCrLf, "").Replace("- ", "") & vbLf & vbLf
        End If
        Msg = Msg & Localized.GetLocalized("Fax4Win.FaxView.CancelJob.BeSure.MsgPart_CancelOne", "%1", "%2", "%3")
        Return MsgBox(Msg, vbYesNo Or vbExclamation Or vbDefaultButton2 Or vbMsgBoxSetForeground, Caption) <> MsgBoxResult.No
    End Function

    ''' <summary>
    ''' Deletes a job after asking, with the texts and rules of the main window's Delete: jobs
    ''' still running in the outbox are not deleted. 0 = deleted, nonzero = not.
    ''' </summary>
    Public Function Job_Delete(ByVal JobId As String, ByVal JobState As Integer) As Integer
        Dim Caption As String = Localized.GetLocalized("Fax4Win.FaxView.DeleteJob.BeSure.Caption", "%1", "%2", "%3")
        Job_Delete = 1
        If JobState = JobState2bCancelled Or JobState = JobStateCancelling Then
            MsgBox(Localized.GetLocalized("Fax4Win.FaxView.DeleteJob.BeSure.MsgPart_Update", "%1", "%2", "%3"), vbOKOnly Or vbExclamation Or vbMsgBoxSetForeground, Caption)
        ElseIf JobState > JobStateOnHold And JobState < JobStateCompleted Then
            MsgBox(Localized.GetLocalized("Fax4Win.FaxView.DeleteJob.BeSure.MsgPart_AbortRunning", "%1", "%2", "%3"), vbOKOnly Or vbExclamation Or vbMsgBoxSetForeground, Caption)
        ElseIf MsgBox(Localized.GetLocalized("Fax4Win.FaxView.DeleteJob.BeSure.MsgPart_CancelOne", "%1", "%2", "%3"), vbYesNo Or vbQuestion Or vbDefaultButton2 Or vbMsgBoxSetForeground, Caption) <> MsgBoxResult.No Then
            If Fax4Win.DeleteJob(JobId, AddressOf cErrorMsgBox) >= 0 Then Job_Delete = 0
        End If
    End Function
End Module
