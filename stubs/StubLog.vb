''' <summary>
''' Call log of the stand-ins in stubs/: one line per call, naming the call and its arguments,
''' to the file named by STUB_LOG, or to standard output when it is unset.
''' </summary>
Friend Module StubLog
    Private ReadOnly Gate As New Object

    Public Sub Write(ByVal line As String)
        Dim path As String = Environment.GetEnvironmentVariable("STUB_LOG")
        SyncLock Gate
            If String.IsNullOrEmpty(path) Then
                Console.WriteLine(line)
            Else
                IO.File.AppendAllText(path, line & Environment.NewLine)
            End If
        End SyncLock
    End Sub
End Module
