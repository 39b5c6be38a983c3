Public Class ExitTests

    Private Shared Function Run(ByVal file As String, ByVal args As String) As String
        Dim p = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo(file, args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim out = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return out.Trim()
    End Function

    ''' <summary>The program run as a user runs it, in its own process: Esc ends it.</summary>
    <Fact>
    Public Sub EscSavesSettingsAndTheRememberedListAndEndsTheProgram()
        Dim folder = Path.Combine(Path.GetTempPath(), "areaslide-" & Guid.NewGuid().ToString("N"))
        Dim bin = AppDomain.CurrentDomain.BaseDirectory
        Directory.CreateDirectory(folder)
        For Each f In Directory.GetFiles(bin, "*.dll").Concat({Path.Combine(bin, "areaslide.exe"), Path.Combine(bin, "areaslide.exe.config")})
            File.Copy(f, Path.Combine(folder, Path.GetFileName(f)))
        Next
        Dim pics = Path.Combine(folder, "pics")
        Harness.Picture(Path.Combine(pics, "exit-a.png"), 40, 30)
        Harness.Picture(Path.Combine(pics, "exit-b.png"), 40, 30)
        Dim start As New Diagnostics.ProcessStartInfo("mono", "areaslide.exe " & pics) With {.UseShellExecute = False, .WorkingDirectory = folder}
        start.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim program = Diagnostics.Process.Start(start)
        Try
            Dim window = ""
            For i = 1 To 50
                window = Run("xdotool", "search --onlyvisible --pid " & program.Id & " --name ""^exit-.*png$""")
                If window <> "" Then Exit For
                Threading.Thread.Sleep(200)
            Next
            Assert.NotEqual("", window)
            ' The title turns to the picture's name once the show runs.
            Threading.Thread.Sleep(500)
            Run("xdotool", "key --window " & window.Split(CChar(vbLf))(0) & " k Escape")
            Assert.True(program.WaitForExit(15000))
            Assert.Contains("#TRUE#", File.ReadAllText(Path.Combine(folder, "areaslide.had")))
            Assert.StartsWith("2,", File.ReadAllText(Path.Combine(folder, "list.had")))
        Finally
            If Not program.HasExited Then program.Kill()
        End Try
    End Sub

End Class
