' Reads and writes program options. The start-at-logon flag goes through an external function in
' NorvatoClient.dll. The work directory and three boolean flags are stored as text through
' RegGetSetting and RegSaveSetting. Each boolean flag is written as "1" or "0". On reading, it
' becomes False only when the stored text is non-empty and Val gives 0, so a missing value reads
' as True.
Option Explicit On

Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.Compatibility

Module Settings
    ' Funktionen der Norvato Settings
    Public Declare Function xmitStartTransmitterAtLogon Lib "NorvatoClient.dll" Alias "?xmitStartTransmitterAtLogon@@YGHH@Z" (Optional ByVal Value As Integer = -1) As Integer

    Public Function XmitGetStartAtLogon() As Integer
        ' The DLL function is called without an argument, so it receives its default Value of -1.
        XmitGetStartAtLogon = xmitStartTransmitterAtLogon()
    End Function

    Public Function XmitSetStartAtLogon(Optional ByRef DoStart As Boolean = True) As Boolean
        Dim DoStartVal As Integer
        If DoStart = True Then
            DoStartVal = 1
        Else
            DoStartVal = 0
        End If
        Dim tmp As Integer
        tmp = xmitStartTransmitterAtLogon(DoStartVal)
        ' Assigns the comparison result, so this returns True only when the DLL hands back the
        ' value it was sent, e.g. sending 1 and getting 1.
        XmitSetStartAtLogon = DoStartVal = tmp
    End Function

    Public Function WorkDirectory() As String
        ' Falls back to AppPath when no work directory is stored.
        WorkDirectory = RegGetSetting("", "Work Directory", AppPath, 0)
    End Function

    Public Function TransmitterHidden() As Boolean
        Dim tmp As String
        TransmitterHidden = True
        tmp = RegGetSetting("Server Connection", "Transmitter Hidden", "1", 0)
        If Len(tmp) Then
            ' Any non-empty text that Val reads as 0, such as "0" or "no", turns the flag off,
            ' while "2" keeps it True.
            If Val(tmp) = 0 Then
                TransmitterHidden = False
            End If
        End If
    End Function

    Public Sub SetTransmitterHidden(ByRef Value As Boolean)
        Dim Number As Short
        If Value Then Number = 1 Else Number = 0
        ' The "0" format writes the Short as the single digit "1" or "0", which the getter's Val
        ' check reads back.
        RegSaveSetting("Server Connection", "Transmitter Hidden", VB6.Format(Number, "0"), 0)
    End Sub

    Public Function QuietDefaultValue() As Boolean
        Dim tmp As String
        QuietDefaultValue = True
        ' Unlike TransmitterHidden, the fallback here is empty text, which the Len check also
        ' treats as True.
        tmp = RegGetSetting("Server Connection", "@@Quiet Default", "", 0)
        If Len(tmp) Then
            If Val(tmp) = 0 Then
                QuietDefaultValue = False
            End If
        End If
    End Function

    Public Sub SetQuietDefaultValue(ByRef Value As Boolean)
        If Value Then
            RegSaveSetting("Server Connection", "@@Quiet Default", "1", 0)
        Else
            RegSaveSetting("Server Connection", "@@Quiet Default", "0", 0)
        End If
    End Sub

    Public Function ShowDaysValue() As Boolean
        Dim tmp As String
        ShowDaysValue = True
        tmp = RegGetSetting("Server Connection", "@@Show Days", "", 0)
        If Len(tmp) Then
            If Val(tmp) = 0 Then
                ShowDaysValue = False
            End If
        End If
    End Function

    Public Sub SetShowDaysValue(ByRef Value As Boolean)
        If Value Then
            RegSaveSetting("Server Connection", "@@Show Days", "1", 0)
        Else
            RegSaveSetting("Server Connection", "@@Show Days", "0", 0)
        End If
    End Sub

End Module
