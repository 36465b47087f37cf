Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.TMenfile = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMenexcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMprint = New System.Windows.Forms.ToolStripMenuItem()
        Me.PztoexcelMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BjMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CzMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TcMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QcMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TButnewfile = New System.Windows.Forms.ToolStripButton()
        Me.TButexcel = New System.Windows.Forms.ToolStripButton()
        Me.TButhczw = New System.Windows.Forms.ToolStripButton()
        Me.TButsave = New System.Windows.Forms.ToolStripButton()
        Me.TButsaveas = New System.Windows.Forms.ToolStripButton()
        Me.TButprint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.Comfont = New System.Windows.Forms.ToolStripComboBox()
        Me.Sizecom = New System.Windows.Forms.ToolStripComboBox()
        Me.bolBut = New System.Windows.Forms.ToolStripButton()
        Me.ItaBut = New System.Windows.Forms.ToolStripButton()
        Me.UnlBut = New System.Windows.Forms.ToolStripButton()
        Me.ColBut = New System.Windows.Forms.ToolStripButton()
        Me.TjButton = New System.Windows.Forms.ToolStripButton()
        Me.tjLabel = New System.Windows.Forms.ToolStripLabel()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolSfieph = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolShjch = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Grid1 = New FlexCell.Grid()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TMall = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMselet = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyMen = New System.Windows.Forms.ToolStripMenuItem()
        Me.PastMen = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Grid2 = New FlexCell.Grid()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.UpmMen = New System.Windows.Forms.ToolStripMenuItem()
        Me.domMen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtoMen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Delrmeu = New System.Windows.Forms.ToolStripMenuItem()
        Me.Intrmeu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.Copymeu = New System.Windows.Forms.ToolStripMenuItem()
        Me.Pastmeu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.Chmeu = New System.Windows.Forms.ToolStripMenuItem()
        Me.nchmeu = New System.Windows.Forms.ToolStripMenuItem()
        Me.Achmeu = New System.Windows.Forms.ToolStripMenuItem()
        Me.Qnchmeu = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Radyq = New System.Windows.Forms.RadioButton()
        Me.Radzc = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Butdeltc = New System.Windows.Forms.Button()
        Me.Grsize = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NuUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Radwz = New System.Windows.Forms.RadioButton()
        Me.Raddx = New System.Windows.Forms.RadioButton()
        Me.Butleft = New System.Windows.Forms.Button()
        Me.Butright = New System.Windows.Forms.Button()
        Me.Buttop = New System.Windows.Forms.Button()
        Me.Butboot = New System.Windows.Forms.Button()
        Me.Labinfo = New System.Windows.Forms.Label()
        Me.Buttc = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Texw = New System.Windows.Forms.TextBox()
        Me.Texh = New System.Windows.Forms.TextBox()
        Me.Labh = New System.Windows.Forms.Label()
        Me.Labw = New System.Windows.Forms.Label()
        Me.Radzx = New System.Windows.Forms.RadioButton()
        Me.Radhx = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Compaper = New System.Windows.Forms.ComboBox()
        Me.Grid3 = New FlexCell.Grid()
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SehMItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SesMItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SehMItemzxt = New System.Windows.Forms.ToolStripMenuItem()
        Me.SesMItemzxt = New System.Windows.Forms.ToolStripMenuItem()
        Me.SbtMItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SzhMItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.zhMItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.phMItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NulzwMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.CutMItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyMItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PastMItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DelMItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ZdbhMItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZdbhlefMItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Grsize.SuspendLayout()
        CType(Me.NuUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.ContextMenuStrip3.SuspendLayout()
        Me.SuspendLayout()
        'MenuStrip1
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TMenfile, Me.BjMenuItem, Me.CzMenuItem, Me.HelpMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1070, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        'TMenfile
        Me.TMenfile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TMenexcel, Me.TMprint, Me.PztoexcelMenuItem})
        Me.TMenfile.Name = "TMenfile"
        Me.TMenfile.Size = New System.Drawing.Size(59, 20)
        Me.TMenfile.Text = "文件(&F)"
        'TMenexcel
        Me.TMenexcel.Name = "TMenexcel"
        Me.TMenexcel.Size = New System.Drawing.Size(178, 22)
        Me.TMenexcel.Text = "打开Excel(&O)"
        'TMprint
        Me.TMprint.Name = "TMprint"
        Me.TMprint.Size = New System.Drawing.Size(178, 22)
        Me.TMprint.Text = "打印预览(&P)"
        'PztoexcelMenuItem
        Me.PztoexcelMenuItem.Name = "PztoexcelMenuItem"
        Me.PztoexcelMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.PztoexcelMenuItem.Text = "座次导出为Excel(&E)"
        'BjMenuItem
        Me.BjMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CMenuItem, Me.PMenuItem, Me.DMenuItem})
        Me.BjMenuItem.Name = "BjMenuItem"
        Me.BjMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.BjMenuItem.Text = "编辑(&E)"
        'CMenuItem
        Me.CMenuItem.Name = "CMenuItem"
        Me.CMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.CMenuItem.Text = "复制(&C)"
        'PMenuItem
        Me.PMenuItem.Name = "PMenuItem"
        Me.PMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.PMenuItem.Text = "粘贴(&P)"
        'DMenuItem
        Me.DMenuItem.Name = "DMenuItem"
        Me.DMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.DMenuItem.Text = "删除(&D)"
        'CzMenuItem
        Me.CzMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TcMenuItem, Me.QcMenuItem})
        Me.CzMenuItem.Name = "CzMenuItem"
        Me.CzMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.CzMenuItem.Text = "操作&(&Z)"
        'TcMenuItem
        Me.TcMenuItem.Name = "TcMenuItem"
        Me.TcMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.TcMenuItem.Text = "填充入座(&T)"
        'QcMenuItem
        Me.QcMenuItem.Name = "QcMenuItem"
        Me.QcMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.QcMenuItem.Text = "清除填充(&Q)"
        'HelpMenuItem
        Me.HelpMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HMenuItem, Me.ReMenuItem, Me.AMenuItem})
        Me.HelpMenuItem.Name = "HelpMenuItem"
        Me.HelpMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.HelpMenuItem.Text = "帮助(&H)"
        'HMenuItem
        Me.HMenuItem.Name = "HMenuItem"
        Me.HMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.HMenuItem.Text = "帮助(&P)"
        'ReMenuItem
        Me.ReMenuItem.Name = "ReMenuItem"
        Me.ReMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.ReMenuItem.Text = "注册(&R)"
        'AMenuItem
        Me.AMenuItem.Name = "AMenuItem"
        Me.AMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.AMenuItem.Text = "关于(&A)"
        'ToolStrip1
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TButnewfile, Me.TButexcel, Me.TButhczw, Me.TButsave, Me.TButsaveas, Me.TButprint, Me.ToolStripSeparator7, Me.Comfont, Me.Sizecom, Me.bolBut, Me.ItaBut, Me.UnlBut, Me.ColBut, Me.TjButton, Me.tjLabel})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1070, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        'TButnewfile
        Me.TButnewfile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TButnewfile.Image = My.Resources.Resources.newfile
        Me.TButnewfile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TButnewfile.Name = "TButnewfile"
        Me.TButnewfile.Size = New System.Drawing.Size(23, 22)
        Me.TButnewfile.Text = "新建"
        'TButexcel
        Me.TButexcel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TButexcel.Image = My.Resources.Resources.open1
        Me.TButexcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TButexcel.Name = "TButexcel"
        Me.TButexcel.Size = New System.Drawing.Size(23, 22)
        Me.TButexcel.Text = "打开Excel"
        Me.TButexcel.ToolTipText = "打开Excel常用名单"
        'TButhczw
        Me.TButhczw.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TButhczw.Image = My.Resources.Resources.open
        Me.TButhczw.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TButhczw.Name = "TButhczw"
        Me.TButhczw.Size = New System.Drawing.Size(23, 22)
        Me.TButhczw.Text = "打开"
        Me.TButhczw.ToolTipText = "打开会场"
        'TButsave
        Me.TButsave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TButsave.Image = My.Resources.Resources.save
        Me.TButsave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TButsave.Name = "TButsave"
        Me.TButsave.Size = New System.Drawing.Size(23, 22)
        Me.TButsave.Text = "保存"
        Me.TButsave.ToolTipText = "保存"
        'TButsaveas
        Me.TButsaveas.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TButsaveas.Image = My.Resources.Resources.lsave
        Me.TButsaveas.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TButsaveas.Name = "TButsaveas"
        Me.TButsaveas.Size = New System.Drawing.Size(23, 22)
        Me.TButsaveas.Text = "另存为"
        'TButprint
        Me.TButprint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TButprint.Image = CType(resources.GetObject("TButprint.Image"), System.Drawing.Image)
        Me.TButprint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TButprint.Name = "TButprint"
        Me.TButprint.Size = New System.Drawing.Size(23, 22)
        Me.TButprint.Text = "打印预览"
        Me.TButprint.ToolTipText = "打印"
        'ToolStripSeparator7
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        'Comfont
        Me.Comfont.Margin = New System.Windows.Forms.Padding(3, 0, 1, 0)
        Me.Comfont.Name = "Comfont"
        Me.Comfont.Size = New System.Drawing.Size(121, 25)
        Me.Comfont.ToolTipText = "字体"
        'Sizecom
        Me.Sizecom.Margin = New System.Windows.Forms.Padding(3, 0, 1, 0)
        Me.Sizecom.Name = "Sizecom"
        Me.Sizecom.Size = New System.Drawing.Size(75, 25)
        Me.Sizecom.ToolTipText = "字号"
        'bolBut
        Me.bolBut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bolBut.Image = My.Resources.Resources.B
        Me.bolBut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bolBut.Margin = New System.Windows.Forms.Padding(5, 1, 0, 2)
        Me.bolBut.Name = "bolBut"
        Me.bolBut.Size = New System.Drawing.Size(23, 22)
        Me.bolBut.Text = "ToolStripButton1"
        Me.bolBut.ToolTipText = "粗体"
        'ItaBut
        Me.ItaBut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ItaBut.Image = My.Resources.Resources.I
        Me.ItaBut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ItaBut.Name = "ItaBut"
        Me.ItaBut.Size = New System.Drawing.Size(23, 22)
        Me.ItaBut.Text = "ToolStripButton1"
        Me.ItaBut.ToolTipText = "斜体"
        'UnlBut
        Me.UnlBut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.UnlBut.Image = My.Resources.Resources.uline
        Me.UnlBut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UnlBut.Name = "UnlBut"
        Me.UnlBut.Size = New System.Drawing.Size(23, 22)
        Me.UnlBut.Text = "ToolStripButton2"
        Me.UnlBut.ToolTipText = "下划线"
        'ColBut
        Me.ColBut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ColBut.Image = My.Resources.Resources.texcolor
        Me.ColBut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ColBut.Name = "ColBut"
        Me.ColBut.Size = New System.Drawing.Size(23, 22)
        Me.ColBut.Text = "ToolStripButton3"
        Me.ColBut.ToolTipText = "字体颜色"
        'TjButton
        Me.TjButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TjButton.Image = My.Resources.Resources._21
        Me.TjButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TjButton.Name = "TjButton"
        Me.TjButton.Size = New System.Drawing.Size(23, 22)
        Me.TjButton.Text = "ToolStripButton1"
        'tjLabel
        Me.tjLabel.Name = "tjLabel"
        Me.tjLabel.Size = New System.Drawing.Size(77, 22)
        Me.tjLabel.Text = "参会人员统计"
        'StatusStrip1
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolSfieph, Me.ToolShjch})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 624)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1070, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        'ToolSfieph
        Me.ToolSfieph.Name = "ToolSfieph"
        Me.ToolSfieph.Size = New System.Drawing.Size(59, 17)
        Me.ToolSfieph.Text = "Excel路径"
        'ToolShjch
        Me.ToolShjch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolShjch.Name = "ToolShjch"
        Me.ToolShjch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolShjch.Size = New System.Drawing.Size(53, 17)
        Me.ToolShjch.Text = "参会人数"
        'TabControl1
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 49)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1070, 575)
        Me.TabControl1.TabIndex = 3
        'TabPage1
        Me.TabPage1.Controls.Add(Me.SplitContainer1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1062, 550)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "常用名单"
        Me.TabPage1.UseVisualStyleBackColor = True
        'SplitContainer1
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        'SplitContainer1.Panel1
        Me.SplitContainer1.Panel1.Controls.Add(Me.TextBox1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Grid1)
        'SplitContainer1.Panel2
        Me.SplitContainer1.Panel2.Controls.Add(Me.TextBox2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Grid2)
        Me.SplitContainer1.Size = New System.Drawing.Size(1056, 544)
        Me.SplitContainer1.SplitterDistance = 490
        Me.SplitContainer1.TabIndex = 0
        'TextBox1
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Location = New System.Drawing.Point(3, 3)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(480, 21)
        Me.TextBox1.TabIndex = 1
        Me.TextBox1.Text = "打开Excel常用名单"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'Grid1
        Me.Grid1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid1.CheckedImage = CType(resources.GetObject("Grid1.CheckedImage"), System.Drawing.Bitmap)
        Me.Grid1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Grid1.DefaultFont = New System.Drawing.Font("宋体", 9.0!)
        Me.Grid1.DisplayRowNumber = True
        Me.Grid1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Grid1.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Grid1.Location = New System.Drawing.Point(3, 26)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.NullText = ""
        Me.Grid1.Size = New System.Drawing.Size(482, 513)
        Me.Grid1.TabIndex = 0
        Me.Grid1.UncheckedImage = CType(resources.GetObject("Grid1.UncheckedImage"), System.Drawing.Bitmap)
        'ContextMenuStrip1
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TMall, Me.TMselet, Me.ToolStripSeparator4, Me.CopyMen, Me.PastMen})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(131, 98)
        'TMall
        Me.TMall.Image = My.Resources.Resources.icon2_001
        Me.TMall.Name = "TMall"
        Me.TMall.Size = New System.Drawing.Size(130, 22)
        Me.TMall.Text = "添加全部"
        'TMselet
        Me.TMselet.Image = My.Resources.Resources.icon2_002
        Me.TMselet.Name = "TMselet"
        Me.TMselet.Size = New System.Drawing.Size(130, 22)
        Me.TMselet.Text = "添加选中的"
        'ToolStripSeparator4
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(127, 6)
        'CopyMen
        Me.CopyMen.Image = My.Resources.Resources.icon2_032
        Me.CopyMen.Name = "CopyMen"
        Me.CopyMen.Size = New System.Drawing.Size(130, 22)
        Me.CopyMen.Text = "复制"
        'PastMen
        Me.PastMen.Image = My.Resources.Resources.icon2_062
        Me.PastMen.Name = "PastMen"
        Me.PastMen.Size = New System.Drawing.Size(130, 22)
        Me.PastMen.Text = "粘贴"
        'TextBox2
        Me.TextBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox2.Location = New System.Drawing.Point(3, 3)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(554, 21)
        Me.TextBox2.TabIndex = 2
        Me.TextBox2.Text = "参会人员名单"
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'Grid2
        Me.Grid2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid2.CheckedImage = CType(resources.GetObject("Grid2.CheckedImage"), System.Drawing.Bitmap)
        Me.Grid2.Cols = 5
        Me.Grid2.ContextMenuStrip = Me.ContextMenuStrip2
        Me.Grid2.DefaultFont = New System.Drawing.Font("宋体", 9.0!)
        Me.Grid2.DisplayRowNumber = True
        Me.Grid2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Grid2.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Grid2.Location = New System.Drawing.Point(3, 26)
        Me.Grid2.Name = "Grid2"
        Me.Grid2.NullText = ""
        Me.Grid2.Size = New System.Drawing.Size(554, 516)
        Me.Grid2.TabIndex = 0
        Me.Grid2.UncheckedImage = CType(resources.GetObject("Grid2.UncheckedImage"), System.Drawing.Bitmap)
        'ContextMenuStrip2
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UpmMen, Me.domMen, Me.mtoMen, Me.ToolStripSeparator1, Me.Delrmeu, Me.Intrmeu, Me.ToolStripSeparator2, Me.Copymeu, Me.Pastmeu, Me.ToolStripSeparator3, Me.Chmeu, Me.nchmeu, Me.Achmeu, Me.Qnchmeu})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(125, 264)
        'UpmMen
        Me.UpmMen.Image = My.Resources.Resources.icon2_012
        Me.UpmMen.Name = "UpmMen"
        Me.UpmMen.Size = New System.Drawing.Size(124, 22)
        Me.UpmMen.Text = "上移"
        'domMen
        Me.domMen.Image = My.Resources.Resources.icon2_006
        Me.domMen.Name = "domMen"
        Me.domMen.Size = New System.Drawing.Size(124, 22)
        Me.domMen.Text = "下移"
        'mtoMen
        Me.mtoMen.Image = My.Resources.Resources.moveto11
        Me.mtoMen.Name = "mtoMen"
        Me.mtoMen.Size = New System.Drawing.Size(124, 22)
        Me.mtoMen.Text = "移动到..."
        'ToolStripSeparator1
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(121, 6)
        'Delrmeu
        Me.Delrmeu.Image = My.Resources.Resources.icon2_008
        Me.Delrmeu.Name = "Delrmeu"
        Me.Delrmeu.Size = New System.Drawing.Size(124, 22)
        Me.Delrmeu.Text = "删除行"
        'Intrmeu
        Me.Intrmeu.Image = My.Resources.Resources.icon2_010
        Me.Intrmeu.Name = "Intrmeu"
        Me.Intrmeu.Size = New System.Drawing.Size(124, 22)
        Me.Intrmeu.Text = "插入行"
        'ToolStripSeparator2
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(121, 6)
        'Copymeu
        Me.Copymeu.Image = My.Resources.Resources.icon2_032
        Me.Copymeu.Name = "Copymeu"
        Me.Copymeu.Size = New System.Drawing.Size(124, 22)
        Me.Copymeu.Text = "复制"
        'Pastmeu
        Me.Pastmeu.Image = My.Resources.Resources.icon2_062
        Me.Pastmeu.Name = "Pastmeu"
        Me.Pastmeu.Size = New System.Drawing.Size(124, 22)
        Me.Pastmeu.Text = "粘贴"
        'ToolStripSeparator3
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(121, 6)
        'Chmeu
        Me.Chmeu.Image = My.Resources.Resources.icon2_002
        Me.Chmeu.Name = "Chmeu"
        Me.Chmeu.Size = New System.Drawing.Size(124, 22)
        Me.Chmeu.Text = "参会"
        'nchmeu
        Me.nchmeu.Image = My.Resources.Resources.icon2_111
        Me.nchmeu.Name = "nchmeu"
        Me.nchmeu.Size = New System.Drawing.Size(124, 22)
        Me.nchmeu.Text = "不参会"
        'Achmeu
        Me.Achmeu.Image = My.Resources.Resources.icon2_001
        Me.Achmeu.Name = "Achmeu"
        Me.Achmeu.Size = New System.Drawing.Size(124, 22)
        Me.Achmeu.Text = "全参会"
        'Qnchmeu
        Me.Qnchmeu.Image = My.Resources.Resources.icon2_110
        Me.Qnchmeu.Name = "Qnchmeu"
        Me.Qnchmeu.Size = New System.Drawing.Size(124, 22)
        Me.Qnchmeu.Text = "全不参会"
        'TabPage2
        Me.TabPage2.Controls.Add(Me.SplitContainer2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1062, 550)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "会场与排座"
        Me.TabPage2.UseVisualStyleBackColor = True
        'SplitContainer2
        Me.SplitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer2.Name = "SplitContainer2"
        'SplitContainer2.Panel1
        Me.SplitContainer2.Panel1.Controls.Add(Me.GroupBox2)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Butdeltc)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Grsize)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Labinfo)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Buttc)
        Me.SplitContainer2.Panel1.Controls.Add(Me.GroupBox1)
        'SplitContainer2.Panel2
        Me.SplitContainer2.Panel2.Controls.Add(Me.Grid3)
        Me.SplitContainer2.Size = New System.Drawing.Size(1056, 544)
        Me.SplitContainer2.SplitterDistance = 214
        Me.SplitContainer2.TabIndex = 0
        'GroupBox2
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Radyq)
        Me.GroupBox2.Controls.Add(Me.Radzc)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 256)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(206, 131)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "填充方式"
        'Label4
        Me.Label4.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label4.Location = New System.Drawing.Point(6, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(194, 67)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Label4"
        'Radyq
        Me.Radyq.AutoSize = True
        Me.Radyq.Location = New System.Drawing.Point(15, 42)
        Me.Radyq.Name = "Radyq"
        Me.Radyq.Size = New System.Drawing.Size(131, 16)
        Me.Radyq.TabIndex = 1
        Me.Radyq.Text = "按座次并同单位连排" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Radyq.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Radyq.UseVisualStyleBackColor = True
        'Radzc
        Me.Radzc.AutoSize = True
        Me.Radzc.Checked = True
        Me.Radzc.Location = New System.Drawing.Point(15, 20)
        Me.Radzc.Name = "Radzc"
        Me.Radzc.Size = New System.Drawing.Size(83, 16)
        Me.Radzc.TabIndex = 0
        Me.Radzc.TabStop = True
        Me.Radzc.Text = "按座次入座"
        Me.Radzc.UseVisualStyleBackColor = True
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(32, 481)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(0, 12)
        Me.Label3.TabIndex = 6
        'Butdeltc
        Me.Butdeltc.Location = New System.Drawing.Point(26, 222)
        Me.Butdeltc.Name = "Butdeltc"
        Me.Butdeltc.Size = New System.Drawing.Size(75, 28)
        Me.Butdeltc.TabIndex = 5
        Me.Butdeltc.Text = "清除填充"
        Me.Butdeltc.UseVisualStyleBackColor = True
        'Grsize
        Me.Grsize.Controls.Add(Me.Label2)
        Me.Grsize.Controls.Add(Me.NuUpDown1)
        Me.Grsize.Controls.Add(Me.Radwz)
        Me.Grsize.Controls.Add(Me.Raddx)
        Me.Grsize.Controls.Add(Me.Butleft)
        Me.Grsize.Controls.Add(Me.Butright)
        Me.Grsize.Controls.Add(Me.Buttop)
        Me.Grsize.Controls.Add(Me.Butboot)
        Me.Grsize.Location = New System.Drawing.Point(6, 112)
        Me.Grsize.Name = "Grsize"
        Me.Grsize.Size = New System.Drawing.Size(197, 104)
        Me.Grsize.TabIndex = 4
        Me.Grsize.TabStop = False
        Me.Grsize.Text = "大小"
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "每次移动"
        'NuUpDown1
        Me.NuUpDown1.Location = New System.Drawing.Point(16, 48)
        Me.NuUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NuUpDown1.Name = "NuUpDown1"
        Me.NuUpDown1.Size = New System.Drawing.Size(51, 21)
        Me.NuUpDown1.TabIndex = 5
        Me.NuUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        'Radwz
        Me.Radwz.AutoSize = True
        Me.Radwz.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Radwz.Location = New System.Drawing.Point(59, 71)
        Me.Radwz.Name = "Radwz"
        Me.Radwz.Size = New System.Drawing.Size(47, 16)
        Me.Radwz.TabIndex = 2
        Me.Radwz.Text = "位置"
        Me.Radwz.UseVisualStyleBackColor = True
        Me.Radwz.Visible = False
        'Raddx
        Me.Raddx.AutoSize = True
        Me.Raddx.Checked = True
        Me.Raddx.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Raddx.Location = New System.Drawing.Point(59, 20)
        Me.Raddx.Name = "Raddx"
        Me.Raddx.Size = New System.Drawing.Size(47, 16)
        Me.Raddx.TabIndex = 1
        Me.Raddx.TabStop = True
        Me.Raddx.Text = "大小"
        Me.Raddx.UseVisualStyleBackColor = True
        Me.Raddx.Visible = False
        'Butleft
        Me.Butleft.BackgroundImage = CType(resources.GetObject("Butleft.BackgroundImage"), System.Drawing.Image)
        Me.Butleft.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Butleft.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Butleft.Location = New System.Drawing.Point(96, 48)
        Me.Butleft.Name = "Butleft"
        Me.Butleft.Size = New System.Drawing.Size(30, 24)
        Me.Butleft.TabIndex = 0
        Me.Butleft.TabStop = False
        Me.Butleft.UseVisualStyleBackColor = True
        'Butright
        Me.Butright.BackgroundImage = CType(resources.GetObject("Butright.BackgroundImage"), System.Drawing.Image)
        Me.Butright.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Butright.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Butright.Location = New System.Drawing.Point(149, 48)
        Me.Butright.Name = "Butright"
        Me.Butright.Size = New System.Drawing.Size(30, 24)
        Me.Butright.TabIndex = 0
        Me.Butright.TabStop = False
        Me.Butright.UseVisualStyleBackColor = True
        'Buttop
        Me.Buttop.BackColor = System.Drawing.Color.Transparent
        Me.Buttop.BackgroundImage = CType(resources.GetObject("Buttop.BackgroundImage"), System.Drawing.Image)
        Me.Buttop.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Buttop.ForeColor = System.Drawing.Color.Transparent
        Me.Buttop.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Buttop.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Buttop.Location = New System.Drawing.Point(126, 20)
        Me.Buttop.Name = "Buttop"
        Me.Buttop.Size = New System.Drawing.Size(24, 30)
        Me.Buttop.TabIndex = 0
        Me.Buttop.TabStop = False
        Me.Buttop.UseVisualStyleBackColor = False
        'Butboot
        Me.Butboot.BackgroundImage = CType(resources.GetObject("Butboot.BackgroundImage"), System.Drawing.Image)
        Me.Butboot.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Butboot.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Butboot.Location = New System.Drawing.Point(124, 71)
        Me.Butboot.Name = "Butboot"
        Me.Butboot.Size = New System.Drawing.Size(24, 30)
        Me.Butboot.TabIndex = 0
        Me.Butboot.TabStop = False
        Me.Butboot.UseVisualStyleBackColor = True
        'Labinfo
        Me.Labinfo.AutoSize = True
        Me.Labinfo.Location = New System.Drawing.Point(16, 403)
        Me.Labinfo.Name = "Labinfo"
        Me.Labinfo.Size = New System.Drawing.Size(53, 12)
        Me.Labinfo.TabIndex = 2
        Me.Labinfo.Text = "座位信息"
        'Buttc
        Me.Buttc.Location = New System.Drawing.Point(109, 222)
        Me.Buttc.Name = "Buttc"
        Me.Buttc.Size = New System.Drawing.Size(75, 28)
        Me.Buttc.TabIndex = 1
        Me.Buttc.Text = "填充入座"
        Me.Buttc.UseVisualStyleBackColor = True
        'GroupBox1
        Me.GroupBox1.Controls.Add(Me.Texw)
        Me.GroupBox1.Controls.Add(Me.Texh)
        Me.GroupBox1.Controls.Add(Me.Labh)
        Me.GroupBox1.Controls.Add(Me.Labw)
        Me.GroupBox1.Controls.Add(Me.Radzx)
        Me.GroupBox1.Controls.Add(Me.Radhx)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Compaper)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(197, 103)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "纸张设置"
        'Texw
        Me.Texw.Location = New System.Drawing.Point(80, 46)
        Me.Texw.Name = "Texw"
        Me.Texw.Size = New System.Drawing.Size(35, 21)
        Me.Texw.TabIndex = 9
        'Texh
        Me.Texh.Location = New System.Drawing.Point(149, 45)
        Me.Texh.Name = "Texh"
        Me.Texh.Size = New System.Drawing.Size(35, 21)
        Me.Texh.TabIndex = 8
        'Labh
        Me.Labh.AutoSize = True
        Me.Labh.Location = New System.Drawing.Point(126, 49)
        Me.Labh.Name = "Labh"
        Me.Labh.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Labh.Size = New System.Drawing.Size(17, 12)
        Me.Labh.TabIndex = 6
        Me.Labh.Text = "高"
        'Labw
        Me.Labw.AutoSize = True
        Me.Labw.Location = New System.Drawing.Point(57, 51)
        Me.Labw.Name = "Labw"
        Me.Labw.Size = New System.Drawing.Size(17, 12)
        Me.Labw.TabIndex = 5
        Me.Labw.Text = "宽"
        'Radzx
        Me.Radzx.AutoSize = True
        Me.Radzx.Checked = True
        Me.Radzx.Location = New System.Drawing.Point(70, 77)
        Me.Radzx.Name = "Radzx"
        Me.Radzx.Size = New System.Drawing.Size(47, 16)
        Me.Radzx.TabIndex = 4
        Me.Radzx.TabStop = True
        Me.Radzx.Text = "纵向"
        Me.Radzx.UseVisualStyleBackColor = True
        'Radhx
        Me.Radhx.AutoSize = True
        Me.Radhx.Location = New System.Drawing.Point(20, 77)
        Me.Radhx.Name = "Radhx"
        Me.Radhx.Size = New System.Drawing.Size(47, 16)
        Me.Radhx.TabIndex = 3
        Me.Radhx.TabStop = True
        Me.Radhx.Text = "横向"
        Me.Radhx.UseVisualStyleBackColor = True
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "纸张"
        'Button1
        Me.Button1.Location = New System.Drawing.Point(133, 72)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(51, 25)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "确定"
        Me.Button1.UseVisualStyleBackColor = True
        'Compaper
        Me.Compaper.FormattingEnabled = True
        Me.Compaper.Location = New System.Drawing.Point(59, 20)
        Me.Compaper.Name = "Compaper"
        Me.Compaper.Size = New System.Drawing.Size(125, 20)
        Me.Compaper.TabIndex = 0
        'Grid3
        Me.Grid3.AllowUserResizing = FlexCell.ResizeEnum.None
        Me.Grid3.CheckedImage = CType(resources.GetObject("Grid3.CheckedImage"), System.Drawing.Bitmap)
        Me.Grid3.CommentIndicatorColor = System.Drawing.Color.White
        Me.Grid3.ContextMenuStrip = Me.ContextMenuStrip3
        Me.Grid3.DefaultFont = New System.Drawing.Font("宋体", 9.0!)
        Me.Grid3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Grid3.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Grid3.Location = New System.Drawing.Point(0, 0)
        Me.Grid3.Name = "Grid3"
        Me.Grid3.NullText = ""
        Me.Grid3.ScrollBars = FlexCell.ScrollBarsEnum.None
        Me.Grid3.ShowResizeTip = True
        Me.Grid3.Size = New System.Drawing.Size(836, 542)
        Me.Grid3.TabIndex = 0
        Me.Grid3.UncheckedImage = CType(resources.GetObject("Grid3.UncheckedImage"), System.Drawing.Bitmap)
        'ContextMenuStrip3
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SehMItem, Me.SesMItem, Me.SehMItemzxt, Me.SesMItemzxt, Me.SbtMItem, Me.SzhMItem, Me.NulzwMenuItem, Me.ToolStripSeparator5, Me.CutMItem, Me.CopyMItem, Me.PastMItem, Me.DelMItem, Me.ToolStripSeparator6, Me.ZdbhMItem, Me.ZdbhlefMItem})
        Me.ContextMenuStrip3.Name = "ContextMenuStrip3"
        Me.ContextMenuStrip3.Size = New System.Drawing.Size(191, 302)
        'SehMItem
        Me.SehMItem.Image = My.Resources.Resources.hepai
        Me.SehMItem.Name = "SehMItem"
        Me.SehMItem.Size = New System.Drawing.Size(190, 22)
        Me.SehMItem.Text = "设为座位（横）"
        'SesMItem
        Me.SesMItem.Image = My.Resources.Resources.shupai
        Me.SesMItem.Name = "SesMItem"
        Me.SesMItem.Size = New System.Drawing.Size(190, 22)
        Me.SesMItem.Text = "设为座位（竖）"
        'SehMItemzxt
        Me.SehMItemzxt.Image = My.Resources.Resources.hepaizxt
        Me.SehMItemzxt.Name = "SehMItemzxt"
        Me.SehMItemzxt.Size = New System.Drawing.Size(190, 22)
        Me.SehMItemzxt.Text = "设为主席台座位（横）"
        'SesMItemzxt
        Me.SesMItemzxt.Image = My.Resources.Resources.shupaizxt
        Me.SesMItemzxt.Name = "SesMItemzxt"
        Me.SesMItemzxt.Size = New System.Drawing.Size(190, 22)
        Me.SesMItemzxt.Text = "设为主席台座位（竖）"
        'SbtMItem
        Me.SbtMItem.Image = My.Resources.Resources.biaoti
        Me.SbtMItem.Name = "SbtMItem"
        Me.SbtMItem.Size = New System.Drawing.Size(190, 22)
        Me.SbtMItem.Text = "设置为标题"
        'SzhMItem
        Me.SzhMItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.zhMItem, Me.phMItem})
        Me.SzhMItem.Image = My.Resources.Resources.zhao
        Me.SzhMItem.Name = "SzhMItem"
        Me.SzhMItem.Size = New System.Drawing.Size(190, 22)
        Me.SzhMItem.Text = "设置为座排号"
        'zhMItem
        Me.zhMItem.Name = "zhMItem"
        Me.zhMItem.Size = New System.Drawing.Size(94, 22)
        Me.zhMItem.Text = "座号"
        'phMItem
        Me.phMItem.Name = "phMItem"
        Me.phMItem.Size = New System.Drawing.Size(94, 22)
        Me.phMItem.Text = "排号"
        'NulzwMenuItem
        Me.NulzwMenuItem.Image = My.Resources.Resources.kzw
        Me.NulzwMenuItem.Name = "NulzwMenuItem"
        Me.NulzwMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.NulzwMenuItem.Text = "设为空座位"
        'ToolStripSeparator5
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(187, 6)
        'CutMItem
        Me.CutMItem.Image = My.Resources.Resources.cut
        Me.CutMItem.Name = "CutMItem"
        Me.CutMItem.Size = New System.Drawing.Size(190, 22)
        Me.CutMItem.Text = "剪切座位"
        'CopyMItem
        Me.CopyMItem.Image = My.Resources.Resources.copy
        Me.CopyMItem.Name = "CopyMItem"
        Me.CopyMItem.Size = New System.Drawing.Size(190, 22)
        Me.CopyMItem.Text = "复制座位"
        'PastMItem
        Me.PastMItem.Image = My.Resources.Resources.past
        Me.PastMItem.Name = "PastMItem"
        Me.PastMItem.Size = New System.Drawing.Size(190, 22)
        Me.PastMItem.Text = "粘贴座位"
        'DelMItem
        Me.DelMItem.Image = My.Resources.Resources.del
        Me.DelMItem.Name = "DelMItem"
        Me.DelMItem.Size = New System.Drawing.Size(190, 22)
        Me.DelMItem.Text = "删除座位"
        'ToolStripSeparator6
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(187, 6)
        'ZdbhMItem
        Me.ZdbhMItem.Image = My.Resources.Resources.zdbhltor
        Me.ZdbhMItem.Name = "ZdbhMItem"
        Me.ZdbhMItem.Size = New System.Drawing.Size(190, 22)
        Me.ZdbhMItem.Text = "自动编座号(左右)"
        'ZdbhlefMItem
        Me.ZdbhlefMItem.Image = My.Resources.Resources.zdbhrotl
        Me.ZdbhlefMItem.Name = "ZdbhlefMItem"
        Me.ZdbhlefMItem.Size = New System.Drawing.Size(190, 22)
        Me.ZdbhlefMItem.Text = "自动编座号(右左)"
        'Form1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1070, 646)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "开会排座次系统"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Grsize.ResumeLayout(False)
        Me.Grsize.PerformLayout()
        CType(Me.NuUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ContextMenuStrip3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
