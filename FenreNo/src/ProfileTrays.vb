''' <summary>
''' A user control that shows a profile's four tray overlay TIFF file names and lets the user
''' select, preview or drop each one. ReadValues loads the names and read-only flags from Profile
''' and sets which buttons are enabled, and WriteValues stores the box texts back for the given
''' profile. The select and drop handlers change one tray and call Profiles().Changed(). Each
''' handler finds its tray by the sender's index, so all four control arrays share the indices 1 to
''' 4.
''' </summary>
Friend Class ProfileTrays
	Inherits System.Windows.Forms.UserControl
	'Control array with TextBoxes holding the Tray file names

	Dim IsInitializing As Boolean

	Public Sub ReadValues(Optional ByRef ProfileKey As String = "")

		Dim Tray As Short
		Dim IsReadOnly As Boolean

		' An empty key becomes the current profile key; because it is ByRef, the caller's variable
		' also receives it.
		If Len(ProfileKey) = 0 Then ProfileKey = Profile.CurrProfileKey("")

		For Tray = 1 To 4

			OverlayTrayFileName(Tray).Text = Profile.OverlayTrayFileName(Tray, ProfileKey)
			' Only a stored flag of exactly 1 counts as read-only.
			IsReadOnly = Profile.OverlayTrayFileNameReadOnly(Tray, ProfileKey) = 1

			SelectFile(Tray).Enabled = Not IsReadOnly

			' Without a file name there is nothing to preview or drop.
			If Len(OverlayTrayFileName(Tray).Text) = 0 Then

				PreviewFile(Tray).Enabled = False
				DropTrayFileName(Tray).Enabled = False
			Else 'tiff file in Tray
				PreviewFile(Tray).Enabled = True
				' A read-only tray with a file can still be previewed but not dropped.
				DropTrayFileName(Tray).Enabled = Not IsReadOnly
			End If
		Next Tray

	End Sub

	Public Sub WriteValues(Optional ByRef ProfileKey As String = "")

		Dim Tray As Short
		Dim TrayName As String

		If Len(ProfileKey) = 0 Then ProfileKey = Profile.CurrProfileKey("")

		For Tray = 1 To 4

			With OverlayTrayFileName(Tray)
				TrayName = .Text
				Profile.SetOverlayTrayFileName(Tray, TrayName, ProfileKey)
				.Text = TrayName
			End With
		Next Tray

	End Sub

	Private Sub OverlayTrayFileName_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles OverlayTrayFileName.TextChanged

		If Not IsInitializing Then

			Dim Index As Short = OverlayTrayFileName.GetIndex(eventSender)

			' Puts the caret at the end of the text.
			OverlayTrayFileName(Index).SelectionStart = Len(OverlayTrayFileName(Index).Text)

		End If
	End Sub

	Private Sub PreviewFile_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles PreviewFile.Click

		Dim Index As Short = PreviewFile.GetIndex(eventSender)

		ShowTiff(OverlayTrayFileName(Index).Text)

	End Sub

	Private Sub SelectFile_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles SelectFile.Click

		Dim Index As Short = SelectFile.GetIndex(eventSender)

		Dim ReturnError As Integer
		Dim FileName As String

		FileName = SelectTiffFile(ReturnError, "", True, 384)

		' A non-zero error shows a message and leaves the tray unchanged.
		If ReturnError Then
			MsgBoxBadTiffFile(ReturnError)
			Exit Sub
		End If

		' An empty name leaves the tray as it was.
		If Len(FileName) > 0 Then

			OverlayTrayFileName(Index).Text = FileName
			PreviewFile(Index).Enabled = True
			DropTrayFileName(Index).Enabled = True

			Fax4Win.Profiles().Changed()

		End If

	End Sub

	Private Sub DropTrayFileName_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles DropTrayFileName.Click

		Dim Index As Short = DropTrayFileName.GetIndex(eventSender)

		' Clearing the name puts the tray in the same state ReadValues gives an empty tray.
		OverlayTrayFileName(Index).Text = ""
		PreviewFile(Index).Enabled = False
		DropTrayFileName(Index).Enabled = False

		Fax4Win.Profiles().Changed()

	End Sub

End Class
