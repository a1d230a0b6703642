' Holds the constants, record layouts, localized display strings and helper routines that a fax
' client uses with its native client DLL, and turns job records into text for display. Init must
' run first: it calls the native initializer and then fills every public label, tooltip, status
' description and column heading from GetLocalized, and the mapping functions below compare
' against or return those strings. Jobs carry integer state codes and integer string handles; the
' Job Data Processing functions map state codes to icon names, labels and tooltips and back,
' compute progress percentages from the job counters, and choose a comment for each job.
' DistriFile2Comment and its callback share two module fields while a distribution file is read
' through cFile2ListView. ForceForegroundWindow wraps user32 calls to bring a window to the front.
Option Strict Off
Option Explicit On 
Imports System.Runtime.InteropServices
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Module Fax4WinBasics

#Region " Declarations "

    Public rm As Resources.ResourceManager
    Public currentCI As System.Globalization.CultureInfo

    'ref winspool.drv -- GetPrinterDriverDirectory with Printer
    'Allows you to find the directory of a WindowsNT printer driver.
    <DllImport("winspool.drv", EntryPoint:="GetPrinterDriverDirectory", SetLastError:=True)> _
    Public Function GetPrinterDriverDirectory(ByVal pName As Text.StringBuilder, ByVal pEnv As Text.StringBuilder, _
        ByVal Level As Integer, _
        <Out()> ByVal outPath As Text.StringBuilder, _
        ByVal bufferSize As Integer, <Out()> ByRef Bytes As Integer) As Boolean
    End Function

    Public Structure CallNumber_Info
        Dim CallNumber As String
        Dim Comment As String
    End Structure

    Public Structure CallNumber_Info2
        Dim CallNumber As String
        Dim Comment As String
        Dim Date_Renamed As String
    End Structure

    ''' <summary>
    ''' These values match the Win32 and ShellExecute error codes of the same names, so results from
    ''' those APIs can be compared against them directly.
    ''' </summary>
    Public Const ERROR_FILE_NOT_FOUND As Short = 2
    Public Const ERROR_PATH_NOT_FOUND As Short = 3
    Public Const SE_ERR_NOASSOC As Short = 31
    Public Const SE_ERR_ASSOCINCOMPLETE As Short = 27

    Public Const execStepInvalid As Integer = 0
    Public Const execStepDraft As Integer = 1
    Public Const execStepRunning As Integer = 2
    Public Const execStepCompleted As Integer = 3

    Public Const XmitStateIsNotRunning As Short = -1
    Public Const XmitStateIsOffline As Short = 0
    Public Const XmitStateIsOnline As Short = 1

    'ServerJobParameter:
    Public Structure JobParameter
        Dim OnHold As Short           '(W)(Dezimal 0x0000)={True,False}
        Dim cSuperJobId As Integer      '(s)""
        Dim TimeScheduled As Integer  '(W)(Dezimal 0xFFFFFFFF)=(Norm=Standardzeitpunkt,Now,Night,"(s)""23.08.2004 12:00"")
        Dim Priority As Short         '(W)(Dezimal 0 1 5 9)={0=Current,1=Hidden,5=Express,9=HighPerformance/Incoming(Receiving)}
        Dim UseBlackList As Short     '(W)(Dezimal 0=NoNos)={Zero=Always,nonZero=Sometimes}
        Dim cRecipient As Integer       '(W)(s)
        Dim cDistributionFileName As Integer '(W)(s)
        Dim cTiffFileName As Integer      '(W)(s)
        Dim cComment As Integer            '(W)(s)
        Dim cBillingCode As Integer        '(W)(s)
        Dim UsePersonalBlackList As Integer '(s)"0"
        Dim dummy2 As Integer               '(s)""
        Dim dummy3 As Integer               '(s)""
    End Structure

    Public Structure Job
        ''' <summary>
        ''' In this structure the c-prefixed Integer fields are handles that the code below passes
        ''' to cStr2bStr to get text, and a value of zero is treated as "no text". CountTotal,
        ''' CountSucceeded, CountFailed and CountCancelled feed the progress percentages in
        ''' job2StateLabel and Job2ToolTip.
        ''' </summary>
        Dim cJobId As Integer
        Dim State As Short
        Dim cTimeScheduledString As Integer '(s)
        Dim cTimePostedString As Integer '(s) unused
        Dim cTimeCompletedString As Integer '(s) unused
        Dim TimeLastValidated As Integer 'increased by 1 as soon as job is returned by any function, means: when viewed
        Dim CountTotal As Integer
        Dim CountSucceeded As Integer
        Dim CountFailed As Integer
        Dim CountCancelled As Integer
        Dim CountKilled As Integer
        Dim Priority As Short   '(W)(Dezimal 0 1 5 9)={0=Current,1=Hidden,5=Express,9=HighPerformance/Incoming(Receiving)}
        Dim PageCount As Short
        Dim cDistributionFileName As Integer '(W)(s)
        Dim cStatusString As Integer '(W)(s)
        Dim cRecipient As Integer      '(R)(s)
        Dim cCsid As Integer           '(R)(s)
        Dim cError As Integer          '(R)(s)
        Dim cTiffFileName As Integer   '(R)(s)
        Dim TiffFileSize As Integer    '(R)
        Dim cComment As Integer        '(R)(s)
        Dim cReportFileName As Integer '(R)(s)
        Dim cBillingCode As Integer    '(R)(s)
        Dim WeekNumber As Integer      '(R)
        Dim Year_Renamed As Integer    '(R) - year as integer
        Dim canUpdateReport As Integer    '(R)
        Dim cXmitHost As Integer          '(R)(s)
        Dim UseBlackList As Integer
        Dim UsePersonalBlackList As Integer
        Dim DayNumber As Integer
        Dim cExtJobId As Integer     '(R)(s) aka cDistributionFileName in STATISTICS table
    End Structure

    ''' <summary>
    ''' Errors are negative, zero is invalid, and the positive codes follow the job's life from on
    ''' hold to completed. Adding a state means adding a case to State2IconName, IconName2State,
    ''' StateLabel2State, job2StateLabel and Job2ToolTip, or the new code falls into each function's
    ''' default branch.
    ''' </summary>
    Public Const JobStateAnyError As Integer = -99
    Public Const JobStateDatabaseError As Integer = -30
    Public Const JobStateAcceptError As Integer = -20
    Public Const JobStateCommError As Integer = -10
    Public Const JobStateInvalid As Integer = 0
    Public Const JobStateOnHold As Integer = 10
    Public Const JobStateReleased As Integer = 15
    Public Const JobStateTransmitted As Integer = 17
    Public Const JobStateWaiting As Integer = 20
    Public Const JobStateProcessing As Integer = 30
    Public Const JobState2bCancelled As Integer = 38
    Public Const JobStateCancelling As Integer = 40
    Public Const JobStateCompleted As Integer = 50

    'following literals to be loaded by Localization
    Public JobStateStringUndefined As String
    ''' <summary>
    ''' Init fills these from GetLocalized, so they are Nothing until Init has run. StateLabel2State
    ''' compares screen labels against them, so the labels must be distinct for the reverse mapping
    ''' to be exact.
    ''' </summary>
    Public JobStateStringAnyError As String
    Public JobStateStringDatabaseError As String
    Public JobStateStringAcceptError As String
    Public JobStateStringCommError As String
    Public JobStateStringInvalid As String
    Public JobStateStringOnHold As String
    Public JobStateStringReleased As String
    Public JobStateStringTransmitted As String
    Public JobStateStringWaiting As String
    Public JobStateStringProcessing As String
    Public JobStateString2bCancelled As String
    Public JobStateStringCancelling As String
    Public JobStateStringCompleted As String

    'following literals to be loaded by Localization
    Public labelCountCurrent As String
    Public labelCountDone As String
    ''' <summary>
    ''' Tooltip texts filled by Init; Job2ToolTip returns them when the job carries no error text of
    ''' its own.
    ''' </summary>
    Public JobStateTipAnyError As String
    Public JobStateTipDatabaseError As String
    Public JobStateTipAcceptError As String
    Public JobStateTipCommError As String
    Public JobStateTipInvalid As String
    Public JobStateTipOnHold As String
    Public JobStateTipReleased As String
    Public JobStateTipTransmitted As String
    Public JobStateTipWaiting As String
    Public JobStateTipProcessing As String
    Public JobStateTip2bCancelled As String
    Public JobStateTipCancelling As String
    Public JobStateTipCompleted As String
    Public JobStateTipUndefined As String

    ''' <summary>
    ''' Init fills one entry per status code, and StatusDescription maps the code strings it
    ''' receives onto them. EOD_FAILED/EOD_FAILD and NO_TRAINING/NO_TRAIN are separate codes with
    ''' separate entries.
    ''' </summary>
    Public FaxHubStatusDescription_OK As String
    Public FaxHubStatusDescription_BLACKLIST As String
    Public FaxHubStatusDescription_PBLACKLIST As String
    Public FaxHubStatusDescription_CANCELLED As String
    Public FaxHubStatusDescription_BUSY As String
    Public FaxHubStatusDescription_RING_TO As String
    Public FaxHubStatusDescription_DIAL_NC As String
    Public FaxHubStatusDescription_NOFAX_DIS As String
    Public FaxHubStatusDescription_REM_DIS As String
    Public FaxHubStatusDescription_PAGE_SEND_ERR As String
    Public FaxHubStatusDescription_EOD_FAILED As String
    Public FaxHubStatusDescription_EOD_FAILD As String
    Public FaxHubStatusDescription_WRONG_NO As String
    Public FaxHubStatusDescription_NOFAX_TO As String
    Public FaxHubStatusDescription_BAD_LINES As String
    Public FaxHubStatusDescription_NOFAX_CO As String
    Public FaxHubStatusDescription_NOFAX As String
    Public FaxHubStatusDescription_WOUT_TO As String
    Public FaxHubStatusDescription_BADFILE As String
    Public FaxHubStatusDescription_NOFILE As String
    Public FaxHubStatusDescription_RMT_CSID As String
    Public FaxHubStatusDescription_BAD_IPS_PAGE As String
    Public FaxHubStatusDescription_NO_TRAINING As String
    Public FaxHubStatusDescription_NO_TRAIN As String
    Public FaxHubStatusDescription_DIAL_GF As String
    Public FaxHubStatusDescription_CHANGED_NO As String
    Public FaxHubStatusDescription_NO_REMOTEINFO As String

    ''' <summary>
    ''' Invalid and Undefined share the icon name "unknownError", so the icon name alone cannot say
    ''' which state produced it; IconName2State sends it, and also "completed_error", to
    ''' JobStateAnyError through its default branch.
    ''' </summary>
    Public Const JobStateIconNameInvalid As String = "unknownError"
    Public Const JobStateIconNameUndefined As String = "unknownError"
    Public Const JobStateIconNameAnyError As String = "anyError"
    Public Const JobStateIconNameDatabaseError As String = "dbError"
    Public Const JobStateIconNameAcceptError As String = "acceptError"
    Public Const JobStateIconNameCommError As String = "ipError"
    Public Const JobStateIconNameOnHold As String = "onHold"
    Public Const JobStateIconNameReleased As String = "Released"
    Public Const JobStateIconNameTransmitted As String = "transmitted"
    Public Const JobStateIconNameWaiting As String = "waiting"
    Public Const JobStateIconNameProcessing As String = "processing"
    Public Const JobStateIconName2bCancelled As String = "2bcancelled"
    Public Const JobStateIconNameCancelling As String = "cancelling"
    Public Const JobStateIconNameCompleted As String = "completed"
    Public Const JobStateIconNameCompletedError As String = "completed_error"

    Public Const regFolderServerConnection As String = "Server Connection"
    Public Const regFolderOptions As String = "Options"
    Public Const regKeyCurrentProfile As String = "Current Profile"
    Public Const regKeyLastGeneralReload As String = "Last General Reload"
    Public Const regKeyWorkDirectory As String = "Work Directory"
    Public Const regKeySpoolerEnabled As String = "Spooler Enabled"
    Public Const regKeySpoolerFolder As String = "Spooler Folder"
    Public Const regKeySpoolerControlFilePattern As String = "Spooler Control File Pattern"
    Public Const regKeyLicenseSigned As String = "License Signed"
    Public Const regKeyFaxCsid As String = "CSID"
    Public Const regKeyNoFaxHeader As String = "No Fax Header"
    Public Const regKeyFaxHeader As String = "Fax Header"
    Public Const regKeyCountryCode As String = "Country Code"
    Public Const regKeyUseAreaCode As String = "Use Area Code"
    Public Const regKeyAreaCode As String = "Area Code"
    Public Const regKeyArchiveDirPrefix As String = "Archive Dir Prefix"
    Public Const regKeyApplicationPath As String = "Application Path"
    Public Const regKeyUsePersonalBlacklist As String = "Use Personal Blacklist"
    Public Const regKeyPersonalBlacklistFileName As String = "Personal Blacklist FileName"
    Public Const regKeyUseProxy As String = "Use Proxy"
    Public Const regKeyProxyPort As String = "Proxy:Port"
    Public Const regKeyShowSystemTrayInfo As String = "Show System Tray Info"
    Public Const regKeyLangCode As String = "Locale"

    Public Const regValueAutoFaxHeader As String = "<automatisch generiert>"

    Public Const regKeyDisableReloadThrottle As String = "DisableReloadThrottle"

    'following values to be set from resources
    Public PrioNowString As String
    ''' <summary>
    ''' Localized option labels, filled by Init.
    ''' </summary>
    Public PrioNightString As String
    Public PrioTimeString As String
    Public ResolutionHighString As String
    Public ResolutionLowString As String

    ''' <summary>
    ''' Both values are filled by Init from GetLocalized and are empty until then.
    ''' </summary>
    Public DefaultCountryCode As String
    Public regValueDefaultProfile As String

    'following literals to be loaded by Localization
    Public tokenColumnHeadingBillingCode As String
    ''' <summary>
    ''' Column heading texts, filled by Init from GetLocalized.
    ''' </summary>
    Public tokenColumnHeadingFaxNumber As String
    Public tokenColumnHeadingNumberComment As String
    Public tokenColumnHeadingStatus As String
    Public tokenColumnHeadingJobComment As String
    Public tokenColumnHeadingPageCount As String
    Public tokenColumnHeadingExecutionDateTime As String
    Public tokenColumnHeadingExpress As String
    Public tokenColumnHeadingJobSuccess As String

    ''' <summary>
    ''' Ten slots, indexes 0 to 9. Init fills them from a quoted, comma-separated resource list and
    ''' then overwrites slot 7 with a billing code heading.
    ''' </summary>
    Public JobDetailsColumnHeadings(9) As String

    Public IpcFormLoaded As Boolean


