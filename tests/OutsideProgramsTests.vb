''' <summary>
''' The outside programs the client reaches: Outlook's contacts (the Outlook stand-in beside the
''' program, reading the file that FAX_OUTLOOK_CONTACTS names), an ODBC data source (unixODBC with
''' the SQLite driver, a DSN in the odbc.ini that ODBCINI names), the update server (a local
''' HTTP server that http_proxy points at) and the transmitter's proxy (a local one that asks for
''' credentials).
''' </summary>
Public Class OutsideProgramsTests
    Implements IDisposable
    Private Const HKCU As Integer = -2147483647
    Private Shared ReadOnly Dir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "outside-" & Guid.NewGuid().ToString("N"))).FullName
    Private Shared OdbcReady As Boolean
    Private ReadOnly Culture = Threading.Thread.CurrentThread.CurrentCulture, UICulture = Threading.Thread.CurrentThread.CurrentUICulture

    ''' <summary>
    ''' The program's start sets the language: the texts, and the name of the contacts root folder.
    ''' </summary>
    Public Sub New()
        ProgramStart.Run()
        Localized.setCurrentLangCode("de_DE")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Threading.Thread.CurrentThread.CurrentCulture = Culture
        Threading.Thread.CurrentThread.CurrentUICulture = UICulture
    End Sub

    Private Shared Function Rows(List As ListView) As String()
        Dim Result As New List(Of String)
        For Each Row As ListViewItem In List.Items
            Result.Add(Row.Text & "|" & Row.SubItems(1).Text)
        Next
        Return Result.ToArray()
    End Function

    <Fact>
    Public Sub OutlookContactsGiveTheirFaxNumbersPerFolder()
        Dim Contacts = IO.Path.Combine(Dir, "contacts.txt")
        IO.File.WriteAllLines(Contacts, {
            ";Anna Berg;Berg GmbH;Sales;+49 30 1234;;",
            ";Carl Dorn;;;;040 55 66;0170 1",
            ";Nina Ohnefax;Ohne AG;;;;",
            "Customers;Ida Jung;Jung OHG;;0221 5;;",
            "Customers\North;Eva Falk;Falk AG;Buying;0511 777;;"})
        Environment.SetEnvironmentVariable("FAX_OUTLOOK_CONTACTS", Contacts)
        Dim Window As New Form
        Dim Panel As New SendFaxFormDistriFile
        Window.Controls.Add(Panel)
        Window.Show()
        Try
            Assert.True(Panel.OutlookIsAvalible())
            Panel.openAndReadOutlook(Localized.getRecourceString("s_Kontakte"))
            Assert.Equal({"+49 30 1234|Berg GmbH:Anna Berg (Sales)", "040 55 66|:Carl Dorn ()", "0170 1|:Carl Dorn ()"}, Rows(Panel.FileList))
            Assert.True(Panel.cmb_Ordner.Items.Contains("Customers") And Panel.cmb_Ordner.Items.Contains("North"))
            Assert.Equal("North", FenreNo.My.MyProject.Forms.OutlookFolders.tree_Ordner.Nodes(0).Nodes(0).Nodes(0).Text)
            Panel.openAndReadOutlook("North")
            Assert.Equal({"0511 777|Falk AG:Eva Falk (Buying)"}, Rows(Panel.FileList))
            Environment.SetEnvironmentVariable("FAX_OUTLOOK_CONTACTS", Nothing)
            Assert.False(Panel.OutlookIsAvalible())
        Finally
            Window.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A user DSN "FaxRecipients" on a SQLite file with five rows of name and fax number (the
    ''' third without a number).
    ''' </summary>
    Private Shared Sub MakeOdbcSource()
        If OdbcReady Then Return
        Dim Ini = IO.Path.Combine(Dir, "odbc.ini")
        IO.File.WriteAllText(Ini, "[FaxRecipients]" & vbLf & "Driver=SQLite3" & vbLf & "Database=" & IO.Path.Combine(Dir, "recipients.db") & vbLf)
        Environment.SetEnvironmentVariable("ODBCINI", Ini)
        Using Db As New System.Data.Odbc.OdbcConnection("DSN=FaxRecipients")
            Db.Open()
            Call New System.Data.Odbc.OdbcCommand("CREATE TABLE recipients (name TEXT, fax TEXT)", Db).ExecuteNonQuery()
            For Each Row In {({"Anna Berg", "030 1"}), ({"Carl Dorn", "040 2"}), ({"Nina Ohnefax", ""}), ({"Eva Falk", "0511 3"}), ({"Ida Jung", "0221 4"})}
                Dim Insert As New System.Data.Odbc.OdbcCommand("INSERT INTO recipients VALUES (?, ?)", Db)
                Insert.Parameters.AddWithValue("name", Row(0))
                Insert.Parameters.AddWithValue("fax", Row(1))
                Insert.ExecuteNonQuery()
            Next
        End Using
        OdbcReady = True
    End Sub

    <Fact>
    Public Sub OdbcSourceGivesTheRowRangeOfNumbersAndDescriptions()
        MakeOdbcSource()
        ' Rows 1 to 3 (counted from 0), number in column 1, description in column 0; a row
        ' without a number is left out.
        Dim Result = mod_ODBC.getResult("FaxRecipients", "DSN=FaxRecipients", "recipients", 1, 0, 1, 3, True)
        Assert.Equal(2, Result.Count())
        Assert.Equal("040 2|Carl Dorn", Result.getItem(0).Number & "|" & Result.getItem(0).Description)
        Assert.Equal("0511 3|Eva Falk", Result.getItem(1).Number & "|" & Result.getItem(1).Description)
    End Sub

    <Fact>
    Public Sub OdbcDataSourcesAreListedOnTheProfilePage()
        MakeOdbcSource()
        Using Page As New ProfileODBC
            Page.GetDSNsAndDrivers()
            Assert.Equal(ProfileODBC.DSN_None_STRG, Page.cmb_DNS.Items(0))
            Assert.True(Page.cmb_DNS.Items.Contains("FaxRecipients"))
        End Using
    End Sub

    ''' <summary>Answers requests on a background thread, one a call, until its server stops.</summary>
    Private Shared Sub Serve(ByVal Answer As Action)
        Dim Serving As New Threading.Thread(
            Sub()
                Try
                    Do
                        Answer()
                    Loop
                Catch ex As Exception
                End Try
            End Sub)
        Serving.IsBackground = True
        Serving.Start()
    End Sub

    ''' <summary>
    ''' The update server answers through the proxy that http_proxy names: a wildcard prefix, as
    ''' the proxied requests name the program's update host.
    ''' </summary>
    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub UpdateCheckThroughTheProxyFindsNewerOrSameVersion(Newer As Boolean)
        Dim V = FenreNo.My.MyProject.Application.Info.Version
        Dim Current = V.Major & "." & V.Minor.ToString("00") & "." & V.Build.ToString("000")
        Dim Ini = "[WiseUpdate]" & vbCrLf & "Version=" & If(Newer, "9.99.999", Current) & vbCrLf & "Install=http://updates.example/install/setup.bin" & vbCrLf
        Dim Probe As New System.Net.Sockets.TcpListener(System.Net.IPAddress.Loopback, 0)
        Probe.Start()
        Dim Port = CType(Probe.LocalEndpoint, System.Net.IPEndPoint).Port
        Probe.Stop()
        Dim Server As New System.Net.HttpListener
        Server.Prefixes.Add("http://*:" & Port & "/")
        Server.Start()
        Dim Requests As New List(Of String), Failing As Boolean
        Serve(Sub()
                  Dim Context = Server.GetContext()
                  SyncLock Requests
                      Requests.Add(Context.Request.HttpMethod & " " & Context.Request.RawUrl)
                  End SyncLock
                  Dim Body = Text.Encoding.ASCII.GetBytes(Ini)
                  If Failing And Context.Request.HttpMethod = "GET" Then Context.Response.StatusCode = 500
                  Context.Response.ContentLength64 = Body.Length
                  If Context.Request.HttpMethod = "GET" Then Context.Response.OutputStream.Write(Body, 0, Body.Length)
                  Context.Response.Close()
              End Sub)
        Dim OldProxy = Environment.GetEnvironmentVariable("http_proxy")
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & Port & "/")
        System.Net.WebRequest.DefaultWebProxy = System.Net.WebRequest.GetSystemWebProxy()
        ' The program downloads into the Temp folder of its data folder, which it makes itself.
        Dim TempDir = Profile.DefaultDataDir().Replace("\", "/") & "/Temp"
        If IO.Directory.Exists(TempDir) Then IO.Directory.Delete(TempDir, True)
        Dim Answer = Localized.GetLocalized("Fax4Win.FaxView.UpdateClient." & If(Newer, "NewVersionAvailable", "NoNewVersionAvailable"), "%1", "%2", "%3")
        Dim Check As New UpdateForm
        Try
            Check.Show()
            Dim Until = Now.AddSeconds(20)
            Do While Check.Label_Info.Text <> Answer And Now < Until
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
            Assert.Equal({"HEAD http://updates.example/install/version.ini", "GET http://updates.example/install/version.ini"}, Requests.ToArray())
            Assert.Equal(Ini, IO.File.ReadAllText(TempDir & "/version.ini"))
            Assert.Equal(Answer, Check.Label_Info.Text)
            Assert.Equal(Newer, Check.ButtonDownloadInstall.Visible)
            Assert.Equal(Not Newer, Check.Button_Cancel.Text = "OK")
            If Newer Then Return
            ' A check whose download fails shows the error, and the file from before is not read.
            Failing = True
            Dim Shown As Integer
            Using Again As New UpdateForm, Closer As New Timer With {.Interval = 100}
                AddHandler Closer.Tick, Sub()
                                            For Each Box As Form In Application.OpenForms
                                                If Box.GetType().Name = "MessageBoxForm" Then Shown += 1 : Box.Close() : Exit For
                                            Next
                                        End Sub
                Closer.Start()
                Again.Show()
                Until = Now.AddSeconds(20)
                Do While Shown = 0 And Now < Until
                    Application.DoEvents()
                    Threading.Thread.Sleep(20)
                Loop
                Assert.Equal(1, Shown)
                Assert.NotEqual(Answer, Again.Label_Info.Text)
            End Using
        Finally
            Check.Dispose()
            Server.Close()
            Environment.SetEnvironmentVariable("http_proxy", OldProxy)
            System.Net.WebRequest.DefaultWebProxy = System.Net.WebRequest.GetSystemWebProxy()
        End Try
    End Sub

    ''' <summary>
    ''' The transmitter's connection check goes through its own proxy ("Use Proxy" 2), here one that
    ''' answers every tunnel request with 407: the question opens the proxy dialog; OK sends its
    ''' credentials with the next request and Store keeps them; Cancel sends nothing more.
    ''' </summary>
    <Fact>
    Public Sub ProxyQuestionIsAnsweredWithTheDialogsCredentials()
        Dim Proxy As New System.Net.Sockets.TcpListener(System.Net.IPAddress.Loopback, 0)
        Proxy.Start()
        Dim Sent As New List(Of String)                 ' the Proxy-Authorization of each request
        Serve(Sub()
                  Using Client = Proxy.AcceptTcpClient(), Reader As New IO.StreamReader(Client.GetStream())
                      Dim Line As String, Authorization As String = ""
                      Do
                          Line = Reader.ReadLine()
                          If Line.StartsWith("Proxy-Authorization: ") Then Authorization = Line.Substring(21)
                      Loop Until Line = ""
                      SyncLock Sent
                          Sent.Add(Authorization)
                      End SyncLock
                      Dim Answer = Text.Encoding.ASCII.GetBytes("HTTP/1.1 407 Proxy Authentication Required" & vbCrLf & "Proxy-Authenticate: Basic realm=""Test""" & vbCrLf & "Content-Length: 0" & vbCrLf & vbCrLf)
                      Client.GetStream().Write(Answer, 0, Answer.Length)
                  End Using
              End Sub)
        Dim UseProxy = Utilities.RegGetSetting("Server Connection", "Use Proxy", "1")
        Utilities.RegSaveSetting("Server Connection", "Use Proxy", "2")
        Utilities.RegSaveSetting("Server Connection", "Proxy:Port", "127.0.0.1:" & CType(Proxy.LocalEndpoint, System.Net.IPEndPoint).Port)
        Dim Forms = Fax4WinTransmitter.My.MyProject.Forms
        ' The feedback timer's work, until the dialog shows.
        Dim Asked = Function()
                        Dim Until = Now.AddSeconds(10)
                        Do Until Forms.ProxyAuthentication.Visible Or Now > Until
                            Fax4WinTransmitter.Xmit.WorkFeedback()
                            Application.DoEvents()
                        Loop
                        Return Forms.ProxyAuthentication.Visible
                    End Function
        Try
            Fax4WinTransmitter.Xmit.Init("Fax4WinTransmitter.exe", "1.00.000", 0)  ' its start checks the connection
            Assert.True(Asked(), "no proxy dialog")
            Dim Dialog = Forms.ProxyAuthentication
            Assert.Equal("Test", Dialog.HostName.Text)
            Assert.False(Dialog.Domain.Visible)             ' Basic: no domain
            Dialog.ProxyUserName.Text = "alice"
            Dialog.ProxyPassword.Text = "pw"
            Dialog.StoreAuthorization.Checked = True
            Dialog.OKButton.PerformClick()
            Assert.True(Asked(), "the proxy did not ask again")
            Assert.Equal({"", "Basic " & Convert.ToBase64String(Text.Encoding.ASCII.GetBytes("alice:pw"))}, Sent.ToArray())
            Assert.Equal("BASIC#YWxpY2U6cHc=", Utilities.RegGetSetting("Server Connection", "Proxy Authorization", "", HKCU))
            Dialog.CancelButton_Renamed.PerformClick()
            Threading.Thread.Sleep(1500)
            Assert.Equal(2, Sent.Count)
        Finally
            Fax4WinTransmitter.Xmit.TerminateThreads()
            Fax4WinTransmitter.Xmit.Destruct()
            Proxy.Stop()
            Utilities.RegSaveSetting("Server Connection", "Use Proxy", UseProxy)
            Utilities.RegSaveSetting("Server Connection", "Proxy:Port", "")
            Utilities.RegSaveSetting("Server Connection", "Proxy Authorization", "", HKCU)
            Forms.ProxyAuthentication = Nothing
            Forms.Transmitter = Nothing
        End Try
    End Sub
End Class
