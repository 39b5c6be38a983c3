' Settings-window handlers that push control states into the main form F1 and its companion forms
' f3, f4, f5 and f7, manage saved .hal play-list files, and export the current image list to a
' folder. A .hal file holds a count followed by that many image paths, read back with Input and
' rewritten with Write. Loading is tracked by yt, t and lyc: yomikomityuu records a list index as
' loading, listyomikomi decrements lyc when one finishes, and licount uses them to show an image
' count or a loading message. Track-bar handlers share a suspend-and-restore scheme driven by
' Timer1. Export copies files in kakidasif2, gathers name clashes as "path@index" strings, then
' settles them by the choice made on F1.f7.
Imports System.IO
Imports System.Threading
Partial Public Class Form2
	Inherits System.Windows.Forms.Form


#Region " 集約設定処理 "

	''' <summary>
	''' Appends every still-existing path of list lb1 to F1.ListBox1 and counts the missing ones,
	''' then marks one pending load as finished. It does nothing while the selected list shows the
	''' loading message, but f6sw is still cleared and focus still moves in that case.
	''' </summary>
	Private Sub listyomikomi()
		If Labellistcount.Text <> "ただいま読み込み中です。" Then
			lyfname = F1.cd & "\" & lb1 & ".hal"
			Dim hlistyomidasi As String = ""
			Dim listfalse As Integer = 0
			Dim lsm As Boolean = False
            Dim listkazu As Integer

            ' The first value in the file is the path count; the loop reads exactly that many
            ' paths after it.
            FileOpen(148, lyfname, OpenMode.Input)
            Input(148, listkazu)
			For i As Integer = 0 To listkazu - 1
                Input(148, hlistyomidasi)
                If System.IO.File.Exists(hlistyomidasi) Then
					F1.ListBox1.Items.Add(hlistyomidasi)
					' f2set and F1.randsakusei run once per added image, so the main form is
					' updated as each path arrives.
					f2set()
					F1.randsakusei()
				Else
					' A path containing "\\" is taken to be on another computer, which selects the
					' longer warning that asks to check that connection.
					If InStr(hlistyomidasi, "\\") <> 0 Then
						lsm = True
					End If
					listfalse += 1
				End If
			Next i
			FileClose(148)
			If listfalse > 0 Then
				If lsm = False Then
					MsgBox(listfalse & "枚の画像が見つかりませんでした。", MsgBoxStyle.Exclamation, "areaslide4.2 ファイルがありません")
				Else
					MsgBox(listfalse & "枚の画像が見つかりませんでした。" & vbCrLf & "参照先のコンピュータの接続を確認して下さい。", MsgBoxStyle.Exclamation, "areaslide4.2 ファイルがありません")
				End If
			End If
			' lyc counts loads still running. yt and t are reset only when the last one ends, so
			' indices of finished loads stay in yt until then.
			lyc -= 1
			If lyc = 0 Then
                ReDim yt(0)
                t = 0
            End If
			' Refreshes the count label now that this load has been added.
			Call licount()

        End If
		f6sw = False
        Buttonhozon.Focus()

    End Sub

	''' <summary>
	''' Shows the image count of the selected list, or the loading message when that list's index is
	''' still pending in yt. The count is the first value of the .hal file, so only one value is
	''' read.
	''' </summary>
	Private Sub licount()
		Dim yomikomityuu1 As Integer
		If ListBox1.Items.Count > 0 Then
            ' With no load pending the file can be read directly; the shared field v receives the
            ' count.
            If lyc = 0 Then
                Dim path1 As String = F1.cd & "\" & ListBox1.SelectedItem & ".hal"
                FileOpen(107, path1, OpenMode.Input)
                Input(107, v)
                FileClose(107)
                Labellistcount.Text = "画像数 " & v & " 枚"
            Else
                If yt Is Nothing = False Then
                    Dim sr5 As String = ListBox1.SelectedIndex
                    Dim Filter5 As String()
                    ' Filter keeps the entries of yt whose text contains the selected index as a
                    ' substring, so index 1 also matches 11. The loading label shows when one of
                    ' them is the selected index itself.
                    Filter5 = Filter(yt, sr5, True)
                    If Array.IndexOf(Filter5, sr5) >= 0 Then
                        Labellistcount.Text = "ただいま読み込み中です。"
                    Else
                        Dim path1 As String = F1.cd & "\" & ListBox1.SelectedItem & ".hal"
                        FileOpen(107, path1, OpenMode.Input)
                        Input(107, yomikomityuu1)
                        FileClose(107)
                        Labellistcount.Text = "画像数 " & yomikomityuu1 & " 枚"
                    End If
                    Erase Filter5
                End If
            End If
        End If
	End Sub

