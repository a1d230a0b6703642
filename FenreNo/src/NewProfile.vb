' Dialog that creates a settings profile from a typed name of at most 27 characters. The button
' handler turns the name into a key with Profile.CurrProfileKey, searches the registry sections
' for it without regard to case, and offers to load a match. Otherwise, after confirmation, it
' writes the current values under the new key and reads them back when the write succeeds.
' Pressing Enter in the text box runs the same handler.
Option Strict Off
Option Explicit On
Imports Microsoft.Win32
Friend Class NewProfile
	Inherits System.Windows.Forms.Form
	Private IsInitializing As Boolean
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
	Private Sub NewProfileButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NewProfileButton.Click
		Dim s As String
		Dim i As Integer
		Dim KeyName As String
		Dim SectionType As Integer
		
		If Len(ProfileName.Text) > 27 Then
			ProfileName.Text = Strings.Left(ProfileName.Text, 27)
		End If
		
		KeyName = Profile.CurrProfileKey((ProfileName.Text))
		
		i = 0
		' Enumeration starts with the first section type. When that type returns an empty name,
		' the search switches to the second type and restarts at index 0, and it ends when the
		' second type also returns empty.
		SectionType = - 2147483647
		Do
			s = Utilities.RegGetSection(CShort(i), SectionType)
			If (Len(s) = 0 And SectionType = - 2147483647) Then
				SectionType = - 2147483646
				i = 0
				s = Utilities.RegGetSection(CShort(i), SectionType)
			End If
			If UCase(KeyName) = UCase(s) Then
				' Adopts the stored key's casing so the existing profile is read under its exact
				' name.
				KeyName = s
				
				If MsgBox(Localized.GetLocalized("Fax4Win.Profile.New.AlreadyExisting.Msg", (ProfileName.Text), "%2", "%3"), _
					MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxSetForeground, _
					Localized.GetLocalized("Fax4Win.Profile.New.AlreadyExisting.Caption", "%1", "%2", "%3")) _
					= MsgBoxResult.Yes Then
					
					Fax4Win.Profiles().ReadValues(KeyName)
					Me.Close()
				End If
				
				' Leaves the form open when the user declines to load the existing profile.
				Exit Sub
			End If
			i = i + 1
		Loop While Len(s) > 0
		
		If MsgBox(Localized.GetLocalized("Fax4Win.Profile.New.BeSure.Msg", (ProfileName.Text), "%2", "%3"), _
			MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxSetForeground, _
			Localized.GetLocalized("Fax4Win.Profile.New.BeSure.Caption", "%1", "%2", "%3")) _
			= MsgBoxResult.Yes Then
			
			If Fax4Win.Profiles().WriteValues(KeyName) Then
				Fax4Win.Profiles().ReadValues(KeyName)
			End If
		End If
		
		Me.Close()
	End Sub
	
	Private Sub ProfileName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ProfileName.TextChanged
		If Not IsInitializing Then
			NewProfileButton.Enabled = (Len(ProfileName.Text) > 0)
		End If
	End Sub
	
	Private Sub ProfileName_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles ProfileName.KeyPress
		Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
		' Enter submits the form. Other keys except backspace are dropped while the text is over
		' 27 characters. A zeroed key is marked handled so the text box ignores it.
		If KeyAscii = 13 Then
			KeyAscii = 0
			Me.NewProfileButton_Click(NewProfileButton, New System.EventArgs())
		Else
			If KeyAscii <> 8 Then
				If Len(ProfileName.Text) > 27 Then
					KeyAscii = 0
					ProfileName.Text = Strings.Left(ProfileName.Text, 27)
				End If
			End If
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub NewProfile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		
	End Sub
End Class
