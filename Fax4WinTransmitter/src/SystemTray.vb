' Keeps the transmitter's notification-area icon and balloon messages in step with registry
' settings. SetDefaults must run first, because it supplies the tooltip and the two icons that
' ShowInSysTray and NotifyIconIsActive apply. Both of those keep the icon invisible whenever
' TransmitterHidden is True. ExecCommand parses a balloon command string and shows it only at
' levels the Show System Tray Info setting allows.
Imports System.Windows.Forms
Friend Module SystemTray
    Dim NotifyIconIsAdded As Boolean
    Dim NotifyIconIsHidden As Boolean
    Dim NotifyIconStateIsActive As Boolean
    Dim ToolTip As String
    Dim IconCurrent As Icon
    Dim IconNormalHiColor As Icon
    Dim IconActiveHiColor As Icon
    Public Sub SetDefaults(ByVal NewToolTip As String, ByVal NewIconNormalHiColor As Icon, ByVal NewIconActiveHiColor As Icon)
        ToolTip = NewToolTip
        IconNormalHiColor = NewIconNormalHiColor
        IconActiveHiColor = NewIconActiveHiColor
    End Sub
    Public Sub ShowInSysTray(Optional ByRef visible As Boolean = True)

        ' This procedure adds or deleted the transmitter from the System tray.
        ' No getter is offered.
        With Transmitter.NotifyIcon1
            .Text = ToolTip
            .Visible = visible And Not TransmitterHidden()
        End With
    End Sub
    Public Sub NotifyIconIsActive(Optional ByRef Active As Boolean = True)
        ' Sets if the transmitter is active or idle.
        ' No getter is offered.
        If NotifyIconIsHidden Then Exit Sub
        ' Returning when the state is unchanged skips redundant icon swaps; since the flag starts
        ' False, a first call with False sets no icon.
        If NotifyIconStateIsActive = Active Then Exit Sub
        NotifyIconStateIsActive = Active
        With Transmitter.NotifyIcon1
            .Visible = Not TransmitterHidden()
            If Active Then .Icon = IconActiveHiColor Else .Icon = IconNormalHiColor
        End With
    End Sub
    Public Function ShowSystemTrayInfo() As String
        '  // values for RegKey: 0=don't show 1=show errors only 2=show all
        ShowSystemTrayInfo = RegGetSetting("Server Connection", "Show System Tray Info", "1", 0)
    End Function
    Public Function ExecCommand(ByRef Command_Renamed As String) As Integer
        '  BalloonInfo command info line
        Dim I As Integer
        Dim Title, Msg, MsgType As String
        Dim TimeOut As Integer
        Dim Pos As Integer
        On Error GoTo Errh
        '  Commandline is build up like
        '  CPName/BalloonInfo,/BalloonInfo,'title','message','flags',timeout
        Pos = 10
        I = InStr(Pos, Command_Renamed, "','")
        Title = Mid(Command_Renamed, Pos, I - Pos)
        Pos = I + 3
        I = InStr(Pos, Command_Renamed, "',")
        Msg = Mid(Command_Renamed, Pos, I - Pos)
        Pos = I + 2
        I = InStr(Pos, Command_Renamed, ",")
        MsgType = UCase(Mid(Command_Renamed, Pos, I - Pos))
        TimeOut = CInt(Val(Mid(Command_Renamed, I + 1)))
        ' Flags are matched as substrings because they keep their quotes. Setting 1 lets only
        ' ERROR balloons through; setting 2 also shows INFO, WARNING and untyped messages.
        If Not TransmitterHidden() And InStr("12", ShowSystemTrayInfo()) > 0 Then
            If InStr(1, MsgType, "INFO") > 0 And ShowSystemTrayInfo() = "2" Then
                Transmitter.NotifyIcon1.ShowBalloonTip(TimeOut, Title, Msg, ToolTipIcon.Info)
            ElseIf InStr(1, MsgType, "WARNING") > 0 And ShowSystemTrayInfo() = "2" Then
                Transmitter.NotifyIcon1.ShowBalloonTip(TimeOut, Title, Msg, ToolTipIcon.Warning)
            ElseIf InStr(1, MsgType, "ERROR") > 0 Then
                Transmitter.NotifyIcon1.ShowBalloonTip(TimeOut, Title, Msg, ToolTipIcon.Error)
            ElseIf ShowSystemTrayInfo() = "2" Then
                Transmitter.NotifyIcon1.ShowBalloonTip(TimeOut, Title, Msg, ToolTipIcon.None)
            End If
        End If
        Exit Function
Errh:
    End Function
End Module
