<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SendFaxFormDistriFile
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
	Friend WithEvents AddAll As System.Windows.Forms.Button
	Friend WithEvents AddOne As System.Windows.Forms.Button
	Friend WithEvents LoadedDistributionFileName As System.Windows.Forms.TextBox
	Friend WithEvents SelectFile As System.Windows.Forms.Button
	Friend WithEvents _FileList_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
	Friend WithEvents _FileList_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
	Friend WithEvents FileList As System.Windows.Forms.ListView
	Friend WithEvents _FileListShaddow_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
	Friend WithEvents _FileListShaddow_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
	Friend WithEvents FileListShaddow As System.Windows.Forms.ListView
	Friend WithEvents FileListInfo As System.Windows.Forms.Label
	Friend WithEvents FileListLabel As System.Windows.Forms.Label
	Friend WithEvents Menu_PopUp_FileList As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents MainMenu1 As MenuStrip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SendFaxFormDistriFile))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.but_ConfODBC = New System.Windows.Forms.Button()
        Me.AddAll = New System.Windows.Forms.Button()
        Me.AddOne = New System.Windows.Forms.Button()
        Me.SelectFile = New System.Windows.Forms.Button()
        Me.LoadedDistributionFileName = New System.Windows.Forms.TextBox()
        Me.FileList = New System.Windows.Forms.ListView()
        Me._FileList_ColumnHeader_1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me._FileList_ColumnHeader_2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.FileListShaddow = New System.Windows.Forms.ListView()
        Me._FileListShaddow_ColumnHeader_1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me._FileListShaddow_ColumnHeader_2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.FileListInfo = New System.Windows.Forms.Label()
        Me.FileListLabel = New System.Windows.Forms.Label()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.Menu_PopUp_FileList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Menu_PopUp_AddMarkedRecipients = New System.Windows.Forms.ToolStripMenuItem()
        Me.l_Folders = New System.Windows.Forms.Label()
        Me.cmb_Ordner = New System.Windows.Forms.ComboBox()
        Me.OpenTree = New System.Windows.Forms.Button()
        Me.Menu_PopUp_FileList.SuspendLayout()
        Me.SuspendLayout()
        '
        'but_ConfODBC
        '
        Me.but_ConfODBC.BackColor = System.Drawing.SystemColors.Control
        Me.but_ConfODBC.Cursor = System.Windows.Forms.Cursors.Default
        Me.but_ConfODBC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.but_ConfODBC.Image = My.Resources.Resources.Configure_Vista_16
        resources.ApplyResources(Me.but_ConfODBC, "but_ConfODBC")
        Me.but_ConfODBC.Name = "but_ConfODBC"
        Me.ToolTip1.SetToolTip(Me.but_ConfODBC, resources.GetString("but_ConfODBC.ToolTip"))
        Me.but_ConfODBC.UseVisualStyleBackColor = True
        '
        'AddAll
        '
        Me.AddAll.BackColor = System.Drawing.SystemColors.Control
        Me.AddAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.AddAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AddAll.Image = My.Resources.Resources.AddAddXP
        resources.ApplyResources(Me.AddAll, "AddAll")
        Me.AddAll.Name = "AddAll"
        Me.ToolTip1.SetToolTip(Me.AddAll, resources.GetString("AddAll.ToolTip"))
        Me.AddAll.UseVisualStyleBackColor = True
        '
        'AddOne
        '
        Me.AddOne.BackColor = System.Drawing.SystemColors.Control
        Me.AddOne.Cursor = System.Windows.Forms.Cursors.Default
        Me.AddOne.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AddOne.Image = My.Resources.Resources.AddXP
        resources.ApplyResources(Me.AddOne, "AddOne")
        Me.AddOne.Name = "AddOne"
        Me.ToolTip1.SetToolTip(Me.AddOne, resources.GetString("AddOne.ToolTip"))
        Me.AddOne.UseVisualStyleBackColor = True
        '
        'SelectFile
        '
        Me.SelectFile.BackColor = System.Drawing.SystemColors.Control
        Me.SelectFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.SelectFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SelectFile.Image = My.Resources.Resources.SelectFile_Vista_16
        resources.ApplyResources(Me.SelectFile, "SelectFile")
        Me.SelectFile.Name = "SelectFile"
        Me.ToolTip1.SetToolTip(Me.SelectFile, resources.GetString("SelectFile.ToolTip"))
        Me.SelectFile.UseVisualStyleBackColor = True
        '
        'LoadedDistributionFileName
        '
        Me.LoadedDistributionFileName.AcceptsReturn = True
        Me.LoadedDistributionFileName.BackColor = System.Drawing.SystemColors.Window
        Me.LoadedDistributionFileName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.LoadedDistributionFileName.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.LoadedDistributionFileName, "LoadedDistributionFileName")
        Me.LoadedDistributionFileName.Name = "LoadedDistributionFileName"
        '
        'FileList
        '
        Me.FileList.BackColor = System.Drawing.SystemColors.Window
        Me.FileList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._FileList_ColumnHeader_1, Me._FileList_ColumnHeader_2})
        Me.FileList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FileList.FullRowSelect = True
        Me.FileList.HideSelection = False
        resources.ApplyResources(Me.FileList, "FileList")
        Me.FileList.Name = "FileList"
        Me.FileList.ShowItemToolTips = True
        Me.FileList.UseCompatibleStateImageBehavior = False
        Me.FileList.View = System.Windows.Forms.View.Details
        '
        '_FileList_ColumnHeader_1
        '
        resources.ApplyResources(Me._FileList_ColumnHeader_1, "_FileList_ColumnHeader_1")
        '
        '_FileList_ColumnHeader_2
        '
        resources.ApplyResources(Me._FileList_ColumnHeader_2, "_FileList_ColumnHeader_2")
        '
        'FileListShaddow
        '
        Me.FileListShaddow.BackColor = System.Drawing.SystemColors.Window
        Me.FileListShaddow.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._FileListShaddow_ColumnHeader_1, Me._FileListShaddow_ColumnHeader_2})
        Me.FileListShaddow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FileListShaddow.FullRowSelect = True
        Me.FileListShaddow.HideSelection = False
        resources.ApplyResources(Me.FileListShaddow, "FileListShaddow")
        Me.FileListShaddow.Name = "FileListShaddow"
        Me.FileListShaddow.UseCompatibleStateImageBehavior = False
        Me.FileListShaddow.View = System.Windows.Forms.View.Details
        '
        '_FileListShaddow_ColumnHeader_1
        '
        resources.ApplyResources(Me._FileListShaddow_ColumnHeader_1, "_FileListShaddow_ColumnHeader_1")
        '
        '_FileListShaddow_ColumnHeader_2
        '
        resources.ApplyResources(Me._FileListShaddow_ColumnHeader_2, "_FileListShaddow_ColumnHeader_2")
        '
        'FileListInfo
        '
        Me.FileListInfo.BackColor = System.Drawing.Color.Transparent
        Me.FileListInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.FileListInfo.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.FileListInfo, "FileListInfo")
        Me.FileListInfo.Name = "FileListInfo"
        '
        'FileListLabel
        '
        Me.FileListLabel.BackColor = System.Drawing.Color.Transparent
        Me.FileListLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.FileListLabel.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.FileListLabel, "FileListLabel")
        Me.FileListLabel.Name = "FileListLabel"
        '
        'MainMenu1
        '
        resources.ApplyResources(Me.MainMenu1, "MainMenu1")
        Me.MainMenu1.Name = "MainMenu1"
        '
        'Menu_PopUp_FileList
        '
        Me.Menu_PopUp_FileList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_PopUp_AddMarkedRecipients})
        Me.Menu_PopUp_FileList.Name = "Menu_PopUp_FileList"
        resources.ApplyResources(Me.Menu_PopUp_FileList, "Menu_PopUp_FileList")
        '
        'Menu_PopUp_AddMarkedRecipients
        '
        Me.Menu_PopUp_AddMarkedRecipients.Image = My.Resources.Resources.AddXP
        Me.Menu_PopUp_AddMarkedRecipients.Name = "Menu_PopUp_AddMarkedRecipients"
        resources.ApplyResources(Me.Menu_PopUp_AddMarkedRecipients, "Menu_PopUp_AddMarkedRecipients")
        '
        'l_Folders
        '
        resources.ApplyResources(Me.l_Folders, "l_Folders")
        Me.l_Folders.Name = "l_Folders"
        '
        'cmb_Ordner
        '
        resources.ApplyResources(Me.cmb_Ordner, "cmb_Ordner")
        Me.cmb_Ordner.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Ordner.FormattingEnabled = True
        Me.cmb_Ordner.Name = "cmb_Ordner"
        Me.cmb_Ordner.Sorted = True
        '
        'OpenTree
        '
        Me.OpenTree.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.OpenTree, "OpenTree")
        Me.OpenTree.Image = My.Resources.Resources.OpenFolder_Vista_16
        Me.OpenTree.Name = "OpenTree"
        Me.OpenTree.UseVisualStyleBackColor = True
        '
        'SendFaxFormDistriFile
        '
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.cmb_Ordner)
        Me.Controls.Add(Me.l_Folders)
        Me.Controls.Add(Me.FileList)
        Me.Controls.Add(Me.AddAll)
        Me.Controls.Add(Me.but_ConfODBC)
        Me.Controls.Add(Me.LoadedDistributionFileName)
        Me.Controls.Add(Me.AddOne)
        Me.Controls.Add(Me.SelectFile)
        Me.Controls.Add(Me.FileListShaddow)
        Me.Controls.Add(Me.FileListInfo)
        Me.Controls.Add(Me.FileListLabel)
        Me.Controls.Add(Me.OpenTree)
        Me.Name = "SendFaxFormDistriFile"
        resources.ApplyResources(Me, "$this")
        Me.Menu_PopUp_FileList.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Friend WithEvents Menu_PopUp_AddMarkedRecipients As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents but_ConfODBC As System.Windows.Forms.Button
    Friend WithEvents l_Folders As System.Windows.Forms.Label
    Friend WithEvents cmb_Ordner As System.Windows.Forms.ComboBox
    Friend WithEvents OpenTree As System.Windows.Forms.Button
#End Region
End Class
