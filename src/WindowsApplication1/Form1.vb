' Holds the designer-side part of Form1: cleanup of its component container, three WithEvents
' controls, and a large set of per-control position and size fields next to a base size of 1000 by
' 645. Most fields use Dim with no As clause, so they are typed Object and are left to code
' elsewhere in the class to fill and read. The constructor only runs InitializeComponent.
Namespace WindowsApplication1
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Form dispose still runs even if disposing the
        ' component container throws.
        Try
            ' When disposing is False, managed components are skipped and only the base class
            ' runs; the Nothing check covers a form whose container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers elsewhere in the class bind to these controls through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents Button_Name_Box_To_Find As System.Windows.Forms.Button
    Friend WithEvents Name_Box_To_Find As System.Windows.Forms.ComboBox
    Friend WithEvents Button_Set_NameBox As System.Windows.Forms.Button

    ''' <summary>
    ''' Class-level Dim with an initializer and no As clause gives an Object field, so these status
    ''' values are boxed Integers 0 and 1.
    ''' </summary>
    Dim APL_OK = 0
    Dim APL_NG = 1

    ''' <summary>
    ''' Like the status values, this base width and height of 1000 and 645 are stored as boxed
    ''' Integers in Object fields.
    ''' </summary>
    Dim BASE_W = 1000
    Dim BASE_H = 645

    ''' <summary>
    ''' This is the one typed field in the set, and it starts False.
    ''' </summary>
    Dim Get_Main_Object_LTWH_Flg As Boolean = False

    ''' <summary>
    ''' Each line declares four fields for one control, with the suffixes L, T, W and H; having
    ''' neither a type nor an initializer, each is an Object that stays Nothing until assigned, so
    ''' any arithmetic on them is late bound.
    ''' </summary>
    Dim GroupBox1_L, GroupBox1_T, GroupBox1_W, GroupBox1_H
    Dim Label1_L, Label1_T, Label1_W, Label1_H
    Dim NameBox_L, NameBox_T, NameBox_W, NameBox_H
    Dim Button_NameBox_Item_Delete_L, Button_NameBox_Item_Delete_T, Button_NameBox_Item_Delete_W, Button_NameBox_Item_Delete_H
    Dim Member_Add_L, Member_Add_T, Member_Add_W, Member_Add_H
    Dim GroupBox3_L, GroupBox3_T, GroupBox3_W, GroupBox3_H
    Dim MemberList_m_L, MemberList_m_T, MemberList_m_W, MemberList_m_H
    Dim Button2_L, Button2_T, Button2_W, Button2_H
    Dim Delete_L, Delete_T, Delete_W, Delete_H
    Dim Button3_L, Button3_T, Button3_W, Button3_H
    Dim GroupBox4_L, GroupBox4_T, GroupBox4_W, GroupBox4_H
    Dim MemberList_bench_L, MemberList_bench_T, MemberList_bench_W, MemberList_bench_H
    Dim GroupBox5_L, GroupBox5_T, GroupBox5_W, GroupBox5_H
    Dim Button1_L, Button1_T, Button1_W, Button1_H
    Dim Button5_L, Button5_T, Button5_W, Button5_H
    Dim Button6_L, Button6_T, Button6_W, Button6_H
    Dim Button7_L, Button7_T, Button7_W, Button7_H
    Dim Button8_L, Button8_T, Button8_W, Button8_H
    Dim GroupBox6_L, GroupBox6_T, GroupBox6_W, GroupBox6_H
    Dim RadioButton4_L, RadioButton4_T, RadioButton4_W, RadioButton4_H
    Dim RadioButton1_L, RadioButton1_T, RadioButton1_W, RadioButton1_H
    Dim RadioButton2_L, RadioButton2_T, RadioButton2_W, RadioButton2_H
    Dim RadioButton3_L, RadioButton3_T, RadioButton3_W, RadioButton3_H
    Dim RadioButton5_L, RadioButton5_T, RadioButton5_W, RadioButton5_H
    Dim GroupBox2_L, GroupBox2_T, GroupBox2_W, GroupBox2_H
    Dim Button4_L, Button4_T, Button4_W, Button4_H
    Dim Team1_L, Team1_T, Team1_W, Team1_H
    Dim ComboBox1_L, ComboBox1_T, ComboBox1_W, ComboBox1_H
    Dim ListBox1_L, ListBox1_T, ListBox1_W, ListBox1_H
    Dim Team2_L, Team2_T, Team2_W, Team2_H
    Dim ComboBox2_L, ComboBox2_T, ComboBox2_W, ComboBox2_H
    Dim ListBox2_L, ListBox2_T, ListBox2_W, ListBox2_H
    Dim Team3_L, Team3_T, Team3_W, Team3_H
    Dim ComboBox3_L, ComboBox3_T, ComboBox3_W, ComboBox3_H
    Dim ListBox3_L, ListBox3_T, ListBox3_W, ListBox3_H
    Dim Team4_L, Team4_T, Team4_W, Team4_H
    Dim ComboBox4_L, ComboBox4_T, ComboBox4_W, ComboBox4_H
    Dim ListBox4_L, ListBox4_T, ListBox4_W, ListBox4_H

    ''' <summary>
    ''' These follow the same four-field pattern as the block above.
    ''' </summary>
    Dim Label_Member_Now_L, Label_Member_Now_T, Label_Member_Now_W, Label_Member_Now_H
    Dim Label4_L, Label4_T, Label4_W, Label4_H
    Dim Label3_L, Label3_T, Label3_W, Label3_H
    Dim MEMBER_MAX_TMP_L, MEMBER_MAX_TMP_T, MEMBER_MAX_TMP_W, MEMBER_MAX_TMP_H
    Dim Label2_L, Label2_T, Label2_W, Label2_H
    Dim GroupBox7_L, GroupBox7_T, GroupBox7_W, GroupBox7_H
    Dim Name_Box_To_Find_L, Name_Box_To_Find_T, Name_Box_To_Find_W, Name_Box_To_Find_H
    Dim Button_Name_Box_To_Find_L, Button_Name_Box_To_Find_T, Button_Name_Box_To_Find_W, Button_Name_Box_To_Find_H
    Dim Button_Set_NameBox_L, Button_Set_NameBox_T, Button_Set_NameBox_W, Button_Set_NameBox_H


    Private VERSION As String = "1.0.2.4"

    ''' <summary>
    ''' InitializeComponent has to run here before anything touches the WithEvents controls, which
    ''' are Nothing until it assigns them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
End Namespace
