' Builds the FaxView folder tree: a root node with outbox, drafts and archive folders, where the
' archive holds year, week and (optionally) day nodes. WeekNumTree_Load rebuilds the tree and then
' lets GetYears call WeekNumTree_Add for each stored folder. WeekNumTree_Add resolves the current
' week when the year is 0 and asks WeekNumTree_GetNode to find or create the node.
' WeekNumTree_GetNode builds keys such as "year2024week05day033" and inserts any missing level in
' sorted key order. The ShowDays option decides whether day nodes exist below the weeks.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Module WeekNumTree
	Public Const Offset3D As Short = 6


    ''' <summary>
    ''' Remembers the name of the node currently shown, rebuilds everything, selects the current
    ''' year, and then tries to reselect the remembered node.
    ''' </summary>
    Public Sub WeekNumTree_Load()
        Dim nNode As System.Windows.Forms.TreeNode

        Dim SelectYear As String = ""
        Dim NowYearStr As String

        With Fax4Win.FaxView

            .WeekNumTree.ShowRootLines = False

            .WeekNumTree.ImageList = .TreeViewImages

            If Not ShowedNode Is Nothing Then
                SelectYear = ShowedNode.Name

                ' The IPC window tag naming the shown node is removed and ShowedNode is cleared,
                ' because Clear below discards that node.
                RemoveWindowTag(WMCom.IPC.Handle.ToInt32, "ShowedNode.Key=" & ShowedNode.Name)
                ShowedNode = Nothing
            End If

            ' After Clear, every getTreeViewItem lookup finds only nodes added later in this
            ' method.
            .WeekNumTree.Nodes.Clear()

            ' The first argument is the key that getTreeViewItem looks up; the label shows the
            ' current profile name, and SelectedImageKey is copied so the icon does not change on
            ' selection.
            nNode = .WeekNumTree.Nodes.Add("root", Localized.GetLocalized("Fax4Win.FaxView.StatusBar.CurrProfile", Profile.CurrProfileName(), "%2", "%3"), "root")
            nNode.Expand()
            nNode.SelectedImageKey = nNode.ImageKey

            nNode = getTreeViewItem(.WeekNumTree, "root").Nodes.Add("outbox", Localized.GetLocalized("Fax4Win.FaxView.FolderTree.LabelOutbox", "%1", "%2", "%3"), "outbox")
            nNode.Collapse()
            nNode.SelectedImageKey = nNode.ImageKey

            nNode = getTreeViewItem(.WeekNumTree, "root").Nodes.Add("draftsbox", Localized.GetLocalized("Fax4Win.FaxView.FolderTree.LabelDraftsbox", "%1", "%2", "%3"), "drafts")
            nNode.Collapse()
            nNode.SelectedImageKey = nNode.ImageKey

            nNode = getTreeViewItem(.WeekNumTree, "root").Nodes.Add("archive", Localized.GetLocalized("Fax4Win.FaxView.FolderTree.LabelArchive", "%1", "%2", "%3"), "cabinet")
            nNode.Expand()
            nNode.SelectedImageKey = nNode.ImageKey

            getTreeViewItem(.WeekNumTree, "root").Expand()

            ' ShowedArchiveDir is set to the profile's archive directory before the stored years
            ' are enumerated.
            Fax4Win.FaxView.ShowedArchiveDir = Profile.ArchiveDir()

            ' Each GetYears callback inserts year, week and day nodes under "archive" through
            ' WeekNumTree_GetNode.
            Fax4Win.GetYears(AddressOf WeekNumTree_Add)

            NowYearStr = Nothing
            Try
                ' The key has the same "year" + four-digit form as yNodeKey in
                ' WeekNumTree_GetNode; if formatting throws, NowYearStr stays Nothing.
                NowYearStr = "year" & VB6.Format(VB.Now, "yyyy")
            Catch
                nNode = Nothing
            End Try
            ' If no stored folder exists for the current year, WeekNumTree_Add(0, 0, 0) creates
            ' the current week node, and the lookup is repeated.
            nNode = getTreeViewItem(.WeekNumTree, NowYearStr)
            If nNode Is Nothing Then
                WeekNumTree_Add(0, 0, 0)
                nNode = getTreeViewItem(.WeekNumTree, NowYearStr)
            End If
            ' TreeNodeSelectionChanged is called even when no node was found.
            Fax4Win.FaxView.TreeNodeSelectionChanged(nNode)
            If Not IsNothing(nNode) Then
                nNode.EnsureVisible()
            End If

            Try

                ' SelectYear holds a node name (year, week or day key), or "" on the first load;
                ' any exception here falls back to selecting the outbox.
                nNode = getTreeViewItem(.WeekNumTree, SelectYear)
                Fax4Win.FaxView.TreeNodeSelectionChanged(nNode)
                If Not nNode Is Nothing Then
                    nNode.EnsureVisible()
                End If

            Catch
                Fax4Win.FaxView.TreeNodeSelectionChanged(getTreeViewItem(.WeekNumTree, "outbox"))
            End Try

        End With

    End Sub
    ''' <summary>
    ''' The tree is rebuilt only when the root node is missing; any error during the lookup also
    ''' jumps to calc and rebuilds. Because WeekNumTree_Add calls this, the root added early in
    ''' WeekNumTree_Load makes those nested calls return without rebuilding again.
    ''' </summary>
    Public Sub WeekNumTree_Loaded()
        On Error GoTo calc
        With Fax4Win.FaxView
            If Not IsNothing(getTreeViewItem(.WeekNumTree, "root")) Then Exit Sub
        End With
calc:
        WeekNumTree_Load()
    End Sub
	
	''' <summary>
	''' Called back by GetYears for each stored folder. Year 0 stands for the current week and day.
	''' </summary>
	Public Sub WeekNumTree_Add(ByVal Year_Renamed As Short, ByVal Week As Short, ByVal Day As Short, Optional ByVal expand As Short = 0)
        Dim nNode As System.Windows.Forms.TreeNode
        Dim tWeek As Integer
        Dim tYear As Integer
		
        ' Builds the tree first if needed, so that the archive node exists before GetNode inserts
        ' under it.
        WeekNumTree_Loaded()
		
		If Year_Renamed = 0 Then ' Retrieve Current Week/Year
            ' tWeek and tYear are filled with the current week and its year. Day becomes today's
            ' 0-based day of the year, so with days shown the node is today's, not 1 January's.
            GetWeekYear(tYear, tWeek, 0, 1)
            Week = CShort(tWeek)
            Year_Renamed = CShort(tYear)
            Day = CShort(VB.Now.DayOfYear - 1)
		End If

        ' A week-53 entry is dropped when 1 January of that year falls in week 52 and today is day
        ' 1 of the month; VB.Now.Day is the day of the month, so this holds on the 1st of any
        ' month.
        If Week = "53" And getFirstWeekNumInYear(CStr(Year_Renamed)) = "52" And VB.Now.Day = 1 Then
            Exit Sub
        End If

        nNode = WeekNumTree_GetNode(Year_Renamed, Week, Day)

        If Not nNode Is Nothing Then
            ' With days shown, the parent is the week node; otherwise it is the year node.
            nNode.Tag = "keep"
            nNode.Parent.Tag = "keep"
        End If

        ' A non-zero expand also selects the node that was found or created.
        If expand <> 0 Then Fax4Win.FaxView.TreeNodeSelectionChanged(nNode)

    End Sub
	
	''' <summary>
	''' Finds the node, creating it if needed, and selects it.
	''' </summary>
	Public Sub WeekNumTree_SelectNode(ByVal Year_Renamed As Short, ByVal Week As Short, ByVal Day As Short)
        Fax4Win.FaxView.TreeNodeSelectionChanged(WeekNumTree_GetNode(Year_Renamed, Week, Day))
    End Sub

    ''' <summary>
    ''' Returns, as text, the week number of 1 January under Monday-start, four-day-first-week
    ''' rules. For example, 2024 gives "1" and 2022 gives "52", because 1 January 2022 belongs to
    ''' the last week of 2021. Any error returns "53".
    ''' </summary>
    Public Function getFirstWeekNumInYear(ByVal iYear As String) As String

        On Error GoTo getWeekNumErr

        Dim firstDateFormat As String

        Dim firstDate As DateTime
        Dim calendar As New System.Globalization.GregorianCalendar
        Dim rule As System.Globalization.CalendarWeekRule = System.Globalization.CalendarWeekRule.FirstFourDayWeek
        Dim firstDay As DayOfWeek = DayOfWeek.Monday


        Dim format As New System.Globalization.DateTimeFormatInfo

        ' A freshly created DateTimeFormatInfo is culture-independent, so this pattern upper-cases
        ' to "MM/DD/YYYY".
        firstDateFormat = VB.UCase(format.GetAllDateTimePatterns("d")(0))

        ' Day and month are both 01, so the string parses the same under month-first and day-first
        ' cultures. If parsing fails, firstDate stays DateTime.MinValue.
        DateTime.TryParse(firstDateFormat.Replace("MM", "01").Replace("DD", "01").Replace("YYYY", iYear), firstDate)

        Return calendar.GetWeekOfYear(firstDate, rule, firstDay)

