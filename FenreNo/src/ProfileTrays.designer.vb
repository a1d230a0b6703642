<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProfileTrays
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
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
	Friend WithEvents _DropTrayFileName_4 As System.Windows.Forms.Button
	Friend WithEvents _PreviewFile_4 As System.Windows.Forms.Button
	Friend WithEvents _OverlayTrayFileName_4 As System.Windows.Forms.TextBox
	Friend WithEvents _SelectFile_4 As System.Windows.Forms.Button
	Friend WithEvents _Label1_4 As System.Windows.Forms.Label
	Friend WithEvents _Frame1_4 As System.Windows.Forms.Panel
	Friend WithEvents _DropTrayFileName_3 As System.Windows.Forms.Button
	Friend WithEvents _PreviewFile_3 As System.Windows.Forms.Button
	Friend WithEvents _OverlayTrayFileName_3 As System.Windows.Forms.TextBox
	Friend WithEvents _SelectFile_3 As System.Windows.Forms.Button
	Friend WithEvents _Label1_2 As System.Windows.Forms.Label
	Friend WithEvents _Frame1_2 As System.Windows.Forms.Panel
	Friend WithEvents _DropTrayFileName_2 As System.Windows.Forms.Button
	Friend WithEvents _PreviewFile_2 As System.Windows.Forms.Button
	Friend WithEvents _OverlayTrayFileName_2 As System.Windows.Forms.TextBox
	Friend WithEvents _SelectFile_2 As System.Windows.Forms.Button
	Friend WithEvents _Label1_1 As System.Windows.Forms.Label
	Friend WithEvents _Frame1_1 As System.Windows.Forms.Panel
	Friend WithEvents _DropTrayFileName_1 As System.Windows.Forms.Button
	Friend WithEvents _SelectFile_1 As System.Windows.Forms.Button
	Friend WithEvents _PreviewFile_1 As System.Windows.Forms.Button
	Friend WithEvents _OverlayTrayFileName_1 As System.Windows.Forms.TextBox
	Friend WithEvents _Label1_0 As System.Windows.Forms.Label
	Friend WithEvents _Frame1_0 As System.Windows.Forms.Panel
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProfileTrays))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me._DropTrayFileName_4 = New System.Windows.Forms.Button
		Me._PreviewFile_4 = New System.Windows.Forms.Button
		Me._SelectFile_4 = New System.Windows.Forms.Button
		Me._DropTrayFileName_3 = New System.Windows.Forms.Button
		Me._PreviewFile_3 = New System.Windows.Forms.Button
		Me._SelectFile_3 = New System.Windows.Forms.Button
		Me._DropTrayFileName_2 = New System.Windows.Forms.Button
		Me._PreviewFile_2 = New System.Windows.Forms.Button
		Me._SelectFile_2 = New System.Windows.Forms.Button
		Me._DropTrayFileName_1 = New System.Windows.Forms.Button
		Me._SelectFile_1 = New System.Windows.Forms.Button
		Me._PreviewFile_1 = New System.Windows.Forms.Button
		Me._Frame1_4 = New System.Windows.Forms.Panel
		Me._OverlayTrayFileName_4 = New System.Windows.Forms.TextBox
		Me._Label1_4 = New System.Windows.Forms.Label
		Me._Frame1_2 = New System.Windows.Forms.Panel
		Me._OverlayTrayFileName_3 = New System.Windows.Forms.TextBox
		Me._Label1_2 = New System.Windows.Forms.Label
		Me._Frame1_1 = New System.Windows.Forms.Panel
		Me._OverlayTrayFileName_2 = New System.Windows.Forms.TextBox
		Me._Label1_1 = New System.Windows.Forms.Label
		Me._Frame1_0 = New System.Windows.Forms.Panel
		Me._OverlayTrayFileName_1 = New System.Windows.Forms.TextBox
		Me._Label1_0 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.DropTrayFileName = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
		Me.Frame1 = New Microsoft.VisualBasic.Compatibility.VB6.PanelArray(Me.components)
		Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.OverlayTrayFileName = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
		Me.PreviewFile = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
		Me.SelectFile = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
		Me._Frame1_4.SuspendLayout()
		Me._Frame1_2.SuspendLayout()
		Me._Frame1_1.SuspendLayout()
		Me._Frame1_0.SuspendLayout()
		CType(Me.DropTrayFileName, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Frame1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.OverlayTrayFileName, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PreviewFile, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SelectFile, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'_DropTrayFileName_4
		'
		Me._DropTrayFileName_4.AccessibleDescription = Nothing
		Me._DropTrayFileName_4.AccessibleName = Nothing
		resources.ApplyResources(Me._DropTrayFileName_4, "_DropTrayFileName_4")
		Me._DropTrayFileName_4.BackColor = System.Drawing.SystemColors.Control
		Me._DropTrayFileName_4.BackgroundImage = Nothing
		Me._DropTrayFileName_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._DropTrayFileName_4.Font = Nothing
		Me._DropTrayFileName_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.DropTrayFileName.SetIndex(Me._DropTrayFileName_4, CType(4, Short))
		Me._DropTrayFileName_4.Name = "_DropTrayFileName_4"
		Me.ToolTip1.SetToolTip(Me._DropTrayFileName_4, resources.GetString("_DropTrayFileName_4.ToolTip"))
		Me._DropTrayFileName_4.UseVisualStyleBackColor = True
		'
		'_PreviewFile_4
		'
		Me._PreviewFile_4.AccessibleDescription = Nothing
		Me._PreviewFile_4.AccessibleName = Nothing
		resources.ApplyResources(Me._PreviewFile_4, "_PreviewFile_4")
		Me._PreviewFile_4.BackColor = System.Drawing.SystemColors.Control
		Me._PreviewFile_4.BackgroundImage = Nothing
		Me._PreviewFile_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._PreviewFile_4.Font = Nothing
		Me._PreviewFile_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PreviewFile.SetIndex(Me._PreviewFile_4, CType(4, Short))
		Me._PreviewFile_4.Name = "_PreviewFile_4"
		Me.ToolTip1.SetToolTip(Me._PreviewFile_4, resources.GetString("_PreviewFile_4.ToolTip"))
		Me._PreviewFile_4.UseVisualStyleBackColor = True
		'
		'_SelectFile_4
		'
		Me._SelectFile_4.AccessibleDescription = Nothing
		Me._SelectFile_4.AccessibleName = Nothing
		resources.ApplyResources(Me._SelectFile_4, "_SelectFile_4")
		Me._SelectFile_4.BackColor = System.Drawing.SystemColors.Control
		Me._SelectFile_4.BackgroundImage = Nothing
		Me._SelectFile_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._SelectFile_4.Font = Nothing
		Me._SelectFile_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.SelectFile.SetIndex(Me._SelectFile_4, CType(4, Short))
		Me._SelectFile_4.Name = "_SelectFile_4"
		Me.ToolTip1.SetToolTip(Me._SelectFile_4, resources.GetString("_SelectFile_4.ToolTip"))
		Me._SelectFile_4.UseVisualStyleBackColor = True
		'
		'_DropTrayFileName_3
		'
		Me._DropTrayFileName_3.AccessibleDescription = Nothing
		Me._DropTrayFileName_3.AccessibleName = Nothing
		resources.ApplyResources(Me._DropTrayFileName_3, "_DropTrayFileName_3")
		Me._DropTrayFileName_3.BackColor = System.Drawing.SystemColors.Control
		Me._DropTrayFileName_3.BackgroundImage = Nothing
		Me._DropTrayFileName_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._DropTrayFileName_3.Font = Nothing
		Me._DropTrayFileName_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.DropTrayFileName.SetIndex(Me._DropTrayFileName_3, CType(3, Short))
		Me._DropTrayFileName_3.Name = "_DropTrayFileName_3"
		Me.ToolTip1.SetToolTip(Me._DropTrayFileName_3, resources.GetString("_DropTrayFileName_3.ToolTip"))
		Me._DropTrayFileName_3.UseVisualStyleBackColor = True
		'
		'_PreviewFile_3
		'
		Me._PreviewFile_3.AccessibleDescription = Nothing
		Me._PreviewFile_3.AccessibleName = Nothing
		resources.ApplyResources(Me._PreviewFile_3, "_PreviewFile_3")
		Me._PreviewFile_3.BackColor = System.Drawing.SystemColors.Control
		Me._PreviewFile_3.BackgroundImage = Nothing
		Me._PreviewFile_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._PreviewFile_3.Font = Nothing
		Me._PreviewFile_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PreviewFile.SetIndex(Me._PreviewFile_3, CType(3, Short))
		Me._PreviewFile_3.Name = "_PreviewFile_3"
		Me.ToolTip1.SetToolTip(Me._PreviewFile_3, resources.GetString("_PreviewFile_3.ToolTip"))
		Me._PreviewFile_3.UseVisualStyleBackColor = True
		'
		'_SelectFile_3
		'
		Me._SelectFile_3.AccessibleDescription = Nothing
		Me._SelectFile_3.AccessibleName = Nothing
		resources.ApplyResources(Me._SelectFile_3, "_SelectFile_3")
		Me._SelectFile_3.BackColor = System.Drawing.SystemColors.Control
		Me._SelectFile_3.BackgroundImage = Nothing
		Me._SelectFile_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._SelectFile_3.Font = Nothing
		Me._SelectFile_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.SelectFile.SetIndex(Me._SelectFile_3, CType(3, Short))
		Me._SelectFile_3.Name = "_SelectFile_3"
		Me.ToolTip1.SetToolTip(Me._SelectFile_3, resources.GetString("_SelectFile_3.ToolTip"))
		Me._SelectFile_3.UseVisualStyleBackColor = True
		'
		'_DropTrayFileName_2
		'
		Me._DropTrayFileName_2.AccessibleDescription = Nothing
		Me._DropTrayFileName_2.AccessibleName = Nothing
		resources.ApplyResources(Me._DropTrayFileName_2, "_DropTrayFileName_2")
		Me._DropTrayFileName_2.BackColor = System.Drawing.SystemColors.Control
		Me._DropTrayFileName_2.BackgroundImage = Nothing
		Me._DropTrayFileName_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._DropTrayFileName_2.Font = Nothing
		Me._DropTrayFileName_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.DropTrayFileName.SetIndex(Me._DropTrayFileName_2, CType(2, Short))
		Me._DropTrayFileName_2.Name = "_DropTrayFileName_2"
		Me.ToolTip1.SetToolTip(Me._DropTrayFileName_2, resources.GetString("_DropTrayFileName_2.ToolTip"))
		Me._DropTrayFileName_2.UseVisualStyleBackColor = True
		'
		'_PreviewFile_2
		'
		Me._PreviewFile_2.AccessibleDescription = Nothing
		Me._PreviewFile_2.AccessibleName = Nothing
		resources.ApplyResources(Me._PreviewFile_2, "_PreviewFile_2")
		Me._PreviewFile_2.BackColor = System.Drawing.SystemColors.Control
		Me._PreviewFile_2.BackgroundImage = Nothing
		Me._PreviewFile_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._PreviewFile_2.Font = Nothing
		Me._PreviewFile_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PreviewFile.SetIndex(Me._PreviewFile_2, CType(2, Short))
		Me._PreviewFile_2.Name = "_PreviewFile_2"
		Me.ToolTip1.SetToolTip(Me._PreviewFile_2, resources.GetString("_PreviewFile_2.ToolTip"))
		Me._PreviewFile_2.UseVisualStyleBackColor = True
		'
		'_SelectFile_2
		'
		Me._SelectFile_2.AccessibleDescription = Nothing
		Me._SelectFile_2.AccessibleName = Nothing
		resources.ApplyResources(Me._SelectFile_2, "_SelectFile_2")
		Me._SelectFile_2.BackColor = System.Drawing.SystemColors.Control
		Me._SelectFile_2.BackgroundImage = Nothing
		Me._SelectFile_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._SelectFile_2.Font = Nothing
		Me._SelectFile_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.SelectFile.SetIndex(Me._SelectFile_2, CType(2, Short))
		Me._SelectFile_2.Name = "_SelectFile_2"
		Me.ToolTip1.SetToolTip(Me._SelectFile_2, resources.GetString("_SelectFile_2.ToolTip"))
		Me._SelectFile_2.UseVisualStyleBackColor = True
		'
		'_DropTrayFileName_1
		'
		Me._DropTrayFileName_1.AccessibleDescription = Nothing
		Me._DropTrayFileName_1.AccessibleName = Nothing
		resources.ApplyResources(Me._DropTrayFileName_1, "_DropTrayFileName_1")
		Me._DropTrayFileName_1.BackColor = System.Drawing.SystemColors.Control
		Me._DropTrayFileName_1.BackgroundImage = Nothing
		Me._DropTrayFileName_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._DropTrayFileName_1.Font = Nothing
		Me._DropTrayFileName_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.DropTrayFileName.SetIndex(Me._DropTrayFileName_1, CType(1, Short))
		Me._DropTrayFileName_1.Name = "_DropTrayFileName_1"
		Me.ToolTip1.SetToolTip(Me._DropTrayFileName_1, resources.GetString("_DropTrayFileName_1.ToolTip"))
		Me._DropTrayFileName_1.UseVisualStyleBackColor = True
		'
		'_SelectFile_1
		'
		Me._SelectFile_1.AccessibleDescription = Nothing
		Me._SelectFile_1.AccessibleName = Nothing
		resources.ApplyResources(Me._SelectFile_1, "_SelectFile_1")
		Me._SelectFile_1.BackColor = System.Drawing.SystemColors.Control
		Me._SelectFile_1.BackgroundImage = Nothing
		Me._SelectFile_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._SelectFile_1.Font = Nothing
		Me._SelectFile_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.SelectFile.SetIndex(Me._SelectFile_1, CType(1, Short))
		Me._SelectFile_1.Name = "_SelectFile_1"
		Me.ToolTip1.SetToolTip(Me._SelectFile_1, resources.GetString("_SelectFile_1.ToolTip"))
		Me._SelectFile_1.UseVisualStyleBackColor = True
		'
		'_PreviewFile_1
		'
		Me._PreviewFile_1.AccessibleDescription = Nothing
		Me._PreviewFile_1.AccessibleName = Nothing
		resources.ApplyResources(Me._PreviewFile_1, "_PreviewFile_1")
		Me._PreviewFile_1.BackColor = System.Drawing.SystemColors.Control
		Me._PreviewFile_1.BackgroundImage = Nothing
		Me._PreviewFile_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._PreviewFile_1.Font = Nothing
		Me._PreviewFile_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PreviewFile.SetIndex(Me._PreviewFile_1, CType(1, Short))
		Me._PreviewFile_1.Name = "_PreviewFile_1"
		Me.ToolTip1.SetToolTip(Me._PreviewFile_1, resources.GetString("_PreviewFile_1.ToolTip"))
		Me._PreviewFile_1.UseVisualStyleBackColor = True
		'
		'_Frame1_4
		'
		Me._Frame1_4.AccessibleDescription = Nothing
		Me._Frame1_4.AccessibleName = Nothing
		resources.ApplyResources(Me._Frame1_4, "_Frame1_4")
		Me._Frame1_4.BackColor = System.Drawing.Color.Transparent
		Me._Frame1_4.BackgroundImage = Nothing
		Me._Frame1_4.Controls.Add(Me._DropTrayFileName_4)
		Me._Frame1_4.Controls.Add(Me._PreviewFile_4)
		Me._Frame1_4.Controls.Add(Me._OverlayTrayFileName_4)
		Me._Frame1_4.Controls.Add(Me._SelectFile_4)
		Me._Frame1_4.Controls.Add(Me._Label1_4)
		Me._Frame1_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._Frame1_4.Font = Nothing
		Me._Frame1_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Frame1.SetIndex(Me._Frame1_4, CType(4, Short))
		Me._Frame1_4.Name = "_Frame1_4"
		Me.ToolTip1.SetToolTip(Me._Frame1_4, resources.GetString("_Frame1_4.ToolTip"))
		'
		'_OverlayTrayFileName_4
		'
		Me._OverlayTrayFileName_4.AcceptsReturn = True
		Me._OverlayTrayFileName_4.AccessibleDescription = Nothing
		Me._OverlayTrayFileName_4.AccessibleName = Nothing
		resources.ApplyResources(Me._OverlayTrayFileName_4, "_OverlayTrayFileName_4")
		Me._OverlayTrayFileName_4.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me._OverlayTrayFileName_4.BackgroundImage = Nothing
		Me._OverlayTrayFileName_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._OverlayTrayFileName_4.Font = Nothing
		Me._OverlayTrayFileName_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.OverlayTrayFileName.SetIndex(Me._OverlayTrayFileName_4, CType(4, Short))
		Me._OverlayTrayFileName_4.Name = "_OverlayTrayFileName_4"
		Me._OverlayTrayFileName_4.ReadOnly = True
		Me.ToolTip1.SetToolTip(Me._OverlayTrayFileName_4, resources.GetString("_OverlayTrayFileName_4.ToolTip"))
		'
		'_Label1_4
		'
		Me._Label1_4.AccessibleDescription = Nothing
		Me._Label1_4.AccessibleName = Nothing
		resources.ApplyResources(Me._Label1_4, "_Label1_4")
		Me._Label1_4.BackColor = System.Drawing.Color.Transparent
		Me._Label1_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_4.Font = Nothing
		Me._Label1_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_4, CType(4, Short))
		Me._Label1_4.Name = "_Label1_4"
		Me.ToolTip1.SetToolTip(Me._Label1_4, resources.GetString("_Label1_4.ToolTip"))
		'
		'_Frame1_2
		'
		Me._Frame1_2.AccessibleDescription = Nothing
		Me._Frame1_2.AccessibleName = Nothing
		resources.ApplyResources(Me._Frame1_2, "_Frame1_2")
		Me._Frame1_2.BackColor = System.Drawing.Color.Transparent
		Me._Frame1_2.BackgroundImage = Nothing
		Me._Frame1_2.Controls.Add(Me._DropTrayFileName_3)
		Me._Frame1_2.Controls.Add(Me._PreviewFile_3)
		Me._Frame1_2.Controls.Add(Me._OverlayTrayFileName_3)
		Me._Frame1_2.Controls.Add(Me._SelectFile_3)
		Me._Frame1_2.Controls.Add(Me._Label1_2)
		Me._Frame1_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._Frame1_2.Font = Nothing
		Me._Frame1_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Frame1.SetIndex(Me._Frame1_2, CType(2, Short))
		Me._Frame1_2.Name = "_Frame1_2"
		Me.ToolTip1.SetToolTip(Me._Frame1_2, resources.GetString("_Frame1_2.ToolTip"))
		'
		'_OverlayTrayFileName_3
		'
		Me._OverlayTrayFileName_3.AcceptsReturn = True
		Me._OverlayTrayFileName_3.AccessibleDescription = Nothing
		Me._OverlayTrayFileName_3.AccessibleName = Nothing
		resources.ApplyResources(Me._OverlayTrayFileName_3, "_OverlayTrayFileName_3")
		Me._OverlayTrayFileName_3.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me._OverlayTrayFileName_3.BackgroundImage = Nothing
		Me._OverlayTrayFileName_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._OverlayTrayFileName_3.Font = Nothing
		Me._OverlayTrayFileName_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.OverlayTrayFileName.SetIndex(Me._OverlayTrayFileName_3, CType(3, Short))
		Me._OverlayTrayFileName_3.Name = "_OverlayTrayFileName_3"
		Me._OverlayTrayFileName_3.ReadOnly = True
		Me.ToolTip1.SetToolTip(Me._OverlayTrayFileName_3, resources.GetString("_OverlayTrayFileName_3.ToolTip"))
		'
		'_Label1_2
		'
		Me._Label1_2.AccessibleDescription = Nothing
		Me._Label1_2.AccessibleName = Nothing
		resources.ApplyResources(Me._Label1_2, "_Label1_2")
		Me._Label1_2.BackColor = System.Drawing.Color.Transparent
		Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_2.Font = Nothing
		Me._Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_2, CType(2, Short))
		Me._Label1_2.Name = "_Label1_2"
		Me.ToolTip1.SetToolTip(Me._Label1_2, resources.GetString("_Label1_2.ToolTip"))
		'
		'_Frame1_1
		'
		Me._Frame1_1.AccessibleDescription = Nothing
		Me._Frame1_1.AccessibleName = Nothing
		resources.ApplyResources(Me._Frame1_1, "_Frame1_1")
		Me._Frame1_1.BackColor = System.Drawing.Color.Transparent
		Me._Frame1_1.BackgroundImage = Nothing
		Me._Frame1_1.Controls.Add(Me._DropTrayFileName_2)
		Me._Frame1_1.Controls.Add(Me._PreviewFile_2)
		Me._Frame1_1.Controls.Add(Me._OverlayTrayFileName_2)
		Me._Frame1_1.Controls.Add(Me._SelectFile_2)
		Me._Frame1_1.Controls.Add(Me._Label1_1)
		Me._Frame1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Frame1_1.Font = Nothing
		Me._Frame1_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Frame1.SetIndex(Me._Frame1_1, CType(1, Short))
		Me._Frame1_1.Name = "_Frame1_1"
		Me.ToolTip1.SetToolTip(Me._Frame1_1, resources.GetString("_Frame1_1.ToolTip"))
		'
		'_OverlayTrayFileName_2
		'
		Me._OverlayTrayFileName_2.AcceptsReturn = True
		Me._OverlayTrayFileName_2.AccessibleDescription = Nothing
		Me._OverlayTrayFileName_2.AccessibleName = Nothing
		resources.ApplyResources(Me._OverlayTrayFileName_2, "_OverlayTrayFileName_2")
		Me._OverlayTrayFileName_2.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me._OverlayTrayFileName_2.BackgroundImage = Nothing
		Me._OverlayTrayFileName_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._OverlayTrayFileName_2.Font = Nothing
		Me._OverlayTrayFileName_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.OverlayTrayFileName.SetIndex(Me._OverlayTrayFileName_2, CType(2, Short))
		Me._OverlayTrayFileName_2.Name = "_OverlayTrayFileName_2"
		Me._OverlayTrayFileName_2.ReadOnly = True
		Me.ToolTip1.SetToolTip(Me._OverlayTrayFileName_2, resources.GetString("_OverlayTrayFileName_2.ToolTip"))
		'
		'_Label1_1
		'
		Me._Label1_1.AccessibleDescription = Nothing
		Me._Label1_1.AccessibleName = Nothing
		resources.ApplyResources(Me._Label1_1, "_Label1_1")
		Me._Label1_1.BackColor = System.Drawing.Color.Transparent
		Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_1.Font = Nothing
		Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_1, CType(1, Short))
		Me._Label1_1.Name = "_Label1_1"
		Me.ToolTip1.SetToolTip(Me._Label1_1, resources.GetString("_Label1_1.ToolTip"))
		'
		'_Frame1_0
		'
		Me._Frame1_0.AccessibleDescription = Nothing
		Me._Frame1_0.AccessibleName = Nothing
		resources.ApplyResources(Me._Frame1_0, "_Frame1_0")
		Me._Frame1_0.BackColor = System.Drawing.Color.Transparent
		Me._Frame1_0.BackgroundImage = Nothing
		Me._Frame1_0.Controls.Add(Me._DropTrayFileName_1)
		Me._Frame1_0.Controls.Add(Me._SelectFile_1)
		Me._Frame1_0.Controls.Add(Me._PreviewFile_1)
		Me._Frame1_0.Controls.Add(Me._OverlayTrayFileName_1)
		Me._Frame1_0.Controls.Add(Me._Label1_0)
		Me._Frame1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Frame1_0.Font = Nothing
		Me._Frame1_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Frame1.SetIndex(Me._Frame1_0, CType(0, Short))
		Me._Frame1_0.Name = "_Frame1_0"
		Me.ToolTip1.SetToolTip(Me._Frame1_0, resources.GetString("_Frame1_0.ToolTip"))
		'
		'_OverlayTrayFileName_1
		'
		Me._OverlayTrayFileName_1.AcceptsReturn = True
		Me._OverlayTrayFileName_1.AccessibleDescription = Nothing
		Me._OverlayTrayFileName_1.AccessibleName = Nothing
		resources.ApplyResources(Me._OverlayTrayFileName_1, "_OverlayTrayFileName_1")
		Me._OverlayTrayFileName_1.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me._OverlayTrayFileName_1.BackgroundImage = Nothing
		Me._OverlayTrayFileName_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._OverlayTrayFileName_1.Font = Nothing
		Me._OverlayTrayFileName_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.OverlayTrayFileName.SetIndex(Me._OverlayTrayFileName_1, CType(1, Short))
		Me._OverlayTrayFileName_1.Name = "_OverlayTrayFileName_1"
		Me._OverlayTrayFileName_1.ReadOnly = True
		Me.ToolTip1.SetToolTip(Me._OverlayTrayFileName_1, resources.GetString("_OverlayTrayFileName_1.ToolTip"))
		'
		'_Label1_0
		'
		Me._Label1_0.AccessibleDescription = Nothing
		Me._Label1_0.AccessibleName = Nothing
		resources.ApplyResources(Me._Label1_0, "_Label1_0")
		Me._Label1_0.BackColor = System.Drawing.Color.Transparent
		Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_0.Font = Nothing
		Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_0, CType(0, Short))
		Me._Label1_0.Name = "_Label1_0"
		Me.ToolTip1.SetToolTip(Me._Label1_0, resources.GetString("_Label1_0.ToolTip"))
		'
		'Label3
		'
		Me.Label3.AccessibleDescription = Nothing
		Me.Label3.AccessibleName = Nothing
		resources.ApplyResources(Me.Label3, "Label3")
		Me.Label3.BackColor = System.Drawing.Color.Transparent
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Name = "Label3"
		Me.ToolTip1.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
		'
		'Label2
		'
		Me.Label2.AccessibleDescription = Nothing
		Me.Label2.AccessibleName = Nothing
		resources.ApplyResources(Me.Label2, "Label2")
		Me.Label2.BackColor = System.Drawing.Color.Transparent
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Name = "Label2"
		Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
		'
		'ProfileTrays
		'
		Me.AccessibleDescription = Nothing
		Me.AccessibleName = Nothing
		resources.ApplyResources(Me, "$this")
		Me.BackColor = System.Drawing.Color.Transparent
		Me.BackgroundImage = Nothing
		Me.Controls.Add(Me._Frame1_4)
		Me.Controls.Add(Me._Frame1_2)
		Me.Controls.Add(Me._Frame1_1)
		Me.Controls.Add(Me._Frame1_0)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label2)
		Me.Font = Nothing
		Me.Name = "ProfileTrays"
		Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
		Me._Frame1_4.ResumeLayout(False)
		Me._Frame1_4.PerformLayout()
		Me._Frame1_2.ResumeLayout(False)
		Me._Frame1_2.PerformLayout()
		Me._Frame1_1.ResumeLayout(False)
		Me._Frame1_1.PerformLayout()
		Me._Frame1_0.ResumeLayout(False)
		Me._Frame1_0.PerformLayout()
		CType(Me.DropTrayFileName, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Frame1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.OverlayTrayFileName, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PreviewFile, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.SelectFile, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents DropTrayFileName As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Friend WithEvents Frame1 As Microsoft.VisualBasic.Compatibility.VB6.PanelArray
	Friend WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Friend WithEvents OverlayTrayFileName As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	Friend WithEvents PreviewFile As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Friend WithEvents SelectFile As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
#End Region
End Class
