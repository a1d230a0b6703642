' Runs the fax-sending window's lifecycle. Load sizes the window, applies profile settings and
' runs doInizialisizing, which fills the rate list with the three priority strings and sets
' one-time defaults. Resize lays out the frames, and on its first run it calls Form_PreparePaint.
' Closing asks for confirmation while a job is being built and removes temporary TIFF files.
' Closed stores the geometry and clears the flags, so a later Load repeats the one-time setup. The
' shared flags IsInitializing, SendFaxFormInPreparation, SendFaxFormPaintPrepared and
' isInizialisized control which of these steps run.
Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class cSendFaxForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' doInizialisizing gives each of these three distribution controls its own source type, but
    ''' only on the first initialization after a load.
    ''' </summary>
    Public WithEvents DistriFromFile As SendFaxFormDistriFile
    Public WithEvents DistriFromOutlook As SendFaxFormDistriFile
    Public WithEvents DistriFromODBC As SendFaxFormDistriFile
    Public WithEvents SB_2 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents ToolStripMenuItemHoch As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripMenuItemNiedrig As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Fills the rate list only when it is empty and the priority strings already exist. The order
    ''' of the Add calls fixes index 0 as "now", 1 as "night" and 2 as "time", and the SelectedIndex
    ''' values below depend on that order. The handler is called directly so that dependent controls
    ''' react to the chosen rate.
    ''' </summary>
    Private Sub SendFaxForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        On Error Resume Next
        If RateCombo.Items.Count = 0 And PrioNowString IsNot Nothing Then
            RateCombo.Items.Add(PrioNowString)
            RateCombo.Items.Add(PrioNightString)
            RateCombo.Items.Add(PrioTimeString)
            If Profile.SendNowOrNight("") = "now" Then
                RateCombo.SelectedIndex = 0 'PrioNow
            Else
                RateCombo.SelectedIndex = 1 'PrioNight
            End If
            RateCombo_TextChanged(RateCombo, New System.EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' Clears both paint flags so that the next Resize runs Form_PreparePaint again, then fills the
    ''' rate list through the Activated handler.
    ''' </summary>
    Private Sub Form_Initialize_Renamed()
        SendFaxFormPaintPrepared = False
        SendFaxFormInPreparation = False

        SendFaxForm_Activated(Nothing, Nothing)

    End Sub
    Private Sub Form_PreparePaint()

        ' While this flag is set, any Resize raised by the steps below returns at once instead of
        ' laying out a half-prepared form.
        SendFaxFormInPreparation = True

        RecipientMarked.Text = 0

        Menu_ToolbarStyle_Click(Menu_ToolbarStyle, New System.EventArgs())

        ManualFrame.Left = VB6.TwipsToPixelsX(50)
        TabSheetSrcNumbers.Left = ManualFrame.Left

        SendFaxFormPaintPrepared = True

        SendFaxFormInPreparation = False

    End Sub
    ''' <summary>
    ''' Selects a rate by its text, but only if the text is one of the three priority strings and
    ''' the list has been filled. Any other text leaves the selection unchanged, and runtime errors
    ''' jump to L0 and are ignored.
    ''' </summary>
    Public Sub setRateComboBox2PrioString(ByVal iPrioString As String)
        'Wird bei EditJob benötigt

        On Error GoTo L0
        If (iPrioString = PrioNowString Or iPrioString = PrioNightString Or iPrioString = PrioTimeString) And RateCombo.Items.Count > 0 Then
            RateCombo.SelectedIndex = RateCombo.Items.IndexOf(iPrioString)
            RateCombo_TextChanged(RateCombo, New System.EventArgs())
        End If
L0:
    End Sub

    ''' <summary>
    ''' Builds the rate list if it is empty. The default rate, the distribution types and the column
    ''' headings are set only while isInizialisized is False, which is true on the first call after
    ''' each load. The low-resolution switch and the rate refresh run on every call.
    ''' </summary>
    Public Sub doInizialisizing()
        On Error Resume Next

        If RateCombo.Items.Count = 0 Then
            RateCombo.Items.Clear()
            RateCombo.Items.Add(PrioNowString)
            RateCombo.Items.Add(PrioNightString)
            RateCombo.Items.Add(PrioTimeString)
        End If


        If Not isInizialisized Then
            If Profile.SendNowOrNight("") = "now" Then
                RateCombo.SelectedIndex = 0 'PrioNow
            Else
                RateCombo.SelectedIndex = 1 'PriorNight
            End If
            RateCombo_TextChanged(RateCombo, New System.EventArgs())
        End If

        If Profile.DefResolution("") = "low" Then Resolution_Change2Low((1S))

        RateCombo_TextChanged(RateCombo, New System.EventArgs())
        If Not isInizialisized Then
            DistriFromFile.setType(SendFaxFormDistriFile.eDistriType.dtFromFile)
            DistriFromODBC.setType(SendFaxFormDistriFile.eDistriType.dtFromODBC)
            DistriFromOutlook.setType(SendFaxFormDistriFile.eDistriType.dtFromOutlook)

            Dim ColumnHeading_FaxNumber As String = GetLocalized("Fax4Win.ColumnHeading.FaxNumber", "%1", "%2", "%3")
            _RecipientList_ColumnHeader_1.Text = ColumnHeading_FaxNumber
            _RecipientListShaddow_ColumnHeader_1.Text = ColumnHeading_FaxNumber
        End If
        isInizialisized = True
    End Sub
    ''' <summary>
    ''' IsInitializing is cleared before the closing Resize call, because Resize returns immediately
    ''' while it is set.
    ''' </summary>
    Private Sub SendFaxForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        IsInitializing = False
        SendFaxFormLoaded = True

        Height = 700
        Width = 640
        ' Places the window a quarter of the free screen space from the top-left corner. On a
        ' 1920-pixel-wide screen, (1920 - 640) / 4 = 320.
        Left = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Width) / 4
        Top = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Height) / 4

        Profile.FormGeometry(Me)
        Visible = False


        ' A profile value of 1 hides the matching menu entry. The resolution field stays visible
        ' only for values below 2.
        Menu_Show_Profiles.Visible = Not (Profile.ProfilesHiddenInMenu("") = 1)
        Menu_Goto_PBlacklist.Visible = Not (Profile.BlackListHiddenInMenu("") = 1)
        Menu_Extras.Visible = Not (Profile.ToolsHiddenInMenu("") = 1)
        Express.Visible = Not (Profile.ExpressHidden("") = 1)
        SB_Resolution.Visible = Profile.ResolutionHidden("") < 2

        doInizialisizing()

        SendFaxForm_Resize(Me, New System.EventArgs())

        BringToFront()

    End Sub
    ''' <summary>
    ''' Adds the text to the list only if it is not already there, so repeated calls create no
    ''' duplicates. The text then becomes the current value.
    ''' </summary>
    Public Sub setBillingCodeText(ByVal iText As String)
        On Error GoTo L0
        If BillingCode.Items.IndexOf(iText) = -1 Then
            BillingCode.Items.Add(iText)
        End If
        BillingCode.Text = iText
