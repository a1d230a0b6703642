Imports VB = Microsoft.VisualBasic
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class cIPC

    '!!!! hier keine Controls hinzufügen oder Eigenschaften  ändern !!!!

    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            Try
                WMCom.myIPC = Nothing
                MyBase.Dispose(Disposing)
            Catch ex As Exception
            End Try
        End Try
    End Sub

        ''Container für das Formular (dynamischer Speicher)
        Private components as System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Menu_ZeroSender_Show As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Popup As System.Windows.Forms.ToolStripMenuItem
            Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents Recipient As System.Windows.Forms.ComboBox
    Public WithEvents HandleMessage As System.Windows.Forms.Timer
    Public WithEvents ReceivedMessages As System.Windows.Forms.ListBox
    Public WithEvents Message As System.Windows.Forms.ComboBox
    Public WithEvents SendDataButton As System.Windows.Forms.Button
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    ' Hinweis: Die folgende Prozedur ist für den Designer erforderlich.
    ' Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    ' Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(cIPC))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.Menu_Popup = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_ZeroSender_Show = New System.Windows.Forms.ToolStripMenuItem
        Me.Recipient = New System.Windows.Forms.ComboBox
        Me.HandleMessage = New System.Windows.Forms.Timer(Me.components)
        Me.ReceivedMessages = New System.Windows.Forms.ListBox
        Me.Message = New System.Windows.Forms.ComboBox
        Me.SendDataButton = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.MainMenu1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Popup})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(375, 24)
        Me.MainMenu1.TabIndex = 6
        Me.MainMenu1.Visible = False
        '
        'Menu_Popup
        '
        Me.Menu_Popup.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_ZeroSender_Show})
        Me.Menu_Popup.Name = "Menu_Popup"
        Me.Menu_Popup.Size = New System.Drawing.Size(55, 20)
        Me.Menu_Popup.Text = "PopUp"
        Me.Menu_Popup.Visible = False
        '
        'Menu_ZeroSender_Show
        '
        Me.Menu_ZeroSender_Show.Name = "Menu_ZeroSender_Show"
        Me.Menu_ZeroSender_Show.Size = New System.Drawing.Size(242, 22)
        Me.Menu_ZeroSender_Show.Text = "Anwendungsprotokoll anzeigen"
        '
        'Recipient
        '
        Me.Recipient.BackColor = System.Drawing.SystemColors.Window
        Me.Recipient.Cursor = System.Windows.Forms.Cursors.Default
        Me.Recipient.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Recipient.Location = New System.Drawing.Point(36, 12)
        Me.Recipient.Name = "Recipient"
        Me.Recipient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Recipient.Size = New System.Drawing.Size(85, 21)
        Me.Recipient.TabIndex = 5
        '
        'HandleMessage
        '
        Me.HandleMessage.Enabled = True
        '
        'ReceivedMessages
        '
        Me.ReceivedMessages.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ReceivedMessages.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.ReceivedMessages.Cursor = System.Windows.Forms.Cursors.Default
        Me.ReceivedMessages.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReceivedMessages.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ReceivedMessages.ItemHeight = 14
        Me.ReceivedMessages.Location = New System.Drawing.Point(36, 44)
        Me.ReceivedMessages.Name = "ReceivedMessages"
        Me.ReceivedMessages.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ReceivedMessages.Size = New System.Drawing.Size(335, 172)
        Me.ReceivedMessages.TabIndex = 4
        '
        'Message
        '
        Me.Message.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Message.BackColor = System.Drawing.SystemColors.Window
        Me.Message.Cursor = System.Windows.Forms.Cursors.Default
        Me.Message.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Message.Location = New System.Drawing.Point(124, 12)
        Me.Message.Name = "Message"
        Me.Message.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Message.Size = New System.Drawing.Size(176, 21)
        Me.Message.TabIndex = 1
        '
        'SendDataButton
        '
        Me.SendDataButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SendDataButton.BackColor = System.Drawing.SystemColors.Control
        Me.SendDataButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.SendDataButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SendDataButton.Location = New System.Drawing.Point(306, 11)
        Me.SendDataButton.Name = "SendDataButton"
        Me.SendDataButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SendDataButton.Size = New System.Drawing.Size(65, 21)
        Me.SendDataButton.TabIndex = 0
        Me.SendDataButton.Text = "Send Data"
        Me.SendDataButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(4, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(25, 17)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "In:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(4, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(25, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Out:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cIPC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(383, 242)
        Me.Controls.Add(Me.Recipient)
        Me.Controls.Add(Me.ReceivedMessages)
        Me.Controls.Add(Me.Message)
        Me.Controls.Add(Me.SendDataButton)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(10000, 30)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "cIPC"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.TopMost = True
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
