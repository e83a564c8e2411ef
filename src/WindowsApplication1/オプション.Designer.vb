Namespace WindowsApplication1
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class オプション
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Button_TEKIYOU = New System.Windows.Forms.Button()
        Me.Button_CANCEL = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.ColorDialog2 = New System.Windows.Forms.ColorDialog()
        Me.ColorDialog3 = New System.Windows.Forms.ColorDialog()
        Me.ColorDialog4 = New System.Windows.Forms.ColorDialog()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TextBox_File_Rename = New System.Windows.Forms.TextBox()
        Me.Button_File_Rename = New System.Windows.Forms.Button()
        Me.Label_Load_File_Naiyou = New System.Windows.Forms.Label()
        Me.History_List = New System.Windows.Forms.ListBox()
        Me.Button_File_Delete = New System.Windows.Forms.Button()
        Me.History_List_Tmp = New System.Windows.Forms.ListBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button_TEKIYOU_And_CLOSE = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.CheckBox_To_File_Member = New System.Windows.Forms.CheckBox()
        Me.CheckBox_To_File_Team = New System.Windows.Forms.CheckBox()
        Me.CheckBox_To_File_Color = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.To_File_History_Member = New System.Windows.Forms.ListBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.To_File_History_Color = New System.Windows.Forms.ListBox()
        Me.To_File_History_Team = New System.Windows.Forms.ListBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.Team_Name1_Tmp = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.PictureBox4_Tmp = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.Team_Name2_Tmp = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.PictureBox3_Tmp = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.Team_Name3_Tmp = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.PictureBox2_Tmp = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.Team_Name4_Tmp = New System.Windows.Forms.TextBox()
        Me.PictureBox1_Tmp = New System.Windows.Forms.PictureBox()
        Me.From_File_History_Color = New System.Windows.Forms.ListBox()
        Me.From_File_History_Team = New System.Windows.Forms.ListBox()
        Me.To_File_History_Tmp = New System.Windows.Forms.ListBox()
        Me.From_File_History_Tmp = New System.Windows.Forms.ListBox()
        Me.Button_SAVE = New System.Windows.Forms.Button()
        Me.From_File_History_Member = New System.Windows.Forms.ListBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Team_Name4 = New System.Windows.Forms.TextBox()
        Me.Team_Emblem4 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Team_Name3 = New System.Windows.Forms.TextBox()
        Me.Team_Emblem3 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Team_Name2 = New System.Windows.Forms.TextBox()
        Me.Team_Emblem2 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Team_Name1 = New System.Windows.Forms.TextBox()
        Me.Team_Emblem1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CheckBox_Tekiyou_Member = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Tekiyou_Team = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Tekiyou_Color = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.ListBox_From_Settings = New System.Windows.Forms.ListBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.CheckBox_Tooltip = New System.Windows.Forms.CheckBox()
        Me.Button_Settings_Cancel = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.NumericUpDown_Member_Max = New System.Windows.Forms.NumericUpDown()
        Me.Button_Reset = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4_Tmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3_Tmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2_Tmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1_Tmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.NumericUpDown_Member_Max, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button_TEKIYOU
        '
        Me.Button_TEKIYOU.Location = New System.Drawing.Point(181, 110)
        Me.Button_TEKIYOU.Margin = New System.Windows.Forms.Padding(4)
        Me.Button_TEKIYOU.Name = "Button_TEKIYOU"
        Me.Button_TEKIYOU.Size = New System.Drawing.Size(108, 29)
        Me.Button_TEKIYOU.TabIndex = 1
        Me.Button_TEKIYOU.Text = "一時適用"
        Me.Button_TEKIYOU.UseVisualStyleBackColor = True
        '
        'Button_CANCEL
        '
        Me.Button_CANCEL.Location = New System.Drawing.Point(505, -5)
        Me.Button_CANCEL.Margin = New System.Windows.Forms.Padding(4)
        Me.Button_CANCEL.Name = "Button_CANCEL"
        Me.Button_CANCEL.Size = New System.Drawing.Size(108, 66)
        Me.Button_CANCEL.TabIndex = 1
        Me.Button_CANCEL.Text = "キャンセル"
        Me.Button_CANCEL.UseVisualStyleBackColor = True
        Me.Button_CANCEL.Visible = False
        '
        'ColorDialog1
        '
        Me.ColorDialog1.Color = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        '
        'ColorDialog2
        '
        Me.ColorDialog2.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        '
        'ColorDialog3
        '
        Me.ColorDialog3.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        '
        'ColorDialog4
        '
        Me.ColorDialog4.Color = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(300, 32)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(317, 248)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Size = New System.Drawing.Size(309, 219)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "ロード"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TextBox_File_Rename)
        Me.GroupBox2.Controls.Add(Me.Button5)
        Me.GroupBox2.Controls.Add(Me.Button_File_Rename)
        Me.GroupBox2.Controls.Add(Me.Button_TEKIYOU)
        Me.GroupBox2.Controls.Add(Me.Label_Load_File_Naiyou)
        Me.GroupBox2.Controls.Add(Me.History_List)
        Me.GroupBox2.Controls.Add(Me.Button_File_Delete)
        Me.GroupBox2.Controls.Add(Me.History_List_Tmp)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 17)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(295, 185)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ファイル選択"
        '
        'TextBox_File_Rename
        '
        Me.TextBox_File_Rename.Location = New System.Drawing.Point(181, 21)
        Me.TextBox_File_Rename.Name = "TextBox_File_Rename"
        Me.TextBox_File_Rename.Size = New System.Drawing.Size(108, 22)
        Me.TextBox_File_Rename.TabIndex = 7
        Me.TextBox_File_Rename.Visible = False
        '
        'Button_File_Rename
        '
        Me.Button_File_Rename.Enabled = False
        Me.Button_File_Rename.Location = New System.Drawing.Point(181, 51)
        Me.Button_File_Rename.Name = "Button_File_Rename"
        Me.Button_File_Rename.Size = New System.Drawing.Size(108, 23)
        Me.Button_File_Rename.TabIndex = 6
        Me.Button_File_Rename.Text = "ファイル名変更"
        Me.Button_File_Rename.UseVisualStyleBackColor = True
        '
        'Label_Load_File_Naiyou
        '
        Me.Label_Load_File_Naiyou.AutoSize = True
        Me.Label_Load_File_Naiyou.Location = New System.Drawing.Point(187, 36)
        Me.Label_Load_File_Naiyou.Name = "Label_Load_File_Naiyou"
        Me.Label_Load_File_Naiyou.Size = New System.Drawing.Size(0, 15)
        Me.Label_Load_File_Naiyou.TabIndex = 4
        '
        'History_List
        '
        Me.History_List.FormattingEnabled = True
        Me.History_List.ItemHeight = 15
        Me.History_List.Location = New System.Drawing.Point(13, 21)
        Me.History_List.Name = "History_List"
        Me.History_List.Size = New System.Drawing.Size(162, 154)
        Me.History_List.TabIndex = 2
        '
        'Button_File_Delete
        '
        Me.Button_File_Delete.Enabled = False
        Me.Button_File_Delete.Location = New System.Drawing.Point(181, 80)
        Me.Button_File_Delete.Name = "Button_File_Delete"
        Me.Button_File_Delete.Size = New System.Drawing.Size(108, 23)
        Me.Button_File_Delete.TabIndex = 5
        Me.Button_File_Delete.Text = "ファイル削除"
        Me.Button_File_Delete.UseVisualStyleBackColor = True
        '
        'History_List_Tmp
        '
        Me.History_List_Tmp.FormattingEnabled = True
        Me.History_List_Tmp.ItemHeight = 15
        Me.History_List_Tmp.Location = New System.Drawing.Point(145, 21)
        Me.History_List_Tmp.Name = "History_List_Tmp"
        Me.History_List_Tmp.Size = New System.Drawing.Size(30, 124)
        Me.History_List_Tmp.TabIndex = 2
        Me.History_List_Tmp.Visible = False
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(181, 146)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(108, 29)
        Me.Button5.TabIndex = 1
        Me.Button5.Text = "参照"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button_TEKIYOU_And_CLOSE
        '
        Me.Button_TEKIYOU_And_CLOSE.Location = New System.Drawing.Point(388, -5)
        Me.Button_TEKIYOU_And_CLOSE.Margin = New System.Windows.Forms.Padding(4)
        Me.Button_TEKIYOU_And_CLOSE.Name = "Button_TEKIYOU_And_CLOSE"
        Me.Button_TEKIYOU_And_CLOSE.Size = New System.Drawing.Size(109, 66)
        Me.Button_TEKIYOU_And_CLOSE.TabIndex = 1
        Me.Button_TEKIYOU_And_CLOSE.Text = "適用して閉じる"
        Me.Button_TEKIYOU_And_CLOSE.UseVisualStyleBackColor = True
        Me.Button_TEKIYOU_And_CLOSE.Visible = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.To_File_History_Color)
        Me.TabPage2.Controls.Add(Me.To_File_History_Team)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.TextBox4)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.PictureBox8)
        Me.TabPage2.Controls.Add(Me.Team_Name1_Tmp)
        Me.TabPage2.Controls.Add(Me.TextBox3)
        Me.TabPage2.Controls.Add(Me.PictureBox4_Tmp)
        Me.TabPage2.Controls.Add(Me.PictureBox7)
        Me.TabPage2.Controls.Add(Me.Team_Name2_Tmp)
        Me.TabPage2.Controls.Add(Me.TextBox2)
        Me.TabPage2.Controls.Add(Me.PictureBox3_Tmp)
        Me.TabPage2.Controls.Add(Me.PictureBox6)
        Me.TabPage2.Controls.Add(Me.Team_Name3_Tmp)
        Me.TabPage2.Controls.Add(Me.TextBox1)
        Me.TabPage2.Controls.Add(Me.PictureBox2_Tmp)
        Me.TabPage2.Controls.Add(Me.PictureBox5)
        Me.TabPage2.Controls.Add(Me.Team_Name4_Tmp)
        Me.TabPage2.Controls.Add(Me.PictureBox1_Tmp)
        Me.TabPage2.Controls.Add(Me.From_File_History_Color)
        Me.TabPage2.Controls.Add(Me.From_File_History_Team)
        Me.TabPage2.Controls.Add(Me.To_File_History_Tmp)
        Me.TabPage2.Controls.Add(Me.From_File_History_Tmp)
        Me.TabPage2.Controls.Add(Me.Button_SAVE)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Size = New System.Drawing.Size(309, 219)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "セーブ"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.CheckBox_To_File_Member)
        Me.GroupBox4.Controls.Add(Me.CheckBox_To_File_Team)
        Me.GroupBox4.Controls.Add(Me.CheckBox_To_File_Color)
        Me.GroupBox4.Location = New System.Drawing.Point(60, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(200, 100)
        Me.GroupBox4.TabIndex = 58
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "保存したい項目にチェック"
        '
        'CheckBox_To_File_Member
        '
        Me.CheckBox_To_File_Member.AutoSize = True
        Me.CheckBox_To_File_Member.Checked = True
        Me.CheckBox_To_File_Member.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_To_File_Member.Location = New System.Drawing.Point(48, 24)
        Me.CheckBox_To_File_Member.Name = "CheckBox_To_File_Member"
        Me.CheckBox_To_File_Member.Size = New System.Drawing.Size(75, 19)
        Me.CheckBox_To_File_Member.TabIndex = 56
        Me.CheckBox_To_File_Member.Text = "メンバー"
        Me.CheckBox_To_File_Member.UseVisualStyleBackColor = True
        '
        'CheckBox_To_File_Team
        '
        Me.CheckBox_To_File_Team.AutoSize = True
        Me.CheckBox_To_File_Team.Checked = True
        Me.CheckBox_To_File_Team.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_To_File_Team.Location = New System.Drawing.Point(48, 46)
        Me.CheckBox_To_File_Team.Name = "CheckBox_To_File_Team"
        Me.CheckBox_To_File_Team.Size = New System.Drawing.Size(80, 19)
        Me.CheckBox_To_File_Team.TabIndex = 56
        Me.CheckBox_To_File_Team.Text = "チーム名"
        Me.CheckBox_To_File_Team.UseVisualStyleBackColor = True
        '
        'CheckBox_To_File_Color
        '
        Me.CheckBox_To_File_Color.AutoSize = True
        Me.CheckBox_To_File_Color.Checked = True
        Me.CheckBox_To_File_Color.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_To_File_Color.Location = New System.Drawing.Point(48, 68)
        Me.CheckBox_To_File_Color.Name = "CheckBox_To_File_Color"
        Me.CheckBox_To_File_Color.Size = New System.Drawing.Size(98, 19)
        Me.CheckBox_To_File_Color.TabIndex = 56
        Me.CheckBox_To_File_Color.Text = "チームカラー"
        Me.CheckBox_To_File_Color.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(10, 180)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(292, 35)
        Me.Label12.TabIndex = 55
        Me.Label12.Text = "適用済みの「チーム名、色、メンバー」を保存します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "一時適用中の設定は保存しません。"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(161, 260)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 15)
        Me.Label11.TabIndex = 28
        Me.Label11.Text = "Label11"
        Me.Label11.Visible = False
        '
        'To_File_History_Member
        '
        Me.To_File_History_Member.FormattingEnabled = True
        Me.To_File_History_Member.ItemHeight = 15
        Me.To_File_History_Member.Location = New System.Drawing.Point(33, 159)
        Me.To_File_History_Member.Name = "To_File_History_Member"
        Me.To_File_History_Member.Size = New System.Drawing.Size(195, 109)
        Me.To_File_History_Member.TabIndex = 34
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(161, 173)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 15)
        Me.Label8.TabIndex = 32
        Me.Label8.Text = "Label8"
        Me.Label8.Visible = False
        '
        'To_File_History_Color
        '
        Me.To_File_History_Color.FormattingEnabled = True
        Me.To_File_History_Color.ItemHeight = 15
        Me.To_File_History_Color.Location = New System.Drawing.Point(251, 125)
        Me.To_File_History_Color.Name = "To_File_History_Color"
        Me.To_File_History_Color.Size = New System.Drawing.Size(11, 34)
        Me.To_File_History_Color.TabIndex = 51
        Me.To_File_History_Color.Visible = False
        '
        'To_File_History_Team
        '
        Me.To_File_History_Team.FormattingEnabled = True
        Me.To_File_History_Team.ItemHeight = 15
        Me.To_File_History_Team.Location = New System.Drawing.Point(251, 85)
        Me.To_File_History_Team.Name = "To_File_History_Team"
        Me.To_File_History_Team.Size = New System.Drawing.Size(11, 34)
        Me.To_File_History_Team.TabIndex = 50
        Me.To_File_History_Team.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(161, 229)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 15)
        Me.Label10.TabIndex = 33
        Me.Label10.Text = "Label10"
        Me.Label10.Visible = False
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(225, 166)
        Me.TextBox4.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox4.MaxLength = 0
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(19, 22)
        Me.TextBox4.TabIndex = 40
        Me.TextBox4.Text = "チーム１"
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox4.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(169, 209)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 15)
        Me.Label9.TabIndex = 29
        Me.Label9.Text = "Label9"
        Me.Label9.Visible = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Location = New System.Drawing.Point(251, 263)
        Me.PictureBox8.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(10, 25)
        Me.PictureBox8.TabIndex = 46
        Me.PictureBox8.TabStop = False
        Me.PictureBox8.Visible = False
        '
        'Team_Name1_Tmp
        '
        Me.Team_Name1_Tmp.Location = New System.Drawing.Point(164, 20)
        Me.Team_Name1_Tmp.Margin = New System.Windows.Forms.Padding(4)
        Me.Team_Name1_Tmp.MaxLength = 0
        Me.Team_Name1_Tmp.Name = "Team_Name1_Tmp"
        Me.Team_Name1_Tmp.Size = New System.Drawing.Size(66, 22)
        Me.Team_Name1_Tmp.TabIndex = 41
        Me.Team_Name1_Tmp.Text = "チーム１"
        Me.Team_Name1_Tmp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Team_Name1_Tmp.Visible = False
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(224, 199)
        Me.TextBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox3.MaxLength = 0
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(19, 22)
        Me.TextBox3.TabIndex = 38
        Me.TextBox3.Text = "チーム２"
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox3.Visible = False
        '
        'PictureBox4_Tmp
        '
        Me.PictureBox4_Tmp.Location = New System.Drawing.Point(233, 112)
        Me.PictureBox4_Tmp.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox4_Tmp.Name = "PictureBox4_Tmp"
        Me.PictureBox4_Tmp.Size = New System.Drawing.Size(10, 25)
        Me.PictureBox4_Tmp.TabIndex = 47
        Me.PictureBox4_Tmp.TabStop = False
        Me.PictureBox4_Tmp.Visible = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Location = New System.Drawing.Point(251, 232)
        Me.PictureBox7.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(10, 25)
        Me.PictureBox7.TabIndex = 49
        Me.PictureBox7.TabStop = False
        Me.PictureBox7.Visible = False
        '
        'Team_Name2_Tmp
        '
        Me.Team_Name2_Tmp.Location = New System.Drawing.Point(164, 51)
        Me.Team_Name2_Tmp.Margin = New System.Windows.Forms.Padding(4)
        Me.Team_Name2_Tmp.MaxLength = 0
        Me.Team_Name2_Tmp.Name = "Team_Name2_Tmp"
        Me.Team_Name2_Tmp.Size = New System.Drawing.Size(66, 22)
        Me.Team_Name2_Tmp.TabIndex = 39
        Me.Team_Name2_Tmp.Text = "チーム２"
        Me.Team_Name2_Tmp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Team_Name2_Tmp.Visible = False
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(224, 231)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox2.MaxLength = 0
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(19, 22)
        Me.TextBox2.TabIndex = 37
        Me.TextBox2.Text = "チーム３"
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox2.Visible = False
        '
        'PictureBox3_Tmp
        '
        Me.PictureBox3_Tmp.Location = New System.Drawing.Point(233, 81)
        Me.PictureBox3_Tmp.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox3_Tmp.Name = "PictureBox3_Tmp"
        Me.PictureBox3_Tmp.Size = New System.Drawing.Size(10, 25)
        Me.PictureBox3_Tmp.TabIndex = 48
        Me.PictureBox3_Tmp.TabStop = False
        Me.PictureBox3_Tmp.Visible = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Location = New System.Drawing.Point(251, 200)
        Me.PictureBox6.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(10, 25)
        Me.PictureBox6.TabIndex = 44
        Me.PictureBox6.TabStop = False
        Me.PictureBox6.Visible = False
        '
        'Team_Name3_Tmp
        '
        Me.Team_Name3_Tmp.Location = New System.Drawing.Point(164, 83)
        Me.Team_Name3_Tmp.Margin = New System.Windows.Forms.Padding(4)
        Me.Team_Name3_Tmp.MaxLength = 0
        Me.Team_Name3_Tmp.Name = "Team_Name3_Tmp"
        Me.Team_Name3_Tmp.Size = New System.Drawing.Size(66, 22)
        Me.Team_Name3_Tmp.TabIndex = 36
        Me.Team_Name3_Tmp.Text = "チーム３"
        Me.Team_Name3_Tmp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Team_Name3_Tmp.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(224, 262)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox1.MaxLength = 0
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(19, 22)
        Me.TextBox1.TabIndex = 35
        Me.TextBox1.Text = "チーム４"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox1.Visible = False
        '
        'PictureBox2_Tmp
        '
        Me.PictureBox2_Tmp.Location = New System.Drawing.Point(233, 49)
        Me.PictureBox2_Tmp.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox2_Tmp.Name = "PictureBox2_Tmp"
        Me.PictureBox2_Tmp.Size = New System.Drawing.Size(10, 25)
        Me.PictureBox2_Tmp.TabIndex = 45
        Me.PictureBox2_Tmp.TabStop = False
        Me.PictureBox2_Tmp.Visible = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Location = New System.Drawing.Point(251, 168)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(10, 25)
        Me.PictureBox5.TabIndex = 42
        Me.PictureBox5.TabStop = False
        Me.PictureBox5.Visible = False
        '
        'Team_Name4_Tmp
        '
        Me.Team_Name4_Tmp.Location = New System.Drawing.Point(164, 114)
        Me.Team_Name4_Tmp.Margin = New System.Windows.Forms.Padding(4)
        Me.Team_Name4_Tmp.MaxLength = 0
        Me.Team_Name4_Tmp.Name = "Team_Name4_Tmp"
        Me.Team_Name4_Tmp.Size = New System.Drawing.Size(66, 22)
        Me.Team_Name4_Tmp.TabIndex = 34
        Me.Team_Name4_Tmp.Text = "チーム４"
        Me.Team_Name4_Tmp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Team_Name4_Tmp.Visible = False
        '
        'PictureBox1_Tmp
        '
        Me.PictureBox1_Tmp.Location = New System.Drawing.Point(233, 17)
        Me.PictureBox1_Tmp.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox1_Tmp.Name = "PictureBox1_Tmp"
        Me.PictureBox1_Tmp.Size = New System.Drawing.Size(10, 25)
        Me.PictureBox1_Tmp.TabIndex = 43
        Me.PictureBox1_Tmp.TabStop = False
        Me.PictureBox1_Tmp.Visible = False
        '
        'From_File_History_Color
        '
        Me.From_File_History_Color.FormattingEnabled = True
        Me.From_File_History_Color.ItemHeight = 15
        Me.From_File_History_Color.Location = New System.Drawing.Point(141, 125)
        Me.From_File_History_Color.Name = "From_File_History_Color"
        Me.From_File_History_Color.Size = New System.Drawing.Size(10, 34)
        Me.From_File_History_Color.TabIndex = 31
        Me.From_File_History_Color.Visible = False
        '
        'From_File_History_Team
        '
        Me.From_File_History_Team.FormattingEnabled = True
        Me.From_File_History_Team.ItemHeight = 15
        Me.From_File_History_Team.Location = New System.Drawing.Point(141, 85)
        Me.From_File_History_Team.Name = "From_File_History_Team"
        Me.From_File_History_Team.Size = New System.Drawing.Size(10, 34)
        Me.From_File_History_Team.TabIndex = 30
        Me.From_File_History_Team.Visible = False
        '
        'To_File_History_Tmp
        '
        Me.To_File_History_Tmp.FormattingEnabled = True
        Me.To_File_History_Tmp.ItemHeight = 15
        Me.To_File_History_Tmp.Location = New System.Drawing.Point(268, 46)
        Me.To_File_History_Tmp.Name = "To_File_History_Tmp"
        Me.To_File_History_Tmp.Size = New System.Drawing.Size(18, 229)
        Me.To_File_History_Tmp.TabIndex = 26
        Me.To_File_History_Tmp.Visible = False
        '
        'From_File_History_Tmp
        '
        Me.From_File_History_Tmp.FormattingEnabled = True
        Me.From_File_History_Tmp.ItemHeight = 15
        Me.From_File_History_Tmp.Location = New System.Drawing.Point(106, 46)
        Me.From_File_History_Tmp.Name = "From_File_History_Tmp"
        Me.From_File_History_Tmp.Size = New System.Drawing.Size(10, 229)
        Me.From_File_History_Tmp.TabIndex = 27
        Me.From_File_History_Tmp.Visible = False
        '
        'Button_SAVE
        '
        Me.Button_SAVE.Location = New System.Drawing.Point(98, 112)
        Me.Button_SAVE.Margin = New System.Windows.Forms.Padding(4)
        Me.Button_SAVE.Name = "Button_SAVE"
        Me.Button_SAVE.Size = New System.Drawing.Size(119, 66)
        Me.Button_SAVE.TabIndex = 25
        Me.Button_SAVE.Text = "チームデータ保存"
        Me.Button_SAVE.UseVisualStyleBackColor = True
        '
        'From_File_History_Member
        '
        Me.From_File_History_Member.FormattingEnabled = True
        Me.From_File_History_Member.ItemHeight = 15
        Me.From_File_History_Member.Location = New System.Drawing.Point(33, 159)
        Me.From_File_History_Member.Name = "From_File_History_Member"
        Me.From_File_History_Member.Size = New System.Drawing.Size(195, 109)
        Me.From_File_History_Member.TabIndex = 3
        Me.From_File_History_Member.Visible = False
        '
        'Button3
        '
        Me.Button3.Enabled = False
        Me.Button3.Location = New System.Drawing.Point(33, 246)
        Me.Button3.Margin = New System.Windows.Forms.Padding(4)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(100, 29)
        Me.Button3.TabIndex = 52
        Me.Button3.Text = "マーク変更"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(43, 170)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(246, 15)
        Me.Label6.TabIndex = 54
        Me.Label6.Text = "※マーク変更時、チームは解散されます。"
        Me.Label6.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(61, 188)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(191, 15)
        Me.Label5.TabIndex = 53
        Me.Label5.Text = "※チーム名は１文字のみ対応。"
        Me.Label5.Visible = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Location = New System.Drawing.Point(201, 116)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(27, 25)
        Me.PictureBox4.TabIndex = 48
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(201, 85)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(27, 25)
        Me.PictureBox3.TabIndex = 49
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(201, 53)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(27, 25)
        Me.PictureBox2.TabIndex = 51
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(201, 21)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(27, 25)
        Me.PictureBox1.TabIndex = 50
        Me.PictureBox1.TabStop = False
        '
        'Team_Name4
        '
        Me.Team_Name4.Location = New System.Drawing.Point(75, 116)
        Me.Team_Name4.Margin = New System.Windows.Forms.Padding(4)
        Me.Team_Name4.MaxLength = 0
        Me.Team_Name4.Name = "Team_Name4"
        Me.Team_Name4.Size = New System.Drawing.Size(118, 22)
        Me.Team_Name4.TabIndex = 47
        Me.Team_Name4.Text = "チーム４"
        Me.Team_Name4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Team_Emblem4
        '
        Me.Team_Emblem4.Location = New System.Drawing.Point(25, 116)
        Me.Team_Emblem4.Margin = New System.Windows.Forms.Padding(4)
        Me.Team_Emblem4.MaxLength = 1
        Me.Team_Emblem4.Name = "Team_Emblem4"
        Me.Team_Emblem4.Size = New System.Drawing.Size(22, 22)
        Me.Team_Emblem4.TabIndex = 40
        Me.Team_Emblem4.Text = "■"
        Me.Team_Emblem4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Team_Emblem4.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(48, 120)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(22, 15)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "■"
        '
        'Team_Name3
        '
        Me.Team_Name3.Location = New System.Drawing.Point(75, 85)
        Me.Team_Name3.Margin = New System.Windows.Forms.Padding(4)
        Me.Team_Name3.MaxLength = 0
        Me.Team_Name3.Name = "Team_Name3"
        Me.Team_Name3.Size = New System.Drawing.Size(118, 22)
        Me.Team_Name3.TabIndex = 42
        Me.Team_Name3.Text = "チーム３"
        Me.Team_Name3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Team_Emblem3
        '
        Me.Team_Emblem3.Location = New System.Drawing.Point(25, 85)
        Me.Team_Emblem3.Margin = New System.Windows.Forms.Padding(4)
        Me.Team_Emblem3.MaxLength = 1
        Me.Team_Emblem3.Name = "Team_Emblem3"
        Me.Team_Emblem3.Size = New System.Drawing.Size(22, 22)
        Me.Team_Emblem3.TabIndex = 41
        Me.Team_Emblem3.Text = "◆"
        Me.Team_Emblem3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Team_Emblem3.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(48, 88)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(22, 15)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "◆"
        '
        'Team_Name2
        '
        Me.Team_Name2.Location = New System.Drawing.Point(75, 53)
        Me.Team_Name2.Margin = New System.Windows.Forms.Padding(4)
        Me.Team_Name2.MaxLength = 0
        Me.Team_Name2.Name = "Team_Name2"
        Me.Team_Name2.Size = New System.Drawing.Size(118, 22)
        Me.Team_Name2.TabIndex = 45
        Me.Team_Name2.Text = "チーム２"
        Me.Team_Name2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Team_Emblem2
        '
        Me.Team_Emblem2.Location = New System.Drawing.Point(25, 53)
        Me.Team_Emblem2.Margin = New System.Windows.Forms.Padding(4)
        Me.Team_Emblem2.MaxLength = 1
        Me.Team_Emblem2.Name = "Team_Emblem2"
        Me.Team_Emblem2.Size = New System.Drawing.Size(22, 22)
        Me.Team_Emblem2.TabIndex = 46
        Me.Team_Emblem2.Text = "▼"
        Me.Team_Emblem2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Team_Emblem2.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(48, 57)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(22, 15)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "▼"
        '
        'Team_Name1
        '
        Me.Team_Name1.Location = New System.Drawing.Point(75, 22)
        Me.Team_Name1.Margin = New System.Windows.Forms.Padding(4)
        Me.Team_Name1.MaxLength = 0
        Me.Team_Name1.Name = "Team_Name1"
        Me.Team_Name1.Size = New System.Drawing.Size(118, 22)
        Me.Team_Name1.TabIndex = 43
        Me.Team_Name1.Text = "チーム１"
        Me.Team_Name1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Team_Emblem1
        '
        Me.Team_Emblem1.Location = New System.Drawing.Point(25, 22)
        Me.Team_Emblem1.Margin = New System.Windows.Forms.Padding(4)
        Me.Team_Emblem1.MaxLength = 1
        Me.Team_Emblem1.Name = "Team_Emblem1"
        Me.Team_Emblem1.Size = New System.Drawing.Size(22, 22)
        Me.Team_Emblem1.TabIndex = 44
        Me.Team_Emblem1.Text = "▲"
        Me.Team_Emblem1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Team_Emblem1.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(48, 26)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(22, 15)
        Me.Label1.TabIndex = 39
        Me.Label1.Text = "▲"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button3)
        Me.GroupBox3.Controls.Add(Me.Team_Name1)
        Me.GroupBox3.Controls.Add(Me.From_File_History_Member)
        Me.GroupBox3.Controls.Add(Me.To_File_History_Member)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.PictureBox4)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Team_Emblem1)
        Me.GroupBox3.Controls.Add(Me.Team_Name3)
        Me.GroupBox3.Controls.Add(Me.PictureBox3)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Team_Emblem3)
        Me.GroupBox3.Controls.Add(Me.PictureBox2)
        Me.GroupBox3.Controls.Add(Me.Team_Emblem4)
        Me.GroupBox3.Controls.Add(Me.Team_Emblem2)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.PictureBox1)
        Me.GroupBox3.Controls.Add(Me.Team_Name4)
        Me.GroupBox3.Controls.Add(Me.Team_Name2)
        Me.GroupBox3.Location = New System.Drawing.Point(18, 95)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(275, 281)
        Me.GroupBox3.TabIndex = 52
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "チーム"
        '
        'CheckBox_Tekiyou_Member
        '
        Me.CheckBox_Tekiyou_Member.AutoSize = True
        Me.CheckBox_Tekiyou_Member.Location = New System.Drawing.Point(10, 32)
        Me.CheckBox_Tekiyou_Member.Name = "CheckBox_Tekiyou_Member"
        Me.CheckBox_Tekiyou_Member.Size = New System.Drawing.Size(75, 19)
        Me.CheckBox_Tekiyou_Member.TabIndex = 53
        Me.CheckBox_Tekiyou_Member.Text = "メンバー"
        Me.CheckBox_Tekiyou_Member.UseVisualStyleBackColor = True
        '
        'CheckBox_Tekiyou_Team
        '
        Me.CheckBox_Tekiyou_Team.AutoSize = True
        Me.CheckBox_Tekiyou_Team.Checked = True
        Me.CheckBox_Tekiyou_Team.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_Tekiyou_Team.Location = New System.Drawing.Point(89, 32)
        Me.CheckBox_Tekiyou_Team.Name = "CheckBox_Tekiyou_Team"
        Me.CheckBox_Tekiyou_Team.Size = New System.Drawing.Size(80, 19)
        Me.CheckBox_Tekiyou_Team.TabIndex = 53
        Me.CheckBox_Tekiyou_Team.Text = "チーム名"
        Me.CheckBox_Tekiyou_Team.UseVisualStyleBackColor = True
        '
        'CheckBox_Tekiyou_Color
        '
        Me.CheckBox_Tekiyou_Color.AutoSize = True
        Me.CheckBox_Tekiyou_Color.Checked = True
        Me.CheckBox_Tekiyou_Color.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_Tekiyou_Color.Location = New System.Drawing.Point(173, 32)
        Me.CheckBox_Tekiyou_Color.Name = "CheckBox_Tekiyou_Color"
        Me.CheckBox_Tekiyou_Color.Size = New System.Drawing.Size(98, 19)
        Me.CheckBox_Tekiyou_Color.TabIndex = 53
        Me.CheckBox_Tekiyou_Color.Text = "チームカラー"
        Me.CheckBox_Tekiyou_Color.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBox_Tekiyou_Member)
        Me.GroupBox1.Controls.Add(Me.CheckBox_Tekiyou_Color)
        Me.GroupBox1.Controls.Add(Me.CheckBox_Tekiyou_Team)
        Me.GroupBox1.Location = New System.Drawing.Point(18, 25)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(275, 64)
        Me.GroupBox1.TabIndex = 54
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "変更する項目にチェック"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Button_Reset)
        Me.GroupBox5.Controls.Add(Me.GroupBox1)
        Me.GroupBox5.Controls.Add(Me.Button1)
        Me.GroupBox5.Controls.Add(Me.TabControl1)
        Me.GroupBox5.Controls.Add(Me.Button_Settings_Cancel)
        Me.GroupBox5.Controls.Add(Me.Button_CANCEL)
        Me.GroupBox5.Controls.Add(Me.GroupBox3)
        Me.GroupBox5.Controls.Add(Me.Button_TEKIYOU_And_CLOSE)
        Me.GroupBox5.Location = New System.Drawing.Point(12, 160)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(629, 389)
        Me.GroupBox5.TabIndex = 55
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "項目設定"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.ListBox_From_Settings)
        Me.GroupBox6.Controls.Add(Me.CheckBox_Tooltip)
        Me.GroupBox6.Controls.Add(Me.Label13)
        Me.GroupBox6.Controls.Add(Me.Label7)
        Me.GroupBox6.Controls.Add(Me.NumericUpDown_Member_Max)
        Me.GroupBox6.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(416, 142)
        Me.GroupBox6.TabIndex = 56
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "各種設定"
        '
        'ListBox_From_Settings
        '
        Me.ListBox_From_Settings.FormattingEnabled = True
        Me.ListBox_From_Settings.ItemHeight = 15
        Me.ListBox_From_Settings.Location = New System.Drawing.Point(238, 46)
        Me.ListBox_From_Settings.Name = "ListBox_From_Settings"
        Me.ListBox_From_Settings.Size = New System.Drawing.Size(120, 94)
        Me.ListBox_From_Settings.TabIndex = 5
        Me.ListBox_From_Settings.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(399, 310)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(87, 54)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "適用して" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "閉じる"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'CheckBox_Tooltip
        '
        Me.CheckBox_Tooltip.AutoSize = True
        Me.CheckBox_Tooltip.Checked = True
        Me.CheckBox_Tooltip.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_Tooltip.Location = New System.Drawing.Point(28, 21)
        Me.CheckBox_Tooltip.Name = "CheckBox_Tooltip"
        Me.CheckBox_Tooltip.Size = New System.Drawing.Size(381, 19)
        Me.CheckBox_Tooltip.TabIndex = 3
        Me.CheckBox_Tooltip.Text = "ツールチップ表示(ONにするとマウス付近に説明が出てきます)"
        Me.CheckBox_Tooltip.UseVisualStyleBackColor = True
        '
        'Button_Settings_Cancel
        '
        Me.Button_Settings_Cancel.Location = New System.Drawing.Point(493, 310)
        Me.Button_Settings_Cancel.Margin = New System.Windows.Forms.Padding(4)
        Me.Button_Settings_Cancel.Name = "Button_Settings_Cancel"
        Me.Button_Settings_Cancel.Size = New System.Drawing.Size(86, 54)
        Me.Button_Settings_Cancel.TabIndex = 1
        Me.Button_Settings_Cancel.Text = "キャンセル"
        Me.Button_Settings_Cancel.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(189, 103)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(22, 15)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "人"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(25, 104)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(97, 15)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "参加者最大数"
        '
        'NumericUpDown_Member_Max
        '
        Me.NumericUpDown_Member_Max.Location = New System.Drawing.Point(134, 97)
        Me.NumericUpDown_Member_Max.Name = "NumericUpDown_Member_Max"
        Me.NumericUpDown_Member_Max.Size = New System.Drawing.Size(48, 22)
        Me.NumericUpDown_Member_Max.TabIndex = 0
        Me.NumericUpDown_Member_Max.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Button_Reset
        '
        Me.Button_Reset.Location = New System.Drawing.Point(306, 310)
        Me.Button_Reset.Name = "Button_Reset"
        Me.Button_Reset.Size = New System.Drawing.Size(87, 54)
        Me.Button_Reset.TabIndex = 55
        Me.Button_Reset.Text = "リセット"
        Me.Button_Reset.UseVisualStyleBackColor = True
        '
        'オプション
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(653, 565)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "オプション"
        Me.Text = "オプション"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4_Tmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3_Tmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2_Tmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1_Tmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.NumericUpDown_Member_Max, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button_TEKIYOU As System.Windows.Forms.Button
    Friend WithEvents Button_CANCEL As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents ColorDialog2 As System.Windows.Forms.ColorDialog
    Friend WithEvents ColorDialog3 As System.Windows.Forms.ColorDialog
    Friend WithEvents ColorDialog4 As System.Windows.Forms.ColorDialog
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Button_TEKIYOU_And_CLOSE As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents From_File_History_Member As System.Windows.Forms.ListBox
    Friend WithEvents History_List As System.Windows.Forms.ListBox
    Friend WithEvents History_List_Tmp As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents To_File_History_Member As System.Windows.Forms.ListBox
    Friend WithEvents To_File_History_Color As System.Windows.Forms.ListBox
    Friend WithEvents To_File_History_Team As System.Windows.Forms.ListBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents Team_Name1_Tmp As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox4_Tmp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents Team_Name2_Tmp As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox3_Tmp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents Team_Name3_Tmp As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox2_Tmp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents Team_Name4_Tmp As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1_Tmp As System.Windows.Forms.PictureBox
    Friend WithEvents From_File_History_Color As System.Windows.Forms.ListBox
    Friend WithEvents From_File_History_Team As System.Windows.Forms.ListBox
    Friend WithEvents To_File_History_Tmp As System.Windows.Forms.ListBox
    Friend WithEvents From_File_History_Tmp As System.Windows.Forms.ListBox
    Friend WithEvents Button_SAVE As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Team_Emblem4 As System.Windows.Forms.TextBox
    Friend WithEvents Team_Emblem3 As System.Windows.Forms.TextBox
    Friend WithEvents Team_Emblem2 As System.Windows.Forms.TextBox
    Friend WithEvents Team_Emblem1 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Team_Name4 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Team_Name3 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Team_Name2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Team_Name1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_To_File_Member As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_To_File_Color As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_To_File_Team As System.Windows.Forms.CheckBox
    Friend WithEvents Label_Load_File_Naiyou As System.Windows.Forms.Label
    Friend WithEvents CheckBox_Tekiyou_Member As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Tekiyou_Team As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Tekiyou_Color As System.Windows.Forms.CheckBox
    Friend WithEvents Button_File_Delete As System.Windows.Forms.Button
    Friend WithEvents Button_File_Rename As System.Windows.Forms.Button
    Friend WithEvents TextBox_File_Rename As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown_Member_Max As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBox_Tooltip As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button_Settings_Cancel As System.Windows.Forms.Button
    Friend WithEvents ListBox_From_Settings As System.Windows.Forms.ListBox
    Friend WithEvents Button_Reset As System.Windows.Forms.Button
End Class
End Namespace
