Partial Class cReportForm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(cReportForm))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.JobCSID = New System.Windows.Forms.TextBox
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip
		Me.Menu_FaxJob = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_SaveReport = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_SaveReportAll = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_SaveReportMarked = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_ShowImage = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_SaveImage = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
		Me.Menu_CancelJob = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_DeleteJob = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
		Me.Menu_Resend = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_SendtoAll = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_SendtoNotOK = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_SendtoMarked = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
		Me.Menu_CloseForm = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_List = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_ReloadState = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_Columns = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_ShowAllColumns = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_Column_0 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_Column_1 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_Column_2 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_Column_3 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_Column_4 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_Column_5 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_Column_6 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_Column_7 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_Column_8 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_Column_9 = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_Call_SortReport = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_Sort_Number = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_Sort_Comment = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_Sort_Status = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_Sort_StatusOK = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_Mark = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_MarkAll = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_MarkNotOK = New System.Windows.Forms.ToolStripMenuItem
		Me.MenuOptions = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_Show_Profiles = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_Show_Settings = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_Goto_BlackList = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_Help = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_Readme = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_ShowInfo = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_ToolbarStyle = New System.Windows.Forms.ToolStripMenuItem
		Me.Frame1 = New System.Windows.Forms.Panel
		Me.UsePBlackList = New System.Windows.Forms.CheckBox
		Me.UseBlackList = New System.Windows.Forms.CheckBox
		Me.JobStateInt = New System.Windows.Forms.TextBox
		Me.TotalCount = New System.Windows.Forms.TextBox
		Me.TiffFileSize = New System.Windows.Forms.TextBox
		Me.TimeLastValidated = New System.Windows.Forms.TextBox
		Me.ReportFileName = New System.Windows.Forms.TextBox
		Me.TiffFileName = New System.Windows.Forms.TextBox
		Me.JobId = New System.Windows.Forms.TextBox
		Me.StatusBar = New System.Windows.Forms.StatusStrip
		Me.SB_StatusText = New System.Windows.Forms.ToolStripStatusLabel
		Me.SB_Selected = New System.Windows.Forms.ToolStripStatusLabel
		Me.SB_BlackList = New System.Windows.Forms.ToolStripStatusLabel
		Me.SB_JobPrio = New System.Windows.Forms.ToolStripStatusLabel
		Me.SB_PageCount = New System.Windows.Forms.ToolStripStatusLabel
		Me.SB_Resolution = New System.Windows.Forms.ToolStripStatusLabel
		Me.SB_Profile = New System.Windows.Forms.ToolStripStatusLabel
		Me.SB_3 = New System.Windows.Forms.ToolStripStatusLabel
		Me.ReportFrame = New System.Windows.Forms.Panel
		Me.FinalReportShadow = New System.Windows.Forms.ListView
		Me._FinalReportShadow_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
		Me._FinalReportShadow_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
		Me._FinalReportShadow_ColumnHeader_3 = New System.Windows.Forms.ColumnHeader
		Me._FinalReportShadow_ColumnHeader_4 = New System.Windows.Forms.ColumnHeader
		Me._FinalReportShadow_ColumnHeader_5 = New System.Windows.Forms.ColumnHeader
		Me._FinalReportShadow_ColumnHeader_6 = New System.Windows.Forms.ColumnHeader
		Me._FinalReportShadow_ColumnHeader_7 = New System.Windows.Forms.ColumnHeader
		Me._FinalReportShadow_ColumnHeader_8 = New System.Windows.Forms.ColumnHeader
		Me._FinalReportShadow_ColumnHeader_9 = New System.Windows.Forms.ColumnHeader
		Me._FinalReportShadow_ColumnHeader_10 = New System.Windows.Forms.ColumnHeader
		Me.FinalReport = New System.Windows.Forms.ListView
		Me.RF_CH_FaxNumber = New System.Windows.Forms.ColumnHeader
		Me.RF_CH_NumberComment = New System.Windows.Forms.ColumnHeader
		Me.RF_CH_Date = New System.Windows.Forms.ColumnHeader
		Me.RF_CH_Time = New System.Windows.Forms.ColumnHeader
		Me.RF_CH_Duration = New System.Windows.Forms.ColumnHeader
		Me.RF_CH_State = New System.Windows.Forms.ColumnHeader
		Me.RF_CH_CSID = New System.Windows.Forms.ColumnHeader
		Me.RF_CH_Billing = New System.Windows.Forms.ColumnHeader
		Me.RF_CH_notOK = New System.Windows.Forms.ColumnHeader
		Me.RF_CH_RetarusFaxId = New System.Windows.Forms.ColumnHeader
		Me.Incomplete = New System.Windows.Forms.TextBox
		Me._SuccessBox_4 = New System.Windows.Forms.TextBox
		Me._SuccessBox_3 = New System.Windows.Forms.TextBox
		Me._SuccessBox_2 = New System.Windows.Forms.TextBox
		Me._SuccessBox_1 = New System.Windows.Forms.TextBox
		Me._SuccessBox_0 = New System.Windows.Forms.TextBox
		Me.JobState = New System.Windows.Forms.TextBox
		Me.Label12 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.JobFrame = New System.Windows.Forms.Panel
		Me.BillingCode = New System.Windows.Forms.TextBox
		Me.TimeCompleted = New System.Windows.Forms.TextBox
		Me.Comment = New System.Windows.Forms.TextBox
		Me.TimePosted = New System.Windows.Forms.TextBox
		Me.TimeScheduled = New System.Windows.Forms.TextBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label11 = New System.Windows.Forms.Label
		Me.Label13 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Toolbar = New System.Windows.Forms.ToolStrip
		Me.ToolbarImages = New System.Windows.Forms.ImageList(components)
		Me.TB_DeriveJob = New System.Windows.Forms.ToolStripDropDownButton
		Me.TB_ReSendAll = New System.Windows.Forms.ToolStripMenuItem
		Me.TB_ReSendNotOK = New System.Windows.Forms.ToolStripMenuItem
		Me.TB_ReSendMarked = New System.Windows.Forms.ToolStripMenuItem
		Me._Toolbar_Button2 = New System.Windows.Forms.ToolStripSeparator
		Me.TB_ReloadState = New System.Windows.Forms.ToolStripButton
		Me.TB_ShowImage = New System.Windows.Forms.ToolStripButton
		Me.Tb_SaveReport = New System.Windows.Forms.ToolStripDropDownButton
		Me.TB_SaveReportAll = New System.Windows.Forms.ToolStripMenuItem
		Me.Tb_SaveReportMarked = New System.Windows.Forms.ToolStripMenuItem
		Me._TBButt_Splitter = New System.Windows.Forms.ToolStripSeparator
		Me.TB_CancelJob = New System.Windows.Forms.ToolStripButton
		Me.TB_DeleteJob = New System.Windows.Forms.ToolStripButton
		Me._TBButt_Splitter2 = New System.Windows.Forms.ToolStripSeparator
		Me.TB_GotoBlackList = New System.Windows.Forms.ToolStripButton
		Me.PopUp_Resend = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.Menu_Sendto = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_SendtoThis_PopUp = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_SendtoAll_PopUp = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_SendtoNotOK_PopUp = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_SendtoMarked_PopUp = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_PopUp_SaveReport = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_PopUp_SaveReportThis = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_PopUp_SaveReportAll = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_PopUp_SaveReportMarked = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_PopUp_CopyFaxId = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_PopUp_CopyJobId = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_Column = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
		Me.SuccessBox = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
		Me.RefreshTimer = New System.Windows.Forms.Timer(Me.components)
		Me.MainMenu1.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.StatusBar.SuspendLayout()
		Me.ReportFrame.SuspendLayout()
		Me.JobFrame.SuspendLayout()
		Me.Toolbar.SuspendLayout()
		Me.PopUp_Resend.SuspendLayout()
		CType(Me.Menu_Column, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SuccessBox, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'ToolTip1
		'
		Me.ToolTip1.AutoPopDelay = 5000
		Me.ToolTip1.InitialDelay = 500
		Me.ToolTip1.ReshowDelay = 100
		'
		'JobCSID
		'
		Me.JobCSID.AcceptsReturn = True
		Me.JobCSID.BackColor = System.Drawing.SystemColors.HighlightText
		Me.JobCSID.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.JobCSID.ForeColor = System.Drawing.SystemColors.WindowText
		resources.ApplyResources(Me.JobCSID, "JobCSID")
		Me.JobCSID.Name = "JobCSID"
		Me.JobCSID.ReadOnly = True
		Me.ToolTip1.SetToolTip(Me.JobCSID, resources.GetString("JobCSID.ToolTip"))
		'
		'MainMenu1
		'
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_FaxJob, Me.Menu_List, Me.MenuOptions, Me.Menu_Help})
		resources.ApplyResources(Me.MainMenu1, "MainMenu1")
		Me.MainMenu1.Name = "MainMenu1"
		'
		'Menu_FaxJob
		'
		Me.Menu_FaxJob.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_SaveReport, Me.Menu_ShowImage, Me.Menu_SaveImage, Me.ToolStripSeparator1, Me.Menu_CancelJob, Me.Menu_DeleteJob, Me.ToolStripSeparator2, Me.Menu_Resend, Me.ToolStripSeparator3, Me.Menu_CloseForm})
		Me.Menu_FaxJob.Name = "Menu_FaxJob"
		resources.ApplyResources(Me.Menu_FaxJob, "Menu_FaxJob")
		'
		'Menu_SaveReport
		'
		Me.Menu_SaveReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_SaveReportAll, Me.Menu_SaveReportMarked})
		Me.Menu_SaveReport.Image = My.Resources.Resources.Export_Vista_16
		Me.Menu_SaveReport.Name = "Menu_SaveReport"
		resources.ApplyResources(Me.Menu_SaveReport, "Menu_SaveReport")
		'
		'Menu_SaveReportAll
		'
		Me.Menu_SaveReportAll.Name = "Menu_SaveReportAll"
		resources.ApplyResources(Me.Menu_SaveReportAll, "Menu_SaveReportAll")
		'
		'Menu_SaveReportMarked
		'
		Me.Menu_SaveReportMarked.Name = "Menu_SaveReportMarked"
		resources.ApplyResources(Me.Menu_SaveReportMarked, "Menu_SaveReportMarked")
		'
		'Menu_ShowImage
		'
		Me.Menu_ShowImage.Image = My.Resources.Resources.FaxView_Vista_16
		Me.Menu_ShowImage.Name = "Menu_ShowImage"
		resources.ApplyResources(Me.Menu_ShowImage, "Menu_ShowImage")
		'
		'Menu_SaveImage
		'
		Me.Menu_SaveImage.Image = My.Resources.Resources.Export_Vista_16
		Me.Menu_SaveImage.Name = "Menu_SaveImage"
		resources.ApplyResources(Me.Menu_SaveImage, "Menu_SaveImage")
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
		'
		'Menu_CancelJob
		'
		Me.Menu_CancelJob.Image = My.Resources.Resources.Abort_Vista_16
		Me.Menu_CancelJob.Name = "Menu_CancelJob"
		resources.ApplyResources(Me.Menu_CancelJob, "Menu_CancelJob")
		'
		'Menu_DeleteJob
		'
		Me.Menu_DeleteJob.Image = My.Resources.Resources.Delete_Vista_16
		Me.Menu_DeleteJob.Name = "Menu_DeleteJob"
		resources.ApplyResources(Me.Menu_DeleteJob, "Menu_DeleteJob")
		'
		'ToolStripSeparator2
		'
		Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
		resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
		'
		'Menu_Resend
		'
		Me.Menu_Resend.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_SendtoAll, Me.Menu_SendtoNotOK, Me.Menu_SendtoMarked})
		Me.Menu_Resend.Image = My.Resources.Resources.Resend_Vista_16
		Me.Menu_Resend.Name = "Menu_Resend"
		resources.ApplyResources(Me.Menu_Resend, "Menu_Resend")
		'
		'Menu_SendtoAll
		'
		Me.Menu_SendtoAll.Name = "Menu_SendtoAll"
		resources.ApplyResources(Me.Menu_SendtoAll, "Menu_SendtoAll")
		'
		'Menu_SendtoNotOK
		'
		Me.Menu_SendtoNotOK.Name = "Menu_SendtoNotOK"
		resources.ApplyResources(Me.Menu_SendtoNotOK, "Menu_SendtoNotOK")
		'
		'Menu_SendtoMarked
		'
		Me.Menu_SendtoMarked.Name = "Menu_SendtoMarked"
		resources.ApplyResources(Me.Menu_SendtoMarked, "Menu_SendtoMarked")
		'
		'ToolStripSeparator3
		'
		Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
		resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
		'
		'Menu_CloseForm
		'
		Me.Menu_CloseForm.Image = My.Resources.Resources.Exit_Vista_16
		Me.Menu_CloseForm.Name = "Menu_CloseForm"
		resources.ApplyResources(Me.Menu_CloseForm, "Menu_CloseForm")
		'
		'Menu_List
		'
		Me.Menu_List.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_ReloadState, Me.Menu_Columns, Me.Menu_Call_SortReport, Me.Menu_Mark})
		Me.Menu_List.Name = "Menu_List"
		resources.ApplyResources(Me.Menu_List, "Menu_List")
		'
		'Menu_ReloadState
		'
		Me.Menu_ReloadState.Image = My.Resources.Resources.Reload_Vista_16
		Me.Menu_ReloadState.Name = "Menu_ReloadState"
		resources.ApplyResources(Me.Menu_ReloadState, "Menu_ReloadState")
		'
		'Menu_Columns
		'
		Me.Menu_Columns.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_ShowAllColumns, Me._Menu_Column_0, Me._Menu_Column_1, Me._Menu_Column_2, Me._Menu_Column_3, Me._Menu_Column_4, Me._Menu_Column_5, Me._Menu_Column_6, Me._Menu_Column_7, Me._Menu_Column_8, Me._Menu_Column_9})
		Me.Menu_Columns.Name = "Menu_Columns"
		resources.ApplyResources(Me.Menu_Columns, "Menu_Columns")
		'
		'Menu_ShowAllColumns
		'
		Me.Menu_ShowAllColumns.Name = "Menu_ShowAllColumns"
		resources.ApplyResources(Me.Menu_ShowAllColumns, "Menu_ShowAllColumns")
		'
		'_Menu_Column_0
		'
		Me._Menu_Column_0.Checked = True
		Me._Menu_Column_0.CheckState = System.Windows.Forms.CheckState.Checked
		Me.Menu_Column.SetIndex(Me._Menu_Column_0, CType(0, Short))
		Me._Menu_Column_0.Name = "_Menu_Column_0"
		resources.ApplyResources(Me._Menu_Column_0, "_Menu_Column_0")
		'
		'_Menu_Column_1
		'
		Me._Menu_Column_1.Checked = True
		Me._Menu_Column_1.CheckState = System.Windows.Forms.CheckState.Checked
		Me.Menu_Column.SetIndex(Me._Menu_Column_1, CType(1, Short))
		Me._Menu_Column_1.Name = "_Menu_Column_1"
		resources.ApplyResources(Me._Menu_Column_1, "_Menu_Column_1")
		'
		'_Menu_Column_2
		'
		Me._Menu_Column_2.Checked = True
		Me._Menu_Column_2.CheckState = System.Windows.Forms.CheckState.Checked
		Me.Menu_Column.SetIndex(Me._Menu_Column_2, CType(2, Short))
		Me._Menu_Column_2.Name = "_Menu_Column_2"
		resources.ApplyResources(Me._Menu_Column_2, "_Menu_Column_2")
		'
		'_Menu_Column_3
		'
		Me._Menu_Column_3.Checked = True
		Me._Menu_Column_3.CheckState = System.Windows.Forms.CheckState.Checked
		Me.Menu_Column.SetIndex(Me._Menu_Column_3, CType(3, Short))
		Me._Menu_Column_3.Name = "_Menu_Column_3"
		resources.ApplyResources(Me._Menu_Column_3, "_Menu_Column_3")
		'
		'_Menu_Column_4
		'
		Me._Menu_Column_4.Checked = True
		Me._Menu_Column_4.CheckState = System.Windows.Forms.CheckState.Checked
		Me.Menu_Column.SetIndex(Me._Menu_Column_4, CType(4, Short))
		Me._Menu_Column_4.Name = "_Menu_Column_4"
		resources.ApplyResources(Me._Menu_Column_4, "_Menu_Column_4")
		'
		'_Menu_Column_5
		'
		Me._Menu_Column_5.Checked = True
		Me._Menu_Column_5.CheckState = System.Windows.Forms.CheckState.Checked
		Me.Menu_Column.SetIndex(Me._Menu_Column_5, CType(5, Short))
		Me._Menu_Column_5.Name = "_Menu_Column_5"
		resources.ApplyResources(Me._Menu_Column_5, "_Menu_Column_5")
		'
		'_Menu_Column_6
		'
		Me._Menu_Column_6.Checked = True
		Me._Menu_Column_6.CheckState = System.Windows.Forms.CheckState.Checked
		Me.Menu_Column.SetIndex(Me._Menu_Column_6, CType(6, Short))
		Me._Menu_Column_6.Name = "_Menu_Column_6"
		resources.ApplyResources(Me._Menu_Column_6, "_Menu_Column_6")
		'
		'_Menu_Column_7
		'
		Me._Menu_Column_7.Checked = True
		Me._Menu_Column_7.CheckState = System.Windows.Forms.CheckState.Checked
		Me.Menu_Column.SetIndex(Me._Menu_Column_7, CType(7, Short))
		Me._Menu_Column_7.Name = "_Menu_Column_7"
		resources.ApplyResources(Me._Menu_Column_7, "_Menu_Column_7")
		'
		'_Menu_Column_8
		'
		Me._Menu_Column_8.Checked = True
		Me._Menu_Column_8.CheckState = System.Windows.Forms.CheckState.Checked
		Me.Menu_Column.SetIndex(Me._Menu_Column_8, CType(8, Short))
		Me._Menu_Column_8.Name = "_Menu_Column_8"
		resources.ApplyResources(Me._Menu_Column_8, "_Menu_Column_8")
		'
		'_Menu_Column_9
		'
		Me._Menu_Column_9.Checked = True
		Me._Menu_Column_9.CheckState = System.Windows.Forms.CheckState.Checked
		Me.Menu_Column.SetIndex(Me._Menu_Column_9, CType(9, Short))
		Me._Menu_Column_9.Name = "_Menu_Column_9"
		resources.ApplyResources(Me._Menu_Column_9, "_Menu_Column_9")
		'
		'Menu_Call_SortReport
		'
		Me.Menu_Call_SortReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Sort_Number, Me.Menu_Sort_Comment, Me.Menu_Sort_Status, Me.Menu_Sort_StatusOK})
		Me.Menu_Call_SortReport.Image = My.Resources.Resources.Sort_XP_16
		Me.Menu_Call_SortReport.Name = "Menu_Call_SortReport"
		resources.ApplyResources(Me.Menu_Call_SortReport, "Menu_Call_SortReport")
		'
		'Menu_Sort_Number
		'
		Me.Menu_Sort_Number.Name = "Menu_Sort_Number"
		resources.ApplyResources(Me.Menu_Sort_Number, "Menu_Sort_Number")
		'
		'Menu_Sort_Comment
		'
		Me.Menu_Sort_Comment.Name = "Menu_Sort_Comment"
		resources.ApplyResources(Me.Menu_Sort_Comment, "Menu_Sort_Comment")
		'
		'Menu_Sort_Status
		'
		Me.Menu_Sort_Status.Name = "Menu_Sort_Status"
		resources.ApplyResources(Me.Menu_Sort_Status, "Menu_Sort_Status")
		'
		'Menu_Sort_StatusOK
		'
		Me.Menu_Sort_StatusOK.Name = "Menu_Sort_StatusOK"
		resources.ApplyResources(Me.Menu_Sort_StatusOK, "Menu_Sort_StatusOK")
		'
		'Menu_Mark
		'
		Me.Menu_Mark.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_MarkAll, Me.Menu_MarkNotOK})
		Me.Menu_Mark.Name = "Menu_Mark"
		resources.ApplyResources(Me.Menu_Mark, "Menu_Mark")
		'
		'Menu_MarkAll
		'
		Me.Menu_MarkAll.Name = "Menu_MarkAll"
		resources.ApplyResources(Me.Menu_MarkAll, "Menu_MarkAll")
		'
		'Menu_MarkNotOK
		'
		Me.Menu_MarkNotOK.Name = "Menu_MarkNotOK"
		resources.ApplyResources(Me.Menu_MarkNotOK, "Menu_MarkNotOK")
		'
		'MenuOptions
		'
		Me.MenuOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Show_Profiles, Me.Menu_Show_Settings, Me.Menu_Goto_BlackList})
		Me.MenuOptions.Name = "MenuOptions"
		resources.ApplyResources(Me.MenuOptions, "MenuOptions")
		'
		'Menu_Show_Profiles
		'
		Me.Menu_Show_Profiles.Image = My.Resources.Resources.Profile_Vista_16
		Me.Menu_Show_Profiles.Name = "Menu_Show_Profiles"
		resources.ApplyResources(Me.Menu_Show_Profiles, "Menu_Show_Profiles")
		'
		'Menu_Show_Settings
		'
		Me.Menu_Show_Settings.Image = My.Resources.Resources.Options_Vista_16
		Me.Menu_Show_Settings.Name = "Menu_Show_Settings"
		resources.ApplyResources(Me.Menu_Show_Settings, "Menu_Show_Settings")
		'
		'Menu_Goto_BlackList
		'
		Me.Menu_Goto_BlackList.Image = My.Resources.Resources.Sperrliste_Vista_16
		Me.Menu_Goto_BlackList.Name = "Menu_Goto_BlackList"
		resources.ApplyResources(Me.Menu_Goto_BlackList, "Menu_Goto_BlackList")
		'
		'Menu_Help
		'
		Me.Menu_Help.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Readme, Me.Menu_ShowInfo, Me.Menu_ToolbarStyle})
		Me.Menu_Help.Name = "Menu_Help"
		resources.ApplyResources(Me.Menu_Help, "Menu_Help")
		'
		'Menu_Readme
		'
		Me.Menu_Readme.Image = My.Resources.Resources.Readme_Vista_16
		Me.Menu_Readme.Name = "Menu_Readme"
		resources.ApplyResources(Me.Menu_Readme, "Menu_Readme")
		'
		'Menu_ShowInfo
		'
		Me.Menu_ShowInfo.Image = My.Resources.Resources.Info_Vista_16
		Me.Menu_ShowInfo.Name = "Menu_ShowInfo"
		resources.ApplyResources(Me.Menu_ShowInfo, "Menu_ShowInfo")
		'
		'Menu_ToolbarStyle
		'
		Me.Menu_ToolbarStyle.Image = My.Resources.Resources.TextSymbLeiste_Vista_161
		Me.Menu_ToolbarStyle.Name = "Menu_ToolbarStyle"
		resources.ApplyResources(Me.Menu_ToolbarStyle, "Menu_ToolbarStyle")
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Desktop
		Me.Frame1.Controls.Add(Me.UsePBlackList)
		Me.Frame1.Controls.Add(Me.UseBlackList)
		Me.Frame1.Controls.Add(Me.JobStateInt)
		Me.Frame1.Controls.Add(Me.TotalCount)
		Me.Frame1.Controls.Add(Me.JobCSID)
		Me.Frame1.Controls.Add(Me.TiffFileSize)
		Me.Frame1.Controls.Add(Me.TimeLastValidated)
		Me.Frame1.Controls.Add(Me.ReportFileName)
		Me.Frame1.Controls.Add(Me.TiffFileName)
		Me.Frame1.Controls.Add(Me.JobId)
		Me.Frame1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Frame1.ForeColor = System.Drawing.SystemColors.WindowText
		resources.ApplyResources(Me.Frame1, "Frame1")
		Me.Frame1.Name = "Frame1"
		'
		'UsePBlackList
		'
		Me.UsePBlackList.BackColor = System.Drawing.SystemColors.Control
		Me.UsePBlackList.Cursor = System.Windows.Forms.Cursors.Default
		Me.UsePBlackList.ForeColor = System.Drawing.SystemColors.ControlText
		resources.ApplyResources(Me.UsePBlackList, "UsePBlackList")
		Me.UsePBlackList.Name = "UsePBlackList"
		Me.UsePBlackList.UseVisualStyleBackColor = False
		'
		'UseBlackList
		'
		Me.UseBlackList.BackColor = System.Drawing.SystemColors.Control
		Me.UseBlackList.Cursor = System.Windows.Forms.Cursors.Default
		Me.UseBlackList.ForeColor = System.Drawing.SystemColors.ControlText
		resources.ApplyResources(Me.UseBlackList, "UseBlackList")
		Me.UseBlackList.Name = "UseBlackList"
		Me.UseBlackList.UseVisualStyleBackColor = False
		'
		'JobStateInt
		'
		Me.JobStateInt.AcceptsReturn = True
		Me.JobStateInt.BackColor = System.Drawing.SystemColors.Window
		Me.JobStateInt.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.JobStateInt.ForeColor = System.Drawing.SystemColors.WindowText
		resources.ApplyResources(Me.JobStateInt, "JobStateInt")
		Me.JobStateInt.Name = "JobStateInt"
		'
		'TotalCount
		'
		Me.TotalCount.AcceptsReturn = True
		Me.TotalCount.BackColor = System.Drawing.SystemColors.Window
		Me.TotalCount.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TotalCount.ForeColor = System.Drawing.SystemColors.WindowText
		resources.ApplyResources(Me.TotalCount, "TotalCount")
		Me.TotalCount.Name = "TotalCount"
		'
		'TiffFileSize
		'
		Me.TiffFileSize.AcceptsReturn = True
		Me.TiffFileSize.BackColor = System.Drawing.SystemColors.Window
		Me.TiffFileSize.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TiffFileSize.ForeColor = System.Drawing.SystemColors.WindowText
		resources.ApplyResources(Me.TiffFileSize, "TiffFileSize")
		Me.TiffFileSize.Name = "TiffFileSize"
		Me.TiffFileSize.ReadOnly = True
		'
		'TimeLastValidated
		'
		Me.TimeLastValidated.AcceptsReturn = True
		Me.TimeLastValidated.BackColor = System.Drawing.SystemColors.Window
		Me.TimeLastValidated.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TimeLastValidated.ForeColor = System.Drawing.SystemColors.WindowText
		resources.ApplyResources(Me.TimeLastValidated, "TimeLastValidated")
		Me.TimeLastValidated.Name = "TimeLastValidated"
		'
		'ReportFileName
		'
		Me.ReportFileName.AcceptsReturn = True
		Me.ReportFileName.BackColor = System.Drawing.SystemColors.Window
		Me.ReportFileName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ReportFileName.ForeColor = System.Drawing.SystemColors.WindowText
		resources.ApplyResources(Me.ReportFileName, "ReportFileName")
		Me.ReportFileName.Name = "ReportFileName"
		'
		'TiffFileName
		'
		Me.TiffFileName.AcceptsReturn = True
		Me.TiffFileName.BackColor = System.Drawing.SystemColors.Window
		Me.TiffFileName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TiffFileName.ForeColor = System.Drawing.SystemColors.WindowText
		resources.ApplyResources(Me.TiffFileName, "TiffFileName")
		Me.TiffFileName.Name = "TiffFileName"
		'
		'JobId
		'
		Me.JobId.AcceptsReturn = True
		Me.JobId.BackColor = System.Drawing.SystemColors.Window
		Me.JobId.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.JobId.ForeColor = System.Drawing.SystemColors.WindowText
		resources.ApplyResources(Me.JobId, "JobId")
		Me.JobId.Name = "JobId"
		'
		'StatusBar
		'
		Me.StatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SB_StatusText, Me.SB_Selected, Me.SB_BlackList, Me.SB_JobPrio, Me.SB_PageCount, Me.SB_Resolution, Me.SB_Profile, Me.SB_3})
		resources.ApplyResources(Me.StatusBar, "StatusBar")
		Me.StatusBar.Name = "StatusBar"
		Me.StatusBar.ShowItemToolTips = True
		'
		'SB_StatusText
		'
		Me.SB_StatusText.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me.SB_StatusText.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me.SB_StatusText.Margin = New System.Windows.Forms.Padding(0)
		Me.SB_StatusText.Name = "SB_StatusText"
		resources.ApplyResources(Me.SB_StatusText, "SB_StatusText")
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
		'SB_BlackList
		'
		resources.ApplyResources(Me.SB_BlackList, "SB_BlackList")
		Me.SB_BlackList.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me.SB_BlackList.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me.SB_BlackList.Margin = New System.Windows.Forms.Padding(0)
		Me.SB_BlackList.Name = "SB_BlackList"
		'
		'SB_JobPrio
		'
		resources.ApplyResources(Me.SB_JobPrio, "SB_JobPrio")
		Me.SB_JobPrio.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me.SB_JobPrio.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me.SB_JobPrio.Margin = New System.Windows.Forms.Padding(0)
		Me.SB_JobPrio.Name = "SB_JobPrio"
		'
		'SB_PageCount
		'
		resources.ApplyResources(Me.SB_PageCount, "SB_PageCount")
		Me.SB_PageCount.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me.SB_PageCount.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me.SB_PageCount.Margin = New System.Windows.Forms.Padding(0)
		Me.SB_PageCount.Name = "SB_PageCount"
		'
		'SB_Resolution
		'
		resources.ApplyResources(Me.SB_Resolution, "SB_Resolution")
		Me.SB_Resolution.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me.SB_Resolution.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me.SB_Resolution.Margin = New System.Windows.Forms.Padding(0)
		Me.SB_Resolution.Name = "SB_Resolution"
		'
		'SB_Profile
		'
		resources.ApplyResources(Me.SB_Profile, "SB_Profile")
		Me.SB_Profile.BackColor = System.Drawing.SystemColors.Control
		Me.SB_Profile.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me.SB_Profile.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me.SB_Profile.Margin = New System.Windows.Forms.Padding(0)
		Me.SB_Profile.Name = "SB_Profile"
		'
		'SB_3
		'
		resources.ApplyResources(Me.SB_3, "SB_3")
		Me.SB_3.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me.SB_3.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me.SB_3.Margin = New System.Windows.Forms.Padding(0)
		Me.SB_3.Name = "SB_3"
		Me.SB_3.Spring = True
		'
		'ReportFrame
		'
		Me.ReportFrame.BackColor = System.Drawing.SystemColors.Control
		Me.ReportFrame.Controls.Add(Me.FinalReportShadow)
		Me.ReportFrame.Controls.Add(Me.FinalReport)
		Me.ReportFrame.Controls.Add(Me.Incomplete)
		Me.ReportFrame.Controls.Add(Me._SuccessBox_4)
		Me.ReportFrame.Controls.Add(Me._SuccessBox_3)
		Me.ReportFrame.Controls.Add(Me._SuccessBox_2)
		Me.ReportFrame.Controls.Add(Me._SuccessBox_1)
		Me.ReportFrame.Controls.Add(Me._SuccessBox_0)
		Me.ReportFrame.Controls.Add(Me.JobState)
		Me.ReportFrame.Controls.Add(Me.Label12)
		Me.ReportFrame.Controls.Add(Me.Label2)
		Me.ReportFrame.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.ReportFrame, "ReportFrame")
		Me.ReportFrame.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ReportFrame.Name = "ReportFrame"
		Me.ReportFrame.Tag = "Nicht abgebrochen "
		'
		'FinalReportShadow
		'
		Me.FinalReportShadow.BackColor = System.Drawing.SystemColors.Window
		Me.FinalReportShadow.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._FinalReportShadow_ColumnHeader_1, Me._FinalReportShadow_ColumnHeader_2, Me._FinalReportShadow_ColumnHeader_3, Me._FinalReportShadow_ColumnHeader_4, Me._FinalReportShadow_ColumnHeader_5, Me._FinalReportShadow_ColumnHeader_6, Me._FinalReportShadow_ColumnHeader_7, Me._FinalReportShadow_ColumnHeader_8, Me._FinalReportShadow_ColumnHeader_9, Me._FinalReportShadow_ColumnHeader_10})
		Me.FinalReportShadow.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FinalReportShadow.FullRowSelect = True
		Me.FinalReportShadow.HideSelection = False
		resources.ApplyResources(Me.FinalReportShadow, "FinalReportShadow")
		Me.FinalReportShadow.Name = "FinalReportShadow"
		Me.FinalReportShadow.UseCompatibleStateImageBehavior = False
		Me.FinalReportShadow.View = System.Windows.Forms.View.Details
		'
		'_FinalReportShadow_ColumnHeader_1
		'
		resources.ApplyResources(Me._FinalReportShadow_ColumnHeader_1, "_FinalReportShadow_ColumnHeader_1")
		'
		'_FinalReportShadow_ColumnHeader_2
		'
		resources.ApplyResources(Me._FinalReportShadow_ColumnHeader_2, "_FinalReportShadow_ColumnHeader_2")
		'
		'_FinalReportShadow_ColumnHeader_3
		'
		resources.ApplyResources(Me._FinalReportShadow_ColumnHeader_3, "_FinalReportShadow_ColumnHeader_3")
		'
		'_FinalReportShadow_ColumnHeader_4
		'
		resources.ApplyResources(Me._FinalReportShadow_ColumnHeader_4, "_FinalReportShadow_ColumnHeader_4")
		'
		'_FinalReportShadow_ColumnHeader_5
		'
		resources.ApplyResources(Me._FinalReportShadow_ColumnHeader_5, "_FinalReportShadow_ColumnHeader_5")
		'
		'_FinalReportShadow_ColumnHeader_6
		'
		resources.ApplyResources(Me._FinalReportShadow_ColumnHeader_6, "_FinalReportShadow_ColumnHeader_6")
		'
		'_FinalReportShadow_ColumnHeader_7
		'
		resources.ApplyResources(Me._FinalReportShadow_ColumnHeader_7, "_FinalReportShadow_ColumnHeader_7")
		'
		'_FinalReportShadow_ColumnHeader_8
		'
		resources.ApplyResources(Me._FinalReportShadow_ColumnHeader_8, "_FinalReportShadow_ColumnHeader_8")
		'
		'FinalReport
		'
		resources.ApplyResources(Me.FinalReport, "FinalReport")
		Me.FinalReport.BackColor = System.Drawing.SystemColors.Window
		Me.FinalReport.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.RF_CH_FaxNumber, Me.RF_CH_NumberComment, Me.RF_CH_Date, Me.RF_CH_Time, Me.RF_CH_Duration, Me.RF_CH_State, Me.RF_CH_CSID, Me.RF_CH_Billing, Me.RF_CH_notOK, Me.RF_CH_RetarusFaxId})
		Me.FinalReport.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FinalReport.FullRowSelect = True
		Me.FinalReport.HideSelection = False
		Me.FinalReport.Name = "FinalReport"
		Me.FinalReport.UseCompatibleStateImageBehavior = False
		Me.FinalReport.View = System.Windows.Forms.View.Details
		'
		'RF_CH_FaxNumber
		'
		Me.RF_CH_FaxNumber.Name = "RF_CH_FaxNumber"
		resources.ApplyResources(Me.RF_CH_FaxNumber, "RF_CH_FaxNumber")
		'
		'RF_CH_NumberComment
		'
		Me.RF_CH_NumberComment.Name = "RF_CH_NumberComment"
		resources.ApplyResources(Me.RF_CH_NumberComment, "RF_CH_NumberComment")
		'
		'RF_CH_Date
		'
		Me.RF_CH_Date.Name = "RF_CH_Date"
		resources.ApplyResources(Me.RF_CH_Date, "RF_CH_Date")
		'
		'RF_CH_Time
		'
		Me.RF_CH_Time.Name = "RF_CH_Time"
		resources.ApplyResources(Me.RF_CH_Time, "RF_CH_Time")
		'
		'RF_CH_Duration
		'
		Me.RF_CH_Duration.Name = "RF_CH_Duration"
		resources.ApplyResources(Me.RF_CH_Duration, "RF_CH_Duration")
		'
		'RF_CH_State
		'
		Me.RF_CH_State.Name = "RF_CH_State"
		resources.ApplyResources(Me.RF_CH_State, "RF_CH_State")
		'
		'RF_CH_CSID
		'
		Me.RF_CH_CSID.Name = "RF_CH_CSID"
		resources.ApplyResources(Me.RF_CH_CSID, "RF_CH_CSID")
		'
		'RF_CH_Billing
		'
		Me.RF_CH_Billing.Name = "RF_CH_Billing"
		'
		'RF_CH_notOK
		'
		Me.RF_CH_notOK.Name = "RF_CH_notOK"
		resources.ApplyResources(Me.RF_CH_notOK, "RF_CH_notOK")
		'
		'RF_CH_RetarusFaxId
		'
		Me.RF_CH_RetarusFaxId.Name = "RF_CH_RetarusFaxId"
		resources.ApplyResources(Me.RF_CH_RetarusFaxId, "RF_CH_RetarusFaxId")
		'
		'Incomplete
		'
		Me.Incomplete.AcceptsReturn = True
		Me.Incomplete.BackColor = System.Drawing.SystemColors.Info
		Me.Incomplete.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Incomplete.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.Incomplete, "Incomplete")
		Me.Incomplete.ForeColor = System.Drawing.Color.Red
		Me.Incomplete.Name = "Incomplete"
		Me.Incomplete.ReadOnly = True
		'
		'_SuccessBox_4
		'
		Me._SuccessBox_4.AcceptsReturn = True
		Me._SuccessBox_4.BackColor = System.Drawing.SystemColors.Control
		Me._SuccessBox_4.Cursor = System.Windows.Forms.Cursors.Arrow
		Me._SuccessBox_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.SuccessBox.SetIndex(Me._SuccessBox_4, CType(4, Short))
		resources.ApplyResources(Me._SuccessBox_4, "_SuccessBox_4")
		Me._SuccessBox_4.Name = "_SuccessBox_4"
		Me._SuccessBox_4.ReadOnly = True
		'
		'_SuccessBox_3
		'
		Me._SuccessBox_3.AcceptsReturn = True
		Me._SuccessBox_3.BackColor = System.Drawing.Color.Red
		Me._SuccessBox_3.Cursor = System.Windows.Forms.Cursors.Arrow
		Me._SuccessBox_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.SuccessBox.SetIndex(Me._SuccessBox_3, CType(3, Short))
		resources.ApplyResources(Me._SuccessBox_3, "_SuccessBox_3")
		Me._SuccessBox_3.Name = "_SuccessBox_3"
		Me._SuccessBox_3.ReadOnly = True
		'
		'_SuccessBox_2
		'
		Me._SuccessBox_2.AcceptsReturn = True
		Me._SuccessBox_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
		Me._SuccessBox_2.Cursor = System.Windows.Forms.Cursors.Arrow
		Me._SuccessBox_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.SuccessBox.SetIndex(Me._SuccessBox_2, CType(2, Short))
		resources.ApplyResources(Me._SuccessBox_2, "_SuccessBox_2")
		Me._SuccessBox_2.Name = "_SuccessBox_2"
		Me._SuccessBox_2.ReadOnly = True
		'
		'_SuccessBox_1
		'
		Me._SuccessBox_1.AcceptsReturn = True
		Me._SuccessBox_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
		Me._SuccessBox_1.Cursor = System.Windows.Forms.Cursors.Arrow
		Me._SuccessBox_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.SuccessBox.SetIndex(Me._SuccessBox_1, CType(1, Short))
		resources.ApplyResources(Me._SuccessBox_1, "_SuccessBox_1")
		Me._SuccessBox_1.Name = "_SuccessBox_1"
		Me._SuccessBox_1.ReadOnly = True
		'
		'_SuccessBox_0
		'
		Me._SuccessBox_0.AcceptsReturn = True
		Me._SuccessBox_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
		Me._SuccessBox_0.Cursor = System.Windows.Forms.Cursors.Arrow
		Me._SuccessBox_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.SuccessBox.SetIndex(Me._SuccessBox_0, CType(0, Short))
		resources.ApplyResources(Me._SuccessBox_0, "_SuccessBox_0")
		Me._SuccessBox_0.Name = "_SuccessBox_0"
		Me._SuccessBox_0.ReadOnly = True
		'
		'JobState
		'
		Me.JobState.AcceptsReturn = True
		Me.JobState.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.JobState.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.JobState.ForeColor = System.Drawing.SystemColors.WindowText
		resources.ApplyResources(Me.JobState, "JobState")
		Me.JobState.Name = "JobState"
		Me.JobState.ReadOnly = True
		'
		'Label12
		'
		Me.Label12.BackColor = System.Drawing.SystemColors.Control
		Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
		resources.ApplyResources(Me.Label12, "Label12")
		Me.Label12.Name = "Label12"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		resources.ApplyResources(Me.Label2, "Label2")
		Me.Label2.Name = "Label2"
		'
		'JobFrame
		'
		Me.JobFrame.BackColor = System.Drawing.SystemColors.Control
		Me.JobFrame.Controls.Add(Me.BillingCode)
		Me.JobFrame.Controls.Add(Me.TimeCompleted)
		Me.JobFrame.Controls.Add(Me.Comment)
		Me.JobFrame.Controls.Add(Me.TimePosted)
		Me.JobFrame.Controls.Add(Me.TimeScheduled)
		Me.JobFrame.Controls.Add(Me.Label3)
		Me.JobFrame.Controls.Add(Me.Label11)
		Me.JobFrame.Controls.Add(Me.Label13)
		Me.JobFrame.Controls.Add(Me.Label6)
		Me.JobFrame.Controls.Add(Me.Label1)
		Me.JobFrame.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.JobFrame, "JobFrame")
		Me.JobFrame.ForeColor = System.Drawing.SystemColors.WindowText
		Me.JobFrame.Name = "JobFrame"
		'
		'BillingCode
		'
		Me.BillingCode.AcceptsReturn = True
		Me.BillingCode.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.BillingCode.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.BillingCode.ForeColor = System.Drawing.SystemColors.WindowText
		resources.ApplyResources(Me.BillingCode, "BillingCode")
		Me.BillingCode.Name = "BillingCode"
		Me.BillingCode.ReadOnly = True
		'
		'TimeCompleted
		'
		Me.TimeCompleted.AcceptsReturn = True
		Me.TimeCompleted.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.TimeCompleted.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TimeCompleted.ForeColor = System.Drawing.SystemColors.WindowText
		resources.ApplyResources(Me.TimeCompleted, "TimeCompleted")
		Me.TimeCompleted.Name = "TimeCompleted"
		Me.TimeCompleted.ReadOnly = True
		'
		'Comment
		'
		Me.Comment.AcceptsReturn = True
		Me.Comment.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.Comment.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Comment.ForeColor = System.Drawing.SystemColors.WindowText
		resources.ApplyResources(Me.Comment, "Comment")
		Me.Comment.Name = "Comment"
		Me.Comment.ReadOnly = True
		'
		'TimePosted
		'
		Me.TimePosted.AcceptsReturn = True
		Me.TimePosted.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.TimePosted.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TimePosted.ForeColor = System.Drawing.SystemColors.WindowText
		resources.ApplyResources(Me.TimePosted, "TimePosted")
		Me.TimePosted.Name = "TimePosted"
		Me.TimePosted.ReadOnly = True
		'
		'TimeScheduled
		'
		Me.TimeScheduled.AcceptsReturn = True
		Me.TimeScheduled.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.TimeScheduled.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TimeScheduled.ForeColor = System.Drawing.SystemColors.WindowText
		resources.ApplyResources(Me.TimeScheduled, "TimeScheduled")
		Me.TimeScheduled.Name = "TimeScheduled"
		Me.TimeScheduled.ReadOnly = True
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		resources.ApplyResources(Me.Label3, "Label3")
		Me.Label3.Name = "Label3"
		'
		'Label11
		'
		Me.Label11.BackColor = System.Drawing.SystemColors.Control
		Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
		resources.ApplyResources(Me.Label11, "Label11")
		Me.Label11.Name = "Label11"
		'
		'Label13
		'
		Me.Label13.BackColor = System.Drawing.Color.Transparent
		Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
		resources.ApplyResources(Me.Label13, "Label13")
		Me.Label13.Name = "Label13"
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		resources.ApplyResources(Me.Label6, "Label6")
		Me.Label6.Name = "Label6"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		resources.ApplyResources(Me.Label1, "Label1")
		Me.Label1.Name = "Label1"
		'
		'Toolbar
		'
		Me.Toolbar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.Toolbar.ImageList = Me.ToolbarImages
		Me.Toolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TB_DeriveJob, Me._Toolbar_Button2, Me.TB_ReloadState, Me.TB_ShowImage, Me.Tb_SaveReport, Me._TBButt_Splitter, Me.TB_CancelJob, Me.TB_DeleteJob, Me._TBButt_Splitter2, Me.TB_GotoBlackList})
		Me.Toolbar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
		resources.ApplyResources(Me.Toolbar, "Toolbar")
		Me.Toolbar.Name = "Toolbar"
		'
		'ToolbarImages
		'
		Me.ToolbarImages.ImageStream = CType(resources.GetObject("ToolbarImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ToolbarImages.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.ToolbarImages.Images.SetKeyName(0, "")
		Me.ToolbarImages.Images.SetKeyName(1, "DeleteJob")
		Me.ToolbarImages.Images.SetKeyName(2, "ShowImage")
		Me.ToolbarImages.Images.SetKeyName(3, "ReloadState")
		Me.ToolbarImages.Images.SetKeyName(4, "")
		Me.ToolbarImages.Images.SetKeyName(5, "")
		Me.ToolbarImages.Images.SetKeyName(6, "")
		Me.ToolbarImages.Images.SetKeyName(7, "BlackList")
		'
		'TB_DeriveJob
		'
		resources.ApplyResources(Me.TB_DeriveJob, "TB_DeriveJob")
		Me.TB_DeriveJob.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TB_ReSendAll, Me.TB_ReSendNotOK, Me.TB_ReSendMarked})
		Me.TB_DeriveJob.Image = My.Resources.Resources.Resend_Vista_32
		Me.TB_DeriveJob.Name = "TB_DeriveJob"
		'
		'TB_ReSendAll
		'
		Me.TB_ReSendAll.Image = My.Resources.Resources.Resend_Vista_16
		Me.TB_ReSendAll.Name = "TB_ReSendAll"
		resources.ApplyResources(Me.TB_ReSendAll, "TB_ReSendAll")
		'
		'TB_ReSendNotOK
		'
		Me.TB_ReSendNotOK.Name = "TB_ReSendNotOK"
		resources.ApplyResources(Me.TB_ReSendNotOK, "TB_ReSendNotOK")
		'
		'TB_ReSendMarked
		'
		Me.TB_ReSendMarked.Name = "TB_ReSendMarked"
		resources.ApplyResources(Me.TB_ReSendMarked, "TB_ReSendMarked")
		'
		'_Toolbar_Button2
		'
		resources.ApplyResources(Me._Toolbar_Button2, "_Toolbar_Button2")
		Me._Toolbar_Button2.Name = "_Toolbar_Button2"
		'
		'TB_ReloadState
		'
		resources.ApplyResources(Me.TB_ReloadState, "TB_ReloadState")
		Me.TB_ReloadState.Image = My.Resources.Resources.Reload_Vista_32
		Me.TB_ReloadState.Name = "TB_ReloadState"
		'
		'TB_ShowImage
		'
		resources.ApplyResources(Me.TB_ShowImage, "TB_ShowImage")
		Me.TB_ShowImage.Image = My.Resources.Resources.FaxView_Vista_32
		Me.TB_ShowImage.Name = "TB_ShowImage"
		'
		'Tb_SaveReport
		'
		resources.ApplyResources(Me.Tb_SaveReport, "Tb_SaveReport")
		Me.Tb_SaveReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TB_SaveReportAll, Me.Tb_SaveReportMarked})
		Me.Tb_SaveReport.Image = My.Resources.Resources.Export_Vista_32
		Me.Tb_SaveReport.Name = "Tb_SaveReport"
		'
		'TB_SaveReportAll
		'
		Me.TB_SaveReportAll.Image = My.Resources.Resources.Export_Vista_16
		Me.TB_SaveReportAll.Name = "TB_SaveReportAll"
		resources.ApplyResources(Me.TB_SaveReportAll, "TB_SaveReportAll")
		'
		'Tb_SaveReportMarked
		'
		Me.Tb_SaveReportMarked.Name = "Tb_SaveReportMarked"
		resources.ApplyResources(Me.Tb_SaveReportMarked, "Tb_SaveReportMarked")
		'
		'_TBButt_Splitter
		'
		resources.ApplyResources(Me._TBButt_Splitter, "_TBButt_Splitter")
		Me._TBButt_Splitter.Name = "_TBButt_Splitter"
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
		'_TBButt_Splitter2
		'
		resources.ApplyResources(Me._TBButt_Splitter2, "_TBButt_Splitter2")
		Me._TBButt_Splitter2.Name = "_TBButt_Splitter2"
		'
		'TB_GotoBlackList
		'
		resources.ApplyResources(Me.TB_GotoBlackList, "TB_GotoBlackList")
		Me.TB_GotoBlackList.Image = My.Resources.Resources.Sperrliste_Vista_32
		Me.TB_GotoBlackList.Name = "TB_GotoBlackList"
		'
		'PopUp_Resend
		'
		Me.PopUp_Resend.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Sendto, Me.Menu_PopUp_SaveReport, Me.Menu_PopUp_CopyFaxId, Me.Menu_PopUp_CopyJobId})
		Me.PopUp_Resend.Name = "PopUp_Resend"
		resources.ApplyResources(Me.PopUp_Resend, "PopUp_Resend")
		'
		'Menu_Sendto
		'
		Me.Menu_Sendto.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_SendtoThis_PopUp, Me.Menu_SendtoAll_PopUp, Me.Menu_SendtoNotOK_PopUp, Me.Menu_SendtoMarked_PopUp})
		Me.Menu_Sendto.Image = My.Resources.Resources.Resend_Vista_16
		Me.Menu_Sendto.Name = "Menu_Sendto"
		resources.ApplyResources(Me.Menu_Sendto, "Menu_Sendto")
		'
		'Menu_SendtoThis_PopUp
		'
		Me.Menu_SendtoThis_PopUp.Name = "Menu_SendtoThis_PopUp"
		resources.ApplyResources(Me.Menu_SendtoThis_PopUp, "Menu_SendtoThis_PopUp")
		'
		'Menu_SendtoAll_PopUp
		'
		Me.Menu_SendtoAll_PopUp.Name = "Menu_SendtoAll_PopUp"
		resources.ApplyResources(Me.Menu_SendtoAll_PopUp, "Menu_SendtoAll_PopUp")
		'
		'Menu_SendtoNotOK_PopUp
		'
		Me.Menu_SendtoNotOK_PopUp.Name = "Menu_SendtoNotOK_PopUp"
		resources.ApplyResources(Me.Menu_SendtoNotOK_PopUp, "Menu_SendtoNotOK_PopUp")
		'
		'Menu_SendtoMarked_PopUp
		'
		Me.Menu_SendtoMarked_PopUp.Name = "Menu_SendtoMarked_PopUp"
		resources.ApplyResources(Me.Menu_SendtoMarked_PopUp, "Menu_SendtoMarked_PopUp")
		'
		'Menu_PopUp_SaveReport
		'
		Me.Menu_PopUp_SaveReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_PopUp_SaveReportThis, Me.Menu_PopUp_SaveReportAll, Me.Menu_PopUp_SaveReportMarked})
		Me.Menu_PopUp_SaveReport.Image = My.Resources.Resources.Export_Vista_16
		Me.Menu_PopUp_SaveReport.Name = "Menu_PopUp_SaveReport"
		resources.ApplyResources(Me.Menu_PopUp_SaveReport, "Menu_PopUp_SaveReport")
		'
		'Menu_PopUp_SaveReportThis
		'
		Me.Menu_PopUp_SaveReportThis.Name = "Menu_PopUp_SaveReportThis"
		resources.ApplyResources(Me.Menu_PopUp_SaveReportThis, "Menu_PopUp_SaveReportThis")
		'
		'Menu_PopUp_SaveReportAll
		'
		Me.Menu_PopUp_SaveReportAll.Name = "Menu_PopUp_SaveReportAll"
		resources.ApplyResources(Me.Menu_PopUp_SaveReportAll, "Menu_PopUp_SaveReportAll")
		'
		'Menu_PopUp_SaveReportMarked
		'
		Me.Menu_PopUp_SaveReportMarked.Name = "Menu_PopUp_SaveReportMarked"
		resources.ApplyResources(Me.Menu_PopUp_SaveReportMarked, "Menu_PopUp_SaveReportMarked")
		'
		'Menu_PopUp_CopyFaxId
		'
		Me.Menu_PopUp_CopyFaxId.Name = "Menu_PopUp_CopyFaxId"
		Me.Menu_PopUp_CopyFaxId.Image = My.Resources.Resources.Vorlage_Vista_16
		resources.ApplyResources(Me.Menu_PopUp_CopyFaxId, "Menu_PopUp_CopyFaxId")
		'
		'Menu_PopUp_CopyJobId
		'
		Me.Menu_PopUp_CopyJobId.Name = "Menu_PopUp_CopyJobId"
		Me.Menu_PopUp_CopyJobId.Image = My.Resources.Resources.Vorlage_Vista_16
		resources.ApplyResources(Me.Menu_PopUp_CopyJobId, "Menu_PopUp_CopyJobId")
		'
		'RefreshTimer
		'
		Me.RefreshTimer.Interval = 3000
		'
		'cReportForm
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.Controls.Add(Me.ReportFrame)
		Me.Controls.Add(Me.JobFrame)
		Me.Controls.Add(Me.Toolbar)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.StatusBar)
		Me.Controls.Add(Me.MainMenu1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.KeyPreview = True
		Me.Name = "cReportForm"
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.StatusBar.ResumeLayout(False)
		Me.StatusBar.PerformLayout()
		Me.ReportFrame.ResumeLayout(False)
		Me.ReportFrame.PerformLayout()
		Me.JobFrame.ResumeLayout(False)
		Me.JobFrame.PerformLayout()
		Me.Toolbar.ResumeLayout(False)
		Me.Toolbar.PerformLayout()
		Me.PopUp_Resend.ResumeLayout(False)
		CType(Me.Menu_Column, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.SuccessBox, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
