''' <summary>
''' The main window's job list: one row per job, Name = JobId. Columns by index and name:
''' 0 Status (state label, ImageKey = state icon, tooltip), 1 "comment" (Tag: TIFF file),
''' 2 "BillingCode" (Tag: report file), 3 "pageCount" (Tag: Time_t of the last reload request),
''' 4 "TimeScheduled", 5 "Express", 6 "success" (Tag: canUpdateReport), 7 "FaxNumber", 8 "JobId".
''' The row's Tag holds the job's TimeLastValidated.
''' </summary>
Module JobListUtils
    Public ShowedNode As TreeNode
    Public NVListView As New ListView
    Public usingNVListView As Boolean

    Private ReadOnly ColumnNames() As String = {"Status", "comment", "BillingCode", "pageCount", "TimeScheduled", "Express", "success", "FaxNumber", "JobId"}
    Private Const ColumnWidthsKey As String = "ColumnWidths JobList"

    ''' <summary>
    ''' AddJobDelegate: adds the job's row, or updates it if the list has one. While GetJobs loads a
    ''' folder the row goes to NVListView, which GetJobs copies into the JobList. Returns 0, so the
    ''' native list goes on.
    ''' </summary>
    Public Function AddJob(ByRef Job As Fax4WinBasics.Job) As Integer
        Dim JobId As String = cStr2bStr(Job.cJobId)
        Dim Item As ListViewItem = Nothing
        If usingNVListView Then
            Item = NVListView.Items.Add(JobId, "", "")
        Else
            Item = FaxView().JobList.Items(JobId)
            If Item Is Nothing Then Item = FaxView().JobList.Items.Add(JobId, "", "")
        End If
        Item.Name = JobId
        Job2Item(Job, Item)
        AddJob = 0
    End Function

    ''' <summary>
    ''' UpdateJobDelegate: refreshes the JobList row whose Name is the JobId; a job without a row
    ''' is left out.
    ''' </summary>
    Public Function UpdateJob(ByRef Job As Fax4WinBasics.Job) As Integer
        Dim Item As ListViewItem = FaxView().JobList.Items(cStr2bStr(Job.cJobId))
        If Not Item Is Nothing Then Job2Item(Job, Item)
        UpdateJob = 0
    End Function

    Private Sub Job2Item(ByRef Job As Fax4WinBasics.Job, ByVal Item As ListViewItem)
        Dim i As Integer
        Dim Recipient As String = cStr2bStr(Job.cRecipient)
        Dim Texts() As String = {job2StateLabel(Job), Job2Comment(Job), cStr2bStr(Job.cBillingCode), CStr(Job.PageCount), _
            IsoTime2WindowsTime(cStr2bStr(Job.cTimeScheduledString)), JobPrio2ExpressValue(Job.Priority), _
            Job.CountSucceeded & "/" & Job.CountTotal, Left(Recipient, InStr(Recipient & ",", ",") - 1), Item.Name}
        Item.ImageKey = State2IconName(Job.State, cStr2bStr(Job.cStatusString))
        Item.ToolTipText = Job2ToolTip(Job)
        Item.Tag = Job.TimeLastValidated
        For i = 0 To UBound(Texts)
            If i >= Item.SubItems.Count Then Item.SubItems.Add("")
            Item.SubItems(i).Name = ColumnNames(i)
            Item.SubItems(i).Text = Texts(i)
        Next
        Item.SubItems(1).Tag = cStr2bStr(Job.cTiffFileName)
        Item.SubItems(2).Tag = cStr2bStr(Job.cReportFileName)
        Item.SubItems(6).Tag = CStr(Job.canUpdateReport)
    End Sub

    ''' <summary>
    ''' Builds the JobList columns (named as in ColumnNames) with the widths saved by JobList_Unload.
    ''' </summary>
    Public Sub JobList_Loaded()
        Dim i As Integer
        Dim Headings() As String = {tokenColumnHeadingStatus, tokenColumnHeadingJobComment, tokenColumnHeadingBillingCode, _
            tokenColumnHeadingPageCount, tokenColumnHeadingExecutionDateTime, tokenColumnHeadingExpress, _
            tokenColumnHeadingJobSuccess, tokenColumnHeadingFaxNumber, Localized.GetLocalized("Fax4Win.ColumnHeading.JobId")}
        Dim Widths() As String = Split(RegGetSetting("Options", ColumnWidthsKey, "110;200;75;45;115;50;70;100;150", -2147483647), ";")
        With FaxView().JobList.Columns
            .Clear()
            For i = 0 To UBound(ColumnNames)
                .Add(ColumnNames(i), Headings(i), 100)
                If i <= UBound(Widths) AndAlso IsNumeric(Widths(i)) Then .Item(i).Width = CInt(Widths(i))
            Next
            .Item(3).TextAlign = HorizontalAlignment.Right
        End With
    End Sub

    ''' <summary>
    ''' Each refresh tick re-reads the shown outbox: rows follow the transmitter's progress, and
    ''' jobs that left the outbox (completed, cancelled or deleted) are dropped.
    ''' </summary>
    Public Sub JobList_Refresh()
        Dim i As Integer
        Dim Dropped As Boolean
        If usingNVListView Or ShowedNode Is Nothing Then Exit Sub
        If ShowedNode.Name <> OutBoxKey Or FaxView().InJobListUpdate Then Exit Sub
        With FaxView().JobList
            For i = .Items.Count - 1 To 0 Step -1
                If ValidateRunningJob(.Items(i).Name, Val(.Items(i).Tag), AddressOf UpdateJob) = 0 Then
                    .Items.RemoveAt(i)
                    Dropped = True
                End If
            Next
        End With
        If Dropped Then FaxView().JobListMarked_TextChanged()
    End Sub

    ''' <summary>
    ''' Saves the column widths for the next start.
    ''' </summary>
    Public Sub JobList_Unload()
        Dim Widths As String = ""
        Dim Column As ColumnHeader
        For Each Column In FaxView().JobList.Columns
            Widths = Widths & Column.Width & ";"
        Next
        If Len(Widths) > 0 Then RegSaveSetting("Options", ColumnWidthsKey, Widths, -2147483647)
    End Sub
End Module
