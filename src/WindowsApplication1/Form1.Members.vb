' Runs the main window of a team-splitting tool. Registered names live in MemberList_s, and each
' is paired by index with a mark held in the Team list. MemberList_m shows the paired "mark：name"
' lines. On load, emblems, team names and colours are copied from the オプション form, Team is filled
' with default ○ marks, and the display is built. Adding a member rebuilds the display and the
' section-tagged lines in To_File_History_Tmp. Button4 shuffles members into four list boxes,
' placing marked members first and then filling the per-team sizes set in ComboBox1–4.
Namespace WindowsApplication1
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "[Form1_読み込み] Form1_Load"
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Width = BASE_W
        Me.Height = BASE_H

        ToolTip_Team_Manual.Active = True

        ' The emblem texts become the button captions. Button4 later compares each member's first
        ' character with these same captions, so they decide which mark belongs to which team.
        Button5.Text = オプション.Team_Emblem1.Text
        Button6.Text = オプション.Team_Emblem2.Text
        Button7.Text = オプション.Team_Emblem3.Text
        Button8.Text = オプション.Team_Emblem4.Text

        オプション.PictureBox1.BackColor = オプション.ColorDialog1.Color
        オプション.PictureBox2.BackColor = オプション.ColorDialog2.Color
        オプション.PictureBox3.BackColor = オプション.ColorDialog3.Color
        オプション.PictureBox4.BackColor = オプション.ColorDialog4.Color

        ' Each team list box takes the same colour as its swatch on the オプション form.
        ListBox1.BackColor = オプション.ColorDialog1.Color
        ListBox2.BackColor = オプション.ColorDialog2.Color
        ListBox3.BackColor = オプション.ColorDialog3.Color
        ListBox4.BackColor = オプション.ColorDialog4.Color

        ' Team headings read "emblem：team name"; Button4 rewrites them the same way before every
        ' split.
        Team1.Text = Button5.Text + "：" + オプション.Team_Name1.Text
        Team2.Text = Button6.Text + "：" + オプション.Team_Name2.Text
        Team3.Text = Button7.Text + "：" + オプション.Team_Name3.Text
        Team4.Text = Button8.Text + "：" + オプション.Team_Name4.Text

        ' MEMBER_MAX_TMP holds the member cap as text. The add limit, the array sizes in Button4
        ' and the number of Team marks all read it.
        MEMBER_MAX_TMP.Text = オプション.NumericUpDown_Member_Max.Text
        オプション.Visible = False

        Member_Add.Select()

        Settings_Update()

        ' This must run before memberlist_m_update, which reads a Team mark at each member index.
        member_max_update()


        memberlist_m_update()
    End Sub
#End Region

