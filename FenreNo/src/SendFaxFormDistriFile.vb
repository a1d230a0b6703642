' Provides the send-fax form's source list of fax numbers, which can be filled from distribution
' files read as CSV, from Outlook contact folders or from the profile's ODBC number list, and
' copies chosen rows into the form's recipient list. setType picks the source and shows the
' matching button; the loaders fill FileList with the number as item text and a comment in the
' second column. FileList_Add is called per field while Import.Read_CSV runs and uses
' FileList.FocusedItem as the row being built, so LoadFileName clears focus before each file.
' ListViewFocus(0) and ListViewStart(0) hold the focus item and selection anchor across the
' keyboard, mouse and column-click handlers. AddToRecipientList validates each number, moves
' rejected rows to the top and reports errors through the per-language message builders.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Friend Class SendFaxFormDistriFile
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Source of the numbers shown in FileList; setType switches the visible buttons and
    ''' SelectFile_Click only loads a file in dtFromFile mode.
    ''' </summary>
    Enum eDistriType
        dtFromFile = 0
        dtFromOutlook = 1
        dtFromODBC = 2

    End Enum


	''' <summary>
	''' When True, FileListMarked_TextChanged returns at once and the buttons and info text are left
	''' as they are.
	''' </summary>
	Private IsInitializing As Boolean
	''' <summary>
	''' Current source mode, written by setType and read by SelectFile_Click.
	''' </summary>
	Private m_Type As eDistriType

    ''' <summary>
    ''' Folder most recently requested from Outlook; openAndReadOutlook compares it to skip repeated
    ''' loads, and addOutlookFolder selects the combo entry equal to it.
    ''' </summary>
    Public currOutlookFolder As String = "lalelu"
    ''' <summary>
    ''' Re-entrancy guard: True while addOutlookFolder changes the folder combo, so the
    ''' SelectedIndexChanged event it causes makes openAndReadOutlook return at once.
    ''' </summary>
    Dim bOnInsert As Boolean = False

    ''' <summary>
    ''' Refreshes the counters and buttons for the current list, then starts in file mode.
    ''' </summary>
    Private Sub UserControl_Initialize()
        FileListMarked_TextChanged()
        setType(eDistriType.dtFromFile)
    End Sub

    ''' <summary>
    ''' Shows exactly one source button per mode: SelectFile for files, OpenTree for Outlook,
    ''' but_ConfODBC for ODBC; AddOne and AddAll are not touched here.
    ''' </summary>
    Public Sub setType(ByVal iType As eDistriType)
        m_Type = iType
        Select Case m_Type
            Case eDistriType.dtFromFile
                SelectFile.Visible = True
                but_ConfODBC.Visible = False
                OpenTree.Visible = False
            Case eDistriType.dtFromOutlook
                SelectFile.Visible = False
                but_ConfODBC.Visible = False
                OpenTree.Visible = True
            Case eDistriType.dtFromODBC
                SelectFile.Visible = False
                but_ConfODBC.Visible = True
                OpenTree.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' Replaces the list with the rows of the profile's ODBC number list, number as text and
    ''' description as comment, with a progress dialog sized to the row count.
    ''' </summary>
    Public Sub getODBCData()
        Dim ODBCList As DistListResultSet
        Dim lLoop As Integer

        ' The result set is fetched before the list is cleared, so an exception from the query
        ' leaves the old rows in place.
        ODBCList = Fax4Win.Profiles().TabProfileODBC.getNumberList()
        FileList.Items.Clear()

        ' The progress maximum equals the row count, matching the loop index passed to
        ' ProgressCancelled below.
        InProcess.StartProgress(Fax4Win.SendFaxForm(), _
                                Localized.GetLocalized("Fax4Win.SendFax.RecipientList.AddEntry.Label", VB6.Format(ODBCList.Count, "0"), "%2", "%3"), _
                                ODBCList.Count, _
                                Localized.GetLocalized("Fax4Win.SendFax.RecipientList.AddEntry.Caption", "%1", "%2", "%3"))
        If ODBCList.Count() > 0 Then
            For lLoop = 0 To ODBCList.Count() - 1
                ' On cancel the rows added so far stay in the list and the method returns before
                ' FileListMarked_TextChanged, so the info text keeps its old counts.
                If InProcess.ProgressCancelled(lLoop) Then
                    InProcess.Hide()
                    Exit Sub
                End If
                FileList.Items.Add(ODBCList.getItem(lLoop).Number).SubItems.Add(ODBCList.getItem(lLoop).Description)
            Next lLoop
        End If

        InProcess.Hide()
        FileListMarked_TextChanged()
    End Sub

	''' <summary>
	''' Returns True when an Outlook.Application COM object can be created; any error during
	''' creation jumps to the label and leaves the result False.
	''' </summary>
	Public Function OutlookIsAvalible() As Boolean

        On Error GoTo RueckgabeWert
        Dim x As Object

        OutlookIsAvalible = False

        x = CreateObject("Outlook.Application")
        If x Is Nothing Then GoTo RueckgabeWert

        OutlookIsAvalible = True

RueckgabeWert:

    End Function

    ''' <summary>
    ''' Adds one folder name to cmb_Ordner; the first name that arrives while the combo is hidden or
    ''' empty also reveals the combo and its label, moves FileList below the combo and seeds the
    ''' combo with the localized contacts entry.
    ''' </summary>
    Private Sub addOutlookFolder(ByVal iName As String)

        ' Any error jumps to the label, so bOnInsert is reset on every exit path.
        On Error GoTo RueckgabeWert

        bOnInsert = True

        ' Names that are empty or only spaces are ignored.
        If Trim(iName) <> "" Then
            If Not cmb_Ordner.Visible Or cmb_Ordner.Items.Count < 1 Then
                cmb_Ordner.Visible = True
                l_Folders.Visible = True
                ' FileList starts 5 pixels below the combo and ends 1 pixel above FileListLabel,
                ' so the combo takes space from the top of the list.
                FileList.Top = cmb_Ordner.Top + cmb_Ordner.Height + 5
                FileList.Height = FileListLabel.Top - FileList.Top - 1
                cmb_Ordner.Items.Clear()
                cmb_Ordner.Items.Add(Localized.getRecourceString("s_Kontakte"))
                ' Selecting the seed entry fires SelectedIndexChanged; bOnInsert being True makes
                ' the resulting openAndReadOutlook call return immediately.
                cmb_Ordner.SelectedIndex = 0
            End If
            ' Duplicate names are added once; Contains compares the item objects, here strings.
            If Not cmb_Ordner.Items.Contains(iName) Then
                cmb_Ordner.Items.Add(iName)
            End If
            ' Re-selects the folder currently loaded so the combo shows it after the folders are
            ' rebuilt.
            If iName = currOutlookFolder Then cmb_Ordner.SelectedIndex = cmb_Ordner.Items.IndexOf(iName)
        End If

RueckgabeWert:
        bOnInsert = False
    End Sub

    ''' <summary>
    ''' Adds every subfolder of iFolder to the combo box and the tree, recursing depth-first. A
    ''' folder is skipped if its upper-cased name contains "GAL" or "GLOBAL ADDRESS LIST", or if it
    ''' is not shown as an Outlook address book. A folder whose name cannot be read is skipped; one
    ''' whose other properties cannot be read is kept.
    ''' </summary>
    Private Sub readOutlookFolders(ByRef iFolder As Object, ByVal node As TreeNode, ByRef level As Integer)
        Dim x As Object
        ' Counts the children added to node so far, so node.Nodes(newNode) is the node just added
        ' for folder x when recursing.
        Dim newNode As Integer = 0
        Dim l As Integer = level + 1
        Dim folderName As String
        Try
            For Each x In iFolder.Folders
                Try
                    ' First pass reads the name only for the address-list filter; if reading
                    ' fails, the folder is not skipped by this test.
                    folderName = DirectCast(x.Name, String).ToUpper()
                    If folderName.Contains("GAL") OrElse folderName.Contains("GLOBAL ADDRESS LIST") Then
                        GoTo weiter
                    End If
                Catch ex As Exception

                End Try
                Try
                    ' Read errors on ShowAsOutlookAB are caught, so a folder whose flag cannot be
                    ' read is kept.
                    If Not x.ShowAsOutlookAB Then GoTo weiter
                Catch ex As Exception

                End Try
                Try
                    ' Reads the name again with its original casing, which is what the combo and
                    ' tree display and what seekOutlookFolder later compares.
                    folderName = x.Name
                Catch ex As Exception
                    GoTo weiter
                End Try
                addOutlookFolder(folderName)
                ' The folder button becomes usable once at least one subfolder has been added.
                OpenTree.Enabled = True
                node.Nodes.Add(folderName)
                node.Expand()
                ' Depth-first: the whole subtree of this folder is added before its next sibling.
                readOutlookFolders(x, node.Nodes(newNode), l) 'rekursiv
                newNode = newNode + 1
' Target of the skip jumps; the child index is not advanced for skipped folders, keeping it
' aligned with node.Nodes.
weiter:
            Next x
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Depth-first search below iFolder for the first folder whose Name equals iFoldername exactly;
    ''' returns that COM object or Nothing. The declared type is Object because no As clause is
    ''' given.
    ''' </summary>
    Private Function seekOutlookFolder(ByRef iFolder As Object, ByVal iFoldername As String)
        ' Holds the result of the last recursive search; a match found inside one subtree is
        ' returned when the loop reaches the next sibling, or at the label after the last sibling.
        Dim y As Object = Nothing
        Dim x As Object

        ' On any COM error the search stops and returns whatever the last recursive call found,
        ' possibly Nothing.
        On Error GoTo RueckgabeWert

        For Each x In iFolder.Folders
            ' y is only non-Nothing when the previous child's subtree held a match, because each
            ' recursive call returns a match or Nothing.
            If y IsNot Nothing Then
                If y.Name = iFoldername Then
                    Return y
                ElseIf x.Name = iFoldername Then
                    Return x
                Else
                    y = seekOutlookFolder(x, iFoldername)
                End If
            Else
                If x.Name = iFoldername Then
                    Return x
                Else
                    y = seekOutlookFolder(x, iFoldername)
                End If
            End If
        Next x

