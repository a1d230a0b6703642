<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AppendFaxjobDialog
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AppendFaxjobDialog))
        Me.append_yes = New System.Windows.Forms.Button()
        Me.append_no = New System.Windows.Forms.Button()
        Me.Timer_AppendFaxJob = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox_AppendFaxJob = New System.Windows.Forms.PictureBox()
        Me.Label_Question = New System.Windows.Forms.Label()
        CType(Me.PictureBox_AppendFaxJob, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'append_yes
        '
        resources.ApplyResources(Me.append_yes, "append_yes")
        Me.append_yes.Name = "append_yes"
        '
        'append_no
        '
        resources.ApplyResources(Me.append_no, "append_no")
        Me.append_no.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.append_no.Name = "append_no"
        '
        'Timer_AppendFaxJob
        '
        Me.Timer_AppendFaxJob.Enabled = true
        Me.Timer_AppendFaxJob.Interval = 1000
        '
        'PictureBox_AppendFaxJob
        '
        resources.ApplyResources(Me.PictureBox_AppendFaxJob, "PictureBox_AppendFaxJob")
        Me.PictureBox_AppendFaxJob.Image = Global.FenreNo.My.Resources.Resources.Icon_48
        Me.PictureBox_AppendFaxJob.Name = "PictureBox_AppendFaxJob"
        Me.PictureBox_AppendFaxJob.TabStop = false
        '
        'Label_Question
        '
        resources.ApplyResources(Me.Label_Question, "Label_Question")
        Me.Label_Question.Name = "Label_Question"
        '
        'AppendFaxjobDialog
        '
        Me.AcceptButton = Me.append_yes
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.append_no
        Me.Controls.Add(Me.append_no)
        Me.Controls.Add(Me.append_yes)
        Me.Controls.Add(Me.Label_Question)
        Me.Controls.Add(Me.PictureBox_AppendFaxJob)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "AppendFaxjobDialog"
        Me.ShowIcon = false
        Me.ShowInTaskbar = false
        CType(Me.PictureBox_AppendFaxJob, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents append_yes As Button
    Friend WithEvents append_no As Button
    Friend WithEvents Timer_AppendFaxJob As System.Windows.Forms.Timer
    Friend WithEvents PictureBox_AppendFaxJob As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Question As System.Windows.Forms.Label
End Class
