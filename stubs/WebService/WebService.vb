' Stand-in for GalviLix's web service and its ping server: serves the files of a folder over HTTP
' on 127.0.0.1 and answers a POST to /pinggame.php with the time of its own TCP connect to the ip
' and port that it is sent, in ms, or -1 when that fails.
' Start: mono WebService.exe PORT [FOLDER], FOLDER being www beside the program by default.
Imports System.IO
Imports System.Net
Imports System.Threading

Public Module WebService
    Sub Main(args As String())
        Start(CInt(args(0)), If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "www")))
        Console.WriteLine("Serving on http://127.0.0.1:" & args(0))
        Thread.Sleep(Timeout.Infinite)
    End Sub

    Public Function Start(port As Integer, folder As String) As HttpListener
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Dim loop_ As New Thread(
            Sub()
                While listener.IsListening
                    Try
                        Answer(listener.GetContext(), folder)
                    Catch ex As Exception
                    End Try
                End While
            End Sub)
        loop_.IsBackground = True
        loop_.Start()
        Return listener
    End Function

    Private Sub Answer(context As HttpListenerContext, folder As String)
        Dim body As Byte() = Nothing
        If context.Request.HttpMethod = "POST" AndAlso context.Request.Url.AbsolutePath = "/pinggame.php" Then
            Dim form = Web.HttpUtility.ParseQueryString(New StreamReader(context.Request.InputStream).ReadToEnd())
            body = Text.Encoding.UTF8.GetBytes(CStr(ConnectTime(form("ip"), CInt(Val(form("port"))))))
        Else
            Dim file As String = Path.Combine(folder, Uri.UnescapeDataString(context.Request.Url.AbsolutePath).TrimStart("/"c))
            If IO.File.Exists(file) Then body = IO.File.ReadAllBytes(file)
        End If
        If body Is Nothing Then
            context.Response.StatusCode = 404
        Else
            context.Response.OutputStream.Write(body, 0, body.Length)
        End If
        context.Response.Close()
    End Sub

    Private Function ConnectTime(ip As String, port As Integer) As Long
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Try
            Using client As New Sockets.TcpClient()
                If client.ConnectAsync(ip, port).Wait(3000) AndAlso client.Connected Then Return watch.ElapsedMilliseconds
            End Using
        Catch ex As Exception
        End Try
        Return -1
    End Function
End Module