#Region "[出力バックアップ] Member_Add_Click"
    Private Sub Member_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Member_Add.Click
        Dim t As Integer = 0
        Dim t_max As Integer = MemberList_s.Items.Count

        Dim find_member As Integer = 0

        ' Blank names are ignored without a message. The cap check converts the cap text to a
        ' number before comparing it with the item count.
        If NameBox.Text = "" Then Exit Sub
        If MemberList_s.Items.Count >= MEMBER_MAX_TMP.Text Then Exit Sub

        ' The duplicate check walks the registered names by moving the selection. On a match, the
        ' same row is highlighted in MemberList_m, which mirrors MemberList_s index for index.
        While t <> t_max
            MemberList_s.SelectedIndex = t

            If MemberList_s.SelectedItem = NameBox.Text Then
                MemberList_m.SelectedIndex = t
                MsgBox("登録済みだよ", 0, "メンバー登録エラー")
                Exit Sub
            End If
            t = t + 1
        End While

        t = 0
        ' Names on the bench count as registered too, so a name cannot be added while it sits
        ' there.
        t_max = MemberList_bench.Items.Count
        While t <> t_max

            If MemberList_bench.Items.Count = 0 Then Exit While
            MemberList_bench.SelectedIndex = t

            If MemberList_bench.SelectedItem = NameBox.Text Then
                MsgBox("登録済みだよ", 0, "メンバー登録エラー")
                Exit Sub
            End If
            t = t + 1
        End While

        Me.MemberList_m.BeginUpdate()
        Me.NameBox.BeginUpdate()

        ' Returns -1 when NameBox has no exact match: the new name then joins the NameBox list.
        find_member = NameBox.FindStringExact(NameBox.Text)

        ' The name is appended last, so its mark is whatever Team holds at that new index,
        ' normally the default ○.
        MemberList_s.Items.Add(NameBox.Text)
        If find_member = -1 Then
            NameBox.Items.Add(NameBox.Text)
        End If

        NameBox.Text = ""
        memberlist_m_update()

        オプション.To_File_History_Member.Items.Clear()

        ' Setting SelectedIndex on the NameBox combo also writes the chosen item into its Text,
        ' which is why Text is cleared again after these loops.
        For t = 0 To NameBox.Items.Count - 1
            NameBox.SelectedIndex = t
            オプション.To_File_History_Member.Items.Add(NameBox.SelectedItem)
        Next

        オプション.To_File_History_Tmp.Items.Clear()
        オプション.To_File_History_Tmp.Items.Add("[MEMBER]")
        ' To_File_History_Tmp is rebuilt as three sections in fixed order: [MEMBER] with every
        ' remembered name, then [TEAM] and [COLOR], each followed by the items of its matching
        ' history list.
        t = 0
        While t <> オプション.To_File_History_Member.Items.Count
            オプション.To_File_History_Member.SelectedIndex = t
            オプション.To_File_History_Tmp.Items.Add(オプション.To_File_History_Member.SelectedItem)
            t = t + 1
        End While

        オプション.To_File_History_Tmp.Items.Add("[TEAM]")
        t = 0
        While t <> オプション.To_File_History_Team.Items.Count
            オプション.To_File_History_Team.SelectedIndex = t
            オプション.To_File_History_Tmp.Items.Add(オプション.To_File_History_Team.SelectedItem)
            t = t + 1
        End While

        オプション.To_File_History_Tmp.Items.Add("[COLOR]")
        t = 0
        While t <> オプション.To_File_History_Color.Items.Count
            オプション.To_File_History_Color.SelectedIndex = t
            オプション.To_File_History_Tmp.Items.Add(オプション.To_File_History_Color.SelectedItem)
            t = t + 1
        End While

        NameBox.Text = ""

        MemberList_m.EndUpdate()
        NameBox.EndUpdate()

        オプション.NumericUpDown_Member_Max.Minimum = MemberList_m.Items.Count
    End Sub
#End Region

