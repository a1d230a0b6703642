' Drives a job report window whose list, FinalReport, holds one row per recipient of a fax job,
' with menu, toolbar and popup entries to resend, mark, sort, export and manage that job. Toolbar
' and popup clicks are routed to the main menu handlers. The resend handlers build CallNumber_Info
' arrays from list rows, taking the number from the item text, the comment from sub-item 1 and the
' status from sub-item 5, and pass them to SendFax.NewFaxJob with the image file, comment, billing
' code and blacklist flags shown on the form. Export writes chosen columns to a tab- or
' comma-separated file. Job actions use JobId.Text and update the main view's job list through
' Fax4Win.FaxView().
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class cReportForm
	Inherits System.Windows.Forms.Form
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Result of Time_t() at the last manual reload; the reload handler compares against it to
    ''' space out requests.
    ''' </summary>
    Public TimeLastUpdated As Integer
    ''' <summary>
    ''' While True, the blacklist checkbox handlers skip updating the status-bar icon and tooltip.
    ''' </summary>
    Private IsInitializing As Boolean
	''' <summary>
	''' Appended as the last field of every exported data row, under the "Job Id" header.
	''' </summary>
	Public extJobId As String
    Public WithEvents RF_CH_DravotecFaxId As System.Windows.Forms.ColumnHeader
	''' <summary>
	''' The toolbar's dropdown items share this handler, which dispatches on the item's Name to the
	''' matching menu handler and passes that menu item as sender, so toolbar and menu behave the
	''' same.
	''' </summary>
	Private Sub Toolbar_ButtonMenuClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TB_SaveReportAll.Click, Tb_SaveReportMarked.Click, TB_ReSendNotOK.Click, TB_ReSendMarked.Click, TB_ReSendAll.Click
		Dim Button As ToolStripMenuItem = eventSender
		Select Case Button.Name
			Case TB_SaveReportAll.Name 
				Menu_SaveReportAll_Click(Menu_SaveReportAll, New System.EventArgs())
			Case Tb_SaveReportMarked.Name 
				Menu_SaveReportMarked_Click(Menu_SaveReportMarked, New System.EventArgs())
			Case TB_ReSendAll.Name 
                Menu_SendtoAll_Click(Menu_SendtoAll, New System.EventArgs())
			Case TB_ReSendNotOK.Name 
                Menu_SendtoNotOK_Click(Menu_SendtoNotOK, New System.EventArgs())
			Case TB_ReSendMarked.Name 
                Menu_SendtoMarked_Click(Menu_SendtoMarked, New System.EventArgs())
		End Select
	End Sub
    Public Sub Menu_SendtoThis_PopUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_SendtoThis_PopUp.Click
        ' A single-slot array (upper bound 0), because only the focused row is resent.
        Dim CallNumber_Info(0) As CallNumber_Info
        ' Without a focused row, the user is told to pick a recipient and nothing is sent.
        If FinalReport.FocusedItem Is Nothing Then
            MsgBox(Localized.GetLocalized("Fax4Win.Report.ReSendJob.SelectRecipient.Msg", "%1", "%2", "%3"), MsgBoxStyle.Information, Localized.GetLocalized("Fax4Win.Report.ReSendJob.SelectRecipient.Caption", "%1", "%2", "%3"))
            Exit Sub
        End If
        CallNumber_Info(0).CallNumber = FinalReport.FocusedItem.Text
        If FinalReport.FocusedItem.SubItems.Count > 0 Then
            CallNumber_Info(0).Comment = FinalReport.FocusedItem.SubItems(1).Text
        Else
            CallNumber_Info(0).Comment = ""
        End If
        ' The final False argument is passed by all four resend paths in this form.
        Call SendFax.NewFaxJob((TiffFileName.Text), CallNumber_Info, (Comment.Text), (BillingCode.Text), (UseBlackList.CheckState = System.Windows.Forms.CheckState.Checked), (UsePBlackList.CheckState = System.Windows.Forms.CheckState.Checked), False)
    End Sub
    ''' <summary>
    ''' Collects every row whose status in sub-item 5 isn't "OK". Rows marked "BLACKLIST" are also
    ''' left out while UseBlackList is checked. For example, statuses OK, BUSY and BLACKLIST with
    ''' the box checked give one recipient, the BUSY row.
    ''' </summary>
    Public Sub Menu_SendtoNotOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_SendtoNotOK.Click
		Dim Atom As Integer
        ' Sized for the worst case of every row qualifying. The upper bound equals the row count,
        ' so there is one slot more than there are rows.
        Dim CallNumber_Info(FinalReport.Items.Count) As CallNumber_Info
        Dim Anzahl As Integer
        Dim Temp As String
        Anzahl = 0
        For Atom = 0 To FinalReport.Items.Count - 1
            If FinalReport.Items(Atom).SubItems.Count < 5 Then
            Else
                Temp = FinalReport.Items(Atom).SubItems(5).Text
                If Temp <> "OK" And Not (UseBlackList.CheckState = System.Windows.Forms.CheckState.Checked And Temp = "BLACKLIST") Then 'If OkColumn
                    CallNumber_Info(Anzahl).CallNumber = FinalReport.Items(Atom).Text
                    If FinalReport.Items(Atom).SubItems.Count > 0 Then
                        CallNumber_Info(Anzahl).Comment = FinalReport.Items(Atom).SubItems(1).Text
                    Else
                        CallNumber_Info(Anzahl).Comment = ""
                    End If
                    Anzahl = Anzahl + 1
                End If 'If OkColumn
            End If
        Next Atom
        ' Shrinks the array to upper bound Anzahl. With 2 matches that leaves indexes 0 to 2, and
        ' the last slot keeps its default values.
        ReDim Preserve CallNumber_Info(Anzahl)
		' With no failed rows, the job goes out only if the user answers Yes. No is the default
		' button, and No or Cancel both exit.
		If Anzahl = 0 Then
			' No One did not get the fax
			If MsgBoxResult.Yes <> MsgBox(Localized.GetLocalized("Fax4Win.Report.ReSendJob.OkState.Msg", "%1", "%2", "%3"), MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel + MsgBoxStyle.DefaultButton2, Localized.GetLocalized("Fax4Win.Report.ReSendJob.OkState.Caption", "%1", "%2", "%3")) Then Exit Sub 
		End If 
        Call SendFax.NewFaxJob((TiffFileName.Text), CallNumber_Info, (Comment.Text), (BillingCode.Text), (UseBlackList.CheckState = System.Windows.Forms.CheckState.Checked), (UsePBlackList.CheckState = System.Windows.Forms.CheckState.Checked), False)
    End Sub
    ''' <summary>
    ''' Popup entry that reuses the menu handler, so both paths share one recipient rule.
    ''' </summary>
    Public Sub Menu_SendtoNotOK_PopUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_SendtoNotOK_PopUp.Click
        Menu_SendtoNotOK_Click(Menu_SendtoNotOK, New System.EventArgs())
    End Sub
    ''' <summary>
    ''' Copies every row, in list order, into the array at the same index. Marking and status play
    ''' no part here.
    ''' </summary>
    Public Sub Menu_SendtoAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_SendtoAll.Click
        Dim Atom As Integer
        Dim CallNumber_Info(FinalReport.Items.Count) As CallNumber_Info
        For Atom = 0 To FinalReport.Items.Count - 1
            CallNumber_Info(Atom).CallNumber = FinalReport.Items(Atom).Text
            If FinalReport.Items(Atom).SubItems.Count > 0 Then
                CallNumber_Info(Atom).Comment = FinalReport.Items(Atom).SubItems(1).Text
            Else
                CallNumber_Info(Atom).Comment = ""
            End If
        Next
        ' An empty list still sends, with an empty recipient array, but only after the user
        ' confirms with Yes.
        If FinalReport.Items.Count = 0 Then
            If MsgBoxResult.Yes <> MsgBox(Localized.GetLocalized("Fax4Win.Report.ReSendJob.NoRecipients.Msg", "%1", "%2", "%3"), MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel + MsgBoxStyle.DefaultButton2, Localized.GetLocalized("Fax4Win.Report.ReSendJob.NoRecipients.Caption", "%1", "%2", "%3")) Then Exit Sub 
        End If 
        Call SendFax.NewFaxJob((TiffFileName.Text), CallNumber_Info, (Comment.Text), (BillingCode.Text), (UseBlackList.CheckState = System.Windows.Forms.CheckState.Checked), (UsePBlackList.CheckState = System.Windows.Forms.CheckState.Checked), False)
    End Sub
    Public Sub Menu_SendtoAll_PopUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_SendtoAll_PopUp.Click
        Menu_SendtoAll_Click(Menu_SendtoAll, New System.EventArgs())
    End Sub
    ''' <summary>
    ''' Collects only the rows selected in FinalReport, packing them from index 0 so gaps in the
    ''' selection leave no empty slots between entries.
    ''' </summary>
    Public Sub Menu_SendtoMarked_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_SendtoMarked.Click
        Dim Atom As Integer
        Dim CallNumber_Info(FinalReport.Items.Count) As CallNumber_Info
        Dim Anzahl As Integer
        Anzahl = 0
        For Atom = 0 To FinalReport.Items.Count - 1
            If FinalReport.Items(Atom).Selected Then
                CallNumber_Info(Anzahl).CallNumber = FinalReport.Items(Atom).Text
                If FinalReport.Items(Atom).SubItems.Count > 0 Then
                    CallNumber_Info(Anzahl).Comment = FinalReport.Items(Atom).SubItems(1).Text
                Else
                    CallNumber_Info(Anzahl).Comment = ""
                End If
                Anzahl = Anzahl + 1
            End If
        Next Atom
        ' Same trimming as the not-OK path: the upper bound becomes the number of selected rows.
        ReDim Preserve CallNumber_Info(Anzahl)
        If Anzahl = 0 Then
            ' keiner angekreuzt
            If MsgBoxResult.Yes <> MsgBox(Localized.GetLocalized("Fax4Win.Report.ReSendJob.NoRecipientMarked.Msg", "%1", "%2", "%3"), MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel + MsgBoxStyle.DefaultButton2, Localized.GetLocalized("Fax4Win.Report.ReSendJob.NoRecipientMarked.Caption", "%1", "%2", "%3")) Then Exit Sub 
        End If 
        Call SendFax.NewFaxJob((TiffFileName.Text), CallNumber_Info, (Comment.Text), (BillingCode.Text), (UseBlackList.CheckState = System.Windows.Forms.CheckState.Checked), (UsePBlackList.CheckState = System.Windows.Forms.CheckState.Checked), False)
    End Sub
    Public Sub Menu_SendtoMarked_PopUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_SendtoMarked_PopUp.Click
        Menu_SendtoMarked_Click(Menu_SendtoMarked, New System.EventArgs())
    End Sub
	''' <summary>
	''' Sets the selection so that exactly the rows whose status isn't "OK" are selected. Rows with
	''' fewer than 4 sub-items count as not OK.
	''' </summary>
	Public Sub Menu_MarkNotOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_MarkNotOK.Click
		Dim Atom As Integer
		For Atom = 0 To FinalReport.Items.Count - 1
			If FinalReport.Items(Atom).SubItems.Count < 4 Then
                FinalReport.Items(Atom).Selected = True
            Else
                If FinalReport.Items(Atom).SubItems(5).Text <> "OK" Then 'If OkColumn
                    FinalReport.Items(Atom).Selected = True
                Else 'If OkColumn
                    FinalReport.Items(Atom).Selected = False
                End If 'If OkColumn
            End If
		Next Atom
		' Refresh and focus make the new selection visible straight away, ready for the "marked"
		' resend or export entries.
		FinalReport.Refresh()
		FinalReport.Focus()
	End Sub
	Public Sub Menu_MarkAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_MarkAll.Click
		Dim Atom As Integer
		For Atom = 0 To FinalReport.Items.Count - 1
			FinalReport.Items(Atom).Selected = True
		Next Atom
		FinalReport.Refresh()
		FinalReport.Focus()
	End Sub
    ''' <summary>
    ''' The sort entries build a ColumnClickEventArgs and call FinalReport_ColumnClick, so menu
    ''' sorting behaves like a click on that column header.
    ''' </summary>
    Public Sub Menu_Sort_Number_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Sort_Number.Click
        Call FinalReport_ColumnClick(FinalReport, New System.Windows.Forms.ColumnClickEventArgs(FinalReport.Columns(0).Index))
    End Sub
    Public Sub Menu_Sort_Comment_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Sort_Comment.Click
        Call FinalReport_ColumnClick(FinalReport, New System.Windows.Forms.ColumnClickEventArgs(FinalReport.Columns(1).Index))
    End Sub
    Public Sub Menu_Sort_Status_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Sort_Status.Click
        Call FinalReport_ColumnClick(FinalReport, New System.Windows.Forms.ColumnClickEventArgs(FinalReport.Columns(5).Index))
    End Sub
    Public Sub Menu_Sort_StatusOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Sort_StatusOK.Click
        ' Sorts by the column whose index Report.StateNotOKColumn holds, which is also the column
        ' the export leaves out.
        Call FinalReport_ColumnClick(FinalReport, New System.Windows.Forms.ColumnClickEventArgs(FinalReport.Columns(Report.StateNotOKColumn).Index))
    End Sub
    Public Sub Menu_Goto_BlackList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Goto_BlackList.Click
        Call Fax4Win.Profiles().ShowModal("Tab_Blacklist", False)
    End Sub
    Public Sub Menu_Show_Profiles_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Show_Profiles.Click
        Call Fax4Win.Profiles().ShowModal("Tab_Basic", False)
    End Sub
    Public Sub Menu_Show_Settings_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Show_Settings.Click
        Call Fax4Win.Options().ShowDialog()
    End Sub
    ''' <summary>
    ''' Switches toolbar items between icon-only and captioned, using each item's Tag to hold its
    ''' caption. Hiding moves Text into Tag and blanks Text. Showing copies Tag back, and items
    ''' whose Tag is empty keep their current Text.
    ''' </summary>
    Public Sub Menu_ToolbarStyle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_ToolbarStyle.Click
        Dim Atom As Integer
        If Not Fax4Win.FaxView().Menu_ToolbarStyle_GetValue Then
            For Atom = Toolbar.Items.Count - 1 To 0 Step -1
                If Len(Toolbar.Items(Atom).Text) > 0 Then
                    Toolbar.Items(Atom).Tag = Toolbar.Items(Atom).Text
                    Toolbar.Items(Atom).Text = ""
                End If
            Next Atom
        Else
            For Atom = Toolbar.Items.Count - 1 To 0 Step -1
                If Len(Toolbar.Items(Atom).Tag) > 0 Then
                    Toolbar.Items(Atom).Text = Toolbar.Items(Atom).Tag
                End If
            Next Atom
        End If
        Toolbar.Refresh()
        ' Calls the form's resize handler so the layout adapts to the toolbar's new size.
        Call ReportForm_Resize(Me, New System.EventArgs())
    End Sub
    Public Sub Menu_ReloadState_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_ReloadState.Click
        Cursor = System.Windows.Forms.Cursors.WaitCursor
        'Dravotec does not like more than one request in a row
        If Time_t() - TimeLastUpdated >= 10 Then
            TimeLastUpdated = Time_t()
            ' Report_UpdateJob receives the job id, the numeric value of TimeLastValidated (Val
            ' gives 0 for non-numeric text) and the constant 1.
            Call Report_UpdateJob(JobId.Text, Val(TimeLastValidated.Text), 1)
        End If
        Cursor = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Runs when the menu is clicked open, so "marked" entries are enabled only while at least one
    ''' row is selected.
    ''' </summary>
    Public Sub Menu_FaxJob_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_FaxJob.Click
        Menu_SaveReportMarked.Enabled = getFinalReportSelectedItemsCount() > 0
        Menu_SendtoMarked.Enabled = getFinalReportSelectedItemsCount() > 0
    End Sub
    Public Sub Menu_SaveReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_SaveReport.Click
        Menu_SaveReportMarked.Enabled = getFinalReportSelectedItemsCount() > 0
    End Sub
    ''' <summary>
    ''' Selected-row count used to enable menu entries and to bound marked-only export. Any error
    ''' while reading it is turned into 0 rather than raised.
    ''' </summary>
    Private Function getFinalReportSelectedItemsCount() As Long
        On Error GoTo Err_Handler

        getFinalReportSelectedItemsCount = FinalReport.SelectedItems.Count

