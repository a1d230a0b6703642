' A settings form for proxy, TIFF viewer, reload intervals, transmitter startup and visibility,
' tray info and language, all read from and written to the registry. LoadServerConf fills the
' controls and SaveServerConf writes them back. Nearly every change handler funnels into
' ServerConfChanged, which marks the settings dirty and enables Apply, or, when the application
' key cannot be written, reloads the stored values and shows an access message. Apply and OK save
' only when dirty, and Cancel reloads to discard edits. IsInitializing and ServerConfLoading keep
' handlers from treating programmatic fills as user edits.
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class cOptions
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Never set in this class, but ORed with ServerConfHasChanged wherever cmdApply.Enabled is
    ''' recomputed.
    ''' </summary>
    Private ProfileHasChanged As Boolean
    ''' <summary>
    ''' Dirty flag, set by ServerConfChanged and cleared at the end of LoadServerConf and
    ''' SaveServerConf; Apply saves and Cancel reloads only when it is set.
    ''' </summary>
    Private ServerConfHasChanged As Boolean
    ''' <summary>
    ''' True while LoadServerConf runs. Handlers fired by its own control assignments then go
    ''' through ServerConfChanged without the access check, so a non-writable key cannot send
    ''' ServerConfChanged back into LoadServerConf recursively.
    ''' </summary>
    Private ServerConfLoading As Boolean

    ''' <summary>
    ''' Results of the two writability probes made in Form_Initialize_Renamed; the first gates every
    ''' edit, the second the auto-run controls.
    ''' </summary>
    Private DoCanWriteToHKLM As Boolean
    Private DoCanWriteToAutoRun As Boolean
    ''' <summary>
    ''' Every handler returns at once while this is True, so values placed before Options_Load
    ''' finishes are not counted as user changes.
    ''' </summary>
    Private IsInitializing As Boolean = True
    ''' <summary>
    ''' Shared by the language combo and the ShowDays box, so at most one restart notice appears per
    ''' run, whichever control triggers it first.
    ''' </summary>
    Private LangMSGWasShowed As Boolean = False 'Damit Sprachänderungsmeldung nur 1x pro Lauf angezeigt wird

    ''' <summary>
    ''' Re-entry guard for ReloadTimer_Tick.
    ''' </summary>
    Private InReloadTimer As Boolean = False

    ''' <summary>
    ''' Image_Rechte is shown exactly when the auto-run controls are locked.
    ''' </summary>
    Private Sub SetAutoRunEnDisabled(ByVal CanWriteToAutoRun As Boolean)
        _StartTransmitterOnLogon_0.Enabled = CanWriteToAutoRun
        _StartTransmitterOnLogon_1.Enabled = CanWriteToAutoRun
        UpDown1.Enabled = CanWriteToAutoRun
        Image_Rechte.Visible = Not CanWriteToAutoRun
    End Sub

    ''' <summary>
    ''' The auto reload interval and its labels are usable only while AutoReload is checked, and
    ''' the auto-run controls only then and with the Run key writable.
    ''' </summary>
    Private Sub SetAutoReloadEnDisabled()
        Dim SetColor As Integer
        ' One OLE color is used when the box is checked and the other when it is not or
        ' indeterminate; ColorTranslator.FromOle converts either.
        If AutoReload.CheckState = 1 Then
            SetColor = &H80000012
        Else
            SetColor = &H80000011
        End If

        Label12.ForeColor = System.Drawing.ColorTranslator.FromOle(SetColor)
        Label7.ForeColor = System.Drawing.ColorTranslator.FromOle(SetColor)

        UpDown2.Enabled = (AutoReload.CheckState = 1)
        ' Auto-run needs both a checked AutoReload box and a writable Run key; And evaluates both
        ' Booleans.
        SetAutoRunEnDisabled(AutoReload.CheckState = 1 And DoCanWriteToAutoRun)
    End Sub

    ' initialize
    Private Sub Form_Initialize_Renamed()
        ' Probed once per form; later changes in registry permissions are not noticed until the
        ' form is created again.
        DoCanWriteToHKLM = CanWriteToHKLM("Software\Norvato")
        DoCanWriteToAutoRun = CanWriteToHKLM("Software\Microsoft\Windows\CurrentVersion\Run")
        LoadServerConf()
        ' Cleared so that later user edits go through the access check in ServerConfChanged.
        ServerConfLoading = False
        ' AutoReload_CheckStateChanged returns early while IsInitializing is still true, so the
        ' auto-run and interval controls are set here directly.
        SetAutoReloadEnDisabled()
    End Sub

    'move form into display midlle
    Private Sub Options_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        ' Centers the form on the primary screen, changing only the location. Example: a
        ' 1920-pixel-wide screen and a 600-pixel-wide form give x = (1920 - 600) / 2 = 660.
        ' FormGeometry may then override it with a stored position.
        Me.SetBounds(VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width) - VB6.PixelsToTwipsX(Me.Width)) / 2), VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(Screen.PrimaryScreen.Bounds.Height) - VB6.PixelsToTwipsY(Me.Height)) / 2), 0, 0, Windows.Forms.BoundsSpecified.Location)
        ' size or move form to values stored previously
        FormGeometry(Me)
        ' From here on, every change handler reacts to edits.
        IsInitializing = False
    End Sub

    ' fill language combo (if not fiiled already) with supported languages and select current
    Private Sub fillLangCombo()
        ' Any error jumps to the end, leaving the combo as it is.
        On Error GoTo ERR_fillLangCombo
        ' fill combo unless done already
        If Me.cmbLang.Items.Count = 0 Then
            Me.cmbLang.Items.Clear()
            Me.cmbLang.Items.Add(LANG_DE_Name)
            Me.cmbLang.Items.Add(LANG_EN_GB_Name)
            Me.cmbLang.Items.Add(LANG_EN_US_Name)
            Me.cmbLang.Items.Add(LANG_FR_Name)
            Me.cmbLang.Items.Add(LANG_IT_Name)
        End If

        ' set  combo selection to current language
        Dim lng As Integer = Me.cmbLang.Items.IndexOf(getLANG_Name(currentLangCode))
        If lng >= 0 Then
            Me.cmbLang.SelectedIndex = lng
        End If
ERR_fillLangCombo:
    End Sub

    Private Sub Options_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Stored so that FormGeometry can restore size and position next time.
        StoreFormGeometry(Me)
    End Sub

    Public Sub MsgBoxAccessRights()
        Dim msg As String = GetLocalized("Fax4Win.Options.HKLM_AccessDenied.Msg", "%1", "%2", "%3")
        Dim dlg As MsgBoxStyle = CType(MsgBoxStyle.OkOnly + MsgBoxStyle.Information + MsgBoxStyle.DefaultButton1, MsgBoxStyle)
        MsgBox(msg, dlg, GetLocalized("Fax4Win.Options.HKLM_AccessDenied.Caption", "%1", "%2", "%3"))
    End Sub

    Public Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click
        If ServerConfHasChanged Then
            SaveServerConf()
        End If
        
        ' Sprache in der Registry speichern
        If LangMSGWasShowed Then
            RegSaveSetting("Options", "Locale", getLANG_Code(Me.cmbLang.SelectedItem), &H80000001)
            currentLangCode = getLANG_Code(Me.cmbLang.SelectedItem)
        End If

      
        ' Both AnyLoadProfile calls always run because And does not short-circuit; Apply stays
        ' enabled unless both return 0.
        cmdApply.Enabled = Not (WMCom.IPC.AnyLoadProfile("", 0) = 0 _
                         And WMCom.IPC.AnyLoadProfile("", WMCom.IPC.Handle.ToInt32) = 0)
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' The registry still holds the last saved values, so reloading puts the controls back
        ' before closing.
        If ServerConfHasChanged Then
            LoadServerConf()
        End If
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' OK runs the full Apply logic first; Apply decides by itself whether anything is saved.
        cmdApply_Click(cmdApply, New System.EventArgs())
        Me.Close()
    End Sub

    ' load server connection configuration from registry
    Public Sub LoadServerConf()
        Dim Value, Pos As Integer
        ' A failing step, such as assigning a value outside an up-down range, is skipped, and
        ' loading continues with the next setting.
        On Error Resume Next
        ServerConfLoading = True


        'Server Connection
        Proxy.Text = RegGetSetting("Server Connection", "Proxy:Port", "", 0)
        ' Proxy and port are stored together as "host:port" and split at the first colon. Example:
        ' "proxy.local:8080" gives Pos 12, host "proxy.local", port "8080". No colon, a leading
        ' colon or a trailing colon clears both boxes. The constructor loads before the form is
        ' shown, when Visible is False for every control, so the value is split then too.
        If ProxyPort.Visible Or Not Me.Visible Then
            'HKCU
            Pos = InStr(1, Proxy.Text, ":")
            If Pos <= 1 Or Pos = Len(Proxy.Text) Then
                Proxy.Text = ""
                ProxyPort.Text = ""
            Else
                ProxyPort.Text = VB.Right(Proxy.Text, Len(Proxy.Text) - Pos)
                Proxy.Text = VB.Left(Proxy.Text, Pos - 1)
            End If
        End If

        ' Cleared first so that a Windows proxy value that cannot be split leaves no stale port.
        WindowsProxyPort.Text = ""
        WindowsProxy.Text = GetProxySetting("https", "faxserver.example")
        If WindowsProxyPort.Visible Or Not Me.Visible Then
            ' A value starting with "<" is kept unsplit, and in that case _HttpsProxy_1 is not
            ' enabled here.
            If VB.Left(WindowsProxy.Text, 1) = "<" Then
            Else
                Pos = InStr(1, WindowsProxy.Text, ":")
                If Pos <= 1 Or Pos = Len(WindowsProxy.Text) Then
                    WindowsProxy.Text = ""
                Else
                    WindowsProxyPort.Text = VB.Right(WindowsProxy.Text, Len(WindowsProxy.Text) - Pos)
                    WindowsProxy.Text = VB.Left(WindowsProxy.Text, Pos - 1)
                    ' The Windows proxy option becomes selectable only after a successful split;
                    ' the Use Proxy selection below depends on that.
                    _HttpsProxy_1.Enabled = True
                End If
            End If
        End If

        ' Use Proxy is saved as 0, 1 or 2 by SaveServerConf. Out-of-range or non-numeric text,
        ' which Val reads as 0, selects option 0. So does a stored 1 or 2 whose button is
        ' disabled. Example: "1" with an unsplit Windows proxy gives option 0.
        Value = CInt(Val(RegGetSetting("Server Connection", "Use Proxy", "1", 0)))
        If Value < 1 Or Value > 2 Then
            _HttpsProxy_0.Checked = True
        ElseIf Value = 1 And _HttpsProxy_1.Enabled Then
            _HttpsProxy_1.Checked = True
        ElseIf Value = 2 And _HttpsProxy_2.Enabled Then
            _HttpsProxy_2.Checked = True
        Else
            _HttpsProxy_0.Checked = True
        End If


        'Faxanzeige bestimmen
        Value = CInt(Val(RegGetSetting("Server Connection", "Use Windows Tiff Viewer", "1", 0)))
        ' Anything but 1 selects the individual viewer. SaveServerConf writes Str(1), which is "
        ' 1" with a leading space, and Val still reads it as 1.
        If Value <> 1 Then
            _UseWindowsTiffViewer_0.Checked = True
        Else
            _UseWindowsTiffViewer_1.Checked = True
        End If

        ' Shown for reference only; SaveServerConf never writes it back.
        WindowsTiffViewer.Text = AssocGetCommand(".tif", "open", 0)

        IndividualTiffViewer.Text = RegGetSetting("Server Connection", "Individual Tiff Viewer", "", 0)

        ' min reload interval settings
        Value = CInt(Val(RegGetSetting("Server Connection", "Gen.Reload Min.Interval (Minutes)", "1", 0)))
        ' UpDown1's Value setter throws if the result lies outside its range, and On Error Resume
        ' Next then keeps the previous value.
        UpDown1.Value = CDec(lMax(Value, 1))

        ' auto reload interval settings
        Value = CInt(Val(RegGetSetting("Server Connection", "Auto General Reload Interval (Minutes)", "2", 0)))
        Value = lMax(Value, 2)
        ' Values below UpDown2.Minimum are raised to it, so the setter does not throw. Example:
        ' Minimum 5 and stored 3 give 5.
        If Value >= CDec(UpDown2.Minimum) Then
            UpDown2.Value = CDec(Value)
        Else
            UpDown2.Value = Me.UpDown2.Minimum
        End If

        Value = CInt(Val(RegGetSetting("Server Connection", "Use Auto General Reload", "1", 0)))

        ' Assigning only on a difference avoids a needless CheckStateChanged. A stored number
        ' outside 0 to 2 is not a valid CheckState, and the resulting error is skipped.
        If AutoReload.CheckState <> Value Then AutoReload.CheckState = Value


        ' start transmitter at logon

        If XmitGetStartAtLogon() = 1 Then
            StartTransmitterOnLogon.Item(1).Checked = True
        Else
            StartTransmitterOnLogon.Item(0).Checked = True
        End If

        ' keep transmitter window hidden
        If TransmitterHidden() Then
            TransmitterVisible.CheckState = 0
            _ShowSystemTrayInfo_0.Enabled = False
            _ShowSystemTrayInfo_1.Enabled = False
            _ShowSystemTrayInfo_2.Enabled = False
        Else
            TransmitterVisible.CheckState = 1
            _ShowSystemTrayInfo_0.Enabled = True
            _ShowSystemTrayInfo_1.Enabled = True
            _ShowSystemTrayInfo_2.Enabled = True
        End If

        ' show Systray info logon
        Value = CInt(Val(RegGetSetting("Server Connection", "Show System Tray Info", "0", 0)))
        ' Same pattern as Use Proxy: a stored 1 or 2 falls back to 0 while the tray buttons are
        ' disabled by a hidden transmitter.
        If Value < 1 Or Value > 2 Then
            _ShowSystemTrayInfo_0.Checked = True
        ElseIf Value = 1 And _ShowSystemTrayInfo_1.Enabled Then
            _ShowSystemTrayInfo_1.Checked = True
        ElseIf Value = 2 And _ShowSystemTrayInfo_2.Enabled Then
            _ShowSystemTrayInfo_2.Checked = True
        Else
            _ShowSystemTrayInfo_0.Checked = True
        End If


        ' QuietDefault
        If QuietDefaultValue() Then
             QuietDefault.CheckState = 1
        Else
            QuietDefault.CheckState = 0
        End If

        ' ShowDaysValue
        If ShowDaysValue() Then
            ShowDays.CheckState = 1
        Else
            ShowDays.CheckState = 0
        End If

        ' Language-Pack
        currentLangCode = getStoredLangCode()
        fillLangCombo()

        ' call checkstate hander
        AutoReload_CheckStateChanged(AutoReload, New System.EventArgs())

        ' Freshly loaded values count as unchanged.
        ServerConfHasChanged = False
        cmdApply.Enabled = ProfileHasChanged Or ServerConfHasChanged

        ServerConfLoading = False
    End Sub


    ' save server connection configuration in registry
    Public Sub SaveServerConf()
        ' Every setting is written on each save. ReloadTrans records whether a proxy setting
        ' differs from its stored value, so the transmitter is asked to recheck its connection
        ' only when needed.
        Dim NewItem As String
        Dim WinVal As Integer
        Dim LenVal As String

        Dim ReloadTrans As Boolean

        ' With the port box visible, both parts are joined, e.g. "proxy.local" and "8080" give
        ' "proxy.local:8080". Two empty boxes give ":", which LoadServerConf later reads back as
        ' empty.
        If ProxyPort.Visible Then
            NewItem = Proxy.Text & ":" & ProxyPort.Text
        Else
            NewItem = Proxy.Text
        End If
        ' Compared before overwriting; the old value is lost after RegSaveSetting.
        If NewItem <> RegGetSetting("Server Connection", "Proxy:Port", "", 0) Then ReloadTrans = True
        RegSaveSetting("Server Connection", "Proxy:Port", NewItem, 0)

        ' Mapping: none checked or _0 gives "0", _1 gives "1", _2 gives "2", matching what
        ' LoadServerConf expects.
        NewItem = "0"
        If _HttpsProxy_1.Checked Then
            NewItem = "1"
        ElseIf _HttpsProxy_2.Checked Then
            NewItem = "2"
        End If
        ' The default "" makes a missing value count as changed.
        If NewItem <> RegGetSetting("Server Connection", "Use Proxy", "", 0) Then ReloadTrans = True
        RegSaveSetting("Server Connection", "Use Proxy", NewItem, 0)


        ' show system tray info
        NewItem = "0"
        If _ShowSystemTrayInfo_1.Checked Then
            NewItem = "1"
        ElseIf _ShowSystemTrayInfo_2.Checked Then
            NewItem = "2"
        End If
        RegSaveSetting("Server Connection", "Show System Tray Info", NewItem, 0)


        'Windows Tiff-Viewer?
        WinVal = 1
        ' Item 0 is the individual viewer and is saved as 0; otherwise 1.
        If UseWindowsTiffViewer.Item(0).Checked Then WinVal = 0
        RegSaveSetting("Server Connection", "Use Windows Tiff Viewer", Str(WinVal), 0)

        'Individueller Viewer
        RegSaveSetting("Server Connection", "Individual Tiff Viewer", IndividualTiffViewer.Text, 0)

        LenVal = CStr(UpDown1.Value)
        RegSaveSetting("Server Connection", "Gen.Reload Min.Interval (Minutes)", LenVal, 0)


        LenVal = CStr(UpDown2.Value)
        RegSaveSetting("Server Connection", "Auto General Reload Interval (Minutes)", LenVal, 0)

        ' Saved as the numeric CheckState, 0, 1 or 2, which LoadServerConf assigns straight back.
        LenVal = CStr(AutoReload.CheckState)
        RegSaveSetting("Server Connection", "Use Auto General Reload", LenVal, 0)

        ' Transmitter beim Login starten
        If _StartTransmitterOnLogon_1.Enabled Then
            If AutoReload.CheckState = 0 Then StartTransmitterOnLogon.Item(0).Checked = True
            If StartTransmitterOnLogon.Item(1).Checked Then
                If Not XmitSetStartAtLogon(True) Then
                    MsgBox(GetLocalized("Fax4Win.Options.TransmitterNotFound.Msg", "%1", "%2", "%3"), MsgBoxStyle.DefaultButton1 Or MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, GetLocalized("Fax4Win.Options.TransmitterNotFound.Caption", "%1", "%2", "%3"))
                    StartTransmitterOnLogon.Item(0).Checked = True
                End If
            Else
                If Not XmitSetStartAtLogon(False) Then
                    StartTransmitterOnLogon.Item(1).Checked = True
                End If
            End If
        End If

        ' transmitter window hidden

        If TransmitterVisible.CheckState = 1 Then
            SetTransmitterHidden(False)
        Else
            SetTransmitterHidden(True)
        End If
        ' QuietDefaultValue
        If QuietDefault.CheckState = 1 Then
            SetQuietDefaultValue(True)
        Else
            SetQuietDefaultValue(False)
        End If
        ' ShowDaysValue
        If ShowDays.CheckState = 1 Then
            SetShowDaysValue(True)
        Else
            SetShowDaysValue(False)
        End If

        ' Language-Pack
        RegSaveSetting("Options", "Locale", getLANG_Code(Me.cmbLang.SelectedItem), &H80000001)
        currentLangCode = getLANG_Code(Me.cmbLang.SelectedItem)

        If ReloadTrans Then
            WMCom.IPC.XmitForcedConnectCheck(0)
        End If
        ServerConfHasChanged = False
        cmdApply.Enabled = ProfileHasChanged Or ServerConfHasChanged

        ' The return value is ignored here; cmdApply_Click calls AnyLoadProfile again to decide
        ' whether Apply stays enabled.
        WMCom.IPC.AnyLoadProfile("", 0)
    End Sub

    Private Sub MinReloadInterval_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Only digits and Backspace pass; any other key becomes Chr(0) and is marked handled.
        If (KeyAscii < Asc("0") Or KeyAscii > Asc("9")) And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub AutoReloadInterval_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If (KeyAscii < Asc("0") Or KeyAscii > Asc("9")) And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub


    ' set flag to store any changed settings later
    Public Sub ServerConfChanged()
        ' Without write access to the application key, an edit is undone by reloading the stored
        ' values before the access message appears.
        If ServerConfLoading Or DoCanWriteToHKLM Then
            ServerConfHasChanged = True
            cmdApply.Enabled = ProfileHasChanged Or ServerConfHasChanged
        Else
            LoadServerConf()
            MsgBoxAccessRights()
        End If

    End Sub

    Private Sub HttpsProxy_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HttpsProxy.CheckedChanged
        If IsInitializing Then Exit Sub
        ' Radio buttons raise CheckedChanged for the one turning off as well, so only the newly
        ' checked button counts as a change.
        If eventSender.Checked Then
            ServerConfChanged()
        End If
    End Sub

    Private Sub StartTransmitterOnLogon_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles StartTransmitterOnLogon.CheckedChanged
        If IsInitializing Then Exit Sub
        If eventSender.Checked Then
            ServerConfChanged()
        End If
    End Sub

    Private Sub UseWindowsTiffViewer_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UseWindowsTiffViewer.CheckedChanged
        If IsInitializing Then Exit Sub
        If eventSender.Checked Then
            ServerConfChanged()
        End If
    End Sub

    Private Sub IndividualTiffViewer_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles IndividualTiffViewer.TextChanged
        If IsInitializing Then Exit Sub
        ServerConfChanged()
        ' Emptying the individual command switches to the Windows viewer option, which is saved as
        ' 1.
        If Len(IndividualTiffViewer.Text) = 0 Then
            UseWindowsTiffViewer.Item(1).Checked = True
        End If
    End Sub

    Private Sub QuietDefault_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles QuietDefault.CheckStateChanged
        If IsInitializing Then Exit Sub
        ServerConfChanged()
    End Sub

    Private Sub ShowDays_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles ShowDays.CheckStateChanged
        If IsInitializing Then Exit Sub
        Dim msg As String
        ServerConfChanged()
        ' Hinweis, dass 'Neustart des Programms' erforderlich
        If (Me.Visible() And (Not LangMSGWasShowed)) Then 'nur bei sichtbaren Optionen
            msg = getRecourceString("msg_LangChangedRestartNeeded")
            If Trim(msg) <> "" Then
                MsgBox(msg)
                LangMSGWasShowed = True 'nur 1x pro Lauf
            End If
        End If
    End Sub

    Private Sub TransmitterVisible_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TransmitterVisible.CheckStateChanged
        If IsInitializing Then Exit Sub
        ServerConfChanged()
    End Sub
    Private Sub AutoReload_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AutoReload.CheckStateChanged
        If IsInitializing Then Exit Sub
        ' Control enabling is updated before the change is recorded, so a refused edit reloaded by
        ' ServerConfChanged ends with matching control states.
        SetAutoReloadEnDisabled()

        ServerConfChanged()
    End Sub

    Private Sub Proxy_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Proxy.TextChanged
        If IsInitializing Then Exit Sub
        On Error GoTo ErrProxy_TextChanged
        ' Picks the proxy option from the filled boxes: both own fields give option 2; otherwise a
        ' complete Windows proxy with its option enabled gives 1; otherwise 0. Checking a button
        ' also fires the HttpsProxy handler.
        If ProxyPort.Visible Then
            If Len(Proxy.Text) > 0 And Len(ProxyPort.Text) > 0 Then
                _HttpsProxy_2.Checked = True
            ElseIf Len(WindowsProxy.Text) > 0 And Len(WindowsProxyPort.Text) > 0 And _HttpsProxy_1.Enabled Then
                _HttpsProxy_1.Checked = True
            Else
                _HttpsProxy_0.Checked = True
            End If
        End If

        ServerConfChanged()
ErrProxy_TextChanged:
    End Sub

    Private Sub ProxyPort_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ProxyPort.TextChanged
        If IsInitializing Then Exit Sub
        ' A port edit is handled exactly like a proxy host edit.
        Proxy_TextChanged(Proxy, New System.EventArgs())
    End Sub
    
    Private Sub ReloadTimer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ReloadTimer.Tick
        If IsInitializing Then Exit Sub
        If InReloadTimer Then Exit Sub
        InReloadTimer = True
        Try
        Finally
            ' Reset in Finally so an exception cannot leave the guard stuck at True.
            InReloadTimer = False
        End Try
    End Sub

    Private Sub ProxyPort_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles ProxyPort.KeyPress
        If IsInitializing Then Exit Sub
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Backspace always passes. Other keys need a digit and fewer than four characters already
        ' in the box. Example: "808" accepts one more digit to give "8080", and the next digit is
        ' refused.
        If KeyAscii <> System.Windows.Forms.Keys.Back Then
            If Len(ProxyPort.Text) > 3 Then
                KeyAscii = 0
            ElseIf KeyAscii < Asc("0") Or KeyAscii > Asc("9") Then
                KeyAscii = 0
            End If
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub SelectFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SelectFile.Click
        If IsInitializing Then Exit Sub
        Dim CommandLine, InitDir As String
        InitDir = ""
        ' Choosing a viewer is refused up front when the application key is not writable.
        If Not DoCanWriteToHKLM Then
            MsgBoxAccessRights()
            Exit Sub
        End If

        CommandLine = IndividualTiffViewer.Text
        ' The file dialog starts from the current individual command or, if that is empty, from
        ' the Windows viewer command.
        If Len(CommandLine) = 0 Then
            CommandLine = WindowsTiffViewer.Text
        End If

        CommandLine = Utilities.SelectFile(GetLocalized("Fax4Win.Options.SelectApplication.Caption", "%1", "%2", "%3"), GetLocalized("Fax4Win.Options.SelectApplication.Filter", "%1", "%2", "%3"), 1, InitDir, CommandLine, True, False)
        If Len(CommandLine) > 0 Then
            IndividualTiffViewer.Text = CommandLine
            ' A chosen file selects item 0, which is saved as the individual viewer.
            UseWindowsTiffViewer.Item(0).Checked = True
        End If
    End Sub

    Private Sub UpDown1_Change()
        If IsInitializing Then Exit Sub
        ' Step size grows with the value: below 10 it is 1, from 10 to 29 it is 5, from 30 up it
        ' is 10; e.g. 12 gives steps of 5.
        If UpDown1.Value < 10 Then
            UpDown1.Increment = 1
        ElseIf UpDown1.Value < 30 Then
            UpDown1.Increment = 5
        Else
            UpDown1.Increment = 10
        End If

        ' UpDown2.Minimum follows UpDown1 through Max with 2. Raising Minimum above UpDown2's
        ' Value makes NumericUpDown raise the Value too.
        UpDown2.Minimum = Max(UpDown1.Value, 2)
    End Sub

    Private Sub UpDown2_Change()
        If IsInitializing Then Exit Sub
        ' Same writability test as ServerConfChanged; without access, only the message is shown.
        If ServerConfLoading Or DoCanWriteToHKLM Then
            If UpDown2.Value < 10 Then
                UpDown2.Increment = 1
            ElseIf UpDown2.Value < 30 Then
                UpDown2.Increment = 5
            Else
                UpDown2.Increment = 10
            End If
        Else
            MsgBoxAccessRights()
        End If
    End Sub


    Private Sub TransmitterVisible_CheckedChanged(ByVal sender As System.Object, _
                   ByVal e As System.EventArgs) Handles TransmitterVisible.CheckedChanged
        If IsInitializing Then Exit Sub
        ' Only checking records a change here; the CheckStateChanged handler records an uncheck
        ' too.
        If sender.Checked Then
            _ShowSystemTrayInfo_0.Enabled = True
            _ShowSystemTrayInfo_1.Enabled = True
            _ShowSystemTrayInfo_2.Enabled = True
            ServerConfChanged()
        Else
            _ShowSystemTrayInfo_0.Enabled = False
            _ShowSystemTrayInfo_1.Enabled = False
            _ShowSystemTrayInfo_2.Enabled = False
        End If
    End Sub

    Private Sub _StartTransmitterOnLogon_1_CheckedChanged(ByVal sender As System.Object, _
               ByVal e As System.EventArgs) Handles _StartTransmitterOnLogon_1.CheckedChanged
        If IsInitializing Then Exit Sub
        ServerConfChanged()
    End Sub

    Private Sub _StartTransmitterOnLogon_0_CheckedChanged(ByVal sender As System.Object, _
                  ByVal e As System.EventArgs) Handles _StartTransmitterOnLogon_0.CheckedChanged
        If IsInitializing Then Exit Sub
        ServerConfChanged()
    End Sub

    Private Sub UpDown2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpDown2.ValueChanged
        If IsInitializing Then Exit Sub
        ServerConfChanged()
    End Sub

    Private Sub UpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpDown1.ValueChanged
        If IsInitializing Then Exit Sub
        ServerConfChanged()
    End Sub

    Private Sub cmbLang_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLang.SelectedIndexChanged
        If IsInitializing Then Exit Sub
        Dim msg As String
        ' Apply is enabled directly without setting ServerConfHasChanged, so cmdApply_Click then
        ' stores only the locale unless other settings changed.
        If (Me.Visible() And (Not LangMSGWasShowed)) Then 'nur bei sichtbaren Optionen
            ' Sprache geändert > Apply update
            cmdApply.Enabled = True

            ' Hinweis, dass 'Neustart des Programms' erforderlich
            msg = getRecourceString("msg_LangChangedRestartNeeded")
            If Trim(msg) <> "" Then
                MsgBox(msg)
                LangMSGWasShowed = True 'nur 1x pro Lauf
            End If
        End If
    End Sub

    Private Sub _HttpsProxy_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _HttpsProxy_2.CheckedChanged

    End Sub

    Private Sub _UseWindowsTiffViewer_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _UseWindowsTiffViewer_0.CheckedChanged

    End Sub

    Private Sub WindowsTiffViewer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindowsTiffViewer.TextChanged

    End Sub
    Private Sub ShowSystemTrayInfo_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HttpsProxy.CheckedChanged
        If IsInitializing Then Exit Sub
        If eventSender.Checked Then
            ServerConfChanged()
        End If
    End Sub

    Private Sub _ShowSystemTrayInfo_0_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _ShowSystemTrayInfo_1.CheckedChanged
        If IsInitializing Then Exit Sub
        ServerConfChanged()
      
    End Sub

    Private Sub _ShowSystemTrayInfo_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _ShowSystemTrayInfo_0.CheckedChanged
        If IsInitializing Then Exit Sub
        ServerConfChanged()
    End Sub

    Private Sub _ShowSystemTrayInfo_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _ShowSystemTrayInfo_2.CheckedChanged
        If IsInitializing Then Exit Sub
        ServerConfChanged()
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub
End Class
