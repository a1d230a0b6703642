' A user control that collects the recipient, cover-sheet template and overlay tray for sending a
' fax with a front page, and turns them into a TIFF. Recipient text comes in through SetRecipient
' or the fax drop-down, whose entries have the form "comment, number". It goes out through the Get
' functions, with GetReceiverFax taking the part after the last comma. The template list is filled
' from the profile's front page directory on demand, and the Enter handler caches it briefly.
' GenerateFrontPageTiff reads these controls and the profile into fifteen replacement tags,
' renders the template, and can merge in an overlay chosen by tray.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class SendWithFrontPage
	Inherits System.Windows.Forms.UserControl
	''' <summary>
	''' Directory used at the last template list refill; when it differs from the profile's current
	''' directory, the next entry into the box forces a refill.
	''' </summary>
	Dim LastFrontPageDir As String
	''' <summary>
	''' Time_t value taken at the last template list refill; FrontPageFileName_Enter refills again
	''' once more than 2 units have passed since then.
	''' </summary>
	Dim LastFrontPageDirCheckedTime As Integer
	''' <summary>
	''' When true, the fax box's text and selection handlers skip their checks and parsing.
	''' </summary>
	Private IsInitializing As Boolean
	' The tray number of each entry in UseOverlayTrayNumber, as FillOverlayComboBox lists them.
	Private OverlayTrays As New List(Of Integer)

	Private Sub UserControl_Initialize()
	End Sub

	''' <summary>
	''' Ctrl+A selects all text of the active child control; if that child is not a TextBox the cast
	''' fails and the empty error handler ends the sub quietly.
	''' </summary>
	Public Sub SendWithFrontPage_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		' Dividing KeyData by &H10000 leaves only the modifier bits, so Ctrl alone gives 2, which
		' matches CtrlMask; Ctrl+Shift gives 3 and does not match.
		Dim Shift As Short = eventArgs.KeyData \ &H10000
		On Error GoTo SendWithFrontPage_KeyDown_Error


		If KeyCode = System.Windows.Forms.Keys.A And Shift = VB6.ShiftConstants.CtrlMask Then
			CType(Me.ActiveControl, System.Windows.Forms.TextBox).SelectionStart = 0
			CType(Me.ActiveControl, System.Windows.Forms.TextBox).SelectionLength = Len(CType(Me.ActiveControl, System.Windows.Forms.TextBox).Text)
		End If

SendWithFrontPage_KeyDown_Exit:
		Exit Sub

SendWithFrontPage_KeyDown_Error: 

	End Sub

	Private Sub SendWithFrontPage_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize

		' should not be needed but is not harmful
		On Error Resume Next

		' Calling both Enter handlers refreshes the template and overlay lists on every resize,
		' not only when the user enters those fields.
		FrontPageFileName_Enter(FrontPageFileName, New System.EventArgs())
		OverlayFileName_Enter(OverlayFileName, New System.EventArgs())
		' The phone box follows the company box width with a fixed 343-pixel difference.
		ReceiverPhone.Width = ReceiverCompany.Width - 343
	End Sub

	''' <summary>
	''' Empties the fax list and every recipient and message field; the template and overlay choices
	''' are left as they are.
	''' </summary>
	Public Sub ResetValues()
		If ReceiverFax.Items.Count > 0 Then
			ReceiverFax.Items.Clear()
		End If
		ReceiverFax.Text = ""
		ReceiverCompany.Text = ""
		ReceiverName.Text = ""
		ReceiverDepartment.Text = ""
		ReceiverPhone.Text = ""
		FrontPageSubject.Text = ""
		FrontPageMessage.Text = ""
	End Sub

	Public Sub SetFrontPageFileName(ByVal FileName As String)
		Dim i As Integer
		Dim CurrItem As String
		' The list is refilled first, so the match below runs against the current directory
		' contents.
		Call FillFrontPageComboBox()
		' Only the file title is compared, so a full path and a bare name select the same entry.
		FileName = Utilities.ChopPathName(FileName)
		For i = 0 To FrontPageFileName.Items.Count - 1
			CurrItem = VB6.GetItemString(FrontPageFileName, i)
			' Each entry is compared with the localized folder tag, a backslash and the title; if
			' none matches, the selection left by FillFrontPageComboBox stays.
			If CurrItem = Localized.GetLocalized("Fax4Win.SendFax.FrontPage.FolderTag", "%1", "%2", "%3") & "\" & FileName Then
				FrontPageFileName.SelectedIndex = i
				Exit For
			End If
		Next 
	End Sub

	''' <summary>
	''' Fills the recipient boxes. When Company is the only non-empty detail, it is parsed as a
	''' combined comment; otherwise each argument goes to its own box. The ByRef parameters are only
	''' read.
	''' </summary>
	Public Sub SetRecipient(ByRef FaxNumber As String, Optional ByRef Company As String = "", Optional ByRef Name_Renamed As String = "", Optional ByRef Department As String = "", Optional ByRef PhoneNumber As String = "")
		Dim Temp() As String
		' Fill Fax field
		ReceiverFax.Text = FaxNumber
		' Fill Company, Name and Department fields
		If Len(Company) > 0 And Len(Name_Renamed) = 0 And Len(Department) = 0 And Len(PhoneNumber) = 0 Then
			' Colon form: "Company : Name (Dept)" gives company "Company", name "Name" and
			' department "Dept" once the trailing ")" is dropped. The limit of 2 keeps any later
			' colons inside the name part.
			Temp = Split(Company, ":", 2)
			If UBound(Temp) = 1 Then
				' "Company : Name"
				ReceiverCompany.Text = Trim(Temp(0))
				Temp = Split(Temp(1), "(", 2)
				ReceiverName.Text = Trim(Temp(0))
				If UBound(Temp) = 1 Then
					' "Company : Name (department"
					ReceiverDepartment.Text = Trim(Temp(1))
					If Microsoft.VisualBasic.Right(ReceiverDepartment.Text, 1) = ")" Then
						ReceiverDepartment.Text = Microsoft.VisualBasic.Left(ReceiverDepartment.Text, Len(ReceiverDepartment.Text) - 1)
					End If
				Else
					' No Department available
					ReceiverDepartment.Text = ""
				End If
			Else
				' Comma form, split into at most three parts: "Company, Name, Dept" fills all
				' three boxes, and any further commas stay inside the department.
				Temp = Split(Company, ",", 3)
				If UBound(Temp) >= 1 Then
					' "Company, Name"
					ReceiverCompany.Text = Trim(Temp(0))
					If UBound(Temp) >= 1 Then ReceiverName.Text = Trim(Temp(1))
					If UBound(Temp) >= 2 Then
						' "Company, Name, department"
						ReceiverDepartment.Text = Trim(Temp(2))
					End If
				Else
					' Contact is a company (and we allow also "Company (department" here)
					Temp = Split(Temp(0), "(", 2)
					' Neither colon nor comma: "Company (Dept)" gives company "Company" and
					' department "Dept", while plain "Company" leaves the department empty.
					ReceiverCompany.Text = Trim(Temp(0))
					If UBound(Temp) >= 1 Then
						' "Company (department"
						ReceiverDepartment.Text = Trim(Temp(1))
						If Microsoft.VisualBasic.Right(ReceiverDepartment.Text, 1) = ")" Then
							ReceiverDepartment.Text = Microsoft.VisualBasic.Left(ReceiverDepartment.Text, Len(ReceiverDepartment.Text) - 1)
						End If
					Else
						ReceiverDepartment.Text = ""
					End If
				End If
			End If
			' A parsed comment never carries a phone number, so the phone box is cleared.
			ReceiverPhone.Text = ""
		Else
			ReceiverCompany.Text = Company
			ReceiverName.Text = Name_Renamed
			ReceiverDepartment.Text = Department
			ReceiverPhone.Text = PhoneNumber
		End If
	End Sub

	''' <summary>
	''' Takes the text after the last comma, trimmed, as the number, matching the "comment, number"
	''' entries built by ReceiverFax_Add; "Company: Name, 555 0100" yields "555 0100". Text with no
	''' comma comes back whole and trimmed.
	''' </summary>
	Public Function GetReceiverFax() As String
		Dim Temp() As String
		Dim Ret As String
		'UPGRADE_WARNING: VB6 InStr() can return 0. The semantics of the return value have changed. Click for details: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAC40207-1244-4DCD-C2DB-3AB4EDD79704"'
		If InStr(ReceiverFax.Text, ",") <> -1 Then
			' Entry with comment: the number is the last part
			Temp = Split(ReceiverFax.Text, ",")
			Ret = Trim(Temp(UBound(Temp)))
		Else
			' Single number
			Ret = ReceiverFax.Text
		End If
		' Return the current Receiver Fax number
		GetReceiverFax = Ret
	End Function

	''' <summary>
	''' Builds the reverse of SetRecipient's colon form: company, then ": name", then "
	''' (department)"; a department on its own gets no parentheses. Company "A", name "B" and
	''' department "C" give "A: B (C)", which SetRecipient parses back into the same three boxes.
	''' </summary>
	Public Function GetReceiverComment() As String
		Dim Ret As String
		Ret = ReceiverCompany.Text
		If Len(ReceiverName.Text) > 0 Then
			If Len(Ret) > 0 Then Ret = Ret & ": "
			Ret = Ret & ReceiverName.Text
		End If
		If Len(ReceiverDepartment.Text) > 0 Then
			If Len(Ret) > 0 Then
				Ret = Ret & " (" & ReceiverDepartment.Text & ")"
			Else
				Ret = Ret & ReceiverDepartment.Text
			End If
		End If
		' Return the current receiver comment
		GetReceiverComment = Ret
	End Function

	Public Function GetReceiverPhone() As String
		Dim Ret As String
		Ret = ReceiverPhone.Text
		' Return the current receiver phone number
		GetReceiverPhone = Ret
	End Function

	Public Function GetSubject() As String
		Dim Ret As String
		Ret = FrontPageSubject.Text
		' Return the current subject
		GetSubject = Ret
	End Function

	Public Function GetMessage() As String
		Dim Ret As String
		Ret = FrontPageMessage.Text
		' Return the current message
		GetMessage = Ret
	End Function

	''' <summary>
	''' Stores entries as "comment, number", the layout that GetReceiverFax and
	''' ReceiverFax_SelectedIndexChanged split at the last comma.
	''' </summary>
	Public Sub ReceiverFax_Add(ByRef CallNumber As String, ByRef Comment As String)
		Dim Tmp As String
		On Error GoTo ReceiverFax_Add_Error
		Tmp = Comment & ", " & CallNumber
		ReceiverFax.Items.Add(Tmp)

