''' <summary>
''' Covers moving through the show: the timer's own steps, the arrow keys, the buttons, the slider
''' and mouse drags, plus random order and sorting. The tests follow sinkou as the current index
''' over the three pictures from h.Three(). Steps wrap modulo the list length.
''' </summary>
Public Class ShowTests

    <Fact>
    Public Sub ShowAdvancesByItselfAndWrapsAtTheEnd()
        Harness.UI(Sub()
                       Using h As New Harness()
                           h.Start(h.Three())
                           Down(h.F.PictureBox1, MouseButtons.Right, 10, 200)
                           ' A slider value of 3 gives 3 × 100 = 300 ms, shown as 0.3 seconds.
                           Scroll(h.F.f2.TrackBarjikan, 3)
                           Assert.Equal(300, h.F.Timer1.Interval)
                           Assert.Equal("0.3 秒", h.F.f2.Labeljikanhyouji.Text)
                           Dim seen As New List(Of Integer)
                           Dim sw = Diagnostics.Stopwatch.StartNew()
                           ' The test samples every 50 ms for 2 seconds and records sinkou only
                           ' when it changes. At 300 ms per step that is about six advances,
                           ' enough to pass the last index and wrap.
                           Do While sw.ElapsedMilliseconds < 2000
                               Harness.Pump(50)
                               If seen.Count = 0 OrElse seen.Last() <> h.F.sinkou Then seen.Add(h.F.sinkou)
                           Loop
                           Assert.Contains(2, seen)
                           ' Index 2 is the last of three pictures, and the value recorded after
                           ' it must be 0, which proves the show wraps. This also needs 2 not to
                           ' be the final sample.
                           Assert.Equal(0, seen(seen.IndexOf(2) + 1))
                           ' The counter label is 1-based: index 0 shows as 1/3.
                           Assert.Equal(CStr(h.F.sinkou + 1) & "/3", h.F.f2.Labelsinkouhyouji.Text)
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub ArrowKeysButtonsSwipeAndSliderMoveThroughTheShow()
        Harness.UI(Sub()
                       Using h As New Harness()
                           h.Start(h.Three())
                           Key(h.F, Keys.Down)
                           Assert.False(h.F.Timer1.Enabled)
                           Dim at0 = h.F.sinkou
                           Key(h.F, Keys.Left)
                           ' Left steps back one with wrap: (at0 + 2) Mod 3 is at0 − 1, so 0
                           ' becomes 2.
                           Assert.Equal((at0 + 2) Mod 3, h.F.sinkou)
                           Key(h.F, Keys.Right)
                           Assert.Equal(at0, h.F.sinkou)
                           Key(h.F, Keys.Up)
                           ' Up restarts the show and advances one step right away.
                           Assert.True(h.F.Timer1.Enabled)
                           Assert.Equal((at0 + 1) Mod 3, h.F.sinkou)

                           Down(h.F.PictureBox1, MouseButtons.Right, 10, 200)
                           h.F.f2.Buttonstop.PerformClick()
                           Assert.False(h.F.Timer1.Enabled)
                           h.F.f2.Buttontugi.PerformClick()
                           Assert.Equal((at0 + 2) Mod 3, h.F.sinkou)
                           h.F.f2.Buttonmae.PerformClick()
                           Assert.Equal((at0 + 1) Mod 3, h.F.sinkou)
                           DialogKey(h.F.f2, Keys.Right)
                           Assert.Equal((at0 + 2) Mod 3, h.F.sinkou)
                           ' A dialog key sent to f2 moves the show and does not leave TrackBar1
                           ' focused.
                           Assert.False(h.F.f2.TrackBar1.Focused)
                           DialogKey(h.F.f2, Keys.Left)
                           Assert.Equal((at0 + 1) Mod 3, h.F.sinkou)
                           Scroll(h.F.f2.TrackBar1, 0)
                           ' Moving the position slider to 0 jumps straight to the first picture,
                           ' and the title becomes its file name.
                           Assert.Equal(0, h.F.sinkou)
                           Assert.Equal(Path.GetFileName(CStr(h.F.ListBox1.Items(0))), h.F.Text)

                           ' Dragging right by 50 pixels across PictureBox1 moves forward from 0
                           ' to 1.
                           Down(h.F.PictureBox1, MouseButtons.Left, 100, 5)
                           Up(h.F.PictureBox1, MouseButtons.Left, 150, 5)
                           Assert.Equal(1, h.F.sinkou)
                           ' Dragging left on f3's picture box moves back, so the same gesture
                           ' works there too.
                           Down(h.F.f3.PictureBox1, MouseButtons.Left, 100, 5)
                           Up(h.F.f3.PictureBox1, MouseButtons.Left, 50, 5)
                           Assert.Equal(0, h.F.sinkou)
                           h.F.f2.Buttonsaisei.PerformClick()
                           Assert.True(h.F.Timer1.Enabled)
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub RandomOrderVisitsEveryPictureAndSortOrdersTheList()
        Harness.UI(Sub()
                       Using h As New Harness()
                           ' The files are passed in c, a, b order so that the later sort has
                           ' something to reorder.
                           h.Start(Path.Combine(h.Three(), "c.png"), Path.Combine(h.Dir, "pics", "a.png"), Path.Combine(h.Dir, "pics", "b.png"))
                           Key(h.F, Keys.Down)
                           Key(h.F, Keys.R)
                           Assert.True(h.F.randsw)
                           Dim titles As New HashSet(Of String)
                           ' In random order three Right presses show three different titles, so
                           ' no picture repeats within one round.
                           For i = 1 To 3
                               Key(h.F, Keys.Right)
                               titles.Add(h.F.Text)
                           Next
                           Assert.Equal(3, titles.Count)
                           Dim leads As New HashSet(Of Integer)
                           ' Each randsakusei call must give a permutation of 0 to 2. Over 30
                           ' calls every index should lead at least once; the chance of one never
                           ' leading is about 3 × (2/3)^30, roughly 0.00002.
                           For i = 1 To 30
                               h.F.randsakusei()
                               Assert.Equal({0, 1, 2}, h.F.rint.OrderBy(Function(n) n).ToArray())
                               leads.Add(h.F.rint(0))
                           Next
                           Assert.Equal(3, leads.Count)
                           ' S sorts the list by path, and here that means by file name: a, b, c.
                           Key(h.F, Keys.S)
                           Assert.Equal({"a.png", "b.png", "c.png"}, h.Items().Select(Function(p) Path.GetFileName(p)).ToArray())
                       End Using
                   End Sub)
    End Sub

End Class
