Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        My.Application.ChangeUICulture(My.Settings.language)
        My.Application.ChangeCulture(My.Settings.language)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LLPort = New System.Windows.Forms.Label()
        Me.TGSSHSPassword = New System.Windows.Forms.TextBox()
        Me.LGSSHSPassword = New System.Windows.Forms.Label()
        Me.TTName = New System.Windows.Forms.TextBox()
        Me.LTName = New System.Windows.Forms.Label()
        Me.BStop = New System.Windows.Forms.Button()
        Me.BBTunnel = New System.Windows.Forms.Button()
        Me.PRServer = New System.Windows.Forms.PictureBox()
        Me.PGSSHServer = New System.Windows.Forms.PictureBox()
        Me.PLPort = New System.Windows.Forms.PictureBox()
        Me.LLForwarding = New System.Windows.Forms.Label()
        Me.BReset = New System.Windows.Forms.Button()
        Me.BSave = New System.Windows.Forms.Button()
        Me.TGSSHSUser = New System.Windows.Forms.TextBox()
        Me.LGSSHSUser = New System.Windows.Forms.Label()
        Me.LGSSHServer = New System.Windows.Forms.Label()
        Me.TGSSHServer = New System.Windows.Forms.TextBox()
        Me.TLPort = New System.Windows.Forms.TextBox()
        Me.TRSPort = New System.Windows.Forms.TextBox()
        Me.RSPort = New System.Windows.Forms.Label()
        Me.RServer = New System.Windows.Forms.Label()
        Me.TRSever = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripDropDownButton2 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.V10BetaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Author = New System.Windows.Forms.ToolStripMenuItem()
        Me.Peldatix163comToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DGV_Tunnel = New System.Windows.Forms.DataGridView()
        Me.TunnelName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Status = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.Type = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BDelete = New System.Windows.Forms.Button()
        Me.BAdd = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Tabs = New System.Windows.Forms.TabControl()
        Me.lpf = New System.Windows.Forms.TabPage()
        Me.B_Showpass = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.rpf = New System.Windows.Forms.TabPage()
        Me.B_Showpass_remote = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.B_STOP_Remote = New System.Windows.Forms.Button()
        Me.B_BT_Remote = New System.Windows.Forms.Button()
        Me.B_Reset_Remote = New System.Windows.Forms.Button()
        Me.B_Save_Remote = New System.Windows.Forms.Button()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.T_GSSHPWD_Remote = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.T_MC_Remote = New System.Windows.Forms.TextBox()
        Me.T_TN_Remote = New System.Windows.Forms.TextBox()
        Me.T_RSP_Remote = New System.Windows.Forms.TextBox()
        Me.T_GSSHS_Remote = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.T_MCP_Remote = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.T_GSSHSU_remote = New System.Windows.Forms.TextBox()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.dpf = New System.Windows.Forms.TabPage()
        Me.B_Showpwd_Dyn = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.T_PWD_Dyn = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.T_TN_Dyn = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.B_Stop_Dyn = New System.Windows.Forms.Button()
        Me.B_BT_Dyn = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.T_MCP_Dyn = New System.Windows.Forms.TextBox()
        Me.T_SSHS_Dyn = New System.Windows.Forms.TextBox()
        Me.B_Reset_Dyn = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.B_Save_Dyn = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.T_User_Dyn = New System.Windows.Forms.TextBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.DropDownButton_File = New System.Windows.Forms.ToolStripDropDownButton()
        Me.MenuItem_SaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem_ImportFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBar_Main = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton_Lan = New System.Windows.Forms.ToolStripButton()
        Me.DropDownButton_Help = New System.Windows.Forms.ToolStripDropDownButton()
        Me.VersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BetaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AuthorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BribeVanLinuszyut163comToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip_Main = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PRServer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PGSSHServer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PLPort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_Tunnel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Tabs.SuspendLayout()
        Me.lpf.SuspendLayout()
        Me.rpf.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.dpf.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolBar_Main.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        Me.ToolTip_Main.SetToolTip(Me.PictureBox1, resources.GetString("PictureBox1.ToolTip"))
        '
        'LLPort
        '
        resources.ApplyResources(Me.LLPort, "LLPort")
        Me.LLPort.Name = "LLPort"
        Me.ToolTip_Main.SetToolTip(Me.LLPort, resources.GetString("LLPort.ToolTip"))
        '
        'TGSSHSPassword
        '
        resources.ApplyResources(Me.TGSSHSPassword, "TGSSHSPassword")
        Me.TGSSHSPassword.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TGSSHSPassword.Name = "TGSSHSPassword"
        Me.ToolTip_Main.SetToolTip(Me.TGSSHSPassword, resources.GetString("TGSSHSPassword.ToolTip"))
        Me.TGSSHSPassword.UseSystemPasswordChar = True
        '
        'LGSSHSPassword
        '
        resources.ApplyResources(Me.LGSSHSPassword, "LGSSHSPassword")
        Me.LGSSHSPassword.Name = "LGSSHSPassword"
        Me.ToolTip_Main.SetToolTip(Me.LGSSHSPassword, resources.GetString("LGSSHSPassword.ToolTip"))
        '
        'TTName
        '
        resources.ApplyResources(Me.TTName, "TTName")
        Me.TTName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TTName.Name = "TTName"
        Me.ToolTip_Main.SetToolTip(Me.TTName, resources.GetString("TTName.ToolTip"))
        '
        'LTName
        '
        resources.ApplyResources(Me.LTName, "LTName")
        Me.LTName.Name = "LTName"
        Me.ToolTip_Main.SetToolTip(Me.LTName, resources.GetString("LTName.ToolTip"))
        '
        'BStop
        '
        resources.ApplyResources(Me.BStop, "BStop")
        Me.BStop.BackColor = System.Drawing.Color.CornflowerBlue
        Me.BStop.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.BStop.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ButtonShadow
        Me.BStop.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.BStop.ForeColor = System.Drawing.Color.White
        Me.BStop.Name = "BStop"
        Me.ToolTip_Main.SetToolTip(Me.BStop, resources.GetString("BStop.ToolTip"))
        Me.BStop.UseVisualStyleBackColor = False
        '
        'BBTunnel
        '
        resources.ApplyResources(Me.BBTunnel, "BBTunnel")
        Me.BBTunnel.BackColor = System.Drawing.Color.CornflowerBlue
        Me.BBTunnel.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.BBTunnel.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ButtonShadow
        Me.BBTunnel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.BBTunnel.ForeColor = System.Drawing.Color.White
        Me.BBTunnel.Name = "BBTunnel"
        Me.ToolTip_Main.SetToolTip(Me.BBTunnel, resources.GetString("BBTunnel.ToolTip"))
        Me.BBTunnel.UseVisualStyleBackColor = False
        '
        'PRServer
        '
        resources.ApplyResources(Me.PRServer, "PRServer")
        Me.PRServer.BackgroundImage = My.Resources.Resources.remote
        Me.PRServer.Name = "PRServer"
        Me.PRServer.TabStop = False
        Me.ToolTip_Main.SetToolTip(Me.PRServer, resources.GetString("PRServer.ToolTip"))
        '
        'PGSSHServer
        '
        resources.ApplyResources(Me.PGSSHServer, "PGSSHServer")
        Me.PGSSHServer.BackgroundImage = My.Resources.Resources.gateway
        Me.PGSSHServer.Name = "PGSSHServer"
        Me.PGSSHServer.TabStop = False
        Me.ToolTip_Main.SetToolTip(Me.PGSSHServer, resources.GetString("PGSSHServer.ToolTip"))
        '
        'PLPort
        '
        resources.ApplyResources(Me.PLPort, "PLPort")
        Me.PLPort.BackgroundImage = My.Resources.Resources.local
        Me.PLPort.Name = "PLPort"
        Me.PLPort.TabStop = False
        Me.ToolTip_Main.SetToolTip(Me.PLPort, resources.GetString("PLPort.ToolTip"))
        '
        'LLForwarding
        '
        resources.ApplyResources(Me.LLForwarding, "LLForwarding")
        Me.LLForwarding.Name = "LLForwarding"
        Me.ToolTip_Main.SetToolTip(Me.LLForwarding, resources.GetString("LLForwarding.ToolTip"))
        '
        'BReset
        '
        resources.ApplyResources(Me.BReset, "BReset")
        Me.BReset.BackColor = System.Drawing.Color.CornflowerBlue
        Me.BReset.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.BReset.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ButtonShadow
        Me.BReset.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.BReset.ForeColor = System.Drawing.Color.White
        Me.BReset.Name = "BReset"
        Me.ToolTip_Main.SetToolTip(Me.BReset, resources.GetString("BReset.ToolTip"))
        Me.BReset.UseVisualStyleBackColor = False
        '
        'BSave
        '
        resources.ApplyResources(Me.BSave, "BSave")
        Me.BSave.BackColor = System.Drawing.Color.CornflowerBlue
        Me.BSave.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.BSave.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ButtonShadow
        Me.BSave.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.BSave.ForeColor = System.Drawing.Color.White
        Me.BSave.Name = "BSave"
        Me.ToolTip_Main.SetToolTip(Me.BSave, resources.GetString("BSave.ToolTip"))
        Me.BSave.UseVisualStyleBackColor = False
        '
        'TGSSHSUser
        '
        resources.ApplyResources(Me.TGSSHSUser, "TGSSHSUser")
        Me.TGSSHSUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TGSSHSUser.Name = "TGSSHSUser"
        Me.ToolTip_Main.SetToolTip(Me.TGSSHSUser, resources.GetString("TGSSHSUser.ToolTip"))
        '
        'LGSSHSUser
        '
        resources.ApplyResources(Me.LGSSHSUser, "LGSSHSUser")
        Me.LGSSHSUser.Name = "LGSSHSUser"
        Me.ToolTip_Main.SetToolTip(Me.LGSSHSUser, resources.GetString("LGSSHSUser.ToolTip"))
        '
        'LGSSHServer
        '
        resources.ApplyResources(Me.LGSSHServer, "LGSSHServer")
        Me.LGSSHServer.Name = "LGSSHServer"
        Me.ToolTip_Main.SetToolTip(Me.LGSSHServer, resources.GetString("LGSSHServer.ToolTip"))
        '
        'TGSSHServer
        '
        resources.ApplyResources(Me.TGSSHServer, "TGSSHServer")
        Me.TGSSHServer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TGSSHServer.Name = "TGSSHServer"
        Me.ToolTip_Main.SetToolTip(Me.TGSSHServer, resources.GetString("TGSSHServer.ToolTip"))
        '
        'TLPort
        '
        resources.ApplyResources(Me.TLPort, "TLPort")
        Me.TLPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TLPort.Name = "TLPort"
        Me.ToolTip_Main.SetToolTip(Me.TLPort, resources.GetString("TLPort.ToolTip"))
        '
        'TRSPort
        '
        resources.ApplyResources(Me.TRSPort, "TRSPort")
        Me.TRSPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TRSPort.Name = "TRSPort"
        Me.ToolTip_Main.SetToolTip(Me.TRSPort, resources.GetString("TRSPort.ToolTip"))
        '
        'RSPort
        '
        resources.ApplyResources(Me.RSPort, "RSPort")
        Me.RSPort.Name = "RSPort"
        Me.ToolTip_Main.SetToolTip(Me.RSPort, resources.GetString("RSPort.ToolTip"))
        '
        'RServer
        '
        resources.ApplyResources(Me.RServer, "RServer")
        Me.RServer.Name = "RServer"
        Me.ToolTip_Main.SetToolTip(Me.RServer, resources.GetString("RServer.ToolTip"))
        '
        'TRSever
        '
        resources.ApplyResources(Me.TRSever, "TRSever")
        Me.TRSever.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TRSever.Name = "TRSever"
        Me.ToolTip_Main.SetToolTip(Me.TRSever, resources.GetString("TRSever.ToolTip"))
        '
        'TextBox3
        '
        resources.ApplyResources(Me.TextBox3, "TextBox3")
        Me.TextBox3.BackColor = System.Drawing.Color.LimeGreen
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ReadOnly = True
        Me.ToolTip_Main.SetToolTip(Me.TextBox3, resources.GetString("TextBox3.ToolTip"))
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.Button1.Name = "Button1"
        Me.ToolTip_Main.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.BackColor = System.Drawing.Color.Transparent
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.Button2.Name = "Button2"
        Me.ToolTip_Main.SetToolTip(Me.Button2, resources.GetString("Button2.ToolTip"))
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.BackColor = System.Drawing.Color.Transparent
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.Button3.Name = "Button3"
        Me.ToolTip_Main.SetToolTip(Me.Button3, resources.GetString("Button3.ToolTip"))
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button4
        '
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.BackColor = System.Drawing.Color.Transparent
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.Button4.Name = "Button4"
        Me.ToolTip_Main.SetToolTip(Me.Button4, resources.GetString("Button4.ToolTip"))
        Me.Button4.UseVisualStyleBackColor = False
        '
        'ToolStripDropDownButton1
        '
        resources.ApplyResources(Me.ToolStripDropDownButton1, "ToolStripDropDownButton1")
        Me.ToolStripDropDownButton1.BackColor = System.Drawing.Color.CornflowerBlue
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveAsToolStripMenuItem, Me.ImportFileToolStripMenuItem})
        Me.ToolStripDropDownButton1.ForeColor = System.Drawing.Color.White
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.ShowDropDownArrow = False
        '
        'SaveAsToolStripMenuItem
        '
        resources.ApplyResources(Me.SaveAsToolStripMenuItem, "SaveAsToolStripMenuItem")
        Me.SaveAsToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        '
        'ImportFileToolStripMenuItem
        '
        resources.ApplyResources(Me.ImportFileToolStripMenuItem, "ImportFileToolStripMenuItem")
        Me.ImportFileToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ImportFileToolStripMenuItem.Name = "ImportFileToolStripMenuItem"
        '
        'ToolStripDropDownButton2
        '
        resources.ApplyResources(Me.ToolStripDropDownButton2, "ToolStripDropDownButton2")
        Me.ToolStripDropDownButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.V10BetaToolStripMenuItem, Me.Author})
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        Me.ToolStripDropDownButton2.ShowDropDownArrow = False
        '
        'V10BetaToolStripMenuItem
        '
        resources.ApplyResources(Me.V10BetaToolStripMenuItem, "V10BetaToolStripMenuItem")
        Me.V10BetaToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.V10BetaToolStripMenuItem.Name = "V10BetaToolStripMenuItem"
        '
        'Author
        '
        resources.ApplyResources(Me.Author, "Author")
        Me.Author.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Author.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Peldatix163comToolStripMenuItem})
        Me.Author.Name = "Author"
        '
        'Peldatix163comToolStripMenuItem
        '
        resources.ApplyResources(Me.Peldatix163comToolStripMenuItem, "Peldatix163comToolStripMenuItem")
        Me.Peldatix163comToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Peldatix163comToolStripMenuItem.Name = "Peldatix163comToolStripMenuItem"
        '
        'DGV_Tunnel
        '
        resources.ApplyResources(Me.DGV_Tunnel, "DGV_Tunnel")
        Me.DGV_Tunnel.AllowUserToAddRows = False
        Me.DGV_Tunnel.AllowUserToDeleteRows = False
        Me.DGV_Tunnel.AllowUserToResizeRows = False
        Me.DGV_Tunnel.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGV_Tunnel.BackgroundColor = System.Drawing.Color.White
        Me.DGV_Tunnel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_Tunnel.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.LightCyan
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Tunnel.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGV_Tunnel.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Tunnel.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TunnelName, Me.Status, Me.Type})
        Me.DGV_Tunnel.Cursor = System.Windows.Forms.Cursors.Default
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.LightCyan
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Tunnel.DefaultCellStyle = DataGridViewCellStyle3
        Me.DGV_Tunnel.Name = "DGV_Tunnel"
        Me.DGV_Tunnel.ReadOnly = True
        Me.DGV_Tunnel.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.DGV_Tunnel.RowHeadersVisible = False
        Me.DGV_Tunnel.RowTemplate.Height = 26
        Me.DGV_Tunnel.RowTemplate.ReadOnly = True
        Me.DGV_Tunnel.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ToolTip_Main.SetToolTip(Me.DGV_Tunnel, resources.GetString("DGV_Tunnel.ToolTip"))
        '
        'TunnelName
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft YaHei", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TunnelName.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.TunnelName, "TunnelName")
        Me.TunnelName.Name = "TunnelName"
        Me.TunnelName.ReadOnly = True
        Me.TunnelName.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Status
        '
        Me.Status.ActiveLinkColor = System.Drawing.Color.Blue
        Me.Status.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Status.DefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.Status, "Status")
        Me.Status.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
        Me.Status.Name = "Status"
        Me.Status.ReadOnly = True
        Me.Status.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Status.TrackVisitedState = False
        Me.Status.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'Type
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Type.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.Type, "Type")
        Me.Type.Name = "Type"
        Me.Type.ReadOnly = True
        Me.Type.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Type.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BDelete
        '
        resources.ApplyResources(Me.BDelete, "BDelete")
        Me.BDelete.BackColor = System.Drawing.Color.White
        Me.BDelete.BackgroundImage = My.Resources.Resources.delete
        Me.BDelete.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.BDelete.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ButtonShadow
        Me.BDelete.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.BDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BDelete.Name = "BDelete"
        Me.ToolTip_Main.SetToolTip(Me.BDelete, resources.GetString("BDelete.ToolTip"))
        Me.BDelete.UseVisualStyleBackColor = False
        '
        'BAdd
        '
        resources.ApplyResources(Me.BAdd, "BAdd")
        Me.BAdd.BackColor = System.Drawing.Color.White
        Me.BAdd.BackgroundImage = My.Resources.Resources.add
        Me.BAdd.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.BAdd.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ButtonShadow
        Me.BAdd.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.BAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BAdd.Name = "BAdd"
        Me.ToolTip_Main.SetToolTip(Me.BAdd, resources.GetString("BAdd.ToolTip"))
        Me.BAdd.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.DGV_Tunnel)
        Me.Panel2.Controls.Add(Me.BDelete)
        Me.Panel2.Controls.Add(Me.BAdd)
        Me.Panel2.Name = "Panel2"
        Me.ToolTip_Main.SetToolTip(Me.Panel2, resources.GetString("Panel2.ToolTip"))
        '
        'Tabs
        '
        resources.ApplyResources(Me.Tabs, "Tabs")
        Me.Tabs.Controls.Add(Me.lpf)
        Me.Tabs.Controls.Add(Me.rpf)
        Me.Tabs.Controls.Add(Me.dpf)
        Me.Tabs.Name = "Tabs"
        Me.Tabs.SelectedIndex = 0
        Me.ToolTip_Main.SetToolTip(Me.Tabs, resources.GetString("Tabs.ToolTip"))
        '
        'lpf
        '
        resources.ApplyResources(Me.lpf, "lpf")
        Me.lpf.BackColor = System.Drawing.Color.White
        Me.lpf.Controls.Add(Me.B_Showpass)
        Me.lpf.Controls.Add(Me.Button5)
        Me.lpf.Controls.Add(Me.PictureBox1)
        Me.lpf.Controls.Add(Me.LLPort)
        Me.lpf.Controls.Add(Me.TGSSHSPassword)
        Me.lpf.Controls.Add(Me.LGSSHSPassword)
        Me.lpf.Controls.Add(Me.TTName)
        Me.lpf.Controls.Add(Me.LTName)
        Me.lpf.Controls.Add(Me.BStop)
        Me.lpf.Controls.Add(Me.TRSever)
        Me.lpf.Controls.Add(Me.BBTunnel)
        Me.lpf.Controls.Add(Me.RServer)
        Me.lpf.Controls.Add(Me.RSPort)
        Me.lpf.Controls.Add(Me.PGSSHServer)
        Me.lpf.Controls.Add(Me.TRSPort)
        Me.lpf.Controls.Add(Me.TLPort)
        Me.lpf.Controls.Add(Me.LLForwarding)
        Me.lpf.Controls.Add(Me.TGSSHServer)
        Me.lpf.Controls.Add(Me.BReset)
        Me.lpf.Controls.Add(Me.LGSSHServer)
        Me.lpf.Controls.Add(Me.BSave)
        Me.lpf.Controls.Add(Me.LGSSHSUser)
        Me.lpf.Controls.Add(Me.TGSSHSUser)
        Me.lpf.Controls.Add(Me.TextBox3)
        Me.lpf.Controls.Add(Me.Button4)
        Me.lpf.Controls.Add(Me.PRServer)
        Me.lpf.Controls.Add(Me.Button3)
        Me.lpf.Controls.Add(Me.PLPort)
        Me.lpf.Controls.Add(Me.Button1)
        Me.lpf.Controls.Add(Me.Button21)
        Me.lpf.Controls.Add(Me.Button2)
        Me.lpf.Name = "lpf"
        Me.ToolTip_Main.SetToolTip(Me.lpf, resources.GetString("lpf.ToolTip"))
        Me.lpf.UseVisualStyleBackColor = True
        '
        'B_Showpass
        '
        resources.ApplyResources(Me.B_Showpass, "B_Showpass")
        Me.B_Showpass.BackgroundImage = My.Resources.Resources.showpwd
        Me.B_Showpass.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.B_Showpass.Name = "B_Showpass"
        Me.ToolTip_Main.SetToolTip(Me.B_Showpass, resources.GetString("B_Showpass.ToolTip"))
        Me.B_Showpass.UseVisualStyleBackColor = True
        '
        'Button5
        '
        resources.ApplyResources(Me.Button5, "Button5")
        Me.Button5.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.Button5.ForeColor = System.Drawing.Color.White
        Me.Button5.Name = "Button5"
        Me.Button5.TabStop = False
        Me.ToolTip_Main.SetToolTip(Me.Button5, resources.GetString("Button5.ToolTip"))
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button21
        '
        resources.ApplyResources(Me.Button21, "Button21")
        Me.Button21.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.Button21.Name = "Button21"
        Me.Button21.TabStop = False
        Me.ToolTip_Main.SetToolTip(Me.Button21, resources.GetString("Button21.ToolTip"))
        Me.Button21.UseVisualStyleBackColor = True
        '
        'rpf
        '
        resources.ApplyResources(Me.rpf, "rpf")
        Me.rpf.Controls.Add(Me.B_Showpass_remote)
        Me.rpf.Controls.Add(Me.Label13)
        Me.rpf.Controls.Add(Me.Button6)
        Me.rpf.Controls.Add(Me.PictureBox3)
        Me.rpf.Controls.Add(Me.B_STOP_Remote)
        Me.rpf.Controls.Add(Me.B_BT_Remote)
        Me.rpf.Controls.Add(Me.B_Reset_Remote)
        Me.rpf.Controls.Add(Me.B_Save_Remote)
        Me.rpf.Controls.Add(Me.TextBox9)
        Me.rpf.Controls.Add(Me.Label1)
        Me.rpf.Controls.Add(Me.PictureBox2)
        Me.rpf.Controls.Add(Me.T_GSSHPWD_Remote)
        Me.rpf.Controls.Add(Me.Label6)
        Me.rpf.Controls.Add(Me.Label2)
        Me.rpf.Controls.Add(Me.Label3)
        Me.rpf.Controls.Add(Me.T_MC_Remote)
        Me.rpf.Controls.Add(Me.T_TN_Remote)
        Me.rpf.Controls.Add(Me.T_RSP_Remote)
        Me.rpf.Controls.Add(Me.T_GSSHS_Remote)
        Me.rpf.Controls.Add(Me.Label4)
        Me.rpf.Controls.Add(Me.T_MCP_Remote)
        Me.rpf.Controls.Add(Me.Label7)
        Me.rpf.Controls.Add(Me.Label5)
        Me.rpf.Controls.Add(Me.Label8)
        Me.rpf.Controls.Add(Me.T_GSSHSU_remote)
        Me.rpf.Controls.Add(Me.Button12)
        Me.rpf.Controls.Add(Me.PictureBox5)
        Me.rpf.Controls.Add(Me.Button11)
        Me.rpf.Controls.Add(Me.Button22)
        Me.rpf.Controls.Add(Me.Button10)
        Me.rpf.Name = "rpf"
        Me.ToolTip_Main.SetToolTip(Me.rpf, resources.GetString("rpf.ToolTip"))
        Me.rpf.UseVisualStyleBackColor = True
        '
        'B_Showpass_remote
        '
        resources.ApplyResources(Me.B_Showpass_remote, "B_Showpass_remote")
        Me.B_Showpass_remote.BackgroundImage = My.Resources.Resources.showpwd
        Me.B_Showpass_remote.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.B_Showpass_remote.Name = "B_Showpass_remote"
        Me.ToolTip_Main.SetToolTip(Me.B_Showpass_remote, resources.GetString("B_Showpass_remote.ToolTip"))
        Me.B_Showpass_remote.UseVisualStyleBackColor = True
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        Me.ToolTip_Main.SetToolTip(Me.Label13, resources.GetString("Label13.ToolTip"))
        '
        'Button6
        '
        resources.ApplyResources(Me.Button6, "Button6")
        Me.Button6.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.Button6.ForeColor = System.Drawing.Color.White
        Me.Button6.Name = "Button6"
        Me.Button6.TabStop = False
        Me.ToolTip_Main.SetToolTip(Me.Button6, resources.GetString("Button6.ToolTip"))
        Me.Button6.UseVisualStyleBackColor = False
        '
        'PictureBox3
        '
        resources.ApplyResources(Me.PictureBox3, "PictureBox3")
        Me.PictureBox3.BackgroundImage = My.Resources.Resources.gateway
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.TabStop = False
        Me.ToolTip_Main.SetToolTip(Me.PictureBox3, resources.GetString("PictureBox3.ToolTip"))
        '
        'B_STOP_Remote
        '
        resources.ApplyResources(Me.B_STOP_Remote, "B_STOP_Remote")
        Me.B_STOP_Remote.BackColor = System.Drawing.Color.CornflowerBlue
        Me.B_STOP_Remote.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.B_STOP_Remote.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ButtonShadow
        Me.B_STOP_Remote.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.B_STOP_Remote.ForeColor = System.Drawing.Color.White
        Me.B_STOP_Remote.Name = "B_STOP_Remote"
        Me.ToolTip_Main.SetToolTip(Me.B_STOP_Remote, resources.GetString("B_STOP_Remote.ToolTip"))
        Me.B_STOP_Remote.UseVisualStyleBackColor = False
        '
        'B_BT_Remote
        '
        resources.ApplyResources(Me.B_BT_Remote, "B_BT_Remote")
        Me.B_BT_Remote.BackColor = System.Drawing.Color.CornflowerBlue
        Me.B_BT_Remote.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.B_BT_Remote.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ButtonShadow
        Me.B_BT_Remote.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.B_BT_Remote.ForeColor = System.Drawing.Color.White
        Me.B_BT_Remote.Name = "B_BT_Remote"
        Me.ToolTip_Main.SetToolTip(Me.B_BT_Remote, resources.GetString("B_BT_Remote.ToolTip"))
        Me.B_BT_Remote.UseVisualStyleBackColor = False
        '
        'B_Reset_Remote
        '
        resources.ApplyResources(Me.B_Reset_Remote, "B_Reset_Remote")
        Me.B_Reset_Remote.BackColor = System.Drawing.Color.CornflowerBlue
        Me.B_Reset_Remote.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.B_Reset_Remote.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ButtonShadow
        Me.B_Reset_Remote.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.B_Reset_Remote.ForeColor = System.Drawing.Color.White
        Me.B_Reset_Remote.Name = "B_Reset_Remote"
        Me.ToolTip_Main.SetToolTip(Me.B_Reset_Remote, resources.GetString("B_Reset_Remote.ToolTip"))
        Me.B_Reset_Remote.UseVisualStyleBackColor = False
        '
        'B_Save_Remote
        '
        resources.ApplyResources(Me.B_Save_Remote, "B_Save_Remote")
        Me.B_Save_Remote.BackColor = System.Drawing.Color.CornflowerBlue
        Me.B_Save_Remote.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.B_Save_Remote.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ButtonShadow
        Me.B_Save_Remote.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.B_Save_Remote.ForeColor = System.Drawing.Color.White
        Me.B_Save_Remote.Name = "B_Save_Remote"
        Me.ToolTip_Main.SetToolTip(Me.B_Save_Remote, resources.GetString("B_Save_Remote.ToolTip"))
        Me.B_Save_Remote.UseVisualStyleBackColor = False
        '
        'TextBox9
        '
        resources.ApplyResources(Me.TextBox9, "TextBox9")
        Me.TextBox9.BackColor = System.Drawing.Color.LimeGreen
        Me.TextBox9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.ReadOnly = True
        Me.ToolTip_Main.SetToolTip(Me.TextBox9, resources.GetString("TextBox9.ToolTip"))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.ToolTip_Main.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'PictureBox2
        '
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        Me.ToolTip_Main.SetToolTip(Me.PictureBox2, resources.GetString("PictureBox2.ToolTip"))
        '
        'T_GSSHPWD_Remote
        '
        resources.ApplyResources(Me.T_GSSHPWD_Remote, "T_GSSHPWD_Remote")
        Me.T_GSSHPWD_Remote.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.T_GSSHPWD_Remote.Name = "T_GSSHPWD_Remote"
        Me.ToolTip_Main.SetToolTip(Me.T_GSSHPWD_Remote, resources.GetString("T_GSSHPWD_Remote.ToolTip"))
        Me.T_GSSHPWD_Remote.UseSystemPasswordChar = True
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        Me.ToolTip_Main.SetToolTip(Me.Label6, resources.GetString("Label6.ToolTip"))
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        Me.ToolTip_Main.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        Me.ToolTip_Main.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'T_MC_Remote
        '
        resources.ApplyResources(Me.T_MC_Remote, "T_MC_Remote")
        Me.T_MC_Remote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T_MC_Remote.Name = "T_MC_Remote"
        Me.ToolTip_Main.SetToolTip(Me.T_MC_Remote, resources.GetString("T_MC_Remote.ToolTip"))
        '
        'T_TN_Remote
        '
        resources.ApplyResources(Me.T_TN_Remote, "T_TN_Remote")
        Me.T_TN_Remote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T_TN_Remote.Name = "T_TN_Remote"
        Me.ToolTip_Main.SetToolTip(Me.T_TN_Remote, resources.GetString("T_TN_Remote.ToolTip"))
        '
        'T_RSP_Remote
        '
        resources.ApplyResources(Me.T_RSP_Remote, "T_RSP_Remote")
        Me.T_RSP_Remote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T_RSP_Remote.Name = "T_RSP_Remote"
        Me.ToolTip_Main.SetToolTip(Me.T_RSP_Remote, resources.GetString("T_RSP_Remote.ToolTip"))
        '
        'T_GSSHS_Remote
        '
        resources.ApplyResources(Me.T_GSSHS_Remote, "T_GSSHS_Remote")
        Me.T_GSSHS_Remote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T_GSSHS_Remote.Name = "T_GSSHS_Remote"
        Me.ToolTip_Main.SetToolTip(Me.T_GSSHS_Remote, resources.GetString("T_GSSHS_Remote.ToolTip"))
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        Me.ToolTip_Main.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'T_MCP_Remote
        '
        resources.ApplyResources(Me.T_MCP_Remote, "T_MCP_Remote")
        Me.T_MCP_Remote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T_MCP_Remote.Name = "T_MCP_Remote"
        Me.ToolTip_Main.SetToolTip(Me.T_MCP_Remote, resources.GetString("T_MCP_Remote.ToolTip"))
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        Me.ToolTip_Main.SetToolTip(Me.Label7, resources.GetString("Label7.ToolTip"))
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        Me.ToolTip_Main.SetToolTip(Me.Label5, resources.GetString("Label5.ToolTip"))
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        Me.ToolTip_Main.SetToolTip(Me.Label8, resources.GetString("Label8.ToolTip"))
        '
        'T_GSSHSU_remote
        '
        resources.ApplyResources(Me.T_GSSHSU_remote, "T_GSSHSU_remote")
        Me.T_GSSHSU_remote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T_GSSHSU_remote.Name = "T_GSSHSU_remote"
        Me.ToolTip_Main.SetToolTip(Me.T_GSSHSU_remote, resources.GetString("T_GSSHSU_remote.ToolTip"))
        '
        'Button12
        '
        resources.ApplyResources(Me.Button12, "Button12")
        Me.Button12.BackColor = System.Drawing.Color.Transparent
        Me.Button12.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.Button12.Name = "Button12"
        Me.ToolTip_Main.SetToolTip(Me.Button12, resources.GetString("Button12.ToolTip"))
        Me.Button12.UseVisualStyleBackColor = False
        '
        'PictureBox5
        '
        resources.ApplyResources(Me.PictureBox5, "PictureBox5")
        Me.PictureBox5.BackgroundImage = My.Resources.Resources.local
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.TabStop = False
        Me.ToolTip_Main.SetToolTip(Me.PictureBox5, resources.GetString("PictureBox5.ToolTip"))
        '
        'Button11
        '
        resources.ApplyResources(Me.Button11, "Button11")
        Me.Button11.BackColor = System.Drawing.Color.Transparent
        Me.Button11.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.Button11.Name = "Button11"
        Me.ToolTip_Main.SetToolTip(Me.Button11, resources.GetString("Button11.ToolTip"))
        Me.Button11.UseVisualStyleBackColor = False
        '
        'Button22
        '
        resources.ApplyResources(Me.Button22, "Button22")
        Me.Button22.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.Button22.Name = "Button22"
        Me.Button22.TabStop = False
        Me.ToolTip_Main.SetToolTip(Me.Button22, resources.GetString("Button22.ToolTip"))
        Me.Button22.UseVisualStyleBackColor = True
        '
        'Button10
        '
        resources.ApplyResources(Me.Button10, "Button10")
        Me.Button10.BackColor = System.Drawing.Color.Transparent
        Me.Button10.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.Button10.Name = "Button10"
        Me.ToolTip_Main.SetToolTip(Me.Button10, resources.GetString("Button10.ToolTip"))
        Me.Button10.UseVisualStyleBackColor = False
        '
        'dpf
        '
        resources.ApplyResources(Me.dpf, "dpf")
        Me.dpf.Controls.Add(Me.B_Showpwd_Dyn)
        Me.dpf.Controls.Add(Me.Button19)
        Me.dpf.Controls.Add(Me.Label16)
        Me.dpf.Controls.Add(Me.PictureBox6)
        Me.dpf.Controls.Add(Me.Label9)
        Me.dpf.Controls.Add(Me.T_PWD_Dyn)
        Me.dpf.Controls.Add(Me.Label10)
        Me.dpf.Controls.Add(Me.T_TN_Dyn)
        Me.dpf.Controls.Add(Me.Label11)
        Me.dpf.Controls.Add(Me.B_Stop_Dyn)
        Me.dpf.Controls.Add(Me.B_BT_Dyn)
        Me.dpf.Controls.Add(Me.Label12)
        Me.dpf.Controls.Add(Me.PictureBox7)
        Me.dpf.Controls.Add(Me.T_MCP_Dyn)
        Me.dpf.Controls.Add(Me.T_SSHS_Dyn)
        Me.dpf.Controls.Add(Me.B_Reset_Dyn)
        Me.dpf.Controls.Add(Me.Label14)
        Me.dpf.Controls.Add(Me.B_Save_Dyn)
        Me.dpf.Controls.Add(Me.Label15)
        Me.dpf.Controls.Add(Me.T_User_Dyn)
        Me.dpf.Controls.Add(Me.TextBox10)
        Me.dpf.Controls.Add(Me.Button16)
        Me.dpf.Controls.Add(Me.PictureBox8)
        Me.dpf.Controls.Add(Me.Button17)
        Me.dpf.Controls.Add(Me.PictureBox9)
        Me.dpf.Controls.Add(Me.Button18)
        Me.dpf.Controls.Add(Me.Button20)
        Me.dpf.Controls.Add(Me.Button15)
        Me.dpf.Name = "dpf"
        Me.ToolTip_Main.SetToolTip(Me.dpf, resources.GetString("dpf.ToolTip"))
        Me.dpf.UseVisualStyleBackColor = True
        '
        'B_Showpwd_Dyn
        '
        resources.ApplyResources(Me.B_Showpwd_Dyn, "B_Showpwd_Dyn")
        Me.B_Showpwd_Dyn.BackgroundImage = My.Resources.Resources.showpwd
        Me.B_Showpwd_Dyn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.B_Showpwd_Dyn.Name = "B_Showpwd_Dyn"
        Me.ToolTip_Main.SetToolTip(Me.B_Showpwd_Dyn, resources.GetString("B_Showpwd_Dyn.ToolTip"))
        Me.B_Showpwd_Dyn.UseVisualStyleBackColor = True
        '
        'Button19
        '
        resources.ApplyResources(Me.Button19, "Button19")
        Me.Button19.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.Button19.ForeColor = System.Drawing.Color.White
        Me.Button19.Name = "Button19"
        Me.Button19.TabStop = False
        Me.ToolTip_Main.SetToolTip(Me.Button19, resources.GetString("Button19.ToolTip"))
        Me.Button19.UseVisualStyleBackColor = False
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        Me.ToolTip_Main.SetToolTip(Me.Label16, resources.GetString("Label16.ToolTip"))
        '
        'PictureBox6
        '
        resources.ApplyResources(Me.PictureBox6, "PictureBox6")
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.TabStop = False
        Me.ToolTip_Main.SetToolTip(Me.PictureBox6, resources.GetString("PictureBox6.ToolTip"))
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        Me.ToolTip_Main.SetToolTip(Me.Label9, resources.GetString("Label9.ToolTip"))
        '
        'T_PWD_Dyn
        '
        resources.ApplyResources(Me.T_PWD_Dyn, "T_PWD_Dyn")
        Me.T_PWD_Dyn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.T_PWD_Dyn.Name = "T_PWD_Dyn"
        Me.ToolTip_Main.SetToolTip(Me.T_PWD_Dyn, resources.GetString("T_PWD_Dyn.ToolTip"))
        Me.T_PWD_Dyn.UseSystemPasswordChar = True
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        Me.ToolTip_Main.SetToolTip(Me.Label10, resources.GetString("Label10.ToolTip"))
        '
        'T_TN_Dyn
        '
        resources.ApplyResources(Me.T_TN_Dyn, "T_TN_Dyn")
        Me.T_TN_Dyn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T_TN_Dyn.Name = "T_TN_Dyn"
        Me.ToolTip_Main.SetToolTip(Me.T_TN_Dyn, resources.GetString("T_TN_Dyn.ToolTip"))
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        Me.ToolTip_Main.SetToolTip(Me.Label11, resources.GetString("Label11.ToolTip"))
        '
        'B_Stop_Dyn
        '
        resources.ApplyResources(Me.B_Stop_Dyn, "B_Stop_Dyn")
        Me.B_Stop_Dyn.BackColor = System.Drawing.Color.CornflowerBlue
        Me.B_Stop_Dyn.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.B_Stop_Dyn.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ButtonShadow
        Me.B_Stop_Dyn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.B_Stop_Dyn.ForeColor = System.Drawing.Color.White
        Me.B_Stop_Dyn.Name = "B_Stop_Dyn"
        Me.ToolTip_Main.SetToolTip(Me.B_Stop_Dyn, resources.GetString("B_Stop_Dyn.ToolTip"))
        Me.B_Stop_Dyn.UseVisualStyleBackColor = False
        '
        'B_BT_Dyn
        '
        resources.ApplyResources(Me.B_BT_Dyn, "B_BT_Dyn")
        Me.B_BT_Dyn.BackColor = System.Drawing.Color.CornflowerBlue
        Me.B_BT_Dyn.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.B_BT_Dyn.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ButtonShadow
        Me.B_BT_Dyn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.B_BT_Dyn.ForeColor = System.Drawing.Color.White
        Me.B_BT_Dyn.Name = "B_BT_Dyn"
        Me.ToolTip_Main.SetToolTip(Me.B_BT_Dyn, resources.GetString("B_BT_Dyn.ToolTip"))
        Me.B_BT_Dyn.UseVisualStyleBackColor = False
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        Me.ToolTip_Main.SetToolTip(Me.Label12, resources.GetString("Label12.ToolTip"))
        '
        'PictureBox7
        '
        resources.ApplyResources(Me.PictureBox7, "PictureBox7")
        Me.PictureBox7.BackgroundImage = My.Resources.Resources.gateway
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.TabStop = False
        Me.ToolTip_Main.SetToolTip(Me.PictureBox7, resources.GetString("PictureBox7.ToolTip"))
        '
        'T_MCP_Dyn
        '
        resources.ApplyResources(Me.T_MCP_Dyn, "T_MCP_Dyn")
        Me.T_MCP_Dyn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T_MCP_Dyn.Name = "T_MCP_Dyn"
        Me.ToolTip_Main.SetToolTip(Me.T_MCP_Dyn, resources.GetString("T_MCP_Dyn.ToolTip"))
        '
        'T_SSHS_Dyn
        '
        resources.ApplyResources(Me.T_SSHS_Dyn, "T_SSHS_Dyn")
        Me.T_SSHS_Dyn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T_SSHS_Dyn.Name = "T_SSHS_Dyn"
        Me.ToolTip_Main.SetToolTip(Me.T_SSHS_Dyn, resources.GetString("T_SSHS_Dyn.ToolTip"))
        '
        'B_Reset_Dyn
        '
        resources.ApplyResources(Me.B_Reset_Dyn, "B_Reset_Dyn")
        Me.B_Reset_Dyn.BackColor = System.Drawing.Color.CornflowerBlue
        Me.B_Reset_Dyn.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.B_Reset_Dyn.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ButtonShadow
        Me.B_Reset_Dyn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.B_Reset_Dyn.ForeColor = System.Drawing.Color.White
        Me.B_Reset_Dyn.Name = "B_Reset_Dyn"
        Me.ToolTip_Main.SetToolTip(Me.B_Reset_Dyn, resources.GetString("B_Reset_Dyn.ToolTip"))
        Me.B_Reset_Dyn.UseVisualStyleBackColor = False
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        Me.ToolTip_Main.SetToolTip(Me.Label14, resources.GetString("Label14.ToolTip"))
        '
        'B_Save_Dyn
        '
        resources.ApplyResources(Me.B_Save_Dyn, "B_Save_Dyn")
        Me.B_Save_Dyn.BackColor = System.Drawing.Color.CornflowerBlue
        Me.B_Save_Dyn.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.B_Save_Dyn.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ButtonShadow
        Me.B_Save_Dyn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.B_Save_Dyn.ForeColor = System.Drawing.Color.White
        Me.B_Save_Dyn.Name = "B_Save_Dyn"
        Me.ToolTip_Main.SetToolTip(Me.B_Save_Dyn, resources.GetString("B_Save_Dyn.ToolTip"))
        Me.B_Save_Dyn.UseVisualStyleBackColor = False
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        Me.ToolTip_Main.SetToolTip(Me.Label15, resources.GetString("Label15.ToolTip"))
        '
        'T_User_Dyn
        '
        resources.ApplyResources(Me.T_User_Dyn, "T_User_Dyn")
        Me.T_User_Dyn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T_User_Dyn.Name = "T_User_Dyn"
        Me.ToolTip_Main.SetToolTip(Me.T_User_Dyn, resources.GetString("T_User_Dyn.ToolTip"))
        '
        'TextBox10
        '
        resources.ApplyResources(Me.TextBox10, "TextBox10")
        Me.TextBox10.BackColor = System.Drawing.Color.LimeGreen
        Me.TextBox10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.ReadOnly = True
        Me.ToolTip_Main.SetToolTip(Me.TextBox10, resources.GetString("TextBox10.ToolTip"))
        '
        'Button16
        '
        resources.ApplyResources(Me.Button16, "Button16")
        Me.Button16.BackColor = System.Drawing.Color.Transparent
        Me.Button16.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.Button16.Name = "Button16"
        Me.ToolTip_Main.SetToolTip(Me.Button16, resources.GetString("Button16.ToolTip"))
        Me.Button16.UseVisualStyleBackColor = False
        '
        'PictureBox8
        '
        resources.ApplyResources(Me.PictureBox8, "PictureBox8")
        Me.PictureBox8.BackgroundImage = My.Resources.Resources.remote
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.TabStop = False
        Me.ToolTip_Main.SetToolTip(Me.PictureBox8, resources.GetString("PictureBox8.ToolTip"))
        '
        'Button17
        '
        resources.ApplyResources(Me.Button17, "Button17")
        Me.Button17.BackColor = System.Drawing.Color.Transparent
        Me.Button17.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.Button17.FlatAppearance.BorderSize = 2
        Me.Button17.ForeColor = System.Drawing.Color.Black
        Me.Button17.Name = "Button17"
        Me.ToolTip_Main.SetToolTip(Me.Button17, resources.GetString("Button17.ToolTip"))
        Me.Button17.UseVisualStyleBackColor = False
        '
        'PictureBox9
        '
        resources.ApplyResources(Me.PictureBox9, "PictureBox9")
        Me.PictureBox9.BackgroundImage = My.Resources.Resources.local
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.TabStop = False
        Me.ToolTip_Main.SetToolTip(Me.PictureBox9, resources.GetString("PictureBox9.ToolTip"))
        '
        'Button18
        '
        resources.ApplyResources(Me.Button18, "Button18")
        Me.Button18.BackColor = System.Drawing.Color.Transparent
        Me.Button18.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.Button18.Name = "Button18"
        Me.ToolTip_Main.SetToolTip(Me.Button18, resources.GetString("Button18.ToolTip"))
        Me.Button18.UseVisualStyleBackColor = False
        '
        'Button20
        '
        resources.ApplyResources(Me.Button20, "Button20")
        Me.Button20.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.Button20.Name = "Button20"
        Me.Button20.TabStop = False
        Me.ToolTip_Main.SetToolTip(Me.Button20, resources.GetString("Button20.ToolTip"))
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Button15
        '
        resources.ApplyResources(Me.Button15, "Button15")
        Me.Button15.BackColor = System.Drawing.Color.Transparent
        Me.Button15.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.Button15.Name = "Button15"
        Me.ToolTip_Main.SetToolTip(Me.Button15, resources.GetString("Button15.ToolTip"))
        Me.Button15.UseVisualStyleBackColor = False
        '
        'DropDownButton_File
        '
        resources.ApplyResources(Me.DropDownButton_File, "DropDownButton_File")
        Me.DropDownButton_File.AutoToolTip = False
        Me.DropDownButton_File.BackColor = System.Drawing.Color.CornflowerBlue
        Me.DropDownButton_File.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.DropDownButton_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem_SaveAs, Me.MenuItem_ImportFile})
        Me.DropDownButton_File.ForeColor = System.Drawing.Color.White
        Me.DropDownButton_File.Name = "DropDownButton_File"
        Me.DropDownButton_File.ShowDropDownArrow = False
        '
        'MenuItem_SaveAs
        '
        resources.ApplyResources(Me.MenuItem_SaveAs, "MenuItem_SaveAs")
        Me.MenuItem_SaveAs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.MenuItem_SaveAs.Name = "MenuItem_SaveAs"
        '
        'MenuItem_ImportFile
        '
        resources.ApplyResources(Me.MenuItem_ImportFile, "MenuItem_ImportFile")
        Me.MenuItem_ImportFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.MenuItem_ImportFile.Name = "MenuItem_ImportFile"
        '
        'ToolBar_Main
        '
        resources.ApplyResources(Me.ToolBar_Main, "ToolBar_Main")
        Me.ToolBar_Main.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolBar_Main.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolBar_Main.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DropDownButton_File, Me.ToolStripButton_Lan, Me.DropDownButton_Help})
        Me.ToolBar_Main.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolBar_Main.Name = "ToolBar_Main"
        Me.ToolBar_Main.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolTip_Main.SetToolTip(Me.ToolBar_Main, resources.GetString("ToolBar_Main.ToolTip"))
        '
        'ToolStripButton_Lan
        '
        resources.ApplyResources(Me.ToolStripButton_Lan, "ToolStripButton_Lan")
        Me.ToolStripButton_Lan.AutoToolTip = False
        Me.ToolStripButton_Lan.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton_Lan.Name = "ToolStripButton_Lan"
        '
        'DropDownButton_Help
        '
        resources.ApplyResources(Me.DropDownButton_Help, "DropDownButton_Help")
        Me.DropDownButton_Help.AutoToolTip = False
        Me.DropDownButton_Help.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.DropDownButton_Help.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VersionToolStripMenuItem, Me.AuthorToolStripMenuItem})
        Me.DropDownButton_Help.Name = "DropDownButton_Help"
        Me.DropDownButton_Help.ShowDropDownArrow = False
        '
        'VersionToolStripMenuItem
        '
        resources.ApplyResources(Me.VersionToolStripMenuItem, "VersionToolStripMenuItem")
        Me.VersionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BetaToolStripMenuItem})
        Me.VersionToolStripMenuItem.Name = "VersionToolStripMenuItem"
        '
        'BetaToolStripMenuItem
        '
        resources.ApplyResources(Me.BetaToolStripMenuItem, "BetaToolStripMenuItem")
        Me.BetaToolStripMenuItem.Name = "BetaToolStripMenuItem"
        '
        'AuthorToolStripMenuItem
        '
        resources.ApplyResources(Me.AuthorToolStripMenuItem, "AuthorToolStripMenuItem")
        Me.AuthorToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BribeVanLinuszyut163comToolStripMenuItem})
        Me.AuthorToolStripMenuItem.Name = "AuthorToolStripMenuItem"
        '
        'BribeVanLinuszyut163comToolStripMenuItem
        '
        resources.ApplyResources(Me.BribeVanLinuszyut163comToolStripMenuItem, "BribeVanLinuszyut163comToolStripMenuItem")
        Me.BribeVanLinuszyut163comToolStripMenuItem.Name = "BribeVanLinuszyut163comToolStripMenuItem"
        '
        'ToolTip_Main
        '
        Me.ToolTip_Main.AutoPopDelay = 5000
        Me.ToolTip_Main.InitialDelay = 100
        Me.ToolTip_Main.IsBalloon = True
        Me.ToolTip_Main.ReshowDelay = 100
        Me.ToolTip_Main.ShowAlways = True
        '
        'FormMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.ToolBar_Main)
        Me.Controls.Add(Me.Tabs)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FormMain"
        Me.ToolTip_Main.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PRServer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PGSSHServer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PLPort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_Tunnel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Tabs.ResumeLayout(False)
        Me.lpf.ResumeLayout(False)
        Me.lpf.PerformLayout()
        Me.rpf.ResumeLayout(False)
        Me.rpf.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.dpf.ResumeLayout(False)
        Me.dpf.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolBar_Main.ResumeLayout(False)
        Me.ToolBar_Main.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