#End Region

#Region " Fax4WinBasics Subs & Functions "
    '
    Public Selector As New ComDlg.mySelector

#Region " Windows Basic "
    ''' <summary>
    ''' Raises a window above others even when another thread owns the foreground. The current
    ''' thread attaches its input to the foreground window's thread, so that thread's input state is
    ''' shared while BringWindowToTop and ShowWindow run, and then detaches in the Finally block, so
    ''' the attachment never outlives the call, even if one of the calls throws.
    ''' </summary>
    Public Sub ForceForegroundWindow(ByVal hwnd As IntPtr)
        ' 5 is the standard SW_SHOW command for ShowWindow: activate the window and show it at its
        ' current size and position.
        Const SW_SHOW As UInteger = 5

        Dim foregroundHWnd As IntPtr = GetForegroundWindow()
        Dim foregroundThreadId As UInteger
        Dim currentThreadId As UInteger
        Dim isInputAttachedToCurrentThread As Boolean
        Dim dummy As UInteger = CInt(IntPtr.Zero)
        ' GetWindowThreadProcessId writes the owning process id into dummy, which is discarded;
        ' only the returned thread id is used.
        foregroundThreadId = GetWindowThreadProcessId(foregroundHWnd, dummy)
        currentThreadId = GetCurrentThreadId()
        isInputAttachedToCurrentThread = False
        Try
            ' see Calling GetForegroundWindow and SetForegroundWindow in Visual Basic
            ' http://social.msdn.microsoft.com/Forums/en-US/36dfa829-2961-4aee-86ab-4675d3c608a0/calling-getforegroundwindow-and-setforegroundwindow-in-visual-basic
            If Not Debugger.IsAttached AndAlso foregroundThreadId <> currentThreadId Then
                ' Attaching is skipped when a debugger is attached and when the foreground window
                ' already belongs to this thread, because a thread cannot attach input to itself.
                ' The result is kept so the Finally block detaches only after an attach that
                ' succeeded.
                isInputAttachedToCurrentThread = AttachThreadInput(foregroundThreadId, currentThreadId, True)
            End If
            ' Raising the window before showing it lets ShowWindow display it at the top of the Z
            ' order.
            BringWindowToTop(hwnd)
            ' show the window
            ShowWindow(hwnd, SW_SHOW)
        Finally
            ' detach from input
            If isInputAttachedToCurrentThread Then
                ' Detaches with the same pair of thread ids, reversing the attach made above.
                AttachThreadInput(foregroundThreadId, currentThreadId, False)
            End If
        End Try
    End Sub

    <DllImport("user32.dll", EntryPoint:="GetActiveWindow", SetLastError:=True)> _
    Private Function GetActiveWindow() As IntPtr
    End Function

    ' get foreground window
    <DllImport("user32.dll", EntryPoint:="GetForegroundWindow", SetLastError:=True)> _
    Public Function GetForegroundWindow() As IntPtr
    End Function

    <DllImport("user32.dll", EntryPoint:="GetWindowThreadProcessId", SetLastError:=True)> _
    Private Function GetWindowThreadProcessId(ByVal hWnd As IntPtr, ByRef lpdwProcessId As UInteger) As UInteger
    End Function

    <DllImport("kernel32.dll", EntryPoint:="GetCurrentThreadId", SetLastError:=True)> _
    Private Function GetCurrentThreadId() As UInteger
    End Function

    <DllImport("user32.dll", EntryPoint:="AttachThreadInput", SetLastError:=True)> _
    Private Function AttachThreadInput(ByVal idAttach As UInteger, ByVal idAttachTo As UInteger, ByVal fAttach As Boolean) As Boolean
    End Function

    <DllImport("user32.dll", EntryPoint:="BringWindowToTop", SetLastError:=True)> _
    Private Function BringWindowToTop(ByVal hWnd As IntPtr) As Boolean
    End Function

    <DllImport("user32.dll", EntryPoint:="ShowWindow", SetLastError:=True)> _
    Private Function ShowWindow(ByVal hWnd As IntPtr, ByVal nCmdShow As UInteger) As Boolean
    End Function

    <DllImport("user32.dll", EntryPoint:="IsWindowVisible", SetLastError:=True)> _
    Public Function IsWindowVisible(ByVal hWnd As IntPtr) As Boolean
    End Function

