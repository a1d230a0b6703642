Imports Microsoft.VisualBasic.Compatibility

''' <summary>
''' Checks for a newer program version over HTTP, then downloads and starts the installer; all files
''' go into tempPath, and the downloadPath, downloadFile and downloadUri fields describe the
''' transfer in progress.
''' </summary>
Public Class UpdateForm

    ''' <summary>
    ''' Shared download folder for both the version file and the installer.
    ''' </summary>
    Private tempPath As String = Profile.DefaultDataDir() & "\Temp\"
    Private downloadPath As String = ""
    ''' <summary>
    ''' Read by WebClient_DownloadFileCompleted to choose what to do with the finished file, so it
    ''' must be set before each DownloadFileAsync call.
    ''' </summary>
    Private downloadFile As String = ""
    Private downloadUri As System.Uri = Nothing
    Private Const versionFile As String = "version.ini"

    Private newVersionString As String = ""
    ''' <summary>
    ''' Installer location read from the version file; ButtonDownloadInstall_Click splits it into
    ''' folder and file name.
    ''' </summary>
    Private newVersionUrl As String = ""

    ''' <summary>
    ''' Starts as the system default proxy; UpdateForm_Load may attach credentials to it or replace
    ''' it with a manual proxy, and checkIfUriExists sends its requests through it.
    ''' </summary>
    Private tmpWebProxy As System.Net.IWebProxy = System.Net.WebRequest.DefaultWebProxy()

    Private Sub WebClient_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs) Handles WebClient.DownloadProgressChanged
        Dim tmpProgressBar As System.Windows.Forms.ProgressBar = ProgressBar

        ' A form that has a window but is hidden is shown as soon as progress arrives, so the bar
        ' can be seen.
        If Me.IsHandleCreated And Not Me.Visible Then
            MyBase.Show()
        End If
        tmpProgressBar.Value = e.ProgressPercentage
    End Sub

    Private Function checkIfUrlExists(ByVal pUrl As String, Optional ByVal pShowError As Boolean = False) As Boolean
        ' A malformed string makes the Uri constructor throw, and that exception is not caught
        ' here.
        Return checkIfUriExists(New System.Uri(pUrl), pShowError)
    End Function

    ''' <summary>
    ''' Sends a HEAD request, which fetches only headers, to test whether a download target answers;
    ''' a WebException gives False and, if pShowError is set, an error box.
    ''' </summary>
    Private Function checkIfUriExists(ByVal pUri As System.Uri, Optional ByVal pShowError As Boolean = False) As Boolean
        Dim tmpResult As Boolean = False
        Dim tmpWebResponse As System.Net.HttpWebResponse = Nothing
        Dim tmpTitle As String
        Dim tmpMessage As String

        Try
            With CType(System.Net.WebRequest.Create(pUri), System.Net.HttpWebRequest)
                .Proxy = tmpWebProxy
                .Method = "HEAD"
                tmpWebResponse = CType(.GetResponse(), System.Net.HttpWebResponse)
                ' Integer division keeps the status class: 200 or 204 give 2, so True, while 301
                ' gives 3, so False.
                tmpResult = ((tmpWebResponse.StatusCode \ 100) = 2)
            End With
        Catch ex As System.Net.WebException
            If (pShowError) Then
                Dim tmpStatusCode As Int32
                Dim tmpStatusDescription As String

                ' A response exists when the server answered with an error status; with no
                ' response, such as when the name can't be resolved, only the exception text is
                ' shown.
                If (ex.Response IsNot Nothing) Then
                    With CType(ex.Response, System.Net.HttpWebResponse)
                        tmpStatusCode = .StatusCode
                        tmpStatusDescription = .StatusDescription
                        ' The message names downloadUri rather than pUri; every caller in this
                        ' class passes downloadUri.
                        tmpMessage = downloadUri.AbsoluteUri & ": " & Str(tmpStatusCode) & " (" & tmpStatusDescription & ")"
                        tmpTitle = Localized.GetLocalized("Fax4Win.MessageBox.Title.Error", "%1", "%2", "%3") & ": " & Str(tmpStatusCode)
                    End With
                Else
                    tmpMessage = ex.Message
                    tmpTitle = Localized.GetLocalized("Fax4Win.MessageBox.Title.Error", "%1", "%2", "%3") & ": " & ex.Source
                End If

                MessageBox.Show(tmpMessage, tmpTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Finally
            If Not IsNothing(tmpWebResponse) Then
                ' Closing the response releases its connection, whether the check succeeded or
                ' failed.
                tmpWebResponse.Close()
            End If
        End Try

        tmpWebResponse = Nothing

        Return tmpResult
    End Function

    Private Sub UpdateForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        Dim tmpMessage As String = ""
        Dim tmpTitle As String = ""

        ' Runs on each change to visible; a form being disposed also raises VisibleChanged, and
        ' this condition skips that case.
        If Me.Visible And Not (Me.Disposing Or Me.IsDisposed) Then
            downloadPath = "http://updates.example/install/"
            downloadFile = versionFile
            downloadUri = New System.Uri(downloadPath & downloadFile)
            ' A failed existence check closes the form, since there is nothing to download.
            If checkIfUriExists(downloadUri, True) Then
                Try
                    Utilities.CreateNewDirectory(tempPath)
                    ' DownloadFileAsync returns at once, and the result arrives in
                    ' WebClient_DownloadFileCompleted; this Catch sees only errors raised while
                    ' starting the transfer.
                    WebClient.DownloadFileAsync(downloadUri, tempPath & downloadFile)
                Catch ex As System.Net.WebException
                    Dim tmpStatusCode As Int32
                    Dim tmpStatusDescription As String

                    If (ex.Response IsNot Nothing) Then
                        With CType(ex.Response, System.Net.HttpWebResponse)
                            tmpStatusCode = .StatusCode
                            tmpStatusDescription = .StatusDescription
                            tmpMessage = downloadUri.AbsoluteUri & ": " & Str(tmpStatusCode) & " (" & tmpStatusDescription & ")"
                            tmpTitle = Localized.GetLocalized("Fax4Win.MessageBox.Title.Error", "%1", "%2", "%3") & ": " & Str(tmpStatusCode)
                        End With
                    Else
                        tmpMessage = downloadUri.AbsoluteUri & ": " & ex.InnerException.Message
                        tmpTitle = Localized.GetLocalized("Fax4Win.MessageBox.Title.Error", "%1", "%2", "%3") & ": " & ex.Source
                    End If

                    MessageBox.Show(tmpMessage, tmpTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Else
                Me.Close()
            End If
        End If

    End Sub

    Private Sub WebClient_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles WebClient.DownloadFileCompleted

        ' A cancelled or failed download leaves nothing to read or run.
        If e.Cancelled Then Exit Sub
        If e.Error IsNot Nothing Then
            MessageBox.Show(downloadUri.AbsoluteUri & ": " & e.Error.Message, Localized.GetLocalized("Fax4Win.MessageBox.Title.Error", "%1", "%2", "%3") & ": " & e.Error.Source, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The file name tells which download finished: the version file is parsed here, anything
        ' else is taken to be the installer.
        If downloadFile.Equals(versionFile) Then
            ' parse file
            Dim tmpResult As Int32
            newVersionString = Space(64)
            tmpResult = Len(newVersionString)
            ' GetPrivateProfileString fills the 64-space buffer and returns the number of
            ' characters copied; a return of 7 keeps the first 7, and 0 leaves an empty string.
            tmpResult = Utilities.GetPrivateProfileString("WiseUpdate", "Version", "", newVersionString, tmpResult, tempPath & versionFile)
            If tmpResult > 0 Then
                newVersionString = Mid(newVersionString, 1, tmpResult)
            Else
                newVersionString = ""
            End If
            ' Compares as strings against the running version formatted as Major.MM.BBB, so
            ' version 3.5.12 becomes "3.05.012"; the ordering goes character by character, so
            ' "3.10.000" counts as greater.
            If newVersionString > My.Application.Info.Version.Major & "." & VB6.Format(My.Application.Info.Version.Minor, "00") & "." & VB6.Format(My.Application.Info.Version.Build, "000") Then
                newVersionUrl = Space(1024)
                tmpResult = Len(newVersionUrl)
                tmpResult = Utilities.GetPrivateProfileString("WiseUpdate", "Install", "", newVersionUrl, tmpResult, tempPath & versionFile)
                If tmpResult > 0 Then
                    newVersionUrl = Mid(newVersionUrl, 1, tmpResult)
                Else
                    newVersionUrl = ""
                End If
                ' The install button is shown only when an install URL is present; if the version
                ' is not newer, its visibility is left as it was.
                ButtonDownloadInstall.Visible = newVersionUrl <> ""
            End If

            If (ButtonDownloadInstall.Visible) Then
                Label_Info.Text = Localized.GetLocalized("Fax4Win.FaxView.UpdateClient.NewVersionAvailable", "%1", "%2", "%3")
            Else
                Label_Info.Text = Localized.GetLocalized("Fax4Win.FaxView.UpdateClient.NoNewVersionAvailable", "%1", "%2", "%3")
                Button_Cancel.Text = "OK"
            End If
        Else
            Dim tmpFileInfo As System.IO.FileInfo

            tmpFileInfo = New System.IO.FileInfo(tempPath & downloadFile)
            ' Only a file that exists and is not empty is run, elevated through
            ' mod_Tools.runAsAdmin.
            If tmpFileInfo.Exists AndAlso tmpFileInfo.Length > 0 Then
                mod_Tools.runAsAdmin(tmpFileInfo.FullName, False, Nothing)
            End If

            tmpFileInfo = Nothing
        End If
    End Sub

    Private Sub ButtonDownloadInstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDownloadInstall.Click
        ' Splits the install URL at its last slash: for "a/b/setup.exe" the position is 4, the
        ' folder becomes "a/b/" and the file "setup.exe"; with no slash the position is 0 and
        ' nothing happens.
        Dim tmpPos As Int32 = InStrRev(newVersionUrl, "/")
        Dim tmpMessage As String = ""
        Dim tmpTitle As String = ""

        If tmpPos > 1 Then
            downloadPath = Mid(newVersionUrl, 1, tmpPos)
            ' A file name other than versionFile sends the finished download to the installer
            ' branch of the completion handler.
            downloadFile = Mid(newVersionUrl, tmpPos + 1)
            downloadUri = New System.Uri(downloadPath & downloadFile)
            If checkIfUriExists(downloadUri, True) Then
                Try
                    ' Uses the same temp folder as the version check, which
                    ' UpdateForm_VisibleChanged has already created.
                    WebClient.DownloadFileAsync(downloadUri, tempPath & downloadFile)
                Catch ex As System.Net.WebException
                    Dim tmpStatusCode As Int32
                    Dim tmpStatusDescription As String

                    If (ex.Response IsNot Nothing) Then
                        With CType(ex.Response, System.Net.HttpWebResponse)
                            tmpStatusCode = .StatusCode
                            tmpStatusDescription = .StatusDescription
                            tmpMessage = downloadUri.AbsoluteUri & ": " & Str(tmpStatusCode) & " (" & tmpStatusDescription & ")"
                            tmpTitle = Localized.GetLocalized("Fax4Win.MessageBox.Title.Error", "%1", "%2", "%3") & ": " & Str(tmpStatusCode)
                        End With
                    Else
                        tmpMessage = downloadUri.AbsoluteUri & ": " & ex.InnerException.Message
                        tmpTitle = Localized.GetLocalized("Fax4Win.MessageBox.Title.Error", "%1", "%2", "%3") & ": " & ex.Source
                    End If

                    MessageBox.Show(tmpMessage, tmpTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Else
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the text after the first "#" in the stored proxy authorization, passed through
    ''' Import.cDecodeAuthorization.
    ''' </summary>
    Function GetDecodedAuthorization() As String
        Dim tmpAuth As String = Utilities.RegGetSetting("Server Connection", "Proxy Authorization", "", -2147483647)
        Dim tmpPos As Int32 = InStr(tmpAuth, "#") + 1
        ' InStr gives 0 when there is no "#", so tmpPos is 1 and the result is empty; for "x#abc"
        ' the "#" is at 2 and "abc" is decoded.
        If tmpPos = 1 Then
            Return ""
        Else
            Dim tmpLong As Int32
            Dim tmpStr As String = Mid(tmpAuth, tmpPos)
            tmpLong = Import.cDecodeAuthorization(tmpStr, -1)
            ' The string is taken from the returned value before Import.DeleteArray releases it.
            GetDecodedAuthorization = Utilities.cStr2bStr(tmpLong, -1)
            Import.DeleteArray(tmpLong)
        End If
    End Function

    Private Sub UpdateForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim tmpDummy As String
        Dim tmpTitle As String = ""
        Dim tmpUseProxy As Int32
        Dim tmpProxyPort As String
        Dim tmpValue As String
        Dim tmpPos As Int32
        Dim tmpIdx As Int32

        ' Val turns the stored mode into a number, with 1 used when the setting is missing; the
        ' Select below treats 1 and 2 as proxy on and anything else as off.
        tmpUseProxy = Val(Utilities.RegGetSetting("Server Connection", "Use Proxy", "1", 0))
        tmpProxyPort = Utilities.RegGetSetting("Server Connection", "Proxy:Port", "", 0)

        ' ********************************************
        ' Download-WebRequest-Setup
        ' ********************************************
        tmpValue = GetDecodedAuthorization()
        ' Both positions point one past their separator and stay at 1 when the separator is
        ' missing, so "> 1" tests whether it exists.
        tmpPos = InStr(tmpValue, ":") + 1
        tmpIdx = InStr(tmpValue, "\") + 1
        Me.Text = Application.ProductName & " " & Me.Text

        Try
            If tmpPos > 1 Then
                ' try/catch Proxy Credentials-Setup
                Try
                    If tmpIdx > 1 Then
                        tmpWebProxy.Credentials = New System.Net.NetworkCredential(Mid(tmpValue, tmpIdx, tmpPos - tmpIdx - 1), Mid(tmpValue, tmpPos), Mid(tmpValue, 1, tmpIdx - 2))
                    Else
                        ' For "usr:pw" the colon is at 4, so the user is the first 3 characters
                        ' and the password is the rest.
                        tmpWebProxy.Credentials = New System.Net.NetworkCredential(Mid(tmpValue, 1, tmpPos - 2), Mid(tmpValue, tmpPos))
                    End If
                Catch ex As Exception
                End Try
            End If

            If tmpUseProxy = 2 Then
                If tmpProxyPort.ToLower.StartsWith("http://") Or tmpProxyPort.ToLower.StartsWith("https://") Then
                Else
                    ' A scheme is added because the WebProxy constructor taking a string reads it
                    ' as a URI.
                    tmpProxyPort = "http://" & tmpProxyPort
                End If
                ' The manual proxy takes over the credentials set on the default proxy above, so
                ' the same login works in both modes.
                tmpWebProxy = New System.Net.WebProxy(tmpProxyPort) With {.Credentials = tmpWebProxy.Credentials}
            End If

            Select Case tmpUseProxy
                Case 1 ' automatic
                    WebClient.Proxy = tmpWebProxy
                Case 2 ' manual
                    WebClient.Proxy = tmpWebProxy
                Case Else ' 0 = deactivated
                    WebClient.Proxy = Nothing
            End Select
        Catch ex As Exception
            tmpDummy = ex.Message
            tmpTitle = Localized.GetLocalized("Fax4Win.MessageBox.Title.Error", "%1", "%2", "%3") & ": " & ex.Source
            MessageBox.Show(tmpDummy, tmpTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' ********************************************
        ' Download-WebRequest-Setup END
        ' ********************************************

    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click

        Try
            ' Cancelling raises DownloadFileCompleted with Cancelled set, and that handler then
            ' exits without reading or running anything.
            WebClient.CancelAsync()
        Catch ex As Exception

        End Try

    End Sub

End Class
