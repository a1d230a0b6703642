Partial Class cFaxView
    Inherits System.Windows.Forms.Form

    Public WithEvents Menu_PopUp_SendtoAll2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_PopUp_SendtoAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_PopUp_SendtoNotOK As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_PopUp_DeriveJob As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_PopUp_ReloadState As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_PopUp_ShowReport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_PopUp_SaveReport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_PopUp_ShowImage As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_PopUp_CancelJob As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_PopUp_DeleteJob As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_PopUp_ShowJobFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_PopUp_CopyJobId As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_NewQuickFax As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_ShowReport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_SaveReport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_ReleaseJob As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_ReloadState As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_ShowImage As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_SaveImage As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_SendtoAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_SendtoNotOK As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_DeriveJob As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_CancelJob As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_DeleteJob As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_ExitProgram As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Job_Top As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Refresh As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_GotoCurrentFolder As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_GotoOutbox As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_GotoDraftsbox As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_ToolbarStyle As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_View As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Show_Profiles As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Show_Settings As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Goto_PBlacklist As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Settings As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Readme As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_FAQs As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Update As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_About As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _Help_Top_1 As System.Windows.Forms.ToolStripMenuItem
End Class
