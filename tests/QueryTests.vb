Imports System.IO

''' <summary>查询服务器, 同步 and 一键同步 against the time-server stand-in.</summary>
Public Class QueryTests

    <Fact>
    Public Sub Query_ThroughTheProxy_ShowsServerTimeDifferenceAndTraffic()
        ' The server adds 300 s to its clock, so the query shows a server time about 5 minutes
        ' ahead and a difference near -300 with a 秒 suffix; 3 s either side allows for timing.
        NewSettings()
        Dim Main As frmMain = RunMain(Sub(m) m.MenuItem3.PerformClick())
        Assert.StartsWith("成功(", Main.lbInfo.Text)
        Assert.InRange(CDate(Main.lbServerTime.Text).Subtract(Now).TotalSeconds, ServerOffset - 3, ServerOffset + 3)
        Assert.InRange(CInt(Main.lbTimeSub.Text.TrimEnd("秒"c)), -ServerOffset - 3, -ServerOffset + 3)
        Assert.True(WebSizeTotal > 100)
        Assert.EndsWith("/" & FormatNumberUnit(WebSizeTotal), Main.lbNetLenght.Text)
    End Sub

    <Fact>
    Public Sub Query_EndsEarlyOnlyWhenReadingsAgreeWithinTheMaxError()
        NewSettings()
        ' With at most five connections and at least three, readings from one server agree within
        ' 3000 ms and the query stops at three; with a max error of 0 it goes on to all five.
        AppSet.SyncTimes = 5
        AppSet.SyncTimesMin = 3
        AppSet.SyncMistake = 3000
        Assert.StartsWith("成功(3次连接)", RunMain(Sub(m) m.MenuItem3.PerformClick()).lbInfo.Text)
        AppSet.SyncMistake = 0
        Assert.StartsWith("成功(5次连接)", RunMain(Sub(m) m.MenuItem3.PerformClick()).lbInfo.Text)
    End Sub

    <Fact>
    Public Sub Query_ThroughAClosedProxy_ShowsE01AndKeepsNoServerTime()
        NewSettings()
        ' FreePort stops its listener before returning, so nothing answers there; one try keeps
        ' the failure quick, and with nothing read no traffic is counted.
        AppSet.Proxy = "127.0.0.1:" & FreePort()
        AppSet.TryTimes = 1
        Dim Main As frmMain = RunMain(Sub(m) m.MenuItem3.PerformClick())
        Assert.Equal("获取服务器失败！(E01)", Main.lbInfo.Text)
        Assert.Equal("-", Main.lbServerTime.Text)
        Assert.Equal("-", Main.lbTimeSub.Text)
        Assert.Equal(0, WebSizeTotal)
    End Sub

    <Fact>
    Public Sub Query_OfAPageInAnotherLayout_ShowsE03()
        ' Both pages share a long prefix and the server page's image line; one has no time, the
        ' other a time shorter than dd/MM/yyyy HH:mm:ss, and both must end in E03.
        Dim Marker As String = "<html><body>" & New String("-"c, 100) & "<img alt=""""><br>"
        For Each Page As String In {Marker & "<p>no time here</p>", Marker & "<h2>Time: 15/12/26 08:00<BR></h2>"}
            NewSettings()
            AppSet.Proxy = PageProxy(Page)
            AppSet.TryTimes = 1
            Dim Main As frmMain = RunMain(Sub(m) m.MenuItem3.PerformClick())
            Assert.Equal("获取服务器失败！(E03)", Main.lbInfo.Text)
            Assert.Equal("-", Main.lbServerTime.Text)
        Next
    End Sub

    <Fact>
    Public Sub OneClickSync_SetsTheClockToServerTime_ChecksAndSaves()
        NewSettings()
        ' DeviceClock's setters write what they are given to the console instead of changing the
        ' clock, so the output is captured to recover the time that was set.
        Dim Output As New StringWriter, Standard As TextWriter = Console.Out
        Console.SetOut(Output)
        Dim Main As frmMain
        Try
            Main = RunMain(Sub(m) m.MenuItem1.PerformClick())
        Finally
            Console.SetOut(Standard)
        End Try
        Dim ServerNow As Date = Now.AddSeconds(ServerOffset)
        Assert.StartsWith("检测成功:", Main.lbInfo.Text)
        ' Substring(5) drops the five-character 检测成功: prefix.
        Assert.InRange(CDate(Main.lbInfo.Text.Substring(5)).Subtract(ServerNow).TotalSeconds, -3, 3)
        Dim Lines() As String = Output.ToString.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        ' The date and time lines are joined after their 9- and 13-character prefixes and parsed
        ' as one time.
        Dim SetTo As Date = CDate(Array.Find(Lines, Function(l) l.StartsWith("Today <- ")).Substring(9) & " " & _
                                  Array.Find(Lines, Function(l) l.StartsWith("TimeOfDay <- ")).Substring(13))
        Assert.InRange(SetTo.Subtract(ServerNow).TotalSeconds, -3, 3)
        Dim Saved As stAppSetting = SavedSettings()
        Assert.InRange(Now.Subtract(Saved.LastSyncTime).TotalSeconds, 0, 5)
        Assert.Equal(WebSizeTotal, Saved.FlowRate.ThisMonthFlowRate)
    End Sub
End Class