ReceiverFax_Add_Exit: 
		Exit Sub

ReceiverFax_Add_Error: 

		' Duplicate - the item was already on the list
		Resume ReceiverFax_Add_Exit
	End Sub

	''' <summary>
	''' Drops only the drop-down suggestions; whatever the user has in the fax box survives the
	''' clear.
	''' </summary>
	Public Sub ReceiverFax_ClearList()
		Dim CurrentText As String
		' keep the current text box contents
		CurrentText = ReceiverFax.Text
		ReceiverFax.Items.Clear()
		ReceiverFax.Text = CurrentText
	End Sub

	Private Sub ReceiverFax_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReceiverFax.SelectedValueChanged

	End Sub

	''' <summary>
	''' Runs on every text change, including text set by SetRecipient and ResetValues.
	''' </summary>
	Private Sub ReceiverFax_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ReceiverFax.TextChanged

		Dim Msg As String
		Dim AreaCode As String
		If Not IsInitializing Then
			' Fax number has changed
			AreaCode = ""
			' This path applies only when UseAreaCode reports 0 and the number is non-empty and
			' starts with neither "0" nor "+".
			If Profile.UseAreaCode(AreaCode) = 0 And Len(GetReceiverFax) > 0 And Microsoft.VisualBasic.Left(GetReceiverFax, 1) <> "0" And Microsoft.VisualBasic.Left(GetReceiverFax, 1) <> "+" Then
				If InStr(GetReceiverFax, ",") = -1 Then
					Msg = Localized.GetLocalized("Fax4Win.SendFax.NumberInvalid.Msg", "%1", "%2", "%3")
					'UPGRADE_WARNING: MsgBox has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
					MsgBox(Msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly + MsgBoxStyle.MsgBoxSetForeground, Localized.GetLocalized("Fax4Win.SendFax.NumberInvalid.Caption", "%1", "%2", "%3"))
					ReceiverFax.Focus()
				End If
			End If
		End If
	End Sub


	''' <summary>
	''' Runs when focus leaves the fax box, and only while the personal black list box on the send
	''' form is checked. A black-listed number only triggers a warning; it stays in the box.
	''' </summary>
	Private Sub ReceiverFax_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ReceiverFax.Leave
		Dim Msg As String
		Dim CallNumber As String
		Dim Beautified As String
		Dim Found As Boolean
		Dim Blacklisted As Boolean
		If Fax4Win.SendFaxForm.UsePersonalBlackList.CheckState = System.Windows.Forms.CheckState.Checked Then
			CallNumber = GetReceiverFax
			' Both the length test and the black list lookup use Beautify's result, not the raw
			' box text.
			Beautified = Beautify(CallNumber, Found, Blacklisted, False)
			' Check black list only if the new number has 9 digits which includes at least
			'  the entire 7 digit area code, extension and 7 digit phone number
			If Len(Beautified) >= 9 Then
				If CallNumberIsBlackListed(Beautified) Then
					Msg = Localized.GetLocalized("Fax4Win.SendFax.NumberBlacklisted.Msg", "%1", "%2", "%3")
					'UPGRADE_WARNING: MsgBox has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
					MsgBox(Msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly + MsgBoxStyle.MsgBoxSetForeground, Localized.GetLocalized("Fax4Win.SendFax.NumberBlacklisted.Caption", "%1", "%2", "%3"))
				End If
			End If
		End If
	End Sub

	''' <summary>
	''' Selecting a list entry splits it back into number and comment and hands the comment to
	''' SetRecipient for parsing.
	''' </summary>
	Private Sub ReceiverFax_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ReceiverFax.SelectedIndexChanged
		Dim Callers() As String
		Dim CallNumber As String
		Dim Comment As String
		Dim Company As String
		Dim Name_Renamed As String
		Dim Department As String
		Dim PhoneNumber As String
		If Not IsInitializing Then
			If Trim(ReceiverFax.Text) <> "" Then
				Callers = Split(ReceiverFax.Text, ",")
				' A bare number with no comma or padding equals the box text, so the check below
				' skips reparsing it.
				CallNumber = Trim(Callers(UBound(Callers)))
				' Drops the number piece; for text without a comma this leaves an empty array.
				ReDim Preserve Callers(UBound(Callers) - 1)
				' Changed from the manual select
				If CallNumber <> ReceiverFax.Text Then
					' The number is removed from the list entry
					Comment = Join(Callers, ",")
					Name_Renamed = ""
					Department = ""
					PhoneNumber = ""
					' The entry "Company: Name (Dept), 555 0100" gives number "555 0100" and
					' comment "Company: Name (Dept)". The join restores commas that were inside
					' the comment. Because the other details are empty, SetRecipient parses the
					' comment, and its write to the fax text fires TextChanged again.
					SetRecipient(CallNumber, Comment, Name_Renamed, Department, PhoneNumber)
				End If
			End If
		End If
	End Sub

	''' <summary>
	''' Copies only the selected part of the fax box to the clipboard on Ctrl+C.
	''' </summary>
	Private Sub ReceiverFax_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ReceiverFax.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		Dim Shift As Short = eventArgs.KeyData \ &H10000

		If KeyCode = System.Windows.Forms.Keys.C And Shift = VB6.ShiftConstants.CtrlMask Then
			If Len(ReceiverFax.SelectedText) > 0 Then
				My.Computer.Clipboard.SetText(ReceiverFax.SelectedText)
			End If
			Shift = 0
		End If
	End Sub

	''' <summary>
	''' Filters typed characters: a rejected key is marked by setting KeyAscii to 0, and the end of
	''' the sub turns that into Handled, so the character never reaches the box.
	''' </summary>
	Private Sub ReceiverFax_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles ReceiverFax.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Dim Msg As String

		' Allow ctrl+v paste from clipboard and ctrl+c copy to clipboard
		If KeyAscii = 22 Or KeyAscii = 3 Then
			'UPGRADE_WARNING: Event ReceiverFax.KeyPress may fire when form is initializing. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
		ElseIf ((Profile.CountryCode <> 1) And (Profile.UseAreaCode = 0)) And ReceiverFax.SelectionStart = 0 And KeyAscii <> Asc("+") And KeyAscii <> Asc("0") Then
			Msg = Localized.GetLocalized("Fax4Win.SendFax.NumberInvalid.Msg", "%1", "%2", "%3")
			'UPGRADE_WARNING: MsgBox has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
			MsgBox(Msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly + MsgBoxStyle.MsgBoxSetForeground, Localized.GetLocalized("Fax4Win.SendFax.NumberInvalid.Caption", "%1", "%2", "%3"))
			KeyAscii = 0
		Else
			' Every other character, letters and commas included, is rejected, so a typed number
			' holds only digits, spaces, slashes, dashes and a leading plus.
			Select Case KeyAscii
				Case Asc(" "), Asc("/"), Asc("-"), 8
					' allow dash, slash, space and backspace
				Case 48 To 57
					' allow digits
				Case Asc("+")
					' allow + only at the beginning
					If ReceiverFax.SelectionStart <> 0 Then
						KeyAscii = 0
					End If
				Case Else
					KeyAscii = 0
			End Select
		End If
		' Writing Chr(0) back and setting Handled together suppress a rejected key.
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	''' <summary>
	''' Rebuilds the template list from the "*.rtf" files in the profile directory and reselects the
	''' current title. It falls back to the profile's default title when the box was empty, and to
	''' the first entry when nothing ends up selected.
	''' </summary>
	Private Sub FillFrontPageComboBox()
		Dim i As Integer
		Dim SelectedFileName As String
		Dim FrontPageDir As String
		Dim FileNames As Utilities.StringArray

		On Error GoTo FillComboboxError

		' The current directory and filename
		FrontPageDir = Profile.FrontPageDir
		SelectedFileName = FrontPageFileName.Text
		SelectedFileName = Utilities.ChopPathName(SelectedFileName)
		If Len(SelectedFileName) = 0 Then
			' in the first call we take the default file name
			SelectedFileName = Utilities.ChopPathName(Profile.FrontPageFileName)
		End If

		' Clear the comboboxes
		FrontPageFileName.Items.Clear()
		' Fill it with possible alternatives
		FileNames = FrontPage.GetFileNames(FrontPageDir, "*.rtf")
		On Error GoTo FillComboboxError
		For i = LBound(FileNames.Values) To UBound(FileNames.Values)
			If Len(FileNames.Values(i)) > 0 Then
				FrontPageFileName.Items.Add(FileNames.Values(i))
			End If
		Next 
		' IndexOf gives -1 when the title is absent, which leaves no selection for the fallback
		' below.
		FrontPageFileName.SelectedIndex = FrontPageFileName.Items.IndexOf(SelectedFileName)

' Reached both after normal filling and after any error, so a partly filled list still gets its
' first entry selected when the box text is empty.
FillComboboxError: 
		On Error Resume Next
		' if we have no selection, we take the first filename
		If FrontPageFileName.Items.Count > 0 Then
			If Len(FrontPageFileName.Text) = 0 Then
				FrontPageFileName.SelectedIndex = 0
			End If
		End If
	End Sub

	''' <summary>
	''' Keeps only the title of the box text and joins it to the profile's front page directory, so
	''' the result always lies in that directory; with an empty box it returns "".
	''' </summary>
	Public Function GetFrontPageFileName() As String
		Dim FrontPageDirName As String
		Dim FrontPageFileTitle As String
		' Get filename only
		FrontPageFileTitle = FrontPageFileName.Text
		FrontPageFileTitle = Utilities.ChopPathName(FrontPageFileTitle)
		If Len(FrontPageFileTitle) > 0 Then
			FrontPageDirName = Profile.FrontPageDir
			FrontPageDirName = FrontPageDirName & "\" & FrontPageFileTitle
		Else
			FrontPageDirName = ""
		End If
		GetFrontPageFileName = FrontPageDirName
	End Function

	''' <summary>
	''' Refills the template list on focus only when the profile directory changed or more than 2
	''' Time_t units passed since the last refill, so frequent focus changes and resizes do not
	''' rescan the folder each time. Any error ends the sub silently.
	''' </summary>
	Private Sub FrontPageFileName_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FrontPageFileName.Enter
		Dim sinceLastCheckSeconds As Integer

		On Error GoTo FrontPageFileName_Enter_Error

		sinceLastCheckSeconds = Time_t() - LastFrontPageDirCheckedTime
		If LastFrontPageDir <> Profile.FrontPageDir Or sinceLastCheckSeconds > 2 Then
			' Cache has timed out or the current dir is different than the last dir check
			Call FillFrontPageComboBox()
			LastFrontPageDir = Profile.FrontPageDir
			LastFrontPageDirCheckedTime = Time_t()
		End If

