''' <summary>
''' Tests how one picture is placed in the area, and the show's display modes: fade, opacity,
''' topmost and vanish. Keys are raised straight into Form1's OnKeyDown. One real key, sent through
''' xdotool, checks that a key reaching the window goes to the show and not to the slider.
''' </summary>
Public Class DisplayTests

    <Fact>
    Public Sub PictureAloneIsFittedAndPlacedByKeypadAndRadioButtons()
        Harness.UI(Sub()
                       Using h As New Harness()
                           h.Start(Harness.Picture(Path.Combine(h.Dir, "pics", "wide.png"), 40, 30))
                           Key(h.F, Keys.Down)
                           Assert.Equal(New Rectangle(50, 50, 300, 300), h.F.Bounds)
                           Key(h.F, Keys.H)
                           Assert.True(h.F.hyoujisw)
                           Assert.True(h.F.f2.GroupBoxhaiti.Enabled)
                           ' A 40x30 picture fitted to the 300-wide area is 300×30/40 = 225 high.
                           ' Centred, its top is 50 + (300 − 225)/2 = 87.5, which lands at 88.
                           Assert.Equal(New Rectangle(50, 88, 300, 225), h.F.Bounds)
                           Key(h.F, Keys.NumPad1)
                           ' NumPad1 puts it at the bottom: 50 + 300 − 225 = 125. NumPad7 then
                           ' puts it back at the top, 50.
                           Assert.Equal(New Rectangle(50, 125, 300, 225), h.F.Bounds)
                           Key(h.F, Keys.NumPad7)
                           Assert.Equal(New Rectangle(50, 50, 300, 225), h.F.Bounds)
                           h.F.f2.RadioButtonbr.Checked = True
                           Assert.Equal(4, h.F.haitiint)
                           ' RadioButtonbr gives the same bottom placement as NumPad1, with
                           ' haitiint 4.
                           Assert.Equal(New Rectangle(50, 125, 300, 225), h.F.Bounds)
                           Key(h.F, Keys.H)
                           Assert.False(h.F.f2.GroupBoxhaiti.Enabled)
                           ' A second H clears the mode, restores the full 300x300 area and leaves
                           ' PictureBox1's back colour equal to bc.
                           Assert.Equal(New Rectangle(50, 50, 300, 300), h.F.Bounds)
                           Assert.Equal(h.F.bc, h.F.PictureBox1.BackColor)
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub FadeTransparencyTopmostAndVanishMode()
        Harness.UI(Sub()
                       Using h As New Harness()
                           Dim folder = Path.Combine(h.Dir, "pics")
                           Harness.Picture(Path.Combine(folder, "a.png"), 40, 30)
                           Harness.Picture(Path.Combine(folder, "b.png"), 40, 30)
                           h.Start(folder)
                           Key(h.F, Keys.Down)
                           ' F sets kouka. The next Right starts Timer2, which must have stopped
                           ' within a second with psw changed.
                           Key(h.F, Keys.F)
                           Assert.True(h.F.kouka)
                           Dim before = h.F.psw
                           Key(h.F, Keys.Right)
                           Assert.True(h.F.Timer2.Enabled)
                           Harness.Pump(1000)
                           Assert.False(h.F.Timer2.Enabled)
                           Assert.NotEqual(before, h.F.psw)

                           Key(h.F, Keys.O)
                           Down(h.F.PictureBox1, MouseButtons.Right, 10, 200)
                           h.F.f2.TabControl1.SelectedIndex = 2
                           h.F.f2.TrackBarop.Focus()
                           Scroll(h.F.f2.TrackBarop, 60)
                           ' TrackBarop at 60 gives mo 0.6 and tbo 60. This is the opacity the
                           ' vanish check at the end expects to come back.
                           Assert.Equal(0.6F, h.F.mo)
                           Assert.Equal(60.0F, h.F.tbo)
                           ' Ctrl closes the settings window; an arrow then typed on the area steps once and leaves the slider as set.
                           Key(h.F, Keys.ControlKey)
                           Dim at = h.F.sinkou
                           ' xdotool sends a real keystroke to the window through the X server
                           ' instead of calling OnKeyDown. sinkou then moves one step round the
                           ' two pictures, and mo is unchanged.
                           ExitTests.Run("xdotool", "key --window " & h.F.Handle.ToInt64() & " Right")
                           Harness.Pump(300)
                           Assert.Equal((at + 1) Mod 2, h.F.sinkou)
                           Assert.Equal(0.6F, h.F.mo)

                           Key(h.F, Keys.T)
                           Assert.True(h.F.TopMost And h.F.f3.TopMost)

                           Key(h.F, Keys.X)
                           Assert.True(h.F.kierusw)
                           ' The cursor is moved away from both windows first, so only the raised
                           ' enter counts.
                           Cursor.Position = New Point(900, 900)
                           Enter(h.F.f3.PictureBox1)
                           ' In vanish mode, the mouse entering f3's picture drops Form1 to
                           ' opacity 0 and starts Timer3.
                           Assert.Equal(0.0, h.F.Opacity)
                           Assert.True(h.F.Timer3.Enabled)
                           Harness.Pump(1500)
                           Assert.False(h.F.Timer3.Enabled)
                           ' After Timer3 stops, the larger of the two opacities is back at 0.6.
                           ' It is rounded because Opacity need not hold 0.6 exactly.
                           Assert.Equal(0.6, Math.Round(Math.Max(h.F.Opacity, h.F.f3.Opacity), 2))
                       End Using
                   End Sub)
    End Sub

End Class
