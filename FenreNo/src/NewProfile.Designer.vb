<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class NewProfile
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
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents NewProfileButton As System.Windows.Forms.Button
	Public WithEvents ProfileName As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NewProfile))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ProfileName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NewProfileButton = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ProfileName
        '
        Me.ProfileName.AcceptsReturn = True
        Me.ProfileName.BackColor = System.Drawing.SystemColors.Window
        Me.ProfileName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ProfileName.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.ProfileName, "ProfileName")
        Me.ProfileName.Name = "ProfileName"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'NewProfileButton
        '
        Me.NewProfileButton.BackColor = System.Drawing.SystemColors.Control
        Me.NewProfileButton.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.NewProfileButton, "NewProfileButton")
        Me.NewProfileButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NewProfileButton.Image = My.Resources.Resources.Add_Vista_16
        Me.NewProfileButton.Name = "NewProfileButton"
        Me.NewProfileButton.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Image = My.Resources.Resources.Abort_Vista_16
        resources.ApplyResources(Me.cmdCancel, "cmdCancel")
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'NewProfile
        '
        Me.AcceptButton = Me.NewProfileButton
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ControlBox = False
        Me.Controls.Add(Me.ProfileName)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.NewProfileButton)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NewProfile"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
