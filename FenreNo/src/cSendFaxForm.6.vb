' Manages the send-fax form's recipient list, the manual number and comment entry, and several
' status-bar panels. Numbers typed into CallNumber are checked as they are typed, then added
' through AddManual_Click and RecipientList_Add. Each number is kept in both RecipientList and
' rHashList under the key "K" plus the number. The drop handlers remove entries from both places.
' RecipientMarked.Text holds the count of marked rows, and RecipientMarked_TextChanged turns it
' into the info text and into the enabled state of the drop, drop-all and save commands.
' ReadProfile copies profile settings into the form, and the small TextChanged handlers refresh
' the file size, resolution and page count panels.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.IO
Partial Friend Class cSendFaxForm
    Inherits System.Windows.Forms.Form
#Region "RecipientMarked_TextChanged"
    ''' <summary>
    ''' Skipped while IsInitializing is set. With a non-empty list, drop-all and save are always
    ''' enabled, and single drop needs a count of at least one. Example: the counter reads 0 but a
    ''' row has focus, so the count becomes 1 and the text is rewritten to "1". That re-enters this
    ''' handler, and every drop command ends up enabled.
    ''' </summary>
    Public Sub RecipientMarked_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RecipientMarked.TextChanged
        Dim NumberOfMarked As Integer
        Dim CanDrop As Boolean = False
        Dim CanDropAll As Boolean = False

        If Not IsInitializing Then
            If RecipientList.Items.Count > 0 Then
                CanDropAll = True
                ' Val returns 0 for empty or non-numeric text, so a blank counter counts as
                ' nothing marked.
                NumberOfMarked = Val(RecipientMarked.Text)
                If NumberOfMarked = 0 And RecipientList.FocusedItem IsNot Nothing Then
                    'Focused Item can be dropped ready
                    NumberOfMarked = 1
                    ' Setting the text raises this handler again with 1; the outer call then
                    ' finishes with the same values, so the result is the same.
                    RecipientMarked.Text = CStr(NumberOfMarked)
                End If
                ' Every branch stores the count text; only the zero case leaves CanDrop False.
                Select Case NumberOfMarked
                    Case 0
                        RecipientInfo.Text = CStr(NumberOfMarked)
                    Case 1
                        RecipientInfo.Text = CStr(NumberOfMarked)
                        CanDrop = True
                    Case Else
                        RecipientInfo.Text = CStr(NumberOfMarked)
                        CanDrop = True
                End Select
                ' The marked count and the list size fill the first two placeholders; for example,
                ' 2 marked out of 5 rows gives "2" and "5".
                RecipientInfo.Text = Localized.GetLocalized("Fax4Win.SendFax.RecipientsList.Marked", (RecipientInfo.Text), VB6.Format(RecipientList.Items.Count, "0"), "%3")
            Else
                ' With an empty list both flags stay False, so every drop and save command below
                ' is disabled.
                RecipientInfo.Text = Localized.GetLocalized("Fax4Win.SendFax.RecipientsList.Empty", "%1", "%2", "%3")
            End If
            ' Each command exists as a button, a toolbar item and a menu entry, and all three are
            ' kept in step.
            DropRecipient.Enabled = CanDrop
            TB_DropRecipient.Enabled = CanDrop
            Menu_DropRecipient.Enabled = CanDrop
            'SaveDistribution
            SaveRecipientList.Enabled = CanDropAll
            TB_SaveDistribution.Enabled = CanDropAll
            Menu_SaveDistribution.Enabled = CanDropAll
            'DropAll
            DropAllRecipients.Enabled = CanDropAll
            TB_DropAllRecipients.Enabled = CanDropAll
            Menu_DropAllRecipients.Enabled = CanDropAll
        End If
    End Sub