#Region "[〇をトップへ] Button2_Click"
    ''' <summary>
    ''' Both arrow buttons only delegate; Member_Top_To_Buttom and Member_Buttom_To_Top do the
    ''' moving.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Member_Top_To_Buttom()

    End Sub
#End Region

#Region "[〇をボトムへ] Button3_Click"
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Member_Buttom_To_Top()

    End Sub
#End Region

#Region "[メニューの終了] 終了ToolStripMenuItem_Click"
    Private Sub 終了ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了ToolStripMenuItem.Click
        Me.Close()
    End Sub
#End Region

#Region "[メニューのオプション] ToolStripMenuItem1_Click"
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        オプション.ShowDialog()
    End Sub
#End Region

#Region "[AUTO 時のチーム分け]Button4_Click"
    ''' <summary>
    ''' Builds a random order of member indexes, places marked members into their team first, then
    ''' fills each team's remaining places in that order.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim cnt As Long
        Dim i, i2 As Short

        Dim max_member As Short = MemberList_m.Items.Count

        Dim random_flug As Short


        ' VB array bounds are inclusive, so each array has MEMBER_MAX_TMP + 2 slots. A value of 99
        ' marks a slot that is not yet filled, and such slots are skipped later.
        Dim random_num(MEMBER_MAX_TMP.Text + 1) As Short
        Dim random_num_flug(MEMBER_MAX_TMP.Text + 1) As Boolean

        Dim r As New System.Random()

        Me.MemberList_m.BeginUpdate()

        For cnt = 0 To MEMBER_MAX_TMP.Text + 1

            random_num(cnt) = 99
            random_num_flug(cnt) = False

        Next

        Dim team_num As Integer
        ' team_num_select reports APL_NG when the team count is not acceptable. EndUpdate is
        ' called on every exit because BeginUpdate has already run.
        team_num = team_num_select(team_num)

        If (team_num = APL_NG) Then
            MsgBox("チーム数がおかしいよ", 0, "チーム数エラー")
            MemberList_m.EndUpdate()
            Exit Sub
        End If

        ' The four team sizes must add up to the member count, e.g. sizes 2,1,1,0 for four
        ' members. Otherwise the placement would leave members out or leave teams short.
        Dim pos_team_member As Short = CShort(ComboBox1.Text) + CShort(ComboBox2.Text) + CShort(ComboBox3.Text) + CShort(ComboBox4.Text)
        If (max_member <> pos_team_member) Then
            MsgBox("合計人数が変だよ", 0, "チーム人数エラー")
            MemberList_m.EndUpdate()
            Exit Sub
        End If


        ' Rejection sampling builds a permutation of 0..max_member-1. Each drawn index goes into
        ' the first empty slot unless an earlier slot already holds it, in which case the draw is
        ' discarded. E.g. with three members, draws 1,1,0,2 give slots 1,0,2.
        While random_flug <> max_member

            Dim num As Integer = r.Next(max_member)

            For i = 0 To max_member - 1
                If random_num(i) = 99 Then
                    random_num(i) = num
                    random_flug += 1
                    Exit For
                ElseIf random_num(i) = num Then
                    Exit For
                End If
            Next

        End While


        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        ListBox3.Items.Clear()
        ListBox4.Items.Clear()

        Team1.Text = Button5.Text + "：" + オプション.Team_Name1.Text
        Team2.Text = Button6.Text + "：" + オプション.Team_Name2.Text
        Team3.Text = Button7.Text + "：" + オプション.Team_Name3.Text
        Team4.Text = Button8.Text + "：" + オプション.Team_Name4.Text


        ' First pass: the first character of each "mark：name" line is compared with the emblem
        ' captions. A marked member joins that team unless the team is full; marks matching no
        ' caption stay unplaced for the second pass.
        For i = 0 To MEMBER_MAX_TMP.Text
            If random_num(i) = 99 Then Continue For


            MemberList_m.SelectedIndex = random_num(i)

            Dim team_num_tmp = Microsoft.VisualBasic.Left(MemberList_m.SelectedItem, 1)

            Select Case team_num_tmp
                Case Button5.Text
                    ' Continue For leaves this member unflagged, so a full team's surplus is
                    ' placed in the second pass.
                    If ListBox1.Items.Count = ComboBox1.Text Then Continue For
                    ListBox1.Items.Add(MemberList_m.SelectedItem)
                    random_num_flug(i) = True
                Case Button6.Text
                    If ListBox2.Items.Count = ComboBox2.Text Then Continue For
                    ListBox2.Items.Add(MemberList_m.SelectedItem)
                    random_num_flug(i) = True
                Case Button7.Text
                    If ListBox3.Items.Count = ComboBox3.Text Then Continue For
                    ListBox3.Items.Add(MemberList_m.SelectedItem)
                    random_num_flug(i) = True
                Case Button8.Text
                    If ListBox4.Items.Count = ComboBox4.Text Then Continue For
                    ListBox4.Items.Add(MemberList_m.SelectedItem)
                    random_num_flug(i) = True
                Case Else
            End Select
        Next

        ' Second pass: teams are filled in order 1 to 4 from unflagged members in shuffled order,
        ' each stopping at its ComboBox size. The outer loop repeats this max_member times.
        For i = 0 To max_member - 1
            For i2 = 0 To max_member - 1
                MemberList_m.SelectedIndex = random_num(i2)

                If ListBox1.Items.Count = ComboBox1.Text Then Exit For
                If random_num_flug(i2) = False Then
                    ListBox1.Items.Add(MemberList_m.SelectedItem)
                    random_num_flug(i2) = True
                End If
            Next

            For i2 = 0 To max_member - 1
                MemberList_m.SelectedIndex = random_num(i2)

                If ListBox2.Items.Count = ComboBox2.Text Then Exit For

                If random_num_flug(i2) = False Then
                    ListBox2.Items.Add(MemberList_m.SelectedItem)
                    random_num_flug(i2) = True
                End If
            Next

            For i2 = 0 To max_member - 1
                MemberList_m.SelectedIndex = random_num(i2)

                If ListBox3.Items.Count = ComboBox3.Text Then Exit For

                If random_num_flug(i2) = False Then
                    ListBox3.Items.Add(MemberList_m.SelectedItem)
                    random_num_flug(i2) = True
                End If
            Next

            For i2 = 0 To max_member - 1
                MemberList_m.SelectedIndex = random_num(i2)

                If ListBox4.Items.Count = ComboBox4.Text Then Exit For
                If random_num_flug(i2) = False Then
                    ListBox4.Items.Add(MemberList_m.SelectedItem)
                    random_num_flug(i2) = True
                End If
            Next
        Next

        ' SelectedIndex is still -1 only when no row was selected during placement, e.g. an empty
        ' list. Otherwise Name_Box_To_Find is refilled with every display line and the first row
        ' is selected.
        If MemberList_m.SelectedIndex = -1 Then
            Me.MemberList_m.EndUpdate()
        Else
            MemberList_m.SelectedIndex = 0

            i = 0

            Name_Box_To_Find.Items.Clear()

            While i <> MemberList_m.Items.Count
                MemberList_m.SelectedIndex = i

                Name_Box_To_Find.Items.Add(MemberList_m.SelectedItem)

                i = i + 1
            End While
            MemberList_m.SelectedIndex = 0

            Me.MemberList_m.EndUpdate()
        End If

    End Sub