L0:
    End Sub

    Private Sub SendFaxForm_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        ' The check runs once per request: the flag is cleared before FrontPageFileName_Check is
        ' called.
        If FrontPageCtrl.Visible And CheckFrontPageFileNameOnNextPaint Then
            CheckFrontPageFileNameOnNextPaint = False
            FrontPageCtrl.FrontPageFileName_Check()
        End If


    End Sub
    Private Sub SendFaxForm_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As CloseReason = eventArgs.CloseReason
        Dim I As Integer
        ' Closes any open Profiles or Options window before the confirmation prompt.
        If Fax4Win.Profiles().Visible Then Fax4Win.Profiles().Close()
        If Fax4Win.Options().Visible Then Fax4Win.Options().Close()

        Dim Msg As String
        ' The close box, Esc and Close() in code (VB6's QueryUnload modes 0 and 1) all arrive as
        ' UserClosing; only they reach the serial-fax and unsent-job checks.
        If UnloadMode = CloseReason.UserClosing Then
            ' Closing during a serial fax run goes ahead without asking. Otherwise a job under
            ' construction needs a Yes to close.
            If ProcessingSerienFax Then
                Cancel = False
            ElseIf JobInCreation() Then
                Msg = GetLocalized("Fax4Win.SendFax.CancelJob.Msg", "%1", "%2", "%3")
                If MsgBox(Msg, MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxSetForeground, GetLocalized("Fax4Win.SendFax.CancelJob.Caption", "%1", "%2", "%3")) <> MsgBoxResult.Yes Then
                    Cancel = True
                End If
            End If
        End If
        ' Cleanup runs only when the close goes ahead. For TIFF slots 0 and 1, a file is deleted
        ' only if its delete box is checked. The name is cleared and the box unchecked either way.
        If Cancel = False Then
            For I = 0 To 1
                If Len(TiffFileName.Item(I).Text) > 0 Then
                    'Temporäre Tiff-Dateien löschen
                    If DeleteTiffFile.Item(I).CheckState = CheckState.Checked Then DeleteFile(TiffFileName.Item(I).Text)
                    TiffFileName.Item(I).Text = ""
                End If
                DeleteTiffFile.Item(I).CheckState = CheckState.Unchecked
            Next I
        End If
        eventArgs.Cancel = Cancel
    End Sub
    ''' <summary>
    ''' Clearing isInizialisized makes the next load repeat the one-time defaults in
    ''' doInizialisizing.
    ''' </summary>
    Private Sub SendFaxForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Profile.StoreFormGeometry(Me)
        FaxView().SendFaxUnloaded()
        SendFaxFormLoaded = False
        isInizialisized = False
    End Sub
    Public Sub FaxViewUnloaded()
        'Darf erst erfolgen, wenn TransFax_MinMax durch FaxView()_Form_Unload erforderten Job eingegeben hat.
        'vorher wird nicht entladen. Desgl.beim Transferieren von Einträgen vom ManualTag in Liste der Empfänger
        If Visible = False Then
            ' A visible form is left open.
            Close()
        End If
    End Sub
    Private Sub SendFaxForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        ' KeyData divided by &H10000 turns the Shift, Ctrl and Alt key bits into the VB6 mask
        ' values 1, 2 and 4. Ctrl+Shift gives 3, for example. The comparisons below demand an
        ' exact match, so Ctrl+Shift+F4 does nothing.
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        If KeyCode = System.Windows.Forms.Keys.Escape Then
            Close()
        ElseIf KeyCode = System.Windows.Forms.Keys.F4 Then
            If Shift = VB6.ShiftConstants.CtrlMask Then
                Close()
            ElseIf Shift = VB6.ShiftConstants.AltMask Then
                ' Alt+F4 is re-encoded with its modifier bits and passed to the FaxView window's
                ' key handler.
                FaxView().FaxView_KeyDown(Nothing, New System.Windows.Forms.KeyEventArgs(CType(KeyCode Or (Shift * &H10000), System.Windows.Forms.Keys)))
            End If
            KeyCode = 0
        ElseIf KeyCode = System.Windows.Forms.Keys.A And Shift = VB6.ShiftConstants.CtrlMask Then
            ' Ctrl+A goes to whichever of the front page, the file distribution control or the
            ' recipient list has focus, found by comparing control names. An error here, such as
            ' having no active control, jumps to L0.
            On Error GoTo L0
            If FrontPageCtrl.Visible Then
                'Titlebar, Blacklist und FrontPageCtrl.SendWithFrontPage haben den Fokus
                If Me.ActiveControl.Name = FrontPageCtrl.Name Then
                    FrontPageCtrl.SendWithFrontPage_KeyDown(eventSender, eventArgs)
                End If
            End If
            If KeyCode Then
                If Me.ActiveControl.Name = DistriFromFile.Name Then
                    DistriFromFile.SendFaxFormDistriFile_KeyDown(eventSender, eventArgs)
                End If
            End If
            If KeyCode Then
                If Me.ActiveControl.Name = RecipientList.Name Then
                    RecipientList_KeyDown(RecipientList, New System.Windows.Forms.KeyEventArgs(CType(KeyCode Or (Shift * &H10000), System.Windows.Forms.Keys)))
                End If
            End If
        End If
