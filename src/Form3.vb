''' <summary>
''' The second drawing surface of the area window. It always lies over Form1, and hyouji draws
''' every other picture on it. Its mouse, drop and key input goes to Form1's own handlers, which
''' Form1's constructor attaches.
''' </summary>
Public Class Form3

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

    End Sub

End Class
