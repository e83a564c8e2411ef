''' <summary>One test a job of program A's main window (A1 to A10 but the update item).</summary>
Public Class MainWindowTests
    ''' <summary>
    ''' Goes through NameBox and Member_Add as a user would. An empty string is passed on as it is,
    ''' so the refusal case can use it.
    ''' </summary>
    Private Shared Sub Register(ByVal ParamArray names() As String)
        For Each n In names
            Form1.NameBox.Text = n
            Form1.Member_Add.PerformClick()
        Next
    End Sub

    <Fact>
    Public Sub A1_Start_shows_team_labels_colours_limit_and_reads_Settings()
        Ui.Run(Sub()
                   ' Start runs in a new empty folder with no Settings.txt, so the values checked
                   ' next are the defaults, such as the limit of 10.
                   Ui.Start()
                   Assert.True(Form1.Visible)
                   Assert.Equal("▲：チーム１", Form1.Team1.Text)
                   Assert.Equal("■：チーム４", Form1.Team4.Text)
                   ' Team 2's list colour is taken from ColorDialog2 on the options form.
                   Assert.Equal(オプション.ColorDialog2.Color, Form1.ListBox2.BackColor)
                   Assert.Equal("10", Form1.MEMBER_MAX_TMP.Text)

                   ' Both values in Settings.txt are read: the limit label shows 12, and False
                   ' turns off the manual-mode tooltip.
                   Ui.StartWithSettings(False, 12)
                   Assert.Equal("12", Form1.MEMBER_MAX_TMP.Text)
                   Assert.False(Form1.ToolTip_Team_Manual.Active)
               End Sub)
    End Sub

    <Fact>
    Public Sub A2_Register_refuses_empty_duplicate_and_past_the_limit()
        Ui.Run(Sub()
                   ' The limit of 2 lets the last Register call test the cap.
                   Ui.StartWithSettings(True, 2)
                   Register("")
                   Assert.Empty(Ui.Items(Form1.MemberList_m))
                   Register("太郎")
                   ' A registered name gets the ○ prefix of an unmarked participant, and
                   ' Label_Member_Now counts it.
                   Assert.Equal({"○：太郎"}, Ui.Items(Form1.MemberList_m))
                   Assert.Equal("1", Form1.Label_Member_Now.Text)
                   ' Registering the same name again opens the duplicate error box, which Answer
                   ' closes with OK.
                   Ui.Answer(Sub() Register("太郎"))
                   Assert.Equal({"メンバー登録エラー|登録済みだよ"}, Ui.Seen)
                   ' 次郎 would be the third participant against a limit of 2, so only 花子 is added.
                   Register("花子", "次郎")
                   Assert.Equal({"○：太郎", "○：花子"}, Ui.Items(Form1.MemberList_m))
               End Sub)
    End Sub

    <Fact>
    Public Sub A3_Remove_a_name_from_the_name_list()
        Ui.Run(Sub()
                   Ui.Start()
                   Form1.NameBox.Items.AddRange({"太郎", "花子"})
                   Form1.NameBox.Text = "太郎"
                   ' An exact match removes the item and clears the typed text.
                   Form1.Button_NameBox_Item_Delete.PerformClick()
                   Assert.Equal({"花子"}, Form1.NameBox.Items.Cast(Of String).ToArray())
                   Assert.Equal("", Form1.NameBox.Text)
                   ' Deletion matches the whole text only: "花" is not "花子", so the list keeps its
                   ' item.
                   Form1.NameBox.Text = "花"
                   Form1.Button_NameBox_Item_Delete.PerformClick()
                   Assert.Equal({"花子"}, Form1.NameBox.Items.Cast(Of String).ToArray())
               End Sub)
    End Sub

    <Fact>
    Public Sub A4_Move_to_bench_and_back()
        Ui.Run(Sub()
                   Ui.Start()
                   Register("A", "B")
                   Form1.MemberList_m.SelectedIndex = 0
                   Form1.Button2.PerformClick()
                   Assert.Equal({"○：B"}, Ui.Items(Form1.MemberList_m))
                   ' Bench entries are kept without the ○ prefix.
                   Assert.Equal({"A"}, Ui.Items(Form1.MemberList_bench))
                   Form1.MemberList_bench.SelectedIndex = 0
                   Form1.Button3.PerformClick()
                   ' A returned bench entry is appended after the current participants and gets
                   ' its ○ back.
                   Assert.Equal({"○：B", "○：A"}, Ui.Items(Form1.MemberList_m))
                   Assert.Empty(Ui.Items(Form1.MemberList_bench))
               End Sub)
    End Sub

    <Fact>
    Public Sub A5_Delete_a_participant_and_a_bench_entry()
        Ui.Run(Sub()
                   Ui.Start()
                   Register("A", "B", "C")
                   ' C is benched first so that the bench has an entry. The same Delete button
                   ' then removes from whichever list was just selected.
                   Form1.MemberList_m.SelectedIndex = 2
                   Form1.Button2.PerformClick()
                   Form1.MemberList_m.SelectedIndex = 0
                   Form1.Delete.PerformClick()
                   Assert.Equal({"○：B"}, Ui.Items(Form1.MemberList_m))
                   Form1.MemberList_bench.SelectedIndex = 0
                   Form1.Delete.PerformClick()
                   Assert.Empty(Ui.Items(Form1.MemberList_bench))
               End Sub)
    End Sub

    <Fact>
    Public Sub A6_Fix_a_participant_to_a_team()
        Ui.Run(Sub()
                   Ui.Start()
                   Register("A", "B")
                   Form1.MemberList_m.SelectedIndex = 1
                   Form1.Button7.PerformClick()
                   Assert.Equal({"○：A", "◆：B"}, Ui.Items(Form1.MemberList_m))
                   ' With B still selected, Button1 clears the ◆ mark and puts back ○.
                   Form1.Button1.PerformClick()
                   Assert.Equal({"○：A", "○：B"}, Ui.Items(Form1.MemberList_m))
               End Sub)
    End Sub

    <Fact>
    Public Sub A7_Split_into_two_teams_honours_the_mark()
        Ui.Run(Sub()
                   Ui.Start()
                   Register("A", "B")
                   Form1.MemberList_m.SelectedIndex = 0
                   Form1.Button5.PerformClick()
                   Form1.RadioButton1.PerformClick()
                   Form1.Button4.PerformClick()
                   Assert.Equal({"▲：A"}, Ui.Items(Form1.ListBox1))
                   ' The other three lists are joined because the test only requires B to land in
                   ' some team other than team 1.
                   Assert.Equal({"○：B"}, Ui.Items(Form1.ListBox2).Concat(Ui.Items(Form1.ListBox3)).Concat(Ui.Items(Form1.ListBox4)).ToArray())
               End Sub)
    End Sub

    <Fact>
    Public Sub A8_Find_a_participants_team()
        Ui.Run(Sub()
                   Ui.Start()
                   Register("A", "B")
                   Form1.MemberList_m.SelectedIndex = 1
                   Form1.Button6.PerformClick()
                   Form1.RadioButton1.PerformClick()
                   Form1.Button4.PerformClick()
                   ' The search box offers names with their mark prefix. Searching for B reports
                   ' team 2 in a message box.
                   Form1.Name_Box_To_Find.SelectedItem = "▼：B"
                   Ui.Answer(Sub() Form1.Button_Name_Box_To_Find.PerformClick())
                   Assert.Equal({"検索結果|▼：チーム２です"}, Ui.Seen)
               End Sub)
    End Sub

    <Fact>
    Public Sub A9_Controls_scale_with_the_window()
        Ui.Run(Sub()
                   Ui.Start()
                   ' The sizes are taken before resizing. The new size is expected to be about 1.5
                   ' times the start, so each measure must end up between 1.45 and 1.55 times its
                   ' old value once DoEvents lets the resize run.
                   Dim w = Form1.GroupBox2.Width, l = Form1.GroupBox2.Left, h = Form1.ListBox1.Height
                   Form1.Size = New Size(1500, 968)
                   Application.DoEvents()
                   Assert.InRange(Form1.GroupBox2.Width, CInt(w * 1.45), CInt(w * 1.55))
                   Assert.InRange(Form1.GroupBox2.Left, CInt(l * 1.45), CInt(l * 1.55))
                   Assert.InRange(Form1.ListBox1.Height, CInt(h * 1.45), CInt(h * 1.55))
               End Sub)
    End Sub

    <Fact>
    Public Sub A10_Menu_options_version_and_exit()
        Ui.Run(Sub()
                   Ui.Start()
                   Ui.Answer(Sub() Form1.バージョン情報ToolStripMenuItem1.PerformClick())
                   Assert.Equal({"バージョン情報|Version 1.0.2.4"}, Ui.Seen)
                   Ui.Seen.Clear()
                   ' With no History folder in the new working folder, opening options first shows
                   ' a notice and then the options form. Both are closed with OK, and the folder
                   ' exists afterwards.
                   Ui.Answer(Sub() Form1.ToolStripMenuItem1.PerformClick())
                   Assert.Equal(2, Ui.Seen.Count)
                   Assert.StartsWith("Historyフォルダがありません。|", Ui.Seen(0))
                   Assert.StartsWith("オプション|", Ui.Seen(1))
                   Assert.True(IO.Directory.Exists("History"))
                   ' Exit leaves the main window hidden.
                   Form1.終了ToolStripMenuItem.PerformClick()
                   Assert.False(Form1.Visible)
               End Sub)
    End Sub
End Class

''' <summary>Registration from the お名前 list, and deletion keeping the marks in step.</summary>
Public Class NameListTests
    <Fact>
    Public Sub A_name_picked_from_the_list_is_registered()
        Ui.Run(Sub()
                   Ui.Start()
                   Form1.NameBox.Items.AddRange({"鈴木", "山田"})
                   ' Registering a name picked from the list doesn't add a second copy of it, so
                   ' NameBox still has 2 items.
                   Form1.NameBox.SelectedItem = "山田"
                   Form1.Member_Add.PerformClick()
                   Assert.Equal({"○：山田"}, Ui.Items(Form1.MemberList_m))
                   Assert.Equal(2, Form1.NameBox.Items.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub A_typed_name_joins_the_list_and_the_next_history_save()
        Ui.Run(Sub()
                   Ui.Start()
                   ' The History folder exists before options opens, unlike A10, where its absence
                   ' brought up a notice first.
                   IO.Directory.CreateDirectory("History")
                   Form1.NameBox.Text = "新人"
                   Form1.Member_Add.PerformClick()
                   Assert.Equal({"新人"}, Form1.NameBox.Items.Cast(Of String).ToArray())
                   OptionTests.InOptions(Sub()
                       オプション.TabControl1.SelectedTab = オプション.TabPage2
                       Ui.Answer(Sub() オプション.Button_SAVE.PerformClick())
                       オプション.Button_CANCEL.PerformClick()
                   End Sub)
                   ' The save file is named after today's date in yyyyMMdd form and read as
                   ' Shift_JIS. Its first three lines must be the member header, the typed name
                   ' and the team header.
                   Dim lines = IO.File.ReadAllLines("History/History_" & Date.Now.ToString("yyyyMMdd") & ".txt", Text.Encoding.GetEncoding("shift_jis"))
                   Assert.Equal({"[MEMBER]", "新人", "[TEAM]"}, lines.Take(3).ToArray())
               End Sub)
    End Sub

    <Fact>
    Public Sub Deleting_a_marked_member_leaves_the_next_one_unmarked()
        Ui.Run(Sub()
                   Ui.Start()
                   For Each n In {"A", "B"}
                       Form1.NameBox.Text = n
                       Form1.Member_Add.PerformClick()
                   Next
                   ' Deleting A, marked ▲, must not pass the mark on to B, which moves up to index
                   ' 0 and keeps its plain ○.
                   Form1.MemberList_m.SelectedIndex = 0
                   Form1.Button5.PerformClick()
                   Form1.Delete.PerformClick()
                   Assert.Equal({"○：B"}, Ui.Items(Form1.MemberList_m))
               End Sub)
    End Sub
End Class
