' Stand-in for the Windows kernel32 Sleep call, which Mono lacks: it blocks the calling thread for
' the given number of milliseconds, as the Windows call does.
Module Kernel32
    Public Sub Sleep(ByVal dwMilliseconds As Long)
        System.Threading.Thread.Sleep(CInt(dwMilliseconds))
    End Sub
End Module
