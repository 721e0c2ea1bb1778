' Stand-in for the program's web site, which serves the text of the newest version. It listens on
' 127.0.0.1 at the port given first on its command line and answers each GET with the text of the
' file given second, read anew for each request. With http_proxy=http://127.0.0.1:PORT the
' program's request for the site's address comes here, the full address in its request line.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module Program
    Sub Main(args As String())
        Dim listener As New TcpListener(IPAddress.Loopback, Integer.Parse(args(0)))
        listener.Start()
        Console.WriteLine("update server stand-in on 127.0.0.1:" & args(0) & ", serving " & args(1))
        Do
            Using client As TcpClient = listener.AcceptTcpClient(), stream As NetworkStream = client.GetStream()
                Dim reader As New StreamReader(stream, Encoding.ASCII)
                Dim requestLine As String = reader.ReadLine()
                While Not String.IsNullOrEmpty(reader.ReadLine())
                End While
                Console.WriteLine(requestLine)
                Dim body As Byte() = If(requestLine IsNot Nothing AndAlso requestLine.StartsWith("GET "), File.ReadAllBytes(args(1)), New Byte() {})
                Dim status As String = If(requestLine IsNot Nothing AndAlso requestLine.StartsWith("GET "), "200 OK", "405 Method Not Allowed")
                Dim head As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Type: text/plain" & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                stream.Write(head, 0, head.Length)
                stream.Write(body, 0, body.Length)
            End Using
        Loop
    End Sub
End Module
