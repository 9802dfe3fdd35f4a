Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Runtime.ExceptionServices
Imports System.Windows.Forms

' The program's settings live in module variables, so no two tests may run at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a settings folder of their own, the time-server stand-in on a free port,
''' and dialogs shown as the program shows them.
''' </summary>
Friend Module TestHost
    Public Const ServerOffset As Integer = 300
    Private mServerPort As Integer
    Private mFailure As Exception

    ''' <summary>Points Module1 at a new empty folder, loads the settings from nothing and sets
    ''' the proxy to the time-server stand-in.</summary>
    Friend Sub NewSettings()
        AppPath = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(AppPath)
        AppExeName = "xbTimeSync.exe"
        LoadAppSetting()
        AppSet.UseProxy = True
        AppSet.Proxy = TimeServerProxy()
    End Sub

    Friend Function SettingFile() As String
        Return AppPath & "\" & AppExeName & ".Setting.xml"
    End Function

    ''' <summary>Reads the settings file back through the program's own loader.</summary>
    Friend Function SavedSettings() As stAppSetting
        Dim Current As stAppSetting = AppSet
        LoadAppSetting()
        SavedSettings = AppSet
        AppSet = Current
    End Function

    Friend Function TimeServerProxy() As String
        If mServerPort = 0 Then
            mServerPort = FreePort()
            Dim Server As New Threading.Thread(Sub() TimeServer.TimeServer.Main({mServerPort.ToString, ServerOffset.ToString}))
            Server.IsBackground = True
            Server.Start()
            Do
                Try
                    Using Client As New TcpClient("127.0.0.1", mServerPort)
                    End Using
                    Exit Do
                Catch ex As SocketException
                    Threading.Thread.Sleep(50)
                End Try
            Loop
        End If
        Return "127.0.0.1:" & mServerPort
    End Function

    ''' <summary>A proxy on a free port that answers every request with Page.</summary>
    Friend Function PageProxy(ByVal Page As String) As String
        Dim Listener As New TcpListener(IPAddress.Loopback, 0)
        Listener.Start()
        Dim Server As New Threading.Thread(Sub()
                                               Do
                                                   Using Client As TcpClient = Listener.AcceptTcpClient()
                                                       Dim Reader As New StreamReader(Client.GetStream())
                                                       Do While Reader.ReadLine() <> ""
                                                       Loop
                                                       Dim Data() As Byte = Text.Encoding.ASCII.GetBytes("HTTP/1.0 200 OK" & vbCrLf & vbCrLf & Page)
                                                       Client.GetStream().Write(Data, 0, Data.Length)
                                                   End Using
                                               Loop
                                           End Sub)
        Server.IsBackground = True
        Server.Start()
        Return "127.0.0.1:" & CType(Listener.LocalEndpoint, IPEndPoint).Port
    End Function

    Friend Function FreePort() As Integer
        Dim Listener As New TcpListener(IPAddress.Loopback, 0)
        Listener.Start()
        FreePort = CType(Listener.LocalEndpoint, IPEndPoint).Port
        Listener.Stop()
    End Function

    ''' <summary>Lets the form's timer tick for Milliseconds.</summary>
    Friend Sub Pump(ByVal Milliseconds As Integer)
        Dim Until As Date = Now.AddMilliseconds(Milliseconds)
        Do While Now < Until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>Shows a new main window as Module1.Main does, runs Job on it, lets its clock tick
    ''' and ends with 退出. The closed window's labels still tell what it showed.</summary>
    Friend Function RunMain(ByVal Job As Action(Of frmMain)) As frmMain
        Dim Main As New frmMain
        ShowDialogRunning(Main, Sub()
                                    Job(Main)
                                    Pump(1100)
                                    Main.MenuItem6.PerformClick()
                                End Sub)
        Return Main
    End Function

    ''' <summary>Runs Job from the form's message loop once it is on screen, as a user's click
    ''' would; a failure closes the form and is kept for ShowDialogRunning to throw.</summary>
    Friend Sub OnShown(ByVal Form As Form, ByVal Job As Action)
        Dim Handler As EventHandler = Nothing
        Handler = Sub()
                      RemoveHandler Form.Shown, Handler
                      Form.BeginInvoke(New MethodInvoker(Sub()
                                                             Try
                                                                 Job()
                                                             Catch ex As Exception
                                                                 If mFailure Is Nothing Then mFailure = ex
                                                                 Form.Close()
                                                             End Try
                                                         End Sub))
                  End Sub
        AddHandler Form.Shown, Handler
    End Sub

    ''' <summary>Shows Form modally, as the program does (or as Show does), with Job run on it;
    ''' Job must close it.</summary>
    Friend Function ShowDialogRunning(ByVal Form As Form, ByVal Job As Action, Optional ByVal Show As Func(Of DialogResult) = Nothing) As DialogResult
        mFailure = Nothing
        OnShown(Form, Job)
        If Show Is Nothing Then Show = AddressOf Form.ShowDialog
        ShowDialogRunning = Show()
        If mFailure IsNot Nothing Then ExceptionDispatchInfo.Capture(mFailure).Throw()
    End Function
End Module