#End Region

#Region " Initialize Basic "
    Public Sub outDebugMsg(ByVal iText As String)
        If iText.IndexOf("AddJob") >= 0 Then
            iText = iText
        End If
        If Diagnostics.Debugger.IsAttached = True Then
            Return
        End If
    End Sub

    ''' <summary>
    ''' Initializes the native client and then loads every localized string this module exposes. It
    ''' returns the native result code unchanged; the localized strings are loaded whatever that
    ''' code is, so callers must check the return value themselves. It must be called before any of
    ''' the mapping functions below, which rely on the strings it fills.
    ''' </summary>
    Public Function Init(ByVal ApplExeName As String _
                       , ByVal Release As String _
                       , Optional ByVal ProxyAuthCallBack As Integer = 0 _
                       ) _
                       As Short
        Dim rc As Short
        Dim DoName As String
        Dim sourceSSI() As String
        Dim j As Short

        ' The native initializer runs before any localized lookup, and its result is held in rc
        ' until the end.
        rc = cInit(ApplExeName, Release, ProxyAuthCallBack)

        DefaultCountryCode = GetLocalized("Fax4Win.DefaultCountryCode")
        regValueDefaultProfile = GetLocalized("Registry.Value.DefaultProfile")

        PrioNowString = GetLocalized("Fax4Win.SendFax.ExecutionTimeLabel.Now")
        PrioNightString = GetLocalized("Fax4Win.SendFax.ExecutionTimeLabel.Night")
        PrioTimeString = GetLocalized("Fax4Win.SendFax.ExecutionTimeLabel.GivenTime")

        ResolutionHighString = GetLocalized("Fax4Win.SendFax.ResolutionLabel.High")
        ResolutionLowString = GetLocalized("Fax4Win.SendFax.ResolutionLabel.Low")

        JobStateStringUndefined = GetLocalized("Fax4Win.JobState.Name.Undefined")
        JobStateStringAnyError = GetLocalized("Fax4Win.JobState.Name.AnyError")
        JobStateStringDatabaseError = GetLocalized("Fax4Win.JobState.Name.DatabaseError")
        JobStateStringAcceptError = GetLocalized("Fax4Win.JobState.Name.AcceptError")
        JobStateStringCommError = GetLocalized("Fax4Win.JobState.Name.CommError")
        JobStateStringInvalid = GetLocalized("Fax4Win.JobState.Name.Invalid")
        JobStateStringOnHold = GetLocalized("Fax4Win.JobState.Name.OnHold")
        JobStateStringReleased = GetLocalized("Fax4Win.JobState.Name.Released")
        JobStateStringTransmitted = GetLocalized("Fax4Win.JobState.Name.Transmitted")
        JobStateStringWaiting = GetLocalized("Fax4Win.JobState.Name.Waiting")
        JobStateStringProcessing = GetLocalized("Fax4Win.JobState.Name.Processing")
        JobStateString2bCancelled = GetLocalized("Fax4Win.JobState.Name.2bCancelled")
        JobStateStringCancelling = GetLocalized("Fax4Win.JobState.Name.Cancelling")
        JobStateStringCompleted = GetLocalized("Fax4Win.JobState.Name.Completed")

        JobStateTipAnyError = GetLocalized("Fax4Win.JobState.Tip.AnyError")
        JobStateTipDatabaseError = GetLocalized("Fax4Win.JobState.Tip.DatabaseError")
        JobStateTipAcceptError = GetLocalized("Fax4Win.JobState.Tip.AcceptError")
        JobStateTipCommError = GetLocalized("Fax4Win.JobState.Tip.CommError")
        JobStateTipInvalid = GetLocalized("Fax4Win.JobState.Tip.Invalid")
        JobStateTipOnHold = GetLocalized("Fax4Win.JobState.Tip.OnHold")
        JobStateTipReleased = GetLocalized("Fax4Win.JobState.Tip.Released")
        JobStateTipTransmitted = GetLocalized("Fax4Win.JobState.Tip.Transmitted")
        JobStateTipWaiting = GetLocalized("Fax4Win.JobState.Tip.Waiting")
        JobStateTipProcessing = GetLocalized("Fax4Win.JobState.Tip.Processing")
        JobStateTip2bCancelled = GetLocalized("Fax4Win.JobState.Tip.2bCancelled")
        JobStateTipCancelling = GetLocalized("Fax4Win.JobState.Tip.Cancelling")
        JobStateTipCompleted = GetLocalized("Fax4Win.JobState.Tip.Completed")

        JobStateTipUndefined = GetLocalized("Fax4Win.JobState.Tip.Undefined")

        FaxHubStatusDescription_OK = GetLocalized("Fax4Win.FaxHubStatusDescription.OK")
        FaxHubStatusDescription_BLACKLIST = GetLocalized("Fax4Win.FaxHubStatusDescription.BLACKLIST")
        FaxHubStatusDescription_PBLACKLIST = GetLocalized("Fax4Win.FaxHubStatusDescription.PBLACKLIST")
        FaxHubStatusDescription_CANCELLED = GetLocalized("Fax4Win.FaxHubStatusDescription.CANCELLED")
        FaxHubStatusDescription_BUSY = GetLocalized("Fax4Win.FaxHubStatusDescription.BUSY")
        FaxHubStatusDescription_RING_TO = GetLocalized("Fax4Win.FaxHubStatusDescription.RING_TO")
        FaxHubStatusDescription_DIAL_NC = GetLocalized("Fax4Win.FaxHubStatusDescription.DIAL_NC")
        FaxHubStatusDescription_NOFAX_DIS = GetLocalized("Fax4Win.FaxHubStatusDescription.NOFAX_DIS")
        FaxHubStatusDescription_REM_DIS = GetLocalized("Fax4Win.FaxHubStatusDescription.REM_DIS")
        FaxHubStatusDescription_PAGE_SEND_ERR = GetLocalized("Fax4Win.FaxHubStatusDescription.PAGE_SEND_ERR")
        FaxHubStatusDescription_EOD_FAILED = GetLocalized("Fax4Win.FaxHubStatusDescription.EOD_FAILED")
        FaxHubStatusDescription_EOD_FAILD = GetLocalized("Fax4Win.FaxHubStatusDescription.EOD_FAILD")
        FaxHubStatusDescription_WRONG_NO = GetLocalized("Fax4Win.FaxHubStatusDescription.WRONG_NO")
        FaxHubStatusDescription_NOFAX_TO = GetLocalized("Fax4Win.FaxHubStatusDescription.NOFAX_TO")
        FaxHubStatusDescription_BAD_LINES = GetLocalized("Fax4Win.FaxHubStatusDescription.BAD_LINES")
        FaxHubStatusDescription_NOFAX_CO = GetLocalized("Fax4Win.FaxHubStatusDescription.NOFAX_CO")
        FaxHubStatusDescription_NOFAX = GetLocalized("Fax4Win.FaxHubStatusDescription.NOFAX")
        FaxHubStatusDescription_WOUT_TO = GetLocalized("Fax4Win.FaxHubStatusDescription.WOUT_TO")
        FaxHubStatusDescription_BADFILE = GetLocalized("Fax4Win.FaxHubStatusDescription.BADFILE")
        FaxHubStatusDescription_NOFILE = GetLocalized("Fax4Win.FaxHubStatusDescription.NOFILE")
        FaxHubStatusDescription_RMT_CSID = GetLocalized("Fax4Win.FaxHubStatusDescription.RMT_CSID")
        FaxHubStatusDescription_BAD_IPS_PAGE = GetLocalized("Fax4Win.FaxHubStatusDescription.BAD_IPS_PAGE")
        FaxHubStatusDescription_NO_TRAINING = GetLocalized("Fax4Win.FaxHubStatusDescription.NO_TRAINING")
        FaxHubStatusDescription_NO_TRAIN = GetLocalized("Fax4Win.FaxHubStatusDescription.NO_TRAIN")
        FaxHubStatusDescription_DIAL_GF = GetLocalized("Fax4Win.FaxHubStatusDescription.DIAL_GF")
        FaxHubStatusDescription_CHANGED_NO = GetLocalized("Fax4Win.FaxHubStatusDescription.CHANGED_NO")
        FaxHubStatusDescription_NO_REMOTEINFO = GetLocalized("Fax4Win.FaxHubStatusDescription.NO_REMOTEINFO")

        tokenColumnHeadingBillingCode = GetLocalized("Fax4Win.ColumnHeading.BillingCode")
        tokenColumnHeadingFaxNumber = GetLocalized("Fax4Win.ColumnHeading.FaxNumber")
        tokenColumnHeadingNumberComment = GetLocalized("Fax4Win.ColumnHeading.NumberComment")
        tokenColumnHeadingStatus = GetLocalized("Fax4Win.ColumnHeading.Status")
        tokenColumnHeadingJobComment = GetLocalized("Fax4Win.ColumnHeading.JobComment")
        tokenColumnHeadingPageCount = GetLocalized("Fax4Win.ColumnHeading.PageCount")
        tokenColumnHeadingExecutionDateTime = GetLocalized("Fax4Win.ColumnHeading.ExecutionTime")
        tokenColumnHeadingExpress = GetLocalized("Fax4Win.ColumnHeading.Express")
        tokenColumnHeadingJobSuccess = GetLocalized("Fax4Win.ColumnHeading.JobSuccess")

        ' The resource value is expected to be a list of quoted names such as "A","B","C", and it
        ' must have at least two characters, or the Mid call below receives a negative length.
        DoName = GetLocalized("Report.Heading.FormatedNamesList")

        ' Mid drops the first and last characters, that is the outer quotes, and Split breaks the
        ' rest on the three-character separator quote-comma-quote. For example "A","B","C" becomes
        ' A","B","C and then the three items A, B and C.
        sourceSSI = Split(Mid(DoName, 2, Len(DoName) - 2), """,""", -1)
        ' Items are copied from index 0 on, so the list must hold no more than ten names to fit
        ' JobDetailsColumnHeadings.
        For j = LBound(sourceSSI) To UBound(sourceSSI)
            JobDetailsColumnHeadings(j) = sourceSSI(j)
        Next j
        ' Slot 7 is replaced with the billing code heading whatever the list put there.
        j = 7
        JobDetailsColumnHeadings(j) = GetLocalized("Report.Heading.FormatedBillingCode")
        ' Keeps the text from the third character and drops the last one; for a 10-character value
        ' that leaves characters 3 to 9, seven characters in all. The resource value must have at
        ' least three characters, or the length passed to Mid is negative.
        JobDetailsColumnHeadings(j) = Mid(JobDetailsColumnHeadings(j), 3, Len(JobDetailsColumnHeadings(j)) - 3)

        Init = rc
    End Function

    ''' <summary>
    ''' Native entry point called only by Init, with the same three arguments. Its Short result
    ''' becomes Init's return value.
    ''' </summary>
    Private Declare Function cInit Lib "NorvatoClient.dll" Alias "?fax4winInit@@YGFPBD0P6GHAAPAD000H@Z@Z" (ByVal ApplExeName As String, ByVal Release As String, ByVal ProxyAuthCallBack As Integer) As Short
