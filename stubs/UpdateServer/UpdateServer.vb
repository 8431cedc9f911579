Option Strict Off
Option Explicit On

Imports System.Net
Imports System.Net.Sockets

' Stand-in for the update web server. WebUpdateT reaches it through its own proxy setting
' (HKLM SOFTWARE\LANRILOR\XAM2017 UseProxy/ProxyURL/ProxyPort), so every request names the
' whole URL; http://host/path is answered with the file <folder>/host/path.
'   UpdateServer <folder> [port]      listens on 127.0.0.1:port (default 8080)
Module UpdateServer

    Sub Main(ByVal args() As String)
        Dim sRoot As String = IO.Path.GetFullPath(args(0))
        Dim listener As New TcpListener(IPAddress.Loopback, If(args.Length > 1, CInt(args(1)), 8080))
        listener.Start()
        Console.WriteLine("serving " & sRoot & " on " & listener.LocalEndpoint.ToString())
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Try
                    Serve(client.GetStream(), sRoot)
                Catch ex As Exception
                    Console.WriteLine(ex.Message)
                End Try
            End Using
        Loop
    End Sub

    Private Sub Serve(ByVal stream As NetworkStream, ByVal sRoot As String)
        Dim reader As New IO.StreamReader(stream)
        Dim sRequest() As String = reader.ReadLine().Split(" "c)
        Dim sHost As String = ""
        Dim sLine As String = reader.ReadLine()
        Do While sLine <> ""
            If sLine.ToLower().StartsWith("host:") Then sHost = sLine.Substring(5).Trim()
            sLine = reader.ReadLine()
        Loop
        Dim url As New Uri(If(sRequest(1).StartsWith("/"), "http://" & sHost & sRequest(1), sRequest(1)))
        Dim sFile As String = IO.Path.GetFullPath(IO.Path.Combine(sRoot, url.Host & Uri.UnescapeDataString(url.AbsolutePath)))
        Dim body() As Byte = Nothing
        If sFile.StartsWith(sRoot) AndAlso IO.File.Exists(sFile) Then body = IO.File.ReadAllBytes(sFile)
        Console.WriteLine(sRequest(0) & " " & url.ToString() & If(body Is Nothing, " 404", " 200"))
        Dim sHead As String = If(body Is Nothing, "HTTP/1.1 404 Not Found", "HTTP/1.1 200 OK") & vbCrLf & _
            "Content-Type: application/octet-stream" & vbCrLf & _
            "Content-Length: " & If(body Is Nothing, 0, body.Length) & vbCrLf & "Connection: close" & vbCrLf & vbCrLf
        Dim head() As Byte = Text.Encoding.ASCII.GetBytes(sHead)
        stream.Write(head, 0, head.Length)
        If body IsNot Nothing AndAlso sRequest(0) <> "HEAD" Then stream.Write(body, 0, body.Length)
    End Sub

End Module
