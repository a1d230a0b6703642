''' <summary>
''' The system information window of the About box: lists this machine's and this program's
''' facts in a read-only text box.
''' </summary>
Friend Class Form_SysInfo_Dummy
    Inherits Form

    Public Sub New()
        Dim Info As New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Both}
        Dim OK As New Button With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
        ' The facts are read once when the window is built, so the text does not change while it
        ' stays open.
        Info.Text = "Operating system: " & Environment.OSVersion.ToString() & vbCrLf & _
            "Runtime: " & Environment.Version.ToString() & vbCrLf & _
            "64-bit process: " & Environment.Is64BitProcess & vbCrLf & _
            "Machine: " & Environment.MachineName & vbCrLf & _
            "User: " & Environment.UserName & vbCrLf & _
            "Processors: " & Environment.ProcessorCount & vbCrLf & _
            "Program: " & Application.ExecutablePath & vbCrLf & _
            "Version: " & Application.ProductVersion & vbCrLf & _
            "Work directory: " & Environment.CurrentDirectory
        Text = "System Information"
        ClientSize = New Size(480, 260)
        ' Controls added later dock first, so the button takes the bottom strip before the text
        ' box fills what is left; reversing these two adds would let the box run under the button.
        Controls.Add(Info)
        Controls.Add(OK)
        ' Enter closes the window through the button's OK result.
        AcceptButton = OK
    End Sub
End Class
