' A list control that keeps call numbers with a comment and a date per row, wrapping
' LVCallNumberList with in-place cell editing, searching, and loading and saving of tab- or
' comma-separated files. Editing runs through EditRow, which places the LabelEdit text box over a
' cell and pumps events until LabelEdit_LostFocus commits or discards the text and hides the box.
' ScheduleEditRow and the LabelEditChecker timer start edits later, and the timer also ends an
' edit when the list moves under the box. Search tags matching rows, and NextMatch then walks
' those tags. FileLoadName, FileLoadTime and FileSavedName record which file the rows mirror;
' AddRow, successful edits and removals clear them, and the parent ProfileBlackList is told of
' edits and removals.
Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Imports VB = Microsoft.VisualBasic

''' <summary>
''' The owner sets the public fields UniqeMode, IgnoreAreaCode and FailOnAlpha, which control how
''' row keys are built and how numbers are cleaned.
''' </summary>
Friend Class CallNumberList
	Inherits System.Windows.Forms.UserControl
    Dim IsInitializing As Boolean
    ''' <summary>
    ''' Row whose cell is being edited, or Nothing when no editor is open; both Delete key handlers
    ''' test this before they remove rows.
    ''' </summary>
    Dim EditListItem As System.Windows.Forms.ListViewItem
	''' <summary>
	''' Column of the cell being edited: 0 for the call number and 1 and up for sub-items. It
	''' selects the validation path in LabelEdit_LostFocus and the key filter in LabelEdit_KeyPress.
	''' </summary>
	Dim EditColumn As Short
	''' <summary>
	''' Set by Escape in LabelEdit_KeyPress and reset by EditRow; while it is True,
	''' LabelEdit_LostFocus drops the typed text.
	''' </summary>
	Dim EditAborted As Boolean
	''' <summary>
	''' Result of the last commit in LabelEdit_LostFocus, which EditRow reads back as its return
	''' value.
	''' </summary>
	Dim EditSucceeded As Boolean
	''' <summary>
	''' Row and column of an edit queued by ScheduleEditRow; -1 means nothing is queued.
	''' LabelEditChecker_Tick resets both to -1 before it starts the queued edit.
	''' </summary>
	Dim NextEditListIndex As Integer
	Dim NextEditColumnIndex As Integer
	''' <summary>
	''' Row that was already selected when the mouse went down. MouseUp opens an editor only when
	''' the release lands on this same row, so a first click selects and a later click edits.
	''' </summary>
	Dim MouseDownSelectedListItem As System.Windows.Forms.ListViewItem
	
	
	''' <summary>
	''' File last written by SaveListToFile; cleared whenever rows are added, edited or removed.
	''' </summary>
	Private FileSavedName As String
	''' <summary>
	''' File the rows are taken to mirror, with FileLoadTime holding its modification time at that
	''' moment. An empty name means the rows match no file, so LoadedFileName returns an empty
	''' string.
	''' </summary>
	Private FileLoadName As String
	Private FileLoadTime As Integer
	''' <summary>
	''' Lines starting with '#' collected from loaded files. SaveListToFile writes them back at the
	''' head of each file, so they survive a load and save cycle.
	''' </summary>
	Private FileIgnoredLines As String
	
	''' <summary>
	''' VB.Timer value (seconds since midnight) when the editor last lost focus. The Tab catcher
	''' controls compare against it to tell a Tab pressed in the editor from one pressed elsewhere.
	''' </summary>
	Dim LabelEdit_LostFocusTime As Double
	
	''' <summary>
	''' Tag that Search puts on matching rows and that NextMatch looks for.
	''' </summary>
	Private Const MatchTag As String = "match"
    ''' <summary>
    ''' Values of UniqeMode: the row key stored in Item.Name is either the call number alone or the
    ''' call number and the comment joined by a tab.
    ''' </summary>
    Private Const UniqueCallNumber As Short = 0
    Private Const UniqueCallNumberAndComment As Short = 1
    Public UniqeMode As Short

    ''' <summary>
    ''' Both flags are passed to Utilities.Beautify when numbers are cleaned; FailOnAlpha also
    ''' applies to numbers typed in the editor.
    ''' </summary>
    Public IgnoreAreaCode As Boolean
    Public FailOnAlpha As Boolean
    Public LVCallNumberListSortColumn As Short = 0 ' Caller must set this !!
    ''' <summary>
    ''' Guard set while a MouseUp is being handled. EditRow pumps events, so a second MouseUp can
    ''' arrive before the first one returns.
    ''' </summary>
    Private p_bOnMouseUp As Boolean


    ''' <summary>
    ''' Raised after LVCallNumberList_KeyDown has handled its own shortcuts, passing on the same
    ''' arguments.
    ''' </summary>
    Public Event KeyDown_My(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)


    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Runs after InitializeComponent, so the pending-edit markers start at -1 (no edit
        ' queued).
        UserControl_Initialize()
    End Sub


    Private Sub UserControl_Initialize()
        
        NextEditListIndex = -1
        NextEditColumnIndex = -1
        
    End Sub



    ''' <summary>
    ''' Fits the inner list to the control and sizes its three columns: column 0 gets 17 times the
    ''' width of the digit 1, column 2 gets a fixed 70, and column 1 gets the rest less 340 twips
    ''' converted to pixels. An error in any step is skipped and the later steps still run.
    ''' </summary>
    Private Sub CallNumberList_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize

        On Error Resume Next

        LVCallNumberList.Top = 0
        LVCallNumberList.Width = Me.Width
        LVCallNumberList.Height = Me.Height
        '
        With LVCallNumberList.Columns(0)
            .Width = 17 * Utilities.getTextWidth(LVCallNumberList, "1", LVCallNumberList.Font)
            '
            LVCallNumberList.Columns(2).Width = 70
            LVCallNumberList.Columns(1).Width = LVCallNumberList.Width - _
                                                LVCallNumberList.Columns(0).Width - _
                                                LVCallNumberList.Columns(2).Width - VB6.TwipsToPixelsX(340)
        End With
        '
    End Sub
    ''' <summary>
    ''' Passes focus straight to the inner list so keyboard input reaches it.
    ''' </summary>
    Public Sub CallNumberList_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.GotFocus

        LVCallNumberList.Focus()

    End Sub


    Private Sub CallNumberList_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        KeyAscii = KeyAscii
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub


    ''' <summary>
    ''' Handles the same shortcuts as LVCallNumberList_KeyDown, for key events that arrive at the
    ''' control itself.
    ''' </summary>
    Public Sub CallNumberList_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        ' KeyData holds the modifier flags from bit 16 up, so dividing by &H10000 maps them onto
        ' the VB6 masks. For example, Keys.Control (&H20000) gives 2, which is CtrlMask, and
        ' Control plus Shift gives 3.
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        ' CTRL + A -> select all
        '
        If KeyCode = System.Windows.Forms.Keys.A And Shift = VB6.ShiftConstants.CtrlMask Then
            Dim i As Integer
            For i = 0 To LVCallNumberList.Items.Count - 1 Step 1
                LVCallNumberList.Items(i).Selected = True
            Next i
            '
            ' CTRL + N      find next match
            '
        ElseIf KeyCode = System.Windows.Forms.Keys.N And (Shift >= VB6.ShiftConstants.CtrlMask) Then
            ' Ctrl alone passes True and searches downward; Ctrl with another modifier, such as
            ' Shift (3), passes False and searches upward.
            NextMatch((Shift = VB6.ShiftConstants.CtrlMask))
            '
            ' DEL   delete selected row(s), if non of the CallNumberList rows are in edit mode
            '
        ElseIf KeyCode = System.Windows.Forms.Keys.Delete And Shift = 0 Then

            ' Rows are removed only when no cell editor is open, so Delete inside the editor
            ' deletes text and not rows.
            If EditListItem Is Nothing Then
                DropRow()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Commits or discards the editor text and hides the editor; EditRow waits in its loop for
    ''' exactly this hiding. Column 0 text is normalised by Utilities.Beautify, and an empty result
    ''' is reported as an invalid number and leaves the row unchanged. Other columns take the text
    ''' as typed when it differs and the edit was not aborted.
    ''' </summary>
    Private Sub LabelEdit_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LabelEdit.LostFocus
        If LabelEdit.Visible Then
            ' Recorded first, so the GotFocus handlers of the Tab catcher controls can see that
            ' focus has just left the editor.
            LabelEdit_LostFocusTime = VB.Timer()
            EditSucceeded = False
            If EditColumn = 0 Then
                Dim newText As String
                newText = Utilities.Beautify(LabelEdit.Text, False, FailOnAlpha, True)
                If Len(newText) = 0 Then
                    ' the user entered some invalid text
                    If Len(newText) = 0 Or Not (EditAborted Or EditListItem.Text = newText) Then
                        Dim Msg, Caption As String
                        Msg = Localized.GetLocalized("Fax4Win.BlackList.FaxNumberInvalidFormat.Msg", "%1", "%2", "%3")
                        Caption = Localized.GetLocalized("Fax4Win.BlackList.FaxNumberInvalidFormat.Caption", "%1", "%2", "%3")
                        MsgBox(Msg, MsgBoxStyle.Exclamation, Caption)
                    End If
                ElseIf Not EditAborted Then
                    ' valid text
                    EditListItem.Text = newText
                    EditSucceeded = True
                End If
            Else
                If Not (EditAborted Or LabelEdit.Text = EditListItem.SubItems(EditColumn).Text) Then
                    EditListItem.SubItems(EditColumn).Text = LabelEdit.Text
                    EditSucceeded = True
                End If
            End If

            ' Some housekeeping after LostFocus()
            LabelEdit.Visible = False
            ' Clearing EditListItem re-enables Delete. Clearing MouseDownSelectedListItem means
            ' the next click must select a row again before it can edit.
            EditListItem = Nothing
            MouseDownSelectedListItem = Nothing
        Else
            ' Reached from the timer or from MouseUp when no edit is open; it only keeps the
            ' editor hidden.
            LabelEdit.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Receives focus when Tab moves it out of the editor. Within 0.1 seconds of the editor losing
    ''' focus, the Tab belongs to the edit and moves to the next cell. Otherwise focus is leaving
    ''' the list, and the parent is told so.
    ''' </summary>
    Private Sub TabWasPressed_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TabWasPressed.GotFocus
        ' the user pressed the TAB key
        If VB.Timer() - LabelEdit_LostFocusTime < 0.1 Then
            LabelEdit_TAB(True)
        Else
            CType(Me.Parent, ProfileBlackList).BlackList_LostFocus(False)
        End If
    End Sub


    ''' <summary>
    ''' Shift+Tab counterpart: it moves the edit to the previous cell when the editor has just lost
    ''' focus, and in every case tells the parent that focus left backwards.
    ''' </summary>
    Private Sub ShiftTabWasPressed_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ShiftTabWasPressed.GotFocus
        ' the user pressed the Shift+TAB key
        If VB.Timer() - LabelEdit_LostFocusTime < 0.1 Then
            LabelEdit_TAB(False)
        End If
        CType(Me.Parent, ProfileBlackList).BlackList_LostFocus(True)
    End Sub


    ''' <summary>
    ''' Works out the neighbouring cell from the focused row and EditColumn, then queues it through
    ''' ScheduleEditRow rather than editing at once, because this runs inside a focus event. Nothing
    ''' is queued past the last cell of the last row or before the first cell of the first row.
    ''' </summary>
    Private Sub LabelEdit_TAB(ByRef Forward As Boolean)
        Dim NewEditListIndex As Integer
        Dim NewEditColumnIndex As Integer
        Dim fDone As Boolean


        EditListItem = LVCallNumberList.FocusedItem

        If Forward Then
            If EditColumn < EditListItem.SubItems.Count - 1 Then
                NewEditListIndex = EditListItem.Index
                NewEditColumnIndex = EditColumn + 1
                fDone = True
            ElseIf EditListItem.Index < (LVCallNumberList.Items.Count - 1) Then
                ' Past the last column, the edit wraps to column 0 of the next row, and focus and
                ' selection move there so the editor follows. With three columns and EditColumn 2
                ' on row 4, the next edit is row 5, column 0.
                NewEditListIndex = EditListItem.Index + 1
                NewEditColumnIndex = 0

                EditListItem.Selected = False
                LVCallNumberList.FocusedItem = LVCallNumberList.Items(NewEditListIndex)
                MouseDownSelectedListItem = LVCallNumberList.FocusedItem
                LVCallNumberList.FocusedItem.Selected = True
                fDone = True
            Else
                fDone = False
            End If
        Else
            If EditColumn > 0 Then
                NewEditListIndex = EditListItem.Index
                NewEditColumnIndex = EditColumn - 1
                fDone = True
            ElseIf EditListItem.Index > 0 Then
                NewEditListIndex = EditListItem.Index - 1
                ' SubItems.Count is one past the last column, and EditRow clamps it. With three
                ' columns the value 3 becomes column 2, the last cell of the previous row.
                NewEditColumnIndex = LVCallNumberList.Items(NewEditListIndex).SubItems.Count

                EditListItem.Selected = False
                LVCallNumberList.FocusedItem = LVCallNumberList.Items(NewEditListIndex)
                MouseDownSelectedListItem = LVCallNumberList.FocusedItem
                LVCallNumberList.FocusedItem.Selected = True
                fDone = True
            Else
                fDone = False
            End If
        End If

        If fDone Then ScheduleEditRow(NewEditListIndex, NewEditColumnIndex)
    End Sub


    ''' <summary>
    ''' Filters typing in the editor. Return ends the edit by moving focus to the list, which
    ''' commits through LabelEdit_LostFocus; Escape does the same after setting EditAborted, so the
    ''' text is dropped. A character set to 0 is marked handled and never reaches the text box.
    ''' </summary>
    Private Sub LabelEdit_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles LabelEdit.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Select Case KeyAscii
            ' Ctrl+C, Ctrl+X and Ctrl+V fall through unchanged, so clipboard shortcuts work even
            ' in column 0, where other keys are filtered.
            Case 3
                '
                ' Ctrl+C   do nothing
                '
            Case 24
                '
                ' Ctrl+X   do nothing
                '
            Case 22
                '
                ' Ctrl+V   do nothing
                '
            Case System.Windows.Forms.Keys.Return
                KeyAscii = 0
                LVCallNumberList.Focus()

            Case System.Windows.Forms.Keys.Escape
                KeyAscii = 0
                EditAborted = True
                LVCallNumberList.Focus()

            Case Else
                ' Only the number column is filtered. Digits 1 to 9, '-', '/', space and backspace
                ' pass anywhere, and '0' is refused only right after a leading '+'. '+' is
                ' accepted only with the caret at position 0, after leading zeros are stripped, so
                ' typing '+' in front of '0012' leaves '+12'.
                If EditColumn = 0 Then
                    If KeyAscii > 48 And KeyAscii <= 57 Then
                        ' '1' through '9'   OK anywhere
                    ElseIf KeyAscii = 48 And ((LabelEdit.SelectionStart <> 1) Or (VB.Left(LabelEdit.Text, 1) <> "+")) Then
                        ' '0' not after '+' at beginning of line   OK anywhere
                    ElseIf KeyAscii = System.Windows.Forms.Keys.Back Or KeyAscii = 32 Or KeyAscii = 47 Then
                        ' BkSp ,  Blank or '/'   OK anywhere
                    ElseIf KeyAscii = 43 And LabelEdit.SelectionStart = 0 Then
                        ' '+'   OK at beginning of line  (remove any existing leading '0')
                        Do While VB.Left(LabelEdit.Text, 1) = "0"
                            ' remove leading '0'
                            LabelEdit.Text = Mid(LabelEdit.Text, 2)
                        Loop
                    ElseIf KeyAscii = 45 Then
                        ' '-'       OK anywhere
                    Else
                        ' Every other character is dropped.
                        KeyAscii = 0
                    End If
                End If
        End Select

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub


    ''' <summary>
    ''' Polls while an edit is open or queued; the first tick after ScheduleEditRow comes after 100
    ''' ms and later ones every second. While editing, if the row under the editor's vertical
    ''' midpoint has different text from the focused row, the list has moved and the edit is
    ''' committed. When idle, it starts a queued edit, or with nothing queued it stops itself.
    ''' </summary>
    Private Sub LabelEditChecker_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LabelEditChecker.Tick
        LabelEditChecker.Interval = 1000
        If LabelEdit.Visible Then
            ' actually editing -> determine the item just under the center of LabelEdit.Top
            Dim peekItem As System.Windows.Forms.ListViewItem

            peekItem = LVCallNumberList.GetItemAt(LabelEdit.Left, LabelEdit.Top + LabelEdit.Height / 2)
            If peekItem Is Nothing Then
                ' No row lies under the editor, for example below the last row; events are pumped
                ' and the check repeats on the next tick.
                System.Windows.Forms.Application.DoEvents()
            ElseIf Not (LVCallNumberList.FocusedItem.Text = peekItem.Text) Then
                ' user selects other tem when in edit mode
                LabelEdit_LostFocus(LabelEdit, New System.EventArgs)
            End If
        Else
            If NextEditListIndex >= 0 Then
                ' another EditRow() is pending
                Dim NextIndex As Integer
                Dim NextColumn As Integer
                NextIndex = NextEditListIndex
                NextColumn = NextEditColumnIndex
                ' The markers are cleared before EditRow is called, because EditRow does not
                ' return until that edit ends and a new edit may be queued in the meantime.
                NextEditListIndex = -1
                NextEditColumnIndex = -1
                EditRow(NextIndex, NextColumn)
            Else
                ' no current nor pending EditRow(), hence don't need anymore to periodically check for anyhing
                LabelEditChecker.Enabled = False
            End If
        End If
    End Sub


    Public Function RowCount() As Integer
        RowCount = LVCallNumberList.Items.Count
    End Function


    ''' <summary>
    ''' True when a different file is asked for, or when the file changed on disk after it was
    ''' loaded or saved; an empty FileLoadName differs from any non-empty name.
    ''' </summary>
    Public Function NeedToReloadFile(ByRef FileName As String) As Boolean
        NeedToReloadFile = (FileLoadName <> FileName) Or _
                            (Utilities.FileMTime(FileName) > FileLoadTime)
    End Function

    ''' <summary>
    ''' Returns the recorded file only while its modification time still equals the recorded one, so
    ''' a file changed on disk since loading gives an empty string.
    ''' </summary>
    Public Function LoadedFileName() As String
        If (Len(FileLoadName) > 0) Then
            If Utilities.FileMTime(FileLoadName) = FileLoadTime Then
                LoadedFileName = FileLoadName
            Else
                LoadedFileName = ""
            End If
        Else
            LoadedFileName = ""
        End If
    End Function

    Sub SetLoadedFileName(ByRef FileName As String)
        FileLoadName = FileName
    End Sub

    ''' <summary>
    ''' After a save, treats the written file as the source of the rows, together with its current
    ''' modification time.
    ''' </summary>
    Public Sub SetSavedAsLoadedFileName()
        FileLoadName = FileSavedName
        FileLoadTime = Utilities.FileMTime(FileSavedName)
    End Sub


    ''' <summary>
    ''' Compares one cell with the pattern. With MatchCell the whole text must equal the pattern;
    ''' otherwise StrStr, or StrCaseStr when IgnoreCase is set, must return non-zero for the pattern
    ''' within the text.
    ''' </summary>
    Private Function PatternMatches(ByVal Text As String, ByVal Pattern As String, _
                                    ByRef IgnoreCase As Boolean, ByRef MatchCell As Boolean) As Boolean
        If IgnoreCase Then
            If (MatchCell) Then
                PatternMatches = (String.Compare(Text, Pattern, True) = 0)
            Else
                PatternMatches = (Import.StrCaseStr(Text, Pattern) <> 0)
            End If
        Else
            If (MatchCell) Then
                PatternMatches = (String.Compare(Text, Pattern, False) = 0)
            Else
                PatternMatches = (Import.StrStr(Text, Pattern) <> 0)
            End If
        End If
    End Function

	''' <summary>
	''' Selects and tags with MatchTag every row, from the start point onward in the given
	''' direction, whose number or any sub-item matches, then returns the match count. The first
	''' match gets focus and is scrolled into view. The start is the focused row when a selection
	''' exists, otherwise the top going down or the bottom going up, and the search does not wrap.
	''' </summary>
	Public Function Search(ByRef Pattern As String, ByRef IgnoreCase As Boolean, ByRef MatchCell As Boolean, ByRef SearchDownward As Boolean) As Integer
        Dim IncrementListIndex As Integer
        Dim PreviousListIndex As Integer
        Dim EndListIndex As Integer
        Dim ColumnIndex As Integer
        Dim Item As System.Windows.Forms.ListViewItem
        Dim ListIndex As Integer
        Dim MatchCount As Integer
        Dim CellMatches As Boolean

        IncrementListIndex = 1
        On Error GoTo Search_Exit
        MatchCount = 0
        ListIndex = LVCallNumberList.Items.Count
        If ListIndex = 0 Then Exit Function
        If Not SearchDownward Then IncrementListIndex = -1

        ' The start index is set one step before the first row to test, because the loop steps
        ' before it tests. Going down from focused row 4 gives 3, so row 4 is tested first.
        If LVCallNumberList.FocusedItem Is Nothing Or LVCallNumberList.SelectedItems.Count = 0 Then
            If SearchDownward Then
                PreviousListIndex = -1
            Else
                PreviousListIndex = ListIndex
            End If
        Else
            If SearchDownward Then
                PreviousListIndex = LVCallNumberList.FocusedItem.Index - 1
            Else
                PreviousListIndex = LVCallNumberList.FocusedItem.Index + 1
            End If
            Dim i As Integer
            ' With a start row, all tags and selections are cleared first, so rows behind the
            ' start no longer count as matches.
            For i = 0 To ListIndex - 1 Step 1
                LVCallNumberList.Items(i).Tag = ""
                LVCallNumberList.Items(i).Selected = False
            Next i
        End If
        EndListIndex = PreviousListIndex
        Do
            EndListIndex = EndListIndex + IncrementListIndex
            ' Once EndListIndex leaves the list, this access raises an error and On Error jumps to
            ' Search_Exit with the count so far; that is how a search ends in either direction.
            Item = LVCallNumberList.Items(EndListIndex)
            If (PatternMatches(Item.Text, Pattern, IgnoreCase, MatchCell)) Then
                CellMatches = True
            Else
                CellMatches = False
                For ColumnIndex = 1 To Item.SubItems.Count - 1 Step 1
                    ' An error while comparing one sub-item jumps to Search_NextColumn, so that
                    ' column is skipped and the next one is tried.
                    On Error GoTo Search_NextColumn
                    If (PatternMatches(Item.SubItems(ColumnIndex).Text, Pattern, IgnoreCase, MatchCell)) Then
                        CellMatches = True
                        On Error GoTo Search_Exit
                        Exit For
                    End If
Search_NextColumn:
                    On Error GoTo Search_Exit
                Next ColumnIndex

            End If
            If CellMatches Then
                ' we found ourselves a match
                Item.Selected = True
                Item.Tag = MatchTag
                ' Only the first match takes focus and is scrolled into view; later matches are
                ' only selected and tagged.
                If MatchCount = 0 Then
                    LVCallNumberList.FocusedItem = Item
                    Item.EnsureVisible()
                End If
                MatchCount = MatchCount + 1
            Else
                Item.Selected = False
                ' A row that no longer matches loses its tag, so NextMatch will not stop there.
                If Item.Tag = MatchTag Then Item.Tag = ""
            End If
            '
        Loop While EndListIndex >= 0 And EndListIndex <= ListIndex

Search_Exit:
        ' With no match, focus is cleared, so a following NextMatch starts from the last row and a
        ' downward step begins at row 0.
        If MatchCount = 0 Then
            ' nothing found -> clear existing highlighting
            LVCallNumberList.FocusedItem = Nothing
        End If
        Search = MatchCount
    End Function


    ''' <summary>
    ''' Moves focus to the next row tagged MatchTag, wrapping around the list, and returns that row,
    ''' or Nothing when none is found. Every selection is cleared first, so only the found row ends
    ''' up selected.
    ''' </summary>
    Public Function NextMatch(Optional ByRef downward As Boolean = True) As System.Windows.Forms.ListViewItem
        '=======================================================================================================
        ' downward = TRUE searches in the sequence 0, 1, 2, ....
        ' downward = FALSE searches in 2, 1, 0, n, n-1, ...
        '=======================================================================================================
        Dim ListIndex As Integer
        Dim NumberOfRows As Integer
        Dim Item As System.Windows.Forms.ListViewItem


        On Error GoTo NextMatch_Exit
        NextMatch = Nothing
        NumberOfRows = LVCallNumberList.Items.Count
        '
        ' determine the starting point for searching
        '
        If LVCallNumberList.FocusedItem Is Nothing Then
            ListIndex = LVCallNumberList.Items.Count - 1
        Else
            ' there is already a FocusedItem
            ListIndex = LVCallNumberList.FocusedItem.Index
            ' A focused row that is not a match is deselected here; the loop below clears any
            ' other selection.
            If LVCallNumberList.FocusedItem.Tag <> MatchTag Then LVCallNumberList.FocusedItem.Selected = False
        End If
        '
        ' mark the current focus as unselected
        '
        Dim i As Integer
        For i = LVCallNumberList.SelectedItems.Count - 1 To 0 Step -1
            LVCallNumberList.SelectedItems(i).Selected = False
        Next i

        ' The walk starts after the current row and stops at a tagged row, on returning to the
        ' start, or if the row count changes meanwhile. With three rows and focus on row 1 going
        ' down, rows 2, 0 and 1 are tested in that order.
        Dim NextListIndex As Integer = ListIndex
        Do
            If downward Then
                If NextListIndex < LVCallNumberList.Items.Count - 1 Then
                    NextListIndex = NextListIndex + 1
                Else
                    NextListIndex = 0
                End If
            Else
                If NextListIndex > 0 Then
                    NextListIndex = NextListIndex - 1
                Else
                    NextListIndex = LVCallNumberList.Items.Count - 1
                End If
            End If
            Item = LVCallNumberList.Items(NextListIndex)
            If Item.Tag = MatchTag Then
                LVCallNumberList.FocusedItem = Item
                NextMatch = Item
                Item.Selected = True
                Item.EnsureVisible()
                LVCallNumberList.Focus()
            End If
        Loop While NextMatch Is Nothing And NextListIndex <> ListIndex And NumberOfRows = LVCallNumberList.Items.Count
        '
