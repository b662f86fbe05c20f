Imports System.Reflection
Imports System.Threading
Imports GalviLix

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program as its entry point does, against the web service stand-in, and runs test
''' code on the program's UI thread, where its default instances (Form1, ServersSelect) live.
''' </summary>
Module Program
    Public ReadOnly Folder As String = Application.StartupPath & "/"
    Public ReadOnly Service As Net.HttpListener = WebService.Start(8480, IO.Path.Combine(Folder, "www"))

    Function Start(Optional keepData As Boolean = False, Optional signIn As Boolean = True) As Form1
        ' A failed test leaves its program open.
        For Each open In Application.OpenForms.OfType(Of Form1).ToList()
            Close(open)
        Next
        If Not keepData AndAlso IO.Directory.Exists(Folder & "data") Then IO.Directory.Delete(Folder & "data", True)
        ' Mono keeps the registry where MONO_REGISTRY_PATH says at its first use. A path under a
        ' file can't be opened, as HKLM can't be opened for writing without administrator rights.
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Folder & "App.exe/registry")
        My.MySettings.Default("domain") = "http://127.0.0.1:8480"
        My.MySettings.Default("pingserverhttp") = "http://127.0.0.1:8480"
        Dim ui As New Thread(Sub()
                                 Try
                                     GetType(Form1).Assembly.EntryPoint.Invoke(Nothing, {New String() {}})
                                 Catch ex As Exception
                                     IO.File.WriteAllText("/tmp/uiex.txt", ex.ToString())
                                 End Try
                             End Sub)
        ui.IsBackground = True
        ui.Start()
        Until(Function() Application.OpenForms.OfType(Of Form1).Any(Function(f) f.IsHandleCreated))
        Dim form As Form1 = Application.OpenForms.OfType(Of Form1).First()
        Until(Function() Run(form, Function() form.threadingFinish.Count = 10 AndAlso Not form.Timer1.Enabled))
        If signIn Then
            Run(form, Sub()
                          If form.TabControl2.SelectedTab Is form.TabSignIn Then
                              form.TextBox2.Text = "player"
                              form.TextBox3.Text = "secret"
                              Raise(form.Button7, "OnClick", EventArgs.Empty)
                          End If
                      End Sub)
        End If
        Return form
    End Function

    ''' <summary>Runs code on the form's UI thread and returns its result.</summary>
    Function Run(Of T)(form As Form, code As Func(Of T)) As T
        Return CType(form.Invoke(code), T)
    End Function

    Sub Run(form As Form, code As Action)
        form.Invoke(code)
    End Sub

    Sub Until(condition As Func(Of Boolean))
        Dim watch As Stopwatch = Stopwatch.StartNew()
        While Not condition()
            If watch.Elapsed.TotalSeconds > 20 Then Throw New TimeoutException()
            Thread.Sleep(50)
        End While
    End Sub

    ''' <summary>Raises a control's event as a user's action does, e.g. Raise(button, "OnClick", EventArgs.Empty).</summary>
    Sub Raise(target As Control, method As String, e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
    End Sub

    Function Picker() As ServersSelect
        Return Application.OpenForms.OfType(Of ServersSelect).First()
    End Function

    Sub Choose(form As Form1, game As String)
        Run(form, Sub() form.ListView2.Items.Cast(Of ListViewItem).First(Function(i) i.Text = game).Selected = True)
    End Sub

    ''' <summary>Opens the server picker and clicks the named servers with the given button.</summary>
    Sub Pick(form As Form1, button As MouseButtons, ParamArray servers As String())
        Run(form, Sub()
                      Raise(form.LinkLabel1, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Nothing))
                      For Each item As ListViewItem In Picker().ListView1.Items
                          item.Selected = servers.Contains(item.Text)
                      Next
                      Raise(Picker().ListView1, "OnMouseClick", New MouseEventArgs(button, 1, 0, 0, 0))
                  End Sub)
    End Sub

    ReadOnly RedirectorLog As String = IO.Path.Combine(Folder, "redirector.log")

    ''' <summary>From now on the redirector stand-in records the SrApi calls afresh, for Calls.</summary>
    Sub Record()
        IO.File.Delete(RedirectorLog)
        Environment.SetEnvironmentVariable("SOCKSREDIRECTOR_LOG", RedirectorLog)
    End Sub

    Function Calls() As String()
        Return If(IO.File.Exists(RedirectorLog), IO.File.ReadAllLines(RedirectorLog), {})
    End Function

    Function Config() As configUser
        Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of configUser)(IO.File.ReadAllText(Folder & "data/config.data"))
    End Function

    Sub Close(form As Form1)
        ' A chosen game's ping thread reports to the window: let it finish first.
        Until(Function() Run(form, Function() form.Label2.Text = "" OrElse form.Label3.Text <> ""))
        Run(form, Sub()
                      For Each open As Form In Application.OpenForms.Cast(Of Form).ToList()
                          open.Close()
                      Next
                  End Sub)
    End Sub
End Module
