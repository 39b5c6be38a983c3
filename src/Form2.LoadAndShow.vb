Partial Public Class Form2
    Inherits System.Windows.Forms.Form

#Region " フォーム2初期呼び出し処理 "

    ''' <summary>
    ''' Runs once, when Form1_Load shows this window at opacity 0. Every box and slider takes F1's
    ''' loaded setting, and their handlers apply it. The remember box takes F1's working value, so
    ''' files named on the command line still replace the remembered list.
    ''' </summary>
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.KeyPreview = True
        Me.Text = Form1.apname
        Labelapname.Text = Form1.apname
        f2set()
        TrackBarop.Value = Math.Min(Math.Max(CInt(F1.tbo), TrackBarop.Minimum), TrackBarop.Maximum)
        CheckBoxhaikei.Checked = Not F1.hyoujisw
        CheckBoxkouka.Checked = F1.kouka
        CheckBoxkieru.Checked = F1.kierusw
        CheckBoxrand.Checked = F1.randsw
        CheckBoxkioku.Checked = F1.kiokusw
        CheckBoxsort.Checked = F1.sortsw
        CheckBoxzenmen.Checked = F1.zenmensw
        CheckBoxsettm.Checked = F1.settm
        CheckBoxf4tm.Checked = F1.f4tm
        CheckBoxop.Checked = F1.opsw
        CheckBoxkeymukou.Checked = F1.kmsw
        CheckBoxkotei.Checked = F1.koteisw
        CheckBoxonaji.Checked = F1.onajisw
        listsakusei()
        l3yomidasi()
        f2set()
        haitiset(F1.hyoujisw)
        koteiset()
    End Sub

#End Region
#Region " 表示同期処理 "

    ''' <summary>
    ''' Brings the sliders and labels in line with F1. It only sets controls, and every value is
    ''' kept inside its slider's range, because an out-of-range Value throws.
    ''' </summary>
    Public Sub f2set()
        Dim skw, skh As Integer
        skw = Screen.GetBounds(F1).Width
        skh = Screen.GetBounds(F1).Height

        TrackBar1.Maximum = Math.Max(F1.ListBox1.Items.Count - 1, 0)
        tbset(TrackBar1, F1.sinkou)
        If F1.ListBox1.Items.Count > 0 Then
            Labelsinkouhyouji.Text = CStr(F1.sinkou + 1) & "/" & CStr(F1.ListBox1.Items.Count)
        Else
            Labelsinkouhyouji.Text = "0/0"
        End If

        TrackBarhaba.Maximum = skw
        TrackBartakasa.Maximum = skh
        tbset(TrackBarhaba, F1.mw)
        tbset(TrackBartakasa, F1.mh)
        Labelhabahyouji.Text = CStr(F1.mw)
        Labeltakasahyouji.Text = CStr(F1.mh)

        ' The top slider runs inverted, as F1move sets it: Value = Maximum - mt + t0.
        TrackBartop.Maximum = Math.Max(skh - F1.mh, 0)
        tbset(TrackBartop, TrackBartop.Maximum - F1.mt + F1.t0)
        TrackBarleft.Minimum = F1.l0
        TrackBarleft.Maximum = Math.Max(F1.l0 + skw - F1.mw, F1.l0)
        tbset(TrackBarleft, F1.ml)
        Labeltophyouji.Text = CStr(F1.mt)
        Labellefthyouji.Text = CStr(F1.ml)

        tbset(TrackBarjikan, F1.Timer1.Interval \ 100)
        Labeljikanhyouji.Text = CStr(F1.Timer1.Interval / 1000) & " 秒"
    End Sub

    Private Sub tbset(ByVal tb As TrackBar, ByVal v As Integer)
        tb.Value = Math.Min(Math.Max(v, tb.Minimum), tb.Maximum)
    End Sub

    ''' <summary>
    ''' b is True when the picture is shown alone, which is when its placement applies.
    ''' </summary>
    Public Sub haitiset(ByVal b As Boolean)
        GroupBoxhaiti.Enabled = b
        Labelhaiti.Enabled = b
        Select Case F1.haitiint
            Case 0
                RadioButtonc.Checked = True
            Case 1
                RadioButtontl.Checked = True
            Case 2
                RadioButtontr.Checked = True
            Case 3
                RadioButtonbl.Checked = True
            Case 4
                RadioButtonbr.Checked = True
        End Select
    End Sub

