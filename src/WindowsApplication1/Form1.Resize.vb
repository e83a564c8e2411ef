' Resizes one form control in proportion to the form's current size, using a stored left, top,
' width and height kept for each control listed here. The caller passes the control as a
' late-bound Object. The method first calls Get_Main_Object_LTWH, then picks the branch whose
' string equals the control's Name. That branch rewrites the control's four bounds from the
' matching _L, _T, _W and _H fields. Horizontal values are scaled against BASE_W and vertical
' values against BASE_H, so every listed control changes by the same two ratios as the form, while
' unlisted controls keep their bounds.
Namespace WindowsApplication1
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Resize Code"

    ''' <summary>
    ''' The control is taken as Object, so ojt.name and the bound assignments below are resolved at
    ''' run time by late binding. Passing Nothing, or an object without Name, Left, Top, Width and
    ''' Height members, fails at the first such access instead of at compile time.
    ''' </summary>
    Private Sub Resize_Main_Com(ByVal ojt As Object)

        ' This call runs on every call and before any stored field is read, so each branch below
        ' works from the values present after it returns.
        Call Get_Main_Object_LTWH()

        ' The Name is compared against fixed strings. Renaming a control therefore requires
        ' changing both its Case string and its four field names. A Name that matches no Case
        ' leaves the control untouched, since there is no Case Else.
        Select Case ojt.name
        
            'Main GUI START
            Case Is = "GroupBox1"
                ' Each bound is computed as the stored value divided by the base size, times the
                ' current form size. For example, with GroupBox1_L = 100, BASE_W = 800 and
                ' Me.Width = 1200, 100 / 800 * 1200 gives 150. The / operator yields a Double, so
                ' a ratio below one is kept as a fraction instead of becoming zero.
                ojt.Left = GroupBox1_L / BASE_W * Me.Width
                ' Top uses the height ratio, not the width ratio. With GroupBox1_T = 60, BASE_H =
                ' 600 and Me.Height = 450, 60 / 600 * 450 gives 45, so vertical positions shrink
                ' when only the form's height drops.
                ojt.Top = GroupBox1_T / BASE_H * Me.Height
                ' Me.Width is the form's outer width including its border, so the ratios follow
                ' the window's full size rather than its client area.
                ojt.Width = GroupBox1_W / BASE_W * Me.Width
                ' Width and height scale independently, so a control's proportions follow the
                ' form's. Halving only the form's height halves this value while the width stays
                ' the same.
                ojt.Height = GroupBox1_H / BASE_H * Me.Height
            Case Is = "Label1"
                ' The Double result is converted when assigned to an integer bound, rounding to
                ' the nearest whole pixel with halves going to the even neighbour. For example,
                ' 12.5 becomes 12 and 13.5 becomes 14.
                ojt.Left = Label1_L / BASE_W * Me.Width
                ojt.Top = Label1_T / BASE_H * Me.Height
                ojt.Width = Label1_W / BASE_W * Me.Width
                ojt.Height = Label1_H / BASE_H * Me.Height
            Case Is = "NameBox"
                ' If BASE_W or BASE_H is zero, these divisions cannot produce a value that fits an
                ' integer bound, so the line throws instead of setting a size.
                ojt.Left = NameBox_L / BASE_W * Me.Width
                ojt.Top = NameBox_T / BASE_H * Me.Height
                ojt.Width = NameBox_W / BASE_W * Me.Width
                ojt.Height = NameBox_H / BASE_H * Me.Height
            Case Is = "Button_NameBox_Item_Delete"
                ojt.Left = Button_NameBox_Item_Delete_L / BASE_W * Me.Width
                ojt.Top = Button_NameBox_Item_Delete_T / BASE_H * Me.Height
                ojt.Width = Button_NameBox_Item_Delete_W / BASE_W * Me.Width
                ojt.Height = Button_NameBox_Item_Delete_H / BASE_H * Me.Height
            Case Is = "Member_Add"
                ojt.Left = Member_Add_L / BASE_W * Me.Width
                ojt.Top = Member_Add_T / BASE_H * Me.Height
                ojt.Width = Member_Add_W / BASE_W * Me.Width
                ojt.Height = Member_Add_H / BASE_H * Me.Height
            Case Is = "GroupBox3"
                ojt.Left = GroupBox3_L / BASE_W * Me.Width
                ojt.Top = GroupBox3_T / BASE_H * Me.Height
                ojt.Width = GroupBox3_W / BASE_W * Me.Width
                ojt.Height = GroupBox3_H / BASE_H * Me.Height
            ' Every result is recomputed from the stored fields, never from the control's current
            ' bounds. Repeated resizes therefore do not accumulate rounding error: growing the
            ' form and shrinking it back returns each control to the same pixels.
            Case Is = "MemberList_m"
                ojt.Left = MemberList_m_L / BASE_W * Me.Width
                ojt.Top = MemberList_m_T / BASE_H * Me.Height
                ojt.Width = MemberList_m_W / BASE_W * Me.Width
                ojt.Height = MemberList_m_H / BASE_H * Me.Height
            Case Is = "Button2"
                ojt.Left = Button2_L / BASE_W * Me.Width
                ojt.Top = Button2_T / BASE_H * Me.Height
                ojt.Width = Button2_W / BASE_W * Me.Width
                ojt.Height = Button2_H / BASE_H * Me.Height
            Case Is = "Delete"
                ojt.Left = Delete_L / BASE_W * Me.Width
                ojt.Top = Delete_T / BASE_H * Me.Height
                ojt.Width = Delete_W / BASE_W * Me.Width
                ojt.Height = Delete_H / BASE_H * Me.Height
            Case Is = "Button3"
                ojt.Left = Button3_L / BASE_W * Me.Width
                ojt.Top = Button3_T / BASE_H * Me.Height
                ojt.Width = Button3_W / BASE_W * Me.Width
                ojt.Height = Button3_H / BASE_H * Me.Height
            Case Is = "GroupBox4"
                ojt.Left = GroupBox4_L / BASE_W * Me.Width
                ojt.Top = GroupBox4_T / BASE_H * Me.Height
                ojt.Width = GroupBox4_W / BASE_W * Me.Width
                ojt.Height = GroupBox4_H / BASE_H * Me.Height
            Case Is = "MemberList_bench"
                ojt.Left = MemberList_bench_L / BASE_W * Me.Width
                ojt.Top = MemberList_bench_T / BASE_H * Me.Height
                ojt.Width = MemberList_bench_W / BASE_W * Me.Width
                ojt.Height = MemberList_bench_H / BASE_H * Me.Height
            Case Is = "GroupBox5"
                ojt.Left = GroupBox5_L / BASE_W * Me.Width
                ojt.Top = GroupBox5_T / BASE_H * Me.Height
                ojt.Width = GroupBox5_W / BASE_W * Me.Width
                ojt.Height = GroupBox5_H / BASE_H * Me.Height
            Case Is = "Button1"
                ojt.Left = Button1_L / BASE_W * Me.Width
                ojt.Top = Button1_T / BASE_H * Me.Height
                ojt.Width = Button1_W / BASE_W * Me.Width
                ojt.Height = Button1_H / BASE_H * Me.Height
            Case Is = "Button5"
                ojt.Left = Button5_L / BASE_W * Me.Width
                ojt.Top = Button5_T / BASE_H * Me.Height
                ojt.Width = Button5_W / BASE_W * Me.Width
                ojt.Height = Button5_H / BASE_H * Me.Height
            Case Is = "Button6"
                ojt.Left = Button6_L / BASE_W * Me.Width
                ojt.Top = Button6_T / BASE_H * Me.Height
                ojt.Width = Button6_W / BASE_W * Me.Width
                ojt.Height = Button6_H / BASE_H * Me.Height
            Case Is = "Button7"
                ojt.Left = Button7_L / BASE_W * Me.Width
                ojt.Top = Button7_T / BASE_H * Me.Height
                ojt.Width = Button7_W / BASE_W * Me.Width
                ojt.Height = Button7_H / BASE_H * Me.Height
            Case Is = "Button8"
                ojt.Left = Button8_L / BASE_W * Me.Width
                ojt.Top = Button8_T / BASE_H * Me.Height
                ojt.Width = Button8_W / BASE_W * Me.Width
                ojt.Height = Button8_H / BASE_H * Me.Height
            Case Is = "GroupBox6"
                ojt.Left = GroupBox6_L / BASE_W * Me.Width
                ojt.Top = GroupBox6_T / BASE_H * Me.Height
                ojt.Width = GroupBox6_W / BASE_W * Me.Width
                ojt.Height = GroupBox6_H / BASE_H * Me.Height
            ' The radio buttons are scaled individually like any other control, each from its own
            ' four fields. Their relative spacing follows the form only because all of them share
            ' the same two ratios.
            Case Is = "RadioButton4"
                ojt.Left = RadioButton4_L / BASE_W * Me.Width
                ojt.Top = RadioButton4_T / BASE_H * Me.Height
                ojt.Width = RadioButton4_W / BASE_W * Me.Width
                ojt.Height = RadioButton4_H / BASE_H * Me.Height
            Case Is = "RadioButton1"
                ojt.Left = RadioButton1_L / BASE_W * Me.Width
                ojt.Top = RadioButton1_T / BASE_H * Me.Height
                ojt.Width = RadioButton1_W / BASE_W * Me.Width
                ojt.Height = RadioButton1_H / BASE_H * Me.Height
            Case Is = "RadioButton2"
                ojt.Left = RadioButton2_L / BASE_W * Me.Width
                ojt.Top = RadioButton2_T / BASE_H * Me.Height
                ojt.Width = RadioButton2_W / BASE_W * Me.Width
                ojt.Height = RadioButton2_H / BASE_H * Me.Height
            Case Is = "RadioButton3"
                ojt.Left = RadioButton3_L / BASE_W * Me.Width
                ojt.Top = RadioButton3_T / BASE_H * Me.Height
                ojt.Width = RadioButton3_W / BASE_W * Me.Width
                ojt.Height = RadioButton3_H / BASE_H * Me.Height
            Case Is = "RadioButton5"
                ojt.Left = RadioButton5_L / BASE_W * Me.Width
                ojt.Top = RadioButton5_T / BASE_H * Me.Height
                ojt.Width = RadioButton5_W / BASE_W * Me.Width
                ojt.Height = RadioButton5_H / BASE_H * Me.Height
            ' Each branch reads only its own four fields. Only the first Case whose string matches
            ' runs, so the order of the branches does not affect the result.
            Case Is = "GroupBox2"
                ojt.Left = GroupBox2_L / BASE_W * Me.Width
                ojt.Top = GroupBox2_T / BASE_H * Me.Height
                ojt.Width = GroupBox2_W / BASE_W * Me.Width
                ojt.Height = GroupBox2_H / BASE_H * Me.Height
            Case Is = "Button4"
                ojt.Left = Button4_L / BASE_W * Me.Width
                ojt.Top = Button4_T / BASE_H * Me.Height
                ojt.Width = Button4_W / BASE_W * Me.Width
                ojt.Height = Button4_H / BASE_H * Me.Height
            Case Is = "Team1"
                ' For a listed control, the four assignments run in a fixed order (left, top,
                ' width, height), and each one takes effect on the control as it is made.
                ojt.Left = Team1_L / BASE_W * Me.Width
                ojt.Top = Team1_T / BASE_H * Me.Height
                ojt.Width = Team1_W / BASE_W * Me.Width
                ojt.Height = Team1_H / BASE_H * Me.Height
            Case Is = "ComboBox1"
                ojt.Left = ComboBox1_L / BASE_W * Me.Width
                ojt.Top = ComboBox1_T / BASE_H * Me.Height
                ojt.Width = ComboBox1_W / BASE_W * Me.Width
                ojt.Height = ComboBox1_H / BASE_H * Me.Height
            Case Is = "ListBox1"
                ojt.Left = ListBox1_L / BASE_W * Me.Width
                ojt.Top = ListBox1_T / BASE_H * Me.Height
                ojt.Width = ListBox1_W / BASE_W * Me.Width
                ojt.Height = ListBox1_H / BASE_H * Me.Height
            Case Is = "Team2"
                ojt.Left = Team2_L / BASE_W * Me.Width
                ojt.Top = Team2_T / BASE_H * Me.Height
                ojt.Width = Team2_W / BASE_W * Me.Width
                ojt.Height = Team2_H / BASE_H * Me.Height
            Case Is = "ComboBox2"
                ojt.Left = ComboBox2_L / BASE_W * Me.Width
                ojt.Top = ComboBox2_T / BASE_H * Me.Height
                ojt.Width = ComboBox2_W / BASE_W * Me.Width
                ojt.Height = ComboBox2_H / BASE_H * Me.Height
            Case Is = "ListBox2"
                ojt.Left = ListBox2_L / BASE_W * Me.Width
                ojt.Top = ListBox2_T / BASE_H * Me.Height
                ojt.Width = ListBox2_W / BASE_W * Me.Width
                ojt.Height = ListBox2_H / BASE_H * Me.Height
            Case Is = "Team3"
                ojt.Left = Team3_L / BASE_W * Me.Width
                ojt.Top = Team3_T / BASE_H * Me.Height
                ojt.Width = Team3_W / BASE_W * Me.Width
                ojt.Height = Team3_H / BASE_H * Me.Height
            Case Is = "ComboBox3"
                ojt.Left = ComboBox3_L / BASE_W * Me.Width
                ojt.Top = ComboBox3_T / BASE_H * Me.Height
                ojt.Width = ComboBox3_W / BASE_W * Me.Width
                ojt.Height = ComboBox3_H / BASE_H * Me.Height
            Case Is = "ListBox3"
                ojt.Left = ListBox3_L / BASE_W * Me.Width
                ojt.Top = ListBox3_T / BASE_H * Me.Height
                ojt.Width = ListBox3_W / BASE_W * Me.Width
                ojt.Height = ListBox3_H / BASE_H * Me.Height
            Case Is = "Team4"
                ojt.Left = Team4_L / BASE_W * Me.Width
                ojt.Top = Team4_T / BASE_H * Me.Height
                ojt.Width = Team4_W / BASE_W * Me.Width
                ojt.Height = Team4_H / BASE_H * Me.Height
            Case Is = "ComboBox4"
                ojt.Left = ComboBox4_L / BASE_W * Me.Width
                ojt.Top = ComboBox4_T / BASE_H * Me.Height
                ojt.Width = ComboBox4_W / BASE_W * Me.Width
                ojt.Height = ComboBox4_H / BASE_H * Me.Height
            Case Is = "ListBox4"
                ojt.Left = ListBox4_L / BASE_W * Me.Width
                ojt.Top = ListBox4_T / BASE_H * Me.Height
                ojt.Width = ListBox4_W / BASE_W * Me.Width
                ojt.Height = ListBox4_H / BASE_H * Me.Height
            Case Is = "Label_Member_Now"
                ojt.Left = Label_Member_Now_L / BASE_W * Me.Width
                ojt.Top = Label_Member_Now_T / BASE_H * Me.Height
                ojt.Width = Label_Member_Now_W / BASE_W * Me.Width
                ojt.Height = Label_Member_Now_H / BASE_H * Me.Height
            Case Is = "Label4"
                ojt.Left = Label4_L / BASE_W * Me.Width
                ojt.Top = Label4_T / BASE_H * Me.Height
                ojt.Width = Label4_W / BASE_W * Me.Width
                ojt.Height = Label4_H / BASE_H * Me.Height
            Case Is = "Label3"
                ojt.Left = Label3_L / BASE_W * Me.Width
                ojt.Top = Label3_T / BASE_H * Me.Height
                ojt.Width = Label3_W / BASE_W * Me.Width
                ' A small stored size can round down to nothing. For example, a stored height of 1
                ' scaled by 450 / 600 gives 0.75, which rounds to 1, but at 300 / 600 it gives 0.5
                ' and rounds to 0.
                ojt.Height = Label3_H / BASE_H * Me.Height
            Case Is = "MEMBER_MAX_TMP"
                ' A field-name prefix must match the control's Name exactly. MEMBER_MAX_TMP uses
                ' the same uppercase spelling in both the Case string and its four fields.
                ojt.Left = MEMBER_MAX_TMP_L / BASE_W * Me.Width
                ojt.Top = MEMBER_MAX_TMP_T / BASE_H * Me.Height
                ojt.Width = MEMBER_MAX_TMP_W / BASE_W * Me.Width
                ojt.Height = MEMBER_MAX_TMP_H / BASE_H * Me.Height
            Case Is = "Label2"
                ojt.Left = Label2_L / BASE_W * Me.Width
                ojt.Top = Label2_T / BASE_H * Me.Height
                ojt.Width = Label2_W / BASE_W * Me.Width
                ojt.Height = Label2_H / BASE_H * Me.Height
            Case Is = "GroupBox7"
                ojt.Left = GroupBox7_L / BASE_W * Me.Width
                ojt.Top = GroupBox7_T / BASE_H * Me.Height
                ojt.Width = GroupBox7_W / BASE_W * Me.Width
                ojt.Height = GroupBox7_H / BASE_H * Me.Height
            Case Is = "Name_Box_To_Find"
                ' The search box and its button are scaled by separate fields. Their edges only
                ' stay aligned at other sizes if their stored values line up, because each edge is
                ' rounded on its own.
                ojt.Left = Name_Box_To_Find_L / BASE_W * Me.Width
                ojt.Top = Name_Box_To_Find_T / BASE_H * Me.Height
                ojt.Width = Name_Box_To_Find_W / BASE_W * Me.Width
                ojt.Height = Name_Box_To_Find_H / BASE_H * Me.Height
            Case Is = "Button_Name_Box_To_Find"
                ojt.Left = Button_Name_Box_To_Find_L / BASE_W * Me.Width
                ojt.Top = Button_Name_Box_To_Find_T / BASE_H * Me.Height
                ojt.Width = Button_Name_Box_To_Find_W / BASE_W * Me.Width
                ojt.Height = Button_Name_Box_To_Find_H / BASE_H * Me.Height
            Case Is = "Button_Set_NameBox"
                ' This is the last listed control. A control added to the form needs its own Case
                ' here and four matching fields, or it keeps its current bounds while the listed
                ' controls are scaled.
                ojt.Left = Button_Set_NameBox_L / BASE_W * Me.Width
                ojt.Top = Button_Set_NameBox_T / BASE_H * Me.Height
                ojt.Width = Button_Set_NameBox_W / BASE_W * Me.Width
                ojt.Height = Button_Set_NameBox_H / BASE_H * Me.Height
            End Select

    End Sub

#End Region


End Class
End Namespace
