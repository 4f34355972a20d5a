' Stand-in for the definitions and update server (www.definitions.example, definitions.example,
' updates.example), which the program reaches through http_proxy. Usage: DefinitionsServer.exe PORT FOLDER
' It listens on 127.0.0.1:PORT and answers a GET for any address with the file of FOLDER named by the
' address's last path segment, or 404. A plain TcpListener: Mono's HttpListener matches the Host of a
' proxied request against its prefix, and a prefix that takes any host listens on every interface.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module Program
    Sub Main(args As String())
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("listening on 127.0.0.1:" & args(0))
        Do
            Using client As TcpClient = listener.AcceptTcpClient(), stream As NetworkStream = client.GetStream()
                Dim reader As New StreamReader(stream, Encoding.ASCII)
                Dim requestLine As String = reader.ReadLine()
                If requestLine Is Nothing Then Continue Do
                Do While reader.ReadLine() <> ""
                Loop
                Dim target As New Uri(New Uri("http://localhost/"), requestLine.Split(" "c)(1))
                Dim file As String = Path.Combine(args(1), Path.GetFileName(target.AbsolutePath))
                Dim status As String = "200 OK"
                Dim body As Byte() = {}
                If System.IO.File.Exists(file) Then body = System.IO.File.ReadAllBytes(file) Else status = "404 Not Found"
                Dim head As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                stream.Write(head, 0, head.Length)
                stream.Write(body, 0, body.Length)
            End Using
        Loop
    End Sub
End Module
