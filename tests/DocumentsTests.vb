''' <summary>
''' Documents and lists: fax TIFFs rendered, merged, converted and checked,
''' cover pages edited, recipient lists saved and loaded, the personal blacklist list, through the
''' program's own modules and windows.
''' </summary>
Public Class DocumentsTests
    Public Sub New()
        ProgramStart.Run()
        Localized.setCurrentLangCode("en_US")
    End Sub

    Private Shared Function Dir() As String
        Dim D As String = IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), "docs")
        IO.Directory.CreateDirectory(D)
        Return D
    End Function

    ''' <summary>A blank fax page from the cover-page path (FrontPage.GenerateTiff, Rtf2Tiff).</summary>
    Private Shared Function CoverPage(ByVal Name As String, ByVal Fine As Integer) As String
        Dim Rtf As String = IO.Path.Combine(Dir(), "cover.rtf")
        IO.File.WriteAllText(Rtf, "{\rtf1 Fax4Win.FrontPage.ReplaceTag.Subject}")
        Dim R(0) As FrontPage.StringReplacement
        R(0).Pattern = FrontPage.TagSubject
        R(0).Replace = "Offer"
        Dim Tif As String = IO.Path.Combine(Dir(), Name)
        Assert.Equal("", FrontPage.GenerateTiff(R, Rtf, Tif, 10, 0, 10, 10, Fine, "Norvato", True))
        Return Tif
    End Function

    Private Shared Function Pages(ByVal Tif As String, ByRef Fine As Integer) As Integer
        Dim N As Integer
        Assert.Equal(0, Utilities.TiffQuickInfo2(Tif, N, Fine, True))
        Return N
    End Function

    ''' <summary>Runs Action while a timer closes the message boxes it opens; gives their count.</summary>
    Private Shared Function Answered(ByVal Action As Action) As Integer
        Dim N As Integer
        Dim T As New Timer With {.Interval = 200}
        AddHandler T.Tick, Sub()
                               Dim Boxes As New List(Of Form)
                               For Each F As Form In Application.OpenForms
                                   If F.GetType().Name = "MessageBoxForm" Then Boxes.Add(F)
                               Next
                               For Each F As Form In Boxes
                                   N += 1
                                   F.Close()
                               Next
                           End Sub
        T.Start()
        Try
            Action()
        Finally
            T.Dispose()
        End Try
        Return N
    End Function

    <Fact>
    Public Sub MergedTiffsAddUpTheirPages()
        Dim One As String = CoverPage("one.tif", 1), Fine As Integer
        Dim Two As String = "", Three As String = ""
        Assert.Equal("", SendFax.FaxPageInsert(One, One, 1, Two))
        Assert.Equal("", SendFax.FaxPageInsert(Two, CoverPage("low.tif", 0), 0, Three))
        Assert.Equal(2, Pages(Two, Fine))
        Assert.Equal(3, Pages(Three, Fine))
        Assert.Equal(0, Fine) ' the inserted normal page came first
    End Sub

    <Fact>
    Public Sub FilesThatAreNoFaxTiffsAreRefusedWithTheirReason()
        Dim Text As String = IO.Path.Combine(Dir(), "letter.tif")
        IO.File.WriteAllText(Text, "Dear Sir")
        Assert.Equal(-1, Utilities.TiffQuickInfo3(Text))
        Assert.Contains("not a TIFF", Utilities.BadTiffFileMessage(-1))
        Dim Merged As String = ""
        Assert.Equal(Localized.GetLocalized("Fax4Win.SendFax.FaxPageInsertFailed.FileAccess"), SendFax.FaxPageInsert(CoverPage("p.tif", 1), Text, 1, Merged))
        ' a real TIFF of the wrong kind: 8 x 1 pixels, 1 bit, uncompressed
        Dim Small As String = IO.Path.Combine(Dir(), "small.tif")
        IO.File.WriteAllBytes(Small, New Byte() {&H49, &H49, 42, 0, 8, 0, 0, 0, 5, 0,
            &H0, 1, 3, 0, 1, 0, 0, 0, 8, 0, 0, 0, &H1, 1, 3, 0, 1, 0, 0, 0, 1, 0, 0, 0,
            &H6, 1, 3, 0, 1, 0, 0, 0, 0, 0, 0, 0, &H11, 1, 4, 0, 1, 0, 0, 0, 74, 0, 0, 0,
            &H17, 1, 4, 0, 1, 0, 0, 0, 1, 0, 0, 0, 0, 0, 0, 0, 0})
        Dim Code As Integer = Utilities.TiffQuickInfo3(Small)
        Assert.True(Code > 0)
        Assert.Contains("1728", Utilities.BadTiffFileMessage(Code))
        Assert.Contains("1728", SendFax.FaxPageInsert(CoverPage("q.tif", 1), Small, 1, Merged))
    End Sub

    ''' <summary>A profile without a cover page gets the default one that ships beside the program.</summary>
    <Fact>
    Public Sub NewProfileTakesTheShippedCoverPage()
        Dim Covers As String = IO.Path.Combine(Dir(), "covers")
        Try
            Profile.SetFrontPageDir(Covers)
            Profile.SetFrontPageFileName("")
            Assert.Equal("Cover Page.rtf", Profile.FrontPageFileName())
            Assert.Contains("[Subject]", IO.File.ReadAllText(IO.Path.Combine(Covers, "Cover Page.rtf")))
            ' A stored cover page that is gone gives way to the default one already there.
            Profile.SetFrontPageFileName("gone.rtf")
            Assert.Equal("Cover Page.rtf", Profile.FrontPageFileName())
        Finally
            Profile.SetFrontPageDir("")
        End Try
    End Sub

    <Fact>
    Public Sub CoverSheetEditorFormatsAndSavesThePage()
        ' As Profiles > Front page > Edit opens it; a timer acts once the page is laid out (500 ms).
        Dim Rtf As String = IO.Path.Combine(Dir(), "edited.rtf")
        IO.File.WriteAllText(Rtf, "{\rtf1 Dear customer}")
        Dim T As New Timer With {.Interval = 1500}
        AddHandler T.Tick, Sub()
                               T.Stop()
                               Dim Editor = CType(Application.OpenForms("Form_CoverSheetEditor"), Form_CoverSheetEditor)
                               Editor.RichTextBox_CoverSheet.SelectAll()
                               Editor.ToolStripButton_TextBold.PerformClick()
                               Editor.Button_OK.PerformClick()
                           End Sub
        T.Start()
        Try
            Assert.Equal(DialogResult.OK, Form_CoverSheetEditor.CoverSheetEditor(Rtf, 10, 10, 10, 10, "Norvato"))
            ' Opened without a file (a blank page), OK closes it all the same.
            T.Start()
            Assert.Equal(DialogResult.OK, Form_CoverSheetEditor.CoverSheetEditor("", 10, 10, 10, 10, "Norvato"))
        Finally
            T.Dispose()
        End Try
        Assert.Contains("\b Dear customer", IO.File.ReadAllText(Rtf))
    End Sub

    <Fact>
    Public Sub FineImageSwitchesToNormalResolutionAndBack()
        Dim F As cSendFaxForm = Fax4Win.SendFaxForm(), Fine As Integer
        F.Show()
        Dim Original As String = CoverPage("fine.tif", 1)
        F.TiffFileName(0).Text = Original
        F.CheckCurrTiffFile()
        Assert.Equal(Fax4WinBasics.ResolutionHighString, F.Resolution.Text)
        F.Menu_PopUp_Resolution_Change2Low_Click(F._Menu_PopUp_Resolution_Change2Low_1, EventArgs.Empty)
        Assert.Equal(Fax4WinBasics.ResolutionLowString, F.Resolution.Text)
        Assert.Equal(1, Pages(F.TiffFileName(0).Text, Fine))
        Assert.Equal(0, Fine)
        Assert.Equal(Original, F.TiffFileName(1).Text)
        F.Menu_PopUp_Resolution_Change2Low_Click(F._Menu_PopUp_Resolution_Change2Low_0, EventArgs.Empty)
        Assert.Equal(Original, F.TiffFileName(0).Text)
        Assert.Equal(Fax4WinBasics.ResolutionHighString, F.Resolution.Text)
        ' Another program asks for the same by message, which the hidden IPC window's timer handles.
        If WMCom.myIPC IsNot Nothing AndAlso WMCom.myIPC.IsDisposed Then WMCom.myIPC = Nothing
        Dim IPC = WMCom.IPC()
        IPC.Show()
        IPC.Hide()
        Try
            For Each Level In {"LO", "HI"}
                Dim Wanted As String = If(Level = "HI", Fax4WinBasics.ResolutionHighString, Fax4WinBasics.ResolutionLowString)
                WMCom.SendMessage("FaxView.Resolution=" & Level, IPC.Handle.ToInt32)
                Dim Until = Now.AddSeconds(5)
                Do Until F.Resolution.Text = Wanted Or Now > Until
                    Application.DoEvents()
                    Threading.Thread.Sleep(50)
                Loop
                Assert.Equal(Wanted, F.Resolution.Text)
            Next
        Finally
            WMCom.Destruct()
            IPC.Dispose()
            WMCom.myIPC = Nothing
        End Try
        F.TiffFileName(0).Text = ""
        F.TiffFileName(1).Text = ""
        F.Hide()
    End Sub

    <Fact>
    Public Sub RecipientListSavedAsCsvLoadsBackAsDistributionList()
        Dim F As cSendFaxForm = Fax4Win.SendFaxForm()
        F.Show()
        F.Menu_DropAllRecipients_Click(Nothing, EventArgs.Empty)
        For Each Number In New String() {"030 1234567", "0049 89 7654321"}
            F.CallNumber.Text = Number
            F.CallNumberComment.Text = "Acme Sales"
            F.AddManual.PerformClick()
        Next
        Assert.Equal(2, F.RecipientList.Items.Count)
        ' A number edited in the list into one that is not valid is refused, and the edit cancelled.
        Dim Edit As New LabelEditEventArgs(0, "12")
        Assert.Equal(1, Answered(Sub() GetType(ListView).GetMethod("OnAfterLabelEdit", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F.RecipientList, {Edit})))
        Assert.True(Edit.CancelEdit)
        ' Ctrl+C in the number box with nothing selected copies nothing.
        F.CallNumber.SelectionLength = 0
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F.CallNumber, {New KeyEventArgs(Keys.Control Or Keys.C)})
        ' what Recipients > Save writes (Menu_SaveDistribution_Click, after its file dialog), plus a bad number
        Dim Csv As String = IO.Path.Combine(Dir(), "list.csv")
        Utilities.ListView2File(F.RecipientList.Handle.ToInt32, Csv, 1, ",", 0, 0)
        IO.File.AppendAllText(Csv, "12,Too short" & vbLf)
        F.DistriFromFile.LoadFileName(Csv)
        Assert.Equal(3, F.DistriFromFile.FileListCount)
        Dim Number1 As String = "", Comment As String = ""
        Assert.True(F.DistriFromFile.FileListGet(0, Number1, Comment))
        Assert.Equal("Acme Sales", Comment)
        Dim Msg As String = ""
        Assert.Equal(1, Answered(Sub() Msg = F.DistriFromFile.AddAllToRecipientList()))
        Assert.Contains("The 2 selected numbers were already in the recipient list", Msg)
        Assert.Contains("is not in the required format", Msg)
        Assert.Equal(2, F.RecipientList.Items.Count)
        F.Menu_DropAllRecipients_Click(Nothing, EventArgs.Empty)
        F.DistriFromFile.ListEmpty()
        ' Quiet, a bad number first in the list and without a comment is still listed, as 0000.
        IO.File.WriteAllText(Csv, "12" & vbLf & "089 7654321,Bob" & vbLf)
        F.DistriFromFile.LoadFileName(Csv)
        Answered(Sub() F.DistriFromFile.AddAllToRecipientList(True))
        Dim Listed As New List(Of String)
        For Each Item As ListViewItem In F.RecipientList.Items : Listed.Add(Item.Text) : Next
        Listed.Sort()
        Assert.Equal({"0000", "0897654321"}, Listed)
        F.Menu_DropAllRecipients_Click(Nothing, EventArgs.Empty)
        F.DistriFromFile.ListEmpty()
        F.Hide()
    End Sub

    <Fact>
    Public Sub PersonalBlackListIsImportedSearchedAndSavedInItsFormat()
        Dim Page As New ProfileBlackList
        Page.CreateControl()
        Dim Source As String = IO.Path.Combine(Dir(), "import.txt"), Saved As String = IO.Path.Combine(Dir(), "saved.txt")
        IO.File.WriteAllText(Source, "# office" & vbCrLf & "Fax Number,Comment,Date" & vbCrLf & "030 1234567,Acme,01.02.2024" & vbCrLf & "089/7654321" & vbCrLf)
        Assert.Equal(2, Page.BlackList.AddRowsFromFile(Source, False))
        Assert.Equal(1, Page.Search("acme", True, False, True))
        Assert.Equal(1, Page.Search("7654", True, False, True))
        Assert.Equal(0, Page.Search("7654", True, True, True))
        Assert.Equal(0, Page.BlackList.SaveListToFile(Saved))
        Dim Today As String = Date.Today.ToString("dd.MM.yyyy")
        Dim Lines() As String = IO.File.ReadAllLines(Saved)
        Assert.Equal(4, Lines.Length)
        Assert.Equal("# office", Lines(0))
        Assert.StartsWith("Fax Number" & vbTab, Lines(1))
        Assert.Equal("0301234567" & vbTab & "Acme" & vbTab & "01.02.2024", Lines(2))
        Assert.Equal("0897654321" & vbTab & Localized.GetLocalized("Fax4Win.BlackList.ClickHereToAdd") & vbTab & Today, Lines(3))
        Page.BlackList.DropAllRows()
        Assert.Equal(2, Page.BlackList.AddRowsFromFile(Saved, False))
        ' A date cell cut short by an edit fails the save, which still lets go of the file.
        Dim OpenFiles = Function() IO.Directory.GetFiles("/proc/self/fd").Length
        Dim Before As Integer = OpenFiles()
        Page.BlackList.AddRow("0711123456", "Short", "1.2.24")
        Assert.Equal(-1, Page.BlackList.SaveListToFile(Saved))
        Assert.Equal(Before, OpenFiles())
        ' A line whose date does not read is a bad line: it is reported, and no row is added.
        Page.BlackList.DropAllRows()
        IO.File.WriteAllText(Source, "030 1234567,Acme,01.02.2024" & vbCrLf & "089 7654321,Bob,1.2.24" & vbCrLf)
        Assert.Equal(1, Answered(Sub() Assert.Equal(-1, Page.BlackList.AddRowsFromFile(Source, False))))
        Assert.Equal(0, Page.BlackList.LVCallNumberList.Items.Count)
        Page.Dispose()
    End Sub
End Class
