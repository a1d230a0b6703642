<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProfileBasics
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
	Friend WithEvents _DirectoryName_1 As System.Windows.Forms.TextBox
    Friend WithEvents _SelectDirButton_1 As System.Windows.Forms.Button
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents Frame10 As System.Windows.Forms.Panel
    Friend WithEvents _DirectoryName_2 As System.Windows.Forms.TextBox
    Friend WithEvents _SelectDirButton_2 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Frame9 As System.Windows.Forms.Panel
    Friend WithEvents FaxCSID As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CSIDComment As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.Panel
    Friend WithEvents LicenseTextDummy As System.Windows.Forms.TextBox
    Friend WithEvents LicenseText As System.Windows.Forms.TextBox
    Friend WithEvents OleOK As System.Windows.Forms.CheckBox
    Friend WithEvents License As System.Windows.Forms.TextBox
    Friend WithEvents SelectFile As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Frame3 As System.Windows.Forms.Panel
    Friend WithEvents _SelectDirButton_0 As System.Windows.Forms.Button
    Friend WithEvents _DirectoryName_0 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
	Friend WithEvents Frame6 As System.Windows.Forms.Panel
    Friend WithEvents DirectoryName As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Friend WithEvents SelectDirButton As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProfileBasics))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._SelectDirButton_1 = New System.Windows.Forms.Button
        Me._SelectDirButton_2 = New System.Windows.Forms.Button
        Me.SelectFile = New System.Windows.Forms.Button
        Me._SelectDirButton_0 = New System.Windows.Forms.Button
        Me.Frame10 = New System.Windows.Forms.Panel
        Me._DirectoryName_1 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Frame9 = New System.Windows.Forms.Panel
        Me._DirectoryName_2 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Frame1 = New System.Windows.Forms.Panel
        Me.FaxCSID = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.CSIDComment = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Frame3 = New System.Windows.Forms.Panel
        Me.License = New System.Windows.Forms.TextBox
        Me.LicenseTextDummy = New System.Windows.Forms.TextBox
        Me.LicenseText = New System.Windows.Forms.TextBox
        Me.OleOK = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Frame6 = New System.Windows.Forms.Panel
        Me._DirectoryName_0 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.DirectoryName = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.SelectDirButton = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.Frame10.SuspendLayout()
        Me.Frame9.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame6.SuspendLayout()
        CType(Me.DirectoryName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SelectDirButton, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_SelectDirButton_1
        '
        resources.ApplyResources(Me._SelectDirButton_1, "_SelectDirButton_1")
        Me._SelectDirButton_1.BackColor = System.Drawing.SystemColors.Control
        Me._SelectDirButton_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._SelectDirButton_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SelectDirButton.SetIndex(Me._SelectDirButton_1, CType(1, Short))
        Me._SelectDirButton_1.Name = "_SelectDirButton_1"
        Me.ToolTip1.SetToolTip(Me._SelectDirButton_1, resources.GetString("_SelectDirButton_1.ToolTip"))
        Me._SelectDirButton_1.UseVisualStyleBackColor = True
        '
        '_SelectDirButton_2
        '
        resources.ApplyResources(Me._SelectDirButton_2, "_SelectDirButton_2")
        Me._SelectDirButton_2.BackColor = System.Drawing.SystemColors.Control
        Me._SelectDirButton_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._SelectDirButton_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SelectDirButton.SetIndex(Me._SelectDirButton_2, CType(2, Short))
        Me._SelectDirButton_2.Name = "_SelectDirButton_2"
        Me.ToolTip1.SetToolTip(Me._SelectDirButton_2, resources.GetString("_SelectDirButton_2.ToolTip"))
        Me._SelectDirButton_2.UseVisualStyleBackColor = True
        '
        'SelectFile
        '
        resources.ApplyResources(Me.SelectFile, "SelectFile")
        Me.SelectFile.BackColor = System.Drawing.SystemColors.Control
        Me.SelectFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.SelectFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SelectFile.Image = My.Resources.Resources.SelectFile_Vista_16
        Me.SelectFile.Name = "SelectFile"
        Me.ToolTip1.SetToolTip(Me.SelectFile, resources.GetString("SelectFile.ToolTip"))
        Me.SelectFile.UseVisualStyleBackColor = True
        '
        '_SelectDirButton_0
        '
        resources.ApplyResources(Me._SelectDirButton_0, "_SelectDirButton_0")
        Me._SelectDirButton_0.BackColor = System.Drawing.SystemColors.Control
        Me._SelectDirButton_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._SelectDirButton_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SelectDirButton.SetIndex(Me._SelectDirButton_0, CType(0, Short))
        Me._SelectDirButton_0.Name = "_SelectDirButton_0"
        Me.ToolTip1.SetToolTip(Me._SelectDirButton_0, resources.GetString("_SelectDirButton_0.ToolTip"))
        Me._SelectDirButton_0.UseVisualStyleBackColor = True
        '
        'Frame10
        '
        resources.ApplyResources(Me.Frame10, "Frame10")
        Me.Frame10.BackColor = System.Drawing.Color.Transparent
        Me.Frame10.Controls.Add(Me._DirectoryName_1)
        Me.Frame10.Controls.Add(Me._SelectDirButton_1)
        Me.Frame10.Controls.Add(Me.Label10)
        Me.Frame10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Frame10.Name = "Frame10"
        '
        '_DirectoryName_1
        '
        Me._DirectoryName_1.AcceptsReturn = True
        resources.ApplyResources(Me._DirectoryName_1, "_DirectoryName_1")
        Me._DirectoryName_1.BackColor = System.Drawing.SystemColors.Window
        Me._DirectoryName_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._DirectoryName_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DirectoryName.SetIndex(Me._DirectoryName_1, CType(1, Short))
        Me._DirectoryName_1.Name = "_DirectoryName_1"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Frame9
        '
        resources.ApplyResources(Me.Frame9, "Frame9")
        Me.Frame9.BackColor = System.Drawing.Color.Transparent
        Me.Frame9.Controls.Add(Me._DirectoryName_2)
        Me.Frame9.Controls.Add(Me._SelectDirButton_2)
        Me.Frame9.Controls.Add(Me.Label3)
        Me.Frame9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Frame9.Name = "Frame9"
        '
        '_DirectoryName_2
        '
        Me._DirectoryName_2.AcceptsReturn = True
        resources.ApplyResources(Me._DirectoryName_2, "_DirectoryName_2")
        Me._DirectoryName_2.BackColor = System.Drawing.SystemColors.Window
        Me._DirectoryName_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._DirectoryName_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DirectoryName.SetIndex(Me._DirectoryName_2, CType(2, Short))
        Me._DirectoryName_2.Name = "_DirectoryName_2"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Frame1
        '
        resources.ApplyResources(Me.Frame1, "Frame1")
        Me.Frame1.BackColor = System.Drawing.Color.Transparent
        Me.Frame1.Controls.Add(Me.FaxCSID)
        Me.Frame1.Controls.Add(Me.Label5)
        Me.Frame1.Controls.Add(Me.CSIDComment)
        Me.Frame1.Controls.Add(Me.Label7)
        Me.Frame1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Frame1.Name = "Frame1"
        '
        'FaxCSID
        '
        Me.FaxCSID.AcceptsReturn = True
        Me.FaxCSID.BackColor = System.Drawing.SystemColors.Window
        Me.FaxCSID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FaxCSID.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.FaxCSID, "FaxCSID")
        Me.FaxCSID.Name = "FaxCSID"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Name = "Label5"
        '
        'CSIDComment
        '
        resources.ApplyResources(Me.CSIDComment, "CSIDComment")
        Me.CSIDComment.BackColor = System.Drawing.Color.Transparent
        Me.CSIDComment.Cursor = System.Windows.Forms.Cursors.Default
        Me.CSIDComment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CSIDComment.Name = "CSIDComment"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Frame3
        '
        resources.ApplyResources(Me.Frame3, "Frame3")
        Me.Frame3.BackColor = System.Drawing.Color.Transparent
        Me.Frame3.Controls.Add(Me.SelectFile)
        Me.Frame3.Controls.Add(Me.License)
        Me.Frame3.Controls.Add(Me.LicenseTextDummy)
        Me.Frame3.Controls.Add(Me.LicenseText)
        Me.Frame3.Controls.Add(Me.OleOK)
        Me.Frame3.Controls.Add(Me.Label8)
        Me.Frame3.Controls.Add(Me.Label6)
        Me.Frame3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Frame3.Name = "Frame3"
        '
        'License
        '
        Me.License.AcceptsReturn = True
        resources.ApplyResources(Me.License, "License")
        Me.License.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.License.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.License.ForeColor = System.Drawing.SystemColors.WindowText
        Me.License.Name = "License"
        Me.License.ReadOnly = True
        '
        'LicenseTextDummy
        '
        Me.LicenseTextDummy.AcceptsReturn = True
        Me.LicenseTextDummy.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.LicenseTextDummy.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.LicenseTextDummy.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.LicenseTextDummy, "LicenseTextDummy")
        Me.LicenseTextDummy.Name = "LicenseTextDummy"
        Me.LicenseTextDummy.ReadOnly = True
        '
        'LicenseText
        '
        Me.LicenseText.AcceptsReturn = True
        Me.LicenseText.AllowDrop = True
        resources.ApplyResources(Me.LicenseText, "LicenseText")
        Me.LicenseText.BackColor = System.Drawing.SystemColors.Window
        Me.LicenseText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.LicenseText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LicenseText.Name = "LicenseText"
        '
        'OleOK
        '
        Me.OleOK.BackColor = System.Drawing.Color.Transparent
        Me.OleOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.OleOK.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.OleOK, "OleOK")
        Me.OleOK.Name = "OleOK"
        Me.OleOK.UseVisualStyleBackColor = False
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Name = "Label8"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Frame6
        '
        resources.ApplyResources(Me.Frame6, "Frame6")
        Me.Frame6.BackColor = System.Drawing.Color.Transparent
        Me.Frame6.Controls.Add(Me._SelectDirButton_0)
        Me.Frame6.Controls.Add(Me._DirectoryName_0)
        Me.Frame6.Controls.Add(Me.Label4)
        Me.Frame6.Controls.Add(Me.Label14)
        Me.Frame6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Frame6.Name = "Frame6"
        '
        '_DirectoryName_0
        '
        Me._DirectoryName_0.AcceptsReturn = True
        resources.ApplyResources(Me._DirectoryName_0, "_DirectoryName_0")
        Me._DirectoryName_0.BackColor = System.Drawing.SystemColors.Window
        Me._DirectoryName_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._DirectoryName_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DirectoryName.SetIndex(Me._DirectoryName_0, CType(0, Short))
        Me._DirectoryName_0.Name = "_DirectoryName_0"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Name = "Label4"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'ProfileBasics
        '
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.Frame10)
        Me.Controls.Add(Me.Frame9)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.Frame6)
        Me.Name = "ProfileBasics"
        resources.ApplyResources(Me, "$this")
        Me.Frame10.ResumeLayout(False)
        Me.Frame10.PerformLayout()
        Me.Frame9.ResumeLayout(False)
        Me.Frame9.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.Frame6.ResumeLayout(False)
        Me.Frame6.PerformLayout()
        CType(Me.DirectoryName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SelectDirButton, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region 
End Class