#End Region
#Region " 再生ボタン処理 "

    Private Sub Buttonsaisei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonsaisei.Click
        saisei()
    End Sub

    Public Sub saisei()
        f2set()
        If F1.ListBox1.Items.Count > 0 Then
            F1.hyouji()
            F1.Timer1.Enabled = True
        End If
    End Sub

    Private Sub Buttonstop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonstop.Click
        F1.Timer1.Enabled = False
    End Sub

    Private Sub Buttonmae_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonmae.Click
        Dim ktimer As Boolean = F1.Timer1.Enabled
        F1.Timer1.Enabled = False
        F1.sinkou -= 1
        If F1.sinkou < 0 Then F1.sinkou = F1.ListBox1.Items.Count - 1
        F1.hyouji()
        F1.Timer1.Enabled = ktimer
    End Sub

    Private Sub Buttontugi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttontugi.Click
        Dim ktimer As Boolean = F1.Timer1.Enabled
        F1.Timer1.Enabled = False
        F1.sinkou += 1
        If F1.sinkou > F1.ListBox1.Items.Count - 1 Then F1.sinkou = 0
        F1.hyouji()
        F1.Timer1.Enabled = ktimer
    End Sub

    Private Sub TrackBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        If F1.ListBox1.Items.Count > 0 Then
            Dim ktimer As Boolean = F1.Timer1.Enabled
            F1.Timer1.Enabled = False
            F1.sinkou = TrackBar1.Value
            F1.hyouji()
            F1.Timer1.Enabled = ktimer
        End If
    End Sub

#End Region
#Region " 時間設定処理 "

    Private Sub TrackBarjikan_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBarjikan.Scroll
        ' Value is in tenths of a second. It is never 0, and not under 2 s while the fade is on.
        If TrackBarjikan.Value < 1 Then TrackBarjikan.Value = 1
        If F1.kouka = True And TrackBarjikan.Value < 20 Then TrackBarjikan.Value = 20
        F1.Timer1.Interval = TrackBarjikan.Value * 100
        Labeljikanhyouji.Text = CStr(F1.Timer1.Interval / 1000) & " 秒"
    End Sub

    Private Sub Button1min_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1min.Click
        F1.Timer1.Interval += 60000
        f2set()
    End Sub

