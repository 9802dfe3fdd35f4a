' Stand-in for the time server's web page, which this machine cannot reach.
' Usage: TimeServer.exe PORT [OFFSET_SECONDS]
' Listens on 127.0.0.1:PORT and answers every GET, whether sent to it as a proxy (absolute URL in
' the request line) or directly, with a page that carries its own clock's local time plus the
' offset in the shape frmMain.LoadServerTime reads. The requested URL is never looked at.
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Public Module TimeServer

    Sub Main(ByVal args() As String)
        Dim Offset As Integer = 0
        If args.Length > 1 Then Offset = CInt(args(1))
        Dim Listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        Listener.Start()
        Console.WriteLine("time server stand-in on 127.0.0.1:" & args(0) & ", offset " & Offset & " s")
        Do
            Using Client As TcpClient = Listener.AcceptTcpClient()
                Try
                    Answer(Client.GetStream(), Offset)
                Catch ex As Exception
                End Try
            End Using
        Loop
    End Sub

    Private Sub Answer(ByVal Stream As NetworkStream, ByVal Offset As Integer)
        Stream.ReadTimeout = 5000
        Dim Reader As New StreamReader(Stream, Encoding.ASCII)
        Dim IsGet As Boolean = Reader.ReadLine().StartsWith("GET ")
        Do While Reader.ReadLine() <> ""
        Loop

        Dim Status As String = "405 Method Not Allowed"
        Dim Page As String = ""
        If IsGet Then
            Status = "200 OK"
            Page = "<html><head><title>Time</title></head><body>" & vbLf & _
                "<img src=""clock.gif"" alt=""""><br>" & vbLf & _
                "<h2>Time: " & Now.AddSeconds(Offset).ToString("dd/MM/yyyy HH:mm:ss", CultureInfo.InvariantCulture) & "<BR></h2>" & vbLf & _
                "</body></html>" & vbLf
        End If
        Dim Data() As Byte = Encoding.ASCII.GetBytes("HTTP/1.0 " & Status & vbCrLf & _
            "Content-Type: text/html" & vbCrLf & _
            "Content-Length: " & Page.Length & vbCrLf & _
            "Connection: close" & vbCrLf & vbCrLf & Page)
        Stream.Write(Data, 0, Data.Length)
    End Sub
End Module
