<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ComType
	Inherits System.Windows.Forms.UserControl
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'UPGRADE_NOTE: Dispose wurde aktualisiert. Klicken Sie hier, um weitere Informationen zu erhalten.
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
	Friend WithEvents _JobList_ColumnHeader_Status As System.Windows.Forms.ColumnHeader
	Friend WithEvents _JobList_ColumnHeader_Proz As System.Windows.Forms.ColumnHeader
	Friend WithEvents _JobList_ColumnHeader_Comment As System.Windows.Forms.ColumnHeader
	Friend WithEvents _JobList_ColumnHeader_Zeit As System.Windows.Forms.ColumnHeader
	Friend WithEvents JobList As System.Windows.Forms.ListView
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents EntryCount As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents DoneCount As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	Friend WithEvents ComTypeFrame As System.Windows.Forms.GroupBox
	Friend WithEvents ListViewImages As System.Windows.Forms.ImageList
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ComType))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ComTypeFrame = New System.Windows.Forms.GroupBox()
        Me.JobList = New System.Windows.Forms.ListView()
        Me._JobList_ColumnHeader_Status = New System.Windows.Forms.ColumnHeader()
        Me._JobList_ColumnHeader_Proz = New System.Windows.Forms.ColumnHeader()
        Me._JobList_ColumnHeader_Comment = New System.Windows.Forms.ColumnHeader()
        Me._JobList_ColumnHeader_Zeit = New System.Windows.Forms.ColumnHeader()
        Me.ListViewImages = New System.Windows.Forms.ImageList(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.EntryCount = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DoneCount = New System.Windows.Forms.Label()
        Me.ComTypeFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComTypeFrame
        '
        Me.ComTypeFrame.BackColor = System.Drawing.SystemColors.Control
        Me.ComTypeFrame.Controls.Add(Me.JobList)
        Me.ComTypeFrame.Controls.Add(Me.Label1)
        Me.ComTypeFrame.Controls.Add(Me.EntryCount)
        Me.ComTypeFrame.Controls.Add(Me.Label2)
        Me.ComTypeFrame.Controls.Add(Me.DoneCount)
        Me.ComTypeFrame.Dock = System.Windows.Forms.DockStyle.Top
        Me.ComTypeFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComTypeFrame.Location = New System.Drawing.Point(0, 0)
        Me.ComTypeFrame.Name = "ComTypeFrame"
        Me.ComTypeFrame.Padding = New System.Windows.Forms.Padding(0)
        Me.ComTypeFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComTypeFrame.Size = New System.Drawing.Size(477, 158)
        Me.ComTypeFrame.TabIndex = 0
        Me.ComTypeFrame.TabStop = False
        '
        'JobList
        '
        Me.JobList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JobList.BackColor = System.Drawing.SystemColors.Window
        Me.JobList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._JobList_ColumnHeader_Status, Me._JobList_ColumnHeader_Proz, Me._JobList_ColumnHeader_Comment, Me._JobList_ColumnHeader_Zeit})
        Me.JobList.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JobList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.JobList.FullRowSelect = True
        Me.JobList.Location = New System.Drawing.Point(8, 16)
        Me.JobList.Name = "JobList"
        Me.JobList.Size = New System.Drawing.Size(460, 117)
        Me.JobList.SmallImageList = Me.ListViewImages
        Me.JobList.TabIndex = 1
        Me.JobList.UseCompatibleStateImageBehavior = False
        Me.JobList.View = System.Windows.Forms.View.Details
        '
        '_JobList_ColumnHeader_Status
        '
        Me._JobList_ColumnHeader_Status.Text = "letzter Status"
        Me._JobList_ColumnHeader_Status.Width = 141
        '
        '_JobList_ColumnHeader_Proz
        '
        Me._JobList_ColumnHeader_Proz.Text = "%"
        Me._JobList_ColumnHeader_Proz.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._JobList_ColumnHeader_Proz.Width = 42
        '
        '_JobList_ColumnHeader_Comment
        '
        Me._JobList_ColumnHeader_Comment.Text = "Beschreibung"
        Me._JobList_ColumnHeader_Comment.Width = 171
        '
        '_JobList_ColumnHeader_Zeit
        '
        Me._JobList_ColumnHeader_Zeit.Text = "Versandzeit"
        Me._JobList_ColumnHeader_Zeit.Width = 101
        '
        'ListViewImages
        '
        Me.ListViewImages.ImageStream = CType(resources.GetObject("ListViewImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ListViewImages.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ListViewImages.Images.SetKeyName(0, "completed")
        Me.ListViewImages.Images.SetKeyName(1, "2bcancelled")
        Me.ListViewImages.Images.SetKeyName(2, "transmitted")
        Me.ListViewImages.Images.SetKeyName(3, "onHold")
        Me.ListViewImages.Images.SetKeyName(4, "Released")
        Me.ListViewImages.Images.SetKeyName(5, "")
        Me.ListViewImages.Images.SetKeyName(6, "cancelling")
        Me.ListViewImages.Images.SetKeyName(7, "waiting")
        Me.ListViewImages.Images.SetKeyName(8, "acceptError")
        Me.ListViewImages.Images.SetKeyName(9, "processing")
        Me.ListViewImages.Images.SetKeyName(10, "unknownError")
        Me.ListViewImages.Images.SetKeyName(11, "ipError")
        Me.ListViewImages.Images.SetKeyName(12, "anyError")
        Me.ListViewImages.Images.SetKeyName(13, "dbError")
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(237, 135)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(49, 17)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Aktuell: "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EntryCount
        '
        Me.EntryCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EntryCount.BackColor = System.Drawing.Color.Transparent
        Me.EntryCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.EntryCount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EntryCount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EntryCount.Location = New System.Drawing.Point(276, 135)
        Me.EntryCount.Name = "EntryCount"
        Me.EntryCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EntryCount.Size = New System.Drawing.Size(41, 17)
        Me.EntryCount.TabIndex = 4
        Me.EntryCount.Text = "0"
        Me.EntryCount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(350, 135)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(89, 17)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Abgeschlossen: "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DoneCount
        '
        Me.DoneCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DoneCount.BackColor = System.Drawing.Color.Transparent
        Me.DoneCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.DoneCount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DoneCount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DoneCount.Location = New System.Drawing.Point(427, 135)
        Me.DoneCount.Name = "DoneCount"
        Me.DoneCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DoneCount.Size = New System.Drawing.Size(41, 17)
        Me.DoneCount.TabIndex = 2
        Me.DoneCount.Text = "0"
        Me.DoneCount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ComType
        '
        Me.Controls.Add(Me.ComTypeFrame)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ComType"
        Me.Size = New System.Drawing.Size(477, 158)
        Me.ComTypeFrame.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
