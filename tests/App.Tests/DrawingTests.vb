Imports Kaleidoscope

''' <summary>Program B, the drawing kaleidoscope カレイド (jobs B1 to B4), through its real form.</summary>
Public Class DrawingTests
    ''' <summary>
    ''' Shows a fresh form and pumps pending window messages with DoEvents, so its load and first
    ''' layout have run before a test reads the canvas.
    ''' </summary>
    Private Shared Function Open() As Kaleidoscope_frm
        Ui.Start()
        Dim f As New Kaleidoscope_frm()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>A drag on the canvas through the given canvas points, as the mouse gives it.</summary>
    Private Shared Sub Drag(ByVal f As Kaleidoscope_frm, ByVal ParamArray points() As Point)
        ' Calls Control's protected OnMouseDown, OnMouseMove and OnMouseUp on pictureBox2 through
        ' reflection, which raises the same events a real left-button drag would; points are in
        ' the picture box's own coordinates.
        Dim raise = Sub(name As String, p As Point) GetType(Control).GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(
                        f.pictureBox2, {New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0)})
        raise("OnMouseDown", points(0))
        For Each p In points.Skip(1)
            raise("OnMouseMove", p)
        Next
        ' Up is raised at the last point, so a single point gives a press and release in place
        ' with no move, which B2 shows is enough to stamp once.
        raise("OnMouseUp", points.Last())
    End Sub

    ''' <summary>Whether the stamp drawn at canvas offset (dx, dy) from the centre has the colour.</summary>
    Private Shared Function Stamped(ByVal f As Kaleidoscope_frm, ByVal dx As Integer, ByVal dy As Integer, ByVal colour As Color) As Boolean
        Dim img = CType(f.pictureBox2.Image, Bitmap)
        ' The +1 matches where the form puts a stamp: on the 400 by 300 canvas, offset (60, 0)
        ' reads pixel (261, 151). ToArgb is compared because Color equality also compares names,
        ' so Color.Blue would not equal the bitmap's unnamed blue.
        Return img.GetPixel(img.Width \ 2 + dx + 1, img.Height \ 2 + dy + 1).ToArgb() = colour.ToArgb()
    End Function

    ''' <summary>
    ''' Counts every pixel that is not pure white; 0 means the canvas is untouched.
    ''' </summary>
    Private Shared Function Painted(ByVal f As Kaleidoscope_frm) As Integer
        Dim img = CType(f.pictureBox2.Image, Bitmap)
        Dim count = 0
        For x = 0 To img.Width - 1
            For y = 0 To img.Height - 1
                If img.GetPixel(x, y).ToArgb() <> Color.White.ToArgb() Then count += 1
            Next
        Next
        Return count
    End Function

    <Fact>
    Public Sub B1_Start_gives_a_white_400_by_300_canvas()
        Ui.Run(Sub()
                   Dim f = Open()
                   Assert.Equal("カレイド", f.Text)
                   Assert.Equal(New Size(400, 300), f.pictureBox2.Image.Size)
                   Assert.Equal(0, Painted(f))
                   Assert.Equal("3", f.TextBox1.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub B2_A_drag_stamps_each_point_n_times_around_the_centre()
        Ui.Run(Sub()
                   Dim f = Open()
                   Dim before = f.pictureBox2.Image
                   ' Point (260, 150) lies 60 right of the centre (200, 150); with the default 3
                   ' copies the other stamps fall at 120 and 240 degrees: 60·cos 120° = -30 and
                   ' 60·sin 120° ≈ 52, hence (-30, ±52).
                   Drag(f, New Point(260, 150))
                   ' Reading Width of a disposed Bitmap throws ArgumentException, so this requires
                   ' the drag to replace the canvas image and dispose the old one.
                   Assert.Throws(Of ArgumentException)(Function() before.Width)
                   Assert.True(Stamped(f, 60, 0, Color.Blue))
                   Assert.True(Stamped(f, -30, 52, Color.Blue))
                   Assert.True(Stamped(f, -30, -52, Color.Blue))
                   Assert.False(Stamped(f, 0, 60, Color.Blue))
                   f.Button1.PerformClick()
                   f.TextBox1.Text = "4"
                   ' Button1 has cleared the canvas; a move from offset (0, -60) to (0, -70) with
                   ' 4 copies rotates each point by quarter turns.
                   Drag(f, New Point(200, 90), New Point(200, 80))
                   For Each d In {New Point(0, -60), New Point(60, 0), New Point(0, 60), New Point(-60, 0), New Point(0, -70), New Point(-70, 0)}
                       Assert.True(Stamped(f, d.X, d.Y, Color.Blue), d.ToString())
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub B2_Text_that_is_no_number_draws_7_and_0_draws_nothing()
        Ui.Run(Sub()
                   Dim f = Open()
                   f.TextBox1.Text = "0"
                   Drag(f, New Point(260, 150))
                   Assert.Equal(0, Painted(f))
                   f.TextBox1.Text = "x"
                   ' Non-numeric text must fall back to 7 copies; the point is 70 right of centre,
                   ' so stamps are expected 70 out along each seventh of a turn.
                   Drag(f, New Point(270, 150))
                   For i = 0 To 6
                       Dim a = i * 2 * Math.PI / 7
                       Assert.True(Stamped(f, CInt(70 * Math.Cos(a)), CInt(70 * Math.Sin(a)), Color.Blue), i.ToString())
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub B3_Clear_colour_and_save()
        Ui.Run(Sub()
                   Dim f = Open()
                   ' Button2 opens the colour dialog; afterwards Label1's text colour shows the
                   ' chosen drawing colour.
                   Ui.Answer(Sub() f.Button2.PerformClick(), New Action(Of Form)(Sub(d)
                                                                                    OptionTests.PickColour(d, Color.Red)
                                                                                    Ui.Press(d, "OK")
                                                                                End Sub))
                   Assert.Equal(Color.Red.ToArgb(), f.Label1.ForeColor.ToArgb())
                   Drag(f, New Point(260, 150))
                   Assert.True(Stamped(f, 60, 0, Color.Red))
                   Dim file = IO.Path.Combine(Environment.CurrentDirectory, "drawing.png")
                   Dim proposed = ""
                   Ui.Answer(Sub() f.Button3.PerformClick(), New Action(Of Form)(Sub(d)
                                                                                    ' Reads the proposed name from the save dialog's
                                                                                    ' editable name box before the real path is typed
                                                                                    ' over it.
                                                                                    proposed = Ui.Descendants(d).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text
                                                                                    OptionTests.ChooseFile(d, file)
                                                                                End Sub))
                   Assert.Matches("^\d{8}_\d{6}\.png$", proposed)
                   Using saved As New Bitmap(file)
                       ' The saved PNG keeps canvas coordinates: this is the very pixel Stamped(f,
                       ' 60, 0) reads.
                       Assert.Equal(Color.Red.ToArgb(), saved.GetPixel(261, 151).ToArgb())
                   End Using
                   f.Button1.PerformClick()
                   Assert.Equal(0, Painted(f))
               End Sub)
    End Sub

    <Fact>
    Public Sub B4_Resizing_starts_a_blank_canvas_that_fills_the_window()
        Ui.Run(Sub()
                   Dim f = Open()
                   Drag(f, New Point(260, 150))
                   f.Size = New Size(600, 500)
                   Application.DoEvents()
                   ' The window grew to 600 by 500 and the canvas must follow at 570 by 420, 30
                   ' narrower and 80 shorter, as a new blank bitmap of the control's own size.
                   Assert.Equal(New Size(570, 420), f.pictureBox2.Image.Size)
                   Assert.Equal(New Size(570, 420), f.pictureBox2.Size)
                   Assert.Equal(0, Painted(f))
               End Sub)
    End Sub
End Class
