' Drives the fax view's job list from the week tree and keeps the list, tree and status bar
' consistent. Selecting a tree node goes through TreeNodeSelectionChanged, which fills JobList
' through the JobListUtils.AddJob callback for leaf nodes or rebuilds the week and day children of
' a year node under "archive". The chosen node is kept in JobListUtils.ShowedNode and announced
' through WMCom window tags. Re-entry is blocked by the flags InTreeNodeSelectionChanged,
' onSelectionChanged, p_onColumnResize and InJobListUpdate. JobListBeginUpdate and
' JobListEndUpdate must be called as a pair, and the tree refuses new selections between them.
Partial Friend Class cFaxView
    Inherits System.Windows.Forms.Form

#Disable Warning BC40011 ' Ereignis kann nicht verwendet werden, da es von einem nicht integrierten Datentyp deklariert ist.
#Enable Warning BC40011 ' Ereignis kann nicht verwendet werden, da es von einem nicht integrierten Datentyp deklariert ist.

    Public Sub TreeNodeSelectionChanged(ByVal Node As TreeNode)
        ' The flag is cleared in the Finally block, so every Exit Sub inside the Try still
        ' re-enables this handler.
        If InTreeNodeSelectionChanged Then Exit Sub

        Try
            InTreeNodeSelectionChanged = True
            Dim rVal As Integer
            If JobListUtils.ShowedNode IsNot Nothing Then
                If Node.Name = JobListUtils.ShowedNode.Name Then Exit Sub
                ' The tag for the old node is removed before it is collapsed and forgotten; the
                ' tag for the new node is set near the end of this method.
                rVal = WMCom.RemoveWindowTag(WMCom.IPC().Handle.ToInt32(), "ShowedNode.Key=" & JobListUtils.ShowedNode.Name)
                JobListUtils.ShowedNode.Collapse()
                JobListUtils.ShowedNode = Nothing
            End If
            If Node Is Nothing Then Exit Sub

            Dim s As String = Node.Name
            Dim Year As Integer
            Dim Week As Integer
            Dim Day As Integer
            Dim NodeKey As String
            Dim HideListData As Boolean

            HideListData = False
            Try
                JobList.Items.Clear()
                If Node Is Nothing Then
                Else
                    ' A node without children is a leaf (outbox, drafts, a week or a day), whose
                    ' jobs are listed. A node with children is only handled when its parent is
                    ' "archive".
                    If Node.GetNodeCount(False) = 0 Then
                        HideListData = False
                        JobListUtils.ShowedNode = Node
                        Me.WeekNumTree.SelectedNode = Node
                        SB_Selected.Text = Localized.GetLocalized("Fax4Win.FaxView.StatusBar.PleaseWait", "%1", "%2", "%3") & "  "

                        If Node.Name = "outbox" Then
                            rVal = GetRunningJobs(AddressOf JobListUtils.AddJob, 0, 0)
                        ElseIf Node.Name = "draftsbox" Then
                            rVal = GetDraftJobs(AddressOf JobListUtils.AddJob, 0, 0)
                        Else
                            ' With days shown, a leaf is a day under a week under a year. Example:
                            ' if the parent week name ends in "12" and the day name ends in "005",
                            ' Val gives Week 12 and Day 5.
                            If Fax4Win.Options().ShowDays.CheckState = CheckState.Checked Then
                                Year = Val(Node.Parent.Parent.Text)
                                Week = Val(Microsoft.VisualBasic.Right(Node.Parent.Name, 2))
                                Day = Val(Microsoft.VisualBasic.Right(Node.Name, 3))
                                rVal = GetCompletedJobs(Year, Week, Day, AddressOf JobListUtils.AddJob, 0, 0)
                            Else
                                ' Without days, the leaf is a week directly under its year. Day
                                ' still comes from the last three characters of the week's own
                                ' name.
                                Year = Val(Node.Parent.Text)
                                Week = Val(Microsoft.VisualBasic.Right(Node.Name, 2))
                                Day = Val(Microsoft.VisualBasic.Right(Node.Name, 3))
                                rVal = GetCompletedJobs(Year, Week, Day, AddressOf JobListUtils.AddJob, 0, 0)
                            End If
                        End If

                        JobListMarked_TextChanged()
                        ' A zero result leaves at once, which skips the header, reselection and
                        ' focus handling below.
                        If rVal = 0 Then
                            Exit Sub
                        Else
                            If JobList.FocusedItem Is Nothing Then
                                ' Slot 2 of ListViewFocus and ListViewStart records the focused
                                ' job before the list is sorted on column 0.
                                ListViewFocus(2) = Nothing
                                ListViewStart(2) = Nothing
                            Else
                                ListViewFocus(2) = JobList.FocusedItem
                                ListViewStart(2) = ListViewFocus(2)
                            End If
                            ListViewUtils.SortListView(JobList, 0, False)
                        End If
                    ElseIf Not Node.Parent Is Nothing AndAlso Node.Parent.Name = "archive" Then
                        ' Tags are reset only when there are two or more children. A child whose
                        ' Tag is still empty after the refill below is treated as stale.
                        If Node.GetNodeCount(False) > 1 Then
                            Dim NodeChild As TreeNode = Node.FirstNode
                            Do
                                NodeChild.Tag = ""
                                NodeChild = NodeChild.NextNode
                            Loop While Not NodeChild Is Nothing
                        End If

                        ' Val(Node.Text) supplies the year. Each week is reported back through
                        ' WeekNumTree_Add.
                        rVal = GetWeeksInYear(AddressOf FenreNo.WeekNumTree.WeekNumTree_Add, Val(Node.Text), 1)

                        If Node.GetNodeCount(False) > 0 Then
                            Dim NodeChild As TreeNode = Node.FirstNode
                            Do
                                If NodeChild.Tag = "" Then
                                    ' The next sibling is fetched before RemoveByKey, so the walk
                                    ' goes on after the current node is detached.
                                    NodeKey = NodeChild.Name
                                    NodeChild = NodeChild.NextNode
                                    Node.Nodes.RemoveByKey(NodeKey)
                                Else
                                    If Fax4Win.Options().ShowDays.CheckState = CheckState.Checked Then
                                        ' The week number is the last two characters of the week
                                        ' node's name, for example "07" gives 7.
                                        rVal = GetDaysInWeek(AddressOf FenreNo.WeekNumTree.WeekNumTree_Add, Val(Node.Text), Val(NodeChild.Name.Substring(NodeChild.Name.Length - 2, 2)), 1)

                                        If NodeChild.GetNodeCount(False) > 0 Then
                                            Dim NodeSubChild As TreeNode = NodeChild.FirstNode
                                            Do
                                                If NodeSubChild.Tag = "" Then
                                                    NodeKey = NodeSubChild.Name
                                                    NodeSubChild = NodeSubChild.NextNode
                                                    NodeChild.Nodes.RemoveByKey(NodeKey)
                                                Else
                                                    NodeSubChild = NodeSubChild.NextNode
                                                End If
                                            Loop While Not NodeSubChild Is Nothing
                                        End If
                                    End If
                                    NodeChild = NodeChild.NextNode
                                End If
                            Loop While Not NodeChild Is Nothing
                        End If

                        ' A year left with no weeks is removed from the tree, and the list headers
                        ' are hidden below.
                        If Node.GetNodeCount(False) = 0 Then
                            Node.Remove()
                            HideListData = True
                        End If
                    End If
                End If
            Catch ex As Exception

            End Try
            If HideListData Then
                JobList.HeaderStyle = ColumnHeaderStyle.None
            Else
                JobList.HeaderStyle = ColumnHeaderStyle.Clickable
            End If

            If Not JobListUtils.ShowedNode Is Nothing Then
                Try
                    Me.WeekNumTree.SelectedNode = JobListUtils.ShowedNode
                    ' The current node's key is published as a window tag on the IPC window, with
                    ' value 42.
                    rVal = WMCom.SetWindowTag(WMCom.IPC().Handle.ToInt32(), "ShowedNode.Key=" & JobListUtils.ShowedNode.Name, 42)
                Catch ex As Exception

                End Try
            End If
            If Not JobList.FocusedItem Is Nothing Then
                ' The focus and selection are cleared, so the selection handler starts with no job
                ' marked.
                JobList.FocusedItem.Selected = False
                JobList.FocusedItem = Nothing
            End If
            JobList_SelectionChanged()
            JobList_Resize(Nothing, Nothing)
        Finally
            InTreeNodeSelectionChanged = False
        End Try
    End Sub

    Private Sub WeekNumTree3D_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.WeekNumTree.Focus()
    End Sub
    Private Sub Menu_PopUp_ReleaseJob_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_PopUp_ReleaseJob.Click
        Menu_ReleaseJob_Click(Me.Menu_ReleaseJob, New System.EventArgs)
    End Sub


    Private Sub SB_ProfileName_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SB_ProfileName.MouseUp
        Refresh_PopUpProfiles()
        SendFaxForm().PopUp_Profiles.Show(Me.StatusBar, e.Location.X + SB_ProfileName.Bounds.X, e.Location.Y)
    End Sub


    Private Sub SB_NoServerConnection_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SB_NoServerConnection.MouseUp
        ' The mouse position is offset by the panel's X position, so the menu opens at the cursor
        ' within the status bar.
        Me.PopUp_ConnectionCheck.Show(Me.StatusBar, CInt(e.Location.X + SB_NoServerConnection.Bounds.X), CInt(e.Location.Y))
    End Sub

    Private Sub ArchiveSplitter_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles ArchiveSplitter.SplitterMoved
        Me.Visible = Me.Visible
    End Sub

    Private Sub FaxView_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' SetSendFaxToFront is cleared when it is used, so the send form is brought to the front
        ' only once.
        If CommandLineProcessed And SetSendFaxToFront And SendFaxForm().Visible = True Then
            SetSendFaxToFront = False
            SendFaxForm().BringToFront()
            SendFaxForm().Activate()
        End If
    End Sub

    Private Sub JobList_ItemSelectionChanged(ByVal sender As Object, ByVal e As ListViewItemSelectionChangedEventArgs) Handles JobList.ItemSelectionChanged
        On Error Resume Next
        ' A selection change raised while one is already being handled is only recorded. After the
        ' outer pass finishes, it runs one more pass so the last change is not lost.
        If onSelectionChanged Then
            SelectionHasChanged = True
        Else
            onSelectionChanged = True

            JobListMarked_TextChanged()
            JobList_SelectionChanged()
            onSelectionChanged = False
            If SelectionHasChanged Then
                SelectionHasChanged = False
                ' This recursive call runs with onSelectionChanged cleared, so it processes
                ' normally. Further changes raised during that pass trigger yet another pass.
                JobList_ItemSelectionChanged(sender, e)
            End If
            SelectionHasChanged = False
        End If
    End Sub

    Private Sub SB_StatusText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SB_StatusText.TextChanged
        On Error GoTo ProcError
        ' The panel is hidden when its text is empty or only spaces.
        Me.SB_StatusText.Visible = (Trim(Me.SB_StatusText.Text) <> "")

