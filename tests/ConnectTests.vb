Imports GalviLix

''' <summary>
''' Tests of the Connect button: the SrApi calls it sends to the redirector, how its caption
''' toggles, and the profile each connect stores, which the next start lists and can restore.
''' </summary>
Public Class ConnectTests
    ''' <summary>
    ''' Record clears the call log before the click on Button5, so Calls afterwards holds only what
    ''' this click sent; a second Connect on a connected form is the disconnect.
    ''' </summary>
    Sub Connect(form As Form1)
        Record()
        Run(form, Sub() Raise(form.Button5, "OnClick", EventArgs.Empty))
    End Sub

    ''' <summary>
    ''' Starts with fresh data, sets Frankfurt as the chain with a left click, then adds Amsterdam
    ''' with a right click, which sorts it ahead, and connects.
    ''' </summary>
    Function Connected() As Form1
        Dim form = Start()
        Choose(form, "Star Raiders")
        Pick(form, MouseButtons.Left, "Frankfurt")
        Pick(form, MouseButtons.Right, "Amsterdam")
        Connect(form)
        Return form
    End Function

    <Fact>
    Sub ConnectHandsGameAndChainToTheRedirectorThenDisconnects()
        Dim form = Connected()
        ' Assert.Equal compares the sequences item by item, so the order is checked too:
        ' Initialize first, ResetProxyChain before AddAProxy, and SRStart last.
        Assert.Equal({"Initialize(networx, 127.0.0.3:1081, player, secret, raiders.exe)",
                      "PushMonitorProcess(raiders_launcher.exe)",
                      "SkipIP(127.0.0.10)", "SkipIP(127.0.0.11)", "SkipPort(80)", "SkipPort(443)",
                      "ResetProxyChain()", "AddAProxy(127.0.0.2:1080, player, secret)", "SRStart()"}, Calls())
        ' Button5's caption shows the state: Disconnect while connected, and the next click sends
        ' only SRStop and sets it back to Connect.
        Run(form, Sub() Assert.Equal("Disconnect", form.Button5.Text))
        Connect(form)
        Assert.Equal({"SRStop()"}, Calls())
        Run(form, Sub() Assert.Equal("Connect", form.Button5.Text))
        Close(form)
    End Sub

    <Fact>
    Sub GameProxyValuesAndIpv6ReachTheRedirector()
        Dim form = Start()
        Choose(form, "Deep Mine Expedition Under Stone")
        Pick(form, MouseButtons.Left, "Zurich")
        ' Set directly on the UI thread; 1 is the value that a click on MetroSetSwitch4 saves in
        ' SettingsTests.
        Run(form, Sub() form.ipv6 = 1)
        Connect(form)
        ' Skip(1) steps over Initialize and Take(4) checks only the next four calls, so the rest
        ' of the sequence isn't compared here.
        Assert.Equal({"ProxyPort(7000)", "ProxyIP(127.0.0.12)", "ProxyDomain(mine.game.example)", "EnableIPV6()"}, Calls().Skip(1).Take(4))
        Close(form)
    End Sub

    <Fact>
    Sub NothingIsSentWithoutGameOrServer()
        Dim form = Start()
        ' A click with no game and no server, then one with a game but no chain, must send no call
        ' at all and leave the caption at Connect.
        Connect(form)
        Choose(form, "Star Raiders")
        Connect(form)
        Assert.Empty(Calls())
        Run(form, Sub() Assert.Equal("Connect", form.Button5.Text))
        Close(form)
    End Sub

    <Fact>
    Sub ProfileRecordedOnConnectIsListedAtTheNextStartAndChosen()
        ' keepData keeps the data folder, so the profile written by the first run's connect is
        ' read at this start.
        Close(Connected())
        Dim form = Start(keepData:=True)
        Run(form, Sub()
                      Dim profile = form.ListView3.Items.Cast(Of ListViewItem).Single()
                      ' The profile row shows the game and the chain joined by "-->", in chain
                      ' order.
                      Assert.Equal({"Star Raiders", "Amsterdam-->Frankfurt"}, {profile.Text, profile.SubItems(1).Text})
                      ' The game selection, the chain and the tab are cleared first, so whatever
                      ' follows can only come from selecting the profile.
                      form.ListView2.Items(0).Selected = False
                      form.ListView1.Items.Clear()
                      form.TabControl2.SelectedTab = form.Tab2
                      profile.Selected = True
                      Assert.Same(form.Tab1, form.TabControl2.SelectedTab)
                      Assert.Equal("Star Raiders", form.Label2.Text)
                      Assert.Equal({"Amsterdam", "Frankfurt"}, form.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                      ' LastServers holds ids in chain order: 12 for Amsterdam, 11 for Frankfurt.
                      Assert.Equal({12, 11}, form.LastServers.Cast(Of Integer))
                  End Sub)
        Close(form)
    End Sub

    <Fact>
    Sub AtMost16ProfilesAreKeptNewestFirst()
        Dim form = Start()
        Choose(form, "Star Raiders")
        Pick(form, MouseButtons.Left, "Frankfurt")
        ' 17 connect and disconnect pairs record 17 profiles; the 17th uses another game so it can
        ' be seen at the top. Only 16 are kept, newest first, both on screen and in the saved
        ' file.
        For i = 1 To 17
            If i = 17 Then Choose(form, "Castle Siege: The Long Night of the Iron Crown")
            Connect(form)
            Connect(form)
        Next
        Run(form, Sub()
                      Assert.Equal(16, form.ListView3.Items.Count)
                      Assert.Equal("Castle Siege: The Long Night of the Iron Crown", form.ListView3.Items(0).Text)
                  End Sub)
        Dim saved = Newtonsoft.Json.JsonConvert.DeserializeObject(Of LastProfileData)(IO.File.ReadAllText(Folder & "data/LastProfile.data"))
        Assert.Equal(16, saved.LastConnectedProfile.Length)
        Close(form)
    End Sub

    <Fact>
    Sub UnreadableProfileFileIsDeleted()
        IO.Directory.CreateDirectory(Folder & "data")
        ' Text that is not valid JSON: at start the form must delete the file and list no
        ' profiles.
        IO.File.WriteAllText(Folder & "data/LastProfile.data", "{not json")
        Dim form = Start(keepData:=True)
        Assert.False(IO.File.Exists(Folder & "data/LastProfile.data"))
        Run(form, Sub() Assert.Equal(0, form.ListView3.Items.Count))
        Close(form)
    End Sub

    <Fact>
    Sub SettingsAreRestoredAtTheNextStart()
        Dim form = Start()
        ' Only choosing and picking happen before the close; no connect is needed for these
        ' settings to be saved.
        Choose(form, "Castle Siege: The Long Night of the Iron Crown")
        Pick(form, MouseButtons.Left, "Zurich")
        Pick(form, MouseButtons.Right, "Frankfurt")
        Close(form)
        form = Start(keepData:=True)
        Run(form, Sub()
                      Assert.Equal("Castle Siege: The Long Night of the Iron Crown", form.Label2.Text)
                      ' Star Raiders, first in the list, is saved as LastGame 1 in other tests;
                      ' this game is third.
                      Assert.Equal(3, form.LastGame)
                      ' Frankfurt, right-clicked into a chain of Zurich, is sorted ahead of it,
                      ' and the ids 11 and 13 follow that order.
                      Assert.Equal({"Frankfurt", "Zurich"}, form.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                      Assert.Equal({11, 13}, form.LastServers.Cast(Of Integer))
                  End Sub)
        Close(form)
    End Sub
End Class
