Imports System.IO

Namespace WindowsApplication1
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Computes the team sizes for the automatic split, and handles the form's menus, moves between
    ''' the main member list and the bench, history and settings files, and a name search over the
    ''' four team lists. team_num_select first notes which of the four teams any member is marked
    ''' for in Team. It then rejects mark combinations the chosen mode cannot hold, and writes the
    ''' four sizes into ComboBox1 to ComboBox4, where Button4_Click reads them. Moves and deletions
    ''' edit MemberList_s and Team at the same index, pad Team with "○" to keep its length, and then
    ''' call memberlist_m_update to rebuild MemberList_m. History lines come from the sections
    ''' collected in To_File_History_Tmp, and settings come from ./Settings.txt, read line by line.
    ''' </summary>
    Private Function team_num_select(ByVal result As Integer) As Integer

        Dim datos(3) As Integer
        datos(0) = 99 '変数に初期値を与える
        datos(1) = 99
        datos(2) = 99
        datos(3) = 99

        Dim a(3) As Int16
        a(0) = 0 '変数に初期値を与える
        a(1) = 0
        a(2) = 0
        a(3) = 0

        Dim tmp As Integer
        Dim rdm As New Random

        Dim j As Int16 = 0
        Dim n As Integer
        Dim count As Int16 = 0
        Dim chk As Int16 = 0
        Dim MEMBER_TEAM_Dbl(3) As Integer
        MEMBER_TEAM_Dbl(0) = 0 '変数に初期値を与える
        MEMBER_TEAM_Dbl(1) = 0
        MEMBER_TEAM_Dbl(2) = 0
        MEMBER_TEAM_Dbl(3) = 0

        result = APL_NG
        ' Only indices below the member count are read, so the "○" padding past the last member
        ' never marks a team. MEMBER_TEAM_Dbl(k) ends as 1 if at least one member carries the
        ' emblem of team k+1, however many do.
        For count = 0 To Me.MemberList_m.Items.Count - 1
            Team.SelectedIndex = count
            Select Case Team.SelectedItem
                Case Button5.Text
                    MEMBER_TEAM_Dbl(0) = 1

                Case Button6.Text
                    MEMBER_TEAM_Dbl(1) = 1

                Case Button7.Text
                    MEMBER_TEAM_Dbl(2) = 1

                Case Button8.Text
                    MEMBER_TEAM_Dbl(3) = 1

            End Select
        Next


        '人数指定
        If RadioButton1.Checked Then
            ' The sum is the number of distinct marked teams, and the radio button's text is
            ' converted to a number for the test. With three teams marked and RadioButton1 reading
            ' "2", this returns APL_NG before any sizes are drawn.
            If MEMBER_TEAM_Dbl(0) + MEMBER_TEAM_Dbl(1) + MEMBER_TEAM_Dbl(2) + MEMBER_TEAM_Dbl(3) > Me.RadioButton1.Text Then
                Return APL_NG
            End If
        ElseIf RadioButton2.Checked Then
            If MEMBER_TEAM_Dbl(0) + MEMBER_TEAM_Dbl(1) + MEMBER_TEAM_Dbl(2) + MEMBER_TEAM_Dbl(3) > Me.RadioButton2.Text Then
                Return APL_NG
            End If
        End If




        ' In manual mode the sizes come from the user, so a marked team with size 0 fails here at
        ' once. After these checks pass, the retry loop below succeeds on its first run.
        If RadioButton5.Checked Then

            '充填されてなかったらアウト
            If MEMBER_TEAM_Dbl(0) = 1 Then
                If Me.ComboBox1.Text = 0 Then
                    Return APL_NG
                End If
            End If

            If MEMBER_TEAM_Dbl(1) = 1 Then
                If Me.ComboBox2.Text = 0 Then
                    Return APL_NG
                End If
            End If

            If MEMBER_TEAM_Dbl(2) = 1 Then
                If Me.ComboBox3.Text = 0 Then
                    Return APL_NG
                End If
            End If

            If MEMBER_TEAM_Dbl(3) = 1 Then
                If Me.ComboBox4.Text = 0 Then
                    Return APL_NG
                End If
            End If
        End If

        ' Each pass draws a fresh team order and fresh sizes, and passes repeat until every marked
        ' team has a nonzero size.
        Do

            j = 0
            datos(0) = 99 '変数に初期値を与える
            datos(1) = 99
            datos(2) = 99
            datos(3) = 99
            ' A draw already present in datos is discarded, so datos ends as an ordering of 0 to
            ' 3, with 99 marking an empty slot. Draws 2,2,0,3,1 give 2,0,3,1.
            Do While j <> 4

                tmp = rdm.Next(4)

                For count = 0 To 3
                    If datos(count) = 99 Then

                        datos(count) = tmp
                        j += 1
                        Exit For

                    ElseIf datos(count) = tmp Then

                        Exit For

                    End If
                Next

            Loop

            ' n is 2, 3 or 4, and it is read only in the Else branch below, where it picks which
            ' of the three split formulas applies.
            n = rdm.Next(3)
            n += 2

            If Not RadioButton5.Checked Then '1種類分け指定でなければ

                If RadioButton1.Checked Then
                    ' The first team in the drawn order gets the rounded-up share and the second
                    ' team gets the rest. With 7 members and "2", the sizes are 4 and 3, and the
                    ' other two teams get 0.
                    a(datos(0)) = Math.Ceiling(MemberList_m.Items.Count / CShort(RadioButton1.Text))
                    a(datos(1)) = MemberList_m.Items.Count - a(datos(0))
                    a(datos(2)) = 0
                    a(datos(3)) = 0
                ElseIf RadioButton2.Checked Then
                    a(datos(0)) = Math.Ceiling(MemberList_m.Items.Count / CShort(RadioButton2.Text))
                    ' Each team takes the rounded-up share of what is left among the teams still
                    ' to fill. With 7 members and "3", the sizes are ceil(7/3)=3, then
                    ' ceil(4/2)=2, then the remaining 2.
                    a(datos(1)) = Math.Ceiling((MemberList_m.Items.Count - a(datos(0))) / (CShort(RadioButton2.Text) - 1))
                    a(datos(2)) = MemberList_m.Items.Count - (a(datos(0)) + a(datos(1)))
                    a(datos(3)) = 0
                ElseIf RadioButton3.Checked Then
                    a(datos(0)) = Math.Ceiling(MemberList_m.Items.Count / CShort(RadioButton3.Text))
                    a(datos(1)) = Math.Ceiling((MemberList_m.Items.Count - a(datos(0))) / (CShort(RadioButton3.Text) - 1))
                    ' With 7 members and "4", the sizes are ceil(7/4)=2, ceil(5/3)=2, ceil(3/2)=2,
                    ' and the last team gets the remaining 1.
                    a(datos(2)) = Math.Ceiling((MemberList_m.Items.Count - a(datos(0)) - a(datos(1))) / (CShort(RadioButton3.Text) - 2))
                    a(datos(3)) = MemberList_m.Items.Count - (a(datos(0)) + a(datos(1)) + a(datos(2)))
                Else
                    Select Case n

                        Case 2
                            a(datos(0)) = Math.Ceiling(MemberList_m.Items.Count / CShort(RadioButton1.Text))
                            a(datos(1)) = MemberList_m.Items.Count - a(datos(0))
                            a(datos(2)) = 0
                            a(datos(3)) = 0

                        Case 3
                            a(datos(0)) = Math.Ceiling(MemberList_m.Items.Count / CShort(RadioButton2.Text))
                            a(datos(1)) = Math.Ceiling((MemberList_m.Items.Count - a(datos(0))) / (CShort(RadioButton2.Text) - 1))
                            a(datos(2)) = MemberList_m.Items.Count - (a(datos(0)) + a(datos(1)))
                            a(datos(3)) = 0

                        Case 4
                            a(datos(0)) = Math.Ceiling(MemberList_m.Items.Count / CShort(RadioButton3.Text))
                            a(datos(1)) = Math.Ceiling((MemberList_m.Items.Count - a(datos(0))) / (CShort(RadioButton3.Text) - 1))
                            a(datos(2)) = Math.Ceiling((MemberList_m.Items.Count - a(datos(0)) - a(datos(1))) / (CShort(RadioButton3.Text) - 2))
                            a(datos(3)) = MemberList_m.Items.Count - (a(datos(0)) + a(datos(1)) + a(datos(2)))

                    End Select

                End If

                ' a is indexed by team, not by draw order, so team datos(0) holds the first,
                ' rounded-up share. The combo texts carry these sizes to Button4_Click.
                Me.ComboBox1.Text = a(0)
                Me.ComboBox2.Text = a(1)
                Me.ComboBox3.Text = a(2)
                Me.ComboBox4.Text = a(3)
            End If

            ' chk reaches 4 only when the loop runs to the end without Exit For, meaning no marked
            ' team has size 0. An Exit For leaves chk at 3 or less, and the Do draws again.
            For chk = 0 To 3
                If MEMBER_TEAM_Dbl(chk) = 1 Then
                    Select Case chk

                        Case 0

                            If Me.ComboBox1.Text = 0 Then
                                Exit For
                            End If

                        Case 1

                            If Me.ComboBox2.Text = 0 Then
                                Exit For
                            End If

                        Case 2

                            If Me.ComboBox3.Text = 0 Then
                                Exit For
                            End If

                        Case 3

                            If Me.ComboBox4.Text = 0 Then
                                Exit For
                            End If

                    End Select
                End If

            Next

            If chk > 3 Then
                Exit Do
            End If

        Loop


        ' This line is reached only through the Exit Do, because every failing check returns
        ' APL_NG earlier.
        Return APL_OK

    End Function





    Private Sub バージョン情報ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles バージョン情報ToolStripMenuItem1.Click
        MsgBox("Version " & VERSION, , "バージョン情報")
    End Sub

    ''' <summary>
    ''' Clearing the bench selection leaves at most one of the two lists selected after a click,
    ''' which matters because Delete_Click removes whatever is selected in both lists.
    ''' </summary>
    Private Sub MemberList_m_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MemberList_m.Click
        '一覧の選択状態を解除
        'エラー回避
        Dim idx As Integer

        idx = Me.MemberList_bench.SelectedIndex

        If idx <> System.Windows.Forms.ListBox.NoMatches Then
            Me.MemberList_bench.SetSelected(idx, False)
        End If

    End Sub

    ''' <summary>
    ''' This mirrors MemberList_m_Click: a click on the bench drops the main list's selection.
    ''' </summary>
    Private Sub MemberList_bench_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MemberList_bench.Click
        '一覧の選択状態を解除
        'エラー回避
        Dim idx As Integer

        idx = Me.MemberList_m.SelectedIndex

        If idx <> System.Windows.Forms.ListBox.NoMatches Then
            Me.MemberList_m.SetSelected(idx, False)
        End If

    End Sub

    ''' <summary>
    ''' MemberList_m shares indices with MemberList_s and Team, so idx removes both the member's
    ''' name and mark. Appending "○" keeps Team at its fixed length, so later indices stay in range.
    ''' </summary>
    Private Sub Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Delete.Click
        Dim idx As Integer
        idx = Me.MemberList_m.SelectedIndex
        If idx <> System.Windows.Forms.ListBox.NoMatches Then
            Me.MemberList_s.Items.RemoveAt(idx)
            Me.Team.Items.RemoveAt(idx)
            Me.Team.Items.Add("○")
        End If
        ' This runs independently of the step above, so if both lists still had a selection, one
        ' entry goes from each.
        idx = Me.MemberList_bench.SelectedIndex
        If idx <> System.Windows.Forms.ListBox.NoMatches Then
            Me.MemberList_bench.Items.RemoveAt(idx)
        End If

        Call memberlist_m_update()

        オプション.NumericUpDown_Member_Max.Minimum = MemberList_m.Items.Count
    End Sub

    Private Sub Form1_FormClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.FormClosed


    End Sub

    Private Sub 最新版にアップデートToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 最新版にアップデートToolStripMenuItem.Click
        'ファイルダウンロード
        Const url As String = "http://updates.example/app/team/version.txt"
        Const fileName As String = "./version.txt"
        Dim wc As New System.Net.WebClient()
        Try
            ' Only a WebException is caught and reported. Finally disposes the client on both
            ' paths, including the Exit Sub.
            wc.DownloadFile(url, fileName)
        Catch ex As System.Net.WebException
            MsgBox("バージョン情報を取得できませんでした。", MsgBoxStyle.OkOnly, "通信エラー")
            Exit Sub
        Finally
            wc.Dispose()
        End Try

        ' The file is read with the system default encoding, and only its first line is used.
        Dim objReader As Object = New System.IO.StreamReader("./version.txt", _
        System.Text.Encoding.Default)

        Dim Version_web As String
        Version_web = objReader.ReadLine
        objReader.Close()

        ' The downloaded copy is deleted once its line has been read.
        File.Delete("./version.txt")

        ' The check compares the line with VERSION as text, so any difference, newer or older,
        ' leads to the update prompt.
        If Version_web = VERSION Then
            MsgBox("アップデートは不要です。", MsgBoxStyle.OkOnly, "最新のバージョンです。")
        Else
            If MsgBox(VERSION & " → " & Version_web & vbLf & "アップデートしますか？", MsgBoxStyle.OkCancel, "新しいバージョンがあります。") = MsgBoxResult.Ok Then
                ' Mono's Shell finds the program only by its full path.
                Shell(Path.GetFullPath("./update.exe"), AppWinStyle.MinimizedFocus)
                ' The form closes right after starting the updater, without waiting for it to
                ' finish.
                Close()
            End If
        End If
    End Sub

    Private Sub MemberList_m_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MemberList_m.MouseDoubleClick
        Call Member_Top_To_Buttom()
    End Sub

    Private Sub MemberList_bench_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MemberList_bench.MouseDoubleClick
        Call Member_Buttom_To_Top()
    End Sub

    ''' <summary>
    ''' Moves the selected member to the bench. MemberList_s and Team are pointed at the same index
    ''' first, so both removals hit that member. Only the name goes to the bench: the team mark is
    ''' dropped, and a "○" entry at the end of Team takes its place. Returns APL_NG when nothing is
    ''' selected.
    ''' </summary>
    Private Function Member_Top_To_Buttom() As Integer
        If Me.MemberList_m.SelectedIndex < 0 Then
            Return APL_NG
        Else
            MemberList_s.SelectedIndex = MemberList_m.SelectedIndex
            Team.SelectedIndex = MemberList_m.SelectedIndex
            Me.MemberList_bench.Items.Add(MemberList_s.SelectedItem)
            Me.MemberList_s.Items.RemoveAt(Me.MemberList_s.SelectedIndex)
            Me.Team.Items.RemoveAt(Me.Team.SelectedIndex)
            Me.Team.Items.Add("○")

            Call memberlist_m_update()
            Return APL_OK
        End If

    End Function

    ''' <summary>
    ''' Returns APL_NG when no bench entry is selected, or when MemberList_s already holds the
    ''' limit, with the count compared to the label as a number. The name is appended, so the member
    ''' takes whatever mark Team holds at that new last index.
    ''' </summary>
    Private Function Member_Buttom_To_Top() As Integer
        If Me.MemberList_bench.SelectedIndex < 0 Then
            Return APL_NG
        ElseIf Me.MemberList_s.Items.Count = Me.MEMBER_MAX_TMP.Text Then
            Return APL_NG
        Else
            Me.MemberList_s.Items.Add(Me.MemberList_bench.SelectedItem)
            ' Remove drops the first bench entry equal to the selected one, which is a different
            ' entry when the same name appears earlier in the list.
            Me.MemberList_bench.Items.Remove(Me.MemberList_bench.SelectedItem)
            '●追加 (9/30)
            Call memberlist_m_update()

            Return APL_OK
        End If

    End Function

    ''' <summary>
    ''' Gives the list the input focus as soon as the pointer rests on it.
    ''' </summary>
    Private Sub MemberList_m_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MemberList_m.MouseHover
        Me.MemberList_m.Select()
    End Sub

    Private Sub MemberList_bench_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MemberList_bench.MouseHover
        Me.MemberList_bench.Select()
    End Sub


    Private Sub ListBox1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick

    End Sub

    Private Sub ListBox2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.DoubleClick

    End Sub

    Private Sub ListBox3_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox3.DoubleClick

    End Sub

    Private Sub ListBox4_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox4.DoubleClick

    End Sub

    ''' <summary>
    ''' Writes To_File_History_Tmp to ./History/History_ followed by the yyyyMMdd date and .txt, in
    ''' Shift_JIS, one entry at a time in list order. An empty list writes nothing.
    ''' </summary>
    Private Sub Save_History()
        Dim dateString As String
        Dim dateNow = DateTime.Now
        dateString = dateNow.ToString("yyyyMMdd")

        If オプション.To_File_History_Tmp.Items.Count = 0 Then '最初は""で一行を作らないとダメだった。だから0でいい

        Else
            Dim i As Integer
            ' File.Delete does nothing when the file is absent, and the writer below opens with
            ' append set to False, so the day's file is rebuilt from the start.
            File.Delete("./History/History_" & dateString & ".txt")

            '書込
            Dim objWriter As Object = New System.IO.StreamWriter("./History/History_" & dateString & ".txt", _
               False, System.Text.Encoding.GetEncoding("shift_jis"))
            For i = 0 To オプション.To_File_History_Tmp.Items.Count - 1
                オプション.To_File_History_Tmp.SelectedIndex = i
                objWriter.WriteLine(オプション.To_File_History_Tmp.SelectedItem, True)
            Next

            ' The date message appears before Close, so the file stays open until the message is
            ' dismissed.
            MessageBox.Show(dateString)
            objWriter.Close()


        End If
    End Sub


    ''' <summary>
    ''' Removes the typed name from NameBox when it has an exact match, then rebuilds the history
    ''' sections the same way Member_Add_Click does, so the saved [MEMBER] list no longer has the
    ''' name. Registered members are left untouched.
    ''' </summary>
    Private Sub Button_NameBox_Item_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_NameBox_Item_Delete.Click
        Dim ii As Integer = 0
        Dim i As Integer = 0
        NameBox.BeginUpdate()
        If NameBox.FindStringExact(NameBox.Text) <> ListBox.NoMatches Then
            NameBox.Items.RemoveAt(NameBox.FindStringExact(NameBox.Text))  '入力があればそのアイテムを削除する
        End If

        オプション.To_File_History_Member.Items.Clear()
        For ii = 0 To NameBox.Items.Count - 1 '名前を 抜き 履歴保存
            ' Reading each item through SelectedIndex overwrites NameBox.Text, which is why the
            ' text is cleared at the end.
            NameBox.SelectedIndex = ii
            オプション.To_File_History_Member.Items.Add(NameBox.SelectedItem)
        Next

        オプション.To_File_History_Tmp.Items.Clear()
        オプション.To_File_History_Tmp.Items.Add("[MEMBER]") '名前 最初 付与
        For i = 0 To オプション.To_File_History_Member.Items.Count - 1
            オプション.To_File_History_Member.SelectedIndex = i
            オプション.To_File_History_Tmp.Items.Add(オプション.To_File_History_Member.SelectedItem)
        Next
        オプション.To_File_History_Tmp.Items.Add("[TEAM]") 'チーム名
        For i = 0 To オプション.To_File_History_Team.Items.Count - 1
            オプション.To_File_History_Team.SelectedIndex = i
            オプション.To_File_History_Tmp.Items.Add(オプション.To_File_History_Team.SelectedItem)
        Next

        オプション.To_File_History_Tmp.Items.Add("[COLOR]") '色名
        For i = 0 To オプション.To_File_History_Color.Items.Count - 1
            オプション.To_File_History_Color.SelectedIndex = i
            オプション.To_File_History_Tmp.Items.Add(オプション.To_File_History_Color.SelectedItem)
        Next
        '名前も色も 保存完了
        i = Me.MemberList_bench.SelectedIndex
        ' With both selections cleared, a Delete click right after this removes nothing until a
        ' member is selected again.
        If i <> System.Windows.Forms.ListBox.NoMatches Then
            Me.MemberList_bench.SetSelected(i, False)

        End If
        i = Me.MemberList_m.SelectedIndex
        If i <> System.Windows.Forms.ListBox.NoMatches Then
            Me.MemberList_m.SetSelected(i, False)

        End If

        NameBox.Text = ""
        NameBox.EndUpdate()
    End Sub

    Private Sub NameBox_MouseHover_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameBox.MouseHover, NameBox.MouseLeave

    End Sub

    ''' <summary>
    ''' Pushes the current limit and tooltip state into the options form. If ./Settings.txt exists,
    ''' the file then overrides those values, and the results are copied back to MEMBER_MAX_TMP and
    ''' the tooltip.
    ''' </summary>
    Private Sub Settings_Update()
        Dim KEY As Integer = 0
        Dim i As Integer = 0

        オプション.NumericUpDown_Member_Max.Text = MEMBER_MAX_TMP.Text
        オプション.CheckBox_Tooltip.Checked = ToolTip_Team_Manual.Active


        Dim tmp As String
        tmp = "./Settings.txt"

        If File.Exists(tmp) Then
            '< テキストファイルの読込 >
            Dim objReader As Object
            Dim myValue As Object
            オプション.ListBox_From_Settings.Items.Clear()
            ' Every line is stored in ListBox_From_Settings first, and then walked by index using
            ' KEY.
            objReader = New System.IO.StreamReader(tmp, System.Text.Encoding.GetEncoding("Shift-JIS"))
            While objReader.EndOfStream = False
                オプション.ListBox_From_Settings.Items.Add(objReader.ReadLine())
            End While

            '< クローズ >
            objReader.Close()

            If オプション.ListBox_From_Settings.Items.Count <> 0 Then オプション.ListBox_From_Settings.SelectedIndex = 0 '初期化
            ' The walk ends at the first empty line or past the last line. With an empty file no
            ' index is selected, and the Nothing item compares equal to "", so the loop does not
            ' run.
            While オプション.ListBox_From_Settings.SelectedItem <> ""

                myValue = オプション.ListBox_From_Settings.SelectedItem
                ' A header line sets i to pick the section, and the lines after it are that
                ' section's values. "[MEMBER_MAX]" followed by "12" sets i to 1 and the limit text
                ' to "12". Values before any header count as tooltip values, because i starts at
                ' 0.
                Select Case myValue
                    Case "[TOOL_TIP]"
                        i = 0
                        KEY += 1

                        If オプション.ListBox_From_Settings.Items.Count <= KEY Then
                            Exit While
                        End If
                        オプション.ListBox_From_Settings.SelectedIndex = KEY
                    Case "[MEMBER_MAX]"
                        i = 1
                        KEY += 1
                        If オプション.ListBox_From_Settings.Items.Count <= KEY Then
                            Exit While
                        End If
                        オプション.ListBox_From_Settings.SelectedIndex = KEY
                    Case "[COLOR]"
                        i = 2
                        KEY += 1
                        If オプション.ListBox_From_Settings.Items.Count <= KEY Then
                            Exit While
                        End If
                        オプション.ListBox_From_Settings.SelectedIndex = KEY
                    Case Else
                        ' Values under [COLOR] (i = 2) are stepped over without being applied
                        ' here.
                        Select Case i
                            ' The tooltip value is converted from text to Boolean, so it must be
                            ' text that converts, such as True or False.
                            Case 0
                                オプション.CheckBox_Tooltip.Checked = オプション.ListBox_From_Settings.SelectedItem
                            Case 1
                                オプション.NumericUpDown_Member_Max.Text = オプション.ListBox_From_Settings.SelectedItem

                        End Select
                        KEY += 1
                        If オプション.ListBox_From_Settings.Items.Count <= KEY Then
                            Exit While
                        End If
                        オプション.ListBox_From_Settings.SelectedIndex = KEY
                End Select

            End While

            ' These values are copied back only when the file exists; otherwise the values pushed
            ' at the top stay as they were.
            MEMBER_MAX_TMP.Text = オプション.NumericUpDown_Member_Max.Text
            ToolTip_Team_Manual.Active = オプション.CheckBox_Tooltip.Checked

        End If
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Private Sub Button_Name_Box_To_Find_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Name_Box_To_Find.Click

        Dim i As Integer = 0
        Dim max As Integer = 0

        ' An empty search text does nothing. The team lists hold "mark：name" entries copied from
        ' MemberList_m, the same strings Button4_Click loads into Name_Box_To_Find, so the match
        ' is on the whole entry.
        If Name_Box_To_Find.Text <> "" Then

            i = 0
            max = ListBox1.Items.Count
            ' Teams are searched from 1 to 4, and the first exact match reports that team's label
            ' and returns. Each list's selection is cleared whether or not it matched.
            Do While i <> max
                ListBox1.SelectedIndex = i
                If ListBox1.SelectedItem = Name_Box_To_Find.Text Then
                    '何かを見つけたとき
                    ListBox1.SelectedIndex = i
                    MsgBox(Team1.Text & "です", , "検索結果")
                    ListBox1.ClearSelected()
                    Exit Sub
                End If
                i += 1
            Loop

            ListBox1.ClearSelected()

            i = 0
            max = ListBox2.Items.Count
            Do While i <> max
                ListBox2.SelectedIndex = i
                If ListBox2.SelectedItem = Name_Box_To_Find.Text Then
                    '何かを見つけたとき
                    ListBox2.SelectedIndex = i
                    MsgBox(Team2.Text & "です", , "検索結果")
                    ListBox2.ClearSelected()
                    Exit Sub
                End If
                i += 1
            Loop
            ListBox2.ClearSelected()

            i = 0
            max = ListBox3.Items.Count
            Do While i <> max
                ListBox3.SelectedIndex = i
                If ListBox3.SelectedItem = Name_Box_To_Find.Text Then
                    '何かを見つけたとき
                    ListBox3.SelectedIndex = i
                    MsgBox(Team3.Text & "です", , "検索結果")
                    ListBox3.ClearSelected()
                    Exit Sub
                End If
                i += 1
            Loop
            ListBox3.ClearSelected()

            i = 0
            max = ListBox4.Items.Count
            Do While i <> max
                ListBox4.SelectedIndex = i
                If ListBox4.SelectedItem = Name_Box_To_Find.Text Then
                    '何かを見つけたとき
                    ListBox4.SelectedIndex = i
                    MsgBox(Team4.Text & "です", , "検索結果")
                    ListBox4.ClearSelected()
                    Exit Sub
                End If
                i += 1
            Loop
            ListBox4.ClearSelected()
        End If
    End Sub


End Class
End Namespace
