<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class InProcess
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
	Public WithEvents Timer1 As System.Windows.Forms.Timer
	Public WithEvents Progress As System.Windows.Forms.ProgressBar
	Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InProcess))
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.Progress = New System.Windows.Forms.ProgressBar()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.Cancel = New System.Windows.Forms.Button()
    Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
    Me.SuspendLayout()
    '
    'Progress
    '
    resources.ApplyResources(Me.Progress, "Progress")
    Me.Progress.Name = "Progress"
    '
    'Label1
    '
    Me.Label1.BackColor = System.Drawing.SystemColors.Control
    Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
    resources.ApplyResources(Me.Label1, "Label1")
    Me.Label1.Name = "Label1"
    '
    'Cancel
    '
    Me.Cancel.BackColor = System.Drawing.SystemColors.Control
    Me.Cancel.Cursor = System.Windows.Forms.Cursors.Default
    Me.Cancel.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Cancel.Image = My.Resources.Resources.Abort_Vista_16
    resources.ApplyResources(Me.Cancel, "Cancel")
    Me.Cancel.Name = "Cancel"
    Me.Cancel.UseVisualStyleBackColor = True
    '
    'Timer1
    '
    Me.Timer1.Enabled = True
    Me.Timer1.Interval = 750
    '
    'InProcess
    '
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.ControlBox = False
    Me.Controls.Add(Me.Progress)
    Me.Controls.Add(Me.Cancel)
    Me.Controls.Add(Me.Label1)
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "InProcess"
    Me.ShowInTaskbar = False
    Me.TopMost = True
    Me.ResumeLayout(False)

  End Sub
#End Region 
End Class
