' Implements the job-list commands of the fax view form: cancel, export report, copy job ID,
' delete, release draft and reload state. Cancel, delete and reload share one pattern: scan the
' list downward from the focused or last item, sort each selected job into "act on" or "skip", and
' deselect skipped items when several are selected. They then build a localized message from flags
' set during the scan and act on the collected IDs inside JobListBeginUpdate/JobListEndUpdate.
' Export and release scan the same way but sort nothing out. The handlers that act in bulk clear
' slot 2 of Utilities.ListViewFocus/ListViewStart. Each pop-up menu handler forwards to its
' main-menu twin.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class cFaxView
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cancels the selected jobs after confirmation. In the drafts folder every selected job is
    ''' collected. In other folders, jobs whose image key ends in "Error", is "transmitted", or is
    ''' "2bcancelled"/"cancelling" are skipped, and each skipped kind adds its own paragraph to the
    ''' message.
    ''' </summary>
    Public Sub Menu_CancelJob_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_CancelJob.Click
        Dim r As Short
        Dim r2 As Integer
        Dim tmpStr As String
        Dim msgOut As String
        Dim useItem As Boolean
        Dim idx As Integer
        Dim selCount As Integer
        Dim countOut As Integer
        Dim countBusy As Boolean
        Dim countError As Boolean
        Dim previousTemp As Boolean
        Dim tmpID() As String
        Dim showedNode As String
        Dim tmpError As Integer
        Dim retVal As Integer

        msgOut = ""
        idx = 0
        Cursor.Current = Cursors.WaitCursor
        ' The folder name is captured once and compared again later, so that work stops or list
        ' edits are skipped if another folder is shown meanwhile.
        showedNode = JobListUtils.ShowedNode.Name
        selCount = getJobListSelectedItemsCount()
        If (selCount < 1) Then
            MsgBox(Localized.GetLocalized("Fax4Win.FaxView.CancelJob.SelectJob.Msg", "%1", "%2", "%3"), MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxSetForeground, Localized.GetLocalized("Fax4Win.FaxView.CancelJob.SelectJob.Caption", "%1", "%2", "%3"))
        Else
            On Error GoTo ErrorEnd
            ' Collected IDs go into slots 1 to selCount. Slot 0 and the extra slot stay unused.
            ReDim tmpID(selCount + 1)
            ' With a single selection, the scan starts at the focused item, which must then be the
            ' selected one. Otherwise it starts at the last item and walks every row.
            If (selCount = 1) Then
                r2 = JobList.FocusedItem.Index
            Else
                r2 = JobList.Items.Count - 1
            End If
            tmpError = 0
            r = r2
            ' Setting r2 to -1 inside the loop ends it, because Next then steps it to -2, which is
            ' below the lower bound 0.
            For r2 = r To 0 Step -1
                ' Stops collecting if the displayed folder changed while the loop ran. IDs
                ' gathered so far are still offered.
                If (showedNode <> JobListUtils.ShowedNode.Name) Then Exit For
                If (JobList.Items(r2).Selected = True) Then
                    ' Here useItem = True means the job is skipped, not used. Drafts are never
                    ' skipped.
                    If (JobListUtils.ShowedNode.Name = "draftsbox") Then
                        useItem = False
                    Else
                        If (Strings.Right(JobList.Items(r2).ImageKey, 5) = "Error") Then
                            countError = True
                            useItem = True
                        ElseIf (JobList.Items(r2).ImageKey = "transmitted") Then
                            countBusy = True
                            useItem = True
                        ElseIf ((JobList.Items(r2).ImageKey = "2bcancelled") Or (JobList.Items(r2).ImageKey = "cancelling")) Then
                            previousTemp = True
                            useItem = True
                        Else
                            useItem = False
                        End If
                    End If

                    ' Jobs that are not skipped are stored as their list item Name, which is also
                    ' the key used later to find or remove the item.
                    If (useItem = False) Then
                        If (tmpError < selCount) Then
                            tmpStr = JobList.Items(r2).Name
                            tmpError = tmpError + 1
                            tmpID(tmpError) = tmpStr
                        Else
                            r2 = -1
                        End If
                    Else
                        countOut = countOut + 1
                        ' Skipped items are deselected only in a multi-selection, so a lone
                        ' focused item keeps its selection.
                        If (selCount > 1) Then
                            JobList.Items(r2).Selected = False
                        End If
                    End If
                    ' Ends the scan once every selected item is accounted for. With selCount = 3,
                    ' one skipped and two collected gives 3 >= 3, so the remaining rows are not
                    ' visited.
                    If (countOut + tmpError >= selCount) Then
                        r2 = -1
                    End If
                End If
            Next
