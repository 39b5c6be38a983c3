''' <summary>
''' Asked by the exports when files of the same name are already in the chosen folder. kakishori
''' holds the answer: 0 copies them under a new name, 1 does not copy them, 2 copies them under
''' their own names. Closing the window without a choice means 1.
''' </summary>
Public Class Form7

    Public kakishori As Integer

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

        Me.Text = Form1.apname & " 同名ファイルの確認"
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        kakishori = 0
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        kakishori = 1
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        kakishori = 2
        Me.DialogResult = DialogResult.OK
    End Sub

    ' Under Mono, ShowDialog disables every open form, this one too once Form1_Load has shown it.
    Private Sub Form7_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then Me.Enabled = True
    End Sub

    Private Sub Form7_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult <> DialogResult.OK Then kakishori = 1
    End Sub

End Class
