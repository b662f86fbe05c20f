' Loads a game list and a server list from the web service, then fills the picker lists with their
' icons and pings every server on ten threads before it shows the main tab. Each server's and each
' game's fields go into parallel lists that share one position, and names or ids are mapped back
' to that position with IndexOf. Timer1 waits until all ten ping threads have reported, then
' restores the saved config and recent profiles. The chosen game and its chain of servers, held as
' ids in LastServers, are measured through the ping service and handed to SrApi on Connect.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Runtime.InteropServices
Imports System.ServiceProcess
Imports System.Text.RegularExpressions
Imports System.Threading
Imports Microsoft.Win32



Namespace GalviLix
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resolves name inside folder and returns the full path only if it stays below that folder.
    ''' For example, folder C:\app\flags with "de.png" gives C:\app\flags\de.png, but "..\x.png"
    ''' resolves to C:\app\x.png and fails the prefix test, so Nothing is returned. The added
    ''' trailing separator stops C:\app\flagsX from passing as C:\app\flags. A name that resolves to
    ''' the folder itself fails the length test, and a path that can't be resolved returns Nothing.
    ''' </summary>
    Private Shared Function LocalPathIn(folder As String, name As String) As String
        Try
            Dim baseDir As String = IO.Path.GetFullPath(folder).TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar
            Dim full As String = IO.Path.GetFullPath(IO.Path.Combine(baseDir, name))
            If full.StartsWith(baseDir, StringComparison.OrdinalIgnoreCase) AndAlso full.Length > baseDir.Length Then
                Return full
            End If
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads an image through the file system, which takes the paths built above on every platform;
    ''' Image.FromFile hands them to GDI+ unchanged.
    ''' </summary>
    Private Shared Function ImageFromFile(path As String) As Image
        ' ReadAllBytes closes the file before decoding, so the image depends only on the memory
        ' stream, which stays referenced by the image.
        Return Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(path)))
    End Function

    Private Sub Panel1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseDown
        ' Releasing capture and sending WM_NCLBUTTONDOWN with HTCAPTION lets the user drag the
        ' form by this panel.
        ReleaseCapture()
        SendMessage(Handle, WM_NCLBUTTONDOWN, HTCAPTION, 0)
    End Sub
    ''' <summary>
    ''' Runs once on the UI thread. Failures in the two list downloads aren't caught here and escape
    ''' the handler.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' When a TCP connect to this host on port 443 succeeds within 10 seconds, both the web
        ' service and the ping service switch to domainreserve.
        If checkIPExist("main-server.example", "443", 10) Then
            domain = domainreserve
            pingserverhttp = domainreserve
        End If
          
        Try

            Dim nics As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()

            For Each ni As NetworkInterface In nics


                ' Only adapters that are up and not loopback are offered in the combo box, but the
                ' registry step below runs for every adapter.
                If ni.OperationalStatus = OperationalStatus.Up And ni.NetworkInterfaceType <> NetworkInterfaceType.Loopback Then
                    MetroSetComboBox1.Items.Add(ni.Name)
                End If

                ' Per-adapter TCP parameters live under this key, named by the adapter's Id.
                Dim RegKeyName = "SYSTEM\CurrentControlSet\Services\Tcpip\Parameters\Interfaces\" + ni.Id

                ' Opening for write under HKLM throws without administrator rights; that adapter is
                ' then left untuned, and later adapters are still listed and tuned.
                Dim RegKey As RegistryKey = Nothing
                Try
                    RegKey = Registry.LocalMachine.OpenSubKey(RegKeyName, True)
                Catch ex As Exception
                End Try

                If RegKey IsNot Nothing Then
                    ' A missing or zero value is set to 1 as a DWORD; any other existing value is
                    ' kept.
                    If RegKey.GetValue("TcpAckFrequency") Is Nothing Or RegKey.GetValue("TcpAckFrequency") = 0 Then
                        RegKey.SetValue("TcpAckFrequency", 1, RegistryValueKind.DWord)
                    End If
                    If RegKey.GetValue("TCPNoDelay") Is Nothing Or RegKey.GetValue("TCPNoDelay") = 0 Then
                        RegKey.SetValue("TCPNoDelay", 1, RegistryValueKind.DWord)
                    End If
                    RegKey.Close()
                End If

            Next
        Catch ex As Exception
        End Try

        Label31.Text = "ValviVia " & Mid(My.Application.Info.Version.ToString, 1, 3)

        Dim newgraphicsObject As Graphics = Me.CreateGraphics()
        Dim dpiSetting As String = newgraphicsObject.DpiX
        newgraphicsObject.Dispose()

        ' At 96 DPI this is 0; at 120 DPI it is (120 - 96) * 2 = 48.
        mKoef = CInt((dpiSetting - 96) * 2)

        connectButtonSize = Button5.Size.Width

        TabControl2.SelectedTab = TabLoading

        ' The flags, logo and data folders must exist before downloads and config writes go into
        ' them.
        If Not IO.Directory.Exists(Application.StartupPath + "\flags") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath + "\flags")
        End If
        If Not IO.Directory.Exists(Application.StartupPath + "\logo") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath + "\logo")
        End If

        If Not IO.Directory.Exists(Application.StartupPath + "\data") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath + "\data")
        End If

        Label2.Text = ""
        Label3.Text = ""
        Label17.Text = ""
        Label18.Text = ""
        Label19.Text = ""
        Label20.Text = ""


        ' Cleared before the ping threads start so Timer1 counts only the threads of this run.
        threadingFinish.Clear()

        serverJson = New WebClient().DownloadString(domain & "/serverjson11.php")
        serverList = Newtonsoft.Json.JsonConvert.DeserializeObject(Of ServersData())(serverJson)
        Dim ix = 0


        ' Null entries are skipped, so ix counts only stored servers and stays equal to their
        ' image position in ServersSelect's lists.
        For Each server As ServersData In serverList

            If Not server Is Nothing Then

                ' A flag name that would leave the flags folder gives Nothing, which takes the
                ' download branch, throws and falls back to unknown1.png.
                Dim flagPath As String = LocalPathIn(Application.StartupPath + "\flags", server.flag + ".png")
                If flagPath IsNot Nothing AndAlso IO.File.Exists(flagPath) Then
                    ServersSelect.ImageList1.Images.Add(ImageFromFile(flagPath))
                    ServersSelect.ImageList2.Images.Add(ImageFromFile(flagPath))
                Else
                    Try
                        If flagPath Is Nothing Then
                            Throw New ArgumentException("Invalid flag name.")
                        End If
                        My.Computer.Network.DownloadFile(domain & "/logo/flags/" & server.flag + ".png", flagPath)
                        ServersSelect.ImageList1.Images.Add(ImageFromFile(flagPath))
                        ServersSelect.ImageList2.Images.Add(ImageFromFile(flagPath))
                    Catch ex As Exception
                        ' unknown1.png has to be present, since a failure here is outside any
                        ' handler.
                        ServersSelect.ImageList1.Images.Add(ImageFromFile(Application.StartupPath + "\flags\unknown1.png"))
                        ServersSelect.ImageList2.Images.Add(ImageFromFile(Application.StartupPath + "\flags\unknown1.png"))
                    End Try
                End If
                ' These lists must all grow together: every later lookup uses one position across
                ' serverIndex, serverName, serverIP, serverPort, sortIndex and id.
                serverIndex.Add(server.id)
                serverName.Add(server.serverName)
                serverIP.Add(server.serverIP)
                serverPort.Add(server.serverPort)
                sortIndex.Add(server.sortIndex)
                id.Add(server.id)
                ServersSelect.listserver1.Add(server.serverName)
                ServersSelect.listimgserver1.Add(ix)

                ix += 1
            End If
        Next

        Dim contents = New WebClient().DownloadString(domain & "/gamejsonserver10.php")
        Dim jsonGames = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Games())(contents)

        Dim I As Integer = 0
        For Each game As Games In jsonGames
            If Not game Is Nothing Then

                gameIndex.Add(game.gameIndex)
                processes.Add(game.processes)
                mode.Add(game.mode)
                skipPort.Add(game.skipPort)
                skipIP.Add(game.skipIP)
                proxyPort.Add(game.proxyPort)
                proxyIP.Add(game.proxyIP)
                proxyDomain.Add(game.proxyDomain)
                pingIP.Add(game.pingIP)
                pingPort.Add(game.pingPort)
                iconG.Add(game.icon)

                ' Icon names are checked the same way as flags; a missing or rejected icon uses
                ' logo\default.png.
                Dim iconPath As String = LocalPathIn(Application.StartupPath + "\logo", game.icon)
                If iconPath IsNot Nothing AndAlso IO.File.Exists(iconPath) Then
                    ImageList1.Images.Add(ImageFromFile(iconPath))
                Else
                    Try
                        If iconPath Is Nothing Then
                            Throw New ArgumentException("Invalid icon name.")
                        End If
                        My.Computer.Network.DownloadFile(domain & "/logo/icon/" & game.icon, iconPath)
                        ImageList1.Images.Add(ImageFromFile(iconPath))
                    Catch ex As Exception
                        ImageList1.Images.Add(ImageFromFile(Application.StartupPath + "\logo\default.png"))
                    End Try
                End If

                ListView2.Items.Add(game.name, I)
                listgame1.Add(game.name)
                listimg1.Add(I)



                I += 1

            End If


        Next

        ' Gives every item a group of its own; the group at the item's index is used.
        For Each item As ListViewItem In ListView2.Items
            ListView2.Groups.Add(New ListViewGroup("", HorizontalAlignment.Left))
            item.UseItemStyleForSubItems = False
            item.Group = ListView2.Groups(item.Index)
        Next

        ' Each thread handles every tenth server, so the ten together cover the whole list.
        Dim threadServer As New Thread(AddressOf PingServer1)
        Dim threadServer2 As New Thread(AddressOf PingServer2)
        Dim threadServer3 As New Thread(AddressOf PingServer3)
        Dim threadServer4 As New Thread(AddressOf PingServer4)
        Dim threadServer5 As New Thread(AddressOf PingServer5)
        Dim threadServer6 As New Thread(AddressOf PingServer6)
        Dim threadServer7 As New Thread(AddressOf PingServer7)
        Dim threadServer8 As New Thread(AddressOf PingServer8)
        Dim threadServer9 As New Thread(AddressOf PingServer9)
        Dim threadServer10 As New Thread(AddressOf PingServer10)


        threadServer.Start()
        threadServer2.Start()
        threadServer3.Start()
        threadServer4.Start()
        threadServer5.Start()
        threadServer6.Start()
        threadServer7.Start()
        threadServer8.Start()
        threadServer9.Start()
        threadServer10.Start()

        ' Timer1 polls threadingFinish and finishes loading only once all ten threads have added
        ' themselves.
        Timer1.Start()

    End Sub
    ''' <summary>
    ''' Called from ping threads, so the label is set through BeginInvoke on the UI thread. With
    ''' five threads done the text is "Loading..".
    ''' </summary>
    Sub LoadingText()
        Select Case threadingFinish.Count
            Case 0, 1, 2, 3
                BeginInvoke(New ShowLoadingTextDelegate(AddressOf ShowLoadingText), "Loading.")
            Case 4, 5, 6
                BeginInvoke(New ShowLoadingTextDelegate(AddressOf ShowLoadingText), "Loading..")
            Case 7, 8, 9, 10
                BeginInvoke(New ShowLoadingTextDelegate(AddressOf ShowLoadingText), "Loading...")
        End Select
    End Sub
    Delegate Sub ShowLoadingTextDelegate(text As String)
    Sub ShowLoadingText(text As String)
        Label8.Text = text
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Tabs at positions 4 and 5 lock the side buttons, so the user can't leave them this way.
        If (TabControl2.SelectedIndex = 5) Or (TabControl2.SelectedIndex = 4) Then
            Exit Sub
        End If
        TabControl2.SelectedTab = Tab4
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click
        ' The form is hidden rather than closed; ShowToolStripMenuItem brings it back.
        Me.Hide()
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If (TabControl2.SelectedIndex = 5) Or (TabControl2.SelectedIndex = 4) Then
            Exit Sub
        End If
        TabControl2.SelectedTab = Tab1
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The server tab is also unreachable while connected, judged by Button5's caption.
        If (TabControl2.SelectedIndex = 5) Or (TabControl2.SelectedIndex = 4) Or (Button5.Text = "Disconnect") Then
            Exit Sub
        End If
        TabControl2.SelectedTab = Tab2
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

    End Sub

    ''' <summary>
    ''' Rebuilds ListView2 from listgame1, keeping names that contain the text case-insensitively.
    ''' Each item's image index is found with listgame1.IndexOf, so it stays matched to ImageList1
    ''' whatever the filter.
    ''' </summary>
    Private Sub tbSearch_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        ListView2.BeginUpdate()

        If TextBox1.Text.Trim().Length = 0 Then
            ListView2.Items.Clear()
            For Each item As Object In listgame1
                ListView2.Items.Add(item, listgame1.IndexOf(item))
            Next

            For Each item As ListViewItem In ListView2.Items
                ListView2.Groups.Add(New ListViewGroup("", HorizontalAlignment.Left))
                item.UseItemStyleForSubItems = False
                item.Group = ListView2.Groups(item.Index)
            Next

        Else
            ListView2.Items.Clear()
            For Each item As Object In listgame1
                If item.ToString.ToLower.Contains(TextBox1.Text.ToLower) Then
                    ListView2.Items.Add(item, listgame1.IndexOf(item))
                End If
            Next


            For Each item As ListViewItem In ListView2.Items
                ListView2.Groups.Add(New ListViewGroup("", HorizontalAlignment.Left))
                item.UseItemStyleForSubItems = False
                item.Group = ListView2.Groups(item.Index)
            Next

        End If

        ListView2.EndUpdate()
    End Sub

    ''' <summary>
    ''' Maps the selected name back to its position in listgame1 and copies that game's ping
    ''' address, port and index into shared fields used by the ping methods and SaveConfig.
    ''' </summary>
    Private Sub ListView2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView2.SelectedIndexChanged
        Label2.Padding = New Padding(0, 0, 0, 0)
        ' Panel8 is shown while the chain of servers is empty.
        If ListView1.Items.Count = 0 Then
            Panel8.Visible = True
            ListView2.Select()
        Else
            Panel8.Visible = False
        End If

        For Each item As ListViewItem In ListView2.SelectedItems
            If item.Selected = True Then
                Label2.Text = item.SubItems(0).Text
                LastIpGame = pingIP.Item(listgame1.IndexOf(Label2.Text))
                LastPortGame = pingPort.Item(listgame1.IndexOf(Label2.Text))
                indexPingToGame = gameIndex.Item(listgame1.IndexOf(Label2.Text))
                LastGame = gameIndex.Item(listgame1.IndexOf(Label2.Text))
                ' Longer names get a smaller font: over 37 characters 19pt, over 29 characters
                ' 22pt, otherwise 26pt.
                If Label2.Text.Length > 37 Then
                    Label2.Font = New Font("Roboto", 19, FontStyle.Bold)
                ElseIf Label2.Text.Length > 29 Then
                    Label2.Font = New Font("Roboto", 22, FontStyle.Bold)
                Else
                    Label2.Font = New Font("Roboto", 26, FontStyle.Bold)
                End If

                ' Centers the label by left padding: a 400px panel and a 300px label give 50.
                Dim lPos As Integer = (Panel3.Size().Width() - Label2.Size().Width()) / 2
                Label2.Padding = New Padding(lPos, 0, 0, 0)
                ' The direct ping runs on its own thread and reports back through BeginInvoke,
                ' while the ping from the server is asked for here on the UI thread.
                Dim ThrdServerPing As Thread = New Thread(AddressOf PingGame)


                Dim data As PingData
                data = New PingData()
                data.ip = LastIpGame
                data.port = LastPortGame
                ThrdServerPing.Start(data)

                PingGameToServer()
                Console.WriteLine("Game Select")
                Dim ThreadSaveConfig As Thread = New Thread(AddressOf SaveConfig)
                ThreadSaveConfig.Start()
                Panel7.Visible = False
            End If
        Next
        ' When nothing is selected the port of the previous game is kept; a port of 0 hides the
        ' direct ping and disables Button6.
        If LastPortGame = 0 Then
            Button6.Enabled = False
            Label3.Visible = False
            Panel6.Visible = False
        Else
            Button6.Enabled = True
            Label3.Visible = True
            Panel6.Visible = True
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        ServersSelect.Show()
    End Sub

    ' --------------------------------
    ' Save and Load LastProfile
    ' --------------------------------
    Private Sub LastConnectedProfileSave()
        ' Records the game and its chain at the top of ListView3 and writes the whole list to
        ' LastProfile.data as JSON.
        Dim jsList As New ArrayList
        Dim chain As String = ""
        For Each item As ListViewItem In ListView1.Items
            chain = chain + "-->" + item.SubItems(0).Text
        Next
        ' The chain starts as "-->A-->B"; Mid from 4 drops the leading arrow, leaving "A-->B",
        ' which ListView3_SelectedIndexChanged splits again.
        ListView3.Items.Insert(0, Label2.Text, listgame1.IndexOf(Label2.Text)).SubItems.AddRange({Mid(chain, 4)})
        For Each item As ListViewItem In ListView3.Items
            ' One profile is added per save, so removing the first item past index 15 keeps at
            ' most 16. Exit For is needed because the collection changed during the loop, and the
            ' removed item is never written.
            If item.Index > 15 Then
                item.Remove()
                Exit For
            End If
            Console.WriteLine(item.Index & "--" + item.SubItems(0).Text)
            jsList.Add(New Dictionary(Of String, String) From {
                                                {"Game", item.SubItems(0).Text},
                                                {"Servers", item.SubItems(1).Text}
                                                })
            item.UseItemStyleForSubItems = False
            item.SubItems(1).Font = New Font(item.SubItems(1).Font.FontFamily, 8, FontStyle.Regular)
            item.SubItems(1).ForeColor = SystemColors.ScrollBar
        Next
        Dim jsData = Newtonsoft.Json.JsonConvert.SerializeObject(New With {.LastConnectedProfile = jsList})
        Dim file = My.Computer.FileSystem.OpenTextFileWriter(Application.StartupPath + "\data" + "\LastProfile.data", False)
        file.WriteLine(jsData)
        file.Close()
    End Sub
    ''' <summary>
    ''' A file that can't be read or parsed is deleted, so the next save starts a new list.
    ''' </summary>
    Private Sub LastConnectedProfileLoad()
        If Not IO.File.Exists(Application.StartupPath + "\data" + "\LastProfile.data") Then
            Exit Sub
        End If
        Try
            Dim text As String
            text = IO.File.ReadAllText(Application.StartupPath + "\data" + "\LastProfile.data")
            Dim profileData = Newtonsoft.Json.JsonConvert.DeserializeObject(Of LastProfileData)(text)
            For Each item As LastConnectedProfile In profileData.LastConnectedProfile
                ' A game no longer listed gets image index -1.
                ListView3.Items.Add(item.Game, listgame1.IndexOf(item.Game)).SubItems.AddRange({item.Servers})

            Next
            For Each item As ListViewItem In ListView3.Items
                item.UseItemStyleForSubItems = False
                item.SubItems(1).Font = New Font(item.SubItems(1).Font.FontFamily, 8, FontStyle.Regular)
                item.SubItems(1).ForeColor = SystemColors.ScrollBar
            Next
        Catch ex As Exception
            System.IO.File.Delete(Application.StartupPath + "\data" + "\LastProfile.data")
        End Try
    End Sub

    ''' <summary>
    ''' True when a TCP connection to host:port succeeds within timeout seconds.
    ''' </summary>
    Function checkIPExist(host As String, port As Integer, timeout As Integer) As Boolean
        ' Wait returns False when the timeout passes first; the Using block then disposes the
        ' client. A refused or failed connect raises, which gives False.
        Try
            Using client As New Net.Sockets.TcpClient()
                Return client.ConnectAsync(host, port).Wait(timeout * 1000) AndAlso client.Connected
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    Sub PingServer1()
        PingServers(1)
    End Sub
    Sub PingServer2()
        PingServers(2)
    End Sub
    Sub PingServer3()
        PingServers(3)
    End Sub
    Sub PingServer4()
        PingServers(4)
    End Sub
    Sub PingServer5()
        PingServers(5)
    End Sub
    Sub PingServer6()
        PingServers(6)
    End Sub
    Sub PingServer7()
        PingServers(7)
    End Sub
    Sub PingServer8()
        PingServers(8)
    End Sub
    Sub PingServer9()
        PingServers(9)
    End Sub
    Sub PingServer10()
        PingServers(10)
    End Sub

    ''' <summary>
    ''' Thread N of ten pings the servers at the positions i with i Mod 10 = N - 1. Each ping goes to
    ''' autoPing with its server id in autoId, -1 for a server that can't be pinged.
    ''' </summary>
    Private Sub PingServers(n As Integer)
        ' For n = 3 and 25 servers this visits positions 2, 12 and 22.
        For i As Integer = n - 1 To serverIP.Count - 1 Step 10
            Dim ping As Object
            Try
                ping = ServersSelect.PingServer(serverIP(i))
            Catch ex As Exception
                ping = -1
            End Try
            ' autoId and autoPing are added under one lock so each id stays paired with its ping;
            ' the order across threads is arbitrary.
            SyncLock autoPing
                autoId.Add(id(i))
                autoPing.Add(ping)
            End SyncLock
        Next
        ' The thread adds itself only after all its servers are stored, so a count of 10 means
        ' every ping is in.
        SyncLock threadingFinish
            threadingFinish.Add(n)
        End SyncLock
        LoadingText()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If threadingFinish.Count < 10 Then
            Exit Sub
        End If
        ' Stopped first so the tick can't run again. LoadConfig and the profile load need the
        ' server and game lists that Form1_Load filled.
        Timer1.Stop()
        LoadConfig()
        LastConnectedProfileLoad()
        ' Without a saved login the sign-in tab is shown.
        TabControl2.SelectedTab = If(String.IsNullOrEmpty(UserLogin), TabSignIn, Tab1)
    End Sub

    ''' <summary>
    ''' Times a TCP connect to the game (a PingData) and shows it in Label3, "--" when it fails.
    ''' </summary>
    Private Sub PingGame(data As PingData)
        ' The elapsed time covers the whole connect; on failure directPingToGame keeps its earlier
        ' value.
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Dim text As String = "--"
        If checkIPExist(data.ip, data.port, 5) Then
            directPingToGame = watch.ElapsedMilliseconds
            text = directPingToGame & " ms"
        End If
        Try
            BeginInvoke(New MethodInvoker(Sub() Label3.Text = text))
        Catch ex As InvalidOperationException
            ' The window closed while the game was pinged.
        End Try
    End Sub

    ''' <summary>
    ''' Asks the ping server for the ping from the chain's last server to the game, shown in Label4.
    ''' </summary>
    Public Sub PingGameToServer()
        ' Needs both a chosen game and at least one server in the chain.
        If Label2.Text = "" Or LastServers.Count = 0 Then
            Label4.Text = ""
            Exit Sub
        End If
        ' LastServers holds ids; id.IndexOf turns the last one into a position for serverIP.
        LastipServer = serverIP(id.IndexOf(LastServers(LastServers.Count - 1)))
        Dim ms As String = ServersSelect.POST(pingserverhttp & "/pinggame.php", "POST", "ip=" & LastIpGame & "&port=" & LastPortGame & "&server=" & LastipServer)
        ' The service answers "-1" when it can't reach the game.
        Label4.Text = If(ms = "-1", "--", ms & " ms")
    End Sub

    ''' <summary>
    ''' Orders the chain, ListView1's items and LastServers alike, by sortIndex; ties keep their order.
    ''' </summary>
    Public Sub sortServer()
        ' Sorts the positions 0 to Count - 1 by each server's sortIndex. With sortIndex values 3,
        ' 1, 2 the order is 1, 2, 0; OrderBy keeps ties in place. ListView1 and LastServers must
        ' hold the same servers in the same order.
        Dim order = Enumerable.Range(0, LastServers.Count).OrderBy(Function(k) sortIndex(id.IndexOf(LastServers(k)))).ToList()
        Dim items = order.Select(Function(k) ListView1.Items(k)).ToArray()
        Dim servers = order.Select(Function(k) LastServers(k)).ToArray()
        ListView1.Items.Clear()
        ListView1.Items.AddRange(items)
        LastServers.Clear()
        LastServers.AddRange(servers)
    End Sub

    ''' <summary>
    ''' SaveConfig is called from the UI thread and from worker threads; this lock serializes the
    ''' writes to config.data.
    ''' </summary>
    Private Shared ReadOnly configLock As New Object

    Public Sub SaveConfig()
        Dim config As New configUser With {
            .LastServer = LastServers.Cast(Of Integer).ToList(),
            .LastGame = LastGame,
            .UserLogin = UserLogin,
            .UserPassword = UserPassword,
            .Tdi = Tdi,
            .Wstart = Wstart,
            .CheckUpdate = CheckUpdate,
            .ipv6 = ipv6,
            .gDNS = gDNS,
            .InterfaceName = InterfaceName}
        SyncLock configLock
            IO.File.WriteAllText(Application.StartupPath + "\data" + "\config.data", Newtonsoft.Json.JsonConvert.SerializeObject(config))
        End SyncLock
    End Sub

    ''' <summary>
    ''' Restores what SaveConfig wrote, once the lists have loaded. A file that can't be read leaves
    ''' the defaults.
    ''' </summary>
    Private Sub LoadConfig()
        Try
            ' A missing or bad file raises and leaves every field at its default.
            Dim config = Newtonsoft.Json.JsonConvert.DeserializeObject(Of configUser)(IO.File.ReadAllText(Application.StartupPath + "\data" + "\config.data"))
            UserLogin = config.UserLogin
            UserPassword = config.UserPassword
            Tdi = config.Tdi
            Wstart = config.Wstart
            CheckUpdate = config.CheckUpdate
            ipv6 = config.ipv6
            gDNS = config.gDNS
            InterfaceName = config.InterfaceName
            ' Saved ids become positions; an id no longer listed gives -1, which SetChain skips.
            ' SetChain saves, and the fields above are already set, so they are written back
            ' unchanged.
            SetChain(config.LastServer.Select(Function(server) id.IndexOf(server)))
            MetroSetSwitch1.Switched = config.Tdi = 1
            MetroSetSwitch2.Switched = config.Wstart = 1
            MetroSetSwitch3.Switched = config.CheckUpdate = 1
            MetroSetSwitch4.Switched = config.ipv6 = 1
            MetroSetSwitch5.Switched = config.gDNS = 1
            MetroSetComboBox1.SelectedItem = config.InterfaceName
            For Each game As ListViewItem In ListView2.Items
                ' Selecting the saved game raises ListView2_SelectedIndexChanged, which sets
                ' LastGame, pings and saves again.
                If gameIndex(listgame1.IndexOf(game.Text)) = config.LastGame Then game.Selected = True
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Makes the servers at these positions the chain, as a left click in the picker does; a
    ''' position of -1 (a server no longer listed) is skipped.
    ''' </summary>
    Private Sub SetChain(servers As IEnumerable(Of Integer))
        ' The chain's images are copied from ServersSelect.ImageList2 at the same position as the
        ' server, because flags were added there in server order.
        ImageList2.Images.Clear()
        ListView1.Items.Clear()
        LastServers.Clear()
        For Each i As Integer In servers.Where(Function(server) server >= 0)
            ImageList2.Images.Add(ServersSelect.ImageList2.Images(i))
            ' Each new item uses the image just added, at Count - 1.
            ListView1.Items.Add(serverName(i), ImageList2.Images.Count - 1)
            LastServers.Add(id(i))
        Next
        SaveConfig()
        PingGameToServer()
    End Sub

    ''' <summary>
    ''' Choosing a recent profile chooses its game and makes its servers the chain.
    ''' </summary>
    Private Sub ListView3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView3.SelectedIndexChanged
        For Each profile As ListViewItem In ListView3.SelectedItems
            ' The saved text "A-->B" is split back into names and mapped to positions with
            ' serverName.IndexOf; a name no longer listed gives -1 and is skipped.
            SetChain(Split(profile.SubItems(1).Text, "-->").Select(Function(name) serverName.IndexOf(name)))
            For Each game As ListViewItem In ListView2.Items
                If game.Text = profile.Text Then game.Selected = True
            Next
            TabControl2.SelectedTab = Tab1
        Next
    End Sub

    ''' <summary>
    ''' Hands the chosen game and chain to the redirector, or stops it when connected.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' Button5's caption doubles as the connection state that Button2 and the Exit menu also
        ' check.
        If Button5.Text = "Disconnect" Then
            SrApi.SRStop()
            Button5.Text = "Connect"
            Exit Sub
        End If
        If Label2.Text = "" Or LastServers.Count = 0 Then
            Exit Sub
        End If
        Dim g As Integer = listgame1.IndexOf(Label2.Text)
        Dim chain As New List(Of String)
        For Each server In LastServers
            ' Each chain entry is "ip:port", looked up from the server's id.
            chain.Add(serverIP(id.IndexOf(server)) & ":" & serverPort(id.IndexOf(server)))
        Next
        ' processes is a comma list: the first name goes to Initialize and the rest are monitored
        ' too. For "a.exe,b.exe" Initialize gets a.exe and b.exe is pushed.
        Dim gameProcesses() As String = Split(processes(g), ",")
        ' Initialize receives the first server; the others are added as proxies after
        ' ResetProxyChain, and SRStart comes last.
        SrApi.Initialize(driverName, chain(0), UserLogin, UserPassword, gameProcesses(0))
        For Each process As String In gameProcesses.Skip(1)
            SrApi.PushMonitorProcess(process)
        Next
        ' Empty entries from stray commas are dropped before they reach SrApi.
        For Each ip As String In Split(skipIP(g), ",").Where(Function(item) item <> "")
            SrApi.SkipIP(ip)
        Next
        For Each port As String In Split(skipPort(g), ",").Where(Function(item) item <> "")
            SrApi.SkipPort(port)
        Next
        If proxyPort(g) <> "" Then SrApi.ProxyPort(proxyPort(g))
        If proxyIP(g) <> "" Then SrApi.ProxyIP(proxyIP(g))
        If proxyDomain(g) <> "" Then SrApi.ProxyDomain(proxyDomain(g))
        If ipv6 = 1 Then SrApi.EnableIPV6()
        SrApi.ResetProxyChain()
        For Each proxy As String In chain.Skip(1)
            SrApi.AddAProxy(proxy, UserLogin, UserPassword)
        Next
        SrApi.SRStart()
        Button5.Text = "Disconnect"
        ' The profile is recorded only after the redirector has started.
        LastConnectedProfileSave()
    End Sub

    ''' <summary>
    ''' Keeps the login and password that the redirector hands to the proxies.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        UserLogin = TextBox2.Text
        UserPassword = TextBox3.Text
        SaveConfig()
        TabControl2.SelectedTab = Tab1
    End Sub

    Private Sub MetroSetSwitch_SwitchedChanged(sender As Object) Handles MetroSetSwitch1.SwitchedChanged, MetroSetSwitch2.SwitchedChanged, MetroSetSwitch3.SwitchedChanged, MetroSetSwitch4.SwitchedChanged, MetroSetSwitch5.SwitchedChanged
        ' All five settings are read from their switches, so any single change saves a consistent
        ' set of 1 and 0 values.
        Tdi = If(MetroSetSwitch1.Switched, 1, 0)
        Wstart = If(MetroSetSwitch2.Switched, 1, 0)
        CheckUpdate = If(MetroSetSwitch3.Switched, 1, 0)
        ipv6 = If(MetroSetSwitch4.Switched, 1, 0)
        gDNS = If(MetroSetSwitch5.Switched, 1, 0)
        SaveConfig()
    End Sub

    Private Sub MetroSetComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MetroSetComboBox1.SelectedIndexChanged
        InterfaceName = MetroSetComboBox1.SelectedItem
        SaveConfig()
    End Sub

    Private Sub ShowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowToolStripMenuItem.Click
        Me.Show()
        Me.WindowState = FormWindowState.Normal
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        ' The redirector is stopped before exit only when connected.
        If Button5.Text = "Disconnect" Then
            SrApi.SRStop()
        End If
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Measures the game's pings again, as choosing the game does.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim data As New PingData With {.ip = LastIpGame, .port = LastPortGame}
        ' Uses the address and port stored at the last game selection.
        Call New Thread(AddressOf PingGame).Start(data)
        PingGameToServer()
    End Sub

End Class
End Namespace
