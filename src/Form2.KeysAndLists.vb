' Handles Form2's keyboard shortcuts and the button actions that edit, save, rename and load
' picture lists, all working on state held by F1: the entries of F1.ListBox1, the current position
' F1.sinkou, Timer1 and a set of switches. Form2_KeyDown turns most keys into calls to the same
' public methods the buttons use, or flips a checkbox and copies its state into an F1 field.
' Saving writes F1.ListBox1 to a .hal file in F1.cd. Before that, iechk finds entries under an
' "\asietemp" folder and can copy them out through iehozon and iehozon2, which swap each copied
' path into the list at its old index. While a copy-out runs, kakidasisw is set and lc only
' records a request in lcsw, which iehozon carries out at its end. Methods that show a dialog
' first save settm, zenmensw and Timer1.Enabled, clear them, and restore them afterwards.
Imports System.IO

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Private Sub Form2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' No key does anything while F1.kmsw is True. Z toggles F1.bsw, calling boss when setting
        ' it and bfukki when clearing it. While bsw is True, every key other than Z is ignored.
        If F1.kmsw = False Then
            If e.KeyCode = Keys.Z Then
                If F1.bsw = False Then
                    F1.bsw = True
                    F1.boss()
                Else
                    F1.bsw = False
                    F1.bfukki()
                End If
            Else
                If F1.bsw = False Then
                    Select Case e.KeyCode
                        Case Keys.Up
                            ' Up only acts when F6 mode and keysw are off and Timer1 is stopped.
                            ' It advances one entry, wrapping past the end to 0, then starts
                            ' Timer1. With 5 entries and sinkou 4, the next value is 0.
                            If f6sw = False And keysw = False Then
                                If F1.Timer1.Enabled = False Then
                                    F1.sinkou += 1
                                    If F1.sinkou > F1.ListBox1.Items.Count - 1 Then
                                        F1.sinkou = 0
                                    End If
                                    F1.hyouji()
                                    F1.Timer1.Enabled = True
                                End If
                            End If
                        Case Keys.Down
                            ' Down stops Timer1 but leaves the position unchanged.
                            If f6sw = False And keysw = False Then
                                F1.Timer1.Enabled = False
                            End If
                        Case Keys.Left
                            If keysw = False Then
                                ' Left and Right pause Timer1 for the redraw and then put back
                                ' whatever state it had, so stepping never starts or stops the
                                ' timer. From sinkou 0 with 5 entries, Left wraps to 4. Both also
                                ' leave F6 mode.
                                Dim ktimer As Boolean = F1.Timer1.Enabled
                                F1.Timer1.Enabled = False
                                F1.sinkou -= 1
                                If F1.sinkou < 0 Then
                                    F1.sinkou = F1.ListBox1.Items.Count - 1
                                End If
                                F1.hyouji()
                                F1.Timer1.Enabled = ktimer
                                f6sw = False
                            End If
                        Case Keys.Right
                            If keysw = False Then
                                Dim ktimer As Boolean = F1.Timer1.Enabled
                                F1.Timer1.Enabled = False
                                F1.sinkou += 1
                                If F1.sinkou > F1.ListBox1.Items.Count - 1 Then
                                    F1.sinkou = 0
                                End If
                                F1.hyouji()
                                F1.Timer1.Enabled = ktimer
                                f6sw = False
                            End If
                        Case Keys.Space
                            ' Each Space press is counted in F1.spint. Timer4 is only switched on
                            ' when idle, so repeated presses just raise the count.
                            F1.spint += 1
                            If F1.Timer4.Enabled = False Then
                                F1.Timer4.Enabled = True
                            End If
                        Case Keys.ControlKey
                            ' The first Ctrl press shows this form and sets F1.setchk. Every later
                            ' press calls hozon instead. Nothing happens while ctrlsw is True.
                            If ctrlsw = False Then
                                If F1.setchk = False Then
                                    Me.Show()
                                    F1.setchk = True
                                Else
                                    hozon()
                                End If
                            End If
                        Case Keys.Enter
                            ' Outside F6 mode, Enter hands the current position to F1.f4sinkou
                            ' before f4call. In F6 mode it loads the selected list through ly,
                            ' which also clears f6sw.
                            If f6sw = False Then
                                F1.f4sinkou = F1.sinkou
                                F1.f4call()
                            Else
                                ly()
                            End If
                        Case Keys.Escape
                            owari()
                        Case Keys.F1
                            fy()
                        Case Keys.F2
                            f2y()
                        Case Keys.F3
                            gd()
                        Case Keys.F4
                            lc()
                        Case Keys.F5
                            lh()
                        Case Keys.F6
                            ' F6 to F9 need F1.setchk. A first press switches to tab 1 and focuses
                            ' its ListBox1. A press while tab 1 is already showing runs the action
                            ' (ly, ld, lr or fd). F6 also sets f6sw, which blocks Up and Down and
                            ' sends Enter to ly.
                            If F1.setchk = True Then
                                f6sw = True
                                If TabControl1.SelectedIndex <> 1 Then
                                    TabControl1.SelectedIndex = 1
                                    ListBox1.Focus()
                                Else
                                    ly()
                                End If
                            End If
                        Case Keys.F7
                            If F1.setchk = True Then
                                If TabControl1.SelectedIndex <> 1 Then
                                    TabControl1.SelectedIndex = 1
                                    ListBox1.Focus()
                                Else
                                    ld()
                                End If
                            End If
                        Case Keys.F8
                            If F1.setchk = True Then
                                If TabControl1.SelectedIndex <> 1 Then
                                    TabControl1.SelectedIndex = 1
                                    ListBox1.Focus()
                                Else
                                    lr()
                                End If
                            End If
                        Case Keys.F9
                            If F1.setchk = True Then
                                If TabControl1.SelectedIndex <> 1 Then
                                    TabControl1.SelectedIndex = 1
                                    ListBox1.Focus()
                                Else
                                    fd()
                                End If
                            End If
                        Case Keys.D1
                            TabControl1.SelectedIndex = 0
                        Case Keys.D2
                            TabControl1.SelectedIndex = 1
                        Case Keys.D3
                            TabControl1.SelectedIndex = 2
                        Case Keys.D4
                            TabControl1.SelectedIndex = 3
                        Case Keys.K
                            ' K only flips between Unchecked and Checked, so an Indeterminate box
                            ' stays as it is. ck is called either way.
                            If CheckBoxkioku.CheckState = CheckState.Unchecked Then
                                CheckBoxkioku.CheckState = CheckState.Checked
                            ElseIf CheckBoxkioku.CheckState = CheckState.Checked Then
                                CheckBoxkioku.CheckState = CheckState.Unchecked
                            End If
                            ck()
                        Case Keys.F
                            ' F, X, R, T, Y, U, H and S treat any state other than Unchecked as
                            ' checked and set Unchecked. L and O do the reverse, so an
                            ' Indeterminate box becomes Checked.
                            If CheckBoxkouka.CheckState = CheckState.Unchecked Then
                                CheckBoxkouka.CheckState = CheckState.Checked
                            Else
                                CheckBoxkouka.CheckState = CheckState.Unchecked
                            End If
                            cf()
                        Case Keys.L
                            If CheckBoxkotei.CheckState = CheckState.Checked Then
                                CheckBoxkotei.CheckState = CheckState.Unchecked
                            Else
                                CheckBoxkotei.CheckState = CheckState.Checked
                            End If
                        Case Keys.X
                            If CheckBoxkieru.CheckState = CheckState.Unchecked Then
                                CheckBoxkieru.CheckState = CheckState.Checked
                            Else
                                CheckBoxkieru.CheckState = CheckState.Unchecked
                            End If
                            ' CBool of a CheckState gives False for Unchecked (0) and True for
                            ' Checked (1).
                            F1.kierusw = CBool(CheckBoxkieru.CheckState)
                        Case Keys.R
                            If CheckBoxrand.CheckState = CheckState.Unchecked Then
                                CheckBoxrand.CheckState = CheckState.Checked
                            Else
                                CheckBoxrand.CheckState = CheckState.Unchecked
                            End If
                            F1.randsw = CBool(CheckBoxrand.CheckState)
                        Case Keys.T
                            If CheckBoxzenmen.CheckState = CheckState.Unchecked Then
                                CheckBoxzenmen.CheckState = CheckState.Checked
                            Else
                                CheckBoxzenmen.CheckState = CheckState.Unchecked
                            End If
                            ct()
                        Case Keys.Y
                            If CheckBoxf4tm.CheckState = CheckState.Unchecked Then
                                CheckBoxf4tm.CheckState = CheckState.Checked
                            Else
                                CheckBoxf4tm.CheckState = CheckState.Unchecked
                            End If
                            cy()
                        Case Keys.U
                            If CheckBoxsettm.CheckState = CheckState.Unchecked Then
                                CheckBoxsettm.CheckState = CheckState.Checked
                            Else
                                CheckBoxsettm.CheckState = CheckState.Unchecked
                            End If
                            cu()
                        Case Keys.H
                            ' F1.hyoujisw is set to the opposite of the H checkbox: checking the
                            ' box sets it to False.
                            If CheckBoxhaikei.CheckState = CheckState.Unchecked Then
                                CheckBoxhaikei.CheckState = CheckState.Checked
                                F1.hyoujisw = False
                            Else
                                CheckBoxhaikei.CheckState = CheckState.Unchecked
                                F1.hyoujisw = True
                            End If
                            ch()
                        Case Keys.C
                            bc()
                        Case Keys.NumPad7
                            ' NumPad 7, 9, 5, 1 and 3 set F1.haitiint to 1, 2, 0, 3 and 4. Each
                            ' redraws through hyouji and then refreshes this form through f2set.
                            F1.haitiint = 1
                            F1.hyouji()
                            f2set()
                        Case Keys.NumPad9
                            F1.haitiint = 2
                            F1.hyouji()
                            f2set()
                        Case Keys.NumPad5
                            F1.haitiint = 0
                            F1.hyouji()
                            f2set()
                        Case Keys.NumPad1
                            F1.haitiint = 3
                            F1.hyouji()
                            f2set()
                        Case Keys.NumPad3
                            F1.haitiint = 4
                            F1.hyouji()
                            f2set()
                        Case Keys.S
                            If CheckBoxsort.CheckState = CheckState.Unchecked Then
                                CheckBoxsort.CheckState = CheckState.Checked
                            Else
                                CheckBoxsort.CheckState = CheckState.Unchecked
                            End If
                            ' Setting ListBox.Sorted to True also sorts the entries already in
                            ' F1.ListBox1. Setting it back to False keeps their current order. The
                            ' same value is copied into F1.sortsw.
                            F1.ListBox1.Sorted = CBool(CheckBoxsort.CheckState)
                            F1.sortsw = CBool(CheckBoxsort.CheckState)
                        Case Keys.Q
                            bh()
                        Case Keys.F10
                            ' F10 only calls shuushuu while F1.saidaisw is False.
                            If F1.saidaisw = False Then
                                F1.shuushuu()
                            End If
                        Case Keys.O
                            ' F1.mo is only recalculated when O checks the box, using floating
                            ' division: tbo 50 gives 0.5. Unchecking leaves mo unchanged.
                            If CheckBoxop.CheckState = CheckState.Checked Then
                                CheckBoxop.CheckState = CheckState.Unchecked
                            Else
                                CheckBoxop.CheckState = CheckState.Checked
                                F1.mo = F1.tbo / 100
                            End If
                        Case Keys.F11
                            kakidasi()
                        Case Keys.B
                            ' B, N and V call mae, tugi and toridel on F1.f4 directly, ignoring
                            ' the timer and F6 state.
                            F1.f4.mae()
                        Case Keys.N
                            F1.f4.tugi()
                        Case Keys.V
                            F1.f4.toridel()
                        Case Keys.M
                            If CheckBoxkeymukou.CheckState = CheckState.Checked Then
                                CheckBoxkeymukou.CheckState = CheckState.Unchecked
                            Else
                                ' Setting Checked to True has the same effect as setting
                                ' CheckState to Checked.
                                CheckBoxkeymukou.Checked = True
                            End If
                    End Select
                End If
            End If
        End If
    End Sub

    Private Sub Buttondel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttondel.Click
        gd()
    End Sub
    ''' <summary>
    ''' Deletes the current entry; does nothing on an empty list. Timer1 is paused and later
    ''' restored. If the position then lies past the end, it steps back one and is clamped at 0. For
    ''' example, with 3 entries and sinkou 2, the count drops to 2 and sinkou becomes 1. Emptying
    ''' the list clears both picture boxes and resets the caption to Form1.apname. randsakusei runs
    ''' after every removal, before f2set and hyouji.
    ''' </summary>
    Public Sub gd()
        If F1.ListBox1.Items.Count > 0 Then
            Dim ktimer As Boolean = F1.Timer1.Enabled
            F1.Timer1.Enabled = False
            ' In random mode sinkou is not a list index, so rgd finds the entry to remove.
            If F1.randsw = False Then
                F1.ListBox1.Items.RemoveAt(F1.sinkou)
            Else
                rgd()
            End If
            If F1.sinkou > F1.ListBox1.Items.Count - 1 Then
                F1.sinkou -= 1
                If F1.sinkou < 0 Then
                    F1.sinkou = 0
                End If
            End If
            If F1.ListBox1.Items.Count = 0 Then
                F1.PictureBox1.Refresh()
                F1.f3.PictureBox1.Refresh()
                F1.Text = Form1.apname
            End If
            F1.randsakusei()
            f2set()
            F1.hyouji()
            F1.Timer1.Enabled = ktimer
        End If
    End Sub
    Private Sub rgd()
        ' Reads the entry at index F1.rint(F1.sinkou), then removes the first entry whose text
        ' equals it. Only the first match counts, so with duplicate entries the earliest one is
        ' removed.
        Dim ktext As String = F1.ListBox1.Items(F1.rint(F1.sinkou))
        Dim kint, kcount As Integer
        Dim ksw As Boolean
        For kint = 0 To F1.ListBox1.Items.Count - 1
            If ksw = False And F1.ListBox1.Items(kint) = ktext Then
                kcount = kint
                ksw = True
            End If
        Next
        F1.ListBox1.Items.RemoveAt(kcount)
    End Sub
    Private Sub Buttonlistclear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonlistclear.Click
        lc()
    End Sub
    Public Sub lc()
        ' While a copy-out is running, the list is left intact. lcsw is set, the timer stops and a
        ' wait message is shown. iehozon calls lc again once the copy-out ends.
        If kakidasisw = False Then
            lcsw = False
            F1.ListBox1.Items.Clear()
            F1.PictureBox1.Refresh()
            F1.f3.PictureBox1.Refresh()
            lyfname = ""
            listname = ""
            ' Clearing resets the list file name, list name, track bar range, position, counter
            ' label and both side lists, so a later save asks for a new name.
            TrackBar1.Maximum = 0
            F1.sinkou = 0
            f2set()
            Labelsinkouhyouji.Text = "0/0"
            F1.Text = Form1.apname
            ListBox2.Items.Clear()
            ListBox4.Items.Clear()
            Labelyomifldname.Text = ""
            Me.ListBox1.Focus()
        Else
            lcsw = True
            F1.Timer1.Enabled = False
            F1.PictureBox1.Refresh()
            F1.f3.PictureBox1.Refresh()
            MsgBox("リストファイルの書き出し処理中です。" & vbCrLf & "しばらくお待ち下さい！", MsgBoxStyle.Exclamation, "areaslide4.2 書き出し処理中")
        End If
    End Sub
    Private Sub Buttonlisthozon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonlisthozon.Click
        lh()
    End Sub
    Public Sub lh()
        ' The TopMost flags of both forms, zenmensw and Timer1 are saved and cleared for the
        ' duration of the dialogs, and restored at the end.
        Dim ksw As Boolean = F1.settm
        F1.settm = False
        Me.TopMost = False
        Dim zsw As Boolean = F1.zenmensw
        F1.TopMost = False
        F1.f3.TopMost = False
        F1.zenmensw = False
        Dim ktimer As Boolean = F1.Timer1.Enabled
        F1.Timer1.Enabled = False
        ' Temporary-folder entries are offered for copying first. The save only goes ahead if
        ' ietest is False afterwards, meaning none were found or all were copied out.
        iechk(False)
        If F1.ListBox1.Items.Count > 0 And ietest = False Then
            ibsw = True
            Dim fname As String
            ' After a list has been loaded or saved, its file name without extension is offered as
            ' the default name.
            If lyfname <> "" Then
                listname = Path.GetFileNameWithoutExtension(lyfname)
            End If
            ' InputBox returns an empty string on Cancel as well as on an empty answer, so both
            ' end the save without a message.
            Dim name As String = InputBox("保存するリストの名前を入力して下さい。", "areaslide4.2 保存リスト名入力", listname)
            Dim chksw As Boolean
            For Each s As Char In Path.GetInvalidFileNameChars
                If name.IndexOf(s) >= 0 Then
                    chksw = True
                    Exit For
                End If
            Next
            If name <> "" And chksw = False Then
                Dim ksw2 As Boolean = False
                ' The file always goes into F1.cd with a .hal extension, and lyfname is updated
                ' before the overwrite check.
                fname = F1.cd & "\" & name & ".hal"
                lyfname = fname
                ' Dir returns the bare file name only when the file exists. The overwrite prompt
                ' is an InputBox offering the same name: an empty answer cancels, a name with an
                ' invalid character is refused as above, and any other name saves under that name.
                If Dir(fname) = name & ".hal" Then '同名のリストがあるならば
                    name = InputBox("同名のリストがあります。" & vbCrLf & "上書きしますか？", "areaslide4.2 再生リスト上書き確認", name)
                    If name.IndexOfAny(Path.GetInvalidFileNameChars) >= 0 Then
                        chksw = True
                        ksw2 = True
                        MsgBox("ファイル名に使用できない文字が含まれています。", MsgBoxStyle.Exclamation, "areaslide4.2 リスト名登録不可能")
                    ElseIf name <> "" Then
                        fname = F1.cd & "\" & name & ".hal"
                        listname = name
                        lyfname = fname
                    Else
                        ksw2 = True
                    End If
                End If
                If ksw2 = False Then
                    If name <> "" Then
                        ListBox2.Items.Clear()
                        ListBox2.Items.Add(name)
                    End If
                    ' The file holds the entry count, then each entry as its own Write field, in
                    ' the current list order. File number 74 is always used.
                    FileOpen(74, fname, OpenMode.Output)
                    Write(74, F1.ListBox1.Items.Count)
                    Dim k As Integer
                    For k = 0 To F1.ListBox1.Items.Count - 1
                        Write(74, F1.ListBox1.Items(k))
                    Next
                    FileClose(74)
                End If
            ElseIf name <> "" And chksw = True Then
                MsgBox("ファイル名に使用できない文字が含まれています。", MsgBoxStyle.Exclamation, "areaslide4.2 リスト名登録不可能")
            End If
            ' ibsw stays True only while the prompts are open. listsakusei rebuilds the saved-list
            ' view whether or not a file was written.
            ibsw = False
            listsakusei()
            ' A refused name repeats the whole prompt. The nested call sees settm, zenmensw and
            ' Timer1 already cleared and puts those cleared values back, so only this outer call's
            ' restore below brings back the real ones.
            If chksw = True Then
                lh()
            End If
        End If
        F1.settm = ksw
        Me.TopMost = ksw
        F1.zenmensw = zsw
        F1.TopMost = zsw
        F1.f3.TopMost = zsw
        F1.Timer1.Enabled = ktimer
    End Sub
    Public Sub iechk(ByVal b As Boolean)
        ' Rebuilds ienglist from scratch. Each entry whose text contains "\asietemp" is stored as
        ' its text plus "@" and its list index, so a match at index 3 becomes "text@3". With no
        ' matches, ienglist keeps one empty element and ietest stays False.
        Dim i As Integer = 0
        ReDim ienglist(0)
        ietest = False
        Dim k As Integer
        Dim iftext As String
        For k = 0 To F1.ListBox1.Items.Count - 1
            iftext = F1.ListBox1.Items(k)
            ' The Replace comparison is a case-sensitive substring test: the text changes only if
            ' it contains "\asietemp".
            If iftext <> Replace(iftext, "\asietemp", "") Then
                ietest = True
                ReDim Preserve ienglist(i)
                ienglist(i) = iftext & "@" & k
                i += 1
            End If
        Next
        Dim ietxt As String
        ' b is False when saving and True before exiting. It selects the wording and the buttons
        ' (OK/Cancel or Yes/No). Either OK or Yes starts the copy.
        If b = False Then
            ietxt = i & "枚のインターネット一時ファイルが含まれています。" & vbCrLf _
            & "保存先を指定してください。"
        Else
            ietxt = i & "枚のインターネット一時ファイルが含まれています。" & vbCrLf _
            & "終了前に保存しますか？"
        End If
        If ietest = True Then
            Dim msg As MsgBoxResult
            If b = False Then
                msg = MsgBox(ietxt, MsgBoxStyle.OkCancel, "areaslide4.2 一時ファイルの保存確認。")
            Else
                msg = MsgBox(ietxt, MsgBoxStyle.YesNo, "areaslide4.2 一時ファイルの保存確認。")
            End If
            If msg = MsgBoxResult.Yes Or msg = MsgBoxResult.Ok Then
                iehozon()
            End If
        End If
    End Sub
    Private Sub iehozon()
        ' Renaming asks kakinamechk for renname. An empty renname skips the copy altogether,
        ' though the pending-clear check at the end still runs.
        Dim msg As MsgBoxResult = MsgBox("ファイルネームを変更しますか？", MsgBoxStyle.YesNo, "areaslide4.2 リネーム確認")
        If msg = MsgBoxResult.Yes Then
            kakirensw = True
            kakinamechk(False)
        Else
            kakirensw = False
        End If
        If kakirensw = False Or (kakirensw = True And renname <> "") Then
            renint = 0
            SaveFileDialog1.Title = "一時ファイルを書出すフォルダーを指定して下さい。"
            ' Only the folder of the chosen file name is used. kakifld collects the entries whose
            ' target file already exists.
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                kakidasisw = True
                kakidir = Path.GetDirectoryName(SaveFileDialog1.FileName)
                kakifldi = 0
                ReDim kakifld(0)
                ' Join blocks until iehozon2 finishes, so its list changes are complete before the
                ' conflict check below.
                Dim iehozon2thread As New Threading.Thread(AddressOf iehozon2)
                iehozon2thread.Start()
                iehozon2thread.Join()
                Application.DoEvents()
                ' kakifld(0) is non-empty only when at least one target already existed. F1.f7's
                ' kakishori then decides how to handle those conflicts. 0 asks for a new rename
                ' base and copies under it. 1 leaves those entries as they are. 2 copies them
                ' under their own file names into the chosen folder.
                If kakifld(0) <> "" Then
                    Dim k As Integer
                    Dim naname As String
                    Dim fname As String
                    F1.f7.ShowDialog()
                    Select Case F1.f7.kakishori
                        Case 0
                            kakinamechk(False)
                            If renname <> "" Then
                                renint = 0
                                ' After kakici, kakifldn is used as the source path and kakifci as
                                ' the list index to replace. Numbering restarts at 1 for this
                                ' pass.
                                For k = 0 To UBound(kakifld)
                                    kakici(kakifld(k))
                                    kakifname = kakidir & "\" & Path.GetFileName(kakifldn)
                                    If UBound(kakifld) > 0 Then
                                        renint += 1
                                        If renint < 10000 Then
                                            ' Numbers below 10000 are padded to four digits:
                                            ' renint 7 gives Right("0007", 4) = "0007", so the
                                            ' file is renname-0007 plus the original extension.
                                            ' 12345 is used as is. A single entry gets no number.
                                            naname = Strings.Right("000" & renint, 4)
                                        Else
                                            naname = CStr(renint)
                                        End If
                                        kakifname = kakidir & "\" & renname & "-" & naname & Path.GetExtension(kakifname)
                                    ElseIf UBound(kakifld) = 0 Then
                                        kakifname = kakidir & "\" & renname & Path.GetExtension(kakifname)
                                    End If
                                    kakijuufuku()
                                    ' A source already equal to the target is not copied.
                                    ' Otherwise the new path replaces the old entry at the same
                                    ' index, so positions and order are kept.
                                    If kakifldn <> kakifname Then
                                        FileCopy(kakifldn, kakifname)
                                        F1.ListBox1.Items.RemoveAt(kakifci)
                                        F1.ListBox1.Items.Insert(kakifci, kakifname)
                                        ietest = False
                                    End If
                                Next
                            End If
                        Case 1
                        Case 2
                            For k = 0 To UBound(kakifld)
                                kakici(kakifld(k))
                                fname = kakidir & "\" & Path.GetFileName(kakifldn)
                                If kakifldn <> fname Then
                                    FileCopy(kakifldn, fname)
                                    F1.ListBox1.Items.RemoveAt(kakifci)
                                    F1.ListBox1.Items.Insert(kakifci, fname)
                                    ietest = False
                                End If
                            Next
                    End Select
                End If
            End If
        End If
        ' The copy-out is over, so a clear requested through lc during it is now carried out.
        kakidasisw = False
        If lcsw = True Then
            lc()
            MsgBox("書き出し処理が終了しました。", MsgBoxStyle.Exclamation, "areaslide4.2 書出し終了")
        End If
    End Sub
    Private Sub iehozon2()
        Dim k As Integer
        Dim naname As String
        ' Walks each collected temporary entry and builds its target in kakidir: the original file
        ' name, or renname with a four-digit number when renaming several, or plain renname for a
        ' single one. The original extension is always kept.
        For k = 0 To UBound(ienglist)
            kakici(ienglist(k))
            kakifname = kakidir & "\" & Path.GetFileName(kakifldn)
            If kakirensw = True And UBound(ienglist) > 0 Then
                renint += 1
                If renint < 10000 Then
                    naname = Strings.Right("000" & renint, 4)
                Else
                    naname = CStr(renint)
                End If
                kakifname = kakidir & "\" & renname & "-" & naname & Path.GetExtension(kakifname)
            ElseIf kakirensw = True And (UBound(ienglist) = 0) Then
                kakifname = kakidir & "\" & renname & Path.GetExtension(kakifname)
            End If
            If kakirensw = True Then
                kakijuufuku()
            End If
            ' When the target exists, Dir returns its bare name, which then matches GetFileName of
            ' the target. Such entries are deferred to kakifld for the f7 decision instead of
            ' being copied.
            If Dir(kakifname) = Path.GetFileName(kakifname) Then
                ReDim Preserve kakifld(kakifldi)
                kakifld(kakifldi) = ienglist(k)
                kakifldi += 1
            Else
                If kakifldn <> kakifname Then
                    FileCopy(kakifldn, kakifname)
                    F1.ListBox1.Items.RemoveAt(kakifci)
                    F1.ListBox1.Items.Insert(kakifci, kakifname)
                    ietest = False
                End If
            End If
        Next
    End Sub
    Private Sub Buttonrename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonrename.Click
        lr()
    End Sub
    ''' <summary>
    ''' Renames the selected list's .hal file in F1.cd. An empty answer cancels, and a refused name
    ''' is reported. The lists are rebuilt afterwards either way.
    ''' </summary>
    Public Sub lr()
        If ListBox1.SelectedItems.Count = 1 Then
            ' Same save, clear and restore of settm, zenmensw, TopMost and Timer1 as lh, so
            ' neither form stays above the input box.
            Dim ksw As Boolean = F1.settm
            F1.settm = False
            Me.TopMost = False
            Dim zsw As Boolean = F1.zenmensw
            F1.TopMost = False
            F1.f3.TopMost = False
            F1.zenmensw = False
            Dim ktimer As Boolean = F1.Timer1.Enabled
            F1.Timer1.Enabled = False
            ibsw = True
            ' The selected item is a list name without path or extension, so both old and new
            ' paths are rebuilt from F1.cd with ".hal" appended.
            Dim oldfname As String = F1.cd & "\" & ListBox1.SelectedItem & ".hal"
            Dim newname As String = InputBox("新しいリスト名を入力して下さい。", "areaslide4.2 リスト名変更", ListBox1.SelectedItem)
            If newname <> "" Then
                Dim newfname As String = F1.cd & "\" & newname & ".hal"
                ' Rename refuses a name that is taken or cannot be a file name.
                Try
                    Rename(oldfname, newfname)
                Catch ex As Exception
                    MsgBox("リスト名を変更できませんでした。" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "areaslide4.2 リスト名変更")
                End Try
            End If
            F1.settm = ksw
            Me.TopMost = ksw
            F1.zenmensw = zsw
            F1.TopMost = zsw
            F1.f3.TopMost = zsw
            F1.Timer1.Enabled = ktimer
            ibsw = False
            listsakusei()
        End If
    End Sub
    Private Sub Buttonlistyomikomi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonlistyomikomi.Click
        If ListBox1.SelectedItems.Count = 1 Then
            ly()
        End If
    End Sub
    Public Sub ly()
        ' Only a selected list is loaded. The selected name is only added to ListBox2 while the
        ' label does not show the loading message.
        If ListBox1.SelectedItems.Count = 1 Then
            yomikomityuu(ListBox1.SelectedIndex)
            lb1 = ListBox1.SelectedItem
            If Labellistcount.Text <> "ただいま読み込み中です。" Then
                ListBox2.Items.Add(lb1)
            End If
            ' licount, at the end of the load, leaves the list's picture count in v, so Timer1
            ' starts when the list holds any picture.
            listyomikomi()
            Application.DoEvents()
            If v > 0 Then
                F1.Timer1.Enabled = True
            End If
        End If
        ' f6sw is cleared even when nothing was selected, so Enter goes back to calling f4call.
        ' Focus then moves to Buttonhozon.
        f6sw = False
        f2set()
        Buttonhozon.Focus()
    End Sub


End Class
