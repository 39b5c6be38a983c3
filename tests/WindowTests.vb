''' <summary>
''' Checks the f2 and f5 windows. The tests open them, move between tabs, drag the window, hide it
''' and write settings with Ctrl, and close them. They also check that keys typed into these windows
''' still act on the show.
''' </summary>
Public Class WindowTests

    <Fact>
    Public Sub SettingsWindowOpensPicksTabsMovesAndCtrlSavesAndCloses()
        Harness.UI(Sub()
                       Using h As New Harness()
                           h.Start()
                           Down(h.F.f3.PictureBox1, MouseButtons.Right, 10, 200)
                           Assert.True(h.F.setchk And h.F.f2.Visible)
                           Assert.Equal("areaslide4.2", h.F.f2.Labelapname.Text)
                           ' Digit keys pick tabs 1-based: 3 selects index 2. The same works when
                           ' the key goes to F, as the D1 press shows.
                           Key(h.F.f2, Keys.D3)
                           Assert.Equal(2, h.F.f2.TabControl1.SelectedIndex)
                           Key(h.F, Keys.D1)
                           Assert.Equal(0, h.F.f2.TabControl1.SelectedIndex)
                           Dim at = h.F.f2.Location
                           ' A drag from (5,5) to (25,15) moves f2 by (20,10).
                           Down(h.F.f2, MouseButtons.Left, 5, 5)
                           Move(h.F.f2, MouseButtons.Left, 25, 15)
                           Up(h.F.f2, MouseButtons.Left, 25, 15)
                           Assert.Equal(New Point(at.X + 20, at.Y + 10), h.F.f2.Location)
                           h.F.f2.CheckBoxkieru.Checked = True
                           ' The settings file is deleted first, so the #TRUE# found after Ctrl
                           ' can only come from that Ctrl press.
                           File.Delete(Path.Combine(h.Dir, "areaslide.had"))
                           Key(h.F.f2, Keys.ControlKey)
                           Assert.False(h.F.setchk Or h.F.f2.Visible)
                           Assert.Contains("#TRUE#", File.ReadAllText(Path.Combine(h.Dir, "areaslide.had")))
                           Key(h.F, Keys.ControlKey)
                           Assert.True(h.F.f2.Visible)
                           ' Closing f2 directly also clears setchk and leaves it hidden.
                           h.F.f2.Close()
                           Assert.False(h.F.setchk Or h.F.f2.Visible)
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub KeyboardHelpOpensActsOnKeysAndCloses()
        Harness.UI(Sub()
                       Using h As New Harness()
                           Dim pics = Path.Combine(h.Dir, "pics")
                           Harness.Picture(Path.Combine(pics, "a.png"), 40, 30)
                           Harness.Picture(Path.Combine(pics, "b.png"), 40, 30)
                           ' Only two pictures are loaded, so one Right step swaps the index
                           ' between 0 and 1, which the test checks as 1 − at.
                           h.Start(pics)
                           Key(h.F, Keys.Down)
                           Key(h.F, Keys.Q)
                           Assert.True(h.F.f5sw And h.F.f5.Visible)
                           Assert.Contains("Esc 終了", h.F.f5.Label1.Text)
                           Dim at = h.F.sinkou
                           DialogKey(h.F.f5, Keys.Right)
                           Assert.Equal(1 - at, h.F.sinkou)
                           ' H typed into f5 still reaches the show and sets hyoujisw.
                           Key(h.F.f5, Keys.H)
                           Assert.True(h.F.hyoujisw)
                           Press(h.F.f5.Buttonclose)
                           Assert.False(h.F.f5sw Or h.F.f5.Visible)
                       End Using
                   End Sub)
    End Sub

End Class