#End Region
#Region " 読込処理 "

	''' <summary>
	''' Records list index k as loading by appending it to yt, and raises lyc; listyomikomi lowers
	''' lyc again when that load finishes.
	''' </summary>
	Private Sub yomikomityuu(ByVal k As Integer)
		ReDim Preserve yt(t)
		yt(t) = k
		t += 1
		lyc += 1
	End Sub

#End Region
#Region " リストボックス1処理 "

	Private Sub ListBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
		Call ly()
	End Sub

#End Region
#Region " 不明ボタン処理 "

	Private Sub Buttonfumei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonfumei.Click
		Call fd()
	End Sub

	''' <summary>
	''' Rewrites the selected .hal file so it keeps only paths that still exist, preserving their
	''' order, and reports how many were dropped. It acts only with exactly one list selected.
	''' </summary>
	Public Sub fd()
		If ListBox1.SelectedItems.Count = 1 Then
			' Refreshes the label first, because that label text is the only loading check made
			' here; a list being loaded must not be rewritten.
			Call licount()
			If Labellistcount.Text = "ただいま読み込み中です。" Then
				MsgBox("読込み終了後に再度実行して下さい。", MsgBoxStyle.Exclamation, "areaslide4.2 リストファイル読込み中")
				Exit Sub
			End If
			Dim arrayten2() As String
			' The buffer starts with one slot and grows by one per existing path; with none found
			' the count 0 is written and the loop below is skipped.
			ReDim arrayten2(0)
			Dim arraytenzu As Integer = 0
			Dim ls As String
            ls = F1.cd & "\" & ListBox1.SelectedItem & ".hal"
			Dim path2 As String = ""
			Dim falsen2 As Integer = 0
			Dim listkazu As Integer
			FileOpen(116, ls, OpenMode.Input)
			Input(116, listkazu)
			For i As Integer = 0 To listkazu - 1
				Input(116, path2)
				If System.IO.File.Exists(path2) Then
					ReDim Preserve arrayten2(arraytenzu)
					arrayten2(arraytenzu) = path2
					arraytenzu += 1
				Else
					falsen2 += 1
				End If
			Next i
			FileClose(116)
			' Output mode replaces the whole file; Write puts quoted, comma-separated values that
			' Input reads back in the same count-then-paths form.
			FileOpen(18, ls, OpenMode.Output)
			Write(18, arraytenzu)
			For i As Integer = 0 To arraytenzu - 1
				Write(18, arrayten2(i))
			Next i
			FileClose(18)
			Erase arrayten2
			' Recomputes the label from the rewritten file, so it shows the new, smaller count.
			Call licount()
            If falsen2 > 0 Then
                MsgBox(falsen2 & " 枚の不明画像をリストから削除しました。", MsgBoxStyle.Exclamation, "areaslide4.2 不明画像の削除")
            Else
                MsgBox("指定したリストに不明画像はありませんでした。", MsgBoxStyle.Exclamation, "areaslide4.2 不明画像の削除")
            End If
        End If
    End Sub

