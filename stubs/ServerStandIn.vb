' Stand-in for the servers that LorreMex downloads from and that cannot be reached here:
' www.google.com, the maker's server consoletools.example and drive.google.com.
' It is the HTTP proxy that WebClient uses when http_proxy points at it, and it answers only
' from the files under one folder:
'   GET http://HOST/PATH  gives FOLDER/HOST/PATH (a path ending in / gives its index.html);
'   CONNECT HOST:443      answers 200, speaks TLS as HOST with the given certificate, and
'                         GET /uc?...&id=ID gives FOLDER/HOST/ID and GET /PATH FOLDER/HOST/PATH.
' A file that is not there gives 404.
' Use: mono ServerStandIn.exe FOLDER PORT CERTIFICATE.pfx (listens on 127.0.0.1:PORT)
Module ServerStandIn
    Private folder As String
    Private certificate As X509Certificate2

    Sub Main(args As String())
        folder = Path.GetFullPath(args(0))
        certificate = New X509Certificate2(args(2), "")
        Dim listener As New TcpListener(IPAddress.Loopback, Integer.Parse(args(1)))
        listener.Start()
        Console.WriteLine("Serving {0} as a proxy on 127.0.0.1:{1}", folder, args(1))
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim worker As New Thread(Sub() Serve(client))
            worker.IsBackground = True
            worker.Start()
        Loop
    End Sub

    Private Sub Serve(client As TcpClient)
        Using client
            Try
                Dim stream As Stream = client.GetStream()
                Dim request As String() = ReadRequestLine(stream)
                If request(0) = "CONNECT" Then
                    Dim host As String = request(1).Split(":"c)(0)
                    Send(stream, "HTTP/1.1 200 Connection established" & vbCrLf & vbCrLf)
                    Using tls As New SslStream(stream)
                        tls.AuthenticateAsServer(certificate)
                        Dim target As New Uri("https://" & host & ReadRequestLine(tls)(1))
                        Dim name As String = QueryValue(target.Query, "id")
                        If name = "" Then name = Uri.UnescapeDataString(target.AbsolutePath).TrimStart("/"c)
                        Answer(tls, Path.Combine(folder, host, name))
                    End Using
                Else
                    Dim target As New Uri(request(1))
                    Dim name As String = Uri.UnescapeDataString(target.AbsolutePath)
                    If name.EndsWith("/") Then name &= "index.html"
                    Answer(stream, Path.Combine(folder, target.Host, name.TrimStart("/"c)))
                End If
            Catch ex As Exception
                Console.WriteLine("Request failed: " & ex.Message)
            End Try
        End Using
    End Sub

    ' Reads the request's head byte by byte, so that nothing after it is taken from the
    ' stream, and returns its first line split at its spaces.
    Private Function ReadRequestLine(stream As Stream) As String()
        Dim head As New StringBuilder()
        Do
            Dim b As Integer = stream.ReadByte()
            If b < 0 Then Throw New IOException("connection closed before the request's end")
            head.Append(ChrW(b))
        Loop Until head.ToString().EndsWith(vbCrLf & vbCrLf)
        Dim line As String = head.ToString().Split({vbCrLf}, StringSplitOptions.None)(0)
        Console.WriteLine(line)
        Return line.Split(" "c)
    End Function

    Private Function QueryValue(query As String, key As String) As String
        For Each pair In query.TrimStart("?"c).Split("&"c)
            Dim parts As String() = pair.Split({"="c}, 2)
            If parts(0) = key AndAlso parts.Length = 2 Then Return Uri.UnescapeDataString(parts(1))
        Next
        Return ""
    End Function

    Private Sub Answer(stream As Stream, file As String)
        If IO.File.Exists(file) Then
            Dim body As Byte() = IO.File.ReadAllBytes(file)
            Send(stream, "HTTP/1.1 200 OK" & vbCrLf & "Content-Type: application/octet-stream" & vbCrLf &
                 "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
            stream.Write(body, 0, body.Length)
        Else
            Send(stream, "HTTP/1.1 404 Not Found" & vbCrLf & "Content-Length: 0" & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        End If
        stream.Flush()
    End Sub

    Private Sub Send(stream As Stream, text As String)
        Dim bytes As Byte() = Encoding.ASCII.GetBytes(text)
        stream.Write(bytes, 0, bytes.Length)
    End Sub
End Module
