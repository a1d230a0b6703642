' Shows and edits one profile's spooler settings, which are the enable flag, poll interval, spool
' folder, control-file pattern and control-file format. ReadValues loads the stored values into
' the controls, and WriteValues stores the control contents back under the same profile key.
' ReadValues also builds the format list from registry section names. Most change handlers report
' edits through Profiles().Changed() and stay silent while IsInitializing is set. Before the
' spooler is switched on, a mouse-down check on the enable box validates the folder, pattern,
' format and profile access.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility


Partial Friend Class ProfileSpooler
#Region "Data Declarations"
	
	Private IsInitializing As Boolean
	
	''' <summary>
	''' ProfileKey is ByRef, so when it is empty the caller's variable receives the current profile
	''' key.
	''' </summary>
	Public Sub ReadValues(Optional ByRef ProfileKey As String = "")
		Dim SectionIndex, i As Short
		Dim StrSection, FormatName As String
		
		If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
		
		' Spool-Datei-Formate
		ControlFileFormat.Items.Clear()
		' Index 0 stays an empty entry, so "no format" can be selected and saved as an empty name.
		ControlFileFormat.Items.Add("")
		SectionIndex = 0
		Dim Found As Integer
		Found = -2147483647
		Do 
			StrSection = RegGetSection(SectionIndex, Found)
			' If the first lookup mode yields nothing at index 0, the loop switches Found to the
			' second mode and restarts from index 0. This can happen only once, because Found no
			' longer matches afterwards.
			If Len(StrSection) = 0 And Found = -2147483647 Then
				Found = -2147483646
				SectionIndex = 0
				StrSection = RegGetSection(SectionIndex, Found)
			End If
			' Only sections ending in " SpoolFormat" count. For example, "Text SpoolFormat"
			' becomes the entry "Text", and names already in the list are skipped.
			If Strings.Right(StrSection, 12) = " SpoolFormat" Then
				FormatName = Strings.Left(StrSection, Len(StrSection) - 12)
				For i = 0 To ControlFileFormat.Items.Count
					If FormatName = VB6.GetItemString(ControlFileFormat, i) Then
						FormatName = ""
						' Pushing i past the upper bound ends the For loop after the first match.
						i = ControlFileFormat.Items.Count + 1
					End If
				Next 
				If Len(FormatName) > 0 Then ControlFileFormat.Items.Add(FormatName)
			End If
			SectionIndex = SectionIndex + 1
		Loop While Len(StrSection) <> 0
		
		SpoolerEnabled.CheckState = Profile.SpoolerEnabled(ProfileKey)
		' The stored interval is a step index from 1 to 51, not a duration.
		' IntervalUpDown_ValueChanged turns it into the displayed text.
		IntervalUpDown.Value = New Decimal(SpoolerInterval(ProfileKey))
		DirectoryName(1).Text = SpoolerFolder(ProfileKey)
		ControlFilePattern.Text = SpoolerControlFilePattern(ProfileKey)
		
		' Select appropriate file format
		FormatName = SpoolerControlFileFormat(ProfileKey)
		' An empty stored format selects the blank entry at index 0. A name not found in the list
		' leaves the selection unchanged.
		If Len(FormatName) = 0 Then
			ControlFileFormat.SelectedIndex = 0
		Else
			For i = 0 To ControlFileFormat.Items.Count
				If VB6.GetItemString(ControlFileFormat, i) = FormatName Then
					ControlFileFormat.SelectedIndex = i
					i = ControlFileFormat.Items.Count + 1
				End If
			Next 
		End If
	End Sub
	
	Public Sub WriteValues(Optional ByRef ProfileKey As String = "")
		
		If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
		
		Profile.SetSpoolerEnabled(SpoolerEnabled.CheckState, ProfileKey)
		SetSpoolerInterval(IntervalUpDown.Value, ProfileKey)
		SetSpoolerFolder(DirectoryName(1).Text, ProfileKey)
		SetSpoolerControlFilePattern(ControlFilePattern.Text, ProfileKey)
		' The combo text is saved, so the blank entry stores an empty format name.
		SetSpoolerControlFileFormat(ControlFileFormat.Text, ProfileKey)
		
	End Sub
