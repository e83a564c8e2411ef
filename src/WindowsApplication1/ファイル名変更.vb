Namespace WindowsApplication1
Public Class ファイル名変更

    ''' <summary>
    ''' The name that オプション put in TextBox1 before opening; handed back when the dialog is
    ''' closed without OK, so the pending rename keeps the old name.
    ''' </summary>
    Private Old_Name As String

    Private Sub ファイル名変更_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Visible Then
            Old_Name = TextBox1.Text
            TextBox1.Select()
        End If
    End Sub

    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        オプション.TextBox_File_Rename.Text = TextBox1.Text
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub ファイル名変更_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If DialogResult <> DialogResult.OK Then
            オプション.TextBox_File_Rename.Text = Old_Name
        End If
    End Sub
End Class
End Namespace
