' Handles keyboard stepping through F1's slide list and keeps a list of registered folders in
' ListBox3, which is saved to tfn.had in F1.cd. Folders come in through the open-file dialog or by
' drag and drop. Each one goes through lb3add, which rejects duplicates, and each change is
' followed by l3kakikomi, which rewrites the file. l3yomidasi reads that file back into the list.
' The rename prompt and the name-collision helper share renname, renint, kakidir and kakifname.
' The two fixed-size checkboxes mirror each other and drive koteiset.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

#Region "矢印キー処理"
    ''' <summary>
    ''' The base handler is never called, so Tab and the arrow keys never move focus between
    ''' controls on this form. An arrow handled here returns True, so it does not reach
    ''' Form2_KeyDown as well. Like Form2_KeyDown, it ignores every key while F1.kmsw or F1.bsw
    ''' is set.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Exit Function returns the default False, so the key is left unhandled here and the
        ' focused TrackBar1 can use it.
        If TrackBar1.Focused Or F1.kmsw Or F1.bsw Then Exit Function
        Dim k As System.Windows.Forms.Keys

        'キー値をKeyCodeでマスクしたのでターゲットキーの時だけ反応する。
        k = (keyData And Keys.KeyCode)

        ' Left steps back one item and wraps from the first item to the last. With 5 items, sinkou
        ' 0 becomes -1 and then 4.
        If k = Keys.Left Then
            If F1.f2.keysw Then Exit Function

            Dim b As Boolean
            ' Timer1 is stopped around hyouji and then set back to its earlier state, so a running
            ' slideshow keeps running after a manual step.
            b = F1.Timer1.Enabled
            F1.Timer1.Enabled = False

            F1.sinkou -= 1
            If F1.sinkou < 0 Then F1.sinkou = F1.ListBox1.Items.Count - 1

            F1.hyouji()
            F1.Timer1.Enabled = b
            ' Clearing f6sw lets the Up and Down keys work again, because they are ignored while
            ' it is set.
            F1.f2.f6sw = False
            Return True

        ElseIf k = Keys.Right Then
            If F1.f2.keysw Then Exit Function

            Dim b As Boolean
            b = F1.Timer1.Enabled
            F1.Timer1.Enabled = False

            ' Right steps forward and wraps from the last item back to 0. With 5 items, sinkou 4
            ' becomes 5 and then 0.
            F1.sinkou += 1
            If F1.sinkou > F1.ListBox1.Items.Count - 1 Then F1.sinkou = 0

            F1.hyouji()
            F1.Timer1.Enabled = b
            F1.f2.f6sw = False
            Return True

        ElseIf k = Keys.Up Then
            If F1.f2.f6sw Or F1.f2.keysw Then Exit Function
            ' Up does nothing while the timer is already running. Otherwise it advances one item
            ' and starts Timer1.
            If F1.Timer1.Enabled Then Exit Function
            F1.sinkou += 1
            If F1.sinkou > F1.ListBox1.Items.Count - 1 Then F1.sinkou = 0

            F1.hyouji()
            F1.Timer1.Enabled = True
            Return True

        ElseIf k = Keys.Down Then
            If F1.f2.f6sw Or F1.f2.keysw Then Exit Function
            ' Down only stops the timer and leaves sinkou unchanged.
            F1.Timer1.Enabled = False
            Return True

        End If
        ' Every other key returns False, so it is not treated as handled.
        Exit Function
    End Function
#End Region

    'フォルダ書出し確認ルーチン
    Private Sub kakinamechk(ByVal b As Boolean)
        ' Puts the base name for renamed files into renname. The argument b only chooses between
        ' the first prompt and the invalid-character prompt.
        If b = False Then
            renname = InputBox("ファイル名を入力して下さい。" & vbNewLine & _
            "複数ファイルの場合は後ろに連番が入ります。", "areaslide4.2 リネームファイル名入力")
        Else
            renname = InputBox("ファイル名に使用できない文字が含まれています、" & vbNewLine & _
            "別のファイル名を入力して下さい。" & vbNewLine & _
            "複数ファイルの場合は後ろに連番が入ります。", "areaslide4.2 リネームファイル名入力")
        End If
        Dim pfin() As Char
        pfin = System.IO.Path.GetInvalidFileNameChars
        Dim chksw As Boolean
        ' IndexOfAny returns -1 when renname holds none of the characters that are invalid in a
        ' file name.
        If (renname.IndexOfAny(pfin) < 0) Then
            '(Path/File名に含まれてはいけない文字はない)
            chksw = False
        Else
            '(含まれていてはいけない文字を含んだPath/File名だった)
            chksw = True
        End If

        ' The inner call asks about a cancel itself. InputBox also returns an empty string when its
        ' Cancel button is pressed, so both cases lead to the question here.
        If chksw = True Then
            ' The prompt repeats through recursion until the name has no invalid characters.
            kakinamechk(True)
        ElseIf renname = "" Then
            Dim yn As MsgBoxResult
            yn = MsgBox("書出しをキャンセルしますか？", MsgBoxStyle.YesNo, "areaslide4.2 書出し確認")
            ' Answering No asks for a name again. Answering Yes leaves renname empty for the
            ' caller.
            If yn = MsgBoxResult.No Then
                kakinamechk(False)
            End If
        End If

    End Sub

    Private Sub kakijuufuku() '書出しルーチン中のフォルダー内重複チェックルーチン
        Dim s As String
        ' Dir returns the file's name only when kakifname already exists on disk.
        s = Dir(kakifname)
        If s = IO.Path.GetFileName(kakifname) Then
            ' On a clash the counter goes up and the name is rebuilt from renname. With renname
            ' "photo" and renint 0, a clash on the first name gives "photo-1.jpg" inside kakidir.
            renint = renint + 1
            kakifname = kakidir & "\" & renname & "-" & renint & IO.Path.GetExtension(kakifname)
        End If
        s = Dir(kakifname)
        ' The new name is checked again, and the method calls itself until it reaches a name that
        ' is not in use. renint keeps its value between these calls.
        If s = IO.Path.GetFileName(kakifname) Then
            kakijuufuku()
        End If
    End Sub

    'ルートボタン設定ルーチン
    Private Sub Buttonfldyomikomi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonfldyomikomi.Click
        fldyomikomi()
    End Sub

    'フォルダー登録ルーチン
    Private Sub Buttonfldtouroku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonfldtouroku.Click
        ' ctrlsw stays True only while the dialog is open.
        ctrlsw = True
        OpenFileDialog1.Title = "登録するフォルダーの中のファイルをどれでも１つ選択して下さい。"
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Only the folder that holds the chosen file is registered, and the list is saved
            ' right away.
            lb3add(IO.Path.GetDirectoryName(OpenFileDialog1.FileName))
            l3kakikomi()
        End If
        ctrlsw = False
    End Sub

    '登録リストボックスドラッグエンターイベント
    Private Sub ListBox3_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListBox3.DragEnter
        ' ドラッグされているデータがFileDrop形式であれば、ファイルが渡されたと判断する
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Only file drops get the Copy effect. With None the drop is refused, so DragDrop is
            ' not raised.
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    '登録リストボックスドロップイベント
    Private Sub ListBox3_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListBox3.DragDrop
        If Not (e.Data.GetDataPresent(DataFormats.FileDrop)) Then Exit Sub
        Dim files() As String
        files = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
        For i As Integer = 0 To UBound(files)
            If Strings.Right(files(i), 4) = ".lnk" Then
                Dim s As String
                ' A shortcut is followed to its target with F1.LinkSource. The target is
                ' registered only if its last five characters contain no period, so a shortcut to
                ' a file is skipped.
                s = Strings.Right(F1.LinkSource(files(i)), 5)
                If Len(Replace(s, ".", "")) = 5 Then lb3add(F1.LinkSource(files(i)))

            Else
                Dim s As String = Strings.Right(files(i), 5)
                ' A path is taken to be a folder when its last five characters have no period.
                ' "C:\pics\a.jpg" ends in "a.jpg", so "C:\pics" is registered. "C:\holiday" ends
                ' in "liday", so it is registered as it is.
                If Len(Replace(s, ".", "")) = 5 Then '末尾5文字にピリオドが無ければ５文字残る
                    lb3add(files(i))
                Else
                    lb3add(IO.Path.GetDirectoryName(files(i)))
                End If
            End If
        Next

        ' The list is saved once, after all dropped items are added.
        l3kakikomi()
    End Sub

    '登録リストボックスアイテム重複チェックルーチン
    Private Sub lb3add(ByVal s As String)
        ' lb3sw becomes True if any existing item equals s. A duplicate is then reported and not
        ' added.
        lb3sw = False

        For i As Integer = 0 To ListBox3.Items.Count - 1

            If ListBox3.Items(i) = s Then lb3sw = True
        Next

        If lb3sw = False Then
            ListBox3.Items.Add(s)

        Else
            MsgBox("""" & s & """ は" & vbNewLine & "すでに登録済みです。", MsgBoxStyle.Exclamation, "areaslide4.2 重複登録")
        End If
    End Sub

    '登録読出名表示ルーチン
    Private Sub ListBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox3.SelectedIndexChanged
        If ListBox3.Items.Count > 0 Then
            ' For a folder path this shows the last folder name, with any text after its last
            ' period removed.
            Labelfldname.Text = System.IO.Path.GetFileNameWithoutExtension(ListBox3.SelectedItem)
        End If
    End Sub

    '登録削除ボタンルーチン
    Private Sub Buttondeltouroku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttondeltouroku.Click
        deltouroku(False)
    End Sub


    ''' <summary>
    ''' Removes the selected registered folder. With b True the confirmation is skipped and removal
    ''' goes ahead.
    ''' </summary>
    Private Sub deltouroku(ByVal b As Boolean)  '登録リストボックスのアイテムを削除
        Dim s As String

        ' Runs only when exactly one item is selected. Otherwise a message asks the user to pick
        ' one.
        If ListBox3.SelectedItems.Count = 1 Then
            s = F1.cd & "\tfn.had"

            If ListBox3.Items.Count > 0 Then
                Dim tf As Boolean
                tf = F1.Timer1.Enabled
                ' The slideshow timer is paused while the dialog is open and then set back to its
                ' earlier state.
                F1.Timer1.Enabled = False
                Dim filename As String
                filename = ListBox3.SelectedItem
                Dim r As MsgBoxResult

                If b = False Then r = MsgBox("""" & filename & """を削除します。" & vbNewLine & "よろしいですか？", _
                                 MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical, "areaslide4.2 登録フォルダー削除確認")
                If r = MsgBoxResult.Ok Or b = True Then
                    Dim t As Integer
                    t = ListBox3.SelectedIndex
                    If ListBox3.Items.Count > 0 Then
                        ' The selection moves to item 0 or 1 before item t is removed. After the
                        ' removal the first item is selected, which updates Labelfldname through
                        ' SelectedIndexChanged.
                        If ListBox3.Items.Count = 1 Or ListBox3.SelectedIndex = 1 Then
                            ListBox3.SelectedIndex = 0
                        Else
                            ListBox3.SelectedIndex = 1
                        End If
                    End If
                    ListBox3.Items.RemoveAt(t)
                    If ListBox3.Items.Count > 0 Then
                        ListBox3.SelectedIndex = 0
                    End If

                End If
                If ListBox3.Items.Count = 0 Then
                    ' l3kakikomi writes nothing for an empty list. Deleting tfn.had stops the
                    ' removed entries from being loaded again by l3yomidasi.
                    Kill(s)
                End If
                F1.Timer1.Enabled = tf
            End If
            l3kakikomi()
        Else
            MsgBox("削除するフォルダーを選択して下さい。", MsgBoxStyle.Exclamation, "areaslide4.2 フォルダー未選択")
        End If
    End Sub

    '登録リストボックスダブルクリックルーチン
    Private Sub ListBox3_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox3.DoubleClick
        fldyomikomi()
    End Sub

    '設定ファイルフォルダー登録書出しルーチン
    Private Sub l3kakikomi()
        Dim i As Integer
        Dim n As String
        n = F1.cd & "\tfn.had"
        If ListBox3.Items.Count > 0 Then
            ' The layout is the item count, then each item, written with Write to file number 45.
            ' This matches what l3yomidasi reads back.
            FileOpen(45, n, OpenMode.Output)
            Write(45, ListBox3.Items.Count)
            For i = 0 To ListBox3.Items.Count - 1
                Write(45, ListBox3.Items(i))
            Next
            FileClose(45)
        End If
    End Sub

    '設定ファイルフォルダー登録読出しルーチン
    Private Sub l3yomidasi()
        Dim x As String
        x = F1.cd & "\tfn.had"

        Dim c, i As Integer '連番用
        ' The file is read only if Dir finds it. Any existing items are then replaced by the saved
        ' ones.
        If Dir(x) = "tfn.had" Then
            ListBox3.Items.Clear()
            Dim ss As String = ""

            FileOpen(116, x, OpenMode.Input)
            ' The first value is the count c, and exactly c entries are read after it.
            Input(116, c) '読込み要素数読込み
            For i = 0 To c - 1 '要素数の分だけ繰返し
                Input(116, ss) '一行読込み
                ListBox3.Items.Add(ss)
            Next
            FileClose(116)
        End If
    End Sub

    'ボタンルーチン
    Private Sub Buttonf4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonf4.Click
        lc()

    End Sub

    Private Sub ListBox4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox4.SelectedIndexChanged
        If ListBox4.Items.Count > 0 Then
            Labelyomifldname.Text = System.IO.Path.GetFileNameWithoutExtension(ListBox4.SelectedItem)
        End If
    End Sub

    '各種機能一時
    Private Sub CheckBoxkeymukou_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxkeymukou.CheckedChanged
        ' CBool of the CheckState gives False only for Unchecked. Checked and Indeterminate both
        ' set F1.kmsw, which makes ProcessDialogKey ignore keys.
        F1.kmsw = CBool(CheckBoxkeymukou.CheckState)
    End Sub


    Private Sub Buttonreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonreset.Click
        Dim r As MsgBoxResult
        r = MsgBox("すべての設定を初期化します。" & vbNewLine & "よろしいですか？", MsgBoxStyle.OkCancel, "areaslide4.2 初期化の確認")
        If r = MsgBoxResult.Ok Then
            ' Deletes the settings file named by F1.kfname and starts areaslide.exe from F1.cd.
            ' The tray icon is hidden before End stops this process.
            Kill(F1.kfname)
            Dim s As String
            s = Replace(F1.cd & "\areaslide.exe", "\", IO.Path.DirectorySeparatorChar)
            System.Diagnostics.Process.Start(s)

            F1.NotifyIcon1.Visible = False
            End
        End If
    End Sub

    Private Sub CheckBoxkotei_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxkotei.CheckedChanged
        If CheckBoxkotei.CheckState = CheckState.Unchecked Then
            F1.koteisw = False
        Else
            F1.koteisw = True
        End If
        ' Copies the state to the twin checkbox. Its handler copies the state back, and the echo
        ' stops once both states match.
        CheckBoxkotei2.CheckState = CheckBoxkotei.CheckState

        koteiset()
    End Sub

    ''' <summary>
    ''' When koteisw is False, the height, width, top and left sliders, their labels and
    ''' CheckBoxonaji are enabled. When it is True, they are all disabled.
    ''' </summary>
    Public Sub koteiset()
        If F1.koteisw = False Then
            TrackBartakasa.Enabled = True
            TrackBarhaba.Enabled = True
            Labeltakasahyouji.Enabled = True
            Labelhabahyouji.Enabled = True
            TrackBartop.Enabled = True
            TrackBarleft.Enabled = True
            Labeltophyouji.Enabled = True
            Labellefthyouji.Enabled = True
            CheckBoxonaji.Enabled = True
            Labeltakasa.Enabled = True
            Labelhaba.Enabled = True
            Labeltop.Enabled = True
            Labelleft.Enabled = True

        Else
            TrackBartakasa.Enabled = False
            TrackBarhaba.Enabled = False
            Labeltakasahyouji.Enabled = False
            Labelhabahyouji.Enabled = False
            TrackBartop.Enabled = False
            TrackBarleft.Enabled = False
            Labeltophyouji.Enabled = False
            Labellefthyouji.Enabled = False
            CheckBoxonaji.Enabled = False
            Labeltakasa.Enabled = False
            Labelhaba.Enabled = False
            Labeltop.Enabled = False
            Labelleft.Enabled = False

        End If
    End Sub

    Private Sub CheckBoxkotei2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxkotei2.CheckedChanged
        If CheckBoxkotei2.CheckState = CheckState.Unchecked Then
            F1.koteisw = False
        Else
            F1.koteisw = True
        End If
        ' Mirrors CheckBoxkotei2 into CheckBoxkotei in the same way, so both always show the same
        ' state.
        CheckBoxkotei.CheckState = CheckBoxkotei2.CheckState

        koteiset()
    End Sub


End Class
