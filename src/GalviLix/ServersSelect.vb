' A borderless picker window that lists every server in Form1.id with its name, last ping and
' Online/Offline state, filters that list from a search box, and passes the chosen servers back to
' Form1. Name, icon and id are matched by position across Form1.id, Form1.serverName and this
' form's ImageList2, while the ping is found through the id's position in Form1.autoId. A left
' click replaces Form1's selection and hides the window. A right click adds to Form1's selection
' and leaves the window open. Both then have Form1 save, ping and sort.
Imports System.Net
Imports System.IO
Imports System.Text
Imports System.Data
Imports Newtonsoft.Json

Namespace GalviLix
Public Class ServersSelect
    Public Const WM_NCLBUTTONDOWN As Integer = &HA1
    Public Const HTCAPTION As Integer = 2
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    Private Declare Function ReleaseCapture Lib "user32" () As Integer

    ''' <summary>
    ''' Releasing capture and sending WM_NCLBUTTONDOWN with HTCAPTION makes Windows treat a press on
    ''' Panel1 as a press on the title bar, so dragging the panel moves the window.
    ''' </summary>
    Private Sub Panel1_MouseDown(sender As Object, e As MouseEventArgs) Handles Panel1.MouseDown
        ReleaseCapture()
        SendMessage(Me.Handle, WM_NCLBUTTONDOWN, HTCAPTION, 0)
    End Sub

    Public listserver1 As New ArrayList()
    Public listimgserver1 As New ArrayList()

    Private Sub ServersSelect_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' c is the position in Form1.id and is used both for the name and as the image index, so
        ' the third id (c = 2) shows serverName(2) with icon 2.
        Dim c As Integer = 0
        Dim s, p As String
        For Each n As Integer In Form1.id
            s = "Online"
            ' The ping is found by the id's position in autoId rather than by c, so autoId may be
            ' in a different order from id.
            p = Form1.autoPing(Form1.autoId.IndexOf(n))
            ' A stored ping of -1 marks an unreachable server and is shown as "--" and Offline; a
            ' ping of 42 is shown as "42ms" and Online.
            If (p = -1) Then
                p = "--"
                s = "Offline"
            End If
            ListView1.Items.Add(Form1.serverName(c), c).SubItems.AddRange(New String() {p & "ms", s})
            c += 1
        Next
        ListView1.Select()
    End Sub

    ''' <summary>
    ''' The list is rebuilt on each change inside BeginUpdate/EndUpdate, so the control redraws
    ''' once. Text that is empty or only whitespace restores the full list.
    ''' </summary>
    Private Sub tbSearch_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        ListView1.BeginUpdate()

        If TextBox1.Text.Trim().Length = 0 Then

            ListView1.Items.Clear()
            Dim c As Integer = 0, s, p As String
            For Each n As Integer In Form1.id
                s = "Online"
                p = Form1.autoPing(Form1.autoId.IndexOf(n))
                If (p = -1) Then
                    p = "--"
                    s = "Offline"
                End If
                ListView1.Items.Add(Form1.serverName(c), c).SubItems.AddRange(New String() {p & "ms", s})
                c += 1
            Next
        Else
            ListView1.Items.Clear()
            Dim c As Integer = 0, s, p As String
            For Each n As Integer In Form1.id
                ' The match is a case-insensitive substring test on the untrimmed text. c still
                ' advances for skipped servers, so if "eu" matches only the fourth server, that
                ' server keeps image 3.
                If (Form1.serverName(c).ToString().ToLower().Contains(TextBox1.Text.ToLower())) Then
                    s = "Online"
                    p = Form1.autoPing(Form1.autoId.IndexOf(n))
                    If (p = -1) Then
                        p = "--"
                        s = "Offline"
                    End If
                    ListView1.Items.Add(Form1.serverName(c), c).SubItems.AddRange(New String() {p & "ms", s})
                End If
                c += 1
            Next
        End If

        ListView1.EndUpdate()
    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click
        ' Hiding keeps this form and its list in memory for the next time it is shown.
        Me.Hide()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        TabControl1.SelectedTab = TabPage1
        ListView1.Select()

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        TabControl1.SelectedTab = TabPage2

    End Sub
    ''' <summary>
    ''' Sends data as a UTF-8 form-urlencoded body with the given method and returns the response
    ''' text. On any exception it shows a message box and returns the literal "ERROR", so callers
    ''' must test for that string.
    ''' </summary>
    Public Function POST(url As String, method As String, data As String) As Object
        Try
            Dim _byte() As Byte
            Dim _stream As Stream
            Dim _reader As StreamReader
            Dim _request As WebRequest = WebRequest.Create(url)
            _request.Method = method
            _byte = System.Text.Encoding.UTF8.GetBytes(data)
            _request.ContentType = "application/x-www-form-urlencoded"
            _request.ContentLength = _byte.Length
            _stream = _request.GetRequestStream()
            _stream.Write(_byte, 0, _byte.Length)
            _stream.Close()
            Dim _response As WebResponse = _request.GetResponse()
            _stream = _response.GetResponseStream()
            _reader = New StreamReader(_stream)
            Dim _html As String = _reader.ReadToEnd()
            _reader.Close()
            _stream.Close()
            _response.Close()
            POST = _html
        Catch ex As Exception
            Dim _err As String = ErrorToString()
            ' This exact message from a malformed URL is replaced by a hint to add the scheme; any
            ' other error text is shown unchanged.
            If _err = "Invalid URI: The format of the URI could not be determined." Then
                MsgBox("ERROR! Must have HTTP:// before the URL.")
            Else
                MsgBox(_err)
            End If
            POST = "ERROR"
        End Try
    End Function

    ''' <summary>
    ''' Writes the bytes with the caller's content type and method and returns the response body.
    ''' Unlike POST, it lets exceptions reach the caller, and the Using blocks close the streams
    ''' either way.
    ''' </summary>
    Private Function SendRequest(uri As Uri, jsonDataBytes As Byte(), contentType As String, method As String) As String
        Dim request As WebRequest = WebRequest.Create(uri)
        request.ContentLength = jsonDataBytes.Length
        request.ContentType = contentType
        request.Method = method
        Using requestStream = request.GetRequestStream()
            requestStream.Write(jsonDataBytes, 0, jsonDataBytes.Length)
            requestStream.Close()

            Using responseStream = request.GetResponse().GetResponseStream()
                Using reader = New StreamReader(responseStream)
                    Return reader.ReadToEnd()
                End Using
            End Using
        End Using
    End Function
    ''' <summary>
    ''' Returns -1 when the host does not answer, the same value the list shows as "Offline".
    ''' Otherwise it sends a second ping and returns that round-trip time in milliseconds, or -1
    ''' when that one fails.
    ''' </summary>
    Public Function PingServer(ip As String) As Object
        Using pingSender As New Net.NetworkInformation.Ping()
            Dim reply As Net.NetworkInformation.PingReply
            If My.Computer.Network.Ping(ip) Then
                reply = pingSender.Send(ip)
            Else
                Return -1
            End If
            ' Both branches widen to Long, so this path returns a boxed Long, while the earlier
            ' return gives a boxed Integer -1.
            Return If(reply.Status = Net.NetworkInformation.IPStatus.Success, reply.RoundtripTime, -1)
        End Using

    End Function

    ''' <summary>
    ''' A left click clears Form1's icons, list and LastServers before copying the selection, so it
    ''' replaces the previous choice.
    ''' </summary>
    Private Sub ListView1_MouseClick(sender As Object, e As MouseEventArgs) Handles ListView1.MouseClick
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            Form1.ImageList2.Images.Clear()
            Form1.ListView1.Items.Clear()
            Form1.LastServers.Clear()
            For Each item As ListViewItem In ListView1.SelectedItems
                If item.Selected Then
                    ' The icon is looked up by the name's position in Form1.serverName, so this
                    ' form's ImageList2 must be in the same order. A duplicated name always
                    ' resolves to its first entry.
                    Form1.ImageList2.Images.Add(ImageList2.Images(Form1.serverName.IndexOf(item.SubItems(0).Text)))


                    ' Count - 1 points at the image just added, keeping each entry paired with its
                    ' own icon.
                    Form1.ListView1.Items.Add(item.SubItems(0).Text, Form1.ImageList2.Images.Count - 1)
                    Form1.LastServers.Add(Form1.id(Form1.serverName.IndexOf(item.SubItems(0).Text)))
                End If
            Next
            Form1.SaveConfig()
            Form1.PingGameToServer()
            Form1.sortServer()

            Me.Hide()
        End If


        ' A right click appends without clearing and leaves the window open. Here sorting runs
        ' before saving, the reverse of the left-click order.
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            For Each item As ListViewItem In ListView1.SelectedItems
                If item.Selected Then
                    Form1.ImageList2.Images.Add(ImageList2.Images(Form1.serverName.IndexOf(item.SubItems(0).Text)))

                    If (Form1.ImageList2.Images.Count = 1) Then
                        Form1.ListView1.Items.Add(item.SubItems(0).Text, 0)
                    Else
                        Form1.ListView1.Items.Add(item.SubItems(0).Text, Form1.ImageList2.Images.Count - 1)
                    End If
                    Console.WriteLine(Form1.ImageList2.Images.Count)


                    Form1.LastServers.Add(Form1.id(Form1.serverName.IndexOf(item.SubItems(0).Text)))
                End If
            Next
            Console.WriteLine(Form1.ListView1.Width)
            Console.WriteLine(Form1.ListView1.Padding)
            Form1.sortServer()
            Form1.SaveConfig()
            Form1.PingGameToServer()

        End If


    End Sub


End Class
End Namespace
