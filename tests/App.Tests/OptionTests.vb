Imports System.Text

''' <summary>The オプション dialog's jobs (A11 to A15), opened from the main window's menu.</summary>
Public Class OptionTests
    ''' <summary>
    ''' History files are read and written as Shift_JIS, so the tests create and compare them with
    ''' the same encoding.
    ''' </summary>
    Private Shared ReadOnly SJis As Encoding = Encoding.GetEncoding("shift_jis")

    ''' <summary>Opens オプション from the menu and runs work inside it; work closes it.</summary>
    Friend Shared Sub InOptions(ByVal work As Action, Optional ByVal makeFolder As Boolean = False)
        ' The extra DialogResult.OK answers the prompt about a missing History folder, which A12
        ' expects to see first; after it the folder exists when work runs.
        If makeFolder Then
            Ui.Answer(Sub() Form1.ToolStripMenuItem1.PerformClick(), DialogResult.OK, New Action(Of Form)(Sub(f) work()))
        Else
            Ui.Answer(Sub() Form1.ToolStripMenuItem1.PerformClick(), New Action(Of Form)(Sub(f) work()))
        End If
    End Sub

    Private Shared Sub WriteHistory(ByVal name As String, ByVal ParamArray lines() As String)
        ' Creating History beforehand lets a test seed files without the missing-folder prompt
        ' appearing.
        IO.Directory.CreateDirectory("History")
        IO.File.WriteAllLines(IO.Path.Combine("History", name), lines, SJis)
    End Sub

    ''' <summary>
    ''' Layout of a history file: [MEMBER] then one name per line, [TEAM] then four team names,
    ''' [COLOR] then twelve numbers, an R, G, B triple per team in team order, so the last triple
    ''' (10, 20, 30) is team 4's; 21 lines in all, the count A12 expects of a saved file.
    ''' </summary>
    Private Shared ReadOnly Sample As String() = {"[MEMBER]", "山田", "鈴木", "[TEAM]", "赤組", "白組", "青組", "黄組", "[COLOR]",
                                                 "255", "0", "0", "0", "128", "0", "0", "0", "255", "10", "20", "30"}

    <Fact>
    Public Sub A11_Team_names_and_colours_applied_for_now_undone_on_close_and_reset()
        Ui.Run(Sub()
                   Ui.Start()
                   IO.Directory.CreateDirectory("History")
                   InOptions(Sub()
                                 オプション.Team_Name1.Text = "赤組"
                                 ' Clicking PictureBox1 opens a colour dialog; the nested answer
                                 ' picks red and confirms it.
                                 Ui.Answer(Sub() Ui.Click(オプション.PictureBox1), New Action(Of Form)(Sub(d)
                                                                                                    PickColour(d, Color.Red)
                                                                                                    Ui.Press(d, "OK")
                                                                                                End Sub))
                                 Assert.Equal(Color.Red.ToArgb(), オプション.PictureBox1.BackColor.ToArgb())
                                 オプション.Button_TEKIYOU.PerformClick()
                                 ' Button_TEKIYOU applies to Form1 at once, each team label
                                 ' prefixed with its mark (▲, ▼, ◆, ■ for teams 1 to 4).
                                 Assert.Equal("▲：赤組", Form1.Team1.Text)
                                 Assert.Equal(Color.Red.ToArgb(), Form1.ListBox1.BackColor.ToArgb())
                                 オプション.Button_Reset.PerformClick()
                                 ' Reset restores the dialog's default team names and drops the
                                 ' picked red.
                                 Assert.Equal("チーム１", オプション.Team_Name1.Text)
                                 Assert.NotEqual(Color.Red.ToArgb(), オプション.PictureBox1.BackColor.ToArgb())
                                 オプション.Team_Name2.Text = "白組"
                                 オプション.Button_TEKIYOU.PerformClick()
                                 Assert.Equal("▼：白組", Form1.Team2.Text)
                                 オプション.Button_CANCEL.PerformClick()
                             End Sub)
                   ' Exactly one オプション entry among two recorded windows, so the only other window
                   ' recorded was the colour dialog answered above.
                   Assert.Single(Ui.Seen.Where(Function(s) s.StartsWith("オプション|")))
                   Assert.Equal(2, Ui.Seen.Count)
                   ' Cancel undoes everything applied while the dialog was open: both labels
                   ' return to defaults and ListBox1 takes the colour held in PictureBox1_Tmp, not
                   ' the red.
                   Assert.Equal("▲：チーム１", Form1.Team1.Text)
                   Assert.Equal("▼：チーム２", Form1.Team2.Text)
                   Assert.Equal(オプション.PictureBox1_Tmp.BackColor.ToArgb(), Form1.ListBox1.BackColor.ToArgb())
                   Assert.NotEqual(Color.Red.ToArgb(), Form1.ListBox1.BackColor.ToArgb())
                   ' These two openings assert nothing; they pass only if Cancel completes after
                   ' unchecking the team-file box and after Reset.
                   InOptions(Sub()
                                 オプション.CheckBox_To_File_Team.Checked = False
                                 オプション.Button_CANCEL.PerformClick()
                             End Sub)
                   InOptions(Sub()
                                 オプション.Button_Reset.PerformClick()
                                 オプション.Button_CANCEL.PerformClick()
                             End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub A12_Save_writes_the_checked_sections_in_Shift_JIS_after_making_History()
        Ui.Run(Sub()
                   Ui.Start()
                   ' Added in this order, yet the saved file must list ｶﾀｶﾅ before 山田.
                   Form1.NameBox.Items.AddRange({"山田", "ｶﾀｶﾅ"})
                   InOptions(Sub()
                                 ' Reached only after the missing-folder prompt was answered OK,
                                 ' so that answer is what created History.
                                 Assert.True(IO.Directory.Exists("History"))
                                 オプション.TabControl1.SelectedTab = オプション.TabPage2
                                 ' Save's message is answered here; it must be the last seen and
                                 ' begin with 保存完了.
                                 Ui.Answer(Sub() オプション.Button_SAVE.PerformClick())
                                 オプション.Button_CANCEL.PerformClick()
                             End Sub, makeFolder:=True)
                   Assert.StartsWith("Historyフォルダがありません。|", Ui.Seen(0))
                   ' Save names the file after today's date as History_yyyyMMdd.txt.
                   Dim file = "History/History_" & Date.Now.ToString("yyyyMMdd") & ".txt"
                   Assert.StartsWith("保存完了|", Ui.Seen.Last())
                   ' Unchanged default team names are written too, and the sections come in the
                   ' order MEMBER, TEAM, COLOR.
                   Assert.Equal({"[MEMBER]", "ｶﾀｶﾅ", "山田", "[TEAM]", "チーム１", "チーム２", "チーム３", "チーム４", "[COLOR]"},
                                IO.File.ReadAllLines(file, SJis).Take(9).ToArray())
                   Assert.Equal(21, IO.File.ReadAllLines(file, SJis).Length)
                   Dim nl = Environment.NewLine
                   ' Re-encoding the decoded lines, each followed by Environment.NewLine, must
                   ' give the file's exact bytes: every line, the last included, ends with the
                   ' platform newline and nothing else is added.
                   Assert.Equal(SJis.GetBytes(String.Join(nl, IO.File.ReadAllLines(file, SJis)) & nl), IO.File.ReadAllBytes(file))
                   ' Skip(9) passes the 8 bytes of "[MEMBER]" and a one-byte newline, so these
                   ' four fixed values are the first member name's own bytes, one per half-width
                   ' character, which pins how ｶﾀｶﾅ is encoded.
                   Assert.Equal({182, 192, 182, 197}, IO.File.ReadAllBytes(file).Skip(9).Take(4).Select(Function(b) CInt(b)).ToArray())
               End Sub)
    End Sub

    <Fact>
    Public Sub A13_Load_lists_previews_and_applies_the_checked_parts()
        Ui.Run(Sub()
                   Ui.Start()
                   WriteHistory("History_20240101.txt", Sample)
                   InOptions(Sub()
                                 ' History_List lists the file names found in History.
                                 Assert.Equal({"History_20240101.txt"}, Ui.Items(オプション.History_List))
                                 オプション.History_List.SelectedIndex = 0
                                 ' Selecting an entry only previews it in the dialog: members in
                                 ' From_File_History_Member, team names in the text boxes, colours
                                 ' in the pictures.
                                 Assert.Equal({"山田", "鈴木"}, Ui.Items(オプション.From_File_History_Member))
                                 Assert.Equal("赤組", オプション.Team_Name1.Text)
                                 Assert.Equal(Color.FromArgb(10, 20, 30).ToArgb(), オプション.PictureBox4.BackColor.ToArgb())
                                 オプション.CheckBox_Tekiyou_Color.Checked = False
                                 オプション.Button1.PerformClick()
                             End Sub)
                   ' Button1 applied members and team names but, with CheckBox_Tekiyou_Color
                   ' cleared, not team 4's colour.
                   Assert.Equal({"山田", "鈴木"}, Form1.NameBox.Items.Cast(Of String).ToArray())
                   Assert.Equal("■：黄組", Form1.Team4.Text)
                   Assert.NotEqual(Color.FromArgb(10, 20, 30).ToArgb(), Form1.ListBox4.BackColor.ToArgb())
               End Sub)
    End Sub

    <Fact>
    Public Sub A13_Browse_opens_any_file_and_double_click_applies()
        Ui.Run(Sub()
                   ' The returned folder is combined with the relative file names below, so the
                   ' file dialog gets full paths to them.
                   Dim folder = Ui.Start()
                   WriteHistory("History_20240101.txt", "[MEMBER]", "甲")
                   IO.File.WriteAllLines("other.txt", Sample, SJis)
                   IO.File.WriteAllLines("short.txt", {"[TEAM]", "赤組", "白組"}, SJis)
                   InOptions(Sub()
                                 ' Button5 opens a file dialog that can pick files outside
                                 ' History.
                                 Ui.Answer(Sub() オプション.Button5.PerformClick(),
                                           New Action(Of Form)(Sub(dialog) ChooseFile(dialog, IO.Path.Combine(folder, "short.txt"))))
                                 ' The truncated short.txt must leave Team_Name1 at its default
                                 ' rather than taking 赤組.
                                 Assert.Equal("チーム１", オプション.Team_Name1.Text)
                                 Ui.Answer(Sub() オプション.Button5.PerformClick(),
                                           New Action(Of Form)(Sub(dialog) ChooseFile(dialog, IO.Path.Combine(folder, "other.txt"))))
                                 Assert.Equal({"山田", "鈴木"}, Ui.Items(オプション.From_File_History_Member))
                                 Assert.Equal("白組", オプション.Team_Name2.Text)
                                 オプション.History_List.SelectedIndex = 0
                                 ' A double-click on the selected History_List entry is raised
                                 ' through the protected OnMouseDoubleClick; it applies that
                                 ' file's members to Form1 straight away.
                                 GetType(Control).GetMethod("OnMouseDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(
                                     オプション.History_List, {New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0)})
                                 Assert.Equal({"甲"}, Form1.NameBox.Items.Cast(Of String).ToArray())
                                 オプション.Button_CANCEL.PerformClick()
                             End Sub)
                   ' Cancel does not undo what the double-click applied.
                   Assert.Equal({"甲"}, Form1.NameBox.Items.Cast(Of String).ToArray())
               End Sub)
    End Sub

    ''' <summary>Clicks the colour dialog's base colour cell of the given colour.</summary>
    Friend Shared Sub PickColour(ByVal dialog As Form, ByVal wanted As Color)
        ' Finds the dialog cell whose non-public InternalColor equals the wanted colour, read by
        ' reflection from the dialog's SmallColorControl children; ToArgb lets named and unnamed
        ' colours compare equal.
        Ui.Click(Ui.Descendants(dialog).First(Function(c) c.GetType().Name = "SmallColorControl" AndAlso
            CType(c.GetType().GetProperty("InternalColor", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).GetValue(c), Color).ToArgb() = wanted.ToArgb()))
    End Sub

    ''' <summary>Types a full path into a file dialog's name box and presses its open button.</summary>
    Friend Shared Sub ChooseFile(ByVal dialog As Form, ByVal path As String)
        ' The first DropDown-style combo box is taken as the name box and the dialog's
        ' AcceptButton as its open or save button, so this serves both kinds, as the drawing save
        ' test shows.
        Dim box = Ui.Descendants(dialog).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
        box.Text = path
        CType(dialog.AcceptButton, Button).PerformClick()
    End Sub

    <Fact>
    Public Sub A14_Delete_and_rename_a_history_file()
        Ui.Run(Sub()
                   Ui.Start()
                   WriteHistory("History_1.txt", Sample)
                   WriteHistory("History_2.txt", Sample)
                   InOptions(Sub()
                                 オプション.History_List.SelectedItem = "History_1.txt"
                                 オプション.Button_File_Delete.PerformClick()
                                 ' Delete removes the file and its list entry at once.
                                 Assert.Equal({"History_2.txt"}, Ui.Items(オプション.History_List))
                                 オプション.History_List.SelectedIndex = 0
                                 Ui.Answer(Sub() オプション.Button_File_Rename.PerformClick(),
                                           New Action(Of Form)(Sub(d)
                                                                   ' The rename dialog opens holding the selected name;
                                                                   ' on OK it hands its text back to
                                                                   ' オプション.TextBox_File_Rename.
                                                                   Assert.Equal("History_2.txt", ファイル名変更.TextBox1.Text)
                                                                   ファイル名変更.TextBox1.Text = "決勝.txt"
                                                                   ファイル名変更.Button_OK.PerformClick()
                                                               End Sub))
                                 ' Lets pending messages run after the modal dialog has closed,
                                 ' before the list is read.
                                 Application.DoEvents()
                                 Assert.Equal({"決勝.txt"}, Ui.Items(オプション.History_List))
                                 オプション.History_List.SelectedIndex = 0
                                 ' Cancelling makes the rename dialog's FormClosed put the old
                                 ' name back, so the list keeps 決勝.txt.
                                 Ui.Answer(Sub() オプション.Button_File_Rename.PerformClick(), DialogResult.Cancel)
                                 Application.DoEvents()
                                 Assert.Equal({"決勝.txt"}, Ui.Items(オプション.History_List))
                                 オプション.Button_CANCEL.PerformClick()
                             End Sub)
                   ' Delete and rename changed the disk itself; closing オプション with Cancel did not
                   ' bring back History_1 or History_2.
                   Assert.Equal({"決勝.txt"}, IO.Directory.GetFiles("History").Select(Function(p) IO.Path.GetFileName(p)).ToArray())
               End Sub)
    End Sub

    <Fact>
    Public Sub A15_Settings_applied_written_and_read_at_next_start_or_cancelled()
        Ui.Run(Sub()
                   Dim folder = Ui.Start()
                   IO.Directory.CreateDirectory("History")
                   InOptions(Sub()
                                 オプション.NumericUpDown_Member_Max.Value = 3
                                 オプション.Button_Settings_Cancel.PerformClick()
                             End Sub)
                   ' Settings Cancel leaves the member maximum at 10 and writes no Settings.txt.
                   Assert.Equal("10", Form1.MEMBER_MAX_TMP.Text)
                   Assert.False(IO.File.Exists("Settings.txt"))
                   InOptions(Sub()
                                 ' The cancelled 3 does not survive into the next opening.
                                 Assert.Equal(10D, オプション.NumericUpDown_Member_Max.Value)
                                 オプション.NumericUpDown_Member_Max.Value = 15
                                 オプション.CheckBox_Tooltip.Checked = False
                                 オプション.Button1.PerformClick()
                             End Sub)
                   Assert.Equal("15", Form1.MEMBER_MAX_TMP.Text)
                   Assert.False(Form1.ToolTip_Team_Manual.Active)
                   ' Button1 writes Settings.txt as section headers, each followed by its one
                   ' value.
                   Assert.Equal({"[TOOL_TIP]", "False", "[MEMBER_MAX]", "15"}, IO.File.ReadAllLines("Settings.txt"))
                   ' Starting again in the same folder must read these settings back.
                   Ui.Start(folder)
                   Assert.Equal("15", Form1.MEMBER_MAX_TMP.Text)
                   Assert.False(Form1.ToolTip_Team_Manual.Active)
               End Sub)
    End Sub
End Class

''' <summary>The history and settings files that the オプション jobs rest on.</summary>
Public Class HistoryFileTests
    <Fact>
    Public Sub Saved_history_reads_back_the_same_names_teams_and_colours()
        Ui.Run(Sub()
                   Dim folder = Ui.Start()
                   IO.Directory.CreateDirectory("History")
                   Form1.NameBox.Items.AddRange({"佐藤", "ﾃｽﾄ"})
                   ' An empty team name and a custom colour are applied, then saved, so both must
                   ' survive the round trip.
                   OptionTests.InOptions(Sub()
                       オプション.Team_Name2.Text = ""
                       オプション.Team_Name3.Text = "青龍"
                       オプション.PictureBox2.BackColor = Color.FromArgb(1, 2, 3)
                       オプション.Button1.PerformClick()
                   End Sub)
                   OptionTests.InOptions(Sub()
                       オプション.TabControl1.SelectedTab = オプション.TabPage2
                       Ui.Answer(Sub() オプション.Button_SAVE.PerformClick())
                       オプション.Button_CANCEL.PerformClick()
                   End Sub)
                   ' Removing the Settings.txt that Button1 wrote keeps the restart from depending
                   ' on it, so only the history file restores the state.
                   IO.File.Delete("Settings.txt")
                   Ui.Start(folder)
                   OptionTests.InOptions(Sub()
                       オプション.History_List.SelectedIndex = 0
                       オプション.Button1.PerformClick()
                   End Sub)
                   ' Names come back as ﾃｽﾄ before 佐藤, and the empty team 2 name as the bare mark.
                   Assert.Equal({"ﾃｽﾄ", "佐藤"}, Form1.NameBox.Items.Cast(Of String).ToArray())
                   Assert.Equal("▼：", Form1.Team2.Text)
                   Assert.Equal("◆：青龍", Form1.Team3.Text)
                   Assert.Equal(Color.FromArgb(1, 2, 3).ToArgb(), Form1.ListBox2.BackColor.ToArgb())
               End Sub)
    End Sub

    <Fact>
    Public Sub An_empty_file_or_empty_sections_load_without_error()
        Ui.Run(Sub()
                   Ui.Start()
                   IO.Directory.CreateDirectory("History")
                   ' ASCII-only lines are the same bytes in UTF-8 and Shift_JIS, so the default
                   ' encoding serves here.
                   IO.File.WriteAllLines("History/History_empty.txt", {"[MEMBER]", "[TEAM]", "[COLOR]"})
                   IO.File.WriteAllText("History/History_blank.txt", "")
                   ' Selecting the blank file, then the file with headers but no entries, must
                   ' raise no error; the preview stays empty and team names stay at their
                   ' defaults.
                   OptionTests.InOptions(Sub()
                       オプション.History_List.SelectedItem = "History_blank.txt"
                       オプション.History_List.SelectedItem = "History_empty.txt"
                       Assert.Empty(Ui.Items(オプション.From_File_History_Member))
                       Assert.Equal("チーム１", オプション.Team_Name1.Text)
                       オプション.Button1.PerformClick()
                   End Sub)
                   ' Applying the empty member section leaves NameBox empty.
                   Assert.Empty(Form1.NameBox.Items)
                   Assert.Equal("▲：チーム１", Form1.Team1.Text)
               End Sub)
    End Sub
End Class