#End Region
#Region "Menu_ToolbarStyle_Click"
    ''' <summary>
    ''' When the FaxView setting reads False, each non-empty toolbar caption is stored in the item's
    ''' Tag and then cleared. Otherwise captions are copied back from Tag. Keeping the caption in
    ''' Tag is what lets a later toggle restore it, so these items' Tag must hold nothing else.
    ''' </summary>
    Public Sub Menu_ToolbarStyle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_ToolbarStyle.Click
        Dim ButtonCount As Integer
        'Originaly with texts, now without texts
        If Not FaxView().Menu_ToolbarStyle_GetValue Then
            For ButtonCount = Toolbar.Items.Count - 1 To 0 Step -1
                If VB.Len(Toolbar.Items(ButtonCount).Text) > 0 Then
                    Toolbar.Items(ButtonCount).Tag = Toolbar.Items(ButtonCount).Text
                    Toolbar.Items(ButtonCount).Text = ""
                End If
            Next ButtonCount
        Else
            For ButtonCount = Toolbar.Items.Count - 1 To 0 Step -1
                ' Items whose Tag never received a caption keep their current text.
                If VB.Len(Toolbar.Items(ButtonCount).Tag) > 0 Then
                    Toolbar.Items(ButtonCount).Text = Toolbar.Items(ButtonCount).Tag
                End If
            Next ButtonCount
        End If
        Toolbar.Refresh()
        ' Button widths change with their captions, so the form layout is recomputed.
        SendFaxForm_Resize(Me, New System.EventArgs())
    End Sub
#End Region
#Region "Menu_DropRecipient_Click"
    ''' <summary>
    ''' Removes every selected row from RecipientList and its key from rHashList. The loop walks
    ''' backwards so that RemoveAt does not shift rows that are still to be visited. The marked
    ''' counter limits the work: once as many rows as were counted have been removed, the loop stops
    ''' early.
    ''' </summary>
    Public Sub Menu_DropRecipient_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_DropRecipient.Click
        Dim Pos As Integer
        Dim NumberOfMarked As Integer
        ' Clears the first slot of both arrays, so they no longer refer to rows that may be
        ' removed below.
        ListViewFocus(1) = Nothing
        ListViewStart(1) = Nothing
        GC.Collect()

        NumberOfMarked = Val(RecipientMarked.Text)

        'Begin loop at the end of itmes container!
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        For Pos = RecipientList.Items.Count - 1 To 0 Step -1
            If RecipientList.Items.Item(Pos).Selected Then
                ' The row Name is the "K"+number key that RecipientList_Add sets; rows added under
                ' "0000" were given no Name.
                rHashList.Remove(RecipientList.Items.Item(Pos).Name)
                RecipientList.Items.RemoveAt(Pos)
                NumberOfMarked = NumberOfMarked - 1
                ' Example: with 3 marked, the third removal brings the counter to 0. Pos is set to
                ' 0, Next steps it to -1, and the loop ends without scanning the rows before it.
                If NumberOfMarked < 1 Then
                    'All marked items processed!
                    Pos = 0
                End If
            End If
        Next
        If RecipientList.FocusedItem IsNot Nothing Then
            RecipientList.FocusedItem = Nothing
        End If
        'Changing RecipientMaked.Text to 0  does not call RecipientMaked_TextChanged
        If RecipientMarked.Text <> "0" Then
            RecipientMarked.Text = CStr(0)
        Else
            RecipientMarked_TextChanged(RecipientMarked, New System.EventArgs())
        End If
        ' Column widths are refitted after the list has shrunk.
        Fax4WinUtils.ColumnResize(RecipientList)
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' The popup menu, the button and the toolbar all share this drop routine.
    ''' </summary>
    Public Sub Menu_PopUp_DropRecipient_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_PopUp_DropRecipient.Click
        Menu_DropRecipient_Click(Menu_DropRecipient, New System.EventArgs())
    End Sub

    Private Sub DropRecipient_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles DropRecipient.Click
        Menu_DropRecipient_Click(Menu_DropRecipient, New System.EventArgs())
    End Sub

#End Region
#Region "Menu_DropAllRecipients_Click"
    ''' <summary>
    ''' Clears the list and rHashList together, so the duplicate check in RecipientList_Add starts
    ''' from an empty set.
    ''' </summary>
    Public Sub Menu_DropAllRecipients_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_DropAllRecipients.Click
        ListViewFocus(1) = Nothing
        ListViewStart(1) = Nothing

        RecipientList.Items.Clear()
        rHashList.Clear()

        'Changing RecipientMaked.Text to 0  does not call RecipientMaked_TextChanged
        If RecipientMarked.Text = "0" Then
            RecipientMarked_TextChanged(RecipientMarked, New System.EventArgs())
        Else
            RecipientMarked.Text = CStr(0)
        End If
        Fax4WinUtils.ColumnResize(RecipientList)
    End Sub

    Private Sub DropAllRecipients_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles DropAllRecipients.Click
        Menu_DropAllRecipients_Click(Menu_DropAllRecipients, New System.EventArgs())
        ' After the button form of the command, focus goes back to number entry.
        CallNumber.Focus()
    End Sub
