Namespace WindowsApplication1
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "-------Designer 公開変数 -------"
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.MemberList_s = New System.Windows.Forms.ListBox()
        Me.MemberList_bench = New System.Windows.Forms.ListBox()
        Me.Member_Add = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.メニューToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.終了ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.バージョン情報ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.バージョン情報ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.最新版にアップデートToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button_Set_NameBox = New System.Windows.Forms.Button()
        Me.Button_NameBox_Item_Delete = New System.Windows.Forms.Button()
        Me.NameBox = New System.Windows.Forms.ComboBox()
        Me.Delete = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label_Member_Now = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.MEMBER_MAX_TMP = New System.Windows.Forms.Label()
        Me.MemberList_m = New System.Windows.Forms.ListBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Team = New System.Windows.Forms.ListBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Button_Name_Box_To_Find = New System.Windows.Forms.Button()
        Me.Name_Box_To_Find = New System.Windows.Forms.ComboBox()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Team4 = New System.Windows.Forms.Label()
        Me.Team3 = New System.Windows.Forms.Label()
        Me.Team2 = New System.Windows.Forms.Label()
        Me.Team1 = New System.Windows.Forms.Label()
        Me.ListBox4 = New System.Windows.Forms.ListBox()
        Me.ListBox3 = New System.Windows.Forms.ListBox()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.ToolTip_Team_Manual = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'MemberList_s
        '
        Me.MemberList_s.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MemberList_s.ForeColor = System.Drawing.Color.Black
        Me.MemberList_s.FormattingEnabled = True
        Me.MemberList_s.ItemHeight = 20
        Me.MemberList_s.Location = New System.Drawing.Point(224, 290)
        Me.MemberList_s.Margin = New System.Windows.Forms.Padding(4)
        Me.MemberList_s.Name = "MemberList_s"
        Me.MemberList_s.Size = New System.Drawing.Size(196, 224)
        Me.MemberList_s.TabIndex = 0
        Me.MemberList_s.Visible = False
        '
        'MemberList_bench
        '
        Me.MemberList_bench.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MemberList_bench.FormattingEnabled = True
        Me.MemberList_bench.ItemHeight = 20
        Me.MemberList_bench.Location = New System.Drawing.Point(71, 14)
        Me.MemberList_bench.Margin = New System.Windows.Forms.Padding(4)
        Me.MemberList_bench.Name = "MemberList_bench"
        Me.MemberList_bench.Size = New System.Drawing.Size(196, 124)
        Me.MemberList_bench.TabIndex = 0
        Me.MemberList_bench.Tag = "待機者一覧です。"
        '
        'Member_Add
        '
        Me.Member_Add.Location = New System.Drawing.Point(87, 55)
        Me.Member_Add.Margin = New System.Windows.Forms.Padding(4)
        Me.Member_Add.Name = "Member_Add"
        Me.Member_Add.Size = New System.Drawing.Size(197, 29)
        Me.Member_Add.TabIndex = 1
        Me.Member_Add.Text = "↓"
        Me.ToolTip_Team_Manual.SetToolTip(Me.Member_Add, "入力したプレイヤーを登録します。")
        Me.Member_Add.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(86, 340)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(59, 29)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "↓"
        Me.ToolTip_Team_Manual.SetToolTip(Me.Button2, "選択した参加プレイヤーを" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "待機に移動します。")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(224, 340)
        Me.Button3.Margin = New System.Windows.Forms.Padding(4)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(59, 29)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "↑"
        Me.ToolTip_Team_Manual.SetToolTip(Me.Button3, "選択した待機プレイヤーを" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "参加者に移動します。")
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("MS UI Gothic", 25.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button4.Location = New System.Drawing.Point(25, 39)
        Me.Button4.Margin = New System.Windows.Forms.Padding(4)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(245, 71)
        Me.Button4.TabIndex = 3
        Me.Button4.Text = "チーム出力"
        Me.ToolTip_Team_Manual.SetToolTip(Me.Button4, "このボタンを押してチーム出力します。")
        Me.Button4.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.LightGray
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.メニューToolStripMenuItem, Me.バージョン情報ToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MenuStrip1.Size = New System.Drawing.Size(982, 27)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'メニューToolStripMenuItem
        '
        Me.メニューToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.終了ToolStripMenuItem})
        Me.メニューToolStripMenuItem.Name = "メニューToolStripMenuItem"
        Me.メニューToolStripMenuItem.Size = New System.Drawing.Size(64, 23)
        Me.メニューToolStripMenuItem.Text = "メニュー"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(131, 24)
        Me.ToolStripMenuItem1.Text = "オプション"
        '
        '終了ToolStripMenuItem
        '
        Me.終了ToolStripMenuItem.Name = "終了ToolStripMenuItem"
        Me.終了ToolStripMenuItem.Size = New System.Drawing.Size(131, 24)
        Me.終了ToolStripMenuItem.Text = "終了"
        '
        'バージョン情報ToolStripMenuItem
        '
        Me.バージョン情報ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.バージョン情報ToolStripMenuItem1, Me.ToolStripSeparator1, Me.最新版にアップデートToolStripMenuItem})
        Me.バージョン情報ToolStripMenuItem.Name = "バージョン情報ToolStripMenuItem"
        Me.バージョン情報ToolStripMenuItem.Size = New System.Drawing.Size(56, 23)
        Me.バージョン情報ToolStripMenuItem.Text = "ヘルプ"
        '
        'バージョン情報ToolStripMenuItem1
        '
        Me.バージョン情報ToolStripMenuItem1.Name = "バージョン情報ToolStripMenuItem1"
        Me.バージョン情報ToolStripMenuItem1.Size = New System.Drawing.Size(201, 24)
        Me.バージョン情報ToolStripMenuItem1.Text = "バージョン情報"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(198, 6)
        '
        '最新版にアップデートToolStripMenuItem
        '
        Me.最新版にアップデートToolStripMenuItem.Name = "最新版にアップデートToolStripMenuItem"
        Me.最新版にアップデートToolStripMenuItem.Size = New System.Drawing.Size(201, 24)
        Me.最新版にアップデートToolStripMenuItem.Text = "最新版にアップデート"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 576)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.StatusStrip.Size = New System.Drawing.Size(982, 22)
        Me.StatusStrip.TabIndex = 5
        Me.StatusStrip.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 27)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 15)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "お名前"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(7, 74)
        Me.Button5.Margin = New System.Windows.Forms.Padding(4)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(41, 29)
        Me.Button5.TabIndex = 9
        Me.Button5.Text = "▲"
        Me.ToolTip_Team_Manual.SetToolTip(Me.Button5, "選択したプレイヤーを" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "▲チームに固定します。")
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(56, 74)
        Me.Button6.Margin = New System.Windows.Forms.Padding(4)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(41, 29)
        Me.Button6.TabIndex = 9
        Me.Button6.Text = "▼"
        Me.ToolTip_Team_Manual.SetToolTip(Me.Button6, "選択したプレイヤーを" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "▼チームに固定します。")
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(106, 74)
        Me.Button7.Margin = New System.Windows.Forms.Padding(4)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(41, 29)
        Me.Button7.TabIndex = 9
        Me.Button7.Text = "◆"
        Me.ToolTip_Team_Manual.SetToolTip(Me.Button7, "選択したプレイヤーを" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "◆チームに固定します。")
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(155, 74)
        Me.Button8.Margin = New System.Windows.Forms.Padding(4)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(41, 29)
        Me.Button8.TabIndex = 9
        Me.Button8.Text = "■"
        Me.ToolTip_Team_Manual.SetToolTip(Me.Button8, "選択したプレイヤーを" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "■チームに固定します。")
        Me.Button8.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button_Set_NameBox)
        Me.GroupBox1.Controls.Add(Me.Button_NameBox_Item_Delete)
        Me.GroupBox1.Controls.Add(Me.NameBox)
        Me.GroupBox1.Controls.Add(Me.Delete)
        Me.GroupBox1.Controls.Add(Me.GroupBox6)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.Member_Add)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Location = New System.Drawing.Point(17, 39)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(529, 528)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "参加メンバー設定"
        '
        'Button_Set_NameBox
        '
        Me.Button_Set_NameBox.Location = New System.Drawing.Point(301, 23)
        Me.Button_Set_NameBox.Name = "Button_Set_NameBox"
        Me.Button_Set_NameBox.Size = New System.Drawing.Size(136, 27)
        Me.Button_Set_NameBox.TabIndex = 19
        Me.Button_Set_NameBox.Text = "一覧をすべて追加"
        Me.Button_Set_NameBox.UseVisualStyleBackColor = True
        Me.Button_Set_NameBox.Visible = False
        '
        'Button_NameBox_Item_Delete
        '
        Me.Button_NameBox_Item_Delete.Location = New System.Drawing.Point(224, 23)
        Me.Button_NameBox_Item_Delete.Name = "Button_NameBox_Item_Delete"
        Me.Button_NameBox_Item_Delete.Size = New System.Drawing.Size(58, 27)
        Me.Button_NameBox_Item_Delete.TabIndex = 18
        Me.Button_NameBox_Item_Delete.Text = "削除"
        Me.ToolTip_Team_Manual.SetToolTip(Me.Button_NameBox_Item_Delete, "入力されているプレイヤーを" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "お名前リストから削除します。")
        Me.Button_NameBox_Item_Delete.UseVisualStyleBackColor = True
        '
        'NameBox
        '
        Me.NameBox.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameBox.FormattingEnabled = True
        Me.NameBox.Location = New System.Drawing.Point(87, 23)
        Me.NameBox.Margin = New System.Windows.Forms.Padding(4)
        Me.NameBox.Name = "NameBox"
        Me.NameBox.Size = New System.Drawing.Size(130, 27)
        Me.NameBox.Sorted = True
        Me.NameBox.TabIndex = 17
        Me.ToolTip_Team_Manual.SetToolTip(Me.NameBox, "プレイヤー名を入力してください。")
        '
        'Delete
        '
        Me.Delete.Location = New System.Drawing.Point(154, 340)
        Me.Delete.Margin = New System.Windows.Forms.Padding(4)
        Me.Delete.Name = "Delete"
        Me.Delete.Size = New System.Drawing.Size(63, 29)
        Me.Delete.TabIndex = 16
        Me.Delete.Text = "削除"
        Me.ToolTip_Team_Manual.SetToolTip(Me.Delete, "選択したプレイヤーを" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "登録メンバリストから削除します。")
        Me.Delete.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.RadioButton5)
        Me.GroupBox6.Controls.Add(Me.RadioButton3)
        Me.GroupBox6.Controls.Add(Me.RadioButton2)
        Me.GroupBox6.Controls.Add(Me.RadioButton4)
        Me.GroupBox6.Controls.Add(Me.RadioButton1)
        Me.GroupBox6.Location = New System.Drawing.Point(301, 340)
        Me.GroupBox6.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox6.Size = New System.Drawing.Size(213, 166)
        Me.GroupBox6.TabIndex = 15
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "チーム数選択"
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(16, 134)
        Me.RadioButton5.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(83, 19)
        Me.RadioButton5.TabIndex = 1
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = "マニュアル"
        Me.ToolTip_Team_Manual.SetToolTip(Me.RadioButton5, "各チームの人数を" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "自由に設定できます。")
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(16, 106)
        Me.RadioButton3.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(36, 19)
        Me.RadioButton3.TabIndex = 0
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "4"
        Me.ToolTip_Team_Manual.SetToolTip(Me.RadioButton3, "4チームに出力します")
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(16, 79)
        Me.RadioButton2.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(36, 19)
        Me.RadioButton2.TabIndex = 0
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "3"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Checked = True
        Me.RadioButton4.Location = New System.Drawing.Point(16, 24)
        Me.RadioButton4.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(72, 19)
        Me.RadioButton4.TabIndex = 0
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "ランダム"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(16, 51)
        Me.RadioButton1.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(36, 19)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "2"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.MemberList_bench)
        Me.GroupBox4.Location = New System.Drawing.Point(15, 376)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox4.Size = New System.Drawing.Size(278, 146)
        Me.GroupBox4.TabIndex = 11
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "待機"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label_Member_Now)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.MEMBER_MAX_TMP)
        Me.GroupBox3.Controls.Add(Me.MemberList_m)
        Me.GroupBox3.Controls.Add(Me.GroupBox5)
        Me.GroupBox3.Location = New System.Drawing.Point(15, 86)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Size = New System.Drawing.Size(499, 246)
        Me.GroupBox3.TabIndex = 10
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "参加者"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(457, 86)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(22, 15)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "人"
        '
        'Label_Member_Now
        '
        Me.Label_Member_Now.Location = New System.Drawing.Point(358, 86)
        Me.Label_Member_Now.Name = "Label_Member_Now"
        Me.Label_Member_Now.Size = New System.Drawing.Size(35, 16)
        Me.Label_Member_Now.TabIndex = 15
        Me.Label_Member_Now.Text = "0"
        Me.Label_Member_Now.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(390, 86)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(22, 15)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "人"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(418, 86)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(15, 15)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "/"
        '
        'MEMBER_MAX_TMP
        '
        Me.MEMBER_MAX_TMP.Location = New System.Drawing.Point(425, 86)
        Me.MEMBER_MAX_TMP.Name = "MEMBER_MAX_TMP"
        Me.MEMBER_MAX_TMP.Size = New System.Drawing.Size(35, 15)
        Me.MEMBER_MAX_TMP.TabIndex = 15
        Me.MEMBER_MAX_TMP.Text = "10"
        Me.MEMBER_MAX_TMP.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MemberList_m
        '
        Me.MemberList_m.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MemberList_m.ForeColor = System.Drawing.Color.Black
        Me.MemberList_m.FormattingEnabled = True
        Me.MemberList_m.ItemHeight = 20
        Me.MemberList_m.Location = New System.Drawing.Point(71, 14)
        Me.MemberList_m.Margin = New System.Windows.Forms.Padding(4)
        Me.MemberList_m.Name = "MemberList_m"
        Me.MemberList_m.Size = New System.Drawing.Size(196, 224)
        Me.MemberList_m.TabIndex = 0
        Me.ToolTip_Team_Manual.SetToolTip(Me.MemberList_m, "参加者一覧です。")
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Button5)
        Me.GroupBox5.Controls.Add(Me.Button1)
        Me.GroupBox5.Controls.Add(Me.Button6)
        Me.GroupBox5.Controls.Add(Me.Button7)
        Me.GroupBox5.Controls.Add(Me.Button8)
        Me.GroupBox5.Location = New System.Drawing.Point(286, 110)
        Me.GroupBox5.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox5.Size = New System.Drawing.Size(203, 128)
        Me.GroupBox5.TabIndex = 14
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "チーム選択"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(7, 39)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(189, 29)
        Me.Button1.TabIndex = 13
        Me.Button1.Text = "○"
        Me.ToolTip_Team_Manual.SetToolTip(Me.Button1, "選択したプレイヤーを" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "チーム固定しません。")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(126, 493)
        Me.Button9.Margin = New System.Windows.Forms.Padding(4)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(100, 29)
        Me.Button9.TabIndex = 13
        Me.Button9.Text = "Button9"
        Me.Button9.UseVisualStyleBackColor = True
        Me.Button9.Visible = False
        '
        'Team
        '
        Me.Team.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Team.FormattingEnabled = True
        Me.Team.ItemHeight = 20
        Me.Team.Location = New System.Drawing.Point(179, 290)
        Me.Team.Margin = New System.Windows.Forms.Padding(4)
        Me.Team.Name = "Team"
        Me.Team.Size = New System.Drawing.Size(36, 224)
        Me.Team.TabIndex = 12
        Me.Team.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox7)
        Me.GroupBox2.Controls.Add(Me.Button9)
        Me.GroupBox2.Controls.Add(Me.Button4)
        Me.GroupBox2.Controls.Add(Me.ComboBox4)
        Me.GroupBox2.Controls.Add(Me.Team)
        Me.GroupBox2.Controls.Add(Me.ComboBox3)
        Me.GroupBox2.Controls.Add(Me.ComboBox2)
        Me.GroupBox2.Controls.Add(Me.MemberList_s)
        Me.GroupBox2.Controls.Add(Me.ComboBox1)
        Me.GroupBox2.Controls.Add(Me.Team4)
        Me.GroupBox2.Controls.Add(Me.Team3)
        Me.GroupBox2.Controls.Add(Me.Team2)
        Me.GroupBox2.Controls.Add(Me.Team1)
        Me.GroupBox2.Controls.Add(Me.ListBox4)
        Me.GroupBox2.Controls.Add(Me.ListBox3)
        Me.GroupBox2.Controls.Add(Me.ListBox2)
        Me.GroupBox2.Controls.Add(Me.ListBox1)
        Me.GroupBox2.Location = New System.Drawing.Point(559, 39)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(416, 528)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "チーム"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Button_Name_Box_To_Find)
        Me.GroupBox7.Controls.Add(Me.Name_Box_To_Find)
        Me.GroupBox7.Location = New System.Drawing.Point(280, 27)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(119, 83)
        Me.GroupBox7.TabIndex = 16
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "メンバ検索"
        '
        'Button_Name_Box_To_Find
        '
        Me.Button_Name_Box_To_Find.Location = New System.Drawing.Point(11, 50)
        Me.Button_Name_Box_To_Find.Name = "Button_Name_Box_To_Find"
        Me.Button_Name_Box_To_Find.Size = New System.Drawing.Size(98, 23)
        Me.Button_Name_Box_To_Find.TabIndex = 15
        Me.Button_Name_Box_To_Find.Text = "検索"
        Me.Button_Name_Box_To_Find.UseVisualStyleBackColor = True
        '
        'Name_Box_To_Find
        '
        Me.Name_Box_To_Find.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Name_Box_To_Find.FormattingEnabled = True
        Me.Name_Box_To_Find.Location = New System.Drawing.Point(11, 20)
        Me.Name_Box_To_Find.Name = "Name_Box_To_Find"
        Me.Name_Box_To_Find.Size = New System.Drawing.Size(98, 23)
        Me.Name_Box_To_Find.TabIndex = 14
        Me.ToolTip_Team_Manual.SetToolTip(Me.Name_Box_To_Find, "検索したい参加者を" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "選択してください。")
        '
        'ComboBox4
        '
        Me.ComboBox4.Enabled = False
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.ComboBox4.Location = New System.Drawing.Point(329, 322)
        Me.ComboBox4.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(49, 23)
        Me.ComboBox4.TabIndex = 2
        Me.ComboBox4.Text = "0"
        '
        'ComboBox3
        '
        Me.ComboBox3.Enabled = False
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.ComboBox3.Location = New System.Drawing.Point(134, 322)
        Me.ComboBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(49, 23)
        Me.ComboBox3.TabIndex = 2
        Me.ComboBox3.Text = "0"
        '
        'ComboBox2
        '
        Me.ComboBox2.Enabled = False
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.ComboBox2.Location = New System.Drawing.Point(329, 144)
        Me.ComboBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(49, 23)
        Me.ComboBox2.TabIndex = 2
        Me.ComboBox2.Text = "0"
        '
        'ComboBox1
        '
        Me.ComboBox1.Enabled = False
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.ComboBox1.Location = New System.Drawing.Point(134, 144)
        Me.ComboBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(49, 23)
        Me.ComboBox1.TabIndex = 2
        Me.ComboBox1.Text = "0"
        '
        'Team4
        '
        Me.Team4.AutoSize = True
        Me.Team4.Location = New System.Drawing.Point(217, 332)
        Me.Team4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Team4.Name = "Team4"
        Me.Team4.Size = New System.Drawing.Size(53, 15)
        Me.Team4.TabIndex = 1
        Me.Team4.Text = "チーム４"
        '
        'Team3
        '
        Me.Team3.AutoSize = True
        Me.Team3.Location = New System.Drawing.Point(22, 332)
        Me.Team3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Team3.Name = "Team3"
        Me.Team3.Size = New System.Drawing.Size(53, 15)
        Me.Team3.TabIndex = 1
        Me.Team3.Text = "チーム３"
        '
        'Team2
        '
        Me.Team2.AutoSize = True
        Me.Team2.Location = New System.Drawing.Point(217, 153)
        Me.Team2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Team2.Name = "Team2"
        Me.Team2.Size = New System.Drawing.Size(53, 15)
        Me.Team2.TabIndex = 1
        Me.Team2.Text = "チーム２"
        '
        'Team1
        '
        Me.Team1.AutoSize = True
        Me.Team1.Location = New System.Drawing.Point(22, 153)
        Me.Team1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Team1.Name = "Team1"
        Me.Team1.Size = New System.Drawing.Size(53, 15)
        Me.Team1.TabIndex = 1
        Me.Team1.Text = "チーム１"
        '
        'ListBox4
        '
        Me.ListBox4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBox4.FormattingEnabled = True
        Me.ListBox4.ItemHeight = 20
        Me.ListBox4.Location = New System.Drawing.Point(220, 351)
        Me.ListBox4.Margin = New System.Windows.Forms.Padding(4)
        Me.ListBox4.Name = "ListBox4"
        Me.ListBox4.Size = New System.Drawing.Size(159, 124)
        Me.ListBox4.TabIndex = 0
        '
        'ListBox3
        '
        Me.ListBox3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBox3.FormattingEnabled = True
        Me.ListBox3.ItemHeight = 20
        Me.ListBox3.Location = New System.Drawing.Point(25, 351)
        Me.ListBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.Size = New System.Drawing.Size(159, 124)
        Me.ListBox3.TabIndex = 0
        '
        'ListBox2
        '
        Me.ListBox2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 20
        Me.ListBox2.Location = New System.Drawing.Point(220, 172)
        Me.ListBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(159, 124)
        Me.ListBox2.TabIndex = 0
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 20
        Me.ListBox1.Location = New System.Drawing.Point(25, 172)
        Me.ListBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(159, 124)
        Me.ListBox1.TabIndex = 0
        '
        'ToolTip_Team_Manual
        '
        Me.ToolTip_Team_Manual.AutoPopDelay = 5000
        Me.ToolTip_Team_Manual.InitialDelay = 200
        Me.ToolTip_Team_Manual.ReshowDelay = 100
        '
        'Form1
        '
        Me.AcceptButton = Me.Member_Add
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(982, 598)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "Form1"
        Me.Text = "かれいどすこぉぷ - Kaleidoscope -"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

End Class
End Namespace
