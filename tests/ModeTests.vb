''' <summary>
''' Covers the display modes: the small translucent window, hiding everything, turning the keyboard
''' off, and removing pictures. Every test starts through Open with the three pictures from
''' h.Three().
''' </summary>
Public Class ModeTests

    Private Shared Sub Open(ByVal h As Harness)
        h.Start(h.Three())
    End Sub

    <Fact>
    Public Sub SmallModeIsAHalfTransparentSquareThatKeepsPlaying()
        Harness.UI(Sub()
                       Using h As New Harness()
                           Open(h)
                           Key(h.F, Keys.Down)
                           ' After Down has stopped the show, F10 shrinks the window to 50 by 50
                           ' at (50,50) and sets opacity to 0.5. The timer and TopMost are both on
                           ' again, so the show keeps playing.
                           Key(h.F, Keys.F10)
                           Assert.Equal(New Rectangle(50, 50, 50, 50), h.F.Bounds)
                           Assert.Equal(0.5, h.F.Opacity)
                           Assert.True(h.F.Timer1.Enabled And h.F.TopMost)
                           ' The window is only 50 pixels tall here, so the right-click uses y 40
                           ' instead of the 200 used elsewhere to stay inside the picture.
                           Down(h.F.PictureBox1, MouseButtons.Right, 10, 40)
                           Key(h.F, Keys.D1)
                           ' Going back gives the 300 by 300 window and turns the timer and
                           ' TopMost off.
                           h.F.f2.Buttonsm.PerformClick()
                           Assert.False(h.F.smsw)
                           Assert.Equal(New Rectangle(50, 50, 300, 300), h.F.Bounds)
                           Assert.False(h.F.Timer1.Enabled Or h.F.TopMost)
                           ' A swap of areas while small is undone on the way back.
                           Key(h.F, Keys.H)
                           Key(h.F, Keys.F10)
                           Key(h.F, Keys.D3)
                           h.F.f2.Buttonarea.PerformClick()
                           h.F.f2.Buttonsm.PerformClick()
                           ' H turned hyoujisw on before the small mode. The area swap made while
                           ' small is undone on return, so hyoujisw is true again.
                           Assert.True(h.F.hyoujisw)
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub HideEverythingAndKeyboardOff()
        Harness.UI(Sub()
                       Using h As New Harness()
                           Open(h)
                           Down(h.F.PictureBox1, MouseButtons.Right, 10, 200)
                           ' Position saved before Z so the test can show that arrow keys do
                           ' nothing while everything is hidden.
                           Dim at = h.F.sinkou
                           Key(h.F, Keys.Z)
                           ' The sum of the three opacities is zero only if each one is zero.
                           Assert.Equal(0.0, h.F.Opacity + h.F.f3.Opacity + h.F.f2.Opacity)
                           Assert.False(h.F.Timer1.Enabled)
                           Key(h.F, Keys.Right)
                           DialogKey(h.F.f5, Keys.Right)
                           Assert.Equal(at, h.F.sinkou)
                           Key(h.F, Keys.Z)
                           ' The 800 ms pump gives the restore time to bring opacities back and
                           ' restart the timer.
                           Harness.Pump(800)
                           Assert.True(h.F.Timer1.Enabled)
                           Assert.Equal(1.0, h.F.f2.Opacity)
                           ' Only one of F and f3 has to be at full opacity.
                           Assert.Equal(1.0, Math.Max(h.F.Opacity, h.F.f3.Opacity))

                           Key(h.F, Keys.Down)
                           Key(h.F, Keys.M)
                           ' While kmsw is on, Right is ignored whether it is sent to F, to f2 or
                           ' as a dialog key to f2 or f5.
                           Assert.True(h.F.kmsw)
                           at = h.F.sinkou
                           Key(h.F, Keys.Right)
                           Key(h.F.f2, Keys.Right)
                           DialogKey(h.F.f2, Keys.Right)
                           DialogKey(h.F.f5, Keys.Right)
                           Assert.Equal(at, h.F.sinkou)
                           h.F.f2.CheckBoxkeymukou.Checked = False
                           Key(h.F, Keys.Right)
                           ' With 3 pictures, advancing wraps: from at 2 the result is (2+1) Mod 3
                           ' = 0.
                           Assert.Equal((at + 1) Mod 3, h.F.sinkou)
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub RemoveTheCurrentPictureAlsoInRandomOrderAndClearTheList()
        Harness.UI(Sub()
                       Using h As New Harness()
                           Open(h)
                           Key(h.F, Keys.Down)
                           ' In sequential order sinkou indexes the list directly.
                           Dim shown = CStr(h.F.ListBox1.Items(h.F.sinkou))
                           Key(h.F, Keys.F3)
                           Assert.Equal(2, h.F.ListBox1.Items.Count)
                           Assert.DoesNotContain(shown, h.Items())
                           Key(h.F, Keys.R)
                           Key(h.F, Keys.Right)
                           ' In random order the shown item is looked up through rint(sinkou), so
                           ' that lookup gives the picture F3 must remove.
                           shown = CStr(h.F.ListBox1.Items(h.F.rint(h.F.sinkou)))
                           Key(h.F, Keys.F3)
                           Assert.Equal(1, h.F.ListBox1.Items.Count)
                           Assert.DoesNotContain(shown, h.Items())
                           Key(h.F, Keys.F4)
                           Assert.Equal(0, h.F.ListBox1.Items.Count)
                           ' With nothing left, the counter reads 0/0 and the title goes back to
                           ' the app name.
                           Assert.Equal("0/0", h.F.f2.Labelsinkouhyouji.Text)
                           Assert.Equal("areaslide4.2", h.F.Text)
                       End Using
                   End Sub)
    End Sub

End Class
