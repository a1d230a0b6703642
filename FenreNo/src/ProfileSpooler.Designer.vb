<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class ProfileSpooler
	Inherits System.Windows.Forms.UserControl
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		UserControl_Initialize()
	End Sub
	'UserControl overrides dispose to clean up the component list.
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
    Friend WithEvents Interval As System.Windows.Forms.TextBox
    Friend WithEvents IntervalUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents _Frame_2 As System.Windows.Forms.Panel
    Friend WithEvents ControlFilePattern As System.Windows.Forms.TextBox
    Friend WithEvents ControlFileFormat As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents _Frame_1 As System.Windows.Forms.Panel
    Friend WithEvents SpoolerEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.Panel
    Friend WithEvents _SelectDirButton_1 As System.Windows.Forms.Button
    Friend WithEvents _DirectoryName_1 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents _Frame_0 As System.Windows.Forms.Panel
    Friend WithEvents Heading As System.Windows.Forms.Label
    Friend WithEvents DirectoryName As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Friend WithEvents Frame As Microsoft.VisualBasic.Compatibility.VB6.PanelArray
    Friend WithEvents SelectDirButton As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._SelectDirButton_1 = New System.Windows.Forms.Button
        Me._Frame_2 = New System.Windows.Forms.Panel
        Me.Interval = New System.Windows.Forms.TextBox
        Me.IntervalUpDown = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me._Frame_1 = New System.Windows.Forms.Panel
        Me.ControlFilePattern = New System.Windows.Forms.TextBox
        Me.ControlFileFormat = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Frame1 = New System.Windows.Forms.Panel
        Me.SpoolerEnabled = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me._Frame_0 = New System.Windows.Forms.Panel
        Me._DirectoryName_1 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Heading = New System.Windows.Forms.Label
        Me.DirectoryName = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.Frame = New Microsoft.VisualBasic.Compatibility.VB6.PanelArray(Me.components)
        Me.SelectDirButton = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me._Frame_2.SuspendLayout()
        CType(Me.IntervalUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._Frame_1.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me._Frame_0.SuspendLayout()
        CType(Me.DirectoryName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Frame, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SelectDirButton, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_SelectDirButton_1
        '
        Me._SelectDirButton_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._SelectDirButton_1.BackColor = System.Drawing.SystemColors.Control
        Me._SelectDirButton_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._SelectDirButton_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._SelectDirButton_1.Image = My.Resources.Resources.OpenFolder_Vista_16
        Me._SelectDirButton_1.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.SelectDirButton.SetIndex(Me._SelectDirButton_1, CType(1, Short))
        Me._SelectDirButton_1.Location = New System.Drawing.Point(373, 1)
        Me._SelectDirButton_1.Name = "_SelectDirButton_1"
        Me._SelectDirButton_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._SelectDirButton_1.Size = New System.Drawing.Size(25, 25)
        Me._SelectDirButton_1.TabIndex = 2
        Me._SelectDirButton_1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me._SelectDirButton_1, "Verzeichnis auswählen")
        Me._SelectDirButton_1.UseVisualStyleBackColor = True
        '
        '_Frame_2
        '
        Me._Frame_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._Frame_2.BackColor = System.Drawing.Color.Transparent
        Me._Frame_2.Controls.Add(Me.Interval)
        Me._Frame_2.Controls.Add(Me.IntervalUpDown)
        Me._Frame_2.Controls.Add(Me.Label5)
        Me._Frame_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Frame_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Frame.SetIndex(Me._Frame_2, CType(2, Short))
        Me._Frame_2.Location = New System.Drawing.Point(0, 36)
        Me._Frame_2.Name = "_Frame_2"
        Me._Frame_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame_2.Size = New System.Drawing.Size(406, 24)
        Me._Frame_2.TabIndex = 13
        Me._Frame_2.Text = "Frame2"
        '
        'Interval
        '
        Me.Interval.AcceptsReturn = True
        Me.Interval.BackColor = System.Drawing.SystemColors.Window
        Me.Interval.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Interval.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Interval.Location = New System.Drawing.Point(64, 1)
        Me.Interval.MaxLength = 0
        Me.Interval.Name = "Interval"
        Me.Interval.ReadOnly = True
        Me.Interval.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Interval.Size = New System.Drawing.Size(89, 20)
        Me.Interval.TabIndex = 16
        Me.Interval.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'IntervalUpDown
        '
        Me.IntervalUpDown.BackColor = System.Drawing.SystemColors.Control
        Me.IntervalUpDown.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.IntervalUpDown.Location = New System.Drawing.Point(155, 1)
        Me.IntervalUpDown.Maximum = New Decimal(New Integer() {52, 0, 0, 0})
        Me.IntervalUpDown.Name = "IntervalUpDown"
        Me.IntervalUpDown.Size = New System.Drawing.Size(18, 20)
        Me.IntervalUpDown.TabIndex = 15
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(49, 17)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Intervall:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Frame_1
        '
        Me._Frame_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._Frame_1.BackColor = System.Drawing.Color.Transparent
        Me._Frame_1.Controls.Add(Me.ControlFilePattern)
        Me._Frame_1.Controls.Add(Me.ControlFileFormat)
        Me._Frame_1.Controls.Add(Me.Label4)
        Me._Frame_1.Controls.Add(Me.Label3)
        Me._Frame_1.Controls.Add(Me.Label2)
        Me._Frame_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Frame_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Frame.SetIndex(Me._Frame_1, CType(1, Short))
        Me._Frame_1.Location = New System.Drawing.Point(0, 87)
        Me._Frame_1.Name = "_Frame_1"
        Me._Frame_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame_1.Size = New System.Drawing.Size(406, 49)
        Me._Frame_1.TabIndex = 7
        Me._Frame_1.Text = "Frame2"
        '
        'ControlFilePattern
        '
        Me.ControlFilePattern.AcceptsReturn = True
        Me.ControlFilePattern.BackColor = System.Drawing.SystemColors.Window
        Me.ControlFilePattern.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ControlFilePattern.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ControlFilePattern.Location = New System.Drawing.Point(231, 0)
        Me.ControlFilePattern.MaxLength = 0
        Me.ControlFilePattern.Name = "ControlFilePattern"
        Me.ControlFilePattern.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ControlFilePattern.Size = New System.Drawing.Size(49, 20)
        Me.ControlFilePattern.TabIndex = 11
        Me.ControlFilePattern.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ControlFileFormat
        '
        Me.ControlFileFormat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ControlFileFormat.BackColor = System.Drawing.SystemColors.Window
        Me.ControlFileFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.ControlFileFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ControlFileFormat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ControlFileFormat.Location = New System.Drawing.Point(232, 23)
        Me.ControlFileFormat.Name = "ControlFileFormat"
        Me.ControlFileFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ControlFileFormat.Size = New System.Drawing.Size(142, 21)
        Me.ControlFileFormat.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(64, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(121, 17)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Format der Steuer-Datei"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(64, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(161, 17)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Namensmuster der Steuer-Datei"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(49, 17)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Control:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Frame1
        '
        Me.Frame1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame1.BackColor = System.Drawing.Color.Transparent
        Me.Frame1.Controls.Add(Me.SpoolerEnabled)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Frame1.Location = New System.Drawing.Point(0, 12)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(406, 20)
        Me.Frame1.TabIndex = 4
        Me.Frame1.Text = "Frame2"
        '
        'SpoolerEnabled
        '
        Me.SpoolerEnabled.BackColor = System.Drawing.Color.Transparent
        Me.SpoolerEnabled.Checked = True
        Me.SpoolerEnabled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SpoolerEnabled.Cursor = System.Windows.Forms.Cursors.Default
        Me.SpoolerEnabled.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SpoolerEnabled.Location = New System.Drawing.Point(64, 0)
        Me.SpoolerEnabled.Name = "SpoolerEnabled"
        Me.SpoolerEnabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SpoolerEnabled.Size = New System.Drawing.Size(89, 17)
        Me.SpoolerEnabled.TabIndex = 6
        Me.SpoolerEnabled.Text = "Aktiviert"
        Me.SpoolerEnabled.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(49, 17)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Spooler:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Frame_0
        '
        Me._Frame_0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._Frame_0.BackColor = System.Drawing.Color.Transparent
        Me._Frame_0.Controls.Add(Me._SelectDirButton_1)
        Me._Frame_0.Controls.Add(Me._DirectoryName_1)
        Me._Frame_0.Controls.Add(Me.Label10)
        Me._Frame_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Frame_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Frame.SetIndex(Me._Frame_0, CType(0, Short))
        Me._Frame_0.Location = New System.Drawing.Point(0, 58)
        Me._Frame_0.Name = "_Frame_0"
        Me._Frame_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame_0.Size = New System.Drawing.Size(406, 25)
        Me._Frame_0.TabIndex = 0
        Me._Frame_0.Text = "Frame2"
        '
        '_DirectoryName_1
        '
        Me._DirectoryName_1.AcceptsReturn = True
        Me._DirectoryName_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._DirectoryName_1.BackColor = System.Drawing.SystemColors.Window
        Me._DirectoryName_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._DirectoryName_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DirectoryName.SetIndex(Me._DirectoryName_1, CType(1, Short))
        Me._DirectoryName_1.Location = New System.Drawing.Point(64, 3)
        Me._DirectoryName_1.MaxLength = 0
        Me._DirectoryName_1.Name = "_DirectoryName_1"
        Me._DirectoryName_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._DirectoryName_1.Size = New System.Drawing.Size(302, 20)
        Me._DirectoryName_1.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 6)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(49, 17)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "Ordner:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Heading
        '
        Me.Heading.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Heading.BackColor = System.Drawing.Color.Transparent
        Me.Heading.Cursor = System.Windows.Forms.Cursors.Default
        Me.Heading.Font = New System.Drawing.Font("Arial", 6.75!)
        Me.Heading.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Heading.Location = New System.Drawing.Point(64, 148)
        Me.Heading.Name = "Heading"
        Me.Heading.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Heading.Size = New System.Drawing.Size(342, 81)
        Me.Heading.TabIndex = 17
        '
        'ProfileSpooler
        '
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me._Frame_2)
        Me.Controls.Add(Me._Frame_1)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me._Frame_0)
        Me.Controls.Add(Me.Heading)
        Me.Name = "ProfileSpooler"
        Me.Size = New System.Drawing.Size(411, 263)
        Me._Frame_2.ResumeLayout(False)
        Me._Frame_2.PerformLayout()
        CType(Me.IntervalUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me._Frame_1.ResumeLayout(False)
        Me._Frame_1.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me._Frame_0.ResumeLayout(False)
        Me._Frame_0.PerformLayout()
        CType(Me.DirectoryName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Frame, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SelectDirButton, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
