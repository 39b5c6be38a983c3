Imports System.Runtime.InteropServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program's own Form1 in a fresh folder, the way Form1_Load runs at start-up, on a UI
''' thread of its own, and answers the program's dialogs from a Windows Forms timer.
''' </summary>
Public Class Harness
    Implements IDisposable

    <DllImport("__Internal")>
    Private Shared Function mono_runtime_set_main_args(ByVal argc As Integer, ByVal argv As String()) As Integer
    End Function

    Public ReadOnly Dir As String
    Public F As areaslide.Form1
    Private ReadOnly answers As New Queue(Of Tuple(Of String, Action(Of Form), Integer))
    Private seen As Integer
    Private WithEvents answerer As Timer

    Public Sub New(Optional ByVal folder As String = Nothing)
        Dir = If(folder, Path.Combine(Path.GetTempPath(), "areaslide-" & Guid.NewGuid().ToString("N")))
        Directory.CreateDirectory(Dir)
    End Sub

    Private Shared ReadOnly work As New Concurrent.BlockingCollection(Of Action)
    Private Shared uiThread As Threading.Thread

    ''' <summary>
    ''' Runs body on the one UI thread that every test shares (Mono's dialogs keep state from the
    ''' thread that first showed them) and rethrows what it throws.
    ''' </summary>
    Public Shared Sub UI(ByVal body As Action)
        If uiThread Is Nothing Then
            uiThread = New Threading.Thread(Sub()
                                                For Each item In work.GetConsumingEnumerable()
                                                    item()
                                                Next
                                            End Sub)
            uiThread.SetApartmentState(Threading.ApartmentState.STA)
            uiThread.IsBackground = True
            uiThread.Start()
        End If
        Dim err As Exception = Nothing
        Dim done As New Threading.ManualResetEventSlim()
        work.Add(Sub()
                     Try
                         body()
                     Catch ex As Exception
                         err = ex
                     End Try
                     done.Set()
                 End Sub)
        If Not done.Wait(60000) Then Throw New TimeoutException("UI thread hung")
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    ''' <summary>
    ''' Starts Form1 in Dir with these command-line arguments, as the program starts. A control used
    ''' from another thread than its own throws, as on Windows under a debugger.
    ''' </summary>
    Public Sub Start(ParamArray args As String())
        Control.CheckForIllegalCrossThreadCalls = True
        Dim argv As New List(Of String) From {Path.Combine(Dir, "areaslide.exe")}
        argv.AddRange(args)
        mono_runtime_set_main_args(argv.Count, argv.ToArray())
        Environment.CurrentDirectory = Dir
        answerer = New Timer With {.Interval = 100, .Enabled = True}
        F = New areaslide.Form1()
        F.Show()
        Pump(300)
    End Sub

    Public Shared Sub Pump(ByVal ms As Integer)
        Dim sw = Diagnostics.Stopwatch.StartNew()
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop While sw.ElapsedMilliseconds < ms
    End Sub

    ''' <summary>Queues an answer for the next open dialog whose title holds titlePart.</summary>
    Public Sub Answer(ByVal titlePart As String, ByVal act As Action(Of Form), Optional ByVal ticks As Integer = 1)
        answers.Enqueue(Tuple.Create(titlePart, act, ticks))
    End Sub

    Public Sub Click(ByVal titlePart As String, ByVal button As String)
        Answer(titlePart, Sub(d) Press(Find(Of Button)(d, button)))
    End Sub

    Public Sub Type(ByVal titlePart As String, ByVal text As String)
        Answer(titlePart, Sub(d)
                              Find(Of TextBox)(d, Nothing).Text = text
                              Press(Find(Of Button)(d, "OK"))
                          End Sub)
    End Sub

    ''' <summary>
    ''' Answers a file dialog with these paths (each quoted when there are several) once it has been
    ''' open 1.5 s: closed sooner, Mono's dialog can deadlock with its own thumbnail thread.
    ''' </summary>
    Public Sub Pick(ByVal titlePart As String, ParamArray paths As String())
        Answer(titlePart, Sub(d)
                              ' The name box offers the names used before in a drop-down that would keep the dialog open.
                              Dim box = d.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                              box.Items.Clear()
                              box.Text = If(paths.Length = 1, paths(0), """" & String.Join(""" """, paths) & """")
                              box.DroppedDown = False
                              Press(Find(Of Button)(d, "Open", "Save"))
                          End Sub, 15)
    End Sub

    Public ReadOnly Property Pending As Integer
        Get
            Return answers.Count
        End Get
    End Property

    Private Sub answerer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles answerer.Tick
        If answers.Count = 0 Then Exit Sub
        For Each d As Form In Application.OpenForms.Cast(Of Form).ToList()
            If d.Visible AndAlso d.Text.Contains(answers.Peek().Item1) AndAlso (d.Modal OrElse d.GetType().Namespace <> "areaslide") Then
                seen += 1
                If seen < answers.Peek().Item3 Then Exit Sub
                seen = 0
                answers.Dequeue().Item2.Invoke(d)
                Exit Sub
            End If
        Next
    End Sub

    Public Shared Function Find(Of T As Control)(ByVal parent As Control, ParamArray texts As String()) As T
        For Each c As Control In parent.Controls
            If TypeOf c Is T AndAlso (texts Is Nothing OrElse texts.Length = 0 OrElse texts(0) Is Nothing OrElse texts.Contains(c.Text)) Then Return DirectCast(c, T)
            Dim inner = Find(Of T)(c, texts)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    ''' <summary>Writes a picture of this size and colour.</summary>
    Public Shared Function Picture(ByVal file As String, ByVal w As Integer, ByVal h As Integer, Optional ByVal format As Imaging.ImageFormat = Nothing) As String
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        Using b As New Bitmap(w, h)
            Using g = Graphics.FromImage(b)
                g.Clear(Color.Red)
            End Using
            b.Save(file, If(format, Imaging.ImageFormat.Png))
        End Using
        Return file
    End Function

    ''' <summary>Writes a.png, b.png and c.png into Dir\pics and returns that folder.</summary>
    Public Function Three() As String
        Dim folder = Path.Combine(Dir, "pics")
        For Each n In {"a", "b", "c"}
            Picture(Path.Combine(folder, n & ".png"), 40, 30)
        Next
        Return folder
    End Function

    Public Function Items() As String()
        Return F.ListBox1.Items.Cast(Of Object).Select(Function(o) CStr(o)).ToArray()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If answerer IsNot Nothing Then answerer.Enabled = False
        If F IsNot Nothing Then
            F.Timer1.Enabled = False
            F.NotifyIcon1.Visible = False
            For Each d As Form In Application.OpenForms.Cast(Of Form).ToList()
                d.Dispose()
            Next
            F.f2.Dispose()
            F.f3.Dispose()
            F.f4.Dispose()
            F.f5.Dispose()
            F.f7.Dispose()
            F.Dispose()
        End If
    End Sub
End Class

''' <summary>Input as the user gives it, raised through the controls' own events.</summary>
Public Module Input
    Public Sub Raise(ByVal c As Control, ByVal name As String, ByVal e As EventArgs)
        c.GetType().GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
        Application.DoEvents()
    End Sub

    Public Sub Key(ByVal c As Control, ByVal k As Keys)
        Raise(c, "OnKeyDown", New KeyEventArgs(k))
    End Sub

    ''' <summary>An arrow key: a dialog key first, and a key press too unless the form took it.</summary>
    Public Sub DialogKey(ByVal f As Form, ByVal k As Keys)
        If Not CBool(f.GetType().GetMethod("ProcessDialogKey", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {k})) Then Key(f, k)
        Application.DoEvents()
    End Sub

    Public Sub Down(ByVal c As Control, ByVal b As MouseButtons, ByVal x As Integer, ByVal y As Integer)
        Raise(c, "OnMouseDown", New MouseEventArgs(b, 1, x, y, 0))
    End Sub

    Public Sub Move(ByVal c As Control, ByVal b As MouseButtons, ByVal x As Integer, ByVal y As Integer)
        Raise(c, "OnMouseMove", New MouseEventArgs(b, 0, x, y, 0))
    End Sub

    Public Sub Up(ByVal c As Control, ByVal b As MouseButtons, ByVal x As Integer, ByVal y As Integer)
        Raise(c, "OnMouseUp", New MouseEventArgs(b, 1, x, y, 0))
    End Sub

    ''' <summary>A click on a button, which does nothing while the button is disabled.</summary>
    Public Sub Press(ByVal b As Button)
        b.PerformClick()
        Application.DoEvents()
    End Sub

    Public Sub DoubleClick(ByVal c As Control)
        Raise(c, "OnDoubleClick", EventArgs.Empty)
    End Sub

    Public Sub Enter(ByVal c As Control)
        Raise(c, "OnMouseEnter", EventArgs.Empty)
    End Sub

    Public Sub Scroll(ByVal t As TrackBar, ByVal v As Integer)
        t.Value = v
        Raise(t, "OnScroll", EventArgs.Empty)
    End Sub

    Public Sub Drop(ByVal c As Control, ParamArray files As String())
        Dim data As New DataObject(DataFormats.FileDrop, files)
        Raise(c, "OnDragEnter", New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None))
        Raise(c, "OnDragDrop", New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    ''' <summary>Writes a shortcut to target: the Shell Link header and LinkInfo with its local base path.</summary>
    Public Function Shortcut(ByVal file As String, ByVal target As String) As String
        Dim path As Byte() = Text.Encoding.UTF8.GetBytes(target & Chr(0))
        Using w As New BinaryWriter(IO.File.Create(file))
            w.Write(&H4C)
            w.Write(New Guid("00021401-0000-0000-C000-000000000046").ToByteArray())
            w.Write(2)
            w.Write(New Byte(&H4C - 24 - 1) {})
            w.Write(&H1C + 17 + path.Length + 1)
            w.Write(&H1C)
            w.Write(1)
            w.Write(&H1C)
            w.Write(&H1C + 17)
            w.Write(0)
            w.Write(&H1C + 17 + path.Length)
            w.Write(17) : w.Write(3) : w.Write(0) : w.Write(16) : w.Write(CByte(0))
            w.Write(path)
            w.Write(CByte(0))
        End Using
        Return file
    End Function
End Module
