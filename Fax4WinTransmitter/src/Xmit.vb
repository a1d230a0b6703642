' Connects the transmitter window to a native client library, mostly by polling it. WorkFeedback
' drains text messages from the native side through GetFeedback and sends each one, by its prefix,
' to a place in the window: one of the three job frames, the proxy login dialog, the status bar,
' the tray icon, or application close. It also updates a connection-check countdown on the status
' bar. Job queries and cancellations pass the ListAdd wrappers as callbacks. ListAdd filters each
' job record by state, formats it, and adds it to the matching frame's list.
Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Module Xmit
    'calls certain functions from the NorvatoClient.dll
    'Most comments are to be found in the NorvatoClient.dll

    'we decided to have a xmit menu. Cancel and Create work are kept in that menu
    Public CurrXmitIndex As Short 'stores the currently selected xmit list item
    ''' <summary>
    ''' Frame indices that ListAdd's Select Case maps to the cancel, report and create frames.
    ''' </summary>
    Public Const CancelXmit As Short = 0 'list of cancel jobs
    Public Const ReportXmit As Short = 1 'makes copies of outgoing report jobs
    Public Const CreateXmit As Short = 2

    ''' <summary>
    ''' Callbacks the native side invokes with a job record. The Integer they return goes back to
    ''' the native caller, and ListAdd returns 0 for a skipped job.
    ''' </summary>
    Public Delegate Function TransmitListAddDelegate(ByRef Job As Fax4WinBasics.Job) As Integer
    Public Delegate Function CancelListAddDelegate(ByRef Job As Fax4WinBasics.Job) As Integer

    Public JobsCreatedCount As Integer 'a counter used by the worker

    ''' <summary>
    ''' Counter read from the native side in WorkFeedback. A negative read means no check is running
    ''' and is stored back as 0.
    ''' </summary>
    Private ConnectCheckDuration As Integer

    'a cOptions object holding the current option settings
    Public myOptions As cOptions = Nothing

    ''' <summary>
    ''' Uses execution step 2 and zeroes the last two native arguments; the native side hands each
    ''' matching job to GetJobDataCallBack.
    ''' </summary>
    Public Function GetRunningJob(ByVal JobId As String, ByVal GetJobDataCallBack As TransmitListAddDelegate) As Short
        GetRunningJob = cGetJob((JobId), 2, GetJobDataCallBack, 0, 0)
    End Function

    ''' <summary>
    ''' Both callbacks are raw Integer values, where 0 passes none. The native Integer result is
    ''' narrowed to Short on return.
    ''' </summary>
    Public Function ReleaseJob(ByVal JobId As String, Optional ByVal GetJobDataCallBack As Integer = 0, Optional ByVal GetErrorDataCallBack As Integer = 0) As Short
        ReleaseJob = cReleaseJob((JobId), GetJobDataCallBack, GetErrorDataCallBack)
    End Function

    ''' <summary>
    ''' Normally given CancelListAdd, so cancelled jobs show up in the cancel frame's list.
    ''' </summary>
    Public Function Set2bCancelled(ByVal JobId As String, ByVal GetJobDataCallBack As CancelListAddDelegate, Optional ByVal GetErrorDataCallBack As Integer = 0) As Short
        Set2bCancelled = cSet2bCancelled((JobId), GetJobDataCallBack, GetErrorDataCallBack)
    End Function

    ''' <summary>
    ''' The native side returns a string pointer as an Integer, or 0 when no message is queued. The
    ''' text must be copied before DeleteArray frees it. The empty result ends WorkFeedback's loop.
    ''' </summary>
    Public Function GetFeedback() As String
        Dim i As Integer
        i = cGetFeedback()
        If i > 0 Then
            GetFeedback = Utilities.cStr2bStr(i, -1)
            Import.DeleteArray(i)
        Else
            GetFeedback = ""
        End If
    End Function

    ''' <summary>
    ''' Message is the text after "PROXYAUTH(", still ending in the closing parenthesis.
    ''' </summary>
    Private Sub ProxyAuth(ByRef Message As String)
        'example
        'PROXYAUTH(Microsoft ISA Server,webproxy:8080,NTLM,^M...^J,^M*,DOMAIN\User,)
        '  Realm  webproxy:8080      NTLM  ^M=13  ^J=10 ^M=13  *   = any realm
        'no login/pwd means "try again without login/pwd"
        Dim p As Short
        Dim Realm As String = ""
        Dim Server As String = ""
        Dim ProxyCredentials As Boolean

        ' Trace "R,host:8080,NTLM,x)": the first comma is at 2, so Realm is "R". Server takes 16
        ' characters from position 3, giving "host:8080,NTLM,x", and is then cut at its comma to
        ' "host:8080".
        p = InStr(1, Message, ",")
        If p > 0 Then
            Realm = Left(Message, p - 1)
            ' The length Len - p - 1 drops the final character, the closing parenthesis.
            Server = Mid(Message, p + 1, Len(Message) - p - 1)
            p = InStr(1, Server, ",")
            If p > 0 Then
                ' NTLM is searched for anywhere from the second comma on, so it also matches
                ' inside later fields.
                If InStr(p, Server, "NTLM") > 0 Then
                    ProxyCredentials = True
                End If
                Server = Left(Server, p - 1)
            End If
        End If

        ' Runs even when no comma was found, with Realm and Server left empty and ProxyCredentials
        ' False.
        ProxyAuthentication.GetAsync(Realm, Server, ProxyCredentials)
    End Sub

    ''' <summary>
    ''' Drains every queued message in one call. Prefixes are matched on an uppercased copy, but the
    ''' remainder is cut from the original string so its case is kept. For example, Mid(s, 7) skips
    ''' the six letters of REPORT.
    ''' </summary>
    Public Sub WorkFeedback()
        'looks for not executed jobs in the path
        Dim s As String
        Dim u As String
        Dim i As Integer

        s = GetFeedback()
        If Len(s) > 0 Then
            While Len(s) > 0
                ' Lets the window process events between messages while a long queue is drained.
                System.Windows.Forms.Application.DoEvents()
                u = UCase(s)
                If Left(u, 6) = "REPORT" Then
                    Transmitter.XmitFrame_Report.WorkFeedback(Mid(s, 7))
                ElseIf Left(u, 8) = "TRANSMIT" Then
                    Transmitter.XmitFrame_Create.WorkFeedback(Mid(s, 9))
                ElseIf Left(u, 6) = "CANCEL" Then
                    Transmitter.XmitFrame_Cancel.WorkFeedback(Mid(s, 7))
                ElseIf Left(u, 10) = "PROXYAUTH(" Then
                    ProxyAuth(Mid(s, 11))
                ElseIf UCase(Left(s, 11)) = "CONNECTION=" Then
                    If UCase(Mid(s, 12)) = "OK" Then
                        ' Status OK shows plainly. A failure or a running test uses the sunken
                        ' border.
                        Transmitter.SB_Status.BorderStyle = System.Windows.Forms.Border3DStyle.Adjust
                        Transmitter.SB_Status.Text = "OK"
                        'statusline
                    ElseIf UCase(Mid(s, 12)) = "TESTING" Then
                        Transmitter.SB_Status.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
                        ' Zero makes the countdown branch below poll the native side again on this
                        ' call.
                        ConnectCheckDuration = 0 'no more check
                        Transmitter.mPopCheckConnection.Enabled = False
                        'statusline
                    Else
                        'statusline
                        Transmitter.SB_Status.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
                        ' The failure text has no values filled in; its placeholders are passed
                        ' back as literals.
                        Transmitter.SB_Status.Text = Localized.GetLocalized("Xmit.ConnectionToServerFailed", "%1", "%2", "%3") & "  "
                    End If

                ElseIf Left(u, 9) = "BALLOON('" Then
                    'looks for the title of the balloon tip
                    SystemTray.ExecCommand(s)

                ElseIf u = "END" Then
                    ' Marks the close as an end, so Transmitter_FormClosing does not only hide.
                    EndApplicationAsap = 1
                    Transmitter.Close()
                Else
                    ' Any unrecognised message is shown to the user as %1 of the localized error
                    ' text.
                    MsgBox(Localized.GetLocalized("Xmit.InterProcComFailed", s, "%2", "%3"), MsgBoxStyle.Information)
                End If
                s = GetFeedback()
            End While
            ' Refreshed only after at least one message was handled; the icon is active while the
            ' window holds jobs.
            SystemTray.NotifyIconIsActive(Transmitter.JobCount() <> 0)
        End If

        'from time to time a connection status check is performed on the client side
        If ConnectCheckDuration >= 0 Then
            ' Example: timeout 30 and duration 12 give i = 18, shown as a countdown. At duration
            ' 35, i = -5, so the elapsed count 35 is shown instead. An open proxy dialog overrides
            ' both.
            ConnectCheckDuration = GetConnectCheckDuration()
            If ConnectCheckDuration >= 0 Then
                i = GetConnectCheckTimeout() - ConnectCheckDuration
                'statusline
                If ProxyAuthentication.Visible Then
                    Transmitter.SB_Status.Text = Localized.GetLocalized("Xmit.StatusBar.ProxyAuthRequested", "%1", "%2", "%3") & " "
                ElseIf i >= 0 Then
                    Transmitter.SB_Status.Text = Localized.GetLocalized("Xmit.StatusBar.ConnectionTest.Countdown", VB6.Format(i, "0"), "%2", "%3") & " "
                Else
                    Transmitter.SB_Status.Text = Localized.GetLocalized("Xmit.StatusBar.ConnectionTest.SecCount", VB6.Format(ConnectCheckDuration, "0"), "%2", "%3") & " "
                End If

            Else
                ' A negative read means the check is over, so the menu items come back. The reset
                ' to 0 keeps polling on later calls.
                Transmitter.mPopCheckConnection.Enabled = True
                Transmitter.mPopExit.Enabled = True
                ConnectCheckDuration = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Accepts only states 11 to 49. Any other state returns 0 without touching a list. A
    ''' FrameIndex outside the three constants also returns 0.
    ''' </summary>
    Private Function ListAdd(ByVal FrameIndex As Short, ByRef Job As Fax4WinBasics.Job) As Integer

        'dont add unexecuted jobs during execution
        If Job.State <= 10 _
                   Or Job.State >= 50 Then
            ListAdd = 0
            Exit Function
        End If

        Dim JobID As String
        Dim StateLabel As String
        Dim IconName As String
        Dim ToolTip As String
        Dim Comment As String
        Dim TimeScheduled As String
        ' Native fields are converted to .NET strings, and the scheduled ISO time to the Windows
        ' display form.
        JobID = Utilities.cStr2bStr(Job.cJobId, -1)
        StateLabel = Fax4WinBasics.job2StateLabel(Job)
        IconName = Fax4WinBasics.State2IconName(Job.State, "OK")
        ToolTip = Fax4WinBasics.Job2ToolTip(Job)
        Comment = Fax4WinBasics.Job2Comment(Job)
        TimeScheduled = Utilities.IsoTime2WindowsTime(Utilities.cStr2bStr(Job.cTimeScheduledString, -1))

        Select Case FrameIndex
            Case CancelXmit
                ListAdd = Transmitter.XmitFrame_Cancel.XmitList_Add(JobID, StateLabel, IconName, ToolTip, Comment, TimeScheduled)
            Case CreateXmit
                ListAdd = Transmitter.XmitFrame_Create.XmitList_Add(JobID, StateLabel, IconName, ToolTip, Comment, TimeScheduled)
            Case ReportXmit
                ListAdd = Transmitter.XmitFrame_Report.XmitList_Add(JobID, StateLabel, IconName, ToolTip, Comment, TimeScheduled)
        End Select
    End Function


    ''' <summary>
    ''' The signature matches CancelListAddDelegate so it can be handed to Set2bCancelled.
    ''' </summary>
    Public Function CancelListAdd(ByRef Job As Fax4WinBasics.Job) As Integer
        'makes a copy of a cancel job
        CancelListAdd = ListAdd(CancelXmit, Job)
    End Function

    ''' <summary>
    ''' The signature matches TransmitListAddDelegate for use with GetRunningJob.
    ''' </summary>
    Public Function TransmitListAdd(ByRef Job As Fax4WinBasics.Job) As Integer
        'makes a copy of a transmit job
        TransmitListAdd = ListAdd(CreateXmit, Job)
    End Function

    Public Function ReportListAdd(ByRef Job As Fax4WinBasics.Job) As Integer
        'makes a copy of a report job
        ReportListAdd = ListAdd(ReportXmit, Job)
    End Function
    Public Function ConnectCheckFailed() As Boolean
        'not called so far, but may be
        Dim i As Integer
        ' Any nonzero native result counts as failed.
        i = GetConnectCheckFailed()
        If i = 0 Then
            ConnectCheckFailed = False
        Else
            ConnectCheckFailed = True
        End If
    End Function

    ''' <summary>
    ''' Returns the native encoding of the text. A length of -1 is passed through unchanged, and the
    ''' returned pointer is copied and then freed.
    ''' </summary>
    Public Function EncodeAuthorization(ByRef PlainAuthorization As String, Optional ByRef PlainAuthorizationLen As Integer = -1) As String
        Dim i As Integer
        i = cEncodeAuthorization(PlainAuthorization, PlainAuthorizationLen)
        EncodeAuthorization = Utilities.cStr2bStr(i, -1)
        Import.DeleteArray(i)
    End Function

    ''' <summary>
    ''' Creates the shared cOptions on first use, and every later call returns that same instance.
    ''' </summary>
    Public Function Options() As cOptions
        If myOptions Is Nothing Then
            myOptions = New cOptions
        End If
        Options = myOptions
    End Function

#Region "NorvatoClient.dll created declarations"

    ''' <summary>
    ''' Ansi marshals strings as ANSI, and Alias gives the exported entry name. A delegate argument
    ''' is marshalled as a function pointer, so the delegate must stay referenced while the native
    ''' side can still call it.
    ''' </summary>
    Private Declare Ansi Function cGetJob Lib "NorvatoClient.dll" _
        Alias "?fax4WinGetJob@@YGFPBDHP6GHPBUvbFaxJob@@@ZJP6GXGGGG@Z@Z" _
                (ByVal JobId As String, ByVal ExecutionStep As Integer, _
                 ByVal GetJobDataCallBack As TransmitListAddDelegate, _
                Optional ByVal TimeLastValidated As Integer = 0, Optional ByVal GetWeekDataCallBack As Integer = 0) As Short

    Private Declare Ansi Function cReleaseJob Lib "NorvatoClient.dll" _
        Alias "?fax4WinReleaseJob@@YGHPBDP6GHPBUvbFaxJob@@@ZP6GFF0@Z@Z" _
                                (ByVal JobId As String, _
                                Optional ByVal GetJobDataCallBack As Integer = 0, Optional ByVal GetErrorDataCallBack As Integer = 0) As Integer

    Private Declare Ansi Function cSet2bCancelled Lib "NorvatoClient.dll" _
        Alias "?fax4WinSet2bCancelled@@YGFPBDP6GHPBUvbFaxJob@@@ZP6GFF0@Z@Z" _
                            (ByVal JobId As String, _
                             ByVal GetJobDataCallBack As CancelListAddDelegate, _
                             Optional ByVal GetErrorDataCallBack As Integer = 0) As Short

    ''' <summary>
    ''' TermiateAsap is passed by reference, so the native side receives the address of the caller's
    ''' Integer.
    ''' </summary>
    Public Declare Ansi Function Init Lib "NorvatoClient.dll" _
        Alias "?xmitInit@@YGHPBD0PAH@Z" (ByVal ApplExeName As String, ByVal Release As String, ByRef TermiateAsap As Integer) As Integer
    Public Declare Ansi Function TerminateThreads Lib "NorvatoClient.dll" _
        Alias "?xmitTerminateThreads@@YGHXZ" () As Integer

    Public Declare Ansi Function Destruct Lib "NorvatoClient.dll" _
        Alias "?xmitDestruct@@YGHXZ" () As Integer

    Public Declare Ansi Function Initialized Lib "NorvatoClient.dll" _
        Alias "?xmitInitialized@@YGHXZ" () As Integer

    ''' <summary>
    ''' Returns a pointer as an Integer, which GetFeedback copies and frees.
    ''' </summary>
    Private Declare Ansi Function cGetFeedback Lib "NorvatoClient.dll" _
        Alias "?xmitGetFeedback@@YGPADXZ" () As Integer

    Public Declare Ansi Function SetPauseWorker Lib "NorvatoClient.dll" _
        Alias "?xmitSetPauseWorker@@YGHH@Z" (Optional ByVal Pause As Integer = 1) As Integer

    Private Declare Ansi Function GetConnectCheckFailed Lib "NorvatoClient.dll" _
        Alias "?xmitGetConnectCheckFailed@@YGHXZ" () As Integer

    Public Declare Ansi Function GetConnectCheckDuration Lib "NorvatoClient.dll" _
        Alias "?xmitGetConnectCheckDuration@@YGHXZ" () As Integer

    ''' <summary>
    ''' WorkFeedback uses this as the limit of the countdown shown on the status bar.
    ''' </summary>
    Public Declare Ansi Function GetConnectCheckTimeout Lib "NorvatoClient.dll" _
        Alias "?xmitRequestVersionInfoTimeout@@YGHXZ" () As Integer

    Public Declare Ansi Function ForceConnectCheck Lib "NorvatoClient.dll" _
        Alias "?xmitForceCheckConnectHTTPS@@YGHXZ" () As Integer

    Public Declare Ansi Function UpdateAllOpenJobs Lib "NorvatoClient.dll" _
        Alias "?xmitReleaseReloadThread@@YGJXZ" () As Integer

    Public Declare Ansi Function AddressOfAsyncGetProxyAuth Lib "NorvatoClient.dll" _
            Alias "?xmitAddressOfAsyncGetProxyAuth@@YGJXZ" () As Integer

    ''' <summary>
    ''' Returns a pointer that EncodeAuthorization copies and then frees with DeleteArray.
    ''' </summary>
    Private Declare Ansi Function cEncodeAuthorization Lib "NorvatoClient.dll" _
        Alias "?xmitEncode@@YGPADPBDH@Z" _
        (ByVal PlainAuthorization As String, _
        Optional ByVal PlainAuthorizationLen As Integer = -1) As Integer

#End Region

End Module
