' A settings panel for a profile's cover page, its overlay tray choice, its margins and its sender
' details, shown in a user control. ReadValues copies the profile's values into the controls, and
' WriteValues stores the control values back under the same profile key. The change handlers call
' Profiles.Changed unless IsInitializing is set. Editing the directory rescans it for .rtf files
' with FillFrontPageComboBox, and the file chosen there enables preview and edit. Preview builds a
' TIFF from the template, replacing the tags with the current sender fields and margins, and Edit
' opens the template in the cover sheet editor.
Imports Microsoft.VisualBasic.Compatibility

Friend Class ProfileFrontPage
	Inherits System.Windows.Forms.UserControl
	
	''' <summary>
	''' Command registered for opening .rtf files, fetched once at initialize; when it is empty the
	''' Edit button stays disabled.
	''' </summary>
	Dim AssocCommandRTF As String
	Dim LastFrontPageFileName As String
	''' <summary>
	''' While True, the handlers skip the Profiles.Changed call.
	''' </summary>
	Dim IsInitializing As Boolean
	
	''' <summary>
	''' Looks up the .rtf open command once and keeps it for FrontPageFileName_SelectedIndexChanged.
	''' </summary>
	Private Sub UserControl_Initialize()
        AssocCommandRTF = Utilities.AssocGetCommand(".rtf", "open", Utilities.AssocFlags.AssocF_Init_NoRemapCLSID)
    End Sub
	
    Public Sub ReadValues(Optional ByRef ProfileKey As String = "")
        Dim MarginArray() As String
        Dim FrontPageFileNameText As String
        Dim FrontPageFileNameIndex As Integer
        Dim Index As Integer
        Dim OverlayTrayFileNameText As String
        UseFrontPage.CheckState = Profile.UseFrontPage(ProfileKey)
        UseOverlay.CheckState = Profile.UseOverlay(ProfileKey)
        UseOverlayTrayNumber.Items.Clear()
		' Tray slots 1 to 5 are checked; only slots with a file name add an entry, so list
		' positions do not follow slot numbers when slots are skipped. For example, with names in
		' slots 1 and 3, the list holds two entries at positions 0 and 1.
		For Index = 1 To 5
            If Profile.OverlayTrayFileName(Index, ProfileKey).Length > 0 Then
                OverlayTrayFileNameText = Profile.OverlayTrayFileName(Index, ProfileKey).Substring(Profile.OverlayTrayFileName(Index, ProfileKey).LastIndexOf("\") + 1)
                If OverlayTrayFileNameText.Length > 0 Then
                    UseOverlayTrayNumber.Items.Add(OverlayTrayFileNameText)
                End If
            End If
        Next
        ' With no tray file names, all overlay controls are disabled and the stored overlay
        ' settings are not shown.
        If UseOverlayTrayNumber.Items.Count = 0 Then
            UseOverlay.Enabled = False
            Label16.Enabled = False
            UseOverlayTrayNumber.Enabled = False
        Else
            ' The stored tray number is used directly as a list position, which matches what
            ' WriteValues saves from SelectedIndex.
            UseOverlayTrayNumber.SelectedIndex = Profile.UseOverlayTrayNumber(ProfileKey)
            UseOverlay.Enabled = True
            If UseOverlay.CheckState Then
                Label16.Enabled = True
                UseOverlayTrayNumber.Enabled = True
            Else
                Label16.Enabled = False
                UseOverlayTrayNumber.Enabled = False
            End If
        End If
        ' The directory box is read-only only when the profile value is exactly 1, and then the
        ' browse button is disabled as well.
        FrontPageDir.ReadOnly = (1 = Profile.FrontPageDirNameReadOnly(ProfileKey))
        If FrontPageDir.ReadOnly Then
            FrontPageDir.BackColor = System.Drawing.SystemColors.ControlLight
        Else
            FrontPageDir.BackColor = System.Drawing.SystemColors.Window
        End If
        ButtonSelectDir.Enabled = Not FrontPageDir.ReadOnly
        FrontPageDir.Text = Profile.FrontPageDir(ProfileKey)
        ' Moves the caret to the end of the loaded path, as when focus leaves the box.
        FrontPageDir_Leave(FrontPageDir, New System.EventArgs())
        FrontPageFileNameText = Profile.FrontPageFileName(ProfileKey)
        FrontPageFileNameText = Utilities.ChopPathName(FrontPageFileNameText)
        ' Setting FrontPageDir.Text above may already have filled the list through its TextChanged
        ' handler, so the scan runs here only when the list is still empty.
        If FrontPageFileName.Items.Count < 1 Then
            FillFrontPageComboBox()
        End If
        If Len(FrontPageFileNameText) > 0 And FrontPageFileName.Items.Count > 0 Then
            ' IndexOf needs an exact match; if the stored name is not in the list, the current
            ' selection is left as it is.
            FrontPageFileNameIndex = FrontPageFileName.Items.IndexOf(FrontPageFileNameText)
            If FrontPageFileNameIndex > -1 Then
                FrontPageFileName.SelectedIndex = FrontPageFileNameIndex
            End If
        End If
        ' Split with a limit of 4 yields at most four parts, matching the four margin boxes, left,
        ' top, right and bottom; a string with fewer parts fills only the first boxes.
        MarginArray = Split(Profile.FrontPageMargins(ProfileKey), ";", 4)
        For Index = LBound(MarginArray) To UBound(MarginArray)
            Margin_Renamed(Index).Text = VB6.Format(MarginArray(Index), "0")
        Next Index
        SenderName.Text = Profile.SenderName(ProfileKey)
        SenderDepartment.Text = Profile.SenderDepartment(ProfileKey)
        SenderCompany.Text = Profile.SenderCompany(ProfileKey)
        SenderFax.Text = Profile.SenderFax(ProfileKey)
        SenderPhone.Text = Profile.SenderPhone(ProfileKey)
        SenderEMail.Text = Profile.SenderEMail(ProfileKey)
    End Sub
	
    ''' <summary>
    ''' Saves the control values under ProfileKey in the same order of fields that ReadValues loads
    ''' them.
    ''' </summary>
    Public Sub WriteValues(Optional ByRef ProfileKey As String = "")
        Dim Index As Integer
        Dim TrayFileName As Boolean
        Dim LeftBorder As Integer
        Dim TopBorder As Integer
        Dim RightBorder As Integer
        Dim BottomBorder As Integer
        Dim TrayIndex As Short
        Profile.SetUseFrontPage(UseFrontPage.CheckState, ProfileKey)
        Profile.SetFrontPageDir(FrontPageDir.Text, ProfileKey)
        Profile.SetFrontPageFileName(FrontPageFileName.Text, ProfileKey)
        ' Val reads leading digits and gives 0 for an empty box, so "12abc" is saved as 12 and ""
        ' as 0.
        LeftBorder = Val(Margin_Renamed(0).Text)
        TopBorder = Val(Margin_Renamed(1).Text)
        RightBorder = Val(Margin_Renamed(2).Text)
        BottomBorder = Val(Margin_Renamed(3).Text)
        Profile.SetFrontPageMargins(LeftBorder, TopBorder, RightBorder, BottomBorder, ProfileKey)
        Profile.SetSenderName(SenderName.Text, ProfileKey)
        Profile.SetSenderDepartment(SenderDepartment.Text, ProfileKey)
        Profile.SetSenderCompany(SenderCompany.Text, ProfileKey)
        Profile.SetSenderFax(SenderFax.Text, ProfileKey)
        Profile.SetSenderPhone(SenderPhone.Text, ProfileKey)
        Profile.SetSenderEMail(SenderEMail.Text, ProfileKey)
        ' TrayFileName stays True only when none of the five tray slots has a file name.
        TrayFileName = True
        For Index = 1 To 5
            If Profile.OverlayTrayFileName(Index, ProfileKey).Length > 0 Then
                TrayFileName = False
            End If
        Next Index
        If Not TrayFileName Then
            ' CheckState is stored as a number: Unchecked 0, Checked 1, Indeterminate 2.
            TrayIndex = UseOverlay.CheckState
            Profile.SetUseOverlay(TrayIndex, ProfileKey)
            ' SelectedIndex is -1 when no tray entry is selected, and that -1 is what gets saved.
            TrayIndex = Me.UseOverlayTrayNumber.SelectedIndex
            Profile.SetUseOverlayTrayNumber(TrayIndex, ProfileKey)
        Else
            ' With no tray files, the overlay is saved as off with tray 0, whatever the controls
            ' show.
            TrayIndex = 0
            Profile.SetUseOverlay(TrayIndex, ProfileKey)
            TrayIndex = 0
            Profile.SetUseOverlayTrayNumber(TrayIndex, ProfileKey)
        End If
    End Sub
	
    Private Sub UseFrontPage_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UseFrontPage.CheckStateChanged
        If Not IsInitializing Then
            Fax4Win.Profiles.Changed()
        End If
    End Sub
	
	Private Sub UseOverlayTrayNumber_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UseOverlayTrayNumber.SelectedIndexChanged
		If Not IsInitializing Then
			Fax4Win.Profiles.Changed()
		End If
	End Sub
	
	Private Sub UseOverlay_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UseOverlay.CheckStateChanged
		If Not IsInitializing Then
			' The tray label and list are enabled only while the overlay box is checked, the same
			' rule that ReadValues applies.
			If UseOverlay.CheckState Then
				Label16.Enabled = True 
                UseOverlayTrayNumber.Enabled = True
            Else
				Label16.Enabled = False 
                UseOverlayTrayNumber.Enabled = False
            End If
            If Not IsInitializing Then
                Fax4Win.Profiles.Changed()
            End If
        End If
	End Sub
	
    Private Sub FrontPageDir_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FrontPageDir.Leave
        FrontPageDir.SelectionStart = Len(FrontPageDir.Text)
    End Sub
	
    ''' <summary>
    ''' Any edit to the path marks the profile changed and rescans the new directory for templates.
    ''' </summary>
    Private Sub FrontPageDir_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FrontPageDir.TextChanged
        If Not IsInitializing Then
            Fax4Win.Profiles.Changed()
            FillFrontPageComboBox()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the template list from the *.rtf files in FrontPageDir and restores the previous
    ''' choice if the same name is found again.
    ''' </summary>
    Private Sub FillFrontPageComboBox()
        Dim FileNameText As String
        Dim StringArray As Utilities.StringArray
        Dim Index As Integer
        StringArray = FrontPage.GetFileNames(FrontPageDir.Text, "*.rtf")
        ' The current text is saved first, because clearing the items drops the selection.
        FileNameText = FrontPageFileName.Text
        FrontPageFileName.Items.Clear()
        ' An error while walking the array, such as bounds of an array that was never set, jumps
        ' to FillComplete and keeps the items added so far.
        On Error GoTo FillComplete
        For Index = LBound(StringArray.Values) To UBound(StringArray.Values)
            FrontPageFileName.Items.Add(StringArray.Values(Index))
            If FileNameText = StringArray.Values(Index) Then
                ' The selected position is the array index, which matches the list position only
                ' when the array starts at 0.
                FrontPageFileName.SelectedIndex = Index
            End If
        Next Index
FillComplete:
        If FrontPageFileName.Items.Count > 0 Then
            ' When nothing is selected after the scan, the first file is chosen.
            If Len(FrontPageFileName.Text) = 0 Then
                FrontPageFileName.SelectedIndex = 0
            End If
        Else
            ' Called directly for an empty list so the preview and edit buttons are worked out
            ' again with no file.
            FrontPageFileName_SelectedIndexChanged(FrontPageFileName, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Time_t value of the last rescan done on entering the list; it starts at 0, so the first
    ''' entry always rescans.
    ''' </summary>
    Dim LastFrontPageDirCheckedTime As Integer
    Private Sub FrontPageFileName_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FrontPageFileName.Enter
        ' On jerky machines, list box sometimes is not updated, if
        ' FillComboBox is called every time when entering this
        On Error GoTo StepOut
        ' Rescans only when Time_t has moved on by more than 2 since the last rescan; any error
        ' skips both the rescan and the timestamp update.
        If Time_t() - LastFrontPageDirCheckedTime > 2 Then
            FillFrontPageComboBox()
            LastFrontPageDirCheckedTime = Time_t()
        End If
StepOut:
    End Sub

    Private Sub FrontPageFileName_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FrontPageFileName.SelectedIndexChanged
        If Not IsInitializing Then
            ' Preview needs a non-empty name and FileExists returning 1 for directory plus "\"
            ' plus name; "And" does not short-circuit, so FileExists runs even for an empty name.
            ButtonPreView.Enabled = (Len(FrontPageFileName.Text) > 0) And Utilities.FileExists(FrontPageDir.Text & "\" & FrontPageFileName.Text) = 1
            If Len(AssocCommandRTF) > 0 Then
                ButtonEdit.Enabled = ButtonPreView.Enabled
            Else
                ButtonEdit.Enabled = False
            End If
            Fax4Win.Profiles.Changed()
        End If
    End Sub
	
	''' <summary>
	''' This handler and the other sender field handlers below only mark the profile changed.
	''' </summary>
	Private Sub SenderCompany_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SenderCompany.TextChanged
		If Not IsInitializing Then
			Fax4Win.Profiles.Changed()
		End If
	End Sub
	
	Private Sub SenderDepartment_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SenderDepartment.TextChanged
		If Not IsInitializing Then
			Fax4Win.Profiles.Changed()
		End If
	End Sub
	
	Private Sub SenderEMail_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SenderEMail.TextChanged
		If Not IsInitializing Then
			Fax4Win.Profiles.Changed()
		End If
	End Sub
	
	Private Sub SenderFax_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SenderFax.TextChanged
		If Not IsInitializing Then
			Fax4Win.Profiles.Changed()
		End If
	End Sub
	
	Private Sub SenderName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SenderName.TextChanged
		If Not IsInitializing Then
			Fax4Win.Profiles.Changed()
		End If
	End Sub
	
	Private Sub SenderPhone_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SenderPhone.TextChanged
		If Not IsInitializing Then
			Fax4Win.Profiles.Changed()
		End If
	End Sub
	
	Private Sub ButtonEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonEdit.Click
		Dim LeftBorder As Integer
		Dim TopBorder As Integer
        Dim RightBorder As Integer
        Dim BottomBorder As Integer
		' Unlike WriteValues, which turns bad text into 0 with Val, any margin that does not parse
		' here falls back to 10. The boxes map as 0 left, 1 top, 2 right, 3 bottom.
		If Not Integer.TryParse (Me._Margin_1.Text, TopBorder) Then TopBorder = 10
        If Not Integer.TryParse (Me._Margin_3.Text, BottomBorder) Then BottomBorder = 10
        If Not Integer.TryParse (Me._Margin_0.Text, LeftBorder) Then LeftBorder = 10
        If Not Integer.TryParse (Me._Margin_2.Text, RightBorder) Then RightBorder = 10
		Form_CoverSheetEditor.CoverSheetEditor(FrontPageDir.Text & "\" & FrontPageFileName.Text, LeftBorder, TopBorder, RightBorder, BottomBorder, "Norvato")
	End Sub
	
    Private Sub Margin_Renamed_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Margin_Renamed.TextChanged
        If Not IsInitializing Then
            Dim Index As Short = Margin_Renamed.GetIndex(eventSender)
            Fax4Win.Profiles.Changed()
        End If
    End Sub
    ''' <summary>
    ''' Keeps digits and backspace (code 8); any other key becomes character 0 and is marked
    ''' handled, so it never reaches the box.
    ''' </summary>
    Private Sub Margin_Renamed_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Margin_Renamed.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim Index As Short = Margin_Renamed.GetIndex(eventSender)
        If (KeyAscii <> 8) AndAlso ((KeyAscii < Asc("0")) Or (KeyAscii > Asc("9"))) Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' On leaving a margin box its value is cut down so it and its opposite margin fit inside the
    ''' limit for that axis.
    ''' </summary>
    Private Sub Margin_Renamed_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Margin_Renamed.Leave
        Dim Index As Short = Margin_Renamed.GetIndex(eventSender)
        Dim Pos1 As Double
        Dim Pos2, MaxValue As Double
        Pos1 = Val(Margin_Renamed(Index).Text)
        Select Case Index
            Case 0
                Pos2 = Val(Margin_Renamed(2).Text)
                MaxValue = 210
            Case 1
                Pos2 = Val(Margin_Renamed(3).Text)
                MaxValue = 297
            Case 2
                Pos2 = Val(Margin_Renamed(0).Text)
                MaxValue = 210
            Case 3
                Pos2 = Val(Margin_Renamed(1).Text)
                MaxValue = 297
        End Select
        ' Each margin is capped by the opposite one: 0 and 2 share 210, 1 and 3 share 297. For
        ' example, 0 = 150 and 2 = 80 gives Min(150, 210 - 80) = 130. The values are compared as
        ' Double, so long entries do not overflow.
        Margin_Renamed(Index).Text = VB6.Format(Math.Min(Pos1, MaxValue - Pos2), "0")
    End Sub

    Private Sub ButtonPreView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonPreView.Click
        Dim TiffFileName As String
        ' The array bound 5 gives six entries, indices 0 to 5, one for each sender tag in the
        ' template.
        Dim StringReplaceArray(5) As FrontPage.StringReplacement
        StringReplaceArray(0).Pattern = "Fax4Win.FrontPage.ReplaceTag.SenderName"
        ' The replacements come from the text boxes as they are now, so the preview shows unsaved
        ' edits.
        StringReplaceArray(0).Replace = SenderName.Text
        StringReplaceArray(1).Pattern = "Fax4Win.FrontPage.ReplaceTag.SenderDepartment"
        StringReplaceArray(1).Replace = SenderDepartment.Text
        StringReplaceArray(2).Pattern = "Fax4Win.FrontPage.ReplaceTag.SenderCompany"
        StringReplaceArray(2).Replace = SenderCompany.Text
        StringReplaceArray(3).Pattern = "Fax4Win.FrontPage.ReplaceTag.SenderFax"
        StringReplaceArray(3).Replace = SenderFax.Text
        StringReplaceArray(4).Pattern = "Fax4Win.FrontPage.ReplaceTag.SenderPhone"
        StringReplaceArray(4).Replace = SenderPhone.Text
        StringReplaceArray(5).Pattern = "Fax4Win.FrontPage.ReplaceTag.SenderEMail"
        StringReplaceArray(5).Replace = SenderEMail.Text
        ' The preview file goes into the Temp folder under the default data directory, with a name
        ' taken from the localized strings.
        TiffFileName = Profile.DefaultDataDir & "\Temp\" & Localized.GetLocalized("Fax4Win.Profile.FrontPage.PreviewFilename", "%1", "%2", "%3")
        ' An empty return string from GenerateTiff is taken as success; only then is the TIFF
        ' shown.
        If Len(FrontPage.GenerateTiff(StringReplaceArray, FrontPageDir.Text & "\" & FrontPageFileName.Text, TiffFileName, Val(Margin_Renamed(0).Text), Val(Margin_Renamed(1).Text), Val(Margin_Renamed(2).Text), Val(Margin_Renamed(3).Text), -1, "Norvato", False)) = 0 Then
            Utilities.ShowTiff(TiffFileName)
        End If
    End Sub
	
	Private Sub ButtonSelectDir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonSelectDir.Click
		Dim Description As String
        ' The trimmed path is written back first, which raises TextChanged and so rescans the
        ' directory.
        FrontPageDir.Text = Trim(FrontPageDir.Text)
        Try
            If Len(FrontPageDir.Text) > 0 Then
                Selector.SelectedPath = FrontPageDir.Text
            Else
                ' An empty path starts the dialog at the profile's default cover page directory.
                Selector.SelectedPath = Profile.DefaultFrontPageDir("")
            End If
        Catch ex As Exception
            MessageBox.Show("asdas")
        End Try
        ' The dialog's own description is saved here and restored at the end, so the localized
        ' prompt is used only for this call.
        Description = Selector.Description
		Selector.Description = Localized.GetLocalized("Fax4Win.Profile.FrontPage.SelectFolder", "%1", "%2", "%3")
		' A path is taken only when the dialog returns OK and the path is not empty; the
		' assignment then marks the change and rescans through TextChanged.
		If (Selector.ShowDialog() = System.Windows.Forms.DialogResult.OK) And (Len(Selector.SelectedPath) > 0) Then
			FrontPageDir.Text = Selector.SelectedPath
            FrontPageDir_Leave(FrontPageDir, New System.EventArgs())
        End If
		Selector.Description = Description
	End Sub
End Class
