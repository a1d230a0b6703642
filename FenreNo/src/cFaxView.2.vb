' Starts the main fax view form and handles its activation. The Load handler reads the command
' line and chooses a mode: ending all running instances, uninstalling the driver, installing it,
' passing a file to an already open send form, or a normal start. Most modes end the process early
' with Environment.Exit. A normal start loads the language, profile and work directories, creates
' the hidden IPC window, starts the transmitter and then shows the form. The Activated handler
' reads the profile only on the first activation, using the FaxViewHasBeenShown flag that Load
' clears, and it does nothing while IsInitializing is set.
Imports System.IO
Imports System.Runtime.InteropServices.Marshal
Imports System.Security.Permissions
Imports System.Text
Imports System.Threading
Imports FenreNo.Fax4WinFont
Imports FenreNo.Import
Imports Fax4Win
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class cFaxView
    Inherits Form

#Region "Windows-Form-Designer"

    Public WithEvents Easter As TextBox

    ''' <summary>
    ''' At load this tree is moved into the left panel of ArchiveSplitter, and JobList goes into the
    ''' right panel.
    ''' </summary>
    Public WithEvents WeekNumTree As DoubleBufferedTreeView

    Public WithEvents Menu_PopUp_ReleaseJob As ToolStripMenuItem
    Public WithEvents ListViewImagesNew As ImageList
#End Region

    Private Sub JobListSorter_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles JobListSorter.Disposed

    End Sub