' Any runtime error in the scan jumps here, and processing continues with the IDs collected before
' the error.
ErrorEnd:
            Cursor.Current = Cursors.Default
            idx = tmpError
            On Error Resume Next
            ' Message paragraphs are appended in a fixed order and each is followed by a blank
            ' line. The performance note appears only outside drafts and only when at least one
            ' job will be cancelled.
            If (JobListUtils.ShowedNode.Name <> "draftsbox") And (idx >= 1) Then
                msgOut = msgOut & Localized.GetLocalized("Fax4Win.FaxView.CancelJob.BeSure.MsgPart_Performance", "%1", "%2", "%3").Replace(vbCrLf, "").Replace("- ", "") & vbLf & vbLf
            End If
            If (countBusy = True) Then
                msgOut = msgOut & Localized.GetLocalized("Fax4Win.FaxView.CancelJob.BeSure.MsgPart_State", Fax4WinBasics.JobStateStringOnHold, Fax4WinBasics.JobStateStringWaiting, Fax4WinBasics.JobStateStringProcessing) & vbLf & vbLf
            End If
            If (previousTemp = True) Then
                msgOut = msgOut & Localized.GetLocalized("Fax4Win.FaxView.CancelJob.BeSure.MsgPart_Update", "%1", "%2", "%3") & vbLf & vbLf
            End If
            If (countError = True) Then
                msgOut = msgOut & Localized.GetLocalized("Fax4Win.FaxView.CancelJob.BeSure.MsgPart_ErrorState", "%1", "%2", "%3") & vbLf & vbLf
            End If
            If (idx >= 1) Then
                If (idx = 1) Then
                    msgOut = msgOut & Localized.GetLocalized("Fax4Win.FaxView.CancelJob.BeSure.MsgPart_CancelOne", "%1", "%2", "%3")
                Else
                    msgOut = msgOut & Localized.GetLocalized("Fax4Win.FaxView.CancelJob.BeSure.MsgPart_CancelMany", VB6.Format(idx, "0"), "%2", "%3")
                End If
                ' The default button is No, so pressing Enter does not cancel anything. Any answer
                ' other than No proceeds.
                Select Case MsgBox(msgOut, vbYesNo Or vbExclamation Or vbDefaultButton2 Or vbMsgBoxSetForeground, Localized.GetLocalized("Fax4Win.FaxView.CancelJob.BeSure.Caption", "%1", "%2", "%3"))
                    Case MsgBoxResult.No
                    Case Else
                        Cursor.Current = Cursors.WaitCursor
                        JobListBeginUpdate(True)
                        ' Processes IDs in reverse order of collection. Setting tmpError to 0
                        ' makes Next step to -1 and abandons the remaining IDs.
                        For tmpError = idx To 1 Step -1
                            If (showedNode = "draftsbox") Then
                                retVal = Fax4Win.Set2bCancelled(tmpID(tmpError), AddressOf JobListUtils.UpdateJob)
                                ' For drafts, a Set2bCancelled result below 38 stops the whole
                                ' batch. Otherwise the item is removed from the list, but only if
                                ' the same folder is still shown.
                                If retVal < 38 Then
                                    tmpError = 0
                                ElseIf (showedNode = JobListUtils.ShowedNode.Name) Then
                                    JobList.Items.RemoveByKey(CStr(tmpID(tmpError)))
                                End If
                            Else
                                retVal = WMCom.IPC.XmitCancel(tmpID(tmpError), 0, AddressOf JobListUtils.UpdateJob)

                                ' A non-zero XmitCancel result shows the IPC failure box once and
                                ' stops the batch, so the user is not shown one box per remaining
                                ' job.
                                If retVal <> 0 Then
                                    Call Utilities.MsgBoxFailedXmitIPC(False)
                                    tmpError = 0
                                ElseIf (showedNode = JobListUtils.ShowedNode.Name) Then
                                    ' After a successful cancel request, the job is validated
                                    ' through the same update callback and its row is deselected.
                                    ' The row stays in the list.
                                    retVal = Fax4Win.ValidateRunningJob(tmpID(tmpError), 0, AddressOf JobListUtils.UpdateJob)
                                    JobList.Items(CStr(tmpID(tmpError))).Selected = False
                                End If
                            End If
                        Next
                        ' Clears the stored focus and start entries for slot 2 and the focused
                        ' item, because rows may have been removed.
                        Utilities.ListViewFocus(2) = Nothing
                        Utilities.ListViewStart(2) = Nothing
                        JobList.FocusedItem = Nothing
                End Select
            ElseIf (countBusy = False) And (countError = False) And (previousTemp = False) Then
            Else
                ' Reached when nothing was collected but some jobs were skipped. Only the
                ' explanatory paragraphs are shown, with an OK button.
                MsgBox(msgOut, vbOKOnly Or vbExclamation Or vbMsgBoxSetForeground, Localized.GetLocalized("Fax4Win.FaxView.CancelJob.BeSure.Caption", "%1", "%2", "%3"))
            End If
        End If
        ' Reached on every path out of the handler. Afterwards the selection handler reruns so
        ' that menu state follows the new selection.
        Fax4Win.FaxView.JobListEndUpdate()
        Cursor.Current = Cursors.Default
        Refresh()
        JobList_SelectionChanged()
    End Sub

    ''' <summary>
    ''' Forwards to the main-menu handler, so both menus behave the same way.
    ''' </summary>
    Public Sub Menu_PopUp_CancelJob_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_PopUp_CancelJob.Click
        Menu_CancelJob_Click(Menu_CancelJob, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Exports a report file for each selected job into a folder chosen by the user. Unlike cancel
    ''' and delete, no job is filtered out.
    ''' </summary>
    Public Sub Menu_SaveReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_SaveReport.Click
        Dim selCount As Integer
        Dim tmpDir As String
        Dim tmpDir_Last As String
        Dim showedNode As String
        Dim r As Short
        Dim r2 As Integer
        Dim bAddBillCode As Boolean
        Dim tmpItem As ListViewItem
        Dim tmpID() As String
        Dim tmpNames() As String
        Dim tmpSubs() As String
        Dim idx As Integer
        Dim tmpError As Integer
        Dim tmpTime As Integer

        selCount = getJobListSelectedItemsCount()
        If (selCount < 1) Then
            MsgBox(Localized.GetLocalized("Fax4Win.FaxView.ExportJob.SelectJob.Msg", "%1", "%2", "%3"), MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxSetForeground, Localized.GetLocalized("Fax4Win.FaxView.ExportJob.SelectJob.Caption", "%1", "%2", "%3"))
            Exit Sub
        End If
        ' Starts the folder dialog in the last report folder saved in the profile, or in the
        ' application path when none is stored.
        tmpDir_Last = Profile.DefaultReportDir("")
        If Len(tmpDir_Last) = 0 Then
            tmpDir_Last = Utilities.AppPath
        End If
        ' An empty result means the dialog was cancelled, and nothing is exported.
        tmpDir = Utilities.SelectReportFile(Localized.GetLocalized("Fax4Win.AnyForm.ExportJob.SelectFileCaption", "%1", "%2", "%3"), tmpDir_Last, "", "", 3, False)
        If Len(tmpDir) = 0 Then
            Exit Sub
        End If

        tmpError = 0
        Cursor.Current = Cursors.WaitCursor
        showedNode = JobListUtils.ShowedNode.Name
        On Error GoTo ErrorEnd
        ReDim tmpID(selCount + 1)
        ReDim tmpNames(selCount + 1)
        ReDim tmpSubs(selCount + 1)
        ' Billing codes are exported only when the profile does not hide them.
        bAddBillCode = Not Profile.BillingCodeHidden("")
        If (selCount = 1) Then
            r2 = JobList.FocusedItem.Index
        Else
            r2 = JobList.Items.Count - 1
        End If
        idx = 0
        r = r2
        For r2 = r To 0 Step -1
            If (showedNode <> JobListUtils.ShowedNode.Name) Then Exit For
            If (JobList.Items(r2).Selected = True) Then
                If (idx < selCount) Then
                    tmpItem = JobList.Items(r2)
                    idx = idx + 1
                    ' Each job contributes three values from its row: the Tag of column 2 as the
                    ' job ID, the Text of column 2 as the name, and the Text of column 8.
                    tmpID(idx) = CStr(tmpItem.SubItems(2).Tag)
                    tmpNames(idx) = tmpItem.SubItems(2).Text
                    tmpSubs(idx) = tmpItem.SubItems(8).Text
                Else
                    r2 = -1
                End If
                ' Stops scanning once selCount jobs have been collected, using the same r2 = -1
                ' exit as the other handlers.
                If (idx >= selCount) Then
                    r2 = -1
                End If
            End If
        Next r2
ErrorEnd:
        Cursor.Current = Cursors.Default
        ' Collected items sit in slots 1 to idx. An error during the scan leaves only the items
        ' gathered before it.
        tmpError = idx

        On Error Resume Next
        Cursor.Current = Cursors.WaitCursor
        tmpTime = 0
        ' Exports in reverse collection order. DoEvents in each pass keeps the window responsive
        ' during long exports, and errors are ignored per job.
        For idx = tmpError To 1 Step -1
            System.Windows.Forms.Application.DoEvents()
            ' When billing codes are shown, an empty name becomes a single space rather than
            ' staying empty. When they are hidden, every name is blanked.
            If (bAddBillCode = True) Then
                If (Len(tmpNames(idx)) = 0) Then
                    tmpNames(idx) = " "
                End If
            Else
                tmpNames(idx) = ""
            End If
            ' Only the first export call gets tmpTime = 0. Each later call gets 1.
            Call Import.FaxHub_ExportReport(tmpDir, tmpID(idx), tmpNames(idx), tmpTime, tmpSubs(idx))
            tmpTime = 1
        Next idx

        Cursor.Current = Cursors.Default
        Refresh()
    End Sub

    Public Sub Menu_PopUp_SaveReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_PopUp_SaveReport.Click
        Menu_SaveReport_Click(Menu_SaveReport, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Copies the JobId column text of the focused row to the clipboard. Nothing happens when no
    ''' row is focused.
    ''' </summary>
    Public Sub Menu_PopUp_CopyJobId_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_PopUp_CopyJobId.Click
        If JobList.FocusedItem IsNot Nothing AndAlso JobList.FocusedItem.SubItems(JobList.Columns("JobId").Index).Text IsNot String.Empty Then
            My.Computer.Clipboard.SetText(JobList.FocusedItem.SubItems(JobList.Columns("JobId").Index).Text)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected jobs after confirmation. Outside the outbox every selected job is
    ''' deleted. In the outbox, jobs in an error state are deleted and all others are skipped, with
    ''' notes on running or cancelling jobs.
    ''' </summary>
    Public Sub Menu_DeleteJob_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_DeleteJob.Click
        Dim r As Short
        Dim r2 As Integer
        Dim tmpStr As String
        Dim msgOut As String
        Dim useItem As Boolean
        Dim previousTemp As Boolean
        Dim idx As Integer
        Dim tmpError As Integer
        Dim selCount As Integer
        Dim countOut As Integer
        Dim countBusy As Boolean
        Dim tmpID() As String
        Dim showedNode As String

        msgOut = ""

        On Error GoTo ErrorEnd
        idx = 0
        showedNode = JobListUtils.ShowedNode.Name
        selCount = getJobListSelectedItemsCount()
        If (selCount < 1) Then
            MsgBox(Localized.GetLocalized("Fax4Win.FaxView.DeleteJob.SelectJob.Msg", "%1", "%2", "%3"), MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxSetForeground, Localized.GetLocalized("Fax4Win.FaxView.DeleteJob.SelectJob.Caption", "%1", "%2", "%3"))
        Else
            ReDim tmpID(selCount + 1)

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            If selCount = 1 Then
                r2 = JobList.FocusedItem.Index
            Else
                r2 = JobList.Items.Count - 1
            End If
            tmpError = 0
            r = r2
            For r2 = r To 0 Step -1
                If showedNode <> JobListUtils.ShowedNode.Name Then Exit For
                If JobList.Items(r2).Selected = True Then
                    ' Outbox items whose image key is "2bcancelled" or "cancelling" set
                    ' previousTemp. Any other non-error outbox state counts as a running job that
                    ' is not deleted.
                    If (JobListUtils.ShowedNode.Name <> "outbox") Then
                        useItem = False
                    ElseIf (Strings.Right(JobList.Items(r2).ImageKey, 5) = "Error") Then
                        useItem = False
                    ElseIf (((JobList.Items(r2).ImageKey = "2bcancelled") Or (JobList.Items(r2).ImageKey = "cancelling"))) Then
                        previousTemp = True
                        useItem = True
                    Else
                        countBusy = True
                        useItem = True
                    End If

                    If (useItem = False) Then
                        If (tmpError < selCount) Then
                            tmpStr = JobList.Items(r2).Name
                            tmpError = tmpError + 1
                            tmpID(tmpError) = tmpStr
                        Else
                            r2 = -1
                        End If
                    Else
                        ' Skipped items are counted toward selCount so that the early-exit test
                        ' below still finishes the scan.
                        countOut = countOut + 1
                        If (selCount > 1) Then
                            JobList.Items(r2).Selected = False
                        End If
                    End If
                    If (countOut + tmpError >= selCount) Then
                        r2 = -1
                    End If
                End If
            Next
