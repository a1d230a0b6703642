<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cProfiles
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            myProfiles = Nothing
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdReset As System.Windows.Forms.Button
    Public WithEvents UserCombo As System.Windows.Forms.ComboBox
    Public WithEvents NewProfileButton As System.Windows.Forms.Button
    Public WithEvents DeleteProfileButton As System.Windows.Forms.Button
    Public WithEvents cmdApply As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents Label3 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(cProfiles))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdApply = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.Tab_Basic = New System.Windows.Forms.TabPage()
        Me.TabProfileBasics = New FenreNo.ProfileBasics()
        Me.Tab_Billing = New System.Windows.Forms.TabPage()
        Me.TabProfileBilling = New FenreNo.ProfileBilling()
        Me.Tab_Advanced = New System.Windows.Forms.TabPage()
        Me.TabProfileAdvanced = New FenreNo.ProfileAdvanced()
        Me.Tab_FrontPage = New System.Windows.Forms.TabPage()
        Me.TabProfileFrontPage = New FenreNo.ProfileFrontPage()
        Me.Tab_Blacklist = New System.Windows.Forms.TabPage()
        Me.TabProfileBlackList = New FenreNo.ProfileBlackList()
        Me.Tab_Trays = New System.Windows.Forms.TabPage()
        Me.TabProfileTrays = New FenreNo.ProfileTrays()
        Me.Tab_Spooler = New System.Windows.Forms.TabPage()
        Me.TabProfileSpooler = New FenreNo.ProfileSpooler()
        Me.Tab_Access = New System.Windows.Forms.TabPage()
        Me.TabProfileAccess = New FenreNo.ProfileAccess()
        Me.cmdReset = New System.Windows.Forms.Button()
        Me.UserCombo = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabStrip = New System.Windows.Forms.TabControl()
        Me.Tab_ODBC = New System.Windows.Forms.TabPage()
        Me.TabProfileODBC = New FenreNo.ProfileODBC()
        Me.NewProfileButton = New System.Windows.Forms.Button()
        Me.DeleteProfileButton = New System.Windows.Forms.Button()
        Me.Tab_Basic.SuspendLayout()
        Me.Tab_Billing.SuspendLayout()
        Me.Tab_Advanced.SuspendLayout()
        Me.Tab_FrontPage.SuspendLayout()
        Me.Tab_Blacklist.SuspendLayout()
        Me.Tab_Trays.SuspendLayout()
        Me.Tab_Spooler.SuspendLayout()
        Me.Tab_Access.SuspendLayout()
        Me.TabStrip.SuspendLayout()
        Me.Tab_ODBC.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdApply
        '
        resources.ApplyResources(Me.cmdApply, "cmdApply")
        Me.cmdApply.BackColor = System.Drawing.SystemColors.Control
        Me.cmdApply.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdApply.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdApply.Name = "cmdApply"
        Me.ToolTip1.SetToolTip(Me.cmdApply, resources.GetString("cmdApply.ToolTip"))
        Me.cmdApply.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        resources.ApplyResources(Me.cmdCancel, "cmdCancel")
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Name = "cmdCancel"
        Me.ToolTip1.SetToolTip(Me.cmdCancel, resources.GetString("cmdCancel.ToolTip"))
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        resources.ApplyResources(Me.cmdOK, "cmdOK")
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Name = "cmdOK"
        Me.ToolTip1.SetToolTip(Me.cmdOK, resources.GetString("cmdOK.ToolTip"))
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'Tab_Basic
        '
        resources.ApplyResources(Me.Tab_Basic, "Tab_Basic")
        Me.Tab_Basic.Controls.Add(Me.TabProfileBasics)
        Me.Tab_Basic.Name = "Tab_Basic"
        Me.ToolTip1.SetToolTip(Me.Tab_Basic, resources.GetString("Tab_Basic.ToolTip"))
        Me.Tab_Basic.UseVisualStyleBackColor = True
        '
        'TabProfileBasics
        '
        resources.ApplyResources(Me.TabProfileBasics, "TabProfileBasics")
        Me.TabProfileBasics.BackColor = System.Drawing.Color.Transparent
        Me.TabProfileBasics.Name = "TabProfileBasics"
        Me.ToolTip1.SetToolTip(Me.TabProfileBasics, resources.GetString("TabProfileBasics.ToolTip"))
        '
        'Tab_Billing
        '
        resources.ApplyResources(Me.Tab_Billing, "Tab_Billing")
        Me.Tab_Billing.Controls.Add(Me.TabProfileBilling)
        Me.Tab_Billing.Name = "Tab_Billing"
        Me.ToolTip1.SetToolTip(Me.Tab_Billing, resources.GetString("Tab_Billing.ToolTip"))
        Me.Tab_Billing.UseVisualStyleBackColor = True
        '
        'TabProfileBilling
        '
        resources.ApplyResources(Me.TabProfileBilling, "TabProfileBilling")
        Me.TabProfileBilling.BackColor = System.Drawing.Color.Transparent
        Me.TabProfileBilling.Name = "TabProfileBilling"
        Me.ToolTip1.SetToolTip(Me.TabProfileBilling, resources.GetString("TabProfileBilling.ToolTip"))
        '
        'Tab_Advanced
        '
        resources.ApplyResources(Me.Tab_Advanced, "Tab_Advanced")
        Me.Tab_Advanced.Controls.Add(Me.TabProfileAdvanced)
        Me.Tab_Advanced.Name = "Tab_Advanced"
        Me.ToolTip1.SetToolTip(Me.Tab_Advanced, resources.GetString("Tab_Advanced.ToolTip"))
        Me.Tab_Advanced.UseVisualStyleBackColor = True
        '
        'TabProfileAdvanced
        '
        resources.ApplyResources(Me.TabProfileAdvanced, "TabProfileAdvanced")
        Me.TabProfileAdvanced.BackColor = System.Drawing.Color.Transparent
        Me.TabProfileAdvanced.Name = "TabProfileAdvanced"
        Me.ToolTip1.SetToolTip(Me.TabProfileAdvanced, resources.GetString("TabProfileAdvanced.ToolTip"))
        '
        'Tab_FrontPage
        '
        resources.ApplyResources(Me.Tab_FrontPage, "Tab_FrontPage")
        Me.Tab_FrontPage.Controls.Add(Me.TabProfileFrontPage)
        Me.Tab_FrontPage.Name = "Tab_FrontPage"
        Me.ToolTip1.SetToolTip(Me.Tab_FrontPage, resources.GetString("Tab_FrontPage.ToolTip"))
        Me.Tab_FrontPage.UseVisualStyleBackColor = True
        '
        'TabProfileFrontPage
        '
        resources.ApplyResources(Me.TabProfileFrontPage, "TabProfileFrontPage")
        Me.TabProfileFrontPage.BackColor = System.Drawing.Color.Transparent
        Me.TabProfileFrontPage.Name = "TabProfileFrontPage"
        Me.ToolTip1.SetToolTip(Me.TabProfileFrontPage, resources.GetString("TabProfileFrontPage.ToolTip"))
        '
        'Tab_Blacklist
        '
        resources.ApplyResources(Me.Tab_Blacklist, "Tab_Blacklist")
        Me.Tab_Blacklist.Controls.Add(Me.TabProfileBlackList)
        Me.Tab_Blacklist.Name = "Tab_Blacklist"
        Me.ToolTip1.SetToolTip(Me.Tab_Blacklist, resources.GetString("Tab_Blacklist.ToolTip"))
        Me.Tab_Blacklist.UseVisualStyleBackColor = True
        '
        'TabProfileBlackList
        '
        resources.ApplyResources(Me.TabProfileBlackList, "TabProfileBlackList")
        Me.TabProfileBlackList.BackColor = System.Drawing.Color.Transparent
        Me.TabProfileBlackList.Name = "TabProfileBlackList"
        Me.ToolTip1.SetToolTip(Me.TabProfileBlackList, resources.GetString("TabProfileBlackList.ToolTip"))
        '
        'Tab_Trays
        '
        resources.ApplyResources(Me.Tab_Trays, "Tab_Trays")
        Me.Tab_Trays.Controls.Add(Me.TabProfileTrays)
        Me.Tab_Trays.Name = "Tab_Trays"
        Me.ToolTip1.SetToolTip(Me.Tab_Trays, resources.GetString("Tab_Trays.ToolTip"))
        Me.Tab_Trays.UseVisualStyleBackColor = True
        '
        'TabProfileTrays
        '
        resources.ApplyResources(Me.TabProfileTrays, "TabProfileTrays")
        Me.TabProfileTrays.BackColor = System.Drawing.Color.Transparent
        Me.TabProfileTrays.Name = "TabProfileTrays"
        Me.ToolTip1.SetToolTip(Me.TabProfileTrays, resources.GetString("TabProfileTrays.ToolTip"))
        '
        'Tab_Spooler
        '
        resources.ApplyResources(Me.Tab_Spooler, "Tab_Spooler")
        Me.Tab_Spooler.Controls.Add(Me.TabProfileSpooler)
        Me.Tab_Spooler.Name = "Tab_Spooler"
        Me.ToolTip1.SetToolTip(Me.Tab_Spooler, resources.GetString("Tab_Spooler.ToolTip"))
        Me.Tab_Spooler.UseVisualStyleBackColor = True
        '
        'TabProfileSpooler
        '
        resources.ApplyResources(Me.TabProfileSpooler, "TabProfileSpooler")
        Me.TabProfileSpooler.BackColor = System.Drawing.Color.Transparent
        Me.TabProfileSpooler.Name = "TabProfileSpooler"
        Me.ToolTip1.SetToolTip(Me.TabProfileSpooler, resources.GetString("TabProfileSpooler.ToolTip"))
        '
        'Tab_Access
        '
        resources.ApplyResources(Me.Tab_Access, "Tab_Access")
        Me.Tab_Access.Controls.Add(Me.TabProfileAccess)
        Me.Tab_Access.Name = "Tab_Access"
        Me.ToolTip1.SetToolTip(Me.Tab_Access, resources.GetString("Tab_Access.ToolTip"))
        Me.Tab_Access.UseVisualStyleBackColor = True
        '
        'TabProfileAccess
        '
        resources.ApplyResources(Me.TabProfileAccess, "TabProfileAccess")
        Me.TabProfileAccess.BackColor = System.Drawing.Color.Transparent
        Me.TabProfileAccess.Name = "TabProfileAccess"
        Me.ToolTip1.SetToolTip(Me.TabProfileAccess, resources.GetString("TabProfileAccess.ToolTip"))
        '
        'cmdReset
        '
        resources.ApplyResources(Me.cmdReset, "cmdReset")
        Me.cmdReset.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReset.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReset.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdReset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReset.Name = "cmdReset"
        Me.ToolTip1.SetToolTip(Me.cmdReset, resources.GetString("cmdReset.ToolTip"))
        Me.cmdReset.UseVisualStyleBackColor = True
        '
        'UserCombo
        '
        resources.ApplyResources(Me.UserCombo, "UserCombo")
        Me.UserCombo.BackColor = System.Drawing.SystemColors.Window
        Me.UserCombo.Cursor = System.Windows.Forms.Cursors.Default
        Me.UserCombo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.UserCombo.Name = "UserCombo"
        Me.UserCombo.Sorted = True
        Me.ToolTip1.SetToolTip(Me.UserCombo, resources.GetString("UserCombo.ToolTip"))
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Name = "Label3"
        Me.ToolTip1.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'TabStrip
        '
        resources.ApplyResources(Me.TabStrip, "TabStrip")
        Me.TabStrip.Controls.Add(Me.Tab_Basic)
        Me.TabStrip.Controls.Add(Me.Tab_Billing)
        Me.TabStrip.Controls.Add(Me.Tab_Advanced)
        Me.TabStrip.Controls.Add(Me.Tab_FrontPage)
        Me.TabStrip.Controls.Add(Me.Tab_Blacklist)
        Me.TabStrip.Controls.Add(Me.Tab_Trays)
        Me.TabStrip.Controls.Add(Me.Tab_Spooler)
        Me.TabStrip.Controls.Add(Me.Tab_Access)
        Me.TabStrip.Controls.Add(Me.Tab_ODBC)
        Me.TabStrip.Name = "TabStrip"
        Me.TabStrip.SelectedIndex = 0
        Me.ToolTip1.SetToolTip(Me.TabStrip, resources.GetString("TabStrip.ToolTip"))
        '
        'Tab_ODBC
        '
        resources.ApplyResources(Me.Tab_ODBC, "Tab_ODBC")
        Me.Tab_ODBC.Controls.Add(Me.TabProfileODBC)
        Me.Tab_ODBC.Name = "Tab_ODBC"
        Me.ToolTip1.SetToolTip(Me.Tab_ODBC, resources.GetString("Tab_ODBC.ToolTip"))
        Me.Tab_ODBC.UseVisualStyleBackColor = True
        '
        'TabProfileODBC
        '
        resources.ApplyResources(Me.TabProfileODBC, "TabProfileODBC")
        Me.TabProfileODBC.BackColor = System.Drawing.Color.Transparent
        Me.TabProfileODBC.Name = "TabProfileODBC"
        Me.ToolTip1.SetToolTip(Me.TabProfileODBC, resources.GetString("TabProfileODBC.ToolTip"))
        '
        'NewProfileButton
        '
        resources.ApplyResources(Me.NewProfileButton, "NewProfileButton")
        Me.NewProfileButton.BackColor = System.Drawing.SystemColors.Control
        Me.NewProfileButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.NewProfileButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NewProfileButton.Image = My.Resources.Resources.Add_Vista_16
        Me.NewProfileButton.Name = "NewProfileButton"
        Me.ToolTip1.SetToolTip(Me.NewProfileButton, resources.GetString("NewProfileButton.ToolTip"))
        Me.NewProfileButton.UseVisualStyleBackColor = True
        '
        'DeleteProfileButton
        '
        resources.ApplyResources(Me.DeleteProfileButton, "DeleteProfileButton")
        Me.DeleteProfileButton.BackColor = System.Drawing.SystemColors.Control
        Me.DeleteProfileButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.DeleteProfileButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DeleteProfileButton.Image = My.Resources.Resources.Delete_Vista_16
        Me.DeleteProfileButton.Name = "DeleteProfileButton"
        Me.ToolTip1.SetToolTip(Me.DeleteProfileButton, resources.GetString("DeleteProfileButton.ToolTip"))
        Me.DeleteProfileButton.UseVisualStyleBackColor = True
        '
        'cProfiles
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdReset
        Me.Controls.Add(Me.TabStrip)
        Me.Controls.Add(Me.cmdReset)
        Me.Controls.Add(Me.UserCombo)
        Me.Controls.Add(Me.NewProfileButton)
        Me.Controls.Add(Me.DeleteProfileButton)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.Label3)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "cProfiles"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.Tab_Basic.ResumeLayout(False)
        Me.Tab_Billing.ResumeLayout(False)
        Me.Tab_Advanced.ResumeLayout(False)
        Me.Tab_FrontPage.ResumeLayout(False)
        Me.Tab_Blacklist.ResumeLayout(False)
        Me.Tab_Trays.ResumeLayout(False)
        Me.Tab_Spooler.ResumeLayout(False)
        Me.Tab_Access.ResumeLayout(False)
        Me.TabStrip.ResumeLayout(False)
        Me.Tab_ODBC.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabStrip As System.Windows.Forms.TabControl
    Friend WithEvents Tab_Basic As System.Windows.Forms.TabPage
    Friend WithEvents Tab_Billing As System.Windows.Forms.TabPage
    Friend WithEvents Tab_Advanced As System.Windows.Forms.TabPage
    Friend WithEvents Tab_FrontPage As System.Windows.Forms.TabPage
    Friend WithEvents Tab_Blacklist As System.Windows.Forms.TabPage
    Friend WithEvents Tab_Trays As System.Windows.Forms.TabPage
    Friend WithEvents Tab_Spooler As System.Windows.Forms.TabPage
    Friend WithEvents Tab_Access As System.Windows.Forms.TabPage
    Public WithEvents TabProfileBasics As FenreNo.ProfileBasics
    Public WithEvents TabProfileBilling As FenreNo.ProfileBilling
    Public WithEvents TabProfileAdvanced As FenreNo.ProfileAdvanced
    Public WithEvents TabProfileFrontPage As FenreNo.ProfileFrontPage
    Public WithEvents TabProfileBlackList As FenreNo.ProfileBlackList
    Public WithEvents TabProfileTrays As FenreNo.ProfileTrays
    Public WithEvents TabProfileSpooler As FenreNo.ProfileSpooler
    Public WithEvents TabProfileAccess As FenreNo.ProfileAccess
    Friend WithEvents Tab_ODBC As System.Windows.Forms.TabPage
    Friend WithEvents TabProfileODBC As FenreNo.ProfileODBC
End Class
