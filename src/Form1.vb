' Shows image files as a slideshow inside a screen area, keeping the form in f3 stacked at the
' same place so that pictures alternate between the two forms and can fade from one to the other.
' Paths come from command-line arguments, dropped files, shortcut targets, folder scans and a
' saved list, and are collected in ListBox1. The slide counter sinkou indexes the list either
' directly or through the shuffled array rint. Timer1 advances sinkou and calls hyouji, which
' loads the bitmap, fits it to the current mode and draws it, while Timer2 runs the fade. Settings
' are written and read by position in areaslide.had, and modes such as full screen, small view,
' swapped area and hide on hover save the fields they change and restore them when turned off.
Imports System.Threading

Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Written as the first settings record, and used as the window and tray text whenever the
    ''' picture's file name is hidden.
    ''' </summary>
    Public Const apname As String = "areaslide4.2"
    ''' <summary>
    ''' Path under test: exchk reads it and sets echk. The argument loop, touroku and ddtouroku all
    ''' overwrite it, so each check must finish before the next path is assigned.
    ''' </summary>
    Dim fname As String
    ''' <summary>
    ''' Incoming paths, filled from the command line in Load or from a file drop and walked by
    ''' ddtouroku; after Load it holds the rejoined argument paths.
    ''' </summary>
    Public ddfname() As String
    ''' <summary>
    ''' gl, gt, gw and gh are the rectangle the picture is drawn into, in window coordinates, set by
    ''' hyouji. gh and gw also size the top-quarter swipe zone and the reappear test in Timer3.
    ''' </summary>
    Public gl As Integer
    Public gt As Integer
    Public gw As Integer
    Public gh As Integer
    ''' <summary>
    ''' mt, ml, mw and mh are the current area in screen coordinates. In fitted mode the window
    ''' covers it exactly; otherwise the window is placed inside it.
    ''' </summary>
    Public mt As Integer = 50
    Public ml As Integer = 50
    Public mw As Integer = 300
    Public mh As Integer = 300
    ''' <summary>
    ''' Top-left of the screen bounds that hold the window, refreshed by F1move, moniset and
    ''' areakirikae and kept in the settings file.
    ''' </summary>
    Public t0 As Integer = 0
    Public l0 As Integer = 0
    ''' <summary>
    ''' Area kept while full-screen mode replaces mt..mh; saidai restores it, and Load puts it back
    ''' if the settings were saved in full-screen mode.
    ''' </summary>
    Public mt2 As Integer = 50
    Public ml2 As Integer = 50
    Public mw2 As Integer = 300
    Public mh2 As Integer = 300
    ''' <summary>
    ''' Alternate area that areakirikae swaps with mt..mh, together with hyoujisw2, bc2 and
    ''' haitiint2.
    ''' </summary>
    Dim mt3 As Integer = 50
    Dim ml3 As Integer = 50
    Dim mw3 As Integer = 300
    Dim mh3 As Integer = 300
    ''' <summary>
    ''' Screen origin recorded each time areakirikae swaps the areas.
    ''' </summary>
    Public t03 As Integer = 0
    Public l03 As Integer = 0
    ''' <summary>
    ''' Area saved when small mode starts; shuushuu2 and Load restore mt..mh from it.
    ''' </summary>
    Public mts As Integer = 50
    Public mls As Integer = 50
    Public mws As Integer = 50
    Public mhs As Integer = 50
    ''' <summary>
    ''' Names the form that holds the shown picture: True after this form's PictureBox1 got it,
    ''' False after the box on the form in f3 got it, so hyouji draws the next picture on the other
    ''' one. During a fade it still names the outgoing side until Timer2 flips it.
    ''' </summary>
    Public psw As Boolean
    ''' <summary>
    ''' Set by exchk: True when fname does not end in one of the accepted image extensions.
    ''' </summary>
    Dim echk As Boolean
    ''' <summary>
    ''' Folder scanned by touroku, set from an argument, a dropped path or a shortcut target.
    ''' </summary>
    Public yomikomidir As String
    ''' <summary>
    ''' True while the left button, pressed outside the top quarter of the picture, drags the
    ''' window.
    ''' </summary>
    Public mmsw As Boolean
    ''' <summary>
    ''' Mouse-down point relative to the picture box. MouseMove moves the window by the offset from
    ''' it, and MouseUp measures swipes against it.
    ''' </summary>
    Dim x, y As Integer
    ''' <summary>
    ''' True once f2 has been shown. hyouji then draws straight onto this form without a fade, and
    ''' the F6 to F9 and digit keys act only while it is set.
    ''' </summary>
    Public setchk As Boolean
    ''' <summary>
    ''' False: the window covers the whole area and the picture is fitted into it on the bc
    ''' background. True: the window shrinks to the picture and is placed in the area according to
    ''' haitiint.
    ''' </summary>
    Public hyoujisw As Boolean
    ''' <summary>
    ''' Slide counter: an index into ListBox1, or into rint when randsw is set. It wraps at both
    ''' ends.
    ''' </summary>
    Public sinkou As Integer = 0
    Public f2 As New Form2
    Public f3 As New Form3
    ''' <summary>
    ''' When True, a new picture starts at opacity 0 and Timer2 fades it in instead of showing it at
    ''' once.
    ''' </summary>
    Public kouka As Boolean
    ''' <summary>
    ''' Busy flag of hyouji. pchkc counts calls that found it set, and the second such call clears
    ''' it, so a flag left set skips only one call.
    ''' </summary>
    Public pchk As Boolean
    Dim pchkc As Integer
    Public saidaisw As Boolean
    Public f4 As New Form4
    Public f4sw As Boolean
    ''' <summary>
    ''' Background colour used in fitted mode, stored in the settings file as an OLE colour value.
    ''' </summary>
    Public bc As Color = Color.Black
    ''' <summary>
    ''' Placement of a shrunk window in the area: 0 centre, 1 top-left, 2 top-right, 3 bottom-left,
    ''' 4 bottom-right, matching numpad keys 5, 7, 9, 1 and 3.
    ''' </summary>
    Public haitiint As Integer = 0
    ''' <summary>
    ''' When True, sinkou indexes rint instead of ListBox1 directly.
    ''' </summary>
    Public randsw As Boolean = False
    ''' <summary>
    ''' When True, the picture is hidden as the pointer enters it; see PictureBox1_MouseEnter.
    ''' </summary>
    Public kierusw As Boolean
    ''' <summary>
    ''' t1sw and koukasw hold the Timer1 and kouka values saved by kieru. Timer3 puts them back when
    ''' the pointer leaves.
    ''' </summary>
    Dim t1sw As Boolean
    Public koukasw As Boolean
    ''' <summary>
    ''' Shuffled permutation of 0 to Count-1 built by randsakusei. Each addition to ListBox1 is
    ''' followed by a rebuild so the lengths stay equal.
    ''' </summary>
    Public rint() As Integer
    ''' <summary>
    ''' Working folder at Load; the settings file, the saved list and the temp folder are all placed
    ''' under it.
    ''' </summary>
    Public cd As String
    Public kfname As String
    ''' <summary>
    ''' Whether the list is saved and reloaded in this session. kiokusw2 is the stored setting it
    ''' starts from, and command-line paths turn this one off.
    ''' </summary>
    Public kiokusw As Boolean
    Public kiokusw2 As Boolean
    Public sortsw As Boolean
    Public onajisw As Boolean
    Public zenmensw As Boolean
    ''' <summary>
    ''' Timer1 state and hyoujisw saved when a drag starts in shrunk mode; MouseUp restores both
    ''' when hhsw is True.
    ''' </summary>
    Public thsw As Boolean
    Public hhsw As Boolean
    ''' <summary>
    ''' Set on the first move of a drag, so the mode switch in MouseMove runs once per drag.
    ''' </summary>
    Dim mmcsw As Boolean
    ''' <summary>
    ''' Set when the press was in the top quarter of the picture; MouseUp then reads a horizontal
    ''' swipe as next or previous.
    ''' </summary>
    Public nextsw As Boolean
    ''' <summary>
    ''' Slide index recorded at the last mouse press or Enter key.
    ''' </summary>
    Public f4sinkou As Integer
    ''' <summary>
    ''' With setchk set, either settm or settm2 makes hyouji activate f2 after each display unless
    ''' f2.ibsw is set.
    ''' </summary>
    Public settm As Boolean
    Public settm2 As Boolean
    Public f4tm As Boolean
    Public f5sw As Boolean
    Public f5 As New Form5
    ''' <summary>
    ''' Count of Space presses while Timer4 waits; Timer4_Tick reads it and resets it to 0.
    ''' </summary>
    Public spint As Integer
    ''' <summary>
    ''' Mode, colour and placement of the alternate area, swapped with hyoujisw, bc and haitiint by
    ''' areakirikae.
    ''' </summary>
    Dim hyoujisw2 As Boolean
    Dim bc2 As Color = Color.Black
    Dim haitiint2 As Integer = 0
    Dim ymove As Integer
    ''' <summary>
    ''' True while boss has hidden the windows; only the Z key is handled then.
    ''' </summary>
    Public bsw As Boolean
    ''' <summary>
    ''' Timer1 state and window title saved by boss and restored by bfukki.
    ''' </summary>
    Dim bosst As Boolean
    Dim bmt As String
    ''' <summary>
    ''' True in small mode, where hyouji shows pictures at half opacity.
    ''' </summary>
    Public smsw As Boolean
    ''' <summary>
    ''' Values saved when small mode starts. smaksw is flipped by every areakirikae, so when small
    ''' mode ends, True means the areas are still swapped.
    ''' </summary>
    Dim smt1sw As Boolean
    Dim smtmsw As Boolean
    Dim smhsw As Boolean
    Dim smkierusw As Boolean
    Dim smaksw As Boolean
    ''' <summary>
    ''' Opacity used for a shown picture: tbo / 100 when opsw is set, otherwise 1. Example: tbo 80
    ''' gives 0.8.
    ''' </summary>
    Public mo As Single = 1
    Public opsw As Boolean
    Public tbo As Single = 100
    ''' <summary>
    ''' Path of the last picture hyouji loaded, added to f4's list by f4call.
    ''' </summary>
    Dim fp As String
    Public f7 As New Form7
    ''' <summary>
    ''' When True, F1move neither clamps the window nor updates f2; setmoniset clears it.
    ''' </summary>
    Public ms As Boolean
    ''' <summary>
    ''' Timer1 state restored by setmoniset.
    ''' </summary>
    Public mmt1sw As Boolean
    ''' <summary>
    ''' When True, Form1_KeyDown ignores every key.
    ''' </summary>
    Public kmsw As Boolean = False
    ''' <summary>
    ''' Area and screen origin saved by taihi and written back by Timer5.
    ''' </summary>
    Dim mtf As Integer
    Dim mlf As Integer
    Dim mwf As Integer
    Dim mhf As Integer
    Dim t0f As Integer
    Dim l0f As Integer
    ''' <summary>
    ''' When True, a drag no longer moves the window.
    ''' </summary>
    Public koteisw As Boolean = False
    Public mskoteisw As Boolean
    ''' <summary>
    ''' Temp folder for copies of dropped files. The initializer runs before cd is set, so Load
    ''' assigns it again.
    ''' </summary>
    Public dirname As String = cd + "\asietemp"
    ''' <summary>
    ''' Target name and numeric suffix used by dfchk to find a free copy name.
    ''' </summary>
    Dim nfname As String
    Dim d As Integer
    ''' <summary>
    ''' koteisw saved when small mode starts and restored when it ends.
    ''' </summary>
    Dim lsw As Boolean = False

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        ' f3 lies over this window, so its input goes to this window's own handlers.
        AddHandler f3.PictureBox1.MouseDown, AddressOf PictureBox1_MouseDown
        AddHandler f3.PictureBox1.MouseMove, AddressOf PictureBox1_MouseMove
        AddHandler f3.PictureBox1.MouseUp, AddressOf PictureBox1_MouseUp
        AddHandler f3.PictureBox1.MouseEnter, AddressOf PictureBox1_MouseEnter
        AddHandler f3.PictureBox1.DoubleClick, AddressOf PictureBox1_DoubleClick
        AddHandler f3.PictureBox1.DragEnter, AddressOf PictureBox1_DragEnter
        AddHandler f3.PictureBox1.DragDrop, AddressOf PictureBox1_DragDrop
        AddHandler f3.KeyDown, AddressOf Form1_KeyDown

    End Sub

    ''' <summary>
    ''' The close is cancelled and f2.owari is called instead; Form1_Closing below calls f2.owari as
    ''' well.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        e.Cancel = True
        f2.owari()
    End Sub

    ''' <summary>
    ''' Startup order: forms hidden, temp folder cleared, settings loaded, full-screen and small
    ''' modes undone, arguments loaded, f2 and f7 created, saved list loaded, then the window laid
    ''' on the area and made visible.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        F1 = Me
        ' Both forms stay invisible until the area is known, so nothing shows at the designer
        ' position.
        Me.Opacity = 0
        f3.Opacity = 0
        Me.Text = apname
        Me.NotifyIcon1.Text = apname
        cd = CurDir()

        dirname = cd + "\asietemp"
        ' Dir returns the first match or an empty string, so only a folder that still holds files
        ' is emptied and removed.
        If Not Dir(dirname + "\*.*") = "" Then
            Kill(dirname + "\*.*")
            RmDir(dirname)
        End If

        f3.Show()

        ' A missing settings file is created from the field defaults, so yomidasi always has a
        ' file to read.
        kfname = cd + "\areaslide.had"
        If Dir(kfname) <> "areaslide.had" Then
            kakikomi()
        End If

        yomidasi()

        ' Full-screen and small modes are not kept across runs: the area saved before entering
        ' them is restored and the switch cleared.
        If saidaisw = True Then
            mt = mt2
            ml = ml2
            mw = mw2
            mh = mh2
            saidaisw = False
        End If

        If smsw = True Then
            mt = mts
            ml = mls
            mw = mws
            mh = mhs
            smsw = False
        End If
        kiokusw = kiokusw2

        ' Arguments are split on spaces, so a path containing spaces arrives in pieces. A piece
        ' with a colon or a rooted one ("\\server", "/home") starts a new path, as does the first
        ' piece, and any other piece is joined to the previous path with a space. Example:
        ' "C:\My Pics\a.jpg" splits into "C:\My and Pics\a.jpg", which are joined back; the quotes
        ' are removed at the next step.
        ddfname = Split(Command, " ")

        ' Splitting an empty Command gives one empty element, so this tests whether there are any
        ' arguments.
        If ddfname(0) <> "" Then
            kiokusw = False
            Dim str2(0) As String
            ' str2 collects the rejoined paths and y counts them; a piece is appended to str2(y -
            ' 1) only after a first path exists.
            Dim str1(0) As String
            Dim str3() As String
            Dim y, x As Integer
            For x = 0 To UBound(ddfname)
                str1(0) = ddfname(x)
                ' Filter keeps the pieces that contain a colon; an empty result has upper bound
                ' -1.
                str3 = Filter(str1, ":", True)
                If UBound(str3) < 0 And y > 0 And Not IO.Path.IsPathRooted(Replace(str1(0), """", "")) Then
                    str2(y - 1) = str2(y - 1) & " " & str1(0)
                Else
                    ReDim Preserve str2(y)
                    str2(y) = str1(0)
                    y = y + 1
                End If
            Next x
            ddfname = str2
            For x = 0 To UBound(ddfname)
                fname = Replace(ddfname(x), """", "")
                exchk()

                ' A picture file is added as is; any other path is tried as a folder or a
                ' shortcut.
                If Not echk Then
                    ListBox1.Items.Add(fname)
                Else
                    Dim exname As String
                    ' A path whose last five characters hold no dot is taken for a folder.
                    ' Example: D:\Images\trip ends in \trip and is scanned, while x.heic ends in
                    ' .heic, is neither folder nor shortcut, and is dropped.
                    exname = Microsoft.VisualBasic.Right(fname, 5)
                    If Len(Replace(exname, ".", "")) = 5 Then
                        yomikomidir = fname

                        ' touroku reads yomikomidir and the shared fname and echk fields, so
                        ' yomikomidir has to be set before the thread starts, and the scan must
                        ' end before the next argument reuses them.
                        Dim myth As New Thread(AddressOf Me.touroku)
                        myth.Start()
                        myth.Join()
                        System.Windows.Forms.Application.DoEvents()
                        F1.hyouji()
                    End If

                    ' A shortcut is resolved, and its target is scanned as a folder.
                    If Microsoft.VisualBasic.Right(fname, 4) = ".lnk" Then
                        yomikomidir = LinkSource(fname)
                        Dim myth As New Thread(AddressOf Me.touroku)
                        myth.Start()
                        myth.Join()
                        System.Windows.Forms.Application.DoEvents()
                        F1.hyouji()
                    End If
                End If
                ' rint is rebuilt after every argument, so its length matches the list before the
                ' next display.
                Call randsakusei()
                f2.f2set()
            Next
            ' When arguments are given, the slideshow starts without waiting for a key.
            Me.Timer1.Enabled = True
        End If

        ' Showing and hiding at opacity 0 creates f2 and f7 without them appearing; opacity
        ' returns to 1 for later Show calls.
        f2.Opacity = 0
        f2.Show()
        f2.Hide()
        f2.Opacity = 1
        f7.Opacity = 0
        f7.Show()
        f7.Hide()
        f7.Opacity = 1

        ' kioku writes the list as a count followed by paths; it is read back only when
        ' remembering is on.
        If kiokusw = True Then
            f2.ListBox2.Items.Add("記憶モード")
            kiokuyomidasi()
            System.Windows.Forms.Application.DoEvents()
        End If
        ' The window and the form in f3 are laid on the area from the settings.
        Me.Top = mt
        Me.Left = ml
        Me.Width = mw
        Me.Height = mh
        f3.Top = Me.Top
        f3.Left = Me.Left
        f3.Width = Me.Width
        f3.Height = Me.Height

        ' With opsw, only this form gets the partial opacity, and f3 stays at 0 until a picture is
        ' drawn on it.
        If opsw = True Then
            mo = tbo / 100
            Me.Opacity = mo
        Else
            Me.Opacity = 1
            f3.Opacity = 1
        End If
        PictureBox1.AllowDrop = True

        ' KeyPreview lets Form1_KeyDown see keys before the focused control does.
        Me.KeyPreview = True
    End Sub

    ''' <summary>
    ''' Writes every setting in one fixed order with Write, which separates values with commas and
    ''' marks strings and booleans. yomidasi reads them back by position, so a new field must be
    ''' appended in both places, and older files need a case for their record count in yomidasi. The
    ''' trailing numbers here count from 11, while yomidasi's count from 1.
    ''' </summary>
    Public Sub kakikomi()
        Dim haikeiint, haikei2int As Integer
        ' Colours are stored as OLE integers and turned back by FromOle in yomidasi.
        haikeiint = System.Drawing.ColorTranslator.ToOle(bc)
        haikei2int = System.Drawing.ColorTranslator.ToOle(bc2)

        ' Output mode replaces the whole file on each save.
        FileOpen(11, kfname, OpenMode.Output)
        Write(11, apname)       '11  
        Write(11, mt)           '12
        Write(11, ml)           '13
        Write(11, mw)           '14
        Write(11, mh)           '15
        Write(11, mt2)          '16
        Write(11, ml2)          '17
        Write(11, mw2)          '18
        Write(11, mh2)          '19
        Write(11, mt3)          '20
        Write(11, ml3)          '21
        Write(11, mw3)          '22
        Write(11, mh3)          '23
        Write(11, mts)          '24
        Write(11, mls)          '25
        Write(11, mws)          '26
        Write(11, mhs)          '27
        Write(11, Timer1.Interval) '28
        Write(11, hyoujisw)     '29
        Write(11, kouka)        '30
        Write(11, haikeiint)    '31
        Write(11, haitiint)     '32
        Write(11, kierusw)      '33
        Write(11, t1sw)         '34
        Write(11, koukasw)      '35
        Write(11, randsw)       '36
        Write(11, kiokusw2)     '37
        Write(11, sortsw)       '38  
        Write(11, onajisw)      '39
        Write(11, zenmensw)     '40
        Write(11, saidaisw)     '41
        Write(11, settm)        '42
        Write(11, f4tm)         '43

        Write(11, hyoujisw2)    '44
        Write(11, haikei2int)   '45
        Write(11, haitiint2)    '46
        Write(11, smsw)         '47

        Write(11, opsw)         '48
        Write(11, tbo)          '49
        Write(11, kmsw)         '50
        Write(11, t0)           '51
        Write(11, l0)           '52
        Write(11, koteisw)      '53

        FileClose(11)
    End Sub

    ''' <summary>
    ''' Reads the settings file by position into the fields, after counting its records to tell the
    ''' older 39-value layout from the current 43-value one.
    ''' </summary>
    Private Sub yomidasi()
        Dim haikeiint, haikei2int As Integer
        Dim s As String = ""
        Dim i As Integer
        FileOpen(97, kfname, OpenMode.Input)
        ' Input stops at each comma or line end, so i ends as the number of values in the file.
        Do Until EOF(97)
            Input(97, s)
            i = i + 1
        Loop
        FileClose(97)

        ' A 39-record file lacks the last four fields (kmsw, t0, l0, koteisw). It is read in that
        ' shorter layout and rewritten at once by kakikomi, with the two colours read and the four
        ' fields appended from their current values, so the full read below finds 43 records.
        Select Case i
            Case 39
                FileOpen(31, kfname, OpenMode.Input)
                Input(31, apname)       '1
                Input(31, mt)           '2
                Input(31, ml)           '3
                Input(31, mw)           '4
                Input(31, mh)           '5
                Input(31, mt2)          '6
                Input(31, ml2)          '7
                Input(31, mw2)          '8
                Input(31, mh2)          '9
                Input(31, mt3)          '10
                Input(31, ml3)          '11
                Input(31, mw3)          '12
                Input(31, mh3)          '13
                Input(31, mts)          '14
                Input(31, mls)          '15
                Input(31, mws)          '16
                Input(31, mhs)          '17
                ' Input writes through the property, so the saved interval takes effect on Timer1
                ' at once.
                Input(31, Timer1.Interval) '18
                Input(31, hyoujisw)     '19
                Input(31, kouka)        '20
                Input(31, haikeiint)    '21
                Input(31, haitiint)     '22
                Input(31, kierusw)      '23
                Input(31, t1sw)         '24
                Input(31, koukasw)      '25
                Input(31, randsw)       '26
                Input(31, kiokusw2)     '27
                Input(31, sortsw)       '28
                Input(31, onajisw)      '29
                Input(31, zenmensw)     '30
                Input(31, saidaisw)     '31
                Input(31, settm)        '32
                Input(31, f4tm)         '33

                Input(31, hyoujisw2)    '34 
                Input(31, haikei2int)   '35
                Input(31, haitiint2)    '36
                Input(31, smsw)         '37

                Input(31, opsw)         '38
                Input(31, tbo)          '39

                FileClose(31)
                bc = System.Drawing.ColorTranslator.FromOle(haikeiint)
                bc2 = System.Drawing.ColorTranslator.FromOle(haikei2int)
                kakikomi()

        End Select

        FileOpen(31, kfname, OpenMode.Input)
        Input(31, apname)       '1
        Input(31, mt)           '2
        Input(31, ml)           '3
        Input(31, mw)           '4
        Input(31, mh)           '5
        Input(31, mt2)          '6
        Input(31, ml2)          '7
        Input(31, mw2)          '8
        Input(31, mh2)          '9
        Input(31, mt3)          '10
        Input(31, ml3)          '11
        Input(31, mw3)          '12
        Input(31, mh3)          '13
        Input(31, mts)          '14
        Input(31, mls)          '15
        Input(31, mws)          '16
        Input(31, mhs)          '17
        Input(31, Timer1.Interval) '18
        Input(31, hyoujisw)     '19
        Input(31, kouka)        '20
        Input(31, haikeiint)    '21
        Input(31, haitiint)     '22
        Input(31, kierusw)      '23
        Input(31, t1sw)         '24
        Input(31, koukasw)      '25
        Input(31, randsw)       '26
        Input(31, kiokusw2)     '27
        Input(31, sortsw)       '28
        Input(31, onajisw)      '29
        Input(31, zenmensw)     '30
        Input(31, saidaisw)     '31
        Input(31, settm)        '32
        Input(31, f4tm)         '33

        Input(31, hyoujisw2)    '34 
        Input(31, haikei2int)   '35
        Input(31, haitiint2)    '36
        Input(31, smsw)         '37

        Input(31, opsw)         '38
        Input(31, tbo)          '39
        Input(31, kmsw)         '40
        Input(31, t0)           '41
        Input(31, l0)           '42
        Input(31, koteisw)      '43

        FileClose(31)
        bc = System.Drawing.ColorTranslator.FromOle(haikeiint)
        bc2 = System.Drawing.ColorTranslator.FromOle(haikei2int)
    End Sub

    ''' <summary>
    ''' Saves the list as a count followed by one path per record, only while remembering is on;
    ''' kiokuyomidasi reads the same layout.
    ''' </summary>
    Public Sub kioku()
        If kiokusw = True Then
            Dim ki As String = cd + "\list.had"
            Dim i As Integer

            FileOpen(43, ki, OpenMode.Output)
            Write(43, ListBox1.Items.Count)
            For i = 0 To ListBox1.Items.Count - 1
                Write(43, ListBox1.Items.Item(i))
            Next i
            FileClose(43)
        End If
    End Sub

    ''' <summary>
    ''' Reloads the saved list, keeping only files that still exist and reporting how many were
    ''' missing.
    ''' </summary>
    Private Sub kiokuyomidasi()
        Dim ki As String = cd + "\list.had"
        Dim s As String = ""
        Dim c, i, u As Integer
        Dim f As Boolean = False

        ' A saved count of 0 is written as 0 plus a line end, three bytes, so the length test
        ' skips an empty list file as well as a missing one.
        If Dir(ki) = "list.had" AndAlso FileLen(ki) > 6 Then
            FileOpen(74, ki, OpenMode.Input)
            Input(74, c)
            For i = 0 To c - 1
                Input(74, s)

                ' Each kept path is added and rint rebuilt at once, so a display during the load
                ' finds matching lengths.
                If IO.File.Exists(s) = True Then
                    ListBox1.Items.Add(s)
                    randsakusei()
                    f2.f2set()

                Else
                    ' A missing path containing a double backslash, such as a \\server share path,
                    ' makes the message add a second line.
                    If InStr(s, "\\") <> 0 Then
                        f = True
                    End If
                    u += 1

                End If
            Next i
            FileClose(74)
            If u > 0 Then
                If Not f Then
                    MsgBox(CStr(u) & "枚の画像が見つかりませんでした。", MsgBoxStyle.Exclamation, "areaslide4.2 ファイルがありません")
                Else
                    MsgBox(CStr(u) & "枚の画像が見つかりませんでした。" & vbCrLf & _
                           "参照先のコンピュータの接続を確認して下さい。", MsgBoxStyle.Exclamation, "areaslide4.2 ファイルがありません")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Advances one slide per tick. Passing the last row returns to 0 and reshuffles rint, so with
    ''' 5 rows the count runs 3, 4, 0, with a new order from 0.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If ListBox1.Items.Count > 0 Then
            sinkou = sinkou + 1
            If sinkou > ListBox1.Items.Count - 1 Then
                sinkou = 0
                randsakusei()
            End If
            hyouji()
        End If

    End Sub

    ''' <summary>
    ''' Shows slide sinkou: loads the bitmap from the current row, works out the window and picture
    ''' rectangle for the current mode, then draws either on this form or on the form in f3 and
    ''' swaps or fades between them. Any failure, such as an unreadable file, ends in the Catch.
    ''' </summary>
    Public Sub hyouji()
        ' Trace: pchk set and pchkc 0, so this call raises pchkc to 1 and is skipped; the next
        ' call raises it to 2, clears both and goes on.
        If pchk = True Then
            pchkc = pchkc + 1
            If pchkc = 2 Then
                pchk = False
                pchkc = 0
            End If
        Else
            pchkc = 0
        End If

        If ListBox1.Items.Count > 0 And pchk = False Then
            Try
                pchk = True
                Dim abmp As Bitmap
                ' With randsw the row is rint(sinkou), so the shuffled order is only a view over
                ' the unchanged list.
                If randsw = False Then
                    abmp = Bitmap.FromFile(Replace(CStr(ListBox1.Items(sinkou)), "\", IO.Path.DirectorySeparatorChar))
                Else
                    abmp = Bitmap.FromFile(Replace(CStr(ListBox1.Items(rint(sinkou))), "\", IO.Path.DirectorySeparatorChar))
                End If
                If randsw = False Then
                    fp = CStr(ListBox1.Items(sinkou))
                Else
                    fp = CStr(ListBox1.Items(rint(sinkou)))
                End If

                ' Fitted mode: the window is the area, and the picture keeps its aspect and is
                ' first fitted to the area's height.
                If hyoujisw = False Then
                    Me.Top = mt
                    Me.Left = ml
                    Me.Width = mw
                    Me.Height = mh
                    Me.PictureBox1.BackColor = bc
                    f3.PictureBox1.BackColor = bc
                    gh = mh
                    ' gl is passed to DrawImage as the x offset and gt as the y offset, so a tall
                    ' picture's horizontal margin goes into gl. Example: a 600x600 picture in a
                    ' 400x200 area gives gh 200, gw 200 and gl (400-200)/2 = 100.
                    gw = CInt(abmp.Width * (mh / abmp.Height))
                    gt = 0
                    gl = CInt((mw - gw) / 2)
                    ' A picture wider than the area is refitted to the width, and the vertical
                    ' margin goes into gt. Example: 1200x300 in a 400x200 area gives gw 400, gh
                    ' 100 and gt 50.
                    If gw > mw Then
                        gw = mw
                        gh = CInt(abmp.Height * (mw / abmp.Width))
                        gl = 0
                        gt = CInt((mh - gh) / 2)
                    End If
                Else
                    Me.PictureBox1.BackColor = Color.White
                    f3.PictureBox1.BackColor = Color.White
                    gh = mh
                    gw = CInt(abmp.Width * (mh / abmp.Height))
                    If gw > mw Then
                        gw = mw
                        gh = CInt(abmp.Height * (mw / abmp.Width))
                    End If

                    ' Example for case 0: a 600x600 picture in a 400x200 area at ml 50 gives gw
                    ' 200 and gh 200, equal to mh, so the window goes to left 150 and top mt.
                    Select Case haitiint
                        Case 0 '中央
                            If gh = mh Then
                                Me.Top = mt
                                Me.Left = CInt(ml + ((mw - gw) / 2))
                                f3.Left = CInt(ml + ((mw - gw) / 2))
                            Else
                                Me.Top = CInt(mt + ((mh - gh) / 2))
                                f3.Top = CInt(mt + ((mh - gh) / 2))
                                Me.Left = ml
                            End If
                        Case 1 '左上
                            Me.Top = mt
                            Me.Left = ml
                        Case 2 '右上
                            Me.Top = mt
                            Me.Left = CInt(ml + (mw - gw))
                            f3.Left = CInt(ml + (mw - gw))
                        Case 3 '左下
                            ' gh equal to mh means the picture fills the height, so bottom-left is
                            ' the same as top-left.
                            If gh = mh Then
                                Me.Top = mt
                                Me.Left = ml
                            Else
                                Me.Top = CInt(mt + (mh - gh))
                                f3.Top = CInt(mt + (mh - gh))
                                Me.Left = ml
                            End If
                        Case 4 '右下
                            If gh = mh Then
                                Me.Top = mt
                                Me.Left = CInt(ml + (mw - gw))
                                f3.Left = CInt(ml + (mw - gw))
                            Else
                                Me.Top = CInt(mt + (mh - gh))
                                f3.Top = CInt(mt + (mh - gh))
                                Me.Left = ml
                            End If
                    End Select
                    ' The picture now fills the window, so it is drawn at 0,0, and f3 gets the
                    ' same size.
                    gl = 0
                    gt = 0
                    Me.Width = gw
                    Me.Height = gh
                    f3.Width = gw
                    f3.Height = gh

                End If

                ' While f2 is shown, the picture goes straight onto this form with no fade and f3
                ' is hidden; in small mode the opacity is left as it is.
                If setchk = True Then
                    If smsw = False Then Me.Opacity = mo
                    If smsw = False Then f3.Opacity = 0
                    ' Refresh first repaints the box with its background, clearing the previous
                    ' picture, then the new one is drawn on the control surface. Such drawing is
                    ' not kept, so a later repaint of the box clears it.
                    Dim g As Graphics = PictureBox1.CreateGraphics
                    PictureBox1.Refresh()
                    g.DrawImage(abmp, gl, gt, gw, gh)
                    g.Dispose()

                    If settm = True And setchk = True And f2.ibsw = False Then
                        f2.Activate()
                    End If

                    If settm2 = True And setchk = True And f2.ibsw = False Then
                        f2.Activate()
                    End If

                    ' The slider and label show the position. Example: sinkou 2 of 10 rows shows
                    ' 3/10.
                    f2.TrackBar1.Value = sinkou
                    f2.Labelsinkouhyouji.Text = CStr(sinkou + 1) + "/" + CStr(ListBox1.Items.Count)
                    If randsw = False Then
                        Me.Text = IO.Path.GetFileName(CStr(ListBox1.Items(sinkou)))
                    Else
                        Me.Text = IO.Path.GetFileName(CStr(ListBox1.Items(rint(sinkou))))
                    End If
                    pchk = False

                ElseIf smsw = True Then
                    Me.Opacity = 0.5
                    f3.Opacity = 0

                    Dim g As Graphics = PictureBox1.CreateGraphics
                    PictureBox1.Refresh()
                    g.DrawImage(abmp, gl, gt, gw, gh)
                    g.Dispose()
                    If settm = True And setchk = True And f2.ibsw = False Then
                        f2.Activate()
                    End If

                    If settm2 = True And setchk = True And f2.ibsw = False Then
                        f2.Activate()
                    End If

                    f2.TrackBar1.Value = sinkou
                    f2.Labelsinkouhyouji.Text = CStr(sinkou + 1) + "/" + CStr(ListBox1.Items.Count)
                    If randsw = False Then
                        Me.Text = IO.Path.GetFileName(CStr(ListBox1.Items(sinkou)))
                    Else
                        Me.Text = IO.Path.GetFileName(CStr(ListBox1.Items(rint(sinkou))))
                    End If

                    pchk = False

                Else
                    ' psw False: draw on this form, then hide the form in f3.
                    If psw = False Then
                        If hyoujisw = False Then
                            Dim g As Graphics = PictureBox1.CreateGraphics
                            PictureBox1.Refresh()
                            g.DrawImage(abmp, gl, gt, gw, gh)
                            If kouka = False Then
                                Me.Opacity = mo
                                Me.BringToFront()
                                f3.Opacity = 0

                                If settm = True And setchk = True And f2.ibsw = False Then
                                    f2.Activate()
                                End If

                                If settm2 = True And setchk = True And f2.ibsw = False Then
                                    f2.Activate()
                                End If
                                psw = True
                                pchk = False
                            Else
                                Me.Opacity = 0
                                Me.BringToFront()
                                Timer2.Enabled = True

                                If settm = True And setchk = True And f2.ibsw = False Then
                                    f2.Activate()
                                End If

                                If settm2 = True And setchk = True And f2.ibsw = False Then
                                    f2.Activate()
                                End If

                            End If
                            g.Dispose()

                        Else
                            ' Shrunk mode uses PictureBox1.Image instead of drawing. The previous
                            ' image is disposed first, which also releases its file.
                            If Not PictureBox1.Image Is Nothing Then
                                PictureBox1.Image.Dispose()
                            End If
                            If randsw = False Then
                                PictureBox1.Image = Image.FromFile(Replace(CStr(ListBox1.Items(sinkou)), "\", IO.Path.DirectorySeparatorChar))
                            Else
                                PictureBox1.Image = Image.FromFile(Replace(CStr(ListBox1.Items(rint(sinkou))), "\", IO.Path.DirectorySeparatorChar))
                            End If
                            Me.Opacity = mo
                            Me.BringToFront()
                            f3.Opacity = 0
                            If settm = True And setchk = True And f2.ibsw = False Then
                                f2.Activate()
                            End If

                            If settm2 = True And setchk = True And f2.ibsw = False Then
                                f2.Activate()
                            End If

                            psw = True
                            pchk = False
                        End If
                    Else
                        ' psw True: the new picture goes to the box on the form in f3 and this
                        ' form is hidden, so consecutive pictures alternate between the two forms.
                        If hyoujisw = False Then
                            Dim g As Graphics = f3.PictureBox1.CreateGraphics
                            f3.PictureBox1.Refresh()
                            g.DrawImage(abmp, gl, gt, gw, gh)
                            If kouka = False Then
                                f3.Opacity = mo
                                f3.BringToFront()
                                Me.Opacity = 0
                                If settm = True And setchk = True And f2.ibsw = False Then
                                    f2.Activate()
                                End If

                                If settm2 = True And setchk = True And f2.ibsw = False Then
                                    f2.Activate()
                                End If

                                psw = False
                                pchk = False
                            Else
                                f3.Opacity = 0
                                f3.BringToFront()
                                Timer2.Enabled = True

                                If settm = True And setchk = True And f2.ibsw = False Then
                                    f2.Activate()
                                End If

                                If settm2 = True And setchk = True And f2.ibsw = False Then
                                    f2.Activate()
                                End If

                            End If
                            g.Dispose()
                        Else
                            If Not PictureBox1.Image Is Nothing Then
                                PictureBox1.Image.Dispose()
                            End If
                            If randsw = False Then
                                PictureBox1.Image = Image.FromFile(Replace(CStr(ListBox1.Items(sinkou)), "\", IO.Path.DirectorySeparatorChar))
                            Else
                                PictureBox1.Image = Image.FromFile(Replace(CStr(ListBox1.Items(rint(sinkou))), "\", IO.Path.DirectorySeparatorChar))
                            End If
                            Me.Opacity = mo
                            Me.BringToFront()
                            f3.Opacity = 0
                            If settm = True And setchk = True And f2.ibsw = False Then
                                f2.Activate()
                            End If

                            If settm2 = True And setchk = True And f2.ibsw = False Then
                                f2.Activate()
                            End If

                            psw = False
                            pchk = False
                        End If
                    End If
                    f2.TrackBar1.Value = sinkou
                    f2.Labelsinkouhyouji.Text = CStr(sinkou + 1) + "/" + CStr(ListBox1.Items.Count)
                    If randsw = False Then
                        Me.Text = IO.Path.GetFileName(CStr(ListBox1.Items(sinkou)))
                    Else
                        Me.Text = IO.Path.GetFileName(CStr(ListBox1.Items(rint(sinkou))))
                    End If
                End If
                ' The bitmap is released after drawing; the Image path loaded its own copy from
                ' the file.
                abmp.Dispose()
            Catch ex As Exception
                ' On failure nothing is drawn and pchk stays set, so the guard at the top skips
                ' the next call; f2.gd is called only while the list has rows.
                If ListBox1.Items.Count > 0 Then
                    f2.gd()
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' One fade step, 0.05 opacity per tick. The incoming form is this one when psw is False or in
    ''' shrunk mode, otherwise the form in f3. At the end psw flips, pchk clears and the timer
    ''' stops.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' With opsw the forms crossfade toward mo, stopping once within 0.1 of it. Example: with
        ' mo 0.8, the fade stops at the step that reaches 0.7 and snaps to 0.8.
        If opsw = True Then
            If hyoujisw = False Then
                If psw = False Then
                    Me.Opacity += 0.05
                    f3.Opacity -= 0.05
                    If Me.Opacity >= mo - 0.1 Then
                        Me.Opacity = mo
                        psw = True
                        pchk = False
                        Timer2.Enabled = False
                    End If
                Else
                    f3.Opacity += 0.05
                    Me.Opacity -= 0.05
                    If f3.Opacity > mo - 0.1 Then
                        f3.Opacity = mo
                        psw = False
                        pchk = False
                        Timer2.Enabled = False
                    End If
                End If
            Else
                Me.Opacity += 0.05
                If Me.Opacity >= mo - 0.1 Then
                    Me.Opacity = mo
                    psw = True
                    pchk = False
                    Timer2.Enabled = False
                End If
            End If
        Else
            If hyoujisw = False Then
                If psw = False Then
                    Me.Opacity += 0.05
                    If Me.Opacity > 1 - 0.1 Then
                        Me.Opacity = 1
                        f3.Opacity = 0
                        psw = True
                        pchk = False
                        Timer2.Enabled = False
                    End If
                Else
                    f3.Opacity += 0.05
                    If f3.Opacity > 1 - 0.1 Then
                        f3.Opacity = 1
                        Me.Opacity = 0
                        psw = False
                        pchk = False
                        Timer2.Enabled = False
                    End If
                End If
            Else
                Me.Opacity += 0.05
                If Me.Opacity > 1 - 0.1 Then
                    Me.Opacity = 1
                    f3.Opacity = 0
                    psw = True
                    pchk = False
                    Timer2.Enabled = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds every accepted picture in yomikomidir to ListBox1, in the order Dir returns them, and
    ''' rebuilds rint after each name. Dir() with no argument continues the last pattern. Any error
    ''' ends the scan quietly, keeping what was already added.
    ''' </summary>
    Public Sub touroku()
        Try
            fname = Dir(yomikomidir + "\*.*")
            Do Until fname = ""
                exchk()

                If Not echk Then
                    ListBox1.Items.Add(yomikomidir + "\" + fname)
                End If
                fname = Dir()
                randsakusei()
            Loop
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Finds a free copy name in the temp folder by trying name_d.ext and raising d until no such
    ''' file exists; the caller sets d to 1 first. Example: photo.jpg with photo_1.jpg taken gives
    ''' photo_2.jpg.
    ''' </summary>
    Private Sub dfchk()
        Dim dname, mname, hname, tname As String
        dname = dirname
        mname = IO.Path.GetFileNameWithoutExtension(nfname)
        hname = IO.Path.GetExtension(nfname)
        tname = dname & "\" & mname & "_" & CStr(d) & hname

        If Dir(tname) <> "" Then
            d = d + 1
            dfchk()
        Else
            nfname = tname
        End If
    End Sub

    ''' <summary>
    ''' Adds the paths in ddfname: picture files directly, shortcuts through their target, and
    ''' anything else as a folder to scan. f2.saisei is called once at the end.
    ''' </summary>
    Public Sub ddtouroku()
        Dim x As Integer
        Dim targetpath, linkname, exname As String
        For x = 0 To UBound(ddfname)
            fname = ddfname(x)
            exchk()
            If Not echk Then
                ' A picture under a Temporary Internet Files path is copied into the temp folder
                ' and the copy is listed; Load empties that folder on the next start.
                If fname <> Replace(fname, "Temporary Internet Files", "") Then
                    dirname = cd + "\asietemp"
                    If Dir(dirname, vbDirectory) = "" Then
                        MkDir(dirname)
                    End If

                    linkname = IO.Path.GetFileName(fname)
                    targetpath = dirname & "\" & linkname
                    ' The [1] is removed from the copy's name. Example: photo[1].jpg becomes
                    ' photo.jpg, or photo_1.jpg if that name is taken.
                    nfname = Replace(targetpath, "[1]", "")

                    If Dir(nfname) = "" Then
                        FileCopy(fname, nfname)
                        fname = nfname
                    Else
                        d = 1
                        dfchk()
                        FileCopy(fname, nfname)
                        fname = nfname
                    End If
                End If
                ListBox1.Items.Add(fname)
                F1.f2.f2set()
            Else
                ' A shortcut whose target has no dot in its last five characters is scanned as a
                ' folder; any other target is listed if it is a picture.
                If Microsoft.VisualBasic.Right(fname, 4) = ".lnk" Then

                    yomikomidir = LinkSource(fname)
                    exname = Microsoft.VisualBasic.Right(yomikomidir, 5)
                    If Len(Replace(exname, ".", "")) = 5 Then

                        Dim myth2 As New Thread(AddressOf Me.touroku)
                        myth2.Start()
                        myth2.Join()
                        System.Windows.Forms.Application.DoEvents()
                        F1.hyouji()
                    Else
                        fname = yomikomidir
                        exchk()
                        If Not echk Then
                            ListBox1.Items.Add(fname)
                        End If
                    End If
                Else
                    ' Neither a picture nor a shortcut: the path is scanned if the same
                    ' five-character test marks it as a folder, and hyouji is called either way.
                    Dim exname2 As String
                    exname2 = Microsoft.VisualBasic.Right(fname, 5)
                    If Len(Replace(exname2, ".", "")) = 5 Then
                        yomikomidir = fname

                        Dim myth2 As New Thread(AddressOf Me.touroku)
                        myth2.Start()
                        myth2.Join()
                        System.Windows.Forms.Application.DoEvents()
                    End If

                    F1.hyouji()
                End If
            End If
            Call randsakusei()
        Next
        f2.saisei()
    End Sub

    ''' <summary>
    ''' Returns the target of a .lnk file, in any letter case, through the CreateShortcut method of
    ''' the WScript.Shell COM object; any other path is returned unchanged.
    ''' </summary>
    Function LinkSource(ByVal linkpath As String) As String
        Dim linkstr As String
        linkstr = linkpath

        If LCase(Microsoft.VisualBasic.Right(linkpath, 4)) = ".lnk" Then
            Dim wshell As Object
            wshell = CreateObject("WScript.Shell")

            Dim link As Object
            link = wshell.CreateShortcut(linkpath)

            linkstr = link.TargetPath

            wshell = Nothing
            link = Nothing

        End If
        Return linkstr
    End Function

    ''' <summary>
    ''' Tests the last four characters of fname, lowercased, so five-letter extensions are matched
    ''' without their dot. Example: a.JPEG gives jpeg and passes, while a.heic or an empty name sets
    ''' echk.
    ''' </summary>
    Private Sub exchk()
        echk = False
        Select Case LCase(Microsoft.VisualBasic.Right(fname, 4))
            Case ".jpg"
            Case "jpeg"
            Case ".bmp"
            Case ".gif"
            Case ".png"
            Case ".tif"
            Case "tiff"
            Case Else
                echk = True
        End Select
    End Sub

    ''' <summary>
    ''' A left click opens f5 once, tracked by f5sw; a right click shows f2 when it is not yet
    ''' shown. Both are ignored while bsw is set.
    ''' </summary>
    Private Sub NotifyIcon1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDown
        If e.Button = MouseButtons.Left And f5sw = False And bsw = False Then
            f5.Show()
            f5sw = True
            f5.Activate()

        ElseIf e.Button = MouseButtons.Right And bsw = False Then
            If setchk = False Then
                f2.Show()
                setchk = True
                f2.Activate()
            End If
        End If
    End Sub

    Private Sub NotifyIcon1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.DoubleClick
        f5.Close()
        f2.owari()
    End Sub

    ''' <summary>
    ''' Also handles presses on the box on the form in f3, so e.X and e.Y are relative to whichever
    ''' box was pressed; the two forms share a position. A left press in the top quarter of the
    ''' picture height starts a swipe, elsewhere a drag. Example: gh 200 makes any y below 50 a
    ''' swipe.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        x = e.X
        y = e.Y
        f4sinkou = sinkou
        If e.Button = MouseButtons.Left And y < gh / 4 Then
            nextsw = True
        ElseIf e.Button = MouseButtons.Left Then
            mmsw = True
        End If

        If e.Button = MouseButtons.Right Then
            If setchk = False Then
                f2.Show()
                setchk = True
            Else
                f2.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Drags the window by the pointer's offset from the press point. x and y are relative to the
    ''' box, which moves with the window, so each move adds only the new shift.
    ''' </summary>
    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        If mmsw = True And mmcsw = False Then
            ' In shrunk mode the first move stops Timer1 and switches to fitted mode, so the
            ' window spans the area while it is dragged; MouseUp puts both saved values back.
            If hyoujisw = True Then
                thsw = Timer1.Enabled
                Timer1.Enabled = False
                hhsw = hyoujisw
                hyoujisw = False
                hyouji()
                PictureBox1.Refresh()
                f3.PictureBox1.Refresh()
            End If
            mmcsw = True

        End If

        Try
            If mmsw = True And saidaisw = False And koteisw = False Then
                Me.Left = Me.Left + e.X - x
                Me.Top = Me.Top + e.Y - y
                F1move()

                f3.Top = Me.Top
                f3.Left = Me.Left
                f2.f2set()
            End If
        Catch ex As Exception
            moniset()
        End Try

        ymove = e.Y
        ' The resize cursor marks the swipe zone, shown only with more than one picture.
        If ymove < gh / 4 And ListBox1.Items.Count > 1 Then
            PictureBox1.Cursor = Cursors.SizeWE
        Else
            PictureBox1.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Keeps the dragged window on its screen and updates the area from the window position, then
    ''' shows the area's top and left on f2's sliders and labels. None of this happens while ms is
    ''' set.
    ''' </summary>
    Public Sub F1move()
        Dim skw, skh As Integer
        skh = Screen.GetBounds(Me).Height
        skw = Screen.GetBounds(Me).Width
        t0 = Screen.GetBounds(Me).Top
        l0 = Screen.GetBounds(Me).Left

        ' With an empty list the drawn rectangle takes the area size, so the swipe zone uses the
        ' area.
        If ListBox1.Items.Count = 0 Then
            gw = mw
            gh = mh
        End If

        If ms = False Then
            ' Clamping uses the area size, so the whole area stays on the window's screen.
            ' Example: a screen 1080 high at top 0 with mh 300 keeps the top at 780 or less.
            If Me.Top < t0 Then Me.Top = t0
            If Me.Top + mh > skh + t0 Then Me.Top = skh + t0 - mh
            If Me.Left < l0 Then Me.Left = l0
            If Me.Left + mw > skw + l0 Then Me.Left = skw + l0 - mw

            ' In full-area mode the window is the area. Only a fitted picture is placed inside
            ' the area, so only then does the placement turn the window back into the area.
            If F1.hyoujisw = False Then
                mt = Me.Top
                ml = Me.Left
            Else
                ' Shrunk mode maps the window back to the area corner for each placement. Example
                ' for case 2: gw 200, mw 400 and window left 350 give ml 150.
                Select Case haitiint
                    Case 0 '中央
                        mt = Me.Top
                        ml = Me.Left
                    Case 1 '左上
                        mt = Me.Top
                        ml = Me.Left
                    Case 2 '右上
                        mt = Me.Top
                        ml = (gw - mw) + Me.Left
                    Case 3 '左下
                        If gh = mh Then
                            mt = Me.Top
                            ml = Me.Left
                        Else
                            mt = (gh - mh) + Me.Top
                            ml = Me.Left
                        End If
                    Case 4 '右下
                        If gh = mh Then
                            mt = Me.Top
                            ml = (gw - mw) + Me.Left
                        Else
                            mt = (gh - mh) + Me.Top
                            ml = Me.Left
                        End If
                End Select
            End If

            ' The top slider runs opposite to the coordinate: with Maximum 1000 and t0 0, mt 100
            ' sets it to 900.
            f2.TrackBartop.Value = f2.TrackBartop.Maximum - mt + t0
            f2.TrackBarleft.Value = ml
            f2.Labeltophyouji.Text = CStr(mt)
            f2.Labellefthyouji.Text = CStr(ml)

        End If
    End Sub

    ''' <summary>
    ''' Ends a drag or swipe. A swipe needs more than 10 pixels: pressed at x 100, a release at 115
    ''' goes forward, at 85 back, and in between nothing happens. Timer1 is paused during the change
    ''' and restored after.
    ''' </summary>
    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        mmsw = False

        If nextsw = True Then
            If e.X > x + 10 Then
                Dim t As Boolean
                t = Timer1.Enabled
                Timer1.Enabled = False
                sinkou = sinkou + 1
                If sinkou > ListBox1.Items.Count - 1 Then
                    sinkou = 0
                End If
                hyouji()
                Timer1.Enabled = t

            ElseIf e.X < x - 10 Then
                Dim t As Boolean
                t = Timer1.Enabled
                Timer1.Enabled = False
                sinkou = sinkou - 1
                If sinkou < 0 Then
                    sinkou = ListBox1.Items.Count - 1
                End If
                hyouji()
                Timer1.Enabled = t
            End If
        End If

        ' With hhsw False in full-area mode the window position is taken as the area corner; a
        ' fitted picture's window only lies inside the area. With hhsw True the timer state and
        ' the hyoujisw value saved when the drag began are put back, once.
        If hhsw = False And hyoujisw = False Then
            mt = Me.Top
            ml = Me.Left
        ElseIf hhsw = True Then
            Timer1.Enabled = thsw
            hyoujisw = hhsw
            hhsw = False
        End If

        f2.f2set()
        mmcsw = False
        nextsw = False
    End Sub

    ''' <summary>
    ''' Only file drops are accepted; other data gets the no-drop effect.
    ''' </summary>
    Private Sub PictureBox1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PictureBox1.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub PictureBox1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PictureBox1.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ddfname = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
            ddtouroku()
        End If

    End Sub

    ''' <summary>
    ''' Handles Space after a short wait, so presses can be counted. While full screen is checked,
    ''' any press unchecks it; otherwise one press checks it and two or more swap to the alternate
    ''' area. The picture is then redrawn, the count reset and the timer stopped, so each press
    ''' sequence gets one tick.
    ''' </summary>
    Private Sub Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer4.Tick
        If ListBox1.Items.Count > 0 Then
            If f2.CheckBoxsaidai.CheckState = CheckState.Checked Then
                f2.CheckBoxsaidai.CheckState = CheckState.Unchecked
            ElseIf spint = 1 Then
                If f2.CheckBoxsaidai.CheckState = CheckState.Checked Then
                    f2.CheckBoxsaidai.CheckState = CheckState.Unchecked
                Else
                    f2.CheckBoxsaidai.CheckState = CheckState.Checked
                End If
            Else
                areakirikae()
            End If
            hyouji()
            f2.f2set()
            spint = 0
        End If
        Timer4.Enabled = False
    End Sub

    ''' <summary>
    ''' Swaps the current area with the alternate one, together with its mode, background colour and
    ''' placement, updates the box colours and f2's placement controls, then redraws and clamps the
    ''' window. Calling it twice restores the starting state.
    ''' </summary>
    Public Sub areakirikae()
        t0 = Screen.GetBounds(Me).Top
        l0 = Screen.GetBounds(Me).Left

        ' smaksw flips with every swap, so shuushuu2 can tell whether the swaps made during small
        ' mode add up to an odd number.
        If smaksw = False Then
            smaksw = True
        Else
            smaksw = False
        End If

        Dim tu, lu, wu, hu As Integer
        tu = mt
        lu = ml
        wu = mw
        hu = mh
        mt = mt3
        ml = ml3
        mw = mw3
        mh = mh3
        mt3 = tu
        ml3 = lu
        mw3 = wu
        mh3 = hu
        t03 = t0
        l03 = l0

        Dim hy As Boolean
        hy = hyoujisw
        hyoujisw = hyoujisw2
        hyoujisw2 = hy

        Dim haikei As Color
        haikei = bc
        bc = bc2
        bc2 = haikei

        If hyoujisw = False Then
            PictureBox1.BackColor = bc
            f3.PictureBox1.BackColor = bc
            f2.haitiset(False)
        Else
            PictureBox1.BackColor = Color.White
            f3.PictureBox1.BackColor = Color.White
            f2.haitiset(True)
        End If

        Dim ha As Integer
        ha = haitiint
        haitiint = haitiint2
        haitiint2 = ha

        ' When pchk is still set, the first call only counts and the second passes the guard, so
        ' the new layout is drawn either way.
        hyouji()

        hyouji()
        moniset()
    End Sub

    ''' <summary>
    ''' Clamps the window onto the screen that holds it using the area size, takes the area corner
    ''' from the window in fitted mode, and calls f2.f2set.
    ''' </summary>
    Public Sub moniset()
        Dim skw, skh As Integer
        skh = Screen.GetBounds(F1).Height
        skw = Screen.GetBounds(F1).Width
        t0 = Screen.GetBounds(F1).Top
        l0 = Screen.GetBounds(F1).Left
        If F1.Top < t0 Then F1.Top = t0
        If F1.Top + mh > skh + t0 Then F1.Top = skh + t0 - mh
        If F1.Left < l0 Then F1.Left = l0
        If F1.Left + mw > skw + l0 Then F1.Left = skw + l0 - mw
        If F1.hyoujisw = False Then
            mt = F1.Top
            ml = F1.Left
        End If

        f2.f2set()
        f2.Labeltophyouji.Text = CStr(F1.mt)
        f2.Labellefthyouji.Text = CStr(F1.ml)
    End Sub

    ''' <summary>
    ''' Keyboard commands, for this form and for the form in f3, whose KeyDown is wired here too.
    ''' kmsw blocks every key, and while bsw is set only Z works.
    ''' </summary>
    Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If kmsw = True Then Exit Sub

        If e.KeyCode = Keys.Z Then
            If bsw = False Then
                ' Z is tested before bsw, so the same key can also leave boss mode.
                bsw = True
                boss()
            Else
                bsw = False
                bfukki()
            End If
        Else
            If bsw = True Then Exit Sub
            Select Case e.KeyCode
                ' Up advances one picture and starts the slideshow, but only when it is stopped;
                ' Down stops it.
                Case Keys.Up
                    If f2.f6sw = True Or f2.keysw = True Then Exit Sub
                    If Timer1.Enabled = False Then
                        sinkou = sinkou + 1
                        If sinkou > F1.ListBox1.Items.Count - 1 Then
                            sinkou = 0
                        End If
                        hyouji()

                        Timer1.Enabled = True
                    End If
                Case Keys.Down
                    If f2.f6sw = True Or f2.keysw = True Then Exit Sub
                    Timer1.Enabled = False
                ' Left and Right step one picture with wrap-around, keep the timer's state, and
                ' clear f2.f6sw.
                Case Keys.Left
                    If f2.keysw = True Then Exit Sub
                    Dim t As Boolean
                    t = Timer1.Enabled
                    Timer1.Enabled = False
                    sinkou = sinkou - 1
                    If sinkou < 0 Then
                        sinkou = ListBox1.Items.Count - 1
                    End If
                    hyouji()
                    Timer1.Enabled = t
                    f2.f6sw = False
                Case Keys.Right
                    If f2.keysw = True Then Exit Sub
                    Dim t As Boolean
                    t = Timer1.Enabled
                    Timer1.Enabled = False
                    sinkou = sinkou + 1
                    If sinkou > ListBox1.Items.Count - 1 Then
                        sinkou = 0
                    End If
                    hyouji()
                    Timer1.Enabled = t
                    f2.f6sw = False
                ' Space is left to Timer4, which reads spint; further presses only add to the
                ' count while it waits.
                Case Keys.Space
                    spint = spint + 1
                    If Timer4.Enabled = True Then Exit Sub
                    Timer4.Enabled = True

                Case Keys.ControlKey
                    If f2.ctrlsw = True Then Exit Sub
                    If setchk = False Then
                        f2.Show()
                        setchk = True
                    Else
                        f2.hozon()
                    End If
                ' Enter with f2.f6sw clear sends the current picture to f4 through f4call.
                Case Keys.Enter
                    If f2.f6sw = False Then
                        f4sinkou = sinkou
                        f4call()
                    Else
                        f2.ly()
                    End If

                Case Keys.Escape
                    f2.owari()

                Case Keys.F1
                    f2.fy()

                Case Keys.F2
                    f2.f2y()

                Case Keys.F3
                    f2.gd()

                Case Keys.F4
                    f2.lc()

                Case Keys.F5
                    f2.lh()

                ' F6 to F9 first switch f2's TabControl1 to index 1 and focus its list; a second
                ' press runs the action.
                Case Keys.F6
                    If setchk = False Then Exit Sub
                    f2.f6sw = True
                    If f2.TabControl1.SelectedIndex <> 1 Then
                        f2.TabControl1.SelectedIndex = 1
                        f2.ListBox1.Focus()
                    Else
                        f2.ly()
                    End If
                Case Keys.F7
                    If setchk = False Then Exit Sub
                    If f2.TabControl1.SelectedIndex <> 1 Then
                        f2.TabControl1.SelectedIndex = 1
                        f2.ListBox1.Focus()
                    Else
                        f2.ld()
                    End If
                Case Keys.F8
                    If setchk = False Then Exit Sub
                    If f2.TabControl1.SelectedIndex <> 1 Then
                        f2.TabControl1.SelectedIndex = 1
                        f2.ListBox1.Focus()
                    Else
                        f2.lr()
                    End If
                Case Keys.F9
                    If setchk = False Then Exit Sub
                    If f2.TabControl1.SelectedIndex <> 1 Then
                        f2.TabControl1.SelectedIndex = 1
                        f2.ListBox1.Focus()
                    Else
                        f2.fd()
                    End If

                Case Keys.D1
                    If setchk = False Then Exit Sub
                    f2.TabControl1.SelectedIndex = 0
                Case Keys.D2
                    If setchk = False Then Exit Sub
                    f2.TabControl1.SelectedIndex = 1
                Case Keys.D3
                    If setchk = False Then Exit Sub
                    f2.TabControl1.SelectedIndex = 2
                Case Keys.D4
                    If setchk = False Then Exit Sub
                    f2.TabControl1.SelectedIndex = 3

                Case Keys.K
                    If f2.CheckBoxkioku.CheckState = CheckState.Unchecked Then
                        f2.CheckBoxkioku.CheckState = CheckState.Checked
                    ElseIf f2.CheckBoxkioku.CheckState = CheckState.Checked Then
                        f2.CheckBoxkioku.CheckState = CheckState.Unchecked
                    End If
                    f2.ck()

                Case Keys.F
                    If f2.CheckBoxkouka.CheckState = CheckState.Unchecked Then
                        f2.CheckBoxkouka.CheckState = CheckState.Checked
                    Else
                        f2.CheckBoxkouka.CheckState = CheckState.Unchecked
                    End If
                    f2.cf()
                Case Keys.X
                    If f2.CheckBoxkieru.CheckState = CheckState.Unchecked Then
                        f2.CheckBoxkieru.CheckState = CheckState.Checked
                    Else
                        f2.CheckBoxkieru.CheckState = CheckState.Unchecked
                    End If
                    ' CBool of a CheckState gives True for Checked and False for Unchecked.
                    kierusw = CBool(f2.CheckBoxkieru.CheckState)
                Case Keys.R
                    If f2.CheckBoxrand.CheckState = CheckState.Unchecked Then
                        f2.CheckBoxrand.CheckState = CheckState.Checked
                    Else
                        f2.CheckBoxrand.CheckState = CheckState.Unchecked
                    End If
                    randsw = CBool(f2.CheckBoxrand.CheckState)

                Case Keys.T
                    If f2.CheckBoxzenmen.CheckState = CheckState.Unchecked Then
                        f2.CheckBoxzenmen.CheckState = CheckState.Checked
                    Else
                        f2.CheckBoxzenmen.CheckState = CheckState.Unchecked
                    End If
                    f2.ct()
                Case Keys.Y
                    If f2.CheckBoxf4tm.CheckState = CheckState.Unchecked Then
                        f2.CheckBoxf4tm.CheckState = CheckState.Checked
                    Else
                        f2.CheckBoxf4tm.CheckState = CheckState.Unchecked
                    End If
                    f2.cy()
                Case Keys.U
                    If f2.CheckBoxsettm.CheckState = CheckState.Unchecked Then
                        f2.CheckBoxsettm.CheckState = CheckState.Checked
                    Else
                        f2.CheckBoxsettm.CheckState = CheckState.Unchecked
                    End If
                    f2.cu()

                ' H works in reverse: checking f2.CheckBoxhaikei selects fitted mode, with
                ' hyoujisw False.
                Case Keys.H
                    If f2.CheckBoxhaikei.CheckState = CheckState.Unchecked Then
                        f2.CheckBoxhaikei.CheckState = CheckState.Checked
                        hyoujisw = False
                    Else
                        f2.CheckBoxhaikei.CheckState = CheckState.Unchecked
                        hyoujisw = True
                    End If
                    f2.ch()
                Case Keys.C
                    f2.bc()

                ' Numpad keys set haitiint following the keypad layout, 7 top-left through 3
                ' bottom-right with 5 in the centre, then redraw.
                Case Keys.NumPad7
                    haitiint = 1
                    hyouji()
                    f2.f2set()
                Case Keys.NumPad9
                    haitiint = 2
                    hyouji()
                    f2.f2set()
                Case Keys.NumPad5
                    haitiint = 0
                    hyouji()
                    f2.f2set()
                Case Keys.NumPad1
                    haitiint = 3
                    hyouji()
                    f2.f2set()
                Case Keys.NumPad3
                    haitiint = 4
                    hyouji()
                    f2.f2set()

                Case Keys.S
                    If f2.CheckBoxsort.CheckState = CheckState.Unchecked Then
                        f2.CheckBoxsort.CheckState = CheckState.Checked
                    Else
                        f2.CheckBoxsort.CheckState = CheckState.Unchecked
                    End If
                    ' Sorted reorders ListBox1 in place; rint holds row indices, so it still
                    ' matches the list length.
                    F1.ListBox1.Sorted = CBool(f2.CheckBoxsort.CheckState)
                    F1.sortsw = CBool(f2.CheckBoxsort.CheckState)

                Case Keys.Z
                    If bsw = False Then
                        bsw = True
                        boss()
                    Else
                        bsw = False
                        bfukki()
                    End If
                Case Keys.Q
                    f2.bh()

                ' F10 toggles small mode, but not in full-screen mode.
                Case Keys.F10
                    If saidaisw = True Then Exit Sub
                    shuushuu()

                Case Keys.O
                    If f2.CheckBoxop.CheckState = CheckState.Checked Then
                        f2.CheckBoxop.CheckState = CheckState.Unchecked
                    Else
                        ' Checking f2.CheckBoxop also sets mo from tbo.
                        f2.CheckBoxop.CheckState = CheckState.Checked
                        mo = tbo / 100
                    End If
                Case Keys.F11
                    f2.kakidasi()

                Case Keys.N
                    f4.tugi()

                Case Keys.B
                    f4.mae()
                Case Keys.V
                    f4.toridel()
                Case Keys.M
                    If f2.CheckBoxkeymukou.CheckState = CheckState.Checked Then
                        f2.CheckBoxkeymukou.CheckState = CheckState.Unchecked
                    Else
                        f2.CheckBoxkeymukou.CheckState = CheckState.Checked
                    End If
                Case Keys.L
                    If f2.CheckBoxkotei.CheckState = CheckState.Checked Then
                        f2.CheckBoxkotei.CheckState = CheckState.Unchecked
                    Else
                        f2.CheckBoxkotei.CheckState = CheckState.Checked
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Hides everything at once: this form and f3 go to opacity 0, and f2, f4 and f5, when shown,
    ''' also leave the taskbar. Timer1 stops and the title is reset; bfukki undoes this.
    ''' </summary>
    Public Sub boss()
        bosst = Timer1.Enabled
        Timer1.Enabled = False
        bmt = Me.Text
        Me.Text = apname
        Me.Opacity = 0
        f3.Opacity = 0

        If setchk = True Then
            f2.Opacity = 0
            f2.ShowInTaskbar = False
        End If

        If f4sw = True Then

            f4.Opacity = 0
            f4.ShowInTaskbar = False
        End If

        If f5sw = True Then
            f5.Opacity = 0
            f5.ShowInTaskbar = False
        End If

    End Sub

    ''' <summary>
    ''' Restores the title, the timer and the other forms. psw is inverted so that Timer2 takes the
    ''' form that last held the picture as the incoming one and fades it back in.
    ''' </summary>
    Public Sub bfukki()
        Me.Text = bmt
        Timer1.Enabled = bosst
        psw = Not psw
        Timer2.Enabled = True

        If setchk = True Then
            f2.Opacity = 1
            f2.ShowInTaskbar = True
        End If

        If f4sw = True Then
            f4.Opacity = 1
            f4.ShowInTaskbar = True
        End If

        If f5sw = True Then
            f5.Opacity = 1
            f5.ShowInTaskbar = True
        End If
    End Sub

    ''' <summary>
    ''' The form in f3 follows every move and resize, so the two stay stacked whichever one hyouji
    ''' draws on.
    ''' </summary>
    Private Sub Form1_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move
        f3.Top = Me.Top
        f3.Left = Me.Left
    End Sub

    Private Sub Form1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        f3.Width = Me.Width
        f3.Height = Me.Height
    End Sub

    ''' <summary>
    ''' Applies f2.CheckBoxsaidai. Checking saves the area in mt2..mh2, makes the screen that holds
    ''' the window the area, and disables f2's size, position and area controls; unchecking restores
    ''' the saved area and enables them again. The screen origin used is the last t0 and l0
    ''' recorded.
    ''' </summary>
    Public Sub saidai()
        If f2.CheckBoxsaidai.CheckState = CheckState.Checked Then
            saidaisw = True
            mt2 = mt
            ml2 = ml
            mw2 = mw
            mh2 = mh

            mt = t0
            ml = l0
            mw = Screen.GetBounds(F1).Width
            mh = Screen.GetBounds(F1).Height


            f2.Labelhaba.Enabled = False
            f2.Labeltakasa.Enabled = False
            f2.Labelhabahyouji.Enabled = False
            f2.Labeltakasahyouji.Enabled = False
            f2.TrackBarhaba.Enabled = False
            f2.TrackBartakasa.Enabled = False
            f2.CheckBoxonaji.Enabled = False

            ' The size sliders' maxima are set to the screen size.
            f2.TrackBarhaba.Maximum = mw
            f2.TrackBartakasa.Maximum = mh

            f2.Labeltop.Enabled = False
            f2.Labeltophyouji.Enabled = False
            f2.TrackBartop.Enabled = False
            f2.Labelleft.Enabled = False
            f2.Labellefthyouji.Enabled = False
            f2.TrackBarleft.Enabled = False

            f2.Buttonsm.Enabled = False
            f2.Buttonarea.Enabled = False
            f2.Label3.Enabled = False
            f2.Buttonms.Enabled = False

        Else
            saidaisw = False
            mt = mt2
            ml = ml2
            mw = mw2
            mh = mh2

            ' Maximum is set before Value, so the restored size falls within the slider's range.
            f2.TrackBarhaba.Maximum = Screen.GetBounds(F1).Width
            f2.TrackBartakasa.Maximum = Screen.GetBounds(F1).Height
            f2.TrackBarhaba.Value = mw
            f2.TrackBartakasa.Value = mh

            f2.Labelhaba.Enabled = True
            f2.Labeltakasa.Enabled = True
            f2.Labelhabahyouji.Enabled = True
            f2.Labeltakasahyouji.Enabled = True
            f2.TrackBarhaba.Enabled = True
            f2.TrackBartakasa.Enabled = True
            f2.CheckBoxonaji.Enabled = True

            f2.Labeltop.Enabled = True
            f2.Labeltophyouji.Enabled = True
            f2.TrackBartop.Enabled = True
            f2.Labelleft.Enabled = True
            f2.Labellefthyouji.Enabled = True
            f2.TrackBarleft.Enabled = True

            f2.Buttonsm.Enabled = True
            f2.Buttonarea.Enabled = True
            f2.Label3.Enabled = True
            f2.Buttonms.Enabled = True

        End If

        hyouji()
        f2.f2set()
    End Sub

    Private Sub PictureBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.DoubleClick
        f4call()
    End Sub

    ''' <summary>
    ''' Appends the path of the last shown picture to f4's list and selects it. The first call also
    ''' shows f4 and calls sizeset(True) and itiset; later calls use sizeset(False).
    ''' </summary>
    Public Sub f4call()
        If ListBox1.Items.Count > 0 Then
            If f4sw = False Then
                f4.Show()
                f4.ListBox1.Items.Add(fp)
                f4.toriint = f4.ListBox1.Items.Count - 1
                f4.torihyouji()
                f4.sizeset(True)
                f4.itiset()
                f4sw = True
            Else
                f4.ListBox1.Items.Add(fp)
                f4.toriint = f4.ListBox1.Items.Count - 1
                f4.torihyouji()
                f4.sizeset(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides the picture as the pointer enters it, provided kierusw is on, the area is not full
    ''' screen (either through saidaisw or by matching the screen size), and the list has rows.
    ''' </summary>
    Private Sub PictureBox1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseEnter
        Dim skh, skw As Integer
        Dim mxk As Boolean
        skh = Screen.GetBounds(Me).Height
        skw = Screen.GetBounds(Me).Width

        If skh = mh And skw = mw Then
            mxk = True
        Else
            mxk = False
        End If

        If kierusw = True And saidaisw = False _
                And mxk = False _
                And ListBox1.Items.Count > 0 Then

            ' A running fade is stopped and psw flipped as Timer2 would flip it at its end, so psw
            ' names the side that was fading in.
            If Timer2.Enabled = True Then
                Timer2.Enabled = False
                If psw = False Then
                    psw = True
                    pchk = False
                Else
                    psw = False
                    pchk = False
                End If
            End If
            kieru()
        End If
    End Sub

    ''' <summary>
    ''' Hides both forms and pauses the slideshow. kouka is forced on so the redisplay from Timer3
    ''' fades in, and Timer3 then restores Timer1 and kouka from t1sw and koukasw.
    ''' </summary>
    Public Sub kieru()
        Me.Opacity = 0
        f3.Opacity = 0
        t1sw = Timer1.Enabled
        Timer1.Enabled = False

        koukasw = kouka
        kouka = True
        Me.Text = apname
        Timer3.Enabled = True
    End Sub

    ''' <summary>
    ''' Polls the pointer while the picture is hidden and shows it again once the pointer is outside
    ''' the window: above it, below it, or beside it within its height.
    ''' </summary>
    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        Dim kursorx, kursory As Integer
        Dim keturesw As Boolean

        kursorx = Cursor.Position.X
        kursory = Cursor.Position.Y

        keturesw = False
        ' And binds tighter than Or, so the first test is (above the window but not above the
        ' screen top) or below its bottom. Height and width are the area's in fitted mode and the
        ' picture's in shrunk mode. Example: window top 100, mh 300 and t0 0 bring the picture
        ' back for pointer y 50 or 450.
        If hyoujisw = False Then
            If t0 <= kursory And kursory < Me.Top _
                    Or kursory > Me.Top + mh Then
                keturesw = True
            End If

            If l0 <= kursorx And (Me.Left > kursorx) _
                    And kursory > Me.Top And kursory < (Me.Top + mh) Then
                keturesw = True
            End If

            If kursorx > (Me.Left + mw) And kursory > Me.Top _
                    And kursory < (Me.Top + mh) Then
                keturesw = True
            End If
        Else
            If t0 <= kursory And kursory < Me.Top _
                Or kursory > Me.Top + gh Then
                keturesw = True
            End If

            If l0 <= kursorx And (Me.Left > kursorx) _
                    And kursory > Me.Top And kursory < (Me.Top + gh) Then
                keturesw = True
            End If

            If kursorx > (Me.Left + gw) And kursory > Me.Top _
                    And kursory < (Me.Top + gh) Then
                keturesw = True
            End If
        End If

        If keturesw = True Then
            hyouji()

            Timer1.Enabled = t1sw
            kouka = koukasw
            Timer3.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Builds rint as a random permutation of the list rows with a Fisher-Yates shuffle, where each
    ''' step swaps position i with a random position from 0 to i. An empty list gives an empty
    ''' array.
    ''' </summary>
    Public Sub randsakusei()

        Dim max As Integer
        Dim rndary() As Integer
        Dim tmp As Integer
        Dim ri As Integer
        Dim i As Integer

        max = ListBox1.Items.Count - 1
        ReDim rndary(max)

        Randomize()

        For i = 0 To max
            rndary(i) = i
        Next

        For i = max To 1 Step -1
            ' Rnd is below 1, so Int((i + 1) * Rnd()) falls in 0 to i. Example: i 2 with Rnd 0.7
            ' gives 2.
            ri = CInt(Int((i + 1) * Rnd()))

            tmp = rndary(i)
            rndary(i) = rndary(ri)
            rndary(ri) = tmp
        Next

        rint = rndary
    End Sub

    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        f2.owari()
    End Sub

    ''' <summary>
    ''' Toggles small mode and applies the change through shuushuu2.
    ''' </summary>
    Public Sub shuushuu()
        If smsw = False Then
            smsw = True
        Else
            smsw = False
        End If
        shuushuu2()
    End Sub

    ''' <summary>
    ''' Entering small mode saves the timer, TopMost, display mode, hide switch and lock switch,
    ''' forces a running, topmost, fitted and unlocked window, and shrinks the area to 50x50 at its
    ''' current corner. Leaving restores these values.
    ''' </summary>
    Public Sub shuushuu2()
        If smsw = True Then
            lsw = koteisw

            smt1sw = Timer1.Enabled
            smtmsw = Me.TopMost
            Timer1.Enabled = True
            Me.TopMost = True
            smhsw = hyoujisw
            hyoujisw = False
            smaksw = False
            smkierusw = kierusw
            kierusw = False
            koteisw = False

            ' The normal area is saved in mts..mhs. Only the size shrinks, so small mode starts at
            ' the area's corner.
            mts = mt
            mls = ml
            mws = mw
            mhs = mh

            mw = 50
            mh = 50

            ' hyouji does nothing with an empty list, so the window is sized here directly.
            If ListBox1.Items.Count = 0 Then
                Me.Top = mt
                Me.Left = ml
                Me.Width = mw
                Me.Height = mh
                PictureBox1.BackColor = bc
                f3.PictureBox1.BackColor = bc
            End If

            Me.Opacity = 0.5
            hyouji()


        Else

            ' Leaving small mode restores Timer1, TopMost, kierusw and koteisw, and sets f2's lock
            ' box to match before f2.koteiset runs.
            Timer1.Enabled = smt1sw
            Me.TopMost = smtmsw

            kierusw = smkierusw

            koteisw = lsw
            If koteisw = False Then
                f2.CheckBoxkotei.CheckState = CheckState.Unchecked
            Else
                f2.CheckBoxkotei.CheckState = CheckState.Checked
            End If

            f2.koteiset()

            ' An odd number of swaps in small mode is undone first: areakirikae puts the alternate
            ' layout back into mt3..mh3 and hyoujisw2. Only then are hyoujisw and mt..mh restored
            ' from smhsw and mts..mhs, which a later swap would overwrite.
            If smaksw = True Then
                areakirikae()
            End If

            hyoujisw = smhsw
            mt = mts
            ml = mls
            mw = mws
            mh = mhs

            If ListBox1.Items.Count = 0 Then
                Me.Top = mt
                Me.Left = ml
                Me.Width = mw
                Me.Height = mh
                PictureBox1.BackColor = bc
                f3.PictureBox1.BackColor = bc
            End If

            Me.Opacity = mo
            hyouji()
        End If
    End Sub

    Private Sub Buttonmoniset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonmoniset.Click
        setmoniset()
    End Sub

    ''' <summary>
    ''' Ends the state in which ms is set: clamps the window onto its screen, re-enables f2,
    ''' restores Timer1 from mmt1sw and koteisw from mskoteisw, and hides Buttonmoniset.
    ''' </summary>
    Public Sub setmoniset()
        Dim skw, skh As Integer

        f2.Timer2.Enabled = False
        skh = Screen.GetBounds(F1).Height
        skw = Screen.GetBounds(F1).Width
        t0 = Screen.GetBounds(F1).Top
        l0 = Screen.GetBounds(F1).Left
        ms = False

        If F1.Top < t0 Then F1.Top = t0
        If F1.Top + mh > skh + t0 Then F1.Top = skh + t0 - mh
        If F1.Left < l0 Then F1.Left = l0
        If F1.Left + mw > skw + l0 Then F1.Left = skw + l0 - mw
        If F1.hyoujisw = False Then
            mt = F1.Top
            ml = F1.Left
        End If

        f2.Enabled = True
        Timer1.Enabled = mmt1sw
        koteisw = mskoteisw
        f2.f2set()
        f2.Labeltophyouji.Text = CStr(F1.mt)
        f2.Labellefthyouji.Text = CStr(F1.ml)

        Buttonmoniset.Visible = False
    End Sub

    ''' <summary>
    ''' Saves the area and screen origin, calls f2.bs, then lets Timer5 write the saved values back
    ''' on its next tick.
    ''' </summary>
    Public Sub taihi()
        mtf = mt
        mlf = ml
        mwf = mw
        mhf = mh
        t0f = t0
        l0f = l0

        f2.bs()

        Timer5.Enabled = True
    End Sub

    ''' <summary>
    ''' f2.f2set runs first, with the fields as f2.bs left them, before the saved area is written
    ''' back; Timer6 then checks the screen.
    ''' </summary>
    Private Sub Timer5_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer5.Tick
        f2.f2set()
        mt = mtf
        ml = mlf
        mw = mwf
        mh = mhf

        t0 = t0f
        l0 = l0f

        Timer6.Enabled = True
        Timer5.Enabled = False
    End Sub

    ''' <summary>
    ''' If the window now sits on a screen whose origin differs from the saved one, f2.bs and
    ''' f2.f2set run again.
    ''' </summary>
    Private Sub Timer6_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer6.Tick
        Dim t0tmp, l0tmp As Integer
        t0tmp = Screen.GetBounds(F1).Top
        l0tmp = Screen.GetBounds(F1).Left
        If t0tmp <> t0 Or l0tmp <> l0 Then
            f2.bs()
            f2.f2set()
        End If
        f2.f2set()
        Timer6.Enabled = False
    End Sub

End Class
