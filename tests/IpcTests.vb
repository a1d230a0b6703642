''' <summary>
''' The window-message IPC between the programs (WMCom, cIPC) and the transmitter it drives, each
''' against a real second process started from out/. This process's own IPC window is registered
''' as FaxView_Load does it; its messages are read with WMCom.GetUnhandledMessage.
''' </summary>
Public Class IpcTests
    Implements IDisposable

    ''' <summary>
    ''' Holds every process that Start launched, in launch order. Dispose ends each one, and the
    ''' tests that call StartTransmitter first use Started(0) as the transmitter.
    ''' </summary>
    Private ReadOnly Started As New List(Of Diagnostics.Process)

    ''' <summary>A transmitter that is gone is not started again (nor a missing one reported in a box).</summary>
    Public Sub New()
        ' xUnit builds a new instance for each test, so this option is set again before every
        ' test, and Dispose clears it afterwards.
        Utilities.RegSaveSetting("Options", "Do Not Start Transmitter", "1")
    End Sub

    Private Function Start(ByVal Exe As String, Optional ByVal Args As String = "") As Diagnostics.Process
        ' Runs the given program under mono, with the arguments appended after one space. The
        ' working directory is the test's base directory, so a bare exe name such as
        ' "Fax4WinTransmitter.exe" is found there.
        Dim Info As New Diagnostics.ProcessStartInfo("mono", Exe & " " & Args)
        Info.WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory
        Info.UseShellExecute = False
        Started.Add(Diagnostics.Process.Start(Info))
        Return Started(Started.Count - 1)
    End Function

    ''' <summary>
    ''' Checks Done first and then every 100 ms. It returns True as soon as Done holds, and False
    ''' once the time limit has passed without that.
    ''' </summary>
    Private Shared Function WaitFor(ByVal Done As Func(Of Boolean), ByVal Seconds As Double) As Boolean
        Dim Limit As Date = Now.AddSeconds(Seconds)
        Do Until Done()
            If Now > Limit Then Return False
            Threading.Thread.Sleep(100)
        Loop
        Return True
    End Function

    Private Shared Function Register() As Integer
        ' Showing the IPC form once and hiding it again creates its window without leaving it on
        ' screen.
        WMCom.IPC().Show()
        WMCom.IPC().Hide()
        ' The handle is returned as an Integer, the form in which the tests compare window
        ' handles.
        Return WMCom.IPC().Handle.ToInt32()
    End Function

    ''' <summary>What reaches this process's window within Seconds, each as "sender|text".</summary>
    Private Shared Function Received(ByVal Seconds As Double) As List(Of String)
        Dim All As New List(Of String)
        Dim Text As String = ""
        Dim Sender As Integer
        Dim Limit As Date = Now.AddSeconds(Seconds)
        ' Keeps draining for the full time, even after a message arrives, so a test can assert
        ' that a reply came exactly once.
        Do While Now < Limit
            ' A result of 0 means a message was taken, so the inner loop empties everything queued
            ' before sleeping.
            Do While WMCom.GetUnhandledMessage(Text, Sender) = 0
                All.Add(Sender & "|" & Text)
            Loop
            Threading.Thread.Sleep(100)
        Loop
        Return All
    End Function

    Private Function StartTransmitter() As Integer
        Start("Fax4WinTransmitter.exe")
        ' Waits up to 15 s for WMCom to find a transmitter window. If none appears, the test fails
        ' here.
        Assert.True(WaitFor(Function() WMCom.TransmitterHWND() <> 0, 15), "no transmitter window")
        Return WMCom.TransmitterHWND()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each P In Started
            ' Kills only the processes still running, then waits up to 3 s for each to end.
            If Not P.HasExited Then P.Kill()
            P.WaitForExit(3000)
        Next
        ' myIPC is set only if a test called WMCom.IPC(). The IPC window is taken down through
        ' WMCom.Destruct before the form is disposed.
        If WMCom.myIPC IsNot Nothing Then
            WMCom.Destruct()
            WMCom.myIPC.Dispose()
        End If
        ' The empty value clears the option set in the constructor.
        Utilities.RegSaveSetting("Options", "Do Not Start Transmitter", "")
    End Sub

    <Fact>
    Public Sub TaggedMessageReachesTheOtherProcessOnceAndIsAnsweredToItsSender()
        Register()
        Assert.NotEqual(0, WMCom.IPC().XmitPing())      ' no window carries the transmitter's tag yet
        Dim Xmit As Integer = StartTransmitter()
        Assert.True(WMCom.IPC().HWndIsXmit(Xmit))
        Assert.Equal(Xmit, WMCom.LastTransmitterHWND())

        ' With a transmitter now tagged, the ping succeeds. The only message received in 3 s is
        ' the reply "RE:Xmit.Ping", and it comes from the transmitter's handle.
        Assert.Equal(0, WMCom.IPC().XmitPing())
        Assert.Equal(New String() {Xmit & "|RE:Xmit.Ping"}, Received(3).ToArray())
    End Sub

    <Fact>
    Public Sub BroadcastReachesTheOtherRegisteredWindowsButNotTheSender()
        Register()
        Dim Xmit As Integer = StartTransmitter()
        ' Called without a target handle. The only reply comes from the transmitter, so this
        ' process does not receive its own message.
        Assert.Equal(0, WMCom.SendMessage("Xmit.Ping"))
        Assert.Equal(New String() {Xmit & "|RE:Xmit.Ping"}, Received(3).ToArray())
    End Sub

    <Fact>
    Public Sub TagsOfAnEndedProcessAreGone()
        Register()
        Dim Xmit As Integer = StartTransmitter()
        Started(0).Kill()
        Started(0).WaitForExit(3000)
        ' Once the process has ended, every lookup by tag stops naming its old handle. A message
        ' sent to that handle then fails with a nonzero result.
        Assert.Equal(0, WMCom.TransmitterHWND())
        Assert.Equal(0, WMCom.GetWindowTag(Xmit, WMCom.IPC().GetXmitTag()))
        Assert.NotEqual(Xmit, WMCom.GetTaggedWindow(cIPC.Fax4WinTag))
        Assert.Equal(0, WMCom.LastTransmitterHWND())
        Assert.NotEqual(0, WMCom.SendMessage("Xmit.Ping", Xmit))
    End Sub

    <Fact>
    Public Sub PauseWorkerIsSetAnsweredAndQueried()
        Register()
        Dim Xmit As Integer = StartTransmitter()
        Assert.Equal(0, WMCom.IPC().XmitPauseWorker(True))
        ' The transmitter reports its new pause state back to the sender as a "FaxView.Info" text.
        Assert.Equal(New String() {Xmit & "|FaxView.Info.PauseWorker=True"}, Received(3).ToArray())
        WMCom.IPC().XmitQueryPauseWorker()
        WMCom.IPC().XmitPauseWorker(False)
        ' The query answers with the current state (True), and then the unpause reports False, in
        ' that order.
        Assert.Equal(New String() {Xmit & "|FaxView.Info.PauseWorker=True", Xmit & "|FaxView.Info.PauseWorker=False"}, Received(3).ToArray())
    End Sub

    <Fact>
    Public Sub XmitEndClosesTheTransmitterWhichSaysItIsQuiescing()
        Register()
        Dim Xmit As Integer = StartTransmitter()
        Received(2)                                     ' lets it finish starting
        ' XmitEnd returns 0, and the transmitter must exit within 4 s. The quiescing notice is
        ' then among the messages still queued.
        Assert.Equal(0, WMCom.IPC().XmitEnd())
        Assert.True(Started(0).WaitForExit(4000), "the transmitter did not end")
        Assert.Contains(Xmit & "|Any.Xmit.Quiescing", Received(0.5))
    End Sub

    <Fact>
    Public Sub EndAllInstancesEndsARunningTransmitter()
        ' There is no Register call here: a second program's EndAllInstances ends the transmitter
        ' without this process's IPC window.
        StartTransmitter()
        Dim Ender As Diagnostics.Process = Start("FenreNo.exe", "EndAllInstances")
        Assert.True(Started(0).WaitForExit(10000), "the transmitter did not end")
        Assert.True(Ender.WaitForExit(5000), "EndAllInstances did not end")
        Assert.Equal(0, WMCom.TransmitterHWND())
    End Sub

    ''' <summary>
    ''' Xlib calls, used only by ShownWindows to list the top-level windows of the X display.
    ''' </summary>
    Private Declare Function XOpenDisplay Lib "libX11.so.6" (ByVal Name As IntPtr) As IntPtr
    Private Declare Function XDefaultRootWindow Lib "libX11.so.6" (ByVal Display As IntPtr) As IntPtr
    Private Declare Function XQueryTree Lib "libX11.so.6" (ByVal Display As IntPtr, ByVal Window As IntPtr, ByRef Root As IntPtr, ByRef Parent As IntPtr, ByRef Children As IntPtr, ByRef Count As Integer) As Integer
    Private Declare Function XGetWindowAttributes Lib "libX11.so.6" (ByVal Display As IntPtr, ByVal Window As IntPtr, ByVal Attributes As Byte()) As Integer
    Private Declare Function XFetchName Lib "libX11.so.6" (ByVal Display As IntPtr, ByVal Window As IntPtr, ByRef Name As IntPtr) As Integer
    Private Declare Function XCloseDisplay Lib "libX11.so.6" (ByVal Display As IntPtr) As Integer

    ''' <summary>The names of the windows shown on this display (no window manager: the root's children).</summary>
    Private Shared Function ShownWindows() As List(Of String)
        ' Display is inferred from XOpenDisplay; Root, Parent, Children and Name are IntPtr, and
        ' Count is an Integer.
        Dim Display = XOpenDisplay(IntPtr.Zero), Root, Parent, Children, Name As IntPtr, Count As Integer
        Dim Shown As New List(Of String)
        ' Puts the root's child window IDs into the array at Children and their number into Count.
        XQueryTree(Display, XDefaultRootWindow(Display), Root, Parent, Children, Count)
        For i = 0 To Count - 1
            ' Child i is read at byte offset i * IntPtr.Size. Attributes is a 136-byte buffer that
            ' receives the window attributes.
            Dim Window = Runtime.InteropServices.Marshal.ReadIntPtr(Children, i * IntPtr.Size), Attributes(135) As Byte
            ' XWindowAttributes.map_state (at 92 on 64 bits) is 2 for a viewable window.
            If XGetWindowAttributes(Display, Window, Attributes) <> 0 AndAlso BitConverter.ToInt32(Attributes, 92) = 2 AndAlso XFetchName(Display, Window, Name) <> 0 Then
                Shown.Add(Runtime.InteropServices.Marshal.PtrToStringAnsi(Name))
            End If
        Next
        XCloseDisplay(Display)
        Return Shown
    End Function

    ''' <summary>The transmitter starts with no window, also when its tray icon shows.</summary>
    <Fact>
    Public Sub TransmitterStartsWithNoWindowShown()
        ' Turns the setting off for this test only; Finally clears it again, even when an
        ' assertion fails.
        Utilities.RegSaveSetting("Server Connection", "Transmitter Hidden", "0")
        Try
            StartTransmitter()
            Dim Until = Now.AddSeconds(4)
            ' Samples the shown windows every 200 ms for 4 s. A "Transmitter" window in any sample
            ' fails the test.
            Do While Now < Until
                Assert.DoesNotContain("Transmitter", ShownWindows())
                Threading.Thread.Sleep(200)
            Loop
        Finally
            Utilities.RegSaveSetting("Server Connection", "Transmitter Hidden", "")
        End Try
    End Sub
End Class
