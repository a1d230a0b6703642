<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProfilesInTaskBar
#Region "Fixed Designercode"
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer 

    'NOTE: The following procedure is required by the Windows Form Designer
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip 

    <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    IsInitializing = True
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ProfilesInTaskBar))
    Me.components = New System.ComponentModel.Container
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
    Me.SuspendLayout()
    '
    'ToolTip1
    '
    Me.ToolTip1.Active = True
    '
    'ProfilesInTaskBar
    '
    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    Me.BackColor = System.Drawing.SystemColors.Menu
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.ClientSize = New System.Drawing.Size(0, 0)
    Me.Location = New System.Drawing.Point(3, 22)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ControlBox = True
    Me.Enabled = True
    Me.KeyPreview = False
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Me.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.ShowInTaskbar = True
    Me.HelpButton = False
    Me.WindowState = System.Windows.Forms.FormWindowState.Normal
    Me.Name = "ProfilesInTaskBar"
    Me.ResumeLayout(False)
    Me.PerformLayout()
    IsInitializing = False

  End Sub

#End Region


End Class
