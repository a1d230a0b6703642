<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_CoverSheetEditor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_CoverSheetEditor))
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.OpenFileDialog_Image = New System.Windows.Forms.OpenFileDialog()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton_Undo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_Redo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripComboBox_FontName = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripComboBox_FontSize = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_TextBold = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_TextItalic = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_TextUnderline = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_TextStrikethrough = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_IncreaseFontSize = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_DecreaseFontSize = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_AlignLeft = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_AlignCenter = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_AlignRight = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_DecreaseIndent = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_IncreaseIndent = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_Picture = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem_PictureInsert = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScalePictureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Button_OK = New System.Windows.Forms.Button()
        Me.Button_Cancel = New System.Windows.Forms.Button()
        Me.Button_Apply = New System.Windows.Forms.Button()
        Me.RichTextBox_CoverSheet = New FenreNo.RichTextBoxPrintCtrl()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PageSetupDialog1
        '
        Me.PageSetupDialog1.AllowOrientation = False
        Me.PageSetupDialog1.AllowPaper = False
        Me.PageSetupDialog1.AllowPrinter = False
        Me.PageSetupDialog1.ShowNetwork = False
        '
        'OpenFileDialog_Image
        '
        resources.ApplyResources(Me.OpenFileDialog_Image, "OpenFileDialog_Image")
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton_Undo, Me.ToolStripButton_Redo, Me.ToolStripSeparator4, Me.ToolStripComboBox_FontName, Me.ToolStripComboBox_FontSize, Me.ToolStripSeparator2, Me.ToolStripButton_TextBold, Me.ToolStripButton_TextItalic, Me.ToolStripButton_TextUnderline, Me.ToolStripButton_TextStrikethrough, Me.ToolStripButton_IncreaseFontSize, Me.ToolStripButton_DecreaseFontSize, Me.ToolStripSeparator1, Me.ToolStripButton_AlignLeft, Me.ToolStripButton_AlignCenter, Me.ToolStripButton_AlignRight, Me.ToolStripButton_DecreaseIndent, Me.ToolStripButton_IncreaseIndent, Me.ToolStripSeparator3, Me.ToolStripButton_Picture})
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'ToolStripButton_Undo
        '
        Me.ToolStripButton_Undo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton_Undo, "ToolStripButton_Undo")
        Me.ToolStripButton_Undo.Name = "ToolStripButton_Undo"
        '
        'ToolStripButton_Redo
        '
        Me.ToolStripButton_Redo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton_Redo, "ToolStripButton_Redo")
        Me.ToolStripButton_Redo.Name = "ToolStripButton_Redo"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'ToolStripComboBox_FontName
        '
        Me.ToolStripComboBox_FontName.AutoToolTip = True
        Me.ToolStripComboBox_FontName.Name = "ToolStripComboBox_FontName"
        resources.ApplyResources(Me.ToolStripComboBox_FontName, "ToolStripComboBox_FontName")
        '
        'ToolStripComboBox_FontSize
        '
        Me.ToolStripComboBox_FontSize.AutoToolTip = True
        resources.ApplyResources(Me.ToolStripComboBox_FontSize, "ToolStripComboBox_FontSize")
        Me.ToolStripComboBox_FontSize.Name = "ToolStripComboBox_FontSize"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'ToolStripButton_TextBold
        '
        Me.ToolStripButton_TextBold.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton_TextBold, "ToolStripButton_TextBold")
        Me.ToolStripButton_TextBold.Name = "ToolStripButton_TextBold"
        '
        'ToolStripButton_TextItalic
        '
        Me.ToolStripButton_TextItalic.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton_TextItalic, "ToolStripButton_TextItalic")
        Me.ToolStripButton_TextItalic.Name = "ToolStripButton_TextItalic"
        '
        'ToolStripButton_TextUnderline
        '
        Me.ToolStripButton_TextUnderline.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton_TextUnderline, "ToolStripButton_TextUnderline")
        Me.ToolStripButton_TextUnderline.Name = "ToolStripButton_TextUnderline"
        '
        'ToolStripButton_TextStrikethrough
        '
        Me.ToolStripButton_TextStrikethrough.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton_TextStrikethrough, "ToolStripButton_TextStrikethrough")
        Me.ToolStripButton_TextStrikethrough.Name = "ToolStripButton_TextStrikethrough"
        '
        'ToolStripButton_IncreaseFontSize
        '
        Me.ToolStripButton_IncreaseFontSize.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton_IncreaseFontSize, "ToolStripButton_IncreaseFontSize")
        Me.ToolStripButton_IncreaseFontSize.Name = "ToolStripButton_IncreaseFontSize"
        '
        'ToolStripButton_DecreaseFontSize
        '
        Me.ToolStripButton_DecreaseFontSize.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton_DecreaseFontSize, "ToolStripButton_DecreaseFontSize")
        Me.ToolStripButton_DecreaseFontSize.Name = "ToolStripButton_DecreaseFontSize"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ToolStripButton_AlignLeft
        '
        Me.ToolStripButton_AlignLeft.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton_AlignLeft, "ToolStripButton_AlignLeft")
        Me.ToolStripButton_AlignLeft.Name = "ToolStripButton_AlignLeft"
        '
        'ToolStripButton_AlignCenter
        '
        Me.ToolStripButton_AlignCenter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton_AlignCenter, "ToolStripButton_AlignCenter")
        Me.ToolStripButton_AlignCenter.Name = "ToolStripButton_AlignCenter"
        '
        'ToolStripButton_AlignRight
        '
        Me.ToolStripButton_AlignRight.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton_AlignRight, "ToolStripButton_AlignRight")
        Me.ToolStripButton_AlignRight.Name = "ToolStripButton_AlignRight"
        '
        'ToolStripButton_DecreaseIndent
        '
        Me.ToolStripButton_DecreaseIndent.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton_DecreaseIndent, "ToolStripButton_DecreaseIndent")
        Me.ToolStripButton_DecreaseIndent.Name = "ToolStripButton_DecreaseIndent"
        '
        'ToolStripButton_IncreaseIndent
        '
        Me.ToolStripButton_IncreaseIndent.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton_IncreaseIndent, "ToolStripButton_IncreaseIndent")
        Me.ToolStripButton_IncreaseIndent.Name = "ToolStripButton_IncreaseIndent"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'ToolStripButton_Picture
        '
        Me.ToolStripButton_Picture.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_Picture.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_PictureInsert, Me.ScalePictureToolStripMenuItem})
        resources.ApplyResources(Me.ToolStripButton_Picture, "ToolStripButton_Picture")
        Me.ToolStripButton_Picture.Name = "ToolStripButton_Picture"
        '
        'ToolStripMenuItem_PictureInsert
        '
        Me.ToolStripMenuItem_PictureInsert.Name = "ToolStripMenuItem_PictureInsert"
        resources.ApplyResources(Me.ToolStripMenuItem_PictureInsert, "ToolStripMenuItem_PictureInsert")
        '
        'ScalePictureToolStripMenuItem
        '
        resources.ApplyResources(Me.ScalePictureToolStripMenuItem, "ScalePictureToolStripMenuItem")
        Me.ScalePictureToolStripMenuItem.Name = "ScalePictureToolStripMenuItem"
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'Button_OK
        '
        resources.ApplyResources(Me.Button_OK, "Button_OK")
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.UseVisualStyleBackColor = True
        '
        'Button_Cancel
        '
        resources.ApplyResources(Me.Button_Cancel, "Button_Cancel")
        Me.Button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.UseVisualStyleBackColor = True
        '
        'Button_Apply
        '
        resources.ApplyResources(Me.Button_Apply, "Button_Apply")
        Me.Button_Apply.Name = "Button_Apply"
        Me.Button_Apply.UseVisualStyleBackColor = True
        '
        'RichTextBox_CoverSheet
        '
        resources.ApplyResources(Me.RichTextBox_CoverSheet, "RichTextBox_CoverSheet")
        Me.RichTextBox_CoverSheet.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox_CoverSheet.DetectUrls = False
        Me.RichTextBox_CoverSheet.HideSelection = False
        Me.RichTextBox_CoverSheet.Name = "RichTextBox_CoverSheet"
        Me.RichTextBox_CoverSheet.PrintHeight = 0
        Me.RichTextBox_CoverSheet.PrintWidth = 0
        Me.RichTextBox_CoverSheet.ShortcutsEnabled = False
        '
        'Form_CoverSheetEditor
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button_Cancel
        Me.Controls.Add(Me.Button_Apply)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.Button_OK)
        Me.Controls.Add(Me.RichTextBox_CoverSheet)
        Me.Controls.Add(Me.ToolStrip1)
        Me.DoubleBuffered = True
        Me.MinimizeBox = False
        Me.Name = "Form_CoverSheetEditor"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents OpenFileDialog_Image As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton_AlignLeft As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton_AlignCenter As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton_AlignRight As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton_DecreaseIndent As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton_IncreaseIndent As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton_TextBold As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton_TextItalic As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton_TextUnderline As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton_TextStrikethrough As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton_IncreaseFontSize As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton_DecreaseFontSize As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripComboBox_FontName As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripComboBox_FontSize As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton_Picture As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem_PictureInsert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScalePictureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RichTextBox_CoverSheet As RichTextBoxPrintCtrl
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    Friend WithEvents Button_Apply As System.Windows.Forms.Button
    Friend WithEvents ToolStripButton_Undo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton_Redo As System.Windows.Forms.ToolStripButton
End Class