#End Region
#Region "RecipientList_Add"
    ''' <summary>
    ''' Returns True when a new row was added and False when the number was already listed. A
    ''' non-numeric CallNumber is moved into the comment and stored under "0000", which skips the
    ''' duplicate check, so such rows can repeat. Example: "Office" with comment "Main" becomes
    ''' number "0000" with comment "Office, Main". A repeated numeric number jumps to L1, where the
    ''' existing row is moved near the top.
    ''' </summary>
    Public Function RecipientList_Add(ByVal CallNumber As String, ByVal Comment As String, Optional ByRef KeepEmptyComment As Boolean = False) As Boolean
        On Error GoTo L1
        Dim Pos As Integer
        Dim NewItem As ListViewItem
        Dim NewText As String
        Dim oldItem As ListViewItem

        If Comment Is Nothing Then
            Comment = ""
        End If
        If Not IsNumeric(CallNumber) Then
            If Comment = "" Then
                Comment = CallNumber
            Else
                Comment = CallNumber & ", " & Comment
            End If
            CallNumber = "0000"
        End If

        'Lf replaced by a blank
        Comment = Replace(Comment, vbLf, " ")

        If CallNumber = "0000" Then
            NewItem = RecipientList.Items.Add(CallNumber)
        Else
            NewText = "K" & CallNumber
            If Not rHashList.ContainsKey(NewText) Then
                ' The row's Name is "K"+number and its text is the number; rHashList stores the
                ' row index as it was when the row was added.
                NewItem = RecipientList.Items.Add(NewText, CallNumber, "")
                rHashList.Add(NewText, NewItem.Index)
            Else
                ' The duplicate case reuses the error-handler label as a jump target; a runtime
                ' error in the steps above also lands there.
                GoTo L1
            End If
        End If
        NewItem.ToolTipText = Localized.GetLocalized("Fax4Win.SendFax.RecipientsList.ClickToEdit", "%1", "%2", "%3")
        NewItem.Selected = False
        NewItem.SubItems.Add(Trim(Comment))
        ' Any change made to the list by hand unticks UseDistributionFileNameOnly.
        UseDistributionFileNameOnly.CheckState = System.Windows.Forms.CheckState.Unchecked
        RecipientList_Add = True
        ' When the front page is shown and has no receiver fax yet, it takes its recipient from
        ' the first row of the list (not necessarily the new one): the row text becomes the
        ' company and the comment becomes the name.
        If FrontPageCtrl.Visible Then
            If VB.Len(FrontPageCtrl.GetReceiverFax()) = 0 Then
                With RecipientList.Items.Item(0)
                    FrontPageCtrl.SetRecipient(Company:=(.Text), Name_Renamed:=.SubItems(1).Text, FaxNumber:="", PhoneNumber:="")
                End With
            End If
        End If
        Exit Function
L1:
        ' Errors are ignored from here on, so this path always reaches the False result at the
        ' end.
        On Error Resume Next
        'it got a new comment
        Pos = RecipientList.Items.Item(NewText).Index
        ' A duplicate fills in a comment only when the existing row has none and the caller did
        ' not set KeepEmptyComment.
        If Not KeepEmptyComment Then
            If Len(RecipientList.Items.Item(Pos).SubItems(1).Text) = 0 Then
                RecipientList.Items.Item(Pos).SubItems(1).Text = Trim(Comment)
            End If
        End If
        ' The existing row is replaced by a copy holding only its text and comment. The copy is
        ' inserted at index 1 and selected, the old row is removed, and the copy then gets the key
        ' back so later lookups by NewText still find it. Example: a duplicate at index 4 ends up
        ' at index 1; one at index 0 ends up back at index 0 once the original is removed.
        oldItem = RecipientList.Items.Item(NewText)
        NewItem = New ListViewItem
        With oldItem
            NewItem.Text = .Text
            NewItem.SubItems.Add(.SubItems.Item(1).Text)
        End With
        RecipientList.Items.Insert(1, NewItem)
        NewItem.Selected = True
        RecipientList.Items.Remove(oldItem)
        NewItem.Name = NewText
        RecipientList_Add = False
    End Function
#End Region
#Region "AddManual_Click"
    ''' <summary>
    ''' The typed number is normalized by Beautify and rejected if the result is empty. When
    ''' enabled, the personal black list is checked. All selections are cleared first, so after the
    ''' add only a re-found duplicate is selected. On success both inputs are cleared and Add is
    ''' disabled. On a duplicate, the list gets focus and a message is shown.
    ''' </summary>
    Private Sub AddManual_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles AddManual.Click
        Dim Pos As Integer
        Dim AsciiCh As String
        Dim Test1 As Boolean
        Dim Test2 As Boolean

        AsciiCh = CallNumber.Text
        Test1 = False
        Test2 = False
        AsciiCh = Beautify(AsciiCh, Test1, Test2, False)

        ' An empty result from Beautify is reported as an invalid format.
        If Len(AsciiCh) < 1 Then
            MsgBox(Localized.GetLocalized("Fax4Win.SendFax.FaxNumberInvalid.Msg_Format", "%1", "%2", "%3"), VB.MsgBoxStyle.Exclamation + VB.MsgBoxStyle.OkOnly + VB.MsgBoxStyle.MsgBoxSetForeground, Localized.GetLocalized("Fax4Win.SendFax.FaxNumberInvalid.Caption_Add", "%1", "%2", "%3"))
        Else
            ' Only the personal black list is checked here; blanking AsciiCh skips the add below.
            If UsePersonalBlackList.CheckState = System.Windows.Forms.CheckState.Checked Then
                If CallNumberIsBlackListed(AsciiCh) Then
                    MsgBox(Localized.GetLocalized("Fax4Win.SendFax.FaxNumberInvalid.Msg_Blacklisted", "%1", "%2", "%3"), VB.MsgBoxStyle.Exclamation + VB.MsgBoxStyle.OkOnly + VB.MsgBoxStyle.MsgBoxSetForeground, Localized.GetLocalized("Fax4Win.SendFax.FaxNumberInvalid.Caption_Add", "%1", "%2", "%3"))
                    AsciiCh = ""
                End If
            End If
            If Len(AsciiCh) > 0 Then

                For Pos = 0 To RecipientList.Items.Count - 1
                    RecipientList.Items.Item(Pos).Selected = False
                Next Pos

                If RecipientList_Add(AsciiCh, CallNumberComment.Text) Then
                    CallNumberComment.Text = ""
                    CallNumber.Text = ""
                    AddManual.Enabled = False
                    On Error Resume Next 'CallNumber can be focused by a low level mechanism
                    CallNumber.Focus()
                Else
                    RecipientList.Focus()
                    MsgBox(Localized.GetLocalized("Fax4Win.SendFax.FaxNumberInvalid.Msg_Duplicate", "%1", "%2", "%3"), VB.MsgBoxStyle.Information + VB.MsgBoxStyle.OkOnly + VB.MsgBoxStyle.MsgBoxSetForeground, Localized.GetLocalized("Fax4Win.SendFax.FaxNumberInvalid.Caption_Add", "%1", "%2", "%3"))
                End If
                ' The counter text may not change here, so the handler is called directly to
                ' refresh the command states.
                RecipientMarked_TextChanged(RecipientMarked, New System.EventArgs())
                Fax4WinUtils.ColumnResize(RecipientList)
            End If
        End If
        ' This runs on every path; the error trap keeps a failed focus call from raising an error.
        On Error Resume Next 'CallNumber can be focused by a low level mechanism
        CallNumber.Focus()
    End Sub

#End Region
#Region "CallNumber_Leave"
    ''' <summary>
    ''' Re-runs the number checks when focus leaves the box, unless it moved to the cancel button,
    ''' so cancelling does not bring up the area-code warning.
    ''' </summary>
    Private Sub CallNumber_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CallNumber.Leave
        On Error Resume Next 'CancelButton is not a C... (but ActiveControl are)
        If Me.ActiveControl IsNot CancelButton_Renamed Then
            CallNumber_TextChanged(CallNumber, New System.EventArgs())
        End If
    End Sub

#End Region
#Region "CallNumber_TextChanged"
    ''' <summary>
    ''' A leading "+" is rewritten to "00". This changes the text and raises this handler again with
    ''' the new value. When the country code is not 1 and the area code is not in use, a number that
    ''' does not start with 0 brings a warning while the form is visible. Add is enabled from 7
    ''' characters, or from 3 when the area code is used. Example: "+49301234" becomes "0049301234",
    ''' which has 10 characters and enables Add.
    ''' </summary>
    Private Sub CallNumber_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CallNumber.TextChanged
        Dim Msg As String
        Dim MinLen As Short
        If Not IsInitializing Then
            If VB.Left(CallNumber.Text, 1) = "+" Then
                CallNumber.Text = "00" & VB.Right(CallNumber.Text, Len(CallNumber.Text) - 1)
            Else
                ' And evaluates every operand, and Integer.Parse needs CountryCode to return an
                ' integer string.
                If Integer.Parse(Profile.CountryCode()) <> 1 And Profile.UseAreaCode = 0 And Len(CallNumber.Text) > 0 And VB.Left(CallNumber.Text, 1) <> "0" Then
                    If Me.Visible Then
                        Msg = Localized.GetLocalized("Fax4Win.SendFax.FaxNumberInvalid.AreaCodeMissing.Msg", "%1", "%2", "%3")
                        MsgBox(Msg, VB.MsgBoxStyle.Exclamation + VB.MsgBoxStyle.OkOnly + VB.MsgBoxStyle.MsgBoxSetForeground, Localized.GetLocalized("Fax4Win.SendFax.FaxNumberInvalid.AreaCodeMissing.Caption", "%1", "%2", "%3"))
                        CallNumber.Focus()
                    End If
                End If
            End If
            MinLen = 7
            If Profile.UseAreaCode <> 0 Then
                MinLen = 3
            End If
            If Len(CallNumber.Text) >= MinLen Then
                AddManual.Enabled = True
            Else
                AddManual.Enabled = False
            End If
        End If
    End Sub

