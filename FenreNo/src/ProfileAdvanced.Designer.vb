<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class ProfileAdvanced
#Region "Vom Windows Form Designer generierter Code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		UserControl_Initialize()
	End Sub
	
	'UPGRADE_NOTE: UserControl overrides Dispose to clean up component list. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	
	'Erforderlich für den Windows Form-Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents DefResolution As System.Windows.Forms.ComboBox
	Friend WithEvents DefPriority As System.Windows.Forms.ComboBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label16 As System.Windows.Forms.Label
	Friend WithEvents Frame8 As System.Windows.Forms.Panel
	Friend WithEvents SendToNorvato As System.Windows.Forms.CheckBox
	Friend WithEvents TextInToolBar As System.Windows.Forms.CheckBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents Frame7 As System.Windows.Forms.Panel
	Friend WithEvents PlusCountryCode As System.Windows.Forms.TextBox
	Friend WithEvents UseAreaCode As System.Windows.Forms.CheckBox
	Friend WithEvents AreaCode As System.Windows.Forms.TextBox
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents CountryCode As System.Windows.Forms.Label
	Friend WithEvents Frame4 As System.Windows.Forms.Panel
	Friend WithEvents _UseHeader_0 As System.Windows.Forms.RadioButton
	Friend WithEvents _UseHeader_2 As System.Windows.Forms.RadioButton
	Friend WithEvents _UseHeader_1 As System.Windows.Forms.RadioButton
	Friend WithEvents FaxHeader As System.Windows.Forms.TextBox
	Friend WithEvents Label15 As System.Windows.Forms.Label
	Friend WithEvents Frame2 As System.Windows.Forms.Panel
	Friend WithEvents UseBlackList As System.Windows.Forms.CheckBox
	Friend WithEvents Label12 As System.Windows.Forms.Label
	Friend WithEvents Frame11 As System.Windows.Forms.Panel
	Friend WithEvents LoadFavourites As System.Windows.Forms.Button
	Friend WithEvents Favourites As System.Windows.Forms.TextBox
	Friend WithEvents Label13 As System.Windows.Forms.Label
	Friend WithEvents Label17 As System.Windows.Forms.Label
	Friend WithEvents Frame12 As System.Windows.Forms.Panel
	Friend WithEvents UseHeader As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich
	'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
	'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProfileAdvanced))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.LoadFavourites = New System.Windows.Forms.Button
		Me.Frame8 = New System.Windows.Forms.Panel
		Me.DefPriority = New System.Windows.Forms.ComboBox
		Me.DefResolution = New System.Windows.Forms.ComboBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label16 = New System.Windows.Forms.Label
		Me.Frame7 = New System.Windows.Forms.Panel
		Me.Label2 = New System.Windows.Forms.Label
		Me.SendToNorvato = New System.Windows.Forms.CheckBox
		Me.TextInToolBar = New System.Windows.Forms.CheckBox
		Me.Label9 = New System.Windows.Forms.Label
		Me.Frame4 = New System.Windows.Forms.Panel
		Me.CountryNameLabel = New System.Windows.Forms.Label
		Me.AreaCode = New System.Windows.Forms.TextBox
		Me.PlusCountryCode = New System.Windows.Forms.TextBox
		Me.CountryCode = New System.Windows.Forms.Label
		Me.UseAreaCode = New System.Windows.Forms.CheckBox
		Me.Label11 = New System.Windows.Forms.Label
		Me.Frame2 = New System.Windows.Forms.Panel
		Me.FaxHeader = New System.Windows.Forms.TextBox
		Me._UseHeader_0 = New System.Windows.Forms.RadioButton
		Me._UseHeader_2 = New System.Windows.Forms.RadioButton
		Me._UseHeader_1 = New System.Windows.Forms.RadioButton
		Me.Label15 = New System.Windows.Forms.Label
		Me.Frame11 = New System.Windows.Forms.Panel
		Me.UseBlackList = New System.Windows.Forms.CheckBox
		Me.Label12 = New System.Windows.Forms.Label
		Me.Frame12 = New System.Windows.Forms.Panel
		Me.Favourites = New System.Windows.Forms.TextBox
		Me.Label13 = New System.Windows.Forms.Label
		Me.Label17 = New System.Windows.Forms.Label
		Me.Panel1 = New System.Windows.Forms.Panel
		Me.TimeFormatExmpl = New System.Windows.Forms.Label
		Me.DateFormatExmpl = New System.Windows.Forms.Label
		Me.DateFormat = New System.Windows.Forms.ComboBox
		Me.TimeFormat = New System.Windows.Forms.ComboBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.UseHeader = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.Frame8.SuspendLayout()
		Me.Frame7.SuspendLayout()
		Me.Frame4.SuspendLayout()
		Me.Frame2.SuspendLayout()
		Me.Frame11.SuspendLayout()
		Me.Frame12.SuspendLayout()
		Me.Panel1.SuspendLayout()
		CType(Me.UseHeader, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'LoadFavourites
		'
		resources.ApplyResources(Me.LoadFavourites, "LoadFavourites")
		Me.LoadFavourites.BackColor = System.Drawing.Color.Transparent
		Me.LoadFavourites.Cursor = System.Windows.Forms.Cursors.Default
		Me.LoadFavourites.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LoadFavourites.Image = My.Resources.Resources.SelectFile_Vista_16
		Me.LoadFavourites.Name = "LoadFavourites"
		Me.ToolTip1.SetToolTip(Me.LoadFavourites, resources.GetString("LoadFavourites.ToolTip"))
		Me.LoadFavourites.UseVisualStyleBackColor = False
		'
		'Frame8
		'
		resources.ApplyResources(Me.Frame8, "Frame8")
		Me.Frame8.BackColor = System.Drawing.Color.Transparent
		Me.Frame8.Controls.Add(Me.DefPriority)
		Me.Frame8.Controls.Add(Me.DefResolution)
		Me.Frame8.Controls.Add(Me.Label1)
		Me.Frame8.Controls.Add(Me.Label16)
		Me.Frame8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Frame8.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Frame8.Name = "Frame8"
		Me.ToolTip1.SetToolTip(Me.Frame8, resources.GetString("Frame8.ToolTip"))
		'
		'DefPriority
		'
		resources.ApplyResources(Me.DefPriority, "DefPriority")
		Me.DefPriority.BackColor = System.Drawing.SystemColors.Window
		Me.DefPriority.Cursor = System.Windows.Forms.Cursors.Default
		Me.DefPriority.ForeColor = System.Drawing.SystemColors.WindowText
		Me.DefPriority.Name = "DefPriority"
		Me.ToolTip1.SetToolTip(Me.DefPriority, resources.GetString("DefPriority.ToolTip"))
		'
		'DefResolution
		'
		resources.ApplyResources(Me.DefResolution, "DefResolution")
		Me.DefResolution.BackColor = System.Drawing.SystemColors.Window
		Me.DefResolution.Cursor = System.Windows.Forms.Cursors.Default
		Me.DefResolution.ForeColor = System.Drawing.SystemColors.WindowText
		Me.DefResolution.Name = "DefResolution"
		Me.ToolTip1.SetToolTip(Me.DefResolution, resources.GetString("DefResolution.ToolTip"))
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
		'Label16
		'
		resources.ApplyResources(Me.Label16, "Label16")
		Me.Label16.BackColor = System.Drawing.Color.Transparent
		Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label16.Name = "Label16"
		Me.ToolTip1.SetToolTip(Me.Label16, resources.GetString("Label16.ToolTip"))
		'
		'Frame7
		'
		resources.ApplyResources(Me.Frame7, "Frame7")
		Me.Frame7.BackColor = System.Drawing.Color.Transparent
		Me.Frame7.Controls.Add(Me.Label2)
		Me.Frame7.Controls.Add(Me.SendToNorvato)
		Me.Frame7.Controls.Add(Me.TextInToolBar)
		Me.Frame7.Controls.Add(Me.Label9)
		Me.Frame7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Frame7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Frame7.Name = "Frame7"
		Me.ToolTip1.SetToolTip(Me.Frame7, resources.GetString("Frame7.ToolTip"))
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
		'SendToNorvato
		'
		resources.ApplyResources(Me.SendToNorvato, "SendToNorvato")
		Me.SendToNorvato.BackColor = System.Drawing.Color.Transparent
		Me.SendToNorvato.Cursor = System.Windows.Forms.Cursors.Default
		Me.SendToNorvato.ForeColor = System.Drawing.SystemColors.ControlText
		Me.SendToNorvato.Name = "SendToNorvato"
		Me.ToolTip1.SetToolTip(Me.SendToNorvato, resources.GetString("SendToNorvato.ToolTip"))
		Me.SendToNorvato.UseVisualStyleBackColor = False
		'
		'TextInToolBar
		'
		resources.ApplyResources(Me.TextInToolBar, "TextInToolBar")
		Me.TextInToolBar.BackColor = System.Drawing.Color.Transparent
		Me.TextInToolBar.Cursor = System.Windows.Forms.Cursors.Default
		Me.TextInToolBar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.TextInToolBar.Name = "TextInToolBar"
		Me.ToolTip1.SetToolTip(Me.TextInToolBar, resources.GetString("TextInToolBar.ToolTip"))
		Me.TextInToolBar.UseVisualStyleBackColor = False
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
		'Frame4
		'
		resources.ApplyResources(Me.Frame4, "Frame4")
		Me.Frame4.BackColor = System.Drawing.Color.Transparent
		Me.Frame4.Controls.Add(Me.CountryNameLabel)
		Me.Frame4.Controls.Add(Me.AreaCode)
		Me.Frame4.Controls.Add(Me.PlusCountryCode)
		Me.Frame4.Controls.Add(Me.CountryCode)
		Me.Frame4.Controls.Add(Me.UseAreaCode)
		Me.Frame4.Controls.Add(Me.Frame7)
		Me.Frame4.Controls.Add(Me.Label11)
		Me.Frame4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Frame4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Frame4.Name = "Frame4"
		Me.ToolTip1.SetToolTip(Me.Frame4, resources.GetString("Frame4.ToolTip"))
		'
		'CountryNameLabel
		'
		resources.ApplyResources(Me.CountryNameLabel, "CountryNameLabel")
		Me.CountryNameLabel.BackColor = System.Drawing.Color.Transparent
		Me.CountryNameLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.CountryNameLabel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CountryNameLabel.Name = "CountryNameLabel"
		Me.ToolTip1.SetToolTip(Me.CountryNameLabel, resources.GetString("CountryNameLabel.ToolTip"))
		'
		'AreaCode
		'
		Me.AreaCode.AcceptsReturn = True
		resources.ApplyResources(Me.AreaCode, "AreaCode")
		Me.AreaCode.BackColor = System.Drawing.SystemColors.Window
		Me.AreaCode.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.AreaCode.ForeColor = System.Drawing.SystemColors.WindowText
		Me.AreaCode.Name = "AreaCode"
		Me.ToolTip1.SetToolTip(Me.AreaCode, resources.GetString("AreaCode.ToolTip"))
		'
		'PlusCountryCode
		'
		Me.PlusCountryCode.AcceptsReturn = True
		resources.ApplyResources(Me.PlusCountryCode, "PlusCountryCode")
		Me.PlusCountryCode.BackColor = System.Drawing.SystemColors.Window
		Me.PlusCountryCode.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.PlusCountryCode.ForeColor = System.Drawing.SystemColors.WindowText
		Me.PlusCountryCode.Name = "PlusCountryCode"
		Me.ToolTip1.SetToolTip(Me.PlusCountryCode, resources.GetString("PlusCountryCode.ToolTip"))
		'
		'CountryCode
		'
		resources.ApplyResources(Me.CountryCode, "CountryCode")
		Me.CountryCode.BackColor = System.Drawing.Color.Transparent
		Me.CountryCode.Cursor = System.Windows.Forms.Cursors.Default
		Me.CountryCode.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CountryCode.Name = "CountryCode"
		Me.ToolTip1.SetToolTip(Me.CountryCode, resources.GetString("CountryCode.ToolTip"))
		'
		'UseAreaCode
		'
		resources.ApplyResources(Me.UseAreaCode, "UseAreaCode")
		Me.UseAreaCode.BackColor = System.Drawing.Color.Transparent
		Me.UseAreaCode.Cursor = System.Windows.Forms.Cursors.Default
		Me.UseAreaCode.ForeColor = System.Drawing.SystemColors.ControlText
		Me.UseAreaCode.Name = "UseAreaCode"
		Me.ToolTip1.SetToolTip(Me.UseAreaCode, resources.GetString("UseAreaCode.ToolTip"))
		Me.UseAreaCode.UseVisualStyleBackColor = False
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
		'Frame2
		'
		resources.ApplyResources(Me.Frame2, "Frame2")
		Me.Frame2.BackColor = System.Drawing.Color.Transparent
		Me.Frame2.Controls.Add(Me.FaxHeader)
		Me.Frame2.Controls.Add(Me._UseHeader_0)
		Me.Frame2.Controls.Add(Me._UseHeader_2)
		Me.Frame2.Controls.Add(Me._UseHeader_1)
		Me.Frame2.Controls.Add(Me.Label15)
		Me.Frame2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Frame2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Frame2.Name = "Frame2"
		Me.ToolTip1.SetToolTip(Me.Frame2, resources.GetString("Frame2.ToolTip"))
		'
		'FaxHeader
		'
		Me.FaxHeader.AcceptsReturn = True
		resources.ApplyResources(Me.FaxHeader, "FaxHeader")
		Me.FaxHeader.BackColor = System.Drawing.SystemColors.Window
		Me.FaxHeader.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.FaxHeader.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FaxHeader.Name = "FaxHeader"
		Me.ToolTip1.SetToolTip(Me.FaxHeader, resources.GetString("FaxHeader.ToolTip"))
		'
		'_UseHeader_0
		'
		resources.ApplyResources(Me._UseHeader_0, "_UseHeader_0")
		Me._UseHeader_0.BackColor = System.Drawing.Color.Transparent
		Me._UseHeader_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._UseHeader_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.UseHeader.SetIndex(Me._UseHeader_0, CType(0, Short))
		Me._UseHeader_0.Name = "_UseHeader_0"
		Me._UseHeader_0.TabStop = True
		Me.ToolTip1.SetToolTip(Me._UseHeader_0, resources.GetString("_UseHeader_0.ToolTip"))
		Me._UseHeader_0.UseVisualStyleBackColor = False
		'
		'_UseHeader_2
		'
		resources.ApplyResources(Me._UseHeader_2, "_UseHeader_2")
		Me._UseHeader_2.BackColor = System.Drawing.Color.Transparent
		Me._UseHeader_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._UseHeader_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.UseHeader.SetIndex(Me._UseHeader_2, CType(2, Short))
		Me._UseHeader_2.Name = "_UseHeader_2"
		Me._UseHeader_2.TabStop = True
		Me.ToolTip1.SetToolTip(Me._UseHeader_2, resources.GetString("_UseHeader_2.ToolTip"))
		Me._UseHeader_2.UseVisualStyleBackColor = False
		'
		'_UseHeader_1
		'
		resources.ApplyResources(Me._UseHeader_1, "_UseHeader_1")
		Me._UseHeader_1.BackColor = System.Drawing.Color.Transparent
		Me._UseHeader_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._UseHeader_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.UseHeader.SetIndex(Me._UseHeader_1, CType(1, Short))
		Me._UseHeader_1.Name = "_UseHeader_1"
		Me._UseHeader_1.TabStop = True
		Me.ToolTip1.SetToolTip(Me._UseHeader_1, resources.GetString("_UseHeader_1.ToolTip"))
		Me._UseHeader_1.UseVisualStyleBackColor = False
		'
		'Label15
		'
		resources.ApplyResources(Me.Label15, "Label15")
		Me.Label15.BackColor = System.Drawing.Color.Transparent
		Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label15.Name = "Label15"
		Me.ToolTip1.SetToolTip(Me.Label15, resources.GetString("Label15.ToolTip"))
		'
		'Frame11
		'
		resources.ApplyResources(Me.Frame11, "Frame11")
		Me.Frame11.BackColor = System.Drawing.Color.Transparent
		Me.Frame11.Controls.Add(Me.UseBlackList)
		Me.Frame11.Controls.Add(Me.Label12)
		Me.Frame11.Cursor = System.Windows.Forms.Cursors.Default
		Me.Frame11.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Frame11.Name = "Frame11"
		Me.ToolTip1.SetToolTip(Me.Frame11, resources.GetString("Frame11.ToolTip"))
		'
		'UseBlackList
		'
		resources.ApplyResources(Me.UseBlackList, "UseBlackList")
		Me.UseBlackList.BackColor = System.Drawing.Color.Transparent
		Me.UseBlackList.Checked = True
		Me.UseBlackList.CheckState = System.Windows.Forms.CheckState.Checked
		Me.UseBlackList.Cursor = System.Windows.Forms.Cursors.Default
		Me.UseBlackList.ForeColor = System.Drawing.SystemColors.ControlText
		Me.UseBlackList.Name = "UseBlackList"
		Me.ToolTip1.SetToolTip(Me.UseBlackList, resources.GetString("UseBlackList.ToolTip"))
		Me.UseBlackList.UseVisualStyleBackColor = False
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
		'Frame12
		'
		resources.ApplyResources(Me.Frame12, "Frame12")
		Me.Frame12.BackColor = System.Drawing.Color.Transparent
		Me.Frame12.Controls.Add(Me.LoadFavourites)
		Me.Frame12.Controls.Add(Me.Frame4)
		Me.Frame12.Controls.Add(Me.Favourites)
		Me.Frame12.Controls.Add(Me.Label13)
		Me.Frame12.Controls.Add(Me.Label17)
		Me.Frame12.Cursor = System.Windows.Forms.Cursors.Default
		Me.Frame12.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Frame12.Name = "Frame12"
		Me.ToolTip1.SetToolTip(Me.Frame12, resources.GetString("Frame12.ToolTip"))
		'
		'Favourites
		'
		Me.Favourites.AcceptsReturn = True
		resources.ApplyResources(Me.Favourites, "Favourites")
		Me.Favourites.BackColor = System.Drawing.SystemColors.Window
		Me.Favourites.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Favourites.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Favourites.Name = "Favourites"
		Me.ToolTip1.SetToolTip(Me.Favourites, resources.GetString("Favourites.ToolTip"))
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
		'Label17
		'
		resources.ApplyResources(Me.Label17, "Label17")
		Me.Label17.BackColor = System.Drawing.Color.Transparent
		Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label17.Name = "Label17"
		Me.ToolTip1.SetToolTip(Me.Label17, resources.GetString("Label17.ToolTip"))
		'
		'Panel1
		'
		resources.ApplyResources(Me.Panel1, "Panel1")
		Me.Panel1.BackColor = System.Drawing.Color.Transparent
		Me.Panel1.Controls.Add(Me.TimeFormatExmpl)
		Me.Panel1.Controls.Add(Me.DateFormatExmpl)
		Me.Panel1.Controls.Add(Me.DateFormat)
		Me.Panel1.Controls.Add(Me.TimeFormat)
		Me.Panel1.Controls.Add(Me.Label3)
		Me.Panel1.Controls.Add(Me.Label4)
		Me.Panel1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Panel1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Panel1.Name = "Panel1"
		Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
		'
		'TimeFormatExmpl
		'
		resources.ApplyResources(Me.TimeFormatExmpl, "TimeFormatExmpl")
		Me.TimeFormatExmpl.BackColor = System.Drawing.Color.Transparent
		Me.TimeFormatExmpl.Cursor = System.Windows.Forms.Cursors.Default
		Me.TimeFormatExmpl.ForeColor = System.Drawing.SystemColors.ControlText
		Me.TimeFormatExmpl.Name = "TimeFormatExmpl"
		Me.ToolTip1.SetToolTip(Me.TimeFormatExmpl, resources.GetString("TimeFormatExmpl.ToolTip"))
		'
		'DateFormatExmpl
		'
		resources.ApplyResources(Me.DateFormatExmpl, "DateFormatExmpl")
		Me.DateFormatExmpl.BackColor = System.Drawing.Color.Transparent
		Me.DateFormatExmpl.Cursor = System.Windows.Forms.Cursors.Default
		Me.DateFormatExmpl.ForeColor = System.Drawing.SystemColors.ControlText
		Me.DateFormatExmpl.Name = "DateFormatExmpl"
		Me.ToolTip1.SetToolTip(Me.DateFormatExmpl, resources.GetString("DateFormatExmpl.ToolTip"))
		'
		'DateFormat
		'
		resources.ApplyResources(Me.DateFormat, "DateFormat")
		Me.DateFormat.BackColor = System.Drawing.SystemColors.Window
		Me.DateFormat.Cursor = System.Windows.Forms.Cursors.Default
		Me.DateFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.DateFormat.ForeColor = System.Drawing.SystemColors.WindowText
		Me.DateFormat.Name = "DateFormat"
		Me.ToolTip1.SetToolTip(Me.DateFormat, resources.GetString("DateFormat.ToolTip"))
		'
		'TimeFormat
		'
		resources.ApplyResources(Me.TimeFormat, "TimeFormat")
		Me.TimeFormat.BackColor = System.Drawing.SystemColors.Window
		Me.TimeFormat.Cursor = System.Windows.Forms.Cursors.Default
		Me.TimeFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.TimeFormat.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TimeFormat.Name = "TimeFormat"
		Me.ToolTip1.SetToolTip(Me.TimeFormat, resources.GetString("TimeFormat.ToolTip"))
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
		'Label4
		'
		resources.ApplyResources(Me.Label4, "Label4")
		Me.Label4.BackColor = System.Drawing.Color.Transparent
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Name = "Label4"
		Me.ToolTip1.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
		'
		'ProfileAdvanced
		'
		resources.ApplyResources(Me, "$this")
		Me.BackColor = System.Drawing.Color.Transparent
		Me.Controls.Add(Me.Panel1)
		Me.Controls.Add(Me.Frame8)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.Frame11)
		Me.Controls.Add(Me.Frame12)
		Me.Name = "ProfileAdvanced"
		Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
		Me.Frame8.ResumeLayout(False)
		Me.Frame7.ResumeLayout(False)
		Me.Frame4.ResumeLayout(False)
		Me.Frame4.PerformLayout()
		Me.Frame2.ResumeLayout(False)
		Me.Frame2.PerformLayout()
		Me.Frame11.ResumeLayout(False)
		Me.Frame12.ResumeLayout(False)
		Me.Frame12.PerformLayout()
		Me.Panel1.ResumeLayout(False)
		Me.Panel1.PerformLayout()
		CType(Me.UseHeader, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents CountryNameLabel As System.Windows.Forms.Label
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents DateFormat As System.Windows.Forms.ComboBox
	Friend WithEvents TimeFormat As System.Windows.Forms.ComboBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents TimeFormatExmpl As System.Windows.Forms.Label
	Friend WithEvents DateFormatExmpl As System.Windows.Forms.Label
#End Region 
End Class
