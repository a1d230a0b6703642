Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProfileODBC
    Inherits System.Windows.Forms.UserControl

    'UserControl1 überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProfileODBC))
        Me.L_DNS = New System.Windows.Forms.Label
        Me.cmb_DNS = New System.Windows.Forms.ComboBox
        Me.tTableName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.numReadFrom = New System.Windows.Forms.NumericUpDown
        Me.numReadTo = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.numDesCol = New System.Windows.Forms.NumericUpDown
        Me.numNumCol = New System.Windows.Forms.NumericUpDown
        Me.Button1 = New System.Windows.Forms.Button
        Me.btn_Test = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button3 = New System.Windows.Forms.Button
        Me.TextBox_ConnectionString = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        CType(Me.numReadFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numReadTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numDesCol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numNumCol, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'L_DNS
        '
        resources.ApplyResources(Me.L_DNS, "L_DNS")
        Me.L_DNS.Name = "L_DNS"
        '
        'cmb_DNS
        '
        resources.ApplyResources(Me.cmb_DNS, "cmb_DNS")
        Me.cmb_DNS.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_DNS.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_DNS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_DNS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_DNS.Name = "cmb_DNS"
        Me.cmb_DNS.Sorted = True
        Me.ToolTip1.SetToolTip(Me.cmb_DNS, resources.GetString("cmb_DNS.ToolTip"))
        '
        'tTableName
        '
        resources.ApplyResources(Me.tTableName, "tTableName")
        Me.tTableName.Name = "tTableName"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'numReadFrom
        '
        resources.ApplyResources(Me.numReadFrom, "numReadFrom")
        Me.numReadFrom.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numReadFrom.Name = "numReadFrom"
        Me.numReadFrom.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'numReadTo
        '
        resources.ApplyResources(Me.numReadTo, "numReadTo")
        Me.numReadTo.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.numReadTo.Name = "numReadTo"
        Me.numReadTo.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'numDesCol
        '
        resources.ApplyResources(Me.numDesCol, "numDesCol")
        Me.numDesCol.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numDesCol.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numDesCol.Name = "numDesCol"
        Me.numDesCol.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'numNumCol
        '
        resources.ApplyResources(Me.numNumCol, "numNumCol")
        Me.numNumCol.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numNumCol.Name = "numNumCol"
        Me.numNumCol.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btn_Test
        '
        resources.ApplyResources(Me.btn_Test, "btn_Test")
        Me.btn_Test.Image = My.Resources.Resources.Ok_Vista_161
        Me.btn_Test.Name = "btn_Test"
        Me.ToolTip1.SetToolTip(Me.btn_Test, resources.GetString("btn_Test.ToolTip"))
        Me.btn_Test.UseVisualStyleBackColor = True
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Image = My.Resources.Resources.ODBCConfig_Vista_16
        Me.Button2.Name = "Button2"
        Me.ToolTip1.SetToolTip(Me.Button2, resources.GetString("Button2.ToolTip"))
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Image = My.Resources.Resources.Reload_Vista_16
        Me.Button3.Name = "Button3"
        Me.ToolTip1.SetToolTip(Me.Button3, resources.GetString("Button3.ToolTip"))
        Me.Button3.UseVisualStyleBackColor = True
        '
        'TextBox_ConnectionString
        '
        resources.ApplyResources(Me.TextBox_ConnectionString, "TextBox_ConnectionString")
        Me.TextBox_ConnectionString.Name = "TextBox_ConnectionString"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'ProfileODBC
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBox_ConnectionString)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.numDesCol)
        Me.Controls.Add(Me.numNumCol)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.numReadTo)
        Me.Controls.Add(Me.numReadFrom)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tTableName)
        Me.Controls.Add(Me.btn_Test)
        Me.Controls.Add(Me.cmb_DNS)
        Me.Controls.Add(Me.L_DNS)
        Me.Name = "ProfileODBC"
        CType(Me.numReadFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numReadTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numDesCol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numNumCol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents L_DNS As System.Windows.Forms.Label
    Friend WithEvents cmb_DNS As System.Windows.Forms.ComboBox
    Friend WithEvents btn_Test As System.Windows.Forms.Button
    Friend WithEvents tTableName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents numReadFrom As System.Windows.Forms.NumericUpDown
    Friend WithEvents numReadTo As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents numDesCol As System.Windows.Forms.NumericUpDown
    Friend WithEvents numNumCol As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents TextBox_ConnectionString As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label

End Class