RueckgabeWert:
        seekOutlookFolder = y
    End Function

    ''' <summary>
    ''' Hides the folder combo, label and folder dialog and lets FileList fill the control from the
    ''' top down to 1 pixel above FileListLabel.
    ''' </summary>
    Private Sub hideOutlookFolders()
        cmb_Ordner.Visible = False
        l_Folders.Visible = False
        OutlookFolders.Hide()
        FileList.Top = 0
        FileList.Height = FileListLabel.Top - 1
    End Sub

    ''' <summary>
    ''' Builds the row comment as company, a colon, full name and department in parentheses; only
    ''' Nothing values are skipped, so a contact with only CompanyName "Co" gives "Co:", and "Co",
    ''' "Name", "Dept" gives "Co:Name (Dept)". An empty Department string still appends " ()".
    ''' </summary>
    Private Function BuildFaxCommentFromContact(ByVal Contact As Object) As String
        Dim Comment As String = ""

        If Not IsNothing(Contact.CompanyName) Then
            Comment = Contact.CompanyName
        End If
        Comment = Comment & ":"
        If Not IsNothing(Contact.FullName) Then
            Comment = Comment & Contact.FullName
        End If
        If Not IsNothing(Contact.Department) Then
            Comment = Comment & " (" & Contact.Department & ")"
        End If

        Return Comment
    End Function

    ''' <summary>
    ''' Loads fax numbers from an Outlook contact folder into FileList and rebuilds the folder tree
    ''' and combo; called with no name, or the localized contacts name, it reads the default folder.
    ''' </summary>
    Public Sub openAndReadOutlook(Optional ByVal iFoldername As String = "")
        Dim outlook As Object
        Dim namespaceMAPI As Object
        Dim folder As Object
        Dim item As Object

        Dim restrictItems As String
        Dim Comment As String
        Dim LV As ListViewItem

        On Error GoTo Exception
        ' And binds tighter than Or, so this exits when the same folder is requested while the
        ' list has rows, or whenever addOutlookFolder is changing the combo.
        If currOutlookFolder = iFoldername And FileList.Items.Count > 0 Or bOnInsert Then
            Exit Sub
        End If

        ' Stored before loading so addOutlookFolder, called during readOutlookFolders, can select
        ' this folder in the combo.
        currOutlookFolder = iFoldername

        ' The list is cleared before the availability check, so a missing Outlook leaves an empty
        ' list.
        FileList.Items.Clear()

        ' doOutlookReconnect is set to False by the Exception handler below, so after one failed
        ' Outlook session every later call exits here until it is set to True again.
        If Not OutlookIsAvalible() OrElse Not FaxView().doOutlookReconnect Then
            Exit Sub
        End If

        outlook = CreateObject("Outlook.Application")
        namespaceMAPI = outlook.GetNamespace("MAPI")
        ' The same default folder is fetched again below when the named folder is not found.
        folder = namespaceMAPI.getDefaultFolder(10)

        ' The tree is rebuilt from scratch on every load: one localized root node, filled by
        ' readOutlookFolders.
        OutlookFolders.tree_Ordner.Nodes.Clear()
        OutlookFolders.tree_Ordner.Dock = DockStyle.Top
        OutlookFolders.tree_Ordner.Nodes.Add(Localized.getRecourceString("s_Kontakte"))
        OutlookFolders.tree_Ordner.ExpandAll()

        Dim level As Integer = 0
        readOutlookFolders(folder, OutlookFolders.tree_Ordner.Nodes(0), level)

        ' A name matching no subfolder makes seekOutlookFolder return Nothing, and the default
        ' folder is used instead.
        If iFoldername <> Localized.getRecourceString("s_Kontakte") Then folder = seekOutlookFolder(folder, iFoldername)

        If folder Is Nothing Then
            folder = namespaceMAPI.getDefaultFolder(10)
        End If

        ' Outlook's Restrict keeps only items whose message class is IPM.Contact, so other item
        ' types in the folder are not enumerated.
        restrictItems = "[MessageClass] = 'IPM.Contact'"
        For Each item In folder.Items.Restrict(restrictItems)

            ' From here on, an error while reading one contact jumps to WeiterKontakt and
            ' continues with the next contact, skipping that contact's remaining fax numbers.
            On Error GoTo WeiterKontakt

            Comment = BuildFaxCommentFromContact(item)

            ' Each non-empty fax number of a contact becomes its own row with the same comment, so
            ' a contact with business and home fax numbers yields two rows.
            If Not IsNothing(item.BusinessFaxNumber) Then
                If item.BusinessFaxNumber <> "" Then
                    LV = FileList.Items.Add(item.BusinessFaxNumber)
                    LV.SubItems.Add(Comment)
                    LV.ToolTipText = Comment
                End If
            End If

            If Not IsNothing(item.HomeFaxNumber) Then
                If item.HomeFaxNumber <> "" Then
                    LV = FileList.Items.Add(item.HomeFaxNumber)
                    LV.SubItems.Add(Comment)
                    LV.ToolTipText = Comment
                End If
            End If

            If Not IsNothing(item.OtherFaxNumber) Then
                If item.OtherFaxNumber <> "" Then
                    LV = FileList.Items.Add(item.OtherFaxNumber)
                    LV.SubItems.Add(Comment)
                    LV.ToolTipText = Comment
                End If
            End If

WeiterKontakt:
            ' Clears the pending error so the per-contact handler can fire again for later
            ' contacts.
            On Error GoTo -1
        Next item
WeiterKontakt2:
        ' Releases the COM references before the counters are refreshed.
        folder = Nothing
        outlook = Nothing
        FileListMarked_TextChanged()

        Exit Sub

Exception:
        ' Marks the Outlook connection as failed and resumes at the cleanup above, so the list
        ' keeps whatever rows were read before the error.
        FaxView().doOutlookReconnect = False
        Resume WeiterKontakt2
	End Sub

    Public Sub SendFaxFormDistriFile_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        ' Integer division by &H10000 moves the Keys modifier bits down: 1 is Shift, 2 is Control,
        ' 4 is Alt, added together when combined.
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        If Me.ActiveControl.Name = FileList.Name Then
            ' Rebuilds the key data from key code and modifier bits and passes it to the list's
            ' own handler.
            FileList_KeyDown(FileList, New System.Windows.Forms.KeyEventArgs(CType(KeyCode Or Shift * &H10000, System.Windows.Forms.Keys)))
            KeyCode = 0
        End If
    End Sub

    ''' <summary>
    ''' Forwards focus to the list so keyboard input reaches FileList_KeyDown.
    ''' </summary>
    Private Sub SendFaxFormDistriFile_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.GotFocus
        FileList.Focus()
    End Sub

    ''' <summary>
    ''' Runs the resize layout on demand; errors from the layout arithmetic stop at this call
    ''' because of On Error Resume Next.
    ''' </summary>
    Public Sub doResize()
        On Error Resume Next
        SendFaxFormDistriFile_Resize(Nothing, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Lays out the controls in twips: the button column sits 455 twips left of the right edge, the
    ''' list fills the width left of it and the space above FileListLabel. At 15 twips per pixel a
    ''' 600-pixel control puts SelectFile at 9000 - 565 + 110 = 8545 twips and FileList is 8545 -
    ''' 105 = 8440 twips wide.
    ''' </summary>
    Private Sub SendFaxFormDistriFile_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        FileList.Left = 0
        FileListShaddow.Left = 0
        SelectFile.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 565 + 110)
        OpenTree.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 565 + 110)
        but_ConfODBC.Left = SelectFile.Left
        With FileList
            ' Max against 0 keeps the width from going negative on a very narrow control; CShort
            ' holds each operand to the Short range.
            .Width = VB6.TwipsToPixelsX(Max(CShort(VB6.PixelsToTwipsX(SelectFile.Left) - 105 - VB6.PixelsToTwipsX(FileList.Left)), CShort(0)))
        End With
        ' Right-aligns the info label with the list's right edge, 25 twips inside it.
        FileListInfo.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(FileList.Left) + VB6.PixelsToTwipsX(FileList.Width) - VB6.PixelsToTwipsX(FileListInfo.Width) - 25)
        AddOne.Left = SelectFile.Left
        AddAll.Left = SelectFile.Left
        OpenTree.Top = VB6.TwipsToPixelsY(30)
        ' Centers the 855-twip block of AddOne and AddAll vertically beside the list, but never
        ' higher than 480 twips below SelectFile; with a list 3855 twips tall starting at 0 the
        ' top is 1500 twips.
        AddOne.Top = VB6.TwipsToPixelsY(Max(CShort(VB6.PixelsToTwipsY(FileList.Top) + (VB6.PixelsToTwipsY(FileList.Height) - 855) / 2), CShort(VB6.PixelsToTwipsY(SelectFile.Top) + 480)))
        AddAll.Top = AddOne.Top + VB6.TwipsToPixelsY(480)
        but_ConfODBC.Top = AddAll.Top + VB6.TwipsToPixelsY(480)
        ' Places FileListLabel so its bottom lies 15 twips below the control's bottom edge; the
        ' list height below depends on this position.
        FileListLabel.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - VB6.PixelsToTwipsY(FileListLabel.Height) + 15)
        FileListInfo.Top = FileListLabel.Top
        ' The list ends 65 twips above the label; the shadow list is then given the same bounds so
        ' it can stand in for FileList while it is hidden.
        FileList.Height = VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(FileListLabel.Top) - VB6.PixelsToTwipsY(FileList.Top)) - 50 - 15)
        FileListShaddow.Top = FileList.Top
        FileListShaddow.Left = FileList.Left
        FileListShaddow.Width = FileList.Width
        FileListShaddow.Height = FileList.Height
        ColumnResize(FileList)
    End Sub

    ''' <summary>
    ''' Exposes the native window handle of the list, not of this control, narrowed to a 32-bit
    ''' integer.
    ''' </summary>
    Public Function hwnd() As Integer
        hwnd = FileList.Handle.ToInt32
    End Function

    Public Function GetFileList() As System.Windows.Forms.ListView
        GetFileList = FileList
    End Function

    Private Sub FileList_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles FileList.ColumnClick
        ' Moves the selection anchor to the focused item before sorting, so a later Shift range
        ' starts from it.
        ListViewStart(0) = ListViewFocus(0)
        SortListView(FileList, eventArgs.Column, True)
    End Sub

    Private Sub FileList_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles FileList.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter adds the focused row to the recipient list just like a double-click.
        If KeyAscii = 13 Then
            FileList_DoubleClick(FileList, New System.EventArgs())
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Restricts list navigation: Ctrl+A selects every row, plain or Shift arrow keys are tracked,
    ''' and every other key is marked as blocked by zeroing the local key code.
    ''' </summary>
    Private Sub FileList_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles FileList.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim Inc As Short
        ' Shift value 2 means Control alone, so this is Ctrl+A.
        If KeyCode = Keys.A And Shift = 2 Then
            Dim cntItem As Integer
            For cntItem = 0 To FileList.Items.Count - 1
                FileList.Items.Item(cntItem).Selected = True
            Next cntItem
            KeyCode = 0
        ElseIf FileList.FocusedItem Is Nothing Then
            KeyCode = 0
        ElseIf Shift >= 2 Then
            'Sollte Shift nicht in Kombination mit STRG gedrückt sein, dann beende KeyDown
            KeyCode = 0
        ElseIf KeyCode = Keys.Up Then
            'Taste Pfeil-AUF
            If FileList.FocusedItem.Index = 0 Then
                'wenn am Anfang, dann
                KeyCode = 0 'blockieren
            Else
                Inc = -1
            End If
        ElseIf KeyCode = Keys.Down Then
            'Taste Pfeil-Ab
            If FileList.FocusedItem.Index = FileList.Items.Count - 1 Then
                'wenn am Ende, dann
                KeyCode = 0 'blockieren
            Else
                Inc = 1
            End If
        Else
            'Alle anderen Tasten blockieren
            KeyCode = 0
        End If

        If KeyCode <> 0 Then
            ' Records the row the arrow key will move focus to, one above or below the focused
            ' row; the first and last rows were blocked above, so the index stays in range.
            ListViewFocus(0) = FileList.Items.Item(FileList.FocusedItem.Index + Inc)
            ' Plain arrows move the anchor with the focus; Shift+arrow keeps the anchor and falls
            ' back to the first row when none is set.
            If Shift = 0 Then
                ListViewStart(0) = ListViewFocus(0)
            Else
                If ListViewStart(0) Is Nothing Then ListViewStart(0) = FileList.Items.Item(0)
            End If
        End If
    End Sub

    Private Sub FileList_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles FileList.MouseDown
        ' Integer division by &H100000 maps MouseButtons to 1 for left, 2 for right and 4 for
        ' middle, and 0 when no button is pressed.
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        ' hitListItemIndex gives the row under the vertical position, negative when no row is hit.
        Dim ix As Integer = hitListItemIndex(FileList, Y)

        ' Only a left click or no button updates focus and anchor; right clicks are handled in
        ' MouseUp.
        If Button <= 1 Then
            If ix < 0 Then
                'Box wurde angeklickt, aber kein Eintrag getroffen
                If Shift = 0 AndAlso Not FileList.FocusedItem Is Nothing Then
                    'Keine Shift-Taste gedrückt,
                    FileList.FocusedItem.Selected = False
                    ' A plain click on empty space deselects and unfocuses the current row; with a
                    ' modifier held the selection stays and only the focus is dropped.
                    FileList.FocusedItem = Nothing
                End If
                If Not FileList.FocusedItem Is Nothing Then
                    'Fokus entfernen
                    FileList.FocusedItem = Nothing
                End If
            Else
                'Ein Eintrag wurde getroffen
                ListViewFocus(0) = FileList.Items.Item(ix)
                ' The modifier value picks the anchor rule: none resets it to the clicked row,
                ' Shift keeps it, defaulting to the first row, and Control (2) makes the clicked
                ' row the new anchor.
                Select Case Shift
                    Case 0
                        'Keine Shift-Taste gedrückt
                        ListViewStart(0) = ListViewFocus(0)
                    Case 1
                        'Shift Taste gedrückt, aber keiner davor selektiert
                        If ListViewStart(0) Is Nothing Then ListViewStart(0) = FileList.Items.Item(0)
                    Case 2
                        'Shift Taste gedrückt, jetzt wird Anfangselement festgelegt
                        ListViewStart(0) = ListViewFocus(0)
                End Select
            End If
        End If
    End Sub

    Private Sub FileList_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles FileList.MouseUp
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        ' The context menu opens only for a right click released over a row.
        If Button = 2 And hitListItemIndex(FileList, Y) > -1 Then
            ' The list's left offset is added to X only; Y is passed as given.
            Menu_PopUp_FileList.Show(FileList, eventArgs.Location.X + FileList.Bounds.X, eventArgs.Location.Y)
        End If
    End Sub

    ''' <summary>
    ''' Copies the focused row into the recipient list after formatting and, if enabled, checking
    ''' the personal blacklist, then shows the error summary; the three counters start at zero, so
    ''' at most one of them becomes 1.
    ''' </summary>
    Private Sub FileList_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FileList.DoubleClick
        Dim CallNumber, Comment As String
        Dim FirstError, SecondError, ThirdError As Integer
        Dim BlackListError As Boolean
        If Not FileList.FocusedItem Is Nothing Then
            ' Beautify turns the raw text into the call number; an empty result counts as a format
            ' error below.
            CallNumber = Utilities.Beautify(FileList.FocusedItem.Text, False, False, False)
            If Fax4Win.SendFaxForm().UsePersonalBlackList.CheckState = CheckState.Checked Then
                BlackListError = Utilities.CallNumberIsBlackListed(CallNumber)
            End If
            If Not BlackListError And Len(CallNumber) > 0 Then
                If FileList.FocusedItem.SubItems.Count > 1 Then
                    Comment = FileList.FocusedItem.SubItems(1).Text
                Else
                    Comment = ""
                End If
                If Not Fax4Win.SendFaxForm.RecipientList_Add(CallNumber, Comment, False) Then
                    FirstError += 1
                End If
            Else
                ' Rejected rows stay selected so they remain visible as the rows that were not
                ' taken over.
                FileList.FocusedItem.Selected = True
                If BlackListError Then
                    ThirdError += 1
                Else
                    SecondError += 1
                End If
            End If
            FileListMarked_TextChanged()
            ' RecipientMarked receives the duplicate count; when it already holds that value its
            ' TextChanged handler is called directly so the form still updates.
            If Fax4Win.SendFaxForm().RecipientMarked.Text <> FirstError Then
                Fax4Win.SendFaxForm.RecipientMarked.Text = FirstError
            Else
                Fax4Win.SendFaxForm().RecipientMarked_TextChanged(Nothing, New System.EventArgs())
            End If
            If FirstError + SecondError + ThirdError > 0 Then

                ' The message text comes from AddNumberErrorMessage in the current UI language.
                MsgBox(AddNumberErrorMessage(FirstError, SecondError, ThirdError), MsgBoxStyle.Information Or MsgBoxStyle.MsgBoxSetForeground, Localized.GetLocalized("Fax4Win.SendFax.RecipientList.AddToCaption", "%1", "%2", "%3"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Counts selected rows via getFileListSelectedItemsCount, which yields 0 instead of raising.
    ''' </summary>
    Public Function FileListMarkedCount() As Integer
        FileListMarkedCount = getFileListSelectedItemsCount()
    End Function

    Public Function FileListCount() As Integer
        FileListCount = FileList.Items.Count
    End Function

    ''' <summary>
    ''' Reads one row into CallNumber and Comment and returns True; an index outside 0 to Count-1
    ''' returns False and leaves both arguments unchanged.
    ''' </summary>
    Public Function FileListGet(ByRef Index As Integer, ByRef CallNumber As String, ByRef Comment As String) As Boolean
        If Index >= 0 And Index <= FileList.Items.Count - 1 Then
            FileListGet = True
            CallNumber = FileList.Items.Item(Index).Text
            ' Rows without a second column yield an empty comment instead of raising.
            If FileList.Items.Item(Index).SubItems.Count > 1 Then
                Comment = FileList.Items.Item(Index).SubItems(1).Text
            Else
                Comment = ""
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns 0 when reading the selection count raises an error.
    ''' </summary>
    Private Function getFileListSelectedItemsCount() As Long
        On Error GoTo getFileListMarkedCount_Exception
        getFileListSelectedItemsCount = FileList.SelectedItems.Count
        Exit Function

getFileListMarkedCount_Exception:
        getFileListSelectedItemsCount = 0
    End Function

    ''' <summary>
    ''' Refreshes AddAll, AddOne and the info text from the row and selection counts: AddAll needs
    ''' at least one row, AddOne at least one selected row.
    ''' </summary>
    Public Sub FileListMarked_TextChanged()
        Dim Anzahl As Integer

        If IsInitializing Then Exit Sub

        On Error Resume Next
        If FileList.Items.Count > 0 Then
            Anzahl = getFileListSelectedItemsCount()
            AddAll.Enabled = True
            FileListInfo.Text = Anzahl
            AddOne.Enabled = (Anzahl > 0)
            ' The localized template receives the selected count as %1 and the total as %2; the
            ' raw count was written to FileListInfo.Text first only to be passed back in here.
            FileListInfo.Text = Localized.GetLocalized("Fax4Win.SendFax.RecipientList.InfoMarked", FileListInfo.Text, CStr(FileList.Items.Count), "%3")
        Else
            AddAll.Enabled = False
            AddOne.Enabled = False
            FileListInfo.Text = Localized.GetLocalized("Fax4Win.SendFax.RecipientList.InfoEmpty", "%1", "%2", "%3")
        End If
    End Sub

	''' <summary>
	''' The button has no effect in the Outlook or ODBC modes.
	''' </summary>
	Private Sub SelectFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SelectFile.Click
        Select Case m_Type
            Case eDistriType.dtFromFile
                LoadDistribution()
        End Select
    End Sub

    Private Sub AddOne_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AddOne.Click
        AddToRecipientList()
	End Sub

    Private Sub AddAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AddAll.Click
        AddAllToRecipientList()
	End Sub

    ''' <summary>
    ''' Returns the file name string last chosen in LoadDistribution, possibly a tab-separated
    ''' multi-file string; it is empty after ListAdd, ListEmpty or an incomplete load.
    ''' </summary>
    Public Function LoadedFileName() As String
        LoadedFileName = LoadedDistributionFileName.Text
    End Function

    ''' <summary>
    ''' Adding a row by hand clears the loaded file name, since the list no longer matches a loaded
    ''' file.
    ''' </summary>
    Public Sub ListAdd(ByRef CallNumber As String, ByRef Comment As String)
        FileList.Items.Add(CallNumber).SubItems.Add(Comment)
        LoadedDistributionFileName.Text = ""
    End Sub

    ''' <summary>
    ''' Also clears the Outlook folder combo, so the next addOutlookFolder call reseeds it.
    ''' </summary>
    Public Sub ListEmpty()
        FileList.Items.Clear()
        cmb_Ordner.Items.Clear()
        LoadedDistributionFileName.Text = ""
    End Sub

    '
    ' FileList_Add
    ' ============
    ' Diese Funktion wird während des Einlese-Vorgangs aufgerufen
    ' und bereitet die Werte auf.
    '
    '--> IsNotSubItem : TRUE = Als Haupteintrag hinzufügen
    '                   FALSE = Als Unterzeile hinzufügen
    '--> cValue : Wert des Feldes
    '
    Public Function FileList_Add(ByVal IsNotSubItem As Short, ByVal cValue As Integer) As Integer
        Dim LineCount As Long
        Dim Result As Integer = 0
        Dim LV As ListViewItem
        ' The field text is produced from cValue by Utilities.cStr2bStr; its length feeds the byte
        ' counter that drives the progress bar.
        Dim Value As String = Utilities.cStr2bStr(cValue, -1)
        SendFax.FileList_ReadBytes = SendFax.FileList_ReadBytes + Len(Value)
        Dim IsHeading As Boolean
        Dim Headings() As String
        Dim i As Integer
        If InProcess.ProgressCancelled((SendFax.FileList_ReadBytes)) Then
            Result = 1
            If IsNotSubItem = 1 Then
                Return Result
            End If
        End If
        ' Nothing focused means no row has been started in the current file yet, which
        ' LoadFileName ensures by clearing focus before each file.
        If FileList.FocusedItem Is Nothing Then
            ' A first field equal to the list's own column heading is dropped; since no row is
            ' then focused, the header's sub-fields fall through to no branch and are dropped too.
            If IsNotSubItem = 1 And Value <> FileList.Columns(0).Text Then
                SendFax.FileList_ReadBytes = SendFax.FileList_ReadBytes + 2
                IsHeading = False
                ' A first field equal to any localized fax-number heading, ignoring case, is
                ' treated as a header line and not added.
                If LineCount <= 1 Then
                    Headings = Localized.GetAllLocalized("Fax4Win.ColumnHeading.FaxNumber")
                    For i = LBound(Headings, 1) To UBound(Headings, 1)
                        If UCase(Value) = UCase(Headings(i)) Then
                            IsHeading = True
                        End If
                    Next i
                End If
                ' Lets the UI process messages every 100 rows during long loads.
                If FileList.Items.Count Mod 100 = 0 Then
                    Application.DoEvents()
                End If
                If Not IsHeading Then
                    LV = FileList.Items.Add(Value)
                    FileList.FocusedItem = LV
                End If
            End If
        ElseIf IsNotSubItem <> 0 Then
            ' Finishes the previous row: a row with empty number text is removed, otherwise it is
            ' deselected, before the next row starts.
            If Len(FileList.FocusedItem.Text) = 0 Then
                FileList.Items.RemoveAt(FileList.FocusedItem.Index)
            Else
                FileList.FocusedItem.Selected = False
            End If
            LV = FileList.Items.Add(Value)
            LV.ToolTipText = Value
            FileList.FocusedItem = LV
            ' Updates the status bar every 53 rows instead of on every row.
            If FileList.Items.Count Mod 53 = 0 Then
                Fax4Win.SendFaxForm().SB_StatusText.Text = Localized.GetLocalized("Fax4Win.SendFax.RecipientList.StatusLoading", CStr(FileList.Items.Count), "%2", "%3") & "  "
            End If
        ElseIf FileList.FocusedItem.SubItems.Count = 1 Then
            FileList.FocusedItem.SubItems.Add(Value)
        Else
            FileList.FocusedItem.SubItems(1).Text &= ", " & Value
        End If
        Return Result
    End Function

    ''' <summary>
    ''' Loads one or several CSV distribution files into FileList, showing progress for large
    ''' inputs. FileName is a single path, or a tab followed by the folder and the file names
    ''' separated by tabs: Tab &amp; "D" &amp; Tab &amp; "a.csv" &amp; Tab &amp; "b.csv" reads
    ''' D\a.csv and D\b.csv with FileCount 2.
    ''' </summary>
    Public Sub LoadFileName(ByRef FileName As String)
        Dim Path, Files As String
        Dim Pos, FileCount, FileIndex, TotalSize As Integer
        If Len(FileName) > 0 Then
            ' A leading character code 9 (tab) marks the multi-file form.
            If Asc(VB.Left(FileName, 1)) = 9 Then
                Files = Mid(FileName, 2)
                Pos = InStr(1, Files, vbTab)
                Path = VB.Left(Files, Pos - 1)
                Files = Mid(Files, Pos + 1)
                Pos = InStr(1, Files, vbTab)
                Do
                    FileCount = FileCount + 1
                    ' First pass only sums sizes for the progress maximum; the loop handles every
                    ' name followed by a tab, and the last name after the final tab is added
                    ' below.
                    TotalSize = TotalSize + Utilities.FileSize(Path & "\" & VB.Left(Files, Pos - 1))
                    Files = Mid(Files, Pos + 1)
                    Pos = InStr(1, Files, vbTab)
                Loop While Pos > 0
                FileCount = FileCount + 1
                TotalSize = TotalSize + Utilities.FileSize(Path & "\" & Files)
            Else
                FileCount = 1
                TotalSize = Utilities.FileSize(FileName)
            End If
            ' The byte counter is shared with FileList_Add, which advances it while reading; it
            ' restarts at 0 for every load.
            SendFax.FileList_ReadBytes = 0
            Try
                Fax4Win.SendFaxForm().Cursor = Cursors.WaitCursor
                Fax4Win.SendFaxForm().Enabled = False
                Fax4Win.SendFaxForm().Refresh()
                FileList.Items.Clear()
                ClearLVSorting(FileList)
                ' Inputs under 20480 bytes in total load without the progress dialog; larger ones
                ' hide FileList behind the shadow list while rows are added.
                If TotalSize < 20480 Then
                    InProcess.Hide()
                Else
                    If Fax4Win.SendFaxForm().Visible Then
                        InProcess.StartProgress(Fax4Win.SendFaxForm(), _
                                                Localized.GetLocalized("Fax4Win.SendFax.RecipientList.LoadingFile.Label", VB6.Format(TotalSize, "0"), "%2", "%3"), _
                                                TotalSize, _
                                                Localized.GetLocalized("Fax4Win.SendFax.RecipientList.LoadingFile.Caption_single", "%1", "%2", "%3"))
                    End If
                    FileListShaddow.Visible = True
                    FileList.Visible = False
                    FileListInfo.Visible = False
                End If
                ' Second pass re-splits the same string and reads each file in order, updating the
                ' caption with the file index and count when the dialog is shown.
                If FileCount > 1 Then
                    Files = Mid(FileName, 2)
                    Pos = InStr(1, Files, vbTab)
                    Path = VB.Left(Files, Pos - 1)
                    Files = Mid(Files, Pos + 1)
                    Pos = InStr(1, Files, vbTab)
                    Do
                        FileIndex = FileIndex + 1
                        If InProcess.Visible Then
                            InProcess.StartProgress(Fax4Win.SendFaxForm(), _
                                                    Localized.GetLocalized("Fax4Win.SendFax.RecipientList.LoadingFile.Label", VB6.Format(TotalSize, "0"), "%2", "%3"), _
                                                    TotalSize, _
                                                    Localized.GetLocalized("Fax4Win.SendFax.RecipientList.LoadingFile.Caption_many", VB6.Format(FileIndex, "0"), VB6.Format(FileCount, "0"), "%3"))
                        End If
                        ' Column tag and focus are reset before each file so FileList_Add starts a
                        ' new row and applies its header checks to each file's first line.
                        FileList.Columns(0).Tag = ""
                        FileList.FocusedItem = Nothing
                        ' Read_CSV receives the row callback and the path terminated with
                        ' vbNullChar.
                        Import.Read_CSV(AddressOf SendFax.FileList_Add, Path & "\" & VB.Left(Files, Pos - 1) & vbNullChar)
                        Files = Mid(Files, Pos + 1)
                        Pos = InStr(1, Files, vbTab)
                    Loop While Pos > 0
                    FileIndex = FileIndex + 1
                    If InProcess.Visible Then
                        InProcess.StartProgress(Fax4Win.SendFaxForm(), _
                                                Localized.GetLocalized("Fax4Win.SendFax.RecipientList.LoadingFile.Label", VB6.Format(TotalSize, "0"), "%2", "%3"), _
                                                TotalSize, _
                                                Localized.GetLocalized("Fax4Win.SendFax.RecipientList.LoadingFile.Caption_many", VB6.Format(FileIndex, "0"), VB6.Format(FileCount, "0"), "%3"))
                    End If
                    FileList.Columns(0).Tag = ""
                    FileList.FocusedItem = Nothing
                    Import.Read_CSV(AddressOf SendFax.FileList_Add, Path & "\" & Files & vbNullChar)
                Else
                    FileList.Columns(0).Tag = ""
                    Import.Read_CSV(AddressOf SendFax.FileList_Add, FileName & vbNullChar)
                End If
                ' An incomplete or cancelled progress clears the stored file name, so
                ' LoadedFileName reports no file for a partial list.
                If Not InProcess.ProgressCompleted() Then
                    LoadedDistributionFileName.Text = ""
                End If
                FileList.Visible = True
                FileListInfo.Visible = True
                FileListShaddow.Visible = False
                Fax4Win.SendFaxForm().SB_StatusText.Text = ""
                ' Finishes the last row the same way FileList_Add finishes earlier ones: empty
                ' number text is removed, otherwise deselected, and focus is cleared.
                If FileList.FocusedItem IsNot Nothing Then
                    If Len(FileList.FocusedItem.Text) = 0 Then
                        FileList.Items.RemoveAt(FileList.FocusedItem.Index)
                    Else
                        FileList.FocusedItem.Selected = False
                    End If
                    FileList.FocusedItem = Nothing
                End If
            Finally
                ' The Finally block re-enables the form and refreshes the counters even when
                ' reading a file throws.
                Fax4Win.SendFaxForm().Enabled = True
                Fax4Win.SendFaxForm().Cursor = Cursors.Default
                FileListMarked_TextChanged()
                Fax4Win.SendFaxForm().BringToFront()
            End Try
        Else
            ' An empty name empties the list and the folder combo instead of loading.
            ListEmpty()
        End If
        FileList.Refresh()
    End Sub

    ''' <summary>
    ''' Lets the user pick distribution files and loads them; returns False on every path, so
    ''' callers cannot tell from the result whether a file was chosen.
    ''' </summary>
    Public Function LoadDistribution() As Boolean
        Dim Path As String = ""
        Dim FileName As String = ""
        Dim Files As String
        Dim Pos As Integer
        ' The dialog starts in the folder of the last loaded file: for the tab-separated form that
        ' is the text up to the second tab, otherwise SplitFilePath gives folder and name.
        If Len(LoadedDistributionFileName.Text) > 0 Then
            If Asc(VB.Left(LoadedDistributionFileName.Text, 1)) = 9 Then
                Files = Mid(LoadedDistributionFileName.Text, 2)
                Pos = InStr(1, Files, vbTab)
                Path = VB.Left(Files, Pos - 1)
            Else
                Utilities.SplitFilePath(LoadedDistributionFileName.Text, Path, FileName)
            End If
        Else
            FileName = ""
            ' Without a previous file the profile's distribution folder is used, falling back to
            ' the application path when it is empty.
            Path = Profile.DistriListDir("")
            If Len(Path) = 0 Then
                Path = Utilities.AppPath
            End If
        End If
        FileName = Utilities.SelectDistributionFile("", Path, FileName, "", 3, True, True)
        If Len(FileName) > 0 Then
            LoadedDistributionFileName.Text = FileName
            LoadFileName(FileName)
            ' A new list invalidates the stored focus item and selection anchor.
            ListViewFocus(0) = Nothing
            ListViewStart(0) = Nothing
        Else
            ColumnResize(FileList)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Same as AddToRecipientList for every row; returns the error text shown to the user, empty
    ''' when all rows were taken over.
    ''' </summary>
    Public Function AddAllToRecipientList(Optional ByRef QuietProcessing As Boolean = False) As String
        AddAllToRecipientList = AddToRecipientList(True, QuietProcessing)
    End Function

    ''' <summary>
    ''' Copies all rows, or only selected ones, into the send form's recipient list. Valid numbers
    ''' are added and deselected; rows whose number is empty after Beautify or is blacklisted move
    ''' to the top of the list and stay selected. Returns the error message, or an empty string.
    ''' </summary>
    Public Function AddToRecipientList(Optional ByRef AddAll As Boolean = False, Optional ByRef QuietProcessing As Boolean = False) As String
        Dim IsBlackListed As Boolean
        Dim CallNumber As String
        Dim ErrorMessage As String = ""
        AddToRecipientList = ""
        Dim Comment As String
        Dim InsertErrors, BeautifyErrors, BlackListErrors, Count, i As Integer
        Dim LV As ListViewItem
        Try
            Fax4Win.SendFaxForm().Enabled = False
            Fax4Win.SendFaxForm().Cursor = Cursors.WaitCursor
            If AddAll Then
                Count = FileList.Items.Count
            Else
                ' Only selected rows are counted here, so the progress maximum equals the number
                ' of rows the loop processes.
                Count = getFileListSelectedItemsCount()
            End If
            If Fax4Win.SendFaxForm().Visible Then
                InProcess.StartProgress(Fax4Win.SendFaxForm(), _
                                        Localized.GetLocalized("Fax4Win.SendFax.RecipientList.AddEntry.Label", VB6.Format(Count, "0"), "%2", "%3"), _
                                        Count, _
                                        Localized.GetLocalized("Fax4Win.SendFax.RecipientList.AddEntry.Caption", "%1", "%2", "%3"))
            End If
            ' Up to 150 rows run without the progress dialog; more rows hide the recipient list
            ' behind its shadow list during the run.
            If Count <= 150 Then
                InProcess.Hide()
            Else
                Fax4Win.SendFaxForm().RecipientListShaddow.Visible = True
                Fax4Win.SendFaxForm().RecipientList.Visible = False
                Fax4Win.SendFaxForm().RecipientInfo.Visible = False
            End If
            ClearLVSorting(Fax4Win.SendFaxForm().RecipientList)
            ' Clearing all recipient selections lets RecipientList_Add mark only what this run
            ' touches.
            For i = Fax4Win.SendFaxForm().RecipientList.Items.Count - 1 To 0 Step -1
                Fax4Win.SendFaxForm().RecipientList.Items(i).Selected = False
            Next i
            InsertErrors = 0
            BeautifyErrors = 0
            BlackListErrors = 0
            ' Count is reused as the running index of processed rows for the status text and
            ' cancel check.
            Count = 0
            Fax4Win.SendFaxForm().RecipientList.Visible = False
            ClearLVSorting(Fax4Win.SendFaxForm().RecipientList)
            FileList.Visible = False
            Fax4Win.SendFaxForm().SB_StatusText.BorderStyle = Border3DStyle.SunkenOuter
            For i = 0 To FileList.Items.Count - 1
                If AddAll Or FileList.Items(i).Selected Then
                    Count = Count + 1
                    If Count Mod 53 = 0 Then
                        Fax4Win.SendFaxForm().SB_StatusText.Text = Localized.GetLocalized("Fax4Win.SendFax.RecipientList.StatusAddEntry", Str(Count), "%2", "%3") & "  "
                    End If
                    CallNumber = Utilities.Beautify(FileList.Items(i).Text, False, False, False)
                    ' The blacklist is only consulted for non-empty numbers when the form's
                    ' blacklist option is checked.
                    If Len(CallNumber) > 0 And Fax4Win.SendFaxForm().UsePersonalBlackList.CheckState = CheckState.Checked Then
                        IsBlackListed = Utilities.CallNumberIsBlackListed(CallNumber)
                    Else
                        IsBlackListed = False
                    End If
                    If Len(CallNumber) > 0 And Not IsBlackListed Then
                        If FileList.Items(i).SubItems.Count > 1 Then
                            Comment = FileList.Items(i).SubItems(1).Text
                        Else
                            Comment = ""
                        End If
                        ' Both outcomes deselect the source row; a False result counts as a
                        ' duplicate.
                        If Fax4Win.SendFaxForm().RecipientList_Add(CallNumber, Comment, False) Then
                            FileList.Items(i).Selected = False
                        Else
                            FileList.Items(i).Selected = False
                            InsertErrors = InsertErrors + 1
                        End If
                    Else
                        ' Moves the rejected row to the top: inserting at 0 shifts it to i+1,
                        ' which is then removed, so the next unprocessed row is back at i+1 and
                        ' none is skipped. With rows bad1, good, bad2 the list ends as bad2, bad1,
                        ' good, the latest rejection first.
                        If i > 0 Then
                            LV = FileList.Items.Insert(0, FileList.Items(i).Text)
                            If FileList.Items(i + 1).SubItems.Count > 1 Then
                                LV.SubItems.Add(FileList.Items(i + 1).SubItems(1).Text)
                            Else
                                LV.SubItems.Add("")
                            End If
                            FileList.Items.RemoveAt(i + 1)
                        ElseIf FileList.Items(0).SubItems.Count < 2 Then
                            FileList.Items(0).SubItems.Add("")
                        End If
                        FileList.Items(0).Selected = True
                        If IsBlackListed Then
                            BlackListErrors = BlackListErrors + 1
                        Else
                            BeautifyErrors = BeautifyErrors + 1
                        End If
                        ' In quiet mode each rejected row also enters the recipient list under
                        ' call number 0001 when blacklisted or 0000 otherwise, with
                        ' "number,comment" as its comment.
                        If QuietProcessing Then
                            If IsBlackListed Then
                                CallNumber = "0001"
                            Else
                                CallNumber = "0000"
                            End If
                            Fax4Win.SendFaxForm().RecipientList_Add(CallNumber, FileList.Items(0).Text & "," & FileList.Items(0).SubItems(1).Text, False)
                        End If
                    End If
                End If
                ' Setting i past the last index leaves the loop after the current row when the
                ' user cancels.
                If InProcess.ProgressCancelled(Count) Then
                    i = FileList.Items.Count + 1
                End If
            Next i
            Fax4Win.SendFaxForm().RecipientList.Visible = True
            Fax4Win.SendFaxForm().RecipientInfo.Visible = True
            Fax4Win.SendFaxForm().RecipientListShaddow.Visible = False
            InProcess.ProgressCompleted()
            FileListMarked_TextChanged()
            ' RecipientMarked receives the duplicate count; an unchanged value calls its
            ' TextChanged handler directly so the form still refreshes.
            If Val(Fax4Win.SendFaxForm().RecipientMarked.Text) <> InsertErrors Then
                Fax4Win.SendFaxForm().RecipientMarked.Text = VB6.Format(InsertErrors, "0")
            Else
                Fax4Win.SendFaxForm().RecipientMarked_TextChanged(Nothing, New System.EventArgs())
            End If
            Fax4Win.SendFaxForm().SB_StatusText.BorderStyle = Border3DStyle.Adjust
            Fax4Win.SendFaxForm().SB_StatusText.Text = ""
            ColumnResize(FileList)
            ColumnResize(Fax4Win.SendFaxForm().RecipientList)
            Fax4Win.SendFaxForm().RecipientList.Refresh()
            FileList.Refresh()
        Finally
            Fax4Win.SendFaxForm().Enabled = True
            Fax4Win.SendFaxForm().Cursor = Cursors.Default
            Fax4Win.SendFaxForm().BringToFront()
        End Try
        ' The summary box is shown after the form is re-enabled, and also in quiet mode.
        If InsertErrors + BeautifyErrors + BlackListErrors > 0 Then
            ErrorMessage = AddNumberErrorMessage(InsertErrors, BeautifyErrors, BlackListErrors)
            MsgBox(ErrorMessage, MsgBoxStyle.Information Or MsgBoxStyle.MsgBoxSetForeground, Localized.GetLocalized("Fax4Win.SendFax.RecipientList.AddToCaption", "%1", "%2", "%3"))
        End If
        Fax4Win.SendFaxForm().Visible = True
        Fax4Win.SendFaxForm().Visible = True
        FileList.Visible = True
        AddToRecipientList = ErrorMessage
    End Function

    ''' <summary>
    ''' Picks the message builder from the current UI language: both English codes use the English
    ''' text, French and Italian their own, every other code German; any error returns an empty
    ''' string.
    ''' </summary>
    Private Function AddNumberErrorMessage(ByVal InsertErrors As Integer, ByVal BeautifyErrors As Integer, ByVal BlackListErrors As Integer) As String
        AddNumberErrorMessage = ""
        On Error GoTo RueckgabeWert
        Select Case Localized.getCurrentLangCode()
            Case Localized.LANG_EN_GB_Code
                AddNumberErrorMessage = AddNumberErrorMessage_EN(InsertErrors, BeautifyErrors, BlackListErrors)
            Case Localized.LANG_EN_US_Code
                AddNumberErrorMessage = AddNumberErrorMessage_EN(InsertErrors, BeautifyErrors, BlackListErrors)
            Case Localized.LANG_FR_Code
                AddNumberErrorMessage = AddNumberErrorMessage_FR(InsertErrors, BeautifyErrors, BlackListErrors)
            Case Localized.LANG_IT_Code
                AddNumberErrorMessage = AddNumberErrorMessage_IT(InsertErrors, BeautifyErrors, BlackListErrors)
            Case Else
                AddNumberErrorMessage = AddNumberErrorMessage_DE(InsertErrors, BeautifyErrors, BlackListErrors)
        End Select
RueckgabeWert:
    End Function

    ''' <summary>
    ''' Builds the German summary. A blacklist that blocks every number yields only a notice about
    ''' its missing or unreadable file. Otherwise it adds a duplicate section and a section for
    ''' format and blacklist rejections, with wording chosen by the counts and by whether this
    ''' control holds exactly one child control, and prefixes a heading when either section is
    ''' non-empty. It also focuses the recipient list on duplicates or clears its focused row
    ''' otherwise.
    ''' </summary>
    Private Function AddNumberErrorMessage_DE(ByVal InsertErrors As Integer, ByVal BeautifyErrors As Integer, ByVal BlackListErrors As Integer) As String
        Dim Msg As String = ""
        Dim Plural As String
        If Utilities.BlackListBlocksAllCallNumbers() Then
            Dim BlackListFile As String
            BlackListFile = Profile.PersonalBlackListFileName("")
            If Utilities.FileExists(BlackListFile) = 0 Then
                Msg = "Die Sperrlistendatei kann nicht gefunden werden."
            Else
                Msg = "Die Sperrlistendatei kann nicht korrekt eingelesen werden."
            End If
            Msg = Msg & vbLf & "Aus Sicherheitsgründen werden daher alle Faxnummern abgelehnt." & vbLf & "Bitte korrigieren Sie die Konfiguration der Sperrliste!"
        Else
            If InsertErrors > 0 Then
                If Fax4Win.SendFaxForm().RecipientList.Visible Then
                    Fax4Win.SendFaxForm().RecipientList.Focus()
                End If
                If InsertErrors = 1 Then
                    Plural = ""
                    If Me.Controls.Count = 1 Then
                        Msg = "- Die markierte Faxnummer war in der Empfänger-Liste bereits enthalten. "
                    Else
                        Msg = "- Die in der Empfänger-Liste markierte Faxnummer war bereits enthalten oder wurde mehrfach hinzugefügt. "
                    End If
                Else
                    ' Plural inserts a word into the comment sentence when more than one duplicate
                    ' was counted.
                    Plural = "jeweils "
                    Msg = "- Die" & Str(InsertErrors) & " in der Empfänger-Liste markierten Faxnummern waren bereits enthalten oder wurden mehrfach hinzugefügt. "
                End If
                Msg = Msg & vbLf & "  Der Kommentar wurde " & Plural & "beibehalten."
            Else
                Fax4Win.SendFaxForm().RecipientList.FocusedItem = Nothing
            End If
            If BeautifyErrors > 0 Or BlackListErrors > 0 Then
                If Len(Msg) > 0 Then
                    Msg = Msg & vbLf & vbLf
                End If
                ' A single rejection of either kind uses singular wording; otherwise separate
                ' branches cover format-only, blacklist-only and both.
                If BlackListErrors + BeautifyErrors = 1 Then
                    If Me.Controls.Count = 1 Then
                        Msg = Msg & "- Diese Faxnummer "
                    Else
                        Msg = Msg & "- Die in der geladenen Liste markierte Faxnummer "
                    End If
                    If BlackListErrors = 0 Then
                        Msg = Msg & "hat nicht das erforderliche Format."
                    Else
                        Msg = Msg & "ist in der Profil-Sperrliste enthalten."
                    End If
                ElseIf BlackListErrors = 0 Then
                    If BeautifyErrors = 1 Then
                        Msg = Msg & "- Die in der geladenen Liste markierte Faxnummer hat "
                    Else
                        Msg = Msg & "- Die" & Str(BeautifyErrors) & " in der geladenen Liste markierten Faxnummern haben "
                    End If
                    Msg = Msg & "nicht das erforderliche Format."
                ElseIf BeautifyErrors = 0 Then
                    If BlackListErrors = 1 Then
                        Msg = Msg & "- Die in der geladenen Liste markierte Faxnummer ist "
                    Else
                        Msg = Msg & "- Die" & Str(BlackListErrors) & " in der geladenen Liste markierten Faxnummern sind "
                    End If
                    Msg = Msg & "in der Profil-Sperrliste enthalten."
                Else
                    If BeautifyErrors = 1 Then
                        Msg = Msg & "- Eine der in der geladenen Liste markierten Faxnummern hat "
                    Else
                        Msg = Msg & "- " & VB6.Format(BeautifyErrors, "0") & " der in der geladenen Liste markierten Faxnummern haben "
                    End If
                    Msg = Msg & "nicht das erforderliche Format." & vbLf
                    If BlackListErrors = 1 Then
                        Msg = Msg & "- Eine der in der geladenen Liste markierten Faxnummern ist "
                    Else
                        Msg = Msg & "- " & VB6.Format(BlackListErrors, "0") & " der in der geladenen Liste markierten Faxnummern sind "
                    End If
                    Msg = Msg & "in der Profil-Sperrliste enthalten."
                End If
            End If
            If Len(Msg) > 0 Then
                Msg = "Nicht alle Faxnummern konnten übernommen werden." & vbLf & vbLf & "Hinweis: " & vbLf & Msg
            End If
        End If
        AddNumberErrorMessage_DE = Msg
    End Function

    ''' <summary>
    ''' French counterpart of AddNumberErrorMessage_DE with the same branch structure and side
    ''' effects on the recipient list.
    ''' </summary>
    Private Function AddNumberErrorMessage_FR(ByVal InsertErrors As Long, ByVal BeautifyErrors As Long, ByVal BlackListErrors As Long) As String
        Dim Msg As String = ""
        Dim Plural As String
        If Utilities.BlackListBlocksAllCallNumbers() Then
            Dim BlackListFile As String
            BlackListFile = Profile.PersonalBlackListFileName("")
            If Utilities.FileExists(BlackListFile) = 0 Then
                Msg = "Impossible de trouver la liste noire."
            Else
                Msg = "La liste noire ne peut pas être chargée correctement."
            End If
            Msg = Msg & vbLf & "L'envoi est refusé pour des raisons de sécurité." & vbLf & "Coorigez la configuration de la liste noire!"
        Else
            If InsertErrors > 0 Then
                If Fax4Win.SendFaxForm().RecipientList.Visible Then
                    Fax4Win.SendFaxForm().RecipientList.Focus()
                End If
                If InsertErrors = 1 Then
                    Plural = ""
                    If Me.Controls.Count = 1 Then
                        Msg = "- Le numéro marqué se trouvait déjà dans la liste des destinataires. "
                    Else
                        Msg = "- Le numéro marqué se trouvait déjà dans la liste des destinataires ou a été rajouté plusieurs fois. "
                    End If
                Else
                    Plural = "respectivement "
                    Msg = "- Les" & Str(InsertErrors) & " numéros marqués se trouvaient déjà dans la liste des destinataires ou ont été rajoutés plusieurs fois. "
                End If
                Msg = Msg & vbLf & "  Le commentaire a été " & Plural & "conservé."
            Else
                Fax4Win.SendFaxForm().RecipientList.FocusedItem = Nothing
            End If
            If BeautifyErrors > 0 Or BlackListErrors > 0 Then
                If Len(Msg) > 0 Then
                    Msg = Msg & vbLf & vbLf
                End If
                If BlackListErrors + BeautifyErrors = 1 Then
                    If Me.Controls.Count = 1 Then
                        Msg = Msg & "- Ce numéro "
                    Else
                        Msg = Msg & "- Le numéro marqué dans la liste "
                    End If
                    If BlackListErrors = 0 Then
                        Msg = Msg & "n'a pas le format requis."
                    Else
                        Msg = Msg & "fait parti de la liste noire."
                    End If
                ElseIf BlackListErrors = 0 Then
                    If BeautifyErrors = 1 Then
                        Msg = Msg & "- Le numéro marqué dans la liste "
                    Else
                        Msg = Msg & "- Les" & Str(BeautifyErrors) & " numéros marqués dans la liste n'ont "
                    End If
                    Msg = Msg & "pas le format requis."
                ElseIf BeautifyErrors = 0 Then
                    If BlackListErrors = 1 Then
                        Msg = Msg & "- Le numéro marqué dans la liste est "
                    Else
                        Msg = Msg & "- Les" & Str(BlackListErrors) & " numéros marqués dans la liste sont "
                    End If
                    Msg = Msg & "dans la liste noire."
                Else
                    If BeautifyErrors = 1 Then
                        Msg = Msg & "- Un numéro marqué dans la liste "
                    Else
                        Msg = Msg & "- " & Format(BeautifyErrors, "0") & " des numéros marqués dans la liste "
                    End If
                    Msg = Msg & "n'a pas le format requis." & vbLf
                    If BlackListErrors = 1 Then
                        Msg = Msg & "- Un numéro marqué dans la liste "
                    Else
                        Msg = Msg & "- " & Format(BlackListErrors, "0") & " dans la liste numéros marqués sont "
                    End If
                    Msg = Msg & "dans la liste noire."
                End If
            End If
            If Len(Msg) > 0 Then
                Msg = "Pas tous les numéros ont été acceptés." & vbLf & vbLf & "Indication: " & vbLf & Msg
            End If
        End If
        AddNumberErrorMessage_FR = Msg
    End Function

    ''' <summary>
    ''' English counterpart of AddNumberErrorMessage_DE with the same branch structure and side
    ''' effects on the recipient list.
    ''' </summary>
    Private Function AddNumberErrorMessage_EN(ByVal InsertErrors As Long, ByVal BeautifyErrors As Long, ByVal BlackListErrors As Long) As String
        Dim Msg As String = ""
        Dim Plural As String
        If Utilities.BlackListBlocksAllCallNumbers() Then
            Dim BlackListFile As String
            BlackListFile = Profile.PersonalBlackListFileName("")
            If Utilities.FileExists(BlackListFile) = 0 Then
                Msg = "Blacklist file not found."
            Else
                Msg = "Could not import the blacklist file correctly."
            End If
            Msg = Msg & vbLf & "For security reasons, all fax numbers are declined. Correct the blacklist configuration."
        Else
            If InsertErrors > 0 Then
                If Fax4Win.SendFaxForm().RecipientList.Visible Then
                    Fax4Win.SendFaxForm().RecipientList.Focus()
                End If
                If InsertErrors = 1 Then
                    Plural = ""
                    If Me.Controls.Count = 1 Then
                        Msg = "- The selected fax number has already been included in the recipient list."
                    Else
                        Msg = "- The fax number selected in the recipient list has already been included or was added more than once.. "
                    End If
                Else
                    Plural = "respectively "
                    Msg = "- The" & Str(InsertErrors) & " selected numbers were already in the recipient list or were added more than once. "
                End If
                Msg = Msg & vbLf & "  The comment was " & Plural & "kept."
            Else
                Fax4Win.SendFaxForm().RecipientList.FocusedItem = Nothing
            End If
            If BeautifyErrors > 0 Or BlackListErrors > 0 Then
                If Len(Msg) > 0 Then
                    Msg = Msg & vbLf & vbLf
                End If
                If BlackListErrors + BeautifyErrors = 1 Then
                    If Me.Controls.Count = 1 Then
                        Msg = Msg & "- This fax number "
                    Else
                        Msg = Msg & "- The fax number selected in the loaded list "
                    End If
                    If BlackListErrors = 0 Then
                        Msg = Msg & "is not in the required format."
                    Else
                        Msg = Msg & "is in the profile blacklist."
                    End If
                ElseIf BlackListErrors = 0 Then
                    If BeautifyErrors = 1 Then
                        Msg = Msg & "- The fax number selected in the loaded list "
                    Else
                        Msg = Msg & "- The" & Str(BeautifyErrors) & " fax numbers selected in the loaded list ar "
                    End If
                    Msg = Msg & "not in the required format."
                ElseIf BeautifyErrors = 0 Then
                    If BlackListErrors = 1 Then
                        Msg = Msg & "- The fax number selected in the loaded list is "
                    Else
                        Msg = Msg & "- The" & Str(BlackListErrors) & " fax numbers selected in the loaded list are "
                    End If
                    Msg = Msg & "in the profile blacklist."
                Else
                    If BeautifyErrors = 1 Then
                        Msg = Msg & "- One of the fax numbers selected in the loaded list is "
                    Else
                        Msg = Msg & "- " & Format(BeautifyErrors, "0") & " of the fax numbers selected in the loaded list are "
                    End If
                    Msg = Msg & "not in the required format." & vbLf
                    If BlackListErrors = 1 Then
                        Msg = Msg & "- One of the fax numbers selected in the loaded list is "
                    Else
                        Msg = Msg & "- " & Format(BlackListErrors, "0") & " of the fax numbers selected in the loaded are "
                    End If
                    Msg = Msg & "in the profile blacklist."
                End If
            End If
            If Len(Msg) > 0 Then
                Msg = "Could not transfer all fax numbers." & vbLf & vbLf & "Note: " & vbLf & Msg
            End If
        End If
        AddNumberErrorMessage_EN = Msg
    End Function

    ''' <summary>
    ''' Italian counterpart of AddNumberErrorMessage_DE with the same branch structure and side
    ''' effects on the recipient list.
    ''' </summary>
    Private Function AddNumberErrorMessage_IT(ByVal InsertErrors As Long, ByVal BeautifyErrors As Long, ByVal BlackListErrors As Long) As String
        Dim Msg As String = ""
        Dim Plural As String
        If Utilities.BlackListBlocksAllCallNumbers() Then
            Dim BlackListFile As String
            BlackListFile = Profile.PersonalBlackListFileName("")
            If Utilities.FileExists(BlackListFile) = 0 Then
                Msg = "Impossibile trovare la lista di blocco."
            Else
                Msg = "Impossibile caricare la lista di blocco."
            End If
            Msg = Msg & vbLf & "Invio rifiutato per ragioni di sicurezza." & vbLf & "Correggere la configurazione della lista di blocco."
        Else
            If InsertErrors > 0 Then
                If Fax4Win.SendFaxForm().RecipientList.Visible Then
                    Fax4Win.SendFaxForm().RecipientList.Focus()
                End If
                If InsertErrors = 1 Then
                    Plural = ""
                    If Me.Controls.Count = 1 Then
                        Msg = "- Numero fax selezionato già presente nella lista dei destinatari. "
                    Else
                        Msg = "- Numero fax selezionato già presente nella lista dei destinatari o già inserito. "
                    End If
                Else
                    Plural = "ogni volta "
                    Msg = "- I" & Str(InsertErrors) & " numeri selezionati sono già presenti sono già presenti nella lista dei destinatari o sono giàstati inseriti. "
                End If
                Msg = Msg & vbLf & "  Il commento è stato " & Plural & "conservato."
            Else
                Fax4Win.SendFaxForm().RecipientList.FocusedItem = Nothing
            End If
            If BeautifyErrors > 0 Or BlackListErrors > 0 Then
                If Len(Msg) > 0 Then
                    Msg = Msg & vbLf & vbLf
                End If
                If BlackListErrors + BeautifyErrors = 1 Then
                    If Me.Controls.Count = 1 Then
                        Msg = Msg & "- Questo numero "
                    Else
                        Msg = Msg & "- Il numero selezionato nella lista "
                    End If
                    If BlackListErrors = 0 Then
                        Msg = Msg & "non è nel formato richiesto."
                    Else
                        Msg = Msg & "è incluso nella lista di blocco del profilo."
                    End If
                ElseIf BlackListErrors = 0 Then
                    If BeautifyErrors = 1 Then
                        Msg = Msg & "- Il numero selezionato nella lista "
                    Else
                        Msg = Msg & "- I" & Str(BeautifyErrors) & " numeri selezionati nella lista non sono "
                    End If
                    Msg = Msg & "nel formato richiesto."
                ElseIf BeautifyErrors = 0 Then
                    If BlackListErrors = 1 Then
                        Msg = Msg & "- Il numero fax selezionato nella lista è "
                    Else
                        Msg = Msg & "- I" & Str(BlackListErrors) & " numeri fax selezionati nella lista sono "
                    End If
                    Msg = Msg & "nella lista di blocco."
                Else
                    If BeautifyErrors = 1 Then
                        Msg = Msg & "- Un numero fax selezionato nella lista "
                    Else
                        Msg = Msg & "- " & Format(BeautifyErrors, "0") & " i numeri selezionati nella lista "
                    End If
                    Msg = Msg & "non è nel formato richiesto." & vbLf
                    If BlackListErrors = 1 Then
                        Msg = Msg & "- Un numero selezionato nella lista "
                    Else
                        Msg = Msg & "- " & Format(BlackListErrors, "0") & " nella lista numeri selezionati sono "
                    End If
                    Msg = Msg & "è incluso nella lista di blocco del profilo."
                End If
            End If
            If Len(Msg) > 0 Then
                Msg = "Non tutti i numeri sono stati accettati." & vbLf & vbLf & "Nota: " & vbLf & Msg
            End If
        End If
        AddNumberErrorMessage_IT = Msg
    End Function

    Private Sub Menu_PopUp_AddMarkedRecipients_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_PopUp_AddMarkedRecipients.Click
        AddToRecipientList()
    End Sub

    ''' <summary>
    ''' Opens the profile dialog on its ODBC tab and reloads the list from the resulting settings
    ''' after it closes.
    ''' </summary>
    Private Sub but_ConfODBC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_ConfODBC.Click
        Fax4Win.Profiles().ShowModal("Tab_ODBC", False)
        getODBCData()
    End Sub

    ''' <summary>
    ''' Puts the localized fax-number heading on both the list and its shadow, then starts with the
    ''' Outlook folder controls hidden; errors here are skipped.
    ''' </summary>
    Private Sub SendFaxFormDistriFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        On Error Resume Next
        Dim Heading As String
        Heading = Localized.GetLocalized("Fax4Win.ColumnHeading.FaxNumber", "%1", "%2", "%3")
        _FileList_ColumnHeader_1.Text = Heading
        _FileListShaddow_ColumnHeader_1.Text = Heading
        hideOutlookFolders()
    End Sub

    Private Sub FileList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileList.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Keeps the marked count and AddOne state current as selections change.
    ''' </summary>
    Private Sub FileList_ItemSelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles FileList.ItemSelectionChanged
        FileListMarked_TextChanged()
    End Sub

    ''' <summary>
    ''' Loads the chosen folder; errors such as reading an item with no selection are swallowed by
    ''' the jump to the label.
    ''' </summary>
    Private Sub cmb_Ordner_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Ordner.SelectedIndexChanged
        On Error GoTo RueckgabeWert
        openAndReadOutlook(CStr(cmb_Ordner.Items(cmb_Ordner.SelectedIndex)))
RueckgabeWert:
    End Sub

    ''' <summary>
    ''' Shows the folder tree dialog modally, then expands all of its nodes.
    ''' </summary>
    Private Sub Folder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenTree.Click
        OutlookFolders.ShowDialog()
        OutlookFolders.tree_Ordner.ExpandAll()
    End Sub
End Class
