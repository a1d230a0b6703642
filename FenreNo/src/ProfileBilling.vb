' Edits a profile's billing-code settings as a user control: ReadValues fills the controls from
' the Profile store for one profile key, and WriteValues stores them back under that key. Control
' change handlers report each edit through Profiles.Changed, but skip it while IsInitializing is
' set. UseBillingCode_Grayed enables or grays the controls that depend on the UseBillingCode box,
' then calls ShowBillingCode_Grayed for the controls that depend on ShowBillingCode. Both graying
' routines set colours and enabled state from the current check states, so they must run after
' those states change.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.Compatibility.VB6
Friend Class ProfileBilling
    Inherits System.Windows.Forms.UserControl
    Private IsInitializing As Boolean


    ''' <summary>
    ''' Because ProfileKey is ByRef, a caller that passes an empty string gets back the current
    ''' profile key that was used.
    ''' </summary>
    Sub ReadValues(Optional ByRef ProfileKey As String = "")
        Dim Value As Short

        If Len(ProfileKey) = 0 Then
            ProfileKey = Profile.CurrProfileKey
        End If
        UseBillingCode.CheckState = CType(Profile.UseBillingCode(ProfileKey), System.Windows.Forms.CheckState)
        MandatoryBillingCode.Checked = CBool(Profile.MandatoryBillingCode(ProfileKey))

        ' ShowBillingCode is shown unchecked when billing codes are off or BillingCodeHidden is 1,
        ' so it is checked only when both allow it.
        If Profile.UseBillingCode(ProfileKey) = 0 Then
            ShowBillingCode.CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            If Profile.BillingCodeHidden(ProfileKey) = 1 Then
                ShowBillingCode.CheckState = System.Windows.Forms.CheckState.Unchecked
            Else
                ShowBillingCode.CheckState = System.Windows.Forms.CheckState.Checked
            End If
        End If
        Value = Profile.BillingCodeHistoryLen(ProfileKey)
        ' Clamps the stored history length to the spin box's range before assignment; with a range
        ' of 1 to 10, a stored 25 becomes 10 and a stored 0 becomes 1.
        Value = Min(Max(Value, CShort(CountUpDown.Minimum)), CShort(CountUpDown.Maximum))
        CountUpDown.Value = Value
        DefaultBillingCode.Text = Profile.DefaultBillingCode(ProfileKey)

        ' Brings the enabled state and colours in line with the values just loaded.
        UseBillingCode_Grayed()

    End Sub
    ''' <summary>
    ''' Writes the same settings that ReadValues loads, except ShowBillingCode, which is not stored
    ''' here.
    ''' </summary>
    Sub WriteValues(Optional ByRef ProfileKey As String = "")
        If Len(ProfileKey) = 0 Then
            ProfileKey = Profile.CurrProfileKey
        End If
        Profile.SetUseBillingCode(CShort(UseBillingCode.CheckState), ProfileKey)
        ' CShort(True) is -1 in VB; SetMandatoryBillingCode stores any nonzero value as 1.
        Profile.SetMandatoryBillingCode(CShort(CBool(MandatoryBillingCode.Checked)), ProfileKey)
        Profile.SetBillingCodeHistoryLen(CShort(CountUpDown.Value), ProfileKey)
        Profile.SetDefaultBillingCode(DefaultBillingCode.Text, ProfileKey)
    End Sub
    Private Sub CountUpDown_Change()
        Profiles.Changed()
    End Sub
    'UPGRADE_WARNING: Event DefaultBillingCode.TextChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub DefaultBillingCode_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DefaultBillingCode.TextChanged
        ' Guards against marking the profile changed while the control is being set up.
        If IsInitializing Then Exit Sub

        Profiles.Changed()
    End Sub

    'UPGRADE_WARNING: Event ShowBillingCode.CheckStateChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub ShowBillingCode_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ShowBillingCode.CheckStateChanged
        If IsInitializing Then Exit Sub

        ShowBillingCode_Grayed()

        Profiles.Changed()
    End Sub

    Private Sub ShowBillingCode_Grayed()
        Dim temp_grayed As Boolean

        ' The system colours are named, as Mono's FromOle does not resolve OLE system colours.
        Dim tempSysColour As System.Drawing.Color

        If ShowBillingCode.CheckState = CheckState.Checked Then
            temp_grayed = False
            tempSysColour = System.Drawing.SystemColors.ControlText
        Else
            temp_grayed = True
            tempSysColour = System.Drawing.SystemColors.GrayText
        End If
        BillingLabel.Item(CShort(2)).ForeColor = tempSysColour
        BillingLabel.Item(CShort(3)).ForeColor = tempSysColour
        ' The history length and its labels follow ShowBillingCode, while MandatoryBillingCode
        ' follows UseBillingCode.
        CountUpDown.Enabled = Not temp_grayed

        MandatoryBillingCode.Enabled = UseBillingCode.Checked

    End Sub
    'UPGRADE_WARNING: Event UseBillingCode.CheckStateChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub UseBillingCode_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UseBillingCode.CheckStateChanged
        If IsInitializing Then Exit Sub

        UseBillingCode_Grayed()

        Profiles.Changed()
    End Sub

    Private Sub UseBillingCode_Grayed()
        ' Any error in the graying steps is skipped, and execution continues with the next line.
        On Error Resume Next
        Dim temp_grayed As Boolean
        Dim tempSysColour As System.Drawing.Color
        Dim tempSysColourBackground As System.Drawing.Color

        ' Any nonzero check state, including Indeterminate, counts as billing codes enabled.
        If UseBillingCode.CheckState Then
            temp_grayed = False
            tempSysColour = System.Drawing.SystemColors.ControlText
            tempSysColourBackground = System.Drawing.SystemColors.Window

            ' Only when the tab strip has a Tab_Billing page and ShowBillingCode is not visible is
            ' ShowBillingCode forced to checked.
            If Profiles.TabStrip.TabPages.ContainsKey("Tab_Billing") Then
                If Not ShowBillingCode.Visible Then
                    ShowBillingCode.CheckState = System.Windows.Forms.CheckState.Checked
                End If
            End If
        Else
            ' Turning billing codes off also unchecks ShowBillingCode, which grays the controls
            ' that depend on it.
            ShowBillingCode.CheckState = System.Windows.Forms.CheckState.Unchecked
            temp_grayed = True
            tempSysColour = System.Drawing.SystemColors.GrayText
            tempSysColourBackground = System.Drawing.SystemColors.InactiveBorder
        End If

        DefaultBillingCode.BackColor = tempSysColourBackground
        DefaultBillingCode.ForeColor = tempSysColour
        BillingLabel.Item(CShort(0)).ForeColor = tempSysColour


        ShowBillingCode.Enabled = Not temp_grayed

        ' Runs last so that it reads the ShowBillingCode state set above.
        ShowBillingCode_Grayed()

    End Sub
    ''' <summary>
    ''' Unlike the other handlers, this one reports a change without checking IsInitializing.
    ''' </summary>
    Private Sub CountUpDown_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles CountUpDown.Scroll
        Profiles.Changed()

    End Sub
    Private Sub ProfileBilling_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub CountUpDown_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CountUpDown.ValueChanged
        If IsInitializing Then Exit Sub
        Profiles.Changed()

    End Sub
    Private Sub MandatoryBillingCode_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MandatoryBillingCode.CheckStateChanged
        If IsInitializing Then Exit Sub
        Profiles.Changed()

    End Sub
End Class
