' Edits the four team names and colours shown on Form1, stages member, name and colour lists read
' from text files in ./History, and saves the current state back to a dated file there. Reading
' passes a file's lines through From_File_History_Tmp and splits them at the [MEMBER], [TEAM] and
' [COLOR] headers into three lists. Those lists fill the name and colour boxes, which reach Form1
' only when applied. Saving runs the other way, from Form1.NameBox and the edit boxes through the
' To_File lists into To_File_History_Tmp and out to disk. Load must run first, since it snapshots
' Form1's names and colours for the restore done by a close without apply, and it builds the save
' buffer; From_File_Clear_Flg decides at close whether that restore happens.
Namespace WindowsApplication1
''' <summary>
''' Reaches the main form through Form1's default instance, so each apply, cancel or rebuild here
''' changes that form's controls directly instead of returning values.
''' </summary>
Public Class オプション

    ''' <summary>
    ''' Load sets it to True, and every close leaves it True. Only History_List_Tekiyou clears it,
    ''' so the close that follows an apply keeps the changes and any other close runs Cancel.
    ''' </summary>
    Private From_File_Clear_Flg As Boolean                              '真ならば読込データをクリア、偽ならクリアしない ウィンドウ右上×ボタンに直接かかわる代物(エスケープ押した場合扱いされる)

    ''' <summary>
    ''' Set just before the rename dialog opens and cleared by Form2_Actived, which performs the
    ''' move, so each rename request moves the file at most once.
    ''' </summary>
    Private file_rename_flg As Boolean                                  'ファイル名変更を行うフラグ

    ''' <summary>
    ''' The section of a history file the parser is in; each header line switches it.
    ''' </summary>
    Enum Item_Flag
        MEMBER
        TEAM
        COLOR

    End Enum

    ''' <summary>
    ''' Named after the two headers Button_Settings_Click writes to Settings.txt.
    ''' </summary>
    Enum Settins_Flag
        TOOL_TIP
        MEMBER_MAX

    End Enum
   
   
    ''' <summary>
    ''' Performs a pending rename of the selected history file to the name in TextBox_File_Rename,
    ''' keeping it inside ./History, then refreshes the list so the new name shows. Clearing the
    ''' flag first means later activations do nothing until another rename is requested.
    ''' </summary>
    Private Sub Form2_Actived(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated            'アクティブになった時に呼ばれる(生成時にも呼ばれる)

        If file_rename_flg = True Then

            ' File.Move throws if a file with the new name already exists or the selected file is
            ' missing.
            System.IO.File.Move("./History\" & History_List.SelectedItem, "./History\" & TextBox_File_Rename.Text)
            file_rename_flg = False

            History_List_Update()
        End If

    End Sub

    Private Sub Form2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load                'オプション画面の起動と同時に実行される

        ' Every opening defaults to discarding: unless an apply clears this, closing restores
        ' Form1 from the snapshots taken below.
        From_File_Clear_Flg = True

        ' Rename and delete stay off until a history file is selected in History_List.
        Button_File_Rename.Enabled = False
        Button_File_Delete.Enabled = False
        Button3.Enabled = True

        ' Emblems come from Form1's Button5 to Button8; they are also the prefix of each team
        ' label Form1 shows.
        Team_Emblem1.Text = Form1.Button5.Text
        Team_Emblem2.Text = Form1.Button6.Text
        Team_Emblem3.Text = Form1.Button7.Text
        Team_Emblem4.Text = Form1.Button8.Text

        ' Snapshot of the names as they stand at opening; Cancel copies these back if the form
        ' closes without an apply.
        Team_Name1_Tmp.Text = Team_Name1.Text
        Team_Name2_Tmp.Text = Team_Name2.Text
        Team_Name3_Tmp.Text = Team_Name3.Text
        Team_Name4_Tmp.Text = Team_Name4.Text

        ' Colour snapshot that Cancel writes back to Form1's four lists.
        PictureBox1_Tmp.BackColor = Form1.ListBox1.BackColor
        PictureBox2_Tmp.BackColor = Form1.ListBox2.BackColor
        PictureBox3_Tmp.BackColor = Form1.ListBox3.BackColor
        PictureBox4_Tmp.BackColor = Form1.ListBox4.BackColor

        ' Each colour dialog opens on that team's current colour.
        ColorDialog1.Color = Form1.ListBox1.BackColor
        ColorDialog2.Color = Form1.ListBox2.BackColor
        ColorDialog3.Color = Form1.ListBox3.BackColor
        ColorDialog4.Color = Form1.ListBox4.BackColor

        ' The edit boxes start from Form1's colours; clicking one opens its dialog, and applying
        ' copies it back to Form1.
        PictureBox1.BackColor = Form1.ListBox1.BackColor
        PictureBox2.BackColor = Form1.ListBox2.BackColor
        PictureBox3.BackColor = Form1.ListBox3.BackColor
        PictureBox4.BackColor = Form1.ListBox4.BackColor

        ' Same pending-rename step as Form2_Actived.
        If System.IO.Directory.Exists("./History\") Then

            If file_rename_flg = True Then
                System.IO.File.Move("./History\" & History_List.SelectedItem, "./History\" & TextBox_File_Rename.Text)
                file_rename_flg = False

                History_List_Update()
            End If

        Else

            ' History_List_Update below lists ./History and needs the folder to exist, so it is
            ' created here after the user is told.
            If MsgBox("フォルダを作成します。" & vbCrLf & "過去の設定などはここに保存されます。", MsgBoxStyle.OkOnly, "Historyフォルダがありません。") = MsgBoxResult.Ok Then
                System.IO.Directory.CreateDirectory("./History\")
            Else
                Close()
            End If


        End If

        ' Fills History_List with the names of the files now in the folder.
        History_List_Update()

        ' Builds the save buffer from the colours set above. Button_SAVE_Click writes it and
        ' Button_Reset_Click reads its team and colour lists, so both see the state at opening,
        ' not later edits.
        History_Hozon_Area_Update()

        ' The member max box starts from the value Form1 keeps in MEMBER_MAX_TMP.
        NumericUpDown_Member_Max.Text = Form1.MEMBER_MAX_TMP.Text

    End Sub

    ''' <summary>
    ''' Temporary apply: writes names and colours to Form1 but leaves From_File_Clear_Flg set, so a
    ''' later close still reverts them to the snapshot. Each label is emblem, full-width colon,
    ''' name: emblem "A" with name "Red" gives "A：Red".
    ''' </summary>
    Private Sub Button_TEKIYOU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_TEKIYOU.Click          '一時適用ボタンクリック時に呼ばれる

        Form1.Team1.Text = Form1.Button5.Text & "：" & Team_Name1.Text
        Form1.Team2.Text = Form1.Button6.Text & "：" & Team_Name2.Text
        Form1.Team3.Text = Form1.Button7.Text & "：" & Team_Name3.Text
        Form1.Team4.Text = Form1.Button8.Text & "：" & Team_Name4.Text

        Form1.ListBox1.BackColor = PictureBox1.BackColor
        Form1.ListBox2.BackColor = PictureBox2.BackColor
        Form1.ListBox3.BackColor = PictureBox3.BackColor
        Form1.ListBox4.BackColor = PictureBox4.BackColor

    End Sub

    ''' <summary>
    ''' With the flag set, closing reverts Form1 through Cancel. Otherwise an apply came first, so
    ''' the changes stay and the flag is set again for the next opening.
    ''' </summary>
    Private Sub Form2_FormClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosed        '画面終了時に呼ばれる 

        If From_File_Clear_Flg = True Then
            Cancel()
        Else
            From_File_Clear_Flg = True
        End If

    End Sub

    ''' <summary>
    ''' Closing alone reverts, because FormClosed finds From_File_Clear_Flg still set.
    ''' </summary>
    Private Sub Button_CANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_CANCEL.Click

        Close()

    End Sub

    ''' <summary>
    ''' Puts the settings controls back to Form1's values before closing, so setting edits that were
    ''' not saved are dropped; the close also reverts names and colours.
    ''' </summary>
    Private Sub Button_Settings_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Settings_Cancel.Click

        NumericUpDown_Member_Max.Text = Form1.MEMBER_MAX_TMP.Text
        CheckBox_Tooltip.Checked = Form1.ToolTip_Team_Manual.Active
        Close()

    End Sub

    ''' <summary>
    ''' Restores this form's name boxes and Form1's labels and colours from the snapshots taken at
    ''' load, and drops the loaded member list. Form1.NameBox is left as it is.
    ''' </summary>
    Private Sub Cancel()

        Team_Name1.Text = Team_Name1_Tmp.Text
        Team_Name2.Text = Team_Name2_Tmp.Text
        Team_Name3.Text = Team_Name3_Tmp.Text
        Team_Name4.Text = Team_Name4_Tmp.Text

        ' Labels are rebuilt from the restored names, using the emblems Form1 has now.
        Form1.Team1.Text = Form1.Button5.Text & "：" & Team_Name1.Text
        Form1.Team2.Text = Form1.Button6.Text & "：" & Team_Name2.Text
        Form1.Team3.Text = Form1.Button7.Text & "：" & Team_Name3.Text
        Form1.Team4.Text = Form1.Button8.Text & "：" & Team_Name4.Text


        Form1.ListBox1.BackColor = PictureBox1_Tmp.BackColor
        Form1.ListBox2.BackColor = PictureBox2_Tmp.BackColor
        Form1.ListBox3.BackColor = PictureBox3_Tmp.BackColor
        Form1.ListBox4.BackColor = PictureBox4_Tmp.BackColor

        ' Emptied so a member list that was loaded but not applied is not carried into the next
        ' opening.
        From_File_History_Member.Items.Clear()

    End Sub

    ''' <summary>
    ''' The sub clears From_File_Clear_Flg, so this Close keeps the changes.
    ''' </summary>
    Private Sub Button_TEKIYOU_And_CLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_TEKIYOU_And_CLOSE.Click

        Button_TEKIYOU_And_CLOSE_Click_Sub()

        Close()

        '"適用して閉じる"

    End Sub

    Private Sub Button_TEKIYOU_And_CLOSE_Click_Sub()

        ' Repainting of the loaded member list is held off while History_List_Tekiyou moves its
        ' selection through every item.
        From_File_History_Member.BeginUpdate()

        History_List_Tekiyou()

        From_File_History_Member.EndUpdate()

    End Sub

    ''' <summary>
    ''' Applies to Form1 each part whose 適用 box is checked: the loaded member list, and the four
    ''' names and four colours from this form's boxes. Clearing From_File_Clear_Flg marks the
    ''' changes as kept at the next close.
    ''' </summary>
    Private Sub History_List_Tekiyou()

        Dim file_line_count As Integer
        file_line_count = From_File_History_Member.Items.Count
        Dim i As Integer = 0

        From_File_Clear_Flg = False

        If CheckBox_Tekiyou_Member.Checked Then

            ' Form1.NameBox is replaced outright, so applying an empty loaded list empties it.
            Form1.NameBox.Items.Clear()

            While i <> file_line_count

                ' Items are read by selecting each index in turn; with no items the loop does not
                ' run.
                From_File_History_Member.SelectedIndex = i

                Form1.NameBox.Items.Add(From_File_History_Member.SelectedItem)

                i = i + 1

            End While

        End If

        i = 0

        If CheckBox_Tekiyou_Team.Checked Then
            Form1.Team1.Text = Form1.Button5.Text & "：" & Team_Name1.Text
            Form1.Team2.Text = Form1.Button6.Text & "：" & Team_Name2.Text
            Form1.Team3.Text = Form1.Button7.Text & "：" & Team_Name3.Text
            Form1.Team4.Text = Form1.Button8.Text & "：" & Team_Name4.Text

        End If

        If CheckBox_Tekiyou_Color.Checked Then
            Form1.ListBox1.BackColor = PictureBox1.BackColor
            Form1.ListBox2.BackColor = PictureBox2.BackColor
            Form1.ListBox3.BackColor = PictureBox3.BackColor
            Form1.ListBox4.BackColor = PictureBox4.BackColor
        End If

        Form1.NameBox.Text = ""

    End Sub

    ''' <summary>
    ''' Rebuilds Form1.MemberList_m by pairing each MemberList_s entry with the Team entry at the
    ''' same index: team "A" and member "Taro" give "A：Taro". Team needs at least as many items as
    ''' MemberList_s, since selecting an index past its end throws.
    ''' </summary>
    Private Sub memberlist_m_update()

        Form1.MemberList_m.Items.Clear()

        For i = 0 To Form1.MemberList_s.Items.Count - 1 Step 1

            Form1.MemberList_s.SelectedIndex = i
            Form1.Team.SelectedIndex = i

            Form1.MemberList_m.Items.Add(Form1.Team.SelectedItem & "：" & Form1.MemberList_s.SelectedItem)
        Next

    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' The picked colour goes only to this form's box, and Form1 changes on apply. Cancelling
        ' the dialog keeps the old colour.
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            PictureBox1.BackColor = ColorDialog1.Color
        End If

    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        If ColorDialog2.ShowDialog() = DialogResult.OK Then
            PictureBox2.BackColor = ColorDialog2.Color
        End If


    End Sub

    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        If ColorDialog3.ShowDialog() = DialogResult.OK Then
            PictureBox3.BackColor = ColorDialog3.Color
        End If


    End Sub

    Private Sub PictureBox4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox4.Click
        If ColorDialog4.ShowDialog() = DialogResult.OK Then
            PictureBox4.BackColor = ColorDialog4.Color
        End If


    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If MsgBox("いったんチーム解散します。よろしいですか？", MsgBoxStyle.OkCancel, "確認") = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        Form1.Team.Items.Clear()
        For i = 0 To 9
            Form1.Team.Items.Add("○")
        Next i

        memberlist_m_update()

        Form1.Button5.Text = Team_Emblem1.Text
        Form1.Button6.Text = Team_Emblem2.Text
        Form1.Button7.Text = Team_Emblem3.Text
        Form1.Button8.Text = Team_Emblem4.Text

        Form1.ListBox1.Items.Clear()
        Form1.ListBox2.Items.Clear()
        Form1.ListBox3.Items.Clear()
        Form1.ListBox4.Items.Clear()

        Button_TEKIYOU.Select()

    End Sub

    Private Sub Team_Emblem1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Team_Emblem1.Text <> "" And Team_Emblem2.Text <> "" And Team_Emblem3.Text <> "" And Team_Emblem4.Text <> "" Then
            Button3.Enabled = True
        Else
            Button3.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Loads any text file the user picks into the staging lists, using the same section parse as
    ''' History_List_SelectedIndexChanged, then fills the name and colour boxes from it. Nothing
    ''' reaches Form1 until an apply.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        Dim objOFD As New System.Windows.Forms.OpenFileDialog() '************************** OpenFileDialog変数の準備
        ' Lines before any header are read as members.
        Dim Team_md_flg As Integer
        Dim i As Integer
        Team_md_flg = Item_Flag.MEMBER
        i = 0

        objOFD.Title = "ファイル選択"
        objOFD.InitialDirectory = "./"                      '初期位置(実行ファイル描画)
        objOFD.FileName = ""                                '初期表示ファイル名
        objOFD.Filter = "テキスト ファイル|*.txt;*.log|すべてのファイル|*.*" '種類とフィルター
        ' FilterIndex counts from 1, so 2 opens with all files shown.
        objOFD.FilterIndex = 2                              '初期表示フィルター
        objOFD.RestoreDirectory = True                      '前回のカレントディレクトリ復元
        objOFD.Multiselect = False                          '複数選択の有無
        objOFD.ShowHelp = True                              'ヘルプボタンの有無
        objOFD.ShowReadOnly = False                         '読み取り専用の有無
        objOFD.ReadOnlyChecked = False                      '読み取り専用チェックの初期値

        If objOFD.ShowDialog = DialogResult.OK Then         '選択ボタンがクリックされた場合

            ' All staging lists are emptied before reading, so nothing from an earlier file mixes
            ' in; cancelling the dialog leaves them as they were.
            From_File_History_Tmp.Items.Clear()
            From_File_History_Member.Items.Clear()
            From_File_History_Team.Items.Clear()
            From_File_History_Color.Items.Clear()

            If System.IO.File.Exists(objOFD.FileName) Then

                ' Shift-JIS, the encoding Button_SAVE_Click writes history files in.
                Dim sw As New System.IO.StreamReader(objOFD.FileName, System.Text.Encoding.GetEncoding("Shift-JIS"))   'Shift-JISで文字読み込み

                While sw.EndOfStream <> True

                    From_File_History_Tmp.Items.Add(sw.ReadLine())

                End While

                ' The parse walks the lines by moving the selection; an empty file leaves the
                ' selection at -1 and skips the loop.
                If From_File_History_Tmp.Items.Count <> 0 Then From_File_History_Tmp.SelectedIndex = i

                ' Blank lines, such as a blank team name, are read as entries of their section.
                While From_File_History_Tmp.SelectedIndex <> -1

                    ' Header lines switch the section and are not stored; any other line goes to
                    ' the current section. For lines "[MEMBER]", "Taro", "Hanako", "[TEAM]",
                    ' "Red", Taro and Hanako become members and Red a team name. The loop ends
                    ' once i reaches the line count.
                    Select Case From_File_History_Tmp.SelectedItem

                        Case "[MEMBER]"
                            Team_md_flg = Item_Flag.MEMBER
                            i = i + 1
                            If From_File_History_Tmp.Items.Count <= i Then
                                Exit While
                            Else
                                From_File_History_Tmp.SelectedIndex = i
                            End If
                        Case "[TEAM]"
                            Team_md_flg = Item_Flag.TEAM
                            i = i + 1
                            If From_File_History_Tmp.Items.Count <= i Then
                                Exit While
                            Else
                                From_File_History_Tmp.SelectedIndex = i
                            End If
                        Case "[COLOR]"
                            Team_md_flg = Item_Flag.COLOR
                            i = i + 1
                            If From_File_History_Tmp.Items.Count <= i Then
                                Exit While
                            Else
                                From_File_History_Tmp.SelectedIndex = i
                            End If
                        Case Else
                            Select Case Team_md_flg

                                Case Item_Flag.MEMBER
                                    From_File_History_Member.Items.Add(From_File_History_Tmp.SelectedItem)
                                Case Item_Flag.TEAM
                                    From_File_History_Team.Items.Add(From_File_History_Tmp.SelectedItem)
                                Case Item_Flag.COLOR
                                    From_File_History_Color.Items.Add(From_File_History_Tmp.SelectedItem)
                                Case Else
                            End Select

                            i = i + 1
                            If From_File_History_Tmp.Items.Count <= i Then
                                Exit While
                            Else
                                From_File_History_Tmp.SelectedIndex = i
                            End If

                    End Select

                End While

                sw.Close()
            Else
                '見つからなかった時の処理
            End If

            ' A [TEAM] section of fewer than four lines leaves the names as they are. Otherwise the
            ' first four become the team names in order, and any extra lines are ignored.
            If From_File_History_Team.Items.Count >= 4 Then
                Team_Name1.Text = From_File_History_Team.Items(0)
                Team_Name2.Text = From_File_History_Team.Items(1)
                Team_Name3.Text = From_File_History_Team.Items(2)
                Team_Name4.Text = From_File_History_Team.Items(3)
            End If

            ' All 12 values must be present: R, G, B for teams 1 to 4 in order, as
            ' History_Hozon_Area_Update_Get_Color writes them. Each is a string such as "255"
            ' converted to Integer on the call, and a non-number or a value outside 0 to 255 makes
            ' the call throw. Lines "255", "0", "0" first make team 1 red; lines past the twelfth
            ' are ignored.
            If From_File_History_Color.Items.Count >= 12 Then
                PictureBox1.BackColor = System.Drawing.Color.FromArgb(From_File_History_Color.Items(0), From_File_History_Color.Items(1), From_File_History_Color.Items(2))
                PictureBox2.BackColor = System.Drawing.Color.FromArgb(From_File_History_Color.Items(3), From_File_History_Color.Items(4), From_File_History_Color.Items(5))
                PictureBox3.BackColor = System.Drawing.Color.FromArgb(From_File_History_Color.Items(6), From_File_History_Color.Items(7), From_File_History_Color.Items(8))
                PictureBox4.BackColor = System.Drawing.Color.FromArgb(From_File_History_Color.Items(9), From_File_History_Color.Items(10), From_File_History_Color.Items(11))
            End If

        End If


    End Sub

    ''' <summary>
    ''' Loads the history file selected in History_List into the staging lists and fills the name
    ''' and colour boxes from it, with the same parse and rules as Button5_Click. It also handles
    ''' History_List_Tmp's selection changes, but reads only History_List's selection.
    ''' </summary>
    Private Sub History_List_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles History_List.SelectedIndexChanged, History_List_Tmp.SelectedIndexChanged

        Dim Team_md_flg As Integer
        Dim i As Integer
        Team_md_flg = Item_Flag.MEMBER
        i = 0

        ' With no selection, the staged lists and boxes are left as they are.
        If History_List.SelectedIndex = -1 Then
            Exit Sub
        End If

        ' Clears the file-content label before a new file is loaded.
        Label_Load_File_Naiyou.Text = ""

        From_File_History_Member.Items.Clear()
        From_File_History_Tmp.Items.Clear()
        From_File_History_Team.Items.Clear()
        From_File_History_Color.Items.Clear()

        Dim File_Path As String
        ' List entries are names relative to ./History, since History_List_Update strips the
        ' folder prefix.
        File_Path = "./History\" & History_List.SelectedItem.ToString()

        If System.IO.File.Exists(File_Path) Then

            Dim sw As New System.IO.StreamReader(File_Path, System.Text.Encoding.GetEncoding("Shift-JIS"))   'Shift-JISで文字読み込み

            While sw.EndOfStream <> True

                From_File_History_Tmp.Items.Add(sw.ReadLine())

            End While

            If From_File_History_Tmp.Items.Count <> 0 Then From_File_History_Tmp.SelectedIndex = i

            ' Same walk as Button5_Click: headers switch the section, and other lines go to the
            ' current section's list.
            While From_File_History_Tmp.SelectedIndex <> -1

                Select Case From_File_History_Tmp.SelectedItem

                    Case "[MEMBER]"
                        Team_md_flg = Item_Flag.MEMBER
                        i = i + 1
                        If From_File_History_Tmp.Items.Count <= i Then
                            Exit While
                        Else
                            From_File_History_Tmp.SelectedIndex = i
                        End If
                    Case "[TEAM]"
                        Team_md_flg = Item_Flag.TEAM
                        i = i + 1
                        If From_File_History_Tmp.Items.Count <= i Then
                            Exit While
                        Else
                            From_File_History_Tmp.SelectedIndex = i
                        End If
                    Case "[COLOR]"
                        Team_md_flg = Item_Flag.COLOR
                        i = i + 1
                        If From_File_History_Tmp.Items.Count <= i Then
                            Exit While
                        Else
                            From_File_History_Tmp.SelectedIndex = i
                        End If
                    Case Else
                        Select Case Team_md_flg

                            Case Item_Flag.MEMBER
                                From_File_History_Member.Items.Add(From_File_History_Tmp.SelectedItem)
                            Case Item_Flag.TEAM
                                From_File_History_Team.Items.Add(From_File_History_Tmp.SelectedItem)
                            Case Item_Flag.COLOR
                                From_File_History_Color.Items.Add(From_File_History_Tmp.SelectedItem)
                            Case Else
                        End Select

                        i = i + 1
                        If From_File_History_Tmp.Items.Count <= i Then
                            Exit While
                        Else
                            From_File_History_Tmp.SelectedIndex = i
                        End If

                End Select

            End While

            sw.Close()
        Else
            '見つからなかった時の処理
        End If
        ' Fewer than four names or 12 colour values leave those boxes unchanged.
        If From_File_History_Team.Items.Count >= 4 Then
            Team_Name1.Text = From_File_History_Team.Items(0)
            Team_Name2.Text = From_File_History_Team.Items(1)
            Team_Name3.Text = From_File_History_Team.Items(2)
            Team_Name4.Text = From_File_History_Team.Items(3)
        End If

        If From_File_History_Color.Items.Count >= 12 Then
            PictureBox1.BackColor = System.Drawing.Color.FromArgb(From_File_History_Color.Items(0), From_File_History_Color.Items(1), From_File_History_Color.Items(2))
            PictureBox2.BackColor = System.Drawing.Color.FromArgb(From_File_History_Color.Items(3), From_File_History_Color.Items(4), From_File_History_Color.Items(5))
            PictureBox3.BackColor = System.Drawing.Color.FromArgb(From_File_History_Color.Items(6), From_File_History_Color.Items(7), From_File_History_Color.Items(8))
            PictureBox4.BackColor = System.Drawing.Color.FromArgb(From_File_History_Color.Items(9), From_File_History_Color.Items(10), From_File_History_Color.Items(11))
        End If

        ' A file is selected, so rename and delete become available.
        If History_List.SelectedIndex <> -1 Then
            Button_File_Rename.Enabled = True
            Button_File_Delete.Enabled = True
            ' Checking members makes CheckBox_Tekiyou_Member_CheckedChanged show the loaded member
            ' list.
            CheckBox_Tekiyou_Member.Checked = True
        Else
            Button_File_Rename.Enabled = False
            Button_File_Delete.Enabled = False
            CheckBox_Tekiyou_Member.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Applies the selected file without closing. This clears From_File_Clear_Flg, so the next
    ''' close of any kind, even by the cancel button, skips Cancel and Form1 keeps what was applied.
    ''' </summary>
    Private Sub History_List_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles History_List.MouseDoubleClick
        History_List_Tekiyou()

    End Sub

    ''' <summary>
    ''' Builds the save buffer To_File_History_Tmp in the format the parser reads: [MEMBER] with
    ''' Form1's members, [TEAM] with the four names, and [COLOR] with 12 colour values. A part whose
    ''' CheckBox_To_File box is unchecked keeps its header with no lines under it. Two members, with
    ''' names checked and colours unchecked, give 9 lines: 1 + 2 + 1 + 4 + 1.
    ''' </summary>
    Private Sub History_Hozon_Area_Update()

        Dim History_Hozon_Area_Member As Integer = Form1.NameBox.Items.Count

        Dim i As Integer = 0

        To_File_History_Member.Items.Clear()
        To_File_History_Tmp.Items.Clear()
        To_File_History_Team.Items.Clear()
        To_File_History_Color.Items.Clear()

        If CheckBox_To_File_Member.Checked Then
            While i <> History_Hozon_Area_Member

                ' Members are read by selecting each index of Form1.NameBox in turn.
                Form1.NameBox.SelectedIndex = i
                To_File_History_Member.Items.Add(Form1.NameBox.SelectedItem)

                i = i + 1

            End While

        End If

        If CheckBox_To_File_Team.Checked Then

            To_File_History_Team.Items.Add(Team_Name1.Text)
            To_File_History_Team.Items.Add(Team_Name2.Text)
            To_File_History_Team.Items.Add(Team_Name3.Text)
            To_File_History_Team.Items.Add(Team_Name4.Text)

        End If

        If CheckBox_To_File_Color.Checked Then
            ' Each call appends three values, so four colours give 12, in R, G, B order for each
            ' team.
            History_Hozon_Area_Update_Get_Color(PictureBox1.BackColor)
            History_Hozon_Area_Update_Get_Color(PictureBox2.BackColor)
            History_Hozon_Area_Update_Get_Color(PictureBox3.BackColor)
            History_Hozon_Area_Update_Get_Color(PictureBox4.BackColor)
        End If

        ' Headers are written even for empty sections, so the buffer always holds all three.
        To_File_History_Tmp.Items.Add("[MEMBER]")

        i = 0

        While i <> To_File_History_Member.Items.Count

            To_File_History_Member.SelectedIndex = i
            To_File_History_Tmp.Items.Add(To_File_History_Member.SelectedItem)

            i = i + 1

        End While


        To_File_History_Tmp.Items.Add("[TEAM]")

        i = 0

        While i <> To_File_History_Team.Items.Count

            To_File_History_Team.SelectedIndex = i
            To_File_History_Tmp.Items.Add(To_File_History_Team.SelectedItem)

            i = i + 1

        End While

        To_File_History_Tmp.Items.Add("[COLOR]")

        i = 0

        While i <> To_File_History_Color.Items.Count

            To_File_History_Color.SelectedIndex = i
            To_File_History_Tmp.Items.Add(To_File_History_Color.SelectedItem)

            i = i + 1

        End While

        Form1.NameBox.Text = ""

    End Sub

    ''' <summary>
    ''' Appends the red, green and blue of a colour to To_File_History_Color as decimal strings,
    ''' using Label8 to Label11 to hold the steps. ToHtml gives "#RRGGBB" for most colours but a
    ''' name for known colours such as "Red". FromName turns that name back into components to build
    ''' the same hex form.
    ''' </summary>
    Private Sub History_Hozon_Area_Update_Get_Color(ByVal Team_Color As System.Drawing.Color)

        Label8.Text = System.Drawing.ColorTranslator.ToHtml(Team_Color)

        If Microsoft.VisualBasic.Left(Label8.Text, 1) = "#" Then
        Else     '英語 

            Dim c As Color = System.Drawing.Color.FromName(Label8.Text)
            Label8.Text = String.Format("#{0:X2}{1:X2}{2:X2}", c.R, c.G, c.B)

        End If

        ' With v as the six hex digits read as a number, red is v divided by 65536, green is v
        ' divided by 256 less red times 256, and blue is v mod 256. For "#1E90FF", v is 2003199,
        ' which gives red 30, green 7824 - 7680 = 144, and blue 255.
        Label9.Text = Fix(Convert.ToInt32(Microsoft.VisualBasic.Right(Label8.Text, 6), 16) / 16 / 16 / 16 / 16)
        Label10.Text = Fix(Convert.ToInt32(Microsoft.VisualBasic.Right(Label8.Text, 6), 16) / 16 / 16) - Label9.Text * 16 * 16
        Label11.Text = (Convert.ToInt32(Microsoft.VisualBasic.Right(Label8.Text, 6), 16) Mod 256)

        To_File_History_Color.Items.Add(Label9.Text)
        To_File_History_Color.Items.Add(Label10.Text)
        To_File_History_Color.Items.Add(Label11.Text)

    End Sub

    ''' <summary>
    ''' Writes the save buffer, as built at load, to ./History/History_ followed by the day as
    ''' yyyyMMdd and .txt, so a second save on the same day replaces the first. Lines are written in
    ''' Shift-JIS, the encoding the loaders read.
    ''' </summary>
    Private Sub Button_SAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_SAVE.Click

        Dim aDate As Date = DateTime.Now
        Dim sYear As String = aDate.ToString("yyyyMMdd")

        ' In the code here, the buffer is cleared only by History_Hozon_Area_Update, which then
        ' adds the three headers.
        If To_File_History_Tmp.Items.Count = 0 Then

            Exit Sub

        End If

        System.IO.File.Delete("./History/History_" & sYear & ".txt")
        ' Declared as Object, so WriteLine and Close are bound at run time.
        Dim sw As Object = New System.IO.StreamWriter("./History/History_" & sYear & ".txt", False, System.Text.Encoding.GetEncoding("shift_jis"))

        For i_ = 0 To To_File_History_Tmp.Items.Count - 1 Step 1

            To_File_History_Tmp.SelectedIndex = i_
            ' Each item is written on its own line, in buffer order.
            sw.WriteLine(To_File_History_Tmp.SelectedItem)

        Next

        MessageBox.Show("History_" & sYear & ".txt" & " に保存しました", "保存完了")
        sw.Close()

    End Sub

    ''' <summary>
    ''' Shows the loaded member list while members will be applied, and the save-buffer member list
    ''' otherwise.
    ''' </summary>
    Private Sub CheckBox_Tekiyou_Member_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_Tekiyou_Member.CheckedChanged

        If CheckBox_Tekiyou_Member.Checked Then

            To_File_History_Member.Visible = False
            From_File_History_Member.Visible = True

        Else

            To_File_History_Member.Visible = True
            From_File_History_Member.Visible = False

        End If


    End Sub

    ''' <summary>
    ''' Empties the loaded lists on every close so the next opening starts with none staged;
    ''' From_File_History_Tmp is instead cleared before each read.
    ''' </summary>
    Private Sub Form2_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosed
        From_File_History_Member.Items.Clear()
        From_File_History_Team.Items.Clear()
        From_File_History_Color.Items.Clear()

    End Sub

    Private Sub CheckBox_Tekiyou_Team_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_Tekiyou_Team.CheckedChanged
        ' Name boxes are shown only while names will be applied.
        If CheckBox_Tekiyou_Team.Checked Then

            Team_Name1.Visible = True
            Team_Name2.Visible = True
            Team_Name3.Visible = True
            Team_Name4.Visible = True

        Else

            Team_Name1.Visible = False
            Team_Name2.Visible = False
            Team_Name3.Visible = False
            Team_Name4.Visible = False

        End If

    End Sub

    Private Sub CheckBox_Tekiyou_Color_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_Tekiyou_Color.CheckedChanged

        ' Colour boxes are shown only while colours will be applied.
        If CheckBox_Tekiyou_Color.Checked Then

            PictureBox1.Visible = True
            PictureBox2.Visible = True
            PictureBox3.Visible = True
            PictureBox4.Visible = True

        Else

            PictureBox1.Visible = False
            PictureBox2.Visible = False
            PictureBox3.Visible = False
            PictureBox4.Visible = False

        End If


    End Sub

    Private Sub Button_File_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_File_Delete.Click

        ' The path uses the same relative name History_List holds, and the list is refreshed
        ' afterwards.
        System.IO.File.Delete("./History/" & History_List.SelectedItem)

        History_List_Update()

    End Sub

    ''' <summary>
    ''' Lists every file under ./History, subfolders included, and cuts the first Len("./History\")
    ''' = 10 characters from each path. GetFiles returns paths that start with the folder as passed
    ''' plus a separator, so "./History\History_A.txt" shows as "History_A.txt", and a file in a
    ''' subfolder keeps its subfolder prefix. GetFiles throws if the folder is missing.
    ''' </summary>
    Private Sub History_List_Update()

        Dim filelist() As String = System.IO.Directory.GetFiles("./History", "*", System.IO.SearchOption.AllDirectories)

        History_List_Tmp.Items.Clear()
        History_List.Items.Clear()

        History_List_Tmp.Items.AddRange(filelist)

        For i = 0 To (History_List_Tmp.Items.Count - 1) Step 1

            History_List_Tmp.SelectedIndex = i

            History_List.Items.Add(Microsoft.VisualBasic.Right(History_List_Tmp.SelectedItem, Len(History_List_Tmp.SelectedItem) - Len("./History\")))

        Next i


    End Sub

    ''' <summary>
    ''' Refreshes on every tab change so saves, renames and deletions show.
    ''' </summary>
    Private Sub tab_control1_change() Handles TabControl1.SelectedIndexChanged

        History_List_Update()

    End Sub

    Private Sub Button_File_Rename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_File_Rename.Click

        ' Hands the current name to the ファイル名変更 dialog and waits for it; the flag tells the
        ' activation handler to do the move once the dialog returns.
        file_rename_flg = True

        ファイル名変更.TextBox1.Text = History_List.SelectedItem

        ファイル名変更.ShowDialog()
        ' Where the platform does not reactivate this form when the dialog closes (Mono), the
        ' rename runs here; elsewhere Form2_Actived has already run it and cleared the flag.
        Form2_Actived(Me, EventArgs.Empty)

    End Sub

    ''' <summary>
    ''' Saves the settings to Form1 and to Settings.txt, applies the selected history parts, then
    ''' closes. Because Button_TEKIYOU_And_CLOSE_Click_Sub clears From_File_Clear_Flg, the close
    ''' keeps the changes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Settings go to Form1 here, while the rebuild and the file below read this form's own
        ' controls.
        Form1.MEMBER_MAX_TMP.Text = NumericUpDown_Member_Max.Text
        Form1.ToolTip_Team_Manual.Active = CheckBox_Tooltip.Checked

        form2_member_max_update()

        Button_Settings_Click()

        Button_TEKIYOU_And_CLOSE_Click_Sub()

        Close()

    End Sub

    ''' <summary>
    ''' Rebuilds Form1.Team with member max + 2 entries, since i runs from 0 to max + 1 inclusive: a
    ''' max of 10 gives 12. Entry i is the first character of MemberList_m line i, which is the
    ''' emblem before the colon, or "○" where that line does not exist.
    ''' </summary>
    Private Sub form2_member_max_update()

        Dim File_tmp As Integer = 0

        Form1.Team.Items.Clear()

        ' The box's text is a string; adding 1 converts it to a number, so "10" gives 11.
        For i As Long = 0 To NumericUpDown_Member_Max.Text + 1

            If Form1.MemberList_m.Items.Count > i Then
                Form1.MemberList_m.SelectedIndex = i
                Form1.Team.Items.Add(Microsoft.VisualBasic.Left(Form1.MemberList_m.SelectedItem, 1))
            Else
                Form1.Team.Items.Add("○")
            End If

        Next

        '// 選択解除処理
        File_tmp = Form1.MemberList_m.SelectedIndex

        ' Reading the lines moved MemberList_m's selection; any item left selected is deselected
        ' here.
        If File_tmp <> -1 Then

            Form1.MemberList_m.SetSelected(File_tmp, False)

        End If

    End Sub

    ''' <summary>
    ''' Rewrites Settings.txt as four lines: [TOOL_TIP], the tooltip checkbox as True or False,
    ''' [MEMBER_MAX], and the member max. The lines are staged in ListBox_From_Settings and written
    ''' in order, in Shift-JIS.
    ''' </summary>
    Private Sub Button_Settings_Click()

        System.IO.File.Delete("./Settings.txt")
        Dim sw As Object = New System.IO.StreamWriter("./Settings.txt", False, System.Text.Encoding.GetEncoding("shift_jis"))

        ListBox_From_Settings.Items.Clear()

        ListBox_From_Settings.Items.Add("[TOOL_TIP]")
        ListBox_From_Settings.Items.Add(CheckBox_Tooltip.Checked)
        ListBox_From_Settings.Items.Add("[MEMBER_MAX]")
        ListBox_From_Settings.Items.Add(NumericUpDown_Member_Max.Text)

        For i_ = 0 To ListBox_From_Settings.Items.Count - 1 Step 1

            ListBox_From_Settings.SelectedIndex = i_
            sw.WriteLine(ListBox_From_Settings.SelectedItem)

        Next

        sw.Close()

    End Sub

    ''' <summary>
    ''' Restores the names and colours captured in the save buffer at load. The buffer holds four
    ''' names and 12 colour values, or none where their セーブ box was unchecked at load.
    ''' </summary>
    Private Sub Button_Reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Reset.Click


        If To_File_History_Team.Items.Count <> 0 Then
            Team_Name1.Text = To_File_History_Team.Items(0)
            Team_Name2.Text = To_File_History_Team.Items(1)
            Team_Name3.Text = To_File_History_Team.Items(2)
            Team_Name4.Text = To_File_History_Team.Items(3)
        End If

        If To_File_History_Color.Items.Count <> 0 Then
            PictureBox1.BackColor = System.Drawing.Color.FromArgb(To_File_History_Color.Items(0), To_File_History_Color.Items(1), To_File_History_Color.Items(2))
            PictureBox2.BackColor = System.Drawing.Color.FromArgb(To_File_History_Color.Items(3), To_File_History_Color.Items(4), To_File_History_Color.Items(5))
            PictureBox3.BackColor = System.Drawing.Color.FromArgb(To_File_History_Color.Items(6), To_File_History_Color.Items(7), To_File_History_Color.Items(8))
            PictureBox4.BackColor = System.Drawing.Color.FromArgb(To_File_History_Color.Items(9), To_File_History_Color.Items(10), To_File_History_Color.Items(11))
        End If

        ' Unchecking member apply shows the save-buffer member list again and hides the loaded
        ' one.
        CheckBox_Tekiyou_Member.Checked = False

    End Sub
End Class
End Namespace