#End Region
#Region " エリア設定処理 "

    ''' <summary>
    ''' Width and height sliders. While CheckBoxonaji is on, the slider moved sets both.
    ''' </summary>
    Private Sub TrackBarhaba_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBarhaba.Scroll, TrackBartakasa.Scroll
        Dim v As Integer = CType(sender, TrackBar).Value
        If sender Is TrackBarhaba Or F1.onajisw = True Then F1.mw = v
        If sender Is TrackBartakasa Or F1.onajisw = True Then F1.mh = v
        F1.Width = F1.mw
        F1.Height = F1.mh
        If keysw = False Then
            tsw = F1.Timer1.Enabled
            F1.Timer1.Enabled = False
            hsw = F1.hyoujisw
            F1.hyoujisw = False
        End If
        keysw = True
        keyint += 1
        Timer1.Enabled = True
        f2set()
    End Sub

    Private Sub CheckBoxonaji_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxonaji.CheckedChanged
        F1.onajisw = CheckBoxonaji.Checked
    End Sub

    Private Sub CheckBoxsaidai_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxsaidai.CheckedChanged
        F1.saidai()
    End Sub

#End Region
#Region " 読込み処理 "

    Private Sub ButtonF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonF.Click
        fy()
    End Sub

    ''' <summary>
    ''' The user picks any file in the folder, and the folder goes the way of a dropped folder.
    ''' </summary>
    Public Sub fy()
        ctrlsw = True
        OpenFileDialog1.Title = "読込むフォルダーの中のファイルをどれでも１つ選択して下さい。"
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            F1.ddfname = New String() {IO.Path.GetDirectoryName(OpenFileDialog1.FileName)}
            F1.ddtouroku()
        End If
        ctrlsw = False
    End Sub

    Private Sub ButtonF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonF2.Click
        f2y()
    End Sub

    Public Sub f2y()
        ctrlsw = True
        OpenFileDialog2.Title = "読込む画像ファイルを選択して下さい。"
        If OpenFileDialog2.ShowDialog = Windows.Forms.DialogResult.OK Then
            F1.ddfname = OpenFileDialog2.FileNames
            F1.ddtouroku()
        End If
        ctrlsw = False
    End Sub

    Public Sub fldyomikomi()
        If ListBox3.SelectedItems.Count = 1 Then
            F1.ddfname = New String() {CStr(ListBox3.SelectedItem)}
            F1.ddtouroku()
            ListBox4.Items.Add(ListBox3.SelectedItem)
            ListBox4.SelectedIndex = ListBox4.Items.Count - 1
        End If
    End Sub

    Private Sub Form2_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub Form2_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            F1.ddfname = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
            F1.ddtouroku()
        End If
    End Sub

#End Region
#Region " リスト一覧処理 "

    ''' <summary>
    ''' Lists the saved lists (*.hal in F1.cd) by name and selects the first, so licount shows its
    ''' picture count.
    ''' </summary>
    Public Sub listsakusei()
        ListBox1.Items.Clear()
        Dim s As String = Dir(F1.cd & "\*.hal")
        Do Until s = ""
            ListBox1.Items.Add(IO.Path.GetFileNameWithoutExtension(s))
            s = Dir()
        Loop
        If ListBox1.Items.Count > 0 Then ListBox1.SelectedIndex = 0
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' Removing the selected list clears the selection while the item may still be counted.
        ' Mono raises this again for a click on the selected entry; Windows only when it changes.
        Static shown As Object
        If ListBox1.SelectedItem Is shown Then Exit Sub
        shown = ListBox1.SelectedItem
        If ListBox1.SelectedIndex >= 0 Then licount()
    End Sub

#End Region
#Region " 保存・終了処理 "

    Private Sub Buttonhozon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonhozon.Click
        hozon()
    End Sub

    ''' <summary>
    ''' Saves the settings and the remembered list and hides this window; the next Ctrl or right
    ''' click opens it again.
    ''' </summary>
    Public Sub hozon()
        F1.kakikomi()
        F1.kioku()
        F1.setchk = False
        Me.Hide()
        ' Mono leaves the keyboard focus on a hidden form's control, so it is handed to the area.
        If ContainsFocus Then F1.Focus()
    End Sub

    Private Sub Buttonend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonend.Click
        owari()
    End Sub

    ''' <summary>
    ''' Offers to export temporary-internet pictures, saves the settings and the remembered list and
    ''' ends the program. End skips the forms' closing, so the tray icon is hidden first.
    ''' </summary>
    Public Sub owari()
        iechk(True)
        F1.kakikomi()
        F1.kioku()
        F1.NotifyIcon1.Visible = False
        End
    End Sub

    Private Sub Form2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = True
        F1.setchk = False
        Me.Hide()
    End Sub

#End Region
#Region " フォーム移動処理 "

    Private Sub Form2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If e.Button = MouseButtons.Left Then
            mmsw = True
            x = e.X
            y = e.Y
        End If
    End Sub

    Private Sub Form2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If mmsw = True Then
            Me.Left = Me.Left + e.X - x
            Me.Top = Me.Top + e.Y - y
        End If
    End Sub

    Private Sub Form2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        mmsw = False
    End Sub

#End Region

End Class
