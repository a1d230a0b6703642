' Reads and writes transmitter options kept in the registry and in the native client library. The
' boolean readers share one rule: a missing or empty value counts as True. Only a non-empty value
' whose Val is 0 counts as False. The writers store 1 or 0, which the readers read back unchanged.
Imports Microsoft.VisualBasic.Compatibility
Module Settings

    ' Setting for automatically starting the transmitter when a user logs in.
    ' The value -1 means 'Get value'.
    ' The return value is the current value after executing this function.
    Public Declare Function xmitStartTransmitterAtLogon Lib "NorvatoClient.dll" Alias "?xmitStartTransmitterAtLogon@@YGHH@Z" (Optional ByVal Value As Integer = -1) As Integer
    Public Function XmitGetStartAtLogon() As Integer
        XmitGetStartAtLogon = xmitStartTransmitterAtLogon()
    End Function
    Public Function XmitSetStartAtLogon(Optional ByRef DoStart As Boolean = True) As Boolean
        Dim Value As Integer = IIf(DoStart, 1, 0)
        Dim Result As Integer = xmitStartTransmitterAtLogon(Value)
        ' True only when the native call reports back the value that was asked for, e.g. 1
        ' requested and 1 returned.
        XmitSetStartAtLogon = Value = Result
    End Function

    Public Function WorkDirectory() As String
        ' Falls back to the application path when no work directory is stored.
        WorkDirectory = RegGetSetting("", "Work Directory", AppPath, 0)
    End Function
    Public Function TransmitterHidden() As Boolean
        Dim V As String
        TransmitterHidden = True
        V = RegGetSetting("Server Connection", "Transmitter Hidden", "1", 0)
        ' Len(V) And (Val(V) = 0) is non-zero only for a non-empty value with Val 0, so "0" or
        ' "abc" give False while "" or "1" keep True.
        If Len(V) And Val(V) = 0 Then TransmitterHidden = False
    End Function
    Public Sub SetTransmitterHidden(ByRef Value As Boolean)
        Dim V As Short
        V = IIf(Value, 1, 0)
        Call RegSaveSetting("Server Connection", "Transmitter Hidden", VB6.Format(V, "0"), 0)
    End Sub
    Public Function QuietDefaultValue() As Boolean
        Dim V As String
        QuietDefaultValue = True
        V = RegGetSetting("Server Connection", "@@Quiet Default", "", 0)
        If Len(V) And Val(V) = 0 Then QuietDefaultValue = False
    End Function
    Public Sub SetQuietDefaultValue(ByRef Value As Boolean)
        If Value Then
            Call RegSaveSetting("Server Connection", "@@Quiet Default", "1", 0)
        Else
            Call RegSaveSetting("Server Connection", "@@Quiet Default", "0", 0)
        End If
    End Sub
    Public Function ShowDaysValue() As Boolean
        Dim V As String
        ShowDaysValue = True
        V = RegGetSetting("Server Connection", "@@Show Days", "", 0)
        If Len(V) And Val(V) = 0 Then ShowDaysValue = False
    End Function
    Public Sub SetShowDaysValue(ByRef Value As Boolean)
        If Value Then
            Call RegSaveSetting("Server Connection", "@@Show Days", "1", 0)
        Else
            Call RegSaveSetting("Server Connection", "@@Show Days", "0", 0)
        End If
    End Sub
End Module
