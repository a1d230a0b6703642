<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ProfileFrontPage
#Region "Vom Windows Form-Designer generierter Code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
		InitializeComponent()
		UserControl_Initialize()
	End Sub
    'UserControl überschreibt den Löschvorgang zum Bereinigen der Komponentenliste.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents FrontPageFileName As System.Windows.Forms.ComboBox
    Friend WithEvents FrontPageDir As System.Windows.Forms.TextBox
    Friend WithEvents ButtonSelectDir As System.Windows.Forms.Button
    Friend WithEvents _Margin_2 As System.Windows.Forms.TextBox
    Friend WithEvents _Margin_0 As System.Windows.Forms.TextBox
    Friend WithEvents _Margin_3 As System.Windows.Forms.TextBox
    Friend WithEvents _Margin_1 As System.Windows.Forms.TextBox
    Friend WithEvents ButtonEdit As System.Windows.Forms.Button
    Friend WithEvents ButtonPreView As System.Windows.Forms.Button
    Friend WithEvents SenderEMail As System.Windows.Forms.TextBox
    Friend WithEvents SenderPhone As System.Windows.Forms.TextBox
    Friend WithEvents SenderFax As System.Windows.Forms.TextBox
    Friend WithEvents SenderCompany As System.Windows.Forms.TextBox
    Friend WithEvents SenderName As System.Windows.Forms.TextBox
    Friend WithEvents SenderDepartment As System.Windows.Forms.TextBox
    Friend WithEvents UseFrontPage As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Margin_Renamed As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    'NOTE: Die folgende Prozedur wird vom Windows Form-Designer benötigt
    'Kann mit dem Windows Form-Designer modifiziert werden.
    'Nicht mit dem Code-Editor bearbeiten.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProfileFrontPage))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButtonSelectDir = New System.Windows.Forms.Button
        Me.ButtonEdit = New System.Windows.Forms.Button
        Me.ButtonPreView = New System.Windows.Forms.Button
        Me.FrontPageFileName = New System.Windows.Forms.ComboBox
        Me.FrontPageDir = New System.Windows.Forms.TextBox
        Me._Margin_2 = New System.Windows.Forms.TextBox
        Me._Margin_0 = New System.Windows.Forms.TextBox
        Me._Margin_3 = New System.Windows.Forms.TextBox
        Me._Margin_1 = New System.Windows.Forms.TextBox
        Me.SenderEMail = New System.Windows.Forms.TextBox
        Me.SenderPhone = New System.Windows.Forms.TextBox
        Me.SenderFax = New System.Windows.Forms.TextBox
        Me.SenderCompany = New System.Windows.Forms.TextBox
        Me.SenderName = New System.Windows.Forms.TextBox
        Me.SenderDepartment = New System.Windows.Forms.TextBox
        Me.UseFrontPage = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.UseOverlay = New System.Windows.Forms.CheckBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.UseOverlayTrayNumber = New System.Windows.Forms.ComboBox
        Me.Margin_Renamed = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        CType(Me.Margin_Renamed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonSelectDir
        '
        resources.ApplyResources(Me.ButtonSelectDir, "ButtonSelectDir")
        Me.ButtonSelectDir.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonSelectDir.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonSelectDir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonSelectDir.Image = My.Resources.Resources.SelectFolder_Vista_16
        Me.ButtonSelectDir.Name = "ButtonSelectDir"
        Me.ToolTip1.SetToolTip(Me.ButtonSelectDir, resources.GetString("ButtonSelectDir.ToolTip"))
        Me.ButtonSelectDir.UseVisualStyleBackColor = True
        '
        'ButtonEdit
        '
        resources.ApplyResources(Me.ButtonEdit, "ButtonEdit")
        Me.ButtonEdit.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonEdit.Image = My.Resources.Resources.EditDoc_Vista_16
        Me.ButtonEdit.Name = "ButtonEdit"
        Me.ToolTip1.SetToolTip(Me.ButtonEdit, resources.GetString("ButtonEdit.ToolTip"))
        Me.ButtonEdit.UseVisualStyleBackColor = True
        '
        'ButtonPreView
        '
        resources.ApplyResources(Me.ButtonPreView, "ButtonPreView")
        Me.ButtonPreView.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonPreView.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonPreView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonPreView.Name = "ButtonPreView"
        Me.ToolTip1.SetToolTip(Me.ButtonPreView, resources.GetString("ButtonPreView.ToolTip"))
        Me.ButtonPreView.UseVisualStyleBackColor = True
        '
        'FrontPageFileName
        '
        resources.ApplyResources(Me.FrontPageFileName, "FrontPageFileName")
        Me.FrontPageFileName.BackColor = System.Drawing.SystemColors.Window
        Me.FrontPageFileName.Cursor = System.Windows.Forms.Cursors.Default
        Me.FrontPageFileName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FrontPageFileName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FrontPageFileName.Name = "FrontPageFileName"
        Me.FrontPageFileName.Sorted = True
        Me.ToolTip1.SetToolTip(Me.FrontPageFileName, resources.GetString("FrontPageFileName.ToolTip"))
        '
        'FrontPageDir
        '
        Me.FrontPageDir.AcceptsReturn = True
        resources.ApplyResources(Me.FrontPageDir, "FrontPageDir")
        Me.FrontPageDir.BackColor = System.Drawing.SystemColors.Window
        Me.FrontPageDir.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FrontPageDir.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FrontPageDir.Name = "FrontPageDir"
        Me.ToolTip1.SetToolTip(Me.FrontPageDir, resources.GetString("FrontPageDir.ToolTip"))
        '
        '_Margin_2
        '
        Me._Margin_2.AcceptsReturn = True
        resources.ApplyResources(Me._Margin_2, "_Margin_2")
        Me._Margin_2.BackColor = System.Drawing.SystemColors.Window
        Me._Margin_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Margin_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Margin_Renamed.SetIndex(Me._Margin_2, CType(2, Short))
        Me._Margin_2.Name = "_Margin_2"
        Me.ToolTip1.SetToolTip(Me._Margin_2, resources.GetString("_Margin_2.ToolTip"))
        '
        '_Margin_0
        '
        Me._Margin_0.AcceptsReturn = True
        resources.ApplyResources(Me._Margin_0, "_Margin_0")
        Me._Margin_0.BackColor = System.Drawing.SystemColors.Window
        Me._Margin_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Margin_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Margin_Renamed.SetIndex(Me._Margin_0, CType(0, Short))
        Me._Margin_0.Name = "_Margin_0"
        Me.ToolTip1.SetToolTip(Me._Margin_0, resources.GetString("_Margin_0.ToolTip"))
        '
        '_Margin_3
        '
        Me._Margin_3.AcceptsReturn = True
        resources.ApplyResources(Me._Margin_3, "_Margin_3")
        Me._Margin_3.BackColor = System.Drawing.SystemColors.Window
        Me._Margin_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Margin_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Margin_Renamed.SetIndex(Me._Margin_3, CType(3, Short))
        Me._Margin_3.Name = "_Margin_3"
        Me.ToolTip1.SetToolTip(Me._Margin_3, resources.GetString("_Margin_3.ToolTip"))
        '
        '_Margin_1
        '
        Me._Margin_1.AcceptsReturn = True
        resources.ApplyResources(Me._Margin_1, "_Margin_1")
        Me._Margin_1.BackColor = System.Drawing.SystemColors.Window
        Me._Margin_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Margin_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Margin_Renamed.SetIndex(Me._Margin_1, CType(1, Short))
        Me._Margin_1.Name = "_Margin_1"
        Me.ToolTip1.SetToolTip(Me._Margin_1, resources.GetString("_Margin_1.ToolTip"))
        '
        'SenderEMail
        '
        Me.SenderEMail.AcceptsReturn = True
        resources.ApplyResources(Me.SenderEMail, "SenderEMail")
        Me.SenderEMail.BackColor = System.Drawing.SystemColors.Window
        Me.SenderEMail.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SenderEMail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SenderEMail.Name = "SenderEMail"
        Me.ToolTip1.SetToolTip(Me.SenderEMail, resources.GetString("SenderEMail.ToolTip"))
        '
        'SenderPhone
        '
        Me.SenderPhone.AcceptsReturn = True
        resources.ApplyResources(Me.SenderPhone, "SenderPhone")
        Me.SenderPhone.BackColor = System.Drawing.SystemColors.Window
        Me.SenderPhone.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SenderPhone.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SenderPhone.Name = "SenderPhone"
        Me.ToolTip1.SetToolTip(Me.SenderPhone, resources.GetString("SenderPhone.ToolTip"))
        '
        'SenderFax
        '
        Me.SenderFax.AcceptsReturn = True
        resources.ApplyResources(Me.SenderFax, "SenderFax")
        Me.SenderFax.BackColor = System.Drawing.SystemColors.Window
        Me.SenderFax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SenderFax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SenderFax.Name = "SenderFax"
        Me.ToolTip1.SetToolTip(Me.SenderFax, resources.GetString("SenderFax.ToolTip"))
        '
        'SenderCompany
        '
        Me.SenderCompany.AcceptsReturn = True
        resources.ApplyResources(Me.SenderCompany, "SenderCompany")
        Me.SenderCompany.BackColor = System.Drawing.SystemColors.Window
        Me.SenderCompany.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SenderCompany.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SenderCompany.Name = "SenderCompany"
        Me.ToolTip1.SetToolTip(Me.SenderCompany, resources.GetString("SenderCompany.ToolTip"))
        '
        'SenderName
        '
        Me.SenderName.AcceptsReturn = True
        resources.ApplyResources(Me.SenderName, "SenderName")
        Me.SenderName.BackColor = System.Drawing.SystemColors.Window
        Me.SenderName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SenderName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SenderName.Name = "SenderName"
        Me.ToolTip1.SetToolTip(Me.SenderName, resources.GetString("SenderName.ToolTip"))
        '
        'SenderDepartment
        '
        Me.SenderDepartment.AcceptsReturn = True
        resources.ApplyResources(Me.SenderDepartment, "SenderDepartment")
        Me.SenderDepartment.BackColor = System.Drawing.SystemColors.Window
        Me.SenderDepartment.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SenderDepartment.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SenderDepartment.Name = "SenderDepartment"
        Me.ToolTip1.SetToolTip(Me.SenderDepartment, resources.GetString("SenderDepartment.ToolTip"))
        '
        'UseFrontPage
        '
        resources.ApplyResources(Me.UseFrontPage, "UseFrontPage")
        Me.UseFrontPage.BackColor = System.Drawing.Color.Transparent
        Me.UseFrontPage.Cursor = System.Windows.Forms.Cursors.Default
        Me.UseFrontPage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UseFrontPage.Name = "UseFrontPage"
        Me.ToolTip1.SetToolTip(Me.UseFrontPage, resources.GetString("UseFrontPage.ToolTip"))
        Me.UseFrontPage.UseVisualStyleBackColor = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Name = "Label5"
        Me.ToolTip1.SetToolTip(Me.Label5, resources.GetString("Label5.ToolTip"))
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Name = "Label17"
        Me.ToolTip1.SetToolTip(Me.Label17, resources.GetString("Label17.ToolTip"))
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Name = "Label14"
        Me.ToolTip1.SetToolTip(Me.Label14, resources.GetString("Label14.ToolTip"))
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Name = "Label13"
        Me.ToolTip1.SetToolTip(Me.Label13, resources.GetString("Label13.ToolTip"))
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Name = "Label12"
        Me.ToolTip1.SetToolTip(Me.Label12, resources.GetString("Label12.ToolTip"))
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Name = "Label11"
        Me.ToolTip1.SetToolTip(Me.Label11, resources.GetString("Label11.ToolTip"))
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Name = "Label10"
        Me.ToolTip1.SetToolTip(Me.Label10, resources.GetString("Label10.ToolTip"))
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Name = "Label9"
        Me.ToolTip1.SetToolTip(Me.Label9, resources.GetString("Label9.ToolTip"))
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Name = "Label8"
        Me.ToolTip1.SetToolTip(Me.Label8, resources.GetString("Label8.ToolTip"))
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Name = "Label6"
        Me.ToolTip1.SetToolTip(Me.Label6, resources.GetString("Label6.ToolTip"))
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Name = "Label4"
        Me.ToolTip1.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Name = "Label3"
        Me.ToolTip1.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Name = "Label7"
        Me.ToolTip1.SetToolTip(Me.Label7, resources.GetString("Label7.ToolTip"))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        Me.ToolTip1.SetToolTip(Me.Label15, resources.GetString("Label15.ToolTip"))
        '
        'UseOverlay
        '
        resources.ApplyResources(Me.UseOverlay, "UseOverlay")
        Me.UseOverlay.Name = "UseOverlay"
        Me.ToolTip1.SetToolTip(Me.UseOverlay, resources.GetString("UseOverlay.ToolTip"))
        Me.UseOverlay.UseVisualStyleBackColor = False
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        Me.ToolTip1.SetToolTip(Me.Label16, resources.GetString("Label16.ToolTip"))
        '
        'UseOverlayTrayNumber
        '
        resources.ApplyResources(Me.UseOverlayTrayNumber, "UseOverlayTrayNumber")
        Me.UseOverlayTrayNumber.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.UseOverlayTrayNumber.FormattingEnabled = True
        Me.UseOverlayTrayNumber.Name = "UseOverlayTrayNumber"
        Me.ToolTip1.SetToolTip(Me.UseOverlayTrayNumber, resources.GetString("UseOverlayTrayNumber.ToolTip"))
        '
        'ProfileFrontPage
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.UseOverlayTrayNumber)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.UseOverlay)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.FrontPageFileName)
        Me.Controls.Add(Me.FrontPageDir)
        Me.Controls.Add(Me.ButtonSelectDir)
        Me.Controls.Add(Me._Margin_2)
        Me.Controls.Add(Me._Margin_0)
        Me.Controls.Add(Me._Margin_3)
        Me.Controls.Add(Me._Margin_1)
        Me.Controls.Add(Me.ButtonEdit)
        Me.Controls.Add(Me.ButtonPreView)
        Me.Controls.Add(Me.SenderEMail)
        Me.Controls.Add(Me.SenderPhone)
        Me.Controls.Add(Me.SenderFax)
        Me.Controls.Add(Me.SenderCompany)
        Me.Controls.Add(Me.SenderName)
        Me.Controls.Add(Me.SenderDepartment)
        Me.Controls.Add(Me.UseFrontPage)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label1)
        Me.Name = "ProfileFrontPage"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        CType(Me.Margin_Renamed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents UseOverlay As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents UseOverlayTrayNumber As System.Windows.Forms.ComboBox
#End Region
End Class