#End Region
#Region "CallNumberII_TextChanged"
    ''' <summary>
    ''' Copies CallNumberII into CallNumber, which runs that box's checks; any error simply ends the
    ''' handler.
    ''' </summary>
    Private Sub CallNumberII_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CallNumberII.TextChanged
        On Error GoTo L0
        CallNumber.Text = CallNumberII.Text
L0:
    End Sub

#End Region
#Region "CallNumber_KeyDown"
    Private Sub CallNumber_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles CallNumber.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        ' Modifier flags sit in the bits above 16 of KeyData, and integer division by &H10000
        ' moves them down, so Ctrl alone compares equal to Keys.Control \ &H10000.
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        If KeyCode = System.Windows.Forms.Keys.C And Shift = System.Windows.Forms.Keys.Control \ &H10000 Then
            If Len(CallNumber.SelectedText) > 0 Then My.Computer.Clipboard.SetText(CallNumber.SelectedText)
            Shift = 0
        End If
    End Sub

#End Region
#Region "CallNumber_KeyPress"
    ''' <summary>
    ''' Filters keystrokes in the number box: Escape cancels the form, and Ctrl+V and Ctrl+C pass
    ''' through. Enter moves focus to Send when the box is empty, or to the comment otherwise. Apart
    ''' from these, only digits and backspace are accepted. A swallowed key is marked by setting
    ''' KeyAscii to 0.
    ''' </summary>
    Private Sub CallNumber_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles CallNumber.KeyPress
        Dim Msg As String
        Dim MinLen As Short

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = System.Windows.Forms.Keys.Escape Then
            CancelButton_Renamed_Click(CancelButton_Renamed, New System.EventArgs())
        Else
            ' Codes 22 and 3 are the control characters that Ctrl+V and Ctrl+C produce.
            If KeyAscii <> 22 AndAlso KeyAscii <> 3 Then
                If KeyAscii = System.Windows.Forms.Keys.Enter Then
                    KeyAscii = 0
                    If Len(CallNumber.Text) = 0 Then
                        SendFaxButton.Focus()
                    Else
                        CallNumberComment.Focus()
                    End If
                Else
                    ' When the country code is not 1 and the area code is unused, the first
                    ' character must be "+" or "0"; anything else brings a warning and the key is
                    ' dropped.
                    If Integer.Parse(Profile.CountryCode()) <> 1 And Profile.UseAreaCode() = 0 And CallNumber.SelectionStart = 0 And KeyAscii <> Asc("+") And KeyAscii <> Asc("0") Then
                        Msg = Localized.GetLocalized("Fax4Win.SendFax.FaxNumberInvalid.AreaCodeMissing.Msg", "%1", "%2", "%3")
                        MsgBox(Msg, VB.MsgBoxStyle.Exclamation + VB.MsgBoxStyle.OkOnly + VB.MsgBoxStyle.MsgBoxSetForeground, Localized.GetLocalized("Fax4Win.SendFax.FaxNumberInvalid.AreaCodeMissing.Caption", "%1", "%2", "%3"))
                        KeyAscii = 0
                    ElseIf Not (KeyAscii = 8) And (KeyAscii < 48 Or KeyAscii > 57) Then
                        If KeyAscii = Asc("+") And CallNumber.SelectionStart = 0 Then
                            ' A "+" at the start inserts "00" and puts the caret after it; the "+"
                            ' itself is discarded.
                            CallNumber.Text = "00" & CallNumber.Text
                            CallNumber.SelectionStart = 2
                            KeyAscii = 0
                        Else
                            KeyAscii = 0
                        End If
                    End If
                    ' This length is measured before the current key is applied, so it lags one
                    ' character; CallNumber_TextChanged sets Add again after the text changes.
                    MinLen = 7
                    If Profile.UseAreaCode <> 0 Then
                        MinLen = 3
                    End If
                    If Len(CallNumber.Text) >= MinLen Then
                        AddManual.Enabled = True
                    Else
                        AddManual.Enabled = False
                    End If
                End If
            End If
        End If
        ' Chr(0) together with Handled = True drops the key.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

