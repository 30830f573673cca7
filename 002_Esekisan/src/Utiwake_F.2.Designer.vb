Partial Class Utiwake_F
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Utiwake_F))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip2MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem100 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem101 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem102 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem103 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem104 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem105 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem106 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem107 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem108 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem109 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem110 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.単価掛率を変更ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.数量掛率を変更ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.全角半角ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.半角全角ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.選択した行の金額掛率を変更ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.別途工事に変更ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.文字変換ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.全角半角ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.半角全角ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.LbMojicnt1 = New System.Windows.Forms.Label()
        Me.LbKou = New System.Windows.Forms.Label()
        Me.LbTan = New System.Windows.Forms.Label()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.CheckBox17 = New System.Windows.Forms.CheckBox()
        Me.DataGridView3 = New System.Windows.Forms.DataGridView()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.CheckBox32 = New System.Windows.Forms.CheckBox()
        Me.CheckBox31 = New System.Windows.Forms.CheckBox()
        Me.CheckBox33 = New System.Windows.Forms.CheckBox()
        Me.CheckBox34 = New System.Windows.Forms.CheckBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox15 = New System.Windows.Forms.CheckBox()
        Me.CheckBox14 = New System.Windows.Forms.CheckBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.ZaiInCb13 = New System.Windows.Forms.ComboBox()
        Me.ZaiInCb12 = New System.Windows.Forms.ComboBox()
        Me.ZaiInCb18 = New System.Windows.Forms.ComboBox()
        Me.ZaiInTxt17 = New System.Windows.Forms.TextBox()
        Me.ZaiInTxt16 = New System.Windows.Forms.TextBox()
        Me.ZaiInCb15 = New System.Windows.Forms.ComboBox()
        Me.ZaiInTxt14 = New System.Windows.Forms.TextBox()
        Me.ZaiInCB11 = New System.Windows.Forms.ComboBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.LbMojicnt2 = New System.Windows.Forms.Label()
        Me.CheckBox21 = New System.Windows.Forms.CheckBox()
        Me.CheckBox22 = New System.Windows.Forms.CheckBox()
        Me.CheckBox23 = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.KeiInCb23 = New System.Windows.Forms.ComboBox()
        Me.KeiInCb22 = New System.Windows.Forms.ComboBox()
        Me.KeiInCb28 = New System.Windows.Forms.ComboBox()
        Me.KeiInTxt26 = New System.Windows.Forms.TextBox()
        Me.KeiInCb25 = New System.Windows.Forms.ComboBox()
        Me.KeiInTxt24 = New System.Windows.Forms.TextBox()
        Me.KeiInCB21 = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.KeiInTxt27 = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ChkBox1 = New System.Windows.Forms.CheckBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.マスタファイルを開くToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.マスタファイルをエクセルで開くToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.マスタファイルリロードToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label_SumGen = New System.Windows.Forms.Label()
        Me.Label_KeiGen = New System.Windows.Forms.Label()
        Me.Label_SumKake = New System.Windows.Forms.Label()
        Me.Label_SumTei = New System.Windows.Forms.Label()
        Me.Label_KeiKake = New System.Windows.Forms.Label()
        Me.Label_ZaiGen = New System.Windows.Forms.Label()
        Me.Label_ZaiKake = New System.Windows.Forms.Label()
        Me.Label_KeiTei = New System.Windows.Forms.Label()
        Me.Label_ZaiTei = New System.Windows.Forms.Label()
        Me.Label_KouSum = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label_RoumuGen = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label_RoumuTei = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label_RouKake = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button19 = New System.Windows.Forms.Button()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel11.SuspendLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.Panel16.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 575)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(1230, 22)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowDrop = True
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.DataGridView1.Location = New System.Drawing.Point(5, 111)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(12, 3, 12, 10)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(1185, 137)
        Me.DataGridView1.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.DataGridView1, "材料と規格の文字数が多い(印刷時枠からはみ出そうだと)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "「No」の背景が赤くなります、設定は「基本計算設定他」で出来ま" &
        "す")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStrip2MenuItem, Me.ToolStripMenuItem100, Me.ToolStripMenuItem6, Me.ToolStripMenuItem5})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(228, 114)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(227, 22)
        Me.ToolStripMenuItem1.Text = "この行を削除"
        '
        'ToolStrip2MenuItem
        '
        Me.ToolStrip2MenuItem.Name = "ToolStrip2MenuItem"
        Me.ToolStrip2MenuItem.Size = New System.Drawing.Size(227, 22)
        Me.ToolStrip2MenuItem.Text = "選択した行の下に空白行を挿入"
        '
        'ToolStripMenuItem100
        '
        Me.ToolStripMenuItem100.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem101, Me.ToolStripMenuItem102, Me.ToolStripMenuItem103, Me.ToolStripMenuItem104, Me.ToolStripMenuItem105, Me.ToolStripMenuItem106, Me.ToolStripMenuItem107, Me.ToolStripMenuItem108, Me.ToolStripMenuItem109, Me.ToolStripMenuItem110})
        Me.ToolStripMenuItem100.Name = "ToolStripMenuItem100"
        Me.ToolStripMenuItem100.Size = New System.Drawing.Size(227, 22)
        Me.ToolStripMenuItem100.Text = "工事内容を変更"
        '
        'ToolStripMenuItem101
        '
        Me.ToolStripMenuItem101.Name = "ToolStripMenuItem101"
        Me.ToolStripMenuItem101.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem101.Text = "ToolStripMenuItem101"
        '
        'ToolStripMenuItem102
        '
        Me.ToolStripMenuItem102.Name = "ToolStripMenuItem102"
        Me.ToolStripMenuItem102.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem102.Text = "ToolStripMenuItem102"
        '
        'ToolStripMenuItem103
        '
        Me.ToolStripMenuItem103.Name = "ToolStripMenuItem103"
        Me.ToolStripMenuItem103.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem103.Text = "ToolStripMenuItem103"
        '
        'ToolStripMenuItem104
        '
        Me.ToolStripMenuItem104.Name = "ToolStripMenuItem104"
        Me.ToolStripMenuItem104.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem104.Text = "ToolStripMenuItem104"
        '
        'ToolStripMenuItem105
        '
        Me.ToolStripMenuItem105.Name = "ToolStripMenuItem105"
        Me.ToolStripMenuItem105.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem105.Text = "ToolStripMenuItem105"
        '
        'ToolStripMenuItem106
        '
        Me.ToolStripMenuItem106.Name = "ToolStripMenuItem106"
        Me.ToolStripMenuItem106.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem106.Text = "ToolStripMenuItem106"
        '
        'ToolStripMenuItem107
        '
        Me.ToolStripMenuItem107.Name = "ToolStripMenuItem107"
        Me.ToolStripMenuItem107.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem107.Text = "ToolStripMenuItem107"
        '
        'ToolStripMenuItem108
        '
        Me.ToolStripMenuItem108.Name = "ToolStripMenuItem108"
        Me.ToolStripMenuItem108.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem108.Text = "ToolStripMenuItem108"
        '
        'ToolStripMenuItem109
        '
        Me.ToolStripMenuItem109.Name = "ToolStripMenuItem109"
        Me.ToolStripMenuItem109.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem109.Text = "ToolStripMenuItem109"
        '
        'ToolStripMenuItem110
        '
        Me.ToolStripMenuItem110.Name = "ToolStripMenuItem110"
        Me.ToolStripMenuItem110.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem110.Text = "ToolStripMenuItem110"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.単価掛率を変更ToolStripMenuItem, Me.数量掛率を変更ToolStripMenuItem})
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(227, 22)
        Me.ToolStripMenuItem6.Text = "掛率を変更"
        '
        '単価掛率を変更ToolStripMenuItem
        '
        Me.単価掛率を変更ToolStripMenuItem.Name = "単価掛率を変更ToolStripMenuItem"
        Me.単価掛率を変更ToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.単価掛率を変更ToolStripMenuItem.Text = "単価掛率を変更"
        '
        '数量掛率を変更ToolStripMenuItem
        '
        Me.数量掛率を変更ToolStripMenuItem.Name = "数量掛率を変更ToolStripMenuItem"
        Me.数量掛率を変更ToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.数量掛率を変更ToolStripMenuItem.Text = "数量掛率を変更"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.全角半角ToolStripMenuItem, Me.半角全角ToolStripMenuItem1})
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(227, 22)
        Me.ToolStripMenuItem5.Text = "文字変換"
        '
        '全角半角ToolStripMenuItem
        '
        Me.全角半角ToolStripMenuItem.Name = "全角半角ToolStripMenuItem"
        Me.全角半角ToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.全角半角ToolStripMenuItem.Text = "全角⇒半角"
        '
        '半角全角ToolStripMenuItem1
        '
        Me.半角全角ToolStripMenuItem1.Name = "半角全角ToolStripMenuItem1"
        Me.半角全角ToolStripMenuItem1.Size = New System.Drawing.Size(134, 22)
        Me.半角全角ToolStripMenuItem1.Text = "半角⇒全角"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.選択した行の金額掛率を変更ToolStripMenuItem, Me.別途工事に変更ToolStripMenuItem, Me.文字変換ToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(228, 114)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(227, 22)
        Me.ToolStripMenuItem2.Text = "この行を削除"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(227, 22)
        Me.ToolStripMenuItem3.Text = "選択した行の下に空白行を挿入"
        '
        '選択した行の金額掛率を変更ToolStripMenuItem
        '
        Me.選択した行の金額掛率を変更ToolStripMenuItem.Name = "選択した行の金額掛率を変更ToolStripMenuItem"
        Me.選択した行の金額掛率を変更ToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.選択した行の金額掛率を変更ToolStripMenuItem.Text = "選択した行の金額掛率を変更"
        '
        '別途工事に変更ToolStripMenuItem
        '
        Me.別途工事に変更ToolStripMenuItem.Name = "別途工事に変更ToolStripMenuItem"
        Me.別途工事に変更ToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.別途工事に変更ToolStripMenuItem.Text = "別途工事に変更"
        '
        '文字変換ToolStripMenuItem
        '
        Me.文字変換ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.全角半角ToolStripMenuItem1, Me.半角全角ToolStripMenuItem})
        Me.文字変換ToolStripMenuItem.Name = "文字変換ToolStripMenuItem"
        Me.文字変換ToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.文字変換ToolStripMenuItem.Text = "文字変換"
        '
        '全角半角ToolStripMenuItem1
        '
        Me.全角半角ToolStripMenuItem1.Name = "全角半角ToolStripMenuItem1"
        Me.全角半角ToolStripMenuItem1.Size = New System.Drawing.Size(134, 22)
        Me.全角半角ToolStripMenuItem1.Text = "全角⇒半角"
        '
        '半角全角ToolStripMenuItem
        '
        Me.半角全角ToolStripMenuItem.Name = "半角全角ToolStripMenuItem"
        Me.半角全角ToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.半角全角ToolStripMenuItem.Text = "半角⇒全角"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabControl1.ItemSize = New System.Drawing.Size(56, 22)
        Me.TabControl1.Location = New System.Drawing.Point(6, 217)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(6, 10, 6, 10)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(10, 5)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1216, 351)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label57)
        Me.TabPage1.Controls.Add(Me.LbMojicnt1)
        Me.TabPage1.Controls.Add(Me.LbKou)
        Me.TabPage1.Controls.Add(Me.LbTan)
        Me.TabPage1.Controls.Add(Me.Button22)
        Me.TabPage1.Controls.Add(Me.Button11)
        Me.TabPage1.Controls.Add(Me.CheckBox4)
        Me.TabPage1.Controls.Add(Me.CheckBox2)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Panel4)
        Me.TabPage1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPage1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3, 50, 3, 3)
        Me.TabPage1.Size = New System.Drawing.Size(1208, 321)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "材料"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(465, 9)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(33, 13)
        Me.Label57.TabIndex = 26
        Me.Label57.Text = "文字"
        '
        'LbMojicnt1
        '
        Me.LbMojicnt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LbMojicnt1.Location = New System.Drawing.Point(420, 8)
        Me.LbMojicnt1.Name = "LbMojicnt1"
        Me.LbMojicnt1.Size = New System.Drawing.Size(39, 20)
        Me.LbMojicnt1.TabIndex = 25
        Me.LbMojicnt1.Text = "LbMojicnt1"
        Me.LbMojicnt1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LbKou
        '
        Me.LbKou.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LbKou.ForeColor = System.Drawing.Color.Red
        Me.LbKou.Location = New System.Drawing.Point(408, 18)
        Me.LbKou.Name = "LbKou"
        Me.LbKou.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LbKou.Size = New System.Drawing.Size(467, 14)
        Me.LbKou.TabIndex = 24
        Me.LbKou.Text = "工量掛率"
        Me.LbKou.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LbTan
        '
        Me.LbTan.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LbTan.ForeColor = System.Drawing.Color.Red
        Me.LbTan.Location = New System.Drawing.Point(408, 3)
        Me.LbTan.Name = "LbTan"
        Me.LbTan.Size = New System.Drawing.Size(467, 14)
        Me.LbTan.TabIndex = 24
        Me.LbTan.Text = "単価掛率"
        Me.LbTan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(1063, 2)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(113, 30)
        Me.Button22.TabIndex = 15
        Me.Button22.Text = "雑材のみ計算"
        Me.Button22.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(884, 2)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(171, 30)
        Me.Button11.TabIndex = 15
        Me.Button11.Text = "付属品雑材他の計算"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(259, 9)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(107, 17)
        Me.CheckBox4.TabIndex = 13
        Me.CheckBox4.Text = "コメント行とする"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(156, 9)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(82, 17)
        Me.CheckBox2.TabIndex = 13
        Me.CheckBox2.Text = "マスタ連動"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 15.85714!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(8, 6)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(114, 22)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "材料の入力"
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Panel11)
        Me.Panel4.Controls.Add(Me.CheckBox13)
        Me.Panel4.Controls.Add(Me.Button8)
        Me.Panel4.Controls.Add(Me.CheckBox12)
        Me.Panel4.Controls.Add(Me.Button9)
        Me.Panel4.Controls.Add(Me.CheckBox11)
        Me.Panel4.Controls.Add(Me.Label15)
        Me.Panel4.Controls.Add(Me.Label14)
        Me.Panel4.Controls.Add(Me.DataGridView1)
        Me.Panel4.Controls.Add(Me.Label13)
        Me.Panel4.Controls.Add(Me.Label11)
        Me.Panel4.Controls.Add(Me.Button21)
        Me.Panel4.Controls.Add(Me.Button14)
        Me.Panel4.Controls.Add(Me.Label12)
        Me.Panel4.Controls.Add(Me.Label8)
        Me.Panel4.Controls.Add(Me.Button15)
        Me.Panel4.Controls.Add(Me.Button16)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.Button17)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Controls.Add(Me.Button12)
        Me.Panel4.Controls.Add(Me.Button6)
        Me.Panel4.Controls.Add(Me.ZaiInCb13)
        Me.Panel4.Controls.Add(Me.ZaiInCb12)
        Me.Panel4.Controls.Add(Me.ZaiInCb18)
        Me.Panel4.Controls.Add(Me.ZaiInTxt17)
        Me.Panel4.Controls.Add(Me.ZaiInTxt16)
        Me.Panel4.Controls.Add(Me.ZaiInCb15)
        Me.Panel4.Controls.Add(Me.ZaiInTxt14)
        Me.Panel4.Controls.Add(Me.ZaiInCB11)
        Me.Panel4.Location = New System.Drawing.Point(8, 33)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1197, 285)
        Me.Panel4.TabIndex = 9
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.SystemColors.Control
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel11.Controls.Add(Me.CheckBox17)
        Me.Panel11.Controls.Add(Me.DataGridView3)
        Me.Panel11.Controls.Add(Me.Button5)
        Me.Panel11.Controls.Add(Me.TabControl2)
        Me.Panel11.Location = New System.Drawing.Point(156, 51)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(999, 99)
        Me.Panel11.TabIndex = 17
        Me.Panel11.Visible = False
        '
        'CheckBox17
        '
        Me.CheckBox17.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckBox17.AutoSize = True
        Me.CheckBox17.Enabled = False
        Me.CheckBox17.Location = New System.Drawing.Point(749, 60)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Size = New System.Drawing.Size(24, 23)
        Me.CheckBox17.TabIndex = 3
        Me.CheckBox17.Text = "6"
        Me.ToolTip1.SetToolTip(Me.CheckBox17, "セルの横項目数を5又は6に変更")
        Me.CheckBox17.UseVisualStyleBackColor = True
        '
        'DataGridView3
        '
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3.Location = New System.Drawing.Point(6, 5)
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DataGridView3.RowTemplate.Height = 21
        Me.DataGridView3.Size = New System.Drawing.Size(735, 83)
        Me.DataGridView3.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.DataGridView3, "マウス右クリックで1つ手前の項目に戻ります" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(749, 2)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(28, 53)
        Me.Button5.TabIndex = 2
        Me.Button5.Text = "BS"
        Me.ToolTip1.SetToolTip(Me.Button5, "クリック又はBSキーでひとつ手前の項目へ")
        Me.Button5.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Location = New System.Drawing.Point(782, 3)
        Me.TabControl2.Multiline = True
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(212, 85)
        Me.TabControl2.TabIndex = 1
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.CheckBox5)
        Me.TabPage3.Location = New System.Drawing.Point(4, 4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TabPage3.Size = New System.Drawing.Size(204, 58)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "入力ｵﾌﾟｼｮﾝ"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(8, 6)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckBox5.Size = New System.Drawing.Size(64, 43)
        Me.CheckBox5.TabIndex = 0
        Me.CheckBox5.Text = "ENTER" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "キーで" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  登録"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage4.Controls.Add(Me.Panel16)
        Me.TabPage4.Controls.Add(Me.Label25)
        Me.TabPage4.Location = New System.Drawing.Point(4, 4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(204, 58)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "単価"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Panel16
        '
        Me.Panel16.Controls.Add(Me.CheckBox32)
        Me.Panel16.Controls.Add(Me.CheckBox31)
        Me.Panel16.Controls.Add(Me.CheckBox33)
        Me.Panel16.Controls.Add(Me.CheckBox34)
        Me.Panel16.Location = New System.Drawing.Point(12, 24)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(188, 25)
        Me.Panel16.TabIndex = 3
        '
        'CheckBox32
        '
        Me.CheckBox32.AutoSize = True
        Me.CheckBox32.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox32.Location = New System.Drawing.Point(49, 6)
        Me.CheckBox32.Name = "CheckBox32"
        Me.CheckBox32.Size = New System.Drawing.Size(33, 17)
        Me.CheckBox32.TabIndex = 2
        Me.CheckBox32.Tag = "2"
        Me.CheckBox32.Text = "2"
        Me.CheckBox32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox32.UseVisualStyleBackColor = True
        '
        'CheckBox31
        '
        Me.CheckBox31.AutoSize = True
        Me.CheckBox31.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox31.Checked = True
        Me.CheckBox31.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox31.Location = New System.Drawing.Point(1, 6)
        Me.CheckBox31.Name = "CheckBox31"
        Me.CheckBox31.Size = New System.Drawing.Size(35, 17)
        Me.CheckBox31.TabIndex = 2
        Me.CheckBox31.Tag = "1"
        Me.CheckBox31.Text = "１"
        Me.CheckBox31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox31.UseVisualStyleBackColor = True
        '
        'CheckBox33
        '
        Me.CheckBox33.AutoSize = True
        Me.CheckBox33.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox33.Location = New System.Drawing.Point(97, 6)
        Me.CheckBox33.Name = "CheckBox33"
        Me.CheckBox33.Size = New System.Drawing.Size(33, 17)
        Me.CheckBox33.TabIndex = 2
        Me.CheckBox33.Tag = "3"
        Me.CheckBox33.Text = "3"
        Me.CheckBox33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox33.UseVisualStyleBackColor = True
        '
        'CheckBox34
        '
        Me.CheckBox34.AutoSize = True
        Me.CheckBox34.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox34.Location = New System.Drawing.Point(145, 6)
        Me.CheckBox34.Name = "CheckBox34"
        Me.CheckBox34.Size = New System.Drawing.Size(33, 17)
        Me.CheckBox34.TabIndex = 2
        Me.CheckBox34.Tag = "4"
        Me.CheckBox34.Text = "4"
        Me.CheckBox34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox34.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(3, 3)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(71, 13)
        Me.Label25.TabIndex = 1
        Me.Label25.Text = "単価の設定"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Panel15)
        Me.TabPage5.Controls.Add(Me.Label30)
        Me.TabPage5.Location = New System.Drawing.Point(4, 4)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(204, 58)
        Me.TabPage5.TabIndex = 2
        Me.TabPage5.Text = "工量"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Panel15
        '
        Me.Panel15.Controls.Add(Me.CheckBox3)
        Me.Panel15.Controls.Add(Me.CheckBox1)
        Me.Panel15.Controls.Add(Me.CheckBox15)
        Me.Panel15.Controls.Add(Me.CheckBox14)
        Me.Panel15.Location = New System.Drawing.Point(12, 24)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(187, 25)
        Me.Panel15.TabIndex = 8
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox3.Checked = True
        Me.CheckBox3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox3.Location = New System.Drawing.Point(3, 3)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(35, 17)
        Me.CheckBox3.TabIndex = 6
        Me.CheckBox3.Tag = "1"
        Me.CheckBox3.Text = "１"
        Me.CheckBox3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox1.Location = New System.Drawing.Point(51, 3)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(33, 17)
        Me.CheckBox1.TabIndex = 7
        Me.CheckBox1.Tag = "2"
        Me.CheckBox1.Text = "2"
        Me.CheckBox1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox15
        '
        Me.CheckBox15.AutoSize = True
        Me.CheckBox15.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox15.Location = New System.Drawing.Point(142, 4)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(33, 17)
        Me.CheckBox15.TabIndex = 5
        Me.CheckBox15.Tag = "4"
        Me.CheckBox15.Text = "4"
        Me.CheckBox15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox15.UseVisualStyleBackColor = True
        '
        'CheckBox14
        '
        Me.CheckBox14.AutoSize = True
        Me.CheckBox14.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox14.Location = New System.Drawing.Point(97, 4)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(33, 17)
        Me.CheckBox14.TabIndex = 4
        Me.CheckBox14.Tag = "3"
        Me.CheckBox14.Text = "3"
        Me.CheckBox14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox14.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(3, 3)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(71, 13)
        Me.Label30.TabIndex = 3
        Me.Label30.Text = "工量の設定"
        '
        'CheckBox13
        '
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.Location = New System.Drawing.Point(253, 53)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(114, 17)
        Me.CheckBox13.TabIndex = 0
        Me.CheckBox13.Text = "数量掛率を表示"
        Me.CheckBox13.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(3, 84)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(69, 23)
        Me.Button8.TabIndex = 12
        Me.Button8.Text = "移動↑"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.Location = New System.Drawing.Point(113, 53)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(114, 17)
        Me.CheckBox12.TabIndex = 1
        Me.CheckBox12.Text = "単価掛率を表示"
        Me.CheckBox12.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(80, 84)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(69, 23)
        Me.Button9.TabIndex = 12
        Me.Button9.Text = "移動↓"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.Location = New System.Drawing.Point(3, 53)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(88, 17)
        Me.CheckBox11.TabIndex = 0
        Me.CheckBox11.Text = "規格を表示"
        Me.CheckBox11.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label15.Location = New System.Drawing.Point(775, 253)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(107, 23)
        Me.Label15.TabIndex = 7
        Me.Label15.Text = "工量合計"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.Location = New System.Drawing.Point(640, 253)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(107, 23)
        Me.Label14.TabIndex = 7
        Me.Label14.Text = "提出合計"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.Location = New System.Drawing.Point(523, 253)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(107, 23)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "原価合計"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.Location = New System.Drawing.Point(394, 80)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(295, 23)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "原  価"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(163, 84)
        Me.Button21.Margin = New System.Windows.Forms.Padding(2)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(140, 22)
        Me.Button21.TabIndex = 17
        Me.Button21.Text = "クリップボードにコピー"
        Me.ToolTip1.SetToolTip(Me.Button21, "データーをクリップボードにコピーします" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "エクセル貼り付ければその" &
        "ままセルに入れられます" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.Button21.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(979, 3)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(112, 22)
        Me.Button14.TabIndex = 12
        Me.Button14.Text = "備考のクリア"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Location = New System.Drawing.Point(696, 80)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(295, 23)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "提  出"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(925, 7)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(33, 13)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "備考"
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(317, 3)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(62, 21)
        Me.Button15.TabIndex = 22
        Me.Button15.Text = "マスタ"
        Me.Button15.UseVisualStyleBackColor = True
        Me.Button15.Visible = False
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(443, 3)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(62, 21)
        Me.Button16.TabIndex = 21
        Me.Button16.Text = "材料"
        Me.Button16.UseVisualStyleBackColor = True
        Me.Button16.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(863, 7)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(33, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "工量"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(772, 7)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(33, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "単価"
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(248, 3)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(62, 21)
        Me.Button17.TabIndex = 20
        Me.Button17.Text = "規格"
        Me.Button17.UseVisualStyleBackColor = True
        Me.Button17.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(700, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(33, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "単位"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(640, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "数量"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(423, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(33, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "規格"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(170, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "材料名"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "分類名"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(520, 3)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(72, 20)
        Me.Button12.TabIndex = 18
        Me.Button12.Text = "calc"
        Me.Button12.UseVisualStyleBackColor = True
        Me.Button12.Visible = False
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(1098, 1)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(58, 49)
        Me.Button6.TabIndex = 9
        Me.Button6.Text = "登録"
        Me.ToolTip1.SetToolTip(Me.Button6, "F12キーでも登録可能です")
        Me.Button6.UseVisualStyleBackColor = True
        '
        'ZaiInCb13
        '
        Me.ZaiInCb13.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ZaiInCb13.FormattingEnabled = True
        Me.ZaiInCb13.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.ZaiInCb13.Location = New System.Drawing.Point(413, 28)
        Me.ZaiInCb13.MaxDropDownItems = 20
        Me.ZaiInCb13.Name = "ZaiInCb13"
        Me.ZaiInCb13.Size = New System.Drawing.Size(227, 21)
        Me.ZaiInCb13.TabIndex = 3
        '
        'ZaiInCb12
        '
        Me.ZaiInCb12.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ZaiInCb12.FormattingEnabled = True
        Me.ZaiInCb12.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.ZaiInCb12.Location = New System.Drawing.Point(164, 28)
        Me.ZaiInCb12.MaxDropDownItems = 20
        Me.ZaiInCb12.Name = "ZaiInCb12"
        Me.ZaiInCb12.Size = New System.Drawing.Size(244, 21)
        Me.ZaiInCb12.TabIndex = 2
        '
        'ZaiInCb18
        '
        Me.ZaiInCb18.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ZaiInCb18.FormattingEnabled = True
        Me.ZaiInCb18.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.ZaiInCb18.Location = New System.Drawing.Point(927, 28)
        Me.ZaiInCb18.Name = "ZaiInCb18"
        Me.ZaiInCb18.Size = New System.Drawing.Size(163, 21)
        Me.ZaiInCb18.TabIndex = 8
        '
        'ZaiInTxt17
        '
        Me.ZaiInTxt17.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ZaiInTxt17.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.ZaiInTxt17.Location = New System.Drawing.Point(867, 28)
        Me.ZaiInTxt17.Name = "ZaiInTxt17"
        Me.ZaiInTxt17.Size = New System.Drawing.Size(56, 20)
        Me.ZaiInTxt17.TabIndex = 7
        Me.ZaiInTxt17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ZaiInTxt16
        '
        Me.ZaiInTxt16.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ZaiInTxt16.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.ZaiInTxt16.Location = New System.Drawing.Point(776, 28)
        Me.ZaiInTxt16.Name = "ZaiInTxt16"
        Me.ZaiInTxt16.Size = New System.Drawing.Size(87, 20)
        Me.ZaiInTxt16.TabIndex = 6
        Me.ZaiInTxt16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ZaiInCb15
        '
        Me.ZaiInCb15.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ZaiInCb15.FormattingEnabled = True
        Me.ZaiInCb15.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.ZaiInCb15.Location = New System.Drawing.Point(703, 28)
        Me.ZaiInCb15.MaxDropDownItems = 10
        Me.ZaiInCb15.Name = "ZaiInCb15"
        Me.ZaiInCb15.Size = New System.Drawing.Size(68, 21)
        Me.ZaiInCb15.TabIndex = 5
        '
        'ZaiInTxt14
        '
        Me.ZaiInTxt14.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ZaiInTxt14.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.ZaiInTxt14.Location = New System.Drawing.Point(644, 28)
        Me.ZaiInTxt14.Name = "ZaiInTxt14"
        Me.ZaiInTxt14.Size = New System.Drawing.Size(55, 20)
        Me.ZaiInTxt14.TabIndex = 4
        Me.ZaiInTxt14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ZaiInCB11
        '
        Me.ZaiInCB11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ZaiInCB11.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ZaiInCB11.FormattingEnabled = True
        Me.ZaiInCB11.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.ZaiInCB11.Location = New System.Drawing.Point(2, 28)
        Me.ZaiInCB11.Name = "ZaiInCB11"
        Me.ZaiInCB11.Size = New System.Drawing.Size(158, 23)
        Me.ZaiInCB11.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label54)
        Me.TabPage2.Controls.Add(Me.LbMojicnt2)
        Me.TabPage2.Controls.Add(Me.CheckBox21)
        Me.TabPage2.Controls.Add(Me.CheckBox22)
        Me.TabPage2.Controls.Add(Me.CheckBox23)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.Button20)
        Me.TabPage2.Controls.Add(Me.Button4)
        Me.TabPage2.Controls.Add(Me.CheckBox8)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.Button10)
        Me.TabPage2.Controls.Add(Me.Button13)
        Me.TabPage2.Controls.Add(Me.Panel5)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.Label22)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.DataGridView2)
        Me.TabPage2.Controls.Add(Me.KeiInTxt27)
        Me.TabPage2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1208, 321)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "労務・経費"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(281, 12)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(33, 13)
        Me.Label54.TabIndex = 26
        Me.Label54.Text = "文字"
        '
        'LbMojicnt2
        '
        Me.LbMojicnt2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LbMojicnt2.Location = New System.Drawing.Point(237, 10)
        Me.LbMojicnt2.Name = "LbMojicnt2"
        Me.LbMojicnt2.Size = New System.Drawing.Size(39, 20)
        Me.LbMojicnt2.TabIndex = 26
        Me.LbMojicnt2.Text = "LbMojicnt2"
        Me.LbMojicnt2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CheckBox21
        '
        Me.CheckBox21.AutoSize = True
        Me.CheckBox21.Location = New System.Drawing.Point(12, 99)
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox21.Size = New System.Drawing.Size(88, 17)
        Me.CheckBox21.TabIndex = 0
        Me.CheckBox21.Text = "規格を表示"
        Me.CheckBox21.UseVisualStyleBackColor = True
        '
        'CheckBox22
        '
        Me.CheckBox22.AutoSize = True
        Me.CheckBox22.Location = New System.Drawing.Point(113, 99)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Size = New System.Drawing.Size(114, 17)
        Me.CheckBox22.TabIndex = 0
        Me.CheckBox22.Text = "単価掛率を表示"
        Me.CheckBox22.UseVisualStyleBackColor = True
        '
        'CheckBox23
        '
        Me.CheckBox23.AutoSize = True
        Me.CheckBox23.Location = New System.Drawing.Point(251, 99)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Size = New System.Drawing.Size(114, 17)
        Me.CheckBox23.TabIndex = 0
        Me.CheckBox23.Text = "数量掛率を表示"
        Me.CheckBox23.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(83, 125)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(69, 25)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "移動↓"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(216, 126)
        Me.Button20.Margin = New System.Windows.Forms.Padding(2)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(140, 22)
        Me.Button20.TabIndex = 16
        Me.Button20.Text = "クリップボードにコピー"
        Me.ToolTip1.SetToolTip(Me.Button20, "データーをクリップボードにコピーします" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "エクセル貼り付ければその" &
        "ままセルに入れられます")
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(7, 125)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(69, 25)
        Me.Button4.TabIndex = 12
        Me.Button4.Text = "移動↑"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(570, 11)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(196, 17)
        Me.CheckBox8.TabIndex = 15
        Me.CheckBox8.Text = "経費の計算は件名に対して計算"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(455, 14)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(33, 13)
        Me.Label18.TabIndex = 11
        Me.Label18.Text = "工量"
        Me.Label18.Visible = False
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(952, 2)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(146, 30)
        Me.Button10.TabIndex = 13
        Me.Button10.Text = "諸経費の再計算"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(804, 2)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(146, 30)
        Me.Button13.TabIndex = 13
        Me.Button13.Text = "労務経費他計算"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.Button18)
        Me.Panel5.Controls.Add(Me.Label17)
        Me.Panel5.Controls.Add(Me.Label19)
        Me.Panel5.Controls.Add(Me.Label20)
        Me.Panel5.Controls.Add(Me.Label26)
        Me.Panel5.Controls.Add(Me.Label27)
        Me.Panel5.Controls.Add(Me.Label28)
        Me.Panel5.Controls.Add(Me.Label29)
        Me.Panel5.Controls.Add(Me.Button7)
        Me.Panel5.Controls.Add(Me.KeiInCb23)
        Me.Panel5.Controls.Add(Me.KeiInCb22)
        Me.Panel5.Controls.Add(Me.KeiInCb28)
        Me.Panel5.Controls.Add(Me.KeiInTxt26)
        Me.Panel5.Controls.Add(Me.KeiInCb25)
        Me.Panel5.Controls.Add(Me.KeiInTxt24)
        Me.Panel5.Controls.Add(Me.KeiInCB21)
        Me.Panel5.Location = New System.Drawing.Point(3, 34)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1104, 61)
        Me.Panel5.TabIndex = 12
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(926, 3)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(112, 22)
        Me.Button18.TabIndex = 13
        Me.Button18.Text = "備考のクリア"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(888, 7)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(33, 13)
        Me.Label17.TabIndex = 11
        Me.Label17.Text = "備考"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(769, 6)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(33, 13)
        Me.Label19.TabIndex = 11
        Me.Label19.Text = "単価"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(693, 6)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(33, 13)
        Me.Label20.TabIndex = 11
        Me.Label20.Text = "単位"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(630, 6)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(33, 13)
        Me.Label26.TabIndex = 11
        Me.Label26.Text = "数量"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(408, 6)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(33, 13)
        Me.Label27.TabIndex = 11
        Me.Label27.Text = "規格"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(170, 6)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(46, 13)
        Me.Label28.TabIndex = 11
        Me.Label28.Text = "材料名"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(5, 6)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(46, 13)
        Me.Label29.TabIndex = 11
        Me.Label29.Text = "分類名"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(1045, 4)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(50, 49)
        Me.Button7.TabIndex = 8
        Me.Button7.Text = "登録"
        Me.ToolTip1.SetToolTip(Me.Button7, "F12キーでも登録可能です")
        Me.Button7.UseVisualStyleBackColor = True
        '
        'KeiInCb23
        '
        Me.KeiInCb23.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KeiInCb23.FormattingEnabled = True
        Me.KeiInCb23.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.KeiInCb23.Location = New System.Drawing.Point(411, 28)
        Me.KeiInCb23.MaxDropDownItems = 20
        Me.KeiInCb23.Name = "KeiInCb23"
        Me.KeiInCb23.Size = New System.Drawing.Size(214, 21)
        Me.KeiInCb23.TabIndex = 3
        '
        'KeiInCb22
        '
        Me.KeiInCb22.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KeiInCb22.FormattingEnabled = True
        Me.KeiInCb22.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.KeiInCb22.Location = New System.Drawing.Point(169, 28)
        Me.KeiInCb22.MaxDropDownItems = 20
        Me.KeiInCb22.Name = "KeiInCb22"
        Me.KeiInCb22.Size = New System.Drawing.Size(230, 21)
        Me.KeiInCb22.TabIndex = 2
        '
        'KeiInCb28
        '
        Me.KeiInCb28.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KeiInCb28.FormattingEnabled = True
        Me.KeiInCb28.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.KeiInCb28.Location = New System.Drawing.Point(869, 28)
        Me.KeiInCb28.Name = "KeiInCb28"
        Me.KeiInCb28.Size = New System.Drawing.Size(168, 21)
        Me.KeiInCb28.TabIndex = 7
        '
        'KeiInTxt26
        '
        Me.KeiInTxt26.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KeiInTxt26.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.KeiInTxt26.Location = New System.Drawing.Point(772, 28)
        Me.KeiInTxt26.Name = "KeiInTxt26"
        Me.KeiInTxt26.Size = New System.Drawing.Size(89, 20)
        Me.KeiInTxt26.TabIndex = 6
        Me.KeiInTxt26.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'KeiInCb25
        '
        Me.KeiInCb25.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KeiInCb25.FormattingEnabled = True
        Me.KeiInCb25.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.KeiInCb25.Location = New System.Drawing.Point(696, 28)
        Me.KeiInCb25.MaxDropDownItems = 10
        Me.KeiInCb25.Name = "KeiInCb25"
        Me.KeiInCb25.Size = New System.Drawing.Size(68, 21)
        Me.KeiInCb25.TabIndex = 5
        '
        'KeiInTxt24
        '
        Me.KeiInTxt24.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KeiInTxt24.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.KeiInTxt24.Location = New System.Drawing.Point(633, 28)
        Me.KeiInTxt24.Name = "KeiInTxt24"
        Me.KeiInTxt24.Size = New System.Drawing.Size(55, 20)
        Me.KeiInTxt24.TabIndex = 4
        Me.KeiInTxt24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'KeiInCB21
        '
        Me.KeiInCB21.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KeiInCB21.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KeiInCB21.FormattingEnabled = True
        Me.KeiInCB21.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.KeiInCB21.Location = New System.Drawing.Point(5, 28)
        Me.KeiInCB21.Name = "KeiInCB21"
        Me.KeiInCB21.Size = New System.Drawing.Size(158, 23)
        Me.KeiInCB21.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 15.85714!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(5, 7)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(168, 22)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "労務・経費の入力"
        '
        'Label24
        '
        Me.Label24.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label24.Location = New System.Drawing.Point(904, 291)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(107, 23)
        Me.Label24.TabIndex = 9
        Me.Label24.Text = "提出合計"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label23.Location = New System.Drawing.Point(600, 291)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(107, 23)
        Me.Label23.TabIndex = 8
        Me.Label23.Text = "原価合計"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label22.Location = New System.Drawing.Point(716, 128)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(295, 23)
        Me.Label22.TabIndex = 4
        Me.Label22.Text = "提  出"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label21
        '
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label21.Location = New System.Drawing.Point(414, 128)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(295, 23)
        Me.Label21.TabIndex = 3
        Me.Label21.Text = "原  価"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DataGridView2
        '
        Me.DataGridView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView2.ContextMenuStrip = Me.ContextMenuStrip2
        Me.DataGridView2.Location = New System.Drawing.Point(7, 155)
        Me.DataGridView2.Margin = New System.Windows.Forms.Padding(12, 3, 12, 10)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.RowTemplate.Height = 21
        Me.DataGridView2.Size = New System.Drawing.Size(1178, 131)
        Me.DataGridView2.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.DataGridView2, "材料と規格の文字数が多い(印刷時枠からはみ出そうだと)")
        '
        'KeiInTxt27
        '
        Me.KeiInTxt27.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KeiInTxt27.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.KeiInTxt27.Location = New System.Drawing.Point(500, 9)
        Me.KeiInTxt27.Name = "KeiInTxt27"
        Me.KeiInTxt27.Size = New System.Drawing.Size(56, 20)
        Me.KeiInTxt27.TabIndex = 7
        Me.KeiInTxt27.Visible = False
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label52.Location = New System.Drawing.Point(180, 98)
        Me.Label52.Name = "Label52"
        Me.Label52.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label52.Size = New System.Drawing.Size(193, 13)
        Me.Label52.TabIndex = 23
        Me.Label52.Text = "マスタファイルは指定されていません"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Location = New System.Drawing.Point(982, 45)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(233, 44)
        Me.Panel1.TabIndex = 4
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(119, 3)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(104, 34)
        Me.Button3.TabIndex = 1
        Me.Button3.Text = "戻る"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(5, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(107, 33)
        Me.Button2.TabIndex = 0
        Me.Button2.Text = "完了"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ChkBox1
        '
        Me.ChkBox1.AutoSize = True
        Me.ChkBox1.Location = New System.Drawing.Point(10, 185)
        Me.ChkBox1.Name = "ChkBox1"
        Me.ChkBox1.Size = New System.Drawing.Size(131, 16)
        Me.ChkBox1.TabIndex = 7
        Me.ChkBox1.Text = "幅だけ画面に合わせる"
        Me.ChkBox1.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator8, Me.ToolStripLabel1, Me.ToolStripSeparator1, Me.ToolStripButton1, Me.ToolStripSeparator2, Me.ToolStripButton2, Me.ToolStripSeparator7, Me.ToolStripButton4, Me.ToolStripSeparator6, Me.ToolStripButton3, Me.ToolStripSeparator4, Me.ToolStripLabel3, Me.ToolStripSeparator3, Me.ToolStripLabel2, Me.ToolStripSeparator5})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1230, 35)
        Me.ToolStrip1.TabIndex = 8
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 35)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripLabel1.Image = CType(resources.GetObject("ToolStripLabel1.Image"), System.Drawing.Image)
        Me.ToolStripLabel1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(109, 32)
        Me.ToolStripLabel1.Text = "基本計算設定他"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 35)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(151, 32)
        Me.ToolStripButton1.Text = "付属品雑材他計算設定"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 35)
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(137, 32)
        Me.ToolStripButton2.Text = "労務経費他計算設定"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 35)
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(109, 32)
        Me.ToolStripButton4.Text = "備考・単位設定"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 35)
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.マスタファイルを開くToolStripMenuItem, Me.マスタファイルをエクセルで開くToolStripMenuItem, Me.マスタファイルリロードToolStripMenuItem})
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(90, 32)
        Me.ToolStripButton3.Text = "材料マスタ"
        '
        'マスタファイルを開くToolStripMenuItem
        '
        Me.マスタファイルを開くToolStripMenuItem.Name = "マスタファイルを開くToolStripMenuItem"
        Me.マスタファイルを開くToolStripMenuItem.Size = New System.Drawing.Size(284, 22)
        Me.マスタファイルを開くToolStripMenuItem.Text = "マスタファイルを選択"
        Me.マスタファイルを開くToolStripMenuItem.ToolTipText = "マスタファイルを変更します"
        '
        'マスタファイルをエクセルで開くToolStripMenuItem
        '
        Me.マスタファイルをエクセルで開くToolStripMenuItem.Name = "マスタファイルをエクセルで開くToolStripMenuItem"
        Me.マスタファイルをエクセルで開くToolStripMenuItem.Size = New System.Drawing.Size(284, 22)
        Me.マスタファイルをエクセルで開くToolStripMenuItem.Text = "マスタファイルをエクセルで開く"
        Me.マスタファイルをエクセルで開くToolStripMenuItem.ToolTipText = "マスタファイルを開きます"
        '
        'マスタファイルリロードToolStripMenuItem
        '
        Me.マスタファイルリロードToolStripMenuItem.Name = "マスタファイルリロードToolStripMenuItem"
        Me.マスタファイルリロードToolStripMenuItem.Size = New System.Drawing.Size(284, 22)
        Me.マスタファイルリロードToolStripMenuItem.Text = "マスタファイルリロード"
        Me.マスタファイルリロードToolStripMenuItem.ToolTipText = "マスタファイルを再読み込みを行います"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 35)
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripLabel3.Image = CType(resources.GetObject("ToolStripLabel3.Image"), System.Drawing.Image)
        Me.ToolStripLabel3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(95, 32)
        Me.ToolStripLabel3.Text = "登録フォルダ"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 35)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripLabel2.Image = CType(resources.GetObject("ToolStripLabel2.Image"), System.Drawing.Image)
        Me.ToolStripLabel2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(53, 32)
        Me.ToolStripLabel2.Text = "ヘルプ"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 35)
        '
        'Label42
        '
        Me.Label42.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label42.AutoEllipsis = True
        Me.Label42.BackColor = System.Drawing.SystemColors.Window
        Me.Label42.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label42.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label42.Location = New System.Drawing.Point(240, 45)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(719, 23)
        Me.Label42.TabIndex = 9
        Me.Label42.Text = "Label16"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label44
        '
        Me.Label44.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label44.AutoEllipsis = True
        Me.Label44.BackColor = System.Drawing.SystemColors.Window
        Me.Label44.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label44.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label44.Location = New System.Drawing.Point(240, 70)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(719, 24)
        Me.Label44.TabIndex = 9
        Me.Label44.Text = "Label16"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label41
        '
        Me.Label41.AutoEllipsis = True
        Me.Label41.BackColor = System.Drawing.SystemColors.Window
        Me.Label41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label41.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label41.Location = New System.Drawing.Point(10, 45)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(143, 23)
        Me.Label41.TabIndex = 10
        Me.Label41.Text = "見積コード"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label43
        '
        Me.Label43.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label43.Location = New System.Drawing.Point(149, 71)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(89, 23)
        Me.Label43.TabIndex = 10
        Me.Label43.Text = "工事項目名"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label35.Location = New System.Drawing.Point(-1, 19)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(45, 20)
        Me.Label35.TabIndex = 10
        Me.Label35.Text = "数量"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel6
        '
        Me.Panel6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.Label38)
        Me.Panel6.Controls.Add(Me.Label37)
        Me.Panel6.Controls.Add(Me.Label36)
        Me.Panel6.Controls.Add(Me.Label51)
        Me.Panel6.Controls.Add(Me.Label39)
        Me.Panel6.Controls.Add(Me.Label35)
        Me.Panel6.Controls.Add(Me.Label34)
        Me.Panel6.Controls.Add(Me.Label33)
        Me.Panel6.Controls.Add(Me.Label32)
        Me.Panel6.Controls.Add(Me.Label31)
        Me.Panel6.Location = New System.Drawing.Point(910, 143)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(311, 70)
        Me.Panel6.TabIndex = 11
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label38.Location = New System.Drawing.Point(139, 42)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(70, 20)
        Me.Label38.TabIndex = 10
        Me.Label38.Text = "提出労務"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label37.Location = New System.Drawing.Point(139, 19)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(70, 20)
        Me.Label37.TabIndex = 10
        Me.Label37.Text = "原価労務"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label36
        '
        Me.Label36.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label36.Location = New System.Drawing.Point(-1, 42)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(45, 20)
        Me.Label36.TabIndex = 10
        Me.Label36.Text = "単価"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label51
        '
        Me.Label51.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label51.Location = New System.Drawing.Point(234, 0)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(50, 15)
        Me.Label51.TabIndex = 10
        Me.Label51.Text = "単価"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label39.Location = New System.Drawing.Point(54, 1)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(50, 15)
        Me.Label39.TabIndex = 10
        Me.Label39.Text = "掛率"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.SystemColors.Window
        Me.Label34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label34.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label34.Location = New System.Drawing.Point(213, 42)
        Me.Label34.Margin = New System.Windows.Forms.Padding(3)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(87, 20)
        Me.Label34.TabIndex = 9
        Me.Label34.Text = "Label16"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.SystemColors.Window
        Me.Label33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label33.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label33.Location = New System.Drawing.Point(213, 19)
        Me.Label33.Margin = New System.Windows.Forms.Padding(3)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(87, 20)
        Me.Label33.TabIndex = 9
        Me.Label33.Text = "Label16"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.SystemColors.Window
        Me.Label32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label32.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label32.Location = New System.Drawing.Point(51, 42)
        Me.Label32.Margin = New System.Windows.Forms.Padding(3)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(87, 20)
        Me.Label32.TabIndex = 9
        Me.Label32.Text = "Label16"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.SystemColors.Window
        Me.Label31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label31.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label31.Location = New System.Drawing.Point(51, 19)
        Me.Label31.Margin = New System.Windows.Forms.Padding(3)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(87, 20)
        Me.Label31.TabIndex = 9
        Me.Label31.Text = "Label16"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(164, 45)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(73, 23)
        Me.Label16.TabIndex = 10
        Me.Label16.Text = "見積件名"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(15, 31)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(37, 12)
        Me.Label40.TabIndex = 13
        Me.Label40.Text = "材  料"
        '
        'Panel8
        '
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Controls.Add(Me.Label55)
        Me.Panel8.Controls.Add(Me.Label47)
        Me.Panel8.Controls.Add(Me.Label45)
        Me.Panel8.Controls.Add(Me.Label56)
        Me.Panel8.Controls.Add(Me.Label53)
        Me.Panel8.Controls.Add(Me.Label40)
        Me.Panel8.Controls.Add(Me.Label_SumGen)
        Me.Panel8.Controls.Add(Me.Label_KeiGen)
        Me.Panel8.Controls.Add(Me.Label_SumKake)
        Me.Panel8.Controls.Add(Me.Label_SumTei)
        Me.Panel8.Controls.Add(Me.Label_KeiKake)
        Me.Panel8.Controls.Add(Me.Label_ZaiGen)
        Me.Panel8.Controls.Add(Me.Label_ZaiKake)
        Me.Panel8.Controls.Add(Me.Label_KeiTei)
        Me.Panel8.Controls.Add(Me.Label_ZaiTei)
        Me.Panel8.Location = New System.Drawing.Point(180, 118)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(394, 95)
        Me.Panel8.TabIndex = 14
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(322, 8)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(33, 12)
        Me.Label55.TabIndex = 13
        Me.Label55.Text = "掛 率"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(215, 8)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(37, 12)
        Me.Label47.TabIndex = 13
        Me.Label47.Text = "提  出"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(104, 8)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(37, 12)
        Me.Label45.TabIndex = 13
        Me.Label45.Text = "原  価"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(15, 73)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(37, 12)
        Me.Label56.TabIndex = 13
        Me.Label56.Text = "合  計"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(15, 52)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(37, 12)
        Me.Label53.TabIndex = 13
        Me.Label53.Text = "経  費"
        '
        'Label_SumGen
        '
        Me.Label_SumGen.BackColor = System.Drawing.SystemColors.Window
        Me.Label_SumGen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_SumGen.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_SumGen.Location = New System.Drawing.Point(72, 68)
        Me.Label_SumGen.Name = "Label_SumGen"
        Me.Label_SumGen.Size = New System.Drawing.Size(103, 20)
        Me.Label_SumGen.TabIndex = 12
        Me.Label_SumGen.Text = "0"
        Me.Label_SumGen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_KeiGen
        '
        Me.Label_KeiGen.BackColor = System.Drawing.SystemColors.Window
        Me.Label_KeiGen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_KeiGen.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_KeiGen.Location = New System.Drawing.Point(72, 47)
        Me.Label_KeiGen.Name = "Label_KeiGen"
        Me.Label_KeiGen.Size = New System.Drawing.Size(103, 20)
        Me.Label_KeiGen.TabIndex = 12
        Me.Label_KeiGen.Text = "0"
        Me.Label_KeiGen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_SumKake
        '
        Me.Label_SumKake.BackColor = System.Drawing.SystemColors.Window
        Me.Label_SumKake.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_SumKake.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_SumKake.Location = New System.Drawing.Point(294, 68)
        Me.Label_SumKake.Name = "Label_SumKake"
        Me.Label_SumKake.Size = New System.Drawing.Size(81, 20)
        Me.Label_SumKake.TabIndex = 12
        Me.Label_SumKake.Text = "0"
        Me.Label_SumKake.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_SumTei
        '
        Me.Label_SumTei.BackColor = System.Drawing.SystemColors.Window
        Me.Label_SumTei.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_SumTei.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_SumTei.Location = New System.Drawing.Point(183, 68)
        Me.Label_SumTei.Name = "Label_SumTei"
        Me.Label_SumTei.Size = New System.Drawing.Size(103, 20)
        Me.Label_SumTei.TabIndex = 12
        Me.Label_SumTei.Text = "0"
        Me.Label_SumTei.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_KeiKake
        '
        Me.Label_KeiKake.BackColor = System.Drawing.SystemColors.Window
        Me.Label_KeiKake.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_KeiKake.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_KeiKake.Location = New System.Drawing.Point(294, 47)
        Me.Label_KeiKake.Name = "Label_KeiKake"
        Me.Label_KeiKake.Size = New System.Drawing.Size(81, 20)
        Me.Label_KeiKake.TabIndex = 12
        Me.Label_KeiKake.Text = "0"
        Me.Label_KeiKake.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_ZaiGen
        '
        Me.Label_ZaiGen.BackColor = System.Drawing.SystemColors.Window
        Me.Label_ZaiGen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_ZaiGen.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_ZaiGen.Location = New System.Drawing.Point(72, 26)
        Me.Label_ZaiGen.Name = "Label_ZaiGen"
        Me.Label_ZaiGen.Size = New System.Drawing.Size(103, 20)
        Me.Label_ZaiGen.TabIndex = 12
        Me.Label_ZaiGen.Text = "0"
        Me.Label_ZaiGen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_ZaiKake
        '
        Me.Label_ZaiKake.BackColor = System.Drawing.SystemColors.Window
        Me.Label_ZaiKake.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_ZaiKake.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_ZaiKake.Location = New System.Drawing.Point(294, 26)
        Me.Label_ZaiKake.Name = "Label_ZaiKake"
        Me.Label_ZaiKake.Size = New System.Drawing.Size(81, 20)
        Me.Label_ZaiKake.TabIndex = 12
        Me.Label_ZaiKake.Text = "0"
        Me.Label_ZaiKake.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_KeiTei
        '
        Me.Label_KeiTei.BackColor = System.Drawing.SystemColors.Window
        Me.Label_KeiTei.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_KeiTei.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_KeiTei.Location = New System.Drawing.Point(183, 47)
        Me.Label_KeiTei.Name = "Label_KeiTei"
        Me.Label_KeiTei.Size = New System.Drawing.Size(103, 20)
        Me.Label_KeiTei.TabIndex = 12
        Me.Label_KeiTei.Text = "0"
        Me.Label_KeiTei.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_ZaiTei
        '
        Me.Label_ZaiTei.BackColor = System.Drawing.SystemColors.Window
        Me.Label_ZaiTei.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_ZaiTei.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_ZaiTei.Location = New System.Drawing.Point(183, 26)
        Me.Label_ZaiTei.Name = "Label_ZaiTei"
        Me.Label_ZaiTei.Size = New System.Drawing.Size(103, 20)
        Me.Label_ZaiTei.TabIndex = 12
        Me.Label_ZaiTei.Text = "0"
        Me.Label_ZaiTei.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_KouSum
        '
        Me.Label_KouSum.BackColor = System.Drawing.SystemColors.Window
        Me.Label_KouSum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_KouSum.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_KouSum.Location = New System.Drawing.Point(3, 26)
        Me.Label_KouSum.Name = "Label_KouSum"
        Me.Label_KouSum.Size = New System.Drawing.Size(81, 20)
        Me.Label_KouSum.TabIndex = 12
        Me.Label_KouSum.Text = "0"
        Me.Label_KouSum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(6, 8)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(53, 12)
        Me.Label46.TabIndex = 13
        Me.Label46.Text = "工量合計"
        '
        'Label_RoumuGen
        '
        Me.Label_RoumuGen.BackColor = System.Drawing.SystemColors.Window
        Me.Label_RoumuGen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_RoumuGen.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_RoumuGen.Location = New System.Drawing.Point(3, 68)
        Me.Label_RoumuGen.Name = "Label_RoumuGen"
        Me.Label_RoumuGen.Size = New System.Drawing.Size(105, 20)
        Me.Label_RoumuGen.TabIndex = 12
        Me.Label_RoumuGen.Text = "0"
        Me.Label_RoumuGen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(6, 50)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(65, 12)
        Me.Label49.TabIndex = 13
        Me.Label49.Text = "原価労務費"
        '
        'Panel9
        '
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Controls.Add(Me.Label48)
        Me.Panel9.Controls.Add(Me.Label49)
        Me.Panel9.Controls.Add(Me.Label_RoumuTei)
        Me.Panel9.Controls.Add(Me.Label_RoumuGen)
        Me.Panel9.Controls.Add(Me.Label50)
        Me.Panel9.Controls.Add(Me.Label46)
        Me.Panel9.Controls.Add(Me.Label_RouKake)
        Me.Panel9.Controls.Add(Me.Label_KouSum)
        Me.Panel9.Location = New System.Drawing.Point(581, 118)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(318, 95)
        Me.Panel9.TabIndex = 16
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(117, 50)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(65, 12)
        Me.Label48.TabIndex = 13
        Me.Label48.Text = "提出労務費"
        '
        'Label_RoumuTei
        '
        Me.Label_RoumuTei.BackColor = System.Drawing.SystemColors.Window
        Me.Label_RoumuTei.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_RoumuTei.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_RoumuTei.Location = New System.Drawing.Point(114, 68)
        Me.Label_RoumuTei.Name = "Label_RoumuTei"
        Me.Label_RoumuTei.Size = New System.Drawing.Size(105, 20)
        Me.Label_RoumuTei.TabIndex = 12
        Me.Label_RoumuTei.Text = "0"
        Me.Label_RoumuTei.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(231, 50)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(33, 12)
        Me.Label50.TabIndex = 13
        Me.Label50.Text = "掛 率"
        '
        'Label_RouKake
        '
        Me.Label_RouKake.BackColor = System.Drawing.SystemColors.Window
        Me.Label_RouKake.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_RouKake.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_RouKake.Location = New System.Drawing.Point(226, 68)
        Me.Label_RouKake.Name = "Label_RouKake"
        Me.Label_RouKake.Size = New System.Drawing.Size(81, 20)
        Me.Label_RouKake.TabIndex = 12
        Me.Label_RouKake.Text = "0"
        Me.Label_RouKake.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "")
        Me.ImageList2.Images.SetKeyName(1, "")
        Me.ImageList2.Images.SetKeyName(2, "")
        Me.ImageList2.Images.SetKeyName(3, "")
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "esekisan.chm"
        Me.HelpProvider1.Tag = "1"
        '
        'Timer1
        '
        Me.Timer1.Interval = 300
        '
        'ToolTip1
        '
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'Button19
        '
        Me.Button19.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button19.Location = New System.Drawing.Point(8, 132)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(162, 38)
        Me.Button19.TabIndex = 24
        Me.Button19.Text = "材料マスタで一括入力"
        Me.Button19.UseVisualStyleBackColor = True
        '
        'CheckBox6
        '
        Me.CheckBox6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(999, 105)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(141, 16)
        Me.CheckBox6.TabIndex = 26
        Me.CheckBox6.Text = "数値入力フォームを使用"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(996, 123)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(127, 16)
        Me.CheckBox7.TabIndex = 26
        Me.CheckBox7.Text = "入力毎に備考をクリア"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'Utiwake_F
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1230, 597)
        Me.Controls.Add(Me.Button19)
        Me.Controls.Add(Me.CheckBox6)
        Me.Controls.Add(Me.CheckBox7)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label43)
        Me.Controls.Add(Me.Label44)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.Label52)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Label41)
        Me.Controls.Add(Me.ChkBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TabControl1)
        Me.HelpProvider1.SetHelpKeyword(Me, "1203")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1240, 598)
        Me.Name = "Utiwake_F"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "内訳の編集"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.Panel16.ResumeLayout(False)
        Me.Panel16.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.Panel15.ResumeLayout(False)
        Me.Panel15.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
