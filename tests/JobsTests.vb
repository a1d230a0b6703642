''' <summary>
''' The jobs of the job store, the main window's job list and date tree, the report window and the
''' command line, run through the program's own code (SendFax, cSendFaxForm, cFaxView, Fax4Win,
''' WeekNumTree, Report). Each test gets a fresh archive folder under HOME; message boxes are
''' answered by a timer, which records their texts, and file dialogs get the name SaveAs.
''' </summary>
Public Class JobsTests
    Implements IDisposable
    Private Shared Started As Boolean
    Private Shared Boxes As New List(Of String)
    Private Shared Answer As DialogResult = DialogResult.Yes
    Private Shared SaveAs As String
    Private Shared WithEvents Closer As Timer

    Private Shared Sub Closer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Closer.Tick
        Const Hidden As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        For i As Integer = Application.OpenForms.Count - 1 To 0 Step -1
            Dim f As Form = Application.OpenForms(i)
            If f.GetType.Name = "MessageBoxForm" Then
                Boxes.Add(CStr(f.GetType.GetField("msgbox_text", Hidden).GetValue(f)))
                f.DialogResult = Answer
            ElseIf f.GetType.Name = "DialogForm" Then
                ' Mono's file dialog: SaveAs typed as the file name, then its Save button.
                Dim Dialog As Object = f.GetType.GetField("owner", Hidden).GetValue(f)
                DirectCast(GetType(FileDialog).GetField("fileNameComboBox", Hidden).GetValue(Dialog), ComboBox).Text = SaveAs
                DirectCast(GetType(FileDialog).GetField("openSaveButton", Hidden).GetValue(Dialog), Button).PerformClick()
            End If
        Next
    End Sub

    ''' <summary>The start of FaxView_Load, without its window: bundles, library, profile with a new archive.</summary>
    Private Shared Function NewArchive() As String
        If Not Started Then
            Import.RegInit("Norvato")
            For Each b In {"Common_ClientVB", "Fax4Win_Client", "Fax4Win_VB"} : Localized.LoadBundle(b) : Next
            Fax4WinBasics.Init("FenreNo.exe", "1.00.000", 0)
            Closer = New Timer With {.Interval = 100}
            ' The shown main window carries this tag, so sends report to it instead of opening it.
            WMCom.SetWindowTag(WMCom.IPC().Handle.ToInt32, WMCom.IPC().GetFaxViewTag(), 42)
            Started = True
        End If
        Dim Dir As String = IO.Path.Combine(Environ("HOME"), "t" & Guid.NewGuid.ToString("N"))
        Profile.SetArchiveDir(Dir)
        Fax4WinBasics.LoadProfile("", -1)
        FaxView.ReadProfile()
        ' A new job in the send window (the window is reused from test to test).
        SendFax.SetOption("NextJob")
        ' Without a window manager the send window never gets to the front, so its timer would
        ' show it again and again.
        SendFaxForm.Timer_BringToFront.Enabled = False
        SendFaxForm.Hide()
        Boxes.Clear()
        Answer = DialogResult.Yes
        Closer.Enabled = True
        Return Dir
    End Function

    ''' <summary>The timer answers boxes only during this class's tests.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Closer IsNot Nothing Then Closer.Enabled = False
    End Sub

    Private Shared Function NewTif(ByVal Dir As String) As String
        NewTif = IO.Path.Combine(Dir, Guid.NewGuid.ToString("N") & ".tif")
        Assert.Equal(0, Utilities.Rtf2Tiff("", NewTif))
    End Function

    ''' <summary>The send window with the TIFF, two typed recipients and a comment, saved as a draft.</summary>
    Private Shared Function SaveDraft(ByVal Tif As String) As String
        Assert.True(SendFax.SendFaxForm_NewJob("""" & Tif & """"))
        For Each r In {"0891234567,Alice", "0301234567,Bob"}
            SendFaxForm.CallNumber.Text = Split(r, ",")(0)
            SendFaxForm.CallNumberComment.Text = Split(r, ",")(1)
            SendFaxForm.AddManual.PerformClick()
        Next
        SendFaxForm.JobComment.Text = "Two recipients"
        SendFaxForm.OnHold.CheckState = CheckState.Checked
        Assert.Equal("", SendFaxForm.Send_Job(False))
        Return SendFaxForm.JobId.Text
    End Function

    ''' <summary>Selects a folder of the tree, as a click does, and reads its jobs again.</summary>
    Private Shared Function Show(ByVal Key As String) As ListView
        FaxView.TreeNodeSelectionChanged(getTreeViewItem(FaxView.WeekNumTree, "root"))
        FaxView.TreeNodeSelectionChanged(getTreeViewItem(FaxView.WeekNumTree, Key))
        Return FaxView.JobList
    End Function

    Private Shared Sub MarkOnly(ByVal Id As String)
        For Each Item As ListViewItem In FaxView.JobList.Items : Item.Selected = (Item.Name = Id) : Next
        FaxView.JobList.FocusedItem = FaxView.JobList.Items(Id)
    End Sub

    <Fact>
    Public Sub DraftFromSendWindowIsListedInDraftsAndReported()
        Dim Id As String = SaveDraft(NewTif(NewArchive()))
        Assert.NotEqual("", Id)
        Dim Row As ListViewItem = Show(DraftsBoxKey).Items(Id)
        Assert.Equal(Fax4WinBasics.JobStateIconNameOnHold, Row.ImageKey)
        Assert.Equal({"Two recipients", "1", "0/2", Id}, {Row.SubItems("comment").Text, Row.SubItems("pageCount").Text, Row.SubItems("success").Text, Row.SubItems("JobId").Text})
        Assert.True(IO.File.Exists(CStr(Row.SubItems("comment").Tag)))
        Assert.Equal(0, Show(OutBoxKey).Items.Count)

        Report.Report_ShowJob(Id)
        With ReportForm()
            Assert.Equal("Two recipients", .Comment.Text)
            Assert.Equal(CStr(JobStateOnHold), .JobStateInt.Text)
            Assert.Equal({"0891234567 Alice", "0301234567 Bob"}, {.FinalReport.Items(0).Text & " " & .FinalReport.Items(0).SubItems(1).Text, .FinalReport.Items(1).Text & " " & .FinalReport.Items(1).SubItems(1).Text})
            .Close()
        End With
        Assert.Empty(Boxes)
    End Sub

    <Fact>
    Public Sub ExportedReportRowsHaveAFieldUnderEachHeading()
        Dim Dir As String = NewArchive()
        Dim Id As String = SaveDraft(NewTif(Dir))
        ' Cancelled, the job is archived, and its report may be saved.
        Assert.True(Fax4Win.Set2bCancelled(Id, AddressOf JobListUtils.UpdateJob) >= JobStateCompleted)
        Report.Report_ShowJob(Id)
        With ReportForm()
            SaveAs = IO.Path.Combine(Dir, "report.txt")
            .Menu_SaveReportAll_Click(Nothing, Nothing)
            Dim Lines() As String = IO.File.ReadAllLines(SaveAs)
            Dim Heads() As String = Split(Lines(0), vbTab), Row() As String = Split(Lines(1), vbTab)
            Dim FaxId As ColumnHeader = .FinalReport.Columns(.FinalReport.Columns.Count - 1)
            Assert.Equal(Heads.Length, Row.Length)
            Assert.Equal(.FinalReport.Items(0).SubItems(FaxId.Index).Text, Row(Array.IndexOf(Heads, FaxId.Text)))
            Assert.Equal(Id, Row(Row.Length - 1))
            .Close()
        End With
    End Sub

    <Fact>
    Public Sub ClosingTheSendWindowAsksWhileAJobIsSetUp()
        Dim Tif As String = NewTif(NewArchive())
        Assert.True(SendFax.SendFaxForm_NewJob("""" & Tif & """"))
        SendFaxForm.JobId.Text = "" ' as in a new window: the tests reuse one, whose last job was sent
        ' The test keeps the window in any case: a closed one would end the process here.
        Dim Keep As FormClosingEventHandler = Sub(s, e) e.Cancel = True
        AddHandler SendFaxForm.FormClosing, Keep
        Answer = DialogResult.No
        Try
            SendFaxForm.Close()
        Finally
            RemoveHandler SendFaxForm.FormClosing, Keep
        End Try
        Assert.Equal({Localized.GetLocalized("Fax4Win.SendFax.CancelJob.Msg", "%1", "%2", "%3")}, Boxes)
        Assert.True(IO.File.Exists(Tif))
        SendFaxForm.TiffFileName(0).Text = ""
    End Sub

    <Fact>
    Public Sub ReleaseCancelAndDeleteFollowTheFolderRules()
        Dim Id As String = SaveDraft(NewTif(NewArchive()))
        Show(DraftsBoxKey) : MarkOnly(Id)
        ' The licence stand-in refuses: release leaves the draft where it is, without a word.
        FaxView.Menu_ReleaseJob_Click(Nothing, Nothing)
        Assert.Equal(1, Fax4Win.ValidateDraftJob(Id, 0, AddressOf JobListUtils.AddJob))
        Assert.Empty(Boxes)
        ' What release does past the licence check: the job moves to the outbox.
        Assert.Equal(0, Fax4Win.ReleaseJob(Id))
        Dim Row As ListViewItem = Show(OutBoxKey).Items(Id)
        Assert.Equal(Fax4WinBasics.JobStateIconNameReleased, Row.ImageKey)

        ' Outbox: a job still running is not deleted, only warned about.
        MarkOnly(Id) : FaxView.Menu_DeleteJob_Click(Nothing, Nothing)
        Assert.Equal(1, Boxes.Count)
        Assert.NotNull(Show(OutBoxKey).Items(Id))
        ' A transmitted job is not cancelled either.
        FaxView.JobList.Items(Id).ImageKey = Fax4WinBasics.JobStateIconNameTransmitted
        MarkOnly(Id) : FaxView.Menu_CancelJob_Click(Nothing, Nothing)
        Assert.Equal(2, Boxes.Count)
        Assert.Equal(1, Fax4Win.ValidateRunningJob(Id, 0, AddressOf JobListUtils.UpdateJob))
        ' A released job is cancelled after asking: it goes to the archive as cancelled.
        MarkOnly(Id) : FaxView.Menu_CancelJob_Click(Nothing, Nothing)
        Assert.Equal(0, Fax4Win.ValidateRunningJob(Id, 0, AddressOf JobListUtils.UpdateJob))
        Dim Job As Fax4WinBasics.Job = Nothing
        Assert.Equal(1, Fax4Win.ValidateCompletedJob(Id, 0, Function(ByRef j As Fax4WinBasics.Job) As Integer
                                                                 Job = j : Return 0
                                                             End Function))
        Assert.Equal(2, Job.CountCancelled)

        ' Archive: deleted after asking; a second delete is reported through the error callback.
        Dim Day As String = "year" & Job.Year_Renamed & "week" & Format(Job.WeekNumber, "00") & "day" & Format(Job.DayNumber, "000")
        WeekNumTree.WeekNumTree_Load()
        Assert.NotNull(Show(Day).Items(Id))
        Answer = DialogResult.No
        MarkOnly(Id) : FaxView.Menu_DeleteJob_Click(Nothing, Nothing)
        Assert.Equal(1, Fax4Win.ValidateCompletedJob(Id, 0, AddressOf JobListUtils.UpdateJob))
        Answer = DialogResult.Yes
        MarkOnly(Id) : FaxView.Menu_DeleteJob_Click(Nothing, Nothing)
        Assert.Equal(0, Fax4Win.ValidateCompletedJob(Id, 0, AddressOf JobListUtils.UpdateJob))
        Assert.Equal(0, FaxView.JobList.Items.Count)
        Assert.True(Fax4Win.DeleteJob(Id, AddressOf Utilities.cErrorMsgBox) < 0)
        Assert.Contains(Id, Boxes(Boxes.Count - 1))
    End Sub

    <Fact>
    Public Sub DateTreeListsYearWeekAndDayOfArchivedJobs()
        Dim Dir As String = NewArchive()
        Dim Year, Week As Integer
        Import.GetWeekYear(Year, Week, 0, 1)
        Dim Key As String = "year" & Year & "week" & Format(Week, "00")
        Dim Day As String = Key & "day" & Format(Now.DayOfYear - 1, "000")
        ' An empty archive still shows the current week; days are shown by default, and the only
        ' day in it is today.
        Assert.Equal(CStr(Year), getTreeViewItem(FaxView.WeekNumTree, "year" & Year).Text)
        Assert.Equal({Day, "1"}, {getTreeViewItem(FaxView.WeekNumTree, Key).Nodes(0).Name, getTreeViewItem(FaxView.WeekNumTree, Key).Nodes.Count.ToString})
        ' A job archived today is listed under its year, week and day.
        Dim Id As String = SaveDraft(NewTif(Dir))
        Assert.True(Fax4Win.Set2bCancelled(Id, AddressOf JobListUtils.UpdateJob) >= JobStateCompleted)
        WeekNumTree.WeekNumTree_Load()
        Assert.Equal(Format(Now, "dd.MM.yyyy"), getTreeViewItem(FaxView.WeekNumTree, Day).Text)
        Assert.NotNull(Show(Day).Items(Id))
        Assert.Equal(0, Show(DraftsBoxKey).Items.Count)
    End Sub

    <Fact>
    Public Sub CommandLineMakesQuietDraftAndReportsUnknownOption()
        Dim Tif As String = NewTif(NewArchive())
        Dim Line As String = """" & Tif & """ RECIPIENT=""0891234567, Carol"" JOBCOMMENT=""Quiet one"" SUPERJOBID=4711 ONHOLD QUIET /BOGUS"
        Assert.False(SendFax.SendFaxForm_NewJob(Line))
        Assert.False(SendFaxForm.Visible)
        Assert.Equal(1, Boxes.Count)
        Assert.Contains("BOGUS", Boxes(0))
        Dim Row As ListViewItem = Show(DraftsBoxKey).Items(0)
        Assert.Equal({"Quiet one", "0/1", "0891234567"}, {Row.SubItems("comment").Text, Row.SubItems("success").Text, Row.SubItems("FaxNumber").Text})
        ' The recipients are linked to the parent job.
        Report.Report_ShowJob(Row.Name)
        Assert.Equal("4711", ReportForm().extJobId)
        ReportForm().Close()
        Assert.False(IO.File.Exists(Tif))
    End Sub

    <Fact>
    Public Sub LicenceRefusalKeepsSendFromGoingOut()
        Dim Dir As String = NewArchive()
        ' An image from the temp folder stays for the retry.
        Dim Tif As String = NewTif(IO.Path.GetTempPath())
        Assert.True(SendFax.SendFaxForm_NewJob("""" & Tif & """ RECIPIENT=0891234567"))
        Assert.Equal(Localized.GetLocalized("Fax4Win.SendFax.SendJobFailed.Msg.LicenseMissing.SaveAsDraft", "%1", "%2", "%3"), SendFaxForm.Send_Job(True))
        Assert.True(IO.File.Exists(Tif))
        IO.File.Delete(Tif)
        Assert.Equal(0, Show(OutBoxKey).Items.Count + Show(DraftsBoxKey).Items.Count)
        ' A quiet job is kept as a draft instead.
        SendFax.QuietProcessing = True
        SendFax.SetOption("TIFFFILE", NewTif(Dir))
        Try
            Assert.Equal("", SendFaxForm.Send_Job(True))
        Finally
            SendFax.QuietProcessing = False
        End Try
        Assert.Equal(0, Show(OutBoxKey).Items.Count)
        Assert.Equal(1, Show(DraftsBoxKey).Items.Count)
    End Sub
End Class
