<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Transmitter
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		Form_Initialize_Renamed()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents mPopShowArchive As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mPopCheckMemory As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mPopCheckConnection As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mPopRestore As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mPopPauseXmit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mPopExit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents SB_Status As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents _StatusBar_Panel2 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents StatusBar As System.Windows.Forms.StatusStrip
    Public WithEvents Icons As System.Windows.Forms.ImageList
    Public WithEvents Feedback As System.Windows.Forms.Timer
    Public WithEvents ToggleSize As System.Windows.Forms.Button
    Public WithEvents XmitFrame_Create As Fax4WinTransmitter.ComType
    Public WithEvents XmitFrame_Report As Fax4WinTransmitter.ComType
    Public WithEvents XmitFrame_Cancel As Fax4WinTransmitter.ComType
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Transmitter))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.StatusBar = New System.Windows.Forms.StatusStrip
        Me.SB_Status = New System.Windows.Forms.ToolStripStatusLabel
        Me._StatusBar_Panel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToggleSize = New System.Windows.Forms.Button
        Me.PopUp_NotifyIcon = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mPopShowArchive = New System.Windows.Forms.ToolStripMenuItem
        Me.mPopCheckMemory = New System.Windows.Forms.ToolStripMenuItem
        Me.mPopCheckConnection = New System.Windows.Forms.ToolStripMenuItem
        Me.mPopRestore = New System.Windows.Forms.ToolStripMenuItem
        Me.mPopPauseXmit = New System.Windows.Forms.ToolStripMenuItem
        Me.mPopExit = New System.Windows.Forms.ToolStripMenuItem
        Me.Icons = New System.Windows.Forms.ImageList(Me.components)
        Me.Feedback = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.Button_Crash = New System.Windows.Forms.Button
        Me.XmitFrame_Create = New Fax4WinTransmitter.ComType()
        Me.XmitFrame_Report = New Fax4WinTransmitter.ComType()
        Me.XmitFrame_Cancel = New Fax4WinTransmitter.ComType()
        Me.StatusBar.SuspendLayout()
        Me.PopUp_NotifyIcon.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar
        '
        Me.StatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SB_Status, Me._StatusBar_Panel2})
        resources.ApplyResources(Me.StatusBar, "StatusBar")
        Me.StatusBar.Name = "StatusBar"
        '
        'SB_Status
        '
        resources.ApplyResources(Me.SB_Status, "SB_Status")
        Me.SB_Status.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.SB_Status.BorderStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.SB_Status.Margin = New System.Windows.Forms.Padding(0)
        Me.SB_Status.Name = "SB_Status"
        '
        '_StatusBar_Panel2
        '
        resources.ApplyResources(Me._StatusBar_Panel2, "_StatusBar_Panel2")
        Me._StatusBar_Panel2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me._StatusBar_Panel2.BorderStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me._StatusBar_Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me._StatusBar_Panel2.Name = "_StatusBar_Panel2"
        Me._StatusBar_Panel2.Spring = True
        '
        'ToggleSize
        '
        Me.ToggleSize.BackColor = System.Drawing.SystemColors.Control
        Me.ToggleSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.ToggleSize.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.ToggleSize, "ToggleSize")
        Me.ToggleSize.Name = "ToggleSize"
        Me.ToggleSize.UseVisualStyleBackColor = False
        '
        'PopUp_NotifyIcon
        '
        resources.ApplyResources(Me.PopUp_NotifyIcon, "PopUp_NotifyIcon")
        Me.PopUp_NotifyIcon.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mPopShowArchive, Me.mPopCheckMemory, Me.mPopCheckConnection, Me.mPopRestore, Me.mPopPauseXmit, Me.mPopExit})
        Me.PopUp_NotifyIcon.Name = "PopUp_NotifyIcon"
        '
        'mPopShowArchive
        '
        Me.mPopShowArchive.Name = "mPopShowArchive"
        resources.ApplyResources(Me.mPopShowArchive, "mPopShowArchive")
        '
        'mPopCheckMemory
        '
        Me.mPopCheckMemory.Name = "mPopCheckMemory"
        resources.ApplyResources(Me.mPopCheckMemory, "mPopCheckMemory")
        '
        'mPopCheckConnection
        '
        Me.mPopCheckConnection.Name = "mPopCheckConnection"
        resources.ApplyResources(Me.mPopCheckConnection, "mPopCheckConnection")
        '
        'mPopRestore
        '
        resources.ApplyResources(Me.mPopRestore, "mPopRestore")
        Me.mPopRestore.Name = "mPopRestore"
        '
        'mPopPauseXmit
        '
        Me.mPopPauseXmit.Name = "mPopPauseXmit"
        resources.ApplyResources(Me.mPopPauseXmit, "mPopPauseXmit")
        '
        'mPopExit
        '
        Me.mPopExit.Name = "mPopExit"
        resources.ApplyResources(Me.mPopExit, "mPopExit")
        '
        'Icons
        '
        Me.Icons.ImageStream = CType(resources.GetObject("Icons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Icons.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Icons.Images.SetKeyName(0, "SysTray")
        Me.Icons.Images.SetKeyName(1, "SysTrayXP")
        Me.Icons.Images.SetKeyName(2, "SysTrayXPactive")
        '
        'Feedback
        '
        Me.Feedback.Enabled = True
        Me.Feedback.Interval = 1000
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.PopUp_NotifyIcon
        resources.ApplyResources(Me.NotifyIcon1, "NotifyIcon1")
        '
        'Button_Crash
        '
        resources.ApplyResources(Me.Button_Crash, "Button_Crash")
        Me.Button_Crash.Name = "Button_Crash"
        Me.Button_Crash.UseVisualStyleBackColor = True
        '
        'XmitFrame_Create
        '
        resources.ApplyResources(Me.XmitFrame_Create, "XmitFrame_Create")
        Me.XmitFrame_Create.Name = "XmitFrame_Create"
        '
        'XmitFrame_Report
        '
        resources.ApplyResources(Me.XmitFrame_Report, "XmitFrame_Report")
        Me.XmitFrame_Report.Name = "XmitFrame_Report"
        '
        'XmitFrame_Cancel
        '
        resources.ApplyResources(Me.XmitFrame_Cancel, "XmitFrame_Cancel")
        Me.XmitFrame_Cancel.Name = "XmitFrame_Cancel"
        '
        'Transmitter
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.Button_Crash)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.ToggleSize)
        Me.Controls.Add(Me.XmitFrame_Create)
        Me.Controls.Add(Me.XmitFrame_Report)
        Me.Controls.Add(Me.XmitFrame_Cancel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Name = "Transmitter"
        Me.StatusBar.ResumeLayout(False)
        Me.StatusBar.PerformLayout()
        Me.PopUp_NotifyIcon.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents PopUp_NotifyIcon As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Button_Crash As System.Windows.Forms.Button
End Class
