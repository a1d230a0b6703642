Partial Friend Class cFaxView
	Inherits System.Windows.Forms.Form
#Region "Vom Windows Form Designer generierter Code "
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	Public WithEvents JobListSorter As System.Windows.Forms.Timer
	Public WithEvents JobList As FenreNo.DoubleBufferedListView
	Public WithEvents SpoolerTimer As System.Windows.Forms.Timer
	Public WithEvents RefreshTimer As System.Windows.Forms.Timer
	Public WithEvents ToolbarImages As System.Windows.Forms.ImageList
	Public WithEvents TreeViewImages As System.Windows.Forms.ImageList
	Public WithEvents TB_NewQuickFax As System.Windows.Forms.ToolStripButton
	Public WithEvents _Toolbar_Button2 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents TB_MarkedJobs As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents TB_AllJobs As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents TB_Reload As System.Windows.Forms.ToolStripDropDownButton
	Public WithEvents TB_ShowReport As System.Windows.Forms.ToolStripButton
	Public WithEvents TB_SaveReport As System.Windows.Forms.ToolStripButton
	Public WithEvents TB_ShowImage As System.Windows.Forms.ToolStripButton
	Public WithEvents _Toolbar_Button7 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents TB_CancelJob As System.Windows.Forms.ToolStripButton
	Public WithEvents TB_DeleteJob As System.Windows.Forms.ToolStripButton
	Public WithEvents _Toolbar_Button10_Splitter1 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents TB_ReSendAll As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents TB_ReSendNotOK As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents TB_ReSend As System.Windows.Forms.ToolStripDropDownButton
	Public WithEvents _Toolbar_Button12_Splitter2 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents TB_GotoBlackList As System.Windows.Forms.ToolStripButton
	Public WithEvents Toolbar As System.Windows.Forms.ToolStrip
	Public WithEvents SB_StatusText As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents SB_Selected As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents SB_NoServerConnection As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents SB_ProfileName As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents StatusBar As System.Windows.Forms.StatusStrip
	Public WithEvents Help_Top As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
#End Region
End Class