Exit_Handler:
        Exit Function

Err_Handler:
        getFinalReportSelectedItemsCount = 0

    End Function
    ''' <summary>
    ''' Exports the report list to a user-chosen file. MarkedOnly limits rows to selected ones.
    ''' SelectedItemOnly writes only the focused row and overrides MarkedOnly. Text and header lines
    ''' are built the same way, one WriteFile call per line, and any runtime error jumps to
    ''' SaveFailed.
    ''' </summary>
    Private Sub SaveReportFromList(Optional ByRef MarkedOnly As Boolean = False, Optional ByRef SelectedItemOnly As Boolean = False)
        Dim SaveFileName As String 'Name of File to save
        Dim Help As String
        Dim Info As System.Windows.Forms.ListViewItem
        Dim hFile As Integer
        Dim SentFaxesOnly As Boolean
        Dim Start As Integer
        Dim Number As Integer
        Dim AnzahlGe As Integer
        Dim Anzahl As Integer
        Dim Help2 As String
        Dim Atom As Integer
        Dim Atom2 As Integer
        ' The billing column is exported only when Profile.BillingTabHidden("") returns 0.
        SentFaxesOnly = (Profile.BillingTabHidden("") = 0)
        Help = Profile.DefaultReportDir("")
        ' Falls back to AppPath when the profile has no default report directory.
        If Len(Help) = 0 Then Help = AppPath
        SaveFileName = SelectReportFile(Localized.GetLocalized("Fax4Win.AnyForm.ExportJob.SelectFileCaption", "%1", "%2", "%3"), Help, "", "", 3, False)
        ' An empty name means the user cancelled the file dialog, so the method leaves before any
        ' file is touched.
        If Len(SaveFileName) = 0 Then 'Get FileName
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        On Error GoTo SaveFailed
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Dim objCrLf As String = vbCrLf ' Chr(13) + Chr(10)
        Dim objSeperator As String         ' Separator to be used
        Dim objQuotStart As String         ' was before named Quot
        ' Only a lowercase ".csv" ending selects CSV, since the comparison is case-sensitive. CSV
        ' lines come out as "a","b","c": a quote opens the line, quote-comma-quote separates
        ' fields, and a quote closes the line. Any other name gives tab-separated fields without
        ' quotes.
        If Microsoft.VisualBasic.Right(SaveFileName, 4) = ".csv" Then
            objQuotStart = Chr(34)
            objSeperator = Chr(34) + "," + Chr(34)
        Else
            objQuotStart = ""
            objSeperator = vbTab
        End If
        Dim sLine As String
        ' Column positions are looked up by key on the list reached through Fax4Win.ReportForm(),
        ' so they follow the column layout rather than fixed indexes.
        Dim ColBilling As Integer = Fax4Win.ReportForm().FinalReport.Columns("RF_CH_Billing").Index
        Dim ColNotOK As Integer = Fax4Win.ReportForm().FinalReport.Columns("RF_CH_notOK").Index
        'Write first column
        sLine = objQuotStart + FinalReport.Columns(0).Text
        ' Header rule, repeated for the data rows: a column is written only if it is wider than 9
        ' pixels, the not-OK state column is never written, and the billing column is written only
        ' when SentFaxesOnly is True.
        For Atom = 1 To FinalReport.Columns.Count - 1
            If FinalReport.Columns(Atom).Width > 9 Then
                If Atom = Report.StateNotOKColumn OrElse Atom = ColBilling Then
                    If Atom = ColBilling AndAlso SentFaxesOnly = True Then
                        sLine = sLine & objSeperator & FinalReport.Columns(Atom).Text
                    End If
                Else
                    sLine = sLine & objSeperator & FinalReport.Columns(Atom).Text
                End If
            End If
        Next Atom
        ' An extra "Job Id" column is appended after the list's own columns. Each data row fills
        ' it with extJobId.
        sLine = sLine & objSeperator & "Job Id"
        sLine = sLine & objQuotStart & objCrLf 'CRLF terminate line
        hFile = CreateFile(SaveFileName, &H40000000, 0, 0, 2, 128, 0)
        ' A handle of -1 means the file could not be opened. Error number and description are set
        ' by hand so the shared SaveFailed message reports it.
        If hFile = -1 Then
            Err.Description = "can not open file specified"
            Err.Number = 110
            GoTo SaveFailed
        End If
        Call WriteFile(hFile, sLine, Len(sLine), Number, 0)
        If SelectedItemOnly Then
            Start = FinalReport.FocusedItem.Index
            ' Cleared so the selection test in the loop doesn't skip the focused row when it isn't
            ' selected. AnzahlGe = 1 then stops the loop after that row.
            MarkedOnly = False
            AnzahlGe = 1
        Else
            Start = 0
            If MarkedOnly Then
                ' If nothing is selected, AnzahlGe is 0 and the first pass of the loop ends it, so
                ' the file holds only the header line.
                AnzahlGe = getFinalReportSelectedItemsCount()
            Else
                AnzahlGe = FinalReport.Items.Count
            End If
        End If
        Anzahl = 0
        ' Runs from Start to the end of the list and writes each qualifying row. Example: Start =
        ' 3 and AnzahlGe = 1 writes row 3 only.
        For Atom = Start To FinalReport.Items.Count - 1 'All Atoms in list box
            If (Not MarkedOnly Or FinalReport.Items(Atom).Selected) Then
                Info = FinalReport.Items(Atom)
                sLine = objQuotStart & Info.Text
                ' Sub-items 1 through Count - 2 are visited, so a row's last sub-item is not
                ' written. The width, state and billing tests use the header column at the same
                ' index.
                For Atom2 = 1 To Info.SubItems.Count - 2
                    If FinalReport.Columns(Atom2).Width > 9 Then
                        If Atom2 = Report.StateNotOKColumn OrElse Atom2 = ColBilling Then
                            If Atom2 = ColBilling AndAlso SentFaxesOnly = True Then
                                sLine = sLine & objSeperator & Info.SubItems.Item(Atom2).Text
                            End If
                        Else
                            sLine = sLine & objSeperator & Info.SubItems.Item(Atom2).Text
                        End If
                    End If
                Next Atom2
                sLine = sLine & objSeperator & extJobId
                sLine = sLine & objQuotStart & objCrLf 'CRLF terminate line
                Call WriteFile(hFile, sLine, Len(sLine), Number, 0)
                Anzahl = Anzahl + 1
            End If
            ' Once AnzahlGe rows are written, Atom is pushed past the end, which ends the For loop
            ' on the next step.
            If Anzahl >= AnzahlGe Then Atom = FinalReport.Items.Count + 1
        Next Atom 'one Atom in List Box
        Call CloseHandle(hFile)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Exit Sub
