<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class SendWithFrontPage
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
	Friend WithEvents FrontPageFileName As System.Windows.Forms.ComboBox
	Friend WithEvents FrontPageMessage As System.Windows.Forms.TextBox
	Friend WithEvents FrontPageSubject As System.Windows.Forms.TextBox
	Friend WithEvents OverlayFileName As System.Windows.Forms.ComboBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents ReceiverFax As System.Windows.Forms.ComboBox
	Friend WithEvents ReceiverPhone As System.Windows.Forms.TextBox
	Friend WithEvents ReceiverDepartment As System.Windows.Forms.TextBox
	Friend WithEvents ReceiverCompany As System.Windows.Forms.TextBox
	Friend WithEvents ReceiverName As System.Windows.Forms.TextBox
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents PhoneLabel As System.Windows.Forms.Label
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents ReceiverFrame As System.Windows.Forms.GroupBox

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer. 
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SendWithFrontPage))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.FronPageFrame = New System.Windows.Forms.GroupBox()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.UseOverlay = New System.Windows.Forms.CheckBox()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.UseOverlayTrayNumber = New System.Windows.Forms.ComboBox()
		Me.FrontPageFileName = New System.Windows.Forms.ComboBox()
		Me.FrontPageMessage = New System.Windows.Forms.TextBox()
		Me.FrontPageSubject = New System.Windows.Forms.TextBox()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.ReceiverFrame = New System.Windows.Forms.GroupBox()
		Me.ReceiverFax = New System.Windows.Forms.ComboBox()
		Me.ReceiverPhone = New System.Windows.Forms.TextBox()
		Me.ReceiverDepartment = New System.Windows.Forms.TextBox()
		Me.ReceiverCompany = New System.Windows.Forms.TextBox()
		Me.ReceiverName = New System.Windows.Forms.TextBox()
		Me.Label11 = New System.Windows.Forms.Label()
		Me.PhoneLabel = New System.Windows.Forms.Label()
		Me.Label8 = New System.Windows.Forms.Label()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.FronPageFrame.SuspendLayout()
		Me.ReceiverFrame.SuspendLayout()
		Me.SuspendLayout()
		'
		'FronPageFrame
		'
		resources.ApplyResources(Me.FronPageFrame, "FronPageFrame")
		Me.FronPageFrame.BackColor = System.Drawing.Color.Transparent
		Me.FronPageFrame.Controls.Add(Me.Label7)
		Me.FronPageFrame.Controls.Add(Me.UseOverlay)
		Me.FronPageFrame.Controls.Add(Me.Label6)
		Me.FronPageFrame.Controls.Add(Me.UseOverlayTrayNumber)
		Me.FronPageFrame.Controls.Add(Me.FrontPageFileName)
		Me.FronPageFrame.Controls.Add(Me.FrontPageMessage)
		Me.FronPageFrame.Controls.Add(Me.FrontPageSubject)
		Me.FronPageFrame.Controls.Add(Me.Label4)
		Me.FronPageFrame.Controls.Add(Me.Label3)
		Me.FronPageFrame.Controls.Add(Me.Label2)
		Me.FronPageFrame.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FronPageFrame.Name = "FronPageFrame"
		Me.FronPageFrame.TabStop = False
		Me.ToolTip1.SetToolTip(Me.FronPageFrame, resources.GetString("FronPageFrame.ToolTip"))
		'
		'Label7
		'
		resources.ApplyResources(Me.Label7, "Label7")
		Me.Label7.Name = "Label7"
		Me.ToolTip1.SetToolTip(Me.Label7, resources.GetString("Label7.ToolTip"))
		'
		'UseOverlay
		'
		resources.ApplyResources(Me.UseOverlay, "UseOverlay")
		Me.UseOverlay.Name = "UseOverlay"
		Me.ToolTip1.SetToolTip(Me.UseOverlay, resources.GetString("UseOverlay.ToolTip"))
		Me.UseOverlay.UseVisualStyleBackColor = True
		'
		'Label6
		'
		resources.ApplyResources(Me.Label6, "Label6")
		Me.Label6.Name = "Label6"
		Me.ToolTip1.SetToolTip(Me.Label6, resources.GetString("Label6.ToolTip"))
		'
		'UseOverlayTrayNumber
		'
		resources.ApplyResources(Me.UseOverlayTrayNumber, "UseOverlayTrayNumber")
		Me.UseOverlayTrayNumber.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.UseOverlayTrayNumber.Name = "UseOverlayTrayNumber"
		Me.ToolTip1.SetToolTip(Me.UseOverlayTrayNumber, resources.GetString("UseOverlayTrayNumber.ToolTip"))
		'
		'FrontPageFileName
		'
		resources.ApplyResources(Me.FrontPageFileName, "FrontPageFileName")
		Me.FrontPageFileName.BackColor = System.Drawing.SystemColors.Window
		Me.FrontPageFileName.Cursor = System.Windows.Forms.Cursors.Default
		Me.FrontPageFileName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.FrontPageFileName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FrontPageFileName.Name = "FrontPageFileName"
		Me.ToolTip1.SetToolTip(Me.FrontPageFileName, resources.GetString("FrontPageFileName.ToolTip"))
		'
		'FrontPageMessage
		'
		Me.FrontPageMessage.AcceptsReturn = True
		resources.ApplyResources(Me.FrontPageMessage, "FrontPageMessage")
		Me.FrontPageMessage.BackColor = System.Drawing.SystemColors.Window
		Me.FrontPageMessage.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.FrontPageMessage.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FrontPageMessage.Name = "FrontPageMessage"
		Me.ToolTip1.SetToolTip(Me.FrontPageMessage, resources.GetString("FrontPageMessage.ToolTip"))
		'
		'FrontPageSubject
		'
		Me.FrontPageSubject.AcceptsReturn = True
		resources.ApplyResources(Me.FrontPageSubject, "FrontPageSubject")
		Me.FrontPageSubject.BackColor = System.Drawing.SystemColors.Window
		Me.FrontPageSubject.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.FrontPageSubject.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FrontPageSubject.Name = "FrontPageSubject"
		Me.ToolTip1.SetToolTip(Me.FrontPageSubject, resources.GetString("FrontPageSubject.ToolTip"))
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
		'ReceiverFrame
		'
		resources.ApplyResources(Me.ReceiverFrame, "ReceiverFrame")
		Me.ReceiverFrame.BackColor = System.Drawing.Color.Transparent
		Me.ReceiverFrame.Controls.Add(Me.ReceiverFax)
		Me.ReceiverFrame.Controls.Add(Me.ReceiverPhone)
		Me.ReceiverFrame.Controls.Add(Me.ReceiverDepartment)
		Me.ReceiverFrame.Controls.Add(Me.ReceiverCompany)
		Me.ReceiverFrame.Controls.Add(Me.ReceiverName)
		Me.ReceiverFrame.Controls.Add(Me.Label11)
		Me.ReceiverFrame.Controls.Add(Me.PhoneLabel)
		Me.ReceiverFrame.Controls.Add(Me.Label8)
		Me.ReceiverFrame.Controls.Add(Me.Label5)
		Me.ReceiverFrame.Controls.Add(Me.Label1)
		Me.ReceiverFrame.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ReceiverFrame.Name = "ReceiverFrame"
		Me.ReceiverFrame.TabStop = False
		Me.ToolTip1.SetToolTip(Me.ReceiverFrame, resources.GetString("ReceiverFrame.ToolTip"))
		'
		'ReceiverFax
		'
		resources.ApplyResources(Me.ReceiverFax, "ReceiverFax")
		Me.ReceiverFax.BackColor = System.Drawing.SystemColors.Window
		Me.ReceiverFax.Cursor = System.Windows.Forms.Cursors.Default
		Me.ReceiverFax.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ReceiverFax.Name = "ReceiverFax"
		Me.ReceiverFax.Sorted = True
		Me.ToolTip1.SetToolTip(Me.ReceiverFax, resources.GetString("ReceiverFax.ToolTip"))
		'
		'ReceiverPhone
		'
		Me.ReceiverPhone.AcceptsReturn = True
		resources.ApplyResources(Me.ReceiverPhone, "ReceiverPhone")
		Me.ReceiverPhone.BackColor = System.Drawing.SystemColors.Window
		Me.ReceiverPhone.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ReceiverPhone.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ReceiverPhone.Name = "ReceiverPhone"
		Me.ToolTip1.SetToolTip(Me.ReceiverPhone, resources.GetString("ReceiverPhone.ToolTip"))
		'
		'ReceiverDepartment
		'
		Me.ReceiverDepartment.AcceptsReturn = True
		resources.ApplyResources(Me.ReceiverDepartment, "ReceiverDepartment")
		Me.ReceiverDepartment.BackColor = System.Drawing.SystemColors.Window
		Me.ReceiverDepartment.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ReceiverDepartment.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ReceiverDepartment.Name = "ReceiverDepartment"
		Me.ToolTip1.SetToolTip(Me.ReceiverDepartment, resources.GetString("ReceiverDepartment.ToolTip"))
		'
		'ReceiverCompany
		'
		Me.ReceiverCompany.AcceptsReturn = True
		resources.ApplyResources(Me.ReceiverCompany, "ReceiverCompany")
		Me.ReceiverCompany.BackColor = System.Drawing.SystemColors.Window
		Me.ReceiverCompany.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ReceiverCompany.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ReceiverCompany.Name = "ReceiverCompany"
		Me.ToolTip1.SetToolTip(Me.ReceiverCompany, resources.GetString("ReceiverCompany.ToolTip"))
		'
		'ReceiverName
		'
		Me.ReceiverName.AcceptsReturn = True
		resources.ApplyResources(Me.ReceiverName, "ReceiverName")
		Me.ReceiverName.BackColor = System.Drawing.SystemColors.Window
		Me.ReceiverName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ReceiverName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ReceiverName.Name = "ReceiverName"
		Me.ToolTip1.SetToolTip(Me.ReceiverName, resources.GetString("ReceiverName.ToolTip"))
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
		'PhoneLabel
		'
		resources.ApplyResources(Me.PhoneLabel, "PhoneLabel")
		Me.PhoneLabel.BackColor = System.Drawing.Color.Transparent
		Me.PhoneLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.PhoneLabel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PhoneLabel.Name = "PhoneLabel"
		Me.ToolTip1.SetToolTip(Me.PhoneLabel, resources.GetString("PhoneLabel.ToolTip"))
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
		'Label5
		'
		resources.ApplyResources(Me.Label5, "Label5")
		Me.Label5.BackColor = System.Drawing.Color.Transparent
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Name = "Label5"
		Me.ToolTip1.SetToolTip(Me.Label5, resources.GetString("Label5.ToolTip"))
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
		'SendWithFrontPage
		'
		resources.ApplyResources(Me, "$this")
		Me.BackColor = System.Drawing.Color.Transparent
		Me.Controls.Add(Me.FronPageFrame)
		Me.Controls.Add(Me.ReceiverFrame)
		Me.Name = "SendWithFrontPage"
		Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
		Me.FronPageFrame.ResumeLayout(False)
		Me.FronPageFrame.PerformLayout()
		Me.ReceiverFrame.ResumeLayout(False)
		Me.ReceiverFrame.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents FronPageFrame As System.Windows.Forms.GroupBox
	Friend WithEvents UseOverlayTrayNumber As System.Windows.Forms.ComboBox
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents UseOverlay As System.Windows.Forms.CheckBox
	Friend WithEvents Label7 As System.Windows.Forms.Label
#End Region 
End Class
