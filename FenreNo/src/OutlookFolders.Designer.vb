<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OutlookFolders
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OutlookFolders))
    Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
    Me.OK_Button = New System.Windows.Forms.Button()
    Me.Cancel_Button = New System.Windows.Forms.Button()
    Me.tree_Ordner = New System.Windows.Forms.TreeView()
    Me.TableLayoutPanel1.SuspendLayout()
    Me.SuspendLayout()
    '
    'TableLayoutPanel1
    '
    Me.TableLayoutPanel1.AccessibleDescription = Nothing
    Me.TableLayoutPanel1.AccessibleName = Nothing
    resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
    Me.TableLayoutPanel1.BackgroundImage = Nothing
    Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
    Me.TableLayoutPanel1.Font = Nothing
    Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
    '
    'OK_Button
    '
    Me.OK_Button.AccessibleDescription = Nothing
    Me.OK_Button.AccessibleName = Nothing
    resources.ApplyResources(Me.OK_Button, "OK_Button")
    Me.OK_Button.BackgroundImage = Nothing
    Me.OK_Button.Font = Nothing
    Me.OK_Button.Name = "OK_Button"
    '
    'Cancel_Button
    '
    Me.Cancel_Button.AccessibleDescription = Nothing
    Me.Cancel_Button.AccessibleName = Nothing
    resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
    Me.Cancel_Button.BackgroundImage = Nothing
    Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Cancel_Button.Font = Nothing
    Me.Cancel_Button.Name = "Cancel_Button"
    '
    'tree_Ordner
    '
    Me.tree_Ordner.AccessibleDescription = Nothing
    Me.tree_Ordner.AccessibleName = Nothing
    resources.ApplyResources(Me.tree_Ordner, "tree_Ordner")
    Me.tree_Ordner.BackgroundImage = Nothing
    Me.tree_Ordner.Font = Nothing
    Me.tree_Ordner.HideSelection = False
    Me.tree_Ordner.Name = "tree_Ordner"
    '
    'OutlookFolders
    '
    Me.AcceptButton = Me.OK_Button
    Me.AccessibleDescription = Nothing
    Me.AccessibleName = Nothing
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackgroundImage = Nothing
    Me.CancelButton = Me.Cancel_Button
    Me.Controls.Add(Me.tree_Ordner)
    Me.Controls.Add(Me.TableLayoutPanel1)
    Me.Font = Nothing
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "OutlookFolders"
    Me.ShowInTaskbar = False
    Me.TopMost = True
    Me.TableLayoutPanel1.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents Cancel_Button As System.Windows.Forms.Button
  Friend WithEvents tree_Ordner As System.Windows.Forms.TreeView
  Friend WithEvents OK_Button As System.Windows.Forms.Button

End Class