ErrorEnd:
            On Error Resume Next
            System.Windows.Forms.Cursor.Current = Cursors.Default
            idx = tmpError
            ' The running-job note and the pending-update note are joined by one line feed. A
            ' blank line then separates them from the question.
            If countBusy = True Then
                msgOut = Localized.GetLocalized("Fax4Win.FaxView.DeleteJob.BeSure.MsgPart_AbortRunning", "%1", "%2", "%3")
            End If
            If (previousTemp = True) Then
                If Len(msgOut) > 0 Then
                    msgOut = msgOut & vbLf
                End If
                msgOut = msgOut & Localized.GetLocalized("Fax4Win.FaxView.DeleteJob.BeSure.MsgPart_Update", "%1", "%2", "%3")
            End If
            If idx >= 1 Then
                If Len(msgOut) > 0 Then
                    msgOut = msgOut & vbLf & vbLf
                End If
                If idx = 1 Then
                    msgOut = msgOut & Localized.GetLocalized("Fax4Win.FaxView.DeleteJob.BeSure.MsgPart_CancelOne", "%1", "%2", "%3")
                Else
                    msgOut = msgOut & Localized.GetLocalized("Fax4Win.FaxView.DeleteJob.BeSure.MsgPart_CancelMany", VB6.Format(idx, "0"), "%2", "%3")
                End If
                Select Case MsgBox(msgOut, vbYesNo Or vbQuestion Or vbDefaultButton2 Or vbMsgBoxSetForeground, Localized.GetLocalized("Fax4Win.FaxView.DeleteJob.BeSure.Caption", "%1", "%2", "%3"))
                    Case MsgBoxResult.No
                    Case Else
                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        JobListBeginUpdate(True)
                        For tmpError = idx To 1 Step -1
                            ' A negative DeleteJob result stops the batch. Errors are reported
                            ' through the Utilities.cErrorMsgBox callback. Each successful delete
                            ' removes the row by its key.
                            If Fax4Win.DeleteJob(tmpID(tmpError), AddressOf Utilities.cErrorMsgBox) < 0 Then
                                tmpError = 0
                            Else
                                JobList.Items.RemoveByKey(tmpID(tmpError))
                            End If
                        Next
                        Utilities.ListViewFocus(2) = Nothing
                        Utilities.ListViewStart(2) = Nothing
                        JobList.FocusedItem = Nothing
                End Select
            ElseIf (countBusy = False) And (previousTemp = False) Then
            Else
                MsgBox(msgOut, vbOKOnly Or vbExclamation Or vbMsgBoxSetForeground, Localized.GetLocalized("Fax4Win.FaxView.DeleteJob.BeSure.Caption", "%1", "%2", "%3"))
            End If
        End If
        ' Runs on every path. It refreshes the list, the marked-count display and the
        ' selection-dependent menu state after the deletes.
        Fax4Win.FaxView.JobListEndUpdate()
        JobList.Refresh()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        JobListMarked_TextChanged()
        JobList_SelectionChanged()
    End Sub

    Public Sub Menu_PopUp_DeleteJob_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_PopUp_DeleteJob.Click
        Menu_DeleteJob_Click(Menu_DeleteJob, New System.EventArgs())
    End Sub


    ''' <summary>
    ''' Sends the selected drafts for transmission. This is allowed only when the licence check
    ''' passes and the drafts folder is shown.
    ''' </summary>
    Public Sub Menu_ReleaseJob_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_ReleaseJob.Click
        Dim tmpError As Integer
        Dim r As Integer
        Dim t As Integer
        Dim tmpID() As String
        Dim Status As Integer
        Dim msgOut As String
        Dim tmpStr As String
        Dim selCount As Integer

        msgOut = ""

        tmpError = 0
        ' The licence state is re-checked first. A True result from ValidateLicenseText ends the
        ' handler before the selection is examined.
        Call Fax4Win.Profiles.IsLicenseMissing(False)
        If Import.ValidateLicenseText(Profile.LicenseSigned("")) Then Exit Sub
        selCount = getJobListSelectedItemsCount()
        If (selCount < 1) Then
            MsgBox(Localized.GetLocalized("Fax4Win.FaxView.XmitJob.SelectJob.Msg", "%1", "%2", "%3"), MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxSetForeground, Localized.GetLocalized("Fax4Win.FaxView.XmitJob.SelectJob.Caption", "%1", "%2", "%3"))
        ElseIf (JobListUtils.ShowedNode.Name <> "draftsbox") Then
            MsgBox(Localized.GetLocalized("Fax4Win.FaxView.XmitJob.DraftsOnly.Msg", "%1", "%2", "%3"), MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxSetForeground, Localized.GetLocalized("Fax4Win.FaxView.XmitJob.DraftsOnly.Caption", "%1", "%2", "%3"))
        Else
            Cursor.Current = Cursors.WaitCursor
            On Error GoTo ErrorEnd
            ReDim tmpID(selCount + 1)
            If selCount = 1 Then
                r = JobList.FocusedItem.Index
            Else
                r = JobList.Items.Count - 1
            End If
            t = 0
            ' The scan reuses r as the loop variable and has no early exit, so it walks down to
            ' row 0. It stops only if the folder stops being the drafts folder.
            For r = r To 0 Step -1
                If (JobListUtils.ShowedNode.Name <> "draftsbox") Then Exit For
                If (JobList.Items(r).Selected = True) Then
                    If (t < selCount) Then
                        tmpStr = JobList.Items(r).Name
                        t = t + 1
                        tmpID(t) = tmpStr
                    Else
                        t = -1
                    End If
                End If
            Next
