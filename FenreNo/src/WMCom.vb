' Managed wrappers around the window-message communication functions exported by
' NorvatoClient.dll. Private raw imports are reached through helpers: SendMessage chooses between
' tag and handle delivery. GetUnhandledMessage and GetDebugMessageDuplicate turn a native string
' pointer into a managed string and then free the native buffer. IPC lazily creates one shared
' cIPC object, which LastTransmitterHWND uses to reject handles that are not transmitters.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Module WMCom
	
	''' <summary>
	''' Each Alias is a C++ decorated export name and must match the DLL export exactly, or the call
	''' fails at run time with EntryPointNotFoundException; window handles are passed as 32-bit
	''' Integer values.
	''' </summary>
	Declare Function Init Lib "NorvatoClient.dll" Alias "?WMComInit@@YGHPAUHWND__@@PBDH@Z" (ByVal WindowHandle As Integer, ByVal WindowTag As String, Optional ByVal Timeout As Integer = 300) As Integer
	Declare Function SenderQueueDepth Lib "NorvatoClient.dll" Alias "?WMComSenderQueueDepth@@YGHXZ" () As Integer
	Declare Function TerminateThreads Lib "NorvatoClient.dll" Alias "?WMComTerminateThreads@@YGHXZ" () As Integer
	Declare Function Destruct Lib "NorvatoClient.dll" Alias "?WMComDestruct@@YGHXZ" () As Integer
	''' <summary>
	''' These two senders stay private; SendMessage below chooses which one runs.
	''' </summary>
	Private Declare Function SendMessage2HWND Lib "NorvatoClient.dll" Alias "?WMComSendMessage@@YGHPBDPAUHWND__@@@Z" (ByVal Message As String, Optional ByVal RecipientWindow As Integer = 0) As Integer
	Private Declare Function SendMessage2TaggedWindow Lib "NorvatoClient.dll" Alias "?WMComSendMessage@@YGHPBD0@Z" (ByVal Message As String, ByVal RecipientWindowTag As String) As Integer
	''' <summary>
	''' Both imports return the message as a native string pointer through cMessageString; the
	''' public wrappers convert that pointer and free it.
	''' </summary>
	Private Declare Function cWMComGetUnhandledMessage Lib "NorvatoClient.dll" Alias "?WMComGetUnhandledMessage@@YGHAAPADAAPAUHWND__@@@Z" (ByRef cMessageString As Integer, ByRef SenderHWND As Integer) As Integer
	Private Declare Function cWMComGetDebugMessageDuplicate Lib "NorvatoClient.dll" Alias "?WMComGetDebugMessageDuplicate@@YGHAAPADAAPAUHWND__@@@Z" (ByRef cMessageString As Integer, ByRef SenderHWND As Integer) As Integer
	Declare Function GetSingleTaggedWindow Lib "NorvatoClient.dll" Alias "?WMComGetSingleTaggedWindow@@YGPAUHWND__@@PBD@Z" (ByVal Tag As String) As Integer
	Declare Function GetTaggedWindow Lib "NorvatoClient.dll" Alias "?WMComGetTaggedWindow@@YGPAUHWND__@@PBD@Z" (ByVal Tag As String) As Integer
	Private Declare Function LastFaxViewHWND Lib "NorvatoClient.dll" Alias "?WMComLastFaxViewHWND@@YGPAUHWND__@@XZ" () As Integer
	Private Declare Function cLastTransmitterHWND Lib "NorvatoClient.dll" Alias "?WMComLastTransmitterHWND@@YGPAUHWND__@@XZ" () As Integer
	Declare Function FaxViewHWND Lib "NorvatoClient.dll" Alias "?WMComFaxViewHWND@@YGPAUHWND__@@XZ" () As Integer
	Declare Function TransmitterHWND Lib "NorvatoClient.dll" Alias "?WMComTransmitterHWND@@YGPAUHWND__@@XZ" () As Integer
	Declare Function SetWindowTag_ Lib "NorvatoClient.dll" Alias "?WMComSetWindowTag@@YGHPAUHWND__@@PBDH@Z" (ByVal hwnd As Integer, ByVal Tag As String, Optional ByVal TagValue As Integer = 42) As Integer
	Declare Function GetWindowTag Lib "NorvatoClient.dll" Alias "?WMComGetWindowTag@@YGHPAUHWND__@@PBD@Z" (ByVal hwnd As Integer, ByVal Tag As String) As Integer
	Declare Function RemoveWindowTag Lib "NorvatoClient.dll" Alias "?WMComRemoveWindowTag@@YGHPAUHWND__@@PBD@Z" (ByVal hwnd As Integer, ByVal Tag As String) As Integer
	Declare Function DuplicateMessages Lib "NorvatoClient.dll" Alias "?WMComDuplicateMessages@@YGHH@Z" (ByVal Value As Integer) As Integer
	
	
	''' <summary>
	''' Cached instance returned by IPC(); because it is public, it can also be assigned directly,
	''' which skips the lazy creation.
	''' </summary>
	Public myIPC As cIPC = Nothing
	
	''' <summary>
	''' The first call constructs the cIPC, and every later call returns that same object until
	''' myIPC is reset to Nothing.
	''' </summary>
	Public Function IPC() As cIPC
		If IsNothing(myIPC) Then
			myIPC = New cIPC
		End If
		IPC = myIPC
	End Function
	
	''' <summary>
	''' Delivery is by tag only when RecipientWindow is 0 and a tag is given. For example, (msg, 0,
	''' "X") goes by tag, (msg, 5, "X") goes to handle 5 and ignores the tag, and (msg) goes to
	''' handle 0.
	''' </summary>
	Public Function SendMessage(ByVal Message As String, Optional ByVal RecipientWindow As Integer = 0, Optional ByVal RecipientWindowTag As String = "") As Integer
		If RecipientWindow = 0 And Len(RecipientWindowTag) > 0 Then
			' Messages containing PAUSEWORKER in any letter case, such as "pauseWorker", are not
			' logged.
			If InStr(UCase(Message), "PAUSEWORKER") <= 0 Then
				outDebugMsg("SendMessage[By Tag] : Message=" & Message & " ; RecipientWindow =" & Str(RecipientWindow) & " ; RecipientWindowTag =" & RecipientWindowTag)
			End If
			SendMessage = SendMessage2TaggedWindow(Message, RecipientWindowTag)
		Else
			If InStr(UCase(Message), "PAUSEWORKER") <= 0 Then
				outDebugMsg("SendMessage[By Hwnd]: Message=" & Message & " ; RecipientWindow =" & Str(RecipientWindow) & " ; RecipientWindowTag =" & RecipientWindowTag)
			End If
			SendMessage = SendMessage2HWND(Message, RecipientWindow)
		End If
	End Function
	
	''' <summary>
	''' When the returned pointer is zero, MessageString keeps whatever value the caller passed in,
	''' so callers cannot assume it was cleared.
	''' </summary>
	Public Function GetUnhandledMessage(ByRef MessageString As String, ByRef SenderHWND As Integer) As Integer
        Dim truePtr As Long
        GetUnhandledMessage = cWMComGetUnhandledMessage(truePtr, SenderHWND)
        If truePtr Then
            ' The text is copied before DeleteArray frees the native buffer; swapping these two
            ' steps would read freed memory.
            MessageString = cStr2bStr(truePtr)
            DeleteArray(truePtr)
        End If
    End Function
	
	''' <summary>
	''' Works the same way as GetUnhandledMessage, but for the duplicated debug messages.
	''' </summary>
	Public Function GetDebugMessageDuplicate(ByRef MessageString As String, ByRef SenderHWND As Integer) As Integer
        Dim truePtr As Integer
        GetDebugMessageDuplicate = cWMComGetDebugMessageDuplicate(truePtr, SenderHWND)
        If truePtr Then
            MessageString = cStr2bStr(truePtr)
            DeleteArray(truePtr)
        End If
    End Function
	
	Public Function LastTransmitterHWND() As Integer
		LastTransmitterHWND = cLastTransmitterHWND()
		' AndAlso skips the HWndIsXmit check when the handle is 0; a non-zero handle that IPC does
		' not recognise as a transmitter is reported as 0.
		If LastTransmitterHWND <> 0 AndAlso Not IPC().HWndIsXmit(LastTransmitterHWND) Then LastTransmitterHWND = 0
	End Function
	
    ''' <summary>
    ''' Public wrapper over SetWindowTag_ with the same default TagValue of 42.
    ''' </summary>
    Public Function SetWindowTag(ByVal hwnd As Integer, ByVal Tag As String, Optional ByVal TagValue As Integer = 42) As Integer
        Return SetWindowTag_(hwnd, Tag, TagValue)
    End Function
End Module