L0:
    End Sub

    Private Sub SendFaxForm_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        'Alle Einstellungen nur nach Paint-Prepare durchführen.

        If IsInitializing Then Return

        If SendFaxFormInPreparation Then Return

        If Not SendFaxFormPaintPrepared Then Form_PreparePaint()

        ' The manual frame takes half of the status bar width, less a 7-pixel gap and a left
        ' margin on each side, with a minimum of 3360 twips. For example, at 15 twips per pixel
        ' the margin is 3 pixels, and a 640-pixel bar gives (640 - 7 - 3 - 3) / 2 = 313.5.
        ManualFrame.Width = Max((StatusBar.Width - 7 - ManualFrame.Left - ManualFrame.Left) / 2, VB6.TwipsToPixelsX(3360))
        TabSheetSrcNumbers.Width = ManualFrame.Width
        RecipientsFrame.Width = ManualFrame.Width

        RecipientsFrame.Left = ManualFrame.Width + ManualFrame.Left + 7

        SendFrame.Width = StatusBar.Width

        ' The call number and its comment share the space left of AddManual equally, after a
        ' 115-twip margin and a 53-twip gap. The comment box then starts 53 twips after the call
        ' number ends.
        CallNumberComment.Width = VB6.TwipsToPixelsX(((VB6.PixelsToTwipsX(AddManual.Left) - VB6.PixelsToTwipsX(CallNumber.Left)) - 115 - 53) / 2)
        CallNumber.Width = CallNumberComment.Width

        CallNumberComment.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(CallNumber.Left) + VB6.PixelsToTwipsX(CallNumber.Width) + 53)

        Label5.Left = CallNumberComment.Left

        ColumnResize(RecipientList)

        SendFrame.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Toolbar.Top) + VB6.PixelsToTwipsY(Toolbar.Height) + 50)
        ' The send frame ends 85 twips below the billing code when the profile shows and uses
        ' billing codes. Otherwise it ends 85 twips below the job comment.
        If Profile.BillingCodeHidden("") = 0 And Profile.UseBillingCode("") = 1 Then
            SendFrame.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(BillingCode.Top) + VB6.PixelsToTwipsY(BillingCode.Height) + 85)
        Else
            SendFrame.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY((JobComment.Top)) + VB6.PixelsToTwipsY((JobComment.Height)) + 85)
        End If
        ManualFrame.Top = SendFrame.Top + SendFrame.Height
        TabSheetSrcNumbers.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(ManualFrame.Top) + VB6.PixelsToTwipsY(ManualFrame.Height) + 50)

        ' The tab sheet and the recipients frame both end 100 twips above the send button. The tab
        ' sheet keeps at least 2200 twips of height, and the recipients frame never goes below 0.
        TabSheetSrcNumbers.Height = VB6.TwipsToPixelsY(Max(VB6.PixelsToTwipsY(SendFaxButton.Top) - (VB6.PixelsToTwipsY(TabSheetSrcNumbers.Top) + 100), 2200))
        RecipientsFrame.Top = ManualFrame.Top
        RecipientsFrame.Height = VB6.TwipsToPixelsY(Max(VB6.PixelsToTwipsY(SendFaxButton.Top) - (VB6.PixelsToTwipsY(RecipientsFrame.Top) + 100), 0))


        ' The front page control covers the whole area from the manual frame's top-left corner to
        ' the recipients frame's bottom-right corner.
        FrontPageCtrl.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(ManualFrame.Top))
        FrontPageCtrl.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(ManualFrame.Left))
        FrontPageCtrl.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(RecipientsFrame.Left) + VB6.PixelsToTwipsX(RecipientsFrame.Width) - VB6.PixelsToTwipsX(FrontPageCtrl.Left))
        FrontPageCtrl.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(RecipientsFrame.Top) + VB6.PixelsToTwipsY(RecipientsFrame.Height) - VB6.PixelsToTwipsY(FrontPageCtrl.Top))

        ' The label sits 50 twips above the frame's bottom, and the list ends 50 twips above the
        ' label.
        RecipientLabel.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(RecipientsFrame.Height) - VB6.PixelsToTwipsY(RecipientLabel.Height) - 50)
        RecipientInfo.Top = RecipientLabel.Top
        RecipientList.Height = VB6.TwipsToPixelsY(Max(VB6.PixelsToTwipsY(RecipientLabel.Top) - VB6.PixelsToTwipsY(RecipientList.Top) - 50, 0))
    End Sub
    ''' <summary>
    ''' A job with a JobId counts as not in creation, whatever else is filled in. Otherwise a first
    ''' TIFF name, or any non-empty field of a visible front page, counts as in creation. In every
    ''' other case the function returns False. AndAlso means the front page getters are called only
    ''' when the front page is visible.
    ''' </summary>
    Public Function JobInCreation() As Boolean
        If Len(JobId.Text) > 0 Then
            JobInCreation = False
        ElseIf Len(TiffFileName.Item(0).Text) > 0 Then
            JobInCreation = True
        ElseIf FrontPageCtrl.Visible AndAlso (Len(FrontPageCtrl.GetReceiverComment()) > 0 Or Len(FrontPageCtrl.GetReceiverFax()) > 0 Or Len(FrontPageCtrl.GetReceiverPhone()) > 0 Or Len(FrontPageCtrl.GetSubject()) > 0 Or Len(FrontPageCtrl.GetMessage()) > 0) Then
            JobInCreation = True
        End If
    End Function

    Private Sub JobComment_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles JobComment.TextChanged
        If Not IsInitializing Then JobComment.Text = JobComment.Text
    End Sub
    Private Sub JobComment_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles JobComment.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Enter moves focus to the call number field. Setting Handled stops the character from
        ' reaching the text box.
        If KeyAscii = 13 Then
            KeyAscii = 0
            CallNumber.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub

End Class