#End Region
#Region "CallNumberComment_KeyPress"
    ''' <summary>
    ''' Enter in the comment box moves focus to Add when Add is enabled, so a second Enter presses
    ''' it. Otherwise AddManual_Click runs directly and checks the number itself.
    ''' </summary>
    Private Sub CallNumberComment_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles CallNumberComment.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = System.Windows.Forms.Keys.Enter Then
            KeyAscii = 0
            If AddManual.Enabled Then
                AddManual.Focus()
            Else
                AddManual_Click(AddManual, New System.EventArgs())
            End If
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

#End Region
#Region "CallNumberCommentII_TextChanged"
    ''' <summary>
    ''' Copies CallNumberCommentII into the comment box and forces OnHold on. It adds the entry when
    ''' AddManual is the active control, then runs the job-finished action. If there is no active
    ''' form, the resulting error jumps to L0 and skips the remaining steps.
    ''' </summary>
    Private Sub CallNumberCommentII_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CallNumberCommentII.TextChanged
        On Error GoTo L0
        CallNumberComment.Text = CallNumberCommentII.Text
        OnHold.CheckState = System.Windows.Forms.CheckState.Checked
        If System.Windows.Forms.Form.ActiveForm.ActiveControl Is AddManual Then
            'Enter (which is actedas an Add_Click to add a new number) in CallNumberCommentII_TextChanged simulates a KeyPress Event Sender = Approved.. 
            AddManual_Click(AddManual, New System.EventArgs())
        End If
        'Exit through CommentII Problem
        Menu_JobFinished_Click(Menu_JobFinished, New System.EventArgs())
L0:
    End Sub

#End Region
#Region "ReadProfile"
    'This procedure is called before this module is initialized (loaded). 
    'We need to read Profile information here!! You will find it at many other places too!

    Public Sub ReadProfile(Optional ByRef ExcludeFavourite As Boolean = False)
        Dim AllItems As Utilities.StringArray
        Dim NewProfile As Boolean
        Dim fileIndex As Integer
        Dim rFax As String
        Dim rName As String


        ' The status bar shows the current profile name; the trailing spaces pad the panel.
        SB_ProfileName.Text = Localized.GetLocalized("Fax4Win.FaxView.StatusBar.CurrProfile", Profile.CurrProfileName(), "%2", "%3") & "  "

        'Begin of New Profile handling
        rFax = ""
        rName = ""
        ' The favourite distribution list is loaded only when not excluded and while neither the
        ' Profiles nor the Options window is visible. With the front page on, entries from index 1
        ' onward go into the front page's receiver list until FileListGet returns False.
        If Not ExcludeFavourite And Not Profiles().Visible And Not Options().Visible Then
            DistriFromFile.LoadFileName(Profile.FavouriteDistriList())

            If UseFrontPage.CheckState = System.Windows.Forms.CheckState.Checked Then
                fileIndex = 1
                FrontPageCtrl.ReceiverFax_ClearList()
                Do While DistriFromFile.FileListGet(fileIndex, rFax, rName)
                    FrontPageCtrl.ReceiverFax_Add(rFax, rName)
                    fileIndex += 1
                Loop
            End If
        End If
        'End of New Profile handling

        TabSheetSrcNumbers_SelectedIndexChanged(Nothing, Nothing)

        ' The profile's integer values map directly onto CheckState values through CType.
        UseBlackList.CheckState = CType(Profile.UseBlackList(), System.Windows.Forms.CheckState)
        UsePersonalBlackList.CheckState = CType(Profile.UsePersonalBlackList(), System.Windows.Forms.CheckState)
        updateBlackListPictureAndMenu()

        ' The toolbar black-list button is shown only when its hidden flag is 0.
        TB_GotoBlackList.Visible = Profile.BlackListInToolbarHidden() = 0 'cmdGoPBlacklist


        ' The billing code is shown when it is not hidden and billing codes are in use; resize
        ' runs only when the visibility is about to change.
        NewProfile = Profile.BillingCodeHidden() = 0 And Profile.UseBillingCode() = 1
        If BillingCode.Visible <> NewProfile Then
            SendFaxForm_Resize(Me, New System.EventArgs())
        End If
        BillingCode.Visible = NewProfile
        Label6.Visible = NewProfile
        If NewProfile = True Then
            Dim BillCodeBackup As String

            ' The current text is saved so that refilling the history does not lose it. Empty
            ' history entries are skipped, and the error trap covers an array whose bounds cannot
            ' be read.
            BillCodeBackup = BillingCode.Text
            BillingCode.Items.Clear()
            AllItems = Profile.BillingCodeHistory("")
            On Error Resume Next 'If there is no entry we do nothing...
            For fileIndex = LBound(AllItems.Values, 1) To UBound(AllItems.Values, 1)
                If VB.Len(AllItems.Values(fileIndex)) > 0 Then
                    BillingCode.Items.Add((AllItems.Values(fileIndex)))
                End If
            Next fileIndex
            setBillingCodeText(BillCodeBackup)
        End If
        ' Falls back to the default billing code when the billing tab is hidden or the field is
        ' empty; when the tab is hidden, this replaces any restored text.
        If Profile.BillingTabHidden() = 1 Or VB.Len(BillingCode.Text) = 0 Then
            setBillingCodeText((Profile.DefaultBillingCode()))
        End If
        FrontPageCtrl.SetFrontPageFileName(Profile.FrontPageFileName())
        FrontPageCtrl.FillOverlayComboBox()


        ' Menu items are hidden when their profile flag equals 1.
        Menu_Update.Visible = Not (Profile.UpdateHiddenInMenu() = 1)

        Menu_Show_Settings.Visible = Not (Profile.OptionsHiddenInMenu() = 1)

    End Sub

#End Region
#Region "TiffFileName_TextChanged"
    'The new event handler to calculate filesize of *.vfy Image if the file changes. This
    'must be running in class that include the InputBox
    Private Sub TiffFileName_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles TiffFileName.TextChanged
        Dim FmtStr As String
        Dim size As Double 'Long
        Dim FiLen As Integer 'Long

        On Error GoTo L0
        Dim Index As Short = TiffFileName.GetIndex(eventSender)
        ' The size is always read from element 0, whichever element raised the event; a failed
        ' read jumps to L0 and leaves the panel as it was.
        FiLen = FileSize(TiffFileName(0).Text)

        size = FiLen
        ' Decimal places shrink as the size grows: none from 100 KB, one from 10 KB, two below
        ' that. Example: 20480 bytes gives "20.0" and 1536 bytes gives "1.50".
        If size >= 102400.0# Then
            FmtStr = "F0"
        ElseIf size >= 10240.0# Then
            FmtStr = "F1"
        ElseIf size > 0 Then
            FmtStr = "F2"
        Else
            SB_FileSize.Visible = False
            FmtStr = "F"
        End If
        size = size / 1024.0#
        SB_FileSize.Text = Localized.GetLocalized("Fax4Win.SendFax.StatusBar.FileSize", size.ToString(FmtStr), "%2", "%3") & "  "
        ' The panel is hidden when the file is empty or has no size.
        SB_FileSize.Visible = size > 0
L0:
    End Sub
#End Region
#Region "Toolbar_ButtonClick"
    ''' <summary>
    ''' Dispatches toolbar items by name to the matching menu handlers, so the toolbar and the menu
    ''' share one code path.
    ''' </summary>
    Private Sub Toolbar_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TB_ShowArchive.Click, TBB_02_Splitter1.Click, TB_ShowImage.Click, TB_SaveImage.Click, TB_AttachImage.Click, TBB_06_Splitter2.Click, TB_LoadDistribution.Click, TBB_08_Splitter3.Click, TB_SaveDistribution.Click, TB_DropRecipient.Click, TB_DropAllRecipients.Click, TBB_12_Splitter4.Click, TB_GotoBlackList.Click
        ' Splitters, Save Image and Attach Image have no case here; the resources hide those two.
        Select Case DirectCast(eventSender, System.Windows.Forms.ToolStripItem).Name
            Case "TB_ShowArchive"
                Menu_ShowArchive_Click(Menu_ShowArchive, New System.EventArgs())
            Case "TB_ShowImage"
                Menu_ShowImage_Click(Menu_ShowImage, New System.EventArgs())
            Case "TB_LoadDistribution"
                Menu_LoadDistribution_Click(Menu_LoadDistribution, New System.EventArgs())
            Case "TB_SaveDistribution"
                Menu_SaveDistribution_Click(Menu_SaveDistribution, New System.EventArgs())
            Case "TB_DropRecipient"
                Menu_DropRecipient_Click(Menu_DropRecipient, New System.EventArgs())
            Case "TB_DropAllRecipients"
                Menu_DropAllRecipients_Click(Menu_DropAllRecipients, New System.EventArgs())
            Case "TB_GotoBlackList"
                Menu_Goto_PBlacklist_Click(Menu_Goto_PBlacklist, New System.EventArgs())

        End Select
    End Sub
    Private Sub UsePersonalBlackList_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles UsePersonalBlackList.CheckStateChanged
        ' value of checked property has been changed...
        On Error Resume Next
        updateBlackListPictureAndMenu()
    End Sub
    Private Sub UseBlackList_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles UseBlackList.CheckStateChanged
        ' value of checked property has been changed...
        On Error Resume Next
        updateBlackListPictureAndMenu()
    End Sub
    ''' <summary>
    ''' The status-bar picture index is the general check state plus twice the personal one.
    ''' Example: general checked (1) and personal unchecked (0) gives 1, and both checked gives 3.
    ''' Any error ends the routine.
    ''' </summary>
    Public Sub updateBlackListPictureAndMenu()
        On Error GoTo L0
        Menu_PopUp_UsePBlacklist.Checked = UsePersonalBlackList.CheckState = System.Windows.Forms.CheckState.Checked
        Menu_PopUp_UseBlacklist.Checked = UseBlackList.CheckState = System.Windows.Forms.CheckState.Checked
        SB_BlackList.Image = PictureBlacklist.Item(CInt(UseBlackList.CheckState) + CInt(UsePersonalBlackList.CheckState) * 2).Image
        SB_BlackList.ToolTipText = ToolTip1.GetToolTip(PictureBlacklist(CInt(UseBlackList.CheckState) + CInt(UsePersonalBlackList.CheckState) * 2))
