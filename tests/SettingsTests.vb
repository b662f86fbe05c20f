Imports System.Net.NetworkInformation
Imports GalviLix

''' <summary>
''' Tests of sign-in, the saved switches and interface, the tray menu, and Button6's new
''' measurement.
''' </summary>
Public Class SettingsTests
    <Fact>
    Sub SignInKeepsTheCredentialsAndLeadsHome()
        ' With signIn False the form stays on the sign-in tab. Button7 saves both fields to
        ' config.data and goes to Tab1, and the next start with kept data opens at Tab1 with
        ' UserLogin loaded.
        Dim form = Start(signIn:=False)
        Run(form, Sub()
                      Assert.Same(form.TabSignIn, form.TabControl2.SelectedTab)
                      form.TextBox2.Text = "alice"
                      form.TextBox3.Text = "secret"
                      Raise(form.Button7, "OnClick", EventArgs.Empty)
                      Assert.Same(form.Tab1, form.TabControl2.SelectedTab)
                  End Sub)
        Assert.Equal({"alice", "secret"}, {Config().UserLogin, Config().UserPassword})
        Close(form)
        form = Start(keepData:=True, signIn:=False)
        Run(form, Sub()
                      Assert.Same(form.Tab1, form.TabControl2.SelectedTab)
                      Assert.Equal("alice", form.UserLogin)
                  End Sub)
        Close(form)
    End Sub

    <Fact>
    Sub SwitchAndInterfaceAreSavedAndRestored()
        Dim form = Start()
        Run(form, Sub()
                      ' The registry refuses every adapter, yet each one that is up is listed.
                      Dim up = NetworkInterface.GetAllNetworkInterfaces().Where(Function(n) n.OperationalStatus = OperationalStatus.Up AndAlso n.NetworkInterfaceType <> NetworkInterfaceType.Loopback)
                      Assert.Equal(up.Select(Function(n) n.Name), form.MetroSetComboBox1.Items.Cast(Of String))
                      ' The switch's OnClick turns Switched over, which saves ipv6 as 1; selecting
                      ' an added item saves its name as InterfaceName.
                      Raise(form.MetroSetSwitch4, "OnClick", EventArgs.Empty)
                      form.MetroSetComboBox1.Items.Add("test0")
                      form.MetroSetComboBox1.SelectedItem = "test0"
                  End Sub)
        Assert.Equal(1, Config().ipv6)
        Assert.Equal("test0", Config().InterfaceName)
        Close(form)
        form = Start(keepData:=True)
        Run(form, Sub()
                      Assert.True(form.MetroSetSwitch4.Switched)
                      ' MetroSetSwitch1 was never clicked, so it comes back off and Tdi stays 0.
                      Assert.False(form.MetroSetSwitch1.Switched)
                      Assert.Equal({1, 0}, {form.ipv6, form.Tdi})
                      Assert.Equal("test0", form.InterfaceName)
                  End Sub)
        Close(form)
    End Sub

    <Fact>
    Sub TrayShowsTheWindowAndExitStopsTheConnection()
        Dim form = Start()
        Choose(form, "Star Raiders")
        Pick(form, MouseButtons.Left, "Frankfurt")
        Run(form, Sub()
                      ' Connect, hide with Label1, then the tray's Show brings the window back,
                      ' visible and Normal.
                      Raise(form.Button5, "OnClick", EventArgs.Empty)
                      Raise(form.Label1, "OnClick", EventArgs.Empty)
                      form.ShowToolStripMenuItem.PerformClick()
                      Assert.True(form.Visible)
                      Assert.Equal(FormWindowState.Normal, form.WindowState)
                  End Sub)
        ' The log is cleared after the connect, so only what the exit sends is recorded.
        Record()
        Until(Function() Run(form, Function() form.Label3.Text <> ""))
        ' Posted with BeginInvoke, so the test thread doesn't block on a call that ends the form;
        ' the end is seen when the form is disposed or has lost its handle.
        form.BeginInvoke(New MethodInvoker(Sub() form.ExitToolStripMenuItem.PerformClick()))
        Until(Function() form.IsDisposed OrElse Not form.IsHandleCreated)
        ' No Close follows: the exit has ended the window, and SRStop must be its only call.
        Assert.Equal({"SRStop()"}, Calls())
    End Sub

    <Fact>
    Sub Button6MeasuresTheGameAgain()
        Dim form = Start()
        Choose(form, "Star Raiders")
        Pick(form, MouseButtons.Left, "Frankfurt")
        Until(Function() Run(form, Function() form.Label3.Text <> ""))
        Run(form, Sub()
                      ' Both labels are blanked so the values seen afterwards come from Button6:
                      ' Label4 at once, Label3 later from the ping thread.
                      form.Label3.Text = ""
                      form.Label4.Text = ""
                      Raise(form.Button6, "OnClick", EventArgs.Empty)
                      Assert.Matches("^\d+ ms$", form.Label4.Text)
                  End Sub)
        Until(Function() Run(form, Function() form.Label3.Text.EndsWith(" ms")))
        Close(form)
    End Sub
End Class
