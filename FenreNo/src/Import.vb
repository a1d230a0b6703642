''' <summary>
''' Binds managed names to exports of the client library and to Win32 functions in kernel32, user32,
''' advapi32, shell32, msvcrt and msvbvm60, and holds the structures and constants those calls take.
''' Every binding is a Declare or a DllImport, so strings cross as ANSI buffers that the native side
''' may write into. Handles, window handles and native addresses all travel as 32-bit Integer
''' values, which ties the module to a 32-bit process. Several client functions hand string
''' addresses across as Integers, and callbacks go either as delegates or as raw Integer addresses.
''' The only shared state is EndApplicationAsap.
''' </summary>
Module Import



    ''' <summary>
    ''' Held as an Integer rather than as the enum type, so any Integer can be stored here; the
    ''' named values are those of eEndApplicationAsap.
    ''' </summary>
    Public EndApplicationAsap As Integer
    ''' <summary>
    ''' False is bracketed because it is a Visual Basic keyword; as an enum member it is just the
    ''' value 0.
    ''' </summary>
    Public Enum eEndApplicationAsap
        [False] = 0
        ShowCancelAlert = 1
    End Enum
    ''' <summary>
    ''' Show-command values for ShowWindow and for ShellExecute's nShowCmd: 1 shows and activates a
    ''' window at its normal size, and 0 hides it.
    ''' </summary>
    Public Const SW_SHOWNORMAL As Integer = 1
    Public Const SW_HIDE As Integer = 0
    Public Const vbRightButton As Short = 2

    ''' <summary>
    ''' OpenFile fills this structure with details about the file it opened; call Initialize first,
    ''' because the path array is Nothing in a freshly declared Structure.
    ''' </summary>
    Structure OFSTRUCT
        ''' <summary>
        ''' In the Win32 layout this byte holds the length of the structure.
        ''' </summary>
        Dim cBytes As Byte
        Dim fFixedDisk As Byte
        ''' <summary>
        ''' Receives a system error code when OpenFile fails.
        ''' </summary>
        Dim nErrCode As Short
        Dim Reserved1 As Short
        Dim Reserved2 As Short
        ''' <summary>
        ''' The attribute and the ReDim both give OFS_MAXPATHNAME as the upper bound, so the array
        ''' holds 129 bytes, indexes 0 to 128.
        ''' </summary>
        <VBFixedArray(OFS_MAXPATHNAME)> Dim szPathName() As Byte

        ''' <summary>
        ''' Must run before the structure goes to OpenFile; calling it again replaces the array with
        ''' a fresh zeroed one, since ReDim here has no Preserve.
        ''' </summary>
        Public Sub Initialize()
            ReDim szPathName(OFS_MAXPATHNAME)
        End Sub
    End Structure

    ''' <summary>
    ''' Passed ByRef to CreateDirectory and KCreateThread, so a caller cannot pass a null pointer
    ''' and must supply a filled instance; nLength has to be the structure size, 12 bytes for three
    ''' 4-byte Integers.
    ''' </summary>
    Structure SECURITY_ATTRIBUTES
        Dim nLength As Integer
        ''' <summary>
        ''' 0 here asks Windows for the default security descriptor.
        ''' </summary>
        Dim lpSecurityDescriptor As Integer
        ''' <summary>
        ''' Nonzero makes the handle created with these attributes inheritable by child processes.
        ''' </summary>
        Dim bInheritHandle As Integer
    End Structure

    ''' <summary>
    ''' Each alias must match the decorated C++ export name in NorvatoClient.dll character for
    ''' character. Changing a parameter type in the library changes that name, and the mismatch only
    ''' shows up as an EntryPointNotFoundException on the first call.
    ''' </summary>
    Public Declare Function ShowingArchive Lib "NorvatoClient.dll" Alias "?WMComFaxViewShowsCompleted@@YGHHH@Z" (ByVal Year_Renamed As Integer, ByVal Week As Integer) As Integer
    ''' <summary>
    ''' These two take no arguments, unlike ShowingArchive, which takes a year and a week.
    ''' </summary>
    Public Declare Function ShowingDraftsBox Lib "NorvatoClient.dll" Alias "?WMComFaxViewShowsDraftsBox@@YGHXZ" () As Integer
    Public Declare Function ShowingOutBox Lib "NorvatoClient.dll" Alias "?WMComFaxViewShowsOutBox@@YGHXZ" () As Integer

    Public Declare Function GetRevision Lib "NorvatoClient.dll" Alias "?getRevision@@YGPBDXZ" () As Integer
    Public Declare Function FaxHub_GetRevisionDate Lib "NorvatoClient.dll" Alias "?getRevisionDate@@YGJXZ" () As Integer
    Public Declare Function UsingMemChecker Lib "NorvatoClient.dll" Alias "?usingMemChecker@@YGJXZ" () As Integer
    Public Declare Function MemChkDump Lib "NorvatoClient.dll" Alias "?memchkDump@@YGHXZ" () As Integer


    Public Declare Function ValidateLicenseText Lib "NorvatoClient.dll" Alias "?faxHubValidateLicense@@YGFPBD@Z" (ByVal License As String) As Short
    ''' <summary>
    ''' Only Destination and Source are required; AppendColumn and JobId default to empty strings,
    ''' and AppendToDestinationFile defaults to 0.
    ''' </summary>
    Public Declare Function FaxHub_ExportReport Lib "NorvatoClient.dll" Alias "?convertFile@@YGFPBD00H0@Z" _
                (ByVal Destination As String, ByVal Source As String, Optional ByVal AppendColumn As String = "", _
                Optional ByVal AppendToDestinationFile As Integer = 0, Optional ByVal JobId As String = "") As Short
    ''' <summary>
    ''' ErrorFunction is marshalled as a native callback pointer that stays valid during this call;
    ''' if the library keeps it afterwards, the caller has to keep the delegate referenced so the
    ''' garbage collector does not reclaim it.
    ''' </summary>
    Public Declare Function Install_Driver Lib "NorvatoClient.dll" Alias "?installDriver@@YGFPAD0000000000000JH@Z" _
                (ByVal PrinterName As String, ByVal DriverName As String, ByVal MonitorName As String, _
                 ByVal PortName As String, _
                ByVal driverFile As String, ByVal dataFile As String, ByVal configFile As String, _
                ByVal stdNames As String, ByVal rcFile As String, ByVal rcFile2 As String, ByVal helpFile As String, _
                ByVal pluginFile As String, ByVal iniFile As String, ByVal MonitorDll As String, ByVal ErrorFunction As Fax4Win.cErrorLogEventDelegate, ByVal AvoidAddPortEx As Integer) As Short

    ''' <summary>
    ''' Resolution defaults to 200 when the caller omits it.
    ''' </summary>
    Public Declare Function SetResolutionPrinterByDriverDllName Lib "NorvatoClient.dll" Alias "?setResolutionPrinterByDriverDllName@@YGHPBDH@Z" _
                                                                (ByVal DriverDllName As String, Optional ByVal Resolution As Integer = 200) As Integer

    ''' <summary>
    ''' Takes a different error delegate type from the one Install_Driver takes; the same lifetime
    ''' rule for callbacks applies.
    ''' </summary>
    Public Declare Function Deinst_Driver Lib "NorvatoClient.dll" Alias "?deinstDriver@@YGFPAD0J@Z" (ByVal DriverDll As String, ByVal MonitorDll As String, ByVal ErrorFunction As Fax4Win.cErrorMsgBoxDelegate) As Short

    ''' <summary>
    ''' The native reader can call the FileList_AddDelegate callback while this call runs, and the
    ''' callback's Integer result goes back to the library.
    ''' </summary>
    Public Declare Function Read_CSV Lib "NorvatoClient.dll" Alias "?readCsvFile@@YGFJPBD@Z" (ByVal cbAddress As FileList_AddDelegate, ByVal FileName As String) As Short
    Public Delegate Function FileList_AddDelegate(ByVal IsNotSubItem As Short, ByVal cValue As Integer) As Integer
    ''' <summary>
    ''' Unlike Read_CSV, the callback here is a raw Integer address rather than a delegate.
    ''' Separator and Quote default to the ASCII codes for a comma (&amp;H2C) and a double quote
    ''' (&amp;H22).
    ''' </summary>
    Public Declare Function Write_CSV Lib "NorvatoClient.dll" Alias "?writeCsvFile@@YGFJPBDDDH@Z" (ByVal cbAddress As Integer, ByVal FileName As String, Optional ByVal Separator As Byte = &H2C, Optional ByVal Quote As Byte = &H22, Optional ByVal GZipCompressed As Integer = 0) As Short

    Public Declare Function CreateLink Lib "NorvatoClient.dll" Alias "?CreateLink@@YGJPBD0000@Z" (ByVal PathObject As String, ByVal PathLink As String, Optional ByVal Description As String = "", Optional ByVal Argument As String = "", Optional ByVal WorkDir As String = "") As Short


    ''' <summary>
    ''' Separator is a String here but a Byte in cFile2ListView, and the list view is addressed by
    ''' its window handle held in an Integer.
    ''' </summary>
    Public Declare Function cListView2File Lib "NorvatoClient.dll" Alias "?listView2File@@YGPADPAUHWND__@@PBDH1DHJ@Z" _
                                           (ByVal ListViewHWND As Integer, ByVal FileName As String, Optional ByVal IncludeHeader As Integer = 1, Optional ByVal Separator As String = ",", Optional ByVal Quote As Byte = &H22, Optional ByVal GZipCompressed As Integer = 0, Optional ByVal YieldCallBack As Integer = 0) As Integer
    ''' <summary>
    ''' Leaving cbLV_AddItem as Nothing passes a null callback pointer; Separator and Quote default
    ''' to 0 rather than to a comma and a quote.
    ''' </summary>
    Public Declare Function cFile2ListView Lib "NorvatoClient.dll" Alias "?file2ListView@@YGHPAUHWND__@@PBDHDDHJ@Z" (ByVal ListViewHWND As Integer, ByVal FileName As String, Optional ByVal IncludeHeader As Integer = 1, Optional ByVal Separator As Byte = 0, Optional ByVal Quote As Byte = 0, Optional ByVal GZipCompressed As Integer = 0, Optional ByVal cbLV_AddItem As DistriFile2CommentAddDelegate = Nothing) As Integer
    ''' <summary>
    ''' Its parameters carry neither ByVal nor ByRef, so in Visual Basic .NET they are ByVal.
    ''' </summary>
    Public Delegate Function DistriFile2CommentAddDelegate(ListViewHWND As Integer, CurrRow As Integer, CurrCol As Integer, cText As Integer, cToolTip As Integer, Key As Integer) As Integer

    Public Declare Function cMergeListView Lib "NorvatoClient.dll" Alias "?mergeListView@@YGPADPAUHWND__@@HPBD11@Z" _
                                           (ByVal ListViewHWND As Integer, ByVal MaxSubtems As Integer, ByVal EndOfItem As String, ByVal EndOfSubItem As String, ByVal EndOfRow As String) As Integer


    ''' <summary>
    ''' As with Write_CSV, the callback is a raw address; TrimValues defaults to 1 when omitted.
    ''' </summary>
    Public Declare Function TokenizeMultiLineString Lib "NorvatoClient.dll" Alias "?tokenizeMultiLineString@@YGFJPBD00H@Z" _
                                            (ByVal cbAddress As Integer, ByVal MultiLineString As String, ByVal ValueSeparator As String, ByVal RowSeparator As String, Optional ByVal TrimValues As Integer = 1) As Short


    Public Declare Function cBeautifyCallNumber Lib "NorvatoClient.dll" Alias "?beautifyCallNumber@@YGPADPBDH@Z" (ByVal CallNumber As String, Optional ByVal flags As Integer = 0) As Integer

    Public Declare Function cCallNumberIsBlackListed Lib "NorvatoClient.dll" Alias "?isCallNumberInPersonalBlackList@@YGJPBD@Z" (ByVal CallNumber As String) As Integer
    '------------------------------------- Registry (begin) ------------------------------------------------------------
    Public Declare Function RegInit Lib "NorvatoClient.dll" Alias "?regInit@@YGFPBD@Z" (ByVal ApplName As String) As Short

    Public Declare Function cRegSaveSetting Lib "NorvatoClient.dll" Alias "?saveSetting@@YGFPBD00PAUHKEY__@@@Z" (ByVal Section As String, ByVal Key As String, ByVal Value As String, Optional ByVal RootHKey As Integer = 0) As Short

    Public Declare Function cRegGetSetting Lib "NorvatoClient.dll" Alias "?getSetting@@YGPADPBD00PAUHKEY__@@@Z" (ByVal Section As String, ByVal Key As String, ByVal Value As String, Optional ByVal HKey As Integer = 0) As Integer

    ''' <summary>
    ''' Index is a Short, so enumerating by index can reach at most 32767.
    ''' </summary>
    Public Declare Function cRegGetSection Lib "NorvatoClient.dll" Alias "?getSection@@YGPADFPAUHKEY__@@@Z" (ByVal Index As Short, ByVal HKey As Integer) As Integer

    Public Declare Function cRegGetKey Lib "NorvatoClient.dll" Alias "?getKey@@YGPADPBDF@Z" (ByVal Section As String, ByVal Index As Short) As Integer
    '------------------------------------- Registry (end) --------------------------------------------------------------

    Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As Integer) As Integer
    Public Declare Function cGetUserProfileDirectory Lib "NorvatoClient.dll" Alias "?getUserProfileDirectory@@YGPADXZ" () As Integer

    ''' <summary>
    ''' cStrCmp and StrCmp share one entry point, which receives a native string address from
    ''' cStrCmp's Integer and an ANSI copy of the text from StrCmp, so an Integer address can stand
    ''' wherever that function expects text.
    ''' </summary>
    Public Declare Function cStrCmp Lib "NorvatoClient.dll" Alias "?mystrcmp@@YGHPBD0@Z" (ByVal Text As String, ByVal cText As Integer) As Integer
    Public Declare Function StrCmp Lib "NorvatoClient.dll" Alias "?mystrcmp@@YGHPBD0@Z" (ByVal Text As String, ByVal Pattern As String) As Integer
    Public Declare Function StrStr Lib "NorvatoClient.dll" Alias "?mystrstr@@YGPADPBD0@Z" (ByVal Text As String, ByVal Pattern As String) As Integer
    Public Declare Function StrCaseStr Lib "NorvatoClient.dll" Alias "?mystrcasestr@@YGPBDPBD0@Z" (ByVal Text As String, ByVal Pattern As String) As Integer

    ''' <summary>
    ''' Same entry point as cGetUserProfileDirectory; both names call one native function.
    ''' </summary>
    Public Declare Function cUserProfileDirectory Lib "NorvatoClient.dll" Alias "?getUserProfileDirectory@@YGPADXZ" () As Integer


    Public Declare Function NoInternet Lib "NorvatoClient.dll" Alias "?noInternet@@YGHH@Z" (Optional ByVal Parameter As Integer = 0) As Integer

    ''' <summary>
    ''' Year_Renamed and Week are ByRef, so the native function writes its results into the caller's
    ''' variables. Time_t defaults to 0, and inside this declaration the parameter Time_t shadows
    ''' the Time_t function declared below.
    ''' </summary>
    Public Declare Function GetWeekYear Lib "NorvatoClient.dll" Alias "?getWeekYear@@YGHPAH0JH@Z" (ByRef Year_Renamed As Integer, ByRef Week As Integer, Optional ByVal Time_t As Integer = 0, Optional ByVal No53InJanuary As Integer = 1) As Integer

    ''' <summary>
    ''' StringLen is a Short, so lengths above 32767 cannot be passed.
    ''' </summary>
    Public Declare Function cStrClone Lib "NorvatoClient.dll" Alias "?myStrClone@@YGPADPBDG@Z" (ByVal vbString As String, ByVal StringLen As Short) As Integer
    ''' <summary>
    ''' StrLen and cFileSize take a native string address held in an Integer, not a VB String.
    ''' </summary>
    Public Declare Function StrLen Lib "NorvatoClient.dll" Alias "?mystrlen@@YGHPBD@Z" (ByVal cString As Integer) As Integer
    Public Declare Function cFileSize Lib "NorvatoClient.dll" Alias "?myFileSize@@YGHPBD@Z" (ByVal cFileName As Integer) As Integer
    ''' <summary>
    ''' Copies Length bytes from a native address into a VB String. A Declare's ByVal String is
    ''' copied back after the call, so Destination must already hold at least Length characters, for
    ''' example Space(Length).
    ''' </summary>
    Public Declare Function memcpy Lib "NorvatoClient.dll" Alias "?mymemcpy@@YGPAXPAX0H@Z" (ByVal Destination As String, ByVal Source As Integer, ByVal Length As Integer) As Integer
    ''' <summary>
    ''' Same native copy routine as memcpy, but the source is a VB String, so both ends are
    ''' marshalled ANSI buffers.
    ''' </summary>
    Public Declare Function cStrCpy Lib "NorvatoClient.dll" Alias "?mymemcpy@@YGPAXPAX0H@Z" (ByVal Destination As String, ByVal Source As String, ByVal Length As Integer) As Integer

    ''' <summary>
    ''' The address is passed ByRef, so the native side receives the variable itself and can change
    ''' the caller's Integer.
    ''' </summary>
    Public Declare Function DeleteArray Lib "NorvatoClient.dll" Alias "?arrayDelete@@YGHAAPAD@Z" (ByRef memoryPtr As Integer) As Integer
    Public Declare Function DeleteObject Lib "NorvatoClient.dll" Alias "?nonArrayDelete@@YGHAAPAD@Z" (ByRef memoryPtr As Integer) As Integer

    Public Declare Function isoTime2time_t Lib "NorvatoClient.dll" Alias "?isoTime2time_t@@YGJPBD@Z" (ByVal timeString_Renamed As String) As Integer
    Private Declare Function cEncodeAuthorization Lib "NorvatoClient.dll" Alias "?xmitEncode@@YGPADPBDH@Z" (ByVal PlainAuthorization As String, Optional ByVal PlainAuthorizationLen As Integer = -1) As Integer
    Public Declare Function cDecodeAuthorization Lib "NorvatoClient.dll" Alias "?xmitDecode@@YGPADPBDH@Z" (ByVal encodedString As String, Optional ByVal encodedStringLen As Integer = -1) As Integer

    Public Declare Function cFormatMessage Lib "NorvatoClient.dll" Alias "?myFormatMessage@@YGPADH@Z" (ByVal ErrorNumber As Integer) As Integer
    Public Declare Function Time_t Lib "NorvatoClient.dll" Alias "?myTime@@YGJXZ" () As Integer
    Public Declare Function cTiffFormatError Lib "NorvatoClient.dll" Alias "?myTiffFormatError@@YGPADH@Z" (ByVal ErrorCode As Integer) As Integer
    Public Declare Function cTiffGetDocumentName Lib "NorvatoClient.dll" Alias "?myTiffGetDocumentName@@YGPADPBD@Z" (ByVal FileName As String) As Integer
    ''' <summary>
    ''' PageCount, IsHighRes and PageWidth are filled in through ByRef; Silent defaults to 0.
    ''' </summary>
    Public Declare Function TiffQuickInfo Lib "NorvatoClient.dll" Alias "?myTiffQuickInfo@@YGHPBDPAH11H@Z" (ByVal FileName As String, ByRef PageCount As Integer, ByRef IsHighRes As Integer, ByRef PageWidth As Integer, Optional ByVal Silent As Integer = 0) As Integer
    Public Declare Function TiffOverlay Lib "NorvatoClient.dll" Alias "?fax4WinTiffOverlay@@YGJPBD00@Z" (ByVal OriginalFileName As String, ByVal OverlayFileName As String, ByVal JoinedFileName As String) As Integer
    Public Declare Function TiffMergeFiles Lib "NorvatoClient.dll" Alias "?myTiffMergeFiles@@YGHPBD00@Z" (ByVal FirstFileName As String, ByVal SecondFileName As String, ByVal mergedFileName As String) As Integer
    Public Declare Function TiffConvert2Low Lib "NorvatoClient.dll" Alias "?myTiffConvert2Low@@YGHPBD0@Z" (ByVal HighFileName As String, ByVal LowFileName As String) As Integer
    Public Declare Function AllocatedMem Lib "NorvatoClient.dll" Alias "?AllocatedMem@@YGHXZ" () As Integer


    ''' <summary>
    ''' Both arguments are 64-bit Long values, while the result comes back as a Short.
    ''' </summary>
    Public Declare Function Minus Lib "NorvatoClient.dll" Alias "?ulMinus@@YGJ_J0@Z" (ByVal Minuend As Long, ByVal Subtrahend As Long) As Short

    ''' <summary>
    ''' ShellExecute reports success with a value greater than 32; 32 or less is an error code.
    ''' </summary>
    Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
    ''' <summary>
    ''' The declared Short return can carry only results from -32768 to 32767.
    ''' </summary>
    Public Declare Function Floor Lib "NorvatoClient.dll" Alias "?myFloor@@YGFN@Z" (ByVal toFloor As Double) As Short

    Public Declare Function cFileExists Lib "NorvatoClient.dll" Alias "?dllFileExists@@YGFPBD@Z" (ByVal lpFileName As String) As Short
    Public Declare Function IsDirectory Lib "NorvatoClient.dll" Alias "?fileIsDirectory@@YGFPBD@Z" (ByVal lpFileName As String) As Short
    Public Declare Function DirIsWritable Lib "NorvatoClient.dll" Alias "?dirIsWritable@@YGFPBD@Z" (ByVal lpFileName As String) As Short
    Public Declare Function cTime_t2isoTime Lib "NorvatoClient.dll" Alias "?time_t2isoTime@@YGPADJ@Z" (ByVal Time_t As Integer) As Integer

    Public Declare Function cGetLongPathName Lib "NorvatoClient.dll" Alias "?GetLongPathNameA@@YGPADPBD@Z" (ByVal ShortPathName As String) As Integer
    Public Declare Function cIsoTime2WindowsTime Lib "NorvatoClient.dll" Alias "?isoTime2WindowsTime@@YGPADPBD@Z" (ByVal Time As String) As Integer

    ''' <summary>
    ''' NotThisHwnd defaults to 0 when omitted.
    ''' </summary>
    Public Declare Function SetFocusToWindow Lib "NorvatoClient.dll" Alias "?SetFocusToWindow@@YGJPBDJ@Z" (ByVal WindowCaption As String, Optional ByVal NotThisHwnd As Integer = 0) As Integer

    ''' <summary>
    ''' When the library name has no extension, Windows appends .dll on loading. This therefore
    ''' resolves to the same NorvatoClient.dll as the other declarations.
    ''' </summary>
    Public Declare Function cGetProxySetting Lib "NorvatoClient" _
        Alias "?getProxySetting@@YGPADPBD0@Z" (Optional ByVal Protocol As String = "https", _
                                                       Optional ByVal DestinationHost As String = "") As Integer


    Public Declare Function cResolveAutoProxyForUrl Lib "NorvatoClient" _
        Alias "?resolveAutoProxyForUrl@@YGPADPBD0@Z" (Optional ByVal Url As String = "", _
                                                     Optional ByVal AutoProxyUrl As String = "") As Integer

    ''' <summary>
    ''' Verb defaults to open, and PasteFileNameIntoCommand defaults to 1.
    ''' </summary>
    Public Declare Function cAssocGetCommand Lib "NorvatoClient" _
        Alias "?AssocGetCommand@@YGPADPBD0H@Z" (ByVal FileName As String, _
                                                Optional ByVal Verb As String = "open", _
                                                Optional ByVal PasteFileNameIntoCommand As Integer = 1) As Integer


    ''' <summary>
    ''' Blocks the calling thread for the given milliseconds; on the UI thread, the window stops
    ''' repainting and responding in the meantime.
    ''' </summary>
    Public Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)
    Public Declare Function SetForegroundWindow Lib "user32" (ByVal hwnd As Integer) As Integer


    ''' <summary>
    ''' Returns 0 on failure. Each successful load raises the module's reference count, so it needs
    ''' a matching FreeLibrary before the module can unload.
    ''' </summary>
    Public Declare Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As Integer
    Public Declare Function FreeLibrary Lib "kernel32" (ByVal hLibModule As Integer) As Integer
    ''' <summary>
    ''' Ends the whole process with uExitCode; no code after the call runs.
    ''' </summary>
    Public Declare Sub ExitProcess Lib "kernel32" (ByVal uExitCode As Integer)
    Public Declare Function SetEnvironmentVariable Lib "kernel32" Alias "SetEnvironmentVariableA" (ByVal lpName As String, ByVal lpValue As String) As Integer
    ''' <summary>
    ''' Returns the number of characters copied, without the terminator. If nSize is too small, it
    ''' returns the size needed including the terminator, and it returns 0 when the variable is not
    ''' set. lpBuffer must be pre-filled to nSize characters.
    ''' </summary>
    Public Declare Function GetEnvironmentVariable Lib "kernel32" Alias "GetEnvironmentVariableA" (ByVal lpName As String, ByVal lpBuffer As String, ByVal nSize As Integer) As Integer
    ''' <summary>
    ''' The buffer length comes first here but second in cGetSystemDirectory. The result is the
    ''' length written, or the size needed when the buffer is too small.
    ''' </summary>
    Public Declare Function cGetCurrentDirectory Lib "kernel32" Alias "GetCurrentDirectoryA" (ByVal nBufferLength As Integer, ByVal lpBuffer As String) As Integer

    Public Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
    Public Declare Function DeleteFile Lib "kernel32" Alias "DeleteFileA" (ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' Declare calls already record the last error for Marshal.GetLastWin32Error, which keeps it
    ''' across the runtime's own native work.
    ''' </summary>
    Public Declare Function GetLastError Lib "kernel32" () As Integer
    Public Declare Sub SetLastError Lib "kernel32" (ByVal dwErrCode As Integer)

    ''' <summary>
    ''' With GWL_STYLE (-16) or GWL_EXSTYLE (-20), these read and write a window's style bits; for
    ''' example, GetWindowLong(h, GWL_STYLE) Or WS_VSCROLL sets bit &amp;H200000 before the value is
    ''' written back.
    ''' </summary>
    Public Declare Function SetWindowLong Lib "user32" Alias "SetWindowLongA" (ByVal hwnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
    Public Declare Function GetWindowLong Lib "user32" Alias "GetWindowLongA" (ByVal hwnd As Integer, ByVal nIndex As Integer) As Integer
    Public Declare Function RegDeleteKey Lib "advapi32.dll" Alias "RegDeleteKeyA" (ByVal HKey As Integer, ByVal lpSubKey As String) As Integer
    ''' <summary>
    ''' Returns nonzero on success. The attributes are ByRef, so a filled SECURITY_ATTRIBUTES must
    ''' be passed even when default security is wanted.
    ''' </summary>
    Public Declare Function CreateDirectory Lib "kernel32" Alias "CreateDirectoryA" (ByVal lpPathName As String, ByRef lpSecurityAttributes As SECURITY_ATTRIBUTES) As Integer
    Public Declare Function SetFocus Lib "user32" Alias "SetFocus" (ByVal hwnd As Integer) As Integer
    ''' <summary>
    ''' cch includes the terminating null, so a 256-character buffer passed with cch 256 yields at
    ''' most 255 characters; the result is the count copied.
    ''' </summary>
    Public Declare Function GetWindowText Lib "user32" Alias "GetWindowTextA" (ByVal hwnd As Integer, ByVal lpString As String, ByVal cch As Integer) As Integer
    Public Declare Function ShowWindow Lib "user32" (ByVal hwnd As Integer, ByVal nCmdShow As Integer) As Integer
    ' _getcwd is cdecl, which a Declare (always stdcall) cannot call; the buffer is marshalled
    ' as a Declare's ByVal String is.
    <Runtime.InteropServices.DllImport("msvcrt", EntryPoint:="_getcwd", CallingConvention:=Runtime.InteropServices.CallingConvention.Cdecl, CharSet:=Runtime.InteropServices.CharSet.Ansi)> _
    Public Function cGetCWD(<Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.VBByRefStr)> ByRef Directory As String, ByVal DirLen As Integer) As Integer
    End Function
    ''' <summary>
    ''' lpStartAddress is a native function address held in an Integer. lpThreadId receives the new
    ''' thread's id, and the returned handle stays open until CloseHandle.
    ''' </summary>
    Public Declare Function KCreateThread Lib "kernel32" Alias "CreateThread" (ByRef lpThreadAttributes As SECURITY_ATTRIBUTES, ByVal dwStackSize As Integer, ByVal lpStartAddress As Integer, ByRef lpParameter As Integer, ByVal dwCreationFlags As Integer, ByRef lpThreadId As Integer) As Integer
    Public Declare Function cGetShortPathName Lib "kernel32" Alias "GetShortPathNameA" (ByVal lpszLongPath As String, ByVal lpszShortPath As String, cchBuffer As Integer) As Integer
    Public Declare Function cGetSystemDirectory Lib "kernel32" Alias "GetSystemDirectoryA" (ByVal lpBuffer As String, ByVal nSize As Integer) As Integer
    ''' <summary>
    ''' On failure the API returns &amp;HFFFFFFFF, which reads as -1 in this signed Integer;
    ''' otherwise test individual attribute bits with And.
    ''' </summary>
    Public Declare Function GetFileAttributes Lib "kernel32" Alias "GetFileAttributesA" (ByVal lpFileName As String) As Integer
    Public Declare Function VarPtrArray Lib "msvbvm60.dll" Alias "VarPtr" (ByRef Var() As Object) As Integer
    Public Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer
    ''' <summary>
    ''' nNumberOfBytesToWrite counts bytes of the ANSI-converted string, which equals its character
    ''' count only in a single-byte code page.
    ''' </summary>
    Public Declare Function WriteFile Lib "kernel32" (ByVal hFile As Integer, ByVal lpBuffer As String, ByVal nNumberOfBytesToWrite As Integer, ByRef lpNumberOfBytesWritten As Integer, Optional ByVal lpOverlapped As Integer = 0) As Integer
    ''' <summary>
    ''' Returns how many characters were placed in lpwTransKey: 0, 1 or 2. lpbKeyState is the first
    ''' byte of a 256-byte key-state table.
    ''' </summary>
    Public Declare Function ToAscii Lib "user32" (ByVal uVirtKey As Integer, ByVal uScanCode As Integer, ByRef lpbKeyState As Byte, ByRef lpwTransKey As Integer, ByVal fuState As Integer) As Integer
    ''' <summary>
    ''' lParam carries the scan code in bits 16 to 23, so a scan code of &amp;H1E from
    ''' MapVirtualKey(vk, 0) is passed as &amp;H1E0000.
    ''' </summary>
    Public Declare Function GetKeyNameText Lib "user32" Alias "GetKeyNameTextA" (ByVal lParam As Integer, ByVal lpBuffer As String, ByVal nSize As Integer) As Integer
    Public Declare Function MapVirtualKey Lib "user32" Alias "MapVirtualKeyA" (ByVal wCode As Integer, ByVal wMapType As Integer) As Integer
    ''' <summary>
    ''' Pass an OFSTRUCT on which Initialize has run; wStyle takes flags such as OF_SHARE_DENY_NONE,
    ''' and failure returns -1.
    ''' </summary>
    Public Declare Function OpenFile Lib "kernel32" (ByVal lpFileName As String, ByRef lpReOpenBuff As OFSTRUCT, ByVal wStyle As Integer) As Integer
    ''' <summary>
    ''' The return value holds the low 32 bits of the size, and the ByRef argument receives the high
    ''' 32 bits; a 5,000,000,000-byte file gives 1 there and 705,032,704 as the result.
    ''' </summary>
    Public Declare Function GetFileSize Lib "kernel32" (ByVal hFile As Integer, ByRef FileSize As Integer) As Integer
    ''' <summary>
    ''' Returns the previous mode, which a caller can pass back later to restore it;
    ''' SEM_NOGPFAULTERRORBOX Or SEM_NOALIGNMENTFAULTEXCEPT is 6.
    ''' </summary>
    Public Declare Function SetErrorMode Lib "kernel32" (ByVal wMode As Integer) As Integer

    ''' <summary>
    ''' Returns 0 on success with the opened key in phkResult, which must later go to RegCloseKey;
    ''' samDesired takes masks such as KEY_READ.
    ''' </summary>
    Public Declare Function RegOpenKeyEx Lib "advapi32.dll" Alias "RegOpenKeyExA" (ByVal HKey As Integer, ByVal lpSubKey As String, ByVal ulOptions As Integer, ByVal samDesired As Integer, ByRef phkResult As Integer) As Integer
    ''' <summary>
    ''' This older call writes the default value of lpSubKey and accepts only REG_SZ as dwType.
    ''' </summary>
    Public Declare Function RegSetValue Lib "advapi32.dll" Alias "RegSetValueA" (ByVal HKey As Integer, ByVal lpSubKey As String, ByVal dwType As Integer, ByVal lpData As String, ByVal cbData As Integer) As Integer
    ''' <summary>
    ''' lpcbValue goes in as the buffer size in bytes and comes back as the number of bytes stored,
    ''' including the terminator.
    ''' </summary>
    Public Declare Function RegQueryValue Lib "advapi32.dll" Alias "RegQueryValueA" (ByVal HKey As Integer, ByVal lpSubKey As String, ByVal lpValue As String, ByRef lpcbValue As Integer) As Integer
    Public Declare Function RegCloseKey Lib "advapi32.dll" (ByVal HKey As Integer) As Integer

    ''' <summary>
    ''' Queues the message and returns at once, unlike SendMessage, which waits until the window has
    ''' processed it and passes lParam by reference.
    ''' </summary>
    Public Declare Function PostMessage Lib "user32" Alias "PostMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    ''' <summary>
    ''' OpenOrCreateFile and CreateFile reach the same CreateFileA with different defaults. The
    ''' first opens or creates the file with shared read access; the second takes exclusive write
    ''' access with CREATE_ALWAYS, which empties an existing file. Both return -1 on failure.
    ''' </summary>
    Public Declare Function OpenOrCreateFile Lib "kernel32" Alias "CreateFileA" (ByVal lpFileName As String, Optional ByVal dwDesiredAccess As Integer = GENERIC_READ, Optional ByVal dwShareMode As Integer = FILE_SHARE_READ, Optional ByVal lpSecurityAttributes As Integer = 0, Optional ByVal dwCreationDisposition As Integer = OPEN_ALWAYS, Optional ByVal dwFlagsAndAttributes As Integer = FILE_ATTRIBUTE_NORMAL, Optional ByVal hTemplateFile As Integer = 0) As Integer
    Public Declare Function CreateFile Lib "kernel32" Alias "CreateFileA" (ByVal lpFileName As String, Optional ByVal dwDesiredAccess As Integer = GENERIC_WRITE, Optional ByVal dwShareMode As Integer = 0, Optional ByVal lpSecurityAttributes As Integer = 0, Optional ByVal dwCreationDisposition As Integer = CREATE_ALWAYS, Optional ByVal dwFlagsAndAttributes As Integer = FILE_ATTRIBUTE_NORMAL, Optional ByVal hTemplateFile As Integer = 0) As Integer
    ''' <summary>
    ''' The buffer is a single Integer passed by reference, so a read must not ask for more bytes
    ''' than that target holds.
    ''' </summary>
    Public Declare Function ReadFile Lib "kernel32" (ByVal hFile As Integer, ByRef lpBuffer As Integer, ByVal nNumberOfBytesToRead As Integer, ByRef lpNumberOfBytesRead As Integer, Optional ByVal lpOverlapped As Integer = 0) As Integer
    ''' <summary>
    ''' With FILE_END as dwMoveMethod and a distance of 0, this moves to the end of the file, as for
    ''' appending; the return value is the low 32 bits of the new position.
    ''' </summary>
    Public Declare Function SetFilePointer Lib "kernel32" (ByVal hFile As Integer, ByVal lDistanceToMove As Integer, ByRef lpDistanceToMoveHigh As Integer, ByVal dwMoveMethod As Integer) As Integer

    ''' <summary>
    ''' Negative indexes select the style fields for GetWindowLong and SetWindowLong.
    ''' </summary>
    Public Const GWL_EXSTYLE As Short = -20
    Public Const GWL_STYLE As Short = -16
    Public Const WS_VSCROLL = &H200000
    Public Const WS_EX_TRANSPARENT = &H20
    Public Const OF_SHARE_DENY_NONE = &H40
    Public Const OFS_MAXPATHNAME As Short = 128
    Public Const SEM_NOGPFAULTERRORBOX = 2
    Public Const SEM_NOALIGNMENTFAULTEXCEPT = &H4
    Public Const SYNCHRONIZE = &H100000
    Public Const KEY_QUERY_VALUE = &H1
    Public Const KEY_ENUMERATE_SUB_KEYS = &H8
    Public Const KEY_NOTIFY = &H10
    Public Const KEY_CREATE_SUB_KEY = &H4
    Public Const KEY_SET_VALUE = &H2
    Public Const READ_CONTROL = &H20000
    ''' <summary>
    ''' With these values, KEY_READ works out to &amp;H20000 Or &amp;H1 Or &amp;H8 Or &amp;H10 =
    ''' &amp;H20019; clearing SYNCHRONIZE (&amp;H100000) changes nothing, since none of those parts
    ''' sets that bit.
    ''' </summary>
    Public Const STANDARD_RIGHTS_READ = (READ_CONTROL)
    Public Const STANDARD_RIGHTS_WRITE = (READ_CONTROL)
    ''' <summary>
    ''' This constant combines the standard read rights with query, enumerate and notify access,
    ''' without SYNCHRONIZE.
    ''' </summary>
    Public Const KEY_READ = ((STANDARD_RIGHTS_READ Or KEY_QUERY_VALUE Or KEY_ENUMERATE_SUB_KEYS Or KEY_NOTIFY) And (Not SYNCHRONIZE))
    ''' <summary>
    ''' As the Boolean constant True, it becomes -1 wherever an Integer is required, which is every
    ''' bit set.
    ''' </summary>
    Public Const KEY_WRITE = True 'Sonst klappt's nicht!
    ''' <summary>
    ''' The only dwType value that RegSetValue accepts.
    ''' </summary>
    Public Const REG_SZ As Short = 1
    Public Const WM_LBUTTONDOWN = &H201
    Public Const WM_LBUTTONUP = &H202
    Public Const FILE_ATTRIBUTE_NORMAL = &H80
    ''' <summary>
    ''' CreateFile creation dispositions: CREATE_ALWAYS (2) replaces any existing file,
    ''' OPEN_EXISTING (3) fails if the file is absent, OPEN_ALWAYS (4) opens or creates, and
    ''' TRUNCATE_EXISTING (5) empties an existing file.
    ''' </summary>
    Public Const OPEN_ALWAYS As Short = 4
    Public Const OPEN_EXISTING As Short = 3
    Public Const FILE_SHARE_READ = 1
    ''' <summary>
    ''' These hex literals are Integer values, so &amp;H80000000 is -2147483648; they combine with
    ''' Or into an access mask.
    ''' </summary>
    Public Const GENERIC_READ = &H80000000
    Public Const GENERIC_WRITE = &H40000000
    Public Const GENERIC_EXECUTE = &H20000000
    Public Const GENERIC_ALL = &H10000000
    Public Const CREATE_ALWAYS As Short = 2
    Public Const TRUNCATE_EXISTING As Short = 5
    ''' <summary>
    ''' Move method for SetFilePointer that measures from the end of the file.
    ''' </summary>
    Public Const FILE_END As Short = &H2


End Module
