''' <summary>
''' The outside programs the client reaches: Outlook's contacts (the Outlook stand-in beside the
''' program, reading the file that FAX_OUTLOOK_CONTACTS names), an ODBC data source (unixODBC with
''' the SQLite driver, a DSN in the odbc.ini that ODBCINI names) and the update server (a local
''' HTTP server that http_proxy points at).
''' </summary>
Public Class OutsideProgramsTests
    Implements IDisposable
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
        Dim Requests As New List(Of String)
        Dim Serving As New Threading.Thread(
            Sub()
                Try
                    Do
                        Dim Context = Server.GetContext()
                        SyncLock Requests
                            Requests.Add(Context.Request.HttpMethod & " " & Context.Request.RawUrl)
                        End SyncLock
                        Dim Body = Text.Encoding.ASCII.GetBytes(Ini)
                        Context.Response.ContentLength64 = Body.Length
                        If Context.Request.HttpMethod = "GET" Then Context.Response.OutputStream.Write(Body, 0, Body.Length)
                        Context.Response.Close()
                    Loop
                Catch ex As Exception
                End Try
            End Sub)
        Serving.IsBackground = True
        Serving.Start()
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
        Finally
            Check.Dispose()
            Server.Close()
            Environment.SetEnvironmentVariable("http_proxy", OldProxy)
            System.Net.WebRequest.DefaultWebProxy = System.Net.WebRequest.GetSystemWebProxy()
        End Try
    End Sub
End Class