#Region "Form-Initialization"
    ''' <summary>
    ''' Each activation turns the spooler timer off and the refresh timer on. If JobList has focus
    ''' but no focused item, the first selected item's click is replayed so that the item-dependent
    ''' state is refreshed before the selection-change handling runs.
    ''' </summary>
    Private Sub FaxView_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        If IsInitializing Then Exit Sub
        If Not Me Is Nothing Then
            SpoolerTimer.Enabled = False
            RefreshTimer.Enabled = True
            ' The profile is read only on the first activation; the flag is set right after, so
            ' later activations skip the read.
            If Not FaxViewHasBeenShown Then Me.ReadProfile()
            FaxViewHasBeenShown = True
            If Not Me.ActiveControl Is Nothing Then
                If Me.ActiveControl.Name = "JobList" Then
                    If JobList.FocusedItem Is Nothing Then
                        Dim i As Integer
                        For i = 0 To JobList.Items.Count - 1
                            If JobList.Items(i).Selected Then
                                JobList_ItemClick(JobList.Items(i))
                                Exit For
                            End If
                        Next i
                    End If
                    JobList_SelectionChanged()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reruns the selection-change handling whenever the form regains focus, as the Activated
    ''' handler also does.
    ''' </summary>
    Private Sub FaxView_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.GotFocus
        Fax4WinBasics.outDebugMsg("FaxView_GotFocus")
        JobList_SelectionChanged()
    End Sub

    ''' <summary>
    ''' Applies the stored form geometry and then forces the Normal state. Load calls this twice on
    ''' the path that has command-line arguments.
    ''' </summary>
    Private Sub Form_Initialize_Renamed()
        Profile.FormGeometry(Me)
        FormGeometryLoaded = True
        Me.WindowState = FormWindowState.Normal
    End Sub

    Public Sub FaxView_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo L0
        ' IsInitializing is cleared first, so the Activated handler is no longer blocked once the
        ' form activates.
        IsInitializing = False
        aErrorMsgBoxHolder = AddressOf Utilities.cErrorMsgBox

        Me.Hide()

        Dim AppEXE As String
        Dim AppLI As Integer
        Dim Written As Integer
        Dim install_debug As String
        Dim X As Integer
        Const apiFILE_END As Integer = 2

        Dim ITickCount As Double

        Dim LangCode As String
        Dim I As Short
        Dim OutputDir As String

        Dim Protect2 As Integer
        Dim RegHive As Integer
        Dim SectionName As String
        Dim LastProfile As Short
        Dim ProfileFound As Boolean

        Dim Reinst, Install1stTime, Uninst As Boolean

        Import.RegInit("Norvato")

        ArgC = VB.Command()

        ' An empty command line while the IPC layer reports a running view window means this start
        ' only duplicates that instance, so it quits.
        If VB.Len(ArgC) = 0 And WMCom.IPC.FaxViewHWND <> 0 Then 'If already running, return to running
            Me.Close()
            Environment.Exit(0)
        End If

        Localized.LoadBundle("Common_ClientVB")
        Localized.LoadBundle("Fax4Win_Client")
        Localized.LoadBundle("Fax4Win_VB")

        EndApplicationAsap = 0
        FaxViewHasBeenShown = False
        ProcessingCommandLine = False
        JobList_SelectionChanged_Called = False

        Me.ArchiveSplitter.Dock = DockStyle.Fill
        Me.WeekNumTree.Parent = ArchiveSplitter.Panel1
        Me.ArchiveSplitter.Panel1MinSize = 10
        Me.WeekNumTree.Dock = DockStyle.Fill
        ArchiveSplitter.Panel2.Controls.Add(JobList)
        JobList.Dock = DockStyle.Fill
        Me.Label_TimeInsert.Parent = Me.JobList.Parent
        Me.Label_TimeInsert.Dock = DockStyle.Fill
        Me.Label_TimeInsert.Image = Nothing
        Me.Label_TimeInsert.Text = Localized.GetLocalized("Fax4Win.FaxView.StatusBar.PleaseWait")

        AppEXE = "\" & My.Application.Info.AssemblyName & ".exe"
        ' Removes everything up to and including the executable name from the command line. For
        ' example, with "C:\Prog\App.exe install" the match for "\APP.EXE" is found, the text
        ' after it is " install", and after trimming ArgC becomes "install".
        AppLI = InStr(1, VB.UCase(ArgC), VB.UCase(AppEXE))
        If AppLI >= 1 Then ArgC = Trim(VB.Mid(ArgC, AppLI + VB.Len(AppEXE)))

        If Not NeededLibrariesAccessible() Then 'Dlls and sound file
            Me.Close() : Environment.Exit(0)
        End If

        Utilities.SplitFilePath(Utilities.GetLongPathName(My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe"), _
                      Utilities.AppPath, Utilities.AppEXEName)
        If Len(Utilities.AppPath) = 0 Then Utilities.AppPath = RegGetSetting("", "Application Path")
        If Len(Utilities.AppEXEName) = 0 Then Utilities.AppEXEName = "FenreNo.exe"
        ' Builds the version as major.minor.build, with the minor part padded to two digits and
        ' the build to three; for example, 3.5.12 becomes "3.05.012".
        Utilities.AppRelease = My.Application.Info.Version.Major & "." & VB6.Format(My.Application.Info.Version.Minor, "00") & "." & _
                     VB6.Format(My.Application.Info.Version.Build, "000")

        install_debug = Utilities.AppPath & "\install-debug.log"
        If Utilities.FileExists(install_debug) Then 'append only exists for vdeploy Debugging
            AppLI = CreateFile(install_debug, &H40000000, 0, 0, 3, 128, 0)
            ' Moves to the file end so that the command line is appended to the existing log, not
            ' written over it.
            SetFilePointer(AppLI, 0, 0, apiFILE_END)
            install_debug = "Commandline of App.EXEName: '" & VB.Command() & "'" & vbNewLine
            WriteFile(AppLI, install_debug, VB.Len(install_debug), Written, 0)
            CloseHandle(AppLI)
        End If

        ' Repeats the end request and the Alt-F4 request, pumping messages for at least 0.5 s each
        ' round. The loop stops only when no other main window handle is reported, or when that
        ' window carries the end tag, which makes AppLI zero.
        If VB.LCase(VB.Left(ArgC, 15)) = VB.LCase("EndAllInstances") Then
            WMCom.IPC.Hide()
            AppLI = WMCom.SetWindowTag(WMCom.IPC.Handle.ToInt32(), WMCom.IPC.GetEndAsapTag, 42)
            Do
                AppLI = WMCom.IPC.XmitEnd()
                AppLI = WMCom.IPC.Fax4WinAltF4
                ITickCount = Microsoft.VisualBasic.DateAndTime.Timer
                Do
                    System.Windows.Forms.Application.DoEvents()
                    Sleep(100)
                Loop Until Utilities.SecondsSince(ITickCount) >= 0.5 '.. 500ms
                AppLI = WMCom.IPC.Fax4WinHWND
                If AppLI <> 0 Then
                    If WMCom.GetWindowTag(AppLI, WMCom.IPC().GetEndAsapTag) Then
                        AppLI = 0
                    End If
                End If
            Loop Until AppLI = 0
            Me.Close() : Environment.Exit(0)
        End If

        LangCode = Localized.getStoredLangCode()
        If VB.Trim(LangCode) = "" Then LangCode = Localized.getDefaultLangCode()
        Localized.setCurrentLangCode(LangCode)

        ' With "driver" anywhere in the arguments, uninstalling needs no confirmation; otherwise
        ' the user is asked. The process exits in both cases.
        If VB.Left(ArgC, 9) = "uninstall" Then
            Utilities.DisableWOW() 'Deinstallation soll immer direkt ohne WOW32 passieren
            If InStr(1, ArgC, "driver") > 0 Then
                Uninst = True
            Else
                Uninst = (MsgBox(Localized.GetLocalized("Fax4Win.UnInstallDriver.Msg"), MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxSetForeground, Localized.GetLocalized("Fax4Win.UnInstallDriver.Caption")) = MsgBoxResult.Yes)
            End If
            If Uninst Then
                Import.Deinst_Driver(Utilities.AppPath & "\" & RegGetSetting("Files", "Printer DLL", "faxolut.gpd") & vbNullChar, _
                                     Utilities.AppPath & "\" & RegGetSetting("Files", "Monitor DLL", "faxolutMON.dll") & vbNullChar, _
                                     New Fax4Win.cErrorMsgBoxDelegate(AddressOf Utilities.cErrorMsgBox))
            End If
            MyBase.Show()
            Me.Close()
            Environment.Exit(0)
        End If

        ' If the configured work directory cannot be written, a folder under the common
        ' application data path is saved and read back; the user is warned only if that one is not
        ' writable either.
        OutputDir = RegGetSetting("", "Work Directory", Utilities.AppPath & "\Temp")
        If Import.DirIsWritable(OutputDir) = 0 Then
            OutputDir = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\FenreNo\Temp"
            Utilities.RegSaveSetting("", "Work Directory", OutputDir)
            OutputDir = RegGetSetting("", "Work Directory", "")
            If Import.DirIsWritable(OutputDir) = 0 Then MsgBox(Localized.GetLocalized("Fax4Win.MessageBox.WorkDirNotWritable", OutputDir))
        End If

        ' Val of an empty setting gives 0, so the driver check runs unless the setting is nonzero.
        ' A user who is not an administrator always skips it unless "install" is given.
        Protect2 = Val(RegGetSetting("Options", "Skip Driver Check", ""))
        Install1stTime = VB.Left(ArgC, 7) = "install"
        Reinst = InStr(1, VB.LCase(ArgC), "silent") > 0
        If Reinst Then
            ' The whole argument string is lowercased here along with removing "silent", so later
            ' checks see ArgC in lower case.
            ArgC = Replace(VB.LCase(ArgC), "silent", "", 1, -1, CompareMethod.Binary)
        End If

        If IsUserAdmin() = False Then Protect2 = 1

        Dim FilenameList(9) As String

        ' And binds tighter than Or, so the driver is installed when "install" is given, or when
        ' there are no arguments and the check is not skipped.
        If Install1stTime Or Len(ArgC) = 0 And Protect2 = 0 Then
            Utilities.RegSaveSetting("", "Application Path", Utilities.AppPath)
            Utilities.RegSaveSetting("", "Application Exe", Utilities.AppEXEName)

            Dim lDriverDirectory As New StringBuilder(260)
            Dim pcchNeeded As Integer = 0
            If (Fax4WinBasics.GetPrinterDriverDirectory(Nothing, Nothing, 1, lDriverDirectory, lDriverDirectory.Capacity, pcchNeeded)) Then
                ' On failure the builder stays empty, so the default names below keep no directory
                ' prefix.
                lDriverDirectory = lDriverDirectory.Append("\3\")
            End If
            FilenameList(0) = Utilities.RegGetSetting("Files", "Raster DLL", "UniDrv.dll")
            FilenameList(1) = Utilities.RegGetSetting("Files", "Printer DLL", "Norvato.gpd")
            FilenameList(2) = Utilities.RegGetSetting("Files", "RasterUI DLL", "UniDrvUI.dll")
            FilenameList(3) = Utilities.RegGetSetting("Files", "Dependend File 1", "StdNames.gpd")
            FilenameList(4) = Utilities.RegGetSetting("Files", "Dependend File 2", "UniRes.dll")
            FilenameList(5) = Utilities.RegGetSetting("Files", "Dependend File 3", "UniDrv.hlp")
            FilenameList(6) = Utilities.RegGetSetting("Files", "Dependend File 4", "URenderPlugIn.dll")
            FilenameList(7) = Utilities.RegGetSetting("Files", "Dependend File 5", "Norvato.ini")
            FilenameList(8) = Utilities.RegGetSetting("Files", "Dependend File 6", "")
            FilenameList(9) = Utilities.RegGetSetting("Files", "Monitor DLL", "NorvatoMon.dll")

            For I = FilenameList.GetLowerBound(0) To FilenameList.GetUpperBound(0)
                ' Names that are empty or start with "C:" are left as they are. Names containing
                ' "Fax" or "PlugIn" are taken from the application folder, and all others from the
                ' driver directory. For example, "URenderPlugIn.dll" becomes
                ' AppPath\URenderPlugIn.dll, while "UniRes.dll" becomes the driver directory plus
                ' \3\UniRes.dll.
                If FilenameList(I).Length > 0 AndAlso Not FilenameList(I).StartsWith("C:", StringComparison.CurrentCultureIgnoreCase) Then
                    If FilenameList(I).IndexOf("Fax", StringComparison.CurrentCultureIgnoreCase) > -1 Or _
                        FilenameList(I).IndexOf("PlugIn", StringComparison.CurrentCultureIgnoreCase) > -1 Then
                        FilenameList(I) = Utilities.AppPath & "\" & FilenameList(I)
                    Else
                        FilenameList(I) = lDriverDirectory.ToString & FilenameList(I)
                    End If
                End If
            Next I

            Utilities.DisableWOW()

            Dim MyErrorLogFunction As Fax4Win.cErrorLogEventDelegate = Nothing
            ' A silent run logs errors through the event log delegate; otherwise errors are shown
            ' in message boxes.
            If Reinst Then
                MyErrorLogFunction = New Fax4Win.cErrorLogEventDelegate(AddressOf Utilities.cErrorLogEvent)
            Else
                MyErrorLogFunction = New Fax4Win.cErrorLogEventDelegate(AddressOf Utilities.cErrorMsgBox)
            End If

            X = Import.Install_Driver("Norvato" & vbNullChar, "Norvato Service" & vbNullChar, "Norvato Monitor" & vbNullChar, "Norvato" & vbNullChar, _
                             FilenameList(0), FilenameList(1), FilenameList(2), FilenameList(3), FilenameList(4), _
                             FilenameList(5), FilenameList(6), FilenameList(7), FilenameList(8), FilenameList(9), _
                             MyErrorLogFunction, 1)
            Utilities.EnableWOW() 'Jetzt kann wieder mit WOW64 getestet werden...
            ' Any installer result other than 1 ends the program.
            If X <> 1 Then
                Environment.Exit(0)
                Environment.Exit(-1)
            End If
        End If

        ' Install mode only installs the driver; it never opens the form.
        If Install1stTime Then
            Me.Hide()
            Me.Close()
            Environment.Exit(0)
        End If

        Form_Initialize_Renamed()
        ' If no default profile exists, registry sections are listed by index, first in one hive
        ' and then, once that runs out, from index 0 in the second. The first existing section
        ' whose name ends in " Profile" becomes current; if none is found, the default profile key
        ' is used.
        If Not Profile.ProfileExisting("") Then
            ProfileFound = False
            LastProfile = 0
            RegHive = -2147483647
            Do
                SectionName = Utilities.RegGetSection(LastProfile, RegHive)
                If VB.Len(SectionName) = 0 And RegHive = -2147483647 Then
                    RegHive = -2147483646
                    LastProfile = 0
                    SectionName = Utilities.RegGetSection(LastProfile, RegHive)
                End If
                If VB.Right(SectionName, 8) = " Profile" Then
                    If Profile.ProfileExisting(SectionName) Then
                        Profile.SetCurrProfileKey(SectionName, True, False)
                        ProfileFound = True
                    End If
                End If
                LastProfile = LastProfile + 1
            Loop Until ProfileFound Or VB.Len(SectionName) = 0
            If Not ProfileFound Then
                Profile.SetCurrProfileKey(Fax4WinBasics.regValueDefaultProfile, True, False)
            End If
        End If

        ' Library initialization, reading the profile values and loading the profile must run
        ' before the archive directory is taken from the profile.
        X = Fax4WinBasics.Init(Utilities.AppEXEName, Utilities.AppRelease, 0)

        Profiles.ReadValues("")
        X = Fax4WinBasics.LoadProfile("", -1)
        Profiles.IsLicenseMissing(False) 'true when we create a new license
        Utilities.CreateNewDirectory(Profile.ArchiveDir(""))
        If Import.DirIsWritable(Profile.ArchiveDir("")) = 0 Then
            MsgBox(Localized.GetLocalized("Fax4Win.ArchiveReadOnly.Msg", Profile.ArchiveDir("")), 48, Localized.GetLocalized("Fax4Win.ArchiveReadOnly.Caption"))
        End If

        ' Showing the IPC window at 1x1 far off-screen, then hiding it, creates its window without
        ' it appearing; it is then moved back.
        ' Its layout waits meanwhile and its size comes back first: Mono's layout would squeeze the
        ' anchored boxes to nothing at 1x1 and stretch them over the Send Data button later.
        Dim IpcSize As System.Drawing.Size = WMCom.IPC.Size
        WMCom.IPC.SuspendLayout()
        WMCom.IPC.Left = 5000
        WMCom.IPC.Width = 1
        WMCom.IPC.Height = 1
        WMCom.IPC.Show()
        WMCom.IPC.Hide()
        ShowWindow(WMCom.IPC.Handle.ToInt32, SW_HIDE) ' hidden for good: a window manager that got the show late maps it after Hide
        WMCom.IPC.Size = IpcSize
        WMCom.IPC.ResumeLayout(False)
        WMCom.IPC.Left = 5
        WMCom.IPC.Top = 5
        ' After the IPC window exists, it pings the other end and queries the transmit state.
        WMCom.IPC.XmitPing()
        X = SetXmitState("query", True)
        Utilities.StartTransmitter() 'instead of waiting for the server to start him

        Options.Hide()
        Options.ReloadTimer.Enabled = True

        Me.WindowState = FormWindowState.Normal

        ' Command-line path: a TIFF file is first offered to an already open single send form.
        ' Otherwise, a new send job is created from the full argument string.
        If VB.Len(ArgC) > 0 Then
            Form_Initialize_Renamed()

            WMCom.IPC().FaxViewVisibleTag()

            ' Cleared during the long waits below and set again afterwards, including on the error
            ' path.
            My.Application.WatchDogForcedClose = False
            Dim SendFaxFormAppendNeedClose As Boolean = False


            ' Quotes and " donotdelete" are removed only for the file test; ArgC itself goes
            ' unchanged to SendFaxForm_NewJob.
            Dim ArgCstr As String = ArgC.Replace("""", "").Trim
            ArgCstr = ArgCstr.Replace(" donotdelete", "").Trim

            If Utilities.IsFile(ArgCstr) And (ArgCstr.ToLower.EndsWith(".tif") Or ArgCstr.ToLower.EndsWith(".tiff")) Then

                Dim SingleSendFaxHWND As Long = WMCom.IPC.SingleSendFaxHWND
                If SingleSendFaxHWND > 0 Then
                    WMCom.IPC().ResetOtherEndVars()
                    WMCom.IPC.SendFax(SingleSendFaxHWND, "Append", ArgCstr)
                    ITickCount = Microsoft.VisualBasic.DateAndTime.Timer
                    ' Waits up to 10 s for the other form to start asking its user. If it does
                    ' ask, the next loop waits until it stops asking, or until 10 s have passed
                    ' since its last still-asking report. Closing is needed unless the append
                    ' succeeded.
                    Do
                        System.Windows.Forms.Application.DoEvents()
                        Threading.Thread.Sleep(250)
                    Loop Until Utilities.SecondsSince(ITickCount) >= 10 Or WMCom.IPC().GetOtherEndIsAskingUser()

                    If Not WMCom.IPC().GetOtherEndIsAskingUser Then
                        SendFaxFormAppendNeedClose = True
                    Else
                        Do
                            System.Windows.Forms.Application.DoEvents()
                            Threading.Thread.Sleep(250)
                        Loop Until Utilities.SecondsSince(WMCom.IPC().GetOtherEndStillAskingUser) >= 10 Or Not WMCom.IPC().GetOtherEndIsAskingUser
                        SendFaxFormAppendNeedClose = Not WMCom.IPC().GetOtherEndDidAppend
                    End If

                Else
                    SendFaxFormAppendNeedClose = True
                End If

                My.Application.WatchDogForcedClose = True

                ' After a successful append to the other form, this instance has nothing left to
                ' do and exits.
                If Not SendFaxFormAppendNeedClose Then
                    Me.Close()
                    Environment.Exit(0)
                End If
            End If

            X = CInt(SendFax.SendFaxForm_NewJob(ArgC))


            X = WMCom.IPC.FaxViewJobListSorted(True)
            SendSendFaxToFront = True
        ElseIf RegGetSetting("Server Connection", "Use Auto General Reload", "1") = "1" Then
            WMCom.IPC.XmitReload()
        End If

        If EndApplicationAsap Then
            Me.Close() : Environment.Exit(0)
        End If

        ' If another view window is registered, this instance exits, unless its send form is
        ' loaded and visible.
        If WMCom.FaxViewHWND() <> Me.Handle.ToInt32() And WMCom.FaxViewHWND <> 0 Then
            Me.Hide()
            If SendFaxFormLoaded Then
                If SendFaxForm.Visible = False Then
                    SendFaxForm.Hide()
                    Me.Close()
                    Environment.Exit(0)
                End If
            Else
                Me.Close()
                Environment.Exit(0)
            End If
        End If
        If Me.Visible = False Then MyBase.Show()

        ' The Update menu is hidden when the profile value is exactly 1.
        Menu_Update.Visible = Not Profile.UpdateHiddenInMenu("") = 1
        My.Application.WatchDogForcedClose = True
        Exit Sub

' Any runtime error in Load jumps here. Its description is shown and Load ends without exiting the
' process.
L0:
        MsgBox(Err.Description)

        My.Application.WatchDogForcedClose = True

    End Sub
#End Region 'Form-Initialization


End Class
