Imports GalviLix

''' <summary>
''' Tests of the home tab: the game search, what choosing a game shows and starts, the tab buttons,
''' and the window's top-bar controls.
''' </summary>
Public Class HomeTests
    <Fact>
    Sub SearchFiltersTheGamesByName()
        Dim form = Start()
        Run(form, Sub()
                      ' Case is ignored: "IRON" finds the only name containing "Iron"; a single
                      ' space, found in every name, lists all 3 again.
                      form.TextBox1.Text = "IRON"
                      Assert.Equal({"Castle Siege: The Long Night of the Iron Crown"}, form.ListView2.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                      form.TextBox1.Text = " "
                      Assert.Equal(3, form.ListView2.Items.Count)
                  End Sub)
        Close(form)
    End Sub

    <Fact>
    Sub ChoosingAGameShowsItAndPingsIt()
        Dim form = Start()
        Choose(form, "Star Raiders")
        ' The ping answers later from another thread, so the test polls until Label3 ends in " ms"
        ' instead of checking at once.
        Until(Function() Run(form, Function() form.Label3.Text.EndsWith(" ms")))
        Run(form, Sub()
                      Assert.Equal("Star Raiders", form.Label2.Text)
                      ' 26 for this short name; the next test gets 22 and 19 for longer names.
                      Assert.Equal(26, form.Label2.Font.Size)
                      Assert.False(form.Panel7.Visible)
                      Assert.True(form.Panel8.Visible)
                      Assert.True(form.Button6.Enabled)
                  End Sub)
        ' config.data is written later too, so it is polled until it exists and records LastGame
        ' 1.
        Until(Function() IO.File.Exists(Folder & "data/config.data") AndAlso Config().LastGame = 1)
        Close(form)
    End Sub

    <Fact>
    Sub GameRulesFontByNameLengthAndPingPort()
        Dim form = Start()
        Choose(form, "Deep Mine Expedition Under Stone")
        Run(form, Sub()
                      Assert.Equal(22, form.Label2.Font.Size)
                      ' For this game the ping button, Label3 and Panel6 are off, whereas Star
                      ' Raiders enables Button6.
                      Assert.False(form.Button6.Enabled)
                      Assert.False(form.Label3.Visible)
                      Assert.False(form.Panel6.Visible)
                  End Sub)
        Choose(form, "Castle Siege: The Long Night of the Iron Crown")
        Run(form, Sub() Assert.Equal(19, form.Label2.Font.Size))
        ' Port 9 is closed: the game can't be reached.
        Until(Function() Run(form, Function() form.Label3.Text = "--"))
        Close(form)
    End Sub

    <Fact>
    Sub TabButtonsSwitchTabsUnlessBlocked()
        Dim form = Start()
        Run(form, Sub()
                      ' Button4, Button2 and Button1 select Tab4, Tab2 and Tab1 in turn.
                      Raise(form.Button4, "OnClick", EventArgs.Empty)
                      Assert.Same(form.Tab4, form.TabControl2.SelectedTab)
                      Raise(form.Button2, "OnClick", EventArgs.Empty)
                      Assert.Same(form.Tab2, form.TabControl2.SelectedTab)
                      Raise(form.Button1, "OnClick", EventArgs.Empty)
                      Assert.Same(form.Tab1, form.TabControl2.SelectedTab)
                      ' The caption alone is enough to block: with no real connection, Button2 no
                      ' longer leaves Tab1.
                      form.Button5.Text = "Disconnect"
                      Raise(form.Button2, "OnClick", EventArgs.Empty)
                      Assert.Same(form.Tab1, form.TabControl2.SelectedTab)
                      ' While the loading or sign-in tab is showing, none of the three buttons
                      ' moves away from it.
                      For Each blocked In {form.TabLoading, form.TabSignIn}
                          form.TabControl2.SelectedTab = blocked
                          For Each button As Button In {form.Button1, form.Button2, form.Button4}
                              Raise(button, "OnClick", EventArgs.Empty)
                          Next
                          Assert.Same(blocked, form.TabControl2.SelectedTab)
                      Next
                  End Sub)
        Close(form)
    End Sub

    <Fact>
    Sub Label1HidesTheWindowAndTheTopPanelsDrag()
        Dim form = Start()
        Run(form, Sub()
                      ' LinkLabel1 opens the picker, so its Panel1 exists for the drag that
                      ' follows.
                      Raise(form.LinkLabel1, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Nothing))
                      ' The native user32 calls go through: the stand-in answers them.
                      Raise(form.Panel1, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                      Raise(Picker().Panel1, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                      ' Label1 only hides the window; the form stays open, and Close still finds
                      ' it.
                      Raise(form.Label1, "OnClick", EventArgs.Empty)
                      Assert.False(form.Visible)
                  End Sub)
        Close(form)
    End Sub
End Class