#End Region
#Region " リスト抹消ボタン処理 "

    Private Sub Buttonlistdel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonlistdel.Click
		Call ld()
    End Sub

	''' <summary>
	''' After confirmation, deletes the selected .hal file and its entry. F1.Timer1 is paused while
	''' the dialog is open and put back to its earlier state afterwards, whether or not the user
	''' confirmed.
	''' </summary>
	Public Sub ld()
		If ListBox1.SelectedItems.Count = 1 Then
			Dim timer1saiki As Boolean = F1.Timer1.Enabled
			F1.Timer1.Enabled = False
			Dim myBtn4 As MsgBoxResult
			myBtn4 = MsgBox("選択したリストファイルを削除します。" & vbCrLf & "よろしいですか？", MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical, "areaslide4.2 再生リスト削除確認")
			If myBtn4 = MsgBoxResult.Ok Then
                Dim path3 As String = F1.cd & "\" & ListBox1.SelectedItem & ".hal"
                Kill(path3)
				Dim listsi As Integer = ListBox1.SelectedIndex
				' Moves the selection off the doomed entry before removing it whenever another
				' entry exists: index 0 goes to 1, index 1 to 0, index 2 or higher to 1. With a
				' single entry it stays at 0.
				If ListBox1.Items.Count > 0 Then
					If ListBox1.Items.Count = 1 Or ListBox1.SelectedIndex = 1 Then
						ListBox1.SelectedIndex = 0
					Else
						ListBox1.SelectedIndex = 1
					End If
				End If
				' listsi was saved before the selection moved, so the originally selected entry is
				' the one removed.
				ListBox1.Items.RemoveAt(listsi)
				If ListBox1.Items.Count > 0 Then ListBox1.SelectedIndex = 0
			End If
			F1.Timer1.Enabled = timer1saiki
		End If
	End Sub

#End Region
#Region " 並べ替えチェックボックス処理 "

	Private Sub CheckBoxsort_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxsort.CheckedChanged
        ' CheckState converts to Boolean, so Unchecked gives False and both Checked and
        ' Indeterminate give True.
        F1.ListBox1.Sorted = CheckBoxsort.CheckState

        F1.sortsw = CheckBoxsort.CheckState
	End Sub

#End Region
#Region " トラックバートップ処理 "

	Private Sub TrackBartop_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBartop.Scroll
        ' The bar is inverted, so a larger value means a smaller top. Example: Maximum 1000, Value
        ' 800, t0 0 gives mt 200.
        F1.mt = TrackBartop.Maximum - TrackBartop.Value + F1.t0
        F1.Top = F1.mt
        F1.f3.Top = F1.mt
		' Main-form playback and drawing are saved and switched off only on the first touch of an
		' interaction; saving again would record the already-suspended values. Timer1_Tick
		' restores them once input stops.
		If keysw = False Then
			tsw = F1.Timer1.Enabled
			F1.Timer1.Enabled = False
			hsw = F1.hyoujisw
			F1.hyoujisw = False
		End If
		keysw = True
		keyint += 1
        Timer1.Enabled = True
		Labeltophyouji.Text = F1.mt
	End Sub

#End Region
#Region " トラックバーレフト処理 "

	Private Sub TrackBarleft_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBarleft.Scroll
        ' Unlike the top bar, the value is used directly as the left position, with no offset
        ' added.
        F1.ml = TrackBarleft.Value
        F1.Left = F1.ml
        F1.f3.Left = F1.ml
		If keysw = False Then
			tsw = F1.Timer1.Enabled
			F1.Timer1.Enabled = False
			hsw = F1.hyoujisw
			F1.hyoujisw = False
		End If
		keysw = True
		keyint += 1
        Timer1.Enabled = True
		Labellefthyouji.Text = F1.ml
	End Sub

#End Region
#Region " クローズ処理における集約処理 "

    Private Sub Form2_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Both main-form routines run on every close of this window.
        F1.kakikomi()
        F1.kioku()
    End Sub

#End Region
#Region " 背景チェックボックス処理 "

	Private Sub CheckBoxhaikei_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxhaikei.CheckedChanged
		Call ch()
    End Sub

	''' <summary>
	''' Checked: clears the images on F1 and f3, fills both with the chosen colour bc and turns
	''' image display off. Unchecked: white background with display back on. haitiset receives the
	''' opposite of the check state.
	''' </summary>
	Public Sub ch()
		If CheckBoxhaikei.CheckState = CheckState.Checked Then
            F1.PictureBox1.Image = Nothing
			F1.PictureBox1.Refresh()
			F1.f3.PictureBox1.Image = Nothing
			F1.f3.PictureBox1.Refresh()
			F1.BackColor = F1.bc
			F1.f3.BackColor = F1.bc
			F1.hyoujisw = False
			haitiset(False) '背景チェックボックスをONにした時の処理
        Else
			F1.BackColor = Color.White
			F1.f3.BackColor = Color.White
			F1.hyoujisw = True
			haitiset(True) '背景チェックボックスをOFFにした時の処理
        End If
		F1.hyouji()
		F1.hyouji()
		F1.hyouji()
	End Sub

