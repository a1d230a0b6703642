' Handles the send-fax form's status bar, its popup menus, the number-source tabs and bringing the
' form to the front. Clicking a status-bar panel opens its popup at the click point, and the
' profile popup is rebuilt from registry sections before every showing. The Opening and
' DropDownOpening handlers copy checkbox state into menu checks, and enable or show the resolution
' items from Profile.ResolutionHidden. Showing the form starts a timer that keeps forcing the
' window to the front until it has focus.
Imports System.ComponentModel
Partial Class cSendFaxForm
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------
    ' Sub: SB_ProfileName_MouseUp
    ' Purpose: shows a popup menu
    '-------------------------------------------------------------
    Private Sub SB_ProfileName_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SB_ProfileName.MouseUp
        Dim CurrLoop As Short
        Dim CurrSec As String
        Dim Currmax As Short
        Dim CurrName As String
        Dim CurrSelIndex As Short
        Dim currProfilesMax As Short
        Dim currProfileName As String
        Dim currRegEntry As Integer
        Dim CurrMapiProfile As String

        ' Reset all the profiles currently in menu b4 we fill it up again
        CurrLoop = 0
        ' Filling starts at slot 1 and leaves slot 0 as it is, but the duplicate check below still
        ' compares names against slot 0.
        Currmax = 1
        currProfileName = ""
        ' the currently active profile in this session (if not selected from registry)
        CurrMapiProfile = Profile.CurrProfileName(currProfileName)
        ' Sections are read from this first registry root; once it returns an empty section, the
        ' loop switches to the second root and restarts at index 0.
        currRegEntry = -2147483647
        currProfilesMax = Menu_PopUp_Profiles.Count - 1
        Do
            ' holt als erstes die sektion ab profile$ standart value
            CurrSec = Utilities.RegGetSection(CurrLoop, currRegEntry) ' value=profilename
            If Len(CurrSec) = 0 And currRegEntry = -2147483647 Then
                ' default Profile
                currRegEntry = -2147483646
                CurrLoop = 0
                CurrSec = Utilities.RegGetSection(CurrLoop, currRegEntry)
            End If
            ' Only section names ending in " Profile" count as profiles; anything else is skipped
            ' but still advances CurrLoop.
            If Strings.Right(CurrSec, 8) = " Profile" Then
                CurrName = Profile.CurrProfileName(CurrSec)
                ' Skips duplicates: a match sets the index to Currmax to end the For early and
                ' blanks CurrName. For example, a profile already added at slot 1 from the first
                ' root is not added again from the second.
                For CurrSelIndex = 0 To (Currmax - 1)
                    If CurrName = Menu_PopUp_Profiles(CurrSelIndex).Text Then
                        CurrSelIndex = Currmax
                        CurrName = ""
                    End If
                Next CurrSelIndex
                If Len(CurrName) > 0 And Profile.ProfileExisting(CurrSec) Then
                    Menu_PopUp_Profiles(Currmax).Visible = True
                    Menu_PopUp_Profiles(Currmax).Text = CurrName
                    ' if we already are connected with this profile show it as default=checked
                    Menu_PopUp_Profiles(Currmax).Checked = (CurrName = CurrMapiProfile)
                    Currmax = Currmax + 1
                End If
            End If
            CurrLoop = CurrLoop + 1
        Loop While Len(CurrSec) > 0 And Currmax <= currProfilesMax
        ' Hides slots left over from an earlier, longer fill. For example, with Count 6 and three
        ' profiles added, Currmax is 4 and slots 4 and 5 are hidden.
        For Currmax = Currmax To currProfilesMax
            Menu_PopUp_Profiles(Currmax).Visible = False
        Next Currmax


        ' Show PopUp
        PopUp_Profiles.Show(StatusBar, e.Location.X + SB_ProfileName.Bounds.X, e.Location.Y)
    End Sub
    Private Sub SB_Resolution_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SB_Resolution.MouseUp
        ' Show PopUp
        PopUp_Resolution.Show(StatusBar, e.Location.X + SB_Resolution.Bounds.X, e.Location.Y)
    End Sub

    Private Sub SB_BlackList_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SB_BlackList.MouseUp
        ' Show PopUp
        PopUp_Blacklist.Show(StatusBar, e.Location.X + SB_BlackList.Bounds.X, e.Location.Y)
    End Sub

    Private Sub TabSheetSrcNumbers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles TabSheetSrcNumbers.SelectedIndexChanged
        ' Any error jumps to the label, so the wait cursor is still reset.
        On Error GoTo lSelected
        Cursor.Current = Cursors.WaitCursor
        ' Both lists are emptied on every tab change, so only the newly selected Outlook or ODBC
        ' tab is reloaded; the file list is not cleared.
        DistriFromOutlook.ListEmpty()
        DistriFromODBC.ListEmpty()
        If (TabSheetSrcNumbers.SelectedTab.Name = TabAusOutlook.Name) Then
            If DistriFromOutlook.OutlookIsAvalible() Then
                DistriFromOutlook.Enabled = True
                DistriFromOutlook.openAndReadOutlook(DistriFromOutlook.currOutlookFolder)
            Else
                DistriFromOutlook.Enabled = False
            End If
        ElseIf (TabSheetSrcNumbers.SelectedTab.Name = TabAusODBC.Name) Then
            DistriFromODBC.getODBCData()
        End If
        ' All three lists are resized whichever tab is selected.
        DistriFromFile.doResize()
        DistriFromODBC.doResize()
        DistriFromOutlook.doResize()

