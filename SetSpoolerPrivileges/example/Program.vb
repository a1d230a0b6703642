''' <summary>
''' The library's one example: asks GetVersionEx for this system's version and prints it.
''' </summary>
Module Program
    Function Main() As Integer
        Dim Info As New modTools.OSVERSIONINFO
        Info.OSVSize = Runtime.InteropServices.Marshal.SizeOf(GetType(modTools.OSVERSIONINFO))
        If modTools.GetVersionEx(Info) = 0 Then
            Console.WriteLine("GetVersionEx failed")
            Return 1
        End If
        Console.WriteLine("Version: " & Info.dwVerMajor & "." & Info.dwVerMinor & " build " & Info.dwBuildNumber)
        Console.WriteLine("Platform: " & Info.PlatformID & If(Info.PlatformID = modTools.VER_PLATFORM_WIN32_NT, " (Win32 NT)", ""))
        Console.WriteLine("CSD version: " & New String(Info.szCSDVersion).TrimEnd(Chr(0)))
        Return 0
    End Function
End Module
