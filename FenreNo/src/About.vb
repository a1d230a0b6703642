' An About dialog that fills in version and build-date labels when it loads, launches the System
' Information tool through a registry lookup, and opens mail or web links with the command
' registered for a shell association. Build dates are the last-write times of the running
' executable and a client DLL, and the label's designer text is kept if reading fails.
' StartSysInfo depends on GetKeyValue, which wraps the advapi32 registry calls and decodes string
' or DWORD data. The mouse-move handlers share the colors of Label7, Label9 and Label13: hovering
' a link highlights it and resets the others, while hovering nearby frames and labels resets them.
' A left click on Label13 with a modifier key held toggles support mode instead of composing mail.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class About
	Inherits System.Windows.Forms.Form
	'*************************************************************
	'CODE TO GET THE APPLICATION BUILD DATE
	
	' Constants to access Windows Registry Data
	Private Const READ_CONTROL As Integer = &H20000
	''' <summary>
	''' KEY_QUERY_VALUE is the access right GetKeyValue requests, so opening the key needs only read
	''' permission.
	''' </summary>
	Private Const KEY_QUERY_VALUE As Integer = &H1
	Private Const KEY_SET_VALUE As Integer = &H2
	Private Const KEY_CREATE_SUB_KEY As Integer = &H4
	Private Const KEY_ENUMERATE_SUB_KEYS As Integer = &H8
	Private Const KEY_NOTIFY As Integer = &H10
	Private Const KEY_CREATE_LINK As Integer = &H20
	Private Const KEY_ALL_ACCESS As Double = KEY_QUERY_VALUE Or KEY_SET_VALUE Or KEY_CREATE_SUB_KEY Or KEY_ENUMERATE_SUB_KEYS Or KEY_NOTIFY Or KEY_CREATE_LINK Or READ_CONTROL
	
	Private Const HKEY_LOCAL_MACHINE As Integer = &H80000002
	Private Const HKEY_CURRENT_USER As Integer = &H80000001
	
	Private Const ERROR_SUCCESS As Short = 0
	''' <summary>
	''' These are the two value types GetKeyValue decodes. Data of any other type leaves KeyVal
	''' unchanged, yet the call still returns True.
	''' </summary>
	Private Const REG_SZ As Short = 1
	Private Const REG_DWORD As Short = 4
	
	''' <summary>
	''' StartSysInfo tries two lookups in turn: the full program path stored under the MSINFO key,
	''' then the folder stored under the shared-tools location key, to which MSINFO32.EXE is
	''' appended.
	''' </summary>
	Private Const gREGKEYSYSINFOLOC As String = "SOFTWARE\Microsoft\Shared Tools Location"
	Private Const gREGVALSYSINFOLOC As String = "MSINFO"
	Private Const gREGKEYSYSINFO As String = "SOFTWARE\Microsoft\Shared Tools\MSINFO"
	Private Const gREGVALSYSINFO As String = "PATH"
	
	
	Private IsInitializing As Boolean


	
	Private Declare Function RegOpenKeyEx Lib "advapi32" Alias "RegOpenKeyExA" (ByVal HKey As Integer, ByVal lpSubKey As String, ByVal ulOptions As Integer, ByVal samDesired As Integer, ByRef phkResult As Integer) As Integer
	''' <summary>
	''' lpData is passed ByVal As String, so the API writes into a preallocated ANSI buffer.
	''' lpcbData carries the buffer size in and the written byte count out, so the caller must
	''' preset both.
	''' </summary>
	Private Declare Function RegQueryValueEx Lib "advapi32" Alias "RegQueryValueExA" (ByVal HKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByVal lpData As String, ByRef lpcbData As Integer) As Integer
	Private Declare Function RegCloseKey Lib "advapi32" (ByVal HKey As Integer) As Integer
	
	''' <summary>
	''' Returns the executable's last-write time as a short date in the current culture, or iDefault
	''' when any error is raised.
	''' </summary>
	Function getBuildDate(ByVal iDefault As String) As String
		On Error GoTo Err_
		Dim fileInfo As New IO.FileInfo(Application.ExecutablePath())
		getBuildDate = fileInfo.LastWriteTime.ToShortDateString
		Exit Function
