' Stand-in for the program's update site, which can't be had here: a small HTTP server on
' 127.0.0.1 only. It answers GET requests, also proxy-form ones ("GET http://host/path"), with the
' file at that path under the folder it is given, and 404 when there is none. The program reaches
' it through the http_proxy setting. Each request writes one line to the stand-ins' call log.
'
' Usage: mono UpdateSite.exe FOLDER PORT
Imports System.Net
Imports System.Net.Sockets

Module UpdateSite
    Sub Main(ByVal args() As String)
        Dim root As String = IO.Path.GetFullPath(args(0))
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(1)))
        listener.Start()
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Answer(client.GetStream(), root)
            End Using
        Loop
    End Sub

    Private Sub Answer(ByVal stream As NetworkStream, ByVal root As String)
        Dim reader As New IO.StreamReader(stream, Text.Encoding.ASCII)
        Dim request As String = reader.ReadLine()
        ' The headers are read to their end and not used.
        Dim header As String = reader.ReadLine()
        While Not String.IsNullOrEmpty(header)
            header = reader.ReadLine()
        End While
        Dim words() As String = If(request, "").Split(" "c)
        Dim target As String = If(words.Length > 1, words(1), "")
        If target.StartsWith("http://", StringComparison.OrdinalIgnoreCase) Then
            Dim pathStart As Integer = target.IndexOf("/"c, "http://".Length)
            target = If(pathStart < 0, "/", target.Substring(pathStart))
        End If
        Dim file As String = IO.Path.GetFullPath(IO.Path.Combine(root, Uri.UnescapeDataString(target.Split("?"c)(0)).TrimStart("/"c)))
        Dim status As String = "404 Not Found"
        Dim body() As Byte = Text.Encoding.ASCII.GetBytes("Not Found")
        If words(0) = "GET" AndAlso file.StartsWith(root) AndAlso IO.File.Exists(file) Then
            status = "200 OK"
            body = IO.File.ReadAllBytes(file)
        End If
        StubLog.Write("UpdateSite " & request & " -> " & status)
        Dim head() As Byte = Text.Encoding.ASCII.GetBytes("HTTP/1.0 " & status & vbCrLf & "Content-Type: application/octet-stream" & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        stream.Write(head, 0, head.Length)
        stream.Write(body, 0, body.Length)
    End Sub
End Module
