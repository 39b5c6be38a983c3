''' <summary>
''' Shows the keyboard help window as two multi-line labels and keeps the slideshow controllable
''' while it has focus. Key presses are routed to the main form F1 and its forms f2 and f4, reading
''' and changing the same flags, index and timers those forms use. Arrow keys are taken in
''' ProcessDialogKey, and every other key goes through the KeyDown handler, which KeyPreview makes
''' run before the focused control. Closing only hides the window, so the same instance can be shown
''' again, and it clears F1.f5sw on the way out.
''' </summary>
Public Class Form5

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Runs once when the form is first shown; later re-shows of the hidden instance do not repeat
    ''' it.
    ''' </summary>
    Private Sub Form5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'キープレビュー設定
        Me.KeyPreview = True

        ' The title is set here at load time, so it replaces whatever text the designer gave the
        ' form.
        Me.Text = "areaslide4.2 キーボードヘルプ"
        ' The help text is only built here, so edits to setumei take effect the next time the form
        ' loads.
        setumei()
    End Sub

    ''' <summary>
    ''' Fills Label1 with the arrow, function, Ctrl, Enter and Esc keys and Label2 with the letter
    ''' and Space keys, each entry on its own line through vbCrLf. Keep it in step with the cases in
    ''' Form5_KeyDown when a key binding changes.
    ''' </summary>
    Private Sub setumei()
        Label1.Text = "↑ 再生" & vbCrLf & "↓ 停止" & vbCrLf & _
        "← 前画像" & vbCrLf & "→ 次画像" & vbCrLf & _
        "-----------------" & vbCrLf & _
        "F1 フォルダー読込み" & vbCrLf & _
        "F2 ファイル読込み" & vbCrLf & _
        "F3 画像削除" & vbCrLf & _
        "F4 リストクリア" & vbCrLf & _
        "F5 リスト保存" & vbCrLf & _
        "F6 リスト読込み" & vbCrLf & _
        "F7 リスト削除" & vbCrLf & _
        "F8 リスト名変更" & vbCrLf & _
        "F9 不明削除" & vbCrLf & _
        "F10 収集モード" & vbCrLf & _
        "F11 フォルダー書出し" & vbCrLf & _
        "-----------------" & vbCrLf & _
        "Ctrl 設定画面表示" & vbCrLf & _
        "Ctrl 設定保存" & vbCrLf & _
        "Enter 画像取出し" & vbCrLf & _
        "Esc 終了"

        ' Z and Space appear twice because one key switches between two states, and repeated Space
        ' presses are counted separately.
        Label2.Text = "H 背景色表示" & vbCrLf & _
        "C 色選択" & vbCrLf & _
        "K 記憶モード" & vbCrLf & _
        "F 効果" & vbCrLf & _
        "X 消えるモード" & vbCrLf & _
        "R ランダム再生" & vbCrLf & _
        "T 最前面表示" & vbCrLf & _
        "Y 取出し画面を前面に" & vbCrLf & _
        "U 設定画面を前面に" & vbCrLf & _
        "N 取出し画像次へ" & vbCrLf & _
        "B 取出し画像前へ" & vbCrLf & _
        "V 取出し画像削除" & vbCrLf & _
        "Z 退避" & vbCrLf & _
        "Z 復帰" & vbCrLf & _
        "O 透明度" & vbCrLf & _
        "Space 全画面表示" & vbCrLf & _
        "Space エリア表示" & vbCrLf & _
        "Space（連打） エリア切換え" & vbCrLf & _
        "L エリア固定" & vbCrLf & _
        "M キーボード無効化" & vbCrLf & _
        "Q ヘルプ表示"
    End Sub

    ''' <summary>
    ''' Cancelling the close keeps the form instance alive and merely hidden, so F1 can show it
    ''' again without creating a new one.
    ''' </summary>
    Private Sub Form5_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        e.Cancel = True
        ' Clearing f5sw tells F1 that the help window is no longer up.
        F1.f5sw = False
        ' Focus goes to the settings form f2 when it is visible, otherwise to F1, so keyboard
        ' control continues in a live window.
        If F1.f2.Visible = True Then
            F1.f2.Activate()
        Else
            F1.Activate()
        End If
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Hides like the close box and clears f5sw, but does not activate f2 or F1.
    ''' </summary>
    Private Sub Buttonclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonclose.Click
        F1.f5sw = False
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Handles every non-arrow key; arrows are normally consumed first by ProcessDialogKey, so the
    ''' arrow cases here must match those there.
    ''' </summary>
    Private Sub Form5_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' c1 and c2 keep Timer1's running state across a manual step so playback resumes only if
        ' it was already running.
        Dim c1, c2 As Boolean

        ' While kmsw is set the whole handler does nothing, Z included.
        If F1.kmsw = False Then
            ' Z toggles bsw and runs boss or bfukki after the flag is flipped, so those methods
            ' see the new value.
            If e.KeyCode = Keys.Z Then
                If F1.bsw = False Then
                    F1.bsw = True
                    F1.boss()
                Else
                    F1.bsw = False
                    F1.bfukki()
                End If
                Exit Sub
            End If
            ' Every key except Z is ignored while bsw is True.
            If F1.bsw = False Then
                Select Case e.KeyCode
                    ' Up starts playback only from a stopped state: it advances one image first,
                    ' then enables Timer1. With 5 items and sinkou at 4, sinkou becomes 5, which
                    ' exceeds 4, so it wraps to 0. Nothing happens while f6sw or keysw is set.
                    Case Keys.Up
                        If F1.f2.f6sw = False And F1.f2.keysw = False Then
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
                        If F1.f2.f6sw = False And F1.f2.keysw = False Then
                            F1.Timer1.Enabled = False
                        End If
                    ' Disabling and re-enabling Timer1 restarts its interval, so after a manual
                    ' step the next automatic advance waits a full interval. With 5 items and
                    ' sinkou 0, sinkou wraps to 4; with an empty list it becomes -1.
                    Case Keys.Left
                        If F1.f2.keysw = False Then
                            c1 = F1.Timer1.Enabled
                            F1.Timer1.Enabled = False
                            F1.sinkou -= 1
                            If F1.sinkou < 0 Then
                                F1.sinkou = F1.ListBox1.Items.Count - 1
                            End If
                            F1.hyouji()
                            F1.Timer1.Enabled = c1
                            ' Stepping with Left or Right clears f6sw, so Up, Down and Enter
                            ' return to their normal playback behaviour.
                            F1.f2.f6sw = False
                        End If
                    Case Keys.Right
                        If F1.f2.keysw = False Then
                            c2 = F1.Timer1.Enabled
                            F1.Timer1.Enabled = False
                            F1.sinkou += 1
                            If F1.sinkou > F1.ListBox1.Items.Count - 1 Then
                                F1.sinkou = 0
                            End If
                            F1.hyouji()
                            F1.Timer1.Enabled = c2
                            F1.f2.f6sw = False
                        End If
                    Case Keys.Space
                        ' Presses accumulate in spint; Timer4 is enabled only when it is stopped,
                        ' so further presses add to the count without restarting its interval.
                        F1.spint += 1
                        If F1.Timer4.Enabled = False Then
                            F1.Timer4.Enabled = True
                        End If
                    Case Keys.ControlKey
                        ' The first Ctrl press shows f2 and records that in setchk; once setchk is
                        ' True, each further press calls f2.hozon instead.
                        If F1.f2.ctrlsw = False Then
                            If F1.setchk = False Then
                                F1.f2.Show()
                                F1.setchk = True
                            Else
                                F1.f2.hozon()
                            End If
                        End If
                    ' When f6sw is clear, Enter copies the current index to f4sinkou before
                    ' f4call, so f4 works on the image now shown; after F6 it calls f2.ly instead.
                    Case Keys.Enter
                        If F1.f2.f6sw = False Then
                            F1.f4sinkou = F1.sinkou
                            F1.f4call()
                        Else
                            F1.f2.ly()
                        End If
                    Case Keys.Escape
                        F1.f2.owari()
                    Case Keys.F1
                        F1.f2.fy()
                    Case Keys.F2
                        F1.f2.f2y()
                    Case Keys.F3
                        F1.f2.gd()
                    Case Keys.F4
                        F1.f2.lc()
                    Case Keys.F5
                        F1.f2.lh()
                    ' F6 to F9 need setchk, meaning f2 has been shown at least once. The first
                    ' press switches f2 to tab 1 and focuses its list, and a press while tab 1 is
                    ' already selected runs the action. Only F6 also sets f6sw, which redirects
                    ' Enter to ly.
                    Case Keys.F6
                        If F1.setchk = True Then
                            F1.f2.f6sw = True
                            If F1.f2.TabControl1.SelectedIndex <> 1 Then
                                F1.f2.TabControl1.SelectedIndex = 1
                                F1.f2.ListBox1.Focus()
                            Else
                                F1.f2.ly()
                            End If
                        End If
                    Case Keys.F7
                        If F1.setchk = True Then
                            If F1.f2.TabControl1.SelectedIndex <> 1 Then
                                F1.f2.TabControl1.SelectedIndex = 1
                                F1.f2.ListBox1.Focus()
                            Else
                                F1.f2.ld()
                            End If
                        End If
                    Case Keys.F8
                        If F1.setchk = True Then
                            If F1.f2.TabControl1.SelectedIndex <> 1 Then
                                F1.f2.TabControl1.SelectedIndex = 1
                                F1.f2.ListBox1.Focus()
                            Else
                                F1.f2.lr()
                            End If
                        End If
                    Case Keys.F9
                        If F1.setchk = True Then
                            If F1.f2.TabControl1.SelectedIndex <> 1 Then
                                F1.f2.TabControl1.SelectedIndex = 1
                                F1.f2.ListBox1.Focus()
                            Else
                                F1.f2.fd()
                            End If
                        End If

                    ' The number keys 1 to 4 select f2 tabs 0 to 3 and work only after setchk is
                    ' set.
                    Case Keys.D1
                        If F1.setchk = True Then
                            F1.f2.TabControl1.SelectedIndex = 0
                        End If
                    Case Keys.D2
                        If F1.setchk = True Then
                            F1.f2.TabControl1.SelectedIndex = 1
                        End If
                    Case Keys.D3
                        If F1.setchk = True Then
                            F1.f2.TabControl1.SelectedIndex = 2
                        End If
                    Case Keys.D4
                        If F1.setchk = True Then
                            F1.f2.TabControl1.SelectedIndex = 3
                        End If
                    Case Keys.K
                        ' K changes the state only between Unchecked and Checked; an Indeterminate
                        ' box stays as it is, though ck is still called.
                        If F1.f2.CheckBoxkioku.CheckState = CheckState.Unchecked Then
                            F1.f2.CheckBoxkioku.CheckState = CheckState.Checked
                        Else
                            If F1.f2.CheckBoxkioku.CheckState = CheckState.Checked Then
                                F1.f2.CheckBoxkioku.CheckState = CheckState.Unchecked
                            End If
                        End If
                        F1.f2.ck()
                    Case Keys.F
                        ' F, X, R, T, Y, U and S treat any state other than Unchecked as on, so an
                        ' Indeterminate box becomes Unchecked.
                        If F1.f2.CheckBoxkouka.CheckState = CheckState.Unchecked Then
                            F1.f2.CheckBoxkouka.CheckState = CheckState.Checked
                        Else
                            F1.f2.CheckBoxkouka.CheckState = CheckState.Unchecked
                        End If
                        F1.f2.cf()
                    Case Keys.X
                        If F1.f2.CheckBoxkieru.CheckState = CheckState.Unchecked Then
                            F1.f2.CheckBoxkieru.CheckState = CheckState.Checked
                        Else
                            F1.f2.CheckBoxkieru.CheckState = CheckState.Unchecked
                        End If
                        ' kierusw takes its value from the CheckState just set, so the flag
                        ' matches the checkbox.
                        F1.kierusw = F1.f2.CheckBoxkieru.CheckState
                    Case Keys.R
                        If F1.f2.CheckBoxrand.CheckState = CheckState.Unchecked Then
                            F1.f2.CheckBoxrand.CheckState = CheckState.Checked
                        Else
                            F1.f2.CheckBoxrand.CheckState = CheckState.Unchecked
                        End If
                        F1.randsw = F1.f2.CheckBoxrand.CheckState
                    Case Keys.T
                        If F1.f2.CheckBoxzenmen.CheckState = CheckState.Unchecked Then
                            F1.f2.CheckBoxzenmen.CheckState = CheckState.Checked
                        Else
                            F1.f2.CheckBoxzenmen.CheckState = CheckState.Unchecked
                        End If
                        F1.f2.ct()
                    Case Keys.Y
                        If F1.f2.CheckBoxf4tm.CheckState = CheckState.Unchecked Then
                            F1.f2.CheckBoxf4tm.CheckState = CheckState.Checked
                        Else
                            F1.f2.CheckBoxf4tm.CheckState = CheckState.Unchecked
                        End If
                        F1.f2.cy()
                    Case Keys.U
                        If F1.f2.CheckBoxsettm.CheckState = CheckState.Unchecked Then
                            F1.f2.CheckBoxsettm.CheckState = CheckState.Checked
                        Else
                            F1.f2.CheckBoxsettm.CheckState = CheckState.Unchecked
                        End If
                        F1.f2.cu()
                    Case Keys.H
                        ' hyoujisw is set opposite to the checkbox: checking the background box
                        ' makes hyoujisw False.
                        If F1.f2.CheckBoxhaikei.CheckState = CheckState.Unchecked Then
                            F1.f2.CheckBoxhaikei.CheckState = CheckState.Checked
                            F1.hyoujisw = False
                        Else
                            F1.f2.CheckBoxhaikei.CheckState = CheckState.Unchecked
                            F1.hyoujisw = True
                        End If
                        F1.f2.ch()
                    Case Keys.C
                        F1.f2.bc()
                    ' The keypad's four corner keys and centre key each store a different haitiint
                    ' value, then redraw and let f2 reflect the change through f2set.
                    Case Keys.NumPad7
                        F1.haitiint = 1
                        F1.hyouji()
                        F1.f2.f2set()
                    Case Keys.NumPad9
                        F1.haitiint = 2
                        F1.hyouji()
                        F1.f2.f2set()
                    Case Keys.NumPad5
                        F1.haitiint = 0
                        F1.hyouji()
                        F1.f2.f2set()
                    Case Keys.NumPad1
                        F1.haitiint = 3
                        F1.hyouji()
                        F1.f2.f2set()
                    Case Keys.NumPad3
                        F1.haitiint = 4
                        F1.hyouji()
                        F1.f2.f2set()
                    Case Keys.S
                        If F1.f2.CheckBoxsort.CheckState = CheckState.Unchecked Then
                            F1.f2.CheckBoxsort.CheckState = CheckState.Checked
                        Else
                            F1.f2.CheckBoxsort.CheckState = CheckState.Unchecked
                        End If
                        ' ListBox.Sorted is Boolean, so Checked (1) gives True and Unchecked (0)
                        ' gives False; sortsw gets the same CheckState.
                        F1.ListBox1.Sorted = F1.f2.CheckBoxsort.CheckState
                        F1.sortsw = F1.f2.CheckBoxsort.CheckState
                    Case Keys.Q
                        F1.f2.bh()
                    Case Keys.F10
                        ' Collection mode is entered only while saidaisw is False.
                        If F1.saidaisw = False Then
                            F1.shuushuu()
                        End If
                    Case Keys.O
                        ' Only turning the box on refreshes mo, as tbo divided by 100; for
                        ' example, tbo 80 gives 0.8. Turning it off leaves mo unchanged.
                        If F1.f2.CheckBoxop.CheckState = CheckState.Checked Then
                            F1.f2.CheckBoxop.CheckState = CheckState.Unchecked
                        Else
                            F1.f2.CheckBoxop.CheckState = CheckState.Checked
                            F1.mo = F1.tbo / 100
                        End If
                    Case Keys.F11
                        F1.f2.kakidasi()
                    Case Keys.N
                        ' N, B and V act on f4 directly, with no check of its visibility here.
                        F1.f4.tugi()
                    Case Keys.B
                        F1.f4.mae()
                    Case Keys.V
                        F1.f4.toridel()
                    Case Keys.M
                        ' M and L only flip their f2 checkboxes; any effect comes from code
                        ' outside this handler.
                        If F1.f2.CheckBoxkeymukou.CheckState = CheckState.Checked Then
                            F1.f2.CheckBoxkeymukou.CheckState = CheckState.Unchecked
                        Else
                            F1.f2.CheckBoxkeymukou.CheckState = CheckState.Checked
                        End If
                    Case Keys.L
                        If F1.f2.CheckBoxkotei.CheckState = CheckState.Checked Then
                            F1.f2.CheckBoxkotei.CheckState = CheckState.Unchecked
                        Else
                            F1.f2.CheckBoxkotei.CheckState = CheckState.Checked
                        End If
                End Select
            End If
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The link is marked visited before the address is opened through Process.Start, which
        ' hands it to the system's default handler.
        LinkLabel1.LinkVisited = True
        System.Diagnostics.Process.Start("http://www.kirisoft.example/")
    End Sub
    ''' <summary>
    ''' Arrow keys arrive here as dialog keys. Each branch repeats the matching branch in
    ''' Form5_KeyDown, so change both together. A handled arrow returns True, so it does not reach
    ''' Form5_KeyDown as well; MyBase.ProcessDialogKey is never called. Like Form5_KeyDown, it
    ''' ignores every key while F1.kmsw or F1.bsw is set.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' c1 and c2 serve the same purpose as in Form5_KeyDown: they restore Timer1 after a step.
        Dim c1, c2 As Boolean
        ' Exit Function returns the default False here, so while either flag is set no arrow is
        ' consumed.
        If F1.kmsw Or F1.bsw Then Exit Function
        ' Masking with Keys.KeyCode drops the modifier bits, so Shift+Left or Ctrl+Right step the
        ' same way as the plain arrows.
        Select Case keyData And Keys.KeyCode
            Case Keys.Left
                If F1.f2.keysw = False Then
                    c1 = F1.Timer1.Enabled
                    F1.Timer1.Enabled = False
                    F1.sinkou -= 1
                    If F1.sinkou < 0 Then
                        F1.sinkou = F1.ListBox1.Items.Count - 1
                    End If
                    F1.hyouji()
                    F1.Timer1.Enabled = c1
                    F1.f2.f6sw = False
                End If
                ' True is returned even when keysw blocks the step, so the arrow is still consumed
                ' and never reaches Form5_KeyDown.
                Return True

            Case Keys.Right
                If F1.f2.keysw = False Then
                    c2 = F1.Timer1.Enabled
                    F1.Timer1.Enabled = False
                    F1.sinkou += 1
                    If F1.sinkou > F1.ListBox1.Items.Count - 1 Then
                        F1.sinkou = 0
                    End If
                    F1.hyouji()
                    F1.Timer1.Enabled = c2
                    F1.f2.f6sw = False
                End If
                Return True
            ' Up and Down repeat the playback start and stop from Form5_KeyDown, including the
            ' wrap to 0 and the f6sw and keysw guards.
            Case Keys.Up
                If F1.f2.f6sw = False And F1.f2.keysw = False Then
                    If F1.Timer1.Enabled = False Then
                        F1.sinkou += 1
                        If F1.sinkou > F1.ListBox1.Items.Count - 1 Then
                            F1.sinkou = 0
                        End If
                        F1.hyouji()
                        F1.Timer1.Enabled = True
                    End If
                End If
                Return True
            ' Any key outside these four cases falls through to the implicit False return.
            Case Keys.Down
                If F1.f2.f6sw = False And F1.f2.keysw = False Then
                    F1.Timer1.Enabled = False
                End If
                Return True
        End Select
    End Function
End Class