lSelected:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PopUp_Blacklist_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles PopUp_Blacklist.Opening
        ' The checks are copied from the form's checkboxes each time the menu opens, so the menu
        ' never shows stale state.
        Menu_PopUp_UsePBlacklist.Checked = (UsePersonalBlackList.CheckState = CheckState.Checked)
        Menu_PopUp_UseBlacklist.Checked = (UseBlackList.CheckState = CheckState.Checked)
    End Sub

    Private Sub SB_StatusText_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SB_StatusText.TextChanged
        On Error GoTo lStatusTextSB
        ' Text that is empty or only whitespace hides the panel.
        If Trim(SB_StatusText.Text) = "" Then
            SB_StatusText.BorderStyle = Border3DStyle.Flat
            SB_StatusText.Visible = False
        Else
            SB_StatusText.BorderStyle = Border3DStyle.Adjust
            SB_StatusText.Visible = True
        End If
lStatusTextSB:
    End Sub

    Private Sub PopUp_Resolution_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles PopUp_Resolution.Opening
        ToolStripMenuItemHoch.Checked = _Menu_PopUp_Resolution_Change2Low_0.Checked
        ToolStripMenuItemNiedrig.Checked = _Menu_PopUp_Resolution_Change2Low_1.Checked
        ' Both items are enabled only when ResolutionHidden returns 0.
        ToolStripMenuItemHoch.Enabled = (Profile.ResolutionHidden("") = 0)
        ToolStripMenuItemNiedrig.Enabled = (Profile.ResolutionHidden("") = 0)
    End Sub

    Private Sub ToolStripMenuItemHoch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemHoch.Click
        ' Passes the matching resolution item as sender, so the shared handler can tell high
        ' resolution from low.
        Menu_PopUp_Resolution_Change2Low_Click(_Menu_PopUp_Resolution_Change2Low_0, e)
    End Sub

    Private Sub ToolStripMenuItemNiedrig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemNiedrig.Click
        Menu_PopUp_Resolution_Change2Low_Click(_Menu_PopUp_Resolution_Change2Low_1, e)
    End Sub

    Private Sub Timer_BringToFront_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer_BringToFront.Tick
        ' Stops re-entry while a tick is still running; the Finally block clears the flag even if
        ' showing or focusing throws.
        If Not InBringToFrontTimer Then
            InBringToFrontTimer = True
            Try
                If Not Me.Visible Then MyBase.Show()

                If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal

                ' This is the only place the timer is turned off, so it keeps firing until the
                ' form really is the foreground window.
                If Me.Handle = Fax4WinBasics.GetForegroundWindow Then                   ' If already in focus.....
                    Timer_BringToFront.Enabled = False      ' turn off timer
                Else
                    Fax4WinBasics.ForceForegroundWindow(Me.Handle)   ' Otherwise force to foreground
                End If

            Finally
                InBringToFrontTimer = False
            End Try
        End If
    End Sub

    Private Sub cSendFaxForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Skips the work while the form is being disposed.
        If Not (Disposing Or IsDisposed) Then
            If Me.Visible Then
                Timer_BringToFront.Enabled = True
                RateCombo.Select()
            End If
        End If
    End Sub

    Private Sub Menu_PopUp_Resolution_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_PopUp_Resolution.DropDownOpening
        _Menu_PopUp_Resolution_Change2Low_0.Enabled = (Profile.ResolutionHidden("") = 0)
        _Menu_PopUp_Resolution_Change2Low_1.Enabled = (Profile.ResolutionHidden("") = 0)
    End Sub

    Private Sub Menu_FaxImage_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_FaxImage.DropDownOpening
        ' A value of 2 or more hides the resolution menu; 1 keeps it visible, but its items are
        ' then disabled when it opens.
        Menu_PopUp_Resolution.Visible = (Profile.ResolutionHidden("") < 2)
    End Sub
End Class