L0:
    End Sub

#End Region
#Region "Resolution_TextChanged"
    ''' <summary>
    ''' Menu item 0 is checked for high resolution and item 1 for low; any other text leaves the
    ''' menu and the status bar unchanged.
    ''' </summary>
    Private Sub Resolution_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Resolution.TextChanged
        On Error GoTo L0
        If Resolution.Text = ResolutionHighString Then
            Menu_PopUp_Resolution_Change2Low.Item(0).Checked = True
            Menu_PopUp_Resolution_Change2Low.Item(1).Checked = False
            SB_Resolution.Text = Localized.GetLocalized("Fax4Win.SendFax.StatusBar.Resolution", ResolutionHighString, "%2", "%3") & "  "
        ElseIf Resolution.Text = ResolutionLowString Then
            Menu_PopUp_Resolution_Change2Low.Item(0).Checked = False
            Menu_PopUp_Resolution_Change2Low.Item(1).Checked = True
            SB_Resolution.Text = Localized.GetLocalized("Fax4Win.SendFax.StatusBar.Resolution", ResolutionLowString, "%2", "%3") & "  "
        End If
L0:

    End Sub
#End Region
#Region "PageCount_TextChanged"
    ''' <summary>
    ''' With the front page on, the count gains one for the cover page, so "3" is shown as 4; Val
    ''' turns non-numeric text into 0, which is shown as 1.
    ''' </summary>
    Private Sub PageCount_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles PageCount.TextChanged
        On Error GoTo L0
        Dim pagesText As String
        If UseFrontPage.CheckState = System.Windows.Forms.CheckState.Checked Then
            pagesText = VB6.Format(Val(PageCount.Text) + 1, "0")
        Else
            pagesText = PageCount.Text
        End If
        SB_PageCount.Text = Localized.GetLocalized("Fax4Win.SendFax.StatusBar.PageCount", pagesText, "%2", "%3") & "  "
L0:
    End Sub
#End Region
End Class
