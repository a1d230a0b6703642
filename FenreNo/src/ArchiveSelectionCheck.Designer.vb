Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ArchiveSelectionCheck
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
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
    Public WithEvents Week As System.Windows.Forms.TextBox
    Public WithEvents Year_Renamed As System.Windows.Forms.TextBox
    Public WithEvents ArchiveVisible As System.Windows.Forms.CheckBox
    Public WithEvents DraftsboxVisible As System.Windows.Forms.CheckBox
    Public WithEvents OutboxVisible As System.Windows.Forms.CheckBox
    Public WithEvents Refresh_Renamed As System.Windows.Forms.Timer
    Public WithEvents Label2 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.IsInitializing = True
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Week = New System.Windows.Forms.TextBox()
        Me.Year_Renamed = New System.Windows.Forms.TextBox()
        Me.ArchiveVisible = New System.Windows.Forms.CheckBox()
        Me.DraftsboxVisible = New System.Windows.Forms.CheckBox()
        Me.OutboxVisible = New System.Windows.Forms.CheckBox()
        Me.Refresh_Renamed = New System.Windows.Forms.Timer(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Week
        '
        Me.Week.AcceptsReturn = True
        Me.Week.BackColor = System.Drawing.SystemColors.Window
        Me.Week.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Week.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Week.Location = New System.Drawing.Point(80, 80)
        Me.Week.MaxLength = 0
        Me.Week.Name = "Week"
        Me.Week.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Week.Size = New System.Drawing.Size(25, 19)
        Me.Week.TabIndex = 4
        Me.Week.Text = "29"
        '
        'Year_Renamed
        '
        Me.Year_Renamed.AcceptsReturn = True
        Me.Year_Renamed.BackColor = System.Drawing.SystemColors.Window
        Me.Year_Renamed.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Year_Renamed.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Year_Renamed.Location = New System.Drawing.Point(24, 80)
        Me.Year_Renamed.MaxLength = 0
        Me.Year_Renamed.Name = "Year_Renamed"
        Me.Year_Renamed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Year_Renamed.Size = New System.Drawing.Size(33, 19)
        Me.Year_Renamed.TabIndex = 3
        Me.Year_Renamed.Text = "2003"
        '
        'ArchiveVisible
        '
        Me.ArchiveVisible.BackColor = System.Drawing.SystemColors.Control
        Me.ArchiveVisible.Cursor = System.Windows.Forms.Cursors.Default
        Me.ArchiveVisible.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ArchiveVisible.Location = New System.Drawing.Point(8, 56)
        Me.ArchiveVisible.Name = "ArchiveVisible"
        Me.ArchiveVisible.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ArchiveVisible.Size = New System.Drawing.Size(161, 25)
        Me.ArchiveVisible.TabIndex = 2
        Me.ArchiveVisible.Text = "Kalenderwoche sichtbar"
        Me.ArchiveVisible.UseVisualStyleBackColor = False
        '
        'DraftsboxVisible
        '
        Me.DraftsboxVisible.BackColor = System.Drawing.SystemColors.Control
        Me.DraftsboxVisible.Cursor = System.Windows.Forms.Cursors.Default
        Me.DraftsboxVisible.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DraftsboxVisible.Location = New System.Drawing.Point(8, 32)
        Me.DraftsboxVisible.Name = "DraftsboxVisible"
        Me.DraftsboxVisible.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DraftsboxVisible.Size = New System.Drawing.Size(161, 25)
        Me.DraftsboxVisible.TabIndex = 1
        Me.DraftsboxVisible.Text = "Entwürfe-Korb sichtbar"
        Me.DraftsboxVisible.UseVisualStyleBackColor = False
        '
        'OutboxVisible
        '
        Me.OutboxVisible.BackColor = System.Drawing.SystemColors.Control
        Me.OutboxVisible.Cursor = System.Windows.Forms.Cursors.Default
        Me.OutboxVisible.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OutboxVisible.Location = New System.Drawing.Point(8, 8)
        Me.OutboxVisible.Name = "OutboxVisible"
        Me.OutboxVisible.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OutboxVisible.Size = New System.Drawing.Size(161, 25)
        Me.OutboxVisible.TabIndex = 0
        Me.OutboxVisible.Text = "Ausgangskorb sichtbar"
        Me.OutboxVisible.UseVisualStyleBackColor = False
        '
        'Refresh_Renamed
        '
        Me.Refresh_Renamed.Enabled = True
        Me.Refresh_Renamed.Interval = 750
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(64, 82)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(17, 17)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "/"
        '
        'ArchiveSelectionCheck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(171, 107)
        Me.Controls.Add(Me.Week)
        Me.Controls.Add(Me.Year_Renamed)
        Me.Controls.Add(Me.ArchiveVisible)
        Me.Controls.Add(Me.DraftsboxVisible)
        Me.Controls.Add(Me.OutboxVisible)
        Me.Controls.Add(Me.Label2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ArchiveSelectionCheck"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ResumeLayout(False)

        Me.IsInitializing = False
    End Sub
#End Region 
End Class
