' Stand-in for the Windows shell object "Shell.Application" (a part of the host, Windows
' Explorer), with the members WindowSlider invokes. CreateObject("Shell.Application") finds it by
' its ProgId in the program's folder. Each call writes one line to the stand-ins' call log
' (StubLog) and does nothing else.

<Runtime.InteropServices.ProgId("Shell.Application")> _
Public Class ShellApplication
    Public Sub MinimizeAll()
        StubLog.Write("Shell.MinimizeAll")
    End Sub

    Public Sub UndoMinimizeALL()
        StubLog.Write("Shell.UndoMinimizeALL")
    End Sub

    Public Sub CascadeWindows()
        StubLog.Write("Shell.CascadeWindows")
    End Sub

    Public Sub TileHorizontally()
        StubLog.Write("Shell.TileHorizontally")
    End Sub

    Public Sub TileVertically()
        StubLog.Write("Shell.TileVertically")
    End Sub

    Public Sub ShutdownWindows()
        StubLog.Write("Shell.ShutdownWindows")
    End Sub
End Class
