<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProxyAuthentication
#Region "Windows Form-Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> _
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents StoreAuthorization As System.Windows.Forms.CheckBox
    Public WithEvents Domain As System.Windows.Forms.TextBox
    Public WithEvents CancelButton_Renamed As System.Windows.Forms.Button
	Public WithEvents OKButton As System.Windows.Forms.Button
	Public WithEvents ProxyPassword As System.Windows.Forms.TextBox
	Public WithEvents ProxyUserName As System.Windows.Forms.TextBox
	Public WithEvents Image1 As System.Windows.Forms.PictureBox
	Public WithEvents DomainLabel As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents HostName As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProxyAuthentication))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.StoreAuthorization = New System.Windows.Forms.CheckBox
		Me.Domain = New System.Windows.Forms.TextBox
		Me.CancelButton_Renamed = New System.Windows.Forms.Button
		Me.OKButton = New System.Windows.Forms.Button
		Me.ProxyPassword = New System.Windows.Forms.TextBox
		Me.ProxyUserName = New System.Windows.Forms.TextBox
		Me.DomainLabel = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.HostName = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Image1 = New System.Windows.Forms.PictureBox
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'StoreAuthorization
		'
		Me.StoreAuthorization.BackColor = System.Drawing.SystemColors.Control
		Me.StoreAuthorization.Cursor = System.Windows.Forms.Cursors.Default
		Me.StoreAuthorization.ForeColor = System.Drawing.SystemColors.ControlText
		resources.ApplyResources(Me.StoreAuthorization, "StoreAuthorization")
		Me.StoreAuthorization.Name = "StoreAuthorization"
		Me.StoreAuthorization.UseVisualStyleBackColor = False
		'
		'Domain
		'
		Me.Domain.AcceptsReturn = True
		Me.Domain.BackColor = System.Drawing.SystemColors.Window
		Me.Domain.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Domain.ForeColor = System.Drawing.SystemColors.WindowText
		resources.ApplyResources(Me.Domain, "Domain")
		Me.Domain.Name = "Domain"
		'
		'CancelButton_Renamed
		'
		Me.CancelButton_Renamed.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
		Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
		resources.ApplyResources(Me.CancelButton_Renamed, "CancelButton_Renamed")
		Me.CancelButton_Renamed.Name = "CancelButton_Renamed"
		Me.CancelButton_Renamed.UseVisualStyleBackColor = True
		'
		'OKButton
		'
		Me.OKButton.BackColor = System.Drawing.SystemColors.Control
		Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
		Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
		resources.ApplyResources(Me.OKButton, "OKButton")
		Me.OKButton.Name = "OKButton"
		Me.OKButton.UseVisualStyleBackColor = True
		'
		'ProxyPassword
		'
		Me.ProxyPassword.AcceptsReturn = True
		Me.ProxyPassword.BackColor = System.Drawing.SystemColors.Window
		Me.ProxyPassword.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ProxyPassword.ForeColor = System.Drawing.SystemColors.WindowText
		resources.ApplyResources(Me.ProxyPassword, "ProxyPassword")
		Me.ProxyPassword.Name = "ProxyPassword"
		'
		'ProxyUserName
		'
		Me.ProxyUserName.AcceptsReturn = True
		Me.ProxyUserName.BackColor = System.Drawing.SystemColors.Window
		Me.ProxyUserName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ProxyUserName.ForeColor = System.Drawing.SystemColors.WindowText
		resources.ApplyResources(Me.ProxyUserName, "ProxyUserName")
		Me.ProxyUserName.Name = "ProxyUserName"
		'
		'DomainLabel
		'
		Me.DomainLabel.BackColor = System.Drawing.SystemColors.Control
		Me.DomainLabel.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.DomainLabel, "DomainLabel")
		Me.DomainLabel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.DomainLabel.Name = "DomainLabel"
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.Label7, "Label7")
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Name = "Label7"
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.Label6, "Label6")
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Name = "Label6"
		'
		'HostName
		'
		Me.HostName.BackColor = System.Drawing.SystemColors.Control
		Me.HostName.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.HostName, "HostName")
		Me.HostName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HostName.Name = "HostName"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.Label2, "Label2")
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Name = "Label2"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.Label1, "Label1")
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Name = "Label1"
		'
		'Image1
		'
		Me.Image1.BackColor = System.Drawing.Color.Transparent
		Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.Image1, "Image1")
		Me.Image1.Name = "Image1"
		Me.Image1.TabStop = False
		'
		'ProxyAuthentication
		'
		Me.AcceptButton = Me.OKButton
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ControlBox = False
		Me.Controls.Add(Me.StoreAuthorization)
		Me.Controls.Add(Me.Domain)
		Me.Controls.Add(Me.CancelButton_Renamed)
		Me.Controls.Add(Me.OKButton)
		Me.Controls.Add(Me.ProxyPassword)
		Me.Controls.Add(Me.ProxyUserName)
		Me.Controls.Add(Me.Image1)
		Me.Controls.Add(Me.DomainLabel)
		Me.Controls.Add(Me.Label7)
		Me.Controls.Add(Me.Label6)
		Me.Controls.Add(Me.HostName)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Name = "ProxyAuthentication"
		Me.ShowInTaskbar = False
		Me.TopMost = True
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