ErrorEnd:
            System.Windows.Forms.Cursor.Current = Cursors.Default
            tmpError = t
            If tmpError >= 1 Then
                If tmpError = 1 Then
                    msgOut = msgOut & Localized.GetLocalized("Fax4Win.FaxView.XmitJob.BeSure.Msg_one", "%1", "%2", "%3")
                Else
                    msgOut = msgOut & Localized.GetLocalized("Fax4Win.FaxView.XmitJob.BeSure.Msg_many", VB6.Format(tmpError, "0"), "%2", "%3")
                End If
                Select Case MsgBox(msgOut, vbYesNo Or vbQuestion Or vbDefaultButton2 Or vbMsgBoxSetForeground, Localized.GetLocalized("Fax4Win.FaxView.XmitJob.BeSure.Caption", "%1", "%2", "%3"))
                    Case MsgBoxResult.No
                    Case Else
                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        On Error Resume Next
                        JobListBeginUpdate(True)
                        For t = tmpError To 1 Step -1
                            ' Status 0 removes the draft from the list. Status -1 shows the IPC
                            ' failure box and stops the batch. Any other status leaves the row in
                            ' place and moves on to the next ID.
                            Status = WMCom.IPC.XmitTransmit(tmpID(t), 0)
                            If (Status = 0) Then
                                JobList.Items.RemoveByKey(CStr(tmpID(t)))
                            ElseIf (Status = -1) Then
                                Call Utilities.MsgBoxFailedXmitIPC(False)
                                t = 0
                            End If
                        Next
                        Utilities.ListViewFocus(2) = Nothing
                        Utilities.ListViewStart(2) = Nothing
                        JobList.FocusedItem = Nothing
                End Select
            End If
        End If
        Fax4Win.FaxView.JobListEndUpdate()
        JobList.Refresh()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        JobList_SelectionChanged()
    End Sub


    Public Sub Menu_ReloadState_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_ReloadState.Click
        ReloadState_Marked(False)
    End Sub

    Public Sub Menu_PopUp_ReloadState_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_PopUp_ReloadState.Click
        Menu_ReloadState_Click(Menu_ReloadState, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Asks for fresh reports of the selected outbox jobs, or refreshes the whole view when nothing
    ''' is selected. Callers pass ReloadAfterError = True to also reload error jobs whose success
    ''' tag is 0.
    ''' </summary>
    Public Function ReloadState_Marked(Optional ByRef ReloadAfterError As Boolean = False) As Short
        Dim r As Short
        Dim r2 As Integer
        Dim tmpItem As ListViewItem
        Dim tmpID() As String
        Dim useItem As Boolean
        Dim idx As Integer
        Dim tmpError As Integer
        Dim selCount As Integer
        Dim countOut As Integer
        Dim countDlgs As Boolean
        Dim tmpStr As String
        Dim showedNode As String
        Dim timeNow As Integer
        Dim nSecsOut As Integer
        Dim nPages As Integer
        Dim tmpItem2 As ListViewItem

        idx = 0
        showedNode = JobListUtils.ShowedNode.Name
        selCount = getJobListSelectedItemsCount()
        If (selCount < 1) Then
            ' With no selection, the full list is refreshed instead.
            Call Menu_Refresh_Click(Menu_Refresh, New System.EventArgs())
        Else
            On Error GoTo ErrorEnd
            ReDim tmpID(selCount + 1)
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            JobListBeginUpdate(True)
            If (selCount = 1) Then
                r2 = JobList.FocusedItem.Index
            Else
                r2 = JobList.Items.Count - 1
            End If
            tmpError = 0
            r = r2
            For r2 = r To 0 Step -1
                If (showedNode <> JobListUtils.ShowedNode.Name) Then Exit For
                If (JobList.Items(r2).Selected = True) Then
                    ' Outside the outbox every item is skipped, so only outbox jobs are ever
                    ' reloaded one at a time.
                    If (JobListUtils.ShowedNode.Name <> "outbox") Then
                        useItem = True
                    ElseIf (Strings.Right(JobList.Items(r2).ImageKey, 5) = "Error") Then
                        ' An error job whose "success" tag reads 0 is skipped, and a notice is
                        ' shown afterwards, unless ReloadAfterError is True; then it is collected
                        ' without a notice. Error jobs with any other tag value are collected.
                        If (Val(JobList.Items(r2).SubItems("success").Tag) = 0) Then
                            If ReloadAfterError = False Then
                                countDlgs = True
                                useItem = True
                            Else
                                useItem = False
                            End If
                        Else
                            useItem = False
                        End If
                    ElseIf (JobList.Items(r2).ImageKey = "Released") Then
                        tmpItem2 = JobList.Items(r2)
                        Call WMCom.IPC.XmitTransmit(tmpItem2.Name, 0)
                        useItem = True
                    Else
                        useItem = False
                    End If

                    If (useItem = False) Then
                        If (tmpError < selCount) Then
                            tmpStr = JobList.Items(r2).Name
                            tmpError = tmpError + 1
                            tmpID(tmpError) = tmpStr
                        Else
                            r2 = -1
                        End If
                    Else
                        countOut = countOut + 1
                        If (selCount > 1) Then
                            JobList.Items(r2).Selected = False
                        End If
                    End If
                    If (countOut + tmpError >= selCount) Then
                        r2 = -1
                    End If
                End If
            Next
ErrorEnd:
            System.Windows.Forms.Cursor.Current = Cursors.Default
            idx = tmpError
            On Error Resume Next
            If countDlgs = True Then
                MsgBox(Localized.GetLocalized("Fax4Win.FaxView.UpdateJob.NotForErrorJob.Msg", "%1", "%2", "%3"), vbOKOnly Or vbExclamation Or vbMsgBoxSetForeground, Localized.GetLocalized("Fax4Win.FaxView.UpdateJob.NotForErrorJob.Caption", "%1", "%2", "%3"))
            End If
            If idx >= 1 Then
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                ' One timestamp is taken before the loop and used for every throttle check in this
                ' batch.
                timeNow = Import.Time_t()
                For tmpError = idx To 1 Step -1
                    tmpItem = Nothing
                    ' Looks the row up by key. A missing row yields Nothing, and its report is
                    ' then requested with no throttle check.
                    tmpItem = JobList.Items(tmpID(tmpError))
                    If tmpItem Is Nothing Then
                        If WMCom.IPC.XmitReport(tmpID(tmpError), 0) <> 0 Then
                            Call Utilities.MsgBoxFailedXmitIPC(False)
                            tmpError = 0
                        End If
                    Else
                        ' The "pageCount" tag holds the time of the last report request, written
                        ' below. With timeNow 1000 and a tag of 995 the difference is 5, which is
                        ' not above 10, so the job is skipped unless throttling is disabled.
                        nPages = Val(tmpItem.SubItems("pageCount").Tag)
                        nSecsOut = timeNow - nPages
                        If (IsReloadThrottleDisabled() Or nSecsOut > 10) Then
                            If WMCom.IPC.XmitReport(tmpID(tmpError), 0) <> 0 Then
                                Call Utilities.MsgBoxFailedXmitIPC(False)
                                tmpError = 0
                            Else
                                ' Records when this report was requested and deselects the row.
                                ' Rows that were throttled stay selected.
                                tmpItem.SubItems("pageCount").Tag = CStr(Import.Time_t())
                                tmpItem.Selected = False
                            End If
                        End If
                    End If
                Next
                Utilities.ListViewFocus(2) = Nothing
                Utilities.ListViewStart(2) = Nothing
            End If
        End If
        Fax4Win.FaxView.JobListEndUpdate()
        ' Drops the focus from a row that is no longer selected, so a single-selection scan does
        ' not later start from an unselected row.
        If JobList.FocusedItem IsNot Nothing Then
            If JobList.FocusedItem.Selected = False Then
                JobList.FocusedItem = Nothing
            End If
        End If
        JobList_SelectionChanged()
        JobList.Refresh()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Function

    Public Sub Menu_Help_Click()

    End Sub

    ''' <summary>
    ''' Reads the DisableReloadThrottle value from the "Server Connection" settings. Any non-zero
    ''' integer disables the throttle. Zero, an empty value or text that is not a number, such as
    ''' "yes", keeps it on.
    ''' </summary>
    Private Function IsReloadThrottleDisabled() As Boolean
        Dim setting As Integer

        ' A value that does not parse as an integer returns False before the comparison is
        ' reached.
        If Not Integer.TryParse(Utilities.RegGetSetting("Server Connection", "DisableReloadThrottle", "", 0), setting) Then
            Return False
        End If

        Return setting <> 0
    End Function
End Class
