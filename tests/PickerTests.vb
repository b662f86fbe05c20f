Imports System.Reflection
Imports GalviLix

''' <summary>
''' Tests of the server picker: its rows and filter, how left and right clicks build the chain, and
''' the check on flag and icon names.
''' </summary>
Public Class PickerTests
    <Fact>
    Sub PickerListsServersWithPingAndStatus()
        Dim form = Start()
        Run(form, Sub()
                      ' Zurich (id 13) is taken as unreachable.
                      form.autoPing(form.autoId.IndexOf(13)) = -1
                      Raise(form.LinkLabel1, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Nothing))
                      Dim rows = Picker().ListView1.Items.Cast(Of ListViewItem).ToList()
                      Assert.Equal({"Frankfurt", "Amsterdam", "Zurich"}, rows.Select(Function(i) i.Text))
                      ' A reachable row reads digits then "ms" with no space, and Online; the
                      ' unreachable one reads "--ms" and Offline.
                      Assert.Matches("^\d+ms$", rows(0).SubItems(1).Text)
                      Assert.Equal("Online", rows(0).SubItems(2).Text)
                      Assert.Equal({"--ms", "Offline"}, {rows(2).SubItems(1).Text, rows(2).SubItems(2).Text})
                      ' ImageIndex follows each server's list position and stays with the row
                      ' through the filter: Zurich keeps 2.
                      Assert.Equal({0, 1, 2}, rows.Select(Function(i) i.ImageIndex))
                      Picker().TextBox1.Text = "ZUR"
                      Assert.Equal({"Zurich"}, Picker().ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                      Assert.Equal(2, Picker().ListView1.Items(0).ImageIndex)
                  End Sub)
        Close(form)
    End Sub

    <Fact>
    Sub LeftClickSetsTheChainRightClickAddsAndSorts()
        Dim form = Start()
        Choose(form, "Star Raiders")
        ' A left click replaces the chain with the selection and hides the picker; with a game
        ' chosen, Label4 gets a game-to-server time.
        Pick(form, MouseButtons.Left, "Frankfurt")
        Run(form, Sub()
                      Assert.False(Picker().Visible)
                      Assert.Equal({"Frankfurt"}, form.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                      Assert.Matches("^\d+ ms$", form.Label4.Text)
                  End Sub)
        Pick(form, MouseButtons.Right, "Amsterdam", "Zurich")
        Run(form, Sub()
                      ' By sortIndex: Amsterdam 1, Frankfurt 2, Zurich 3.
                      Assert.Equal({"Amsterdam", "Frankfurt", "Zurich"}, form.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                      ' LastServers keeps the sorted chain's ids, and ImageList2 holds one image
                      ' for each server in the chain.
                      Assert.Equal({12, 11, 13}, form.LastServers.Cast(Of Integer))
                      Assert.Equal(3, form.ImageList2.Images.Count)
                  End Sub)
        ' Read without polling: config.data has been written by the time Pick returns.
        Dim saved = Config()
        Assert.Equal({12, 11, 13}, saved.LastServer)
        Assert.Equal(1, saved.LastGame)
        Close(form)
    End Sub

    <Fact>
    Sub GameToServerPingNeedsGameAndChain()
        Dim form = Start()
        Pick(form, MouseButtons.Left, "Frankfurt")
        ' Without a game, a chain alone leaves Label4 empty; once a game is chosen it is filled,
        ' here with "--" for the game HomeTests finds unreachable.
        Run(form, Sub() Assert.Equal("", form.Label4.Text))
        Choose(form, "Castle Siege: The Long Night of the Iron Crown")
        Run(form, Sub() Assert.Equal("--", form.Label4.Text))
        Close(form)
    End Sub

    <Fact>
    Sub FlagAndIconNamesOutsideTheirFolderAreRefused()
        ' LocalPathIn is private and static, so it is reached by reflection and invoked with
        ' Nothing as the target.
        Dim localPathIn = GetType(Form1).GetMethod("LocalPathIn", BindingFlags.NonPublic Or BindingFlags.Static)
        Dim flags = IO.Path.Combine(Folder, "flags")
        ' Refused with Nothing: climbing out with "..", an empty name, and a sibling folder whose
        ' name starts with "flags".
        Assert.Null(localPathIn.Invoke(Nothing, {flags, "../x.png"}))
        Assert.Null(localPathIn.Invoke(Nothing, {flags, ""}))
        Assert.Null(localPathIn.Invoke(Nothing, {flags, "../flagsX/a.png"}))
        ' A plain name inside the folder comes back as the combined path.
        Assert.Equal(IO.Path.Combine(flags, "de.png"), localPathIn.Invoke(Nothing, {flags, "de.png"}))
    End Sub
End Class
