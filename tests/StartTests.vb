''' <summary>
''' Checks startup handling of areaslide.had. A first start writes the file and uses default bounds,
''' a setting written through kakikomi is read back by the next session, and an older 39-record file
''' is read and then saved again in the newer layout.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartWritesTheSettingsFileAndReadsBackAChangedSetting()
        ' Taken from the first session so the second session reads the same settings file.
        Dim folder As String = Nothing
        Harness.UI(Sub()
                       Using h As New Harness()
                           folder = h.Dir
                           h.Start()
                           Assert.True(File.Exists(Path.Combine(h.Dir, "areaslide.had")))
                           Assert.Equal(New Rectangle(50, 50, 300, 300), h.F.Bounds)
                           Assert.True(h.F.NotifyIcon1.Visible)
                           h.F.mw = 420
                           ' The next session expects Width 420, the value set on mw before
                           ' kakikomi was called.
                           h.F.kakikomi()
                       End Using
                   End Sub)
        Harness.UI(Sub()
                       Using h As New Harness(folder)
                           h.Start()
                           Assert.Equal(420, h.F.Width)
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub OlderSettingsFileOf39RecordsIsReadAndRewrittenInTheNewLayout()
        Harness.UI(Sub()
                       Using h As New Harness()
                           ' The second and third records are 60 and 70, and the expected bounds
                           ' put 70 in X and 60 in Y, so the file stores the top before the left.
                           Dim old As New List(Of String) From {"""areaslide4.1""", "60", "70", "320", "240"}
                           old.AddRange(Enumerable.Repeat("50", 12))
                           old.Add("2000")
                           old.AddRange({"#FALSE#", "#FALSE#", "65280", "0"})
                           old.AddRange(Enumerable.Repeat("#FALSE#", 11))
                           old.AddRange({"#FALSE#", "16711680", "0", "#FALSE#", "#FALSE#", "100"})
                           ' 5 + 12 + 1 + 4 + 11 + 6 = 39 records.
                           Assert.Equal(39, old.Count)
                           File.WriteAllText(Path.Combine(h.Dir, "areaslide.had"), String.Join(",", old) & vbCrLf)
                           h.Start()
                           Assert.Equal(New Rectangle(70, 60, 320, 240), h.F.Bounds)
                           Dim rewritten = File.ReadAllText(Path.Combine(h.Dir, "areaslide.had")).Split(","c)
                           ' Split count minus one is the number of commas, 43 in the rewritten
                           ' file.
                           Assert.Equal(43, rewritten.Length - 1)
                           ' The two numbers sit at positions 20 and 34 in the old list, and the
                           ' rewritten file keeps them at the same positions.
                           Assert.Equal({"65280", "16711680"}, {rewritten(20), rewritten(34)})
                           Assert.Equal(Color.Lime.ToArgb(), h.F.bc.ToArgb())
                       End Using
                   End Sub)
    End Sub

End Class
