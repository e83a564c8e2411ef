' Records the starting position and size of each main control on the form once, and on every
' resize hands each of those same controls to Resize_Main_Com. The baseline capture fills the
' shared *_L, *_T, *_W and *_H fields and is guarded by Get_Main_Object_LTWH_Flg, so the values
' reflect the layout at its first call. The Button_Set_NameBox click handler rebuilds MemberList_s
' from the NameBox items, raises MEMBER_MAX_TMP to at least the item count, and refreshes
' MemberList_m with updates suspended.
Namespace WindowsApplication1
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "画面デザイン関連"



    ''' <summary>
    ''' Copies Left, Top, Width and Height of the main controls into per-control fields named after
    ''' each control, for example Button4 into Button4_L, Button4_T, Button4_W and Button4_H; the
    ''' list of controls matches the one Form1_Resize passes to Resize_Main_Com.
    ''' </summary>
    Private Sub Get_Main_Object_LTWH()
        ' Runs the capture only once: later calls return at once, so the stored values stay those
        ' of the first call even after the form has been resized; clear the flag to capture again.
        If Get_Main_Object_LTWH_Flg Then
            Return
        End If

        ' The flag is set before any value is read, so a repeated call during the capture also
        ' returns without overwriting anything.
        Get_Main_Object_LTWH_Flg = True

        ' GroupBox1 is read through Location and Size, which give the same numbers as Left, Top,
        ' Width and Height used for every other control.
        GroupBox1_L = Me.GroupBox1.Location.X
        GroupBox1_T = Me.GroupBox1.Location.Y
        GroupBox1_W = Me.GroupBox1.Size.Width
        GroupBox1_H = Me.GroupBox1.Size.Height

        Label1_L = Me.Label1.Left
        Label1_T = Me.Label1.Top
        Label1_W = Me.Label1.Width
        Label1_H = Me.Label1.Height

        NameBox_L = Me.NameBox.Left
        NameBox_T = Me.NameBox.Top
        NameBox_W = Me.NameBox.Width
        NameBox_H = Me.NameBox.Height

        Button_NameBox_Item_Delete_L = Me.Button_NameBox_Item_Delete.Left
        Button_NameBox_Item_Delete_T = Me.Button_NameBox_Item_Delete.Top
        Button_NameBox_Item_Delete_W = Me.Button_NameBox_Item_Delete.Width
        Button_NameBox_Item_Delete_H = Me.Button_NameBox_Item_Delete.Height

        Member_Add_L = Me.Member_Add.Left
        Member_Add_T = Me.Member_Add.Top
        Member_Add_W = Me.Member_Add.Width
        Member_Add_H = Me.Member_Add.Height

        GroupBox3_L = Me.GroupBox3.Left
        GroupBox3_T = Me.GroupBox3.Top
        GroupBox3_W = Me.GroupBox3.Width
        GroupBox3_H = Me.GroupBox3.Height

        MemberList_m_L = Me.MemberList_m.Left
        MemberList_m_T = Me.MemberList_m.Top
        MemberList_m_W = Me.MemberList_m.Width
        MemberList_m_H = Me.MemberList_m.Height

        Button2_L = Me.Button2.Left
        Button2_T = Me.Button2.Top
        Button2_W = Me.Button2.Width
        Button2_H = Me.Button2.Height

        Delete_L = Me.Delete.Left
        Delete_T = Me.Delete.Top
        Delete_W = Me.Delete.Width
        Delete_H = Me.Delete.Height

        Button3_L = Me.Button3.Left
        Button3_T = Me.Button3.Top
        Button3_W = Me.Button3.Width
        Button3_H = Me.Button3.Height

        GroupBox4_L = Me.GroupBox4.Left
        GroupBox4_T = Me.GroupBox4.Top
        GroupBox4_W = Me.GroupBox4.Width
        GroupBox4_H = Me.GroupBox4.Height


        MemberList_bench_L = Me.MemberList_bench.Left
        MemberList_bench_T = Me.MemberList_bench.Top
        MemberList_bench_W = Me.MemberList_bench.Width
        MemberList_bench_H = Me.MemberList_bench.Height

        GroupBox5_L = Me.GroupBox5.Left
        GroupBox5_T = Me.GroupBox5.Top
        GroupBox5_W = Me.GroupBox5.Width
        GroupBox5_H = Me.GroupBox5.Height

        Button1_L = Me.Button1.Left
        Button1_T = Me.Button1.Top
        Button1_W = Me.Button1.Width
        Button1_H = Me.Button1.Height

        Button5_L = Me.Button5.Left
        Button5_T = Me.Button5.Top
        Button5_W = Me.Button5.Width
        Button5_H = Me.Button5.Height

        Button6_L = Me.Button6.Left
        Button6_T = Me.Button6.Top
        Button6_W = Me.Button6.Width
        Button6_H = Me.Button6.Height

        Button7_L = Me.Button7.Left
        Button7_T = Me.Button7.Top
        Button7_W = Me.Button7.Width
        Button7_H = Me.Button7.Height

        Button8_L = Me.Button8.Left
        Button8_T = Me.Button8.Top
        Button8_W = Me.Button8.Width
        Button8_H = Me.Button8.Height


        GroupBox6_L = Me.GroupBox6.Left
        GroupBox6_T = Me.GroupBox6.Top
        GroupBox6_W = Me.GroupBox6.Width
        GroupBox6_H = Me.GroupBox6.Height


        RadioButton4_L = Me.RadioButton4.Left
        RadioButton4_T = Me.RadioButton4.Top
        RadioButton4_W = Me.RadioButton4.Width
        RadioButton4_H = Me.RadioButton4.Height

        RadioButton1_L = Me.RadioButton1.Left
        RadioButton1_T = Me.RadioButton1.Top
        RadioButton1_W = Me.RadioButton1.Width
        RadioButton1_H = Me.RadioButton1.Height

        RadioButton2_L = Me.RadioButton2.Left
        RadioButton2_T = Me.RadioButton2.Top
        RadioButton2_W = Me.RadioButton2.Width
        RadioButton2_H = Me.RadioButton2.Height

        RadioButton3_L = Me.RadioButton3.Left
        RadioButton3_T = Me.RadioButton3.Top
        RadioButton3_W = Me.RadioButton3.Width
        RadioButton3_H = Me.RadioButton3.Height

        RadioButton5_L = Me.RadioButton5.Left
        RadioButton5_T = Me.RadioButton5.Top
        RadioButton5_W = Me.RadioButton5.Width
        RadioButton5_H = Me.RadioButton5.Height

        GroupBox2_L = Me.GroupBox2.Left
        GroupBox2_T = Me.GroupBox2.Top
        GroupBox2_W = Me.GroupBox2.Width
        GroupBox2_H = Me.GroupBox2.Height

        Button4_L = Me.Button4.Left
        Button4_T = Me.Button4.Top
        Button4_W = Me.Button4.Width
        Button4_H = Me.Button4.Height

        Team1_L = Me.Team1.Left
        Team1_T = Me.Team1.Top
        Team1_W = Me.Team1.Width
        Team1_H = Me.Team1.Height

        ComboBox1_L = Me.ComboBox1.Left
        ComboBox1_T = Me.ComboBox1.Top
        ComboBox1_W = Me.ComboBox1.Width
        ComboBox1_H = Me.ComboBox1.Height

        ListBox1_L = Me.ListBox1.Left
        ListBox1_T = Me.ListBox1.Top
        ListBox1_W = Me.ListBox1.Width
        ListBox1_H = Me.ListBox1.Height

        Team2_L = Me.Team2.Left
        Team2_T = Me.Team2.Top
        Team2_W = Me.Team2.Width
        Team2_H = Me.Team2.Height

        ComboBox2_L = Me.ComboBox2.Left
        ComboBox2_T = Me.ComboBox2.Top
        ComboBox2_W = Me.ComboBox2.Width
        ComboBox2_H = Me.ComboBox2.Height

        ListBox2_L = Me.ListBox2.Left
        ListBox2_T = Me.ListBox2.Top
        ListBox2_W = Me.ListBox2.Width
        ListBox2_H = Me.ListBox2.Height


        Team3_L = Me.Team3.Left
        Team3_T = Me.Team3.Top
        Team3_W = Me.Team3.Width
        Team3_H = Me.Team3.Height

        ComboBox3_L = Me.ComboBox3.Left
        ComboBox3_T = Me.ComboBox3.Top
        ComboBox3_W = Me.ComboBox3.Width
        ComboBox3_H = Me.ComboBox3.Height

        ListBox3_L = Me.ListBox3.Left
        ListBox3_T = Me.ListBox3.Top
        ListBox3_W = Me.ListBox3.Width
        ListBox3_H = Me.ListBox3.Height


        Team4_L = Me.Team4.Left
        Team4_T = Me.Team4.Top
        Team4_W = Me.Team4.Width
        Team4_H = Me.Team4.Height

        ComboBox4_L = Me.ComboBox4.Left
        ComboBox4_T = Me.ComboBox4.Top
        ComboBox4_W = Me.ComboBox4.Width
        ComboBox4_H = Me.ComboBox4.Height


        ListBox4_L = Me.ListBox4.Left
        ListBox4_T = Me.ListBox4.Top
        ListBox4_W = Me.ListBox4.Width
        ListBox4_H = Me.ListBox4.Height

        Label_Member_Now_L = Me.Label_Member_Now.Left
        Label_Member_Now_T = Me.Label_Member_Now.Top
        Label_Member_Now_W = Me.Label_Member_Now.Width
        Label_Member_Now_H = Me.Label_Member_Now.Height

        Label4_L = Me.Label4.Left
        Label4_T = Me.Label4.Top
        Label4_W = Me.Label4.Width
        Label4_H = Me.Label4.Height

        Label3_L = Me.Label3.Left
        Label3_T = Me.Label3.Top
        Label3_W = Me.Label3.Width
        Label3_H = Me.Label3.Height

        MEMBER_MAX_TMP_L = Me.MEMBER_MAX_TMP.Left
        MEMBER_MAX_TMP_T = Me.MEMBER_MAX_TMP.Top
        MEMBER_MAX_TMP_W = Me.MEMBER_MAX_TMP.Width
        MEMBER_MAX_TMP_H = Me.MEMBER_MAX_TMP.Height

        Label2_L = Me.Label2.Left
        Label2_T = Me.Label2.Top
        Label2_W = Me.Label2.Width
        Label2_H = Me.Label2.Height

        GroupBox7_L = Me.GroupBox7.Left
        GroupBox7_T = Me.GroupBox7.Top
        GroupBox7_W = Me.GroupBox7.Width
        GroupBox7_H = Me.GroupBox7.Height

        Name_Box_To_Find_L = Me.Name_Box_To_Find.Left
        Name_Box_To_Find_T = Me.Name_Box_To_Find.Top
        Name_Box_To_Find_W = Me.Name_Box_To_Find.Width
        Name_Box_To_Find_H = Me.Name_Box_To_Find.Height

        Button_Name_Box_To_Find_L = Me.Button_Name_Box_To_Find.Left
        Button_Name_Box_To_Find_T = Me.Button_Name_Box_To_Find.Top
        Button_Name_Box_To_Find_W = Me.Button_Name_Box_To_Find.Width
        Button_Name_Box_To_Find_H = Me.Button_Name_Box_To_Find.Height


        ' Button_Set_NameBox is captured last; a control added to the form needs its own four
        ' fields here and a matching call in Form1_Resize to take part in resizing.
        Button_Set_NameBox_L = Me.Button_Set_NameBox.Left
        Button_Set_NameBox_T = Me.Button_Set_NameBox.Top
        Button_Set_NameBox_W = Me.Button_Set_NameBox.Width
        Button_Set_NameBox_H = Me.Button_Set_NameBox.Height

    End Sub

    ''' <summary>
    ''' Copies every NameBox item into MemberList_s, grows MEMBER_MAX_TMP to fit, then has
    ''' memberlist_m_update repopulate MemberList_m. With an empty NameBox nothing is copied, but
    ''' the text is still cleared and MemberList_m is still refreshed.
    ''' </summary>
    Private Sub Button_Set_NameBox_Click(sender As Object, e As EventArgs) Handles Button_Set_NameBox.Click
        Dim cnt As Integer = 0
        Dim LP As Integer

        ' Both lists suspend painting here, and every path, including the empty-list jump, reaches
        ' the matching EndUpdate calls at the end.
        Me.MemberList_m.BeginUpdate()
        Me.NameBox.BeginUpdate()

        cnt = Me.NameBox.Items.Count()

        ' With zero items the jump skips the maximum check, the clearing of both member lists and
        ' the copy loop, so MemberList_m and MemberList_s keep their current items.
        If cnt = 0 Then
            GoTo Button_Set_NameBox_Click_Exit
        End If

        ' The text is compared with the integer count as a number, so "10" with 12 items becomes
        ' "12", while "15" with 12 items stays "15"; the value is only ever raised here, never
        ' lowered.
        If MEMBER_MAX_TMP.Text < cnt Then
            MEMBER_MAX_TMP.Text = cnt
        End If
        ' member_max_update runs after the maximum may have been raised, so it sees the new value.
        Call member_max_update()

        ' Both lists are emptied before the copy so that MemberList_s ends up holding exactly the
        ' NameBox items, with no leftovers from an earlier click.
        Me.MemberList_m.Items.Clear()
        Me.MemberList_s.Items.Clear()

        ' Items are copied in NameBox order, index 0 first, so MemberList_s keeps the same order.
        For LP = 0 To Me.NameBox.Items.Count - 1 Step 1
            ' Each item is reached by moving the selection, so after the loop the last NameBox
            ' item is left selected, and selection-change handlers on NameBox run once per item.
            Me.NameBox.SelectedIndex = LP
            Me.MemberList_s.Items.Add(Me.NameBox.SelectedItem)

        Next

