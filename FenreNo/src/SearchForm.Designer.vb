<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class SearchForm
#Region "Windows Form Designer generated code"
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
	Public WithEvents SearchUpward As System.Windows.Forms.CheckBox
	Public WithEvents DoNotIgnoreCase As System.Windows.Forms.CheckBox
	Public WithEvents Search As System.Windows.Forms.Button
	Public WithEvents Abort As System.Windows.Forms.Button
	Public WithEvents Pattern As System.Windows.Forms.ComboBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SearchForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SearchUpward = New System.Windows.Forms.CheckBox()
        Me.DoNotIgnoreCase = New System.Windows.Forms.CheckBox()
        Me.Pattern = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Search = New System.Windows.Forms.Button()
        Me.Abort = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'SearchUpward
        '
        Me.SearchUpward.BackColor = System.Drawing.Color.Transparent
        Me.SearchUpward.Cursor = System.Windows.Forms.Cursors.Default
        Me.SearchUpward.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.SearchUpward, "SearchUpward")
        Me.SearchUpward.Name = "SearchUpward"
        Me.SearchUpward.UseVisualStyleBackColor = False
        '
        'DoNotIgnoreCase
        '
        Me.DoNotIgnoreCase.BackColor = System.Drawing.Color.Transparent
        Me.DoNotIgnoreCase.Cursor = System.Windows.Forms.Cursors.Default
        Me.DoNotIgnoreCase.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.DoNotIgnoreCase, "DoNotIgnoreCase")
        Me.DoNotIgnoreCase.Name = "DoNotIgnoreCase"
        Me.DoNotIgnoreCase.UseVisualStyleBackColor = False
        '
        'Pattern
        '
        Me.Pattern.BackColor = System.Drawing.SystemColors.Window
        Me.Pattern.Cursor = System.Windows.Forms.Cursors.Default
        Me.Pattern.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.Pattern, "Pattern")
        Me.Pattern.Name = "Pattern"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Search
        '
        Me.Search.BackColor = System.Drawing.SystemColors.Control
        Me.Search.Cursor = System.Windows.Forms.Cursors.Default
        Me.Search.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Search.Image = My.Resources.Resources.Search_Vista_161
        resources.ApplyResources(Me.Search, "Search")
        Me.Search.Name = "Search"
        Me.Search.UseVisualStyleBackColor = True
        '
        'Abort
        '
        Me.Abort.BackColor = System.Drawing.SystemColors.Control
        Me.Abort.Cursor = System.Windows.Forms.Cursors.Default
        Me.Abort.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Abort, "Abort")
        Me.Abort.Name = "Abort"
        Me.Abort.UseVisualStyleBackColor = True
        '
        'SearchForm
        '
        Me.AcceptButton = Me.Search
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.Pattern)
        Me.Controls.Add(Me.SearchUpward)
        Me.Controls.Add(Me.DoNotIgnoreCase)
        Me.Controls.Add(Me.Search)
        Me.Controls.Add(Me.Abort)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SearchForm"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
