Partial Friend Class cSendFaxForm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(cSendFaxForm))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me._PictureBlacklist_3 = New System.Windows.Forms.PictureBox
		Me._PictureBlacklist_1 = New System.Windows.Forms.PictureBox
		Me._PictureBlacklist_2 = New System.Windows.Forms.PictureBox
		Me._PictureBlacklist_0 = New System.Windows.Forms.PictureBox
		Me.BillingCode = New System.Windows.Forms.ComboBox
		Me.OnHold = New System.Windows.Forms.CheckBox
		Me.Express = New System.Windows.Forms.CheckBox
		Me.DropAllRecipients = New System.Windows.Forms.Button
		Me.DropRecipient = New System.Windows.Forms.Button
		Me.SaveRecipientList = New System.Windows.Forms.Button
		Me.AddManual = New System.Windows.Forms.Button
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip
		Me.Menu_FaxJob = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_ShowArchive = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
		Me.Menu_ShowImage = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_SaveImage = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
		Me.Menu_JobFinished = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_CancelJob = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_FaxImage = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_PopUp_Resolution = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_PopUp_Resolution_Change2Low_0 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_PopUp_Resolution_Change2Low_1 = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_FaxPage = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_FaxPageInsert_0 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_FaxPageInsert_1 = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_SwapImage = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_Recipients = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_LoadDistribution = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_SaveDistribution = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
		Me.Menu_DropRecipient = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_DropAllRecipients = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_Extras = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_Show_Profiles = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_Show_Settings = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_Goto_PBlacklist = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_View = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_ToolbarStyle = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_Top_Help = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_Readme = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_FAQs = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_Update = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_About = New System.Windows.Forms.ToolStripMenuItem
		Me.FrontPageCtrl = New FenreNo.SendWithFrontPage
		Me.Parameter = New System.Windows.Forms.GroupBox
		Me.UnlimitedScheduled = New System.Windows.Forms.DateTimePicker
		Me.Resolution = New System.Windows.Forms.TextBox
		Me.QuickFax = New System.Windows.Forms.CheckBox
		Me.PageCount = New System.Windows.Forms.TextBox
		Me.UseBlackList = New System.Windows.Forms.CheckBox
		Me.CallNumberCommentII = New System.Windows.Forms.TextBox
		Me.CallNumberII = New System.Windows.Forms.TextBox
		Me.SuperJobId = New System.Windows.Forms.TextBox
		Me.UseDistributionFileNameOnly = New System.Windows.Forms.CheckBox
		Me.DistributionFileName = New System.Windows.Forms.TextBox
		Me._DeleteTiffFile_0 = New System.Windows.Forms.CheckBox
		Me.JobId = New System.Windows.Forms.TextBox
		Me._TiffFileName_0 = New System.Windows.Forms.TextBox
		Me._TiffFileName_1 = New System.Windows.Forms.TextBox
		Me._DeleteTiffFile_1 = New System.Windows.Forms.CheckBox
		Me.UsePersonalBlackList = New System.Windows.Forms.CheckBox
		Me.CancelButton_Renamed = New System.Windows.Forms.Button
		Me.SendFaxButton = New System.Windows.Forms.Button
		Me.StatusBar = New System.Windows.Forms.StatusStrip
		Me.SB_StatusText = New System.Windows.Forms.ToolStripStatusLabel
		Me.SB_PageCount = New System.Windows.Forms.ToolStripStatusLabel
		Me.SB_FileSize = New System.Windows.Forms.ToolStripStatusLabel
		Me.SB_Resolution = New System.Windows.Forms.ToolStripStatusLabel
		Me.SB_BlackList = New System.Windows.Forms.ToolStripStatusLabel
		Me.SB_ProfileName = New System.Windows.Forms.ToolStripStatusLabel
		Me.SB_2 = New System.Windows.Forms.ToolStripStatusLabel
		Me.Toolbar = New System.Windows.Forms.ToolStrip
		Me.ToolBarImages = New System.Windows.Forms.ImageList(Me.components)
		Me.TB_ShowArchive = New System.Windows.Forms.ToolStripButton
		Me.TBB_02_Splitter1 = New System.Windows.Forms.ToolStripSeparator
		Me.TB_ShowImage = New System.Windows.Forms.ToolStripButton
		Me.TB_SaveImage = New System.Windows.Forms.ToolStripButton
		Me.TB_AttachImage = New System.Windows.Forms.ToolStripButton
		Me.TBB_06_Splitter2 = New System.Windows.Forms.ToolStripSeparator
		Me.TB_LoadDistribution = New System.Windows.Forms.ToolStripButton
		Me.TBB_08_Splitter3 = New System.Windows.Forms.ToolStripSeparator
		Me.TB_SaveDistribution = New System.Windows.Forms.ToolStripButton
		Me.TB_DropRecipient = New System.Windows.Forms.ToolStripButton
		Me.TB_DropAllRecipients = New System.Windows.Forms.ToolStripButton
		Me.TBB_12_Splitter4 = New System.Windows.Forms.ToolStripSeparator
		Me.TB_GotoBlackList = New System.Windows.Forms.ToolStripButton
		Me.SendFrame = New System.Windows.Forms.Panel
		Me.Scheduled = New System.Windows.Forms.DateTimePicker
		Me.UseFrontPage = New System.Windows.Forms.CheckBox
		Me.RateCombo = New System.Windows.Forms.ComboBox
		Me.JobComment = New System.Windows.Forms.TextBox
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.RecipientsFrame = New System.Windows.Forms.GroupBox
		Me.RecipientMarked = New System.Windows.Forms.TextBox
		Me.RecipientLabel = New System.Windows.Forms.Label
		Me.RecipientList = New System.Windows.Forms.ListView
		Me._RecipientList_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
		Me._RecipientList_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
		Me.RecipientListShaddow = New System.Windows.Forms.ListView
		Me._RecipientListShaddow_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
		Me._RecipientListShaddow_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
		Me.RecipientInfo = New System.Windows.Forms.Label
		Me.ManualFrame = New System.Windows.Forms.GroupBox
		Me.CallNumberComment = New System.Windows.Forms.TextBox
		Me.CallNumber = New System.Windows.Forms.TextBox
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.PopUp_LoadedList = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.Menu_LoadedListAdd = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_LoadedListAddAll = New System.Windows.Forms.ToolStripMenuItem
		Me.PopUp_Blacklist = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.Menu_PopUp_UseBlacklist = New System.Windows.Forms.ToolStripMenuItem
		Me.Menu_PopUp_UsePBlacklist = New System.Windows.Forms.ToolStripMenuItem
		Me.PopUp_RecipientList = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.Menu_PopUp_DropRecipient = New System.Windows.Forms.ToolStripMenuItem
		Me.PopUp_Profiles = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me._Menu_PopUp_Profiles_0 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_PopUp_Profiles_1 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_PopUp_Profiles_2 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_PopUp_Profiles_3 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_PopUp_Profiles_4 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_PopUp_Profiles_5 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_PopUp_Profiles_6 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_PopUp_Profiles_7 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_PopUp_Profiles_8 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_PopUp_Profiles_9 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_PopUp_Profiles_10 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_PopUp_Profiles_11 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_PopUp_Profiles_12 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_PopUp_Profiles_13 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_PopUp_Profiles_14 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_PopUp_Profiles_15 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_PopUp_Profiles_16 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_PopUp_Profiles_17 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_PopUp_Profiles_18 = New System.Windows.Forms.ToolStripMenuItem
		Me._Menu_PopUp_Profiles_19 = New System.Windows.Forms.ToolStripMenuItem
		Me.PopUp_Resolution = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.ToolStripMenuItemHoch = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripMenuItemNiedrig = New System.Windows.Forms.ToolStripMenuItem
		Me.TabSheetSrcNumbers = New System.Windows.Forms.TabControl
		Me.TabListeausDatei = New System.Windows.Forms.TabPage
		Me.DistriFromFile = New FenreNo.SendFaxFormDistriFile
		Me.TabAusOutlook = New System.Windows.Forms.TabPage
		Me.DistriFromOutlook = New FenreNo.SendFaxFormDistriFile
		Me.TabAusODBC = New System.Windows.Forms.TabPage
		Me.DistriFromODBC = New FenreNo.SendFaxFormDistriFile
		Me.DeleteTiffFile = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
		Me.Menu_FaxPageInsert = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
		Me.Menu_PopUp_Profiles = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
		Me.Menu_PopUp_Resolution_Change2Low = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
		Me.PictureBlacklist = New Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray(Me.components)
		Me.TiffFileName = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
		Me.Timer_BringToFront = New System.Windows.Forms.Timer(Me.components)
		CType(Me._PictureBlacklist_3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._PictureBlacklist_1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._PictureBlacklist_2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._PictureBlacklist_0, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.MainMenu1.SuspendLayout()
		Me.Parameter.SuspendLayout()
		Me.StatusBar.SuspendLayout()
		Me.Toolbar.SuspendLayout()
		Me.SendFrame.SuspendLayout()
		Me.RecipientsFrame.SuspendLayout()
		Me.ManualFrame.SuspendLayout()
		Me.PopUp_LoadedList.SuspendLayout()
		Me.PopUp_Blacklist.SuspendLayout()
		Me.PopUp_RecipientList.SuspendLayout()
		Me.PopUp_Profiles.SuspendLayout()
		Me.PopUp_Resolution.SuspendLayout()
		Me.TabSheetSrcNumbers.SuspendLayout()
		Me.TabListeausDatei.SuspendLayout()
		Me.TabAusOutlook.SuspendLayout()
		Me.TabAusODBC.SuspendLayout()
		CType(Me.DeleteTiffFile, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Menu_FaxPageInsert, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Menu_PopUp_Profiles, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Menu_PopUp_Resolution_Change2Low, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PictureBlacklist, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TiffFileName, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'_PictureBlacklist_3
		'
		resources.ApplyResources(Me._PictureBlacklist_3, "_PictureBlacklist_3")
		Me._PictureBlacklist_3.BackColor = System.Drawing.SystemColors.Window
		Me._PictureBlacklist_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._PictureBlacklist_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.PictureBlacklist.SetIndex(Me._PictureBlacklist_3, CType(3, Short))
		Me._PictureBlacklist_3.Name = "_PictureBlacklist_3"
		Me._PictureBlacklist_3.TabStop = False
		Me.ToolTip1.SetToolTip(Me._PictureBlacklist_3, resources.GetString("_PictureBlacklist_3.ToolTip"))
		'
		'_PictureBlacklist_1
		'
		resources.ApplyResources(Me._PictureBlacklist_1, "_PictureBlacklist_1")
		Me._PictureBlacklist_1.BackColor = System.Drawing.Color.Teal
		Me._PictureBlacklist_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._PictureBlacklist_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.PictureBlacklist.SetIndex(Me._PictureBlacklist_1, CType(1, Short))
		Me._PictureBlacklist_1.Name = "_PictureBlacklist_1"
		Me._PictureBlacklist_1.TabStop = False
		Me.ToolTip1.SetToolTip(Me._PictureBlacklist_1, resources.GetString("_PictureBlacklist_1.ToolTip"))
		'
		'_PictureBlacklist_2
		'
		resources.ApplyResources(Me._PictureBlacklist_2, "_PictureBlacklist_2")
		Me._PictureBlacklist_2.BackColor = System.Drawing.SystemColors.Window
		Me._PictureBlacklist_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._PictureBlacklist_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.PictureBlacklist.SetIndex(Me._PictureBlacklist_2, CType(2, Short))
		Me._PictureBlacklist_2.Name = "_PictureBlacklist_2"
		Me._PictureBlacklist_2.TabStop = False
		Me.ToolTip1.SetToolTip(Me._PictureBlacklist_2, resources.GetString("_PictureBlacklist_2.ToolTip"))
		'
		'_PictureBlacklist_0
		'
		resources.ApplyResources(Me._PictureBlacklist_0, "_PictureBlacklist_0")
		Me._PictureBlacklist_0.BackColor = System.Drawing.SystemColors.Window
		Me._PictureBlacklist_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._PictureBlacklist_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.PictureBlacklist.SetIndex(Me._PictureBlacklist_0, CType(0, Short))
		Me._PictureBlacklist_0.Name = "_PictureBlacklist_0"
		Me._PictureBlacklist_0.TabStop = False
		Me.ToolTip1.SetToolTip(Me._PictureBlacklist_0, resources.GetString("_PictureBlacklist_0.ToolTip"))
		'
		'BillingCode
		'
		resources.ApplyResources(Me.BillingCode, "BillingCode")
		Me.BillingCode.BackColor = System.Drawing.SystemColors.Window
		Me.BillingCode.Cursor = System.Windows.Forms.Cursors.Default
		Me.BillingCode.ForeColor = System.Drawing.SystemColors.WindowText
		Me.BillingCode.Name = "BillingCode"
		Me.ToolTip1.SetToolTip(Me.BillingCode, resources.GetString("BillingCode.ToolTip"))
		'
		'OnHold
		'
		resources.ApplyResources(Me.OnHold, "OnHold")
		Me.OnHold.BackColor = System.Drawing.SystemColors.Control
		Me.OnHold.Cursor = System.Windows.Forms.Cursors.Default
		Me.OnHold.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OnHold.Name = "OnHold"
		Me.OnHold.TabStop = False
		Me.ToolTip1.SetToolTip(Me.OnHold, resources.GetString("OnHold.ToolTip"))
		Me.OnHold.UseVisualStyleBackColor = False
		'
		'Express
		'
		resources.ApplyResources(Me.Express, "Express")
		Me.Express.BackColor = System.Drawing.SystemColors.Control
		Me.Express.Cursor = System.Windows.Forms.Cursors.Default
		Me.Express.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Express.Name = "Express"
		Me.Express.TabStop = False
		Me.ToolTip1.SetToolTip(Me.Express, resources.GetString("Express.ToolTip"))
		Me.Express.UseVisualStyleBackColor = False
		'
		'DropAllRecipients
		'
		resources.ApplyResources(Me.DropAllRecipients, "DropAllRecipients")
		Me.DropAllRecipients.BackColor = System.Drawing.SystemColors.Control
		Me.DropAllRecipients.Cursor = System.Windows.Forms.Cursors.Default
		Me.DropAllRecipients.ForeColor = System.Drawing.SystemColors.ControlText
		Me.DropAllRecipients.Name = "DropAllRecipients"
		Me.ToolTip1.SetToolTip(Me.DropAllRecipients, resources.GetString("DropAllRecipients.ToolTip"))
		Me.DropAllRecipients.UseVisualStyleBackColor = True
		'
		'DropRecipient
		'
		resources.ApplyResources(Me.DropRecipient, "DropRecipient")
		Me.DropRecipient.BackColor = System.Drawing.SystemColors.Control
		Me.DropRecipient.Cursor = System.Windows.Forms.Cursors.Default
		Me.DropRecipient.ForeColor = System.Drawing.SystemColors.ControlText
		Me.DropRecipient.Name = "DropRecipient"
		Me.ToolTip1.SetToolTip(Me.DropRecipient, resources.GetString("DropRecipient.ToolTip"))
		Me.DropRecipient.UseVisualStyleBackColor = True
		'
		'SaveRecipientList
		'
		resources.ApplyResources(Me.SaveRecipientList, "SaveRecipientList")
		Me.SaveRecipientList.BackColor = System.Drawing.SystemColors.Control
		Me.SaveRecipientList.Cursor = System.Windows.Forms.Cursors.Default
		Me.SaveRecipientList.ForeColor = System.Drawing.SystemColors.ControlText
		Me.SaveRecipientList.Name = "SaveRecipientList"
		Me.ToolTip1.SetToolTip(Me.SaveRecipientList, resources.GetString("SaveRecipientList.ToolTip"))
		Me.SaveRecipientList.UseVisualStyleBackColor = True
		'
		'AddManual
		'
		resources.ApplyResources(Me.AddManual, "AddManual")
		Me.AddManual.BackColor = System.Drawing.SystemColors.Control
		Me.AddManual.Cursor = System.Windows.Forms.Cursors.Default
		Me.AddManual.ForeColor = System.Drawing.SystemColors.ControlText
		Me.AddManual.Name = "AddManual"
		Me.ToolTip1.SetToolTip(Me.AddManual, resources.GetString("AddManual.ToolTip"))
		Me.AddManual.UseVisualStyleBackColor = True
		'
		'MainMenu1
		'
		resources.ApplyResources(Me.MainMenu1, "MainMenu1")
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_FaxJob, Me.Menu_FaxImage, Me.Menu_Recipients, Me.Menu_Extras, Me.Menu_View, Me.Menu_Top_Help})
		Me.MainMenu1.Name = "MainMenu1"
		Me.ToolTip1.SetToolTip(Me.MainMenu1, resources.GetString("MainMenu1.ToolTip"))
		'
		'Menu_FaxJob
		'
		resources.ApplyResources(Me.Menu_FaxJob, "Menu_FaxJob")
		Me.Menu_FaxJob.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_ShowArchive, Me.ToolStripSeparator1, Me.Menu_ShowImage, Me.Menu_SaveImage, Me.ToolStripSeparator2, Me.Menu_JobFinished, Me.Menu_CancelJob})
		Me.Menu_FaxJob.Name = "Menu_FaxJob"
		'
		'Menu_ShowArchive
		'
		resources.ApplyResources(Me.Menu_ShowArchive, "Menu_ShowArchive")
		Me.Menu_ShowArchive.Name = "Menu_ShowArchive"
		'
		'ToolStripSeparator1
		'
		resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		'
		'Menu_ShowImage
		'
		resources.ApplyResources(Me.Menu_ShowImage, "Menu_ShowImage")
		Me.Menu_ShowImage.Name = "Menu_ShowImage"
		'
		'Menu_SaveImage
		'
		resources.ApplyResources(Me.Menu_SaveImage, "Menu_SaveImage")
		Me.Menu_SaveImage.Name = "Menu_SaveImage"
		'
		'ToolStripSeparator2
		'
		resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
		Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
		'
		'Menu_JobFinished
		'
		resources.ApplyResources(Me.Menu_JobFinished, "Menu_JobFinished")
		Me.Menu_JobFinished.Name = "Menu_JobFinished"
		'
		'Menu_CancelJob
		'
		resources.ApplyResources(Me.Menu_CancelJob, "Menu_CancelJob")
		Me.Menu_CancelJob.Name = "Menu_CancelJob"
		'
		'Menu_FaxImage
		'
		resources.ApplyResources(Me.Menu_FaxImage, "Menu_FaxImage")
		Me.Menu_FaxImage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_PopUp_Resolution, Me.Menu_FaxPage, Me.Menu_SwapImage})
		Me.Menu_FaxImage.Name = "Menu_FaxImage"
		'
		'Menu_PopUp_Resolution
		'
		resources.ApplyResources(Me.Menu_PopUp_Resolution, "Menu_PopUp_Resolution")
		Me.Menu_PopUp_Resolution.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._Menu_PopUp_Resolution_Change2Low_0, Me._Menu_PopUp_Resolution_Change2Low_1})
		Me.Menu_PopUp_Resolution.Name = "Menu_PopUp_Resolution"
		'
		'_Menu_PopUp_Resolution_Change2Low_0
		'
		resources.ApplyResources(Me._Menu_PopUp_Resolution_Change2Low_0, "_Menu_PopUp_Resolution_Change2Low_0")
		Me._Menu_PopUp_Resolution_Change2Low_0.Checked = True
		Me._Menu_PopUp_Resolution_Change2Low_0.CheckOnClick = True
		Me._Menu_PopUp_Resolution_Change2Low_0.CheckState = System.Windows.Forms.CheckState.Checked
		Me.Menu_PopUp_Resolution_Change2Low.SetIndex(Me._Menu_PopUp_Resolution_Change2Low_0, CType(0, Short))
		Me._Menu_PopUp_Resolution_Change2Low_0.Name = "_Menu_PopUp_Resolution_Change2Low_0"
		'
		'_Menu_PopUp_Resolution_Change2Low_1
		'
		resources.ApplyResources(Me._Menu_PopUp_Resolution_Change2Low_1, "_Menu_PopUp_Resolution_Change2Low_1")
		Me._Menu_PopUp_Resolution_Change2Low_1.CheckOnClick = True
		Me.Menu_PopUp_Resolution_Change2Low.SetIndex(Me._Menu_PopUp_Resolution_Change2Low_1, CType(1, Short))
		Me._Menu_PopUp_Resolution_Change2Low_1.Name = "_Menu_PopUp_Resolution_Change2Low_1"
		'
		'Menu_FaxPage
		'
		resources.ApplyResources(Me.Menu_FaxPage, "Menu_FaxPage")
		Me.Menu_FaxPage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._Menu_FaxPageInsert_0, Me._Menu_FaxPageInsert_1})
		Me.Menu_FaxPage.Name = "Menu_FaxPage"
		'
		'_Menu_FaxPageInsert_0
		'
		resources.ApplyResources(Me._Menu_FaxPageInsert_0, "_Menu_FaxPageInsert_0")
		Me.Menu_FaxPageInsert.SetIndex(Me._Menu_FaxPageInsert_0, CType(0, Short))
		Me._Menu_FaxPageInsert_0.Name = "_Menu_FaxPageInsert_0"
		'
		'_Menu_FaxPageInsert_1
		'
		resources.ApplyResources(Me._Menu_FaxPageInsert_1, "_Menu_FaxPageInsert_1")
		Me.Menu_FaxPageInsert.SetIndex(Me._Menu_FaxPageInsert_1, CType(1, Short))
		Me._Menu_FaxPageInsert_1.Name = "_Menu_FaxPageInsert_1"
		'
		'Menu_SwapImage
		'
		resources.ApplyResources(Me.Menu_SwapImage, "Menu_SwapImage")
		Me.Menu_SwapImage.Name = "Menu_SwapImage"
		'
		'Menu_Recipients
		'
		resources.ApplyResources(Me.Menu_Recipients, "Menu_Recipients")
		Me.Menu_Recipients.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_LoadDistribution, Me.Menu_SaveDistribution, Me.ToolStripSeparator3, Me.Menu_DropRecipient, Me.Menu_DropAllRecipients})
		Me.Menu_Recipients.Name = "Menu_Recipients"
		'
		'Menu_LoadDistribution
		'
		resources.ApplyResources(Me.Menu_LoadDistribution, "Menu_LoadDistribution")
		Me.Menu_LoadDistribution.Name = "Menu_LoadDistribution"
		'
		'Menu_SaveDistribution
		'
		resources.ApplyResources(Me.Menu_SaveDistribution, "Menu_SaveDistribution")
		Me.Menu_SaveDistribution.Name = "Menu_SaveDistribution"
		'
		'ToolStripSeparator3
		'
		resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
		Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
		'
		'Menu_DropRecipient
		'
		resources.ApplyResources(Me.Menu_DropRecipient, "Menu_DropRecipient")
		Me.Menu_DropRecipient.Name = "Menu_DropRecipient"
		'
		'Menu_DropAllRecipients
		'
		resources.ApplyResources(Me.Menu_DropAllRecipients, "Menu_DropAllRecipients")
		Me.Menu_DropAllRecipients.Name = "Menu_DropAllRecipients"
		'
		'Menu_Extras
		'
		resources.ApplyResources(Me.Menu_Extras, "Menu_Extras")
		Me.Menu_Extras.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Show_Profiles, Me.Menu_Show_Settings, Me.Menu_Goto_PBlacklist})
		Me.Menu_Extras.Name = "Menu_Extras"
		'
		'Menu_Show_Profiles
		'
		resources.ApplyResources(Me.Menu_Show_Profiles, "Menu_Show_Profiles")
		Me.Menu_Show_Profiles.Name = "Menu_Show_Profiles"
		'
		'Menu_Show_Settings
		'
		resources.ApplyResources(Me.Menu_Show_Settings, "Menu_Show_Settings")
		Me.Menu_Show_Settings.Name = "Menu_Show_Settings"
		'
		'Menu_Goto_PBlacklist
		'
		resources.ApplyResources(Me.Menu_Goto_PBlacklist, "Menu_Goto_PBlacklist")
		Me.Menu_Goto_PBlacklist.Name = "Menu_Goto_PBlacklist"
		'
		'Menu_View
		'
		resources.ApplyResources(Me.Menu_View, "Menu_View")
		Me.Menu_View.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_ToolbarStyle})
		Me.Menu_View.Name = "Menu_View"
		'
		'Menu_ToolbarStyle
		'
		resources.ApplyResources(Me.Menu_ToolbarStyle, "Menu_ToolbarStyle")
		Me.Menu_ToolbarStyle.Name = "Menu_ToolbarStyle"
		'
		'Menu_Top_Help
		'
		resources.ApplyResources(Me.Menu_Top_Help, "Menu_Top_Help")
		Me.Menu_Top_Help.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Readme, Me.Menu_FAQs, Me.Menu_Update, Me.Menu_About})
		Me.Menu_Top_Help.Name = "Menu_Top_Help"
		'
		'Menu_Readme
		'
		resources.ApplyResources(Me.Menu_Readme, "Menu_Readme")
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
		Me.Menu_About.Name = "Menu_About"
		'
		'FrontPageCtrl
		'
		resources.ApplyResources(Me.FrontPageCtrl, "FrontPageCtrl")
		Me.FrontPageCtrl.BackColor = System.Drawing.Color.Transparent
		Me.FrontPageCtrl.Name = "FrontPageCtrl"
		Me.ToolTip1.SetToolTip(Me.FrontPageCtrl, resources.GetString("FrontPageCtrl.ToolTip"))
		'
		'Parameter
		'
		resources.ApplyResources(Me.Parameter, "Parameter")
		Me.Parameter.BackColor = System.Drawing.SystemColors.Control
		Me.Parameter.Controls.Add(Me.UnlimitedScheduled)
		Me.Parameter.Controls.Add(Me._PictureBlacklist_3)
		Me.Parameter.Controls.Add(Me._PictureBlacklist_1)
		Me.Parameter.Controls.Add(Me._PictureBlacklist_2)
		Me.Parameter.Controls.Add(Me._PictureBlacklist_0)
		Me.Parameter.Controls.Add(Me.Resolution)
		Me.Parameter.Controls.Add(Me.QuickFax)
		Me.Parameter.Controls.Add(Me.PageCount)
		Me.Parameter.Controls.Add(Me.UseBlackList)
		Me.Parameter.Controls.Add(Me.CallNumberCommentII)
		Me.Parameter.Controls.Add(Me.CallNumberII)
		Me.Parameter.Controls.Add(Me.SuperJobId)
		Me.Parameter.Controls.Add(Me.UseDistributionFileNameOnly)
		Me.Parameter.Controls.Add(Me.DistributionFileName)
		Me.Parameter.Controls.Add(Me._DeleteTiffFile_0)
		Me.Parameter.Controls.Add(Me.JobId)
		Me.Parameter.Controls.Add(Me._TiffFileName_0)
		Me.Parameter.Controls.Add(Me._TiffFileName_1)
		Me.Parameter.Controls.Add(Me._DeleteTiffFile_1)
		Me.Parameter.Controls.Add(Me.UsePersonalBlackList)
		Me.Parameter.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Parameter.Name = "Parameter"
		Me.Parameter.TabStop = False
		Me.ToolTip1.SetToolTip(Me.Parameter, resources.GetString("Parameter.ToolTip"))
		'
		'UnlimitedScheduled
		'
		resources.ApplyResources(Me.UnlimitedScheduled, "UnlimitedScheduled")
		Me.UnlimitedScheduled.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.UnlimitedScheduled.Name = "UnlimitedScheduled"
		Me.ToolTip1.SetToolTip(Me.UnlimitedScheduled, resources.GetString("UnlimitedScheduled.ToolTip"))
		'
		'Resolution
		'
		Me.Resolution.AcceptsReturn = True
		resources.ApplyResources(Me.Resolution, "Resolution")
		Me.Resolution.BackColor = System.Drawing.SystemColors.Window
		Me.Resolution.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Resolution.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Resolution.Name = "Resolution"
		Me.ToolTip1.SetToolTip(Me.Resolution, resources.GetString("Resolution.ToolTip"))
		'
		'QuickFax
		'
		resources.ApplyResources(Me.QuickFax, "QuickFax")
		Me.QuickFax.BackColor = System.Drawing.SystemColors.Control
		Me.QuickFax.Cursor = System.Windows.Forms.Cursors.Default
		Me.QuickFax.ForeColor = System.Drawing.SystemColors.ControlText
		Me.QuickFax.Name = "QuickFax"
		Me.ToolTip1.SetToolTip(Me.QuickFax, resources.GetString("QuickFax.ToolTip"))
		Me.QuickFax.UseVisualStyleBackColor = False
		'
		'PageCount
		'
		Me.PageCount.AcceptsReturn = True
		resources.ApplyResources(Me.PageCount, "PageCount")
		Me.PageCount.BackColor = System.Drawing.SystemColors.Window
		Me.PageCount.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.PageCount.ForeColor = System.Drawing.SystemColors.WindowText
		Me.PageCount.Name = "PageCount"
		Me.ToolTip1.SetToolTip(Me.PageCount, resources.GetString("PageCount.ToolTip"))
		'
		'UseBlackList
		'
		resources.ApplyResources(Me.UseBlackList, "UseBlackList")
		Me.UseBlackList.BackColor = System.Drawing.SystemColors.Control
		Me.UseBlackList.Cursor = System.Windows.Forms.Cursors.Default
		Me.UseBlackList.ForeColor = System.Drawing.SystemColors.ControlText
		Me.UseBlackList.Name = "UseBlackList"
		Me.ToolTip1.SetToolTip(Me.UseBlackList, resources.GetString("UseBlackList.ToolTip"))
		Me.UseBlackList.UseVisualStyleBackColor = False
		'
		'CallNumberCommentII
		'
		Me.CallNumberCommentII.AcceptsReturn = True
		resources.ApplyResources(Me.CallNumberCommentII, "CallNumberCommentII")
		Me.CallNumberCommentII.BackColor = System.Drawing.SystemColors.Window
		Me.CallNumberCommentII.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.CallNumberCommentII.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CallNumberCommentII.Name = "CallNumberCommentII"
		Me.ToolTip1.SetToolTip(Me.CallNumberCommentII, resources.GetString("CallNumberCommentII.ToolTip"))
		'
		'CallNumberII
		'
		Me.CallNumberII.AcceptsReturn = True
		resources.ApplyResources(Me.CallNumberII, "CallNumberII")
		Me.CallNumberII.BackColor = System.Drawing.SystemColors.Window
		Me.CallNumberII.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.CallNumberII.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CallNumberII.Name = "CallNumberII"
		Me.ToolTip1.SetToolTip(Me.CallNumberII, resources.GetString("CallNumberII.ToolTip"))
		'
		'SuperJobId
		'
		Me.SuperJobId.AcceptsReturn = True
		resources.ApplyResources(Me.SuperJobId, "SuperJobId")
		Me.SuperJobId.BackColor = System.Drawing.SystemColors.Window
		Me.SuperJobId.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.SuperJobId.ForeColor = System.Drawing.SystemColors.WindowText
		Me.SuperJobId.Name = "SuperJobId"
		Me.ToolTip1.SetToolTip(Me.SuperJobId, resources.GetString("SuperJobId.ToolTip"))
		'
		'UseDistributionFileNameOnly
		'
		resources.ApplyResources(Me.UseDistributionFileNameOnly, "UseDistributionFileNameOnly")
		Me.UseDistributionFileNameOnly.BackColor = System.Drawing.SystemColors.Control
		Me.UseDistributionFileNameOnly.Cursor = System.Windows.Forms.Cursors.Default
		Me.UseDistributionFileNameOnly.ForeColor = System.Drawing.SystemColors.ControlText
		Me.UseDistributionFileNameOnly.Name = "UseDistributionFileNameOnly"
		Me.ToolTip1.SetToolTip(Me.UseDistributionFileNameOnly, resources.GetString("UseDistributionFileNameOnly.ToolTip"))
		Me.UseDistributionFileNameOnly.UseVisualStyleBackColor = False
		'
		'DistributionFileName
		'
		Me.DistributionFileName.AcceptsReturn = True
		resources.ApplyResources(Me.DistributionFileName, "DistributionFileName")
		Me.DistributionFileName.BackColor = System.Drawing.SystemColors.Window
		Me.DistributionFileName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.DistributionFileName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.DistributionFileName.Name = "DistributionFileName"
		Me.ToolTip1.SetToolTip(Me.DistributionFileName, resources.GetString("DistributionFileName.ToolTip"))
		'
		'_DeleteTiffFile_0
		'
		resources.ApplyResources(Me._DeleteTiffFile_0, "_DeleteTiffFile_0")
		Me._DeleteTiffFile_0.BackColor = System.Drawing.SystemColors.Control
		Me._DeleteTiffFile_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._DeleteTiffFile_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.DeleteTiffFile.SetIndex(Me._DeleteTiffFile_0, CType(0, Short))
		Me._DeleteTiffFile_0.Name = "_DeleteTiffFile_0"
		Me.ToolTip1.SetToolTip(Me._DeleteTiffFile_0, resources.GetString("_DeleteTiffFile_0.ToolTip"))
		Me._DeleteTiffFile_0.UseVisualStyleBackColor = False
		'
		'JobId
		'
		Me.JobId.AcceptsReturn = True
		resources.ApplyResources(Me.JobId, "JobId")
		Me.JobId.BackColor = System.Drawing.SystemColors.Window
		Me.JobId.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.JobId.ForeColor = System.Drawing.SystemColors.WindowText
		Me.JobId.Name = "JobId"
		Me.ToolTip1.SetToolTip(Me.JobId, resources.GetString("JobId.ToolTip"))
		'
		'_TiffFileName_0
		'
		Me._TiffFileName_0.AcceptsReturn = True
		resources.ApplyResources(Me._TiffFileName_0, "_TiffFileName_0")
		Me._TiffFileName_0.BackColor = System.Drawing.SystemColors.Window
		Me._TiffFileName_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._TiffFileName_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TiffFileName.SetIndex(Me._TiffFileName_0, CType(0, Short))
		Me._TiffFileName_0.Name = "_TiffFileName_0"
		Me.ToolTip1.SetToolTip(Me._TiffFileName_0, resources.GetString("_TiffFileName_0.ToolTip"))
		'
		'_TiffFileName_1
		'
		Me._TiffFileName_1.AcceptsReturn = True
		resources.ApplyResources(Me._TiffFileName_1, "_TiffFileName_1")
		Me._TiffFileName_1.BackColor = System.Drawing.SystemColors.Window
		Me._TiffFileName_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._TiffFileName_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TiffFileName.SetIndex(Me._TiffFileName_1, CType(1, Short))
		Me._TiffFileName_1.Name = "_TiffFileName_1"
		Me.ToolTip1.SetToolTip(Me._TiffFileName_1, resources.GetString("_TiffFileName_1.ToolTip"))
		'
		'_DeleteTiffFile_1
		'
		resources.ApplyResources(Me._DeleteTiffFile_1, "_DeleteTiffFile_1")
		Me._DeleteTiffFile_1.BackColor = System.Drawing.SystemColors.Control
		Me._DeleteTiffFile_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._DeleteTiffFile_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.DeleteTiffFile.SetIndex(Me._DeleteTiffFile_1, CType(1, Short))
		Me._DeleteTiffFile_1.Name = "_DeleteTiffFile_1"
		Me.ToolTip1.SetToolTip(Me._DeleteTiffFile_1, resources.GetString("_DeleteTiffFile_1.ToolTip"))
		Me._DeleteTiffFile_1.UseVisualStyleBackColor = False
		'
		'UsePersonalBlackList
		'
		resources.ApplyResources(Me.UsePersonalBlackList, "UsePersonalBlackList")
		Me.UsePersonalBlackList.BackColor = System.Drawing.SystemColors.Control
		Me.UsePersonalBlackList.Cursor = System.Windows.Forms.Cursors.Default
		Me.UsePersonalBlackList.ForeColor = System.Drawing.SystemColors.ControlText
		Me.UsePersonalBlackList.Name = "UsePersonalBlackList"
		Me.ToolTip1.SetToolTip(Me.UsePersonalBlackList, resources.GetString("UsePersonalBlackList.ToolTip"))
		Me.UsePersonalBlackList.UseVisualStyleBackColor = False
		'
		'CancelButton_Renamed
		'
		resources.ApplyResources(Me.CancelButton_Renamed, "CancelButton_Renamed")
		Me.CancelButton_Renamed.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
		Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CancelButton_Renamed.Name = "CancelButton_Renamed"
		Me.ToolTip1.SetToolTip(Me.CancelButton_Renamed, resources.GetString("CancelButton_Renamed.ToolTip"))
		Me.CancelButton_Renamed.UseVisualStyleBackColor = True
		'
		'SendFaxButton
		'
		resources.ApplyResources(Me.SendFaxButton, "SendFaxButton")
		Me.SendFaxButton.BackColor = System.Drawing.SystemColors.Control
		Me.SendFaxButton.Cursor = System.Windows.Forms.Cursors.Default
		Me.SendFaxButton.ForeColor = System.Drawing.SystemColors.ControlText
		Me.SendFaxButton.Name = "SendFaxButton"
		Me.ToolTip1.SetToolTip(Me.SendFaxButton, resources.GetString("SendFaxButton.ToolTip"))
		Me.SendFaxButton.UseVisualStyleBackColor = True
		'
		'StatusBar
		'
		resources.ApplyResources(Me.StatusBar, "StatusBar")
		Me.StatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SB_StatusText, Me.SB_PageCount, Me.SB_FileSize, Me.SB_Resolution, Me.SB_BlackList, Me.SB_ProfileName, Me.SB_2})
		Me.StatusBar.Name = "StatusBar"
		Me.StatusBar.ShowItemToolTips = True
		Me.ToolTip1.SetToolTip(Me.StatusBar, resources.GetString("StatusBar.ToolTip"))
		'
		'SB_StatusText
		'
		resources.ApplyResources(Me.SB_StatusText, "SB_StatusText")
		Me.SB_StatusText.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Top Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Left) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me.SB_StatusText.BorderStyle = System.Windows.Forms.Border3DStyle.Adjust
		Me.SB_StatusText.Margin = New System.Windows.Forms.Padding(0)
		Me.SB_StatusText.Name = "SB_StatusText"
		'
		'SB_PageCount
		'
		resources.ApplyResources(Me.SB_PageCount, "SB_PageCount")
		Me.SB_PageCount.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Top Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Left) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me.SB_PageCount.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me.SB_PageCount.Margin = New System.Windows.Forms.Padding(0)
		Me.SB_PageCount.Name = "SB_PageCount"
		'
		'SB_FileSize
		'
		resources.ApplyResources(Me.SB_FileSize, "SB_FileSize")
		Me.SB_FileSize.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Top Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Left) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me.SB_FileSize.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me.SB_FileSize.Margin = New System.Windows.Forms.Padding(0)
		Me.SB_FileSize.Name = "SB_FileSize"
		'
		'SB_Resolution
		'
		resources.ApplyResources(Me.SB_Resolution, "SB_Resolution")
		Me.SB_Resolution.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Top Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Left) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me.SB_Resolution.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me.SB_Resolution.Margin = New System.Windows.Forms.Padding(0)
		Me.SB_Resolution.Name = "SB_Resolution"
		'
		'SB_BlackList
		'
		resources.ApplyResources(Me.SB_BlackList, "SB_BlackList")
		Me.SB_BlackList.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Top Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Left) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me.SB_BlackList.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me.SB_BlackList.Margin = New System.Windows.Forms.Padding(0)
		Me.SB_BlackList.Name = "SB_BlackList"
		'
		'SB_ProfileName
		'
		resources.ApplyResources(Me.SB_ProfileName, "SB_ProfileName")
		Me.SB_ProfileName.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Top Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Left) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me.SB_ProfileName.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me.SB_ProfileName.Margin = New System.Windows.Forms.Padding(0)
		Me.SB_ProfileName.Name = "SB_ProfileName"
		'
		'SB_2
		'
		resources.ApplyResources(Me.SB_2, "SB_2")
		Me.SB_2.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Top Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Left) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me.SB_2.BorderStyle = System.Windows.Forms.Border3DStyle.Adjust
		Me.SB_2.Margin = New System.Windows.Forms.Padding(0)
		Me.SB_2.Name = "SB_2"
		Me.SB_2.Spring = True
		'
		'Toolbar
		'
		resources.ApplyResources(Me.Toolbar, "Toolbar")
		Me.Toolbar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.Toolbar.ImageList = Me.ToolBarImages
		Me.Toolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TB_ShowArchive, Me.TBB_02_Splitter1, Me.TB_ShowImage, Me.TB_SaveImage, Me.TB_AttachImage, Me.TBB_06_Splitter2, Me.TB_LoadDistribution, Me.TBB_08_Splitter3, Me.TB_SaveDistribution, Me.TB_DropRecipient, Me.TB_DropAllRecipients, Me.TBB_12_Splitter4, Me.TB_GotoBlackList})
		Me.Toolbar.Name = "Toolbar"
		Me.ToolTip1.SetToolTip(Me.Toolbar, resources.GetString("Toolbar.ToolTip"))
		'
		'ToolBarImages
		'
		Me.ToolBarImages.ImageStream = CType(resources.GetObject("ToolBarImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ToolBarImages.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.ToolBarImages.Images.SetKeyName(0, "")
		Me.ToolBarImages.Images.SetKeyName(1, "")
		Me.ToolBarImages.Images.SetKeyName(2, "")
		Me.ToolBarImages.Images.SetKeyName(3, "")
		Me.ToolBarImages.Images.SetKeyName(4, "")
		Me.ToolBarImages.Images.SetKeyName(5, "")
		Me.ToolBarImages.Images.SetKeyName(6, "GotoBlackList")
		'
		'TB_ShowArchive
		'
		resources.ApplyResources(Me.TB_ShowArchive, "TB_ShowArchive")
		Me.TB_ShowArchive.Name = "TB_ShowArchive"
		'
		'TBB_02_Splitter1
		'
		resources.ApplyResources(Me.TBB_02_Splitter1, "TBB_02_Splitter1")
		Me.TBB_02_Splitter1.Name = "TBB_02_Splitter1"
		'
		'TB_ShowImage
		'
		resources.ApplyResources(Me.TB_ShowImage, "TB_ShowImage")
		Me.TB_ShowImage.Name = "TB_ShowImage"
		'
		'TB_SaveImage
		'
		resources.ApplyResources(Me.TB_SaveImage, "TB_SaveImage")
		Me.TB_SaveImage.Name = "TB_SaveImage"
		'
		'TB_AttachImage
		'
		resources.ApplyResources(Me.TB_AttachImage, "TB_AttachImage")
		Me.TB_AttachImage.Name = "TB_AttachImage"
		'
		'TBB_06_Splitter2
		'
		resources.ApplyResources(Me.TBB_06_Splitter2, "TBB_06_Splitter2")
		Me.TBB_06_Splitter2.Name = "TBB_06_Splitter2"
		'
		'TB_LoadDistribution
		'
		resources.ApplyResources(Me.TB_LoadDistribution, "TB_LoadDistribution")
		Me.TB_LoadDistribution.Name = "TB_LoadDistribution"
		'
		'TBB_08_Splitter3
		'
		resources.ApplyResources(Me.TBB_08_Splitter3, "TBB_08_Splitter3")
		Me.TBB_08_Splitter3.Name = "TBB_08_Splitter3"
		'
		'TB_SaveDistribution
		'
		resources.ApplyResources(Me.TB_SaveDistribution, "TB_SaveDistribution")
		Me.TB_SaveDistribution.Name = "TB_SaveDistribution"
		'
		'TB_DropRecipient
		'
		resources.ApplyResources(Me.TB_DropRecipient, "TB_DropRecipient")
		Me.TB_DropRecipient.Name = "TB_DropRecipient"
		'
		'TB_DropAllRecipients
		'
		resources.ApplyResources(Me.TB_DropAllRecipients, "TB_DropAllRecipients")
		Me.TB_DropAllRecipients.Name = "TB_DropAllRecipients"
		'
		'TBB_12_Splitter4
		'
		resources.ApplyResources(Me.TBB_12_Splitter4, "TBB_12_Splitter4")
		Me.TBB_12_Splitter4.Name = "TBB_12_Splitter4"
		'
		'TB_GotoBlackList
		'
		resources.ApplyResources(Me.TB_GotoBlackList, "TB_GotoBlackList")
		Me.TB_GotoBlackList.Name = "TB_GotoBlackList"
		'
		'SendFrame
		'
		resources.ApplyResources(Me.SendFrame, "SendFrame")
		Me.SendFrame.BackColor = System.Drawing.SystemColors.Control
		Me.SendFrame.Controls.Add(Me.Scheduled)
		Me.SendFrame.Controls.Add(Me.UseFrontPage)
		Me.SendFrame.Controls.Add(Me.BillingCode)
		Me.SendFrame.Controls.Add(Me.OnHold)
		Me.SendFrame.Controls.Add(Me.Express)
		Me.SendFrame.Controls.Add(Me.RateCombo)
		Me.SendFrame.Controls.Add(Me.JobComment)
		Me.SendFrame.Controls.Add(Me.Label6)
		Me.SendFrame.Controls.Add(Me.Label2)
		Me.SendFrame.Controls.Add(Me.Label4)
		Me.SendFrame.Cursor = System.Windows.Forms.Cursors.Default
		Me.SendFrame.ForeColor = System.Drawing.SystemColors.ControlText
		Me.SendFrame.Name = "SendFrame"
		Me.ToolTip1.SetToolTip(Me.SendFrame, resources.GetString("SendFrame.ToolTip"))
		'
		'Scheduled
		'
		resources.ApplyResources(Me.Scheduled, "Scheduled")
		Me.Scheduled.AccessibleRole = System.Windows.Forms.AccessibleRole.None
		Me.Scheduled.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.Scheduled.Name = "Scheduled"
		Me.ToolTip1.SetToolTip(Me.Scheduled, resources.GetString("Scheduled.ToolTip"))
		'
		'UseFrontPage
		'
		resources.ApplyResources(Me.UseFrontPage, "UseFrontPage")
		Me.UseFrontPage.BackColor = System.Drawing.SystemColors.Control
		Me.UseFrontPage.Cursor = System.Windows.Forms.Cursors.Default
		Me.UseFrontPage.ForeColor = System.Drawing.SystemColors.ControlText
		Me.UseFrontPage.Name = "UseFrontPage"
		Me.UseFrontPage.TabStop = False
		Me.ToolTip1.SetToolTip(Me.UseFrontPage, resources.GetString("UseFrontPage.ToolTip"))
		Me.UseFrontPage.UseVisualStyleBackColor = False
		'
		'RateCombo
		'
		resources.ApplyResources(Me.RateCombo, "RateCombo")
		Me.RateCombo.BackColor = System.Drawing.SystemColors.Window
		Me.RateCombo.Cursor = System.Windows.Forms.Cursors.Default
		Me.RateCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.RateCombo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.RateCombo.Name = "RateCombo"
		Me.ToolTip1.SetToolTip(Me.RateCombo, resources.GetString("RateCombo.ToolTip"))
		'
		'JobComment
		'
		Me.JobComment.AcceptsReturn = True
		resources.ApplyResources(Me.JobComment, "JobComment")
		Me.JobComment.BackColor = System.Drawing.SystemColors.Window
		Me.JobComment.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.JobComment.ForeColor = System.Drawing.SystemColors.WindowText
		Me.JobComment.Name = "JobComment"
		Me.ToolTip1.SetToolTip(Me.JobComment, resources.GetString("JobComment.ToolTip"))
		'
		'Label6
		'
		resources.ApplyResources(Me.Label6, "Label6")
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Name = "Label6"
		Me.ToolTip1.SetToolTip(Me.Label6, resources.GetString("Label6.ToolTip"))
		'
		'Label2
		'
		resources.ApplyResources(Me.Label2, "Label2")
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Name = "Label2"
		Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
		'
		'Label4
		'
		resources.ApplyResources(Me.Label4, "Label4")
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Name = "Label4"
		Me.ToolTip1.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
		'
		'RecipientsFrame
		'
		resources.ApplyResources(Me.RecipientsFrame, "RecipientsFrame")
		Me.RecipientsFrame.BackColor = System.Drawing.SystemColors.Control
		Me.RecipientsFrame.Controls.Add(Me.RecipientMarked)
		Me.RecipientsFrame.Controls.Add(Me.RecipientLabel)
		Me.RecipientsFrame.Controls.Add(Me.DropAllRecipients)
		Me.RecipientsFrame.Controls.Add(Me.DropRecipient)
		Me.RecipientsFrame.Controls.Add(Me.SaveRecipientList)
		Me.RecipientsFrame.Controls.Add(Me.RecipientList)
		Me.RecipientsFrame.Controls.Add(Me.RecipientListShaddow)
		Me.RecipientsFrame.Controls.Add(Me.RecipientInfo)
		Me.RecipientsFrame.ForeColor = System.Drawing.SystemColors.ControlText
		Me.RecipientsFrame.Name = "RecipientsFrame"
		Me.RecipientsFrame.TabStop = False
		Me.ToolTip1.SetToolTip(Me.RecipientsFrame, resources.GetString("RecipientsFrame.ToolTip"))
		'
		'RecipientMarked
		'
		Me.RecipientMarked.AcceptsReturn = True
		resources.ApplyResources(Me.RecipientMarked, "RecipientMarked")
		Me.RecipientMarked.BackColor = System.Drawing.SystemColors.Control
		Me.RecipientMarked.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.RecipientMarked.ForeColor = System.Drawing.SystemColors.WindowText
		Me.RecipientMarked.Name = "RecipientMarked"
		Me.RecipientMarked.ReadOnly = True
		Me.ToolTip1.SetToolTip(Me.RecipientMarked, resources.GetString("RecipientMarked.ToolTip"))
		'
		'RecipientLabel
		'
		resources.ApplyResources(Me.RecipientLabel, "RecipientLabel")
		Me.RecipientLabel.BackColor = System.Drawing.SystemColors.Control
		Me.RecipientLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.RecipientLabel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.RecipientLabel.Name = "RecipientLabel"
		Me.ToolTip1.SetToolTip(Me.RecipientLabel, resources.GetString("RecipientLabel.ToolTip"))
		'
		'RecipientList
		'
		resources.ApplyResources(Me.RecipientList, "RecipientList")
		Me.RecipientList.BackColor = System.Drawing.SystemColors.Window
		Me.RecipientList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._RecipientList_ColumnHeader_1, Me._RecipientList_ColumnHeader_2})
		Me.RecipientList.ForeColor = System.Drawing.SystemColors.WindowText
		Me.RecipientList.FullRowSelect = True
		Me.RecipientList.HideSelection = False
		Me.RecipientList.LabelEdit = True
		Me.RecipientList.Name = "RecipientList"
		Me.ToolTip1.SetToolTip(Me.RecipientList, resources.GetString("RecipientList.ToolTip"))
		Me.RecipientList.UseCompatibleStateImageBehavior = False
		Me.RecipientList.View = System.Windows.Forms.View.Details
		'
		'_RecipientList_ColumnHeader_1
		'
		resources.ApplyResources(Me._RecipientList_ColumnHeader_1, "_RecipientList_ColumnHeader_1")
		'
		'_RecipientList_ColumnHeader_2
		'
		resources.ApplyResources(Me._RecipientList_ColumnHeader_2, "_RecipientList_ColumnHeader_2")
		'
		'RecipientListShaddow
		'
		resources.ApplyResources(Me.RecipientListShaddow, "RecipientListShaddow")
		Me.RecipientListShaddow.BackColor = System.Drawing.SystemColors.Window
		Me.RecipientListShaddow.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._RecipientListShaddow_ColumnHeader_1, Me._RecipientListShaddow_ColumnHeader_2})
		Me.RecipientListShaddow.ForeColor = System.Drawing.SystemColors.WindowText
		Me.RecipientListShaddow.FullRowSelect = True
		Me.RecipientListShaddow.HideSelection = False
		Me.RecipientListShaddow.Name = "RecipientListShaddow"
		Me.ToolTip1.SetToolTip(Me.RecipientListShaddow, resources.GetString("RecipientListShaddow.ToolTip"))
		Me.RecipientListShaddow.UseCompatibleStateImageBehavior = False
		Me.RecipientListShaddow.View = System.Windows.Forms.View.Details
		'
		'_RecipientListShaddow_ColumnHeader_1
		'
		resources.ApplyResources(Me._RecipientListShaddow_ColumnHeader_1, "_RecipientListShaddow_ColumnHeader_1")
		'
		'_RecipientListShaddow_ColumnHeader_2
		'
		resources.ApplyResources(Me._RecipientListShaddow_ColumnHeader_2, "_RecipientListShaddow_ColumnHeader_2")
		'
		'RecipientInfo
		'
		resources.ApplyResources(Me.RecipientInfo, "RecipientInfo")
		Me.RecipientInfo.BackColor = System.Drawing.Color.Transparent
		Me.RecipientInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.RecipientInfo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.RecipientInfo.Name = "RecipientInfo"
		Me.ToolTip1.SetToolTip(Me.RecipientInfo, resources.GetString("RecipientInfo.ToolTip"))
		'
		'ManualFrame
		'
		resources.ApplyResources(Me.ManualFrame, "ManualFrame")
		Me.ManualFrame.BackColor = System.Drawing.SystemColors.Control
		Me.ManualFrame.Controls.Add(Me.AddManual)
		Me.ManualFrame.Controls.Add(Me.CallNumberComment)
		Me.ManualFrame.Controls.Add(Me.CallNumber)
		Me.ManualFrame.Controls.Add(Me.Label5)
		Me.ManualFrame.Controls.Add(Me.Label1)
		Me.ManualFrame.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ManualFrame.Name = "ManualFrame"
		Me.ManualFrame.TabStop = False
		Me.ToolTip1.SetToolTip(Me.ManualFrame, resources.GetString("ManualFrame.ToolTip"))
		'
		'CallNumberComment
		'
		Me.CallNumberComment.AcceptsReturn = True
		resources.ApplyResources(Me.CallNumberComment, "CallNumberComment")
		Me.CallNumberComment.BackColor = System.Drawing.SystemColors.Window
		Me.CallNumberComment.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.CallNumberComment.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CallNumberComment.Name = "CallNumberComment"
		Me.ToolTip1.SetToolTip(Me.CallNumberComment, resources.GetString("CallNumberComment.ToolTip"))
		'
		'CallNumber
		'
		Me.CallNumber.AcceptsReturn = True
		resources.ApplyResources(Me.CallNumber, "CallNumber")
		Me.CallNumber.BackColor = System.Drawing.SystemColors.Window
		Me.CallNumber.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.CallNumber.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CallNumber.Name = "CallNumber"
		Me.ToolTip1.SetToolTip(Me.CallNumber, resources.GetString("CallNumber.ToolTip"))
		'
		'Label5
		'
		resources.ApplyResources(Me.Label5, "Label5")
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Name = "Label5"
		Me.ToolTip1.SetToolTip(Me.Label5, resources.GetString("Label5.ToolTip"))
		'
		'Label1
		'
		resources.ApplyResources(Me.Label1, "Label1")
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Name = "Label1"
		Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
		'
		'PopUp_LoadedList
		'
		resources.ApplyResources(Me.PopUp_LoadedList, "PopUp_LoadedList")
		Me.PopUp_LoadedList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_LoadedListAdd, Me.Menu_LoadedListAddAll})
		Me.PopUp_LoadedList.Name = "PopUp_LoadedList"
		Me.ToolTip1.SetToolTip(Me.PopUp_LoadedList, resources.GetString("PopUp_LoadedList.ToolTip"))
		'
		'Menu_LoadedListAdd
		'
		resources.ApplyResources(Me.Menu_LoadedListAdd, "Menu_LoadedListAdd")
		Me.Menu_LoadedListAdd.Name = "Menu_LoadedListAdd"
		'
		'Menu_LoadedListAddAll
		'
		resources.ApplyResources(Me.Menu_LoadedListAddAll, "Menu_LoadedListAddAll")
		Me.Menu_LoadedListAddAll.Name = "Menu_LoadedListAddAll"
		'
		'PopUp_Blacklist
		'
		resources.ApplyResources(Me.PopUp_Blacklist, "PopUp_Blacklist")
		Me.PopUp_Blacklist.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_PopUp_UseBlacklist, Me.Menu_PopUp_UsePBlacklist})
		Me.PopUp_Blacklist.Name = "PopUp_Blacklist"
		Me.ToolTip1.SetToolTip(Me.PopUp_Blacklist, resources.GetString("PopUp_Blacklist.ToolTip"))
		'
		'Menu_PopUp_UseBlacklist
		'
		resources.ApplyResources(Me.Menu_PopUp_UseBlacklist, "Menu_PopUp_UseBlacklist")
		Me.Menu_PopUp_UseBlacklist.Name = "Menu_PopUp_UseBlacklist"
		'
		'Menu_PopUp_UsePBlacklist
		'
		resources.ApplyResources(Me.Menu_PopUp_UsePBlacklist, "Menu_PopUp_UsePBlacklist")
		Me.Menu_PopUp_UsePBlacklist.Name = "Menu_PopUp_UsePBlacklist"
		'
		'PopUp_RecipientList
		'
		resources.ApplyResources(Me.PopUp_RecipientList, "PopUp_RecipientList")
		Me.PopUp_RecipientList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_PopUp_DropRecipient})
		Me.PopUp_RecipientList.Name = "PopUp_RecipientList"
		Me.ToolTip1.SetToolTip(Me.PopUp_RecipientList, resources.GetString("PopUp_RecipientList.ToolTip"))
		'
		'Menu_PopUp_DropRecipient
		'
		resources.ApplyResources(Me.Menu_PopUp_DropRecipient, "Menu_PopUp_DropRecipient")
		Me.Menu_PopUp_DropRecipient.Name = "Menu_PopUp_DropRecipient"
		'
		'PopUp_Profiles
		'
		resources.ApplyResources(Me.PopUp_Profiles, "PopUp_Profiles")
		Me.PopUp_Profiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._Menu_PopUp_Profiles_0, Me._Menu_PopUp_Profiles_1, Me._Menu_PopUp_Profiles_2, Me._Menu_PopUp_Profiles_3, Me._Menu_PopUp_Profiles_4, Me._Menu_PopUp_Profiles_5, Me._Menu_PopUp_Profiles_6, Me._Menu_PopUp_Profiles_7, Me._Menu_PopUp_Profiles_8, Me._Menu_PopUp_Profiles_9, Me._Menu_PopUp_Profiles_10, Me._Menu_PopUp_Profiles_11, Me._Menu_PopUp_Profiles_12, Me._Menu_PopUp_Profiles_13, Me._Menu_PopUp_Profiles_14, Me._Menu_PopUp_Profiles_15, Me._Menu_PopUp_Profiles_16, Me._Menu_PopUp_Profiles_17, Me._Menu_PopUp_Profiles_18, Me._Menu_PopUp_Profiles_19})
		Me.PopUp_Profiles.Name = "PopUp_PopUpProfiles"
		Me.ToolTip1.SetToolTip(Me.PopUp_Profiles, resources.GetString("PopUp_Profiles.ToolTip"))
		'
		'_Menu_PopUp_Profiles_0
		'
		resources.ApplyResources(Me._Menu_PopUp_Profiles_0, "_Menu_PopUp_Profiles_0")
		Me.Menu_PopUp_Profiles.SetIndex(Me._Menu_PopUp_Profiles_0, CType(0, Short))
		Me._Menu_PopUp_Profiles_0.Name = "_Menu_PopUp_Profiles_0"
		'
		'_Menu_PopUp_Profiles_1
		'
		resources.ApplyResources(Me._Menu_PopUp_Profiles_1, "_Menu_PopUp_Profiles_1")
		Me.Menu_PopUp_Profiles.SetIndex(Me._Menu_PopUp_Profiles_1, CType(1, Short))
		Me._Menu_PopUp_Profiles_1.Name = "_Menu_PopUp_Profiles_1"
		'
		'_Menu_PopUp_Profiles_2
		'
		resources.ApplyResources(Me._Menu_PopUp_Profiles_2, "_Menu_PopUp_Profiles_2")
		Me.Menu_PopUp_Profiles.SetIndex(Me._Menu_PopUp_Profiles_2, CType(2, Short))
		Me._Menu_PopUp_Profiles_2.Name = "_Menu_PopUp_Profiles_2"
		'
		'_Menu_PopUp_Profiles_3
		'
		resources.ApplyResources(Me._Menu_PopUp_Profiles_3, "_Menu_PopUp_Profiles_3")
		Me.Menu_PopUp_Profiles.SetIndex(Me._Menu_PopUp_Profiles_3, CType(3, Short))
		Me._Menu_PopUp_Profiles_3.Name = "_Menu_PopUp_Profiles_3"
		'
		'_Menu_PopUp_Profiles_4
		'
		resources.ApplyResources(Me._Menu_PopUp_Profiles_4, "_Menu_PopUp_Profiles_4")
		Me.Menu_PopUp_Profiles.SetIndex(Me._Menu_PopUp_Profiles_4, CType(4, Short))
		Me._Menu_PopUp_Profiles_4.Name = "_Menu_PopUp_Profiles_4"
		'
		'_Menu_PopUp_Profiles_5
		'
		resources.ApplyResources(Me._Menu_PopUp_Profiles_5, "_Menu_PopUp_Profiles_5")
		Me.Menu_PopUp_Profiles.SetIndex(Me._Menu_PopUp_Profiles_5, CType(5, Short))
		Me._Menu_PopUp_Profiles_5.Name = "_Menu_PopUp_Profiles_5"
		'
		'_Menu_PopUp_Profiles_6
		'
		resources.ApplyResources(Me._Menu_PopUp_Profiles_6, "_Menu_PopUp_Profiles_6")
		Me.Menu_PopUp_Profiles.SetIndex(Me._Menu_PopUp_Profiles_6, CType(6, Short))
		Me._Menu_PopUp_Profiles_6.Name = "_Menu_PopUp_Profiles_6"
		'
		'_Menu_PopUp_Profiles_7
		'
		resources.ApplyResources(Me._Menu_PopUp_Profiles_7, "_Menu_PopUp_Profiles_7")
		Me.Menu_PopUp_Profiles.SetIndex(Me._Menu_PopUp_Profiles_7, CType(7, Short))
		Me._Menu_PopUp_Profiles_7.Name = "_Menu_PopUp_Profiles_7"
		'
		'_Menu_PopUp_Profiles_8
		'
		resources.ApplyResources(Me._Menu_PopUp_Profiles_8, "_Menu_PopUp_Profiles_8")
		Me.Menu_PopUp_Profiles.SetIndex(Me._Menu_PopUp_Profiles_8, CType(8, Short))
		Me._Menu_PopUp_Profiles_8.Name = "_Menu_PopUp_Profiles_8"
		'
		'_Menu_PopUp_Profiles_9
		'
		resources.ApplyResources(Me._Menu_PopUp_Profiles_9, "_Menu_PopUp_Profiles_9")
		Me.Menu_PopUp_Profiles.SetIndex(Me._Menu_PopUp_Profiles_9, CType(9, Short))
		Me._Menu_PopUp_Profiles_9.Name = "_Menu_PopUp_Profiles_9"
		'
		'_Menu_PopUp_Profiles_10
		'
		resources.ApplyResources(Me._Menu_PopUp_Profiles_10, "_Menu_PopUp_Profiles_10")
		Me.Menu_PopUp_Profiles.SetIndex(Me._Menu_PopUp_Profiles_10, CType(10, Short))
		Me._Menu_PopUp_Profiles_10.Name = "_Menu_PopUp_Profiles_10"
		'
		'_Menu_PopUp_Profiles_11
		'
		resources.ApplyResources(Me._Menu_PopUp_Profiles_11, "_Menu_PopUp_Profiles_11")
		Me.Menu_PopUp_Profiles.SetIndex(Me._Menu_PopUp_Profiles_11, CType(11, Short))
		Me._Menu_PopUp_Profiles_11.Name = "_Menu_PopUp_Profiles_11"
		'
		'_Menu_PopUp_Profiles_12
		'
		resources.ApplyResources(Me._Menu_PopUp_Profiles_12, "_Menu_PopUp_Profiles_12")
		Me.Menu_PopUp_Profiles.SetIndex(Me._Menu_PopUp_Profiles_12, CType(12, Short))
		Me._Menu_PopUp_Profiles_12.Name = "_Menu_PopUp_Profiles_12"
		'
		'_Menu_PopUp_Profiles_13
		'
		resources.ApplyResources(Me._Menu_PopUp_Profiles_13, "_Menu_PopUp_Profiles_13")
		Me.Menu_PopUp_Profiles.SetIndex(Me._Menu_PopUp_Profiles_13, CType(13, Short))
		Me._Menu_PopUp_Profiles_13.Name = "_Menu_PopUp_Profiles_13"
		'
		'_Menu_PopUp_Profiles_14
		'
		resources.ApplyResources(Me._Menu_PopUp_Profiles_14, "_Menu_PopUp_Profiles_14")
		Me.Menu_PopUp_Profiles.SetIndex(Me._Menu_PopUp_Profiles_14, CType(14, Short))
		Me._Menu_PopUp_Profiles_14.Name = "_Menu_PopUp_Profiles_14"
		'
		'_Menu_PopUp_Profiles_15
		'
		resources.ApplyResources(Me._Menu_PopUp_Profiles_15, "_Menu_PopUp_Profiles_15")
		Me.Menu_PopUp_Profiles.SetIndex(Me._Menu_PopUp_Profiles_15, CType(15, Short))
		Me._Menu_PopUp_Profiles_15.Name = "_Menu_PopUp_Profiles_15"
		'
		'_Menu_PopUp_Profiles_16
		'
		resources.ApplyResources(Me._Menu_PopUp_Profiles_16, "_Menu_PopUp_Profiles_16")
		Me.Menu_PopUp_Profiles.SetIndex(Me._Menu_PopUp_Profiles_16, CType(16, Short))
		Me._Menu_PopUp_Profiles_16.Name = "_Menu_PopUp_Profiles_16"
		'
		'_Menu_PopUp_Profiles_17
		'
		resources.ApplyResources(Me._Menu_PopUp_Profiles_17, "_Menu_PopUp_Profiles_17")
		Me.Menu_PopUp_Profiles.SetIndex(Me._Menu_PopUp_Profiles_17, CType(17, Short))
		Me._Menu_PopUp_Profiles_17.Name = "_Menu_PopUp_Profiles_17"
		'
		'_Menu_PopUp_Profiles_18
		'
		resources.ApplyResources(Me._Menu_PopUp_Profiles_18, "_Menu_PopUp_Profiles_18")
		Me.Menu_PopUp_Profiles.SetIndex(Me._Menu_PopUp_Profiles_18, CType(18, Short))
		Me._Menu_PopUp_Profiles_18.Name = "_Menu_PopUp_Profiles_18"
		'
		'_Menu_PopUp_Profiles_19
		'
		resources.ApplyResources(Me._Menu_PopUp_Profiles_19, "_Menu_PopUp_Profiles_19")
		Me.Menu_PopUp_Profiles.SetIndex(Me._Menu_PopUp_Profiles_19, CType(19, Short))
		Me._Menu_PopUp_Profiles_19.Name = "_Menu_PopUp_Profiles_19"
		'
		'PopUp_Resolution
		'
		resources.ApplyResources(Me.PopUp_Resolution, "PopUp_Resolution")
		Me.PopUp_Resolution.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemHoch, Me.ToolStripMenuItemNiedrig})
		Me.PopUp_Resolution.Name = "PopUp_Resolution"
		Me.ToolTip1.SetToolTip(Me.PopUp_Resolution, resources.GetString("PopUp_Resolution.ToolTip"))
		'
		'ToolStripMenuItemHoch
		'
		resources.ApplyResources(Me.ToolStripMenuItemHoch, "ToolStripMenuItemHoch")
		Me.ToolStripMenuItemHoch.Checked = True
		Me.ToolStripMenuItemHoch.CheckOnClick = True
		Me.ToolStripMenuItemHoch.CheckState = System.Windows.Forms.CheckState.Checked
		Me.ToolStripMenuItemHoch.Name = "ToolStripMenuItemHoch"
		'
		'ToolStripMenuItemNiedrig
		'
		resources.ApplyResources(Me.ToolStripMenuItemNiedrig, "ToolStripMenuItemNiedrig")
		Me.ToolStripMenuItemNiedrig.CheckOnClick = True
		Me.ToolStripMenuItemNiedrig.Name = "ToolStripMenuItemNiedrig"
		'
		'TabSheetSrcNumbers
		'
		resources.ApplyResources(Me.TabSheetSrcNumbers, "TabSheetSrcNumbers")
		Me.TabSheetSrcNumbers.Controls.Add(Me.TabListeausDatei)
		Me.TabSheetSrcNumbers.Controls.Add(Me.TabAusOutlook)
		Me.TabSheetSrcNumbers.Controls.Add(Me.TabAusODBC)
		Me.TabSheetSrcNumbers.Name = "TabSheetSrcNumbers"
		Me.TabSheetSrcNumbers.SelectedIndex = 0
		Me.ToolTip1.SetToolTip(Me.TabSheetSrcNumbers, resources.GetString("TabSheetSrcNumbers.ToolTip"))
		'
		'TabListeausDatei
		'
		resources.ApplyResources(Me.TabListeausDatei, "TabListeausDatei")
		Me.TabListeausDatei.Controls.Add(Me.DistriFromFile)
		Me.TabListeausDatei.Name = "TabListeausDatei"
		Me.ToolTip1.SetToolTip(Me.TabListeausDatei, resources.GetString("TabListeausDatei.ToolTip"))
		Me.TabListeausDatei.UseVisualStyleBackColor = True
		'
		'DistriFromFile
		'
		resources.ApplyResources(Me.DistriFromFile, "DistriFromFile")
		Me.DistriFromFile.BackColor = System.Drawing.Color.Transparent
		Me.DistriFromFile.Name = "DistriFromFile"
		Me.ToolTip1.SetToolTip(Me.DistriFromFile, resources.GetString("DistriFromFile.ToolTip"))
		'
		'TabAusOutlook
		'
		resources.ApplyResources(Me.TabAusOutlook, "TabAusOutlook")
		Me.TabAusOutlook.Controls.Add(Me.DistriFromOutlook)
		Me.TabAusOutlook.Name = "TabAusOutlook"
		Me.ToolTip1.SetToolTip(Me.TabAusOutlook, resources.GetString("TabAusOutlook.ToolTip"))
		Me.TabAusOutlook.UseVisualStyleBackColor = True
		'
		'DistriFromOutlook
		'
		resources.ApplyResources(Me.DistriFromOutlook, "DistriFromOutlook")
		Me.DistriFromOutlook.BackColor = System.Drawing.Color.Transparent
		Me.DistriFromOutlook.Name = "DistriFromOutlook"
		Me.ToolTip1.SetToolTip(Me.DistriFromOutlook, resources.GetString("DistriFromOutlook.ToolTip"))
		'
		'TabAusODBC
		'
		resources.ApplyResources(Me.TabAusODBC, "TabAusODBC")
		Me.TabAusODBC.Controls.Add(Me.DistriFromODBC)
		Me.TabAusODBC.Name = "TabAusODBC"
		Me.ToolTip1.SetToolTip(Me.TabAusODBC, resources.GetString("TabAusODBC.ToolTip"))
		Me.TabAusODBC.UseVisualStyleBackColor = True
		'
		'DistriFromODBC
		'
		resources.ApplyResources(Me.DistriFromODBC, "DistriFromODBC")
		Me.DistriFromODBC.BackColor = System.Drawing.Color.Transparent
		Me.DistriFromODBC.Name = "DistriFromODBC"
		Me.ToolTip1.SetToolTip(Me.DistriFromODBC, resources.GetString("DistriFromODBC.ToolTip"))
		'
		'Timer_BringToFront
		'
		Me.Timer_BringToFront.Interval = 250
		'
		'cSendFaxForm
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.Controls.Add(Me.SendFaxButton)
		Me.Controls.Add(Me.CancelButton_Renamed)
		Me.Controls.Add(Me.TabSheetSrcNumbers)
		Me.Controls.Add(Me.ManualFrame)
		Me.Controls.Add(Me.Parameter)
		Me.Controls.Add(Me.StatusBar)
		Me.Controls.Add(Me.Toolbar)
		Me.Controls.Add(Me.SendFrame)
		Me.Controls.Add(Me.RecipientsFrame)
		Me.Controls.Add(Me.MainMenu1)
		Me.Controls.Add(Me.FrontPageCtrl)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.KeyPreview = True
		Me.Name = "cSendFaxForm"
		Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
		CType(Me._PictureBlacklist_3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me._PictureBlacklist_1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me._PictureBlacklist_2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me._PictureBlacklist_0, System.ComponentModel.ISupportInitialize).EndInit()
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		Me.Parameter.ResumeLayout(False)
		Me.Parameter.PerformLayout()
		Me.StatusBar.ResumeLayout(False)
		Me.StatusBar.PerformLayout()
		Me.Toolbar.ResumeLayout(False)
		Me.Toolbar.PerformLayout()
		Me.SendFrame.ResumeLayout(False)
		Me.SendFrame.PerformLayout()
		Me.RecipientsFrame.ResumeLayout(False)
		Me.RecipientsFrame.PerformLayout()
		Me.ManualFrame.ResumeLayout(False)
		Me.ManualFrame.PerformLayout()
		Me.PopUp_LoadedList.ResumeLayout(False)
		Me.PopUp_Blacklist.ResumeLayout(False)
		Me.PopUp_RecipientList.ResumeLayout(False)
		Me.PopUp_Profiles.ResumeLayout(False)
		Me.PopUp_Resolution.ResumeLayout(False)
		Me.TabSheetSrcNumbers.ResumeLayout(False)
		Me.TabListeausDatei.ResumeLayout(False)
		Me.TabAusOutlook.ResumeLayout(False)
		Me.TabAusODBC.ResumeLayout(False)
		CType(Me.DeleteTiffFile, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Menu_FaxPageInsert, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Menu_PopUp_Profiles, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Menu_PopUp_Resolution_Change2Low, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PictureBlacklist, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.TiffFileName, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
