''' <summary>
''' Covers named lists saved as .hal files in the data folder: saving, overwriting, loading,
''' renaming, removing missing pictures and deleting. Function keys trigger the commands. Each
''' dialog answer is queued with Type or Click before the key that opens the dialog, and checking
''' Pending for zero confirms that every queued answer was used.
''' </summary>
Public Class ListTests

    <Fact>
    Public Sub SaveListLoadRenameCleanAndDeleteSavedLists()
        Harness.UI(Sub()
                       Using h As New Harness()
                           h.Start(h.Three())
                           ' Down stops the show (ShowTests checks the timer is off after it), so
                           ' sinkou stays put while lists are edited.
                           Key(h.F, Keys.Down)
                           Down(h.F.PictureBox1, MouseButtons.Right, 10, 200)
                           Key(h.F, Keys.F6)
                           Key(h.F, Keys.F6)
                           Assert.Equal(3, h.F.ListBox1.Items.Count)
                           Key(h.F, Keys.D1)
                           h.Type("保存リスト名入力", "mine")
                           ' F5 saves under the name queued just above, which creates mine.hal.
                           Key(h.F, Keys.F5)
                           Assert.True(File.Exists(Path.Combine(h.Dir, "mine.hal")))
                           Down(h.F.PictureBox1, MouseButtons.Right, 10, 200)
                           Assert.Equal({"mine"}, h.F.f2.ListBox1.Items.Cast(Of String).ToArray())
                           Assert.Equal("画像数 3 枚", h.F.f2.Labellistcount.Text)

                           ' F3 drops the current picture, taking the list from 3 to 2. Saving
                           ' under the existing name then goes through the overwrite dialog, which
                           ' gets "mine" again.
                           Key(h.F, Keys.F3)
                           h.Type("保存リスト名入力", "mine")
                           h.Type("上書き確認", "mine")
                           Key(h.F, Keys.F5)
                           Assert.Equal(0, h.Pending)
                           Assert.Equal("画像数 2 枚", h.F.f2.Labellistcount.Text)

                           ' F4 empties the list. The two F6 presses then bring back the 2 saved
                           ' items and leave the timer running.
                           Key(h.F, Keys.F4)
                           Key(h.F, Keys.F6)
                           Key(h.F, Keys.F6)
                           Harness.Pump(500)
                           Assert.Equal(2, h.F.ListBox1.Items.Count)
                           Assert.True(h.F.Timer1.Enabled)
                           ' Mono raises SelectedIndexChanged for the same list right after DoubleClick.
                           AddHandler h.F.f2.ListBox1.DoubleClick, Sub() Raise(h.F.f2.ListBox1, "OnSelectedIndexChanged", EventArgs.Empty)
                           Key(h.F, Keys.F4)
                           ' F4 emptied the list first, so the first double-click gives 2 items.
                           ' The second adds the same 2 again, making 4, while the saved list's
                           ' own count stays at 2.
                           For Each count In {2, 4}
                               DoubleClick(h.F.f2.ListBox1)
                               Harness.Pump(500)
                               Assert.Equal(count, h.F.ListBox1.Items.Count)
                               Assert.Equal("画像数 2 枚", h.F.f2.Labellistcount.Text)
                           Next

                           ' An existing taken.hal makes the rename clash. The notice is answered,
                           ' and the file's content "0" must stay as it was.
                           File.WriteAllText(Path.Combine(h.Dir, "taken.hal"), "0")
                           h.Type("リスト名変更", "taken")
                           h.Click("リスト名変更", "OK")
                           Key(h.F, Keys.F8)
                           Assert.Equal(0, h.Pending)
                           Assert.Equal("0", File.ReadAllText(Path.Combine(h.Dir, "taken.hal")))
                           File.Delete(Path.Combine(h.Dir, "taken.hal"))
                           ' The clashing file is gone, so renaming the selected entry now works
                           ' and replaces it in the list.
                           h.F.f2.ListBox1.SelectedItem = "mine"
                           h.Type("リスト名変更", "renamed")
                           Key(h.F, Keys.F8)
                           Assert.Equal({"renamed"}, h.F.f2.ListBox1.Items.Cast(Of String).ToArray())

                           ' Deleting the first picture on disk leaves the saved list with one
                           ' missing entry. After F9 is confirmed, the count drops from 2 to 1.
                           File.Delete(CStr(h.F.ListBox1.Items(0)))
                           h.Click("不明画像の削除", "OK")
                           Key(h.F, Keys.F9)
                           Assert.Equal("画像数 1 枚", h.F.f2.Labellistcount.Text)

                           ' Once F7 is confirmed, both renamed.hal and its list entry are gone.
                           h.Click("再生リスト削除確認", "OK")
                           Key(h.F, Keys.F7)
                           Assert.False(File.Exists(Path.Combine(h.Dir, "renamed.hal")))
                           Assert.Equal(0, h.F.f2.ListBox1.Items.Count)
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub SavingUnderATakenNameOffersThatNameAndRefusesAnInvalidOne()
        Harness.UI(Sub()
                       Using h As New Harness()
                           h.Start(h.Three())
                           Key(h.F, Keys.Down)
                           For Each name In {"a", "b"}
                               h.Type("保存リスト名入力", name)
                               Key(h.F, Keys.F5)
                               Key(h.F, Keys.F3)
                           Next
                           h.Type("保存リスト名入力", "a")
                           h.Click("上書き確認", "OK")
                           Key(h.F, Keys.F5)
                           Assert.StartsWith("1,", File.ReadAllText(Path.Combine(h.Dir, "a.hal")))
                           Assert.StartsWith("2,", File.ReadAllText(Path.Combine(h.Dir, "b.hal")))
                           h.Type("保存リスト名入力", "a")
                           ' An overwrite answer containing a slash is refused with a notice. The
                           ' name prompt then comes back, and "c" is saved.
                           h.Type("上書き確認", "x/y")
                           h.Click("登録不可能", "OK")
                           h.Type("保存リスト名入力", "c")
                           Key(h.F, Keys.F5)
                           Assert.Equal(0, h.Pending)
                           Assert.True(File.Exists(Path.Combine(h.Dir, "c.hal")))
                       End Using
                   End Sub)
    End Sub

End Class
