''' <summary>
''' Offers two actions on the list held in F1.f4.ListBox1: saving it as a .hal list file in F1.cd,
''' and copying every listed file into a folder the user picks. Before a list is saved, entries
''' whose path contains \asietemp are offered for copying out, and the list entries are pointed at
''' the copies. Both copy flows share the fields below. A first pass runs on a worker thread that
''' the caller joins at once; it copies files whose target name is free and gathers clashing sources
''' in kakifld. F1.f7 then decides how the clashes are handled. Closing the window only hides it.
''' </summary>
Public Class Form6
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set True once lh starts asking for a list name, and set back to False when lh finishes.
    ''' </summary>
    Public ibsw As Boolean
    ''' <summary>
    ''' Destination folder, taken from the folder part of the path chosen in SaveFileDialog1; every
    ''' copy target is built under it.
    ''' </summary>
    Dim kakidir As String
    ''' <summary>
    ''' Base name from kakinamechk. Empty means the name prompt was cancelled, and callers then skip
    ''' the copy.
    ''' </summary>
    Dim renname As String
    ''' <summary>
    ''' Running number for renamed copies. It is reset to 0 before each pass and raised both per
    ''' file and by kakijuufuku when a name is taken.
    ''' </summary>
    Dim renint As Integer
    ''' <summary>
    ''' True when the user chose to rename the copies made in the first pass.
    ''' </summary>
    Dim kakirensw As Boolean
    ''' <summary>
    ''' Source paths whose target name already existed in the first pass. It starts as one empty
    ''' element, so an empty first entry means there were no clashes.
    ''' </summary>
    Dim kakifld() As String
    ''' <summary>
    ''' Next free index in kakifld.
    ''' </summary>
    Dim kakifldi As Integer
    ''' <summary>
    ''' Target path being built for the current file; kakijuufuku changes it in place.
    ''' </summary>
    Dim kakifname As String

    ''' <summary>
    ''' Set by iechk when any entry contains \asietemp, and cleared as soon as any such file is
    ''' copied; lh saves the list only while it is False.
    ''' </summary>
    Dim ietest As Boolean
    ''' <summary>
    ''' Entries found by iechk that contain \asietemp, in list order.
    ''' </summary>
    Dim ienglist() As String

    Private Sub Form6_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        '********************
        'リスト保存
        '********************
        f6close()
        lh()
    End Sub
    ''' <summary>
    ''' Turns off always-on-top for F1, F1.f3 and this form, pauses F1.settm, saves the list, then
    ''' restores those settings. Any \asietemp entries are offered for copying first (iechk); if
    ''' none of them gets copied, nothing is saved.
    ''' </summary>
    Private Sub lh()
        Dim zentopsw As Boolean
        Dim sttmflg As Boolean
        ' Saved here and restored at the end. When lh calls itself after a bad name, the outer
        ' call restores last, so the values from before the first call are what remain.
        sttmflg = F1.settm
        F1.settm = False
        Me.TopMost = False
        zentopsw = F1.zenmensw
        F1.TopMost = False
        F1.f3.TopMost = False
        F1.zenmensw = False
        ' iechk may copy files and rewrite list entries, so the list saved below already holds the
        ' new paths.
        iechk()
        If ietest = False Then
            ibsw = True
            Dim infn As String
            Dim savfn As String
            ' InputBox returns an empty string on Cancel; that is handled like a blank name and
            ' nothing is written.
            infn = InputBox("保存するリストの名前を入力して下さい。", "areaslide4.2 保存リスト名入力")
            Dim c() As Char = System.IO.Path.GetInvalidFileNameChars
            Dim chksw As Boolean
            Dim thn As Boolean
            If infn.IndexOfAny(c) < 0 Then 'Is in Invalid FileName Char?
                chksw = False
            Else
                chksw = True
            End If
            If infn <> "" And chksw = False Then
                thn = False
                savfn = F1.cd & "\" & infn & ".hal"
                ' Dir returns the file name only when the file exists, so this detects an existing
                ' list of the same name.
                If Dir(savfn) = infn & ".hal" Then
                    ' The box is prefilled with the same name. Cancel or a blank answer skips
                    ' writing, a name with an invalid character is refused as above, and any other
                    ' answer is used as the new name.
                    infn = InputBox("同名のリストがあります。" & vbCrLf & "上書きしますか？", "areaslide4.2 再生リスト上書き確認", infn)
                    If infn.IndexOfAny(c) >= 0 Then
                        chksw = True
                        thn = True
                        MsgBox("ファイル名に使用できない文字が含まれています。", MsgBoxStyle.Exclamation, "areaslide4.2 リスト名登録不可能")
                    ElseIf infn <> "" Then
                        savfn = F1.cd & "\" & infn & ".hal"
                    Else
                        thn = True
                    End If
                End If
                If thn = False Then
                    ' Output mode replaces any earlier contents. The count is written first so a
                    ' reader knows how many entries follow; Write stores each value in the
                    ' comma-delimited, quoted form that Input reads back.
                    FileOpen(74, savfn, OpenMode.Output)
                    Dim i As Integer
                    Write(74, F1.f4.ListBox1.Items.Count)
                    For i = 0 To F1.f4.ListBox1.Items.Count - 1
                        Write(74, F1.f4.ListBox1.Items(i))
                    Next i
                    FileClose(74)
                End If
            ElseIf infn <> "" And chksw = True Then
                MsgBox("ファイル名に使用できない文字が含まれています。", MsgBoxStyle.Exclamation, "areaslide4.2 リスト名登録不可能")
            End If
            ' A name with an invalid character starts the whole prompt again by recursion; blank
            ' or cancelled input ends here.
            If chksw = True Then
                lh()
            End If
        End If
        F1.settm = sttmflg
        Me.TopMost = sttmflg
        F1.zenmensw = zentopsw
        F1.TopMost = zentopsw
        F1.f3.TopMost = zentopsw
        ibsw = False
        ' Runs whether or not a file was written.
        F1.f2.listsakusei()
    End Sub
    ''' <summary>
    ''' Collects every list entry whose path contains \asietemp. The test is case-sensitive, because
    ''' Replace with binary comparison changes the text only when that exact substring is present.
    ''' For example, three such entries out of ten give an ienglist of three paths and a message
    ''' counting 3. OK passes them to iehozon; Cancel leaves ietest True, so lh saves nothing.
    ''' </summary>
    Private Sub iechk()
        Dim b As Integer = 0
        Dim c As Integer
        Dim msg As MsgBoxResult
        ' Reset to a single element so each scan starts fresh; ReDim Preserve then grows it one
        ' slot per match.
        ReDim ienglist(0)
        ietest = False
        For c = 0 To F1.f4.ListBox1.Items.Count - 1
            Dim a As String
            a = CStr(F1.f4.ListBox1.Items(c))
            If a <> Replace(a, "\asietemp", "", 1, -1, CompareMethod.Binary) Then

                ietest = True
                ReDim Preserve ienglist(b)
                ienglist(b) = a
                b = b + 1
            End If
        Next
        If ietest = True Then
            msg = MsgBox(b & "枚のインターネット一時ファイルが含まれています。" & vbCrLf & "保存先を指定してください。", MsgBoxStyle.OkCancel, "areaslide4.2 一時ファイルの保存確認。")
            If msg = MsgBoxResult.Ok Then
                iehozon()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies the \asietemp entries into a chosen folder, optionally under a new base name. Names
    ''' that are free are handled in the first pass by iehozon2; the names that were taken are then
    ''' handled according to the choice made in F1.f7.
    ''' </summary>
    Private Sub iehozon()
        Dim f4thred As System.Threading.Thread
        Dim rnmsg As MsgBoxResult
        rnmsg = MsgBox("ファイルネームを変更しますか？", MsgBoxStyle.YesNo, "areaslide4.2 リネーム確認")
        If rnmsg = MsgBoxResult.Yes Then
            kakirensw = True
            kakinamechk(False)
        Else
            kakirensw = False
        End If
        ' Continues when no renaming was asked for or a base name was given; a cancelled name
        ' prompt ends the copy here.
        If kakirensw = False Or renname <> "" Then

            renint = 0
            '*********************************
            Me.SaveFileDialog1.Title = "一時ファイルを書出すフォルダーを指定して下さい。"
            '*********************************
            If (Me.SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                ' Only the folder of the chosen path is used; the typed file name is ignored.
                kakidir = System.IO.Path.GetDirectoryName(Me.SaveFileDialog1.FileName)
                kakifldi = 0
                ' kakifld restarts with one empty slot so the clash test below works.
                ReDim kakifld(0)
                '*********************************
                f4thred = New System.Threading.Thread(AddressOf iehozon2)
                f4thred.Start()
                ' Join blocks until iehozon2 has finished, so kakifld and the list entries are
                ' complete before they are read below.
                f4thred.Join()
                System.Windows.Forms.Application.DoEvents()
                ' A non-empty first slot means at least one target name was taken. F1.f7.kakishori
                ' then picks the handling: 0 asks for a base name and copies the clashing files
                ' under numbered names, 1 leaves them alone, and 2 copies them into the folder
                ' under their own names.
                If kakifld(0) <> "" Then
                    F1.f7.ShowDialog()
                    Select Case F1.f7.kakishori
                        Case 0
                            kakinamechk(False)
                            If renname <> "" Then
                                renint = 0
                                Dim i As Integer
                                Dim re As String
                                For i = 0 To UBound(kakifld)
                                    kakifname = kakidir & "\" & System.IO.Path.GetFileName(kakifld(i))
                                    ' With several clashes, each file gets name-NNNN padded to
                                    ' four digits (renint 7 gives -0007; from 10000 on, the plain
                                    ' number is used); a single clash gets the base name alone.
                                    ' The extension always comes from the source file.
                                    If UBound(kakifld) > 0 Then
                                        renint = renint + 1
                                        If renint < 10000 Then
                                            re = Microsoft.VisualBasic.Right("000" & CStr(renint), 4)
                                        Else
                                            re = CStr(renint)
                                        End If
                                        kakifname = kakidir & "\" & renname & "-" & re & System.IO.Path.GetExtension(kakifname)
                                    ElseIf UBound(kakifld) = 0 Then
                                        kakifname = kakidir & "\" & renname & System.IO.Path.GetExtension(kakifname)
                                    End If
                                    ' kakijuufuku moves past any name already taken, changing both
                                    ' kakifname and renint.
                                    kakijuufuku()
                                    If kakifld(i) <> kakifname Then
                                        FileCopy(kakifld(i), kakifname)
                                        Dim g As Integer
                                        For g = 0 To F1.f4.ListBox1.Items.Count - 1
                                            If F1.f4.ListBox1.Items(g) = kakifld(i) Then
                                                F1.f4.ListBox1.Items(g) = kakifname
                                            End If
                                        Next g
                                        For g = 0 To F1.ListBox1.Items.Count - 1
                                            If F1.ListBox1.Items(g) = kakifld(i) Then
                                                F1.ListBox1.Items(g) = kakifname
                                            End If
                                        Next g
                                        ietest = False
                                    End If
                                Next i
                            End If
                        Case 1
                        '*********************************
                        Case 2
                            Dim i As Integer
                            Dim kafn As String
                            For i = 0 To UBound(kakifld)
                                kafn = kakidir & "\" & System.IO.Path.GetFileName(kakifld(i))
                                If kakifld(i) <> kafn Then
                                    FileCopy(kakifld(i), kafn)
                                    Dim g As Integer
                                    For g = 0 To F1.f4.ListBox1.Items.Count - 1
                                        If F1.f4.ListBox1.Items(g) = kakifld(i) Then
                                            F1.f4.ListBox1.Items(g) = kafn
                                        End If
                                    Next g
                                    For g = 0 To F1.ListBox1.Items.Count - 1
                                        If F1.ListBox1.Items(g) = kakifld(i) Then
                                            F1.ListBox1.Items(g) = kafn
                                        End If
                                    Next g
                                    ietest = False
                                End If
                            Next i
                            '*********************************
                    End Select
                End If
                '*********************************
            End If
        End If
    End Sub
    ''' <summary>
    ''' First pass over ienglist, run on the worker thread. It builds each target name, numbered
    ''' when renaming is on. When that name is free, it copies the file and repoints the matching
    ''' list entries; when the name is taken, it records the source in kakifld. With renaming on,
    ''' kakijuufuku has already moved to a free name, so clashes are recorded only when the original
    ''' names are kept.
    ''' </summary>
    Private Sub iehozon2()
        Dim i As Integer
        Dim re As String
        For i = 0 To UBound(ienglist)
            kakifname = kakidir & "\" & System.IO.Path.GetFileName(ienglist(i))
            ' An upper bound above 0 means two or more files, which get numbered names; a single
            ' file keeps the bare base name.
            If kakirensw = True And UBound(ienglist) > 0 Then
                renint = renint + 1
                If renint < 10000 Then
                    re = Microsoft.VisualBasic.Right("000" & CStr(renint), 4)
                Else
                    re = CStr(renint)
                End If
                kakifname = kakidir & "\" & renname & "-" & re & System.IO.Path.GetExtension(kakifname)
            ElseIf kakirensw = True And UBound(ienglist) = 0 Then
                kakifname = kakidir & "\" & renname & System.IO.Path.GetExtension(kakifname)
            End If
            If kakirensw = True Then
                kakijuufuku()
            End If
            ' Dir matching the name means the target already exists, so the source is queued for
            ' the F1.f7 choice instead of copied.
            If Dir(kakifname) = System.IO.Path.GetFileName(kakifname) Then
                ReDim Preserve kakifld(kakifldi)
                kakifld(kakifldi) = ienglist(i)
                kakifldi = kakifldi + 1
            ElseIf ienglist(i) <> kakifname Then
                FileCopy(ienglist(i), kakifname)
                Dim g As Integer
                For g = 0 To F1.f4.ListBox1.Items.Count - 1
                    If F1.f4.ListBox1.Items(g) = ienglist(i) Then
                        F1.f4.ListBox1.Items(g) = kakifname
                    End If
                Next g
                For g = 0 To F1.ListBox1.Items.Count - 1
                    If F1.ListBox1.Items(g) = ienglist(i) Then
                        F1.ListBox1.Items(g) = kakifname
                    End If
                Next g
                ' Any single copy clears ietest, which lets lh go on to save the list.
                ietest = False
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Copies every entry of F1.f4.ListBox1 into a chosen folder, using the same two-stage flow as
    ''' iehozon. F1.Timer1 is paused for the whole operation and restored to its earlier state at
    ''' the end.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        '********************
        'フォルダー書出し
        '********************
        Dim tmflgs As Boolean
        tmflgs = F1.Timer1.Enabled
        F1.Timer1.Enabled = False
        f6close()
        '********************
        Dim f4thred As System.Threading.Thread
        Dim rnmsg As MsgBoxResult
        rnmsg = MsgBox("ファイルネームを変更しますか？", MsgBoxStyle.YesNo, "areaslide4.2 リネーム確認")
        If rnmsg = MsgBoxResult.Yes Then
            kakirensw = True
            kakinamechk(False)
        Else
            kakirensw = False
        End If
        If kakirensw = False Or renname <> "" Then

            renint = 0
            '*********************************
            Me.SaveFileDialog1.Title = "リストを書出すフォルダーを指定して下さい。"
            '*********************************
            If (Me.SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                ' Set for the whole first pass; kakidasif6 clears it and then calls F1.f4.f4close
                ' if F1.f4.f4kakiclose was set in the meantime.
                F1.f4.f6kakidasisw = True
                kakidir = System.IO.Path.GetDirectoryName(Me.SaveFileDialog1.FileName)
                kakifldi = 0
                ReDim kakifld(0)
                '*********************************
                '*********************************
                f4thred = New System.Threading.Thread(AddressOf kakidasif6)
                f4thred.Start()
                f4thred.Join()
                System.Windows.Forms.Application.DoEvents()
                If kakifld(0) <> "" Then
                    F1.f7.ShowDialog()
                    Select Case F1.f7.kakishori
                        Case 0
                            kakinamechk(False)
                            If renname <> "" Then
                                renint = 0
                                Dim i As Integer
                                Dim re As String
                                For i = 0 To UBound(kakifld)
                                    kakifname = kakidir & "\" & System.IO.Path.GetFileName(kakifld(i))
                                    If UBound(kakifld) > 0 Then
                                        renint = renint + 1
                                        If renint < 10000 Then
                                            re = Microsoft.VisualBasic.Right("000" & CStr(renint), 4)
                                        Else
                                            re = CStr(renint)
                                        End If
                                        kakifname = kakidir & "\" & renname & "-" & re & System.IO.Path.GetExtension(kakifname)
                                    ElseIf UBound(kakifld) = 0 Then
                                        kakifname = kakidir & "\" & renname & System.IO.Path.GetExtension(kakifname)
                                    End If
                                    kakijuufuku()
                                    ' No source-equals-target check is needed here, because
                                    ' kakijuufuku has made sure the target did not exist, so it
                                    ' cannot be the existing source.
                                    FileCopy(kakifld(i), kakifname)
                                    Dim g As Integer
                                    For g = 0 To F1.f4.ListBox1.Items.Count - 1
                                        If F1.f4.ListBox1.Items(g) = kakifld(i) Then
                                            F1.f4.ListBox1.Items(g) = kakifname
                                        End If
                                    Next g
                                    For g = 0 To F1.ListBox1.Items.Count - 1
                                        If F1.ListBox1.Items(g) = kakifld(i) Then
                                            F1.ListBox1.Items(g) = kakifname
                                        End If
                                    Next g
                                Next i
                            End If
                        Case 1
                        '*********************************
                        Case 2
                            Dim i As Integer
                            Dim kafn As String
                            For i = 0 To UBound(kakifld)
                                kafn = kakidir & "\" & System.IO.Path.GetFileName(kakifld(i))
                                ' A picture already in the chosen folder is not copied onto itself.
                                If kakifld(i) <> kafn Then FileCopy(kakifld(i), kafn)
                                Dim g As Integer
                                For g = 0 To F1.f4.ListBox1.Items.Count - 1
                                    If F1.f4.ListBox1.Items(g) = kakifld(i) Then
                                        F1.f4.ListBox1.Items(g) = kafn
                                    End If
                                Next g
                                For g = 0 To F1.ListBox1.Items.Count - 1
                                    If F1.ListBox1.Items(g) = kakifld(i) Then
                                        F1.ListBox1.Items(g) = kafn
                                    End If
                                Next g
                            Next i
                    End Select
                End If
                '*********************************
            End If
        End If
        F1.Timer1.Enabled = tmflgs
    End Sub
    ''' <summary>
    ''' First pass of the export. Unlike iehozon2, a file whose target is its own path is not
    ''' copied, but its entries are still set. The single-or-several test uses the item count of
    ''' F1.f4.ListBox1 instead of an array bound.
    ''' </summary>
    Private Sub kakidasif6()
        Dim f4i As Integer
        Dim re As String
        For f4i = 0 To F1.f4.ListBox1.Items.Count - 1
            kakifname = kakidir & "\" & System.IO.Path.GetFileName(CStr(F1.f4.ListBox1.Items(f4i)))
            If kakirensw = True And F1.f4.ListBox1.Items.Count > 1 Then
                renint = renint + 1
                If renint < 10000 Then
                    re = Microsoft.VisualBasic.Right("000" & CStr(renint), 4)
                Else
                    re = CStr(renint)
                End If
                kakifname = kakidir & "\" & renname & "-" & re & System.IO.Path.GetExtension(kakifname)
            ElseIf kakirensw = True And F1.f4.ListBox1.Items.Count = 1 Then
                kakifname = kakidir & "\" & renname & System.IO.Path.GetExtension(kakifname)
            End If
            If kakirensw = True Then
                kakijuufuku()
            End If
            If Dir(kakifname) = System.IO.Path.GetFileName(kakifname) Then
                ReDim Preserve kakifld(kakifldi)
                kakifld(kakifldi) = CStr(F1.f4.ListBox1.Items(f4i))
                kakifldi = kakifldi + 1
            Else
                If F1.f4.ListBox1.Items(f4i) <> kakifname Then
                    FileCopy(CStr(F1.f4.ListBox1.Items(f4i)), kakifname)
                End If
                Dim g As Integer
                For g = 0 To F1.ListBox1.Items.Count - 1
                    ' F1.ListBox1 is matched against the old f4 entry before that entry is
                    ' replaced below; doing the two steps the other way round would leave
                    ' F1.ListBox1 unchanged.
                    If F1.ListBox1.Items(g) = F1.f4.ListBox1.Items(f4i) Then
                        F1.ListBox1.Items(g) = kakifname
                    End If
                Next g
                F1.f4.ListBox1.Items(f4i) = kakifname
            End If
        Next f4i
        F1.f4.f6kakidasisw = False
        If F1.f4.f4kakiclose = True Then
            F1.f4.f4close()
        End If
    End Sub
    ''' <summary>
    ''' Asks for the base name into renname and keeps asking until the name has no invalid filename
    ''' character; b selects the prompt that explains the earlier rejection. A blank or cancelled
    ''' answer asks whether to cancel the export: No asks again, while Yes leaves renname empty,
    ''' which callers read as cancel.
    ''' </summary>
    Private Sub kakinamechk(ByVal b As Boolean)
        If b = False Then
            renname = InputBox("ファイル名を入力して下さい。" & vbCrLf & "複数ファイルの場合は後ろに連番が入ります。", "areaslide4.2 リネームファイル名入力")
        Else
            renname = InputBox("ファイル名に使用できない文字が含まれています、" & vbCrLf & "別のファイル名を入力して下さい。" & vbCrLf & "複数ファイルの場合は後ろに連番が入ります。", "areaslide4.2 リネームファイル名入力")
        End If
        Dim c() As Char = System.IO.Path.GetInvalidFileNameChars
        Dim chksw As Boolean
        If renname.IndexOfAny(c) < 0 Then 'Is in Invalid FileName Char?
            chksw = False
        Else
            chksw = True
        End If
        Dim nocancel As MsgBoxResult
        If chksw = True Then
            ' Repeats until a name with no invalid characters is given. The inner call asks about
            ' a cancel itself.
            kakinamechk(True)
        ElseIf renname = "" Then
            nocancel = MsgBox("書出しをキャンセルしますか？", MsgBoxStyle.YesNo, "areaslide4.2 書出し確認")
            If nocancel = MsgBoxResult.No Then
                kakinamechk(False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' When kakifname already exists, raises renint and tries renname-&lt;renint&gt; without
    ''' padding, recursing until a free name is found. For example, if trip-0003.jpg exists while
    ''' renint is 3, the name becomes trip-4.jpg (or trip-5.jpg if that exists too). The next file's
    ''' numbered name then continues from the raised renint, so numbers are skipped.
    ''' </summary>
    Private Sub kakijuufuku()
        If Dir(kakifname) = System.IO.Path.GetFileName(kakifname) Then
            renint = renint + 1
            kakifname = kakidir & "\" & renname & "-" & CStr(renint) & System.IO.Path.GetExtension(kakifname)
        End If
        If Dir(kakifname) = System.IO.Path.GetFileName(kakifname) Then
            kakijuufuku()
        End If
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        f6close()
    End Sub
    '******************************************************************
    Public Sub f6close()
        ' Clears F1.f4.f6sw and hides the form; the instance stays alive to be shown again.
        F1.f4.f6sw = False
        Me.Hide()
    End Sub

    Private Sub Form6_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Cancelling the close keeps the form object, so it is hidden through f6close instead of
        ' being disposed.
        e.Cancel = True
        f6close()
    End Sub
End Class
