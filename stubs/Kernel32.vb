' Stand-in for the Windows kernel32 Sleep call, which Mono lacks: it blocks the calling thread for
' the given number of milliseconds, as the Windows call does. Windows shows a control that Refresh
' repainted at once; Mono's X11 driver keeps the last drawing in its output buffer until its next
' round trip to the X server, so the stand-in makes one first (it reads the mouse position), and
' what was painted before the wait is on the screen during it.
Module Kernel32
    Public Sub Sleep(ByVal dwMilliseconds As Long)
        Dim roundTrip As System.Drawing.Point = System.Windows.Forms.Control.MousePosition
        System.Threading.Thread.Sleep(CInt(dwMilliseconds))
    End Sub
End Module
