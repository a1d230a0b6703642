' A user control page that shows and saves two profile settings, each as a pair of radio buttons
' indexed 0 and 1. The first setting is whether the profile belongs to the current user or to
' everyone. The second is whether its archive lives in the profile folder. ReadValues loads the
' stored state into the buttons. WriteValues compares the checked button with the stored access,
' may ask the user, may delete the profile's registry key from one hive, then either saves the new
' access or re-reads. The mouse-up handlers undo changes the page will not allow.
Option Strict Off
Option Explicit On

Friend Class ProfileAccess
	Inherits System.Windows.Forms.UserControl
	
	''' <summary>
	''' True only while ReadValues sets the buttons, so the access CheckedChanged handler does not
	''' re-read or warn in the middle of loading.
	''' </summary>
	Private ReadingValues As Boolean
	
    ''' <summary>
    ''' While True, both CheckedChanged handlers ignore every event.
    ''' </summary>
    Private IsInitializing As Boolean

    Private Sub UserControl_Initialize()
		
	End Sub
	
	''' <summary>
	''' An empty key is replaced by the current profile key, and because the parameter is ByRef the
	''' caller's variable receives it.
	''' </summary>
	Public Sub ReadValues(Optional ByRef ProfileKey As String = "")
		Dim UserAccess As Short
		Dim ArchiveAccess As Short
		
		ReadingValues = True
		
		If Len(ProfileKey) = 0 Then
            ProfileKey = Profile.CurrProfileKey("")
        End If
        UserAccess = Profile.ProfileAtCurrentUser(ProfileKey)
        ' The stored access value is used directly as the button index, so it must be 0 (public)
        ' or 1 (current user).
        ProfileAtCurrentUser(UserAccess).Checked = True
        ' The archive setting is looked up from the first directory name on the basics tab, not
        ' from ProfileKey.
        ArchiveAccess = Profile.ArchiveInProfileFolder(Profiles.TabProfileBasics.GetDirectoryName(0), "")
        ArchiveInProfileFolder(ArchiveAccess).Checked = True
        ReadingValues = False
	End Sub
	
	Public Sub WriteValues(Optional ByRef ProfileKey As String = "")
		Dim UserAccess As Short
		Dim CurrentAccess As Short
		Dim IEXKey As Integer
		
		If Len(ProfileKey) = 0 Then
            ProfileKey = Profile.CurrProfileKey("")
        End If
        ' check whether profile access has change and if it has
        ' asked user to update it
        '
        If ProfileAtCurrentUser(1).Checked Then
            ' CurrentAccess stays 0 (public) unless button 1 is checked.
            CurrentAccess = 1
        End If
        UserAccess = Profile.ProfileAtCurrentUser(ProfileKey)
        ' check whether the profile shall be created in the user's name
        ' and if it already exists with other user names
        If Profile.ProfileExisting(ProfileKey) Then
            ' Stored private but public now chosen; on No or Cancel the checked choice is dropped
            ' by making CurrentAccess equal the stored value.
            If UserAccess > CurrentAccess Then
                If MsgBox(Localized.GetLocalized("Fax4Win.Profile.Access.GrantAccess.Msg", Profile.CurrProfileName(ProfileKey), "%2", "%3"), MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.MsgBoxSetForeground, Localized.GetLocalized("Fax4Win.Profile.Access.GrantAccess.Caption", "%1", "%2", "%3")) = MsgBoxResult.Yes Then
                    ' 
                    ' delete profile after saving it in the current userprofile
                    IEXKey = &H80000001
                Else
                    CurrentAccess = UserAccess
                End If
            ElseIf UserAccess < CurrentAccess Then
                If Utilities.CanWriteToHKLM("Software\Norvato") Then
                    If MsgBox(Localized.GetLocalized("Fax4Win.Profile.Access.CreatePrivate.Msg_DeletePublic", Profile.CurrProfileName(ProfileKey), "%2", "%3"), MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxSetForeground, Localized.GetLocalized("Fax4Win.Profile.Access.CreatePrivate.Caption", "%1", "%2", "%3")) = MsgBoxResult.No Then
                        ' &H80000002 is the standard HKEY_LOCAL_MACHINE root handle; it is set
                        ' only when the user answers No.
                        IEXKey = &H80000002
                    End If
                Else
                    If MsgBox(Localized.GetLocalized("Fax4Win.Profile.Access.CreatePrivate.Msg_PreservePublic", Profile.CurrProfileName(ProfileKey), "%2", "%3"), MsgBoxStyle.OkOnly + MsgBoxStyle.Information + MsgBoxStyle.MsgBoxSetForeground, Localized.GetLocalized("Fax4Win.Profile.Access.CreatePrivate.Caption", "%1", "%2", "%3")) = MsgBoxResult.No Then
                        IEXKey = &H80000002
                    End If
                End If

            End If
            ' if necessary, delete the profile from the newly chosen area
            '
            If IEXKey Then
                Import.RegDeleteKey(IEXKey, "SOFTWARE\Norvato\" & ProfileKey)
            End If
        End If
        ' When the access is unchanged, for example after the user declined, re-reading puts the
        ' buttons back to the stored state.
        If UserAccess <> CurrentAccess Then
            Profile.SetProfileAtCurrentUser(CurrentAccess, ProfileKey)
        Else
            ReadValues("")
        End If
    End Sub
	
	Private Sub ProfileAtCurrentUser_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ProfileAtCurrentUser.CheckedChanged
		If Not IsInitializing Then
			' CheckedChanged fires for both the button losing and the one gaining the check, so
			' only the newly checked one acts.
			If eventSender.Checked Then
				Dim Index As Short = ProfileAtCurrentUser.GetIndex(eventSender)
				Profiles.Changed()
                If ProfileAtCurrentUser(1).Checked Then
                    ProfileComment.Text = Localized.GetLocalized("Fax4Win.Profile.Access.ProfileComment.IsPrivate", Profiles.UserCombo.Text, "%2", "%3")
                Else
                    ProfileComment.Text = Localized.GetLocalized("Fax4Win.Profile.Access.ProfileComment.IsPublic", Profiles.UserCombo.Text, "%2", "%3")
                    ' Choosing public while the page is visible, not loading, and without write
                    ' rights under HKLM is undone by re-reading the stored access before the
                    ' rights message is shown.
                    If Profiles.Visible AndAlso (Not ReadingValues And Not Utilities.CanWriteToHKLM("Software\Norvato")) Then
                        ReadValues(Profile.CurrProfileKey(Profiles.UserCombo.Text))
                        Options().MsgBoxAccessRights()
                    End If
                End If
            End If
        End If
    End Sub
	
	Private Sub ProfileAtCurrentUser_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles ProfileAtCurrentUser.MouseUp
		' MouseButtons.Left is &H100000, so a left click gives 1 and a right click gives 2.
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim Index As Short = ProfileAtCurrentUser.GetIndex(eventSender)
		'Setting access to the spooler for a public profile can only be done
        'Setup.exe or in "\\ProfPub\User" methods of opening this page are not
        'available.
        '
        If Button = 1 Then
            ' After a left click onto public with the spooler enabled, Yes turns the spooler off;
            ' No or Cancel switches back to the current-user button. This way public plus spooler
            ' never stays without consent.
            If Not Profile.SpoolerHidden Then
                If ProfileAtCurrentUser(0).Checked Then
                    If Profiles().TabProfileSpooler.IsSpoolerEnabled Then
                        If MsgBox(Localized.GetLocalized("Fax4Win.Profile.Access.Spooler.NotActivate.Msg_Withdraw", "%1", "%2", "%3"), MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.MsgBoxSetForeground, Localized.GetLocalized("Fax4Win.Profile.Access.Spooler.NotActivate.Caption", "%1", "%2", "%3")) = MsgBoxResult.Yes Then
                            Profiles.TabProfileSpooler.SetSpoolerEnabled(False)
                        Else
                            SetProfileAtCurrentUser(True)

                        End If
                    End If
                End If
            End If
        End If
    End Sub

	Private Sub ArchiveInProfileFolder_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ArchiveInProfileFolder.CheckedChanged
        If Not IsInitializing Then
            If eventSender.Checked Then
                Dim Index As Short = ArchiveInProfileFolder.GetIndex(eventSender)
                If ArchiveInProfileFolder(1).Checked Then
                    ArchiveComment.Text = Localized.GetLocalized("Fax4Win.Profile.Access.ArchiveComment.IsPrivate", "%1", "%2", "%3")
                Else
                    ArchiveComment.Text = Localized.GetLocalized("Fax4Win.Profile.Access.ArchiveComment.IsPublic", "%1", "%2", "%3")
                End If
            End If
        End If
    End Sub
	
	Private Sub ArchiveInProfileFolder_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles ArchiveInProfileFolder.MouseUp
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim Index As Short = ArchiveInProfileFolder.GetIndex(eventSender)
        'Changing access to archiv cannot be made as this requires moving
        'archive into different directory. Therefore, this option was disabled.
        '
        If Index <> Profile.ArchiveInProfileFolder(Profiles.TabProfileBasics.GetDirectoryName(0), "") Then
            ' make it impossible to change the access to file
            ' facsys.dbf in profile directory. Reset the
            ' old mode
            '
            ArchiveInProfileFolder(((Index + 1) Mod 2)).Checked = True
            ' show an explanation message
            ' and set focus to "Directory"
            '
            MsgBox(Localized.GetLocalized("Fax4Win.Profile.Access.ArchiveMigrationNotSupported", Utilities.GetUserProfileDirectory, "%2", "%3"), MsgBoxStyle.OkOnly, Localized.GetLocalized("Fax4Win.MsgBoxCaption", "%1", "%2", "%3"))
            ' The user is then sent to the Access tab and focus is put on the first directory
            ' name.
            Profiles.TabStrip.SelectTab("Tab_Access")
            Call Profiles.TabProfileBasics.SetFocusDirectoryName(0)
        End If
    End Sub
	
	Public Function IsProfileAtCurrentUser() As Boolean
		' True whenever button 0 is not checked, which includes the case where neither button is
		' checked.
		IsProfileAtCurrentUser = ProfileAtCurrentUser(0).Checked = False
	End Function
	
	Public Sub SetProfileAtCurrentUser(Optional ByRef Value As Boolean = True)
		' True selects button 1 (current user) and False selects button 0 (public); either way,
		' the access CheckedChanged handler runs.
		If Value Then
			ProfileAtCurrentUser(1).Checked = True
		Else
			ProfileAtCurrentUser(0).Checked = True
		End If
	End Sub
End Class