#End Region
#Region " 背景色処理 "

    Private Sub Buttoniro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttoniro.Click
        Call bc()
	End Sub

	''' <summary>
	''' bc changes only when the dialog returns OK, but the main form is redrawn either way.
	''' </summary>
	Public Sub bc()
		If ColorDialog1.ShowDialog() = DialogResult.OK Then F1.bc = ColorDialog1.Color
		F1.hyouji()
	End Sub

#End Region
#Region " リスト記憶ボックス処理 "

    Private Sub CheckBoxkioku_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxkioku.CheckedChanged
        Call ck()
    End Sub

	''' <summary>
	''' Both main-form flags take the same check state.
	''' </summary>
	Public Sub ck()
		F1.kiokusw = CheckBoxkioku.CheckState
		F1.kiokusw2 = CheckBoxkioku.CheckState
		If CheckBoxkioku.CheckState = -1 Then
			F1.kioku()
		End If
	End Sub

#End Region
#Region " 効果チェックボックス処理 "

    Private Sub CheckBoxkouka_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxkouka.CheckedChanged
        Call cf()
    End Sub

	''' <summary>
	''' Switching the effect on or off enforces a minimum of 20 on the time bar. The bar counts
	''' tenths of a second, so 20 matches the 2000 ms interval and the "2 秒" label.
	''' </summary>
	Public Sub cf()
        F1.kouka = CheckBoxkouka.CheckState
		If TrackBarjikan.Value < 20 Then
			TrackBarjikan.Value = 20
            F1.Timer1.Interval = 2000
			Labeljikanhyouji.Text = "2 秒"
		End If
	End Sub
#End Region
#Region " 消去チェックボックス処理 "

    Private Sub CheckBoxkieru_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxkieru.CheckedChanged
        F1.kierusw = CheckBoxkieru.CheckState
    End Sub

#End Region
#Region " ランダム再生チェックボックス処理 "

    Private Sub CheckBoxrand_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxrand.CheckedChanged
		F1.randsw = CheckBoxrand.CheckState
		' Only on switching random play off is the current position sinkou passed through F1.rint.
		If F1.randsw = False Then F1.sinkou = F1.rint(F1.sinkou)
    End Sub

#End Region
#Region " 最前面表示チェックボックス処理 "

    Private Sub CheckBoxzenmen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxzenmen.CheckedChanged
        Call ct()
    End Sub

	''' <summary>
	''' Applies the on-top setting to both F1 and f3 so they stay together, and keeps the flag in
	''' zenmensw.
	''' </summary>
	Public Sub ct()
        F1.TopMost = CheckBoxzenmen.CheckState
        F1.f3.TopMost = CheckBoxzenmen.CheckState
		F1.zenmensw = CheckBoxzenmen.CheckState
	End Sub

#End Region
#Region " 最前面表示画面一覧処理 "

    Private Sub CheckBoxf4tm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxf4tm.CheckedChanged
        Call cy()
    End Sub

	Public Sub cy()
		F1.f4tm = CheckBoxf4tm.CheckState
		If CheckBoxf4tm.CheckState = CheckState.Checked Then
			F1.f4.TopMost = True
		Else
			F1.f4.TopMost = False
		End If
	End Sub

