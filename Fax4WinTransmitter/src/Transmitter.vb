' Runs the transmitter as a hidden form reached from the system tray, holding three stacked job
' frames for cancel, report and create. Load localizes captions, works out the application path
' and release string, and then either asks running instances to end (command line starting with
' EndAllInstances) or tags its IPC window and makes sure only one transmitter remains before it
' initializes the basics, the profile, Options and Xmit. Tray menu items restore the window, pause
' transmission, check the connection, show the archive or exit. A user close only hides the form
' unless EndApplicationAsap is set, and FormClosed tears down the Xmit threads and IPC and then
' ends the process.
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Partial Class Transmitter
	Inherits System.Windows.Forms.Form


	<DllImport("NorvatoClient.dll", SetLastError:=True)> Private Shared Sub doCrash()
	End Sub

	<DllImport("user32.dll", SetLastError:=True)> Private Shared Function DestroyIcon(ByVal hIcon As IntPtr) As Boolean
	End Function

	''' <summary>
	''' Load sets these to 0, 1 and 2, the same values it passes to SetType on the cancel, report
	''' and create frames.
	''' </summary>
	Public CancelIndex As Integer
	Public ReportIndex As Integer
	Public TransmitIndex As Integer

	''' <summary>
	''' Because this constant is True, the Or in mPopExit_Click is always true, so the connect-check
	''' duration is never consulted and the confirm branch is always taken.
	''' </summary>
	Const ExitDuringConnectCheck As Boolean = True
	Public CurrentProfileKey As String
	''' <summary>
	''' Stays True until Load begins, so Transmitter_Resize and mPopCheckConnection_Click do nothing
	''' while the form is being created.
	''' </summary>
	Dim isInizialisizing As Boolean = True
	''' <summary>
	''' Reentry guard for Feedback_Tick, cleared in its Finally block.
	''' </summary>
	Dim InFeedbackTimer As Boolean = False

	''' <summary>
	''' Sets the default height, 6800 twips converted to pixels, before FormGeometry(Me) is called.
	''' </summary>
	Private Sub Form_Initialize_Renamed()
		RegInit("Norvato")
		Me.Height = VB6.TwipsToPixelsY(6800)
		FormGeometry(Me)
		' Set before the window exists: changed later (Load), Mono recreates the window and raises
		' Load a second time, which then sees its own transmitter tag and exits.
		Me.ShowInTaskbar = False
	End Sub

	''' <summary>
	''' GetHicon creates an unmanaged icon handle and Icon.FromHandle does not own it, so the clone
	''' is kept as the independent result before the temporary icon is disposed and DestroyIcon
	''' frees the handle.
	''' </summary>
	Private Function getIcon(ByVal iKey As String) As System.Drawing.Icon
		Dim bm As Bitmap
        bm = CType(Icons.Images.Item(iKey), Bitmap)
        Dim h As IntPtr = bm.GetHicon()
        Dim tmpIcon As System.Drawing.Icon = System.Drawing.Icon.FromHandle(h)
        Dim retVal As System.Drawing.Icon = CType(tmpIcon.Clone(), System.Drawing.Icon)
        tmpIcon.Dispose()
        DestroyIcon(h)
        Return retVal
    End Function

    ''' <summary>
    ''' Sets the window's and the tray menu's captions in the current language.
    ''' </summary>
    Private Sub reinitLanguage()
        Me.Text = GetLocalized("Xmit.TransmitterForm.Caption")
        mPopShowArchive.Text = GetLocalized("Xmit.SysTray.ShowArchive")
        mPopCheckConnection.Text = GetLocalized("Xmit.SysTray.CheckConnection")
        mPopRestore.Text = GetLocalized("Xmit.SysTray.ShowXmit")
        mPopPauseXmit.Text = GetLocalized("Xmit.SysTray.PauseXmit")
        mPopExit.Text = GetLocalized("Xmit.SysTray.Exit")
    End Sub

    Private Sub Transmitter_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim t_start As Double
        Dim t_last As Double
        Dim winHandle As IntPtr
        Dim fax4WinHandle As Integer
        ' Cleared first so that the Resize call just below really lays out the frames.
        isInizialisizing = False
        Me.Visible = False
        Me.ShowInTaskbar = False
        Transmitter_Resize(Me, New System.EventArgs())
        EndApplicationAsap = 0
        ' The crash button appears only when the "Log Filename" setting is non-empty.
        Button_Crash.Visible = RegGetSetting("Server Connection", "Log Filename") <> ""

        LoadBundle("Common_ClientVB")
        LoadBundle("Fax4Win_VB")
        ' End terminates the process at once, before any window has been tagged.
        If Not NeededLibrariesAccessible() Then
            End
        End If
        ' Called again after Localized.Init, so the captions first use the loaded bundles and then
        ' the user's locale.
        reinitLanguage()

        ' If splitting the executable's long path leaves a part empty, the registry path and a
        ' fixed default exe name fill in.
        SplitFilePath(GetLongPathName(My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe"), AppPath, AppEXEName)
        If Len(AppPath) = 0 Then
            AppPath = RegGetSetting("", "Application Path")
        End If
        If Len(AppEXEName) = 0 Then
            AppEXEName = "FenreNo.exe"
        End If
        ' For example, version 3.5.42 gives "3.05.042".
        AppRelease = CStr(My.Application.Info.Version.Major) & "." & _
                     VB6.Format(My.Application.Info.Version.Minor, "00") & "." & _
                     VB6.Format(My.Application.Info.Version.Build, "000")

        Localized.Init(GetUserPrimaryLocale())
        reinitLanguage()


        ' The loop cuts everything up to and including each "\<assembly>.exe", so "C:\P\App.exe
        ' EndAllInstances" becomes "EndAllInstances". A command line with no such part is left
        ' unchanged.
        Dim pomCmd As String = Command()
        Dim subStrBuff As String = "\" & My.Application.Info.AssemblyName & ".exe"
        Dim ix As Integer

        Do
            ix = InStr(1, pomCmd, subStrBuff)
            If ix >= 1 Then
                pomCmd = Trim(Mid(pomCmd, ix + Len(subStrBuff)))
            End If
        Loop While ix >= 1

        Call SetDefaults(GetLocalized("Xmit.ProcessName", My.Application.Info.ProductName, "%2", "%3"), Me.getIcon("SysTrayXP"), Me.getIcon("SysTrayXPactive")) 'Standardwerte SysTray initialisieren

        ' Compares the first 15 characters, the length of "EndAllInstances", ignoring case.
        If LCase(Microsoft.VisualBasic.Left(pomCmd, 15)) = LCase("EndAllInstances") Then
            Call IPC().Hide()

            t_start = DateAndTime.Timer

            winHandle = IPC().Handle()
            ' Tags this instance's own IPC window with the end-asap tag (value 42) before it
            ' starts asking the other instance to end.
            SetWindowTag(winHandle.ToInt32, IPC().GetEndAsapTag(), 42)
            Xmit.Init(AppEXEName, AppRelease, EndApplicationAsap)
            ' Each round requests XmitEnd and Alt+F4 and pumps messages for 0.5 s. The loop stops
            ' when no window is found, when the found window carries the end-asap tag, or once
            ' more than 20 s have passed since t_start.
            Do
                Call IPC().XmitEnd()
                Call IPC().Fax4WinAltF4()

                t_last = DateAndTime.Timer

                Do
                    System.Windows.Forms.Application.DoEvents()
                    Sleep(100)
                Loop Until Utilities.SecondsSince(t_last) >= 0.5

                fax4WinHandle = IPC().Fax4WinHWND
                If fax4WinHandle <> 0 Then
                    If GetWindowTag(fax4WinHandle, IPC().GetEndAsapTag) Then
                        fax4WinHandle = 0
                    Else
                        If Utilities.SecondsSince(t_start) > 20 Then
                            Call GetWindowTag(fax4WinHandle, IPC().GetXmitTag())
                            fax4WinHandle = 0
                        End If
                    End If
                End If
            Loop While fax4WinHandle <> 0

            ' This instance then exits through Environment.Exit(0), so Exit Sub is never reached.
            Me.Hide()
            Me.Close()
            System.Windows.Forms.Application.Exit()
            System.Environment.Exit(0)
            Exit Sub
        Else
            ' On a normal start, an already running transmitter makes this one exit at once.
            If TransmitterHWND() <> 0 Then
                Me.Close()
                System.Windows.Forms.Application.Exit()
                System.Environment.Exit(0)
                Exit Sub
            End If
        End If

        ' Each frame gets its type first and then ToggleSize, so it has a height before the layout
        ' below.
        CancelIndex = 0
        ReportIndex = 1
        TransmitIndex = 2
        Me.XmitFrame_Cancel.SetType(0)
        Me.XmitFrame_Report.SetType(1)
        Me.XmitFrame_Create.SetType(2)
        Me.XmitFrame_Cancel.ToggleSize()
        Me.XmitFrame_Report.ToggleSize()
        Me.XmitFrame_Create.ToggleSize()
        ' The frames stack by the heights ToggleSize gave them.
        Transmitter_Resize(Me, New System.EventArgs())

        If UsingMemChecker() Then
            mPopCheckMemory.Visible = True
        End If

        ' Show followed by Hide creates the IPC form's window without leaving it visible.
        Call IPC().Show()

        Call IPC().Hide()
        ShowWindow(IPC().Handle.ToInt32, SW_HIDE) ' hidden for good: a window manager that got the show late maps it after Hide

        System.Windows.Forms.Application.DoEvents()

        winHandle = IPC().Handle()
        ' The xmit tag marks this IPC window. After a 0.5 s message pump,
        ' ThereCanOnlyBeOneTransmitter settles any race between two instances that started
        ' together.
        SetWindowTag(winHandle.ToInt32, IPC().GetXmitTag(), 42)
        t_last = DateAndTime.Timer
        Do
            System.Windows.Forms.Application.DoEvents()
        Loop Until Utilities.SecondsSince(t_last) >= 0.5

        Call ThereCanOnlyBeOneTransmitter()

        CurrentProfileKey = CurrProfileKey()

        ' Initializes the basics, loads the profile with an empty key, records the general reload
        ' and starts the Options reload timer. Options is then shown and hidden like IPC.
        Call Fax4WinBasics.Init(AppEXEName, AppRelease, AddressOfAsyncGetProxyAuth())
        Call Fax4WinBasics.LoadProfile("")
        Call SetLastGeneralReload()
        Options().ReloadTimer.Enabled = True

        Call Options().Show()
        Call Options().Hide()
        ShowWindow(Options().Handle.ToInt32, SW_HIDE)

        Call Xmit.Init(AppEXEName, AppRelease, EndApplicationAsap)

        ' Sends the current pause state, which is kept in the menu check, to IPC.
        Call IPC().FaxViewInfoPauseWorker(GetPauseXmit)

        ' A hidden transmitter gets no tray icon from this call; otherwise the tray icon is shown.
        If TransmitterHidden() Then
            Me.Visible = False
        Else
            Call ShowInSysTray(True)
        End If
    End Sub

    ''' <summary>
    ''' True only until the first OnCreateControl.
    ''' </summary>
    Dim FirstCreate As Boolean = True

    ''' <summary>
    ''' Application.Run shows the main form. Its first show creates the window, here while the
    ''' form is still hidden, so that Mono does not map it at once, and raises Load (whose
    ''' Visible = False Mono undoes).
    ''' </summary>
    Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
        If Not IsHandleCreated Then CreateHandle()
        MyBase.SetVisibleCore(value)
    End Sub

    ''' <summary>
    ''' The form is hidden when the first show's Load is done, before Mono would map the window:
    ''' the transmitter stays hidden, never mapped, until mPopRestore shows it.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        If FirstCreate Then MyBase.SetVisibleCore(False)
        FirstCreate = False
    End Sub

    Private Sub Transmitter_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Copied locally and written back at the end. Only a user close without an end request
        ' sets it.
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim CloseReason As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        My.Application.Log.WriteEntry(String.Format("Transmitter.Form_QueryUnload(CloseReason={0}) called", System.Enum.GetName(GetType(System.Windows.Forms.CloseReason), eventArgs.CloseReason)))
        ' A user close only hides the window and minimizes it, unless an end was asked for
        ' (EndApplicationAsap: Close() from code also reports UserClosing). Other close reasons
        ' go on to quiesce the transmit workers and close the form.
        If CloseReason = System.Windows.Forms.CloseReason.UserClosing And EndApplicationAsap = 0 Then
            Cancel = True
            Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
            Me.Hide()
        Else
            Call IPC().AnyXmitQuiescing()
        End If
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub Transmitter_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Errors are ignored, so each shutdown step runs even if an earlier one fails.
        ' EndApplicationAsap is set before the Xmit threads are terminated, and End finishes the
        ' process.
        On Error Resume Next
        Me.NotifyIcon1.Visible = False
        EndApplicationAsap = 1
        StoreFormGeometry(Me)
        Me.Hide()
        Xmit.TerminateThreads()
        If IPC() IsNot Nothing Then
            IPC().Close()
        End If
        Call Xmit.Destruct()
        End
    End Sub

    Private Sub Transmitter_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Dim h As Integer

        If isInizialisizing = False Then
            ' Any layout error jumps to doNothing, leaving the frames as they were.
            On Error GoTo doNothing

            ' Minimizing hides the form, so it is then reachable only from the tray.
            If WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                Me.Hide()
            Else
                ' The 15 leaves room for the gaps between frames. For example, StatusBar.Top 400
                ' and Cancel.Top 10 give (400-10-15)/3 = 125. Each top follows the GetHeight() of
                ' the frame above plus 5, not h.
                h = CInt((StatusBar.Top - XmitFrame_Cancel.Top - 15) / 3)
                XmitFrame_Cancel.Height = h
                XmitFrame_Report.Top = XmitFrame_Cancel.Top + CInt(XmitFrame_Cancel.GetHeight()) + 5
                XmitFrame_Report.Height = h
                XmitFrame_Create.Top = XmitFrame_Report.Top + CInt(XmitFrame_Report.GetHeight()) + 5
                XmitFrame_Create.Height = h
            End If
        End If
doNothing:
    End Sub

    Sub mPopCheckConnection_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mPopCheckConnection.Click
        If isInizialisizing = False Then
            ' The item stays disabled after this; nothing here enables it again.
            Me.mPopCheckConnection.Enabled = False
            ForceConnectCheck()
        End If
    End Sub

    Sub mPopExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mPopExit.Click
        If ExitDuringConnectCheck Or GetConnectCheckDuration() <= 0 Then
            ' Defaults to No, so pressing Enter does not exit.
            If MsgBox(GetLocalized("Xmit.ReallyExit.Msg"), MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, GetLocalized("Xmit.ReallyExit.Caption")) = vbYes Then
                Me.NotifyIcon1.Visible = False
                ' Marks the close as an end, so Transmitter_FormClosing does not only hide.
                EndApplicationAsap = 1
                Me.Close()
                End
            End If
        Else
            ' Disables Exit, informs the user and restores the window.
            Me.mPopExit.Enabled = False

            Call MsgBox(GetLocalized("Xmit.ExitAfterConncetionTest.Msg"), MsgBoxStyle.OkOnly + MsgBoxStyle.Information, GetLocalized("Xmit.ExitAfterConncetionTest.Caption"))

            Call mPopRestore_Click(Me.mPopRestore, New System.EventArgs())
        End If
    End Sub

    Sub mPopPauseXmit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mPopPauseXmit.Click
        ' Toggles the pause. The expression argument means the ByRef parameter writes nothing
        ' back.
        Call PauseXmit(Not GetPauseXmit())
    End Sub

    Sub mPopRestore_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mPopRestore.Click
        ' Shows the form only if it is hidden, then makes it normal and brings it to the front.
        If Not Me.Visible Then MyBase.Show()
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.BringToFront()
    End Sub

    Sub mPopShowArchive_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mPopShowArchive.Click
        Dim xProcess As New System.Diagnostics.Process()
        Dim fullpath As String
        ' With no archive window open, starts the exe named in the registry, falling back to
        ' AppPath and a default exe name. Otherwise IPC gives the open window focus.
        If FaxViewHWND() = 0 Then
            fullpath = RegGetSetting("", "Application Path", AppPath) & "\" & RegGetSetting("", "Application Exe", "FenreNo.exe")
            If FileExists(fullpath) Then
                ' Mono takes the started program's folder from this name: a full path in this
                ' system's own form.
                xProcess.StartInfo.FileName = System.IO.Path.GetFullPath(fullpath)
                ' Starts the file directly as an executable, without the shell.
                xProcess.StartInfo.UseShellExecute = False
                xProcess.Start()
            Else
                MsgBox(GetLocalized("Xmit.Fax4WinApplNotFound.Msg", fullpath, "%2", "%3"), MsgBoxStyle.OkOnly, GetLocalized("Xmit.Fax4WinApplNotFound.Caption"))
            End If
        Else
            Call IPC().FaxViewSetFocus()
        End If
    End Sub

    Sub PauseXmit(ByRef DoPause As Boolean)
        ' Pausing makes the menu item visible, and nothing here hides it again. The check follows
        ' SetPauseWorker's result (non-zero means paused), not DoPause.
        If DoPause Then mPopPauseXmit.Visible = True
        mPopPauseXmit.Checked = SetPauseWorker(DoPause) <> 0
        Call IPC().FaxViewInfoPauseWorker(GetPauseXmit)
    End Sub

    ''' <summary>
    ''' The pause state is kept only in the menu item's check mark.
    ''' </summary>
    Function GetPauseXmit() As Boolean
        Return mPopPauseXmit.Checked
    End Function

    ''' <summary>
    ''' Toggles all three frames, then lays them out again by their new heights.
    ''' </summary>
    Private Sub ToggleSize_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToggleSize.Click
        Me.XmitFrame_Cancel.ToggleSize()
        Me.XmitFrame_Report.ToggleSize()
        Me.XmitFrame_Create.ToggleSize()
        Transmitter_Resize(Me, New System.EventArgs())
    End Sub

    Private Sub Feedback_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Feedback.Tick
        ' A tick does nothing while an earlier tick's work is still running, and Finally clears
        ' the flag even on an exception.
        If Not InFeedbackTimer Then
            InFeedbackTimer = True
            Try
                Call ThereCanOnlyBeOneTransmitter()
                Call WorkFeedback()

            Finally
                'if InFeedbackTimer stays true for same reason then the ThereCanOnlyBeOneTransmitter will fail and exit
                'This is only valid if transmitter will be started again in another way
                InFeedbackTimer = False
            End Try
        End If
    End Sub

    Function JobCount() As Integer
        ' Sums the job counts of all three frames.
        JobCount = XmitFrame_Cancel.JobCount() + XmitFrame_Create.JobCount() + XmitFrame_Report.JobCount()
    End Function

    ''' <summary>
    ''' Never assigns a return value, so it yields 0 whenever it returns. The instance exits when
    ''' another transmitter handle is non-zero and smaller than its own IPC handle: with handles
    ''' 0x1A0 and 0x2B0, the one holding 0x2B0 exits.
    ''' </summary>
    Function ThereCanOnlyBeOneTransmitter() As Integer
        Dim otherTransmitterHandle As Integer
        otherTransmitterHandle = TransmitterHWND()
        If otherTransmitterHandle <> 0 And otherTransmitterHandle < IPC().Handle().ToInt32 Then
            Me.Close()
            System.Environment.Exit(0)
        End If
    End Function

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        ' A double-click on the tray icon acts like Restore.
        Call mPopRestore_Click(Nothing, New EventArgs())
    End Sub

    Private Sub Transmitter_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Skipped while disposing, where reading Handle could create a new window. A visible form
        ' is forced to the foreground.
        If Not (Me.Disposing Or Me.IsDisposed) Then
            If Fax4WinBasics.IsWindowVisible(Me.Handle()) Then
                Fax4WinBasics.ForceForegroundWindow(Me.Handle())
            End If
        End If
    End Sub

    Private Sub Button_Crash_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Crash.Click
        ' Calls the native doCrash export. The button is shown only when a log filename is set.
        doCrash()
    End Sub
End Class
