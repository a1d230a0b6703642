Partial Friend Class cFaxView
    Inherits System.Windows.Forms.Form

#Region "Vom Windows Form Designer generiert"

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(cFaxView))
        Me.ArchiveSplitter = New System.Windows.Forms.SplitContainer
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.Job_Top = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_NewQuickFax = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.Menu_ShowReport = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_SaveReport = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_ReleaseJob = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_ReloadState = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_ShowImage = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_SaveImage = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.Menu_DeriveJob = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_SendtoAll = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_SendtoNotOK = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_CancelJob = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_DeleteJob = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.Menu_ExitProgram = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_View = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_Refresh = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_GotoCurrentFolder = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_GotoOutbox = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_GotoDraftsbox = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_ToolbarStyle = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_Settings = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_Show_Profiles = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_Show_Settings = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_Goto_PBlacklist = New System.Windows.Forms.ToolStripMenuItem
        Me._Help_Top_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_Readme = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_FAQs = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_Update = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_About = New System.Windows.Forms.ToolStripMenuItem
        Me.JobList = New DoubleBufferedListView
        Me.PopUp_FaxView = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Menu_PopUp_ReleaseJob = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_PopUp_ReloadAfterError = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_PopUp_SendtoAll2 = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_PopUp_DeriveJob = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_PopUp_SendtoAll = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_PopUp_SendtoNotOK = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_PopUp_ReloadState = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_PopUp_ShowReport = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_PopUp_SaveReport = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_PopUp_ShowImage = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_PopUp_CancelJob = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_PopUp_DeleteJob = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_PopUp_ShowJobFile = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_PopUp_CopyJobId = New System.Windows.Forms.ToolStripMenuItem
        Me.ListViewImagesNew = New System.Windows.Forms.ImageList(Me.components)
        Me.Label_TimeInsert = New System.Windows.Forms.Label
        Me.Toolbar = New System.Windows.Forms.ToolStrip
        Me.ToolbarImages = New System.Windows.Forms.ImageList(Me.components)
        Me.TB_NewQuickFax = New System.Windows.Forms.ToolStripButton
        Me._Toolbar_Button2 = New System.Windows.Forms.ToolStripSeparator
        Me.TB_Reload = New System.Windows.Forms.ToolStripDropDownButton
        Me.TB_AllJobs = New System.Windows.Forms.ToolStripMenuItem
        Me.TB_MarkedJobs = New System.Windows.Forms.ToolStripMenuItem
        Me.TB_ShowReport = New System.Windows.Forms.ToolStripButton
        Me.TB_SaveReport = New System.Windows.Forms.ToolStripButton
        Me.TB_ShowImage = New System.Windows.Forms.ToolStripButton
        Me._Toolbar_Button7 = New System.Windows.Forms.ToolStripSeparator
        Me.TB_CancelJob = New System.Windows.Forms.ToolStripButton
        Me.TB_DeleteJob = New System.Windows.Forms.ToolStripButton
        Me._Toolbar_Button10_Splitter1 = New System.Windows.Forms.ToolStripSeparator
        Me.TB_ReSend = New System.Windows.Forms.ToolStripDropDownButton
        Me.TB_ReSendAll = New System.Windows.Forms.ToolStripMenuItem
        Me.TB_ReSendNotOK = New System.Windows.Forms.ToolStripMenuItem
        Me._Toolbar_Button12_Splitter2 = New System.Windows.Forms.ToolStripSeparator
        Me.TB_GotoBlackList = New System.Windows.Forms.ToolStripButton
        Me.StatusBar = New System.Windows.Forms.StatusStrip
        Me.SB_StatusText = New System.Windows.Forms.ToolStripStatusLabel
        Me.SB_Selected = New System.Windows.Forms.ToolStripStatusLabel
        Me.SB_NoServerConnection = New System.Windows.Forms.ToolStripStatusLabel
        Me.SB_ProfileName = New System.Windows.Forms.ToolStripStatusLabel
        Me.Easter = New System.Windows.Forms.TextBox
        Me.WeekNumTree = New DoubleBufferedTreeView
        Me.TreeViewImages = New System.Windows.Forms.ImageList(Me.components)
        Me.PopUp_ConnectionCheck = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Menu_PopUp_ConnectionCheck = New System.Windows.Forms.ToolStripMenuItem
        Me.PopUp_Transmitter = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Menu_PopUp_Xmit_Pause = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_PopUp_Xmit_Resume = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_PopUp_Xmit_Show = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_PopUp_Xmit_End = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_PopUp_Xmit = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_PopUp_Connection = New System.Windows.Forms.ToolStripMenuItem
        Me.JobListSorter = New System.Windows.Forms.Timer(Me.components)
        Me.SpoolerTimer = New System.Windows.Forms.Timer(Me.components)
        Me.RefreshTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Help_Top = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me.EventLog1 = New System.Diagnostics.EventLog
        Me.Timer_CheckConnect = New System.Windows.Forms.Timer(Me.components)
        Me.ArchiveSplitter.SuspendLayout()
        Me.MainMenu1.SuspendLayout()
        Me.PopUp_FaxView.SuspendLayout()
        Me.Toolbar.SuspendLayout()
        Me.StatusBar.SuspendLayout()
        Me.PopUp_ConnectionCheck.SuspendLayout()
        Me.PopUp_Transmitter.SuspendLayout()
        CType(Me.Help_Top, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EventLog1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ArchiveSplitter
        '
        resources.ApplyResources(Me.ArchiveSplitter, "ArchiveSplitter")
        Me.ArchiveSplitter.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.ArchiveSplitter.Name = "ArchiveSplitter"
        '
        'ArchiveSplitter.Panel1
        '
        resources.ApplyResources(Me.ArchiveSplitter.Panel1, "ArchiveSplitter.Panel1")
        Me.ArchiveSplitter.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.ToolTip1.SetToolTip(Me.ArchiveSplitter.Panel1, resources.GetString("ArchiveSplitter.Panel1.ToolTip"))
        '
        'ArchiveSplitter.Panel2
        '
        resources.ApplyResources(Me.ArchiveSplitter.Panel2, "ArchiveSplitter.Panel2")
        Me.ArchiveSplitter.Panel2.BackColor = System.Drawing.SystemColors.Window
        Me.ToolTip1.SetToolTip(Me.ArchiveSplitter.Panel2, resources.GetString("ArchiveSplitter.Panel2.ToolTip"))
        Me.ArchiveSplitter.TabStop = False
        Me.ToolTip1.SetToolTip(Me.ArchiveSplitter, resources.GetString("ArchiveSplitter.ToolTip"))
        '
        'MainMenu1
        '
        resources.ApplyResources(Me.MainMenu1, "MainMenu1")
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Job_Top, Me.Menu_View, Me.Menu_Settings, Me._Help_Top_1})
        Me.MainMenu1.Name = "MainMenu1"
        Me.ToolTip1.SetToolTip(Me.MainMenu1, resources.GetString("MainMenu1.ToolTip"))
        '
        'Job_Top
        '
        resources.ApplyResources(Me.Job_Top, "Job_Top")
        Me.Job_Top.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_NewQuickFax, Me.ToolStripSeparator3, Me.Menu_ShowReport, Me.Menu_SaveReport, Me.Menu_ReleaseJob, Me.Menu_ReloadState, Me.Menu_ShowImage, Me.Menu_SaveImage, Me.ToolStripSeparator2, Me.Menu_DeriveJob, Me.Menu_CancelJob, Me.Menu_DeleteJob, Me.ToolStripSeparator1, Me.Menu_ExitProgram})
        Me.Job_Top.Name = "Job_Top"
        '
        'Menu_NewQuickFax
        '
        resources.ApplyResources(Me.Menu_NewQuickFax, "Menu_NewQuickFax")
        Me.Menu_NewQuickFax.Image = My.Resources.Resources.Stern_Vista_16
        Me.Menu_NewQuickFax.Name = "Menu_NewQuickFax"
        '
        'ToolStripSeparator3
        '
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'Menu_ShowReport
        '
        resources.ApplyResources(Me.Menu_ShowReport, "Menu_ShowReport")
        Me.Menu_ShowReport.Image = My.Resources.Resources.ShowDetails_Vista_16
        Me.Menu_ShowReport.Name = "Menu_ShowReport"
        '
        'Menu_SaveReport
        '
        resources.ApplyResources(Me.Menu_SaveReport, "Menu_SaveReport")
        Me.Menu_SaveReport.Image = My.Resources.Resources.Export_Vista_16
        Me.Menu_SaveReport.Name = "Menu_SaveReport"
        '
        'Menu_ReleaseJob
        '
        resources.ApplyResources(Me.Menu_ReleaseJob, "Menu_ReleaseJob")
        Me.Menu_ReleaseJob.Image = My.Resources.Resources.SendFax_Vista_16
        Me.Menu_ReleaseJob.Name = "Menu_ReleaseJob"
        '
        'Menu_ReloadState
        '
        resources.ApplyResources(Me.Menu_ReloadState, "Menu_ReloadState")
        Me.Menu_ReloadState.Image = My.Resources.Resources.Reload_Vista_16
        Me.Menu_ReloadState.Name = "Menu_ReloadState"
        '
        'Menu_ShowImage
        '
        resources.ApplyResources(Me.Menu_ShowImage, "Menu_ShowImage")
        Me.Menu_ShowImage.Image = My.Resources.Resources.FaxView_Vista_16
        Me.Menu_ShowImage.Name = "Menu_ShowImage"
        '
        'Menu_SaveImage
        '
        resources.ApplyResources(Me.Menu_SaveImage, "Menu_SaveImage")
        Me.Menu_SaveImage.Image = My.Resources.Resources.Export_Vista_16
        Me.Menu_SaveImage.Name = "Menu_SaveImage"
        '
        'ToolStripSeparator2
        '
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'Menu_DeriveJob
        '
        resources.ApplyResources(Me.Menu_DeriveJob, "Menu_DeriveJob")
        Me.Menu_DeriveJob.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_SendtoAll, Me.Menu_SendtoNotOK})
        Me.Menu_DeriveJob.Image = My.Resources.Resources.Resend_Vista_16
        Me.Menu_DeriveJob.Name = "Menu_DeriveJob"
        '
        'Menu_SendtoAll
        '
        resources.ApplyResources(Me.Menu_SendtoAll, "Menu_SendtoAll")
        Me.Menu_SendtoAll.Name = "Menu_SendtoAll"
        '
        'Menu_SendtoNotOK
        '
        resources.ApplyResources(Me.Menu_SendtoNotOK, "Menu_SendtoNotOK")
        Me.Menu_SendtoNotOK.Name = "Menu_SendtoNotOK"
        '
        'Menu_CancelJob
        '
        resources.ApplyResources(Me.Menu_CancelJob, "Menu_CancelJob")
        Me.Menu_CancelJob.Image = My.Resources.Resources.Abort_Vista_16
        Me.Menu_CancelJob.Name = "Menu_CancelJob"
        '
        'Menu_DeleteJob
        '
        resources.ApplyResources(Me.Menu_DeleteJob, "Menu_DeleteJob")
        Me.Menu_DeleteJob.Image = My.Resources.Resources.Delete_Vista_16
        Me.Menu_DeleteJob.Name = "Menu_DeleteJob"
        '
        'ToolStripSeparator1
        '
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'Menu_ExitProgram
        '
        resources.ApplyResources(Me.Menu_ExitProgram, "Menu_ExitProgram")
        Me.Menu_ExitProgram.Image = My.Resources.Resources.Exit_Vista_16
        Me.Menu_ExitProgram.Name = "Menu_ExitProgram"
        '
        'Menu_View
        '
        resources.ApplyResources(Me.Menu_View, "Menu_View")
        Me.Menu_View.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Refresh, Me.Menu_GotoCurrentFolder, Me.Menu_GotoOutbox, Me.Menu_GotoDraftsbox, Me.Menu_ToolbarStyle})
        Me.Menu_View.Name = "Menu_View"
        '
        'Menu_Refresh
        '
        resources.ApplyResources(Me.Menu_Refresh, "Menu_Refresh")
        Me.Menu_Refresh.Image = My.Resources.Resources.Reload_Vista_16
        Me.Menu_Refresh.Name = "Menu_Refresh"
        '
        'Menu_GotoCurrentFolder
        '
        resources.ApplyResources(Me.Menu_GotoCurrentFolder, "Menu_GotoCurrentFolder")
        Me.Menu_GotoCurrentFolder.Image = My.Resources.Resources.Archive_Folder_Vista_16
        Me.Menu_GotoCurrentFolder.Name = "Menu_GotoCurrentFolder"
        '
        'Menu_GotoOutbox
        '
        resources.ApplyResources(Me.Menu_GotoOutbox, "Menu_GotoOutbox")
        Me.Menu_GotoOutbox.Image = My.Resources.Resources.Outbox_Folder_Vista_16
        Me.Menu_GotoOutbox.Name = "Menu_GotoOutbox"
        '
        'Menu_GotoDraftsbox
        '
        resources.ApplyResources(Me.Menu_GotoDraftsbox, "Menu_GotoDraftsbox")
        Me.Menu_GotoDraftsbox.Image = My.Resources.Resources.Drafts_Folder_Vista_16
        Me.Menu_GotoDraftsbox.Name = "Menu_GotoDraftsbox"
        '
        'Menu_ToolbarStyle
        '
        resources.ApplyResources(Me.Menu_ToolbarStyle, "Menu_ToolbarStyle")
        Me.Menu_ToolbarStyle.Checked = True
        Me.Menu_ToolbarStyle.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Menu_ToolbarStyle.Name = "Menu_ToolbarStyle"
        '
        'Menu_Settings
        '
        resources.ApplyResources(Me.Menu_Settings, "Menu_Settings")
        Me.Menu_Settings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Show_Profiles, Me.Menu_Show_Settings, Me.Menu_Goto_PBlacklist})
        Me.Menu_Settings.Name = "Menu_Settings"
        '
        'Menu_Show_Profiles
        '
        resources.ApplyResources(Me.Menu_Show_Profiles, "Menu_Show_Profiles")
        Me.Menu_Show_Profiles.Image = My.Resources.Resources.Profile_Vista_16
        Me.Menu_Show_Profiles.Name = "Menu_Show_Profiles"
        '
        'Menu_Show_Settings
        '
        resources.ApplyResources(Me.Menu_Show_Settings, "Menu_Show_Settings")
        Me.Menu_Show_Settings.Image = My.Resources.Resources.Options_Vista_16
        Me.Menu_Show_Settings.Name = "Menu_Show_Settings"
        '
        'Menu_Goto_PBlacklist
        '
        resources.ApplyResources(Me.Menu_Goto_PBlacklist, "Menu_Goto_PBlacklist")
        Me.Menu_Goto_PBlacklist.Image = My.Resources.Resources.Sperrliste_Vista_16
        Me.Menu_Goto_PBlacklist.Name = "Menu_Goto_PBlacklist"
        '
        '_Help_Top_1
        '
        resources.ApplyResources(Me._Help_Top_1, "_Help_Top_1")
        Me._Help_Top_1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Readme, Me.Menu_FAQs, Me.Menu_Update, Me.Menu_About})
        Me.Help_Top.SetIndex(Me._Help_Top_1, CType(1, Short))
        Me._Help_Top_1.Name = "_Help_Top_1"
        '
        'Menu_Readme
        '
        resources.ApplyResources(Me.Menu_Readme, "Menu_Readme")
        Me.Menu_Readme.Image = My.Resources.Resources.Readme_Vista_16
        Me.Menu_Readme.Name = "Menu_Readme"
        '
        'Menu_FAQs
        '
        resources.ApplyResources(Me.Menu_FAQs, "Menu_FAQs")
        Me.Menu_FAQs.Name = "Menu_FAQs"
        '
        'Menu_Update
        '
        resources.ApplyResources(Me.Menu_Update, "Menu_Update")
        Me.Menu_Update.Name = "Menu_Update"
        '
        'Menu_About
        '
        resources.ApplyResources(Me.Menu_About, "Menu_About")
        Me.Menu_About.Image = My.Resources.Resources.Info_Vista_16
        Me.Menu_About.Name = "Menu_About"
        '
        'JobList
        '
        resources.ApplyResources(Me.JobList, "JobList")
        Me.JobList.BackColor = System.Drawing.SystemColors.Window
        Me.JobList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.JobList.CausesValidation = False
        Me.JobList.ContextMenuStrip = Me.PopUp_FaxView
        Me.JobList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.JobList.FullRowSelect = True
        Me.JobList.HideSelection = False
        Me.JobList.Name = "JobList"
        Me.JobList.ShowItemToolTips = True
        Me.JobList.SmallImageList = Me.ListViewImagesNew
        Me.ToolTip1.SetToolTip(Me.JobList, resources.GetString("JobList.ToolTip"))
        Me.JobList.UseCompatibleStateImageBehavior = False
        Me.JobList.View = System.Windows.Forms.View.Details
        '
        'PopUp_FaxView
        '
        resources.ApplyResources(Me.PopUp_FaxView, "PopUp_FaxView")
        Me.PopUp_FaxView.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_PopUp_ReleaseJob, Me.Menu_PopUp_ReloadAfterError, Me.Menu_PopUp_SendtoAll2, Me.Menu_PopUp_DeriveJob, Me.Menu_PopUp_ReloadState, Me.Menu_PopUp_ShowReport, Me.Menu_PopUp_SaveReport, Me.Menu_PopUp_ShowImage, Me.Menu_PopUp_CancelJob, Me.Menu_PopUp_DeleteJob, Me.Menu_PopUp_ShowJobFile, Me.Menu_PopUp_CopyJobId})
        Me.PopUp_FaxView.Name = "PopUp_FaxView"
        Me.ToolTip1.SetToolTip(Me.PopUp_FaxView, resources.GetString("PopUp_FaxView.ToolTip"))
        '
        'Menu_PopUp_ReleaseJob
        '
        resources.ApplyResources(Me.Menu_PopUp_ReleaseJob, "Menu_PopUp_ReleaseJob")
        Me.Menu_PopUp_ReleaseJob.Image = My.Resources.Resources.SendFax_Vista_16
        Me.Menu_PopUp_ReleaseJob.Name = "Menu_PopUp_ReleaseJob"
        '
        'Menu_PopUp_ReloadAfterError
        '
        resources.ApplyResources(Me.Menu_PopUp_ReloadAfterError, "Menu_PopUp_ReloadAfterError")
        Me.Menu_PopUp_ReloadAfterError.Image = My.Resources.Resources.FaxOk_Vista_16
        Me.Menu_PopUp_ReloadAfterError.Name = "Menu_PopUp_ReloadAfterError"
        '
        'Menu_PopUp_SendtoAll2
        '
        resources.ApplyResources(Me.Menu_PopUp_SendtoAll2, "Menu_PopUp_SendtoAll2")
        Me.Menu_PopUp_SendtoAll2.Image = My.Resources.Resources.Vorlage_Vista_16
        Me.Menu_PopUp_SendtoAll2.Name = "Menu_PopUp_SendtoAll2"
        '
        'Menu_PopUp_DeriveJob
        '
        resources.ApplyResources(Me.Menu_PopUp_DeriveJob, "Menu_PopUp_DeriveJob")
        Me.Menu_PopUp_DeriveJob.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_PopUp_SendtoAll, Me.Menu_PopUp_SendtoNotOK})
        Me.Menu_PopUp_DeriveJob.Image = My.Resources.Resources.Resend_Vista_16
        Me.Menu_PopUp_DeriveJob.Name = "Menu_PopUp_DeriveJob"
        '
        'Menu_PopUp_SendtoAll
        '
        resources.ApplyResources(Me.Menu_PopUp_SendtoAll, "Menu_PopUp_SendtoAll")
        Me.Menu_PopUp_SendtoAll.Name = "Menu_PopUp_SendtoAll"
        '
        'Menu_PopUp_SendtoNotOK
        '
        resources.ApplyResources(Me.Menu_PopUp_SendtoNotOK, "Menu_PopUp_SendtoNotOK")
        Me.Menu_PopUp_SendtoNotOK.Name = "Menu_PopUp_SendtoNotOK"
        '
        'Menu_PopUp_ReloadState
        '
        resources.ApplyResources(Me.Menu_PopUp_ReloadState, "Menu_PopUp_ReloadState")
        Me.Menu_PopUp_ReloadState.Image = My.Resources.Resources.Reload_Vista_16
        Me.Menu_PopUp_ReloadState.Name = "Menu_PopUp_ReloadState"
        '
        'Menu_PopUp_ShowReport
        '
        resources.ApplyResources(Me.Menu_PopUp_ShowReport, "Menu_PopUp_ShowReport")
        Me.Menu_PopUp_ShowReport.Image = My.Resources.Resources.ShowDetails_Vista_16
        Me.Menu_PopUp_ShowReport.Name = "Menu_PopUp_ShowReport"
        '
        'Menu_PopUp_SaveReport
        '
        resources.ApplyResources(Me.Menu_PopUp_SaveReport, "Menu_PopUp_SaveReport")
        Me.Menu_PopUp_SaveReport.Image = My.Resources.Resources.Export_Vista_16
        Me.Menu_PopUp_SaveReport.Name = "Menu_PopUp_SaveReport"
        '
        'Menu_PopUp_ShowImage
        '
        resources.ApplyResources(Me.Menu_PopUp_ShowImage, "Menu_PopUp_ShowImage")
        Me.Menu_PopUp_ShowImage.Image = My.Resources.Resources.FaxView_Vista_16
        Me.Menu_PopUp_ShowImage.Name = "Menu_PopUp_ShowImage"
        '
        'Menu_PopUp_CancelJob
        '
        resources.ApplyResources(Me.Menu_PopUp_CancelJob, "Menu_PopUp_CancelJob")
        Me.Menu_PopUp_CancelJob.Image = My.Resources.Resources.Abort_Vista_16
        Me.Menu_PopUp_CancelJob.Name = "Menu_PopUp_CancelJob"
        '
        'Menu_PopUp_DeleteJob
        '
        resources.ApplyResources(Me.Menu_PopUp_DeleteJob, "Menu_PopUp_DeleteJob")
        Me.Menu_PopUp_DeleteJob.Image = My.Resources.Resources.Delete_Vista_16
        Me.Menu_PopUp_DeleteJob.Name = "Menu_PopUp_DeleteJob"
        '
        'Menu_PopUp_ShowJobFile
        '
        resources.ApplyResources(Me.Menu_PopUp_ShowJobFile, "Menu_PopUp_ShowJobFile")
        Me.Menu_PopUp_ShowJobFile.Image = My.Resources.Resources.FaxView_Vista_16
        Me.Menu_PopUp_ShowJobFile.Name = "Menu_PopUp_ShowJobFile"
        '
        'Menu_PopUp_CopyJobId
        '
        resources.ApplyResources(Me.Menu_PopUp_CopyJobId, "Menu_PopUp_CopyJobId")
        Me.Menu_PopUp_CopyJobId.Image = My.Resources.Resources.Vorlage_Vista_16
        Me.Menu_PopUp_CopyJobId.Name = "Menu_PopUp_CopyJobId"
        '
        'ListViewImagesNew
        '
        Me.ListViewImagesNew.ImageStream = CType(resources.GetObject("ListViewImagesNew.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ListViewImagesNew.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ListViewImagesNew.Images.SetKeyName(0, "dbError")
        Me.ListViewImagesNew.Images.SetKeyName(1, "")
        Me.ListViewImagesNew.Images.SetKeyName(2, "2bcancelled")
        Me.ListViewImagesNew.Images.SetKeyName(3, "completed")
        Me.ListViewImagesNew.Images.SetKeyName(4, "cancelling")
        Me.ListViewImagesNew.Images.SetKeyName(5, "Released")
        Me.ListViewImagesNew.Images.SetKeyName(6, "unknownError")
        Me.ListViewImagesNew.Images.SetKeyName(7, "anyError")
        Me.ListViewImagesNew.Images.SetKeyName(8, "ipError")
        Me.ListViewImagesNew.Images.SetKeyName(9, "acceptError")
        Me.ListViewImagesNew.Images.SetKeyName(10, "processing")
        Me.ListViewImagesNew.Images.SetKeyName(11, "transmitted")
        Me.ListViewImagesNew.Images.SetKeyName(12, "waiting")
        Me.ListViewImagesNew.Images.SetKeyName(13, "down")
        Me.ListViewImagesNew.Images.SetKeyName(14, "up")
        Me.ListViewImagesNew.Images.SetKeyName(15, "none")
        Me.ListViewImagesNew.Images.SetKeyName(16, "completed_error")
        Me.ListViewImagesNew.Images.SetKeyName(17, "onHold")
        '
        'Label_TimeInsert
        '
        resources.ApplyResources(Me.Label_TimeInsert, "Label_TimeInsert")
        Me.Label_TimeInsert.BackColor = System.Drawing.SystemColors.Window
        Me.Label_TimeInsert.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_TimeInsert.Image = My.Resources.Resources.TimeInsert
        Me.Label_TimeInsert.Name = "Label_TimeInsert"
        Me.ToolTip1.SetToolTip(Me.Label_TimeInsert, resources.GetString("Label_TimeInsert.ToolTip"))
        '
        'Toolbar
        '
        resources.ApplyResources(Me.Toolbar, "Toolbar")
        Me.Toolbar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.Toolbar.ImageList = Me.ToolbarImages
        Me.Toolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TB_NewQuickFax, Me._Toolbar_Button2, Me.TB_Reload, Me.TB_ShowReport, Me.TB_SaveReport, Me.TB_ShowImage, Me._Toolbar_Button7, Me.TB_CancelJob, Me.TB_DeleteJob, Me._Toolbar_Button10_Splitter1, Me.TB_ReSend, Me._Toolbar_Button12_Splitter2, Me.TB_GotoBlackList})
        Me.Toolbar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.Toolbar.Name = "Toolbar"
        Me.ToolTip1.SetToolTip(Me.Toolbar, resources.GetString("Toolbar.ToolTip"))
        '
        'ToolbarImages
        '
        Me.ToolbarImages.ImageStream = CType(resources.GetObject("ToolbarImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ToolbarImages.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ToolbarImages.Images.SetKeyName(0, "ShowReport")
        Me.ToolbarImages.Images.SetKeyName(1, "CancelJob")
        Me.ToolbarImages.Images.SetKeyName(2, "BlackList")
        Me.ToolbarImages.Images.SetKeyName(3, "CreateJob")
        Me.ToolbarImages.Images.SetKeyName(4, "ShowImage")
        Me.ToolbarImages.Images.SetKeyName(5, "ReloadState")
        Me.ToolbarImages.Images.SetKeyName(6, "")
        Me.ToolbarImages.Images.SetKeyName(7, "")
        Me.ToolbarImages.Images.SetKeyName(8, "CheckReports")
        Me.ToolbarImages.Images.SetKeyName(9, "NewFaxJob")
        '
        'TB_NewQuickFax
        '
        resources.ApplyResources(Me.TB_NewQuickFax, "TB_NewQuickFax")
        Me.TB_NewQuickFax.Image = My.Resources.Resources.Stern_Vista_32
        Me.TB_NewQuickFax.Name = "TB_NewQuickFax"
        '
        '_Toolbar_Button2
        '
        resources.ApplyResources(Me._Toolbar_Button2, "_Toolbar_Button2")
        Me._Toolbar_Button2.Name = "_Toolbar_Button2"
        '
        'TB_Reload
        '
        resources.ApplyResources(Me.TB_Reload, "TB_Reload")
        Me.TB_Reload.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TB_AllJobs, Me.TB_MarkedJobs})
        Me.TB_Reload.Image = My.Resources.Resources.Reload_Vista_32
        Me.TB_Reload.Name = "TB_Reload"
        '
        'TB_AllJobs
        '
        resources.ApplyResources(Me.TB_AllJobs, "TB_AllJobs")
        Me.TB_AllJobs.Image = My.Resources.Resources.Reload_Vista_16
        Me.TB_AllJobs.Name = "TB_AllJobs"
        '
        'TB_MarkedJobs
        '
        resources.ApplyResources(Me.TB_MarkedJobs, "TB_MarkedJobs")
        Me.TB_MarkedJobs.Name = "TB_MarkedJobs"
        '
        'TB_ShowReport
        '
        resources.ApplyResources(Me.TB_ShowReport, "TB_ShowReport")
        Me.TB_ShowReport.Image = My.Resources.Resources.ShowDetails_Vista_32
        Me.TB_ShowReport.Name = "TB_ShowReport"
        '
        'TB_SaveReport
        '
        resources.ApplyResources(Me.TB_SaveReport, "TB_SaveReport")
        Me.TB_SaveReport.Image = My.Resources.Resources.Export_Vista_32
        Me.TB_SaveReport.Name = "TB_SaveReport"
        '
        'TB_ShowImage
        '
        resources.ApplyResources(Me.TB_ShowImage, "TB_ShowImage")
        Me.TB_ShowImage.Image = My.Resources.Resources.FaxView_Vista_32
        Me.TB_ShowImage.Name = "TB_ShowImage"
        '
        '_Toolbar_Button7
        '
        resources.ApplyResources(Me._Toolbar_Button7, "_Toolbar_Button7")
        Me._Toolbar_Button7.Name = "_Toolbar_Button7"
        '
        'TB_CancelJob
        '
        resources.ApplyResources(Me.TB_CancelJob, "TB_CancelJob")
        Me.TB_CancelJob.Image = My.Resources.Resources.Abort_Vista_32
        Me.TB_CancelJob.Name = "TB_CancelJob"
        '
        'TB_DeleteJob
        '
        resources.ApplyResources(Me.TB_DeleteJob, "TB_DeleteJob")
        Me.TB_DeleteJob.Image = My.Resources.Resources.Delete_Vista_32
        Me.TB_DeleteJob.Name = "TB_DeleteJob"
        '
        '_Toolbar_Button10_Splitter1
        '
        resources.ApplyResources(Me._Toolbar_Button10_Splitter1, "_Toolbar_Button10_Splitter1")
        Me._Toolbar_Button10_Splitter1.Name = "_Toolbar_Button10_Splitter1"
        '
        'TB_ReSend
        '
        resources.ApplyResources(Me.TB_ReSend, "TB_ReSend")
        Me.TB_ReSend.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TB_ReSendAll, Me.TB_ReSendNotOK})
        Me.TB_ReSend.Image = My.Resources.Resources.Resend_Vista_32
        Me.TB_ReSend.Name = "TB_ReSend"
        '
        'TB_ReSendAll
        '
        resources.ApplyResources(Me.TB_ReSendAll, "TB_ReSendAll")
        Me.TB_ReSendAll.Image = My.Resources.Resources.Resend_Vista_16
        Me.TB_ReSendAll.Name = "TB_ReSendAll"
        '
        'TB_ReSendNotOK
        '
        resources.ApplyResources(Me.TB_ReSendNotOK, "TB_ReSendNotOK")
        Me.TB_ReSendNotOK.Name = "TB_ReSendNotOK"
        '
        '_Toolbar_Button12_Splitter2
        '
        resources.ApplyResources(Me._Toolbar_Button12_Splitter2, "_Toolbar_Button12_Splitter2")
        Me._Toolbar_Button12_Splitter2.Name = "_Toolbar_Button12_Splitter2"
        '
        'TB_GotoBlackList
        '
        resources.ApplyResources(Me.TB_GotoBlackList, "TB_GotoBlackList")
        Me.TB_GotoBlackList.Image = My.Resources.Resources.Sperrliste_Vista_32
        Me.TB_GotoBlackList.Name = "TB_GotoBlackList"
        '
        'StatusBar
        '
        resources.ApplyResources(Me.StatusBar, "StatusBar")
        Me.StatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SB_StatusText, Me.SB_Selected, Me.SB_NoServerConnection, Me.SB_ProfileName})
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.ShowItemToolTips = True
        Me.ToolTip1.SetToolTip(Me.StatusBar, resources.GetString("StatusBar.ToolTip"))
        '
        'SB_StatusText
        '
        resources.ApplyResources(Me.SB_StatusText, "SB_StatusText")
        Me.SB_StatusText.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.SB_StatusText.Margin = New System.Windows.Forms.Padding(0)
        Me.SB_StatusText.Name = "SB_StatusText"
        '
        'SB_Selected
        '
        resources.ApplyResources(Me.SB_Selected, "SB_Selected")
        Me.SB_Selected.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.SB_Selected.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.SB_Selected.Margin = New System.Windows.Forms.Padding(0)
        Me.SB_Selected.Name = "SB_Selected"
        '
        'SB_NoServerConnection
        '
        resources.ApplyResources(Me.SB_NoServerConnection, "SB_NoServerConnection")
        Me.SB_NoServerConnection.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.SB_NoServerConnection.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.SB_NoServerConnection.Margin = New System.Windows.Forms.Padding(0)
        Me.SB_NoServerConnection.Name = "SB_NoServerConnection"
        Me.SB_NoServerConnection.Spring = True
        '
        'SB_ProfileName
        '
        resources.ApplyResources(Me.SB_ProfileName, "SB_ProfileName")
        Me.SB_ProfileName.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.SB_ProfileName.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.SB_ProfileName.Margin = New System.Windows.Forms.Padding(0)
        Me.SB_ProfileName.Name = "SB_ProfileName"
        '
        'Easter
        '
        Me.Easter.AcceptsReturn = True
        resources.ApplyResources(Me.Easter, "Easter")
        Me.Easter.BackColor = System.Drawing.SystemColors.Window
        Me.Easter.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Easter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Easter.Name = "Easter"
        Me.ToolTip1.SetToolTip(Me.Easter, resources.GetString("Easter.ToolTip"))
        '
        'WeekNumTree
        '
        resources.ApplyResources(Me.WeekNumTree, "WeekNumTree")
        Me.WeekNumTree.BackColor = System.Drawing.SystemColors.Window
        Me.WeekNumTree.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.WeekNumTree.HideSelection = False
        Me.WeekNumTree.ImageList = Me.TreeViewImages
        Me.WeekNumTree.ItemHeight = 18
        Me.WeekNumTree.Name = "WeekNumTree"
        Me.ToolTip1.SetToolTip(Me.WeekNumTree, resources.GetString("WeekNumTree.ToolTip"))
        '
        'TreeViewImages
        '
        Me.TreeViewImages.ImageStream = CType(resources.GetObject("TreeViewImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.TreeViewImages.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TreeViewImages.Images.SetKeyName(0, "cabinet")
        Me.TreeViewImages.Images.SetKeyName(1, "closedFolder")
        Me.TreeViewImages.Images.SetKeyName(2, "drafts")
        Me.TreeViewImages.Images.SetKeyName(3, "openedFolder")
        Me.TreeViewImages.Images.SetKeyName(4, "outbox")
        Me.TreeViewImages.Images.SetKeyName(5, "root")
        Me.TreeViewImages.Images.SetKeyName(6, "Closed_Folder_Vista_16.png")
        Me.TreeViewImages.Images.SetKeyName(7, "Closed_Folder_Vista_16.png")
        Me.TreeViewImages.Images.SetKeyName(8, "Closed_Folder_Vista_16.png")
        '
        'PopUp_ConnectionCheck
        '
        resources.ApplyResources(Me.PopUp_ConnectionCheck, "PopUp_ConnectionCheck")
        Me.PopUp_ConnectionCheck.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_PopUp_ConnectionCheck})
        Me.PopUp_ConnectionCheck.Name = "PopUp_ConnectionCheck"
        Me.ToolTip1.SetToolTip(Me.PopUp_ConnectionCheck, resources.GetString("PopUp_ConnectionCheck.ToolTip"))
        '
        'Menu_PopUp_ConnectionCheck
        '
        resources.ApplyResources(Me.Menu_PopUp_ConnectionCheck, "Menu_PopUp_ConnectionCheck")
        Me.Menu_PopUp_ConnectionCheck.Image = My.Resources.Resources.CheckConn_Vista_16
        Me.Menu_PopUp_ConnectionCheck.Name = "Menu_PopUp_ConnectionCheck"
        '
        'PopUp_Transmitter
        '
        resources.ApplyResources(Me.PopUp_Transmitter, "PopUp_Transmitter")
        Me.PopUp_Transmitter.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_PopUp_Xmit_Pause, Me.Menu_PopUp_Xmit_Resume, Me.Menu_PopUp_Xmit_Show, Me.Menu_PopUp_Xmit_End})
        Me.PopUp_Transmitter.Name = "PopUp_Transmitter"
        Me.ToolTip1.SetToolTip(Me.PopUp_Transmitter, resources.GetString("PopUp_Transmitter.ToolTip"))
        '
        'Menu_PopUp_Xmit_Pause
        '
        resources.ApplyResources(Me.Menu_PopUp_Xmit_Pause, "Menu_PopUp_Xmit_Pause")
        Me.Menu_PopUp_Xmit_Pause.Image = My.Resources.Resources.Pause_Vista_16
        Me.Menu_PopUp_Xmit_Pause.Name = "Menu_PopUp_Xmit_Pause"
        '
        'Menu_PopUp_Xmit_Resume
        '
        resources.ApplyResources(Me.Menu_PopUp_Xmit_Resume, "Menu_PopUp_Xmit_Resume")
        Me.Menu_PopUp_Xmit_Resume.Image = My.Resources.Resources.Weiter_Vista_16
        Me.Menu_PopUp_Xmit_Resume.Name = "Menu_PopUp_Xmit_Resume"
        '
        'Menu_PopUp_Xmit_Show
        '
        resources.ApplyResources(Me.Menu_PopUp_Xmit_Show, "Menu_PopUp_Xmit_Show")
        Me.Menu_PopUp_Xmit_Show.Image = My.Resources.Resources.Frage_Vista_16
        Me.Menu_PopUp_Xmit_Show.Name = "Menu_PopUp_Xmit_Show"
        '
        'Menu_PopUp_Xmit_End
        '
        resources.ApplyResources(Me.Menu_PopUp_Xmit_End, "Menu_PopUp_Xmit_End")
        Me.Menu_PopUp_Xmit_End.Image = My.Resources.Resources.Abort_Vista_16
        Me.Menu_PopUp_Xmit_End.Name = "Menu_PopUp_Xmit_End"
        '
        'Menu_PopUp_Xmit
        '
        resources.ApplyResources(Me.Menu_PopUp_Xmit, "Menu_PopUp_Xmit")
        Me.Menu_PopUp_Xmit.Name = "Menu_PopUp_Xmit"
        '
        'Menu_PopUp_Connection
        '
        resources.ApplyResources(Me.Menu_PopUp_Connection, "Menu_PopUp_Connection")
        Me.Menu_PopUp_Connection.Name = "Menu_PopUp_Connection"
        '
        'JobListSorter
        '
        Me.JobListSorter.Enabled = True
        Me.JobListSorter.Interval = 1000
        '
        'SpoolerTimer
        '
        Me.SpoolerTimer.Interval = 1000
        '
        'RefreshTimer
        '
        Me.RefreshTimer.Enabled = True
        Me.RefreshTimer.Interval = 5000
        '
        'EventLog1
        '
        Me.EventLog1.SynchronizingObject = Me
        '
        'Timer_CheckConnect
        '
        Me.Timer_CheckConnect.Interval = 3000
        '
        'cFaxView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.Label_TimeInsert)
        Me.Controls.Add(Me.WeekNumTree)
        Me.Controls.Add(Me.JobList)
        Me.Controls.Add(Me.ArchiveSplitter)
        Me.Controls.Add(Me.Easter)
        Me.Controls.Add(Me.Toolbar)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = True
        Me.Name = "cFaxView"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.ArchiveSplitter.ResumeLayout(False)
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.PopUp_FaxView.ResumeLayout(False)
        Me.Toolbar.ResumeLayout(False)
        Me.Toolbar.PerformLayout()
        Me.StatusBar.ResumeLayout(False)
        Me.StatusBar.PerformLayout()
        Me.PopUp_ConnectionCheck.ResumeLayout(False)
        Me.PopUp_Transmitter.ResumeLayout(False)
        CType(Me.Help_Top, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EventLog1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

End Class
