Public Class StartTests

    <Fact>
    Public Sub StartWritesTheSettingsFileAndReadsBackAChangedSetting()
        Dim folder As String = Nothing
        Harness.UI(Sub()
                       Using h As New Harness()
                           folder = h.Dir
                           h.Start()
                           Assert.True(File.Exists(Path.Combine(h.Dir, "areaslide.had")))
                           Assert.Equal(New Rectangle(50, 50, 300, 300), h.F.Bounds)
                           Assert.True(h.F.NotifyIcon1.Visible)
                           h.F.mw = 420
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

End Class
