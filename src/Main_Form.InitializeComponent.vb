Partial Class Main_Form
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    '''<summary>
    '''Required method for Designer support - do not modify
    '''the contents of this method with the code editor.
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("烂笔头", 8, 8)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main_Form))
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("搜索", 9, 9)
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("书签", 10, 10)
        Me.FormBoder = New System.Windows.Forms.SplitContainer
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Dir_TreeView = New System.Windows.Forms.TreeView
        Me.TreeMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.新建记录NC = New System.Windows.Forms.ToolStripMenuItem
        Me.新建目录NM = New System.Windows.Forms.ToolStripMenuItem
        Me.删除记录DC = New System.Windows.Forms.ToolStripMenuItem
        Me.合并子级EN = New System.Windows.Forms.ToolStripMenuItem
        Me.添加照片AP = New System.Windows.Forms.ToolStripMenuItem
        Me.清除照片DP = New System.Windows.Forms.ToolStripMenuItem
        Me.Separator5 = New System.Windows.Forms.ToolStripSeparator
        Me.加入书签AM = New System.Windows.Forms.ToolStripComboBox
        Me.TreeImage = New System.Windows.Forms.ImageList(Me.components)
        Me.Com_DB = New System.Windows.Forms.ComboBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Search_TreeView = New System.Windows.Forms.TreeView
        Me.TextBox_FindText = New System.Windows.Forms.TextBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Mark_TreeView = New System.Windows.Forms.TreeView
        Me.MarkMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.新建分类MenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.删除书签MenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip_Tree = New System.Windows.Forms.StatusStrip
        Me.Status_CurNode = New System.Windows.Forms.ToolStripStatusLabel
        Me.ProgressBar_Tree = New System.Windows.Forms.ToolStripProgressBar
        Me.ConBoder = New System.Windows.Forms.SplitContainer
        Me.ConText = New System.Windows.Forms.RichTextBox
        Me.RichTextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.已阅_Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.撤销_Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.RichTextSep0 = New System.Windows.Forms.ToolStripSeparator
        Me.剪切_Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.复制_Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.粘贴_Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.粘贴文本_Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.删除_Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.RichTextSep3 = New System.Windows.Forms.ToolStripSeparator
        Me.插入_Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.符号_Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.时间_Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.日期_Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.日期时间_Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.图片_Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.RichTextSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.全选_Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.查找_Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.替换_Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.RichTextSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.段落_Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.字体_Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.PictureNode = New System.Windows.Forms.PictureBox
        Me.CM_Pic = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.自动缩放AS = New System.Windows.Forms.ToolStripMenuItem
        Me.图片简介IToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.查看简介VToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.保存简介SToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.添加图片AT = New System.Windows.Forms.ToolStripMenuItem
        Me.导出图片EP = New System.Windows.Forms.ToolStripMenuItem
        Me.全部导出AP = New System.Windows.Forms.ToolStripMenuItem
        Me.删除图片DP = New System.Windows.Forms.ToolStripMenuItem
        Me.清空图片DA = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip_Con = New System.Windows.Forms.ToolStrip
        Me.新建NToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.打开OToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.保存SToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.撤销UToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.重做RToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.还原ToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.剪切UToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.复制CToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.粘贴PToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.自动换行_ToolStrip = New System.Windows.Forms.ToolStripButton
        Me.格式字体_ToolStrip = New System.Windows.Forms.ToolStripButton
        Me.段落格式_ToolStrip = New System.Windows.Forms.ToolStripSplitButton
        Me.居中Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.左Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.右Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip0 = New System.Windows.Forms.ToolStripSeparator
        Me.作为上标Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.作为下标Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1 = New System.Windows.Forms.ToolStripSeparator
        Me.首行缩进Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.项目符号Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.格式刷_ToolStrip = New System.Windows.Forms.ToolStripButton
        Me.清除格式_ToolStrip = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.帮助LToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.文件FToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.新建NToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.打开OToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.保存SToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.另存为AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.导出EToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.退出XToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.编辑EToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.撤消UToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.重做RToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.剪切TToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.复制CToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.粘贴PToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.全选AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.查找FToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.替换HToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.工具TToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.删除所有断行MenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.删除所有空行MenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.分割当前记录MenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.插入特殊符号MenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.设置常用短语MenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.处理多个文本MenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Separator_Tool = New System.Windows.Forms.ToolStripSeparator
        Me.文本相关转换MenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.半角全角转换MenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.全角半角转换MenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.中英标点转换MenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.英中标点转换MenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.大写小写转换MenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.小写大写转换MenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.转换文本编码MenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.辅助ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Tool_计算器 = New System.Windows.Forms.ToolStripMenuItem
        Me.Tool_命令行 = New System.Windows.Forms.ToolStripMenuItem
        Me.Tool_讲述人 = New System.Windows.Forms.ToolStripMenuItem
        Me.Tool_放大镜 = New System.Windows.Forms.ToolStripMenuItem
        Me.Tool_屏幕键盘 = New System.Windows.Forms.ToolStripMenuItem
        Me.Tool_语音识别 = New System.Windows.Forms.ToolStripMenuItem
        Me.Tool_截图工具 = New System.Windows.Forms.ToolStripMenuItem
        Me.系统SToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.修改密码Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.清除密码Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.Separator_ma = New System.Windows.Forms.ToolStripSeparator
        Me.压缩数据Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.Separator_Cp = New System.Windows.Forms.ToolStripSeparator
        Me.系统设置_Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.检查更新_Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip_Con = New System.Windows.Forms.StatusStrip
        Me.RichTextStatu = New System.Windows.Forms.ToolStripStatusLabel
        Me.TackPlace = New System.Windows.Forms.ToolStripStatusLabel
        Me.ProgressBar_Con = New System.Windows.Forms.ToolStripProgressBar
        Me.NodePre = New System.Windows.Forms.ToolStripStatusLabel
        Me.NodeExp = New System.Windows.Forms.ToolStripStatusLabel
        Me.NodeNex = New System.Windows.Forms.ToolStripStatusLabel
        Me.ADWeb = New System.Windows.Forms.WebBrowser
        Me.OpenFileAll = New System.Windows.Forms.OpenFileDialog
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.SaveFileAll = New System.Windows.Forms.SaveFileDialog
        Me.AllFolderBrowser = New System.Windows.Forms.FolderBrowserDialog
        Me.AD_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.清除密码CM = New System.Windows.Forms.ToolStripMenuItem
        Me.加密记录JM = New System.Windows.Forms.ToolStripMenuItem
        Me.AutoSave_Timer = New System.Windows.Forms.Timer(Me.components)
        CType(Me.FormBoder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FormBoder.Panel1.SuspendLayout()
        Me.FormBoder.Panel2.SuspendLayout()
        Me.FormBoder.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TreeMenuStrip.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.MarkMenuStrip.SuspendLayout()
        Me.StatusStrip_Tree.SuspendLayout()
        CType(Me.ConBoder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ConBoder.Panel1.SuspendLayout()
        Me.ConBoder.Panel2.SuspendLayout()
        Me.ConBoder.SuspendLayout()
        Me.RichTextMenu.SuspendLayout()
        CType(Me.PictureNode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CM_Pic.SuspendLayout()
        Me.ToolStrip_Con.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip_Con.SuspendLayout()
        Me.SuspendLayout()
        '
        'FormBoder
        '
        Me.FormBoder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FormBoder.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.FormBoder.Location = New System.Drawing.Point(0, 0)
        Me.FormBoder.Name = "FormBoder"
        '
        'FormBoder.Panel1
        '
        Me.FormBoder.Panel1.Controls.Add(Me.TabControl1)
        Me.FormBoder.Panel1.Controls.Add(Me.StatusStrip_Tree)
        '
        'FormBoder.Panel2
        '
        Me.FormBoder.Panel2.Controls.Add(Me.ConBoder)
        Me.FormBoder.Panel2.Controls.Add(Me.ToolStrip_Con)
        Me.FormBoder.Panel2.Controls.Add(Me.MenuStrip1)
        Me.FormBoder.Panel2.Controls.Add(Me.StatusStrip_Con)
        Me.FormBoder.Panel2.Controls.Add(Me.ADWeb)
        Me.FormBoder.Size = New System.Drawing.Size(640, 381)
        Me.FormBoder.SplitterDistance = 188
        Me.FormBoder.TabIndex = 2
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(188, 359)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Dir_TreeView)
        Me.TabPage1.Controls.Add(Me.Com_DB)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(180, 333)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "目录"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Dir_TreeView
        '
        Me.Dir_TreeView.AllowDrop = True
        Me.Dir_TreeView.ContextMenuStrip = Me.TreeMenuStrip
        Me.Dir_TreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Dir_TreeView.HideSelection = False
        Me.Dir_TreeView.ImageIndex = 0
        Me.Dir_TreeView.ImageList = Me.TreeImage
        Me.Dir_TreeView.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Dir_TreeView.LabelEdit = True
        Me.Dir_TreeView.Location = New System.Drawing.Point(3, 23)
        Me.Dir_TreeView.Name = "Dir_TreeView"
        TreeNode1.ImageIndex = 8
        TreeNode1.Name = "烂笔头"
        TreeNode1.SelectedImageIndex = 8
        TreeNode1.Text = "烂笔头"
        Me.Dir_TreeView.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1})
        Me.Dir_TreeView.SelectedImageIndex = 1
        Me.Dir_TreeView.ShowNodeToolTips = True
        Me.Dir_TreeView.Size = New System.Drawing.Size(174, 307)
        Me.Dir_TreeView.TabIndex = 0
        '
        'TreeMenuStrip
        '
        Me.TreeMenuStrip.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TreeMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.新建记录NC, Me.新建目录NM, Me.删除记录DC, Me.合并子级EN, Me.添加照片AP, Me.清除照片DP, Me.Separator5, Me.加入书签AM})
        Me.TreeMenuStrip.Name = "ContextMenuStrip1"
        Me.TreeMenuStrip.Size = New System.Drawing.Size(151, 171)
        '
        '新建记录NC
        '
        Me.新建记录NC.Name = "新建记录NC"
        Me.新建记录NC.Size = New System.Drawing.Size(150, 22)
        Me.新建记录NC.Text = "新建记录(&N)"
        '
        '新建目录NM
        '
        Me.新建目录NM.Name = "新建目录NM"
        Me.新建目录NM.Size = New System.Drawing.Size(150, 22)
        Me.新建目录NM.Text = "新建目录(&M)"
        '
        '删除记录DC
        '
        Me.删除记录DC.Name = "删除记录DC"
        Me.删除记录DC.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Back) _
                    Or System.Windows.Forms.Keys.Delete), System.Windows.Forms.Keys)
        Me.删除记录DC.ShowShortcutKeys = False
        Me.删除记录DC.Size = New System.Drawing.Size(150, 22)
        Me.删除记录DC.Text = "删除记录(&D)"
        '
        '合并子级EN
        '
        Me.合并子级EN.Name = "合并子级EN"
        Me.合并子级EN.Size = New System.Drawing.Size(150, 22)
        Me.合并子级EN.Text = "合并子级(&E)"
        '
        '添加照片AP
        '
        Me.添加照片AP.Name = "添加照片AP"
        Me.添加照片AP.Size = New System.Drawing.Size(150, 22)
        Me.添加照片AP.Text = "添加照片(&P)"
        '
        '清除照片DP
        '
        Me.清除照片DP.Name = "清除照片DP"
        Me.清除照片DP.Size = New System.Drawing.Size(150, 22)
        Me.清除照片DP.Text = "清除照片(&C)"
        '
        'Separator5
        '
        Me.Separator5.Name = "Separator5"
        Me.Separator5.Size = New System.Drawing.Size(147, 6)
        '
        '加入书签AM
        '
        Me.加入书签AM.Name = "加入书签AM"
        Me.加入书签AM.Size = New System.Drawing.Size(90, 25)
        Me.加入书签AM.Text = "加入书签"
        '
        'TreeImage
        '
        Me.TreeImage.ImageStream = CType(resources.GetObject("TreeImage.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.TreeImage.TransparentColor = System.Drawing.Color.Transparent
        Me.TreeImage.Images.SetKeyName(0, "tree_folder.png")
        Me.TreeImage.Images.SetKeyName(1, "tree_folder_open.png")
        Me.TreeImage.Images.SetKeyName(2, "tree_mydoc.png")
        Me.TreeImage.Images.SetKeyName(3, "tree_mymusic.png")
        Me.TreeImage.Images.SetKeyName(4, "tree_mypic.png")
        Me.TreeImage.Images.SetKeyName(5, "tree_mydoc.png")
        Me.TreeImage.Images.SetKeyName(6, "tree_mymusic.png")
        Me.TreeImage.Images.SetKeyName(7, "tree_mypic.png")
        Me.TreeImage.Images.SetKeyName(8, "tree_mycomputer.png")
        Me.TreeImage.Images.SetKeyName(9, "tree_mydesk.png")
        Me.TreeImage.Images.SetKeyName(10, "tree_mydoc.png")
        Me.TreeImage.Images.SetKeyName(11, "Lock.png")
        '
        'Com_DB
        '
        Me.Com_DB.Dock = System.Windows.Forms.DockStyle.Top
        Me.Com_DB.FormattingEnabled = True
        Me.Com_DB.Location = New System.Drawing.Point(3, 3)
        Me.Com_DB.Name = "Com_DB"
        Me.Com_DB.Size = New System.Drawing.Size(174, 20)
        Me.Com_DB.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Search_TreeView)
        Me.TabPage2.Controls.Add(Me.TextBox_FindText)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(180, 333)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "搜索"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Search_TreeView
        '
        Me.Search_TreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Search_TreeView.HideSelection = False
        Me.Search_TreeView.ImageIndex = 0
        Me.Search_TreeView.ImageList = Me.TreeImage
        Me.Search_TreeView.Location = New System.Drawing.Point(3, 24)
        Me.Search_TreeView.Name = "Search_TreeView"
        TreeNode2.ImageIndex = 9
        TreeNode2.Name = "搜索"
        TreeNode2.SelectedImageIndex = 9
        TreeNode2.Text = "搜索"
        Me.Search_TreeView.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode2})
        Me.Search_TreeView.SelectedImageIndex = 0
        Me.Search_TreeView.Size = New System.Drawing.Size(174, 306)
        Me.Search_TreeView.TabIndex = 3
        '
        'TextBox_FindText
        '
        Me.TextBox_FindText.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox_FindText.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TextBox_FindText.Location = New System.Drawing.Point(3, 3)
        Me.TextBox_FindText.Name = "TextBox_FindText"
        Me.TextBox_FindText.Size = New System.Drawing.Size(174, 21)
        Me.TextBox_FindText.TabIndex = 13
        Me.TextBox_FindText.Text = "键入您要搜索的内容："
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Mark_TreeView)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(180, 333)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "书签"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Mark_TreeView
        '
        Me.Mark_TreeView.AllowDrop = True
        Me.Mark_TreeView.ContextMenuStrip = Me.MarkMenuStrip
        Me.Mark_TreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Mark_TreeView.HideSelection = False
        Me.Mark_TreeView.ImageIndex = 0
        Me.Mark_TreeView.ImageList = Me.TreeImage
        Me.Mark_TreeView.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Mark_TreeView.LabelEdit = True
        Me.Mark_TreeView.Location = New System.Drawing.Point(3, 3)
        Me.Mark_TreeView.Name = "Mark_TreeView"
        TreeNode3.ImageIndex = 10
        TreeNode3.Name = "书签"
        TreeNode3.SelectedImageIndex = 10
        TreeNode3.Text = "书签"
        Me.Mark_TreeView.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode3})
        Me.Mark_TreeView.SelectedImageIndex = 0
        Me.Mark_TreeView.Size = New System.Drawing.Size(174, 327)
        Me.Mark_TreeView.TabIndex = 0
        '
        'MarkMenuStrip
        '
        Me.MarkMenuStrip.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MarkMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.新建分类MenuItem, Me.删除书签MenuItem})
        Me.MarkMenuStrip.Name = "ContextMenuStrip1"
        Me.MarkMenuStrip.Size = New System.Drawing.Size(119, 48)
        '
        '新建分类MenuItem
        '
        Me.新建分类MenuItem.Name = "新建分类MenuItem"
        Me.新建分类MenuItem.Size = New System.Drawing.Size(118, 22)
        Me.新建分类MenuItem.Text = "新建分类"
        '
        '删除书签MenuItem
        '
        Me.删除书签MenuItem.Name = "删除书签MenuItem"
        Me.删除书签MenuItem.Size = New System.Drawing.Size(118, 22)
        Me.删除书签MenuItem.Text = "删除书签"
        '
        'StatusStrip_Tree
        '
        Me.StatusStrip_Tree.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Status_CurNode, Me.ProgressBar_Tree})
        Me.StatusStrip_Tree.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.StatusStrip_Tree.Location = New System.Drawing.Point(0, 359)
        Me.StatusStrip_Tree.Name = "StatusStrip_Tree"
        Me.StatusStrip_Tree.Size = New System.Drawing.Size(188, 22)
        Me.StatusStrip_Tree.SizingGrip = False
        Me.StatusStrip_Tree.TabIndex = 0
        Me.StatusStrip_Tree.Text = "状态栏"
        '
        'Status_CurNode
        '
        Me.Status_CurNode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Status_CurNode.Name = "Status_CurNode"
        Me.Status_CurNode.Size = New System.Drawing.Size(35, 17)
        Me.Status_CurNode.Text = "当前:"
        '
        'ProgressBar_Tree
        '
        Me.ProgressBar_Tree.Name = "ProgressBar_Tree"
        Me.ProgressBar_Tree.Size = New System.Drawing.Size(80, 15)
        Me.ProgressBar_Tree.ToolTipText = "正在处理子节点......"
        Me.ProgressBar_Tree.Visible = False
        '
        'ConBoder
        '
        Me.ConBoder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ConBoder.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.ConBoder.Location = New System.Drawing.Point(0, 50)
        Me.ConBoder.Name = "ConBoder"
        Me.ConBoder.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'ConBoder.Panel1
        '
        Me.ConBoder.Panel1.Controls.Add(Me.ConText)
        Me.ConBoder.Panel1MinSize = 0
        '
        'ConBoder.Panel2
        '
        Me.ConBoder.Panel2.Controls.Add(Me.PictureNode)
        Me.ConBoder.Panel2MinSize = 0
        Me.ConBoder.Size = New System.Drawing.Size(448, 309)
        Me.ConBoder.SplitterDistance = 166
        Me.ConBoder.TabIndex = 4
        '
        'ConText
        '
        Me.ConText.ContextMenuStrip = Me.RichTextMenu
        Me.ConText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ConText.EnableAutoDragDrop = True
        Me.ConText.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ConText.HideSelection = False
        Me.ConText.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.ConText.Location = New System.Drawing.Point(0, 0)
        Me.ConText.Name = "ConText"
        Me.ConText.Size = New System.Drawing.Size(448, 166)
        Me.ConText.TabIndex = 0
        Me.ConText.Text = ""
        '
        'RichTextMenu
        '
        Me.RichTextMenu.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RichTextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.已阅_Tool, Me.撤销_Tool, Me.RichTextSep0, Me.剪切_Tool, Me.复制_Tool, Me.粘贴_Tool, Me.粘贴文本_Tool, Me.删除_Tool, Me.RichTextSep3, Me.插入_Tool, Me.RichTextSep1, Me.全选_Tool, Me.查找_Tool, Me.替换_Tool, Me.RichTextSep2, Me.段落_Tool, Me.字体_Tool})
        Me.RichTextMenu.Name = "ContextMenuStrip2"
        Me.RichTextMenu.Size = New System.Drawing.Size(137, 314)
        '
        '已阅_Tool
        '
        Me.已阅_Tool.Name = "已阅_Tool"
        Me.已阅_Tool.Size = New System.Drawing.Size(136, 22)
        Me.已阅_Tool.Text = "已阅(&Y)"
        '
        '撤销_Tool
        '
        Me.撤销_Tool.Name = "撤销_Tool"
        Me.撤销_Tool.Size = New System.Drawing.Size(136, 22)
        Me.撤销_Tool.Text = "撤销(&U)"
        '
        'RichTextSep0
        '
        Me.RichTextSep0.Name = "RichTextSep0"
        Me.RichTextSep0.Size = New System.Drawing.Size(133, 6)
        '
        '剪切_Tool
        '
        Me.剪切_Tool.Name = "剪切_Tool"
        Me.剪切_Tool.Size = New System.Drawing.Size(136, 22)
        Me.剪切_Tool.Text = "剪切(&T)"
        '
        '复制_Tool
        '
        Me.复制_Tool.Name = "复制_Tool"
        Me.复制_Tool.Size = New System.Drawing.Size(136, 22)
        Me.复制_Tool.Text = "复制(&C)"
        '
        '粘贴_Tool
        '
        Me.粘贴_Tool.Name = "粘贴_Tool"
        Me.粘贴_Tool.Size = New System.Drawing.Size(136, 22)
        Me.粘贴_Tool.Text = "粘贴(&P)"
        '
        '粘贴文本_Tool
        '
        Me.粘贴文本_Tool.Name = "粘贴文本_Tool"
        Me.粘贴文本_Tool.Size = New System.Drawing.Size(136, 22)
        Me.粘贴文本_Tool.Text = "粘贴文本(&N)"
        '
        '删除_Tool
        '
        Me.删除_Tool.Name = "删除_Tool"
        Me.删除_Tool.Size = New System.Drawing.Size(136, 22)
        Me.删除_Tool.Text = "删除(&D)"
        '
        'RichTextSep3
        '
        Me.RichTextSep3.Name = "RichTextSep3"
        Me.RichTextSep3.Size = New System.Drawing.Size(133, 6)
        '
        '插入_Tool
        '
        Me.插入_Tool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.符号_Tool, Me.时间_Tool, Me.日期_Tool, Me.日期时间_Tool, Me.图片_Tool})
        Me.插入_Tool.Name = "插入_Tool"
        Me.插入_Tool.Size = New System.Drawing.Size(136, 22)
        Me.插入_Tool.Text = "插入文本(&I)"
        '
        '符号_Tool
        '
        Me.符号_Tool.Name = "符号_Tool"
        Me.符号_Tool.Size = New System.Drawing.Size(166, 22)
        Me.符号_Tool.Text = "符号(!@#$%^&*...)"
        '
        '时间_Tool
        '
        Me.时间_Tool.Name = "时间_Tool"
        Me.时间_Tool.Size = New System.Drawing.Size(166, 22)
        Me.时间_Tool.Text = "时间(05:02)"
        '
        '日期_Tool
        '
        Me.日期_Tool.Name = "日期_Tool"
        Me.日期_Tool.Size = New System.Drawing.Size(166, 22)
        Me.日期_Tool.Text = "日期(13-05-17)"
        '
        '日期时间_Tool
        '
        Me.日期时间_Tool.Name = "日期时间_Tool"
        Me.日期时间_Tool.Size = New System.Drawing.Size(166, 22)
        Me.日期时间_Tool.Text = "日期时间"
        '
        '图片_Tool
        '
        Me.图片_Tool.Name = "图片_Tool"
        Me.图片_Tool.Size = New System.Drawing.Size(166, 22)
        Me.图片_Tool.Text = "自定义图片"
        '
        'RichTextSep1
        '
        Me.RichTextSep1.Name = "RichTextSep1"
        Me.RichTextSep1.Size = New System.Drawing.Size(133, 6)
        '
        '全选_Tool
        '
        Me.全选_Tool.Name = "全选_Tool"
        Me.全选_Tool.Size = New System.Drawing.Size(136, 22)
        Me.全选_Tool.Text = "全选(&A)"
        '
        '查找_Tool
        '
        Me.查找_Tool.Name = "查找_Tool"
        Me.查找_Tool.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.查找_Tool.ShowShortcutKeys = False
        Me.查找_Tool.Size = New System.Drawing.Size(136, 22)
        Me.查找_Tool.Text = "查找(&F)"
        '
        '替换_Tool
        '
        Me.替换_Tool.Name = "替换_Tool"
        Me.替换_Tool.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.替换_Tool.ShowShortcutKeys = False
        Me.替换_Tool.Size = New System.Drawing.Size(136, 22)
        Me.替换_Tool.Text = "替换(&H)"
        '
        'RichTextSep2
        '
        Me.RichTextSep2.Name = "RichTextSep2"
        Me.RichTextSep2.Size = New System.Drawing.Size(133, 6)
        '
        '段落_Tool
        '
        Me.段落_Tool.Name = "段落_Tool"
        Me.段落_Tool.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.段落_Tool.ShowShortcutKeys = False
        Me.段落_Tool.Size = New System.Drawing.Size(136, 22)
        Me.段落_Tool.Text = "段落格式(&G)"
        '
        '字体_Tool
        '
        Me.字体_Tool.Name = "字体_Tool"
        Me.字体_Tool.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.字体_Tool.ShowShortcutKeys = False
        Me.字体_Tool.Size = New System.Drawing.Size(136, 22)
        Me.字体_Tool.Text = "字体格式(&W)"
        '
        'PictureNode
        '
        Me.PictureNode.BackColor = System.Drawing.SystemColors.Window
        Me.PictureNode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureNode.ContextMenuStrip = Me.CM_Pic
        Me.PictureNode.Location = New System.Drawing.Point(3, 2)
        Me.PictureNode.Name = "PictureNode"
        Me.PictureNode.Size = New System.Drawing.Size(448, 133)
        Me.PictureNode.TabIndex = 0
        Me.PictureNode.TabStop = False
        '
        'CM_Pic
        '
        Me.CM_Pic.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.CM_Pic.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.自动缩放AS, Me.图片简介IToolStripMenuItem, Me.添加图片AT, Me.导出图片EP, Me.全部导出AP, Me.删除图片DP, Me.清空图片DA})
        Me.CM_Pic.Name = "CM_Pic"
        Me.CM_Pic.Size = New System.Drawing.Size(137, 158)
        '
        '自动缩放AS
        '
        Me.自动缩放AS.Checked = True
        Me.自动缩放AS.CheckOnClick = True
        Me.自动缩放AS.CheckState = System.Windows.Forms.CheckState.Checked
        Me.自动缩放AS.Name = "自动缩放AS"
        Me.自动缩放AS.Size = New System.Drawing.Size(136, 22)
        Me.自动缩放AS.Text = "自动缩放(&Z)"
        '
        '图片简介IToolStripMenuItem
        '
        Me.图片简介IToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.查看简介VToolStripMenuItem, Me.保存简介SToolStripMenuItem})
        Me.图片简介IToolStripMenuItem.Name = "图片简介IToolStripMenuItem"
        Me.图片简介IToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.图片简介IToolStripMenuItem.Text = "图片简介(&I)"
        '
        '查看简介VToolStripMenuItem
        '
        Me.查看简介VToolStripMenuItem.CheckOnClick = True
        Me.查看简介VToolStripMenuItem.Name = "查看简介VToolStripMenuItem"
        Me.查看简介VToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.查看简介VToolStripMenuItem.Text = "查看简介(&V)"
        '
        '保存简介SToolStripMenuItem
        '
        Me.保存简介SToolStripMenuItem.Name = "保存简介SToolStripMenuItem"
        Me.保存简介SToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.保存简介SToolStripMenuItem.Text = "保存简介(&S)"
        '
        '添加图片AT
        '
        Me.添加图片AT.Name = "添加图片AT"
        Me.添加图片AT.Size = New System.Drawing.Size(136, 22)
        Me.添加图片AT.Text = "添加图片(&T)"
        '
        '导出图片EP
        '
        Me.导出图片EP.Name = "导出图片EP"
        Me.导出图片EP.Size = New System.Drawing.Size(136, 22)
        Me.导出图片EP.Text = "导出图片(&E)"
        '
        '全部导出AP
        '
        Me.全部导出AP.Name = "全部导出AP"
        Me.全部导出AP.Size = New System.Drawing.Size(136, 22)
        Me.全部导出AP.Text = "全部导出(&A)"
        '
        '删除图片DP
        '
        Me.删除图片DP.Name = "删除图片DP"
        Me.删除图片DP.Size = New System.Drawing.Size(136, 22)
        Me.删除图片DP.Text = "删除图片(&D)"
        '
        '清空图片DA
        '
        Me.清空图片DA.Name = "清空图片DA"
        Me.清空图片DA.Size = New System.Drawing.Size(136, 22)
        Me.清空图片DA.Text = "清空图片(&C)"
        '
        'ToolStrip_Con
        '
        Me.ToolStrip_Con.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.新建NToolStripButton, Me.打开OToolStripButton, Me.保存SToolStripButton, Me.toolStripSeparator6, Me.撤销UToolStripButton, Me.重做RToolStripButton, Me.还原ToolStripButton, Me.toolStripSeparator7, Me.剪切UToolStripButton, Me.复制CToolStripButton, Me.粘贴PToolStripButton, Me.ToolStripSeparator5, Me.自动换行_ToolStrip, Me.格式字体_ToolStrip, Me.段落格式_ToolStrip, Me.格式刷_ToolStrip, Me.清除格式_ToolStrip, Me.toolStripSeparator4, Me.帮助LToolStripButton})
        Me.ToolStrip_Con.Location = New System.Drawing.Point(0, 25)
        Me.ToolStrip_Con.Name = "ToolStrip_Con"
        Me.ToolStrip_Con.Size = New System.Drawing.Size(448, 25)
        Me.ToolStrip_Con.TabIndex = 1
        Me.ToolStrip_Con.Text = "ToolStrip2"
        '
        '新建NToolStripButton
        '
        Me.新建NToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.新建NToolStripButton.Image = CType(resources.GetObject("新建NToolStripButton.Image"), System.Drawing.Image)
        Me.新建NToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.新建NToolStripButton.Name = "新建NToolStripButton"
        Me.新建NToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.新建NToolStripButton.Text = "新建"
        Me.新建NToolStripButton.ToolTipText = "新建"
        '
        '打开OToolStripButton
        '
        Me.打开OToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.打开OToolStripButton.Image = CType(resources.GetObject("打开OToolStripButton.Image"), System.Drawing.Image)
        Me.打开OToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.打开OToolStripButton.Name = "打开OToolStripButton"
        Me.打开OToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.打开OToolStripButton.Text = "打开"
        '
        '保存SToolStripButton
        '
        Me.保存SToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.保存SToolStripButton.Image = CType(resources.GetObject("保存SToolStripButton.Image"), System.Drawing.Image)
        Me.保存SToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.保存SToolStripButton.Name = "保存SToolStripButton"
        Me.保存SToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.保存SToolStripButton.Text = "保存"
        '
        'toolStripSeparator6
        '
        Me.toolStripSeparator6.Name = "toolStripSeparator6"
        Me.toolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        '撤销UToolStripButton
        '
        Me.撤销UToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.撤销UToolStripButton.Image = CType(resources.GetObject("撤销UToolStripButton.Image"), System.Drawing.Image)
        Me.撤销UToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.撤销UToolStripButton.Name = "撤销UToolStripButton"
        Me.撤销UToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.撤销UToolStripButton.Text = "撤销"
        '
        '重做RToolStripButton
        '
        Me.重做RToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.重做RToolStripButton.Image = CType(resources.GetObject("重做RToolStripButton.Image"), System.Drawing.Image)
        Me.重做RToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.重做RToolStripButton.Name = "重做RToolStripButton"
        Me.重做RToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.重做RToolStripButton.Text = "重做"
        Me.重做RToolStripButton.ToolTipText = "重做(R)"
        '
        '还原ToolStripButton
        '
        Me.还原ToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.还原ToolStripButton.Image = CType(resources.GetObject("还原ToolStripButton.Image"), System.Drawing.Image)
        Me.还原ToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.还原ToolStripButton.Name = "还原ToolStripButton"
        Me.还原ToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.还原ToolStripButton.Text = "还原"
        '
        'toolStripSeparator7
        '
        Me.toolStripSeparator7.Name = "toolStripSeparator7"
        Me.toolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        '剪切UToolStripButton
        '
        Me.剪切UToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.剪切UToolStripButton.Image = CType(resources.GetObject("剪切UToolStripButton.Image"), System.Drawing.Image)
        Me.剪切UToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.剪切UToolStripButton.Name = "剪切UToolStripButton"
        Me.剪切UToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.剪切UToolStripButton.Text = "剪切"
        '
        '复制CToolStripButton
        '
        Me.复制CToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.复制CToolStripButton.Image = CType(resources.GetObject("复制CToolStripButton.Image"), System.Drawing.Image)
        Me.复制CToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.复制CToolStripButton.Name = "复制CToolStripButton"
        Me.复制CToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.复制CToolStripButton.Text = "复制"
        '
        '粘贴PToolStripButton
        '
        Me.粘贴PToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.粘贴PToolStripButton.Image = CType(resources.GetObject("粘贴PToolStripButton.Image"), System.Drawing.Image)
        Me.粘贴PToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.粘贴PToolStripButton.Name = "粘贴PToolStripButton"
        Me.粘贴PToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.粘贴PToolStripButton.Text = "粘贴"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        '自动换行_ToolStrip
        '
        Me.自动换行_ToolStrip.Checked = True
        Me.自动换行_ToolStrip.CheckOnClick = True
        Me.自动换行_ToolStrip.CheckState = System.Windows.Forms.CheckState.Checked
        Me.自动换行_ToolStrip.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.自动换行_ToolStrip.Image = CType(resources.GetObject("自动换行_ToolStrip.Image"), System.Drawing.Image)
        Me.自动换行_ToolStrip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.自动换行_ToolStrip.Name = "自动换行_ToolStrip"
        Me.自动换行_ToolStrip.Size = New System.Drawing.Size(23, 22)
        Me.自动换行_ToolStrip.Text = "自动换行"
        '
        '格式字体_ToolStrip
        '
        Me.格式字体_ToolStrip.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.格式字体_ToolStrip.Image = CType(resources.GetObject("格式字体_ToolStrip.Image"), System.Drawing.Image)
        Me.格式字体_ToolStrip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.格式字体_ToolStrip.Name = "格式字体_ToolStrip"
        Me.格式字体_ToolStrip.Size = New System.Drawing.Size(23, 22)
        Me.格式字体_ToolStrip.Text = "格式字体"
        '
        '段落格式_ToolStrip
        '
        Me.段落格式_ToolStrip.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.段落格式_ToolStrip.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.居中Tool, Me.左Tool, Me.右Tool, Me.ToolStrip0, Me.作为上标Tool, Me.作为下标Tool, Me.ToolStrip1, Me.首行缩进Tool, Me.项目符号Tool})
        Me.段落格式_ToolStrip.Image = CType(resources.GetObject("段落格式_ToolStrip.Image"), System.Drawing.Image)
        Me.段落格式_ToolStrip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.段落格式_ToolStrip.Name = "段落格式_ToolStrip"
        Me.段落格式_ToolStrip.Size = New System.Drawing.Size(32, 22)
        Me.段落格式_ToolStrip.Text = "段落格式"
        '
        '居中Tool
        '
        Me.居中Tool.Name = "居中Tool"
        Me.居中Tool.Size = New System.Drawing.Size(124, 22)
        Me.居中Tool.Text = "居中对齐"
        '
        '左Tool
        '
        Me.左Tool.Name = "左Tool"
        Me.左Tool.Size = New System.Drawing.Size(124, 22)
        Me.左Tool.Text = "左对齐"
        '
        '右Tool
        '
        Me.右Tool.Name = "右Tool"
        Me.右Tool.Size = New System.Drawing.Size(124, 22)
        Me.右Tool.Text = "右对齐"
        '
        'ToolStrip0
        '
        Me.ToolStrip0.Name = "ToolStrip0"
        Me.ToolStrip0.Size = New System.Drawing.Size(121, 6)
        '
        '作为上标Tool
        '
        Me.作为上标Tool.Name = "作为上标Tool"
        Me.作为上标Tool.Size = New System.Drawing.Size(124, 22)
        Me.作为上标Tool.Text = "作为上标"
        '
        '作为下标Tool
        '
        Me.作为下标Tool.Name = "作为下标Tool"
        Me.作为下标Tool.Size = New System.Drawing.Size(124, 22)
        Me.作为下标Tool.Text = "作为下标"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(121, 6)
        '
        '首行缩进Tool
        '
        Me.首行缩进Tool.Name = "首行缩进Tool"
        Me.首行缩进Tool.Size = New System.Drawing.Size(124, 22)
        Me.首行缩进Tool.Text = "首行缩进"
        '
        '项目符号Tool
        '
        Me.项目符号Tool.Name = "项目符号Tool"
        Me.项目符号Tool.Size = New System.Drawing.Size(124, 22)
        Me.项目符号Tool.Text = "项目符号"
        '
        '格式刷_ToolStrip
        '
        Me.格式刷_ToolStrip.CheckOnClick = True
        Me.格式刷_ToolStrip.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.格式刷_ToolStrip.Image = CType(resources.GetObject("格式刷_ToolStrip.Image"), System.Drawing.Image)
        Me.格式刷_ToolStrip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.格式刷_ToolStrip.Name = "格式刷_ToolStrip"
        Me.格式刷_ToolStrip.Size = New System.Drawing.Size(23, 22)
        Me.格式刷_ToolStrip.Text = "格式刷"
        '
        '清除格式_ToolStrip
        '
        Me.清除格式_ToolStrip.CheckOnClick = True
        Me.清除格式_ToolStrip.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.清除格式_ToolStrip.Image = CType(resources.GetObject("清除格式_ToolStrip.Image"), System.Drawing.Image)
        Me.清除格式_ToolStrip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.清除格式_ToolStrip.Name = "清除格式_ToolStrip"
        Me.清除格式_ToolStrip.Size = New System.Drawing.Size(23, 22)
        Me.清除格式_ToolStrip.Text = "清除格式"
        '
        'toolStripSeparator4
        '
        Me.toolStripSeparator4.Name = "toolStripSeparator4"
        Me.toolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        '帮助LToolStripButton
        '
        Me.帮助LToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.帮助LToolStripButton.Image = CType(resources.GetObject("帮助LToolStripButton.Image"), System.Drawing.Image)
        Me.帮助LToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.帮助LToolStripButton.Name = "帮助LToolStripButton"
        Me.帮助LToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.帮助LToolStripButton.Text = "帮助(&L)"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.文件FToolStripMenuItem, Me.编辑EToolStripMenuItem, Me.工具TToolStripMenuItem, Me.辅助ToolStripMenuItem, Me.系统SToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.MenuStrip1.Size = New System.Drawing.Size(448, 25)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        '文件FToolStripMenuItem
        '
        Me.文件FToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.新建NToolStripMenuItem, Me.打开OToolStripMenuItem, Me.toolStripSeparator1, Me.保存SToolStripMenuItem, Me.另存为AToolStripMenuItem, Me.导出EToolStripMenuItem, Me.toolStripSeparator2, Me.退出XToolStripMenuItem})
        Me.文件FToolStripMenuItem.Name = "文件FToolStripMenuItem"
        Me.文件FToolStripMenuItem.Size = New System.Drawing.Size(58, 21)
        Me.文件FToolStripMenuItem.Text = "文件(&F)"
        '
        '新建NToolStripMenuItem
        '
        Me.新建NToolStripMenuItem.Image = CType(resources.GetObject("新建NToolStripMenuItem.Image"), System.Drawing.Image)
        Me.新建NToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.新建NToolStripMenuItem.Name = "新建NToolStripMenuItem"
        Me.新建NToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.新建NToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.新建NToolStripMenuItem.Text = "新建(&N)"
        '
        '打开OToolStripMenuItem
        '
        Me.打开OToolStripMenuItem.Image = CType(resources.GetObject("打开OToolStripMenuItem.Image"), System.Drawing.Image)
        Me.打开OToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.打开OToolStripMenuItem.Name = "打开OToolStripMenuItem"
        Me.打开OToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.打开OToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.打开OToolStripMenuItem.Text = "打开(&O)"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(162, 6)
        '
        '保存SToolStripMenuItem
        '
        Me.保存SToolStripMenuItem.Image = CType(resources.GetObject("保存SToolStripMenuItem.Image"), System.Drawing.Image)
        Me.保存SToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.保存SToolStripMenuItem.Name = "保存SToolStripMenuItem"
        Me.保存SToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.保存SToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.保存SToolStripMenuItem.Text = "保存(&S)"
        '
        '另存为AToolStripMenuItem
        '
        Me.另存为AToolStripMenuItem.Name = "另存为AToolStripMenuItem"
        Me.另存为AToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.另存为AToolStripMenuItem.Text = "另存为(&A)"
        '
        '导出EToolStripMenuItem
        '
        Me.导出EToolStripMenuItem.Name = "导出EToolStripMenuItem"
        Me.导出EToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.导出EToolStripMenuItem.Text = "导出(&E)"
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        Me.toolStripSeparator2.Size = New System.Drawing.Size(162, 6)
        '
        '退出XToolStripMenuItem
        '
        Me.退出XToolStripMenuItem.Name = "退出XToolStripMenuItem"
        Me.退出XToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.退出XToolStripMenuItem.Text = "退出(&X)"
        '
        '编辑EToolStripMenuItem
        '
        Me.编辑EToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.撤消UToolStripMenuItem, Me.重做RToolStripMenuItem, Me.toolStripSeparator3, Me.剪切TToolStripMenuItem, Me.复制CToolStripMenuItem, Me.粘贴PToolStripMenuItem, Me.全选AToolStripMenuItem, Me.ToolStripSeparator13, Me.查找FToolStripMenuItem, Me.替换HToolStripMenuItem})
        Me.编辑EToolStripMenuItem.Name = "编辑EToolStripMenuItem"
        Me.编辑EToolStripMenuItem.Size = New System.Drawing.Size(59, 21)
        Me.编辑EToolStripMenuItem.Text = "编辑(&E)"
        '
        '撤消UToolStripMenuItem
        '
        Me.撤消UToolStripMenuItem.Image = CType(resources.GetObject("撤消UToolStripMenuItem.Image"), System.Drawing.Image)
        Me.撤消UToolStripMenuItem.Name = "撤消UToolStripMenuItem"
        Me.撤消UToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.撤消UToolStripMenuItem.Text = "撤消(&U)  Ctrl+Z"
        '
        '重做RToolStripMenuItem
        '
        Me.重做RToolStripMenuItem.Image = CType(resources.GetObject("重做RToolStripMenuItem.Image"), System.Drawing.Image)
        Me.重做RToolStripMenuItem.Name = "重做RToolStripMenuItem"
        Me.重做RToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.重做RToolStripMenuItem.Text = "重做(&R)  Ctrl+Y"
        '
        'toolStripSeparator3
        '
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        Me.toolStripSeparator3.Size = New System.Drawing.Size(160, 6)
        '
        '剪切TToolStripMenuItem
        '
        Me.剪切TToolStripMenuItem.Image = CType(resources.GetObject("剪切TToolStripMenuItem.Image"), System.Drawing.Image)
        Me.剪切TToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.剪切TToolStripMenuItem.Name = "剪切TToolStripMenuItem"
        Me.剪切TToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.剪切TToolStripMenuItem.Text = "剪切(&T)  Ctrl+X"
        '
        '复制CToolStripMenuItem
        '
        Me.复制CToolStripMenuItem.Image = CType(resources.GetObject("复制CToolStripMenuItem.Image"), System.Drawing.Image)
        Me.复制CToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.复制CToolStripMenuItem.Name = "复制CToolStripMenuItem"
        Me.复制CToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.复制CToolStripMenuItem.Text = "复制(&C)  Ctrl+C"
        '
        '粘贴PToolStripMenuItem
        '
        Me.粘贴PToolStripMenuItem.Image = CType(resources.GetObject("粘贴PToolStripMenuItem.Image"), System.Drawing.Image)
        Me.粘贴PToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.粘贴PToolStripMenuItem.Name = "粘贴PToolStripMenuItem"
        Me.粘贴PToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.粘贴PToolStripMenuItem.Text = "粘贴(&P)  Ctrl+V"
        '
        '全选AToolStripMenuItem
        '
        Me.全选AToolStripMenuItem.Name = "全选AToolStripMenuItem"
        Me.全选AToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.全选AToolStripMenuItem.Text = "全选(&A)  Ctrl+A"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(160, 6)
        '
        '查找FToolStripMenuItem
        '
        Me.查找FToolStripMenuItem.Image = CType(resources.GetObject("查找FToolStripMenuItem.Image"), System.Drawing.Image)
        Me.查找FToolStripMenuItem.Name = "查找FToolStripMenuItem"
        Me.查找FToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.查找FToolStripMenuItem.Text = "查找(&F)   Ctrl+F"
        '
        '替换HToolStripMenuItem
        '
        Me.替换HToolStripMenuItem.Name = "替换HToolStripMenuItem"
        Me.替换HToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.替换HToolStripMenuItem.Text = "替换(&H)  Ctrl+H"
        '
        '工具TToolStripMenuItem
        '
        Me.工具TToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.删除所有断行MenuItem, Me.删除所有空行MenuItem, Me.分割当前记录MenuItem, Me.插入特殊符号MenuItem, Me.设置常用短语MenuItem, Me.处理多个文本MenuItem, Me.Separator_Tool, Me.文本相关转换MenuItem, Me.转换文本编码MenuItem})
        Me.工具TToolStripMenuItem.Name = "工具TToolStripMenuItem"
        Me.工具TToolStripMenuItem.Size = New System.Drawing.Size(59, 21)
        Me.工具TToolStripMenuItem.Text = "工具(&T)"
        '
        '删除所有断行MenuItem
        '
        Me.删除所有断行MenuItem.Name = "删除所有断行MenuItem"
        Me.删除所有断行MenuItem.Size = New System.Drawing.Size(148, 22)
        Me.删除所有断行MenuItem.Text = "删除所有断行"
        '
        '删除所有空行MenuItem
        '
        Me.删除所有空行MenuItem.Name = "删除所有空行MenuItem"
        Me.删除所有空行MenuItem.Size = New System.Drawing.Size(148, 22)
        Me.删除所有空行MenuItem.Text = "删除所有空行"
        '
        '分割当前记录MenuItem
        '
        Me.分割当前记录MenuItem.Name = "分割当前记录MenuItem"
        Me.分割当前记录MenuItem.Size = New System.Drawing.Size(148, 22)
        Me.分割当前记录MenuItem.Text = "分割当前记录"
        '
        '插入特殊符号MenuItem
        '
        Me.插入特殊符号MenuItem.Name = "插入特殊符号MenuItem"
        Me.插入特殊符号MenuItem.Size = New System.Drawing.Size(148, 22)
        Me.插入特殊符号MenuItem.Text = "插入特殊符号"
        '
        '设置常用短语MenuItem
        '
        Me.设置常用短语MenuItem.Name = "设置常用短语MenuItem"
        Me.设置常用短语MenuItem.Size = New System.Drawing.Size(148, 22)
        Me.设置常用短语MenuItem.Text = "设置常用短语"
        '
        '处理多个文本MenuItem
        '
        Me.处理多个文本MenuItem.Name = "处理多个文本MenuItem"
        Me.处理多个文本MenuItem.Size = New System.Drawing.Size(148, 22)
        Me.处理多个文本MenuItem.Text = "处理多个文本"
        '
        'Separator_Tool
        '
        Me.Separator_Tool.Name = "Separator_Tool"
        Me.Separator_Tool.Size = New System.Drawing.Size(145, 6)
        '
        '文本相关转换MenuItem
        '
        Me.文本相关转换MenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.半角全角转换MenuItem, Me.全角半角转换MenuItem, Me.中英标点转换MenuItem, Me.英中标点转换MenuItem, Me.大写小写转换MenuItem, Me.小写大写转换MenuItem})
        Me.文本相关转换MenuItem.Name = "文本相关转换MenuItem"
        Me.文本相关转换MenuItem.Size = New System.Drawing.Size(148, 22)
        Me.文本相关转换MenuItem.Text = "文本相关转换"
        '
        '半角全角转换MenuItem
        '
        Me.半角全角转换MenuItem.Name = "半角全角转换MenuItem"
        Me.半角全角转换MenuItem.Size = New System.Drawing.Size(148, 22)
        Me.半角全角转换MenuItem.Text = "半角全角转换"
        '
        '全角半角转换MenuItem
        '
        Me.全角半角转换MenuItem.Name = "全角半角转换MenuItem"
        Me.全角半角转换MenuItem.Size = New System.Drawing.Size(148, 22)
        Me.全角半角转换MenuItem.Text = "全角半角转换"
        '
        '中英标点转换MenuItem
        '
        Me.中英标点转换MenuItem.Name = "中英标点转换MenuItem"
        Me.中英标点转换MenuItem.Size = New System.Drawing.Size(148, 22)
        Me.中英标点转换MenuItem.Text = "中英标点转换"
        '
        '英中标点转换MenuItem
        '
        Me.英中标点转换MenuItem.Name = "英中标点转换MenuItem"
        Me.英中标点转换MenuItem.Size = New System.Drawing.Size(148, 22)
        Me.英中标点转换MenuItem.Text = "英中标点转换"
        '
        '大写小写转换MenuItem
        '
        Me.大写小写转换MenuItem.Name = "大写小写转换MenuItem"
        Me.大写小写转换MenuItem.Size = New System.Drawing.Size(148, 22)
        Me.大写小写转换MenuItem.Text = "大写小写转换"
        '
        '小写大写转换MenuItem
        '
        Me.小写大写转换MenuItem.Name = "小写大写转换MenuItem"
        Me.小写大写转换MenuItem.Size = New System.Drawing.Size(148, 22)
        Me.小写大写转换MenuItem.Text = "小写大写转换"
        '
        '转换文本编码MenuItem
        '
        Me.转换文本编码MenuItem.Name = "转换文本编码MenuItem"
        Me.转换文本编码MenuItem.Size = New System.Drawing.Size(148, 22)
        Me.转换文本编码MenuItem.Text = "转换文本编码"
        '
        '辅助ToolStripMenuItem
        '
        Me.辅助ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Tool_计算器, Me.Tool_命令行, Me.Tool_讲述人, Me.Tool_放大镜, Me.Tool_屏幕键盘, Me.Tool_语音识别, Me.Tool_截图工具})
        Me.辅助ToolStripMenuItem.Name = "辅助ToolStripMenuItem"
        Me.辅助ToolStripMenuItem.Size = New System.Drawing.Size(61, 21)
        Me.辅助ToolStripMenuItem.Text = "辅助(&H)"
        '
        'Tool_计算器
        '
        Me.Tool_计算器.Name = "Tool_计算器"
        Me.Tool_计算器.Size = New System.Drawing.Size(140, 22)
        Me.Tool_计算器.Text = "计算器(&C)"
        '
        'Tool_命令行
        '
        Me.Tool_命令行.Name = "Tool_命令行"
        Me.Tool_命令行.Size = New System.Drawing.Size(140, 22)
        Me.Tool_命令行.Text = "命令行(&M)"
        '
        'Tool_讲述人
        '
        Me.Tool_讲述人.Name = "Tool_讲述人"
        Me.Tool_讲述人.Size = New System.Drawing.Size(140, 22)
        Me.Tool_讲述人.Text = "讲述人(&T)"
        '
        'Tool_放大镜
        '
        Me.Tool_放大镜.Name = "Tool_放大镜"
        Me.Tool_放大镜.Size = New System.Drawing.Size(140, 22)
        Me.Tool_放大镜.Text = "放大镜(&R)"
        '
        'Tool_屏幕键盘
        '
        Me.Tool_屏幕键盘.Name = "Tool_屏幕键盘"
        Me.Tool_屏幕键盘.Size = New System.Drawing.Size(140, 22)
        Me.Tool_屏幕键盘.Text = "屏幕键盘(&K)"
        '
        'Tool_语音识别
        '
        Me.Tool_语音识别.Name = "Tool_语音识别"
        Me.Tool_语音识别.Size = New System.Drawing.Size(140, 22)
        Me.Tool_语音识别.Text = "语音识别(&Y)"
        '
        'Tool_截图工具
        '
        Me.Tool_截图工具.Name = "Tool_截图工具"
        Me.Tool_截图工具.Size = New System.Drawing.Size(140, 22)
        Me.Tool_截图工具.Text = "截图工具(&P)"
        '
        '系统SToolStripMenuItem
        '
        Me.系统SToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.修改密码Tool, Me.清除密码Tool, Me.Separator_ma, Me.压缩数据Tool, Me.Separator_Cp, Me.系统设置_Tool, Me.ToolStripSeparator8, Me.检查更新_Tool})
        Me.系统SToolStripMenuItem.Name = "系统SToolStripMenuItem"
        Me.系统SToolStripMenuItem.Size = New System.Drawing.Size(59, 21)
        Me.系统SToolStripMenuItem.Text = "系统(&S)"
        '
        '修改密码Tool
        '
        Me.修改密码Tool.Name = "修改密码Tool"
        Me.修改密码Tool.Size = New System.Drawing.Size(142, 22)
        Me.修改密码Tool.Text = "修改密码(&X)"
        '
        '清除密码Tool
        '
        Me.清除密码Tool.Name = "清除密码Tool"
        Me.清除密码Tool.Size = New System.Drawing.Size(142, 22)
        Me.清除密码Tool.Text = "清除密码(&Q)"
        '
        'Separator_ma
        '
        Me.Separator_ma.Name = "Separator_ma"
        Me.Separator_ma.Size = New System.Drawing.Size(139, 6)
        '
        '压缩数据Tool
        '
        Me.压缩数据Tool.Name = "压缩数据Tool"
        Me.压缩数据Tool.Size = New System.Drawing.Size(142, 22)
        Me.压缩数据Tool.Text = "压缩数据(&C)"
        '
        'Separator_Cp
        '
        Me.Separator_Cp.Name = "Separator_Cp"
        Me.Separator_Cp.Size = New System.Drawing.Size(139, 6)
        '
        '系统设置_Tool
        '
        Me.系统设置_Tool.Name = "系统设置_Tool"
        Me.系统设置_Tool.Size = New System.Drawing.Size(142, 22)
        Me.系统设置_Tool.Text = "系统设置(&S)"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(139, 6)
        '
        '检查更新_Tool
        '
        Me.检查更新_Tool.Name = "检查更新_Tool"
        Me.检查更新_Tool.Size = New System.Drawing.Size(142, 22)
        Me.检查更新_Tool.Text = "检查更新(&N)"
        '
        'StatusStrip_Con
        '
        Me.StatusStrip_Con.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RichTextStatu, Me.TackPlace, Me.ProgressBar_Con, Me.NodePre, Me.NodeExp, Me.NodeNex})
        Me.StatusStrip_Con.Location = New System.Drawing.Point(0, 359)
        Me.StatusStrip_Con.Name = "StatusStrip_Con"
        Me.StatusStrip_Con.Size = New System.Drawing.Size(448, 22)
        Me.StatusStrip_Con.TabIndex = 0
        Me.StatusStrip_Con.Text = "状态栏"
        '
        'RichTextStatu
        '
        Me.RichTextStatu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.RichTextStatu.Name = "RichTextStatu"
        Me.RichTextStatu.Size = New System.Drawing.Size(47, 17)
        Me.RichTextStatu.Text = "总字数:"
        '
        'TackPlace
        '
        Me.TackPlace.Name = "TackPlace"
        Me.TackPlace.Size = New System.Drawing.Size(338, 17)
        Me.TackPlace.Spring = True
        Me.TackPlace.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ProgressBar_Con
        '
        Me.ProgressBar_Con.AutoSize = False
        Me.ProgressBar_Con.Name = "ProgressBar_Con"
        Me.ProgressBar_Con.Size = New System.Drawing.Size(200, 16)
        Me.ProgressBar_Con.Visible = False
        '
        'NodePre
        '
        Me.NodePre.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NodePre.Image = CType(resources.GetObject("NodePre.Image"), System.Drawing.Image)
        Me.NodePre.Name = "NodePre"
        Me.NodePre.Size = New System.Drawing.Size(16, 17)
        Me.NodePre.Text = "上一节"
        '
        'NodeExp
        '
        Me.NodeExp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NodeExp.Image = CType(resources.GetObject("NodeExp.Image"), System.Drawing.Image)
        Me.NodeExp.Name = "NodeExp"
        Me.NodeExp.Size = New System.Drawing.Size(16, 17)
        Me.NodeExp.Text = "展开节点"
        Me.NodeExp.ToolTipText = "展开节点"
        '
        'NodeNex
        '
        Me.NodeNex.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NodeNex.Image = CType(resources.GetObject("NodeNex.Image"), System.Drawing.Image)
        Me.NodeNex.LinkVisited = True
        Me.NodeNex.Name = "NodeNex"
        Me.NodeNex.Size = New System.Drawing.Size(16, 17)
        Me.NodeNex.Text = ">下一节"
        '
        'ADWeb
        '
        Me.ADWeb.Location = New System.Drawing.Point(169, 307)
        Me.ADWeb.MinimumSize = New System.Drawing.Size(20, 20)
        Me.ADWeb.Name = "ADWeb"
        Me.ADWeb.ScriptErrorsSuppressed = True
        Me.ADWeb.Size = New System.Drawing.Size(125, 22)
        Me.ADWeb.TabIndex = 3
        Me.ADWeb.Visible = False
        '
        'FontDialog1
        '
        Me.FontDialog1.Color = System.Drawing.SystemColors.ControlText
        Me.FontDialog1.ShowApply = True
        Me.FontDialog1.ShowColor = True
        '
        'AllFolderBrowser
        '
        Me.AllFolderBrowser.SelectedPath = "i"
        '
        'AD_Timer
        '
        Me.AD_Timer.Interval = 10000
        '
        '清除密码CM
        '
        Me.清除密码CM.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.加密记录JM})
        Me.清除密码CM.Name = "清除密码CM"
        Me.清除密码CM.Size = New System.Drawing.Size(181, 22)
        Me.清除密码CM.Text = "清除密码(&U)"
        Me.清除密码CM.Visible = False
        '
        '加密记录JM
        '
        Me.加密记录JM.Name = "加密记录JM"
        Me.加密记录JM.Size = New System.Drawing.Size(138, 22)
        Me.加密记录JM.Text = "加密记录(&L)"
        Me.加密记录JM.Visible = False
        '
        'AutoSave_Timer
        '
        Me.AutoSave_Timer.Interval = 300000
        '
        'Main_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 381)
        Me.Controls.Add(Me.FormBoder)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Main_Form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "烂笔头"
        Me.FormBoder.Panel1.ResumeLayout(False)
        Me.FormBoder.Panel1.PerformLayout()
        Me.FormBoder.Panel2.ResumeLayout(False)
        Me.FormBoder.Panel2.PerformLayout()
        CType(Me.FormBoder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FormBoder.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TreeMenuStrip.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.MarkMenuStrip.ResumeLayout(False)
        Me.StatusStrip_Tree.ResumeLayout(False)
        Me.StatusStrip_Tree.PerformLayout()
        Me.ConBoder.Panel1.ResumeLayout(False)
        Me.ConBoder.Panel2.ResumeLayout(False)
        CType(Me.ConBoder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ConBoder.ResumeLayout(False)
        Me.RichTextMenu.ResumeLayout(False)
        CType(Me.PictureNode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CM_Pic.ResumeLayout(False)
        Me.ToolStrip_Con.ResumeLayout(False)
        Me.ToolStrip_Con.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip_Con.ResumeLayout(False)
        Me.StatusStrip_Con.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
