''' <summary>
''' Tests that Form1's size and place follow f2's sliders, mouse drags and keys. Open loads one
''' 40x40 picture, presses Down and right-presses PictureBox1 at (10, 200) to bring up f2. Every
''' area starts at bounds (50, 50, 300, 300). After each slider change the test pumps messages for a
''' while before checking, because the new size or location is not in place when Scroll returns.
''' </summary>
Public Class AreaTests

    Private Shared Sub Open(ByVal h As Harness)
        h.Start(Harness.Picture(Path.Combine(h.Dir, "pics", "a.png"), 40, 40))
        Key(h.F, Keys.Down)
        Down(h.F.PictureBox1, MouseButtons.Right, 10, 200)
    End Sub

    <Fact>
    Public Sub SlidersAndDraggingSetTheArea()
        Harness.UI(Sub()
                       Using h As New Harness()
                           Open(h)
                           ' Only the width changes: 400 wide while the height stays at its
                           ' starting 300.
                           Scroll(h.F.f2.TrackBarhaba, 400)
                           Harness.Pump(700)
                           Assert.Equal(New Size(400, 300), h.F.Size)
                           ' With CheckBoxonaji checked, setting TrackBartakasa to 250 also
                           ' changes the width, giving 250x250.
                           h.F.f2.CheckBoxonaji.Checked = True
                           Scroll(h.F.f2.TrackBartakasa, 250)
                           Harness.Pump(700)
                           Assert.Equal(New Size(250, 250), h.F.Size)
                           Scroll(h.F.f2.TrackBarleft, 120)
                           ' The top slider runs inverted. Value Maximum − 90 puts the form's top
                           ' at 90, and Labeltophyouji shows that top, 90, rather than the
                           ' slider's value.
                           Scroll(h.F.f2.TrackBartop, h.F.f2.TrackBartop.Maximum - 90)
                           Harness.Pump(700)
                           Assert.Equal(New Point(120, 90), h.F.Location)
                           Assert.Equal("90", h.F.f2.Labeltophyouji.Text)
                           ' The drag moves the mouse by (+30, +10), so the form goes from (120,
                           ' 90) to (150, 100). ml follows the new left of 150, and f3 moves to
                           ' the same location as Form1.
                           Down(h.F.PictureBox1, MouseButtons.Left, 100, 200)
                           Move(h.F.PictureBox1, MouseButtons.Left, 130, 210)
                           Up(h.F.PictureBox1, MouseButtons.Left, 130, 210)
                           Assert.Equal(New Point(150, 100), h.F.Location)
                           Assert.Equal(150, h.F.ml)
                           Assert.Equal(h.F.Location, h.F.f3.Location)
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub FittedPictureClickedOrDraggedKeepsTheAreaWhereItIsPutAndItsModeOnce()
        Harness.UI(Sub()
                       Using h As New Harness()
                           ' A 40x30 picture is fitted with H and placed with NumPad3 before the
                           ' mouse is used.
                           h.Start(Harness.Picture(Path.Combine(h.Dir, "pics", "wide.png"), 40, 30))
                           Key(h.F, Keys.Down)
                           Key(h.F, Keys.H)
                           Key(h.F, Keys.NumPad3)
                           Down(h.F.PictureBox1, MouseButtons.Left, 100, 100)
                           Up(h.F.PictureBox1, MouseButtons.Left, 100, 100)
                           ' A press and release at the same point moves nothing, so ml and mt
                           ' stay at the starting 50, 50.
                           Assert.Equal(New Point(50, 50), New Point(h.F.ml, h.F.mt))
                           Down(h.F.PictureBox1, MouseButtons.Left, 100, 200)
                           Move(h.F.PictureBox1, MouseButtons.Left, 130, 310)
                           Up(h.F.PictureBox1, MouseButtons.Left, 130, 310)
                           ' The drag's offset (+30, +110) is added to 50, 50, giving 80, 160, and
                           ' hyoujisw is still set afterwards.
                           Assert.Equal(New Point(80, 160), New Point(h.F.ml, h.F.mt))
                           Assert.True(h.F.hyoujisw)
                           Key(h.F, Keys.H)
                           Key(h.F, Keys.Up)
                           Down(h.F.PictureBox1, MouseButtons.Left, 100, 200)
                           Up(h.F.PictureBox1, MouseButtons.Left, 100, 200)
                           ' After H and then Up, a plain click leaves hyoujisw cleared and Timer1
                           ' running.
                           Assert.False(h.F.hyoujisw)
                           Assert.True(h.F.Timer1.Enabled)
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub SpaceMaximizesAndRestoresAndTwiceSwapsToTheSecondArea()
        Harness.UI(Sub()
                       Using h As New Harness()
                           Open(h)
                           ' The screen is taken from the form's own monitor, so the size check
                           ' holds on any display.
                           Dim screen = System.Windows.Forms.Screen.GetBounds(h.F)
                           Key(h.F, Keys.Space)
                           Harness.Pump(1000)
                           Assert.True(h.F.saidaisw)
                           Assert.Equal(screen.Size, h.F.Size)
                           ' While maximised (saidaisw set), TrackBarhaba is disabled.
                           Assert.False(h.F.f2.TrackBarhaba.Enabled)
                           Key(h.F, Keys.Space)
                           Harness.Pump(1000)
                           ' A second Space restores the starting bounds (50, 50, 300, 300).
                           Assert.Equal(New Rectangle(50, 50, 300, 300), h.F.Bounds)
                           Scroll(h.F.f2.TrackBarhaba, 200)
                           Harness.Pump(700)
                           Key(h.F, Keys.Space)
                           ' Two Spaces with no pumping between them give width 300 instead of the
                           ' 200 just set. Buttonarea on f2, after D3, then brings the width back
                           ' to 200.
                           Key(h.F, Keys.Space)
                           Harness.Pump(1000)
                           Assert.Equal(300, h.F.Width)
                           Key(h.F, Keys.D3)
                           h.F.f2.Buttonarea.PerformClick()
                           Assert.Equal(200, h.F.Width)
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub FixedAreaScreenSwitchAndScreenReset()
        Harness.UI(Sub()
                       Using h As New Harness()
                           Open(h)
                           ' With L on, TrackBarhaba is disabled and a 30-pixel drag leaves the
                           ' form at 50, 50. The second L turns it off again.
                           Key(h.F, Keys.L)
                           Assert.False(h.F.f2.TrackBarhaba.Enabled)
                           Down(h.F.PictureBox1, MouseButtons.Left, 100, 200)
                           Move(h.F.PictureBox1, MouseButtons.Left, 130, 230)
                           Up(h.F.PictureBox1, MouseButtons.Left, 130, 230)
                           Assert.Equal(New Point(50, 50), h.F.Location)
                           Key(h.F, Keys.L)

                           Key(h.F, Keys.D3)
                           ' Buttonms shows Form1's Buttonmoniset and disables f2. After Form1 is
                           ' moved to (400, 300), that button hides itself, re-enables f2 and sets
                           ' ml to the new left, 400.
                           h.F.f2.Buttonms.PerformClick()
                           Assert.True(h.F.Buttonmoniset.Visible)
                           Assert.False(h.F.f2.Enabled)
                           h.F.Location = New Point(400, 300)
                           h.F.Buttonmoniset.PerformClick()
                           Assert.False(h.F.Buttonmoniset.Visible)
                           Assert.True(h.F.f2.Enabled)
                           Assert.Equal(400, h.F.ml)

                           ' f2's own Buttonmoniset, unlike Form1's, returns the form to the
                           ' starting bounds (50, 50, 300, 300).
                           h.F.f2.Buttonmoniset.PerformClick()
                           Assert.Equal(New Rectangle(50, 50, 300, 300), h.F.Bounds)
                       End Using
                   End Sub)
    End Sub

End Class
