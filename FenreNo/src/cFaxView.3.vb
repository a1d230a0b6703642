' Drives the fax job viewer's job list: profile switching, menu and toolbar enabling, a hand-built
' multi-selection model, and shutdown. ReadProfile takes the profile from the status bar text,
' rebuilds the week tree when the archive directory changes, reapplies the stored sort and column
' settings, and copies the menu visibility flags to SendFaxForm and ReportForm. Keyboard and mouse
' handlers set the focus item ListViewFocus(2) and the anchor item ListViewStart(2). They then
' call JobList_SelectionChanged, which works out every enable flag from the shown tree node and
' the selection count, with a flag that blocks nested runs. FormClosing can hide the window
' instead of closing it while the send form is open. FormClosed closes the related forms and ends
' the process.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class cFaxView
    Inherits System.Windows.Forms.Form
	
    Sub ReadProfile()
        Dim aProfileName As String
        Dim aProfileKey, aArchiveDir As String
        Dim aShortName As String
		
        aProfileName = SB_ProfileName.Text
        ' Status bar text of 10 characters or fewer is treated as holding no profile. For a
        ' 20-character text, Mid takes 10 characters from position 9, dropping 8 leading and 2
        ' trailing characters; the two trailing ones match the two spaces appended further down.
        If Len(aProfileName) > 10 Then
            aProfileName = Mid(aProfileName, 9, Len(aProfileName) - 10)
            ' The return value is discarded; the key that is actually used comes from the
            ' empty-argument call on the next step.
            Call Profile.CurrProfileKey(aProfileName)
        Else
            aProfileName = ""
        End If
        aProfileKey = Profile.CurrProfileKey("")
        aShortName = Profile.CurrProfileName(aProfileKey)
        SB_ProfileName.Text = Localized.GetLocalized("Fax4Win.FaxView.StatusBar.CurrProfile", aShortName, "%2", "%3") & "  "
		
        ' show all jobs of the same profile or for all possibilities may
        ' using another archivdir the jobs have another settings
		
        ' delete a exist job_list as until now in other archivdir saved
        ' if only the renew is done the WeekNumTree.... does it only for
        ' one folder and that is not wrong because firstly that is shown
        On Error Resume Next
        ' Under Resume Next, a failing ArchiveDir call leaves aArchiveDir empty and the comparison
        ' below still runs.
        aArchiveDir = Profile.ArchiveDir(aProfileKey)
        ' The tree is rebuilt only when the archive directory differs from the one shown;
        ' otherwise only the root node gets the new profile title.
        If ShowedArchiveDir <> aArchiveDir Then
            ' in vb6 it was renew for every sub of treeview
            If VB.Len(ShowedArchiveDir) = 0 Then
                JobListUtils.JobList_Loaded()
            End If
            WeekNumTree_Load()
        Else
            getTreeViewItem(WeekNumTree, "root").Text = Localized.GetLocalized("Fax4Win.FaxView.StatusBar.CurrProfile", aShortName, "%2", "%3")
        End If
		
        On Error Resume Next
        ' The comparer is created on first use with column 0, so the cast on the next step has a
        ' comparer to act on.
        If JobList.ListViewItemSorter Is Nothing Then JobList.ListViewItemSorter = New MyListViewComparer(0, JobList)
        CType(JobList.ListViewItemSorter, MyListViewComparer).setSortColumnByKey(Profile.ArchiveSortColumn(aProfileKey))
        JobList.Sorting = Profile.ArchiveSortOrder(aProfileKey)
        SortListView(JobList, 0, False)
		
        ' The BillingCode column is hidden by setting its width to 0. It is restored to 1100 twips
        ' only when its width is currently 0, so a width the user has set is kept.
        If Profile.BillingCodeHidden(aProfileKey) = 1 Or Profile.UseBillingCode(aProfileKey) = 0 Then
            If VB6.PixelsToTwipsX(JobList.Columns("BillingCode").Width) > 0 Then JobList.Columns("BillingCode").Width = 0
        Else
            If VB6.PixelsToTwipsX(JobList.Columns("BillingCode").Width) = 0 Then JobList.Columns("BillingCode").Width = VB6.TwipsToPixelsX(1100)
        End If
		
        ' Recomputes the menu and toolbar state for the reloaded list and folder.
        JobList_SelectionChanged()

        ' A flag value of 1 hides the menu; every other value shows it.
        Menu_Show_Settings.Visible = Not (Profile.OptionsHiddenInMenu("") = 1)
        ReportForm.Menu_Show_Settings.Visible = Not (Profile.OptionsHiddenInMenu("") = 1)

        Menu_Show_Profiles.Visible = Not (Profile.ProfilesHiddenInMenu("") = 1)
        Menu_Goto_PBlacklist.Visible = Not (Profile.BlackListHiddenInMenu("") = 1)
        Menu_Settings.Visible = Not (Profile.ToolsHiddenInMenu("") = 1)
		
        ' die Werte auf SendFax und Bericht Portieren
        SendFaxForm.Menu_Show_Profiles.Visible = Not (Profile.ProfilesHiddenInMenu("") = 1)
        SendFaxForm.Menu_Goto_PBlacklist.Visible = Not (Profile.BlackListHiddenInMenu("") = 1)
        SendFaxForm.Menu_Extras.Visible = Not (Profile.ToolsHiddenInMenu("") = 1)

        ReportForm.Menu_Show_Profiles.Visible = Not (Profile.ProfilesHiddenInMenu("") = 1)
        ReportForm.Menu_Goto_BlackList.Visible = Not (Profile.BlackListHiddenInMenu("") = 1)
        ReportForm.MenuOptions.Visible = Not (Profile.ToolsHiddenInMenu("") = 1)

        ' The toolbar test differs from the menu tests: here only a value of 0 shows the button.
        TB_GotoBlackList.Visible = Profile.BlackListInToolbarHidden("") = 0
        ReportForm.TB_GotoBlackList.Visible = Profile.BlackListInToolbarHidden("") = 0
    End Sub
	
    ' Beendet den Dialog
    Sub SendFaxUnloaded()
        ' And binds tighter than Or, so this reads (not unloading, not processing the command
        ' line, and hidden) or (hidden and the command line already processed). The viewer must be
        ' hidden in both cases.
        If (Not InFaxViewFormUnload) And (Not ProcessingCommandLine) And (Not Me.Visible) Or (Not Me.Visible And CommandLineProcessed) Then
            ' SendFaxUnloadedCalled makes the close-and-exit run at most once. Close raises this
            ' form's closing handlers, and Exit(0) ends the process even if Close does not.
            If Not SendFaxUnloadedCalled Then
                SendFaxUnloadedCalled = True
                Me.Close()
                System.Environment.Exit(0)
            End If
        End If
    End Sub
	
    'Handles FaxView.FormClosing event
    Private Sub FaxView_FormClosing(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancel is worked on locally and written back to eventArgs at the end.
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
		
        ' The profile and options dialogs are hidden first so they do not stay on screen, whether
        ' the window is closed or only hidden.
        If Profiles.Visible Then Profiles.Hide()
        If Options IsNot Nothing Then
            If Options.Visible Then Options.Hide()
        End If
		
        ' CloseReason.None and WindowsShutDown rank below MdiFormClosing; those reasons and
        ' UserClosing keep the window alive while the send form is shown. The window is then hidden,
        ' not closed.
        If (UnloadMode < System.Windows.Forms.CloseReason.MdiFormClosing Or UnloadMode = System.Windows.Forms.CloseReason.UserClosing) And SendFaxFormLoaded Then
            ' Only an open, visible send form keeps the viewer alive. The send form gets the
            ' focus, the close is cancelled and the viewer is hidden.
            If SendFaxForm.Visible Then
                SendFaxForm.Activate()
                Cancel = True
                Me.Hide()
            End If
        End If
		
        eventArgs.Cancel = Cancel
    End Sub
	
    'Handles FaxView.FormClosed event
    Private Sub FaxView_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Resume Next covers the whole teardown, so a failing step does not stop the later cleanup
        ' and the final exit.
        On Error Resume Next
        ' SendFaxUnloaded reads this flag so it does not start a second close while the unload is
        ' running.
        InFaxViewFormUnload = True
        aErrorMsgBoxHolder = aErrorMsgBoxHolder
		
        ' Waits until one minute after the last new-message send, pumping events every 100 ms. If
        ' the send was 20 seconds ago, the loop runs for about 40 seconds.
        If lastSendedNewMessageTime > 0 Then
            Do While DateAdd(VB.DateInterval.Minute, 1, Date.FromOADate(lastSendedNewMessageTime)) > Now
                System.Windows.Forms.Application.DoEvents()
                Sleep(100)
            Loop
        End If
        SetErrorMode(6)
		
        ' Geometry is stored only if it was loaded earlier.
        If FormGeometryLoaded Then StoreFormGeometry(Me)
        If ReportFormLoaded Then
            ReportForm.FaxViewUnloaded()
        End If
        RefreshTimer.Enabled = False
		
        ' The job list is unloaded before the send form and IPC window are closed.
        JobListUtils.JobList_Unload()
        If SendFaxFormLoaded Then SendFaxForm.Close() ' do the real unload
        If IpcFormLoaded And Not IsNothing(IPC()) Then IPC.Close()
		
        ' Ends the process regardless of any other forms still open.
        System.Environment.Exit(0)
    End Sub


	
    ''' <summary>
    ''' Only "query" and "remove" are acted on. Any other Action, including the default "toggle",
    ''' returns 0 and changes nothing.
    ''' </summary>
    Function SetXmitState(Optional ByRef Action As String = "toggle", Optional ByRef SendIPC As Boolean = True) As Integer
        ' Returns
        '   0   if it's not paused
        '   1   if paused
        
        Dim aValue As Integer
        
        aValue = 0
        Select Case LCase(Action)
            Case "query"
                ' Without a transmitter window there is nothing to query, so the Online status
                ' item is removed and 0 is returned.
                If LastTransmitterHWND <> 0 Then
                    aValue = IPC.XmitQueryPauseWorker(0)
                Else
                    On Error Resume Next
                    StatusBar.Items.RemoveByKey("Online")
                End If
            Case "remove"
                ' Resume Next covers the case where no Online item is present.
                On Error Resume Next
                StatusBar.Items.RemoveByKey("Online")
        End Select
        
        SetXmitState = aValue
    End Function
	
    Private Sub JobList_ItemClick(ByVal Item As System.Windows.Forms.ListViewItem)
        ' Setting the focus and then recomputing keeps the menus in step with a programmatic item
        ' click.
        JobList.FocusedItem = Item
        JobList_SelectionChanged()
    End Sub
	
	
    ' Hilfsfunktion für JobList_SelectionChanged
    Private Sub JobState2ButtonEnabled(ByVal SmallIcon As String, ByRef SaveReport As Boolean, ByRef DeleteJob As Boolean, ByRef CancelJob As Boolean, ByRef ReloadState As Boolean, ByRef ReleaseJob As Boolean, ByRef HadIncompleteJob As Boolean, ByRef CheckReports As Boolean)
        ' Modul JobInfo.mod
        Select Case SmallIcon
            ' Each case only switches ByRef flags off, except HadIncompleteJob, which it switches
            ' on. Callers must set the flags to True beforehand, and states not listed leave them
            ' as they are.
            Case "onHold"
                ReloadState = False
                SaveReport = False
                CheckReports = False
            Case "Released"
                ' Release stays possible for a released job only while no transmitter window is
                ' known.
                If TransmitterHWND <> 0 Then ReleaseJob = False
                HadIncompleteJob = True
                CheckReports = False
                SaveReport = False
            Case "transmitted"
                CancelJob = False
                ReleaseJob = False
                HadIncompleteJob = True
                CheckReports = False
                SaveReport = False
            Case "waiting"
                ReleaseJob = False
                HadIncompleteJob = True
                CheckReports = False
                SaveReport = False
            Case "processing"
                ReleaseJob = False
                HadIncompleteJob = True
                CheckReports = False
                SaveReport = False
            Case "2bcancelled"
                ReleaseJob = False
                HadIncompleteJob = True
                DeleteJob = False
                SaveReport = False
                CheckReports = False
                ' A job marked for cancelling can be cancelled again only when no transmitter
                ' window is known.
                If TransmitterHWND <> 0 Then CancelJob = False

            Case "cancelling"
                ReleaseJob = False
                HadIncompleteJob = True
                DeleteJob = False
                SaveReport = False
                CancelJob = False
            Case "completed"
                ReleaseJob = False
                ReloadState = False
                CancelJob = False
            ' "unknownError" ends in "Error", so without this empty case the suffix test below
            ' would disable its buttons.
            Case "unknownError"
                'nothing
            Case Else
                ' Catches every other icon whose name ends in "error", in any case; for example
                ' "sendError" disables reports, reload and cancel.
                If LCase(VB.Right(SmallIcon, 5)) = "error" Then
                    CheckReports = False
                    SaveReport = False
                    ReloadState = False
                    CancelJob = False
                End If
        End Select
    End Sub

	
    ' Wrapper for ListView Selected Count
    Private Function getJobListSelectedItemsCount() As Long
        ' Any error while reading the selection gives a count of 0, so callers treat it as nothing
        ' selected.
        On Error GoTo getJobListSelectedItemsCount_ErrorHandler

        getJobListSelectedItemsCount = JobList.SelectedItems.Count
        Exit Function

getJobListSelectedItemsCount_ErrorHandler: 
        getJobListSelectedItemsCount = 0
    End Function
	
    Private Sub JobList_SelectionChanged()
        Dim Draftsbox_AllowImportJob As Boolean
        Dim showPopUpPreview As Boolean
        Dim ShowReport As Boolean
        Dim DeleteJob As Boolean
        Dim CancelJob As Boolean
        Dim ShowAllJobsInDir_SendToNotOk As Boolean
        Dim ShowAllJobsInDir_MarkedJobs As Boolean
        Dim ShowAllJobsInDir_ReleaseJob As Boolean  ' Release/Hold swap

        ' Many handlers call this method, some from within one another. The flag stops a nested
        ' call from recomputing halfway through.
        If JobList_SelectionChanged_Called Then Exit Sub
        JobList_SelectionChanged_Called = True
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
		
        ' With nothing selected, every flag keeps its Boolean default of False, so all the menu
        ' items and buttons below are disabled.
        If getJobListSelectedItemsCount() <> 0 Then
            ' A selection with no shown tree node also disables everything.
            If ShowedNode Is Nothing Then
                ShowAllJobsInDir_MarkedJobs = False
                showPopUpPreview = False
                Draftsbox_AllowImportJob = False
                DeleteJob = False
                ShowReport = False
                ShowAllJobsInDir_SendToNotOk = False
                CancelJob = False
                ShowAllJobsInDir_ReleaseJob = False
            Else
                showPopUpPreview = True
                ShowReport = True
                DeleteJob = True
				
                ' The drafts box is the only folder that offers release/hold.
                If ShowedNode.Name = "draftsbox" Then ' Sonderfall Draftsbox
                    ShowAllJobsInDir_MarkedJobs = False
                    Draftsbox_AllowImportJob = True
                    ShowAllJobsInDir_SendToNotOk = False
                    CancelJob = True
                    ShowAllJobsInDir_ReleaseJob = True
					
                ElseIf ShowedNode.Name = "outbox" Then ' Sonderfall Outbox (Sending jobs)
                    ' Marked-jobs reload in the outbox depends on the list having any item, not on
                    ' how many are selected.
                    If JobList.Items.Count > 0 Then
                        ShowAllJobsInDir_MarkedJobs = True
                    Else
                        ShowAllJobsInDir_MarkedJobs = False
                    End If
                    Draftsbox_AllowImportJob = True
                    ShowAllJobsInDir_SendToNotOk = False
                    CancelJob = True
                    ShowAllJobsInDir_ReleaseJob = False
                Else
                    ShowAllJobsInDir_MarkedJobs = False
                    Draftsbox_AllowImportJob = True
                    ShowAllJobsInDir_SendToNotOk = True
                    CancelJob = False
                    ShowAllJobsInDir_ReleaseJob = False
                End If
            End If
		
            ' Derive, report and preview need exactly one selected job. With two jobs selected in
            ' the outbox, delete and cancel stay on but these three turn off.
            If Draftsbox_AllowImportJob And getJobListSelectedItemsCount() <> 1 Then Draftsbox_AllowImportJob = False
            If ShowReport And getJobListSelectedItemsCount() <> 1 Then ShowReport = False
            If showPopUpPreview And getJobListSelectedItemsCount() <> 1 Then showPopUpPreview = False
        End If
		
        ' Fill Menu
        ' ---------
        Menu_ReloadState.Enabled = ShowAllJobsInDir_MarkedJobs
        Menu_ReleaseJob.Visible = ShowAllJobsInDir_ReleaseJob
        Menu_ReleaseJob.Enabled = ShowAllJobsInDir_ReleaseJob
        Menu_SaveImage.Enabled = showPopUpPreview
        Menu_ShowImage.Enabled = showPopUpPreview
        Menu_DeriveJob.Enabled = Draftsbox_AllowImportJob
        Menu_SendtoNotOK.Enabled = ShowAllJobsInDir_SendToNotOk
        Menu_PopUp_DeriveJob.Enabled = Draftsbox_AllowImportJob
        Menu_PopUp_SendtoAll.Enabled = Draftsbox_AllowImportJob
        Menu_PopUp_SendtoNotOK.Enabled = ShowAllJobsInDir_SendToNotOk
        Menu_PopUp_ShowReport.Enabled = ShowReport
        Menu_PopUp_CopyJobId.Enabled = ShowReport
        ' Save-report shares its flag with send-to-not-OK, so it is available only outside the
        ' drafts box and outbox.
        Menu_SaveReport.Enabled = ShowAllJobsInDir_SendToNotOk
        Menu_ShowReport.Enabled = ShowReport
        Menu_DeleteJob.Enabled = DeleteJob
        Menu_CancelJob.Enabled = CancelJob
		
        ' Fill Toolbar
        ' ------------
        TB_ShowImage.Enabled = showPopUpPreview
        TB_SaveReport.Enabled = ShowAllJobsInDir_SendToNotOk
        TB_ReSendNotOK.Enabled = ShowAllJobsInDir_SendToNotOk
        TB_ReSend.Enabled = Draftsbox_AllowImportJob
        TB_ShowReport.Enabled = ShowReport
        TB_DeleteJob.Enabled = DeleteJob
        TB_CancelJob.Enabled = CancelJob
        TB_MarkedJobs.Enabled = ShowAllJobsInDir_MarkedJobs
        ' The reload tooltip says whether reload acts on the marked jobs or on all of them.
        If ShowAllJobsInDir_MarkedJobs Then
            TB_Reload.ToolTipText = Localized.GetLocalized("Fax4Win.FaxView.ToolBar.Reload.ToolTipMarked", "%1", "%2", "%3")
        Else
            TB_Reload.ToolTipText = Localized.GetLocalized("Fax4Win.FaxView.ToolBar.Reload.ToolTipAll", "%1", "%2", "%3")
        End If
		
        ' Clears the guard so that the next selection change recomputes again.
        JobList_SelectionChanged_Called = False ' called is done
		
        System.Windows.Forms.Cursor.Current = Cursors.Default
	End Sub

	
    Sub JobList_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles JobList.Leave
        ' Recomputing on leave keeps the menus current after focus moves elsewhere.
        JobList_SelectionChanged()
    End Sub
	
    ' OCX: Column-Click
    Private Sub JobList_ColumnClick(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles JobList.ColumnClick
        ' Sorts by the clicked column, then saves the resulting order and column name to the
        ' current profile so that ReadProfile restores them.
        SortListView(JobList, eventArgs.Column, True)
        SetArchiveSortOrder(JobList.Sorting, "")
        SetArchiveSortColumn(JobList.Columns(CType(JobList.ListViewItemSorter, MyListViewComparer).getSortColumnIndex).Name, "")
        ' Resets the shift-selection anchor to the focused item after the rows are reordered.
        ListViewStart(2) = ListViewFocus(2)
    End Sub
	
    ' OCX: Double-Click
    Private Sub JobList_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles JobList.DoubleClick
        ' A double-click acts like the Show Report menu item.
        Menu_ShowReport_Click(Menu_ShowReport, New System.EventArgs)
    End Sub
	
    Private Sub JobList_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles JobList.Enter
        ' Resume Next covers a stored focus item that is Nothing or no longer in the list.
        On Error Resume Next
        ' Restores the focus and selection remembered in ListViewFocus(2) when the list gets focus
        ' back.
        JobList.FocusedItem = ListViewFocus(2)
        If JobList.FocusedItem IsNot Nothing Then JobList.FocusedItem.Selected = True
        JobList_SelectionChanged()
    End Sub
	

	
    ' OCX: Keypress
    Private Sub JobList_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles JobList.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
        ' Return opens the report of the focused job, the same as a double-click.
        If KeyAscii = System.Windows.Forms.Keys.Return Then
            Menu_ShowReport_Click(Menu_ShowReport, New System.EventArgs)
        End If
		
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
	
    ' OCX: Keydown
    Private Sub JobList_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles JobList.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        ' Dividing by &H10000 drops the key code and leaves VB-style modifier bits: Shift 1, Ctrl
        ' 2, Alt 4. For Ctrl+A, KeyData &H20041 gives 2.
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim MoveDelta As Short
		
        ' Shift >= 2 accepts Ctrl or Alt together with A, and every item is then selected.
        If KeyCode = System.Windows.Forms.Keys.A And Shift >= 2 Then
            For i As Short = 0 To JobList.Items.Count - 1
                JobList.Items(i).Selected = True
            Next
            JobList_SelectionChanged()
        Else
            Select Case KeyCode
                ' Home and End act like a left click on the first or last row, passing Shift
                ' through so that Shift+End extends from the anchor.
                Case System.Windows.Forms.Keys.Home, System.Windows.Forms.Keys.[End]
                    If JobList.Items.Count >= 1 Then
                        Dim aButton As Short
                        Dim aIndex As Integer
                        aButton = 1
                        If KeyCode = System.Windows.Forms.Keys.[End] Then
                            aIndex = JobList.Items.Count - 1
                        Else
                            aIndex = 0
                        End If
                        JobList_IndexClick(aButton, Shift, aIndex)
                    End If
                    ' Leaves here because JobList_IndexClick has already updated the focus, the
                    ' anchor and the menus.
                    Exit Sub
                Case System.Windows.Forms.Keys.Delete
                    If JobList.FocusedItem IsNot Nothing Then
                        Menu_DeleteJob_Click(Menu_DeleteJob, New System.EventArgs)
                    End If
                    ' Zeroing KeyCode skips the focus move at the end.
                    KeyCode = 0
                Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Down

                    ' Up and Down are handled only without Ctrl or Alt. At the top or bottom row,
                    ' KeyCode is zeroed so the focus does not move past the list.
                    If Shift < 2 And JobList.FocusedItem IsNot Nothing Then ' 1 = Shift, 2 = Ctrl
                        If KeyCode = System.Windows.Forms.Keys.Up Then
                            If JobList.FocusedItem.Index = 0 Then
                                KeyCode = 0
                            Else
                                MoveDelta = -1
                            End If
                        Else
                            If JobList.FocusedItem.Index = JobList.Items.Count - 1 Then
                                KeyCode = 0
                            Else
                                MoveDelta = 1
                            End If
                        End If

                    Else
                        KeyCode = 0
                    End If
                Case Else
                    KeyCode = 0
            End Select

            If KeyCode <> 0 Then
                ' The new focus is the neighbouring row: index 3 with Down becomes index 4.
                ListViewFocus(2) = JobList.Items(JobList.FocusedItem.Index + MoveDelta)
                ' A plain arrow key moves the anchor along with the focus. With Shift the anchor
                ' stays, defaulting to the first row if none is set.
                If Shift = 0 Then
                    ListViewStart(2) = ListViewFocus(2)
                Else
                    If ListViewStart(2) Is Nothing Then ListViewStart(2) = JobList.Items(0)
                End If
                JobList_SelectionChanged()
            End If
        End If
    End Sub
	
    ' OCX: MouseDown
    '     VB-ListView unterstützt MultiSelect nicht richtig, deshalb selber implementiert
    Private Sub JobList_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles JobList.MouseDown
        ' Dividing by &H100000 maps MouseButtons to VB codes: Left 1, Right 2, Middle 4.
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim x As Single = eventArgs.X
        Dim y As Single = eventArgs.Y
        Dim Index As Integer
		
        ' The row is found from the y coordinate only; a negative index means no row was hit.
        Index = hitListItemIndex(JobList, y)
        JobList_IndexClick(Button, Shift, Index)
    End Sub
	
    ' Zum Emuliern einer MultiSelect-ListView
    ' Button & Shift: s. VB-Maus-Events
    Private Sub JobList_IndexClick(ByRef Button As Short, ByRef Shift As Short, ByRef Index As Integer)
		
        ' A click below the last row clears the focus and recomputes the menus.
        If Index < 0 Then
            ' need to deselect all Items
            If JobList.FocusedItem IsNot Nothing Then
                JobList.FocusedItem = Nothing
            End If
            JobList_SelectionChanged()
            Exit Sub
        End If
		
        ListViewFocus(2) = JobList.Items(Index)
        ' A right click with no focused item is treated as a plain left click, so it also sets a
        ' new anchor. Button and Shift are ByRef, so the caller's variables change too.
        If Button > 1 And JobList.FocusedItem Is Nothing Then ' Rechte Maustaste, kein Focus: Neuen Focus setzen
            Button = 1
            Shift = 0
        End If
        ' Only Shift 0 or 1 touches the anchor. Ctrl (2) keeps the current anchor unchanged.
        If Shift = 0 Then ' Neuer Start
            ListViewStart(2) = ListViewFocus(2)
        ElseIf Shift = 1 Then ' Für Shift: Start setzen, wenn kein Start
            If ListViewStart(2) Is Nothing Then ListViewStart(2) = JobList.Items(0)
        End If
        JobList_SelectionChanged()
		
    End Sub
	
	
    ' OCX: MouseUp
    Private Sub JobList_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles JobList.MouseUp

        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		
        On Error Resume Next
        ' The popup appears only for a right click on a list that has a focused item, after the
        ' enable flags have been recomputed.
        If Button = 2 And JobList.FocusedItem IsNot Nothing Then
            JobList_SelectionChanged()
            ' If none of the four main actions is enabled, no popup is shown.
            If Menu_DeleteJob.Enabled Or Menu_ShowImage.Enabled Or Menu_CancelJob.Enabled Or Menu_ReloadState.Enabled Then
                ' Each popup item is shown only when its matching main menu item is enabled.
                Menu_PopUp_ReleaseJob.Visible = Menu_ReleaseJob.Enabled
                Menu_PopUp_DeriveJob.Visible = Menu_DeriveJob.Enabled
                Menu_PopUp_ReloadState.Visible = Menu_ReloadState.Enabled
                Menu_PopUp_CancelJob.Visible = Menu_CancelJob.Enabled
                Menu_PopUp_SaveReport.Visible = Menu_SaveReport.Enabled
                Menu_PopUp_DeleteJob.Visible = Menu_DeleteJob.Enabled
                Menu_PopUp_ShowImage.Visible = Menu_ShowImage.Enabled
                Menu_PopUp_ShowReport.Visible = Menu_PopUp_ShowReport.Enabled
                Menu_PopUp_CopyJobId.Visible = Menu_PopUp_CopyJobId.Enabled
                Menu_PopUp_ShowJobFile.Visible = Profile.SupportMode()
                Dim IsDraftsBox As Boolean = ShowedNode.Name = "draftsbox"
                ' menu invsible needs too much time
                Menu_PopUp_SendtoAll2.Visible = IsDraftsBox And Menu_PopUp_DeriveJob.Enabled
                ' In the drafts box, SendtoAll2 takes the place of Derive, overriding the
                ' visibility set a few steps above.
                Menu_PopUp_DeriveJob.Visible = Not IsDraftsBox
                PopUp_FaxView.Show()
            End If
        End If
    End Sub
	
    ' Anzeige Anzahl
    Sub JobListMarked_TextChanged()
        ' Skipped during initialization, when the list is not ready yet.
        If IsInitializing Then Exit Sub
		
        If JobList.Items.Count > 0 Then
            ' Shows the selected count against the total item count. An empty list clears the
            ' text.
            SB_Selected.Text = Localized.GetLocalized("Fax4Win.AnyForm.StatusBar.SelectedCount", " " & Str(getJobListSelectedItemsCount()), VB6.Format(JobList.Items.Count, "0"), "%3") & "  "
        Else
            SB_Selected.Text = ""
        End If
    End Sub
	
    Private Sub Menu_CreateJob_Click()
        ' Starts a new send job with an empty argument.
        SendFaxForm_NewJob("")
    End Sub
	

	
    Private Sub JobListSorter_Tick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles JobListSorter.Tick
        ' Don't start a second execution
        If InJobListSorterTimer Then Exit Sub
        InJobListSorterTimer = True
        Try
            ' Order JoblistView, if it was not sorted yet
            If JobList.ListViewItemSorter Is Nothing Then
                ' OA dates count in days, so the sort runs only once more than 1.5 has passed
                ' since LastJobListSortedFalse_Time, no comparer is set, and the list is visible.
                If Date.FromOADate(Now.ToOADate - LastJobListSortedFalse_Time) > Date.FromOADate(1.5) And JobList.Visible Then
                    SortListView(JobList, LastJobListSortedFalse_Column, False)
                End If
            End If
        Finally
            InJobListSorterTimer = False
        End Try
    End Sub

    Public Sub Menu_DeriveJob_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Menu_DeriveJob.Click
        Dim Enabled As Boolean
        Dim AllowSentoNotOK As Boolean
        ' Send-to-not-OK is allowed only when the focused job's text is not "OK" and save-report
        ' is enabled.
        If JobList.FocusedItem IsNot Nothing Then
            If JobList.FocusedItem.Text <> "OK" Then Enabled = True
        End If
        AllowSentoNotOK = Enabled And Menu_SaveReport.Enabled
        Menu_SendtoNotOK.Enabled = AllowSentoNotOK
    End Sub
	
    Public Sub Menu_PopUp_DeriveJob_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Menu_PopUp_DeriveJob.Click
        Dim Enabled As Boolean
        Dim AllowSentoNotOK As Boolean
        ' The popup version checks only the focused job's text, not whether save-report is
        ' enabled.
        If JobList.FocusedItem IsNot Nothing Then
            If JobList.FocusedItem.Text <> "OK" Then Enabled = True
        End If
        AllowSentoNotOK = Enabled
        Menu_PopUp_SendtoNotOK.Enabled = AllowSentoNotOK
    End Sub
	
    ' Schreibtisch
    Public Sub Menu_GotoCurrentFolder_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Menu_GotoCurrentFolder.Click
        Dim aYear, aWeekNum As Integer
        Dim aDayNum As Integer
        ' -1 => Formel in GetWeekYear ist so: Tag des Jahres startet bei Null
        aDayNum = System.DateTime.Now.DayOfYear - 1
        ' Resume Next ignores failures in the week calculation and in node selection.
        On Error Resume Next
        GetWeekYear(aYear, aWeekNum, 0, 1)
        Call WeekNumTree_SelectNode(aYear, aWeekNum, aDayNum)
    End Sub
	
    Public Sub Menu_GotoOutbox_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Menu_GotoOutbox.Click
        On Error Resume Next
        ' Errors, such as no node with this key, are ignored by Resume Next.
        TreeNodeSelectionChanged(getTreeViewItem(WeekNumTree, "outbox"))
    End Sub
	
    Public Sub Menu_GotoDraftsbox_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Menu_GotoDraftsbox.Click
        On Error Resume Next
        TreeNodeSelectionChanged(getTreeViewItem(WeekNumTree, "draftsbox"))
    End Sub
	
    ' Extras
    Public Sub Menu_PopUp_ConnectionCheck_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Menu_PopUp_ConnectionCheck.Click

        ' The item is disabled so that a second check cannot be started while one is pending, and
        ' the status bar reports that a test is running.
        Menu_PopUp_ConnectionCheck.Enabled = False

        IPC.XmitForcedConnectCheck(0)

        SB_NoServerConnection.Text = Localized.GetLocalized("Fax4Win.FaxView.StatusBar.TestingConnection", "%1", "%2", "%3") & "  "
    End Sub
	
    ' Ansicht
    Public Sub Menu_View_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Menu_View.Click
    End Sub

    Private Sub Menu_CheckMemory_Click()
        MemChkDump()
    End Sub
End Class