NextMatch_Exit:
    End Function


    ''' <summary>
    ''' Appends rows from a comma- or tab-separated file. It returns the number of rows added, or 0
    ''' when LoadOnlyIfNeeded finds the file unchanged. It returns -1 for an empty or unreadable
    ''' file or when any line holds an invalid number or date, and in that last case no row is
    ''' added.
    ''' </summary>
    Public Function AddRowsFromFile(ByRef FileName As String, ByRef LoadOnlyIfNeeded As Boolean) As Integer
        Dim RC As Integer
        Dim RowIndex As Integer
        Dim AllErrors As String = ""
        '
        Dim Buffer As String = ""
        Dim fileHandle As Integer
        Dim TrimmedLen As Integer
        Dim LineCount As Integer
        Dim ErrorCount As Integer
        Dim ErrorLimit As Integer
        Dim ImportCallnumbers() As Fax4WinBasics.CallNumber_Info2
        '
        Dim ImportIndex As Integer
        Dim CommaPosition As Integer
        Dim TabPosition As Integer
        Dim IsColumnHeading As Boolean
        Dim AddedNumberCount As Integer
        Dim DefaultDateCount As Integer
        Dim ParsedDate As System.DateTime
        Dim DateStr As String
        Dim ImportSplit() As String
        Dim SplitIndex As Integer
        Dim SplitChar As String
        Dim ForceComments As Boolean
        '
        Dim index As Short
        Dim IndexYear As String
        Dim IndexMonth As String
        Dim IndexDay As String
        '
        Dim RenewedLinesAreIgnored As String
        '
        ForceComments = False
        '
        SplitChar = ""
        RenewedLinesAreIgnored = ""
        '
        ' in case of any error
        '
        On Error GoTo AddRowsFromFile_Exit
        '
        AddRowsFromFile = -1
        RowIndex = LVCallNumberList.Items.Count
        '
        ' abort if filesize is 0
        '
        If Utilities.FileSize(FileName) <= 0 Then GoTo AddRowsFromFile_Exit
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        '
        If LoadOnlyIfNeeded And Not NeedToReloadFile(FileName) Then
            AddRowsFromFile = 0
            GoTo AddRowsFromFile_Exit
        End If
        '
        fileHandle = Utilities.ifstreamNew(FileName)
        RC = Import.GetLastError()
        If fileHandle <= 0 Then GoTo AddRowsFromFile_Exit
        '
        ReDim ImportCallnumbers(50)
        ' Reads line by line for as long as the reader returns 0.
        Do While (Utilities.ifstreamGetDelimitedText(fileHandle, Buffer, TrimmedLen) = 0)
            LineCount = LineCount + 1
            ' Empty lines are skipped but still counted in LineCount, so line numbers in error
            ' messages match the file.
            If Len(Buffer) = 0 Then GoTo ReadNextLine
            '
            If VB.Left(Buffer, 1) = "#" Then
                ' Comment lines are gathered here and merged into FileIgnoredLines only after a
                ' read with no bad lines.
                RenewedLinesAreIgnored = RenewedLinesAreIgnored & _
                                         Buffer & vbCrLf
                GoTo ReadNextLine
            End If
            '
            ' auto-detect the delimiter
            '
            If Len(SplitChar) = 0 Then
                ' The delimiter is chosen once, from the first data line, and used for the whole
                ' file. A comma wins when it is present and comes before any tab, so '1,a<TAB>b'
                ' splits on commas and '1<TAB>a,b' splits on tabs.
                CommaPosition = InStr(1, Buffer, ",")
                TabPosition = InStr(1, Buffer, vbTab)
                If CommaPosition > 0 And (TabPosition <= 0 Or CommaPosition <= TabPosition) Then
                    SplitChar = ","
                Else
                    SplitChar = vbTab
                End If
            End If
            '
            ' fill an array with at least the phone numbers
            '
            ImportSplit = Split(Buffer, SplitChar)
            If ImportIndex > UBound(ImportCallnumbers) Then ReDim Preserve ImportCallnumbers(2 * UBound(ImportCallnumbers))
            ImportCallnumbers(ImportIndex).CallNumber = ImportSplit(0)
            '
            If UBound(ImportSplit) > 2 Then
                ' With four or more fields, the first is the number, the last is the date, and the
                ' middle ones are joined with ', ' as the comment. For 'n,a,b,d' the comment is
                ' 'a, b' once Mid drops the leading ', '.
                ImportCallnumbers(ImportIndex).Comment = ""
                For SplitIndex = 1 To UBound(ImportSplit) - 1 Step 1
                    ImportCallnumbers(ImportIndex).Comment = ImportCallnumbers(ImportIndex).Comment & ", " & _
                                                             ImportSplit(SplitIndex)
                Next SplitIndex
                ImportCallnumbers(ImportIndex).Comment = Mid(ImportCallnumbers(ImportIndex).Comment, 3)
                '
                ImportCallnumbers(ImportIndex).Date_Renamed = ImportSplit(UBound(ImportSplit))
                '
            ElseIf UBound(ImportSplit) = 2 Then
                '
                ' expect data in the shape of:   CallNumber, Comment, Date
                '
                ImportCallnumbers(ImportIndex).Comment = ImportSplit(1)
                ImportCallnumbers(ImportIndex).Date_Renamed = ImportSplit(2)
                '
            ElseIf UBound(ImportSplit) = 1 Then
                '
                ' expect data in the shape of:   CallNumber, Comment, today's date
                '
                ImportCallnumbers(ImportIndex).Comment = ImportSplit(1)
                ' Without a date field, today's date is used in the dd.MM.yyyy layout that files
                ' use. ForceComments keeps the file from being recorded as loaded, because the
                ' rows now hold data the file lacks.
                ImportCallnumbers(ImportIndex).Date_Renamed = VB6.Format(Today, "dd.MM.yyyy")
                ForceComments = True
                '
            Else
                '
                ' only the CallNumber has been found
                '
                ImportCallnumbers(ImportIndex).Comment = Localized.GetLocalized("Fax4Win.BlackList.ClickHereToAdd", "%1", "%2", "%3")
                ImportCallnumbers(ImportIndex).Date_Renamed = VB6.Format(Today, "dd.MM.yyyy")
                ForceComments = True
            End If
            '
            ' skip a line holding a known column heading
            '
            IsColumnHeading = False
            ' While fewer than two good lines are buffered, the number is compared
            ' case-insensitively with every localized heading of the number column. A heading line
            ' is neither cleaned nor counted, so the next line reuses its buffer slot.
            If ImportIndex <= 1 Then
                Dim KnownCallNumbers() As String
                KnownCallNumbers = Localized.GetAllLocalized("Fax4Win.ColumnHeading.FaxNumber")
                For index = LBound(KnownCallNumbers) To UBound(KnownCallNumbers) Step 1
                    If UCase(ImportCallnumbers(ImportIndex).CallNumber) = UCase(KnownCallNumbers(index)) Then
                        IsColumnHeading = True
                    End If
                Next index
            End If
            '
            If Not IsColumnHeading Then
                ImportCallnumbers(ImportIndex).CallNumber = Utilities.Beautify(ImportCallnumbers(ImportIndex).CallNumber, _
                                                                     IgnoreAreaCode, FailOnAlpha, True)
                ' The date must read as dd?MM?yyyy by the fixed positions used below, or the line
                ' is a bad one as well.
                DateStr = Trim(ImportCallnumbers(ImportIndex).Date_Renamed)
                ' A line is bad when cleaning empties the number or the date does not parse. Only
                ' characters 1-2, 4-5 and 7-10 are read and rejoined with dots, so any single
                ' separator is accepted: dd/MM/yyyy and dd-MM-yyyy pass as well as dd.MM.yyyy.
                If Len(ImportCallnumbers(ImportIndex).CallNumber) = 0 Or Not Date.TryParseExact(Mid(DateStr, 1, 2) & "." & Mid(DateStr, 4, 2) & "." & Mid(DateStr, 7, 4), "dd.MM.yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, ParsedDate) Then
                    ' collect the errors; give at least ErrorLimit in an error message
                    ErrorCount = ErrorCount + 1
                    ' The localized prefix with the line number is padded with spaces and cut to
                    ' 15 characters, so the quoted lines line up in the message.
                    AllErrors = AllErrors & VB.Left(Localized.GetLocalized("Fax4Win.BlackList.ParsingFileFailed.BadLinePrefix", VB6.Format(LineCount, "0"), "%2", "%3") & "       ", 15)
                    AllErrors = AllErrors & Buffer & vbLf
                    If ErrorCount >= ErrorLimit Then Exit Do

                Else
                    ' Only a good line advances ImportIndex, so the next line overwrites a bad
                    ' line's slot.
                    ImportIndex = ImportIndex + 1
                End If
            End If
            '
            ' any exit from the FOR loop must continue with the next command AT THE BOTTOM
ReadNextLine:
        Loop
        '
        ' close the file handle & translate all errors to the WIN32 value & thus flag an error later on
        '
        If fileHandle Then RC = Utilities.ifstreamDelete(fileHandle)
        ' A bad line means no row is added and the function keeps returning -1; the wording of the
        ' message depends on how many bad lines were found.
        If ErrorCount > 0 Then
            ' multiple bad inputs detected
            DefaultDateCount = -ErrorCount
            If ErrorCount = 1 Then
                MsgBox(Localized.GetLocalized("Fax4Win.BlackList.ParsingFileFailed.Msg_one", AllErrors, "%2", "%3"), _
                                                MsgBoxStyle.Exclamation, Localized.GetLocalized("Fax4Win.BlackList.ParsingFileFailed.Caption", "%1", "%2", "%3"))
            ElseIf ErrorCount < ErrorLimit Then
                MsgBox(Localized.GetLocalized("Fax4Win.BlackList.ParsingFileFailed.Msg_few", VB6.Format(ErrorCount, "0"), AllErrors, "%3"), _
                                                MsgBoxStyle.Exclamation, Localized.GetLocalized("Fax4Win.BlackList.ParsingFileFailed.Caption", "%1", "%2", "%3"))
            Else
                MsgBox(Localized.GetLocalized("Fax4Win.BlackList.ParsingFileFailed.Msg_many", VB6.Format(ErrorCount, "0"), AllErrors, "%3"), _
                                                MsgBoxStyle.Exclamation, Localized.GetLocalized("Fax4Win.BlackList.ParsingFileFailed.Caption", "%1", "%2", "%3"))
            End If

        Else
            '
            ' save the ignored lines
            '
            If InStr(1, FileIgnoredLines, RenewedLinesAreIgnored, CompareMethod.Binary) <= 0 Then
                ' Merges comment lines. Nothing changes when the stored text already contains the
                ' new block; when the new block contains the stored text, it replaces it;
                ' otherwise it is appended. Reloading the same file therefore does not duplicate
                ' its comment lines.
                If InStr(1, RenewedLinesAreIgnored, FileIgnoredLines, CompareMethod.Binary) > 0 Then
                    FileIgnoredLines = RenewedLinesAreIgnored
                Else
                    FileIgnoredLines = FileIgnoredLines & RenewedLinesAreIgnored
                End If
            End If
            '
            ' now that the input file has been completely analyzed -
            ' - copy the current contents into a shadow
            '   in order to speed up the appending.
            '
            CallNumberListShadow.Height = LVCallNumberList.Height
            ' A copy of the list's size, position and columns is shown in place of the real list
            ' while rows are inserted, so the hidden list does not repaint for each row.
            CallNumberListShadow.Width = LVCallNumberList.Width
            CallNumberListShadow.Top = LVCallNumberList.Top
            CallNumberListShadow.Left = LVCallNumberList.Left
            CallNumberListShadow.Columns.Clear()
            '
            For SplitIndex = 0 To LVCallNumberList.Columns.Count - 1 Step 1
                CallNumberListShadow.Columns.Insert(SplitIndex, "", LVCallNumberList.Columns(SplitIndex).Text, LVCallNumberList.Columns(SplitIndex).Width)
            Next SplitIndex
            '
            CallNumberListShadow.Visible = True
            LVCallNumberList.Visible = False
            '
            ' append the numbers into the list
            ' sort the previous entries with the most recent items at the bottom
            '
            For SplitIndex = 0 To ImportIndex - 1 Step 1
                '
                ' add all successfully imported items
                '
                DateStr = Trim(ImportCallnumbers(SplitIndex).Date_Renamed)
                ' The date is read by fixed positions as dd?MM?yyyy whatever the profile format,
                ' which matches the dd.MM.yyyy layout SaveListToFile writes. Each line's date was
                ' checked to read so when the line was read.
                IndexYear = "0"
                ' The buffered date was checked at the same fixed positions, so the substrings
                ' below are day, month and year. Option Strict Off lets these strings pass to the
                ' Date constructor as numbers.
                IndexMonth = "0"
                IndexDay = "0"
                '

                IndexYear = DateStr.Substring(6, 4)
                IndexMonth = DateStr.Substring(3, 2)
                IndexDay = DateStr.Substring(0, 2)
                '
                ParsedDate = New Date(IndexYear, IndexMonth, IndexDay, 0, 0, 0)

                '
                If Profile.DefaultDateFormat(Profile.CurrProfileKey("")) = "dd/MM/yyyy" Then
                    ' The date is shown in the profile's format. The two slash formats are escaped
                    ' with backslashes, so VB6.Format writes a literal '/' rather than the system
                    ' date separator.
                    RC = AddRow(Trim(ImportCallnumbers(SplitIndex).CallNumber), _
                                Trim(ImportCallnumbers(SplitIndex).Comment), _
                                VB6.Format(ParsedDate, "dd\/MM\/yyyy"), "", "", "", -1)
                ElseIf Profile.DefaultDateFormat(Profile.CurrProfileKey("")) = "MM/dd/yyyy" Then
                    RC = AddRow(Trim(ImportCallnumbers(SplitIndex).CallNumber), _
                                Trim(ImportCallnumbers(SplitIndex).Comment), _
                                VB6.Format(ParsedDate, "MM\/dd\/yyyy"), "", "", "", -1)
                Else
                    RC = AddRow(Trim(ImportCallnumbers(SplitIndex).CallNumber), _
                                Trim(ImportCallnumbers(SplitIndex).Comment), _
                                VB6.Format(ParsedDate, Profile.DefaultDateFormat(Profile.CurrProfileKey(""))), "", "", "", -1)
                End If
                '
                If RC < 0 Then
                    ' AddRow returns -1 on failure, which is counted for the message below. A row
                    ' index counts as an added row in DefaultDateCount, which becomes the return
                    ' value.
                    AddedNumberCount = AddedNumberCount + 1
                Else
                    DefaultDateCount = DefaultDateCount + 1
                End If
                '
            Next SplitIndex
            '
            CallNumberListShadow.Visible = False
            LVCallNumberList.Visible = True

            If AddedNumberCount > 0 Then
                ' some of the fax numbers already existed
                MsgBox(Localized.GetLocalized("Fax4Win.BlackList.LoadedAlreadyAddedNumbers.Msg", VB6.Format(AddedNumberCount, "0"), "%2", "%3"), _
                       MsgBoxStyle.Information, Localized.GetLocalized("Fax4Win.BlackList.LoadedAlreadyAddedNumbers.Caption", "%1", "%2", "%3"))
            End If
            '
            ' set LoadTime to the current File time
            '
            If LineCount > 0 Then
                ' AddRow cleared FileLoadName for each row, so it is set again here. When dates or
                ' comments were filled in, it stays empty, so the file does not count as loaded.
                If ForceComments Then
                    FileLoadName = ""
                Else
                    FileLoadName = FileName
                    FileLoadTime = Utilities.FileMTime(FileName)
                End If
            End If

            AddRowsFromFile = DefaultDateCount
        End If
        '
AddRowsFromFile_Exit:
        If fileHandle Then RC = Utilities.ifstreamDelete(fileHandle)
        ' Restores the normal cursor on every path, including errors.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Function


    ''' <summary>
    ''' Inserts a row with number, comment and date, focuses it, and returns its index, or -1 if
    ''' anything fails. An empty date becomes today in the profile's format, and an empty Key is
    ''' built according to UniqeMode. Index -1 appends; any other negative value inserts at the
    ''' focused row, or appends when none has focus; an index past the end appends.
    ''' </summary>
    Public Function AddRow(ByRef CallNumber As String, Optional ByRef Comment As String = "", Optional ByRef InsertDate As String = "", Optional ByRef Key As String = "", Optional ByRef SmallIcon As String = "", Optional ByRef ToolTip As String = "", Optional ByRef Index As Integer = -1) As Integer
        '
        On Error GoTo AddRow_Exit

        Dim Item As System.Windows.Forms.ListViewItem

        AddRow = -1

        If Len(InsertDate) = 0 Then
            '
            ' if InsertDate has not been passed in, use today's date
            '
            If Profile.DefaultDateFormat(Profile.CurrProfileKey("")) = "dd/MM/yyyy" Then
                InsertDate = VB6.Format(Today, "dd\/MM\/yyyy")
            ElseIf Profile.DefaultDateFormat(Profile.CurrProfileKey("")) = "MM/dd/yyyy" Then
                InsertDate = VB6.Format(Today, "MM\/dd\/yyyy")
            Else
                InsertDate = VB6.Format(Today, Profile.DefaultDateFormat(Profile.CurrProfileKey("")))
            End If
        End If
        '
        If Index = -1 Then
            Index = LVCallNumberList.Items.Count
        ElseIf Index < 0 Then
            If LVCallNumberList.FocusedItem Is Nothing Then
                Index = LVCallNumberList.Items.Count
            Else
                Index = LVCallNumberList.FocusedItem.Index
            End If
        ElseIf Index > LVCallNumberList.Items.Count - 1 Then
            Index = LVCallNumberList.Items.Count
        End If
        '
        If Key = "" Then
            ' For example, with UniqeMode 1 and comment 'x', the number '123' gets the key
            ' '123<TAB>x'.
            If UniqeMode = UniqueCallNumber Then
                Key = CallNumber
            ElseIf UniqeMode = UniqueCallNumberAndComment Then
                Key = CallNumber & vbTab & Comment
            End If
        End If
        '
        ' add a row with the first column only
        '
        If Len(SmallIcon) > 0 Then
            Item = LVCallNumberList.Items.Insert(Index, CallNumber, SmallIcon)
            Item.Name = Key
        Else
            Item = LVCallNumberList.Items.Insert(Index, CallNumber, "")
            Item.Name = Key
        End If
        ' The previously focused row is deselected, so only the new row ends up highlighted by
        ' this call.
        If Not (LVCallNumberList.FocusedItem Is Nothing) Then LVCallNumberList.FocusedItem.Selected = False
        LVCallNumberList.FocusedItem = Item
        Item.EnsureVisible()
        Item.ToolTipText = ToolTip
        '
        ' fill in the rest
        '
        Item.SubItems.Add(Comment)
        Item.SubItems.Add(InsertDate)
        '
        AddRow = Item.Index
        ' After an added row the list no longer mirrors a file; AddRowsFromFile sets the name
        ' again after its batch.
        FileLoadName = ""
        FileSavedName = ""

AddRow_Exit:

    End Function


    ''' <summary>
    ''' Queues an edit that the LabelEditChecker timer starts about 100 ms later, once no editor is
    ''' visible; used where EditRow cannot run directly, such as inside a focus event.
    ''' </summary>
    Public Function ScheduleEditRow(ByRef ListIndex As Integer, Optional ByRef ColumnIndex As Integer = 0) As Boolean
        LabelEditChecker.Interval = 100
        LabelEditChecker.Enabled = True
        NextEditListIndex = ListIndex
        NextEditColumnIndex = ColumnIndex
    End Function

    ''' <summary>
    ''' Opens the editor over one cell and returns only when the edit ends: it pumps events and
    ''' sleeps 100 ms at a time while LabelEdit is visible, until LabelEdit_LostFocus hides it.
    ''' Returns whether the cell changed. On success the file names are cleared, and the parent
    ''' ProfileBlackList is then told which row and column were edited.
    ''' </summary>
    Public Function EditRow(ByRef ListIndex As Integer, Optional ByRef ColumnIndex As Integer = 0) As Boolean
        Dim hasNewIndex As Boolean
        Dim oldIndex As String = ""
        Dim newText, Msg, Caption As String

        On Error Resume Next
        EditAborted = False
        LabelEdit.Visible = False
        ' Out-of-range columns are clamped: with three columns, 5 becomes 2 and -1 becomes 0.
        ColumnIndex = Utilities.Max(0, Utilities.Min(LVCallNumberList.Columns.Count - 1, ColumnIndex))


        If ListIndex >= 0 And ListIndex <= LVCallNumberList.Items.Count - 1 Then
            EditListItem = LVCallNumberList.Items(ListIndex)

            If Not (EditListItem Is Nothing) Then
                EditListItem.EnsureVisible()
                EditColumn = ColumnIndex
                LabelEdit.Bounds = EditListItem.SubItems(EditColumn).Bounds
                ' For the number column, the editor is cut to end where column 1 starts, so it
                ' covers only that cell.
                If EditColumn = 0 Then
                    LabelEdit.Width = Utilities.getLVColumnLeft(LVCallNumberList, 1)
                End If

                LabelEdit.Text = EditListItem.SubItems(EditColumn).Text
                newText = LabelEdit.Text
                LabelEdit.Visible = True
                ' Tab stops on the two catcher controls let Tab and Shift+Tab out of the editor
                ' land there, where their GotFocus handlers move to the next or previous cell.
                TabWasPressed.TabStop = True
                ShiftTabWasPressed.TabStop = True
                LabelEdit.Focus()
                ' The whole text is selected, so typing replaces it.
                LabelEdit.SelectionLength = Len(LabelEdit.Text)
                ' The timer ends the edit if the list moves away under the editor.
                LabelEditChecker.Enabled = True
                '
                Do While LabelEdit.Visible
                    System.Windows.Forms.Application.DoEvents()
                    Import.Sleep(100)
                Loop

                ' Only the number and comment columns take part in the row key, so only edits
                ' there rebuild Item.Name from the row's current text, in the shape AddRow uses.
                If EditColumn = 0 Or EditColumn = 1 Then
                    If UniqeMode = UniqueCallNumber Then
                        oldIndex = LVCallNumberList.Items(ListIndex).Text
                    ElseIf UniqeMode = UniqueCallNumberAndComment Then
                        oldIndex = LVCallNumberList.Items(ListIndex).Text & vbTab & LVCallNumberList.Items(ListIndex).SubItems(1).Text
                    End If
                    On Error Resume Next
                    LVCallNumberList.Items(ListIndex).Name = oldIndex
                    hasNewIndex = Not (LVCallNumberList.Items(ListIndex).Name = oldIndex)
                    If hasNewIndex Then
                        ' bummer - there is already another item having the same key (index)
                        EditSucceeded = False
                        If EditColumn = 0 Then
                            LVCallNumberList.Items(ListIndex).Text = newText
                        Else
                            LVCallNumberList.Items(ListIndex).SubItems(1).Text = newText
                        End If
                        LVCallNumberList.FocusedItem.Selected = False
                        LVCallNumberList.FocusedItem = LVCallNumberList.Items(ListIndex)
                        Msg = Localized.GetLocalized("Fax4Win.BlackList.UndoAddOfKnownData.Msg", "%1", "%2", "%3")
                        Caption = Localized.GetLocalized("Fax4Win.BlackList.UndoAddOfKnownData.Caption", "%1", "%2", "%3")
                        MsgBox(Msg, MsgBoxStyle.Information, Caption)
                    End If
                End If

                EditRow = EditSucceeded
            End If
        End If

        If EditRow Then
            FileLoadName = ""
            FileSavedName = ""
        End If

        ' If the parent is not a ProfileBlackList, the cast fails and the error jumps to the end,
        ' keeping the result set above.
        On Error GoTo EditRow_Exit
        CType(Me.Parent, ProfileBlackList).CallNumberListChanged(Me.Handle.ToInt32, ListIndex, EditColumn, EditRow)

EditRow_Exit:

    End Function


    ''' <summary>
    ''' Empties the list and forgets the comment lines and file names, so a following save writes no
    ''' old '#' lines.
    ''' </summary>
    Public Sub DropAllRows()
        LVCallNumberList.Items.Clear()
        FileIgnoredLines = ""
        FileLoadName = ""
        FileSavedName = ""
    End Sub


    ''' <summary>
    ''' Removes the row at ListIndex, or every selected row when ListIndex is -1, then keeps a
    ''' focused row near the old position and tells the parent. Returns True when the removal
    ''' completes; an error leaves it False.
    ''' </summary>
    Public Function DropRow(Optional ByRef ListIndex As Integer = -1) As Boolean
        Dim FocalIndex As Integer
        '
        On Error GoTo DropRow_Exit
        '
        If Not (LVCallNumberList.FocusedItem Is Nothing) Then
            FocalIndex = LVCallNumberList.FocusedItem.Index
        Else
            FocalIndex = -1
        End If
        '
        ' remove one or more rows
        '
        If ListIndex = -1 Then
            ' remove all SELECTED items
            For ListIndex = LVCallNumberList.Items.Count - 1 To 0 Step -1
                ' The loop walks from the bottom up, so each RemoveAt leaves the indices of rows
                ' not yet visited unchanged. When the loop ends, ListIndex is -1, which is the
                ' value the parent receives.
                If LVCallNumberList.Items(ListIndex).Selected Then
                    LVCallNumberList.Items(ListIndex).Selected = False
                    LVCallNumberList.Items.RemoveAt(ListIndex)
                    FileLoadName = ""
                    FileSavedName = ""
                End If
            Next ListIndex
        Else
            LVCallNumberList.Items(ListIndex).Selected = False
            LVCallNumberList.Items.RemoveAt(ListIndex)
            FileLoadName = ""
            FileSavedName = ""
        End If
        DropRow = True
        ' maintain a focused item
        If FocalIndex >= 0 Then
            ' Focus is restored only when a row had focus before, with the old index clamped to
            ' the new last row. Focus on row 7 of a list cut to five rows moves to row 4.
            If LVCallNumberList.FocusedItem Is Nothing And LVCallNumberList.Items.Count > 0 Then
                LVCallNumberList.FocusedItem = LVCallNumberList.Items(Utilities.Min(FocalIndex, LVCallNumberList.Items.Count - 1))
            ElseIf Not (LVCallNumberList.FocusedItem Is Nothing) AndAlso Not LVCallNumberList.FocusedItem.Selected Then
                LVCallNumberList.FocusedItem = LVCallNumberList.Items(Utilities.Min(FocalIndex, LVCallNumberList.Items.Count - 1))
            End If
        End If
        '

        On Error GoTo DropRow_Exit
        CType(Me.Parent, ProfileBlackList).CallNumberListChanged(Me.Handle.ToInt32, ListIndex, -1, True)

DropRow_Exit:

    End Function


    ''' <summary>
    ''' Writes the list as a tab-separated file: the stored '#' lines, a header of column captions,
    ''' then one line per row, with dates rewritten as dd.MM.yyyy so AddRowsFromFile can read them
    ''' back. Returns 0 on success, 5 when the file cannot be opened, or an error code after a
    ''' failure.
    ''' </summary>
    Public Function SaveListToFile(ByRef FileName As String) As Integer
        Dim RC As Integer
        Dim FileHandle, BytesWritten As Integer
        Dim ColumnIndex1 As Integer
        Dim ColumnIndex2 As Integer
        Dim Line As String
        Dim DateStr As String
        Dim DateStr2 As String

        On Error GoTo SaveListToFile_Exit

        RC = -1
        ' Cleared so that GetLastError at the exit reflects only this save.
        Import.SetLastError(0)
        ' GENERIC_WRITE, CREATE_ALWAYS
        FileHandle = Import.CreateFile(FileName, &H40000000, 0, 0, _
                                    2, 128, 0)
        ' -1 is the invalid handle value; the second attempt truncates an existing file instead of
        ' creating one.
        If FileHandle = -1 Then
            ' GENERIC_WRITE, TRUNCATE_EXISTING
            FileHandle = Import.CreateFile(FileName, &H40000000, 0, 0, _
                                        5, 128, 0)
            If FileHandle = -1 Then
                RC = 5
                GoTo SaveListToFile_Exit
            End If
        End If
        Import.WriteFile(FileHandle, FileIgnoredLines, Len(FileIgnoredLines), BytesWritten, 0)
        '
        ' write a header
        Line = ""
        For ColumnIndex1 = 0 To LVCallNumberList.Columns.Count - 1 Step 1
            Line = Line & vbTab & LVCallNumberList.Columns(ColumnIndex1).Text
        Next ColumnIndex1
        ' Mid drops the tab added in front of the first caption.
        Line = Mid(Line, 2) & vbCrLf
        Import.WriteFile(FileHandle, Line, Len(Line), BytesWritten, 0)
        '
        ' Write a single line into the output file.
        For ColumnIndex1 = 0 To LVCallNumberList.Items.Count - 1 Step 1
            Line = ""
            ' Sub-items start at 1 because index 0 is the item's own text, which goes at the front
            ' of the line below; sub-item 2 is the date.
            For ColumnIndex2 = 1 To LVCallNumberList.Items(ColumnIndex1).SubItems.Count - 1 Step 1
                If ColumnIndex2 = 2 Then
                    ' convert the date format before saving
                    DateStr = LVCallNumberList.Items(ColumnIndex1).SubItems(ColumnIndex2).Text
                    DateStr2 = ""
                    ' Each profile layout is rearranged into dd.MM.yyyy by fixed positions. From
                    ' yyyy-MM-dd, positions 8, 5 and 0 give day, month and year.
                    If Profile.DefaultDateFormat(Profile.CurrProfileKey("")) = "dd/MM/yyyy" Then
                        DateStr2 = DateStr.Substring(0, 2) & "." & DateStr.Substring(3, 2) & "." & DateStr.Substring(6, 4)
                    ElseIf Profile.DefaultDateFormat(Profile.CurrProfileKey("")) = "MM/dd/yyyy" Then
                        DateStr2 = DateStr.Substring(3, 2) & "." & DateStr.Substring(0, 2) & "." & DateStr.Substring(6, 4)
                    ElseIf Profile.DefaultDateFormat(Profile.CurrProfileKey("")) = "yyyy-MM-dd" Then
                        DateStr2 = DateStr.Substring(8, 2) & "." & DateStr.Substring(5, 2) & "." & DateStr.Substring(0, 4)
                    Else
                        ' Any other layout is read as if day, month and year stood where
                        ' dd/MM/yyyy has them.
                        DateStr2 = DateStr.Substring(0, 2) & "." & DateStr.Substring(3, 2) & "." & DateStr.Substring(6, 4)
                    End If
                    Line = Line & vbTab & DateStr2
                Else
                    Line = Line & vbTab & LVCallNumberList.Items(ColumnIndex1).SubItems(ColumnIndex2).Text
                End If
            Next ColumnIndex2
            ' The row's own text comes first, so the number is the first field of each line, as
            ' AddRowsFromFile expects.
            Line = LVCallNumberList.Items(ColumnIndex1).Text & Line & vbCrLf
            Import.WriteFile(FileHandle, Line, Len(Line), BytesWritten, 0)
        Next ColumnIndex1
        '
        ' Close the file.
        '
        Import.CloseHandle(FileHandle)
        '
        RC = 0
        '
        ' set LoadTime to the current File time
        '
        FileSavedName = FileName
        '
        If Len(FileLoadName) = 0 Then
            ' The saved file becomes the loaded file only when none is recorded; otherwise
            ' SetSavedAsLoadedFileName does that when called.
            FileLoadName = FileName
            FileLoadTime = Utilities.FileMTime(FileLoadName)
        End If

        SaveListToFile = RC
        Exit Function
        '
SaveListToFile_Exit:
        ' An error while writing leaves the file open, so it is closed here.
        If RC = -1 And FileHandle > 0 Then Import.CloseHandle(FileHandle)
        ' After RC was set to 0, a failure is reported as the last system error when there is one,
        ' or as 1413 otherwise.
        If RC = 0 Then
            If Import.GetLastError() Then
                SaveListToFile = Import.GetLastError()
            Else
                SaveListToFile = 1413
            End If
        Else
            SaveListToFile = RC
        End If
End Function

    ''' <summary>
    ''' Sorts by the clicked column and keeps the focused row on screen.
    ''' </summary>
    Private Sub LVCallNumberList_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles LVCallNumberList.ColumnClick
        ListViewUtils.SortListView(LVCallNumberList, e.Column, True)
        If Not (LVCallNumberList.FocusedItem Is Nothing) Then LVCallNumberList.FocusedItem.EnsureVisible()
    End Sub


    ''' <summary>
    ''' Selects all rows with Ctrl+A, steps through search matches with Ctrl+N, and removes selected
    ''' rows with Delete when no edit is open. The event is then passed on through KeyDown_My
    ''' whatever the key.
    ''' </summary>
    Private Sub LVCallNumberList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LVCallNumberList.KeyDown
        Dim KeyCode As Short = e.KeyCode
        Dim Shift As Short = e.KeyData \ &H10000

        ' CTRL + A -> select all
        '
        If KeyCode = System.Windows.Forms.Keys.A And Shift = VB6.ShiftConstants.CtrlMask Then
            Dim i As Integer
            For i = 0 To LVCallNumberList.Items.Count - 1 Step 1
                LVCallNumberList.Items(i).Selected = True
            Next i
            '
            ' CTRL + N      find next match
            '
        ElseIf KeyCode = System.Windows.Forms.Keys.N And (Shift >= VB6.ShiftConstants.CtrlMask) Then
            NextMatch((Shift = VB6.ShiftConstants.CtrlMask))
            '
            ' DEL   delete selected row(s), if non of the CallNumberList rows are in edit mode
            '
        ElseIf KeyCode = System.Windows.Forms.Keys.Delete And Shift = 0 Then

            If EditListItem Is Nothing Then
                DropRow()
            End If
        End If

        RaiseEvent KeyDown_My(sender, e)
    End Sub


    ''' <summary>
    ''' Records whether the press landed on a row that was already selected, for use by
    ''' LVCallNumberList_MouseUp.
    ''' </summary>
    Private Sub LVCallNumberList_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LVCallNumberList.MouseDown
        ' examine whether we press on an already selected item
        Dim Button As Short = e.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim CursorX As Single = e.X
        Dim CursorY As Single = e.Y
        Dim Item As System.Windows.Forms.ListViewItem

        MouseDownSelectedListItem = Nothing
        Item = LVCallNumberList.GetItemAt(CursorX, CursorY)
        If Not (Item Is Nothing) Then
            If Item.Selected Then MouseDownSelectedListItem = Item
        End If

    End Sub


    ''' <summary>
    ''' A plain left click released on the row remembered by MouseDown opens an editor on the cell
    ''' under the pointer, after committing any open editor on another column. A click right of the
    ''' last column's left edge edits the last column.
    ''' </summary>
    Private Sub LVCallNumberList_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LVCallNumberList.MouseUp

        Dim Button As Short = e.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim CursorX As Single = e.X
        Dim CursorY As Single = e.Y

        On Error GoTo LVCallNumberList_MouseUp_Exit
        ' EditRow keeps this handler running until the edit ends, so a nested MouseUp in the
        ' meantime returns at once.
        If (p_bOnMouseUp) Then
            Exit Sub
        Else
            p_bOnMouseUp = True
            Dim Item As System.Windows.Forms.ListViewItem
            Dim i As Integer
            Dim ListIndex As Integer, ColumnIndex As Integer

            Item = LVCallNumberList.GetItemAt(CursorX, CursorY)
            If (Not (Item Is Nothing)) And Shift = 0 And e.Button = System.Windows.Forms.MouseButtons.Left Then

                '	Edit the cell of an already selected row by comparing the left end of each
                '	column to the place where the user clicked.
                '----------------------------------------------------------
                If (Not (MouseDownSelectedListItem Is Nothing)) AndAlso (Item.Text = MouseDownSelectedListItem.Text) Then
                    '
                    For i = 0 To LVCallNumberList.Columns.Count - 1 Step 1
                        ' The clicked column is the one before the first column whose left edge
                        ' lies right of the click. With edges at 0, 100 and 300, a click at x 150
                        ' stops at i 2 and edits column 1.
                        If Utilities.getLVColumnLeft(LVCallNumberList, i) > CursorX Then
                            If LabelEdit.Visible And Not (i = EditColumn) Then
                                LabelEdit_LostFocus(LabelEdit, New System.EventArgs)
                            End If
                            ListIndex = Item.Index
                            ColumnIndex = i - 1
                            EditRow(ListIndex, ColumnIndex)
                            GoTo LVCallNumberList_MouseUp_Exit
                        End If
                    Next i
                    ' the user clicked right of the left end of the LAST column
                    '   --> EditRow the LAST column
                    If LabelEdit.Visible And Not (i = EditColumn) Then
                        LabelEdit_LostFocus(LabelEdit, New System.EventArgs)
                    End If
                    ListIndex = Item.Index
                    ColumnIndex = LVCallNumberList.Columns.Count - 1
                    EditRow(ListIndex, ColumnIndex)
                End If
                '
            End If
LVCallNumberList_MouseUp_Exit:
            ' Reached on every path, including errors, so the guard is always released.
            p_bOnMouseUp = False
        End If
    End Sub


    ''' <summary>
    ''' Sets the localized caption of the number column on both the real list and the shadow list
    ''' used during loading.
    ''' </summary>
    Private Sub CallNumberList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        p_bOnMouseUp = False
        On Error Resume Next
        Dim strHeading As String
        strHeading = Localized.GetLocalized("Fax4Win.ColumnHeading.FaxNumber", "%1", "%2", "%3")
        _LVCallNumberList_ColumnHeader_1.Text = strHeading
        _CallNumberListShadow_ColumnHeader_1.Text = strHeading
    End Sub

    Private Sub LVCallNumberList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LVCallNumberList.SelectedIndexChanged

    End Sub
End Class
