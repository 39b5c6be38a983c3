''' <summary>
''' The running main form. Form1_Load sets it, and every form reaches the area window through it.
''' </summary>
Module Module1
    Public F1 As Form1
End Module
