Public Class PickTests

    Private Shared Function Menu(ByVal h As Harness) As Form
        Down(h.F.f4.PictureBox1, MouseButtons.Right, 5, 5)
        Assert.True(h.F.f4.f6sw)
        Return Application.OpenForms.Cast(Of Form).First(Function(f) f.Visible And f.Text = "menu")
    End Function

    <Fact>
    Public Sub PicksAreSteppedRemovedSavedExportedAndTheWindowReopens()
        Harness.UI(Sub()
                       Using h As New Harness()
                           h.Start(h.Three())
                           Key(h.F, Keys.Down)
                           Key(h.F, Keys.Enter)
                           Assert.True(h.F.f4sw And h.F.f4.Visible)
                           Assert.NotNull(h.F.f4.PictureBox1.Image)
                           Key(h.F, Keys.Right)
                           DoubleClick(h.F.PictureBox1)
                           Key(h.F, Keys.Right)
                           h.F.f2.Buttontoridasi.PerformClick()
                           Key(h.F.f2, Keys.Enter)
                           Assert.Equal(3, h.F.f4.ListBox1.Items.Count)
                           Assert.Equal(2, h.F.f4.toriint)
                           Key(h.F, Keys.N)
                           Assert.Equal(0, h.F.f4.toriint)
                           Key(h.F, Keys.B)
                           Assert.Equal(2, h.F.f4.toriint)
                           Key(h.F, Keys.V)
                           Assert.Equal(2, h.F.f4.ListBox1.Items.Count)

                           h.Type("保存リスト名入力", "picks")
                           Press(Harness.Find(Of Button)(Menu(h), "リスト保存"))
                           Assert.False(h.F.f4.f6sw)
                           Assert.StartsWith("2,", File.ReadAllText(Path.Combine(h.Dir, "picks.hal")))
                           Down(h.F.PictureBox1, MouseButtons.Right, 10, 200)
                           Key(h.F.f2, Keys.D2)
                           Key(h.F.f2, Keys.F4)
                           h.F.f2.ListBox1.SelectedItem = "picks"
                           h.F.f2.Buttonlistyomikomi.PerformClick()
                           Harness.Pump(500)
                           Assert.Equal(2, h.F.ListBox1.Items.Count)

                           Dim out = Path.Combine(h.Dir, "out")
                           Directory.CreateDirectory(out)
                           Dim copies = h.F.f4.ListBox1.Items.Cast(Of String).Select(Function(p) out & "\" & Path.GetFileName(p)).ToArray()
                           h.Click("リネーム確認", "No")
                           h.Pick("書出すフォルダー", Path.Combine(out, "x"))
                           Press(Harness.Find(Of Button)(Menu(h), "フォルダー書出し"))
                           Assert.Equal(0, h.Pending)
                           Assert.Equal(copies, h.F.f4.ListBox1.Items.Cast(Of String).ToArray())
                           h.Click("リネーム確認", "No")
                           h.Pick("書出すフォルダー", Path.Combine(out, "x"))
                           h.Click("同名ファイルの確認", "名前を変更")
                           h.Type("リネームファイル名入力", "z")
                           Press(Harness.Find(Of Button)(Menu(h), "フォルダー書出し"))
                           Assert.Equal(0, h.Pending)
                           Assert.True(File.Exists(out & "\z-0001.png"))
                           Assert.Contains(out & "\z-0001.png", h.F.f4.ListBox1.Items.Cast(Of String))

                           h.F.f4.Close()
                           Assert.False(h.F.f4sw Or h.F.f4.Visible)
                           Key(h.F, Keys.V)
                           Key(h.F, Keys.Enter)
                           Assert.True(h.F.f4.Visible)
                           Assert.Equal(1, h.F.f4.ListBox1.Items.Count)
                       End Using
                   End Sub)
    End Sub

End Class
