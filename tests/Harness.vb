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
    Private ReadOnly answers As New Queue(Of Tuple(Of String, Action(Of Form)))
    Private WithEvents answerer As Timer

    Public Sub New(Optional ByVal folder As String = Nothing)
        Dir = If(folder, Path.Combine(Path.GetTempPath(), "areaslide-" & Guid.NewGuid().ToString("N")))
        Directory.CreateDirectory(Dir)
    End Sub

    ''' <summary>Runs body on an STA thread and rethrows what it throws.</summary>
    Public Shared Sub UI(ByVal body As Action)
        Dim err As Exception = Nothing
        Dim t As New Threading.Thread(Sub()
                                          Try
                                              body()
                                          Catch ex As Exception
                                              err = ex
                                          End Try
                                      End Sub)
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        If Not t.Join(120000) Then Throw New TimeoutException("UI thread hung")
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    ''' <summary>Starts Form1 in Dir with these command-line arguments, as the program starts.</summary>
    Public Sub Start(ParamArray args As String())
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
    Public Sub Answer(ByVal titlePart As String, ByVal act As Action(Of Form))
        answers.Enqueue(Tuple.Create(titlePart, act))
    End Sub

    Public Sub Click(ByVal titlePart As String, ByVal button As String)
        Answer(titlePart, Sub(d) Find(Of Button)(d, button).PerformClick())
    End Sub

    Public Sub Type(ByVal titlePart As String, ByVal text As String)
        Answer(titlePart, Sub(d)
                              Find(Of TextBox)(d, Nothing).Text = text
                              Find(Of Button)(d, "OK").PerformClick()
                          End Sub)
    End Sub

    ''' <summary>Answers a file dialog with these paths (each quoted when there are several).</summary>
    Public Sub Pick(ByVal titlePart As String, ParamArray paths As String())
        Answer(titlePart, Sub(d)
                              Find(Of ComboBox)(d, Nothing).Text = If(paths.Length = 1, paths(0), """" & String.Join(""" """, paths) & """")
                              Find(Of Button)(d, "Open", "Save").PerformClick()
                          End Sub)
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
