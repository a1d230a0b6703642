<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CallNumberList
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
    Friend WithEvents LabelEditChecker As System.Windows.Forms.Timer
    Friend WithEvents LabelEdit As System.Windows.Forms.TextBox
    Friend WithEvents _CallNumberListShadow_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _CallNumberListShadow_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _CallNumberListShadow_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents CallNumberListShadow As System.Windows.Forms.ListView
    Friend WithEvents _LVCallNumberList_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _LVCallNumberList_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _LVCallNumberList_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents LVCallNumberList As System.Windows.Forms.ListView
    Friend WithEvents TabWasPressed As System.Windows.Forms.TextBox
    Friend WithEvents ShiftTabWasPressed As System.Windows.Forms.TextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CallNumberList))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LabelEdit = New System.Windows.Forms.TextBox
        Me.CallNumberListShadow = New System.Windows.Forms.ListView
        Me._CallNumberListShadow_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
        Me._CallNumberListShadow_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
        Me._CallNumberListShadow_ColumnHeader_3 = New System.Windows.Forms.ColumnHeader
        Me.LVCallNumberList = New System.Windows.Forms.ListView
        Me._LVCallNumberList_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
        Me._LVCallNumberList_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
        Me._LVCallNumberList_ColumnHeader_3 = New System.Windows.Forms.ColumnHeader
        Me.TabWasPressed = New System.Windows.Forms.TextBox
        Me.ShiftTabWasPressed = New System.Windows.Forms.TextBox
        Me.LabelEditChecker = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'LabelEdit
        '
        Me.LabelEdit.AcceptsReturn = True
        Me.LabelEdit.BackColor = System.Drawing.SystemColors.Window
        Me.LabelEdit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelEdit.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.LabelEdit.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.LabelEdit, "LabelEdit")
        Me.LabelEdit.Name = "LabelEdit"
        '
        'CallNumberListShadow
        '
        Me.CallNumberListShadow.BackColor = System.Drawing.SystemColors.Window
        Me.CallNumberListShadow.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._CallNumberListShadow_ColumnHeader_1, Me._CallNumberListShadow_ColumnHeader_2, Me._CallNumberListShadow_ColumnHeader_3})
        Me.CallNumberListShadow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CallNumberListShadow.FullRowSelect = True
        Me.CallNumberListShadow.HideSelection = False
        resources.ApplyResources(Me.CallNumberListShadow, "CallNumberListShadow")
        Me.CallNumberListShadow.Name = "CallNumberListShadow"
        Me.CallNumberListShadow.UseCompatibleStateImageBehavior = False
        Me.CallNumberListShadow.View = System.Windows.Forms.View.Details
        '
        '_CallNumberListShadow_ColumnHeader_1
        '
        resources.ApplyResources(Me._CallNumberListShadow_ColumnHeader_1, "_CallNumberListShadow_ColumnHeader_1")
        '
        '_CallNumberListShadow_ColumnHeader_2
        '
        resources.ApplyResources(Me._CallNumberListShadow_ColumnHeader_2, "_CallNumberListShadow_ColumnHeader_2")
        '
        '_CallNumberListShadow_ColumnHeader_3
        '
        resources.ApplyResources(Me._CallNumberListShadow_ColumnHeader_3, "_CallNumberListShadow_ColumnHeader_3")
        '
        'LVCallNumberList
        '
        Me.LVCallNumberList.BackColor = System.Drawing.SystemColors.Window
        Me.LVCallNumberList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._LVCallNumberList_ColumnHeader_1, Me._LVCallNumberList_ColumnHeader_2, Me._LVCallNumberList_ColumnHeader_3})
        Me.LVCallNumberList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LVCallNumberList.FullRowSelect = True
        Me.LVCallNumberList.HideSelection = False
        resources.ApplyResources(Me.LVCallNumberList, "LVCallNumberList")
        Me.LVCallNumberList.Name = "LVCallNumberList"
        Me.LVCallNumberList.UseCompatibleStateImageBehavior = False
        Me.LVCallNumberList.View = System.Windows.Forms.View.Details
        '
        '_LVCallNumberList_ColumnHeader_1
        '
        resources.ApplyResources(Me._LVCallNumberList_ColumnHeader_1, "_LVCallNumberList_ColumnHeader_1")
        '
        '_LVCallNumberList_ColumnHeader_2
        '
        resources.ApplyResources(Me._LVCallNumberList_ColumnHeader_2, "_LVCallNumberList_ColumnHeader_2")
        '
        '_LVCallNumberList_ColumnHeader_3
        '
        resources.ApplyResources(Me._LVCallNumberList_ColumnHeader_3, "_LVCallNumberList_ColumnHeader_3")
        '
        'TabWasPressed
        '
        Me.TabWasPressed.AcceptsReturn = True
        Me.TabWasPressed.BackColor = System.Drawing.SystemColors.Window
        Me.TabWasPressed.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TabWasPressed.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.TabWasPressed, "TabWasPressed")
        Me.TabWasPressed.Name = "TabWasPressed"
        Me.TabWasPressed.TabStop = False
        '
        'ShiftTabWasPressed
        '
        Me.ShiftTabWasPressed.AcceptsReturn = True
        Me.ShiftTabWasPressed.BackColor = System.Drawing.SystemColors.Window
        Me.ShiftTabWasPressed.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ShiftTabWasPressed.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.ShiftTabWasPressed, "ShiftTabWasPressed")
        Me.ShiftTabWasPressed.Name = "ShiftTabWasPressed"
        Me.ShiftTabWasPressed.TabStop = False
        '
        'LabelEditChecker
        '
        Me.LabelEditChecker.Interval = 400
        '
        'CallNumberList
        '
        Me.Controls.Add(Me.LabelEdit)
        Me.Controls.Add(Me.CallNumberListShadow)
        Me.Controls.Add(Me.LVCallNumberList)
        Me.Controls.Add(Me.TabWasPressed)
        Me.Controls.Add(Me.ShiftTabWasPressed)
        resources.ApplyResources(Me, "$this")
        Me.Name = "CallNumberList"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
