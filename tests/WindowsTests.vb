''' <summary>
''' Every window opens as the program opens it (Fax4Win accessors, default instances, New for
''' dialogs) and shows its key controls visible, inside the window and clear of their visible
''' siblings. The update window is shown by OutsideProgramsTests.
''' </summary>
Public Class WindowsTests
    Public Sub New()
        ProgramStart.Run()
    End Sub

    ''' <summary>Shows Window unless it is shown already, then checks the named controls.</summary>
    Private Shared Sub CheckShown(Window As Form, ParamArray Names() As String)
        If Not Window.Visible Then Window.Show()
        Application.DoEvents()
        Assert.True(Window.Visible, Window.Name)
        For Each Name In Names
            ' A name may recur in the panels of the tabs: the shown one counts.
            Dim C As Control = Nothing
            For Each Candidate In Window.Controls.Find(Name, True)
                If C Is Nothing OrElse Candidate.Visible Then C = Candidate
            Next
            Assert.True(C IsNot Nothing, Window.Name & ": no " & Name)
            Assert.True(C.Visible, Name & " is hidden")
            Dim Place = Window.RectangleToClient(C.Parent.RectangleToScreen(C.Bounds))
            Assert.True(Window.ClientRectangle.Contains(Place), Name & " " & Place.ToString() & " outside " & Window.ClientRectangle.ToString())
            For Each Other As Control In C.Parent.Controls
                Assert.False(Other IsNot C AndAlso Other.Visible AndAlso Other.Bounds.IntersectsWith(C.Bounds), Name & " overlaps " & Other.Name)
            Next
        Next
    End Sub

    <Fact>
    Public Sub ReportAndSendWindowsShowTheirParts()
        Dim Report = Fax4Win.ReportForm()
        Try
            CheckShown(Report, "JobFrame", "ReportFrame", "FinalReport", "Toolbar")
        Finally
            Report.Close()
            Fax4Win.myReportForm = Nothing
        End Try
        ' Closing the send window ends the process when no main window is shown: it is only hidden.
        Dim Send = Fax4Win.SendFaxForm()
        Try
            CheckShown(Send, "SendFrame", "ManualFrame", "TabSheetSrcNumbers", "RecipientsFrame", "SendFaxButton")
            ' The toolbar has no case for these two; their jobs stand in the menus.
            Assert.False(Send.TB_SaveImage.Available Or Send.TB_AttachImage.Available)
            For Each Page As TabPage In Send.TabSheetSrcNumbers.TabPages
                Send.TabSheetSrcNumbers.SelectedTab = Page
                CheckShown(Send, Page.Name, "FileList")
            Next
        Finally
            Send.Hide()
        End Try
    End Sub

    <Fact>
    Public Sub ProfilePagesOptionsAndEditorShowTheirParts()
        ' As Profiles.ShowModal prepares it, without waiting in ShowDialog.
        Dim Profiles = Fax4Win.Profiles()
        Try
            Profiles.ReadValues()
            CheckShown(Profiles, "TabStrip", "UserCombo", "cmdOK", "cmdCancel", "cmdApply")
            For Each Page As TabPage In Profiles.TabStrip.TabPages
                Profiles.TabStrip.SelectedTab = Page
                CheckShown(Profiles, Page.Name)
                For Each Control As Control In Page.Controls
                    CheckShown(Profiles, Control.Name)
                Next
            Next
        Finally
            Profiles.Close()
            Fax4Win.myProfiles = Nothing
        End Try
        Dim Options = Fax4Win.Options()
        Try
            CheckShown(Options, "FaxViewer", "Http", "StatusReload", "cmdOK", "cmdCancel", "cmdApply")
        Finally
            Options.Close()
            Fax4Win.myOptions = Nothing
        End Try
        Using Editor As New Form_CoverSheetEditor, PictureSize As New Form_CoverSheet_PictureSize(New Size(100, 100), New Size(10, 10))
            CheckShown(Editor, "RichTextBox_CoverSheet")
            CheckShown(PictureSize)
        End Using
    End Sub

    <Fact>
    Public Sub DialogsShowTheirParts()
        Dim Forms = FenreNo.My.MyProject.Forms
        Dim Dialogs As New Dictionary(Of Form, String()) From {
            {Forms.About, {"Frame1", "Frame2", "Frame3", "cmdOK"}},
            {New Form_SysInfo_Dummy, {}},
            {Forms.SearchForm, {"Pattern", "Search", "Abort"}},
            {Forms.NewProfile, {"ProfileName", "NewProfileButton", "cmdCancel"}},
            {Forms.OutlookFolders, {"tree_Ordner", "TableLayoutPanel1"}},
            {Forms.ShowDistListResult, {"ListView1"}},
            {New AppendFaxjobDialog("page.tif", 0), {"append_yes", "append_no", "Label_Question"}},
            {New Fax4WinTransmitter.ProxyAuthentication, {"ProxyUserName", "ProxyPassword"}}}
        For Each Dialog In Dialogs
            Try
                CheckShown(Dialog.Key, Dialog.Value)
            Finally
                Dialog.Key.Dispose()
            End Try
        Next
        ' The progress dialog shows itself over its master for more than 5 steps.
        Dim Progress = Forms.InProcess
        Try
            Progress.StartProgress(Fax4Win.SendFaxForm(), "Reading", 100)
            CheckShown(Progress, "Label1", "Progress", "Cancel")
        Finally
            Progress.Dispose()
            Fax4Win.SendFaxForm().Hide()
        End Try
        ' The start shows and hides the IPC window; "+IPC" typed in the main window brings it on
        ' screen by a message that its timer handles.
        If WMCom.myIPC IsNot Nothing AndAlso WMCom.myIPC.IsDisposed Then WMCom.myIPC = Nothing
        Dim IPC = WMCom.IPC()
        IPC.Show()
        IPC.Hide()
        IPC.IPCvisible(True, 0)
        Try
            Dim Until = Now.AddSeconds(5)
            Do Until IPC.Visible Or Now > Until
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            Loop
            CheckShown(IPC, "Recipient", "Message", "SendDataButton", "ReceivedMessages")
        Finally
            ' Its tagged window would keep EndAllInstances (IpcTests) waiting.
            WMCom.Destruct()
            IPC.Dispose()
            WMCom.myIPC = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub TransmitterQueueFrameShowsItsList()
        ' The transmitter window itself ends its process when closed: IpcTests start it as a
        ' program. Its three queue frames are this control.
        Using Host As New Form With {.ClientSize = New Size(500, 200)}, Frame As New Fax4WinTransmitter.ComType
            Host.Controls.Add(Frame)
            Frame.SetType(2)
            CheckShown(Host, "ComTypeFrame", "JobList")
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsTheDateOfTheClientLibraryBesideTheProgram()
        Using About As New About
            About.Show()
            ' The stand-in is loaded from the program's folder.
            Dim Loaded = IO.File.GetLastWriteTime(IO.Path.Combine(Utilities.AppPath, "libNorvatoClient.so"))
            Assert.Equal(Loaded.ToShortDateString(), About.ClientDllRevisionDate.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ChangeListSizeSwitchesTheListHeightsAndBack()
        Using Transmitter As New Fax4WinTransmitter.Transmitter
            Dim List = Transmitter.XmitFrame_Report, Heights As New List(Of Integer)
            For i = 1 To 3
                List.ToggleSize()                           ' as the button does for each list
                Heights.Add(List.GetHeight())
                Assert.True(List.Height >= List.GetHeight(), "the list is cut")
            Next
            Dim Low = Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsY(1935), High = Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsY(2895)
            Assert.Equal({Low, High, Low}, Heights.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub IdleTrayIconShowsUnlessTheTransmitterIsHidden()
        Dim Forms = Fax4WinTransmitter.My.MyProject.Forms
        Try
            Fax4WinTransmitter.SystemTray.SetDefaults("Transmitter", Nothing, Nothing)    ' as the start does
            Utilities.RegSaveSetting("Server Connection", "Transmitter Hidden", "0")
            Fax4WinTransmitter.SystemTray.ShowInSysTray(True)
            Assert.True(Forms.Transmitter.NotifyIcon1.Visible)
            Assert.NotNull(Forms.Transmitter.NotifyIcon1.Icon)
            Utilities.RegSaveSetting("Server Connection", "Transmitter Hidden", "")
            Fax4WinTransmitter.SystemTray.ShowInSysTray(True)
            Assert.False(Forms.Transmitter.NotifyIcon1.Visible)
        Finally
            Forms.Transmitter.NotifyIcon1.Visible = False
            Forms.Transmitter = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub TrayMessagesFollowTheirLevel()
        Dim Forms = Fax4WinTransmitter.My.MyProject.Forms, Shown As New List(Of String), PerLevel As New List(Of String), Kind As String = ""
        Try
            Utilities.RegSaveSetting("Server Connection", "Transmitter Hidden", "0")
            AddHandler Forms.Transmitter.NotifyIcon1.BalloonTipShown, Sub() Shown.Add(Kind)
            For Each Level In {"0", "1", "2"}        ' no tray messages, errors only, all
                Utilities.RegSaveSetting("Server Connection", "Show System Tray Info", Level)
                Shown.Clear()
                For Each Kind In {"info", "warning", "error"}
                    Fax4WinTransmitter.SystemTray.ExecCommand("BALLOON('Fax','" & Kind & "','" & Kind & "',1000")  ' as Xmit hands on the feedback
                Next
                PerLevel.Add(String.Join(" ", Shown))
            Next
            Assert.Equal({"", "error", "info warning error"}, PerLevel.ToArray())
        Finally
            Utilities.RegSaveSetting("Server Connection", "Transmitter Hidden", "")
            Forms.Transmitter.NotifyIcon1.Visible = False
            Forms.Transmitter = Nothing
        End Try
    End Sub
End Class
