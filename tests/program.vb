Imports System.Net
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's forms on one UI thread with a message loop, as the program runs them, and
''' serves what the tests need around them: the service stand-in of stubs/ and pages to check.
''' </summary>
Friend Module program

    Private invoker As Control

    Public Const email As String = "ann@example.com"
    Public Const password As String = "secret"

    ' Runs f on the UI thread and returns its result.
    Function onUi(Of T)(ByVal f As Func(Of T)) As T
        If invoker Is Nothing Then
            Dim ready As New ManualResetEvent(False)
            Dim uiThread As New Thread(Sub()
                                           ' Without a display this throws; the test then fails at once instead of waiting.
                                           Try
                                               invoker = New Control
                                               invoker.CreateControl()
                                           Finally
                                               ready.Set()
                                           End Try
                                           Application.Run()
                                       End Sub)
            uiThread.IsBackground = True
            uiThread.SetApartmentState(ApartmentState.STA)
            uiThread.Start()
            ready.WaitOne()
        End If
        Return CType(invoker.Invoke(f), T)
    End Function

    Sub onUi(ByVal a As Action)
        onUi(Function()
                 a()
                 Return True
             End Function)
    End Sub

    ' Runs a on the UI thread without waiting for it, for what opens a modal box.
    Sub postToUi(ByVal a As Action)
        invoker.BeginInvoke(a)
    End Sub

    Sub waitFor(ByVal condition As Func(Of Boolean))
        Dim deadline = DateTime.Now.AddSeconds(30)
        Do Until onUi(condition)
            If DateTime.Now > deadline Then Throw New TimeoutException()
            Thread.Sleep(50)
        Loop
    End Sub

    Function settings() As welritix.My.MySettings
        Return welritix.My.Settings
    End Function

    Function mainWindow() As welritix.mainForm
        Return welritix.My.MyProject.Forms.mainForm
    End Function

    Function signInWindow() As welritix.login
        Return welritix.My.MyProject.Forms.login
    End Function

    ' Shows a new main window, as My.MyApplication does at start, with the account signed in or not.
    Sub start(ByVal signedIn As Boolean)
        waitFor(Function() Not mainWindow().BackgroundWorkerRefresh.IsBusy)
        onUi(Sub()
                 welritix.My.MyProject.Forms.mainForm = Nothing
                 welritix.My.MyProject.Forms.login = Nothing
                 For Each balloon In balloons()
                     balloon.Close()
                 Next
                 settings().loginSuccess = signedIn
                 settings().username = If(signedIn, email, "")
                 settings().password = If(signedIn, password, "")
                 settings().autoLoginId = If(signedIn, "41", "")
                 mainWindow().Show()
             End Sub)
    End Sub

    Function entries() As welritix.checkEntry()
        Return onUi(Function() mainWindow().FlowLayoutPanel1.Controls.Cast(Of welritix.checkEntry)().ToArray())
    End Function

    Sub waitForList()
        waitFor(Function() Not mainWindow().BackgroundWorkerRefresh.IsBusy AndAlso Not mainWindow().pictureBoxLoading.Visible)
    End Sub

    ' The tray balloons that Mono's NotifyIcon shows as windows.
    Function balloons() As Form()
        Return Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "BalloonWindow").ToArray()
    End Function

    Function member(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly).GetValue(target)
    End Function

    Sub raise(ByVal target As Object, ByVal onEvent As String, ByVal e As EventArgs)
        target.GetType().GetMethod(onEvent, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {e})
    End Sub

    Function freePort() As Integer
        Dim listener As New Sockets.TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        freePort = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
    End Function

    ' The stand-in's data: the one account, with the given checks.
    Function account(ByVal ParamArray checks() As String) As String
        Return "<data><user email=""" & email & """ password=""" & password & """ autologin_id=""41"" autologin_token=""t41"">" & String.Join("", checks) & "</user></data>"
    End Function

    Function check(ByVal id As Integer, ByVal name As String, ByVal url As String, Optional ByVal enabled As Integer = 1) As String
        Return String.Format("<check id=""{0}"" name=""{1}"" webpage_url=""{2}"" enabled=""{3}"" current_status=""Online"" webpage_last_response_time=""120"" status_changed=""2026-01-01T00:00:00Z"" />", id, name, url, enabled)
    End Function

End Module

''' <summary>
''' The service stand-in of stubs/ on a free loopback port with the given data, and the program's
''' apiUrl setting pointed at it.
''' </summary>
Friend Class stubService
    Implements IDisposable

    Private process As Process
    Private file As String = IO.Path.GetTempFileName()

    Sub New(ByVal data As String)
        IO.File.WriteAllText(file, data)
        Dim port = freePort()
        Dim info As New ProcessStartInfo("mono", String.Format("""{0}"" {1} ""{2}""", IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "serviceStub.exe"), port, file))
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        process = Diagnostics.Process.Start(info)
        process.StandardOutput.ReadLine()
        settings()("apiUrl") = "http://127.0.0.1:" & port & "/"
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        process.Kill()
        process.WaitForExit()
        IO.File.Delete(file)
    End Sub
End Class

''' <summary>A page on a loopback port that answers every request with 200 until it is disposed.</summary>
Friend Class testPage
    Implements IDisposable

    Private listener As New HttpListener
    Public ReadOnly url As String

    Sub New(ByVal port As Integer)
        url = "http://127.0.0.1:" & port & "/"
        listener.Prefixes.Add(url)
        listener.Start()
        Dim serving As New Thread(Sub()
                                      Try
                                          Do
                                              listener.GetContext().Response.Close()
                                          Loop
                                      Catch ex As Exception
                                      End Try
                                  End Sub)
        serving.IsBackground = True
        serving.Start()
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        listener.Close()
    End Sub
End Class