ProcError:
    End Sub


    Private Sub JobList_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles JobList.Resize
        On Error GoTo ProcError
        ' The flag prevents re-entry while a column is being sized. The flow falls through the
        ' ProcError label, so the flag is cleared on both the normal and the error path.
        If p_onColumnResize Then Exit Sub
        p_onColumnResize = True
        ' Column 1 is auto-sized only when the list has more than two columns.
        If Me.JobList.Columns.Count > 2 Then ListViewUtils.LV_AutoSizeColumn(JobList, 1, 150)

ProcError:
        p_onColumnResize = False
    End Sub

    Private Sub FaxView_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' A form being torn down is not brought forward.
        If Me.Disposing = True Or Me.IsDisposed = True Then Exit Sub
        If Me.Visible Then
            ForceForegroundWindow(Me.Handle)
        End If
    End Sub

    Private Sub WeekNumTree_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles WeekNumTree.AfterSelect
        TreeNodeSelectionChanged(e.Node)
    End Sub
    Sub JobListBeginUpdate(Optional ByVal ShowTimeInsert As Boolean = True)
        ' Nested begin calls do nothing, so a single JobListEndUpdate closes the update.
        If Not InJobListUpdate Then
            InJobListUpdate = True
            Application.UseWaitCursor = ShowTimeInsert
            ' The sorter is parked in the form's own ListViewItemSorter field and detached, so
            ' items added during the update are not sorted one by one.
            Me.ListViewItemSorter = JobList.ListViewItemSorter
            JobList.ListViewItemSorter = Nothing
            JobList.BeginUpdate()
            ' The wait cursor and the time-insert label are shown only when ShowTimeInsert is
            ' True, which is the default.
            If ShowTimeInsert Then
                With Label_TimeInsert
                    .Visible = True
                    .BringToFront()
                End With
            End If
        End If
    End Sub
    Sub JobListEndUpdate()
        If InJobListUpdate Then
            Try
                ' The parked sorter is restored only if nothing else has set one during the
                ' update.
                If IsNothing(Me.JobList.ListViewItemSorter) Then Me.JobList.ListViewItemSorter = Me.ListViewItemSorter
            Finally
                Me.Label_TimeInsert.Hide()
                Me.JobList.EndUpdate()
                Application.UseWaitCursor = False
                InJobListUpdate = False
            End Try
        End If
    End Sub

    Private Sub WeekNumTree_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles WeekNumTree.BeforeSelect
        ' Tree selection changes are refused while the job list is being filled.
        e.Cancel = InJobListUpdate
    End Sub

    Private Sub Timer_CheckConnect_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_CheckConnect.Tick
        ' Each tick runs the same code as choosing the connection check entry from the pop-up
        ' menu.
        Menu_PopUp_ConnectionCheck_Click(Me.Menu_PopUp_ConnectionCheck, New System.EventArgs)
    End Sub

    Private Sub PopUp_ConnectionCheck_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles PopUp_ConnectionCheck.Opening

    End Sub

End Class