' The empty-list case jumps here, so the steps below run for both paths.
Button_Set_NameBox_Click_Exit:
        ' Clears the editable text of NameBox, which the selection loop above left showing the
        ' last item.
        Me.NameBox.Text = ""

        ' MemberList_m is refilled by memberlist_m_update after MemberList_s has been rebuilt, so
        ' it works from the new contents.
        Call memberlist_m_update()

        ' The same raise is repeated after memberlist_m_update, so MEMBER_MAX_TMP is again at
        ' least the item count even if that call set a smaller value; with zero items it only
        ' changes a negative value.
        If MEMBER_MAX_TMP.Text < cnt Then
            MEMBER_MAX_TMP.Text = cnt
        End If

        ' Ends the updates begun at the top, letting both lists repaint with their new contents.
        Me.MemberList_m.EndUpdate()
        Me.NameBox.EndUpdate()

    End Sub
    ''' <summary>
    ''' Passes each main control to Resize_Main_Com on every resize of the form; the set matches the
    ''' controls whose baselines Get_Main_Object_LTWH stores, although the labels around
    ''' MEMBER_MAX_TMP come earlier in this order than in the capture. MemberList_s is not in this
    ''' list.
    ''' </summary>
    Private Sub Form1_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Controls are handled one at a time in this order; a group box is passed before the
        ' controls listed after it.
        Call Resize_Main_Com(GroupBox1)
        Call Resize_Main_Com(Label1)
        Call Resize_Main_Com(NameBox)
        Call Resize_Main_Com(Button_NameBox_Item_Delete)
        Call Resize_Main_Com(Member_Add)
        Call Resize_Main_Com(GroupBox3)
        Call Resize_Main_Com(MemberList_m)
        Call Resize_Main_Com(Button2)
        Call Resize_Main_Com(Delete)
        Call Resize_Main_Com(Button3)
        Call Resize_Main_Com(GroupBox4)
        Call Resize_Main_Com(MemberList_bench)
        Call Resize_Main_Com(Label_Member_Now)
        Call Resize_Main_Com(Label4)
        Call Resize_Main_Com(Label3)
        Call Resize_Main_Com(MEMBER_MAX_TMP)
        Call Resize_Main_Com(Label2)
        Call Resize_Main_Com(GroupBox5)
        Call Resize_Main_Com(Button1)
        Call Resize_Main_Com(Button5)
        Call Resize_Main_Com(Button6)
        Call Resize_Main_Com(Button7)
        Call Resize_Main_Com(Button8)
        Call Resize_Main_Com(GroupBox6)
        Call Resize_Main_Com(RadioButton4)
        Call Resize_Main_Com(RadioButton1)
        Call Resize_Main_Com(RadioButton2)
        Call Resize_Main_Com(RadioButton3)
        Call Resize_Main_Com(RadioButton5)
        Call Resize_Main_Com(GroupBox2)
        Call Resize_Main_Com(Button4)
        Call Resize_Main_Com(Team1)
        Call Resize_Main_Com(ComboBox1)
        Call Resize_Main_Com(ListBox1)
        Call Resize_Main_Com(Team2)
        Call Resize_Main_Com(ComboBox2)
        Call Resize_Main_Com(ListBox2)
        Call Resize_Main_Com(Team3)
        Call Resize_Main_Com(ComboBox3)
        Call Resize_Main_Com(ListBox3)
        Call Resize_Main_Com(Team4)
        Call Resize_Main_Com(ComboBox4)
        Call Resize_Main_Com(ListBox4)
        Call Resize_Main_Com(GroupBox7)
        Call Resize_Main_Com(Name_Box_To_Find)
        Call Resize_Main_Com(Button_Name_Box_To_Find)
        Call Resize_Main_Com(Button_Set_NameBox)
    End Sub

#End Region

End Class
End Namespace