FrontPageFileName_Enter_Exit: 
		Exit Sub
FrontPageFileName_Enter_Error: 
	End Sub

	''' <summary>
	''' Checks the template choice before sending and returns True only when a title is selected and
	''' its file exists. When the folder has no templates, or the file is missing and there is at
	''' most one entry, the user may open the profile dialog on its front page tab. Answering Yes
	''' jumps back to TestConfig to refill and recheck, and No returns False.
	''' </summary>
	Public Function FrontPageFileName_Check() As Boolean
		Dim Answer As MsgBoxResult
		Dim FrontPageFileName As String
		Dim Msg As String

TestConfig: 
		' Load Front Page dir
		Call FillFrontPageComboBox()
		FrontPageFileName = Me.GetFrontPageFileName
		If Len(FrontPageFileName) = 0 And Me.FrontPageFileName.Items.Count = 0 Then
			Msg = Localized.GetLocalized("Fax4Win.SendFax.BadFrontPageConfig.Msg_NoFiles", "%1", "%2", "%3")

			'UPGRADE_WARNING: MsgBox has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
			Answer = MsgBox(Msg, MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, Localized.GetLocalized("Fax4Win.SendFax.BadFrontPageConfig.Caption", "%1", "%2", "%3"))
			If Answer = MsgBoxResult.Yes Then
				Fax4Win.Profiles.ShowModal("Tab_FrontPage", False)
				GoTo TestConfig
			End If
		ElseIf FileExists(FrontPageFileName) = 0 And Me.FrontPageFileName.Items.Count <= 1 Then
			Msg = Localized.GetLocalized("Fax4Win.SendFax.BadFrontPageConfig.Msg_TemplateNotFound", FrontPageFileName, "%2", "%3")

			'UPGRADE_WARNING: MsgBox has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
			Answer = MsgBox(Msg, MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, Localized.GetLocalized("Fax4Win.SendFax.BadFrontPageConfig.Caption", "%1", "%2", "%3"))
			If Answer = MsgBoxResult.Yes Then
				Fax4Win.Profiles.ShowModal("Tab_FrontPage", False)
				GoTo TestConfig
			End If
		Else
			' With two or more entries, a missing or unselected template shows only a warning and
			' returns False, without offering the settings dialog.
			If Len(FrontPageFileName) = 0 Then
				Msg = Localized.GetLocalized("Fax4Win.SendFax.BadFrontPageConfig.NoTemplate.Msg", "%1", "%2", "%3")
				'UPGRADE_WARNING: MsgBox has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				MsgBox(Msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Localized.GetLocalized("Fax4Win.SendFax.BadFrontPageConfig.NoTemplate.Caption", "%1", "%2", "%3"))
			ElseIf FileExists(FrontPageFileName) = 0 Then
				Msg = Localized.GetLocalized("Fax4Win.SendFax.BadFrontPageConfig.NotFound.Msg", FrontPageFileName, "%2", "%3")
				'UPGRADE_WARNING: MsgBox has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				MsgBox(Msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Localized.GetLocalized("Fax4Win.SendFax.BadFrontPageConfig.NotFound.Caption", "%1", "%2", "%3"))
			Else
				' Ready to check other parameters
				FrontPageFileName_Check = True
			End If
		End If

	End Function

	''' <summary>
	''' Refills the overlay list on entry while keeping the choice the user already made.
	''' </summary>
	Private Sub OverlayFileName_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OverlayFileName.Enter
		Dim Filled As Boolean
		Dim OverlayState As System.Windows.Forms.CheckState
		Dim TrayIndex As Integer
		On Error GoTo OverlayFileName_Enter_Error

		' Keep the choice already made in the control across the refill
		Filled = UseOverlayTrayNumber.Items.Count > 0
		OverlayState = UseOverlay.CheckState
		TrayIndex = UseOverlayTrayNumber.SelectedIndex
		FillOverlayComboBox()
		' The saved check state and index come back only if the list had entries before the refill
		' and still has some; otherwise the profile values set by FillOverlayComboBox stand. An
		' index beyond the new end is not restored.
		If Filled And UseOverlayTrayNumber.Items.Count > 0 Then
			UseOverlay.CheckState = OverlayState
			If TrayIndex >= 0 And TrayIndex < UseOverlayTrayNumber.Items.Count Then
				UseOverlayTrayNumber.SelectedIndex = TrayIndex
			End If
		End If

OverlayFileName_Enter_Exit: 
		Exit Sub

OverlayFileName_Enter_Error:

	End Sub

	''' <summary>
	''' The tray box and its label are usable only while the overlay box is not unchecked.
	''' </summary>
	Private Sub UseOverlay_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UseOverlay.CheckStateChanged
		If UseOverlay.CheckState <> System.Windows.Forms.CheckState.Unchecked Then
			Label6.Enabled = True
			UseOverlayTrayNumber.Enabled = True
		Else
			Label6.Enabled = False
			UseOverlayTrayNumber.Enabled = False
		End If
	End Sub

	''' <summary>
	''' Lists the file titles of overlay trays 1 to 5 that have a file set, and records each entry's
	''' tray number in OverlayTrays at the same index. If trays 2 and 4 are set, entries 0 and 1
	''' appear and OverlayTrays holds 2 and 4.
	''' </summary>
	Public Sub FillOverlayComboBox()
		Dim FileTitle As String
		Dim i As Integer
		' The check state is reset from the profile on every fill.
		UseOverlay.CheckState = Profile.UseOverlay
		UseOverlayTrayNumber.Items.Clear()
		OverlayTrays.Clear()
		For i = 1 To 5
			If Profile.OverlayTrayFileName(i).Length > 0 Then
				' The title is the text after the last backslash; a path ending in a backslash
				' gives an empty title and the tray is skipped. A name with no backslash is kept
				' whole, since LastIndexOf returns -1.
				FileTitle = Profile.OverlayTrayFileName(i).Substring(Profile.OverlayTrayFileName(i).LastIndexOf("\") + 1)
				If FileTitle.Length > 0 Then
					UseOverlayTrayNumber.Items.Add(FileTitle)
					OverlayTrays.Add(i)
				End If
			End If
		Next 
		' With no overlay files the whole overlay choice is disabled, whatever the profile's check
		' state.
		If UseOverlayTrayNumber.Items.Count = 0 Then
			UseOverlay.Enabled = False
			Label6.Enabled = False
			UseOverlayTrayNumber.Enabled = False
		Else
			' The profile value is used as a list index, not as a tray number.
			UseOverlayTrayNumber.SelectedIndex = Profile.UseOverlayTrayNumber
			UseOverlay.Enabled = True
			If UseOverlay.CheckState <> System.Windows.Forms.CheckState.Unchecked Then
				Label6.Enabled = True
				UseOverlayTrayNumber.Enabled = True
			Else
				Label6.Enabled = False
				UseOverlayTrayNumber.Enabled = False
			End If
		End If
	End Sub

	''' <summary>
	''' Renders the selected template to TiffFileName with fifteen tag replacements and returns the
	''' text from FrontPage.GenerateTiff, or the error message when the template is unselected or
	''' missing. Silent suppresses message boxes and focus changes, but the message is still
	''' returned. UseHighRes is passed through unchanged.
	''' </summary>
	Public Function GenerateFrontPageTiff(ByRef TiffFileName As String, Optional ByRef UseHighRes As Integer = -1, Optional ByRef Silent As Boolean = False) As String
		Dim Result As String
		Dim Replacements(14) As FrontPage.StringReplacement
		Dim FrontPageFileName As String
		Dim Margins() As String
		Dim Msg As String
		Dim res As String
		Dim OverlayTiffName As String

		FrontPageFileName = Me.GetFrontPageFileName
		If Len(FrontPageFileName) = 0 Then
			Msg = Localized.GetLocalized("Fax4Win.SendFax.BadFrontPageConfig.NoTemplate.Msg", "%1", "%2", "%3")
			If Not Silent Then
				'UPGRADE_WARNING: MsgBox has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				MsgBox(Msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Localized.GetLocalized("Fax4Win.SendFax.BadFrontPageConfig.NoTemplate.Caption", "%1", "%2", "%3"))
				Me.FrontPageFileName.Focus()
			End If
			Result = Msg
		ElseIf FileExists(FrontPageFileName) = 0 Then
			Msg = Localized.GetLocalized("Fax4Win.SendFax.BadFrontPageConfig.NotFound.Msg", FrontPageFileName, "%2", "%3")
			If Not Silent Then
				'UPGRADE_WARNING: MsgBox has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				MsgBox(Msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Localized.GetLocalized("Fax4Win.SendFax.BadFrontPageConfig.NotFound.Caption", "%1", "%2", "%3"))
				Me.FrontPageFileName.Focus()
			End If
			' The list is refilled after a missing file, so a template that has vanished drops out
			' of the box.
			FillFrontPageComboBox()
			Result = Msg
		Else
			' Define replacements
			Replacements(0).Pattern = "Fax4Win.FrontPage.ReplaceTag.SenderName"
			Replacements(0).Replace = Profile.SenderName
			Replacements(1).Pattern = "Fax4Win.FrontPage.ReplaceTag.SenderDepartment"
			Replacements(1).Replace = Profile.SenderDepartment
			Replacements(2).Pattern = "Fax4Win.FrontPage.ReplaceTag.SenderCompany"
			Replacements(2).Replace = Profile.SenderCompany
			Replacements(3).Pattern = "Fax4Win.FrontPage.ReplaceTag.SenderFax"
			Replacements(3).Replace = Profile.SenderFax
			Replacements(4).Pattern = "Fax4Win.FrontPage.ReplaceTag.SenderPhone"
			Replacements(4).Replace = Profile.SenderPhone
			Replacements(5).Pattern = "Fax4Win.FrontPage.ReplaceTag.SenderEMail"
			Replacements(5).Replace = Profile.SenderEMail
			Replacements(6).Pattern = "Fax4Win.FrontPage.ReplaceTag.ReceiverName"
			Replacements(6).Replace = ReceiverName.Text
			Replacements(7).Pattern = "Fax4Win.FrontPage.ReplaceTag.ReceiverDepartment"
			Replacements(7).Replace = ReceiverDepartment.Text
			Replacements(8).Pattern = "Fax4Win.FrontPage.ReplaceTag.ReceiverCompany"
			Replacements(8).Replace = ReceiverCompany.Text
			Replacements(9).Pattern = "Fax4Win.FrontPage.ReplaceTag.ReceiverFax"
			Replacements(9).Replace = GetReceiverFax
			Replacements(10).Pattern = "Fax4Win.FrontPage.ReplaceTag.ReceiverPhone"
			Replacements(10).Replace = ReceiverPhone.Text
			Replacements(11).Pattern = "Fax4Win.FrontPage.ReplaceTag.Subject"
			Replacements(11).Replace = FrontPageSubject.Text
			Replacements(12).Pattern = "Fax4Win.FrontPage.ReplaceTag.MessageText"
			Replacements(12).Replace = FrontPageMessage.Text
			Replacements(13).Pattern = "Fax4Win.FrontPage.ReplaceTag.PageCount"
			' The front page adds one page: a count of "3" on the send form gives "4". Val turns a
			' blank or non-numeric count into 0, which gives "1".
			Replacements(13).Replace = VB6.Format(Val(Fax4Win.SendFaxForm.PageCount.Text) + 1, "0")
			Replacements(14).Pattern = "Fax4Win.FrontPage.ReplaceTag.SendDate"
			' Rate box index 2 uses the scheduled date; any other index uses today's date.
			If Fax4Win.SendFaxForm.RateCombo.SelectedIndex = 2 Then

				' The scheduled date is built from its parts, so the separators are literal. Day 5
				' and month 3 give "05/03/" plus the four-digit year in the first format, and an
				' unlisted format falls back to dots, as "05.03." plus the year.
				If Profile.DefaultDateFormat(Profile.CurrProfileKey) = "dd/MM/yyyy" Then
					' Show future date
					Replacements(14).Replace = VB6.Format(Fax4Win.SendFaxForm.Scheduled.Value.Day, "00") & "/" & VB6.Format(Fax4Win.SendFaxForm.Scheduled.Value.Month, "00") & "/" & VB6.Format(Fax4Win.SendFaxForm.Scheduled.Value.Year, "0000")
				ElseIf Profile.DefaultDateFormat(Profile.CurrProfileKey) = "MM/dd/yyyy" Then
					Replacements(14).Replace = VB6.Format(Fax4Win.SendFaxForm.Scheduled.Value.Month, "00") & "/" & VB6.Format(Fax4Win.SendFaxForm.Scheduled.Value.Day, "00") & "/" & VB6.Format(Fax4Win.SendFaxForm.Scheduled.Value.Year, "0000")
				ElseIf Profile.DefaultDateFormat(Profile.CurrProfileKey) = "yyyy-MM-dd" Then
					Replacements(14).Replace = VB6.Format(Fax4Win.SendFaxForm.Scheduled.Value.Year, "0000") & "-" & VB6.Format(Fax4Win.SendFaxForm.Scheduled.Value.Month, "00") & "-" & VB6.Format(Fax4Win.SendFaxForm.Scheduled.Value.Day, "00")
				Else
					Replacements(14).Replace = VB6.Format(Fax4Win.SendFaxForm.Scheduled.Value.Day, "00") & "." & VB6.Format(Fax4Win.SendFaxForm.Scheduled.Value.Month, "00") & "." & VB6.Format(Fax4Win.SendFaxForm.Scheduled.Value.Year, "0000")
				End If

			Else
				' The date is always written in the program's own date format

				'always system date
				If Profile.DefaultDateFormat(Profile.CurrProfileKey) = "dd/MM/yyyy" Then
					' The backslashes make the slashes literal rather than the locale's date
					' separator; other formats go to Format unchanged.
					Replacements(14).Replace = VB6.Format(Today, "dd\/MM\/yyyy")
				ElseIf Profile.DefaultDateFormat(Profile.CurrProfileKey) = "MM/dd/yyyy" Then
					Replacements(14).Replace = VB6.Format(Today, "MM\/dd\/yyyy")
				Else
					Replacements(14).Replace = VB6.Format(Today, Profile.DefaultDateFormat(Profile.CurrProfileKey))
				End If
			End If

			' Generate front page
			Margins = Split(Profile.FrontPageMargins, ";")
			' Any check state other than Unchecked counts as true. The profile margins string
			' holds four ";"-separated values, which are passed in order as the four margins.
			If UseOverlay.CheckState Then
				' With an overlay, the template is first rendered to an interim file beside the
				' target, then merged with the chosen tray's overlay file into TiffFileName.
				OverlayTiffName = TiffFileName & ".interim.tif"
				Result = FrontPage.GenerateTiff(Replacements, FrontPageFileName, OverlayTiffName, Val(Margins(0)), Val(Margins(1)), Val(Margins(2)), Val(Margins(3)), UseHighRes, "Norvato", Silent)
				' The tray number is the one the list entry was filled from.
				res = Profile.OverlayTrayFileName(OverlayTrayForIndex(UseOverlayTrayNumber.SelectedIndex))

				Import.TiffOverlay(OverlayTiffName, res, TiffFileName)

				' Remove the interim
				If IO.File.Exists(OverlayTiffName) Then
					IO.File.Delete(OverlayTiffName)
				End If
			Else
				Result = FrontPage.GenerateTiff(Replacements, FrontPageFileName, TiffFileName, Val(Margins(0)), Val(Margins(1)), Val(Margins(2)), Val(Margins(3)), UseHighRes, "Norvato", Silent)
			End If
		End If
		GenerateFrontPageTiff = Result
	End Function

	''' <summary>
	''' Maps a list index to its tray number through OverlayTrays; an index outside the list falls
	''' back to index plus one, so -1 gives 0. With OverlayTrays holding 2 and 4, index 1 gives tray
	''' 4.
	''' </summary>
	Private Function OverlayTrayForIndex(ByVal Index As Integer) As Integer
		If Index >= 0 And Index < OverlayTrays.Count Then Return OverlayTrays(Index)
		Return Index + 1
	End Function

	''' <summary>
	''' Each time the control becomes visible the template selection is cleared, and the next list
	''' refill then reselects from the box text or the profile default.
	''' </summary>
	Private Sub SendWithFrontPage_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
		If Me.Visible Then
			FrontPageFileName.SelectedIndex = -1
		End If

	End Sub
End Class