#End Region

#Region " LoadProfile "

    ''' <summary>
    ''' Loads a profile through the native DLL and returns the DLL's count unchanged. An empty
    ''' ProfileKey is passed through as it is.
    ''' </summary>
    Public Function LoadProfile(Optional ByVal ProfileKey As String = "" _
                              , Optional ByRef LoadBlackList As Integer = -1) _
                              As Short
        Dim cCount As Short
        ' -1 is a sentinel for "not given" and becomes 1, so the blacklist is loaded by default.
        ' Because the parameter is ByRef, a caller that passes its own variable holding -1 gets it
        ' back set to 1.
        If LoadBlackList = -1 Then
            LoadBlackList = 1
        End If
        cCount = cLoadProfile(ProfileKey, LoadBlackList)
        LoadProfile = cCount
    End Function

    ''' <summary>
    ''' The declared default of 0 here never applies, because LoadProfile always passes both
    ''' arguments.
    ''' </summary>
    Private Declare Function cLoadProfile Lib "NorvatoClient.dll" Alias "?faxHubLoadProfile@@YGFPBDH@Z" (Optional ByVal ProfileKey As String = "", Optional ByVal LoadBlackList As Integer = 0) As Short

    '
    Function IsStringPrefixedByDistriListRecipientHeading(ByVal Heading As String) As Boolean
        Dim rc As Boolean
        Dim carray As Integer
        ' Only a native result of exactly 1 counts as True; 0 and every other value give False.
        carray = cIsStringPrefixedByDistriListRecipientHeading(Heading)
        If carray = 1 Then
            rc = True
        Else
            rc = False
        End If
        Return rc
    End Function

    Private Declare Function cIsStringPrefixedByDistriListRecipientHeading Lib "NorvatoClient.dll" Alias "?isStringPrefixedByDistriListRecipientHeading@@YGHPBD@Z" (ByVal Heading As String) As Integer
    '