Err_: 
		getBuildDate = iDefault
	End Function
	
	
	
	''' <summary>
	''' The DLL is looked for next to AppPath. FileInfo does not throw for a missing file and
	''' reports a fixed earliest date instead, so iDefault covers only errors such as an invalid
	''' path.
	''' </summary>
	Function getClientDLLBuildDate(ByVal iDefault As String) As String
		On Error GoTo Err_
		Dim fileInfo As New IO.FileInfo(AppPath & "\NorvatoClient.dll")
		getClientDLLBuildDate = fileInfo.LastWriteTime.ToShortDateString
		Exit Function
Err_: 
		getClientDLLBuildDate = iDefault
	End Function
	Private Sub cmdSysInfo_Click()
		StartSysInfo()
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Close()
	End Sub
	
	
	
	
	Private Sub About_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
Dim buildDate As String
		' The label's own designer text is passed as the default, so on failure the label keeps
		' showing it.
		buildDate = Trim(CStr(getBuildDate(Me.lblAppBuildDate.Text)))
		Me.lblAppBuildDate.Text = buildDate
lblVersion.Text = Localized.GetLocalized("Fax4Win.About.Version", CStr(My.Application.Info.Version.ToString), "%2", "%3")
		
                ' The revision text from FaxHub_GetRevision is formatted with the same localized
                ' key as the application version.
                ClientDllRevision.Text = Localized.GetLocalized("Fax4Win.About.Version", FaxHub_GetRevision(), "%2", "%3")
		
		buildDate = CStr(getClientDLLBuildDate(Me.ClientDllRevisionDate.Text))
		Me.ClientDllRevisionDate.Text = buildDate
        ' The InStr check keeps " x64" from being appended a second time if the title already
        ' contains it.
        If Is64Bit() And InStr(lblTitle.Text, "x64") = 0 Then lblTitle.Text = lblTitle.Text & " x64"
	End Sub
	
	
	''' <summary>
	''' Each failure path, whether a missing registry entry, a missing MSINFO32.EXE or an error
	''' raised by Shell, ends in the same "unavailable" message.
	''' </summary>
	Sub StartSysInfo()
		On Error GoTo StartSysInfoErr
		
		Dim SysInfoPath As String
		
		' Try To Get System Info Program Path\Name From Registry..
		If GetKeyValue(HKEY_LOCAL_MACHINE, gREGKEYSYSINFO, gREGVALSYSINFO, SysInfoPath) Then
			' Try To Get System Info Program Path Only From Registry..
		ElseIf GetKeyValue(HKEY_LOCAL_MACHINE, gREGKEYSYSINFOLOC, gREGVALSYSINFOLOC, SysInfoPath) Then 
			' Validate Existance Of Known 32 Bit File Version
			If Dir(SysInfoPath & "\MSINFO32.EXE") <> "" Then
				' The second registry value holds only a folder, so the executable name is
				' appended once Dir has confirmed the file exists.
				SysInfoPath = SysInfoPath & "\MSINFO32.EXE"
				
				' Error - File can not be found..
			Else
				MsgBox("System Information Is Unavailable At This Time", MsgBoxStyle.OkOnly + MsgBoxStyle.MsgBoxSetForeground)
				Exit Sub
			End If
			' Error - Registry Entry Can Not Be Found..
		Else 
			MsgBox("System Information Is Unavailable At This Time", MsgBoxStyle.OkOnly + MsgBoxStyle.MsgBoxSetForeground)
			Exit Sub
		End If
		
		' With Wait set to False, Shell returns as soon as the process starts. An invalid path
		' raises an error that is handled at StartSysInfoErr.
		Call Shell(SysInfoPath, AppWinStyle.NormalFocus, False)
		
		Exit Sub
		
StartSysInfoErr:
		MsgBox("System Information Is Unavailable At This Time", MsgBoxStyle.OkOnly + MsgBoxStyle.MsgBoxSetForeground)
		
	End Sub
	
	''' <summary>
	''' All arguments are ByRef, and KeyVal is the output. It is set to the decoded value on success
	''' and to "" on failure.
	''' </summary>
	Function GetKeyValue(ByRef KeyRoot As Integer, ByRef KeyName As String, ByRef SubKeyRef As String, ByRef KeyVal As String) As Boolean
		Dim i As Integer
		Dim rc As Integer
		Dim hKey As Integer
		Dim KeyValType As Integer
		Dim tmpVal As String
		Dim KeyValSize As Integer

		
		rc = RegOpenKeyEx(KeyRoot, KeyName, 0, KEY_QUERY_VALUE, hKey) ' Open Registry Key
		
		If rc <> ERROR_SUCCESS Then GoTo GetKeyError ' Handle Error
		
		' Values longer than 1024 bytes make RegQueryValueEx report an error, so GetKeyValue
		' returns False for them.
		tmpVal = New String(Chr(0), 1024) ' Allocate Variable Space
		KeyValSize = 1024 ' Mark Variable Size
		
		
		
		' On return, KeyValSize holds the number of bytes written, which includes the terminating
		' null for string data.
		rc = RegQueryValueEx(hKey, SubKeyRef, 0, KeyValType, tmpVal, KeyValSize) ' Get/Create Key Value
		
		
		If rc <> ERROR_SUCCESS Then GoTo GetKeyError ' Handle Errors
		
		' Example: the value C:\X comes back with KeyValSize 5 and a null at position 5, so Left
		' keeps 4 characters. A zero size would make Mid raise an error. There is no handler here,
		' so it surfaces in the caller, where StartSysInfo's handler shows its message.
		If Asc(Mid(tmpVal, KeyValSize, 1)) = 0 Then ' Win95 Adds Null Terminated String...
			tmpVal = Microsoft.VisualBasic.Left(tmpVal, KeyValSize - 1) ' Null Found, Extract From String
		Else ' WinNT Does NOT Null Terminate String...
			tmpVal = Microsoft.VisualBasic.Left(tmpVal, KeyValSize) ' Null Not Found, Extract String Only
		End If
		
		
		Select Case KeyValType
			Case REG_SZ ' Registry Key Is A String
				KeyVal = tmpVal ' Copy String Value
			Case REG_DWORD ' Registry Key Is A Dword
				' DWORD bytes are stored low byte first, so walking from the last character back
				' builds big-endian hex. Example: the bytes 10 00 00 01 give "01000010". KeyVal is
				' appended to, not reset, so it must be empty on entry.
				For i = Len(tmpVal) To 1 Step -1 ' Convert Each Bit
					KeyVal = KeyVal & Microsoft.VisualBasic.Right("0" & Hex(Asc(Mid(tmpVal, i, 1))), 2) ' Build Value Char By Char
				Next 
				KeyVal = VB6.Format("&h" & KeyVal) ' Convert Double Word To String
		End Select
		
		' The key is closed on both the success and the error path, so no handle is left open.
		GetKeyValue = True ' Return Success
		rc = RegCloseKey(hKey) ' Close Registry Key
		Exit Function ' Exit
		
GetKeyError: ' Cleanup After An Error Has Occured...
		KeyVal = "" ' Set Return Val To Empty String
		GetKeyValue = False ' Return Failure
		rc = RegCloseKey(hKey) ' Close Registry Key
	End Function
	
	
	Private Sub Label13_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label13.MouseDown
		' MouseButtons.Left is &H100000, so Button is 1 for a left click. The Shift, Control and
		' Alt key flags are &H10000, &H20000 and &H40000, so Shift is non-zero when any of them is
		' held.
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000

		Dim Ret As String
        Dim mailto As String
		' Every error from here on is skipped silently, including failures in IPC, the association
		' lookup or Shell.
		On Error Resume Next


		If (Button = 1) And (Shift <> 0) Then
			Dim hCom As cIPC
			Dim vis As Boolean
			Dim iCol As Integer
			' Starting support mode shows the IPC window after support mode is started. Stopping
			' hides the window before support mode is stopped.
			If Not SupportMode Then
				StartSupportMode()
				hCom = IPC()
				vis = True
				iCol = 0
				hCom.IPCvisible(vis, iCol)
				MsgBox(Localized.GetLocalized("Fax4Win.About.SupportModeStarted", "%1", "%2", "%3"), MsgBoxStyle.Information + MsgBoxStyle.MsgBoxSetForeground)
			Else
				hCom = IPC()
				vis = False
				iCol = 0
				hCom.IPCvisible(vis, iCol)
				StopSupportMode()
				MsgBox(Localized.GetLocalized("Fax4Win.About.SupportModeStopped", "%1", "%2", "%3"), MsgBoxStyle.Information + MsgBoxStyle.MsgBoxSetForeground)
			End If
			Exit Sub
		End If

        ' The mailto handler is preferred. If it is not registered, the browser's .htm command is
        ' used instead.
        Ret = AssocGetCommand("mailto", "open", 0)
        If Len(Ret) = 0 Then Ret = AssocGetCommand(".htm", "open", 0)
        ' If the command has a %1 placeholder, the address replaces it. Otherwise the unchanged
        ' command is detected and the address is appended. For example, a command of mail.exe "%1"
        ' becomes mail.exe "mailto:address".
        mailto = Replace(Ret, "%1", "mailto:" & Label13.Text)
        If mailto = Ret Then mailto = Ret & " mailto:" & Label13.Text

		Call Shell(mailto, AppWinStyle.NormalFocus, False)

	End Sub

	Private Sub Frame4_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Frame4.MouseMove
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		' &H80000012 is an OLE system-color value, so the reset color follows the Windows theme
		' rather than being fixed.
		Label13.ForeColor = System.Drawing.ColorTranslator.FromOle(&H80000012)
		Label9.ForeColor = Label13.ForeColor
	End Sub
	
	Private Sub Label8_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label8.MouseMove
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		' The label handlers forward to Frame4_MouseMove with rebuilt arguments. That handler
		' ignores the coordinates, so only the color reset matters.
		Frame4_MouseMove(Frame4, New System.Windows.Forms.MouseEventArgs(Button * &H100000, 0, CInt(X), CInt(Y), 0))
	End Sub
	
	Private Sub Label1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseMove
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		Frame4_MouseMove(Frame4, New System.Windows.Forms.MouseEventArgs(Button * &H100000, 0, CInt(X), CInt(Y), 0))
	End Sub
	
	Private Sub Label11_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label11.MouseMove
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		Frame4_MouseMove(Frame4, New System.Windows.Forms.MouseEventArgs(Button * &H100000, 0, CInt(X), CInt(Y), 0))
	End Sub
	
	Private Sub Label12_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label12.MouseMove
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		Frame4_MouseMove(Frame4, New System.Windows.Forms.MouseEventArgs(Button * &H100000, 0, CInt(X), CInt(Y), 0))
	End Sub
	
	Private Sub Label14_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label14.MouseMove
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		Frame4_MouseMove(Frame4, New System.Windows.Forms.MouseEventArgs(Button * &H100000, 0, CInt(X), CInt(Y), 0))
	End Sub
	
	Private Sub Label16_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label16.MouseMove
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		Frame4_MouseMove(Frame4, New System.Windows.Forms.MouseEventArgs(Button * &H100000, 0, CInt(X), CInt(Y), 0))
	End Sub
	
	''' <summary>
	''' Losing focus returns all three link labels to the normal color, so no highlight is left
	''' behind.
	''' </summary>
	Private Sub About_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.LostFocus
		Label7.ForeColor = System.Drawing.ColorTranslator.FromOle(&H80000012)
		Label13.ForeColor = System.Drawing.ColorTranslator.FromOle(&H80000012)
		Label9.ForeColor = System.Drawing.ColorTranslator.FromOle(&H80000012)
	End Sub
	
	Private Sub Frame1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Frame1.MouseMove
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Label7.ForeColor = System.Drawing.ColorTranslator.FromOle(&H80000012)
	End Sub
	
	Private Sub Label13_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label13.MouseMove
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		' Only one link is highlighted at a time: Label13 takes the fixed highlight color and the
		' other two are reset.
		Label13.ForeColor = System.Drawing.ColorTranslator.FromOle(&H2100DE)
		Label7.ForeColor = System.Drawing.ColorTranslator.FromOle(&H80000012)
		Label9.ForeColor = System.Drawing.ColorTranslator.FromOle(&H80000012)
	End Sub
	
	Private Sub Label9_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label9.MouseMove
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Label7.ForeColor = System.Drawing.ColorTranslator.FromOle(&H80000012)
		Label13.ForeColor = System.Drawing.ColorTranslator.FromOle(&H80000012)
		Label9.ForeColor = System.Drawing.ColorTranslator.FromOle(&H2100DE)
	End Sub
	
    ''' <summary>
    ''' This handler has no Handles clause and is reached through Label7_Click and Label6_Click. It
    ''' always uses the .htm command, with no mailto fallback, and substitutes the URL for %1 or
    ''' else appends it.
    ''' </summary>
    Private Sub Label17_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Ret As String
        Dim mailto As String
        Dim homeUrl As String

        homeUrl = Localized.GetLocalized("Fax4Win.About.HomeUrl", "%1", "%2", "%3")

        Ret = AssocGetCommand(".htm", "open", 0)
        mailto = Replace(Ret, "%1", homeUrl)
        If mailto = Ret Then mailto = Ret & " " & homeUrl

        Call Shell(mailto, AppWinStyle.NormalFocus, False)
    End Sub
	
	Private Sub Label7_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Label7.Click
		Label17_Click(Nothing, New System.EventArgs())
	End Sub
	
	Private Sub Label6_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Label17_Click(Nothing, New System.EventArgs())
	End Sub
	
	''' <summary>
	''' This handler highlights Label7, not Label17. It is reached from the Label7 and Label6
	''' mouse-move handlers, which pass Nothing as the sender.
	''' </summary>
	Private Sub Label17_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Label7.ForeColor = System.Drawing.ColorTranslator.FromOle(&H2100DE)
		Label13.ForeColor = System.Drawing.ColorTranslator.FromOle(&H80000012)
		Label9.ForeColor = System.Drawing.ColorTranslator.FromOle(&H80000012)
	End Sub
	
	Private Sub Label7_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label7.MouseMove
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		Label17_MouseMove(Nothing, New System.Windows.Forms.MouseEventArgs(Button * &H100000, 0, CInt(X), CInt(Y), 0))
	End Sub
	
	Private Sub Label6_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		Label17_MouseMove(Nothing, New System.Windows.Forms.MouseEventArgs(Button * &H100000, 0, CInt(X), CInt(Y), 0))
	End Sub
	
	''' <summary>
	''' This repeats Label17_Click's logic for opening the home URL, so any change to how the URL is
	''' opened has to be made in both places.
	''' </summary>
	Private Sub Label9_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Label9.Click
        Dim Ret As String
        Dim mailto As String
        Dim homeUrl As String

        homeUrl = Localized.GetLocalized("Fax4Win.About.HomeUrl", "%1", "%2", "%3")

        Ret = AssocGetCommand(".htm", "open", 0)
        mailto = Replace(Ret, "%1", homeUrl)
        If mailto = Ret Then mailto = Ret & " " & homeUrl

        Call Shell(mailto, AppWinStyle.NormalFocus, False)
    End Sub

    ''' <summary>
    ''' A form shown with ShowDialog is not disposed when it closes, so it is disposed explicitly
    ''' once the dialog returns.
    ''' </summary>
    Private Sub picIcon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picIcon.Click
        Dim dlg As New Form_SysInfo_Dummy
        dlg.ShowDialog()
        dlg.Dispose()
    End Sub
End Class
