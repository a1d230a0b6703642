''' <summary>
''' SetSpoolerPrivileges' example asks GetVersionEx for the system's version.
''' </summary>
Public Class SetSpoolerPrivilegesTests
    <Fact>
    Public Sub ExampleReadsTheVersionThroughGetVersionEx()
        ' Shell execution is turned off because standard output can only be redirected that way.
        Dim Start As New Diagnostics.ProcessStartInfo("mono", "GetVersionExample.exe") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using P As Diagnostics.Process = Diagnostics.Process.Start(Start)
            ' Output is read to the end before waiting, so a full pipe cannot stall the child
            ' process.
            Dim Output As String = P.StandardOutput.ReadToEnd()
            P.WaitForExit()
            Assert.Equal(0, P.ExitCode)
            Assert.Matches("Version: \d+\.\d+ build \d+", Output)
            Assert.Contains("Platform: 2", Output)
        End Using
    End Sub
End Class
