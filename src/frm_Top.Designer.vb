Partial Class frm_Top
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Top))
        Me.ms_Menu = New System.Windows.Forms.MenuStrip()
        Me.menu_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu_Save = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.menu_End = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu_Write = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu_Task = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu_Version = New System.Windows.Forms.ToolStripMenuItem()
        Me.fbd_CSVDirctory = New System.Windows.Forms.FolderBrowserDialog()
        Me.ni_MinTask = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.cms_RightClick = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmi_ReStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmi_Save = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmi_End = New System.Windows.Forms.ToolStripMenuItem()
        Me.ss_Statusbar = New System.Windows.Forms.StatusStrip()
        Me.ss_Label = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ss_Progressbar = New System.Windows.Forms.ToolStripProgressBar()
        Me.tab_Setting = New System.Windows.Forms.TabPage()
        Me.dgv_CSVFile = New System.Windows.Forms.DataGridView()
        Me.dgv_ProjectName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgv_Syou = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgv_Setsu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgv_Kou = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgv_Title = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgv_Detail = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgv_Fukusen_Tateru = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgv_Fukusen_Kaisyu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgv_Fukusen_Memo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgv_Fukusen_Kaisyu_Title = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgv_SyouSetsuKouSort = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chk_Setting_Front = New System.Windows.Forms.CheckBox()
        Me.chk_Setting_MinTask = New System.Windows.Forms.CheckBox()
        Me.chk_Setting_Delete = New System.Windows.Forms.CheckBox()
        Me.chk_Setting_Count = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btn_Setting_Directory = New System.Windows.Forms.Button()
        Me.txt_Setting_Filepass = New System.Windows.Forms.TextBox()
        Me.tab_Plot = New System.Windows.Forms.TabPage()
        Me.lbl_Plot_Mojisuu = New System.Windows.Forms.Label()
        Me.btn_Plot_Delete = New System.Windows.Forms.Button()
        Me.btn_Plot_Add = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.gb_Plot_Fukusen = New System.Windows.Forms.GroupBox()
        Me.lbl_Plot_FukusenTateru2 = New System.Windows.Forms.Label()
        Me.lbl_Plot_FukusenKaisyu = New System.Windows.Forms.Label()
        Me.lbl_Plot_FukusenTateru = New System.Windows.Forms.Label()
        Me.btn_Plot_Recovery = New System.Windows.Forms.Button()
        Me.btn_Plot_Setup = New System.Windows.Forms.Button()
        Me.chk_Plot_Recovery = New System.Windows.Forms.CheckBox()
        Me.chk_Plot_Setup = New System.Windows.Forms.CheckBox()
        Me.txt_Plot_Detail = New System.Windows.Forms.TextBox()
        Me.txt_Plot_Title = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tv_Plot_Outline = New System.Windows.Forms.TreeView()
        Me.cms_TreeViewRight = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmi_TreeViewAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmi_TreeViewDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.tab_Main = New System.Windows.Forms.TabControl()
        Me.tab_Idea = New System.Windows.Forms.TabPage()
        Me.gb_Idea_Edit = New System.Windows.Forms.GroupBox()
        Me.lbl_Idea_Mojisuu = New System.Windows.Forms.Label()
        Me.txt_Idea_Hidden_Index = New System.Windows.Forms.TextBox()
        Me.btn_Idea_Cancel = New System.Windows.Forms.Button()
        Me.btn_Idea_OK = New System.Windows.Forms.Button()
        Me.txt_Idea_Title = New System.Windows.Forms.TextBox()
        Me.txt_Idea_Detail = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btn_Idea_Add = New System.Windows.Forms.Button()
        Me.btn_Idea_Edit = New System.Windows.Forms.Button()
        Me.btn_Idea_Del = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.list_Idea_Idea = New System.Windows.Forms.ListView()
        Me.cms_IdeaListRight = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmi_Idea_Edit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmi_Idea_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.DirectorySearcher1 = New System.DirectoryServices.DirectorySearcher()
        Me.ms_Menu.SuspendLayout()
        Me.cms_RightClick.SuspendLayout()
        Me.ss_Statusbar.SuspendLayout()
        Me.tab_Setting.SuspendLayout()
        CType(Me.dgv_CSVFile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.tab_Plot.SuspendLayout()
        Me.gb_Plot_Fukusen.SuspendLayout()
        Me.cms_TreeViewRight.SuspendLayout()
        Me.tab_Main.SuspendLayout()
        Me.tab_Idea.SuspendLayout()
        Me.gb_Idea_Edit.SuspendLayout()
        Me.cms_IdeaListRight.SuspendLayout()
        Me.SuspendLayout()
        '
        'ms_Menu
        '
        Me.ms_Menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menu_File, Me.menu_Write, Me.menu_Task, Me.menu_Help})
        Me.ms_Menu.Location = New System.Drawing.Point(0, 0)
        Me.ms_Menu.Name = "ms_Menu"
        Me.ms_Menu.Size = New System.Drawing.Size(657, 24)
        Me.ms_Menu.TabIndex = 0
        Me.ms_Menu.Text = "MenuStrip2"
        '
        'menu_File
        '
        Me.menu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menu_Save, Me.ToolStripSeparator1, Me.menu_End})
        Me.menu_File.Name = "menu_File"
        Me.menu_File.ShortcutKeyDisplayString = "F"
        Me.menu_File.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.menu_File.Size = New System.Drawing.Size(67, 20)
        Me.menu_File.Text = "ファイル(&F)"
        '
        'menu_Save
        '
        Me.menu_Save.Name = "menu_Save"
        Me.menu_Save.ShortcutKeyDisplayString = ""
        Me.menu_Save.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.menu_Save.Size = New System.Drawing.Size(184, 22)
        Me.menu_Save.Text = "上書き保存(&S)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(181, 6)
        '
        'menu_End
        '
        Me.menu_End.Name = "menu_End"
        Me.menu_End.Size = New System.Drawing.Size(184, 22)
        Me.menu_End.Text = "終了(&E)"
        '
        'menu_Write
        '
        Me.menu_Write.Name = "menu_Write"
        Me.menu_Write.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.menu_Write.Size = New System.Drawing.Size(97, 20)
        Me.menu_Write.Text = "執筆モードへ(&W)"
        '
        'menu_Task
        '
        Me.menu_Task.Name = "menu_Task"
        Me.menu_Task.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.menu_Task.Size = New System.Drawing.Size(96, 20)
        Me.menu_Task.Text = "タスクトレイへ(&T)"
        '
        'menu_Help
        '
        Me.menu_Help.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menu_Version})
        Me.menu_Help.Name = "menu_Help"
        Me.menu_Help.Size = New System.Drawing.Size(65, 20)
        Me.menu_Help.Text = "ヘルプ(&H)"
        '
        'menu_Version
        '
        Me.menu_Version.Name = "menu_Version"
        Me.menu_Version.Size = New System.Drawing.Size(133, 22)
        Me.menu_Version.Text = "バージョン(&V)"
        '
        'ni_MinTask
        '
        Me.ni_MinTask.ContextMenuStrip = Me.cms_RightClick
        Me.ni_MinTask.Icon = CType(resources.GetObject("ni_MinTask.Icon"), System.Drawing.Icon)
        Me.ni_MinTask.Text = "ぷろっとプロット"
        Me.ni_MinTask.Visible = True
        '
        'cms_RightClick
        '
        Me.cms_RightClick.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmi_ReStart, Me.ToolStripSeparator2, Me.tsmi_Save, Me.tsmi_End})
        Me.cms_RightClick.Name = "ContextMenuStrip1"
        Me.cms_RightClick.Size = New System.Drawing.Size(171, 76)
        '
        'tsmi_ReStart
        '
        Me.tsmi_ReStart.Name = "tsmi_ReStart"
        Me.tsmi_ReStart.Size = New System.Drawing.Size(170, 22)
        Me.tsmi_ReStart.Text = "元のサイズに戻す(&R)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(167, 6)
        '
        'tsmi_Save
        '
        Me.tsmi_Save.Name = "tsmi_Save"
        Me.tsmi_Save.Size = New System.Drawing.Size(170, 22)
        Me.tsmi_Save.Text = "プロットの保存(&S)"
        '
        'tsmi_End
        '
        Me.tsmi_End.Name = "tsmi_End"
        Me.tsmi_End.Size = New System.Drawing.Size(170, 22)
        Me.tsmi_End.Text = "終了(&E)"
        '
        'ss_Statusbar
        '
        Me.ss_Statusbar.AutoSize = False
        Me.ss_Statusbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ss_Label, Me.ss_Progressbar})
        Me.ss_Statusbar.Location = New System.Drawing.Point(0, 482)
        Me.ss_Statusbar.Name = "ss_Statusbar"
        Me.ss_Statusbar.Size = New System.Drawing.Size(657, 22)
        Me.ss_Statusbar.SizingGrip = False
        Me.ss_Statusbar.TabIndex = 11
        '
        'ss_Label
        '
        Me.ss_Label.Name = "ss_Label"
        Me.ss_Label.Size = New System.Drawing.Size(0, 17)
        '
        'ss_Progressbar
        '
        Me.ss_Progressbar.Maximum = 10
        Me.ss_Progressbar.Name = "ss_Progressbar"
        Me.ss_Progressbar.Size = New System.Drawing.Size(100, 16)
        Me.ss_Progressbar.Step = 1
        '
        'tab_Setting
        '
        Me.tab_Setting.Controls.Add(Me.dgv_CSVFile)
        Me.tab_Setting.Controls.Add(Me.GroupBox2)
        Me.tab_Setting.Controls.Add(Me.Label7)
        Me.tab_Setting.Controls.Add(Me.btn_Setting_Directory)
        Me.tab_Setting.Controls.Add(Me.txt_Setting_Filepass)
        Me.tab_Setting.Location = New System.Drawing.Point(4, 22)
        Me.tab_Setting.Name = "tab_Setting"
        Me.tab_Setting.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_Setting.Size = New System.Drawing.Size(648, 428)
        Me.tab_Setting.TabIndex = 2
        Me.tab_Setting.Text = "設定"
        Me.tab_Setting.UseVisualStyleBackColor = True
        '
        'dgv_CSVFile
        '
        Me.dgv_CSVFile.AllowUserToAddRows = False
        Me.dgv_CSVFile.AllowUserToOrderColumns = True
        Me.dgv_CSVFile.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_CSVFile.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgv_ProjectName, Me.dgv_Syou, Me.dgv_Setsu, Me.dgv_Kou, Me.dgv_Title, Me.dgv_Detail, Me.dgv_Fukusen_Tateru, Me.dgv_Fukusen_Kaisyu, Me.dgv_Fukusen_Memo, Me.dgv_Fukusen_Kaisyu_Title, Me.dgv_SyouSetsuKouSort})
        Me.dgv_CSVFile.Location = New System.Drawing.Point(3, 0)
        Me.dgv_CSVFile.Name = "dgv_CSVFile"
        Me.dgv_CSVFile.RowTemplate.Height = 21
        Me.dgv_CSVFile.Size = New System.Drawing.Size(214, 173)
        Me.dgv_CSVFile.TabIndex = 14
        Me.dgv_CSVFile.Visible = False
        '
        'dgv_ProjectName
        '
        Me.dgv_ProjectName.HeaderText = "プロジェクト名"
        Me.dgv_ProjectName.Name = "dgv_ProjectName"
        '
        'dgv_Syou
        '
        Me.dgv_Syou.HeaderText = "章"
        Me.dgv_Syou.Name = "dgv_Syou"
        '
        'dgv_Setsu
        '
        Me.dgv_Setsu.HeaderText = "節"
        Me.dgv_Setsu.Name = "dgv_Setsu"
        '
        'dgv_Kou
        '
        Me.dgv_Kou.HeaderText = "項"
        Me.dgv_Kou.Name = "dgv_Kou"
        '
        'dgv_Title
        '
        Me.dgv_Title.HeaderText = "題名"
        Me.dgv_Title.Name = "dgv_Title"
        '
        'dgv_Detail
        '
        Me.dgv_Detail.HeaderText = "詳細"
        Me.dgv_Detail.Name = "dgv_Detail"
        '
        'dgv_Fukusen_Tateru
        '
        Me.dgv_Fukusen_Tateru.HeaderText = "伏線を立てる"
        Me.dgv_Fukusen_Tateru.Name = "dgv_Fukusen_Tateru"
        '
        'dgv_Fukusen_Kaisyu
        '
        Me.dgv_Fukusen_Kaisyu.HeaderText = "伏線回収"
        Me.dgv_Fukusen_Kaisyu.Name = "dgv_Fukusen_Kaisyu"
        '
        'dgv_Fukusen_Memo
        '
        Me.dgv_Fukusen_Memo.HeaderText = "伏線メモ"
        Me.dgv_Fukusen_Memo.Name = "dgv_Fukusen_Memo"
        '
        'dgv_Fukusen_Kaisyu_Title
        '
        Me.dgv_Fukusen_Kaisyu_Title.HeaderText = "伏線回収タイトル"
        Me.dgv_Fukusen_Kaisyu_Title.Name = "dgv_Fukusen_Kaisyu_Title"
        '
        'dgv_SyouSetsuKouSort
        '
        Me.dgv_SyouSetsuKouSort.HeaderText = "順番"
        Me.dgv_SyouSetsuKouSort.Name = "dgv_SyouSetsuKouSort"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.chk_Setting_Front)
        Me.GroupBox2.Controls.Add(Me.chk_Setting_MinTask)
        Me.GroupBox2.Controls.Add(Me.chk_Setting_Delete)
        Me.GroupBox2.Controls.Add(Me.chk_Setting_Count)
        Me.GroupBox2.Location = New System.Drawing.Point(117, 179)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(327, 219)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "詳細設定"
        '
        'chk_Setting_Front
        '
        Me.chk_Setting_Front.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk_Setting_Front.AutoSize = True
        Me.chk_Setting_Front.Location = New System.Drawing.Point(22, 179)
        Me.chk_Setting_Front.Name = "chk_Setting_Front"
        Me.chk_Setting_Front.Size = New System.Drawing.Size(180, 16)
        Me.chk_Setting_Front.TabIndex = 4
        Me.chk_Setting_Front.Text = "アプリを常に手前で表示させる(&A)"
        Me.chk_Setting_Front.UseVisualStyleBackColor = True
        '
        'chk_Setting_MinTask
        '
        Me.chk_Setting_MinTask.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk_Setting_MinTask.AutoSize = True
        Me.chk_Setting_MinTask.Checked = True
        Me.chk_Setting_MinTask.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_Setting_MinTask.Location = New System.Drawing.Point(22, 132)
        Me.chk_Setting_MinTask.Name = "chk_Setting_MinTask"
        Me.chk_Setting_MinTask.Size = New System.Drawing.Size(148, 16)
        Me.chk_Setting_MinTask.TabIndex = 3
        Me.chk_Setting_MinTask.Text = "最小化でタスクトレイへ(&M)"
        Me.chk_Setting_MinTask.UseVisualStyleBackColor = True
        '
        'chk_Setting_Delete
        '
        Me.chk_Setting_Delete.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk_Setting_Delete.AutoSize = True
        Me.chk_Setting_Delete.Checked = True
        Me.chk_Setting_Delete.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_Setting_Delete.Location = New System.Drawing.Point(22, 38)
        Me.chk_Setting_Delete.Name = "chk_Setting_Delete"
        Me.chk_Setting_Delete.Size = New System.Drawing.Size(190, 16)
        Me.chk_Setting_Delete.TabIndex = 0
        Me.chk_Setting_Delete.Text = "削除したらアイデアリストにいれる(&D)"
        Me.chk_Setting_Delete.UseVisualStyleBackColor = True
        '
        'chk_Setting_Count
        '
        Me.chk_Setting_Count.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk_Setting_Count.AutoSize = True
        Me.chk_Setting_Count.Checked = True
        Me.chk_Setting_Count.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_Setting_Count.Location = New System.Drawing.Point(22, 85)
        Me.chk_Setting_Count.Name = "chk_Setting_Count"
        Me.chk_Setting_Count.Size = New System.Drawing.Size(127, 16)
        Me.chk_Setting_Count.TabIndex = 1
        Me.chk_Setting_Count.Text = "伏線をカウントする(&C)"
        Me.chk_Setting_Count.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(115, 68)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(102, 12)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "プロットがあるフォルダ"
        '
        'btn_Setting_Directory
        '
        Me.btn_Setting_Directory.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Setting_Directory.Location = New System.Drawing.Point(460, 101)
        Me.btn_Setting_Directory.Name = "btn_Setting_Directory"
        Me.btn_Setting_Directory.Size = New System.Drawing.Size(75, 23)
        Me.btn_Setting_Directory.TabIndex = 1
        Me.btn_Setting_Directory.Text = "参照(&O)"
        Me.btn_Setting_Directory.UseVisualStyleBackColor = True
        '
        'txt_Setting_Filepass
        '
        Me.txt_Setting_Filepass.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Setting_Filepass.Location = New System.Drawing.Point(117, 103)
        Me.txt_Setting_Filepass.Name = "txt_Setting_Filepass"
        Me.txt_Setting_Filepass.ReadOnly = True
        Me.txt_Setting_Filepass.Size = New System.Drawing.Size(327, 19)
        Me.txt_Setting_Filepass.TabIndex = 0
        Me.txt_Setting_Filepass.TabStop = False
        '
        'tab_Plot
        '
        Me.tab_Plot.Controls.Add(Me.lbl_Plot_Mojisuu)
        Me.tab_Plot.Controls.Add(Me.btn_Plot_Delete)
        Me.tab_Plot.Controls.Add(Me.btn_Plot_Add)
        Me.tab_Plot.Controls.Add(Me.Label6)
        Me.tab_Plot.Controls.Add(Me.gb_Plot_Fukusen)
        Me.tab_Plot.Controls.Add(Me.txt_Plot_Detail)
        Me.tab_Plot.Controls.Add(Me.txt_Plot_Title)
        Me.tab_Plot.Controls.Add(Me.Label5)
        Me.tab_Plot.Controls.Add(Me.Label4)
        Me.tab_Plot.Controls.Add(Me.tv_Plot_Outline)
        Me.tab_Plot.Location = New System.Drawing.Point(4, 22)
        Me.tab_Plot.Name = "tab_Plot"
        Me.tab_Plot.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_Plot.Size = New System.Drawing.Size(648, 428)
        Me.tab_Plot.TabIndex = 1
        Me.tab_Plot.Text = "プロット"
        Me.tab_Plot.UseVisualStyleBackColor = True
        '
        'lbl_Plot_Mojisuu
        '
        Me.lbl_Plot_Mojisuu.AutoEllipsis = True
        Me.lbl_Plot_Mojisuu.AutoSize = True
        Me.lbl_Plot_Mojisuu.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_Plot_Mojisuu.Location = New System.Drawing.Point(555, 100)
        Me.lbl_Plot_Mojisuu.Name = "lbl_Plot_Mojisuu"
        Me.lbl_Plot_Mojisuu.Size = New System.Drawing.Size(0, 13)
        Me.lbl_Plot_Mojisuu.TabIndex = 9
        Me.lbl_Plot_Mojisuu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btn_Plot_Delete
        '
        Me.btn_Plot_Delete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_Plot_Delete.Enabled = False
        Me.btn_Plot_Delete.Location = New System.Drawing.Point(306, 356)
        Me.btn_Plot_Delete.Name = "btn_Plot_Delete"
        Me.btn_Plot_Delete.Size = New System.Drawing.Size(44, 37)
        Me.btn_Plot_Delete.TabIndex = 8
        Me.btn_Plot_Delete.Text = "―"
        Me.btn_Plot_Delete.UseVisualStyleBackColor = True
        '
        'btn_Plot_Add
        '
        Me.btn_Plot_Add.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_Plot_Add.Location = New System.Drawing.Point(263, 356)
        Me.btn_Plot_Add.Name = "btn_Plot_Add"
        Me.btn_Plot_Add.Size = New System.Drawing.Size(44, 37)
        Me.btn_Plot_Add.TabIndex = 7
        Me.btn_Plot_Add.Text = "＋"
        Me.btn_Plot_Add.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(20, 28)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(57, 12)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "アウトライン"
        '
        'gb_Plot_Fukusen
        '
        Me.gb_Plot_Fukusen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_Plot_Fukusen.Controls.Add(Me.lbl_Plot_FukusenTateru2)
        Me.gb_Plot_Fukusen.Controls.Add(Me.lbl_Plot_FukusenKaisyu)
        Me.gb_Plot_Fukusen.Controls.Add(Me.lbl_Plot_FukusenTateru)
        Me.gb_Plot_Fukusen.Controls.Add(Me.btn_Plot_Recovery)
        Me.gb_Plot_Fukusen.Controls.Add(Me.btn_Plot_Setup)
        Me.gb_Plot_Fukusen.Controls.Add(Me.chk_Plot_Recovery)
        Me.gb_Plot_Fukusen.Controls.Add(Me.chk_Plot_Setup)
        Me.gb_Plot_Fukusen.Location = New System.Drawing.Point(369, 252)
        Me.gb_Plot_Fukusen.Name = "gb_Plot_Fukusen"
        Me.gb_Plot_Fukusen.Size = New System.Drawing.Size(232, 139)
        Me.gb_Plot_Fukusen.TabIndex = 5
        Me.gb_Plot_Fukusen.TabStop = False
        Me.gb_Plot_Fukusen.Text = "伏線"
        '
        'lbl_Plot_FukusenTateru2
        '
        Me.lbl_Plot_FukusenTateru2.AutoSize = True
        Me.lbl_Plot_FukusenTateru2.Location = New System.Drawing.Point(28, 119)
        Me.lbl_Plot_FukusenTateru2.Name = "lbl_Plot_FukusenTateru2"
        Me.lbl_Plot_FukusenTateru2.Size = New System.Drawing.Size(21, 12)
        Me.lbl_Plot_FukusenTateru2.TabIndex = 6
        Me.lbl_Plot_FukusenTateru2.Text = "　　"
        '
        'lbl_Plot_FukusenKaisyu
        '
        Me.lbl_Plot_FukusenKaisyu.AutoSize = True
        Me.lbl_Plot_FukusenKaisyu.Location = New System.Drawing.Point(28, 104)
        Me.lbl_Plot_FukusenKaisyu.Name = "lbl_Plot_FukusenKaisyu"
        Me.lbl_Plot_FukusenKaisyu.Size = New System.Drawing.Size(21, 12)
        Me.lbl_Plot_FukusenKaisyu.TabIndex = 5
        Me.lbl_Plot_FukusenKaisyu.Text = "　　"
        '
        'lbl_Plot_FukusenTateru
        '
        Me.lbl_Plot_FukusenTateru.AutoSize = True
        Me.lbl_Plot_FukusenTateru.Location = New System.Drawing.Point(26, 55)
        Me.lbl_Plot_FukusenTateru.Name = "lbl_Plot_FukusenTateru"
        Me.lbl_Plot_FukusenTateru.Size = New System.Drawing.Size(21, 12)
        Me.lbl_Plot_FukusenTateru.TabIndex = 4
        Me.lbl_Plot_FukusenTateru.Text = "　　"
        '
        'btn_Plot_Recovery
        '
        Me.btn_Plot_Recovery.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btn_Plot_Recovery.Enabled = False
        Me.btn_Plot_Recovery.Location = New System.Drawing.Point(139, 74)
        Me.btn_Plot_Recovery.Name = "btn_Plot_Recovery"
        Me.btn_Plot_Recovery.Size = New System.Drawing.Size(60, 28)
        Me.btn_Plot_Recovery.TabIndex = 3
        Me.btn_Plot_Recovery.Text = "詳細(&R)"
        Me.btn_Plot_Recovery.UseVisualStyleBackColor = True
        '
        'btn_Plot_Setup
        '
        Me.btn_Plot_Setup.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btn_Plot_Setup.Enabled = False
        Me.btn_Plot_Setup.Location = New System.Drawing.Point(139, 23)
        Me.btn_Plot_Setup.Name = "btn_Plot_Setup"
        Me.btn_Plot_Setup.Size = New System.Drawing.Size(60, 28)
        Me.btn_Plot_Setup.TabIndex = 1
        Me.btn_Plot_Setup.Text = "詳細(&S)"
        Me.btn_Plot_Setup.UseVisualStyleBackColor = True
        '
        'chk_Plot_Recovery
        '
        Me.chk_Plot_Recovery.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk_Plot_Recovery.AutoSize = True
        Me.chk_Plot_Recovery.Location = New System.Drawing.Point(28, 81)
        Me.chk_Plot_Recovery.Name = "chk_Plot_Recovery"
        Me.chk_Plot_Recovery.Size = New System.Drawing.Size(74, 16)
        Me.chk_Plot_Recovery.TabIndex = 2
        Me.chk_Plot_Recovery.Text = "ここで回収"
        Me.chk_Plot_Recovery.UseVisualStyleBackColor = True
        '
        'chk_Plot_Setup
        '
        Me.chk_Plot_Setup.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk_Plot_Setup.AutoSize = True
        Me.chk_Plot_Setup.Location = New System.Drawing.Point(28, 30)
        Me.chk_Plot_Setup.Name = "chk_Plot_Setup"
        Me.chk_Plot_Setup.Size = New System.Drawing.Size(80, 16)
        Me.chk_Plot_Setup.TabIndex = 0
        Me.chk_Plot_Setup.Text = "ここで立てる"
        Me.chk_Plot_Setup.UseVisualStyleBackColor = True
        '
        'txt_Plot_Detail
        '
        Me.txt_Plot_Detail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Plot_Detail.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txt_Plot_Detail.Location = New System.Drawing.Point(369, 130)
        Me.txt_Plot_Detail.Multiline = True
        Me.txt_Plot_Detail.Name = "txt_Plot_Detail"
        Me.txt_Plot_Detail.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txt_Plot_Detail.Size = New System.Drawing.Size(230, 105)
        Me.txt_Plot_Detail.TabIndex = 2
        '
        'txt_Plot_Title
        '
        Me.txt_Plot_Title.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Plot_Title.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txt_Plot_Title.Location = New System.Drawing.Point(369, 61)
        Me.txt_Plot_Title.Name = "txt_Plot_Title"
        Me.txt_Plot_Title.Size = New System.Drawing.Size(232, 19)
        Me.txt_Plot_Title.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(369, 100)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 12)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "詳細"
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(369, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "題名"
        '
        'tv_Plot_Outline
        '
        Me.tv_Plot_Outline.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tv_Plot_Outline.ContextMenuStrip = Me.cms_TreeViewRight
        Me.tv_Plot_Outline.Location = New System.Drawing.Point(20, 61)
        Me.tv_Plot_Outline.Name = "tv_Plot_Outline"
        Me.tv_Plot_Outline.Size = New System.Drawing.Size(330, 293)
        Me.tv_Plot_Outline.TabIndex = 0
        '
        'cms_TreeViewRight
        '
        Me.cms_TreeViewRight.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmi_TreeViewAdd, Me.tsmi_TreeViewDel})
        Me.cms_TreeViewRight.Name = "cms_TreeViewRight"
        Me.cms_TreeViewRight.Size = New System.Drawing.Size(115, 48)
        '
        'tsmi_TreeViewAdd
        '
        Me.tsmi_TreeViewAdd.Name = "tsmi_TreeViewAdd"
        Me.tsmi_TreeViewAdd.Size = New System.Drawing.Size(114, 22)
        Me.tsmi_TreeViewAdd.Text = "追加(&A)"
        '
        'tsmi_TreeViewDel
        '
        Me.tsmi_TreeViewDel.Name = "tsmi_TreeViewDel"
        Me.tsmi_TreeViewDel.Size = New System.Drawing.Size(114, 22)
        Me.tsmi_TreeViewDel.Text = "削除(&D)"
        '
        'tab_Main
        '
        Me.tab_Main.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tab_Main.Controls.Add(Me.tab_Idea)
        Me.tab_Main.Controls.Add(Me.tab_Plot)
        Me.tab_Main.Controls.Add(Me.tab_Setting)
        Me.tab_Main.Location = New System.Drawing.Point(1, 27)
        Me.tab_Main.Name = "tab_Main"
        Me.tab_Main.SelectedIndex = 0
        Me.tab_Main.Size = New System.Drawing.Size(656, 454)
        Me.tab_Main.TabIndex = 0
        '
        'tab_Idea
        '
        Me.tab_Idea.Controls.Add(Me.gb_Idea_Edit)
        Me.tab_Idea.Controls.Add(Me.btn_Idea_Add)
        Me.tab_Idea.Controls.Add(Me.btn_Idea_Edit)
        Me.tab_Idea.Controls.Add(Me.btn_Idea_Del)
        Me.tab_Idea.Controls.Add(Me.Label1)
        Me.tab_Idea.Controls.Add(Me.list_Idea_Idea)
        Me.tab_Idea.Location = New System.Drawing.Point(4, 22)
        Me.tab_Idea.Name = "tab_Idea"
        Me.tab_Idea.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_Idea.Size = New System.Drawing.Size(648, 428)
        Me.tab_Idea.TabIndex = 0
        Me.tab_Idea.Text = "アイデア"
        Me.tab_Idea.UseVisualStyleBackColor = True
        '
        'gb_Idea_Edit
        '
        Me.gb_Idea_Edit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_Idea_Edit.Controls.Add(Me.lbl_Idea_Mojisuu)
        Me.gb_Idea_Edit.Controls.Add(Me.txt_Idea_Hidden_Index)
        Me.gb_Idea_Edit.Controls.Add(Me.btn_Idea_Cancel)
        Me.gb_Idea_Edit.Controls.Add(Me.btn_Idea_OK)
        Me.gb_Idea_Edit.Controls.Add(Me.txt_Idea_Title)
        Me.gb_Idea_Edit.Controls.Add(Me.txt_Idea_Detail)
        Me.gb_Idea_Edit.Controls.Add(Me.Label3)
        Me.gb_Idea_Edit.Controls.Add(Me.Label2)
        Me.gb_Idea_Edit.Location = New System.Drawing.Point(56, 184)
        Me.gb_Idea_Edit.Name = "gb_Idea_Edit"
        Me.gb_Idea_Edit.Size = New System.Drawing.Size(544, 238)
        Me.gb_Idea_Edit.TabIndex = 9
        Me.gb_Idea_Edit.TabStop = False
        Me.gb_Idea_Edit.Text = "アイデア"
        Me.gb_Idea_Edit.Visible = False
        '
        'lbl_Idea_Mojisuu
        '
        Me.lbl_Idea_Mojisuu.AutoSize = True
        Me.lbl_Idea_Mojisuu.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_Idea_Mojisuu.Location = New System.Drawing.Point(100, 201)
        Me.lbl_Idea_Mojisuu.Name = "lbl_Idea_Mojisuu"
        Me.lbl_Idea_Mojisuu.Size = New System.Drawing.Size(0, 13)
        Me.lbl_Idea_Mojisuu.TabIndex = 6
        '
        'txt_Idea_Hidden_Index
        '
        Me.txt_Idea_Hidden_Index.Location = New System.Drawing.Point(19, 170)
        Me.txt_Idea_Hidden_Index.Name = "txt_Idea_Hidden_Index"
        Me.txt_Idea_Hidden_Index.Size = New System.Drawing.Size(44, 19)
        Me.txt_Idea_Hidden_Index.TabIndex = 5
        Me.txt_Idea_Hidden_Index.Visible = False
        '
        'btn_Idea_Cancel
        '
        Me.btn_Idea_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Idea_Cancel.Location = New System.Drawing.Point(407, 198)
        Me.btn_Idea_Cancel.Name = "btn_Idea_Cancel"
        Me.btn_Idea_Cancel.Size = New System.Drawing.Size(82, 24)
        Me.btn_Idea_Cancel.TabIndex = 3
        Me.btn_Idea_Cancel.Text = "キャンセル(&C)"
        Me.btn_Idea_Cancel.UseVisualStyleBackColor = True
        '
        'btn_Idea_OK
        '
        Me.btn_Idea_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Idea_OK.Location = New System.Drawing.Point(318, 198)
        Me.btn_Idea_OK.Name = "btn_Idea_OK"
        Me.btn_Idea_OK.Size = New System.Drawing.Size(82, 24)
        Me.btn_Idea_OK.TabIndex = 2
        Me.btn_Idea_OK.Text = "追加(&I)"
        Me.btn_Idea_OK.UseVisualStyleBackColor = True
        '
        'txt_Idea_Title
        '
        Me.txt_Idea_Title.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Idea_Title.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txt_Idea_Title.Location = New System.Drawing.Point(97, 35)
        Me.txt_Idea_Title.Name = "txt_Idea_Title"
        Me.txt_Idea_Title.Size = New System.Drawing.Size(392, 19)
        Me.txt_Idea_Title.TabIndex = 0
        '
        'txt_Idea_Detail
        '
        Me.txt_Idea_Detail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Idea_Detail.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txt_Idea_Detail.Location = New System.Drawing.Point(97, 81)
        Me.txt_Idea_Detail.Multiline = True
        Me.txt_Idea_Detail.Name = "txt_Idea_Detail"
        Me.txt_Idea_Detail.Size = New System.Drawing.Size(392, 111)
        Me.txt_Idea_Detail.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(41, 81)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "詳細"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(41, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "題名"
        '
        'btn_Idea_Add
        '
        Me.btn_Idea_Add.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Idea_Add.Location = New System.Drawing.Point(374, 141)
        Me.btn_Idea_Add.Name = "btn_Idea_Add"
        Me.btn_Idea_Add.Size = New System.Drawing.Size(72, 24)
        Me.btn_Idea_Add.TabIndex = 1
        Me.btn_Idea_Add.Text = "追加(&A)"
        Me.btn_Idea_Add.UseVisualStyleBackColor = True
        '
        'btn_Idea_Edit
        '
        Me.btn_Idea_Edit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Idea_Edit.Enabled = False
        Me.btn_Idea_Edit.Location = New System.Drawing.Point(452, 141)
        Me.btn_Idea_Edit.Name = "btn_Idea_Edit"
        Me.btn_Idea_Edit.Size = New System.Drawing.Size(71, 23)
        Me.btn_Idea_Edit.TabIndex = 2
        Me.btn_Idea_Edit.Text = "変更(&E)"
        Me.btn_Idea_Edit.UseVisualStyleBackColor = True
        '
        'btn_Idea_Del
        '
        Me.btn_Idea_Del.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Idea_Del.Enabled = False
        Me.btn_Idea_Del.Location = New System.Drawing.Point(529, 141)
        Me.btn_Idea_Del.Name = "btn_Idea_Del"
        Me.btn_Idea_Del.Size = New System.Drawing.Size(71, 23)
        Me.btn_Idea_Del.TabIndex = 3
        Me.btn_Idea_Del.Text = "削除(&D)"
        Me.btn_Idea_Del.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(54, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "アイデアリスト"
        '
        'list_Idea_Idea
        '
        Me.list_Idea_Idea.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.list_Idea_Idea.ContextMenuStrip = Me.cms_IdeaListRight
        Me.list_Idea_Idea.FullRowSelect = True
        Me.list_Idea_Idea.Location = New System.Drawing.Point(56, 52)
        Me.list_Idea_Idea.MultiSelect = False
        Me.list_Idea_Idea.Name = "list_Idea_Idea"
        Me.list_Idea_Idea.Size = New System.Drawing.Size(544, 83)
        Me.list_Idea_Idea.TabIndex = 0
        Me.list_Idea_Idea.UseCompatibleStateImageBehavior = False
        '
        'cms_IdeaListRight
        '
        Me.cms_IdeaListRight.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmi_Idea_Edit, Me.tsmi_Idea_Delete})
        Me.cms_IdeaListRight.Name = "cms_IdeaListRight"
        Me.cms_IdeaListRight.Size = New System.Drawing.Size(115, 48)
        '
        'tsmi_Idea_Edit
        '
        Me.tsmi_Idea_Edit.Name = "tsmi_Idea_Edit"
        Me.tsmi_Idea_Edit.Size = New System.Drawing.Size(114, 22)
        Me.tsmi_Idea_Edit.Text = "変更(&E)"
        '
        'tsmi_Idea_Delete
        '
        Me.tsmi_Idea_Delete.Name = "tsmi_Idea_Delete"
        Me.tsmi_Idea_Delete.Size = New System.Drawing.Size(114, 22)
        Me.tsmi_Idea_Delete.Text = "削除(&D)"
        '
        'DirectorySearcher1
        '
        Me.DirectorySearcher1.ClientTimeout = System.TimeSpan.Parse("-00:00:01")
        Me.DirectorySearcher1.ServerPageTimeLimit = System.TimeSpan.Parse("-00:00:01")
        Me.DirectorySearcher1.ServerTimeLimit = System.TimeSpan.Parse("-00:00:01")
        '
        'frm_Top
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(657, 504)
        Me.Controls.Add(Me.ss_Statusbar)
        Me.Controls.Add(Me.tab_Main)
        Me.Controls.Add(Me.ms_Menu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.ms_Menu
        Me.MaximizeBox = False
        Me.Name = "frm_Top"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ぷろっとプロット"
        Me.ms_Menu.ResumeLayout(False)
        Me.ms_Menu.PerformLayout()
        Me.cms_RightClick.ResumeLayout(False)
        Me.ss_Statusbar.ResumeLayout(False)
        Me.ss_Statusbar.PerformLayout()
        Me.tab_Setting.ResumeLayout(False)
        Me.tab_Setting.PerformLayout()
        CType(Me.dgv_CSVFile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.tab_Plot.ResumeLayout(False)
        Me.tab_Plot.PerformLayout()
        Me.gb_Plot_Fukusen.ResumeLayout(False)
        Me.gb_Plot_Fukusen.PerformLayout()
        Me.cms_TreeViewRight.ResumeLayout(False)
        Me.tab_Main.ResumeLayout(False)
        Me.tab_Idea.ResumeLayout(False)
        Me.tab_Idea.PerformLayout()
        Me.gb_Idea_Edit.ResumeLayout(False)
        Me.gb_Idea_Edit.PerformLayout()
        Me.cms_IdeaListRight.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
