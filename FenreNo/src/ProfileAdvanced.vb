' A user control that edits one fax profile's advanced settings: default priority, date and time
' formats, resolution, cover-sheet type and text, blacklist use, favourites list, toolbar text,
' country and area codes, and a SendTo shortcut. ReadValues loads a profile's stored values into
' the controls, and WriteValues stores them back; both use the current profile key when none is
' given. Between those calls, the event handlers clean up input and call
' Fax4Win.Profiles().Changed() to mark the profile as modified. Most handlers do nothing while
' IsInitializing is set, and several also wait for Initialized. Both ReadValues and WriteValues
' create or delete the SendTo shortcut to PrintToFax4Win.exe so that it follows the stored flag.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class ProfileAdvanced
	Inherits System.Windows.Forms.UserControl
	
	''' <summary>
	''' Indexes into DefPriority's items, matching the insert order in UserControl_Initialize (the
	''' day entry first, the night entry second).
	''' </summary>
	Private Const ListIndexDayFax As Short = 0
	Private Const ListIndexNightFax As Short = 1
	
	''' <summary>
	''' Becomes True only at the end of UserControl_Initialize. Until then the priority, resolution,
	''' format and SendTo handlers ignore events, so filling the lists does not flag the profile as
	''' changed.
	''' </summary>
	Private Initialized As Boolean
	
	''' <summary>
	''' While True, most change handlers return at once, so loading values programmatically is not
	''' treated as a user edit.
	''' </summary>
	Private IsInitializing As Boolean
	
	Private Sub SendToNorvato_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SendToNorvato.CheckStateChanged
		If Not IsInitializing Then
			If Initialized Then
				Fax4Win.Profiles().Changed()
			End If
		End If
	End Sub
	
	''' <summary>
	''' Fills the combo lists and selects the first entry of each, ignoring errors. If PrioNowString
	''' is Nothing, the method stops after clearing the priority, date and time lists, and
	''' Initialized stays False.
	''' </summary>
	Private Sub UserControl_Initialize()
		On Error Resume Next
		Initialized = False
		
		DefPriority.Items.Clear()
		DateFormat.Items.Clear()
		TimeFormat.Items.Clear()
		If Fax4WinBasics.PrioNowString Is Nothing Then Exit Sub
		DefPriority.Items.Insert(0, Fax4WinBasics.PrioNowString)
		DefPriority.Items.Insert(1, Fax4WinBasics.PrioNightString)
		DefPriority.SelectedIndex = 0
		DefResolution.Items.Clear()
		DefResolution.Items.Insert(0, Fax4WinBasics.ResolutionHighString) 'Items(0)=ResolutionHighString
		DefResolution.Items.Insert(1, Fax4WinBasics.ResolutionLowString)
		DefResolution.SelectedIndex = 0
		' Each item's text is both the value stored in the profile and the Format pattern for the
		' sample display. ReadValues maps stored strings back to these same indexes, so the order
		' must stay in step with it.
		DateFormat.Items.Insert(0, "dd.MM.yyyy")
		DateFormat.Items.Insert(1, "dd/MM/yyyy")
		DateFormat.Items.Insert(2, "MM/dd/yyyy")
		DateFormat.Items.Insert(3, "yyyy-MM-dd")
		DateFormat.SelectedIndex = 0
		' Wir setzen die Datumsformatbeispielanzeige.
		If DateFormat.SelectedIndex = 1 Then
			DateFormatExmpl.Text = VB6.Format(Now, "(dd\/MM\/yyyy)")
		ElseIf DateFormat.SelectedIndex = 2 Then 
			DateFormatExmpl.Text = VB6.Format(Now, "(MM\/dd\/yyyy)")
		Else 
			DateFormatExmpl.Text = VB6.Format(Now, "(" & DateFormat.SelectedItem & ")")
		End If
		TimeFormat.Items.Insert(0, "HH:mm")
		TimeFormat.Items.Insert(1, "HH.mm")
		TimeFormat.Items.Insert(2, "h:mm AM/PM")
		TimeFormat.SelectedIndex = 0
		' Wir setzen die Zeitformatbeispielanzeige.
		TimeFormatExmpl.Text = Format(Now, "(" & TimeFormat.SelectedItem & ")")
		
		Initialized = True
	End Sub
	
	''' <summary>
	''' ProfileKey is ByRef, so when it comes in empty, the caller's variable receives the current
	''' profile key.
	''' </summary>
	Public Sub ReadValues(Optional ByRef ProfileKey As String = "")
		Dim link_filename As String
		Dim link_target As String
		Dim result, sendto As Integer
		Dim UseHeaderID As Integer
		
		If Len(ProfileKey) = 0 Then
			ProfileKey = Profile.CurrProfileKey("")
		End If
		
		' Die Prioritaet: entweder `sofort' oder `nach Mitternacht'
		If Profile.SendNowOrNight(ProfileKey) <> "night" Then
			DefPriority.SelectedIndex = ListIndexDayFax
		Else
			DefPriority.SelectedIndex = ListIndexNightFax
		End If
		' Wir müssen das Datumsformat auslesen.
		If Profile.DefaultDateFormat(ProfileKey) = "dd/MM/yyyy" Then
			DateFormat.SelectedIndex = 1
		ElseIf Profile.DefaultDateFormat(ProfileKey) = "MM/dd/yyyy" Then 
			DateFormat.SelectedIndex = 2
		ElseIf Profile.DefaultDateFormat(ProfileKey) = "yyyy-MM-dd" Then 
			DateFormat.SelectedIndex = 3
		Else 
			DateFormat.SelectedIndex = 0
		End If
		' Wir müssen das Zeitformat auslesen.
		If Profile.DefaultTimeFormat(ProfileKey) = "HH.mm" Then
			TimeFormat.SelectedIndex = 1
		ElseIf Profile.DefaultTimeFormat(ProfileKey) = "h:mm AM/PM" Then 
			TimeFormat.SelectedIndex = 2
		Else 
			TimeFormat.SelectedIndex = 0
		End If
		' Die Aufloesung: entweder `hoch' oder `niedrig'
		If Profile.DefResolution(ProfileKey) = "low" Then
			SetPrinterResolution(100)
			DefResolution.SelectedIndex = 1
		Else 
			SetPrinterResolution(200)
			DefResolution.SelectedIndex = 0
		End If
		' Ist die Aufloesung fixiert?
		DefResolution.Enabled = (Profile.ResolutionHidden(ProfileKey) = 0)
		DefResolution.Visible = (Profile.ResolutionHidden(ProfileKey) < 2)
		Label1.Visible = (Profile.ResolutionHidden(ProfileKey) < 2)
		' Der Faxvorblatt-Typ
		UseHeaderID = Profile.UseFaxHeader(ProfileKey)
		' Out-of-range stored header types are clamped, so a stored 5 or -1 selects UseHeader(2).
		If UseHeaderID < 0 Or UseHeaderID > 2 Then UseHeaderID = 2
		UseHeader.Item(UseHeaderID).Checked = True
		' Der Faxvorblatt-Text
		FaxHeader.Text = Profile.FaxHeader(ProfileKey)
		' Robinson liste
		UseBlackList.CheckState = CShort(Profile.UseBlackList(ProfileKey))
		' Favoriten
		Favourites.Text = Profile.FavouriteDistriList(ProfileKey)
		' Text in der Toolbar
		TextInToolBar.CheckState = CShort(Profile.TextInToolBar(ProfileKey))
		' The menu item is set and its click handler run only when the checkbox and the FaxView
		' menu item disagree, so the toolbar style changes only when needed.
		If (TextInToolBar.CheckState = System.Windows.Forms.CheckState.Checked) <> Fax4Win.FaxView().Menu_ToolbarStyle.Checked Then
			Fax4Win.FaxView().Menu_ToolbarStyle.Checked = TextInToolBar.CheckState
			Fax4Win.FaxView().Menu_ToolbarStyle_Click(Nothing, New System.EventArgs())
		End If
		' Die Landesvorwahl
		PlusCountryCode.Text = Profile.CountryCode(ProfileKey)
		' The country name is looked up from the code as stored, before the "00" prefix is added.
		' For example, "49" is looked up as "49" and then displayed as "0049".
		CountryNameLabel.Text = "(" & CountryNameByCountryCode((PlusCountryCode.Text)) & ")"
		If Strings.Left(PlusCountryCode.Text, 2) <> "00" Then
			PlusCountryCode.Text = "00" & PlusCountryCode.Text
		End If
		' Die Ortsvorwahl
		AreaCode.Text = Profile.AreaCode(ProfileKey)
		' Ortsvorwahl voranstellen?
		' In Kanada und USA wird die Ortsvorwahl nicht vorangestellt.
		Call UseAreaCode_CheckStateChanged(UseAreaCode, New System.EventArgs()) ' DefaultValue
		UseAreaCode.CheckState = CShort(Profile.UseAreaCode(ProfileKey))
		' Country code "001" disables both area-code controls, just as PlusCountryCode_Leave does.
		If PlusCountryCode.Text = "001" Then 'USA
			UseAreaCode.Enabled = False
			AreaCode.Enabled = False
		Else
			UseAreaCode.Enabled = True
			AreaCode.Enabled = True
		End If
		
		' The SendTo setting defaults to "1". Val turns a non-numeric value into 0, which unchecks
		' the box and removes the shortcut.
		sendto = CInt(Val(RegGetSetting(ProfileKey, "SendTo", "1", 0)))
		link_target = AppPath & "\PrintToFax4Win.exe"
		link_filename = System.Environment.GetFolderPath(Environment.SpecialFolder.SendTo)
		
		' The option is offered only when the executable exists and the SendTo folder path is
		' non-empty. Otherwise it is disabled, and WriteValues then skips the shortcut entirely.
		If FileExists(link_target) And Len(link_filename) > 0 Then
			SendToNorvato.Enabled = True
			
			link_filename = link_filename & "\" & GetLocalized("Fax4Win.Profile.Advanced.SendTo.Link_Filename", "%1", "%2", "%3")
			If sendto Then
				SendToNorvato.CheckState = System.Windows.Forms.CheckState.Checked
				If Not FileExists(link_filename) Then result = CreateLink(link_target, link_filename, GetLocalized("Fax4Win.Profile.Advanced.SendTo.Link_Comment", "%1", "%2", "%3"), "", "")
			Else
				SendToNorvato.CheckState = System.Windows.Forms.CheckState.Unchecked
				If FileExists(link_filename) Then
					result = DeleteFile(link_filename)
				End If
			End If
		Else
			SendToNorvato.Enabled = False
		End If
	End Sub
	
	''' <summary>
	''' Stores every control's value under ProfileKey, filled in from the current key when empty,
	''' and applies the printer resolution and toolbar style at once.
	''' </summary>
	Public Sub WriteValues(Optional ByRef ProfileKey As String = "")
		Dim link_filename As String
		Dim link_target As String
		Dim UseHeaderID As Short
		
		If Len(ProfileKey) = 0 Then
			ProfileKey = Profile.CurrProfileKey("")
		End If
		
		' Die Prioritaet
		If DefPriority.SelectedIndex = ListIndexNightFax Then
			Profile.SetSendNowOrNight("night", ProfileKey)
		Else
			Profile.SetSendNowOrNight("now", ProfileKey)
		End If
		' Die Datumsformat
		Profile.SetDefaultDateFormat(DateFormat.SelectedItem, ProfileKey)
		' Das Zeitformat
		Profile.SetDefaultTimeFormat(TimeFormat.SelectedItem, ProfileKey)
		' Die Aufloesung
		If DefResolution.Text = ResolutionLowString Then
			SetPrinterResolution(100)
			Profile.SetDefResolution("low", ProfileKey)
		Else
			SetPrinterResolution(200)
			Profile.SetDefResolution("high", ProfileKey)
		End If
		' Der Faxvorblatt-Typ
		UseHeaderID = 0
		If UseHeader(1).Checked Then
			UseHeaderID = 1
		ElseIf UseHeader(2).Checked Then 
			UseHeaderID = 2
		End If
		Profile.SetUseFaxHeader(UseHeaderID, ProfileKey)
		' Der Faxvorblatt-Text
		Profile.SetFaxHeader(FaxHeader.Text, ProfileKey)
		' Robinson liste
		Profile.SetUseBlackList(UseBlackList.CheckState, ProfileKey)
		' Favoriten
		Profile.SetFavouriteDistriList(Favourites.Text, ProfileKey)
		' Text in der Toolbar
		Profile.SetTextInToolBar(TextInToolBar.CheckState, ProfileKey)
		If (TextInToolBar.CheckState = System.Windows.Forms.CheckState.Checked) <> Fax4Win.FaxView().Menu_ToolbarStyle.Checked Then
			Fax4Win.FaxView().Menu_ToolbarStyle.Checked = TextInToolBar.CheckState
			Fax4Win.FaxView().Menu_ToolbarStyle_Click(Nothing, New System.EventArgs())
		End If
		' Die Landesvorwahl
		Profile.SetCountryCode(PlusCountryCode.Text, ProfileKey)
		' Die Ortsvorwahl
		If Len(AreaCode.Text) < 2 Then
			UseAreaCode.CheckState = System.Windows.Forms.CheckState.Unchecked
			AreaCode.Text = ""
		End If
		Profile.SetAreaCode(AreaCode.Text, ProfileKey)
		' Ortsvorwahl voranstellen?
		Profile.SetUseAreaCode(UseAreaCode.CheckState, ProfileKey)
		
		If SendToNorvato.Enabled Then
			link_target = AppPath & "\PrintToFax4Win.exe"
			' This path is built from the SendTo special folder, as in ReadValues.
			link_filename = System.Environment.GetFolderPath(Environment.SpecialFolder.SendTo) & "\" & GetLocalized("Fax4Win.Profile.Advanced.SendTo.Link_Filename", "%1", "%2", "%3")
			' The shortcut is created only if missing and deleted only if present, so saving
			' repeatedly gives the same result.
			If SendToNorvato.CheckState = System.Windows.Forms.CheckState.Checked Then
				If Not FileExists(link_filename) Then CreateLink(link_target, link_filename, GetLocalized("Fax4Win.Profile.Advanced.SendTo.Link_Comment", "%1", "%2", "%3"), "", "")
			Else
				If FileExists(link_filename) Then
					DeleteFile(link_filename)
				End If
			End If
		End If
	End Sub
	
	''' <summary>
	''' Sets the placeholder text. FaxHeader_TextChanged then recognises the placeholder, empties
	''' the box and selects UseHeader(2), unless IsInitializing is set.
	''' </summary>
	Private Sub DefaultHeader_Click()
		If FaxHeader.Text <> "<automatisch generiert>" Then
			FaxHeader.Text = "<automatisch generiert>"
			Fax4Win.Profiles.Changed()
		End If
	End Sub
	
	Private Sub FaxHeader_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FaxHeader.TextChanged
		If Not IsInitializing Then
			' Entering exactly the placeholder text, ignoring outer blanks, clears the box and
			' selects option 2 instead of keeping it as a custom header.
			If Trim(FaxHeader.Text) = "<automatisch generiert>" Then
				FaxHeader.Text = ""
				UseHeader(2).Checked = True
			End If
			Fax4Win.Profiles.Changed()
		End If
	End Sub
	
	''' <summary>
	''' Clicking or typing in the header box selects option 0 (custom text) through FaxHeader_Enter.
	''' </summary>
	Private Sub FaxHeader_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FaxHeader.Click
		Call FaxHeader_Enter(FaxHeader, New System.EventArgs())
	End Sub
	
	Private Sub FaxHeader_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles FaxHeader.KeyPress
		' The key passes through unchanged; only the side effect of selecting option 0 matters
		' here.
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Call FaxHeader_Enter(FaxHeader, New System.EventArgs())
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub FaxHeader_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FaxHeader.Enter
		UseHeader(0).Checked = True
		FaxHeader.Focus()
	End Sub
	
	''' <summary>
	''' Leaving the box with only blanks in it selects option 1.
	''' </summary>
	Private Sub FaxHeader_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FaxHeader.Leave
		FaxHeader.Text = Trim(FaxHeader.Text)
		If Len(FaxHeader.Text) = 0 Then
			UseHeader(1).Checked = True
		End If
	End Sub
	
	Private Sub UseHeader_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UseHeader.CheckedChanged
		If IsInitializing Then Exit Sub
		' The event fires for both the button being unchecked and the one being checked; only the
		' newly checked button acts. Index 0 makes the text editable, and the other indexes lock
		' it.
		If CBool(eventSender.Checked) Then
			Dim Index As Short = UseHeader.GetIndex(eventSender)
			On Error Resume Next
			If Index = 0 Then
				FaxHeader.ReadOnly = False
				' The window background when editable, and a grey control shade when read-only
				' (named, as Mono's FromOle does not resolve OLE system colours).
				FaxHeader.BackColor = System.Drawing.SystemColors.Window
				FaxHeader.Focus()
			Else
				FaxHeader.ReadOnly = True
				FaxHeader.BackColor = System.Drawing.SystemColors.ControlLight
			End If
			Fax4Win.Profiles.Changed()
		End If
	End Sub
	
	''' <summary>
	''' Flags a change only when the new selection differs from the value stored for the current
	''' profile, so reselecting the stored value is not counted as an edit.
	''' </summary>
	Private Sub DefPriority_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DefPriority.SelectedIndexChanged
		If Not IsInitializing Then
			If Initialized Then
				If DefPriority.SelectedIndex = ListIndexNightFax Then
					If Profile.SendNowOrNight("") <> "night" Then
						Fax4Win.Profiles.Changed()
					End If
				Else
					If Profile.SendNowOrNight("") <> "now" Then
						Fax4Win.Profiles.Changed()
					End If
				End If
			End If
		End If
	End Sub
	
	''' <summary>
	''' Works the same way as the priority handler, comparing the list text with ResolutionLowString
	''' and the stored value "low" or "high".
	''' </summary>
	Private Sub DefResolution_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DefResolution.SelectedIndexChanged
		If Not IsInitializing Then
			If Initialized Then
				If DefResolution.Text = ResolutionLowString Then
					If Profile.DefResolution("") <> "low" Then
						Fax4Win.Profiles.Changed()
					End If
				Else
					If Profile.DefResolution("") <> "high" Then
						Fax4Win.Profiles.Changed()
					End If
				End If
			End If
		End If
	End Sub
	
	''' <summary>
	''' An empty code becomes DefaultCountryCode, and a leading "+" or "011" becomes "00": "+41"
	''' gives "0041" and "01144" gives "0044". A code with no known country resets to "0049" with
	''' "(Deutschland)".
	''' </summary>
	Private Sub PlusCountryCode_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PlusCountryCode.Leave
		Dim Land As String
		' Die Laenderkenung = 49 (bzw.
		' +49)
		If Len(PlusCountryCode.Text) = 0 Then PlusCountryCode.Text = DefaultCountryCode
		If Strings.Left(PlusCountryCode.Text, 1) = "+" Then
			PlusCountryCode.Text = ("00" & CStr(Strings.Right(PlusCountryCode.Text, Len(PlusCountryCode.Text) - 1)))
		ElseIf Strings.Left(PlusCountryCode.Text, 3) = "011" Then 
			PlusCountryCode.Text = ("00" & CStr(Strings.Right(PlusCountryCode.Text, Len(PlusCountryCode.Text) - 3)))
		End If
		Land = CountryNameByCountryCode((PlusCountryCode.Text))
		If Len(Land) = 0 Then
			PlusCountryCode.Text = "0049"
			CountryNameLabel.Text = "(Deutschland)"
		Else
			If Strings.Left(PlusCountryCode.Text, 2) <> "00" Then PlusCountryCode.Text = "00" & PlusCountryCode.Text
			CountryNameLabel.Text = "(" & Land & ")"
		End If
		
		' In Kanada und USA wird die Ortsvorwahl nicht vorangestellt.
		If PlusCountryCode.Text = "001" Then
			UseAreaCode.Enabled = False
			AreaCode.Enabled = False
		Else
			UseAreaCode.Enabled = True
			AreaCode.Enabled = True
		End If
	End Sub
	
	Private Sub PlusCountryCode_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles PlusCountryCode.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		' Allows backspace (8), digits and "+". Any other key becomes 0 and is marked handled, so
		' it is dropped.
		If KeyAscii <> 8 Then
			If KeyAscii < Asc("0") Or KeyAscii > Asc("9") Then
				If KeyAscii = Asc("+") Then
					'OK.
				Else
					KeyAscii = 0
				End If
			End If
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub PlusCountryCode_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PlusCountryCode.TextChanged
		If Not IsInitializing Then
			Fax4Win.Profiles.Changed()
		End If
	End Sub
	
	''' <summary>
	''' Allows only digits and backspace, and refuses further digits once the text is longer than
	''' five characters.
	''' </summary>
	Private Sub AreaCode_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles AreaCode.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii <> 8 Then
			If KeyAscii < Asc("0") Or KeyAscii > Asc("9") Then
				KeyAscii = 0
			Else
				If Len(AreaCode.Text) > 5 Then
					KeyAscii = 0
				End If
			End If
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub AreaCode_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AreaCode.TextChanged
		If IsInitializing Then Exit Sub
		
		Dim SelStart As Short
		On Error Resume Next
		SelStart = AreaCode.SelectionStart
		' "00711" loses one leading zero to become "0711", and the text is then cut to five
		' characters. Text that does not start with "0" gets one added: "711" becomes "0711", and
		' the caret moves one place right. Setting Text re-enters this handler; the second pass
		' sees the leading zero and only truncates.
		If Len(AreaCode.Text) >= 1 Then
			If Strings.Left(AreaCode.Text, 2) = "00" Then AreaCode.Text = Mid(AreaCode.Text, 2)
			AreaCode.Text = Strings.Left(AreaCode.Text, 5)
			If Strings.Left(AreaCode.Text, 1) <> "0" Then
				SelStart = SelStart + 1
				AreaCode.Text = "0" & CStr(Val(AreaCode.Text))
			End If
			AreaCode.SelectionStart = SelStart
		End If
		Fax4Win.Profiles.Changed()
	End Sub
	
	Private Sub UseAreaCode_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UseAreaCode.CheckStateChanged
		If Not IsInitializing Then
			' CheckState is used as a Boolean, so Checked or Indeterminate makes the area code
			' editable.
			If UseAreaCode.CheckState Then
				AreaCode.ReadOnly = False
				AreaCode.BackColor = System.Drawing.SystemColors.Window
			Else
				AreaCode.ReadOnly = True
				AreaCode.BackColor = System.Drawing.SystemColors.ControlLight
			End If
			Fax4Win.Profiles.Changed()
		End If
	End Sub
	
	Private Sub Favourites_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Favourites.TextChanged
		If Not IsInitializing Then
			Fax4Win.Profiles.Changed()
		End If
	End Sub
	
	Private Sub Favourites_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Favourites.Leave
		' Moves the caret to the end of the favourites text when focus leaves the box.
		Favourites.SelectionStart = Len(Favourites.Text)
	End Sub
	
	Private Sub UseBlackList_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles UseBlackList.MouseDown
		Dim Button As Short = eventArgs.Button \ 1048576
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000 'Shift/ctrl/alt-Keys
		
		' Unchecking asks for confirmation first, with No as the default button. The localized
		' message is reflowed: line breaks are removed, every ". " ends a line, and a period
		' followed by two spaces also gets a blank line.
		If UseBlackList.CheckState = System.Windows.Forms.CheckState.Checked Then
			'Clicked in 'UseBlackList' just for disabling. Ask the user if he really want
			If MsgBox(GetLocalized("Fax4Win.Profile.Advanced.DisableRobinson.Msg", "%1", "%2", "%3").Replace(vbCrLf, "").Replace(". ", "." & vbCrLf).Replace("." & vbCrLf & " ", "." & vbCrLf & vbCrLf), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Information + MsgBoxStyle.MsgBoxSetForeground, GetLocalized("Fax4Win.Profile.Advanced.DisableRobinson.Caption", "%1", "%2", "%3")) = MsgBoxResult.Yes Then
				UseBlackList.CheckState = System.Windows.Forms.CheckState.Unchecked
				Fax4Win.Profiles.Changed()
			End If
		Else
			Fax4Win.Profiles.Changed()
		End If
	End Sub
	
	Private Sub TextInToolBar_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextInToolBar.CheckStateChanged
		If Not IsInitializing Then
			Fax4Win.Profiles.Changed()
		End If
	End Sub
	
	Private Sub LoadFavourites_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LoadFavourites.Click
		Dim FileString, DesktopName As String
		Dim Desktop As Boolean
		
		' An empty result from the selection dialog leaves the current favourites text unchanged.
		FileString = SelectDistributionFile(GetLocalized("Fax4Win.Profile.Advanced.SelectFavouritesCaption", "%1", "%2", "%3"), Profile.DistriListDir(""), Favourites.Text, "", 3, False, True)
		If Len(FileString) > 0 Then
			Favourites.Text = FileString
		End If
	End Sub
	
	''' <summary>
	''' Updates the sample with the same logic as UserControl_Initialize and also marks the profile
	''' changed. Before initialisation it does nothing, so filling the list does not flag an edit.
	''' </summary>
	Private Sub DateFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateFormat.SelectedIndexChanged
		' Wir setzen die Datumsformatbeispielanzeige.
		If Initialized Then
			If DateFormat.SelectedIndex = 1 Then
				DateFormatExmpl.Text = VB6.Format(Now, "(dd\/MM\/yyyy)")
			ElseIf DateFormat.SelectedIndex = 2 Then 
				DateFormatExmpl.Text = VB6.Format(Now, "(MM\/dd\/yyyy)")
			Else 
				DateFormatExmpl.Text = VB6.Format(Now, "(" & DateFormat.SelectedItem & ")")
			End If
			Fax4Win.Profiles.Changed()
		End If
	End Sub
	
	Private Sub TimeFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimeFormat.SelectedIndexChanged
		' Wir setzen die Zeitformatbeispielanzeige.
		If Initialized Then
			' The selected item is used directly as the pattern; "h:mm AM/PM", for example, shows
			' 12-hour time with an AM or PM marker.
			TimeFormatExmpl.Text = VB6.Format(Now, "(" & TimeFormat.SelectedItem & ")")
			Fax4Win.Profiles.Changed()
		End If
	End Sub
End Class
