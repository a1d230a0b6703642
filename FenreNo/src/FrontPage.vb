' Fills a rich-text template file with caller-supplied replacement values and renders the result
' as a TIFF image, and lists template files in a folder. GenerateTiff turns each caller
' replacement into one entry per string that GetAllLocalized returns for its pattern. It then
' copies the template chunk by chunk into a temporary RTF file, StrNCaseReplace applying those
' entries to each chunk, passes that file to Rtf2Tiff and deletes it. StrNCaseReplaceEntry instead
' marshals a single replacement to the native cStrNCaseReplace export and is not used by
' GenerateTiff.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Module FrontPage
    '************************** API function calls

    Private Declare Function cStrNCaseReplace Lib "NorvatoClient.dll" Alias "?strNCaseReplace@@YGPADPBDHPAUVB_nReplace_t@@@Z" (ByRef TextBuffer As String, ByVal ReplacementCount As Integer, ByRef VarPtrFirstReplacement As Integer) As Integer
    ' REPLACEMENTS *********************************************

    '  All Replace Tags that can be faded in in a FrontPage
    Public Const TagSenderName As String = "Fax4Win.FrontPage.ReplaceTag.SenderName"
    Public Const TagSenderDepartment As String = "Fax4Win.FrontPage.ReplaceTag.SenderDepartment"
    Public Const TagSenderCompany As String = "Fax4Win.FrontPage.ReplaceTag.SenderCompany"
    Public Const TagSenderFax As String = "Fax4Win.FrontPage.ReplaceTag.SenderFax"
    Public Const TagSenderPhone As String = "Fax4Win.FrontPage.ReplaceTag.SenderPhone"
    Public Const TagSenderEMail As String = "Fax4Win.FrontPage.ReplaceTag.SenderEMail"

    Public Const TagReceiverName As String = "Fax4Win.FrontPage.ReplaceTag.ReceiverName"
    Public Const TagReceiverDepartment As String = "Fax4Win.FrontPage.ReplaceTag.ReceiverDepartment"
    Public Const TagReceiverCompany As String = "Fax4Win.FrontPage.ReplaceTag.ReceiverCompany"
    Public Const TagReceiverFax As String = "Fax4Win.FrontPage.ReplaceTag.ReceiverFax"
    Public Const TagReceiverPhone As String = "Fax4Win.FrontPage.ReplaceTag.ReceiverPhone"

    Public Const TagSendDate As String = "Fax4Win.FrontPage.ReplaceTag.SendDate"

    '  Message itself
    Public Const TagPageCount As String = "Fax4Win.FrontPage.ReplaceTag.PageCount"
    Public Const TagSubject As String = "Fax4Win.FrontPage.ReplaceTag.Subject"
    Public Const TagMessageText As String = "Fax4Win.FrontPage.ReplaceTag.MessageText"

    ' REPLACEMENTS *********************************************

    <Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential, Pack:=1)>
    Public Structure StringReplacement
        ''' <summary>
        ''' Pack:=1 marshals the fields back to back without padding; the managed StrNCaseReplace
        ''' reads only Pattern and Replace, so the length fields and MatchCount matter only on the
        ''' native route.
        ''' </summary>
        Dim Pattern As String ' To be searched
        Dim PatternLen As Integer
        Dim Replace As String ' Replace with
        Dim ReplaceLen As Integer
        Dim MatchCount As Integer ' Number of matches
    End Structure

    ''' <summary>
    ''' Applies the entries in array order, so text produced by an earlier entry can be matched by a
    ''' later pattern; returns the total number of substitutions.
    ''' </summary>
    Public Function StrNCaseReplace(ByRef TextBuffer As String, ByRef Replacements() As StringReplacement) As Integer
        Dim Replacement As Long
        Dim ReturnCount As Long
        ReturnCount = 0

        For Replacement = LBound(Replacements) To UBound(Replacements)
            ' A Nothing Replace becomes empty, so the tag is removed rather than skipped.
            If Replacements(Replacement).Replace Is Nothing Then Replacements(Replacement).Replace = ""

            ' Entries with a Nothing Pattern are skipped, which covers the unfilled trailing slots
            ' of GenerateTiff's work array.
            If Not Replacements(Replacement).Pattern Is Nothing And Not Replacements(Replacement).Replace Is Nothing Then
                ' String.Contains and IndexOf compare ordinally, so matching is case-sensitive.
                ' Each pass replaces the first occurrence, e.g. "A-TAG-B" with pattern "TAG" and
                ' replace "x" gives "A-x-B" and adds 1 to the count.
                Do While TextBuffer.Contains(Replacements(Replacement).Pattern)
                    ReturnCount = ReturnCount + 1
                    TextBuffer = TextBuffer.Substring(0, TextBuffer.IndexOf(Replacements(Replacement).Pattern)) & Replacements(Replacement).Replace & TextBuffer.Substring(TextBuffer.IndexOf(Replacements(Replacement).Pattern) + Len(Replacements(Replacement).Pattern))
                Loop
            End If
        Next
        StrNCaseReplace = ReturnCount
    End Function

    ''' <summary>
    ''' Marshals one StringReplacement into unmanaged memory, calls the native replacer with a count
    ''' of 0, and reads the structure back so MatchCount reflects the native call.
    ''' </summary>
    Public Function StrNCaseReplaceEntry(ByRef TextBuffer As String, ByRef Replacements As StringReplacement) As Integer
        ' checkOK
        Dim ReplacementsPtr As IntPtr
        Dim PtrObject As Runtime.InteropServices.GCHandle
        Dim PtrPtr As IntPtr
        Dim ReturnPtr As Integer
        Dim ReturnCount As Integer

        ReturnCount = 0
        ' StructureToPtr also makes unmanaged copies of the two strings, which DestroyStructure
        ' releases further down.
        ReplacementsPtr = Runtime.InteropServices.Marshal.AllocHGlobal(Runtime.InteropServices.Marshal.SizeOf(Replacements))
        Runtime.InteropServices.Marshal.StructureToPtr(Replacements, ReplacementsPtr, False)

        ' Pins a boxed copy of the pointer so that the native side receives the address of a
        ' pointer to the structure, not the structure address itself.
        PtrObject = Runtime.InteropServices.GCHandle.Alloc(ReplacementsPtr, Runtime.InteropServices.GCHandleType.Pinned)
        PtrPtr = PtrObject.AddrOfPinnedObject
        ReturnPtr = cStrNCaseReplace(TextBuffer, 0, PtrPtr.ToInt32)
        PtrObject.Free()
        ' The structure has to be read back before DestroyStructure and FreeHGlobal release its
        ' memory and strings.
        Replacements = CType(Runtime.InteropServices.Marshal.PtrToStructure(ReplacementsPtr, GetType(StringReplacement)), StringReplacement)
        Runtime.InteropServices.Marshal.DestroyStructure(ReplacementsPtr, GetType(StringReplacement))
        Runtime.InteropServices.Marshal.FreeHGlobal(ReplacementsPtr)

        ' A zero return leaves TextBuffer unchanged and reports 0 matches; otherwise the native
        ' buffer becomes the new TextBuffer and is passed to DeleteArray.
        If ReturnPtr Then
            ReturnCount = ReturnCount + Replacements.MatchCount
            TextBuffer = cStr2bStr(ReturnPtr, -1)
            Call DeleteArray(ReturnPtr)
            StrNCaseReplaceEntry = ReturnCount
        Else
            StrNCaseReplaceEntry = 0
        End If
    End Function

    ' renders an rtf file as a tiff file
    Public Function GenerateTiff(ByRef Replacements() As StringReplacement, ByVal RichTextFileName As String, Optional ByRef TiffFileName As String = "", Optional ByVal BorderLeftMM As Integer = 0, Optional ByVal BorderTopMM As Integer = 0, Optional ByVal BorderRightMM As Integer = 0, Optional ByVal BorderBottomMM As Integer = 0, Optional ByVal UseHighRes As Integer = -1, Optional ByVal PrinterName As String = "Norvato", Optional ByVal Silent As Boolean = False) As String
        ' returns fail reason in case the rendering failed

        Dim FrontPageLen As Integer
        Dim WrittenBytes As Integer
        ' Returns an empty string on success, otherwise a localized reason. Any runtime error
        ' jumps to L0, which releases open files, shows a message box unless Silent is set and
        ' returns the error text.
        On Error GoTo L0

        Dim i As Integer
        Dim TiffResult As Integer
        Dim TempResultFileName As String
        Dim Fail As String = ""
        Dim FrontPageIfstream As Integer
        Dim FrontPageBuffer As String = ""
        Dim FrontPageFileHnd As Integer
        Dim TempFolderName As String

        Dim StrOld As String
        Dim StrNew As String

        Dim AllOldReplacements() As String
        Dim AllReplacements() As StringReplacement
        Dim ActReplacement As Int16
        Dim i2 As Int16

        ' The checks run in order (missing file, empty file, unopenable stream, no temp name, no
        ' output handle), and only the first one that fails sets Fail; every later step is then
        ' skipped.
        If FileExists(RichTextFileName) = 0 Then
            Fail = Localized.getRecourceString("err_KeinDeckblattgefunden") & vbLf & "'" & RichTextFileName & "'"
            If Not Silent Then MsgBox(Fail, MsgBoxStyle.Exclamation, Localized.getRecourceString("err_DateiNichtGefunden"))

        ElseIf FileSize(RichTextFileName) = 0 Then
            Fail = Localized.getRecourceString("err_DeckblattvorlateLeer") & vbLf & "'" & RichTextFileName & "'"
            If Not Silent Then MsgBox(Fail, MsgBoxStyle.Critical, Localized.getRecourceString("err_Dateiungueltig"))

        Else
            FrontPageIfstream = ifstreamNew(RichTextFileName)
            If FrontPageIfstream <= 0 Then
                Fail = Localized.getRecourceString("err_KannNichtGeoeffnetWerden")
                If Not Silent Then MsgBox(Fail, MsgBoxStyle.Critical)
                SetLastError(110)
            Else
                ' The working copy is a temporary file with the prefix "Deckblatt-" in the Temp
                ' folder under DefaultDataDir, so the template itself is never modified.
                TempFolderName = DefaultDataDir() & "\Temp"
                TempResultFileName = GetTempFileName(TempFolderName, "Deckblatt-", ".rtf")
                If Len(TempResultFileName) = 0 Then
                    Fail = Localized.getRecourceString("err_CreateFileForWork")
                    If Not Silent Then MsgBox(Fail, MsgBoxStyle.Critical)
                Else
                    FrontPageFileHnd = CreateFile(TempResultFileName, &H40000000, 0, 0, 2, 128, 0)
                    If FrontPageFileHnd <= 0 Then
                        Fail = Localized.getRecourceString("err_CreateFileForWork2")
                        If Not Silent Then MsgBox(Fail, MsgBoxStyle.Critical)
                        SetLastError(110)
                    Else
                        '**************************************

                        StrOld = TagSenderName
                        AllOldReplacements = GetAllLocalized(StrOld)
                        ' The initial size is the number of localized forms of TagSenderName times
                        ' the number of replacements. With 2 forms and 15 replacements, ReDim(30)
                        ' gives 31 slots, and the loop below adds slots one at a time if more are
                        ' needed.
                        ReDim AllReplacements(((UBound(AllOldReplacements) - LBound(AllOldReplacements)) + 1) * (UBound(Replacements) - LBound(Replacements) + 1))

                        ActReplacement = 0

                        For i = LBound(Replacements) To UBound(Replacements)
                            ' RTF ignores raw line breaks, so a CRLF in a value, or the LF of
                            ' Mono's TextBox, becomes the \line control word.
                            StrNew = Replace(Replace(Replacements(i).Replace, vbCrLf, "\line "), vbLf, "\line ")

                            ' Every localized form of a pattern receives the same replacement
                            ' text, so a template written with any of those forms is filled in.
                            AllOldReplacements = GetAllLocalized(Replacements(i).Pattern)

                            For i2 = LBound(AllOldReplacements) To UBound(AllOldReplacements)
                                If ActReplacement > UBound(AllReplacements) Then
                                    ReDim Preserve AllReplacements(ActReplacement)
                                End If
                                AllReplacements(ActReplacement).Replace = StrNew
                                AllReplacements(ActReplacement).ReplaceLen = Len(StrNew)
                                AllReplacements(ActReplacement).Pattern = AllOldReplacements(i2)
                                AllReplacements(ActReplacement).PatternLen = Len(AllOldReplacements(i2))
                                ActReplacement = ActReplacement + 1
                            Next i2
                        Next i

                        '**************************************

                        ' Finally read, replace and rewrite every line of the
                        ' vbrtf version of the coversheet.
                        Do While ifstreamGetDelimitedBinary(FrontPageIfstream, FrontPageBuffer, FrontPageLen) = 0
                            ' Substitution runs on each chunk the reader returns, so a tag is
                            ' replaced only when it lies entirely within one chunk. The
                            ' replacement count is not used.
                            StrNCaseReplace(FrontPageBuffer, AllReplacements)
                            WriteFile(FrontPageFileHnd, FrontPageBuffer, Len(FrontPageBuffer), WrittenBytes, 0)
                        Loop
                        CloseHandle(FrontPageFileHnd)
                        ' Resetting the handle stops the L0 handler from closing it a second time
                        ' if Rtf2Tiff raises an error.
                        FrontPageFileHnd = 0

                        ' Any nonzero result from Rtf2Tiff is reported as a render error. The
                        ' temporary RTF file is deleted in either case.
                        TiffResult = Rtf2Tiff(TempResultFileName, TiffFileName, BorderLeftMM, BorderTopMM, BorderRightMM, BorderBottomMM, UseHighRes, PrinterName)
                        If TiffResult <> 0 Then
                            Fail = Localized.getRecourceString("err_RenderErr")
                        End If
                        Call DeleteFile(TempResultFileName)
                    End If
                End If
                ' Clean up.
                Call ifstreamDelete(FrontPageIfstream)
            End If
        End If
        GenerateTiff = Fail
        Exit Function

L0:
        Fail = "Generating cover sheet failed (" & ErrorToString() & ")."
        ' Each resource is released only if it was acquired before the error occurred, because the
        ' handle and stream variables start at 0 and the temp name starts empty.
        If FrontPageFileHnd > 0 Then CloseHandle(FrontPageFileHnd)
        If FrontPageIfstream > 0 Then Call ifstreamDelete(FrontPageIfstream)
        If Len(TempResultFileName) > 0 Then Call DeleteFile(TempResultFileName)
        If Not Silent Then MsgBox(Fail, vbOKOnly, "FenreNo - fax cover sheet")
        GenerateTiff = Fail
    End Function
    ''' <summary>
    ''' Returns the names (without paths) of files in FolderName that match FilePattern and end with
    ''' the pattern's extension; an empty array if the search finds nothing.
    ''' </summary>
    Public Function GetFileNames(ByRef FolderName As String, Optional ByRef FilePattern As String = "*.rtf") As StringArray
        Dim FileAttributes As WIN32_FIND_DATA = Nothing
        Dim FileSearch As Integer
        Dim Files() As String = {}
        Dim FilesCount As Integer
        Dim FoundFile As String = ""
        Dim LastPointPosition As Integer

        ' Values starts as an empty array, so a failed search still returns a usable, zero-length
        ' result.
        GetFileNames.Values = CType(VB6.CopyArray(Files), String())
        FileSearch = FindFirstFile(FolderName & "\" & FilePattern, FileAttributes)

        If FileSearch > 0 Then
            ReDim Files(16)
            ' The extension is taken from the last dot, e.g. "*.rtf" gives ".rtf"; a pattern
            ' without a dot leaves it empty, and then Right(...,0) accepts every name.
            LastPointPosition = InStrRev(FilePattern, ".")
            If LastPointPosition > 0 Then
                FoundFile = Mid(FilePattern, LastPointPosition)
            End If

            Do
                ' cFileName is a fixed buffer padded with null characters, so the name is cut at
                ' the first null.
                Files(FilesCount) = Left(CType(FileAttributes.cFileName, String), InStr(1, CType(FileAttributes.cFileName, String), vbNullChar) - 1)
                ' A name without the matching ending is not counted, and its slot is overwritten
                ' by the next result; e.g. "a.rtfx" is dropped for ".rtf".
                If Right(Files(FilesCount), Len(FoundFile)) = FoundFile Then
                    FilesCount = FilesCount + 1
                End If
                ' Starts with 17 slots (0 to 16); when the 17th match fills them, the upper bound
                ' doubles to 32.
                If FilesCount > UBound(Files) Then ReDim Preserve Files(CInt(2 * UBound(Files)))
            Loop While FindNextFile(FileSearch, FileAttributes)

            ' Trims the array to the matches; with no matches FilesCount-1 is -1, which produces
            ' an empty array.
            ReDim Preserve Files(FilesCount - 1)
            Call FindClose(FileSearch)
            GetFileNames.Values = CType(VB6.CopyArray(Files), String())
        End If
    End Function
End Module
