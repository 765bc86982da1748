' Stand-in for the program's update server, which cannot be had here. It serves the files of the
' folder given at its start on loopback: "mono update-server.exe <folder> <port>". The About box
' reaches it with http_proxy=http://127.0.0.1:<port>; a request through a proxy names the whole
' address ("GET http://updates.example/checkingForUpdates/updates.ini HTTP/1.1"), and the path of
' that address is looked up in the folder.
Public Module UpdateServer

    Sub Main(ByVal args() As String)
        Console.WriteLine("Serving " & args(0) & " on http://127.0.0.1:" & Start(args(0), CInt(args(1))))
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    ' Serves the folder on a background thread and returns the port (0 picks a free one).
    Public Function Start(ByVal folder As String, ByVal port As Integer) As Integer
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, port)
        listener.Start()
        Dim serving As New Threading.Thread(Sub()
                                                Do
                                                    Using client As Net.Sockets.TcpClient = listener.AcceptTcpClient()
                                                        Answer(client.GetStream(), folder)
                                                    End Using
                                                Loop
                                            End Sub)
        serving.IsBackground = True
        serving.Start()
        Return CType(listener.LocalEndpoint, Net.IPEndPoint).Port
    End Function

    Private Sub Answer(ByVal stream As IO.Stream, ByVal folder As String)
        Dim reader As New IO.StreamReader(stream)
        Dim target As String = Split(reader.ReadLine(), " ")(1)
        Do While reader.ReadLine() <> ""
        Loop
        Dim path As String = IO.Path.Combine(folder, Uri.UnescapeDataString(New Uri(New Uri("http://localhost/"), target).AbsolutePath.TrimStart("/"c)))
        Dim body() As Byte = {}
        Dim status As String = "404 Not Found"
        If IO.File.Exists(path) Then
            body = IO.File.ReadAllBytes(path)
            status = "200 OK"
        End If
        Dim head() As Byte = Text.Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        stream.Write(head, 0, head.Length)
        stream.Write(body, 0, body.Length)
    End Sub

End Module
