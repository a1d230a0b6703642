Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Runtime.InteropServices
''' <summary>
''' Owns the hidden window that exchanges text messages with other windows through WMCom and keeps a
''' debug log of received messages. Its window carries tag strings that other processes look up. The
''' HandleMessage timer polls for incoming messages and passes each one to a chain of handlers. The
''' public Any*, FaxView*, Xmit* and SendFax* functions build outgoing message strings and pick a
''' recipient window for them.
''' </summary>
Friend Class cIPC

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Integer overload: TerminateSubclassing uses it to put back the saved previous
    ''' window-procedure address.
    ''' </summary>
    Private Declare Function SetWindowLong Lib "user32.dll"  Alias "SetWindowLongA"(ByVal hWnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
    ''' <summary>
    ''' Delegate overload: the runtime marshals the delegate to a native callback pointer. The
    ''' delegate must stay referenced for as long as the window is subclassed, or the garbage
    ''' collector may free the thunk the window still calls.
    ''' </summary>
    Private Declare Function SetWindowLong Lib "user32.dll"  Alias "SetWindowLongA"(ByVal hWnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As SubWndProcDelegate) As Integer
    ''' <summary>
    ''' Forwards a message to the window procedure that was in place before subclassing.
    ''' </summary>
    Private Declare Function CallWindowProc Lib "user32.dll"  Alias "CallWindowProcA"(ByVal lpPrevWndFunc As Integer, ByVal hWnd As Integer, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    ''' <summary>
    ''' Tag names attached to this form's window with WMCom.SetWindowTag, so other processes can
    ''' find the window through WMCom.GetTaggedWindow. Fax4WinTag is also the tag passed to
    ''' WMCom.Init when the form loads.
    ''' </summary>
    Public Const Fax4WinTag As String = "fax4win-Dravotec-IPC-Tag"
    Private Const SendFaxTag As String = "sendfax-Dravotec-IPC-Tag"
    Private Const FaxViewTag As String = "faxview-Dravotec-IPC-Tag"
    Private Const FaxViewStartTag As String = "faxview-start-Dravotec-IPC-Tag"
    Private Const XmitTag As String = "xmit-Dravotec-IPC-Tag"
    Private Const endAsapTag As String = "endAsap-Dravotec-IPC-Tag"
    ''' <summary>
    ''' Guards ReceivedMessages_SelectedIndexChanged. While it is True, selecting a log entry does
    ''' not refill the combos.
    ''' </summary>
    Dim IsInitializing As Boolean

    ''' <summary>
    ''' Last visibility seen by FaxViewVisibleTag. A tag is only set or removed when this value
    ''' differs from the form's current visibility.
    ''' </summary>
    Dim LastFaxViewVisible As Boolean
    Dim LastSendFaxVisible As Boolean
    '
    ' Popup-Menü-Sichtbarkeit
    '
    Dim LastMeVisible As Boolean
    ''' <summary>
    ''' Requested visibility of this form. The Any.ME.visible message and a user close set it, and
    ''' HandleMessage_Tick applies it on its next pass.
    ''' </summary>
    Dim NextMeVisible As Boolean
    '
    ' Sortierung der JobList bei FaxView
    '
    Dim LastFaxViewJobListSortedTime As Double
    Dim LastFaxViewJobListSortedValue As Boolean

    ''' <summary>
    ''' Win32 index for the window-procedure slot of a window, used with SetWindowLong.
    ''' </summary>
    Const GWL_WNDPROC As Integer = (-4)
	''' <summary>
	''' Win32 non-client mouse message numbers (double-click, button down, button up in the title
	''' bar or frame).
	''' </summary>
	Const WM_NCLBUTTONDBLCLK = &HA3
	Const WM_NCLBUTTONDOWN = &HA1
	Const WM_NCLBUTTONUP = &HA2


    ''' <summary>
    ''' Holds the subclass delegate so it is not collected while native code still points at it.
    ''' </summary>
    Public SubWndProcDelegate_holder As SubWndProcDelegate
    ''' <summary>
    ''' Filled in by HandleMessageTypeRE from RE:SENDFAX.APPEND replies. OtherEndStillAskingUser
    ''' holds the VB.Timer value of the latest ASKINGUSER reply.
    ''' </summary>
    Dim OtherEndIsAskingUser As Boolean
    Dim OtherEndStillAskingUser As Double
    Dim OtherEndDidAppend As Boolean
    Dim hGcObj1 As GCHandle

    <DebuggerNonUserCode()> _
    Public Sub New()
      MyBase.New()
      Me.InitializeComponent()


    End Sub

    Public Function GetOtherEndIsAskingUser() As Boolean
        GetOtherEndIsAskingUser = OtherEndIsAskingUser
    End Function 'GetOtherEndIsAskingUser 
    Public Function GetOtherEndStillAskingUser() As Double
        GetOtherEndStillAskingUser = OtherEndStillAskingUser
    End Function 'GetOtherEndStillAskingUser 
    Public Function GetOtherEndDidAppend() As Boolean
        GetOtherEndDidAppend = OtherEndDidAppend
    End Function 'GetOtherEndDidAppend 
    ''' <summary>
    ''' Clears all three reply fields, so a later RE:SENDFAX.APPEND reply can be told apart from an
    ''' earlier one.
    ''' </summary>
    Public Sub ResetOtherEndVars()
        OtherEndStillAskingUser = 0
        OtherEndDidAppend = False
        OtherEndIsAskingUser = False
    End Sub 'ResetOtherEndVars 
    ''' <summary>
    ''' Publishes which forms are visible by setting or removing the FaxView and SendFax tags on
    ''' this window, always with the value 42. It only acts on a change against the Last* fields.
    ''' Any error, for example while reading a form, jumps to the label and is ignored.
    ''' </summary>
    Public Sub FaxViewVisibleTag()
        ' let the other side know, what is visible
        On Error GoTo VisibleTagFehler
        If Not Me Is Nothing Then

            If LastFaxViewVisible <> FaxView().Visible Then
                If FaxView().Visible Then
                    WMCom.SetWindowTag(Me.Handle.ToInt32(), FaxViewTag, 42)
                Else
                    WMCom.RemoveWindowTag(Me.Handle.ToInt32(), FaxViewTag)
                End If
                LastFaxViewVisible = FaxView().Visible
            End If

            If LastSendFaxVisible <> SendFaxForm().Visible Then

                If SendFaxForm().Visible Then
                    WMCom.SetWindowTag(Me.Handle.ToInt32, SendFaxTag, 42)
                Else
                    WMCom.RemoveWindowTag(Me.Handle.ToInt32, SendFaxTag)
                End If

                LastSendFaxVisible = SendFaxForm().Visible

            End If
        End If
        Exit Sub
VisibleTagFehler:
    End Sub 'FaxViewVisibleTag 
    ''' <summary>
    ''' Marks this window with the start tag. FaxViewStartHWND looks it up, and IPC_FormClosed
    ''' removes it.
    ''' </summary>
    Public Sub SetFaxViewStartTag()
        WMCom.SetWindowTag(Me.Handle.ToInt32, FaxViewStartTag, 42)
    End Sub 'SetFaxViewStartTag 
    Public Function FaxViewStartHWND() As Integer
        FaxViewStartHWND = WMCom.GetTaggedWindow(FaxViewStartTag)
    End Function 'FaxViewStartHWND 
    ''' <summary>
    ''' Stores the delegate in the field first, so it is referenced before native code receives it.
    ''' SetWindowLong returns the previous procedure address, which is saved for SubWndProc and
    ''' TerminateSubclassing. TerminateSubclassing therefore only restores a real address after this
    ''' has run.
    ''' </summary>
    Public Sub InitializeSubclassing(ByVal hWnd As Integer, ByRef iNewProc As SubWndProcDelegate)
        SubWndProcDelegate_holder = iNewProc
        m_intptrPrevWndProc = SetWindowLong(hWnd, GWL_WNDPROC, iNewProc)
    End Sub 'InitializeSubclassing 
    Public Sub TerminateSubclassing(ByVal hWnd As Integer)
        SetWindowLong(hWnd, GWL_WNDPROC, m_intptrPrevWndProc)
    End Sub 'TerminateSubclassing 
    ''' <summary>
    ''' Passes every message unchanged to the saved previous procedure, so subclassing does not
    ''' alter the window's behaviour.
    ''' </summary>
    Private Function SubWndProc(ByVal hWnd As Integer, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
        SubWndProc = CallWindowProc(m_intptrPrevWndProc, hWnd, msg, wParam, lParam)
    End Function


    ''' <summary>
    ''' Sets the global loaded flag and resets the visibility state. It then subclasses the window
    ''' and starts WMCom with this handle, Fax4WinTag and 300. The remaining steps fill the test
    ''' combos with sample commands.
    ''' </summary>
    Private Sub IPC_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim myText As String
        Fax4WinBasics.IpcFormLoaded = True
        LastFaxViewVisible = False
        LastMeVisible = False
        NextMeVisible = False
        GC.Collect()
        InitializeSubclassing(Me.Handle.ToInt32, AddressOf Me.SubWndProc)
        WMCom.Init(Me.Handle.ToInt32, Fax4WinTag, 300)
        Message.Items.Clear()
        Message.Items.Add("Xmit.Reload")
        Message.Items.Add("Xmit.ForcedConnectCheck")
        Message.Items.Add("Xmit.Show")
        Message.Items.Add("Xmit.End")
        Message.Items.Add("FaxView.SetFocus")
        Message.Items.Add("FaxView.Info.PauseWorker=True")
        Message.Items.Add("FaxView.Info.PauseWorker=False")
        Message.Items.Add("Any.LoadProfile")
        Message.Items.Add("Any.ME.visible=True")
        Message.Items.Add("Any.ME.visible=False")
        Message.Items.Add("Xmit.Set.PauseWorker=True")
        Message.Items.Add("Xmit.Set.PauseWorker=False")
        Message.Items.Add("Xmit.Query.PauseWorker")
        Message.Items.Add("Xmit.Balloon('this is the caption','this is the text',INFO,10)")
        Message.SelectedIndex = 0
        ' The title is built while the only Recipient entry is this window's own hex handle, so it
        ' shows that handle. Handle 0 is added to the list afterwards.
        Recipient.Items.Add(Utilities.HexString(Me.Handle.ToInt32))
        Recipient.SelectedIndex = 0
        Me.Text = Utilities.AppEXEName + " IPC  (HWND=" + Recipient.Text + ")"
        Recipient.Items.Insert(0, Utilities.HexString(0))
    End Sub


    ''' <summary>
    ''' A user close only hides the form and stops message duplication. The form, its WMCom setup
    ''' and its tags stay alive. Every other close reason goes ahead.
    ''' </summary>
    Private Sub IPC_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        If UnloadMode = CloseReason.UserClosing Then
            Cancel = True
            Me.Hide()
            ' Cleared so the next HandleMessage_Tick pass does not show the form again.
            NextMeVisible = False
            WMCom.DuplicateMessages(0)
        End If
        eventArgs.Cancel = Cancel
    End Sub


    ''' <summary>
    ''' Shutdown order: clear the loaded flag, then pump window messages until WMCom's sender queue
    ''' is empty. Only after that are the tags removed, the threads stopped and WMCom destroyed, so
    ''' queued outgoing messages can still be delivered.
    ''' </summary>
    Private Sub IPC_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Fax4WinBasics.IpcFormLoaded = False


        ' vor dem Löschen alle outstanding Messages verschicken
        While WMCom.SenderQueueDepth() > 0
            System.Windows.Forms.Application.DoEvents()
        End While
        WMCom.RemoveWindowTag(Me.Handle.ToInt32, FaxViewStartTag)
        WMCom.RemoveWindowTag(Me.Handle.ToInt32, SendFaxTag)
        WMCom.RemoveWindowTag(Me.Handle.ToInt32, GetXmitTag())
        WMCom.TerminateThreads()

        WMCom.Destruct()
    End Sub


    ''' <summary>
    ''' Keeps WMCom's debug duplication in step with visibility. Messages are only mirrored while
    ''' the log form is shown.
    ''' </summary>
    Private Sub IPC_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        If Me.Visible <> LastMeVisible Then
            LastMeVisible = Me.Visible
            WMCom.DuplicateMessages(Me.Visible)
        End If
    End Sub

 ''' <summary>
 ''' Toggles whether debug copies from sender handle 0 are logged; see HandleMessage_Tick.
 ''' </summary>
 Public Sub Menu_ZeroSender_Show_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_ZeroSender_Show.Click
        Menu_ZeroSender_Show.Checked = Not (Menu_ZeroSender_Show.Checked)
    End Sub


    ''' <summary>
    ''' Enter (key code 13) in the message box sends the current text, just like the button.
    ''' </summary>
    Private Sub Message_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Message.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        If KeyCode = 13 Then
            Me.SendDataButton_Click(SendDataButton, New System.EventArgs())
        End If
    End Sub


    ''' <summary>
    ''' A log line has the form HexString(sender) + two spaces + text. The first 10 characters are
    ''' taken as the handle and the rest, trimmed, as the text, which relies on Utilities.HexString
    ''' producing 10 characters. Both values are moved to the top of their combos, with any existing
    ''' duplicate removed, so they can be resent directly.
    ''' </summary>
    Private Sub ReceivedMessages_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ReceivedMessages.SelectedIndexChanged

        Dim ind As Integer
        Dim hwnd As String
        Dim msgText As String
        Dim pos As Integer
        If Not IsInitializing Then
            If ReceivedMessages.SelectedIndex >= 0 Then
                hwnd = VB.Left(ReceivedMessages.Text, 10)
                msgText = Trim(Mid(ReceivedMessages.Text, 10 + 1))
                ind = Utilities.IndexInCombo(Recipient, hwnd)
                If ind >= 0 Then
                    Recipient.Items.RemoveAt(ind)
                End If
                Recipient.Items.Insert(0, hwnd)
                Recipient.SelectedIndex = 0
                ind = Utilities.IndexInCombo(Message, msgText)
                If ind >= 0 Then
                    Message.Items.RemoveAt(ind)
                End If
                Message.Items.Insert(0, msgText)
                Message.SelectedIndex = 0
            End If
        End If
    End Sub


    Private Sub Recipient_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Recipient.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        If KeyCode = 13 Then
            Me.SendDataButton_Click(SendDataButton, New System.EventArgs())
        End If
    End Sub


    ''' <summary>
    ''' Typed text that is not yet a list item is inserted at the top. The message goes to the
    ''' handle parsed from the Recipient text, and the WMCom status is not used.
    ''' </summary>
    Private Sub SendDataButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SendDataButton.Click
        Dim stat As Integer

        If Message.SelectedIndex < 0 Then
            Message.Items.Insert(0, Message.Text)
            Message.SelectedIndex = 0
        End If
        stat = WMCom.SendMessage(Message.Text, Utilities.String2Integer(Recipient.Text), "")
    End Sub


    ''' <summary>
    ''' These three functions find windows by tag. SingleSendFaxHWND uses GetSingleTaggedWindow
    ''' instead of GetTaggedWindow.
    ''' </summary>
    Public Function Fax4WinHWND() As Integer
        Fax4WinHWND = WMCom.GetTaggedWindow(Fax4WinTag)
    End Function 'Fax4WinHWND 
    Public Function FaxViewHWND() As Integer
        FaxViewHWND = WMCom.GetTaggedWindow(FaxViewTag)
    End Function 'FaxViewHWND 
    Public Function SingleSendFaxHWND() As Integer
        SingleSendFaxHWND = WMCom.GetSingleTaggedWindow(SendFaxTag)
    End Function 'SingleSendFaxHWND 
    ''' <summary>
    ''' These two routines reuse the timer's reentrancy flag: setMessageTimerOn clears it and
    ''' setMessageTimeroff sets it. While it is True, HandleMessage_Tick does nothing.
    ''' </summary>
    Public Sub setMessageTimerOn()
        InHandleMessageTimer = False
    End Sub
    Public Sub setMessageTimeroff()
        InHandleMessageTimer = True
    End Sub
    Dim InHandleMessageTimer As Boolean = False
    ''' <summary>
    ''' Each tick first applies any pending visibility and refreshes the visibility tags. It then
    ''' takes queued messages one at a time until none is left or the application is ending.
    ''' InHandleMessageTimer blocks reentry, because DoEvents inside the loop can raise Tick again.
    ''' Exceptions end the pass silently, and Finally always releases the flag.
    ''' </summary>
    Private Sub HandleMessage_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HandleMessage.Tick
        Dim SenderHWND As Integer
        Dim res As Integer
        Dim handled As Integer
        Dim Message As String = ""

        If Not Me Is Nothing Then
            If Not InHandleMessageTimer Then
                InHandleMessageTimer = True
                Try
                    Do
                        ' Hiding moves the form to -1000,-1000 before Visible is cleared. Showing
                        ' sets a 500x500 form at 10,10.
                        If NextMeVisible <> Me.Visible Then
                            If NextMeVisible Then
                                Me.Width = 500
                                Me.Height = 500
                                Me.Left = 10
                                Me.Top = 10
                            Else
                                Me.Left = -1000
                                Me.Top = -1000
                            End If
                            Me.Visible = NextMeVisible
                        End If
                        ' see even if a fax-view is visible
                        FaxViewVisibleTag()

                        Message = ""
                        ' A result of 0 means a message was returned. Any other result ends the
                        ' loop after the debug-copy check.
                        res = WMCom.GetUnhandledMessage(Message, SenderHWND)
                        If Trim(Message) <> "" Then
                            Message = Message
                        End If
                        ' until there is no new message
                        If res = 0 Then

                            ' PauseWorker traffic and empty text are not logged. For
                            ' Any.ProxyAuth= (14 characters) only the prefix is logged and the
                            ' value is masked, so credentials stay out of the debug output.
                            If InStr(Message, "PauseWorker") = 0 And Trim(Message) <> "" Then
                                If UCase(VB.Left(Message, 14)) = "ANY.PROXYAUTH=" Then
                                    outDebugMsg("IPC: " + VB.Left(Message, 14) + "***")
                                Else
                                    outDebugMsg("IPC: " + Message)
                                End If

                            End If
                            ' Replies (RE:) go only to HandleMessageTypeRE. Everything else runs
                            ' through the chain Fax4Win, Xmit, SendFax, Common, and the first
                            ' handler that returns nonzero stops it. A prefix claimed by an
                            ' earlier handler never reaches a later one.
                            If UCase(VB.Left(Message, 3)) = "RE:" Then
                                handled = HandleMessageTypeRE(Message, SenderHWND)
                            Else
                                ' give that message to every window, which understands it                        
                                ' if not Fax4win, then it must be a global message
                                handled = HandleMessageFax4Win(Message, SenderHWND)
                                If handled = 0 Then
                                    handled = HandleMessageXmit(Message, SenderHWND)
                                End If
                                If handled = 0 Then
                                    handled = HandleMessageTypeSendFax(Message, SenderHWND)
                                End If
                                ' real common handling
                                If handled = 0 Then
                                    handled = HandleMessageCommon(Message, SenderHWND)
                                End If

                                '
                                ' still not handled, so we show it to the user
                                '
                                If Me.Visible And handled = 0 Then
                                    ' Unhandled messages are only reported while this form is
                                    ' visible. Otherwise they are dropped.
                                    MsgBox("Unknown IPC-Message:" + Chr(10) + "Sender = " + VB6.Format(SenderHWND, "0") + Chr(10) + "Text = '" + Message + "'", MsgBoxStyle.Information, My.Application.Info.AssemblyName + " - IPC-Message unknown")
                                End If
                            End If
                        Else
                            ' Checks whether WMCom holds a debug copy of a message. res is reused,
                            ' so 0 here means a copy was returned.
                            res = WMCom.GetDebugMessageDuplicate(Message, SenderHWND)

                            ' Copies from sender 0 are skipped unless the menu item is checked.
                            ' Forcing res to 1 also ends the loop for this tick.
                            If res = 0 And SenderHWND = 0 And Not Me.Menu_ZeroSender_Show.Checked Then
                                res = 1
                            End If
                            ' Debug-Message
                            If Not res = 0 Then
                            Else
                                If Not Me.Visible Then
                                    If Me.WindowState <> FormWindowState.Normal Then
                                        Me.WindowState = FormWindowState.Normal
                                    End If
                                    Me.Show()
                                End If
                                ' put it into the log
                                Message = Utilities.HexString(SenderHWND) + "  " + Message
                                Me.ReceivedMessages.Items.Insert(0, Message)
                                Me.ReceivedMessages.SelectedIndex = -1
                                ' Newest entries go on top. Once the count reaches 51, index 50 is
                                ' removed, which keeps at most 50 lines.
                                If Me.ReceivedMessages.Items.Count > 50 Then
                                    Me.ReceivedMessages.Items.RemoveAt(50)
                                End If

                                '
                                ' provide a list of valid sender-handles
                                '
                                Message = Utilities.HexString(SenderHWND)
                                ' Each new sender handle is offered as a recipient, so a reply can
                                ' be sent to it from the form.
                                If Utilities.IndexInCombo(Me.Recipient, Message) < 0 Then
                                    Me.Recipient.Items.Insert(0, Message)
                                End If

                            End If
                        End If
                        System.Windows.Forms.Application.DoEvents()
                    Loop Until res <> 0 Or Not EndApplicationAsap = eEndApplicationAsap.False
                Catch ex As Exception
                Finally
                    InHandleMessageTimer = False
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any RE: message returns 1, even one with an unknown suffix, so unknown replies are consumed
    ''' without a notice. The comparison uses the upper-cased text and checks for exact equality.
    ''' </summary>
    Private Function HandleMessageTypeRE(ByRef Message As String, ByRef SenderHWND As Integer) As Integer
        Dim TestMessage As String

        HandleMessageTypeRE = 0

        If UCase(VB.Left(Message, 3)) = "RE:" Then
            TestMessage = UCase(Message)
            HandleMessageTypeRE = 1
            If TestMessage = "RE:FAXVIEW.SETFOCUS=MODAL-BLOCKED" Then
                MsgBox(Localized.GetLocalized("Fax4Win.IPCom.FaxViewModalBlocked.Msg", "%1", "%2", "%3"), MsgBoxStyle.Information, Localized.GetLocalized("Fax4Win.IPCom.FaxViewModalBlocked.Caption", "%1", "%2", "%3"))
            ElseIf TestMessage = "RE:SENDFAX.APPEND=ASKINGUSER" Then
                ' The timestamp of the latest ASKINGUSER reply, exposed through
                ' GetOtherEndStillAskingUser.
                OtherEndStillAskingUser = VB.Timer()
                OtherEndIsAskingUser = True
            ElseIf TestMessage = "RE:SENDFAX.APPEND=FALSE" Then
                OtherEndIsAskingUser = False
                OtherEndDidAppend = False
            ElseIf TestMessage = "RE:SENDFAX.APPEND=TRUE" Then
                OtherEndIsAskingUser = False
                OtherEndDidAppend = True
            End If
        End If

    End Function 'HandleMessageTypeRE 
    ''' <summary>
    ''' Parses SENDFAX.APPEND(path). The 15-character prefix is skipped and the last character
    ''' dropped. For example, "SendFax.Append(C:\a.tif)" (24 characters) gives Mid(16, 8) =
    ''' "C:\a.tif". ASKINGUSER is sent before the dialog opens, and the dialog is shown non-modally
    ''' with the sender handle.
    ''' </summary>
    Private Function HandleMessageTypeSendFax(ByRef Message As String, ByRef SenderHWND As Integer) As Integer
        Dim Temp As String
        HandleMessageTypeSendFax = 0
        If UCase(VB.Left(Message, 15)) = "SENDFAX.APPEND(" Then
            HandleMessageTypeSendFax = 1
            WMCom.SendMessage("RE:SENDFAX.APPEND=ASKINGUSER", SenderHWND, "")
            Temp = Mid(Message, 16, Message.Length - 16)
            Dim bform As New AppendFaxjobDialog(Temp, SenderHWND)
            bform.Show()
        End If
    End Function 'HandleMessageTypeSendFax 

    ''' <summary>
    ''' Commands are matched on an upper-case copy, but arguments are cut from the original Message,
    ''' so paths and IDs keep their case. The function returns 1 for a FAXVIEW. or FAX4WIN. prefix
    ''' unless the sub-command is unknown, in which case it returns 0 and the later handlers get a
    ''' chance.
    ''' </summary>
    Private Function HandleMessageFax4Win(ByRef Message As String, ByRef SenderHWND As Integer) As Integer

        Dim ResXX As Integer
        Dim tempMessage As String = UCase(Message)
        Dim temp As String
        Dim temp2 As String
        Dim TempString As String

        HandleMessageFax4Win = 0
        If VB.Left(tempMessage, 8) = "FAXVIEW." Then
            HandleMessageFax4Win = 1
            ' Argument positions count from the 8-character prefix. "FaxView.NewJob(123)" (19
            ' characters) gives Mid(16, 3) = "123". This only acts while FaxView is visible.
            If Mid(tempMessage, 9, 7) = "NEWJOB(" Then
                If FaxView().Visible Then
                    TempString = Mid(Message, 16, Len(Message) - 16)
                    outDebugMsg("IPC-JobID: " + TempString + " ShowedNode.Name=" + ShowedNode.Name)
                    ' The job is looked up in the box that FaxView shows. For any other node ResXX
                    ' keeps its initial 0, so only completed jobs are searched.
                    If ShowedNode.Name = ("draftsbox") Then
                        ResXX = GetDraftJob(TempString, AddressOf AddJob)
                    ElseIf ShowedNode.Name = ("outbox") Then
                        ResXX = GetRunningJob(TempString, AddressOf AddJob)

                    End If
                    ' Nur, wenn keiner von beiden gefunden wurde:
                    If ResXX = 0 Then
                        ResXX = GetCompletedJob(TempString, AddressOf AddJob, 0)
                    End If

                    FaxView().Refresh()
                    Application.DoEvents()
                End If
            ElseIf Mid(tempMessage, 9, 7) = "BADJOB(" Then
                ' Same extraction done in two steps: "FaxView.BadJob(J7)" gives "J7" after the
                ' trailing ")" is removed. Errors jump to the BadJob label at the end, and the
                ' function still returns 1.
                TempString = Mid(Message, 16)
                TempString = VB.Left(TempString, Len(TempString) - 1)
                outDebugMsg("IPC-JobID: " + TempString)
                If FaxView().Visible Then
                    On Error GoTo BadJob
                    If FaxView().JobList.Items.Item(TempString) IsNot Nothing Then
                        outDebugMsg("Remove IPC-JobID: " + TempString)
                        FaxView().JobList.Items.RemoveByKey(TempString)
                    End If
                    FaxView().Refresh()
                    Application.DoEvents()
                End If
            ElseIf Mid(tempMessage, 9, 7) = "REPORT(" Then
                TempString = Mid(Message, 16, Len(Message) - 16)

                Report.Report_ShowJob(TempString)
            ElseIf Mid(tempMessage, 9, 17) = "INFO.PAUSEWORKER=" Then

                If Mid(tempMessage, 26) = UCase("True") Then
                    ResXX = FaxView().SetXmitState("offline", False)
                Else
                    ResXX = FaxView().SetXmitState("online", False)
                End If
                ResXX = WMCom.SendMessage("RE:" + Message, SenderHWND, "")
                ' Save(TifFile,Target)
            ElseIf Mid(tempMessage, 9, 5) = "SAVE(" Then
                If SendFaxFormLoaded Then
                    If SendFaxForm().Visible Then
                        temp = Mid(Message, 14, Len(Message) - 14)
                        Utilities.FileCopy_Renamed(SendFaxForm().TiffFileName(0).Text, temp)
                        SendFaxForm().JobId.Text = "Unload Fax4Win"
                        SendFaxForm().Close()
                    End If
                End If
            ElseIf Mid(tempMessage, 9, 11) = "RESOLUTION=" Then
                If SendFaxFormLoaded Then
                    If SendFaxForm().Visible Then
                        If Mid(tempMessage, 20, 2) = "HI" Then
                            SendFaxForm().Menu_PopUp_Resolution_Change2Low_Click(SendFaxForm()._Menu_PopUp_Resolution_Change2Low_0, New System.EventArgs())
                        Else
                            SendFaxForm().Menu_PopUp_Resolution_Change2Low_Click(SendFaxForm()._Menu_PopUp_Resolution_Change2Low_1, New System.EventArgs())
                        End If
                    End If
                End If
            ElseIf Mid(tempMessage, 9, 7) = "VISIBLE" Then
                If FaxView().Visible Then
                    ResXX = WMCom.SendMessage("RE:" + Message + "=True", SenderHWND, "")
                End If
            ElseIf Mid(tempMessage, 9, 8) = "SETFOCUS" Then
                If FaxView().Visible Then
                    On Error GoTo ModalBlocked
                    If FaxView().WindowState = FormWindowState.Minimized Then
                        FaxView().WindowState = FormWindowState.Normal
                    End If

                    ForceForegroundWindow(FaxView().Handle)
                    ResXX = WMCom.SendMessage("RE:" + Message + "=succeeded", SenderHWND, "")
                    Exit Function
ModalBlocked:
                    ResXX = WMCom.SendMessage("RE:" + Message + "=modal-blocked", SenderHWND, "")
                End If
            ElseIf Mid(tempMessage, 9, 15) = "JOBLIST.SORTED=" Then
                If FaxView().Visible Then
                    TempString = UCase(Trim(Mid(Message, 24)))
                    If TempString = UCase("True") Or TempString = UCase("Wahr") Then

                        ListViewUtils.SortListView(FaxView().JobList, 0, False)
                    Else
                        ListViewUtils.ClearLVSorting(FaxView().JobList)
                    End If
                End If
            Else
                HandleMessageFax4Win = 0
            End If
        ElseIf VB.Left(tempMessage, 8) = "FAX4WIN." Then
            HandleMessageFax4Win = 1
            If Mid(tempMessage, 9, 5) = "ALTF4" Then
                ' Only raises EndApplicationAsap to ShowCancelAlert and never lowers a higher
                ' state. The refresh timer is enabled so FaxView acts on it. The acknowledgement
                ' is sent in every case.
                If EndApplicationAsap < eEndApplicationAsap.ShowCancelAlert Then
                    EndApplicationAsap = eEndApplicationAsap.ShowCancelAlert
                    FaxView().RefreshTimer.Enabled = True
                End If
                WMCom.SendMessage("RE:" + Message, SenderHWND, "")
            ElseIf Mid(tempMessage, 9) = "SETFOCUS(SENDFAXFORM)" Then
                If SendFaxFormLoaded Then
                    On Error GoTo Fax4WinSetFocus
                    SendFaxForm().BringToFront()
                    WMCom.SendMessage("RE:" + Message, SenderHWND, "")
                End If
            ElseIf Mid(tempMessage, 9, 15) = "XMITCONNECTION=" Then

                With FaxView().SB_NoServerConnection

                    If Mid(tempMessage, 24) = "OK" Then
                        Options().NoServerConnection.Visible = False
                        .Text = " "
                        'if menu is ckeked, then connection slot was busy
                        FaxView().Menu_PopUp_ConnectionCheck.Enabled = True
                    ElseIf Mid(tempMessage, 24) = "NONE" Then
                            FaxView().Menu_PopUp_ConnectionCheck.Enabled = True
                            Options().NoServerConnection.Visible = True
                            .Text = Localized.GetLocalized("Fax4Win.IPCom.ServerConnectionFailed", "%1", "%2", "%3") + "  "
                        Else
                            HandleMessageFax4Win = 0
                        End If
                End With

            Else
                HandleMessageFax4Win = 0
            End If
        End If
        ' Keeps the normal path out of the error labels. An error jumping to a label returns
        ' whatever result was already set.
        Exit Function
BadJob:
Fax4WinSetFocus:
    End Function 'HandleMessageFax4Win 
    ''' <summary>
    ''' Claims every XMIT. message without acting on it. Such messages therefore stop here and never
    ''' reach later handlers or the unknown-message box.
    ''' </summary>
    Private Function HandleMessageXmit(ByRef Message As String, ByRef SenderHWND As Integer) As Integer
        HandleMessageXmit = 0
        If UCase(VB.Left(Message, 5)) = "XMIT." Then
            HandleMessageXmit = 1
        End If
    End Function 'HandleMessageXmit 
    Private Function HandleMessageSendFax(ByRef Message As String, ByRef SenderHWND As Integer) As Integer
        HandleMessageSendFax = 0
        If UCase(VB.Left(Message, 5)) = "XMIT." Then
            HandleMessageSendFax = 1
        End If
    End Function 'HandleMessageSendFax 
    Private Function HandleMessageCommon(ByRef Message As String, ByRef SenderHWND As Integer) As Integer
        Dim myText As String
        Dim x As Boolean

        HandleMessageCommon = 0

        If UCase(VB.Left(Message, 4)) = "ANY." Then

            HandleMessageCommon = 1
            ' Compares only 11 characters, so "Any.LoadProfile=key" matches too, but the key is
            ' not used. After LoadProfile, values are read unless a read is already in progress,
            ' then the send form (if loaded) and FaxView re-read the profile.
            If UCase(Mid(Message, 5, 11)) = "LOADPROFILE" Then
                LoadProfile("", -1)

                ' after we reloaded the profile, the options are read
                ' and proc is not read in this case
                If Not Profiles().GetReadingValues() Then
                    Call Profiles().ReadValues("")
                End If
                If SendFaxFormLoaded Then
                    Call SendFaxForm().ReadProfile(False)
                End If
                Call FaxView().ReadProfile()

            ElseIf UCase(Mid(Message, 5, 5)) = "INFO(" Then

                MsgBox(Mid(Message, 10, Len(Message) - 10), MsgBoxStyle.Information)
                WMCom.SendMessage("RE:" + Message, SenderHWND, "")
            ElseIf UCase(Mid(Message, 5)) = "XMIT.QUIESCING" Then
                FaxView().SetXmitState("remove", False)

            ElseIf UCase(Mid(Message, 5, 11)) = "ME.VISIBLE=" Then

                If UCase(Trim(Mid(Message, 16))) = UCase("True") Or UCase(Trim(Mid(Message, 16))) = UCase("TRUE") Then
                    WMCom.DuplicateMessages(1)
                    NextMeVisible = True
                Else
                        NextMeVisible = False
                    WMCom.DuplicateMessages(False)
                End If
            ElseIf UCase(Mid(Message, 5, 6)) = "ERROR(" Then
                MsgBox(Mid(Message, 11, Len(Message) - 11), MsgBoxStyle.Information)
                WMCom.SendMessage("RE:" + Message, SenderHWND, "")
            Else
                HandleMessageCommon = 0
            End If
        End If
    End Function 'HandleMessageCommon 
    ''' <summary>
    ''' Sends the credentials in plain text. Receivers running HandleMessage_Tick mask them in their
    ''' debug log.
    ''' </summary>
    Public Function AnyProxyAuth(ByRef UserPasswordString As String, Optional ByRef Recipient As Integer = 0) As Integer
        AnyProxyAuth = WMCom.SendMessage("Any.ProxyAuth=" & UserPasswordString, Recipient, "")
    End Function 'AnyProxyAuth 
    ''' <summary>
    ''' Sends the visibility command to this window first and then to Recipient. Only the result of
    ''' the second send is returned. Str(Value) gives "True" or "False", which the receiver compares
    ''' case-insensitively.
    ''' </summary>
    Public Function IPCvisible(Optional ByRef Value As Boolean = True, Optional ByRef Recipient As Integer = 0) As Integer
        IPCvisible = WMCom.SendMessage("Any.ME.visible=" & Trim(Str(Value)), MyBase.Handle.ToInt32, "")
        IPCvisible = WMCom.SendMessage("Any.ME.visible=" & Trim(Str(Value)), Recipient, "")
    End Function 'IPCvisible 
    ''' <summary>
    ''' ProfileKey is ByRef, so a caller's empty variable is filled with the current profile key.
    ''' </summary>
    Public Function AnyLoadProfile(Optional ByRef ProfileKey As String = "", Optional ByRef Recipient As Integer = 0) As Integer
        If Len(ProfileKey) = 0 Then ProfileKey = Profile.CurrProfileKey("")
        AnyLoadProfile = WMCom.SendMessage("Any.LoadProfile=" & ProfileKey, Recipient, "")
    End Function 'AnyLoadProfile 
    Public Function AnyError(ByRef ErrorText As String, Optional ByRef Recipient As Integer = 0) As Integer
        AnyError = WMCom.SendMessage("Any.Error(" & ErrorText & ")", Recipient, "")
    End Function 'AnyError 
    Public Function AnyInfo(ByRef InfoText As String, Optional ByRef Recipient As Integer = 0) As Integer
        AnyInfo = WMCom.SendMessage("Any.Info(" & InfoText & ")", Recipient, "")
    End Function 'AnyInfo 
    Public Function AnyXmitQuiescing(Optional ByRef Recipient As Integer = 0) As Integer
        AnyXmitQuiescing = WMCom.SendMessage("Any.Xmit.Quiescing", Recipient, "")
    End Function 'AnyXmitQuiescing 
    Public Function AnyProcessTime(Optional ByRef Recipient As Integer = 0) As Integer
        AnyProcessTime = WMCom.SendMessage("Any.ProcessTime", Recipient, "")
    End Function 'AnyProcessTime 
    Public Function Fax4WinPing() As Integer
        Fax4WinPing = WMCom.SendMessage("Fax4Win.Ping", 0, "")
    End Function 'Fax4WinPing 
    Public Function Fax4WinAltF4() As Integer
        Fax4WinAltF4 = WMCom.SendMessage("Fax4Win.AltF4", 0, "")
    End Function 'Fax4WinAltF4 
    ''' <summary>
    ''' A recipient of 0 is replaced by FaxView's handle. Because Recipient is ByRef, the resolved
    ''' handle reaches the caller's variable. The function returns -2 without sending when no window
    ''' is found, and the send carries FaxViewTag.
    ''' </summary>
    Private Function FaxViewAction(ByRef Action As String, Optional ByRef Recipient As Integer = 0) As Integer
        If Recipient = 0 Then Recipient = WMCom.FaxViewHWND()
        If Recipient = 0 Then
            FaxViewAction = -2
        Else
            FaxViewAction = WMCom.SendMessage("FaxView." + Action, Recipient, FaxViewTag)
        End If
    End Function 'FaxViewAction 
    ''' <summary>
    ''' The send time is recorded as an OLE date before sending. On Error Resume Next lets the send
    ''' go ahead even if touching FaxView fails.
    ''' </summary>
    Public Function FaxViewNewJob(ByRef JobId As String, Optional ByRef Recipient As Integer = 0) As Integer
        On Error Resume Next
        FaxView().lastSendedNewMessageTime = Now.ToOADate
        FaxViewNewJob = FaxViewAction("NewJob(" & JobId & ")", Recipient)
    End Function 'FaxViewNewJob 
    Public Function FaxViewBadJob(ByRef JobId As String, Optional ByRef Recipient As Integer = 0) As Integer
        FaxViewBadJob = FaxViewAction("BadJob(" & JobId & ")", Recipient)
    End Function 'FaxViewBadJob 
    Public Function FaxViewInfoPauseWorker(ByRef IsPaused As Boolean, Optional ByRef Recipient As Integer = 0) As Integer
        If IsPaused Then
            FaxViewInfoPauseWorker = FaxViewAction("Info.PauseWorker=True", Recipient)
        Else
            FaxViewInfoPauseWorker = FaxViewAction("Info.PauseWorker=False", Recipient)
        End If
    End Function 'FaxViewInfoPauseWorker 
    Public Function FaxViewSetFocus(Optional ByRef Recipient As Integer = 0) As Integer
        FaxViewSetFocus = FaxViewAction("SetFocus", Recipient)
    End Function 'FaxViewSetFocus 
    Public Function SendFaxFormSetFocus(Optional ByRef Recipient As Integer = 0) As Integer
        SendFaxFormSetFocus = WMCom.SendMessage("Fax4Win.SetFocus(SendFaxForm)", Recipient, Fax4WinTag)
    End Function 'SendFaxFormSetFocus 
    ''' <summary>
    ''' Repeats are suppressed for 1.25 s, and the function returns 0 in that case. For example,
    ''' True sent at 100.0 and True again at 100.5 is skipped. True at 101.3 is sent, and False at
    ''' 100.5 is sent because the value changed.
    ''' </summary>
    Public Function FaxViewJobListSorted(ByRef Value As Boolean, Optional ByRef Recipient As Integer = 0) As Integer
        FaxViewJobListSorted = 0
        If Value <> LastFaxViewJobListSortedValue Or VB.Timer() - LastFaxViewJobListSortedTime > 1.25 Then
            LastFaxViewJobListSortedValue = Value
            LastFaxViewJobListSortedTime = VB.Timer()
            FaxViewJobListSorted = FaxViewAction("JobList.sorted=" & Trim(Str(Value)), Recipient)
        End If
    End Function 'FaxViewJobListSorted 
    Public Function HWndIsXmit(ByRef hwnd As Integer) As Boolean
        HWndIsXmit = WMCom.GetWindowTag(hwnd, XmitTag)
    End Function 'HWndIsXmit 
    Public Function XmitPing() As Integer
        XmitPing = WMCom.SendMessage("Xmit.Ping", 0, XmitTag)
    End Function 'XmitPing 
    ''' <summary>
    ''' Resolves the transmitter window when Recipient is 0. If none exists, End returns 1 without
    ''' sending, since there is nothing to end. Ping is sent to handle 0 with XmitTag. Any other
    ''' action starts the transmitter and looks it up again, and the function returns -2 if it is
    ''' still missing.
    ''' </summary>
    Private Function XmitAction(ByVal Action As String, Optional ByRef Recipient As Integer = 0) As Integer
        If Recipient = 0 Then
            Recipient = WMCom.TransmitterHWND()
            If Recipient = 0 Then
                If UCase(Action) = "END" Then
                    XmitAction = 1
                    Exit Function
                ElseIf UCase(Action) = "PING" Then
                    XmitAction = WMCom.SendMessage("Xmit." + Action, 0, XmitTag)
                    Exit Function
                Else
                    StartTransmitter()
                    Recipient = WMCom.TransmitterHWND()
                End If
            End If
        End If
        If Recipient = 0 Then
            XmitAction = -2
        Else
            XmitAction = WMCom.SendMessage("Xmit." + Action, Recipient, XmitTag)
        End If
    End Function 'XmitAction 
    Public Function XmitEnd(Optional ByRef Recipient As Integer = 0) As Integer
        XmitEnd = XmitAction("End", Recipient)
    End Function 'XmitEnd 
    Public Function XmitShow(Optional ByRef Recipient As Integer = 0) As Integer
        XmitShow = XmitAction("Show", Recipient)
    End Function 'XmitShow 
    Public Function XmitPauseWorker(ByRef DoPause As Boolean, Optional ByRef Recipient As Integer = 0) As Integer
        If DoPause Then
            XmitPauseWorker = XmitAction("Set.PauseWorker=True", Recipient)
        Else
            XmitPauseWorker = XmitAction("Set.PauseWorker=False", Recipient)
        End If
    End Function 'XmitPauseWorker 
    Public Function XmitQueryPauseWorker(Optional ByRef Recipient As Integer = 0) As Integer
        XmitQueryPauseWorker = XmitAction("Query.PauseWorker", Recipient)
    End Function 'XmitQueryPauseWorker 
    Public Function XmitReload(Optional ByRef Recipient As Integer = 0) As Integer
        XmitReload = XmitAction("Reload", Recipient)
    End Function 'XmitReload 
    ''' <summary>
    ''' Produces "SendFax.&lt;Action&gt;(&lt;TiffFile&gt;)". With Action "Append" this is the format
    ''' HandleMessageTypeSendFax parses on the receiving side.
    ''' </summary>
    Public Function SendFax(ByRef Recipient As Integer, ByRef Action As String, ByRef TiffFile As String) As Integer
        SendFax = WMCom.SendMessage("SendFax." + Action & "(" & TiffFile & ")", Recipient, "")
    End Function 'SendFax 
    Public Function XmitForcedConnectCheck(Optional ByRef Recipient As Integer = 0) As Integer
        XmitForcedConnectCheck = XmitAction("ForcedConnectCheck", Recipient)
    End Function 'XmitForcedConnectCheck 
    ''' <summary>
    ''' The job is marked locally before the Cancel message is sent. Only the XmitAction result is
    ''' returned.
    ''' </summary>
    Public Function XmitCancel(ByRef JobId As String, ByRef Recipient As Integer, ByRef JobDataCallBack As UpdateJobDelegate) As Integer
        XmitCancel = Set2bCancelled(JobId, JobDataCallBack)
        XmitCancel = XmitAction("Cancel(" & JobId & ")", Recipient)
    End Function 'XmitCancel 
    ''' <summary>
    ''' ReleaseJob runs first, and a negative result is returned without sending. Otherwise the two
    ''' results are added together; for example, 0 and 1 give 1.
    ''' </summary>
    Public Function XmitTransmit(ByRef JobId As String, Optional ByRef Recipient As Integer = 0) As Integer
        XmitTransmit = ReleaseJob(JobId, 0, 0)
        If XmitTransmit >= 0 Then XmitTransmit = XmitTransmit + XmitAction("Transmit(" & JobId & ")", Recipient)
    End Function 'XmitTransmit 
    Public Function XmitReport(ByRef JobId As String, Optional ByRef Recipient As Integer = 0) As Integer
        XmitReport = XmitAction("Report(" & JobId & ")", Recipient)
    End Function 'XmitReport 
    Public Function GetFaxViewTag() As String
        GetFaxViewTag = FaxViewTag
    End Function 'GetFaxViewTag 
    Public Function GetXmitTag() As String
        GetXmitTag = XmitTag
    End Function 'GetXmitTag 
    Public Function GetEndAsapTag() As String
        GetEndAsapTag = endAsapTag
    End Function 'GetEndAsapTag 

    ''' <summary>
    ''' Matches the Win32 window-procedure signature with 32-bit Integer handles and parameters.
    ''' </summary>
    Delegate Function SubWndProcDelegate(ByVal hWnd As Integer, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    ''' <summary>
    ''' Previous window-procedure address returned by SetWindowLong in InitializeSubclassing. It
    ''' stays 0 until that call has run.
    ''' </summary>
    Private m_intptrPrevWndProc As Integer

End Class
