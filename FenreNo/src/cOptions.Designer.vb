<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class cOptions
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
        'This call is required by the Windows Form Designer.
		InitializeComponent()
		Form_Initialize_Renamed()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing AndAlso Not components Is Nothing Then
                components.Dispose()
            End If
        Finally
            Fax4Win.myOptions = Nothing
            MyBase.Dispose(Disposing)
        End Try
    End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents QuietDefault As System.Windows.Forms.CheckBox
	Public WithEvents SerienFax As System.Windows.Forms.GroupBox
	Public WithEvents _StartTransmitterOnLogon_0 As System.Windows.Forms.RadioButton
	Public WithEvents _StartTransmitterOnLogon_1 As System.Windows.Forms.RadioButton
	Public WithEvents TransmitterVisible As System.Windows.Forms.CheckBox
	Public WithEvents AutoReload As System.Windows.Forms.CheckBox
	Public WithEvents ReloadTimer As System.Windows.Forms.Timer
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label12 As System.Windows.Forms.Label
	Public WithEvents StatusReload As System.Windows.Forms.GroupBox
	Public WithEvents _UseWindowsTiffViewer_1 As System.Windows.Forms.RadioButton
	Public WithEvents _UseWindowsTiffViewer_0 As System.Windows.Forms.RadioButton
	Public WithEvents WindowsTiffViewer As System.Windows.Forms.TextBox
	Public WithEvents IndividualTiffViewer As System.Windows.Forms.TextBox
	Public WithEvents SelectFile As System.Windows.Forms.Button
	Public WithEvents FaxViewer As System.Windows.Forms.GroupBox
	Public WithEvents NoServerConnection As System.Windows.Forms.TextBox
	Public WithEvents WindowsProxyPort As System.Windows.Forms.TextBox
	Public WithEvents ProxyPort As System.Windows.Forms.TextBox
	Public WithEvents Proxy As System.Windows.Forms.TextBox
	Public WithEvents _HttpsProxy_0 As System.Windows.Forms.RadioButton
	Public WithEvents _HttpsProxy_1 As System.Windows.Forms.RadioButton
	Public WithEvents _HttpsProxy_2 As System.Windows.Forms.RadioButton
	Public WithEvents WindowsProxy As System.Windows.Forms.TextBox
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label11 As System.Windows.Forms.Label
	Public WithEvents Http As System.Windows.Forms.GroupBox
	Public WithEvents cmdApply As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents HttpsProxy As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents StartTransmitterOnLogon As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents UseWindowsTiffViewer As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(cOptions))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._StartTransmitterOnLogon_0 = New System.Windows.Forms.RadioButton
        Me._StartTransmitterOnLogon_1 = New System.Windows.Forms.RadioButton
        Me.AutoReload = New System.Windows.Forms.CheckBox
        Me.SelectFile = New System.Windows.Forms.Button
        Me.SerienFax = New System.Windows.Forms.GroupBox
        Me.QuietDefault = New System.Windows.Forms.CheckBox
        Me.StatusReload = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.BalloonPopupGroup = New System.Windows.Forms.Panel
        Me._ShowSystemTrayInfo_2 = New System.Windows.Forms.RadioButton
        Me._ShowSystemTrayInfo_1 = New System.Windows.Forms.RadioButton
        Me._ShowSystemTrayInfo_0 = New System.Windows.Forms.RadioButton
        Me.UpDown1 = New System.Windows.Forms.NumericUpDown
        Me.UpDown2 = New System.Windows.Forms.NumericUpDown
        Me.TransmitterVisible = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Image_Rechte = New System.Windows.Forms.PictureBox
        Me.FaxViewer = New System.Windows.Forms.GroupBox
        Me.WindowsTiffViewer = New System.Windows.Forms.TextBox
        Me._UseWindowsTiffViewer_1 = New System.Windows.Forms.RadioButton
        Me._UseWindowsTiffViewer_0 = New System.Windows.Forms.RadioButton
        Me.IndividualTiffViewer = New System.Windows.Forms.TextBox
        Me.Http = New System.Windows.Forms.GroupBox
        Me.WindowsProxyPort = New System.Windows.Forms.TextBox
        Me.WindowsProxy = New System.Windows.Forms.TextBox
        Me.NoServerConnection = New System.Windows.Forms.TextBox
        Me.ProxyPort = New System.Windows.Forms.TextBox
        Me.Proxy = New System.Windows.Forms.TextBox
        Me._HttpsProxy_0 = New System.Windows.Forms.RadioButton
        Me._HttpsProxy_1 = New System.Windows.Forms.RadioButton
        Me._HttpsProxy_2 = New System.Windows.Forms.RadioButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.cmdApply = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbLang = New System.Windows.Forms.ComboBox
        Me.l_Lang = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ShowDays = New System.Windows.Forms.CheckBox
        Me.ReloadTimer = New System.Windows.Forms.Timer(Me.components)
        Me.HttpsProxy = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.StartTransmitterOnLogon = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.UseWindowsTiffViewer = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.SerienFax.SuspendLayout()
        Me.StatusReload.SuspendLayout()
        Me.BalloonPopupGroup.SuspendLayout()
        CType(Me.UpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image_Rechte, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FaxViewer.SuspendLayout()
        Me.Http.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.HttpsProxy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartTransmitterOnLogon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UseWindowsTiffViewer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_StartTransmitterOnLogon_0
        '
        resources.ApplyResources(Me._StartTransmitterOnLogon_0, "_StartTransmitterOnLogon_0")
        Me._StartTransmitterOnLogon_0.BackColor = System.Drawing.SystemColors.Control
        Me._StartTransmitterOnLogon_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._StartTransmitterOnLogon_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StartTransmitterOnLogon.SetIndex(Me._StartTransmitterOnLogon_0, CType(0, Short))
        Me._StartTransmitterOnLogon_0.Name = "_StartTransmitterOnLogon_0"
        Me._StartTransmitterOnLogon_0.TabStop = True
        Me.ToolTip1.SetToolTip(Me._StartTransmitterOnLogon_0, resources.GetString("_StartTransmitterOnLogon_0.ToolTip"))
        Me._StartTransmitterOnLogon_0.UseVisualStyleBackColor = False
        '
        '_StartTransmitterOnLogon_1
        '
        resources.ApplyResources(Me._StartTransmitterOnLogon_1, "_StartTransmitterOnLogon_1")
        Me._StartTransmitterOnLogon_1.BackColor = System.Drawing.SystemColors.Control
        Me._StartTransmitterOnLogon_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._StartTransmitterOnLogon_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StartTransmitterOnLogon.SetIndex(Me._StartTransmitterOnLogon_1, CType(1, Short))
        Me._StartTransmitterOnLogon_1.Name = "_StartTransmitterOnLogon_1"
        Me._StartTransmitterOnLogon_1.TabStop = True
        Me.ToolTip1.SetToolTip(Me._StartTransmitterOnLogon_1, resources.GetString("_StartTransmitterOnLogon_1.ToolTip"))
        Me._StartTransmitterOnLogon_1.UseVisualStyleBackColor = False
        '
        'AutoReload
        '
        resources.ApplyResources(Me.AutoReload, "AutoReload")
        Me.AutoReload.BackColor = System.Drawing.SystemColors.Control
        Me.AutoReload.Cursor = System.Windows.Forms.Cursors.Default
        Me.AutoReload.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AutoReload.Name = "AutoReload"
        Me.ToolTip1.SetToolTip(Me.AutoReload, resources.GetString("AutoReload.ToolTip"))
        Me.AutoReload.UseVisualStyleBackColor = False
        '
        'SelectFile
        '
        resources.ApplyResources(Me.SelectFile, "SelectFile")
        Me.SelectFile.BackColor = System.Drawing.SystemColors.Control
        Me.SelectFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.SelectFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SelectFile.Name = "SelectFile"
        Me.ToolTip1.SetToolTip(Me.SelectFile, resources.GetString("SelectFile.ToolTip"))
        Me.SelectFile.UseVisualStyleBackColor = True
        '
        'SerienFax
        '
        resources.ApplyResources(Me.SerienFax, "SerienFax")
        Me.SerienFax.BackColor = System.Drawing.SystemColors.Control
        Me.SerienFax.Controls.Add(Me.QuietDefault)
        Me.SerienFax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SerienFax.Name = "SerienFax"
        Me.SerienFax.TabStop = False
        Me.ToolTip1.SetToolTip(Me.SerienFax, resources.GetString("SerienFax.ToolTip"))
        '
        'QuietDefault
        '
        resources.ApplyResources(Me.QuietDefault, "QuietDefault")
        Me.QuietDefault.BackColor = System.Drawing.SystemColors.Control
        Me.QuietDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.QuietDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.QuietDefault.Name = "QuietDefault"
        Me.ToolTip1.SetToolTip(Me.QuietDefault, resources.GetString("QuietDefault.ToolTip"))
        Me.QuietDefault.UseVisualStyleBackColor = False
        '
        'StatusReload
        '
        resources.ApplyResources(Me.StatusReload, "StatusReload")
        Me.StatusReload.BackColor = System.Drawing.SystemColors.Control
        Me.StatusReload.Controls.Add(Me.Label1)
        Me.StatusReload.Controls.Add(Me.BalloonPopupGroup)
        Me.StatusReload.Controls.Add(Me.UpDown1)
        Me.StatusReload.Controls.Add(Me.UpDown2)
        Me.StatusReload.Controls.Add(Me._StartTransmitterOnLogon_0)
        Me.StatusReload.Controls.Add(Me._StartTransmitterOnLogon_1)
        Me.StatusReload.Controls.Add(Me.TransmitterVisible)
        Me.StatusReload.Controls.Add(Me.AutoReload)
        Me.StatusReload.Controls.Add(Me.Label7)
        Me.StatusReload.Controls.Add(Me.Label12)
        Me.StatusReload.Controls.Add(Me.Image_Rechte)
        Me.StatusReload.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StatusReload.Name = "StatusReload"
        Me.StatusReload.TabStop = False
        Me.ToolTip1.SetToolTip(Me.StatusReload, resources.GetString("StatusReload.ToolTip"))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'BalloonPopupGroup
        '
        resources.ApplyResources(Me.BalloonPopupGroup, "BalloonPopupGroup")
        Me.BalloonPopupGroup.Controls.Add(Me._ShowSystemTrayInfo_2)
        Me.BalloonPopupGroup.Controls.Add(Me._ShowSystemTrayInfo_1)
        Me.BalloonPopupGroup.Controls.Add(Me._ShowSystemTrayInfo_0)
        Me.BalloonPopupGroup.Name = "BalloonPopupGroup"
        Me.ToolTip1.SetToolTip(Me.BalloonPopupGroup, resources.GetString("BalloonPopupGroup.ToolTip"))
        '
        '_ShowSystemTrayInfo_2
        '
        resources.ApplyResources(Me._ShowSystemTrayInfo_2, "_ShowSystemTrayInfo_2")
        Me._ShowSystemTrayInfo_2.Name = "_ShowSystemTrayInfo_2"
        Me._ShowSystemTrayInfo_2.TabStop = True
        Me.ToolTip1.SetToolTip(Me._ShowSystemTrayInfo_2, resources.GetString("_ShowSystemTrayInfo_2.ToolTip"))
        Me._ShowSystemTrayInfo_2.UseVisualStyleBackColor = False
        '
        '_ShowSystemTrayInfo_1
        '
        resources.ApplyResources(Me._ShowSystemTrayInfo_1, "_ShowSystemTrayInfo_1")
        Me._ShowSystemTrayInfo_1.Checked = True
        Me._ShowSystemTrayInfo_1.Name = "_ShowSystemTrayInfo_1"
        Me._ShowSystemTrayInfo_1.TabStop = True
        Me.ToolTip1.SetToolTip(Me._ShowSystemTrayInfo_1, resources.GetString("_ShowSystemTrayInfo_1.ToolTip"))
        Me._ShowSystemTrayInfo_1.UseVisualStyleBackColor = False
        '
        '_ShowSystemTrayInfo_0
        '
        resources.ApplyResources(Me._ShowSystemTrayInfo_0, "_ShowSystemTrayInfo_0")
        Me._ShowSystemTrayInfo_0.Name = "_ShowSystemTrayInfo_0"
        Me._ShowSystemTrayInfo_0.TabStop = True
        Me.ToolTip1.SetToolTip(Me._ShowSystemTrayInfo_0, resources.GetString("_ShowSystemTrayInfo_0.ToolTip"))
        Me._ShowSystemTrayInfo_0.UseVisualStyleBackColor = True
        '
        'UpDown1
        '
        resources.ApplyResources(Me.UpDown1, "UpDown1")
        Me.UpDown1.Name = "UpDown1"
        Me.ToolTip1.SetToolTip(Me.UpDown1, resources.GetString("UpDown1.ToolTip"))
        '
        'UpDown2
        '
        resources.ApplyResources(Me.UpDown2, "UpDown2")
        Me.UpDown2.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.UpDown2.Name = "UpDown2"
        Me.ToolTip1.SetToolTip(Me.UpDown2, resources.GetString("UpDown2.ToolTip"))
        Me.UpDown2.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'TransmitterVisible
        '
        resources.ApplyResources(Me.TransmitterVisible, "TransmitterVisible")
        Me.TransmitterVisible.BackColor = System.Drawing.SystemColors.Control
        Me.TransmitterVisible.Cursor = System.Windows.Forms.Cursors.Default
        Me.TransmitterVisible.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TransmitterVisible.Name = "TransmitterVisible"
        Me.ToolTip1.SetToolTip(Me.TransmitterVisible, resources.GetString("TransmitterVisible.ToolTip"))
        Me.TransmitterVisible.UseVisualStyleBackColor = False
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Name = "Label7"
        Me.ToolTip1.SetToolTip(Me.Label7, resources.GetString("Label7.ToolTip"))
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Name = "Label12"
        Me.ToolTip1.SetToolTip(Me.Label12, resources.GetString("Label12.ToolTip"))
        '
        'Image_Rechte
        '
        resources.ApplyResources(Me.Image_Rechte, "Image_Rechte")
        Me.Image_Rechte.Name = "Image_Rechte"
        Me.Image_Rechte.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Image_Rechte, resources.GetString("Image_Rechte.ToolTip"))
        '
        'FaxViewer
        '
        resources.ApplyResources(Me.FaxViewer, "FaxViewer")
        Me.FaxViewer.BackColor = System.Drawing.SystemColors.Control
        Me.FaxViewer.Controls.Add(Me.SelectFile)
        Me.FaxViewer.Controls.Add(Me.WindowsTiffViewer)
        Me.FaxViewer.Controls.Add(Me._UseWindowsTiffViewer_1)
        Me.FaxViewer.Controls.Add(Me._UseWindowsTiffViewer_0)
        Me.FaxViewer.Controls.Add(Me.IndividualTiffViewer)
        Me.FaxViewer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FaxViewer.Name = "FaxViewer"
        Me.FaxViewer.TabStop = False
        Me.ToolTip1.SetToolTip(Me.FaxViewer, resources.GetString("FaxViewer.ToolTip"))
        '
        'WindowsTiffViewer
        '
        Me.WindowsTiffViewer.AcceptsReturn = True
        resources.ApplyResources(Me.WindowsTiffViewer, "WindowsTiffViewer")
        Me.WindowsTiffViewer.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.WindowsTiffViewer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.WindowsTiffViewer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.WindowsTiffViewer.Name = "WindowsTiffViewer"
        Me.WindowsTiffViewer.ReadOnly = True
        Me.ToolTip1.SetToolTip(Me.WindowsTiffViewer, resources.GetString("WindowsTiffViewer.ToolTip"))
        '
        '_UseWindowsTiffViewer_1
        '
        resources.ApplyResources(Me._UseWindowsTiffViewer_1, "_UseWindowsTiffViewer_1")
        Me._UseWindowsTiffViewer_1.BackColor = System.Drawing.SystemColors.Control
        Me._UseWindowsTiffViewer_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._UseWindowsTiffViewer_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UseWindowsTiffViewer.SetIndex(Me._UseWindowsTiffViewer_1, CType(1, Short))
        Me._UseWindowsTiffViewer_1.Name = "_UseWindowsTiffViewer_1"
        Me._UseWindowsTiffViewer_1.TabStop = True
        Me.ToolTip1.SetToolTip(Me._UseWindowsTiffViewer_1, resources.GetString("_UseWindowsTiffViewer_1.ToolTip"))
        Me._UseWindowsTiffViewer_1.UseVisualStyleBackColor = False
        '
        '_UseWindowsTiffViewer_0
        '
        resources.ApplyResources(Me._UseWindowsTiffViewer_0, "_UseWindowsTiffViewer_0")
        Me._UseWindowsTiffViewer_0.BackColor = System.Drawing.SystemColors.Control
        Me._UseWindowsTiffViewer_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._UseWindowsTiffViewer_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UseWindowsTiffViewer.SetIndex(Me._UseWindowsTiffViewer_0, CType(0, Short))
        Me._UseWindowsTiffViewer_0.Name = "_UseWindowsTiffViewer_0"
        Me._UseWindowsTiffViewer_0.TabStop = True
        Me.ToolTip1.SetToolTip(Me._UseWindowsTiffViewer_0, resources.GetString("_UseWindowsTiffViewer_0.ToolTip"))
        Me._UseWindowsTiffViewer_0.UseVisualStyleBackColor = False
        '
        'IndividualTiffViewer
        '
        Me.IndividualTiffViewer.AcceptsReturn = True
        resources.ApplyResources(Me.IndividualTiffViewer, "IndividualTiffViewer")
        Me.IndividualTiffViewer.BackColor = System.Drawing.SystemColors.Window
        Me.IndividualTiffViewer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.IndividualTiffViewer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.IndividualTiffViewer.Name = "IndividualTiffViewer"
        Me.ToolTip1.SetToolTip(Me.IndividualTiffViewer, resources.GetString("IndividualTiffViewer.ToolTip"))
        '
        'Http
        '
        resources.ApplyResources(Me.Http, "Http")
        Me.Http.BackColor = System.Drawing.SystemColors.Control
        Me.Http.Controls.Add(Me.WindowsProxyPort)
        Me.Http.Controls.Add(Me.WindowsProxy)
        Me.Http.Controls.Add(Me.NoServerConnection)
        Me.Http.Controls.Add(Me.ProxyPort)
        Me.Http.Controls.Add(Me.Proxy)
        Me.Http.Controls.Add(Me._HttpsProxy_0)
        Me.Http.Controls.Add(Me._HttpsProxy_1)
        Me.Http.Controls.Add(Me._HttpsProxy_2)
        Me.Http.Controls.Add(Me.Label5)
        Me.Http.Controls.Add(Me.Label11)
        Me.Http.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Http.Name = "Http"
        Me.Http.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Http, resources.GetString("Http.ToolTip"))
        '
        'WindowsProxyPort
        '
        Me.WindowsProxyPort.AcceptsReturn = True
        resources.ApplyResources(Me.WindowsProxyPort, "WindowsProxyPort")
        Me.WindowsProxyPort.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.WindowsProxyPort.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.WindowsProxyPort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.WindowsProxyPort.Name = "WindowsProxyPort"
        Me.WindowsProxyPort.ReadOnly = True
        Me.ToolTip1.SetToolTip(Me.WindowsProxyPort, resources.GetString("WindowsProxyPort.ToolTip"))
        '
        'WindowsProxy
        '
        Me.WindowsProxy.AcceptsReturn = True
        resources.ApplyResources(Me.WindowsProxy, "WindowsProxy")
        Me.WindowsProxy.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.WindowsProxy.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.WindowsProxy.ForeColor = System.Drawing.SystemColors.WindowText
        Me.WindowsProxy.Name = "WindowsProxy"
        Me.WindowsProxy.ReadOnly = True
        Me.ToolTip1.SetToolTip(Me.WindowsProxy, resources.GetString("WindowsProxy.ToolTip"))
        '
        'NoServerConnection
        '
        Me.NoServerConnection.AcceptsReturn = True
        resources.ApplyResources(Me.NoServerConnection, "NoServerConnection")
        Me.NoServerConnection.BackColor = System.Drawing.SystemColors.Info
        Me.NoServerConnection.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NoServerConnection.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NoServerConnection.ForeColor = System.Drawing.Color.Red
        Me.NoServerConnection.Name = "NoServerConnection"
        Me.NoServerConnection.ReadOnly = True
        Me.ToolTip1.SetToolTip(Me.NoServerConnection, resources.GetString("NoServerConnection.ToolTip"))
        '
        'ProxyPort
        '
        Me.ProxyPort.AcceptsReturn = True
        resources.ApplyResources(Me.ProxyPort, "ProxyPort")
        Me.ProxyPort.BackColor = System.Drawing.SystemColors.Window
        Me.ProxyPort.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ProxyPort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ProxyPort.Name = "ProxyPort"
        Me.ToolTip1.SetToolTip(Me.ProxyPort, resources.GetString("ProxyPort.ToolTip"))
        '
        'Proxy
        '
        Me.Proxy.AcceptsReturn = True
        resources.ApplyResources(Me.Proxy, "Proxy")
        Me.Proxy.BackColor = System.Drawing.SystemColors.Window
        Me.Proxy.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Proxy.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Proxy.Name = "Proxy"
        Me.ToolTip1.SetToolTip(Me.Proxy, resources.GetString("Proxy.ToolTip"))
        '
        '_HttpsProxy_0
        '
        resources.ApplyResources(Me._HttpsProxy_0, "_HttpsProxy_0")
        Me._HttpsProxy_0.BackColor = System.Drawing.SystemColors.Control
        Me._HttpsProxy_0.Checked = True
        Me._HttpsProxy_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._HttpsProxy_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HttpsProxy.SetIndex(Me._HttpsProxy_0, CType(0, Short))
        Me._HttpsProxy_0.Name = "_HttpsProxy_0"
        Me._HttpsProxy_0.TabStop = True
        Me.ToolTip1.SetToolTip(Me._HttpsProxy_0, resources.GetString("_HttpsProxy_0.ToolTip"))
        Me._HttpsProxy_0.UseVisualStyleBackColor = False
        '
        '_HttpsProxy_1
        '
        resources.ApplyResources(Me._HttpsProxy_1, "_HttpsProxy_1")
        Me._HttpsProxy_1.BackColor = System.Drawing.SystemColors.Control
        Me._HttpsProxy_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._HttpsProxy_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HttpsProxy.SetIndex(Me._HttpsProxy_1, CType(1, Short))
        Me._HttpsProxy_1.Name = "_HttpsProxy_1"
        Me.ToolTip1.SetToolTip(Me._HttpsProxy_1, resources.GetString("_HttpsProxy_1.ToolTip"))
        Me._HttpsProxy_1.UseVisualStyleBackColor = False
        '
        '_HttpsProxy_2
        '
        resources.ApplyResources(Me._HttpsProxy_2, "_HttpsProxy_2")
        Me._HttpsProxy_2.BackColor = System.Drawing.SystemColors.Control
        Me._HttpsProxy_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._HttpsProxy_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HttpsProxy.SetIndex(Me._HttpsProxy_2, CType(2, Short))
        Me._HttpsProxy_2.Name = "_HttpsProxy_2"
        Me.ToolTip1.SetToolTip(Me._HttpsProxy_2, resources.GetString("_HttpsProxy_2.ToolTip"))
        Me._HttpsProxy_2.UseVisualStyleBackColor = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Name = "Label5"
        Me.ToolTip1.SetToolTip(Me.Label5, resources.GetString("Label5.ToolTip"))
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Name = "Label11"
        Me.ToolTip1.SetToolTip(Me.Label11, resources.GetString("Label11.ToolTip"))
        '
        'cmdApply
        '
        resources.ApplyResources(Me.cmdApply, "cmdApply")
        Me.cmdApply.BackColor = System.Drawing.SystemColors.Control
        Me.cmdApply.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdApply.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdApply.Name = "cmdApply"
        Me.ToolTip1.SetToolTip(Me.cmdApply, resources.GetString("cmdApply.ToolTip"))
        Me.cmdApply.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        resources.ApplyResources(Me.cmdCancel, "cmdCancel")
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Name = "cmdCancel"
        Me.ToolTip1.SetToolTip(Me.cmdCancel, resources.GetString("cmdCancel.ToolTip"))
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        resources.ApplyResources(Me.cmdOK, "cmdOK")
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Name = "cmdOK"
        Me.ToolTip1.SetToolTip(Me.cmdOK, resources.GetString("cmdOK.ToolTip"))
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.cmbLang)
        Me.GroupBox1.Controls.Add(Me.l_Lang)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox1, resources.GetString("GroupBox1.ToolTip"))
        '
        'cmbLang
        '
        resources.ApplyResources(Me.cmbLang, "cmbLang")
        Me.cmbLang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLang.FormattingEnabled = True
        Me.cmbLang.Name = "cmbLang"
        Me.ToolTip1.SetToolTip(Me.cmbLang, resources.GetString("cmbLang.ToolTip"))
        '
        'l_Lang
        '
        resources.ApplyResources(Me.l_Lang, "l_Lang")
        Me.l_Lang.Name = "l_Lang"
        Me.ToolTip1.SetToolTip(Me.l_Lang, resources.GetString("l_Lang.ToolTip"))
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.ShowDays)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox2, resources.GetString("GroupBox2.ToolTip"))
        '
        'ShowDays
        '
        resources.ApplyResources(Me.ShowDays, "ShowDays")
        Me.ShowDays.Name = "ShowDays"
        Me.ToolTip1.SetToolTip(Me.ShowDays, resources.GetString("ShowDays.ToolTip"))
        Me.ShowDays.UseVisualStyleBackColor = True
        '
        'ReloadTimer
        '
        Me.ReloadTimer.Interval = 1000
        '
        'cOptions
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.SerienFax)
        Me.Controls.Add(Me.FaxViewer)
        Me.Controls.Add(Me.Http)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.StatusReload)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "cOptions"
        Me.ShowInTaskbar = False
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.SerienFax.ResumeLayout(False)
        Me.StatusReload.ResumeLayout(False)
        Me.StatusReload.PerformLayout()
        Me.BalloonPopupGroup.ResumeLayout(False)
        Me.BalloonPopupGroup.PerformLayout()
        CType(Me.UpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image_Rechte, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FaxViewer.ResumeLayout(False)
        Me.FaxViewer.PerformLayout()
        Me.Http.ResumeLayout(False)
        Me.Http.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.HttpsProxy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartTransmitterOnLogon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UseWindowsTiffViewer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents UpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Image_Rechte As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbLang As System.Windows.Forms.ComboBox
    Friend WithEvents l_Lang As System.Windows.Forms.Label
    Friend WithEvents BalloonPopupGroup As System.Windows.Forms.Panel
    Public WithEvents _ShowSystemTrayInfo_2 As System.Windows.Forms.RadioButton
    Public WithEvents _ShowSystemTrayInfo_1 As System.Windows.Forms.RadioButton
    Public WithEvents _ShowSystemTrayInfo_0 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ShowDays As System.Windows.Forms.CheckBox
#End Region 

End Class
