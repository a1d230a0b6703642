Partial Class cReportForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public WithEvents TB_ReSendAll As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents TB_ReSendNotOK As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents TB_ReSendMarked As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents TB_DeriveJob As System.Windows.Forms.ToolStripDropDownButton
    Public WithEvents _Toolbar_Button2 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents TB_ReloadState As System.Windows.Forms.ToolStripButton
	Public WithEvents TB_ShowImage As System.Windows.Forms.ToolStripButton
	Public WithEvents TB_SaveReportAll As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents Tb_SaveReportMarked As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Tb_SaveReport As System.Windows.Forms.ToolStripDropDownButton
    Public WithEvents _TBButt_Splitter As System.Windows.Forms.ToolStripSeparator
	Public WithEvents TB_CancelJob As System.Windows.Forms.ToolStripButton
	Public WithEvents TB_DeleteJob As System.Windows.Forms.ToolStripButton
    Public WithEvents _TBButt_Splitter2 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents TB_GotoBlackList As System.Windows.Forms.ToolStripButton
    Public WithEvents Toolbar As System.Windows.Forms.ToolStrip
	Public WithEvents Menu_Column As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents SuccessBox As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
#End Region 
End Class