#End Region
#Region " 設定画面最前面処理 "

    Private Sub CheckBoxsettm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxsettm.CheckedChanged
        Call cu()
    End Sub

	Public Sub cu()
		F1.settm = CheckBoxsettm.CheckState
		If CheckBoxsettm.CheckState = CheckState.Checked Then
			Me.TopMost = True
		Else
			Me.TopMost = False
		End If
	End Sub

#End Region
#Region " モニター設定ボタン処理Ver1 "

	Private Sub Buttonms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonms.Click
		bm()
	End Sub

	''' <summary>
	''' Starts monitor setup: saves and stops F1.Timer1 into mmt1sw and koteisw into mskoteisw,
	''' disables this window and shows the setup button on the main form. F1.setmoniset is not
	''' called here but from Timer2 after this handler returns.
	''' </summary>
	Private Sub bm()
        F1.ms = True
        Timer2.Enabled = True
		F1.mmt1sw = F1.Timer1.Enabled
		F1.Timer1.Enabled = False
		F1.mskoteisw = F1.koteisw
		F1.koteisw = False
		Me.Enabled = False
		F1.Buttonmoniset.Visible = True
    End Sub

#End Region
#Region "モニター設定ボタン処理Ver2"

    ''' <summary>
    ''' A one-shot tick: it stops itself every time, and calls setmoniset only if ms is still set.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
		If F1.ms = True Then
			F1.setmoniset()
		End If
		Timer2.Enabled = False
	End Sub
#End Region
#Region "モニター設定ボタン処理Ver3"

    Private Sub Buttonmoniset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonmoniset.Click
		bs()
	End Sub

	''' <summary>
	''' Resets the main form to fixed defaults: offsets 0, position 50,50, size 300 by 300. The
	''' controls are then resynchronised and the form redrawn.
	''' </summary>
	Public Sub bs()
		F1.t0 = 0
		F1.l0 = 0
        F1.mt = 50
        F1.ml = 50
        F1.mw = 300
        F1.mh = 300
		f2set()
		F1.hyouji()
	End Sub

#End Region
#Region " 背景配置処理 "

    Private Sub RadioButtontl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtontl.CheckedChanged
        ' CheckedChanged fires both for the button being cleared and for the one being set; acting
        ' only on Checked redraws once per change. Codes: top-left 1, top-right 2, centre 0,
        ' bottom-left 3, bottom-right 4.
        If RadioButtontl.Checked Then
			F1.haitiint = 1
			F1.hyouji()
        End If
    End Sub
    Private Sub RadioButtontr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtontr.CheckedChanged
        If RadioButtontr.Checked Then
			F1.haitiint = 2
			F1.hyouji()
        End If
    End Sub
    Private Sub RadioButtonc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonc.CheckedChanged
        If RadioButtonc.Checked Then
			F1.haitiint = 0
            F1.hyouji()
        End If
    End Sub
    Private Sub RadioButtonbl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonbl.CheckedChanged
        If RadioButtonbl.Checked Then
			F1.haitiint = 3
			F1.hyouji()
        End If
    End Sub
    Private Sub RadioButtonbr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonbr.CheckedChanged
        If RadioButtonbr.Checked Then
			F1.haitiint = 4
            F1.hyouji()
        End If
    End Sub

#End Region
#Region " リストボックス処理 "

    Private Sub ListBox1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.Enter
		' f6sw is true while the list has focus; the tab change, the other Leave handlers and
		' listyomikomi clear it.
		f6sw = True
    End Sub
    Private Sub ListBox1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.Leave
		f6sw = False
    End Sub

#End Region
#Region " 取り出しボタン処理 "

    Private Sub Buttontoridasi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttontoridasi.Click
        ' Passes the current play position to the f4 form before calling it.
        F1.f4sinkou = F1.sinkou
        F1.f4call()
    End Sub

#End Region
#Region " ヘルプボタン処理 "

    Private Sub Buttonhelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonhelp.Click
        Call bh()
    End Sub

	Public Sub bh()
		' f5sw keeps the help form from being shown a second time while it is flagged open.
		If F1.f5sw = False Then
			F1.f5.Show()
			F1.f5sw = True
            F1.f5.Activate()
        End If
    End Sub

#End Region
#Region " 再生リストタブの選択タブが変わった時実行するイベントのチェック処理 "

	Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
		f6sw = False
		' Tab index 3 reloads its contents with l3yomidasi before every tab change runs f2set.
		If TabControl1.SelectedIndex = 3 Then
			l3yomidasi()
        End If
		f2set()
    End Sub
#End Region
#Region " トラックバー選択処理 "

    ''' <summary>
    ''' Same suspend scheme as the scroll handlers, started when the bar gains focus; f6sw is also
    ''' set here.
    ''' </summary>
    Private Sub TrackBartop_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBartop.Enter
		f6sw = True
		If keysw = False Then
			tsw = F1.Timer1.Enabled
			F1.Timer1.Enabled = False
			hsw = F1.hyoujisw
			F1.hyoujisw = False
		End If
		keysw = True
		keyint += 1
		Timer1.Enabled = True
    End Sub
	Private Sub TrackBartop_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBartop.Leave
		f6sw = False
    End Sub
	Private Sub TrackBartakasa_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBartakasa.Enter
		f6sw = True
		If keysw = False Then
			tsw = F1.Timer1.Enabled
			F1.Timer1.Enabled = False
			hsw = F1.hyoujisw
			F1.hyoujisw = False
		End If
		keysw = True
		keyint += 1
        Timer1.Enabled = True
    End Sub
    Private Sub TrackBartakasa_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBartakasa.Leave
		f6sw = False
    End Sub
#End Region
#Region " エリア切換えボタン処理 "

    Private Sub Buttonarea_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonarea.Click
        F1.areakirikae()
    End Sub
	
#End Region
#Region " 最初から最大表示チェックボックス処理 "

    Private Sub CheckBoxsaidai2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxsaidai2.CheckedChanged
		CheckBoxsaidai.CheckState = CheckBoxsaidai2.CheckState
	End Sub
#End Region
#Region " タイマー1処理 "

    ''' <summary>
    ''' Acts as an idle detector: each interaction raises keyint, and each tick with activity only
    ''' clears it. The first tick after a whole interval with no input restores playback (tsw) and
    ''' display (hsw), stops this timer and ends the cycle.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If keyint = 0 Then
			keysw = False
			'F4表示中でタイマー再生中の時、フォーム2のボタン操作で再生吹き出しをさせない処理
			If F1.Timer3.Enabled = False Then
				F1.hyouji()
			End If
            F1.Timer1.Enabled = tsw
			F1.hyoujisw = hsw
            Buttonhozon.Focus()
            Timer1.Enabled = False
            Exit Sub
        End If
        keyint = 0

    End Sub
    ''' <summary>
    ''' Width and left bars use the suspend scheme but leave f6sw alone.
    ''' </summary>
    Private Sub TrackBarhaba_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarhaba.Enter
		If keysw = False Then
			tsw = F1.Timer1.Enabled
			F1.Timer1.Enabled = False
			hsw = F1.hyoujisw
			F1.hyoujisw = False
		End If
		keysw = True
		keyint += 1
		Timer1.Enabled = True
    End Sub
	Private Sub TrackBarleft_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarleft.Enter
		If keysw = False Then
			tsw = F1.Timer1.Enabled
			F1.Timer1.Enabled = False
			hsw = F1.hyoujisw
			F1.hyoujisw = False
		End If
		keysw = True
		keyint += 1
        Timer1.Enabled = True
    End Sub