getWeekNumErr:

        Return "53"

    End Function
	
	''' <summary>
	''' Returns the deepest node for the date, creating any missing level. Keys are zero-padded, so
	''' string order matches numeric order among siblings. For example, Year 2024, Week 5, Day 33
	''' gives the keys "year2024", "year2024week05" and "year2024week05day033".
	''' </summary>
	Public Function WeekNumTree_GetNode(ByVal Year_Renamed As Short, ByVal Week As Short, ByVal Day As Short) As System.Windows.Forms.TreeNode
        Dim nNode As System.Windows.Forms.TreeNode
        Dim wNode As System.Windows.Forms.TreeNode
        Dim yNode As System.Windows.Forms.TreeNode
        Dim yNodeKey As String
        Dim wNodeKey As String
        Dim dNodeKey As String
        Dim Weeks As String
        Dim tempDate As Date
        Dim dNodeName As String
        Dim SecondIndex As Integer

        With Fax4Win.FaxView
            WeekNumTree_GetNode = Nothing
            yNodeKey = "year" & CStr(Year_Renamed)
            If Week < 10 Then
                Weeks = "0" & CStr(Week)
            Else
                Weeks = CStr(Week)
            End If
            wNodeKey = yNodeKey & "week" & Weeks
            ' Week 0 keeps "week00" in the key, but the label shows the year's first week number.
            If Week = 0 Then
                Weeks = getFirstWeekNumInYear(CStr(Year_Renamed))
            End If
            If Day < 10 Then
                dNodeName = "00" & CStr(Day)
            ElseIf Day < 100 Then
                dNodeName = "0" & CStr(Day)
            Else
                dNodeName = CStr(Day)
            End If
            dNodeKey = wNodeKey & "day" & dNodeName

            'For the date
            tempDate = DateSerial(Year_Renamed, 1, 1)
            ' Day is the 0-based day of the year, and DateAdd with "y" adds days, so Day 33 of
            ' 2024 gives 3 February. The padded number already went into dNodeKey, and dNodeName
            ' now becomes the date text.
            tempDate = DateAdd("y", Day, tempDate)
            If Profile.DefaultDateFormat(Profile.CurrProfileKey()) = "dd/MM/yyyy" Then
                ' The escaped "\/" prints a literal slash instead of the culture's date separator.
                dNodeName = VB6.Format(tempDate, "dd\/MM\/yyyy")
            ElseIf Profile.DefaultDateFormat(Profile.CurrProfileKey()) = "MM/dd/yyyy" Then
                dNodeName = VB6.Format(tempDate, "MM\/dd\/yyyy")
            Else
                dNodeName = VB6.Format(tempDate, Profile.DefaultDateFormat(Profile.CurrProfileKey()))
            End If

            ' From here on, an error skips to the next statement instead of leaving the function.
            On Error Resume Next
            If Fax4Win.Options().ShowDays.CheckState = System.Windows.Forms.CheckState.Checked Then
                WeekNumTree_GetNode = getTreeViewItem(.WeekNumTree, dNodeKey)
                If WeekNumTree_GetNode IsNot Nothing Then
                    Exit Function
                End If
            End If

            WeekNumTree_GetNode = getTreeViewItem(.WeekNumTree, wNodeKey)
            ' When the week node already exists, it is returned, or with days shown, control jumps
            ' to AddDate to add the day under it.
            If WeekNumTree_GetNode Is Nothing Then
            Else
                nNode = getTreeViewItem(.WeekNumTree, wNodeKey)
                If nNode Is Nothing Then GoTo AddWeek
                If Fax4Win.Options().ShowDays.CheckState = System.Windows.Forms.CheckState.Checked Then GoTo AddDate
                Exit Function
            End If

            ' The year node is missing, so it is created under the archive at its sorted position.
            nNode = Nothing
            nNode = getTreeViewItem(.WeekNumTree, yNodeKey)
            If nNode Is Nothing Then
                nNode = getTreeViewItem(.WeekNumTree, "archive")
                wNode = nNode
                If nNode Is Nothing Then Exit Function
                yNode = Nothing
                ' The walk stops at the first child whose Name is not less than the key and
                ' inserts there, or after the last child if every name is smaller. For example,
                ' with year2022 and year2025 present, year2024 is inserted at index 1.
                If nNode.FirstNode Is Nothing Then
                    SecondIndex = 0
                Else
                    nNode = nNode.FirstNode
                    Do While yNode Is Nothing
                        If nNode.Name < yNodeKey Then
                            If Not nNode.NextNode Is Nothing Then
                                nNode = nNode.NextNode
                            Else
                                yNode = nNode
                                SecondIndex = nNode.Index + 1
                            End If
                        Else
                            yNode = nNode
                            SecondIndex = nNode.Index
                        End If
                    Loop
                End If
                ' yNode is still Nothing only when the parent had no children, so Add appends the
                ' node.
                If yNode Is Nothing Then
                    nNode = wNode.Nodes.Add(yNodeKey, CStr(Year_Renamed))
                Else
                    nNode = wNode.Nodes.Insert(SecondIndex, yNodeKey, CStr(Year_Renamed))
                End If
                nNode.ImageKey = "closedFolder"
                nNode.SelectedImageKey = nNode.ImageKey
            End If

AddWeek:

            ' nNode is the year node here, either found or just created; the week key is placed
            ' with the same sorted search.
            wNode = nNode
            yNode = Nothing
            If wNode.FirstNode Is Nothing Then
                SecondIndex = 0
            Else
                nNode = nNode.FirstNode
                Do While yNode Is Nothing
                    If nNode.Name < wNodeKey Then
                        If Not nNode.NextNode Is Nothing Then
                            nNode = nNode.NextNode
                        Else
                            yNode = nNode
                            SecondIndex = nNode.Index + 1
                        End If
                    Else
                        yNode = nNode
                        SecondIndex = nNode.Index
                    End If
                Loop
            End If
            If yNode Is Nothing Then
                nNode = wNode.Nodes.Add(wNodeKey, Localized.GetLocalized("Fax4Win.FaxView.FolderTree.LabelWeekFolder", Weeks, "%2", "%3"))
            Else
                nNode = wNode.Nodes.Insert(SecondIndex, wNodeKey, Localized.GetLocalized("Fax4Win.FaxView.FolderTree.LabelWeekFolder", Weeks, "%2", "%3"))
            End If
            nNode.ImageKey = "closedFolder"
            nNode.SelectedImageKey = nNode.ImageKey
            WeekNumTree_GetNode = nNode
            ' Without days shown, the week node is the result.
            If Fax4Win.Options().ShowDays.CheckState <> System.Windows.Forms.CheckState.Checked Then Exit Function

AddDate:

            ' nNode is the week node here; the day node is keyed by dNodeKey and labelled with the
            ' formatted date.
            wNode = nNode
            yNode = Nothing
            If wNode.FirstNode Is Nothing Then
                SecondIndex = 0
            Else
                nNode = nNode.FirstNode
                Do While yNode Is Nothing
                    If nNode.Name < dNodeKey Then
                        If Not nNode.NextNode Is Nothing Then
                            nNode = nNode.NextNode
                        Else
                            yNode = nNode
                            SecondIndex = nNode.Index + 1
                        End If
                    Else
                        yNode = nNode
                        SecondIndex = nNode.Index
                    End If
                Loop
            End If
            If yNode Is Nothing Then
                nNode = wNode.Nodes.Add(dNodeKey, dNodeName)
            Else
                nNode = wNode.Nodes.Insert(SecondIndex, dNodeKey, dNodeName)
            End If
            nNode.ImageKey = "closedFolder"
            nNode.SelectedImageKey = nNode.ImageKey
            WeekNumTree_GetNode = nNode

        End With

    End Function
End Module