#End Region

#Region " Job Data Processing "

    ''' <summary>
    ''' Returns the part of a recipient string after its first comma, or the whole string when there
    ''' is no comma. For example "12345,Sales" gives "Sales", "12345,Sales,North" gives
    ''' "Sales,North", and "12345" gives "12345".
    ''' </summary>
    Function Recipient2Comment(ByRef Recipient As String) As String
        Dim rc As String
        '
        Dim pos As Short
        pos = InStr(1, Recipient, ",")
        If pos > 0 Then
            rc = Mid(Recipient, pos + 1)
        Else
            rc = Recipient
        End If
        '
        Recipient2Comment = rc
    End Function

    '
    Dim DistriFile2CommentString As String
    ''' <summary>
    ''' Shared by DistriFile2Comment and its callback DistriFile2CommentAdd: the first accumulates
    ''' the comment text and the second holds the column-0 value of the current row. Because they
    ''' are module fields, two distribution-file reads must not run at the same time.
    ''' </summary>
    Dim DistriFile2CommentLastNumber As String
    ''' <summary>
    ''' Builds a short comment from a distribution file by letting cFile2ListView report each cell
    ''' to DistriFile2CommentAdd. The text is read right after the call returns, so the result is
    ''' whatever the callback added during that call; an empty string means no cell in a column
    ''' other than 0 was reported.
    ''' </summary>
    Function DistriFile2Comment(ByVal FileName As String _
                              , Optional ByVal IncludeHeader As Integer = 0 _
                              , Optional ByVal Separator As Byte = 0 _
                              , Optional ByVal Quote As Byte = 0 _
                              , Optional ByVal GZipCompressed As Integer = 0) _
                              As String
        ' Cleared first so text from an earlier file does not carry over into this result.
        DistriFile2CommentString = ""
        ' The external job id passed to cFile2ListView is always 1 here.
        Dim ExtJobId As Integer = 1
        ' The file name is passed NUL-terminated, and the callback's address goes in place of a
        ' list view, so rows go into the shared text instead of a control.
        cFile2ListView(ExtJobId _
                     , FileName & Chr(0) _
                     , IncludeHeader _
                     , Separator _
                     , Quote _
                     , GZipCompressed _
                     , AddressOf DistriFile2CommentAdd _
                     )
        DistriFile2Comment = DistriFile2CommentString
    End Function
    ''' <summary>
    ''' Callback for cFile2ListView, called once per cell. Column 0 only records the row's value;
    ''' each later column appends its text, or the row's column-0 value when the cell is blank, to
    ''' the shared comment, with ", " between entries. For example, row "111" with a blank column 1,
    ''' then row "222" with "Bob", gives "111, Bob".
    ''' </summary>
    Function DistriFile2CommentAdd(ByVal ListViewHWND As Integer _
                                 , ByVal CurrRow As Integer _
                                 , ByVal CurrCol As Integer _
                                 , ByVal cText As Integer _
                                 , Optional ByVal cToolTip As Integer = 0 _
                                 , Optional ByVal Key As Integer = 0 _
                                 ) As Integer
        Dim rc As Integer
        Dim Num As String
        Dim rating As String
        rating = ""
        ' The cell text comes from the cText handle through cStr2bStr and is trimmed, so a cell
        ' holding only spaces counts as blank.
        Num = Trim(cStr2bStr(cText, -1))
        ' The column-0 value is only remembered; it appears in the comment only when a later cell
        ' in the same row is blank.
        If CurrCol = 0 Then
            DistriFile2CommentLastNumber = Num
        Else
            ' The separator is added only once the comment already has text, so the first entry
            ' has no leading ", ".
            If Len(DistriFile2CommentString) > 0 Then
                rating = ", "
            End If
            If Len(Num) = 0 Then
                DistriFile2CommentString = DistriFile2CommentString & rating & DistriFile2CommentLastNumber
            Else
                DistriFile2CommentString = DistriFile2CommentString & rating & Num
            End If
        End If
        ' Once the comment is longer than 50 characters, " ..." is appended and 50 is returned to
        ' cFile2ListView; otherwise the callback returns 0. The check runs after each cell, so a
        ' comment that stays long keeps getting " ..." on every later call.
        If Len(DistriFile2CommentString) > 50 Then
            DistriFile2CommentString = DistriFile2CommentString & " ..."
            rc = 50
        Else
            rc = 0
        End If
        Return rc
    End Function
    '
    '
    Function IconName2State(ByRef IconName As String) As Integer
        Dim rc As Integer
        ' Reverses State2IconName for the icon names it produces. The match is exact and
        ' case-sensitive, so "Waiting" does not match "waiting".
        Select Case IconName
            Case JobStateIconNameAnyError
                rc = JobStateAnyError
            Case JobStateIconNameDatabaseError
                rc = JobStateDatabaseError
            Case JobStateIconNameAcceptError
                rc = JobStateAcceptError
            Case JobStateIconNameCommError
                rc = JobStateCommError
            Case JobStateIconNameOnHold
                rc = JobStateOnHold
            Case JobStateIconNameReleased
                rc = JobStateReleased
            Case JobStateIconNameTransmitted
                rc = JobStateTransmitted
            Case JobStateIconNameWaiting
                rc = JobStateWaiting
            Case JobStateIconNameProcessing
                rc = JobStateProcessing
            Case JobStateIconName2bCancelled
                rc = JobState2bCancelled
            Case JobStateIconNameCancelling
                rc = JobStateCancelling
            Case JobStateIconNameCompleted
                rc = JobStateCompleted
               '
            Case Else
                ' Unknown names, including "unknownError" and "completed_error", all map to
                ' JobStateAnyError; completed_error therefore does not come back as
                ' JobStateCompleted.
                rc = JobStateAnyError
        End Select
        IconName2State = rc
    End Function
    '
    Function State2IconName(ByVal State As Integer _
                          , Optional ByVal iText As String = "OK" _
                          ) _
                          As String
        ' Maps a state code to an icon name. JobStateInvalid has no case of its own and falls to
        ' the default, giving "anyError" rather than "unknownError".
        Dim rc As String
        Dim UpperText As String
        Select Case State
            Case JobStateAnyError
                rc = JobStateIconNameAnyError
            Case JobStateDatabaseError
                rc = JobStateIconNameDatabaseError
            Case JobStateAcceptError
                rc = JobStateIconNameAcceptError
            Case JobStateCommError
                rc = JobStateIconNameCommError
            Case JobStateOnHold
                rc = JobStateIconNameOnHold
            Case JobStateReleased
                rc = JobStateIconNameReleased
            Case JobStateTransmitted
                rc = JobStateIconNameTransmitted
            Case JobStateWaiting
                rc = JobStateIconNameWaiting
            Case JobStateProcessing
                rc = JobStateIconNameProcessing
            Case JobState2bCancelled
                rc = JobStateIconName2bCancelled
            Case JobStateCancelling
                rc = JobStateIconNameCancelling
            Case JobStateCompleted
                ' The status text is compared without regard to case, so "ok", "Ok" and the
                ' default "OK" all give the plain completed icon; any other text, including an
                ' empty one, gives completed_error.
                UpperText = UCase(iText)
                If UpperText = "OK" Then
                    rc = JobStateIconNameCompleted
                Else
                    rc = JobStateIconNameCompletedError
                End If
            Case Else
                rc = JobStateIconNameAnyError
        End Select
        State2IconName = rc
    End Function
    '
    Function StateLabel2State(ByRef StateLabel As String) As Integer
        Dim rc As Integer
        ' Turns a displayed label back into a state code by exact comparison with the localized
        ' names Init loaded. States whose labels carry extra text are handled in the default
        ' branch.
        Select Case StateLabel
            Case JobStateStringCommError
                rc = JobStateCommError
            Case JobStateStringAcceptError
                rc = JobStateAcceptError
            Case JobStateStringDatabaseError
                rc = JobStateDatabaseError
            Case JobStateStringAnyError
                rc = JobStateAnyError
            Case JobStateStringInvalid
                rc = JobStateInvalid
            Case JobStateStringOnHold
                rc = JobStateOnHold
            Case JobStateStringReleased
                rc = JobStateReleased
            Case JobStateStringTransmitted
                rc = JobStateTransmitted
            Case JobStateStringWaiting
                rc = JobStateWaiting
            Case JobStateString2bCancelled
                rc = JobState2bCancelled
            Case Else
                ' Processing and Cancelling labels carry a progress suffix such as " (42.0%)"
                ' added by job2StateLabel, so only their prefix is compared. Any other label,
                ' including the plain completed label and a status string shown for completed
                ' jobs, is taken as JobStateCompleted.
                If Left(StateLabel, Len(JobStateStringProcessing)) = JobStateStringProcessing Then
                    rc = JobStateProcessing
                ElseIf Left(StateLabel, Len(JobStateStringCancelling)) = JobStateStringCancelling Then
                    rc = JobStateCancelling
                Else
                    rc = JobStateCompleted
                End If
        End Select
        StateLabel2State = rc
    End Function
    '
    Function job2StateLabel(ByRef Job As Job) As String
        Dim rc As String
        Dim Label As String
        ' Builds the label shown for a job's state. Processing and Cancelling add a progress
        ' percentage, and completed jobs show their own status text when they have one.
        Select Case Job.State
            Case JobStateCommError
                rc = JobStateStringCommError
            Case JobStateAcceptError
                rc = JobStateStringAcceptError
            Case JobStateDatabaseError
                rc = JobStateStringDatabaseError
            Case JobStateAnyError
                rc = JobStateStringAnyError
            Case JobStateInvalid
                rc = JobStateStringInvalid
            Case JobStateOnHold
                rc = JobStateStringOnHold
            Case JobStateReleased
                rc = JobStateStringReleased
            Case JobStateTransmitted
                rc = JobStateStringTransmitted
            Case JobStateWaiting
                rc = JobStateStringWaiting
            Case JobStateProcessing
                If Job.CountTotal > 0 Then
                    ' VB6.Format with "%" multiplies by 100, so 3 succeeded plus 1 failed out of 8
                    ' gives 0.5 and the label "50.0%" (the decimal mark follows the current
                    ' culture). Cancelled items are not counted in this state.
                    Label = VB6.Format((CDbl(Job.CountSucceeded + Job.CountFailed) / CDbl(Job.CountTotal)), "0.0%")
                    ' The shortening applies only when the formatted result is exactly the
                    ' comma-decimal form "100,0%".
                    If Label = "100,0%" Then Label = "100%"
                Else
                    ' A job with no items at all is shown as fully done, which also avoids a
                    ' division by zero.
                    Label = "100%"
                End If
                rc = JobStateStringProcessing & " (" & Label & ")"
            Case JobState2bCancelled
                rc = JobStateString2bCancelled
            Case JobStateCancelling
                If Job.CountTotal > 0 Then
                    ' While cancelling, cancelled items count toward progress too: 2 succeeded, 1
                    ' failed and 1 cancelled out of 8 gives "50.0%".
                    Label = VB6.Format((CDbl(Job.CountSucceeded + Job.CountFailed + Job.CountCancelled) / CDbl(Job.CountTotal)), "0.0%")
                    If Label = "100,0%" Then Label = "100%"
                Else
                    Label = "100%"
                End If
                rc = JobStateStringCancelling & " (" & Label & ")"
            Case JobStateCompleted
                ' Under Option Strict Off the Integer handle is used as a Boolean, so any nonzero
                ' value shows the status text from cStr2bStr, and zero falls back to the localized
                ' completed label.
                If Job.cStatusString Then
                    rc = cStr2bStr(Job.cStatusString, -1)
                Else
                    rc = JobStateStringCompleted
                End If
            Case Else
                rc = JobStateStringInvalid
        End Select
        job2StateLabel = rc
    End Function
    '
    Function Job2ToolTip(ByRef Job As Job) As String
        Dim rc As String
        Dim CountLabel As String
        Dim StatusString As String
        ' Builds a job's tooltip. Error text carried by the job takes precedence over every state;
        ' otherwise the tooltip comes from the state, with progress figures computed as in
        ' job2StateLabel but placed before the text, as in "50.0% " plus the processing tip.
        If Job.cError Then
            rc = cStr2bStr(Job.cError, -1)
        Else
            '
            Select Case Job.State
                Case JobStateCommError
                    rc = JobStateTipCommError
                Case JobStateAcceptError
                    rc = JobStateTipAcceptError
                Case JobStateDatabaseError
                    rc = JobStateTipDatabaseError
                Case JobStateAnyError
                    rc = JobStateTipAnyError
                Case JobStateOnHold
                    rc = JobStateTipOnHold
                Case JobStateReleased
                    rc = JobStateTipReleased
                    If Job.cXmitHost Then
                        rc = rc
                    End If
                Case JobStateTransmitted
                    rc = JobStateTipTransmitted
                Case JobStateWaiting
                    rc = JobStateTipWaiting
                Case JobStateProcessing
                    If Job.CountTotal > 0 Then
                        CountLabel = VB6.Format((CDbl(Job.CountSucceeded + Job.CountFailed) / CDbl(Job.CountTotal)), "0.0%")
                        If CountLabel = "100,0%" Then CountLabel = "100%"
                    Else
                        CountLabel = "100%"
                    End If
                    rc = CountLabel & " " & JobStateTipProcessing
                Case JobStateCompleted
                    ' The status code is translated through StatusDescription; a code with no
                    ' mapping comes back unchanged and is shown as it is.
                    If Job.cStatusString Then
                        StatusString = cStr2bStr(Job.cStatusString, -1)
                        rc = StatusDescription(StatusString)
                    Else
                        rc = ""
                    End If
                    ' A blank result, whether from no status handle or from an empty description,
                    ' falls back to the generic completed tip.
                    If Len(Trim(rc)) = 0 Then
                        rc = JobStateTipCompleted
                    End If
                Case JobState2bCancelled
                    rc = JobStateTip2bCancelled
                Case JobStateCancelling
                    If Job.CountTotal > 0 Then
                        CountLabel = VB6.Format((CDbl(Job.CountSucceeded + Job.CountFailed + Job.CountCancelled) / CDbl(Job.CountTotal)), "0.0%")
                        If CountLabel = "100,0%" Then CountLabel = "100%"
                    Else
                        CountLabel = "100%"
                    End If
                    rc = CountLabel & " " & JobStateTipCancelling
                ' JobStateInvalid has no case here, so a job in that state gets the undefined tip.
                Case Else
                    rc = JobStateTipUndefined
            End Select
        End If
        Job2ToolTip = rc
    End Function
    '
    Function JobPrio2ExpressValue(ByRef JobPriority As Short) As String
        Dim rc As String
        '
        Select Case JobPriority
            ' Only 1 and 5 have localized texts; every other priority is shown as "Prio-" plus the
            ' number, for example 9 gives "Prio-9" and 0 gives "Prio-0".
            Case 1
                rc = GetLocalized("Fax4Win.Report.Express.ValueUnChecked")
            Case 5
                rc = GetLocalized("Fax4Win.Report.Express.ValueChecked")
            Case Else
                rc = "Prio-" & VB6.Format(JobPriority, "0")
        End Select
        '
        JobPrio2ExpressValue = rc
    End Function

    '
    Function Job2Comment(ByRef Job As Job) As String
        ' Chooses a job's comment in a fixed order: the job's own comment, then a summary built
        ' from its distribution file, then the text after the first comma of its recipient, and
        ' otherwise an empty string. Each handle is tested with > 0, so zero and negative values
        ' count as absent.
        Dim rc As String
        '
        If Job.cComment > 0 Then
            rc = cStr2bStr(Job.cComment, -1)
        ElseIf Job.cDistributionFileName > 0 Then
            ' Reading a distribution file resets the shared DistriFile2Comment fields, so this
            ' branch is not re-entrant.
            rc = DistriFile2Comment(cStr2bStr(Job.cDistributionFileName, -1))
        ElseIf Job.cRecipient > 0 Then
            rc = Recipient2Comment(cStr2bStr(Job.cRecipient, -1))
        Else
            rc = ""
        End If
        '
        Job2Comment = rc
    End Function
    '
    Function StatusDescription(ByRef Status As String) As String
        Dim rc As String
        ' Maps a status code to its localized description using an exact, case-sensitive match.
        Select Case Status
            Case "OK"
                rc = FaxHubStatusDescription_OK
            Case "BLACKLIST"
                rc = FaxHubStatusDescription_BLACKLIST
            Case "PBLACKLIST"
                rc = FaxHubStatusDescription_PBLACKLIST
            Case "CANCELLED"
                rc = FaxHubStatusDescription_CANCELLED
            Case "BUSY"
                rc = FaxHubStatusDescription_BUSY
            Case "RING_TO"
                rc = FaxHubStatusDescription_RING_TO
            Case "DIAL_NC"
                rc = FaxHubStatusDescription_DIAL_NC
            Case "NOFAX_DIS"
                rc = FaxHubStatusDescription_NOFAX_DIS
            Case "REM_DIS"
                rc = FaxHubStatusDescription_REM_DIS
            Case "PAGE_SEND_ERR"
                rc = FaxHubStatusDescription_PAGE_SEND_ERR
            Case "EOD_FAILED"
                rc = FaxHubStatusDescription_EOD_FAILED
            ' Both spellings of this code are matched, each to its own localized entry.
            Case "EOD_FAILD"
                rc = FaxHubStatusDescription_EOD_FAILD
            Case "WRONG_NO"
                rc = FaxHubStatusDescription_WRONG_NO
            Case "NOFAX_TO"
                rc = FaxHubStatusDescription_NOFAX_TO
            Case "BAD_LINES"
                rc = FaxHubStatusDescription_BAD_LINES
            Case "NOFAX_CO"
                rc = FaxHubStatusDescription_NOFAX_CO
            Case "NOFAX"
                rc = FaxHubStatusDescription_NOFAX
            Case "WOUT_TO"
                rc = FaxHubStatusDescription_WOUT_TO
            Case "BADFILE"
                rc = FaxHubStatusDescription_BADFILE
            Case "NOFILE"
                rc = FaxHubStatusDescription_NOFILE
            Case "RMT_CSID"
                rc = FaxHubStatusDescription_RMT_CSID
            Case "BAD_IPS_PAGE"
                rc = FaxHubStatusDescription_BAD_IPS_PAGE
            Case "NO_TRAINING"
                rc = FaxHubStatusDescription_NO_TRAINING
            ' NO_TRAINING and NO_TRAIN are separate codes, so each needs its own case.
            Case "NO_TRAIN"
                rc = FaxHubStatusDescription_NO_TRAIN
            Case "DIAL_GF"
                rc = FaxHubStatusDescription_DIAL_GF
            Case "CHANGED_NO"
                rc = FaxHubStatusDescription_CHANGED_NO
            Case "NO_REMOTEINFO"
                rc = FaxHubStatusDescription_NO_REMOTEINFO
            Case Else
                ' An unknown code is returned unchanged, for example "XYZ" gives "XYZ", so callers
                ' always get something to display; an empty code gives an empty string, which
                ' Job2ToolTip then replaces with its generic completed tip.
                rc = Status
        End Select
        StatusDescription = rc
    End Function
    '
#End Region

#End Region

End Module
