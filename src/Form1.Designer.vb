<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.InstallIODriversToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.EVBConnectionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mainStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.toolStrLblWebLink = New System.Windows.Forms.ToolStripStatusLabel()
        Me.toolStrLblConnectionStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.pbCompanyLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.cbChipAddress = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblAdapterSn = New System.Windows.Forms.Label()
        Me.cbAdapterSerialNumbers = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rbCommSPI = New System.Windows.Forms.RadioButton()
        Me.rbCommI3C = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnUpdateAll = New System.Windows.Forms.Button()
        Me.tabMainForm = New System.Windows.Forms.TabControl()
        Me.tabPageControlView = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.cbStandby_B = New System.Windows.Forms.ComboBox()
        Me.cbStandby_A = New System.Windows.Forms.ComboBox()
        Me.lblStandby = New System.Windows.Forms.Label()
        Me.pbBlockDiagram = New System.Windows.Forms.PictureBox()
        Me.lblDsa0 = New System.Windows.Forms.Label()
        Me.lblDsa1 = New System.Windows.Forms.Label()
        Me.lblAmp1Bypass = New System.Windows.Forms.Label()
        Me.lblDsa2 = New System.Windows.Forms.Label()
        Me.lblDsa3 = New System.Windows.Forms.Label()
        Me.cbDSA0_A = New System.Windows.Forms.ComboBox()
        Me.cbDSA1_A = New System.Windows.Forms.ComboBox()
        Me.cbAmpByp1_A = New System.Windows.Forms.ComboBox()
        Me.cbDSA2_A = New System.Windows.Forms.ComboBox()
        Me.cbDSA3_A = New System.Windows.Forms.ComboBox()
        Me.cbDSA3_B = New System.Windows.Forms.ComboBox()
        Me.cbDSA2_B = New System.Windows.Forms.ComboBox()
        Me.cbAmpByp1_B = New System.Windows.Forms.ComboBox()
        Me.cbDSA1_B = New System.Windows.Forms.ComboBox()
        Me.cbDSA0_B = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tabPageRegisterView = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.cbRegDig_DSA2_B = New System.Windows.Forms.ComboBox()
        Me.cbRegVal_DSA2_B = New System.Windows.Forms.ComboBox()
        Me.lblRegName_DSA2_B = New System.Windows.Forms.Label()
        Me.cbRegDig_AMP1_A = New System.Windows.Forms.ComboBox()
        Me.cbRegDig_DSA1_A = New System.Windows.Forms.ComboBox()
        Me.cbRegVal_Standby_B = New System.Windows.Forms.ComboBox()
        Me.cbRegVal_Standby_A = New System.Windows.Forms.ComboBox()
        Me.lblRegName_Standby_A = New System.Windows.Forms.Label()
        Me.cbRegVal_DSA3_B = New System.Windows.Forms.ComboBox()
        Me.cbRegVal_AMP1_B = New System.Windows.Forms.ComboBox()
        Me.cbRegVal_DSA1_B = New System.Windows.Forms.ComboBox()
        Me.cbRegVal_DSA0_B = New System.Windows.Forms.ComboBox()
        Me.cbRegVal_DSA3_A = New System.Windows.Forms.ComboBox()
        Me.cbRegVal_DSA2_A = New System.Windows.Forms.ComboBox()
        Me.cbRegVal_AMP1_A = New System.Windows.Forms.ComboBox()
        Me.cbRegVal_DSA1_A = New System.Windows.Forms.ComboBox()
        Me.lblRegName_Standby_B = New System.Windows.Forms.Label()
        Me.lblRegName_DSA3_B = New System.Windows.Forms.Label()
        Me.lblRegName_AMP1_B = New System.Windows.Forms.Label()
        Me.lblRegName_DSA1_B = New System.Windows.Forms.Label()
        Me.lblRegName_DSA0_B = New System.Windows.Forms.Label()
        Me.lblRegName_DSA3_A = New System.Windows.Forms.Label()
        Me.lblRegName_DSA2_A = New System.Windows.Forms.Label()
        Me.lblRegName_AMP1_A = New System.Windows.Forms.Label()
        Me.lblRegName_DSA1_A = New System.Windows.Forms.Label()
        Me.cbRegVal_DSA0_A = New System.Windows.Forms.ComboBox()
        Me.lblRegName_DSA0_A = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cbRegDig_DSA0_A = New System.Windows.Forms.ComboBox()
        Me.cbRegDig_DSA2_A = New System.Windows.Forms.ComboBox()
        Me.cbRegDig_DSA3_A = New System.Windows.Forms.ComboBox()
        Me.cbRegDig_Standby_A = New System.Windows.Forms.ComboBox()
        Me.cbRegDig_DSA0_B = New System.Windows.Forms.ComboBox()
        Me.cbRegDig_DSA1_B = New System.Windows.Forms.ComboBox()
        Me.cbRegDig_AMP1_B = New System.Windows.Forms.ComboBox()
        Me.cbRegDig_DSA3_B = New System.Windows.Forms.ComboBox()
        Me.cbRegDig_Standby_B = New System.Windows.Forms.ComboBox()
        Me.btnSetDefaults = New System.Windows.Forms.Button()
        Me.tmrDutConnection = New System.Windows.Forms.Timer(Me.components)
        Me.tmrAutoClose = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.mainStatusStrip.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.pbCompanyLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.tabMainForm.SuspendLayout()
        Me.tabPageControlView.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.pbBlockDiagram, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPageRegisterView.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(884, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(93, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem, Me.ToolStripSeparator1, Me.InstallIODriversToolStripMenuItem, Me.ToolStripSeparator2, Me.EVBConnectionsToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.AboutToolStripMenuItem.Text = "&About"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(161, 6)
        '
        'InstallIODriversToolStripMenuItem
        '
        Me.InstallIODriversToolStripMenuItem.Name = "InstallIODriversToolStripMenuItem"
        Me.InstallIODriversToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.InstallIODriversToolStripMenuItem.Text = "&Install IO Drivers"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(161, 6)
        '
        'EVBConnectionsToolStripMenuItem
        '
        Me.EVBConnectionsToolStripMenuItem.Name = "EVBConnectionsToolStripMenuItem"
        Me.EVBConnectionsToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.EVBConnectionsToolStripMenuItem.Text = "EVB &Connections"
        '
        'mainStatusStrip
        '
        Me.mainStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStrLblWebLink, Me.toolStrLblConnectionStatus})
        Me.mainStatusStrip.Location = New System.Drawing.Point(0, 499)
        Me.mainStatusStrip.Name = "mainStatusStrip"
        Me.mainStatusStrip.Size = New System.Drawing.Size(884, 22)
        Me.mainStatusStrip.TabIndex = 1
        Me.mainStatusStrip.Text = "StatusStrip1"
        '
        'toolStrLblWebLink
        '
        Me.toolStrLblWebLink.IsLink = True
        Me.toolStrLblWebLink.Name = "toolStrLblWebLink"
        Me.toolStrLblWebLink.Size = New System.Drawing.Size(113, 17)
        Me.toolStrLblWebLink.Text = "http://www.exampledevices.example"
        '
        'toolStrLblConnectionStatus
        '
        Me.toolStrLblConnectionStatus.Name = "toolStrLblConnectionStatus"
        Me.toolStrLblConnectionStatus.Size = New System.Drawing.Size(756, 17)
        Me.toolStrLblConnectionStatus.Spring = True
        Me.toolStrLblConnectionStatus.Text = "Application starting up... please wait..."
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.pbCompanyLogo, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox2, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 24)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 35.71429!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 64.28571!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(220, 475)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'pbCompanyLogo
        '
        Me.pbCompanyLogo.BackColor = System.Drawing.Color.White
        Me.pbCompanyLogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbCompanyLogo.Image = My.Resources.Resources.elmerex_logomark_l_clearspace
        Me.pbCompanyLogo.Location = New System.Drawing.Point(3, 3)
        Me.pbCompanyLogo.Name = "pbCompanyLogo"
        Me.pbCompanyLogo.Size = New System.Drawing.Size(214, 110)
        Me.pbCompanyLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbCompanyLogo.TabIndex = 0
        Me.pbCompanyLogo.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(3, 119)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(214, 144)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Communication Configuration"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.cbChipAddress, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label8, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.lblAdapterSn, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cbAdapterSerialNumbers, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.rbCommSPI, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.rbCommI3C, 1, 3)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 6
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(208, 125)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'cbChipAddress
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.cbChipAddress, 2)
        Me.cbChipAddress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbChipAddress.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbChipAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbChipAddress.FormattingEnabled = True
        Me.cbChipAddress.Items.AddRange(New Object() {"None"})
        Me.cbChipAddress.Location = New System.Drawing.Point(3, 100)
        Me.cbChipAddress.Name = "cbChipAddress"
        Me.cbChipAddress.Size = New System.Drawing.Size(202, 24)
        Me.cbChipAddress.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label8.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label8, 2)
        Me.Label8.Location = New System.Drawing.Point(69, 83)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(69, 13)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Chip Address"
        '
        'lblAdapterSn
        '
        Me.lblAdapterSn.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblAdapterSn.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblAdapterSn, 2)
        Me.lblAdapterSn.Location = New System.Drawing.Point(32, 1)
        Me.lblAdapterSn.Name = "lblAdapterSn"
        Me.lblAdapterSn.Size = New System.Drawing.Size(143, 13)
        Me.lblAdapterSn.TabIndex = 0
        Me.lblAdapterSn.Text = "USB Interface Serial Number"
        '
        'cbAdapterSerialNumbers
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.cbAdapterSerialNumbers, 2)
        Me.cbAdapterSerialNumbers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbAdapterSerialNumbers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAdapterSerialNumbers.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAdapterSerialNumbers.FormattingEnabled = True
        Me.cbAdapterSerialNumbers.Items.AddRange(New Object() {"None"})
        Me.cbAdapterSerialNumbers.Location = New System.Drawing.Point(3, 18)
        Me.cbAdapterSerialNumbers.Name = "cbAdapterSerialNumbers"
        Me.cbAdapterSerialNumbers.Size = New System.Drawing.Size(202, 24)
        Me.cbAdapterSerialNumbers.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label1, 2)
        Me.Label1.Location = New System.Drawing.Point(43, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Communication Protocol"
        '
        'rbCommSPI
        '
        Me.rbCommSPI.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rbCommSPI.AutoSize = True
        Me.rbCommSPI.Checked = True
        Me.rbCommSPI.Location = New System.Drawing.Point(31, 63)
        Me.rbCommSPI.Name = "rbCommSPI"
        Me.rbCommSPI.Size = New System.Drawing.Size(42, 16)
        Me.rbCommSPI.TabIndex = 3
        Me.rbCommSPI.TabStop = True
        Me.rbCommSPI.Text = "SPI"
        Me.rbCommSPI.UseVisualStyleBackColor = True
        '
        'rbCommI3C
        '
        Me.rbCommI3C.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rbCommI3C.AutoSize = True
        Me.rbCommI3C.Enabled = False
        Me.rbCommI3C.Location = New System.Drawing.Point(135, 63)
        Me.rbCommI3C.Name = "rbCommI3C"
        Me.rbCommI3C.Size = New System.Drawing.Size(41, 16)
        Me.rbCommI3C.TabIndex = 4
        Me.rbCommI3C.Text = "I3C"
        Me.rbCommI3C.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RichTextBox1)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(3, 269)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(214, 203)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Device Description"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox1.Location = New System.Drawing.Point(3, 16)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(208, 184)
        Me.RichTextBox1.TabIndex = 3
        Me.RichTextBox1.Text = resources.GetString("RichTextBox1.Text")
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.btnUpdateAll, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.tabMainForm, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnSetDefaults, 1, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(220, 24)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(664, 475)
        Me.TableLayoutPanel3.TabIndex = 4
        '
        'btnUpdateAll
        '
        Me.btnUpdateAll.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnUpdateAll.Location = New System.Drawing.Point(576, 448)
        Me.btnUpdateAll.Name = "btnUpdateAll"
        Me.btnUpdateAll.Size = New System.Drawing.Size(75, 23)
        Me.btnUpdateAll.TabIndex = 5
        Me.btnUpdateAll.Text = "Update All"
        Me.btnUpdateAll.UseVisualStyleBackColor = True
        '
        'tabMainForm
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.tabMainForm, 3)
        Me.tabMainForm.Controls.Add(Me.tabPageControlView)
        Me.tabMainForm.Controls.Add(Me.tabPageRegisterView)
        Me.tabMainForm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMainForm.Location = New System.Drawing.Point(3, 3)
        Me.tabMainForm.Name = "tabMainForm"
        Me.tabMainForm.SelectedIndex = 0
        Me.tabMainForm.Size = New System.Drawing.Size(658, 439)
        Me.tabMainForm.TabIndex = 4
        '
        'tabPageControlView
        '
        Me.tabPageControlView.Controls.Add(Me.TableLayoutPanel4)
        Me.tabPageControlView.Location = New System.Drawing.Point(4, 22)
        Me.tabPageControlView.Name = "tabPageControlView"
        Me.tabPageControlView.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageControlView.Size = New System.Drawing.Size(650, 413)
        Me.tabPageControlView.TabIndex = 0
        Me.tabPageControlView.Text = "Control View"
        Me.tabPageControlView.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 7
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.70588!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.70588!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.58824!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.70588!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.70588!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.58824!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.cbStandby_B, 6, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.cbStandby_A, 6, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.lblStandby, 6, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.pbBlockDiagram, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lblDsa0, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lblDsa1, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lblAmp1Bypass, 3, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lblDsa2, 4, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lblDsa3, 5, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.cbDSA0_A, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.cbDSA1_A, 2, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.cbAmpByp1_A, 3, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.cbDSA2_A, 4, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.cbDSA3_A, 5, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.cbDSA3_B, 5, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.cbDSA2_B, 4, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.cbAmpByp1_B, 3, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.cbDSA1_B, 2, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.cbDSA0_B, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label3, 0, 3)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 4
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(644, 407)
        Me.TableLayoutPanel4.TabIndex = 4
        '
        'cbStandby_B
        '
        Me.cbStandby_B.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbStandby_B.FormattingEnabled = True
        Me.cbStandby_B.Items.AddRange(New Object() {"0dB", "1dB", "2dB", "3dB", "4dB", "5dB", "6dB", "7dB", "8dB", "9dB", "10dB", "11dB", "12dB", "13dB", "14dB", "15dB", "16dB", "17dB", "18dB", "19dB", "20dB", "21dB", "22dB", "23dB", "24dB", "25dB", "26dB", "27dB", "28dB", "29dB"})
        Me.cbStandby_B.Location = New System.Drawing.Point(537, 379)
        Me.cbStandby_B.Name = "cbStandby_B"
        Me.cbStandby_B.Size = New System.Drawing.Size(85, 21)
        Me.cbStandby_B.TabIndex = 22
        '
        'cbStandby_A
        '
        Me.cbStandby_A.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbStandby_A.FormattingEnabled = True
        Me.cbStandby_A.Items.AddRange(New Object() {"0dB", "6dB", "12dB", "18dB"})
        Me.cbStandby_A.Location = New System.Drawing.Point(537, 344)
        Me.cbStandby_A.Name = "cbStandby_A"
        Me.cbStandby_A.Size = New System.Drawing.Size(85, 21)
        Me.cbStandby_A.TabIndex = 21
        '
        'lblStandby
        '
        Me.lblStandby.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblStandby.AutoSize = True
        Me.lblStandby.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStandby.Location = New System.Drawing.Point(553, 320)
        Me.lblStandby.Name = "lblStandby"
        Me.lblStandby.Size = New System.Drawing.Size(53, 13)
        Me.lblStandby.TabIndex = 20
        Me.lblStandby.Text = "Standby"
        '
        'pbBlockDiagram
        '
        Me.TableLayoutPanel4.SetColumnSpan(Me.pbBlockDiagram, 7)
        Me.pbBlockDiagram.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbBlockDiagram.Image = My.Resources.Resources.F0443_Rev11
        Me.pbBlockDiagram.Location = New System.Drawing.Point(3, 3)
        Me.pbBlockDiagram.Name = "pbBlockDiagram"
        Me.pbBlockDiagram.Size = New System.Drawing.Size(638, 311)
        Me.pbBlockDiagram.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbBlockDiagram.TabIndex = 7
        Me.pbBlockDiagram.TabStop = False
        '
        'lblDsa0
        '
        Me.lblDsa0.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblDsa0.AutoSize = True
        Me.lblDsa0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDsa0.Location = New System.Drawing.Point(62, 320)
        Me.lblDsa0.Name = "lblDsa0"
        Me.lblDsa0.Size = New System.Drawing.Size(43, 13)
        Me.lblDsa0.TabIndex = 1
        Me.lblDsa0.Text = "DSA 0"
        '
        'lblDsa1
        '
        Me.lblDsa1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblDsa1.AutoSize = True
        Me.lblDsa1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDsa1.Location = New System.Drawing.Point(150, 320)
        Me.lblDsa1.Name = "lblDsa1"
        Me.lblDsa1.Size = New System.Drawing.Size(43, 13)
        Me.lblDsa1.TabIndex = 2
        Me.lblDsa1.Text = "DSA 1"
        '
        'lblAmp1Bypass
        '
        Me.lblAmp1Bypass.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblAmp1Bypass.AutoSize = True
        Me.lblAmp1Bypass.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmp1Bypass.Location = New System.Drawing.Point(246, 320)
        Me.lblAmp1Bypass.Name = "lblAmp1Bypass"
        Me.lblAmp1Bypass.Size = New System.Drawing.Size(63, 13)
        Me.lblAmp1Bypass.TabIndex = 3
        Me.lblAmp1Bypass.Text = "Amp1 Byp"
        '
        'lblDsa2
        '
        Me.lblDsa2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblDsa2.AutoSize = True
        Me.lblDsa2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDsa2.Location = New System.Drawing.Point(362, 320)
        Me.lblDsa2.Name = "lblDsa2"
        Me.lblDsa2.Size = New System.Drawing.Size(43, 13)
        Me.lblDsa2.TabIndex = 4
        Me.lblDsa2.Text = "DSA 2"
        '
        'lblDsa3
        '
        Me.lblDsa3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblDsa3.AutoSize = True
        Me.lblDsa3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDsa3.Location = New System.Drawing.Point(450, 320)
        Me.lblDsa3.Name = "lblDsa3"
        Me.lblDsa3.Size = New System.Drawing.Size(43, 13)
        Me.lblDsa3.TabIndex = 5
        Me.lblDsa3.Text = "DSA 3"
        '
        'cbDSA0_A
        '
        Me.cbDSA0_A.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbDSA0_A.FormattingEnabled = True
        Me.cbDSA0_A.Items.AddRange(New Object() {"0dB", "6dB"})
        Me.cbDSA0_A.Location = New System.Drawing.Point(50, 344)
        Me.cbDSA0_A.Name = "cbDSA0_A"
        Me.cbDSA0_A.Size = New System.Drawing.Size(67, 21)
        Me.cbDSA0_A.TabIndex = 8
        '
        'cbDSA1_A
        '
        Me.cbDSA1_A.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbDSA1_A.FormattingEnabled = True
        Me.cbDSA1_A.Items.AddRange(New Object() {"0dB", "6dB"})
        Me.cbDSA1_A.Location = New System.Drawing.Point(138, 344)
        Me.cbDSA1_A.Name = "cbDSA1_A"
        Me.cbDSA1_A.Size = New System.Drawing.Size(67, 21)
        Me.cbDSA1_A.TabIndex = 9
        '
        'cbAmpByp1_A
        '
        Me.cbAmpByp1_A.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbAmpByp1_A.FormattingEnabled = True
        Me.cbAmpByp1_A.Items.AddRange(New Object() {"Normal", "Bypass"})
        Me.cbAmpByp1_A.Location = New System.Drawing.Point(235, 344)
        Me.cbAmpByp1_A.Name = "cbAmpByp1_A"
        Me.cbAmpByp1_A.Size = New System.Drawing.Size(85, 21)
        Me.cbAmpByp1_A.TabIndex = 10
        '
        'cbDSA2_A
        '
        Me.cbDSA2_A.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbDSA2_A.FormattingEnabled = True
        Me.cbDSA2_A.Items.AddRange(New Object() {"0dB", "1dB", "2dB", "3dB", "4dB", "5dB", "6dB", "7dB", "8dB", "9dB", "10dB", "11dB", "12dB", "13dB", "14dB", "15dB", "16dB", "17dB", "18dB", "19dB", "20dB", "21dB", "22dB", "23dB", "24dB", "25dB", "26dB", "27dB", "28dB", "29dB"})
        Me.cbDSA2_A.Location = New System.Drawing.Point(350, 344)
        Me.cbDSA2_A.Name = "cbDSA2_A"
        Me.cbDSA2_A.Size = New System.Drawing.Size(67, 21)
        Me.cbDSA2_A.TabIndex = 11
        '
        'cbDSA3_A
        '
        Me.cbDSA3_A.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbDSA3_A.FormattingEnabled = True
        Me.cbDSA3_A.Items.AddRange(New Object() {"0dB", "6dB", "12dB", "18dB"})
        Me.cbDSA3_A.Location = New System.Drawing.Point(438, 344)
        Me.cbDSA3_A.Name = "cbDSA3_A"
        Me.cbDSA3_A.Size = New System.Drawing.Size(67, 21)
        Me.cbDSA3_A.TabIndex = 12
        '
        'cbDSA3_B
        '
        Me.cbDSA3_B.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbDSA3_B.FormattingEnabled = True
        Me.cbDSA3_B.Items.AddRange(New Object() {"0dB", "6dB", "12dB", "18dB"})
        Me.cbDSA3_B.Location = New System.Drawing.Point(438, 379)
        Me.cbDSA3_B.Name = "cbDSA3_B"
        Me.cbDSA3_B.Size = New System.Drawing.Size(67, 21)
        Me.cbDSA3_B.TabIndex = 16
        '
        'cbDSA2_B
        '
        Me.cbDSA2_B.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbDSA2_B.FormattingEnabled = True
        Me.cbDSA2_B.Items.AddRange(New Object() {"0dB", "1dB", "2dB", "3dB", "4dB", "5dB", "6dB", "7dB", "8dB", "9dB", "10dB", "11dB", "12dB", "13dB", "14dB", "15dB", "16dB", "17dB", "18dB", "19dB", "20dB", "21dB", "22dB", "23dB", "24dB", "25dB", "26dB", "27dB", "28dB", "29dB"})
        Me.cbDSA2_B.Location = New System.Drawing.Point(350, 379)
        Me.cbDSA2_B.Name = "cbDSA2_B"
        Me.cbDSA2_B.Size = New System.Drawing.Size(67, 21)
        Me.cbDSA2_B.TabIndex = 17
        '
        'cbAmpByp1_B
        '
        Me.cbAmpByp1_B.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbAmpByp1_B.FormattingEnabled = True
        Me.cbAmpByp1_B.Items.AddRange(New Object() {"Normal", "Bypass"})
        Me.cbAmpByp1_B.Location = New System.Drawing.Point(235, 379)
        Me.cbAmpByp1_B.Name = "cbAmpByp1_B"
        Me.cbAmpByp1_B.Size = New System.Drawing.Size(85, 21)
        Me.cbAmpByp1_B.TabIndex = 15
        '
        'cbDSA1_B
        '
        Me.cbDSA1_B.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbDSA1_B.FormattingEnabled = True
        Me.cbDSA1_B.Items.AddRange(New Object() {"0dB", "6dB"})
        Me.cbDSA1_B.Location = New System.Drawing.Point(138, 379)
        Me.cbDSA1_B.Name = "cbDSA1_B"
        Me.cbDSA1_B.Size = New System.Drawing.Size(67, 21)
        Me.cbDSA1_B.TabIndex = 14
        '
        'cbDSA0_B
        '
        Me.cbDSA0_B.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbDSA0_B.FormattingEnabled = True
        Me.cbDSA0_B.Items.AddRange(New Object() {"0dB", "6dB"})
        Me.cbDSA0_B.Location = New System.Drawing.Point(50, 379)
        Me.cbDSA0_B.Name = "cbDSA0_B"
        Me.cbDSA0_B.Size = New System.Drawing.Size(67, 21)
        Me.cbDSA0_B.TabIndex = 13
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(4, 348)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "RFA"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(4, 383)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 13)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "RFB"
        '
        'tabPageRegisterView
        '
        Me.tabPageRegisterView.Controls.Add(Me.TableLayoutPanel5)
        Me.tabPageRegisterView.Location = New System.Drawing.Point(4, 22)
        Me.tabPageRegisterView.Name = "tabPageRegisterView"
        Me.tabPageRegisterView.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageRegisterView.Size = New System.Drawing.Size(650, 413)
        Me.tabPageRegisterView.TabIndex = 1
        Me.tabPageRegisterView.Text = "Register View"
        Me.tabPageRegisterView.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.AutoScroll = True
        Me.TableLayoutPanel5.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Inset
        Me.TableLayoutPanel5.ColumnCount = 3
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 158.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.cbRegDig_DSA2_B, 2, 10)
        Me.TableLayoutPanel5.Controls.Add(Me.cbRegVal_DSA2_B, 1, 10)
        Me.TableLayoutPanel5.Controls.Add(Me.lblRegName_DSA2_B, 0, 10)
        Me.TableLayoutPanel5.Controls.Add(Me.cbRegDig_AMP1_A, 2, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.cbRegDig_DSA1_A, 2, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.cbRegVal_Standby_B, 1, 12)
        Me.TableLayoutPanel5.Controls.Add(Me.cbRegVal_Standby_A, 1, 6)
        Me.TableLayoutPanel5.Controls.Add(Me.lblRegName_Standby_A, 0, 6)
        Me.TableLayoutPanel5.Controls.Add(Me.cbRegVal_DSA3_B, 1, 11)
        Me.TableLayoutPanel5.Controls.Add(Me.cbRegVal_AMP1_B, 1, 9)
        Me.TableLayoutPanel5.Controls.Add(Me.cbRegVal_DSA1_B, 1, 8)
        Me.TableLayoutPanel5.Controls.Add(Me.cbRegVal_DSA0_B, 1, 7)
        Me.TableLayoutPanel5.Controls.Add(Me.cbRegVal_DSA3_A, 1, 5)
        Me.TableLayoutPanel5.Controls.Add(Me.cbRegVal_DSA2_A, 1, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.cbRegVal_AMP1_A, 1, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.cbRegVal_DSA1_A, 1, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.lblRegName_Standby_B, 0, 12)
        Me.TableLayoutPanel5.Controls.Add(Me.lblRegName_DSA3_B, 0, 11)
        Me.TableLayoutPanel5.Controls.Add(Me.lblRegName_AMP1_B, 0, 9)
        Me.TableLayoutPanel5.Controls.Add(Me.lblRegName_DSA1_B, 0, 8)
        Me.TableLayoutPanel5.Controls.Add(Me.lblRegName_DSA0_B, 0, 7)
        Me.TableLayoutPanel5.Controls.Add(Me.lblRegName_DSA3_A, 0, 5)
        Me.TableLayoutPanel5.Controls.Add(Me.lblRegName_DSA2_A, 0, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.lblRegName_AMP1_A, 0, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.lblRegName_DSA1_A, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.cbRegVal_DSA0_A, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.lblRegName_DSA0_A, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label6, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label7, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.cbRegDig_DSA0_A, 2, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.cbRegDig_DSA2_A, 2, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.cbRegDig_DSA3_A, 2, 5)
        Me.TableLayoutPanel5.Controls.Add(Me.cbRegDig_Standby_A, 2, 6)
        Me.TableLayoutPanel5.Controls.Add(Me.cbRegDig_DSA0_B, 2, 7)
        Me.TableLayoutPanel5.Controls.Add(Me.cbRegDig_DSA1_B, 2, 8)
        Me.TableLayoutPanel5.Controls.Add(Me.cbRegDig_AMP1_B, 2, 9)
        Me.TableLayoutPanel5.Controls.Add(Me.cbRegDig_DSA3_B, 2, 11)
        Me.TableLayoutPanel5.Controls.Add(Me.cbRegDig_Standby_B, 2, 12)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 13
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(644, 407)
        Me.TableLayoutPanel5.TabIndex = 2
        '
        'cbRegDig_DSA2_B
        '
        Me.cbRegDig_DSA2_B.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbRegDig_DSA2_B.FormattingEnabled = True
        Me.cbRegDig_DSA2_B.Location = New System.Drawing.Point(511, 307)
        Me.cbRegDig_DSA2_B.Name = "cbRegDig_DSA2_B"
        Me.cbRegDig_DSA2_B.Size = New System.Drawing.Size(104, 21)
        Me.cbRegDig_DSA2_B.TabIndex = 45
        '
        'cbRegVal_DSA2_B
        '
        Me.cbRegVal_DSA2_B.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbRegVal_DSA2_B.FormattingEnabled = True
        Me.cbRegVal_DSA2_B.Location = New System.Drawing.Point(378, 307)
        Me.cbRegVal_DSA2_B.Name = "cbRegVal_DSA2_B"
        Me.cbRegVal_DSA2_B.Size = New System.Drawing.Size(98, 21)
        Me.cbRegVal_DSA2_B.TabIndex = 44
        '
        'lblRegName_DSA2_B
        '
        Me.lblRegName_DSA2_B.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRegName_DSA2_B.AutoSize = True
        Me.lblRegName_DSA2_B.Location = New System.Drawing.Point(5, 311)
        Me.lblRegName_DSA2_B.Name = "lblRegName_DSA2_B"
        Me.lblRegName_DSA2_B.Size = New System.Drawing.Size(83, 13)
        Me.lblRegName_DSA2_B.TabIndex = 43
        Me.lblRegName_DSA2_B.Text = "DSA2_B (Serial)"
        '
        'cbRegDig_AMP1_A
        '
        Me.cbRegDig_AMP1_A.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbRegDig_AMP1_A.FormattingEnabled = True
        Me.cbRegDig_AMP1_A.Location = New System.Drawing.Point(511, 90)
        Me.cbRegDig_AMP1_A.Name = "cbRegDig_AMP1_A"
        Me.cbRegDig_AMP1_A.Size = New System.Drawing.Size(104, 21)
        Me.cbRegDig_AMP1_A.TabIndex = 32
        '
        'cbRegDig_DSA1_A
        '
        Me.cbRegDig_DSA1_A.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbRegDig_DSA1_A.FormattingEnabled = True
        Me.cbRegDig_DSA1_A.Location = New System.Drawing.Point(511, 59)
        Me.cbRegDig_DSA1_A.Name = "cbRegDig_DSA1_A"
        Me.cbRegDig_DSA1_A.Size = New System.Drawing.Size(104, 21)
        Me.cbRegDig_DSA1_A.TabIndex = 31
        '
        'cbRegVal_Standby_B
        '
        Me.cbRegVal_Standby_B.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbRegVal_Standby_B.FormattingEnabled = True
        Me.cbRegVal_Standby_B.Location = New System.Drawing.Point(378, 374)
        Me.cbRegVal_Standby_B.Name = "cbRegVal_Standby_B"
        Me.cbRegVal_Standby_B.Size = New System.Drawing.Size(98, 21)
        Me.cbRegVal_Standby_B.TabIndex = 29
        '
        'cbRegVal_Standby_A
        '
        Me.cbRegVal_Standby_A.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbRegVal_Standby_A.FormattingEnabled = True
        Me.cbRegVal_Standby_A.Location = New System.Drawing.Point(378, 183)
        Me.cbRegVal_Standby_A.Name = "cbRegVal_Standby_A"
        Me.cbRegVal_Standby_A.Size = New System.Drawing.Size(98, 21)
        Me.cbRegVal_Standby_A.TabIndex = 28
        '
        'lblRegName_Standby_A
        '
        Me.lblRegName_Standby_A.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRegName_Standby_A.AutoSize = True
        Me.lblRegName_Standby_A.Location = New System.Drawing.Point(5, 187)
        Me.lblRegName_Standby_A.Name = "lblRegName_Standby_A"
        Me.lblRegName_Standby_A.Size = New System.Drawing.Size(114, 13)
        Me.lblRegName_Standby_A.TabIndex = 27
        Me.lblRegName_Standby_A.Text = "STANDBY_A (Parallel)"
        '
        'cbRegVal_DSA3_B
        '
        Me.cbRegVal_DSA3_B.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbRegVal_DSA3_B.FormattingEnabled = True
        Me.cbRegVal_DSA3_B.Location = New System.Drawing.Point(378, 338)
        Me.cbRegVal_DSA3_B.Name = "cbRegVal_DSA3_B"
        Me.cbRegVal_DSA3_B.Size = New System.Drawing.Size(98, 21)
        Me.cbRegVal_DSA3_B.TabIndex = 24
        '
        'cbRegVal_AMP1_B
        '
        Me.cbRegVal_AMP1_B.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbRegVal_AMP1_B.FormattingEnabled = True
        Me.cbRegVal_AMP1_B.Location = New System.Drawing.Point(378, 276)
        Me.cbRegVal_AMP1_B.Name = "cbRegVal_AMP1_B"
        Me.cbRegVal_AMP1_B.Size = New System.Drawing.Size(98, 21)
        Me.cbRegVal_AMP1_B.TabIndex = 23
        '
        'cbRegVal_DSA1_B
        '
        Me.cbRegVal_DSA1_B.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbRegVal_DSA1_B.FormattingEnabled = True
        Me.cbRegVal_DSA1_B.Location = New System.Drawing.Point(378, 245)
        Me.cbRegVal_DSA1_B.Name = "cbRegVal_DSA1_B"
        Me.cbRegVal_DSA1_B.Size = New System.Drawing.Size(98, 21)
        Me.cbRegVal_DSA1_B.TabIndex = 22
        '
        'cbRegVal_DSA0_B
        '
        Me.cbRegVal_DSA0_B.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbRegVal_DSA0_B.FormattingEnabled = True
        Me.cbRegVal_DSA0_B.Location = New System.Drawing.Point(378, 214)
        Me.cbRegVal_DSA0_B.Name = "cbRegVal_DSA0_B"
        Me.cbRegVal_DSA0_B.Size = New System.Drawing.Size(98, 21)
        Me.cbRegVal_DSA0_B.TabIndex = 21
        '
        'cbRegVal_DSA3_A
        '
        Me.cbRegVal_DSA3_A.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbRegVal_DSA3_A.FormattingEnabled = True
        Me.cbRegVal_DSA3_A.Location = New System.Drawing.Point(378, 152)
        Me.cbRegVal_DSA3_A.Name = "cbRegVal_DSA3_A"
        Me.cbRegVal_DSA3_A.Size = New System.Drawing.Size(98, 21)
        Me.cbRegVal_DSA3_A.TabIndex = 19
        '
        'cbRegVal_DSA2_A
        '
        Me.cbRegVal_DSA2_A.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbRegVal_DSA2_A.FormattingEnabled = True
        Me.cbRegVal_DSA2_A.Location = New System.Drawing.Point(378, 121)
        Me.cbRegVal_DSA2_A.Name = "cbRegVal_DSA2_A"
        Me.cbRegVal_DSA2_A.Size = New System.Drawing.Size(98, 21)
        Me.cbRegVal_DSA2_A.TabIndex = 18
        '
        'cbRegVal_AMP1_A
        '
        Me.cbRegVal_AMP1_A.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbRegVal_AMP1_A.FormattingEnabled = True
        Me.cbRegVal_AMP1_A.Location = New System.Drawing.Point(378, 90)
        Me.cbRegVal_AMP1_A.Name = "cbRegVal_AMP1_A"
        Me.cbRegVal_AMP1_A.Size = New System.Drawing.Size(98, 21)
        Me.cbRegVal_AMP1_A.TabIndex = 17
        '
        'cbRegVal_DSA1_A
        '
        Me.cbRegVal_DSA1_A.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbRegVal_DSA1_A.FormattingEnabled = True
        Me.cbRegVal_DSA1_A.Location = New System.Drawing.Point(378, 59)
        Me.cbRegVal_DSA1_A.Name = "cbRegVal_DSA1_A"
        Me.cbRegVal_DSA1_A.Size = New System.Drawing.Size(98, 21)
        Me.cbRegVal_DSA1_A.TabIndex = 16
        '
        'lblRegName_Standby_B
        '
        Me.lblRegName_Standby_B.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRegName_Standby_B.AutoSize = True
        Me.lblRegName_Standby_B.Location = New System.Drawing.Point(5, 378)
        Me.lblRegName_Standby_B.Name = "lblRegName_Standby_B"
        Me.lblRegName_Standby_B.Size = New System.Drawing.Size(114, 13)
        Me.lblRegName_Standby_B.TabIndex = 15
        Me.lblRegName_Standby_B.Text = "STANDBY_B (Parallel)"
        '
        'lblRegName_DSA3_B
        '
        Me.lblRegName_DSA3_B.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRegName_DSA3_B.AutoSize = True
        Me.lblRegName_DSA3_B.Location = New System.Drawing.Point(5, 342)
        Me.lblRegName_DSA3_B.Name = "lblRegName_DSA3_B"
        Me.lblRegName_DSA3_B.Size = New System.Drawing.Size(91, 13)
        Me.lblRegName_DSA3_B.TabIndex = 14
        Me.lblRegName_DSA3_B.Text = "DSA3_B (Parallel)"
        '
        'lblRegName_AMP1_B
        '
        Me.lblRegName_AMP1_B.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRegName_AMP1_B.AutoSize = True
        Me.lblRegName_AMP1_B.Location = New System.Drawing.Point(5, 280)
        Me.lblRegName_AMP1_B.Name = "lblRegName_AMP1_B"
        Me.lblRegName_AMP1_B.Size = New System.Drawing.Size(132, 13)
        Me.lblRegName_AMP1_B.TabIndex = 13
        Me.lblRegName_AMP1_B.Text = "AMP1_BYPASS_B (Serial)"
        '
        'lblRegName_DSA1_B
        '
        Me.lblRegName_DSA1_B.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRegName_DSA1_B.AutoSize = True
        Me.lblRegName_DSA1_B.Location = New System.Drawing.Point(5, 249)
        Me.lblRegName_DSA1_B.Name = "lblRegName_DSA1_B"
        Me.lblRegName_DSA1_B.Size = New System.Drawing.Size(91, 13)
        Me.lblRegName_DSA1_B.TabIndex = 12
        Me.lblRegName_DSA1_B.Text = "DSA1_B (Parallel)"
        '
        'lblRegName_DSA0_B
        '
        Me.lblRegName_DSA0_B.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRegName_DSA0_B.AutoSize = True
        Me.lblRegName_DSA0_B.Location = New System.Drawing.Point(5, 218)
        Me.lblRegName_DSA0_B.Name = "lblRegName_DSA0_B"
        Me.lblRegName_DSA0_B.Size = New System.Drawing.Size(83, 13)
        Me.lblRegName_DSA0_B.TabIndex = 11
        Me.lblRegName_DSA0_B.Text = "DSA0_B (Serial)"
        '
        'lblRegName_DSA3_A
        '
        Me.lblRegName_DSA3_A.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRegName_DSA3_A.AutoSize = True
        Me.lblRegName_DSA3_A.Location = New System.Drawing.Point(5, 156)
        Me.lblRegName_DSA3_A.Name = "lblRegName_DSA3_A"
        Me.lblRegName_DSA3_A.Size = New System.Drawing.Size(91, 13)
        Me.lblRegName_DSA3_A.TabIndex = 9
        Me.lblRegName_DSA3_A.Text = "DSA3_A (Parallel)"
        '
        'lblRegName_DSA2_A
        '
        Me.lblRegName_DSA2_A.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRegName_DSA2_A.AutoSize = True
        Me.lblRegName_DSA2_A.Location = New System.Drawing.Point(5, 125)
        Me.lblRegName_DSA2_A.Name = "lblRegName_DSA2_A"
        Me.lblRegName_DSA2_A.Size = New System.Drawing.Size(83, 13)
        Me.lblRegName_DSA2_A.TabIndex = 8
        Me.lblRegName_DSA2_A.Text = "DSA2_A (Serial)"
        '
        'lblRegName_AMP1_A
        '
        Me.lblRegName_AMP1_A.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRegName_AMP1_A.AutoSize = True
        Me.lblRegName_AMP1_A.Location = New System.Drawing.Point(5, 94)
        Me.lblRegName_AMP1_A.Name = "lblRegName_AMP1_A"
        Me.lblRegName_AMP1_A.Size = New System.Drawing.Size(132, 13)
        Me.lblRegName_AMP1_A.TabIndex = 7
        Me.lblRegName_AMP1_A.Text = "AMP1_BYPASS_A (Serial)"
        '
        'lblRegName_DSA1_A
        '
        Me.lblRegName_DSA1_A.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRegName_DSA1_A.AutoSize = True
        Me.lblRegName_DSA1_A.Location = New System.Drawing.Point(5, 63)
        Me.lblRegName_DSA1_A.Name = "lblRegName_DSA1_A"
        Me.lblRegName_DSA1_A.Size = New System.Drawing.Size(91, 13)
        Me.lblRegName_DSA1_A.TabIndex = 6
        Me.lblRegName_DSA1_A.Text = "DSA1_A (Parallel)"
        '
        'cbRegVal_DSA0_A
        '
        Me.cbRegVal_DSA0_A.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbRegVal_DSA0_A.FormattingEnabled = True
        Me.cbRegVal_DSA0_A.Location = New System.Drawing.Point(377, 28)
        Me.cbRegVal_DSA0_A.Name = "cbRegVal_DSA0_A"
        Me.cbRegVal_DSA0_A.Size = New System.Drawing.Size(100, 21)
        Me.cbRegVal_DSA0_A.TabIndex = 0
        '
        'lblRegName_DSA0_A
        '
        Me.lblRegName_DSA0_A.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRegName_DSA0_A.AutoSize = True
        Me.lblRegName_DSA0_A.Location = New System.Drawing.Point(5, 32)
        Me.lblRegName_DSA0_A.Name = "lblRegName_DSA0_A"
        Me.lblRegName_DSA0_A.Size = New System.Drawing.Size(83, 13)
        Me.lblRegName_DSA0_A.TabIndex = 2
        Me.lblRegName_DSA0_A.Text = "DSA0_A (Serial)"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(151, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Field Name"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(376, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(102, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Functional Value"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(487, 2)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(152, 20)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Digital Bit Value"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cbRegDig_DSA0_A
        '
        Me.cbRegDig_DSA0_A.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbRegDig_DSA0_A.FormattingEnabled = True
        Me.cbRegDig_DSA0_A.Location = New System.Drawing.Point(511, 28)
        Me.cbRegDig_DSA0_A.Name = "cbRegDig_DSA0_A"
        Me.cbRegDig_DSA0_A.Size = New System.Drawing.Size(104, 21)
        Me.cbRegDig_DSA0_A.TabIndex = 30
        '
        'cbRegDig_DSA2_A
        '
        Me.cbRegDig_DSA2_A.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbRegDig_DSA2_A.FormattingEnabled = True
        Me.cbRegDig_DSA2_A.Location = New System.Drawing.Point(511, 121)
        Me.cbRegDig_DSA2_A.Name = "cbRegDig_DSA2_A"
        Me.cbRegDig_DSA2_A.Size = New System.Drawing.Size(104, 21)
        Me.cbRegDig_DSA2_A.TabIndex = 33
        '
        'cbRegDig_DSA3_A
        '
        Me.cbRegDig_DSA3_A.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbRegDig_DSA3_A.FormattingEnabled = True
        Me.cbRegDig_DSA3_A.Location = New System.Drawing.Point(511, 152)
        Me.cbRegDig_DSA3_A.Name = "cbRegDig_DSA3_A"
        Me.cbRegDig_DSA3_A.Size = New System.Drawing.Size(104, 21)
        Me.cbRegDig_DSA3_A.TabIndex = 34
        '
        'cbRegDig_Standby_A
        '
        Me.cbRegDig_Standby_A.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbRegDig_Standby_A.FormattingEnabled = True
        Me.cbRegDig_Standby_A.Location = New System.Drawing.Point(511, 183)
        Me.cbRegDig_Standby_A.Name = "cbRegDig_Standby_A"
        Me.cbRegDig_Standby_A.Size = New System.Drawing.Size(104, 21)
        Me.cbRegDig_Standby_A.TabIndex = 36
        '
        'cbRegDig_DSA0_B
        '
        Me.cbRegDig_DSA0_B.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbRegDig_DSA0_B.FormattingEnabled = True
        Me.cbRegDig_DSA0_B.Location = New System.Drawing.Point(511, 214)
        Me.cbRegDig_DSA0_B.Name = "cbRegDig_DSA0_B"
        Me.cbRegDig_DSA0_B.Size = New System.Drawing.Size(104, 21)
        Me.cbRegDig_DSA0_B.TabIndex = 37
        '
        'cbRegDig_DSA1_B
        '
        Me.cbRegDig_DSA1_B.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbRegDig_DSA1_B.FormattingEnabled = True
        Me.cbRegDig_DSA1_B.Location = New System.Drawing.Point(511, 245)
        Me.cbRegDig_DSA1_B.Name = "cbRegDig_DSA1_B"
        Me.cbRegDig_DSA1_B.Size = New System.Drawing.Size(104, 21)
        Me.cbRegDig_DSA1_B.TabIndex = 38
        '
        'cbRegDig_AMP1_B
        '
        Me.cbRegDig_AMP1_B.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbRegDig_AMP1_B.FormattingEnabled = True
        Me.cbRegDig_AMP1_B.Location = New System.Drawing.Point(511, 276)
        Me.cbRegDig_AMP1_B.Name = "cbRegDig_AMP1_B"
        Me.cbRegDig_AMP1_B.Size = New System.Drawing.Size(104, 21)
        Me.cbRegDig_AMP1_B.TabIndex = 39
        '
        'cbRegDig_DSA3_B
        '
        Me.cbRegDig_DSA3_B.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbRegDig_DSA3_B.FormattingEnabled = True
        Me.cbRegDig_DSA3_B.Location = New System.Drawing.Point(511, 338)
        Me.cbRegDig_DSA3_B.Name = "cbRegDig_DSA3_B"
        Me.cbRegDig_DSA3_B.Size = New System.Drawing.Size(104, 21)
        Me.cbRegDig_DSA3_B.TabIndex = 40
        '
        'cbRegDig_Standby_B
        '
        Me.cbRegDig_Standby_B.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbRegDig_Standby_B.FormattingEnabled = True
        Me.cbRegDig_Standby_B.Location = New System.Drawing.Point(511, 374)
        Me.cbRegDig_Standby_B.Name = "cbRegDig_Standby_B"
        Me.cbRegDig_Standby_B.Size = New System.Drawing.Size(104, 21)
        Me.cbRegDig_Standby_B.TabIndex = 42
        '
        'btnSetDefaults
        '
        Me.btnSetDefaults.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSetDefaults.Location = New System.Drawing.Point(476, 448)
        Me.btnSetDefaults.Name = "btnSetDefaults"
        Me.btnSetDefaults.Size = New System.Drawing.Size(75, 23)
        Me.btnSetDefaults.TabIndex = 6
        Me.btnSetDefaults.Text = "Set Defaults"
        Me.btnSetDefaults.UseVisualStyleBackColor = True
        '
        'tmrDutConnection
        '
        '
        'tmrAutoClose
        '
        Me.tmrAutoClose.Interval = 5000
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 521)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.mainStatusStrip)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "Example Devices F0443 Evaluation Software"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.mainStatusStrip.ResumeLayout(False)
        Me.mainStatusStrip.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.pbCompanyLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.tabMainForm.ResumeLayout(False)
        Me.tabPageControlView.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        CType(Me.pbBlockDiagram, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPageRegisterView.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents FileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mainStatusStrip As StatusStrip
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents pbCompanyLogo As PictureBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents lblAdapterSn As Label
    Friend WithEvents cbAdapterSerialNumbers As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents rbCommSPI As RadioButton
    Friend WithEvents rbCommI3C As RadioButton
    Friend WithEvents cbChipAddress As ComboBox
    Friend WithEvents Label8 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents RichTextBox1 As RichTextBox
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents btnUpdateAll As Button
    Friend WithEvents tabMainForm As TabControl
    Friend WithEvents tabPageControlView As TabPage
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents pbBlockDiagram As PictureBox
    Friend WithEvents lblDsa0 As Label
    Friend WithEvents lblDsa1 As Label
    Friend WithEvents lblAmp1Bypass As Label
    Friend WithEvents lblDsa2 As Label
    Friend WithEvents lblDsa3 As Label
    Friend WithEvents cbDSA0_A As ComboBox
    Friend WithEvents cbDSA1_A As ComboBox
    Friend WithEvents cbAmpByp1_A As ComboBox
    Friend WithEvents cbDSA2_A As ComboBox
    Friend WithEvents cbDSA3_A As ComboBox
    Friend WithEvents cbDSA3_B As ComboBox
    Friend WithEvents cbDSA2_B As ComboBox
    Friend WithEvents cbAmpByp1_B As ComboBox
    Friend WithEvents cbDSA1_B As ComboBox
    Friend WithEvents cbDSA0_B As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents tabPageRegisterView As TabPage
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents cbRegVal_DSA0_A As ComboBox
    Friend WithEvents lblRegName_DSA0_A As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents lblRegName_DSA3_B As Label
    Friend WithEvents lblRegName_AMP1_B As Label
    Friend WithEvents lblRegName_DSA1_B As Label
    Friend WithEvents lblRegName_DSA0_B As Label
    Friend WithEvents lblRegName_DSA3_A As Label
    Friend WithEvents lblRegName_DSA2_A As Label
    Friend WithEvents lblRegName_AMP1_A As Label
    Friend WithEvents lblRegName_DSA1_A As Label
    Friend WithEvents lblRegName_Standby_B As Label
    Friend WithEvents cbRegVal_DSA3_B As ComboBox
    Friend WithEvents cbRegVal_AMP1_B As ComboBox
    Friend WithEvents cbRegVal_DSA1_B As ComboBox
    Friend WithEvents cbRegVal_DSA0_B As ComboBox
    Friend WithEvents cbRegVal_DSA3_A As ComboBox
    Friend WithEvents cbRegVal_DSA2_A As ComboBox
    Friend WithEvents cbRegVal_AMP1_A As ComboBox
    Friend WithEvents cbRegVal_DSA1_A As ComboBox
    Friend WithEvents cbRegVal_Standby_B As ComboBox
    Friend WithEvents cbRegVal_Standby_A As ComboBox
    Friend WithEvents lblRegName_Standby_A As Label
    Friend WithEvents cbRegDig_AMP1_A As ComboBox
    Friend WithEvents cbRegDig_DSA1_A As ComboBox
    Friend WithEvents cbRegDig_DSA0_A As ComboBox
    Friend WithEvents cbRegDig_DSA2_A As ComboBox
    Friend WithEvents cbRegDig_DSA3_A As ComboBox
    Friend WithEvents cbRegDig_Standby_A As ComboBox
    Friend WithEvents cbRegDig_DSA0_B As ComboBox
    Friend WithEvents cbRegDig_DSA1_B As ComboBox
    Friend WithEvents cbRegDig_AMP1_B As ComboBox
    Friend WithEvents cbRegDig_DSA3_B As ComboBox
    Friend WithEvents cbRegDig_Standby_B As ComboBox
    Friend WithEvents cbRegDig_DSA2_B As ComboBox
    Friend WithEvents cbRegVal_DSA2_B As ComboBox
    Friend WithEvents lblRegName_DSA2_B As Label
    Friend WithEvents cbStandby_B As ComboBox
    Friend WithEvents cbStandby_A As ComboBox
    Friend WithEvents lblStandby As Label
    Friend WithEvents toolStrLblWebLink As ToolStripStatusLabel
    Friend WithEvents toolStrLblConnectionStatus As ToolStripStatusLabel
    Friend WithEvents tmrDutConnection As Timer
    Friend WithEvents tmrAutoClose As Timer
    Friend WithEvents InstallIODriversToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EVBConnectionsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents btnSetDefaults As Button
End Class
