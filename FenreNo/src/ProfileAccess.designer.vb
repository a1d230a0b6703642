<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProfileAccess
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
    Friend WithEvents _ProfileMigration_2 As System.Windows.Forms.RadioButton
    Friend WithEvents _ProfileMigration_1 As System.Windows.Forms.RadioButton
    Friend WithEvents _ProfileMigration_0 As System.Windows.Forms.RadioButton
    Friend WithEvents Frame3 As System.Windows.Forms.GroupBox
    Friend WithEvents _ArchiveInProfileFolder_0 As System.Windows.Forms.RadioButton
    Friend WithEvents _ArchiveInProfileFolder_1 As System.Windows.Forms.RadioButton
    Friend WithEvents ArchiveComment As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Frame2 As System.Windows.Forms.Panel
    Friend WithEvents _ProfileAtCurrentUser_1 As System.Windows.Forms.RadioButton
    Friend WithEvents _ProfileAtCurrentUser_0 As System.Windows.Forms.RadioButton
    Friend WithEvents ProfileComment As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.Panel
    Friend WithEvents ArchiveInProfileFolder As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Friend WithEvents ProfileAtCurrentUser As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Friend WithEvents ProfileMigration As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProfileAccess))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._ArchiveInProfileFolder_0 = New System.Windows.Forms.RadioButton
        Me._ArchiveInProfileFolder_1 = New System.Windows.Forms.RadioButton
        Me._ProfileAtCurrentUser_1 = New System.Windows.Forms.RadioButton
        Me._ProfileAtCurrentUser_0 = New System.Windows.Forms.RadioButton
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me._ProfileMigration_2 = New System.Windows.Forms.RadioButton
        Me._ProfileMigration_1 = New System.Windows.Forms.RadioButton
        Me._ProfileMigration_0 = New System.Windows.Forms.RadioButton
        Me.Frame2 = New System.Windows.Forms.Panel
        Me.ArchiveComment = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Frame1 = New System.Windows.Forms.Panel
        Me.ProfileComment = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.ArchiveInProfileFolder = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.ProfileAtCurrentUser = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.ProfileMigration = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.Frame3.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        CType(Me.ArchiveInProfileFolder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProfileAtCurrentUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProfileMigration, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_ArchiveInProfileFolder_0
        '
        Me._ArchiveInProfileFolder_0.AccessibleDescription = Nothing
        Me._ArchiveInProfileFolder_0.AccessibleName = Nothing
        resources.ApplyResources(Me._ArchiveInProfileFolder_0, "_ArchiveInProfileFolder_0")
        Me._ArchiveInProfileFolder_0.BackColor = System.Drawing.Color.Transparent
        Me._ArchiveInProfileFolder_0.BackgroundImage = Nothing
        Me._ArchiveInProfileFolder_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._ArchiveInProfileFolder_0.Font = Nothing
        Me._ArchiveInProfileFolder_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ArchiveInProfileFolder.SetIndex(Me._ArchiveInProfileFolder_0, CType(0, Short))
        Me._ArchiveInProfileFolder_0.Name = "_ArchiveInProfileFolder_0"
        Me._ArchiveInProfileFolder_0.TabStop = True
        Me.ToolTip1.SetToolTip(Me._ArchiveInProfileFolder_0, resources.GetString("_ArchiveInProfileFolder_0.ToolTip"))
        Me._ArchiveInProfileFolder_0.UseVisualStyleBackColor = False
        '
        '_ArchiveInProfileFolder_1
        '
        Me._ArchiveInProfileFolder_1.AccessibleDescription = Nothing
        Me._ArchiveInProfileFolder_1.AccessibleName = Nothing
        resources.ApplyResources(Me._ArchiveInProfileFolder_1, "_ArchiveInProfileFolder_1")
        Me._ArchiveInProfileFolder_1.BackColor = System.Drawing.Color.Transparent
        Me._ArchiveInProfileFolder_1.BackgroundImage = Nothing
        Me._ArchiveInProfileFolder_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._ArchiveInProfileFolder_1.Font = Nothing
        Me._ArchiveInProfileFolder_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ArchiveInProfileFolder.SetIndex(Me._ArchiveInProfileFolder_1, CType(1, Short))
        Me._ArchiveInProfileFolder_1.Name = "_ArchiveInProfileFolder_1"
        Me._ArchiveInProfileFolder_1.TabStop = True
        Me.ToolTip1.SetToolTip(Me._ArchiveInProfileFolder_1, resources.GetString("_ArchiveInProfileFolder_1.ToolTip"))
        Me._ArchiveInProfileFolder_1.UseVisualStyleBackColor = False
        '
        '_ProfileAtCurrentUser_1
        '
        Me._ProfileAtCurrentUser_1.AccessibleDescription = Nothing
        Me._ProfileAtCurrentUser_1.AccessibleName = Nothing
        resources.ApplyResources(Me._ProfileAtCurrentUser_1, "_ProfileAtCurrentUser_1")
        Me._ProfileAtCurrentUser_1.BackColor = System.Drawing.Color.Transparent
        Me._ProfileAtCurrentUser_1.BackgroundImage = Nothing
        Me._ProfileAtCurrentUser_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._ProfileAtCurrentUser_1.Font = Nothing
        Me._ProfileAtCurrentUser_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ProfileAtCurrentUser.SetIndex(Me._ProfileAtCurrentUser_1, CType(1, Short))
        Me._ProfileAtCurrentUser_1.Name = "_ProfileAtCurrentUser_1"
        Me._ProfileAtCurrentUser_1.TabStop = True
        Me.ToolTip1.SetToolTip(Me._ProfileAtCurrentUser_1, resources.GetString("_ProfileAtCurrentUser_1.ToolTip"))
        Me._ProfileAtCurrentUser_1.UseVisualStyleBackColor = False
        '
        '_ProfileAtCurrentUser_0
        '
        Me._ProfileAtCurrentUser_0.AccessibleDescription = Nothing
        Me._ProfileAtCurrentUser_0.AccessibleName = Nothing
        resources.ApplyResources(Me._ProfileAtCurrentUser_0, "_ProfileAtCurrentUser_0")
        Me._ProfileAtCurrentUser_0.BackColor = System.Drawing.Color.Transparent
        Me._ProfileAtCurrentUser_0.BackgroundImage = Nothing
        Me._ProfileAtCurrentUser_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._ProfileAtCurrentUser_0.Font = Nothing
        Me._ProfileAtCurrentUser_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ProfileAtCurrentUser.SetIndex(Me._ProfileAtCurrentUser_0, CType(0, Short))
        Me._ProfileAtCurrentUser_0.Name = "_ProfileAtCurrentUser_0"
        Me._ProfileAtCurrentUser_0.TabStop = True
        Me.ToolTip1.SetToolTip(Me._ProfileAtCurrentUser_0, resources.GetString("_ProfileAtCurrentUser_0.ToolTip"))
        Me._ProfileAtCurrentUser_0.UseVisualStyleBackColor = False
        '
        'Frame3
        '
        Me.Frame3.AccessibleDescription = Nothing
        Me.Frame3.AccessibleName = Nothing
        resources.ApplyResources(Me.Frame3, "Frame3")
        Me.Frame3.BackColor = System.Drawing.Color.Transparent
        Me.Frame3.BackgroundImage = Nothing
        Me.Frame3.Controls.Add(Me._ProfileMigration_2)
        Me.Frame3.Controls.Add(Me._ProfileMigration_1)
        Me.Frame3.Controls.Add(Me._ProfileMigration_0)
        Me.Frame3.Font = Nothing
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Name = "Frame3"
        Me.Frame3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Frame3, resources.GetString("Frame3.ToolTip"))
        '
        '_ProfileMigration_2
        '
        Me._ProfileMigration_2.AccessibleDescription = Nothing
        Me._ProfileMigration_2.AccessibleName = Nothing
        resources.ApplyResources(Me._ProfileMigration_2, "_ProfileMigration_2")
        Me._ProfileMigration_2.BackColor = System.Drawing.Color.Transparent
        Me._ProfileMigration_2.BackgroundImage = Nothing
        Me._ProfileMigration_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._ProfileMigration_2.Font = Nothing
        Me._ProfileMigration_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ProfileMigration.SetIndex(Me._ProfileMigration_2, CType(2, Short))
        Me._ProfileMigration_2.Name = "_ProfileMigration_2"
        Me._ProfileMigration_2.TabStop = True
        Me.ToolTip1.SetToolTip(Me._ProfileMigration_2, resources.GetString("_ProfileMigration_2.ToolTip"))
        Me._ProfileMigration_2.UseVisualStyleBackColor = False
        '
        '_ProfileMigration_1
        '
        Me._ProfileMigration_1.AccessibleDescription = Nothing
        Me._ProfileMigration_1.AccessibleName = Nothing
        resources.ApplyResources(Me._ProfileMigration_1, "_ProfileMigration_1")
        Me._ProfileMigration_1.BackColor = System.Drawing.Color.Transparent
        Me._ProfileMigration_1.BackgroundImage = Nothing
        Me._ProfileMigration_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._ProfileMigration_1.Font = Nothing
        Me._ProfileMigration_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ProfileMigration.SetIndex(Me._ProfileMigration_1, CType(1, Short))
        Me._ProfileMigration_1.Name = "_ProfileMigration_1"
        Me._ProfileMigration_1.TabStop = True
        Me.ToolTip1.SetToolTip(Me._ProfileMigration_1, resources.GetString("_ProfileMigration_1.ToolTip"))
        Me._ProfileMigration_1.UseVisualStyleBackColor = False
        '
        '_ProfileMigration_0
        '
        Me._ProfileMigration_0.AccessibleDescription = Nothing
        Me._ProfileMigration_0.AccessibleName = Nothing
        resources.ApplyResources(Me._ProfileMigration_0, "_ProfileMigration_0")
        Me._ProfileMigration_0.BackColor = System.Drawing.Color.Transparent
        Me._ProfileMigration_0.BackgroundImage = Nothing
        Me._ProfileMigration_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._ProfileMigration_0.Font = Nothing
        Me._ProfileMigration_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ProfileMigration.SetIndex(Me._ProfileMigration_0, CType(0, Short))
        Me._ProfileMigration_0.Name = "_ProfileMigration_0"
        Me._ProfileMigration_0.TabStop = True
        Me.ToolTip1.SetToolTip(Me._ProfileMigration_0, resources.GetString("_ProfileMigration_0.ToolTip"))
        Me._ProfileMigration_0.UseVisualStyleBackColor = False
        '
        'Frame2
        '
        Me.Frame2.AccessibleDescription = Nothing
        Me.Frame2.AccessibleName = Nothing
        resources.ApplyResources(Me.Frame2, "Frame2")
        Me.Frame2.BackColor = System.Drawing.Color.Transparent
        Me.Frame2.BackgroundImage = Nothing
        Me.Frame2.Controls.Add(Me._ArchiveInProfileFolder_0)
        Me.Frame2.Controls.Add(Me._ArchiveInProfileFolder_1)
        Me.Frame2.Controls.Add(Me.ArchiveComment)
        Me.Frame2.Controls.Add(Me.Label1)
        Me.Frame2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame2.Font = Nothing
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Name = "Frame2"
        Me.ToolTip1.SetToolTip(Me.Frame2, resources.GetString("Frame2.ToolTip"))
        '
        'ArchiveComment
        '
        Me.ArchiveComment.AccessibleDescription = Nothing
        Me.ArchiveComment.AccessibleName = Nothing
        resources.ApplyResources(Me.ArchiveComment, "ArchiveComment")
        Me.ArchiveComment.BackColor = System.Drawing.Color.Transparent
        Me.ArchiveComment.Cursor = System.Windows.Forms.Cursors.Default
        Me.ArchiveComment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ArchiveComment.Name = "ArchiveComment"
        Me.ToolTip1.SetToolTip(Me.ArchiveComment, resources.GetString("ArchiveComment.ToolTip"))
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = Nothing
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'Frame1
        '
        Me.Frame1.AccessibleDescription = Nothing
        Me.Frame1.AccessibleName = Nothing
        resources.ApplyResources(Me.Frame1, "Frame1")
        Me.Frame1.BackColor = System.Drawing.Color.Transparent
        Me.Frame1.BackgroundImage = Nothing
        Me.Frame1.Controls.Add(Me._ProfileAtCurrentUser_1)
        Me.Frame1.Controls.Add(Me._ProfileAtCurrentUser_0)
        Me.Frame1.Controls.Add(Me.ProfileComment)
        Me.Frame1.Controls.Add(Me.Label16)
        Me.Frame1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame1.Font = Nothing
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Name = "Frame1"
        Me.ToolTip1.SetToolTip(Me.Frame1, resources.GetString("Frame1.ToolTip"))
        '
        'ProfileComment
        '
        Me.ProfileComment.AccessibleDescription = Nothing
        Me.ProfileComment.AccessibleName = Nothing
        resources.ApplyResources(Me.ProfileComment, "ProfileComment")
        Me.ProfileComment.BackColor = System.Drawing.Color.Transparent
        Me.ProfileComment.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProfileComment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ProfileComment.Name = "ProfileComment"
        Me.ToolTip1.SetToolTip(Me.ProfileComment, resources.GetString("ProfileComment.ToolTip"))
        '
        'Label16
        '
        Me.Label16.AccessibleDescription = Nothing
        Me.Label16.AccessibleName = Nothing
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = Nothing
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Name = "Label16"
        Me.ToolTip1.SetToolTip(Me.Label16, resources.GetString("Label16.ToolTip"))
        '
        'ProfileAccess
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.Frame1)
        Me.Font = Nothing
        Me.Name = "ProfileAccess"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.Frame3.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        CType(Me.ArchiveInProfileFolder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProfileAtCurrentUser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProfileMigration, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