#End Region
#Region " 収集モードボタン処理 "

    Private Sub Buttonsm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonsm.Click
        F1.shuushuu()
    End Sub
#End Region
#Region " 透過チェックボックス処理 "

    Private Sub CheckBoxop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxop.CheckedChanged
		If CheckBoxop.CheckState = CheckState.Checked Then
            F1.opsw = True
            TrackBarop.Enabled = True
            Label7.Enabled = True
            Label8.Enabled = True
            ' The bar runs in percent; a value of 75 gives opacity 0.75. Clearing the box forces
            ' full opacity 1.
            F1.mo = TrackBarop.Value / 100
            F1.hyouji()
        Else
            F1.opsw = False
            TrackBarop.Enabled = False
            Label7.Enabled = False
            Label8.Enabled = False
            F1.mo = 1
            F1.hyouji()
        End If
    End Sub
    Private Sub TrackBarop_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBarop.Scroll
        F1.mo = TrackBarop.Value / 100
        ' tbo keeps the raw percent, while mo holds the fraction used for display.
        F1.tbo = TrackBarop.Value
        F1.hyouji()
    End Sub

#End Region
#Region " 書き出しボタン処理 "

    Private Sub Buttonkakidasi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonkakidasi.Click
        kakidasi()
    End Sub

    ''' <summary>
    ''' Exports every image of F1.ListBox1 into a chosen folder, optionally under a new base name,
    ''' and points each list entry at its copy. F1.Timer1 is paused for the whole export. The local
    ''' tsw is separate from the field tsw used by the track-bar scheme.
    ''' </summary>
    Public Sub kakidasi()
        If F1.ListBox1.Items.Count > 0 Then
            Dim tsw As Boolean = F1.Timer1.Enabled
            F1.Timer1.Enabled = False
            Dim Mykak As MsgBoxResult
            Mykak = MsgBox("ファイルネームを変更しますか？", MsgBoxStyle.YesNo, "areaslide4.2 リネーム確認")
            If Mykak = MsgBoxResult.Yes Then
                kakirensw = True
                kakinamechk(False)
            Else
                kakirensw = False
            End If
            ' Continues when no rename was asked, or when a rename name was actually given.
            If kakirensw = False Or renname <> "" Then
                renint = 0
                SaveFileDialog1.Title = "リストを書出すフォルダーを指定して下さい。"
                If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                    kakidasisw = True
                    ' The save dialog serves only to choose a folder; the typed file name is
                    ' discarded and its directory kept.
                    kakidir = Path.GetDirectoryName(SaveFileDialog1.FileName)
                    kakifldi = 0
                    ReDim kakifld(0)
                    Dim kakidasif As New Thread(AddressOf kakidasif2)
                    kakidasif.Start()
                    ' Join waits for the copy pass to end, so clash resolution below sees the
                    ' complete kakifld list.
                    kakidasif.Join()
                    Application.DoEvents()
                    ' ReDim left kakifld(0) empty, so a non-empty first slot means at least one
                    ' target name already existed.
                    If kakifld(0) <> "" Then
                        F1.f7.ShowDialog()
                        ' 0 renames the clashing files under a newly asked name, 1 skips them, 2
                        ' copies them under their original file names.
                        Select Case F1.f7.kakishori
                            Case 0
                                kakinamechk(False)
                                If renname <> "" Then
                                    ' Numbering restarts, so only the clashing files are numbered
                                    ' in this pass.
                                    renint = 0
                                    For i3 As Integer = 0 To UBound(kakifld)
                                        kakici(kakifld(i3))
                                        kakifname = kakidir & "\" & Path.GetFileName(kakifldn)
                                        Dim kakirenin As String
                                        If UBound(kakifld) > 0 Then
                                            renint += 1
                                            If renint < 10000 Then
                                                ' Pads to four digits: renint 7 gives "0007", and
                                                ' 123 gives "000123" cut to "0123". From 10000 the
                                                ' number is used unpadded. With renname "trip" and
                                                ' ".jpg" the result is "trip-0012.jpg" for 12.
                                                kakirenin = Strings.Right("000" & renint, 4)
                                            Else
                                                kakirenin = renint
                                            End If
                                            kakifname = kakidir & "\" & renname & "-" & kakirenin & Path.GetExtension(kakifname)
                                        ElseIf UBound(kakifld) = 0 Then
                                            kakifname = kakidir & "\" & (renname & Path.GetExtension(kakifname))
                                        End If
                                        Call kakijuufuku()
                                        ' Copying is skipped when the target equals the source
                                        ' path, so a file is never copied onto itself.
                                        If kakifldn <> kakifname Then
                                            FileCopy(kakifldn, kakifname)
                                            F1.ListBox1.Items.RemoveAt(kakifci)
                                            F1.ListBox1.Items.Insert(kakifci, kakifname)
                                        End If
                                    Next
                                End If
                            Case 1
                            Case 2
                                For i3 As Integer = 0 To UBound(kakifld)
                                    kakici(kakifld(i3))
                                    Dim kakifname2 As String = kakidir & "\" & Path.GetFileName(kakifldn)
                                    If kakifldn <> kakifname2 Then
                                        FileCopy(kakifldn, kakifname2)
                                        F1.ListBox1.Items.RemoveAt(kakifci)
                                        F1.ListBox1.Items.Insert(kakifci, kakifname2)
                                    End If
                                Next
                        End Select
                    End If
                End If
            End If
            kakidasisw = False
            If lcsw Then
                lc()
                MsgBox("書き出し処理が終了しました。", MsgBoxStyle.Exclamation, "areaslide4.2 書出し終了")
            End If
            F1.Timer1.Enabled = tsw
        End If
    End Sub
    ''' <summary>
    ''' First export pass. Each item gets a target in kakidir, numbered when renaming several items
    ''' and bare when renaming one. A target that already exists is recorded as "path@index" in
    ''' kakifld for later. Otherwise the file is copied and its list entry replaced with the new
    ''' path at the same index.
    ''' </summary>
    Private Sub kakidasif2()
        For i3 As Integer = 0 To F1.ListBox1.Items.Count - 1
            kakifname = kakidir & "\" & Path.GetFileName(F1.ListBox1.Items(i3))
            If kakirensw And F1.ListBox1.Items.Count > 1 Then
                renint += 1
                Dim kakirenin As String
                If renint < 10000 Then
                    kakirenin = Strings.Right("000" & renint, 4)
                Else
                    kakirenin = renint
                End If
                kakifname = kakidir & "\" & renname & "-" & kakirenin & Path.GetExtension(kakifname)
            ElseIf kakirensw And F1.ListBox1.Items.Count = 1 Then
                kakifname = kakidir & "\" & (renname & Path.GetExtension(kakifname))
            End If
            If kakirensw Then Call kakijuufuku()
            ' Dir returns the file name when the target exists and an empty string otherwise, so
            ' equality means a clash.
            If Dir(kakifname) = Path.GetFileName(kakifname) Then
                ReDim Preserve kakifld(kakifldi)
                kakifld(kakifldi) = F1.ListBox1.Items(i3) & "@" & i3
                kakifldi += 1
            ElseIf (F1.ListBox1.Items(i3) <> kakifname) Then
                FileCopy(F1.ListBox1.Items(i3), kakifname)
                F1.ListBox1.Items.RemoveAt(i3)
                F1.ListBox1.Items.Insert(i3, kakifname)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Splits a "path@index" entry at its last "@", so paths containing "@" still split correctly.
    ''' Example: "C:\a\b.jpg@12" has length 13; the reversed text has "@" at position 3, so kakifci
    ''' gets the last 2 characters "12" and kakifldn gets the first 10, "C:\a\b.jpg".
    ''' </summary>
    Private Sub kakici(ByVal n As String)
        Dim mozisuu As Integer
        Dim kakin2 As String = StrReverse(n)
        mozisuu = InStr(kakin2, "@")
        Dim mozisuu2 As Integer = Len(n)
        kakifci = Strings.Right(n, mozisuu - 1)
        kakifldn = Strings.Left(n, mozisuu2 - mozisuu)
    End Sub


#End Region

End Class
