<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProfileBilling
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
    Friend WithEvents ShowBillingCode As System.Windows.Forms.CheckBox
    Friend WithEvents _BillingLabel_3 As System.Windows.Forms.Label
    Friend WithEvents _BillingLabel_2 As System.Windows.Forms.Label
    Friend WithEvents Frame3 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Frame2 As System.Windows.Forms.Panel
    Friend WithEvents DefaultBillingCode As System.Windows.Forms.TextBox
    Friend WithEvents UseBillingCode As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents _BillingLabel_0 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.Panel
    Friend WithEvents BillingLabel As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProfileBilling))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame3 = New System.Windows.Forms.Panel
        Me.CountUpDown = New System.Windows.Forms.NumericUpDown
        Me.ShowBillingCode = New System.Windows.Forms.CheckBox
        Me._BillingLabel_3 = New System.Windows.Forms.Label
        Me._BillingLabel_2 = New System.Windows.Forms.Label
        Me.Frame2 = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.Frame1 = New System.Windows.Forms.Panel
        Me.MandatoryBillingCode = New System.Windows.Forms.CheckBox
        Me.DefaultBillingCode = New System.Windows.Forms.TextBox
        Me.UseBillingCode = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me._BillingLabel_0 = New System.Windows.Forms.Label
        Me.BillingLabel = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Frame3.SuspendLayout()
        CType(Me.CountUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        CType(Me.BillingLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.Color.Transparent
        Me.Frame3.Controls.Add(Me.CountUpDown)
        Me.Frame3.Controls.Add(Me.ShowBillingCode)
        Me.Frame3.Controls.Add(Me._BillingLabel_3)
        Me.Frame3.Controls.Add(Me._BillingLabel_2)
        Me.Frame3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame3.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.Frame3, "Frame3")
        Me.Frame3.Name = "Frame3"
        '
        'CountUpDown
        '
        resources.ApplyResources(Me.CountUpDown, "CountUpDown")
        Me.CountUpDown.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.CountUpDown.Name = "CountUpDown"
        '
        'ShowBillingCode
        '
        Me.ShowBillingCode.BackColor = System.Drawing.Color.Transparent
        Me.ShowBillingCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.ShowBillingCode.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.ShowBillingCode, "ShowBillingCode")
        Me.ShowBillingCode.Name = "ShowBillingCode"
        Me.ShowBillingCode.UseVisualStyleBackColor = False
        '
        '_BillingLabel_3
        '
        Me._BillingLabel_3.BackColor = System.Drawing.Color.Transparent
        Me._BillingLabel_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._BillingLabel_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BillingLabel.SetIndex(Me._BillingLabel_3, CType(3, Short))
        resources.ApplyResources(Me._BillingLabel_3, "_BillingLabel_3")
        Me._BillingLabel_3.Name = "_BillingLabel_3"
        '
        '_BillingLabel_2
        '
        Me._BillingLabel_2.BackColor = System.Drawing.Color.Transparent
        Me._BillingLabel_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._BillingLabel_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BillingLabel.SetIndex(Me._BillingLabel_2, CType(2, Short))
        resources.ApplyResources(Me._BillingLabel_2, "_BillingLabel_2")
        Me._BillingLabel_2.Name = "_BillingLabel_2"
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.Color.Transparent
        Me.Frame2.Controls.Add(Me.Label5)
        Me.Frame2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame2.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.Frame2, "Frame2")
        Me.Frame2.Name = "Frame2"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Name = "Label5"
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.Transparent
        Me.Frame1.Controls.Add(Me.MandatoryBillingCode)
        Me.Frame1.Controls.Add(Me.DefaultBillingCode)
        Me.Frame1.Controls.Add(Me.UseBillingCode)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me._BillingLabel_0)
        Me.Frame1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame1.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.Frame1, "Frame1")
        Me.Frame1.Name = "Frame1"
        '
        'MandatoryBillingCode
        '
        resources.ApplyResources(Me.MandatoryBillingCode, "MandatoryBillingCode")
        Me.MandatoryBillingCode.Name = "MandatoryBillingCode"
        Me.MandatoryBillingCode.UseVisualStyleBackColor = True
        '
        'DefaultBillingCode
        '
        Me.DefaultBillingCode.AcceptsReturn = True
        Me.DefaultBillingCode.BackColor = System.Drawing.SystemColors.Window
        Me.DefaultBillingCode.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DefaultBillingCode.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.DefaultBillingCode, "DefaultBillingCode")
        Me.DefaultBillingCode.Name = "DefaultBillingCode"
        '
        'UseBillingCode
        '
        Me.UseBillingCode.BackColor = System.Drawing.Color.Transparent
        Me.UseBillingCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.UseBillingCode.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.UseBillingCode, "UseBillingCode")
        Me.UseBillingCode.Name = "UseBillingCode"
        Me.UseBillingCode.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        '_BillingLabel_0
        '
        Me._BillingLabel_0.BackColor = System.Drawing.Color.Transparent
        Me._BillingLabel_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._BillingLabel_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BillingLabel.SetIndex(Me._BillingLabel_0, CType(0, Short))
        resources.ApplyResources(Me._BillingLabel_0, "_BillingLabel_0")
        Me._BillingLabel_0.Name = "_BillingLabel_0"
        '
        'ProfileBilling
        '
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        resources.ApplyResources(Me, "$this")
        Me.Name = "ProfileBilling"
        Me.Frame3.ResumeLayout(False)
        CType(Me.CountUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame2.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        CType(Me.BillingLabel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CountUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents MandatoryBillingCode As System.Windows.Forms.CheckBox

End Class