#End Region
	
#Region "Control Events"
	Private Sub ControlFileFormat_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ControlFileFormat.SelectedIndexChanged
		If IsInitializing Then Exit Sub
		If ControlFileFormat.Text <> SpoolerControlFileFormat(CurrProfileKey(Fax4Win.Profiles().DisplayedCurrProfileName())) Then Call Fax4Win.Profiles().Changed()
	End Sub
	
	Private Sub ControlFilePattern_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ControlFilePattern.TextChanged
		If IsInitializing Then Exit Sub
		Call Fax4Win.Profiles().Changed()
	End Sub
	
	Private Sub DirectoryName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DirectoryName.TextChanged
		If IsInitializing Then Exit Sub
		Dim Index As Short = DirectoryName.GetIndex(eventSender)
		Call Fax4Win.Profiles().Changed()
	End Sub
	
	Private Sub IntervalUpDown_Change()
	End Sub
	
	Private Sub IntervalUpDown_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles IntervalUpDown.ValueChanged
        Dim SeekIntervall As Short

        ' Steps wrap around: above 51 becomes 1, and below 1 becomes 51. The mapping is: 1 is 1
        ' second, 2–5 are seconds, 6–11 are (n-5)*10 seconds (11 is 60), 12–15 are n-10 minutes,
        ' 16–20 are (n-14)*5 minutes (20 is 30), 21–29 are (n-18)*15 minutes (29 is 165), and
        ' 30–51 are n-27 hours (51 is 24).
        SeekIntervall = CShort(IntervalUpDown.Value)
		If SeekIntervall > 51 Then
			IntervalUpDown.Value = New Decimal(1)
			SeekIntervall = 1
		ElseIf SeekIntervall < 1 Then 
			IntervalUpDown.Value = New Decimal(51)
			SeekIntervall = 51
		End If
		If SeekIntervall = 1 Then
			Interval.Text = VB6.Format(1, "0") & " Sekunde"
		ElseIf SeekIntervall <= 11 Then 
			If SeekIntervall <= 5 Then
				SeekIntervall = SeekIntervall * 1
			Else
				SeekIntervall = (SeekIntervall - 5) * 10
			End If
			Interval.Text = VB6.Format(SeekIntervall, "0") & " Sekunden"
		ElseIf SeekIntervall <= 29 Then 
			If SeekIntervall <= 15 Then
				SeekIntervall = SeekIntervall - 10
			ElseIf SeekIntervall <= 20 Then 
				SeekIntervall = (SeekIntervall - 14) * 5
			Else
				SeekIntervall = (SeekIntervall - 18) * 15
			End If
			Interval.Text = VB6.Format(SeekIntervall, "0") & " Minuten"
		Else
			SeekIntervall = SeekIntervall - 27
			Interval.Text = VB6.Format(SeekIntervall, "0") & " Stunden"
		End If
		Call Fax4Win.Profiles().Changed()
	End Sub
	
	Private Sub SelectDirButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SelectDirButton.Click
		Dim Index As Short = SelectDirButton.GetIndex(eventSender)
		Selector.SelectedPath = DirectoryName(Index).Text
        Dim dialogRes As DialogResult = Selector.ShowDialog
		' The folder text changes only on OK with a non-empty path. That change then raises
		' DirectoryName_TextChanged, which marks the profile changed.
		If dialogRes = DialogResult.OK And Len(Selector.SelectedPath) > 0 Then DirectoryName(Index).Text = Selector.SelectedPath
	End Sub
	
	Private Sub SpoolerEnabled_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SpoolerEnabled.CheckStateChanged
		If IsInitializing Then Exit Sub
		On Error Resume Next
        ' Errors are ignored here, and the change is reported only once myProfiles exists.
        If Not (myProfiles Is Nothing) Then Call Fax4Win.Profiles().Changed()
	End Sub
	
	Private Sub SpoolerEnabled_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles SpoolerEnabled.MouseDown
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		' Checks run only when the box is unchecked, that is, only for a click that would turn the
		' spooler on.
		If SpoolerEnabled.CheckState = 0 Then
			If (Len(DirectoryName(1).Text) = 0 Or Len(ControlFilePattern.Text) = 0) Or Len(ControlFileFormat.Text) = 0 Then
				MsgBox(Localized.GetLocalized("Fax4Win.Profile.Spooler.MessageBox.ActivateFolderPatternFormat"))
				Exit Sub
			End If
            ' Paths starting with "\\" skip the local directory test.
            If IsDirectory(DirectoryName(1).Text) = 0 And Strings.Left(DirectoryName(1).Text, 2) <> "\\" Then
                MsgBox(Localized.GetLocalized("Fax4Win.Profile.Spooler.MessageBox.FolderControlFilesInvalid"), MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            ' If the profile is not bound to the current user, answering Yes binds it and checks
            ' the box directly. The handler then returns in every case without running the
            ' remaining checks.
            If Not Fax4Win.Profiles().TabProfileAccess.IsProfileAtCurrentUser() Then
                If MsgBox(Localized.GetLocalized("Fax4Win.Profile.Spooler.RestrictProfileAccess.Msg"), MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel, Localized.GetLocalized("Fax4Win.Profile.Spooler.RestrictProfileAccess.Caption")) = MsgBoxResult.Yes Then
                    Fax4Win.Profiles().TabProfileAccess.SetProfileAtCurrentUser(True)
                    SpoolerEnabled.CheckState = CheckState.Checked
                End If
                Exit Sub
            End If
            If ControlFileFormat.Items.Count = 0 Then
                MsgBox(Localized.GetLocalized("Fax4Win.Profile.Spooler.MessageBox.NoControlFileFormat"))
                Exit Sub
            End If
            If Len(ControlFileFormat.Text) = 0 Or Len(ControlFilePattern.Text) = 0 Or Len(DirectoryName(1).Text) = 0 Then
                MsgBox(Localized.GetLocalized("Fax4Win.Profile.Spooler.MessageBox.FillAllFields"))
                Exit Sub
            End If
        End If
    End Sub

#End Region
#Region "Interface"
    Public Function IsSpoolerEnabled() As Boolean
        ' Any state other than Unchecked counts as enabled, including Indeterminate.
        IsSpoolerEnabled = (Not SpoolerEnabled.CheckState = 0)
    End Function

    Public Sub SetSpoolerEnabled(Optional ByRef value As Boolean = True)
        Select Case value
            Case True
                ' Changing CheckState raises SpoolerEnabled_CheckStateChanged, which marks the
                ' profile changed unless IsInitializing is set.
                SpoolerEnabled.CheckState = CheckState.Checked
            Case Else
                SpoolerEnabled.CheckState = CheckState.Unchecked
        End Select
    End Sub
#End Region
#Region "Interface Initialize, Terminate"
    Private Sub UserControl_Initialize()

        ' The heading states that the spooler polls spool folders for fax jobs and is activated by
        ' the archive window. While that window is open, the spool folders of all profiles the
        ' logged-in user may access are checked.
        Heading.Text = "Der Spooler liest in Intervallen Fax-Jobs aus einem Spool-Ordner und überträgt sie an den Norvato-Server. Aktiviert wird der Spooler durch das Archiv-Fenster." & vbLf & "Wenn das Archiv-Fenster geöffnet ist, werden die Spool-Ordner aller Profile, auf die der angemeldete Benutzer Zugriff hat, auf vorhandene Fax-Jobs überprüft."

    End Sub

#End Region

    Private Sub _Frame_1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles _Frame_1.Paint

    End Sub

    Private Sub _SelectDirButton_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _SelectDirButton_1.Click

    End Sub

End Class
