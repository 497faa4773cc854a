' Stand-in for the product's update server, which cannot be had here: serves the files of one
' folder over HTTP on 127.0.0.1. A request for any host is answered by the file name in its path,
' so the updater reaches it through http_proxy=http://127.0.0.1:PORT with no change to its code.
' Usage: mono UpdateServer.exe FOLDER PORT
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Public Module UpdateServer
    Public Sub Main(ByVal args As String())
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(1)))
        listener.Start()
        Console.WriteLine("Serving " & args(0) & " on http://127.0.0.1:" & args(1) & "/")
        Do
            Using client As TcpClient = listener.AcceptTcpClient(), stream As NetworkStream = client.GetStream()
                Dim reader As New StreamReader(stream, Encoding.ASCII)
                Dim requestLine As String = reader.ReadLine()
                Do While reader.ReadLine() <> ""
                Loop
                Dim requestUri As New Uri(New Uri("http://localhost/"), requestLine.Split(" "c)(1))
                Dim filePath As String = Path.Combine(args(0), Path.GetFileName(Uri.UnescapeDataString(requestUri.AbsolutePath)))
                Dim body As Byte() = New Byte() {}
                Dim status As String = "404 Not Found"
                If File.Exists(filePath) Then
                    body = File.ReadAllBytes(filePath)
                    status = "200 OK"
                End If
                Console.WriteLine(requestLine & " -> " & status)
                Dim header As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                stream.Write(header, 0, header.Length)
                stream.Write(body, 0, body.Length)
            End Using
        Loop
    End Sub
End Module
