''' <summary>
''' Checks that a remembered picture list and registered folders survive a restart. Each test runs
''' two or three separate Harness sessions, takes h.Dir from the first one and passes it to
''' Harness(folder) in the later ones, so they reopen the same data folder. Between sessions the
''' test changes files on disk to see how the restored state handles it.
''' </summary>
Public Class KeepTests

    <Fact>
    Public Sub RememberModeKeepsTheListForTheNextStartAndCountsMissingFiles()
        ' Set inside the first UI session and read after it ends, so the later sessions can reopen
        ' the same folder.
        Dim folder As String = Nothing
        Dim pics As String = Nothing
        Harness.UI(Sub()
                       Using h As New Harness()
                           folder = h.Dir
                           pics = h.Three()
                           h.Start(pics)
                           ' The K press has to come before the two Ctrl presses, because the
                           ' assertions after those presses expect kiokusw still on and list.had
                           ' on disk.
                           Key(h.F, Keys.K)
                           Assert.True(h.F.kiokusw)
                           Key(h.F, Keys.ControlKey)
                           Key(h.F, Keys.ControlKey)
                           Assert.False(h.F.f2.Visible)
                           Assert.True(File.Exists(Path.Combine(h.Dir, "list.had")))
                       End Using
                   End Sub)
        ' Deleting one of the three pictures between sessions leaves a remembered entry that
        ' points at a missing file.
        File.Delete(Path.Combine(pics, "b.png"))
        Harness.UI(Sub()
                       Using h As New Harness(folder)
                           ' The answer is queued before Start because the missing-file notice
                           ' shows up during startup, not later.
                           h.Click("ファイルがありません", "OK")
                           h.Start()
                           Harness.Pump(1000)
                           Assert.Equal(0, h.Pending)
                           ' The restored list drops the deleted file: 3 remembered entries minus
                           ' 1 missing gives 2.
                           Assert.Equal(2, h.F.ListBox1.Items.Count)
                           Assert.True(h.F.f2.CheckBoxkioku.Checked)
                       End Using
                   End Sub)
        Harness.UI(Sub()
                       Using h As New Harness(folder)
                           ' A file named on the command line wins over the remembered list: only
                           ' that one picture is loaded.
                           h.Start(Path.Combine(pics, "a.png"))
                           Harness.Pump(500)
                           Assert.Equal(1, h.F.ListBox1.Items.Count)
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub RegisteredFoldersAreAddedRefusedTwiceLoadedDeletedAndKept()
        Dim folder As String = Nothing
        Harness.UI(Sub()
                       Using h As New Harness()
                           folder = h.Dir
                           ' Folder a holds one picture and folder b holds two, so the item counts
                           ' show which folder was loaded.
                           Dim a = Path.Combine(h.Dir, "a"), b = Path.Combine(h.Dir, "b")
                           Harness.Picture(Path.Combine(a, "1.png"), 40, 30)
                           Harness.Picture(Path.Combine(b, "2.png"), 40, 30)
                           Harness.Picture(Path.Combine(b, "3.png"), 40, 30)
                           h.Start()
                           Down(h.F.PictureBox1, MouseButtons.Right, 10, 200)
                           Key(h.F.f2, Keys.D4)
                           ' The file choice is queued before the register button opens the
                           ' picker, and it points inside folder a.
                           h.Pick("登録するフォルダー", Path.Combine(a, "1.png"))
                           h.F.f2.Buttonfldtouroku.PerformClick()
                           Drop(h.F.f2.ListBox3, b)
                           ' The duplicate notice is answered ahead of time, because dropping a
                           ' for the second time raises it. The list therefore stays {a, b}.
                           h.Click("重複登録", "OK")
                           Drop(h.F.f2.ListBox3, a)
                           Assert.Equal(0, h.Pending)
                           Assert.Equal({a, b}, h.F.f2.ListBox3.Items.Cast(Of String).ToArray())
                           h.F.f2.ListBox3.SelectedIndex = 1
                           ' Loading b from the list replaces the current pictures with b's two
                           ' files.
                           h.F.f2.Buttonfldyomikomi.PerformClick()
                           Assert.Equal(2, h.F.ListBox1.Items.Count)
                           Assert.Equal("b", h.F.f2.Labelyomifldname.Text)
                           h.F.f2.ListBox3.SelectedIndex = 0
                           DoubleClick(h.F.f2.ListBox3)
                           ' The double-click on a adds to the list rather than replacing it: b's
                           ' 2 plus a's 1 gives 3.
                           Assert.Equal(3, h.F.ListBox1.Items.Count)
                           ' The delete confirmation is queued before the click. With index 0
                           ' selected, a is removed and only b remains.
                           h.Click("登録フォルダー削除確認", "OK")
                           h.F.f2.Buttondeltouroku.PerformClick()
                           Assert.Equal({b}, h.F.f2.ListBox3.Items.Cast(Of String).ToArray())
                       End Using
                   End Sub)
        Harness.UI(Sub()
                       Using h As New Harness(folder)
                           h.Start()
                           ' A fresh session sees only b, so the deletion was saved as well.
                           Assert.Equal({Path.Combine(folder, "b")}, h.F.f2.ListBox3.Items.Cast(Of String).ToArray())
                       End Using
                   End Sub)
    End Sub

End Class
