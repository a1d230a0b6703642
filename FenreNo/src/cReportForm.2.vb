' Lays out and drives a window that shows one job's report list, the menus and toolbar that act on
' it, and its keyboard and mouse selection. Load positions the form and clears
' ReportFormPaintPrepared. The first Resize after that runs Form_PrepairPaint, which records the
' original width, clears the list and starts RefreshTimer. Each later Resize restacks the frames
' and pushes the success counts back to Report. While the form is visible, the timer refreshes the
' report for the job in JobId. Closing stops the timer, removes the job's window tag and stores
' the geometry.
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class cReportForm
    Inherits System.Windows.Forms.Form

	Public WithEvents RF_CH_RetarusFaxId As System.Windows.Forms.ColumnHeader

	''' <summary>
	''' In the normal window state, stacks JobFrame under the toolbar and ReportFrame under
	''' JobFrame, and sizes the form from JobFrame's width. It then calls the Resize handler
	''' directly so that the heights, widths and success counts are laid out again. That layout sets
	''' JobFrame.Top once more, with a 50-twip gap instead of 20.
	''' </summary>
	Private Sub ReportForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        If Not IsInitializing Then
            If Not (Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Or Me.WindowState = System.Windows.Forms.FormWindowState.Maximized) Then
                JobFrame.Top = Toolbar.Top + Toolbar.Height + VB6.TwipsToPixelsY(20)
                JobFrame.Left = VB6.TwipsToPixelsX(50)
                Me.Width = JobFrame.Left + JobFrame.Width + VB6.TwipsToPixelsX(150)
                ReportFrame.Left = JobFrame.Left
                ReportFrame.Top = JobFrame.Top + JobFrame.Height
                ReportForm_Resize(Me, New System.EventArgs())
            End If
        End If
	End Sub

	Private Sub ReportForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		' Modifier bits sit above the 16-bit key code, so integer division by &H10000 leaves 1, 2
		' or 4 for Shift, Ctrl or Alt, matching the VB6 ShiftConstants. For example, Ctrl+F4 gives
		' &H20073 \ &H10000 = 2 = CtrlMask.
		Dim Shift As Short = eventArgs.KeyData \ &H10000
		Select Case KeyCode
			Case System.Windows.Forms.Keys.F4
                If Shift = VB6.ShiftConstants.CtrlMask Then
                    Me.Close()
                ElseIf Shift = VB6.ShiftConstants.AltMask Then
                    ' Alt+F4 is not handled here; the key code and modifier bits are recombined
                    ' into the original KeyData and passed to the FaxView form's own key handler.
                    Call Fax4Win.FaxView().FaxView_KeyDown(Nothing, New System.Windows.Forms.KeyEventArgs(KeyCode Or (Shift * &H10000)))
                End If
                KeyCode = 0
        End Select
    End Sub

	Private Sub ReportForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Fax4Win.ReportFormLoaded = True
        Report.ReportFormInPreparation = False
        ' A profile value of 1 hides the menu entry; any other value leaves it visible.
        Menu_Show_Profiles.Visible = Profile.ProfilesHiddenInMenu("") <> 1
        Menu_Goto_BlackList.Visible = Profile.BlackListHiddenInMenu("") <> 1
        MenuOptions.Visible = Profile.ToolsHiddenInMenu("") <> 1
        ' Default placement before the stored geometry is applied: three quarters of the free
        ' width from the left, one quarter of the free height from the top. For example, a
        ' 1920-pixel screen and an 800-pixel form give Left = 3 * 1120 / 4 = 840.
        MyBase.Left = CDbl(3 * (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width)) / 4.0#
        MyBase.Top = CDbl(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 4.0#
        Profile.FormGeometry(Me)
		' Cleared so that the first visible Resize runs Form_PrepairPaint.
		Report.ReportFormPaintPrepared = False
	End Sub

	''' <summary>
	''' One-time preparation run from Resize. ReportFormInPreparation is held True for the whole
	''' body, so any Resize raised while the frames move here returns without doing layout.
	''' </summary>
	Private Sub Form_PrepairPaint()
        If Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
            Report.ReportFormInPreparation = True
            JobFrame.Top = Toolbar.Top + Toolbar.Height + VB6.TwipsToPixelsY(20)
            JobFrame.Left = VB6.TwipsToPixelsX(50)
            ReportFrame.Left = JobFrame.Left
            ReportFrame.Top = JobFrame.Top + JobFrame.Height
            FinalReport.Items.Clear()
            ' Resize never lays the frames out narrower than this width, even when the user
            ' shrinks the form.
            FormOrgWidth = Me.Width
            FinalReport.View = System.Windows.Forms.View.Details
            RefreshTimer.Enabled = True
            Report.ReportFormPaintPrepared = True
            Report.ReportFormInPreparation = False
        End If
	End Sub

    Private Sub ReportForm_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The Cancel value is read and written back unchanged, so closing always proceeds. On
        ' Error Resume Next lets the tag removal or geometry store fail without stopping the
        ' close.
        Dim cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        Debug.Print("Report.QueryUnload() mode=" & Str(UnloadMode))
        On Error Resume Next
        ' The window tag is keyed by the job id text, so it has to be removed before the form and
        ' its JobId box go away.
        Call WMCom.RemoveWindowTag(WMCom.IPC.Handle.ToInt32, "Report.JobId=" & JobId.Text)
        Profile.StoreFormGeometry(Me)
        RefreshTimer.Enabled = False
        eventArgs.Cancel = cancel
    End Sub

	Private Sub ReportForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Fax4Win.ReportFormLoaded = False
	End Sub

	''' <summary>
	''' Called when the FaxView form unloads. Val returns 0 for empty or non-numeric text, so the
	''' form closes only once TimeLastValidated holds a positive number.
	''' </summary>
	Public Sub FaxViewUnloaded()
		If Val(TimeLastValidated.Text) > 0 Then
			Call Me.Close()
		End If
	End Sub

	Private Sub ReportForm_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        ' Layout is skipped while the form initializes, is hidden, is minimized, or is inside
        ' Form_PrepairPaint.
        If Not (IsInitializing Or Not Me.Visible) Then
            If Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
                If Not Report.ReportFormInPreparation Then
                    If Not Report.ReportFormPaintPrepared Then
                        Form_PrepairPaint()
                    End If
                    JobFrame.Top = Toolbar.Top + Toolbar.Height + VB6.TwipsToPixelsY(50)
                    ReportFrame.Top = JobFrame.Top + JobFrame.Height
                    StatusBar.Top = Me.Height
                    ' Each height is clamped at 0 with Max, so a very short form cannot produce
                    ' negative sizes.
                    ReportFrame.Height = Max(StatusBar.Top - ReportFrame.Top - 3, 0)
                    FinalReport.Height = Max(ReportFrame.Height - FinalReport.Top, 0)
                    FinalReportShadow.Top = FinalReport.Height + FinalReport.Top
                    FinalReportShadow.Left = FinalReport.Left
                    ' For example, a 600-pixel form with FormOrgWidth 800 gives w = 800, so the
                    ' frames keep their prepared width and are clipped rather than squeezed.
                    Dim w As Short = Max(Me.Width, FormOrgWidth)
                    JobFrame.Width = Max(w - 2 * JobFrame.Left - VB6.TwipsToPixelsX(90), 0)
                    ReportFrame.Width = JobFrame.Width
                    FinalReport.Width = ReportFrame.Width - FinalReport.Left
                    FinalReportShadow.Width = FinalReport.Width
                    ' Centers the Incomplete control over the list in both directions.
                    Incomplete.Top = FinalReport.Top + (FinalReport.Height - Incomplete.Height) / 2
                    Incomplete.Left = FinalReport.Left + (FinalReport.Width - Incomplete.Width) / 2
                    ' Report_SetSuccess takes its arguments in the order total, SuccessBox(0),
                    ' SuccessBox(3), SuccessBox(1), SuccessBox(2), which is not the box index
                    ' order.
                    Report.Report_SetSuccess(VB.Val(TotalCount.Text), VB.Val(SuccessBox(0).Text), VB.Val(SuccessBox(3).Text), VB.Val(SuccessBox(1).Text), VB.Val(SuccessBox(2).Text))
                End If
            End If
        End If
	End Sub

	Private Sub FinalReport_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles FinalReport.ColumnClick
		' Slot 3 of ListViewFocus/ListViewStart holds the focus item and selection anchor for this
		' list. Before sorting, the anchor is reset to the focused item.
		ListViewStart(3) = ListViewFocus(3)
		Call SortListView(Me.FinalReport, eventArgs.Column, True)
	End Sub

    Private Sub FinalReport_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles FinalReport.ItemSelectionChanged
        On Error Resume Next
        outDebugMsg("FinalReport_ItemSelectionChanged")
        ' On Error Resume Next keeps a failing status-bar update from breaking the selection
        ' change.
        FinalReportMarked_TextChanged()
    End Sub
    ''' <summary>
    ''' Predicts which item will have focus after an arrow key and keeps the selection anchor in
    ''' step. This mirrors what MouseDown does for clicks.
    ''' </summary>
    Private Sub FinalReport_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles FinalReport.KeyDown
        Dim AddIndex As Short
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        If Me.FinalReport.FocusedItem Is Nothing Then
            KeyCode = 0
        Else
            If KeyCode = VB6.KeyCodeConstants.vbKeyDelete Then
                Call Menu_DeleteJob_Click(Menu_DeleteJob, New System.EventArgs())
                KeyCode = 0
            ElseIf Shift < 2 Then
                If KeyCode = VB6.KeyCodeConstants.vbKeyUp Then
                    If Me.FinalReport.FocusedItem.Index = 0 Then
                        KeyCode = 0
                    Else
                        AddIndex = -1
                    End If
                ElseIf KeyCode = VB6.KeyCodeConstants.vbKeyDown Then
                    If Me.FinalReport.FocusedItem.Index = Me.FinalReport.Items.Count - 1 Then
                        KeyCode = 0
                    Else
                        AddIndex = 1
                    End If
                Else
                    KeyCode = 0
                End If
            Else
                Exit Sub
            End If
        End If
        If KeyCode Then
            ' For example, focus on index 4 with Shift+Down stores item 5 as the focus and keeps
            ' the old anchor. A plain Down also moves the anchor to item 5.
            ListViewFocus(3) = Me.FinalReport.Items.Item(Me.FinalReport.FocusedItem.Index + AddIndex)
            If Shift = 0 Then
                ListViewStart(3) = ListViewFocus(3)
            ElseIf ListViewStart(3) Is Nothing Then
                ListViewStart(3) = Me.FinalReport.Items(0)
            End If
        End If
    End Sub

	Private Sub FinalReport_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles FinalReport.MouseDown
		' MouseButtons values start at &H100000, so this division gives 1 for left, 2 for right
		' and 4 for middle, as in VB6 MouseButtonConstants.
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		' Only the Y coordinate is used to find the row; -1 or below means the click missed every
		' item.
		Dim ItemIndex As Integer = hitListItemIndex(Me.FinalReport, Y)
		' A value of 1 or less means the left button or no button; right and middle presses leave
		' focus and anchor unchanged.
		If Button <= CShort(VB6.MouseButtonConstants.LeftButton) Then
			If ItemIndex < 0 Then
				If Not Me.FinalReport.FocusedItem Is Nothing Then
					Me.FinalReport.FocusedItem = Nothing
					GC.Collect()
				End If
			Else
				ListViewFocus(3) = Me.FinalReport.Items(ItemIndex)
				' Shift-click keeps the existing anchor, defaulting to the first item. Ctrl-click
				' and plain click move the anchor to the clicked item. Other combinations, such as
				' Ctrl+Shift (3), leave the anchor as it was.
				If Shift = VB6.ShiftConstants.ShiftMask Then
					If ListViewStart(3) Is Nothing Then
						ListViewStart(3) = Me.FinalReport.Items(0)
					End If
				ElseIf Shift = VB6.ShiftConstants.CtrlMask Then
					ListViewStart(3) = ListViewFocus(3)
				ElseIf Shift = 0 Then
					ListViewStart(3) = ListViewFocus(3)
				End If
			End If
		End If
	End Sub
	Private Sub FinalReport_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles FinalReport.MouseUp
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		Dim ItemIndex As Integer = hitListItemIndex(Me.FinalReport, Y)

        If Button = VB6.MouseButtonConstants.RightButton Then
            ' The single-target entries are shown only when at most one item is selected.
            Menu_SendtoThis_PopUp.Visible = getFinalReportSelectedItemsCount() <= 1
            Menu_PopUp_SaveReportThis.Visible = getFinalReportSelectedItemsCount() <= 1
            ' The popup's X is offset by the list's left bound inside its container; Y is passed
            ' unadjusted.
            PopUp_Resend.Show(Me.FinalReport, eventArgs.Location.X + Me.FinalReport.Bounds.X, eventArgs.Location.Y)
        ElseIf Button = VB6.MouseButtonConstants.LeftButton And ItemIndex >= 0 Then
            ' A left-button release on a row opens that job's image.
            Call Menu_ShowImage_Click(Menu_ShowImage, New System.EventArgs())
        End If
	End Sub

    Private Sub FinalReportMarked_TextChanged()
        If FinalReport.Items.Count > 0 Then
            SB_Selected.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
            ' The selected count and total count fill the first two placeholders of the localized
            ' text; the literal "%3" is passed for the third.
            SB_Selected.Text = GetLocalized("Fax4Win.AnyForm.StatusBar.SelectedCount", Str(getFinalReportSelectedItemsCount), VB6.Format(Me.FinalReport.Items.Count, "0"), "%3") & "  "
        Else
            SB_Selected.BorderStyle = System.Windows.Forms.Border3DStyle.Adjust
            SB_Selected.Text = ""
        End If
    End Sub

	''' <summary>
	''' Every action is first disabled and then re-enabled by state code. Codes 10, 15, 17, 20 and
	''' 30 allow reload, show, delete and cancel. Codes 38 and 40 drop cancel. Code 50 allows show,
	''' delete and save report. Other negative codes allow only show and delete.
	''' </summary>
	Private Sub JobStateInt_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles JobStateInt.TextChanged
		Menu_ReloadState.Enabled = False
		Menu_ShowImage.Enabled = False
		Menu_DeleteJob.Enabled = False
		Menu_CancelJob.Enabled = False
		Menu_SaveReport.Enabled = False
		Select Case JobStateInt.Text
			Case CStr(10)
                Menu_ReloadState.Enabled = True
                Menu_ShowImage.Enabled = True
                Menu_DeleteJob.Enabled = True
                Menu_CancelJob.Enabled = True
			Case CStr(15)
                Menu_ReloadState.Enabled = True
                Menu_ShowImage.Enabled = True
                Menu_DeleteJob.Enabled = True
                Menu_CancelJob.Enabled = True
            Case CStr(17)
                Menu_ReloadState.Enabled = True
                Menu_ShowImage.Enabled = True
                Menu_DeleteJob.Enabled = True
                Menu_CancelJob.Enabled = True
            Case CStr(20)
                Menu_ReloadState.Enabled = True
                Menu_ShowImage.Enabled = True
                Menu_DeleteJob.Enabled = True
                Menu_CancelJob.Enabled = True
            Case CStr(30)
                Menu_ReloadState.Enabled = True
                Menu_ShowImage.Enabled = True
                Menu_DeleteJob.Enabled = True
                Menu_CancelJob.Enabled = True
            Case CStr(38)
                Menu_ReloadState.Enabled = True
                Menu_ShowImage.Enabled = True
                Menu_DeleteJob.Enabled = True
            Case CStr(40)
                Menu_ReloadState.Enabled = True
                Menu_ShowImage.Enabled = True
                Menu_DeleteJob.Enabled = True
            Case CStr(50)
                Menu_ShowImage.Enabled = True
                Menu_DeleteJob.Enabled = True
                Menu_SaveReport.Enabled = True
            Case Else
                ' This branch converts the text with CDbl, so it expects numeric text.
                If CDbl(JobStateInt.Text) < 0 Then
                    Menu_ShowImage.Enabled = True
                    Menu_DeleteJob.Enabled = True
                End If
        End Select
        ' The toolbar buttons copy the menu states so both stay consistent; TB_ShowImage is not
        ' synchronised here.
        TB_CancelJob.Enabled = Menu_CancelJob.Enabled
        Tb_SaveReport.Enabled = Menu_SaveReport.Enabled
        TB_ReloadState.Enabled = Menu_ReloadState.Enabled
        TB_DeleteJob.Enabled = Menu_DeleteJob.Enabled
    End Sub

    Public Sub Menu_ShowAllColumns_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_ShowAllColumns.Click
        Dim i As Short
        'if error the first click may have worked, but not all
        On Error GoTo err_Disabled
        For i = Menu_Column.LBound To Menu_Column.UBound
            ' Menu items with an empty caption are skipped. Only unchecked items are toggled, so
            ' this shows hidden columns and never hides a visible one.
            If (Len(Menu_Column.Item(i).Text) > 0) And Not Menu_Column.Item(i).Checked Then
                Call Menu_Column_Click(Menu_Column.Item(i), New System.EventArgs())
            End If
        Next i
err_Disabled:
    End Sub

    Public Sub Menu_Column_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Column.Click
        Dim Index As Short = Menu_Column.GetIndex(eventSender)
        ' The negated Checked value is saved before the toggle, so the stored setting matches the
        ' state after the click.
        Call RegSaveSetting(CurrProfileKey(""), "Show Column " & Menu_Column.Item(Index).Text, Str(Not CBool(Menu_Column.Item(Index).Checked)), 0)
        Menu_Column_ToggleChecked(Index)
    End Sub

    ''' <summary>
    ''' Hiding a column parks its width in the column's Tag and sets the width to 0; showing
    ''' restores it. For example, width 120 is stored as " 120" by Str, and Val reads it back as
    ''' 120. Menu indexes at or beyond the column count only change the check mark.
    ''' </summary>
    Sub Menu_Column_ToggleChecked(ByRef Index As Short)
        Menu_Column.Item(Index).Checked = Not CBool(Menu_Column.Item(Index).Checked)
        If Index < FinalReport.Columns.Count Then
            If Menu_Column.Item(Index).Checked Then
                FinalReport.Columns.Item(Index).Width = Val(FinalReport.Columns.Item(Index).Tag)
            Else
                FinalReport.Columns.Item(Index).Tag = Str(FinalReport.Columns.Item(Index).Width)
                FinalReport.Columns.Item(Index).Width = 0
            End If
        End If
    End Sub
    Public Sub Menu_Readme_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Readme.Click
        Call FaxView().Menu_Readme_Click(Nothing, New System.EventArgs())
    End Sub

	Public Sub Menu_SaveImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_SaveImage.Click
        ' The image path comes from the TiffFileName text box.
        Call SaveTiffFile(TiffFileName.Text, "")
	End Sub

	Private Sub RefreshTimer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RefreshTimer.Tick
		' The InRefreshTimer flag stops a tick from starting a second refresh while one is still
		' running. Finally clears the flag even when Report_Refresh throws.
		If Not InRefreshTimer Then
            InRefreshTimer = True
            Try
                If Me.Visible Then
                    Report_Refresh(JobId.Text, Val(TimeLastValidated.Text))
                End If
            Finally
                InRefreshTimer = False
            End Try
		End If
	End Sub

	''' <summary>
	''' Routes toolbar clicks by item name to the matching menu handlers, so both paths share one
	''' implementation. The two drop-down buttons just open their lists, and names with no Case do
	''' nothing.
	''' </summary>
	Private Sub Toolbar_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TB_DeriveJob.Click, _Toolbar_Button2.Click, TB_ReloadState.Click, TB_ShowImage.Click, Tb_SaveReport.Click, _TBButt_Splitter.Click, TB_CancelJob.Click, TB_DeleteJob.Click, _TBButt_Splitter2.Click, TB_GotoBlackList.Click
		Select Case CType(eventSender, System.Windows.Forms.ToolStripItem).Name
            Case "TB_DeriveJob" : TB_DeriveJob.ShowDropDown()
            Case "TB_ReloadState" : Call Menu_ReloadState_Click(Menu_ReloadState, New System.EventArgs())
            Case "TB_SaveReport" : Tb_SaveReport.ShowDropDown()
            Case "TB_ShowImage" : Call Menu_ShowImage_Click(Menu_ShowImage, New System.EventArgs())
            Case "TB_CancelJob" : Call Menu_CancelJob_Click(Menu_CancelJob, New System.EventArgs())
            Case "TB_DeleteJob" : Call Menu_DeleteJob_Click(Menu_DeleteJob, New System.EventArgs())
            Case "TB_GotoBlackList" : Call Menu_Goto_BlackList_Click(Menu_Goto_BlackList, New System.EventArgs())
        End Select
    End Sub

    Private Sub Toolbar_ButtonDropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TB_DeriveJob.DropDownOpened, Tb_SaveReport.DropDownOpened
        'caveat: does not work in debug mode
		Dim Button As System.Windows.Forms.ToolStripItem = CType(eventSender, System.Windows.Forms.ToolStripItem)
        ' Entries that act on marked items are enabled only when the selection count is not "0".
        ' The not-OK resend entry copies the menu item's enabled state.
        Dim Marked As Boolean = getFinalReportSelectedItemsCount <> "0"
        Menu_SaveReportMarked.Enabled = Marked
        TB_ReSendMarked.Enabled = Marked
        TB_ReSendNotOK.Enabled = Menu_SendtoNotOK.Enabled
    End Sub

End Class
