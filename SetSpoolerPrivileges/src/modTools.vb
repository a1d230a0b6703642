Option Explicit On
Imports System.Runtime.InteropServices
Module modTools
    Public Const VER_PLATFORM_WIN32s = 0 'Win32s on Windows 3.1. Not supported at this time ***
    Public Const VER_PLATFORM_WIN32_WINDOWS = 1 'Win32 on Windows 95 *
    Public Const VER_PLATFORM_WIN32_NT = 2 'Win32 on Windows NT *
    ''' <summary>
    ''' Set OSVSize to the marshaled size of OSVERSIONINFO before calling, or the call fails and
    ''' returns 0. The Ansi alias fills szCSDVersion one byte per character.
    ''' </summary>
    Public Declare Function GetVersionEx Lib "kernel32.dll" Alias "GetVersionExA" (ByRef lpVersionInformation As OSVERSIONINFO) As Integer
    Public Structure OSVERSIONINFO
        Dim OSVSize As Integer 'size of this data structure *
        Dim dwVerMajor As Integer 'ie NT 3.51, dwVerMajor = 3; dwVerMinor = 51 *
        Dim dwVerMinor As Integer
        Dim dwBuildNumber As Integer 'Win NT: build number of the OS, Win9x: build number of the OS in low word. High word=0 *
        ''' <summary>
        ''' Compare against the VER_PLATFORM_* constants above.
        ''' </summary>
        Dim PlatformID As Integer '* Return Value *
        <VBFixedString(128), MarshalAs(UnmanagedType.ByValArray, SizeConst:=128)> Public szCSDVersion() As Char 'Win NT: information such as "Service Pack 3"; Win9x: arbitrary information provided by the OS writer ** not needed here **
    End Structure
    ''' <summary>
    ''' The declared GetVersionEx accepts only OSVERSIONINFO, so this extended layout cannot be
    ''' passed to it as written.
    ''' </summary>
    Public Structure OSVERSIONINFOEX
        Dim OSVSize As Integer 'size of this data structure *
        Dim dwVerMajor As Integer 'ie NT 3.51, dwVerMajor = 3; dwVerMinor = 51 *
        Dim dwVerMinor As Integer
        Dim dwBuildNumber As Integer 'Win NT: build number of the OS, Win9x: build number of the OS in low word. High word=0 *
        Dim PlatformID As Integer '* Return Value *
        <VBFixedString(128), MarshalAs(UnmanagedType.ByValArray, SizeConst:=128)> Public szCSDVersion() As Char 'Win NT: information such as "Service Pack 3"; Win9x: arbitrary information provided by the OS writer ** not needed here **
        Dim wServicePackMajor As Short 'NT 4.0 and  Later version(s),Windows 2000 as major version of service pack installed, else 0 *
        Dim wServicePackMinor As Short 'Win2000 as minor version of service pack installed, else 0 *
        Dim wSuiteMask As Short 'combination of VER_SUITE_*  (which is only NT5x) *
        Dim wProductType As Byte 'one of the VER_NT_* values available *
        Dim wReserved As Byte 'reserved for future use
    End Structure
    ''' <summary>
    ''' Values equal the Win32 REG_* type codes and must not be renumbered.
    ''' </summary>
    Public Enum DataType As Integer
        REG_SZ = 1
        REG_EXPAND_SZ = 2
        REG_BINARY = 3
        REG_DWORD = 4
        REG_MULTI_SZ = 7
    End Enum
    Public Enum hkey As Integer
        ' The highest bit of any HKEY value is normally set, so these values actually extend
        ' to &HFFFFFFFF80000005 and sometimes the sign bit gets dropped resulting in 8000000y
        ' instead of FFFFFFFF8000000y. To avoid a numeric overflow in VB6 we give these
        ' constants a negative sign.
        HKEY_CLASSES_ROOT = &H80000000
        ''' <summary>
        ''' In VB.NET these hex literals already fit Integer as negative values, for example
        ''' &amp;H80000002 equals -2147483646, so the sign bit is kept without overflow.
        ''' </summary>
        HKEY_CURRENT_USER = &H80000001
        HKEY_LOCAL_MACHINE = &H80000002
        HKEY_USERS = &H80000003
        HKEY_PERFORMANCE_DATA = &H80000004
        HKEY_CURRENT_CONFIG = &H80000005
        HKEY_DYN_DATA = &H80000006
    End Enum
End Module
