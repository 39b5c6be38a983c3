''' <summary>
''' Tests that run the built program in its own mono process and drive it with xdotool, because Esc
''' and the settings reset end that process. Launch copies the build into a folder and starts it
''' there. Window polls until a matching window is visible, and Run returns a command's output.
''' </summary>
Public Class ExitTests

    Friend Shared Function Run(ByVal file As String, ByVal args As String) As String
        Dim start As New Diagnostics.ProcessStartInfo(file, args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8}
        ' LC_ALL is set so xdotool writes UTF-8, matching StandardOutputEncoding. The window names
        ' searched for hold Japanese text.
        start.EnvironmentVariables("LC_ALL") = "C.UTF-8"
        Dim p = Diagnostics.Process.Start(start)
        ' All output is read before WaitForExit, so a full output pipe cannot stall the child
        ' while the test waits on it.
        Dim out = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        ' Trim removes the trailing newline, so a search that finds nothing returns "".
        Return out.Trim()
    End Function

    ''' <summary>Starts the program as a user does, with mono in a folder that holds a copy of its build.</summary>
    Private Shared Function Launch(ByVal folder As String, ByVal args As String) As Diagnostics.Process
        Dim bin = AppDomain.CurrentDomain.BaseDirectory
        Directory.CreateDirectory(folder)
        ' The dlls, the exe and its config are copied, so the program runs from folder and writes
        ' areaslide.had and list.had there, where the tests read them.
        For Each f In Directory.GetFiles(bin, "*.dll").Concat({Path.Combine(bin, "areaslide.exe"), Path.Combine(bin, "areaslide.exe.config")})
            File.Copy(f, Path.Combine(folder, Path.GetFileName(f)))
        Next
        Dim start As New Diagnostics.ProcessStartInfo("mono", "areaslide.exe " & args) With {.UseShellExecute = False, .WorkingDirectory = folder}
        ' MONO_IOMAP=all lets Mono resolve Windows-style paths, backslashes and letter case, on
        ' this file system.
        start.EnvironmentVariables("MONO_IOMAP") = "all"
        Return Diagnostics.Process.Start(start)
    End Function

    ''' <summary>The first visible window that xdotool finds by these search arguments within 10 s.</summary>
    Private Shared Function Window(ByVal search As String) As String
        Dim found = ""
        ' 50 tries, 200 ms apart, allow about 10 s.
        For i = 1 To 50
            found = Run("xdotool", "search --onlyvisible " & search)
            If found <> "" Then Exit For
            Threading.Thread.Sleep(200)
        Next
        Assert.NotEqual("", found)
        ' xdotool prints one window id per line, and the first is taken.
        Return found.Split(CChar(vbLf))(0)
    End Function

    ''' <summary>The program run as a user runs it, in its own process: Esc ends it.</summary>
    <Fact>
    Public Sub EscSavesSettingsAndTheRememberedListAndEndsTheProgram()
        Dim folder = Path.Combine(Path.GetTempPath(), "areaslide-" & Guid.NewGuid().ToString("N"))
        Dim pics = Path.Combine(folder, "pics")
        Harness.Picture(Path.Combine(pics, "exit-a.png"), 40, 30)
        Harness.Picture(Path.Combine(pics, "exit-b.png"), 40, 30)
        Dim program = Launch(folder, pics)
        Try
            ' The title turns to the picture's name once the show runs.
            Dim window = ExitTests.Window("--pid " & program.Id & " --name ""^exit-.*png$""")
            Threading.Thread.Sleep(500)
            ' "k" then Escape go to the picture window. The process must end within 15 s after
            ' saving both files.
            Run("xdotool", "key --window " & window & " k Escape")
            Assert.True(program.WaitForExit(15000))
            Assert.Contains("#TRUE#", File.ReadAllText(Path.Combine(folder, "areaslide.had")))
            Assert.StartsWith("2,", File.ReadAllText(Path.Combine(folder, "list.had")))
        Finally
            ' The kill sits in Finally, so a failed assertion leaves no program running.
            If Not program.HasExited Then program.Kill()
        End Try
    End Sub

    ''' <summary>"※設定初期化" clicked and answered OK in the program's own process: it starts anew with the defaults.</summary>
    <Fact>
    Public Sub SettingsResetStartsTheProgramAnewWithTheDefaults()
        Dim folder As String = Nothing
        Harness.UI(Sub()
                       Using h As New Harness()
                           folder = h.Dir
                           h.Start()
                           ' A first in-process run writes settings with mw 420, so the file
                           ' differs from the defaults that the reset should bring back.
                           h.F.mw = 420
                           h.F.kakikomi()
                       End Using
                       Harness.Pump(300)
                   End Sub)
        Dim settings = Path.Combine(folder, "areaslide.had")
        Dim program = Launch(folder, Path.GetDirectoryName(Harness.Picture(Path.Combine(folder, "pics", "reset.png"), 40, 30)))
        Try
            Dim area = Window("--pid " & program.Id & " --name ""^reset.png$""")
            ' A right click at (10, 200) on the picture window brings up the window titled
            ' areaslide4.2, which then gets the key "3".
            Run("xdotool", "mousemove --window " & area & " 10 200 click 3")
            Run("xdotool", "key --window " & Window("--pid " & program.Id & " --name ""^areaslide4.2$""") & " 3")
            Dim reset As String = Nothing
            For i = 1 To 50
                ' Each visible window is checked by name, up to 50 times, until one is named after
                ' the button's text.
                reset = Run("xdotool", "search --onlyvisible --name ^").Split(CChar(vbLf)).FirstOrDefault(Function(w) Run("xdotool", "getwindowname " & w) = "※設定初期化")
                If reset IsNot Nothing Then Exit For
                Threading.Thread.Sleep(200)
            Next
            Run("xdotool", "mousemove --window " & reset & " 10 8 click 1")
            Run("xdotool", "mousemove --window " & Window("--name ^OK$") & " 10 8 click 1")
            Assert.True(program.WaitForExit(15000))
            ' The program exits and starts anew. The test waits until the new start has written a
            ' settings file with more than 43 comma-separated fields before reading it.
            For i = 1 To 50
                If File.Exists(settings) AndAlso File.ReadAllText(settings).Split(","c).Length > 43 Then Exit For
                Threading.Thread.Sleep(200)
            Next
            ' The four fields after the first must be the default area, 50, 50, 300, 300, although
            ' 420 was saved before the reset.
            Assert.Equal({"50", "50", "300", "300"}, File.ReadAllText(settings).Split(","c).Skip(1).Take(4).ToArray())
        Finally
            If Not program.HasExited Then program.Kill()
            ' The new start runs as another mono-sgen process that program does not track. Any
            ' process whose command line holds the test folder is killed.
            For Each p In Diagnostics.Process.GetProcessesByName("mono-sgen")
                If File.ReadAllText("/proc/" & p.Id & "/cmdline").Contains(folder) Then p.Kill()
            Next
        End Try
    End Sub

End Class
