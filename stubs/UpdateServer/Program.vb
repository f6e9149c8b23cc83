' Stand-in for the program's update server (updates.example), which can't be had here. It
' answers GET /item/latest with the release information in latest.txt beside it, and 404 for any
' other path. The program reaches it as its HTTP proxy (http_proxy=http://127.0.0.1:PORT), so the
' request line may carry the absolute URL.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module Program

    Sub Main(ByVal args As String())
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8931)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("Update server on 127.0.0.1:" & port)
        Do
            Using client As TcpClient = listener.AcceptTcpClient(), stream As NetworkStream = client.GetStream()
                Dim reader As New StreamReader(stream, Encoding.ASCII)
                Dim requestLine As String = reader.ReadLine()
                Do While reader.ReadLine() <> ""
                Loop
                Dim target As String = If(requestLine, "").Split(" "c).ElementAtOrDefault(1)
                Dim path As String = If(Uri.IsWellFormedUriString(target, UriKind.Absolute), New Uri(target).AbsolutePath, target)
                Dim status As String = "404 Not Found"
                Dim body As Byte() = Encoding.UTF8.GetBytes("Not Found")
                If path = "/item/latest" Then
                    status = "200 OK"
                    body = File.ReadAllBytes(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "latest.txt"))
                End If
                Dim head As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Type: text/plain; charset=utf-8" & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                stream.Write(head, 0, head.Length)
                stream.Write(body, 0, body.Length)
            End Using
        Loop
    End Sub

End Module