#End Region

#Region "[TEAM のリストアップ]member_max_update"


    ''' <summary>
    ''' Resets every mark to ○. Team gets MEMBER_MAX_TMP + 2 entries, more than the member cap
    ''' allows, so every member index has a mark.
    ''' </summary>
    Private Sub member_max_update()
        Team.Items.Clear()
        For cnt As Long = 0 To MEMBER_MAX_TMP.Text + 1
            Team.Items.Add("○")
        Next
    End Sub

#End Region

#Region "[メンバーの更新]memberlist_m_update"
    ''' <summary>
    ''' Rebuilds the display by pairing index t of MemberList_s with index t of Team, e.g. mark ○
    ''' and name Name give "○：Name". It then refreshes the count label and the cap, and the new
    ''' NumericUpDown minimum keeps the cap from going below the current member count.
    ''' </summary>
    Private Sub memberlist_m_update()
        Dim t As Integer = 0
        Dim t_max As Integer = MemberList_s.Items.Count
        MemberList_m.Items.Clear()
        While t <> t_max
            MemberList_s.SelectedIndex = t
            Team.SelectedIndex = t
            MemberList_m.Items.Add(Team.SelectedItem & "：" & MemberList_s.SelectedItem)
            t = t + 1
        End While
        Label_Member_Now.Text = MemberList_m.Items.Count
        'END_MAX_UPDATE
        MEMBER_MAX_TMP.Text = オプション.NumericUpDown_Member_Max.Text
        オプション.NumericUpDown_Member_Max.Minimum = MemberList_m.Items.Count
    End Sub

#End Region

    ''' <summary>
    ''' Each mark button passes its own caption as the mark; Button5 to Button8 carry the team
    ''' emblems.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click


        teamChange(Button1.Text)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        teamChange(Button5.Text)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        teamChange(Button6.Text)

    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        teamChange(Button7.Text)

    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        teamChange(Button8.Text)

    End Sub

    ''' <summary>
    ''' Replaces the Team mark at the selected member's index, rebuilds the display, and restores
    ''' the selection that the rebuild cleared.
    ''' </summary>
    Private Sub teamChange(ByVal TeamMark As String)

        Dim select_item As Integer = MemberList_m.SelectedIndex

        ' With no member selected, nothing changes.
        If select_item = -1 Then Exit Sub

        Team.SelectedIndex = select_item
        ' Inserting before the selected entry moves the old mark to select_item + 1, so the
        ' RemoveAt drops the old mark. The new mark is left at select_item.
        Team.Items.Insert(select_item, TeamMark)
        Team.Items.RemoveAt(select_item + 1)
        memberlist_m_update()
        MemberList_m.SelectedIndex = select_item
    End Sub

    ''' <summary>
    ''' Choosing RadioButton1–4 locks the per-team size combos; RadioButton5 unlocks them.
    ''' </summary>
    Private Sub Team_Member_Disable(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.Click, RadioButton2.Click, RadioButton1.Click, RadioButton4.Click
        ComboBox1.Enabled = False
        ComboBox2.Enabled = False
        ComboBox3.Enabled = False
        ComboBox4.Enabled = False
    End Sub

    Private Sub Team_Member_Enable(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton5.Click
        ComboBox1.Enabled = True
        ComboBox2.Enabled = True
        ComboBox3.Enabled = True
        ComboBox4.Enabled = True
    End Sub
End Class
End Namespace
