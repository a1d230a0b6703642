<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProfileBlackList
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Friend WithEvents SaveAs As System.Windows.Forms.Button
    Friend WithEvents InsertRow As System.Windows.Forms.Button
    Friend WithEvents SelectBlacklistFile As System.Windows.Forms.Button
    Friend WithEvents PersonalBlackListFileName As System.Windows.Forms.TextBox
    Friend WithEvents DropRow As System.Windows.Forms.Button
    Friend WithEvents SearchRow As System.Windows.Forms.Button
    Friend WithEvents ImportFromFile As System.Windows.Forms.Button
    Friend WithEvents BlackList As FenreNo.CallNumberList
    Friend WithEvents UsePersonalBlackList As System.Windows.Forms.CheckBox
    Friend WithEvents FocusForBlackList As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProfileBlackList))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SaveAs = New System.Windows.Forms.Button
        Me.InsertRow = New System.Windows.Forms.Button
        Me.SelectBlacklistFile = New System.Windows.Forms.Button
        Me.DropRow = New System.Windows.Forms.Button
        Me.SearchRow = New System.Windows.Forms.Button
        Me.ImportFromFile = New System.Windows.Forms.Button
        Me.PersonalBlackListFileName = New System.Windows.Forms.TextBox
        Me.UsePersonalBlackList = New System.Windows.Forms.CheckBox
        Me.FocusForBlackList = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.BlackList = New FenreNo.CallNumberList
        Me.SuspendLayout()
        '
        'SaveAs
        '
        Me.SaveAs.AccessibleDescription = Nothing
        Me.SaveAs.AccessibleName = Nothing
        resources.ApplyResources(Me.SaveAs, "SaveAs")
        Me.SaveAs.BackColor = System.Drawing.SystemColors.Control
        Me.SaveAs.BackgroundImage = Nothing
        Me.SaveAs.Cursor = System.Windows.Forms.Cursors.Default
        Me.SaveAs.Font = Nothing
        Me.SaveAs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SaveAs.Image = My.Resources.Resources.Export_Vista_16
        Me.SaveAs.Name = "SaveAs"
        Me.ToolTip1.SetToolTip(Me.SaveAs, resources.GetString("SaveAs.ToolTip"))
        Me.SaveAs.UseVisualStyleBackColor = True
        '
        'InsertRow
        '
        Me.InsertRow.AccessibleDescription = Nothing
        Me.InsertRow.AccessibleName = Nothing
        resources.ApplyResources(Me.InsertRow, "InsertRow")
        Me.InsertRow.BackColor = System.Drawing.SystemColors.Control
        Me.InsertRow.BackgroundImage = Nothing
        Me.InsertRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.InsertRow.Font = Nothing
        Me.InsertRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.InsertRow.Image = My.Resources.Resources.InsertRow_XP_16
        Me.InsertRow.Name = "InsertRow"
        Me.ToolTip1.SetToolTip(Me.InsertRow, resources.GetString("InsertRow.ToolTip"))
        Me.InsertRow.UseVisualStyleBackColor = True
        '
        'SelectBlacklistFile
        '
        Me.SelectBlacklistFile.AccessibleDescription = Nothing
        Me.SelectBlacklistFile.AccessibleName = Nothing
        resources.ApplyResources(Me.SelectBlacklistFile, "SelectBlacklistFile")
        Me.SelectBlacklistFile.BackColor = System.Drawing.SystemColors.Control
        Me.SelectBlacklistFile.BackgroundImage = Nothing
        Me.SelectBlacklistFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.SelectBlacklistFile.Font = Nothing
        Me.SelectBlacklistFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SelectBlacklistFile.Image = My.Resources.Resources.SelectFile_Vista_16
        Me.SelectBlacklistFile.Name = "SelectBlacklistFile"
        Me.ToolTip1.SetToolTip(Me.SelectBlacklistFile, resources.GetString("SelectBlacklistFile.ToolTip"))
        Me.SelectBlacklistFile.UseVisualStyleBackColor = True
        '
        'DropRow
        '
        Me.DropRow.AccessibleDescription = Nothing
        Me.DropRow.AccessibleName = Nothing
        resources.ApplyResources(Me.DropRow, "DropRow")
        Me.DropRow.BackColor = System.Drawing.SystemColors.Control
        Me.DropRow.BackgroundImage = Nothing
        Me.DropRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.DropRow.Font = Nothing
        Me.DropRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DropRow.Image = My.Resources.Resources.Delete_Vista_16
        Me.DropRow.Name = "DropRow"
        Me.ToolTip1.SetToolTip(Me.DropRow, resources.GetString("DropRow.ToolTip"))
        Me.DropRow.UseVisualStyleBackColor = True
        '
        'SearchRow
        '
        Me.SearchRow.AccessibleDescription = Nothing
        Me.SearchRow.AccessibleName = Nothing
        resources.ApplyResources(Me.SearchRow, "SearchRow")
        Me.SearchRow.BackColor = System.Drawing.SystemColors.Control
        Me.SearchRow.BackgroundImage = Nothing
        Me.SearchRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.SearchRow.Font = Nothing
        Me.SearchRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SearchRow.Image = My.Resources.Resources.Search_Vista_161
        Me.SearchRow.Name = "SearchRow"
        Me.ToolTip1.SetToolTip(Me.SearchRow, resources.GetString("SearchRow.ToolTip"))
        Me.SearchRow.UseVisualStyleBackColor = True
        '
        'ImportFromFile
        '
        Me.ImportFromFile.AccessibleDescription = Nothing
        Me.ImportFromFile.AccessibleName = Nothing
        resources.ApplyResources(Me.ImportFromFile, "ImportFromFile")
        Me.ImportFromFile.BackColor = System.Drawing.SystemColors.Control
        Me.ImportFromFile.BackgroundImage = Nothing
        Me.ImportFromFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.ImportFromFile.Font = Nothing
        Me.ImportFromFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ImportFromFile.Image = My.Resources.Resources.ImportFile_Vista_16
        Me.ImportFromFile.Name = "ImportFromFile"
        Me.ToolTip1.SetToolTip(Me.ImportFromFile, resources.GetString("ImportFromFile.ToolTip"))
        Me.ImportFromFile.UseVisualStyleBackColor = True
        '
        'PersonalBlackListFileName
        '
        Me.PersonalBlackListFileName.AcceptsReturn = True
        Me.PersonalBlackListFileName.AccessibleDescription = Nothing
        Me.PersonalBlackListFileName.AccessibleName = Nothing
        resources.ApplyResources(Me.PersonalBlackListFileName, "PersonalBlackListFileName")
        Me.PersonalBlackListFileName.BackColor = System.Drawing.SystemColors.Window
        Me.PersonalBlackListFileName.BackgroundImage = Nothing
        Me.PersonalBlackListFileName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PersonalBlackListFileName.Font = Nothing
        Me.PersonalBlackListFileName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PersonalBlackListFileName.Name = "PersonalBlackListFileName"
        Me.ToolTip1.SetToolTip(Me.PersonalBlackListFileName, resources.GetString("PersonalBlackListFileName.ToolTip"))
        '
        'UsePersonalBlackList
        '
        Me.UsePersonalBlackList.AccessibleDescription = Nothing
        Me.UsePersonalBlackList.AccessibleName = Nothing
        resources.ApplyResources(Me.UsePersonalBlackList, "UsePersonalBlackList")
        Me.UsePersonalBlackList.BackColor = System.Drawing.Color.Transparent
        Me.UsePersonalBlackList.BackgroundImage = Nothing
        Me.UsePersonalBlackList.Cursor = System.Windows.Forms.Cursors.Default
        Me.UsePersonalBlackList.Font = Nothing
        Me.UsePersonalBlackList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UsePersonalBlackList.Name = "UsePersonalBlackList"
        Me.ToolTip1.SetToolTip(Me.UsePersonalBlackList, resources.GetString("UsePersonalBlackList.ToolTip"))
        Me.UsePersonalBlackList.UseVisualStyleBackColor = False
        '
        'FocusForBlackList
        '
        Me.FocusForBlackList.AcceptsReturn = True
        Me.FocusForBlackList.AccessibleDescription = Nothing
        Me.FocusForBlackList.AccessibleName = Nothing
        resources.ApplyResources(Me.FocusForBlackList, "FocusForBlackList")
        Me.FocusForBlackList.BackColor = System.Drawing.SystemColors.Window
        Me.FocusForBlackList.BackgroundImage = Nothing
        Me.FocusForBlackList.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FocusForBlackList.Font = Nothing
        Me.FocusForBlackList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FocusForBlackList.Name = "FocusForBlackList"
        Me.ToolTip1.SetToolTip(Me.FocusForBlackList, resources.GetString("FocusForBlackList.ToolTip"))
        '
        'Label17
        '
        Me.Label17.AccessibleDescription = Nothing
        Me.Label17.AccessibleName = Nothing
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Name = "Label17"
        Me.ToolTip1.SetToolTip(Me.Label17, resources.GetString("Label17.ToolTip"))
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = Nothing
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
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
        'BlackList
        '
        Me.BlackList.AccessibleDescription = Nothing
        Me.BlackList.AccessibleName = Nothing
        resources.ApplyResources(Me.BlackList, "BlackList")
        Me.BlackList.BackgroundImage = Nothing
        Me.BlackList.Font = Nothing
        Me.BlackList.Name = "BlackList"
        Me.ToolTip1.SetToolTip(Me.BlackList, resources.GetString("BlackList.ToolTip"))
        '
        'ProfileBlackList
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.UsePersonalBlackList)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.SaveAs)
        Me.Controls.Add(Me.InsertRow)
        Me.Controls.Add(Me.SelectBlacklistFile)
        Me.Controls.Add(Me.PersonalBlackListFileName)
        Me.Controls.Add(Me.DropRow)
        Me.Controls.Add(Me.SearchRow)
        Me.Controls.Add(Me.ImportFromFile)
        Me.Controls.Add(Me.BlackList)
        Me.Controls.Add(Me.FocusForBlackList)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label1)
        Me.Font = Nothing
        Me.Name = "ProfileBlackList"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
