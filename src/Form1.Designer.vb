Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.search = New System.Windows.Forms.RadioButton()
        Me.mycomp = New System.Windows.Forms.RadioButton()
        Me.context = New System.Windows.Forms.RadioButton()
        Me.taskscr = New System.Windows.Forms.RadioButton()
        Me.chtask = New System.Windows.Forms.RadioButton()
        Me.chksrc = New System.Windows.Forms.RadioButton()
        Me.cpanel = New System.Windows.Forms.RadioButton()
        Me.foldchk = New System.Windows.Forms.RadioButton()
        Me.chrun = New System.Windows.Forms.RadioButton()
        Me.ckcmd = New System.Windows.Forms.RadioButton()
        Me.chreg = New System.Windows.Forms.RadioButton()
        Me.Msconfig = New System.Windows.Forms.RadioButton()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SafeModeRestoreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowsXPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowsVistaSevenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditHostsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HostsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NetworkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ServicesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProtocolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditIniSysInfToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResetFilesFolderAttributesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepairExplorerexeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScanAndDeleteAutoruninfToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepairDesktopIconsBackgroupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnHideDrivesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.GpeditmscToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegeditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MsconfigToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TaskManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RaymondccForumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReEnableDiscussionPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.VisitTelsalorHomeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckForUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(150, 244)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(134, 28)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Re-Enable"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(385, 247)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(33, 25)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "?"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(406, 23)
        Me.Label2.TabIndex = 4
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(7, 32)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(117, 27)
        Me.Panel1.TabIndex = 24
        '
        'Panel2
        '
        Me.Panel2.Location = New System.Drawing.Point(278, 66)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(117, 27)
        Me.Panel2.TabIndex = 25
        '
        'Panel3
        '
        Me.Panel3.Location = New System.Drawing.Point(278, 33)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(117, 27)
        Me.Panel3.TabIndex = 26
        '
        'Panel4
        '
        Me.Panel4.Location = New System.Drawing.Point(141, 132)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(117, 27)
        Me.Panel4.TabIndex = 27
        '
        'Panel5
        '
        Me.Panel5.Location = New System.Drawing.Point(141, 99)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(117, 27)
        Me.Panel5.TabIndex = 28
        '
        'Panel6
        '
        Me.Panel6.Location = New System.Drawing.Point(141, 66)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(117, 27)
        Me.Panel6.TabIndex = 29
        '
        'Panel7
        '
        Me.Panel7.Location = New System.Drawing.Point(141, 33)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(117, 27)
        Me.Panel7.TabIndex = 30
        '
        'Panel8
        '
        Me.Panel8.Location = New System.Drawing.Point(8, 132)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(117, 27)
        Me.Panel8.TabIndex = 31
        '
        'Panel9
        '
        Me.Panel9.Location = New System.Drawing.Point(7, 99)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(117, 27)
        Me.Panel9.TabIndex = 32
        '
        'Panel10
        '
        Me.Panel10.Location = New System.Drawing.Point(7, 66)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(117, 27)
        Me.Panel10.TabIndex = 33
        '
        'Panel11
        '
        Me.Panel11.Location = New System.Drawing.Point(278, 132)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(117, 27)
        Me.Panel11.TabIndex = 34
        '
        'Panel12
        '
        Me.Panel12.Location = New System.Drawing.Point(278, 96)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(117, 30)
        Me.Panel12.TabIndex = 35
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.search)
        Me.GroupBox1.Controls.Add(Me.mycomp)
        Me.GroupBox1.Controls.Add(Me.context)
        Me.GroupBox1.Controls.Add(Me.taskscr)
        Me.GroupBox1.Controls.Add(Me.chtask)
        Me.GroupBox1.Controls.Add(Me.chksrc)
        Me.GroupBox1.Controls.Add(Me.cpanel)
        Me.GroupBox1.Controls.Add(Me.foldchk)
        Me.GroupBox1.Controls.Add(Me.chrun)
        Me.GroupBox1.Controls.Add(Me.ckcmd)
        Me.GroupBox1.Controls.Add(Me.chreg)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.Panel10)
        Me.GroupBox1.Controls.Add(Me.Panel9)
        Me.GroupBox1.Controls.Add(Me.Panel8)
        Me.GroupBox1.Controls.Add(Me.Panel7)
        Me.GroupBox1.Controls.Add(Me.Panel6)
        Me.GroupBox1.Controls.Add(Me.Panel5)
        Me.GroupBox1.Controls.Add(Me.Panel4)
        Me.GroupBox1.Controls.Add(Me.Panel11)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Controls.Add(Me.Msconfig)
        Me.GroupBox1.Controls.Add(Me.Panel12)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 56)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(410, 182)
        Me.GroupBox1.TabIndex = 36
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Options"
        '
        'search
        '
        Me.search.AutoCheck = False
        Me.search.Checked = True
        Me.search.Image = My.Resources.Resources.search
        Me.search.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.search.Location = New System.Drawing.Point(279, 130)
        Me.search.Name = "search"
        Me.search.Size = New System.Drawing.Size(105, 29)
        Me.search.TabIndex = 23
        Me.search.TabStop = True
        Me.search.Text = "Search"
        Me.search.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.search.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.search.UseVisualStyleBackColor = True
        '
        'mycomp
        '
        Me.mycomp.AutoCheck = False
        Me.mycomp.Checked = True
        Me.mycomp.Image = My.Resources.Resources.MyComputer
        Me.mycomp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mycomp.Location = New System.Drawing.Point(278, 61)
        Me.mycomp.Name = "mycomp"
        Me.mycomp.Size = New System.Drawing.Size(117, 29)
        Me.mycomp.TabIndex = 21
        Me.mycomp.TabStop = True
        Me.mycomp.Text = "My Computer"
        Me.mycomp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.mycomp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.mycomp.UseVisualStyleBackColor = True
        '
        'context
        '
        Me.context.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.context.AutoCheck = False
        Me.context.Checked = True
        Me.context.Image = CType(resources.GetObject("context.Image"), System.Drawing.Image)
        Me.context.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.context.Location = New System.Drawing.Point(278, 25)
        Me.context.Name = "context"
        Me.context.Size = New System.Drawing.Size(117, 35)
        Me.context.TabIndex = 20
        Me.context.Text = "Context Menu"
        Me.context.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.context.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.context.UseVisualStyleBackColor = True
        '
        'taskscr
        '
        Me.taskscr.AutoCheck = False
        Me.taskscr.Checked = True
        Me.taskscr.Image = My.Resources.Resources.task
        Me.taskscr.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.taskscr.Location = New System.Drawing.Point(141, 96)
        Me.taskscr.Name = "taskscr"
        Me.taskscr.Size = New System.Drawing.Size(131, 28)
        Me.taskscr.TabIndex = 19
        Me.taskscr.Text = "Task Scheduler"
        Me.taskscr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.taskscr.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.taskscr.UseVisualStyleBackColor = True
        '
        'chtask
        '
        Me.chtask.AutoCheck = False
        Me.chtask.Checked = True
        Me.chtask.Image = My.Resources.Resources.TaskMgr
        Me.chtask.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chtask.Location = New System.Drawing.Point(141, 130)
        Me.chtask.Name = "chtask"
        Me.chtask.Size = New System.Drawing.Size(115, 29)
        Me.chtask.TabIndex = 18
        Me.chtask.TabStop = True
        Me.chtask.Text = "Task Manager"
        Me.chtask.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chtask.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chtask.UseVisualStyleBackColor = True
        '
        'chksrc
        '
        Me.chksrc.AutoCheck = False
        Me.chksrc.Checked = True
        Me.chksrc.Image = My.Resources.Resources.restore
        Me.chksrc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chksrc.Location = New System.Drawing.Point(141, 25)
        Me.chksrc.Name = "chksrc"
        Me.chksrc.Size = New System.Drawing.Size(115, 35)
        Me.chksrc.TabIndex = 17
        Me.chksrc.Text = "System Restore"
        Me.chksrc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chksrc.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chksrc.UseVisualStyleBackColor = True
        '
        'cpanel
        '
        Me.cpanel.AutoCheck = False
        Me.cpanel.Checked = True
        Me.cpanel.Image = My.Resources.Resources.control
        Me.cpanel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cpanel.Location = New System.Drawing.Point(141, 61)
        Me.cpanel.Name = "cpanel"
        Me.cpanel.Size = New System.Drawing.Size(106, 32)
        Me.cpanel.TabIndex = 16
        Me.cpanel.TabStop = True
        Me.cpanel.Text = "Control Panel"
        Me.cpanel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cpanel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cpanel.UseVisualStyleBackColor = True
        '
        'foldchk
        '
        Me.foldchk.AccessibleName = "radio"
        Me.foldchk.AutoCheck = False
        Me.foldchk.Checked = True
        Me.foldchk.Image = My.Resources.Resources.folder
        Me.foldchk.Location = New System.Drawing.Point(10, 130)
        Me.foldchk.Name = "foldchk"
        Me.foldchk.Size = New System.Drawing.Size(115, 29)
        Me.foldchk.TabIndex = 15
        Me.foldchk.Text = "Folder Options"
        Me.foldchk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.foldchk.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.foldchk.UseVisualStyleBackColor = True
        '
        'chrun
        '
        Me.chrun.AccessibleName = "radio"
        Me.chrun.AutoCheck = False
        Me.chrun.Checked = True
        Me.chrun.Image = My.Resources.Resources.Run
        Me.chrun.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chrun.Location = New System.Drawing.Point(10, 96)
        Me.chrun.Name = "chrun"
        Me.chrun.Size = New System.Drawing.Size(61, 28)
        Me.chrun.TabIndex = 14
        Me.chrun.Text = "Run"
        Me.chrun.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chrun.UseVisualStyleBackColor = True
        '
        'ckcmd
        '
        Me.ckcmd.AccessibleName = "radio"
        Me.ckcmd.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ckcmd.AutoCheck = False
        Me.ckcmd.Checked = True
        Me.ckcmd.Image = My.Resources.Resources.Cmd
        Me.ckcmd.Location = New System.Drawing.Point(10, 61)
        Me.ckcmd.Name = "ckcmd"
        Me.ckcmd.Size = New System.Drawing.Size(103, 29)
        Me.ckcmd.TabIndex = 13
        Me.ckcmd.TabStop = True
        Me.ckcmd.Text = "Cmd Console"
        Me.ckcmd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ckcmd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ckcmd.UseVisualStyleBackColor = True
        '
        'chreg
        '
        Me.chreg.AccessibleName = "radio"
        Me.chreg.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.chreg.AutoCheck = False
        Me.chreg.Checked = True
        Me.chreg.Image = My.Resources.Resources.Regedit
        Me.chreg.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chreg.Location = New System.Drawing.Point(10, 25)
        Me.chreg.Name = "chreg"
        Me.chreg.Size = New System.Drawing.Size(93, 35)
        Me.chreg.TabIndex = 12
        Me.chreg.Text = "Regedit"
        Me.chreg.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chreg.UseVisualStyleBackColor = True
        '
        'Msconfig
        '
        Me.Msconfig.AutoCheck = False
        Me.Msconfig.Checked = True
        Me.Msconfig.Image = My.Resources.Resources.MsConfig
        Me.Msconfig.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Msconfig.Location = New System.Drawing.Point(278, 96)
        Me.Msconfig.Name = "Msconfig"
        Me.Msconfig.Size = New System.Drawing.Size(106, 28)
        Me.Msconfig.TabIndex = 22
        Me.Msconfig.Text = "Ms-Config"
        Me.Msconfig.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Msconfig.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Msconfig.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(9, 244)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(112, 28)
        Me.Button3.TabIndex = 38
        Me.Button3.Text = "Check/UnCheck All"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolsToolStripMenuItem, Me.HelpToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(429, 24)
        Me.MenuStrip1.TabIndex = 39
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SafeModeRestoreToolStripMenuItem, Me.EditHostsToolStripMenuItem, Me.EditIniSysInfToolStripMenuItem, Me.ResetFilesFolderAttributesToolStripMenuItem, Me.RepairExplorerexeToolStripMenuItem, Me.ScanAndDeleteAutoruninfToolStripMenuItem, Me.RepairDesktopIconsBackgroupToolStripMenuItem, Me.UnHideDrivesToolStripMenuItem, Me.ToolStripSeparator1, Me.GpeditmscToolStripMenuItem, Me.RegeditToolStripMenuItem, Me.MsconfigToolStripMenuItem, Me.TaskManagerToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.ToolsToolStripMenuItem.Text = "&Tools"
        '
        'SafeModeRestoreToolStripMenuItem
        '
        Me.SafeModeRestoreToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WindowsXPToolStripMenuItem, Me.WindowsVistaSevenToolStripMenuItem})
        Me.SafeModeRestoreToolStripMenuItem.Name = "SafeModeRestoreToolStripMenuItem"
        Me.SafeModeRestoreToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.SafeModeRestoreToolStripMenuItem.Text = "Safe Mode Restore"
        '
        'WindowsXPToolStripMenuItem
        '
        Me.WindowsXPToolStripMenuItem.Name = "WindowsXPToolStripMenuItem"
        Me.WindowsXPToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.WindowsXPToolStripMenuItem.Text = "Windows XP"
        '
        'WindowsVistaSevenToolStripMenuItem
        '
        Me.WindowsVistaSevenToolStripMenuItem.Name = "WindowsVistaSevenToolStripMenuItem"
        Me.WindowsVistaSevenToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.WindowsVistaSevenToolStripMenuItem.Text = "Windows Vista / Seven"
        '
        'EditHostsToolStripMenuItem
        '
        Me.EditHostsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HostsToolStripMenuItem, Me.NetworkToolStripMenuItem, Me.ServicesToolStripMenuItem, Me.ProtocolToolStripMenuItem})
        Me.EditHostsToolStripMenuItem.Name = "EditHostsToolStripMenuItem"
        Me.EditHostsToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.EditHostsToolStripMenuItem.Text = "Edit Hosts"
        '
        'HostsToolStripMenuItem
        '
        Me.HostsToolStripMenuItem.Name = "HostsToolStripMenuItem"
        Me.HostsToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.HostsToolStripMenuItem.Text = "Hosts"
        '
        'NetworkToolStripMenuItem
        '
        Me.NetworkToolStripMenuItem.Name = "NetworkToolStripMenuItem"
        Me.NetworkToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.NetworkToolStripMenuItem.Text = "Network"
        '
        'ServicesToolStripMenuItem
        '
        Me.ServicesToolStripMenuItem.Name = "ServicesToolStripMenuItem"
        Me.ServicesToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.ServicesToolStripMenuItem.Text = "Services"
        '
        'ProtocolToolStripMenuItem
        '
        Me.ProtocolToolStripMenuItem.Name = "ProtocolToolStripMenuItem"
        Me.ProtocolToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.ProtocolToolStripMenuItem.Text = "Protocol"
        '
        'EditIniSysInfToolStripMenuItem
        '
        Me.EditIniSysInfToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem})
        Me.EditIniSysInfToolStripMenuItem.Name = "EditIniSysInfToolStripMenuItem"
        Me.EditIniSysInfToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.EditIniSysInfToolStripMenuItem.Text = "Edit Ini ,Sys ,Inf ,Bat"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'ResetFilesFolderAttributesToolStripMenuItem
        '
        Me.ResetFilesFolderAttributesToolStripMenuItem.Name = "ResetFilesFolderAttributesToolStripMenuItem"
        Me.ResetFilesFolderAttributesToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.ResetFilesFolderAttributesToolStripMenuItem.Text = "Reset files/ folder Attributes"
        '
        'RepairExplorerexeToolStripMenuItem
        '
        Me.RepairExplorerexeToolStripMenuItem.Name = "RepairExplorerexeToolStripMenuItem"
        Me.RepairExplorerexeToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.RepairExplorerexeToolStripMenuItem.Text = "Repair Explorer.exe Startup problems"
        '
        'ScanAndDeleteAutoruninfToolStripMenuItem
        '
        Me.ScanAndDeleteAutoruninfToolStripMenuItem.Name = "ScanAndDeleteAutoruninfToolStripMenuItem"
        Me.ScanAndDeleteAutoruninfToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.ScanAndDeleteAutoruninfToolStripMenuItem.Text = "Scan and Delete Autorun.inf"
        '
        'RepairDesktopIconsBackgroupToolStripMenuItem
        '
        Me.RepairDesktopIconsBackgroupToolStripMenuItem.Name = "RepairDesktopIconsBackgroupToolStripMenuItem"
        Me.RepairDesktopIconsBackgroupToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.RepairDesktopIconsBackgroupToolStripMenuItem.Text = "Repair Desktop"
        '
        'UnHideDrivesToolStripMenuItem
        '
        Me.UnHideDrivesToolStripMenuItem.Name = "UnHideDrivesToolStripMenuItem"
        Me.UnHideDrivesToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.UnHideDrivesToolStripMenuItem.Text = "Un Hide Drives"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(263, 6)
        '
        'GpeditmscToolStripMenuItem
        '
        Me.GpeditmscToolStripMenuItem.Name = "GpeditmscToolStripMenuItem"
        Me.GpeditmscToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.GpeditmscToolStripMenuItem.Text = "Group policy editor"
        '
        'RegeditToolStripMenuItem
        '
        Me.RegeditToolStripMenuItem.Name = "RegeditToolStripMenuItem"
        Me.RegeditToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.RegeditToolStripMenuItem.Text = "Regedit"
        '
        'MsconfigToolStripMenuItem
        '
        Me.MsconfigToolStripMenuItem.Name = "MsconfigToolStripMenuItem"
        Me.MsconfigToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.MsconfigToolStripMenuItem.Text = "Msconfig"
        '
        'TaskManagerToolStripMenuItem
        '
        Me.TaskManagerToolStripMenuItem.Name = "TaskManagerToolStripMenuItem"
        Me.TaskManagerToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.TaskManagerToolStripMenuItem.Text = "Task Manager"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GetHelpToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'GetHelpToolStripMenuItem
        '
        Me.GetHelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RaymondccForumToolStripMenuItem, Me.ReEnableDiscussionPageToolStripMenuItem})
        Me.GetHelpToolStripMenuItem.Name = "GetHelpToolStripMenuItem"
        Me.GetHelpToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.GetHelpToolStripMenuItem.Text = "Get Help"
        '
        'RaymondccForumToolStripMenuItem
        '
        Me.RaymondccForumToolStripMenuItem.Name = "RaymondccForumToolStripMenuItem"
        Me.RaymondccForumToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.RaymondccForumToolStripMenuItem.Text = "Raymond.cc Forum"
        '
        'ReEnableDiscussionPageToolStripMenuItem
        '
        Me.ReEnableDiscussionPageToolStripMenuItem.Name = "ReEnableDiscussionPageToolStripMenuItem"
        Me.ReEnableDiscussionPageToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.ReEnableDiscussionPageToolStripMenuItem.Text = "Re-Enable discussion page"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem1, Me.VisitTelsalorHomeToolStripMenuItem, Me.UpdatesToolStripMenuItem})
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.AboutToolStripMenuItem.Text = "&About"
        '
        'AboutToolStripMenuItem1
        '
        Me.AboutToolStripMenuItem1.Name = "AboutToolStripMenuItem1"
        Me.AboutToolStripMenuItem1.Size = New System.Drawing.Size(189, 22)
        Me.AboutToolStripMenuItem1.Text = "About"
        '
        'VisitTelsalorHomeToolStripMenuItem
        '
        Me.VisitTelsalorHomeToolStripMenuItem.Name = "VisitTelsalorHomeToolStripMenuItem"
        Me.VisitTelsalorHomeToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.VisitTelsalorHomeToolStripMenuItem.Text = "Visit Telsalor Home"
        '
        'UpdatesToolStripMenuItem
        '
        Me.UpdatesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CheckForUpdatesToolStripMenuItem})
        Me.UpdatesToolStripMenuItem.Name = "UpdatesToolStripMenuItem"
        Me.UpdatesToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.UpdatesToolStripMenuItem.Text = "Updates"
        '
        'CheckForUpdatesToolStripMenuItem
        '
        Me.CheckForUpdatesToolStripMenuItem.Name = "CheckForUpdatesToolStripMenuItem"
        Me.CheckForUpdatesToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.CheckForUpdatesToolStripMenuItem.Text = "Check for Updates"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(324, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 13)
        Me.Label1.TabIndex = 42
        '
        'Form1
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.ClientSize = New System.Drawing.Size(429, 282)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = ""
        Me.Text = "Re-Enable 2.0  - ©Telsalor.co.uk"
        Me.GroupBox1.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
