''' <summary>
''' The pick-out window. ListBox1 holds the picked paths and toriint the one shown. A right click
''' on the picture opens its menu, Form6. Closing only hides it, so F1.f4 serves the next pick.
''' </summary>
Public Class Form4

    Public toriint As Integer
    ''' <summary>
    ''' True while the menu f6 is shown. Form6.f6close clears it.
    ''' </summary>
    Public f6sw As Boolean
    ''' <summary>
    ''' True while the menu's export runs. A close asked for meanwhile is kept in f4kakiclose, and
    ''' Form6.kakidasif6 calls f4close when the export ends.
    ''' </summary>
    Public f6kakidasisw As Boolean
    Public f4kakiclose As Boolean
    Dim f6 As New Form6

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Shows the pick at toriint. The picture is copied and the file closed at once, so the file
    ''' can be exported or removed while it is shown.
    ''' </summary>
    Public Sub torihyouji()
        If ListBox1.Items.Count = 0 Then Exit Sub
        If Not PictureBox1.Image Is Nothing Then
            PictureBox1.Image.Dispose()
        End If
        Using abmp As Image = Image.FromFile(Replace(CStr(ListBox1.Items(toriint)), "\", IO.Path.DirectorySeparatorChar))
            PictureBox1.Image = New Bitmap(abmp)
        End Using
        Me.Text = Form1.apname & " 取出し " & CStr(toriint + 1) & "/" & CStr(ListBox1.Items.Count)
    End Sub

    ''' <summary>
    ''' Gives the window the proportions of the picture shown. True fits it into the first size,
    ''' 300 by 300; False fits it into a square of the window's present longer side, so the window
    ''' keeps its size class from pick to pick.
    ''' </summary>
    Public Sub sizeset(ByVal b As Boolean)
        If PictureBox1.Image Is Nothing Then Exit Sub
        Dim w, h As Integer
        If b = True Then
            w = 300
        Else
            w = Math.Max(Me.ClientSize.Width, Me.ClientSize.Height)
        End If
        h = CInt(PictureBox1.Image.Height * (w / PictureBox1.Image.Width))
        If h > w Then
            h = w
            w = CInt(PictureBox1.Image.Width * (h / PictureBox1.Image.Height))
        End If
        Me.ClientSize = New Size(w, h)
    End Sub

    ''' <summary>
    ''' Places the window beside the area window, on the side of the screen with room for it.
    ''' </summary>
    Public Sub itiset()
        Dim sc As Rectangle = Screen.GetWorkingArea(F1)
        If F1.Left + F1.Width + Me.Width <= sc.Right Then
            Me.Left = F1.Left + F1.Width
        Else
            Me.Left = Math.Max(sc.Left, F1.Left - Me.Width)
        End If
        Me.Top = Math.Max(sc.Top, F1.Top)
    End Sub

    Public Sub tugi()
        If F1.f4sw = False Or ListBox1.Items.Count = 0 Then Exit Sub
        toriint += 1
        If toriint > ListBox1.Items.Count - 1 Then toriint = 0
        torihyouji()
        sizeset(False)
    End Sub

    Public Sub mae()
        If F1.f4sw = False Or ListBox1.Items.Count = 0 Then Exit Sub
        toriint -= 1
        If toriint < 0 Then toriint = ListBox1.Items.Count - 1
        torihyouji()
        sizeset(False)
    End Sub

    ''' <summary>
    ''' Removes the pick shown and shows the next one; the last one removed closes the window.
    ''' </summary>
    Public Sub toridel()
        If F1.f4sw = False Or ListBox1.Items.Count = 0 Then Exit Sub
        ListBox1.Items.RemoveAt(toriint)
        If ListBox1.Items.Count = 0 Then
            f4close()
            Exit Sub
        End If
        If toriint > ListBox1.Items.Count - 1 Then toriint = 0
        torihyouji()
        sizeset(False)
    End Sub

    ''' <summary>
    ''' Hides the window with its menu and empties it; the next pick opens it afresh.
    ''' </summary>
    Public Sub f4close()
        If f6sw = True Then f6.f6close()
        f4kakiclose = False
        F1.f4sw = False
        ListBox1.Items.Clear()
        If Not PictureBox1.Image Is Nothing Then
            PictureBox1.Image.Dispose()
            PictureBox1.Image = Nothing
        End If
        Me.Hide()
    End Sub

    Private Sub Form4_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = True
        If f6kakidasisw = True Then
            f4kakiclose = True
        Else
            f4close()
        End If
    End Sub

    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        If e.Button = MouseButtons.Right Then
            f6.Show()
            f6sw = True
            f6.Activate()
        End If
    End Sub

End Class