' Shows a localized error with the error description and file name, plus the error number
' formatted with "0" in the caption.
SaveFailed:
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Help = Localized.GetLocalized("Fax4Win.Report.ExportJob.ErrorCode.Msg", Err.Description, SaveFileName, "%3")
        Help2 = Localized.GetLocalized("Fax4Win.Report.ExportJob.ErrorCode.Caption", VB6.Format(Err.Number, "0"), "%2", "%3")
        MsgBox(Help, MsgBoxStyle.Critical, Help2)
    End Sub

    ''' <summary>
    ''' The save entries differ only in the flag pair they pass to SaveReportFromList.
    ''' </summary>
    Public Sub Menu_SaveReportMarked_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_SaveReportMarked.Click
        SaveReportFromList(MarkedOnly:=True, SelectedItemOnly:=False)
    End Sub
    Public Sub Menu_PopUp_SaveReportMarked_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_PopUp_SaveReportMarked.Click
        SaveReportFromList(MarkedOnly:=True, SelectedItemOnly:=False)
    End Sub
    Public Sub Menu_PopUp_SaveReportThis_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_PopUp_SaveReportThis.Click
        SaveReportFromList(MarkedOnly:=False, SelectedItemOnly:=True)
    End Sub

    Public Sub Menu_SaveReportAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_SaveReportAll.Click
        SaveReportFromList(MarkedOnly:=False, SelectedItemOnly:=False)
    End Sub
    Public Sub Menu_PopUp_SaveReportAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_PopUp_SaveReportAll.Click
        ' Delegates to the menu handler rather than calling SaveReportFromList directly, so both
        ' paths stay identical.
        Menu_SaveReportAll_Click(Menu_SaveReportAll, New System.EventArgs())
    End Sub
    ''' <summary>
    ''' Copies the focused row's fax id to the clipboard. The column is found by its key, and
    ''' nothing happens when no row is focused.
    ''' </summary>
    Public Sub Menu_PopUp_CopyFaxId_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_PopUp_CopyFaxId.Click
        If Not FinalReport.FocusedItem Is Nothing Then
            If Not FinalReport.FocusedItem.SubItems(Fax4Win.ReportForm().FinalReport.Columns.Item("RF_CH_RetarusFaxId").Index).Text Is String.Empty Then
                My.Computer.Clipboard.SetText(FinalReport.FocusedItem.SubItems(Fax4Win.ReportForm().FinalReport.Columns.Item("RF_CH_RetarusFaxId").Index).Text)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reads the job id from the focused item of the main view's job list, not from this form's
    ''' JobId field.
    ''' </summary>
    Public Sub Menu_PopUp_CopyJobId_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_PopUp_CopyJobId.Click
        If Not Fax4Win.FaxView().JobList.FocusedItem Is Nothing Then
            If Not Fax4Win.FaxView().JobList.FocusedItem.SubItems(Fax4Win.FaxView().JobList.Columns.Item("JobId").Index).Text Is String.Empty Then
                My.Computer.Clipboard.SetText(Fax4Win.FaxView().JobList.FocusedItem.SubItems(Fax4Win.FaxView().JobList.Columns.Item("JobId").Index).Text)
            End If
        End If
    End Sub
    Public Sub Menu_ShowImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_ShowImage.Click
        Call ShowTiff((TiffFileName.Text))
    End Sub
	''' <summary>
	''' The user must confirm through MsgBox_JobCancel(30). After the cancel request, the job data
	''' is fetched again through GetRunningJob and Report.Report_TakeJobData whether the cancel
	''' succeeded or not, so the form shows the current state.
	''' </summary>
	Public Sub Menu_CancelJob_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_CancelJob.Click
        Dim Ret As Integer
        If Not MsgBox_JobCancel(30) Then Exit Sub
		' A nonzero return from XmitCancel is treated as failure and reported through
		' MsgBoxFailedXmitIPC.
		Ret = IPC().XmitCancel((JobId.Text), 0, AddressOf JobListUtils.UpdateJob)
		If Ret <> 0 Then
			Call MsgBoxFailedXmitIPC(False)
		End If
		Call GetRunningJob(JobId.Text, AddressOf Report.Report_TakeJobData)
		Me.Cursor = System.Windows.Forms.Cursors.Default
	End Sub
	''' <summary>
	''' Deletes the job, removes its entry from the main view's job list and closes this form. A
	''' nonzero Job_Delete result leaves everything as it was.
	''' </summary>
	Public Sub Menu_DeleteJob_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_DeleteJob.Click
        Dim atom As Integer
        Dim Help As Boolean ' Temp Variable
		If Job_Delete(JobId.Text, Val(JobStateInt.Text)) <> 0 Then Exit Sub 
        Help = False
		' The focused entry is tried first. The scan below runs only if it isn't the one whose
		' Name equals JobId.Text.
		If Not Fax4Win.FaxView().JobList.FocusedItem Is Nothing Then
			If Fax4Win.FaxView().JobList.FocusedItem.Name = JobId.Text Then
				Fax4Win.FaxView().JobList.Items.RemoveAt(Fax4Win.FaxView().JobList.FocusedItem.Index)
                Help = True
			End If
		End If
        If Not Help Then
            For atom = 0 To Fax4Win.FaxView().JobList.Items.Count - 1
                If Fax4Win.FaxView().JobList.Items(atom).Name = JobId.Text Then
                    Fax4Win.FaxView().JobList.Items.RemoveAt(atom)
                    ' Pushing atom past the count stops the scan after the first match, so at most
                    ' one entry is removed.
                    atom = Fax4Win.FaxView().JobList.Items.Count + 10
                    Help = True
                End If
            Next atom
        End If
        ' Re-selects whatever entry now has focus in the main list, so that list keeps a
        ' highlighted row after the removal.
        If Not Fax4Win.FaxView().JobList.FocusedItem Is Nothing Then Fax4Win.FaxView().JobList.FocusedItem.Selected = True
		Call Menu_CloseForm_Click(Menu_CloseForm, New System.EventArgs()) 'Manually wanted to be closed
	End Sub
	Public Sub Menu_CloseForm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_CloseForm.Click
		Call Close()
	End Sub
	
	Private Sub ReportForm_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Escape (27) closes the form through the same path as the Close menu entry.
        If KeyAscii = 27 Then Call Menu_CloseForm_Click(Menu_CloseForm, New System.EventArgs)
        eventArgs.KeyChar = Chr(KeyAscii)
        ' A key code of 0 is marked handled, so the keystroke is dropped.
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub Menu_ShowHelp_Click()
        Call Fax4Win.FaxView().Menu_Help_Click()
    End Sub

	Public Sub Menu_ShowInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_ShowInfo.Click
        Fax4Win.FaxView().Menu_About_Click(Nothing, New EventArgs)
    End Sub

    Public Sub UsePBlackList_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UsePBlackList.CheckStateChanged
        If IsInitializing = False Then
            ' The picture index combines both boxes' CheckState values as UseBlackList + 2 ×
            ' UsePBlackList. For example, both checked gives 1 + 2 = 3 and only UsePBlackList
            ' checked gives 2. The image and tooltip for that index are borrowed from the send
            ' form.
            SB_BlackList.Image = Fax4Win.SendFaxForm().PictureBlacklist(UseBlackList.CheckState + UsePBlackList.CheckState * 2).Image
            SB_BlackList.ToolTipText = Fax4Win.SendFaxForm().ToolTip1.GetToolTip(Fax4Win.SendFaxForm().PictureBlacklist(UseBlackList.CheckState + UsePBlackList.CheckState * 2))
        End If
    End Sub

    ''' <summary>
    ''' Same icon update as the other blacklist box, so either change refreshes the combined state.
    ''' </summary>
    Private Sub UseBlackList_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UseBlackList.CheckStateChanged
        If IsInitializing = False Then
            SB_BlackList.Image = Fax4Win.SendFaxForm().PictureBlacklist(UseBlackList.CheckState + UsePBlackList.CheckState * 2).Image
            SB_BlackList.ToolTipText = Fax4Win.SendFaxForm().ToolTip1.GetToolTip(Fax4Win.SendFaxForm().PictureBlacklist(UseBlackList.CheckState + UsePBlackList.CheckState * 2))
        End If
    End Sub

	''' <summary>
	''' Rebuilds the popup's enabled states each time it opens. Without a report file name, only the
	''' save submenu is disabled and the other entries keep their previous state.
	''' </summary>
	Private Sub PopUp_Resend_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles PopUp_Resend.Opening
		If Len(ReportFileName.Text) > 0 Then
			' Here the marked entries need more than one selected row, while the main menus need
			' only one.
			Menu_PopUp_SaveReportMarked.Enabled = getFinalReportSelectedItemsCount() > 1
			Menu_SendtoMarked_PopUp.Enabled = Menu_PopUp_SaveReportMarked.Enabled
			Menu_PopUp_SaveReportThis.Enabled = Not FinalReport.FocusedItem Is Nothing
			Menu_PopUp_SaveReport.Enabled = True
		Else
			Menu_PopUp_SaveReport.Enabled = False
		End If
	End Sub
    Private Sub SB_StatusText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SB_StatusText.TextChanged
        ' Hides the status panel when its text is empty or only spaces.
        SB_StatusText.Visible = (Trim(SB_StatusText.Text) <> "")
    End Sub
    ''' <summary>
    ''' Shows a row's ToolTipText only while the mouse is over that row's status cell. Any exception
    ''' clears the tooltip instead.
    ''' </summary>
    Private Sub FinalReport_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FinalReport.MouseMove

        Dim i As Integer
        Dim iColIx As Integer

        iColIx = -1
        Try
            ' Hit-testing at x = 10 finds the row under the pointer whatever the horizontal
            ' position, since the first column starts at the left edge.
            If FinalReport.GetItemAt(10, e.Y) Is Nothing Then
                ToolTip1.SetToolTip(FinalReport, (""))
                Exit Sub
            End If
            ' Get index of column Status
            For i = 0 To FinalReport.Columns.Count - 1
                ' The status column is found by its caption, compared without regard to case, so
                ' it still works after columns are reordered.
                If UCase(FinalReport.Columns.Item(i).Text) = UCase(tokenColumnHeadingStatus) Then
                    iColIx = i
                    Exit For
                End If
            Next i
            ' exit if column by caption not found
            If iColIx = -1 Then Exit Sub

            ' Tooltip only if mouse above column status
            If FinalReport.HitTest(e.X, e.Y).SubItem Is FinalReport.GetItemAt(10, e.Y).SubItems(iColIx) Then
                Dim sHelp As String = FinalReport.GetItemAt(10, e.Y).ToolTipText
                ' The tooltip is set only when its text changes, so moving within the same cell
                ' doesn't reset it.
                If ToolTip1.GetToolTip(Me.FinalReport) <> sHelp Then
                    ToolTip1.SetToolTip(Me.FinalReport, (sHelp))
                End If
            Else
                ToolTip1.SetToolTip(Me.FinalReport, (""))
            End If
        Catch ex As Exception
            ToolTip1.SetToolTip(FinalReport, (""))
        End Try
    End Sub

End Class
