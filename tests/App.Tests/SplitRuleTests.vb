''' <summary>The rules that チーム出力 and registration rest on: team sizes per mode, marks, errors, the limit.</summary>
Public Class SplitRuleTests
    ''' <summary>
    ''' Registers M1 to Mcount in order by typing each name into NameBox and clicking Member_Add, so
    ''' index i - 1 of MemberList_m holds Mi. For example, Members(5) leaves M5 at index 4.
    ''' </summary>
    Private Shared Sub Members(ByVal count As Integer)
        For i = 1 To count
            Form1.NameBox.Text = "M" & i
            Form1.Member_Add.PerformClick()
        Next
    End Sub

    ''' <summary>
    ''' Selects the participant at index, then clicks the given button. The asserts tie Button5,
    ''' Button6, Button7 and Button8 to the marks ▲, ▼, ◆ and ■ for teams 1 to 4, and Button2 moves
    ''' the participant to the bench.
    ''' </summary>
    Private Shared Sub Mark(ByVal index As Integer, ByVal button As Button)
        Form1.MemberList_m.SelectedIndex = index
        button.PerformClick()
    End Sub

    ''' <summary>
    ''' Sizes come in the fixed order ListBox1 to ListBox4, so element k is team k + 1, and a team
    ''' the split doesn't use counts 0.
    ''' </summary>
    Private Shared Function Sizes() As Integer()
        Return {Form1.ListBox1, Form1.ListBox2, Form1.ListBox3, Form1.ListBox4}.Select(Function(l) l.Items.Count).ToArray()
    End Function

    ''' <summary>
    ''' The mode is clicked before Button4 so that the split runs under that mode. The four sizes
    ''' are read right after it.
    ''' </summary>
    Private Shared Function Split(ByVal mode As RadioButton) As Integer()
        mode.PerformClick()
        Form1.Button4.PerformClick()
        Return Sizes()
    End Function

    <Fact>
    Public Sub Fixed_team_counts_give_even_sizes_and_keep_marked_members()
        Ui.Run(Sub()
                   ' Modes 1 to 3 pick RadioButton1 to RadioButton3 and expect 2, 3 or 4 teams
                   ' whose sizes differ by at most one. For example, 7 members into 3 teams gives
                   ' 3, 2 and 2, with team 4 at 0.
                   Dim cases = {(Form1Mode:=1, N:=5, Want:={3, 2, 0, 0}), (Form1Mode:=2, N:=7, Want:={3, 2, 2, 0}), (Form1Mode:=3, N:=9, Want:={3, 2, 2, 2})}
                   For Each c In cases
                       ' Each case restarts, so no members or marks carry over from the previous
                       ' case.
                       Ui.Start()
                       Members(c.N)
                       ' The last member, MN, is marked for team 2, which exists in every mode
                       ' tried here.
                       Mark(c.N - 1, Form1.Button6)
                       Dim mode = {Form1.RadioButton1, Form1.RadioButton2, Form1.RadioButton3}(c.Form1Mode - 1)
                       ' Sorting the sizes in descending order checks only the sizes themselves,
                       ' not which team gets the extra member.
                       Assert.Equal(c.Want, Split(mode).OrderByDescending(Function(x) x).ToArray())
                       ' The marked member is listed in team 2 with ▼ in place of the ○ prefix.
                       Assert.Contains("▼：M" & c.N, Ui.Items(Form1.ListBox2))
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub Random_mode_makes_two_to_four_teams_of_all_members()
        Ui.Run(Sub()
                   Ui.Start()
                   Members(8)
                   Mark(0, Form1.Button8)
                   ' Random mode runs ten times. Every run must place all 8 members, fill 2 to 4
                   ' teams and keep M1, marked ■, in team 4.
                   For i = 1 To 10
                       Dim s = Split(Form1.RadioButton4)
                       Assert.Equal(8, s.Sum())
                       Assert.InRange(s.Count(Function(x) x > 0), 2, 4)
                       Assert.Contains("■：M1", Ui.Items(Form1.ListBox4))
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub Manual_mode_uses_the_four_sizes_and_refuses_a_wrong_sum()
        Ui.Run(Sub()
                   Ui.Start()
                   Members(4)
                   Mark(2, Form1.Button8)
                   Form1.RadioButton5.PerformClick()
                   ' The sizes sum to 1 + 2 + 0 + 1 = 4, which matches the four members. Team 4
                   ' gets exactly one slot, and it goes to M3, the member marked for it.
                   Form1.ComboBox1.Text = "1" : Form1.ComboBox2.Text = "2" : Form1.ComboBox3.Text = "0" : Form1.ComboBox4.Text = "1"
                   Assert.Equal({1, 2, 0, 1}, Split(Form1.RadioButton5))
                   Assert.Equal({"■：M3"}, Ui.Items(Form1.ListBox4))

                   ' Team 3 now takes 1, so the sizes sum to 5 for 4 members. Button4 must show
                   ' the total-size error box, which Answer records and closes with OK.
                   Form1.ComboBox3.Text = "1"
                   Ui.Answer(Sub() Form1.Button4.PerformClick())
                   Assert.Equal({"チーム人数エラー|合計人数が変だよ"}, Ui.Seen)
               End Sub)
    End Sub

    <Fact>
    Public Sub Team_count_error_when_marks_need_more_teams_or_an_empty_team()
        Ui.Run(Sub()
                   Ui.Start()
                   Members(4)
                   ' M1, M2 and M3 are marked for teams 1, 2 and 3.
                   Mark(0, Form1.Button5) : Mark(1, Form1.Button6) : Mark(2, Form1.Button7)
                   ' Two teams can't hold marks for three teams, so this split shows the
                   ' team-count error.
                   Form1.RadioButton1.PerformClick()
                   Ui.Answer(Sub() Form1.Button4.PerformClick())
                   Form1.RadioButton5.PerformClick()
                   ' These sizes sum to 4 and match the member count, but team 3 holds a mark
                   ' while its size is 0. That gives the same team-count error.
                   Form1.ComboBox1.Text = "2" : Form1.ComboBox2.Text = "2" : Form1.ComboBox3.Text = "0" : Form1.ComboBox4.Text = "0"
                   Ui.Answer(Sub() Form1.Button4.PerformClick())
                   Assert.Equal({"チーム数エラー|チーム数がおかしいよ", "チーム数エラー|チーム数がおかしいよ"}, Ui.Seen)
                   ' Neither refused split writes anything into team 1's list.
                   Assert.Empty(Ui.Items(Form1.ListBox1))
               End Sub)
    End Sub

    <Fact>
    Public Sub Bench_entry_cannot_come_back_past_the_member_limit()
        Ui.Run(Sub()
                   ' The member limit is set to 2.
                   Ui.StartWithSettings(True, 2)
                   Members(2)
                   ' Benching M1 frees a slot, which M3 then fills, so the participant list is
                   ' back at the limit.
                   Mark(0, Form1.Button2)
                   Form1.NameBox.Text = "M3"
                   Form1.Member_Add.PerformClick()
                   Form1.MemberList_bench.SelectedIndex = 0
                   ' Bringing M1 back would make 3 participants against a limit of 2, so it stays
                   ' on the bench.
                   Form1.Button3.PerformClick()
                   Assert.Equal({"M1"}, Ui.Items(Form1.MemberList_bench))
                   Assert.Equal(2, Form1.MemberList_m.Items.Count)
               End Sub)
    End Sub
End Class
