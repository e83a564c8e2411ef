' Draws a rotationally symmetric pattern: pressing a mouse button on the picture box and dragging
' stamps small squares at the pointer and at n copies turned evenly around the canvas centre. Each
' stamp converts the pointer to centre-based polar form, rotates it and converts it back, using
' the shared canvas size pb_w and pb_h. Every change draws on a copy of the bitmap and swaps it in
' after disposing the old image. Loading or resizing resets the size and blanks the canvas.
Imports System.Drawing.Imaging
Imports System.Drawing

Namespace Kaleidoscope
Public Class Kaleidoscope_frm


    Private Sub Kaleidoscope_frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Here Adjust the size appropriately
        pb_w = 400
        pb_h = 300
        pb2 = pictureBox2

        pb2.Width = pb_w
        pb2.Height = pb_h

        Me.Width = pb_w + 30
        Me.Height = pb_h + 80

        Call setImg()

        mclr = Color.Blue
        Label1.ForeColor = mclr

        clicked = False
        ' SizeChanged rebuilds the canvas only from here on, so resize events raised during setup
        ' and by the size assignments above are ignored.
        bStarted = True

    End Sub
    Private Sub Kaleidoscope_frm_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

        ' The 100 limits keep the canvas at least 70 by 20, so the bitmap size stays positive. A
        ' resize replaces the drawing with a blank canvas.
        If (bStarted) And (Me.Width >= 100) And (Me.Height >= 100) Then
            pb_w = Me.Width - 30
            pb_h = Me.Height - 80
            pb2.Width = pb_w
            pb2.Height = pb_h

            Call setImg()
        End If

    End Sub
    Private Sub setImg()
        If pb2.Image IsNot Nothing Then pb2.Image.Dispose()
        ' A blank bitmap at the new size is made first so that the copy below gets these
        ' dimensions.
        pb2.Image = New Bitmap(pb_w, pb_h, PixelFormat.Format24bppRgb)
        Dim img1 As New Bitmap(pb2.Image)
        Dim g As Graphics = Graphics.FromImage(img1)

        g.FillRectangle(Brushes.White, 0, 0, pb_w, pb_h)
        g.Dispose()
        pb2.Image.Dispose()
        pb2.Image = img1
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim img1 As New Bitmap(pb2.Image)
        Dim g As Graphics = Graphics.FromImage(img1)

        g.FillRectangle(Brushes.White, 0, 0, pb_w, pb_h)
        g.Dispose()
        pb2.Image.Dispose()
        pb2.Image = img1

    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        If ColorDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then

            mclr = ColorDialog1.Color
            Label1.ForeColor = mclr

        End If

    End Sub
    Private Sub pictureBox2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pictureBox2.MouseDown

        clicked = True

        Call setPn(e)

    End Sub
    Private Sub pictureBox2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pictureBox2.MouseMove

        If clicked Then Call setPn(e)

    End Sub
    Private Sub pictureBox2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pictureBox2.MouseUp

        clicked = False

    End Sub
    Private Sub setPn(ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim n As Integer
        Try
            ' The text is converted implicitly, and text that cannot be converted falls back to 7.
            ' A value of 0 or less leaves the loop below without passes.
            n = TextBox1.Text
        Catch ex As Exception
            n = 7
        End Try

        Dim img1 As New Bitmap(pb2.Image)
        Dim g As Graphics = Graphics.FromImage(img1)

        Dim p = New Pen(mclr, 3)

        Dim dblPx As Double = ox2px(e.X)
        Dim dblPy As Double = oy2py(e.Y)

        Dim dblR As Double = Math.Sqrt((dblPx ^ 2) + (dblPy ^ 2))
        Dim dblTh As Double

        If dblR = 0 Then
            dblTh = 0
        Else
            ' Acos gives 0 to pi, and the sign of the y offset extends this to a full turn. On a
            ' 400 by 300 canvas with n = 4, a click at (250, 100) gives px 50, py -50, r about
            ' 70.7 and -45 degrees, so squares land at -45, 45, 135 and 225 degrees around (200,
            ' 150).
            dblTh = Math.Acos(dblPx / dblR) * getHg(dblPy)
        End If
        Dim dblTh_Deg As Double = dblTh * 180 / Math.PI

        Dim i As Integer

        Dim a As Double = 360 / n
        Dim sX As Double
        Dim sY As Double
        For i = 0 To n - 1
            sX = dblR * Math.Cos((dblTh_Deg + a * i) / 180 * Math.PI)
            sY = dblR * Math.Sin((dblTh_Deg + a * i) / 180 * Math.PI)

            sX = px2ox(sX)
            sY = py2oy(sY)
            g.DrawRectangle(p, CInt(sX), CInt(sY), 3, 3)
        Next

        g.Dispose()
        p.Dispose()
        pb2.Image.Dispose()
        pb2.Image = img1
    End Sub
    ''' <summary>
    ''' Returns the sign of p and treats 0 as positive.
    ''' </summary>
    Private Function getHg(ByVal p As Integer) As Integer

        If p = 0 Then
            Return 1
        Else
            Return p / Math.Abs(p)
        End If

    End Function
    ''' <summary>
    ''' Picture box pixels become offsets from the canvas centre, and the result is rounded to
    ''' Integer.
    ''' </summary>
    Private Function ox2px(ByVal ox As Integer) As Integer

        Return ox - (pb_w / 2)

    End Function
    Private Function px2ox(ByVal px As Integer) As Integer

        Return px + (pb_w / 2)

    End Function
    Private Function oy2py(ByVal oy As Integer) As Integer

        Return oy - (pb_h / 2)

    End Function
    Private Function py2oy(ByVal py As Integer) As Integer

        Return py + (pb_h / 2)

    End Function
    Private Function sClr(ByVal p As Integer) As Integer
        Try
            If p > 255 Then p = 255
            If p < 0 Then p = 0
            Return p
        Catch ex As Exception
            Return 0
        End Try
    End Function
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim dia As New SaveFileDialog
        ' The suggested name comes from the current time. The image is saved only if the dialog
        ' returns OK.
        dia.FileName = Format(Now, "yyyyMMdd_HHmmss") & ".png"
        If dia.ShowDialog = Windows.Forms.DialogResult.OK Then pb2.Image.Save(dia.FileName, Imaging.ImageFormat.Png)
    End Sub


    ''' <summary>
    ''' Set between MouseDown and MouseUp, so MouseMove draws only while a button is held.
    ''' </summary>
    Dim clicked As Boolean
    Dim mclr As Color
    Dim pb2 As PictureBox
    Dim pb_w As Integer
    Dim pb_h As Integer

    Private bStarted As Boolean = False
End Class
End Namespace
