''' <summary>
''' Tests that adding pictures fills ListBox1. Each test starts Form1 in a fresh folder through
''' Harness on the shared UI thread. It queues answers for the dialogs the program will open, then
''' raises a key or a drop and checks the items. Answers must be queued before the key. The key's
''' handler blocks in ShowDialog, and Harness's timer answers the dialog from inside that modal
''' loop. Queuing the answer after the key would leave the dialog open until Harness.UI times out.
''' </summary>
Public Class AddTests

    <Fact>
    Public Sub FolderLoadTakesOnlyPicturesAndShowsThemAll()
        Harness.UI(Sub()
                       Using h As New Harness()
                           h.Start()
                           Dim folder = Path.Combine(h.Dir, "pics")
                           Harness.Picture(Path.Combine(folder, "a.png"), 40, 30)
                           Harness.Picture(Path.Combine(folder, "b.jpeg"), 40, 30, Imaging.ImageFormat.Jpeg)
                           Harness.Picture(Path.Combine(folder, "c.bmp"), 40, 30, Imaging.ImageFormat.Bmp)
                           File.WriteAllText(Path.Combine(folder, "d.txt"), "x")
                           ' The dialog is answered with d.txt, a file inside the folder. F1 is
                           ' expected to take the whole folder. Only the three pictures are
                           ' listed, so the text file is left out.
                           h.Pick("フォルダー", Path.Combine(folder, "d.txt"))
                           Key(h.F, Keys.F1)
                           Assert.Equal(3, h.F.ListBox1.Items.Count)
                           Dim seen As New List(Of String)
                           ' Three Right presses walk the whole list, and each step leaves the
                           ' picture's file name in the form's title. The titles are sorted before
                           ' the check, so the test needs each picture shown exactly once but not
                           ' in a fixed order.
                           For i = 1 To 3
                               Key(h.F, Keys.Right)
                               seen.Add(h.F.Text)
                           Next
                           Assert.Equal({"a.png", "b.jpeg", "c.bmp"}, seen.OrderBy(Function(n) n).ToArray())
                           ' The count is checked again so that stepping through the show neither
                           ' adds nor drops items.
                           Assert.Equal(3, h.F.ListBox1.Items.Count)
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub FileLoadTakesEverySelectedPicture()
        Harness.UI(Sub()
                       Using h As New Harness()
                           h.Start()
                           Dim a = Harness.Picture(Path.Combine(h.Dir, "pics", "a.png"), 40, 30)
                           Dim b = Harness.Picture(Path.Combine(h.Dir, "pics", "b.gif"), 40, 30, Imaging.ImageFormat.Gif)
                           ' Pick gets two paths. It writes them as one quoted list in the name
                           ' box, the way a multi-select dialog takes them, so F2 should list
                           ' both.
                           h.Pick("画像", a, b)
                           Key(h.F, Keys.F2)
                           Assert.Equal({a, b}, h.Items().OrderBy(Function(p) p).ToArray())
                           Assert.True(h.F.Timer1.Enabled)
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub FolderDroppedOnTheSettingsWindowIsAdded()
        Harness.UI(Sub()
                       Using h As New Harness()
                           h.Start()
                           Harness.Picture(Path.Combine(h.Dir, "pics", "a.png"), 40, 30)
                           Harness.Picture(Path.Combine(h.Dir, "pics", "b.png"), 40, 30)
                           ' A right press at (10, 200) on PictureBox1 is expected to show f2. The
                           ' folder dropped on f2 then adds both pictures, and Labelsinkouhyouji
                           ' reads "1/2".
                           Down(h.F.PictureBox1, MouseButtons.Right, 10, 200)
                           Assert.True(h.F.f2.Visible)
                           Drop(h.F.f2, Path.Combine(h.Dir, "pics"))
                           Assert.Equal(2, h.F.ListBox1.Items.Count)
                           Assert.Equal("1/2", h.F.f2.Labelsinkouhyouji.Text)
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub TemporaryInternetPicturesAreCopiedAndTheCopiesGoAtTheNextStart()
        ' folder is kept outside the first lambda so that the second start reuses the same
        ' directory, and what the first run left there, through Harness(folder).
        Dim folder As String = Nothing
        Harness.UI(Sub()
                       Using h As New Harness()
                           folder = h.Dir
                           h.Start()
                           ' The picture sits under a "Temporary Internet Files" folder and
                           ' carries a "[1]" suffix. Only its copy under h.F.cd\asietemp should be
                           ' listed, renamed w[1].png → w.png, and the copy must exist on disk.
                           Dim web = Harness.Picture(Path.Combine(h.Dir, "Temporary Internet Files", "w[1].png"), 40, 30)
                           Drop(h.F.PictureBox1, web)
                           Dim copy = h.F.cd & "\asietemp\w.png"
                           Assert.Equal({copy}, h.Items())
                           Assert.True(File.Exists(copy))
                       End Using
                   End Sub)
        ' A new Harness on the same folder is a fresh start of the program. By then the asietemp
        ' folder is expected to be gone.
        Harness.UI(Sub()
                       Using h As New Harness(folder)
                           h.Start()
                           Assert.False(Directory.Exists(Path.Combine(folder, "asietemp")))
                       End Using
                   End Sub)
    End Sub

End Class
