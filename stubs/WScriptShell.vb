' Stand-in for Windows Script Host's "WScript.Shell", which cannot be had off Windows. It holds
' only what Form1.LinkSource calls, CreateShortcut(path).TargetPath, and reads the target from the
' .lnk file itself (the Shell Link binary format: the header, the optional ID list, then LinkInfo
' with the local base path). CreateObject("WScript.Shell") finds it by its ProgId.
<System.Runtime.InteropServices.ProgId("WScript.Shell")>
Public Class WshShell

    Public Function CreateShortcut(ByVal path As String) As Object
        Return New WshShortcut(path)
    End Function

End Class

Public Class WshShortcut

    Private target As String = ""

    Public Sub New(ByVal path As String)
        Dim b() As Byte = IO.File.ReadAllBytes(path)
        ' LinkFlags: 1 = an ID list follows the 0x4C-byte header, 2 = LinkInfo follows it.
        Dim flags As Integer = BitConverter.ToInt32(b, &H14)
        Dim p As Integer = &H4C
        If (flags And 1) <> 0 Then p += 2 + BitConverter.ToUInt16(b, p)
        If (flags And 2) = 0 Then Exit Sub
        ' LinkInfoFlags bit 1: the local base path is present. A header of 0x24 bytes or more also
        ' holds the Unicode offsets.
        If (BitConverter.ToInt32(b, p + 8) And 1) = 0 Then Exit Sub
        If BitConverter.ToInt32(b, p + 4) >= &H24 Then
            target = linkstr(b, p + BitConverter.ToInt32(b, p + &H1C), True) & linkstr(b, p + BitConverter.ToInt32(b, p + &H20), True)
        Else
            target = linkstr(b, p + BitConverter.ToInt32(b, p + &H10), False) & linkstr(b, p + BitConverter.ToInt32(b, p + &H18), False)
        End If
    End Sub

    Public ReadOnly Property TargetPath() As String
        Get
            Return target
        End Get
    End Property

    ''' <summary>
    ''' The NUL-terminated string at i, in UTF-16 or in the system's code page.
    ''' </summary>
    Private Shared Function linkstr(ByVal b() As Byte, ByVal i As Integer, ByVal unicode As Boolean) As String
        Dim n As Integer = 0
        If unicode Then
            Do While b(i + n) <> 0 Or b(i + n + 1) <> 0
                n += 2
            Loop
            Return System.Text.Encoding.Unicode.GetString(b, i, n)
        End If
        Do While b(i + n) <> 0
            n += 1
        Loop
        Return System.Text.Encoding.Default.GetString(b, i, n)
    End Function

End Class
