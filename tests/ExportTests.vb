''' <summary>
''' Tests that export copies the listed pictures to a chosen folder and points the list at the
''' copies. Two loads a.png and b.png and presses Down. Each test queues its dialog answers in the
''' order the dialogs appear: answerer_Tick only ever matches the head of the queue, so a dialog
''' that comes out of order stays open. Pending 0 at the end shows every queued dialog came up and
''' was answered.
''' </summary>
Public Class ExportTests

    Private Shared Function Two(ByVal h As Harness) As String
        Dim pics = Path.Combine(h.Dir, "pics")
        Harness.Picture(Path.Combine(pics, "a.png"), 40, 30)
        Harness.Picture(Path.Combine(pics, "b.png"), 40, 30)
        h.Start(pics)
        Key(h.F, Keys.Down)
        Return pics
    End Function

    <Fact>
    Public Sub ExportCopiesEveryPictureRenamedAndTheListPointsAtTheCopies()
        Harness.UI(Sub()
                       Using h As New Harness()
                           Two(h)
                           Dim out = Path.Combine(h.Dir, "out")
                           Directory.CreateDirectory(out)
                           h.Click("リネーム確認", "Yes")
                           h.Type("リネームファイル名入力", "trip")
                           ' The picked name is a file inside out, and the copies are expected in
                           ' out itself.
                           h.Pick("書出すフォルダー", Path.Combine(out, "x"))
                           Key(h.F, Keys.F11)
                           Assert.Equal(0, h.Pending)
                           ' Answering Yes to renaming with the base "trip" numbers the copies
                           ' with four digits from 0001.
                           Dim copies = {out & "\trip-0001.png", out & "\trip-0002.png"}
                           Assert.Equal(copies, h.Items().OrderBy(Function(p) p).ToArray())
                           Assert.True(copies.All(Function(p) File.Exists(p)))
                       End Using
                   End Sub)
    End Sub

    <Theory>
    <InlineData("名前を変更", "new.png")>
    <InlineData("書出さない", Nothing)>
    <InlineData("そのままの名前", "a.png")>
    Public Sub NameClashesAreAskedAboutAndEachAnswerIsFollowed(ByVal answer As String, ByVal copied As String)
        Harness.UI(Sub()
                       Using h As New Harness()
                           Dim pics = Two(h)
                           Dim out = Path.Combine(h.Dir, "out")
                           ' out already holds a 10x10 a.png, so a.png clashes and b.png does not.
                           Harness.Picture(Path.Combine(out, "a.png"), 10, 10)
                           h.Click("リネーム確認", "No")
                           h.Pick("書出すフォルダー", Path.Combine(out, "x"))
                           h.Click("同名ファイルの確認", answer)
                           If copied = "new.png" Then h.Type("リネームファイル名入力", "new")
                           Key(h.F, Keys.F11)
                           Assert.Equal(0, h.Pending)
                           ' Under "書出さない" the list keeps the original pics\a.png. For the other
                           ' answers it points at the copy.
                           Dim first = If(copied Is Nothing, pics & "\a.png", out & "\" & copied)
                           ' The sort key is False for both items when both are copies, so the
                           ' list order is kept. When a.png was not copied, the original in pics
                           ' gets False and b's copy True, so the original comes first.
                           Assert.Equal({first, out & "\b.png"}, h.Items().OrderBy(Function(p) p.StartsWith(out) = (copied Is Nothing)).ToArray())
                           ' Only "そのままの名前" overwrites the old file, giving width 40. Otherwise
                           ' the old 10-wide picture stays.
                           Assert.Equal(If(copied = "a.png", 40, 10), Image.FromFile(Path.Combine(out, "a.png")).Width)
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub TemporaryInternetPicturesAreOfferedForExportBeforeAListIsSaved()
        Harness.UI(Sub()
                       Using h As New Harness()
                           h.Start()
                           Dim web = Path.Combine(h.Dir, "Temporary Internet Files")
                           ' Two pictures both named w.png come from different subfolders, so the
                           ' second copy must take another name.
                           Drop(h.F.PictureBox1, Harness.Picture(Path.Combine(web, "1", "w.png"), 40, 30), Harness.Picture(Path.Combine(web, "2", "w.png"), 40, 30))
                           Dim out = Path.Combine(h.Dir, "out")
                           Directory.CreateDirectory(out)
                           ' The temporary-file prompt, the rename question, the folder pick and
                           ' the list name come in this order.
                           h.Click("一時ファイルの保存確認", "OK")
                           h.Click("リネーム確認", "No")
                           h.Pick("一時ファイルを書出す", Path.Combine(out, "x"))
                           h.Type("保存リスト名入力", "web")
                           Key(h.F, Keys.F5)
                           Assert.Equal(0, h.Pending)
                           ' The second w.png becomes w_1.png. The saved list web.hal in Dir holds
                           ' the copy's path, not the temporary one.
                           Assert.Equal({out & "\w.png", out & "\w_1.png"}, h.Items())
                           Assert.Contains(out & "\w.png", File.ReadAllText(Path.Combine(h.Dir, "web.hal")))
                       End Using
                   End Sub)
    End Sub

End Class
