Imports System.IO
Imports System.Windows.Forms

''' <summary>The jobs of the main window and its dialogs, driven through their menus.</summary>
Public Class ProgramTests

    ''' <summary>
    ''' Saves SyncTimes 7 beside the test assembly and clears AppSet, so the 7 can only come back if
    ''' Module1.Main reloads that file itself; the file is deleted at the end so later runs load
    ''' defaults.
    ''' </summary>
    <Fact>
    Public Sub Start_ShowsClockAndVersion_AndExitSavesTheSettingsBesideTheProgram()
        ' Module1.Main finds its folder from the program's own path, relative to "/" here.
        Dim Folder As String = Path.GetDirectoryName(New Uri(GetType(frmMain).Assembly.CodeBase).LocalPath)
        Dim File As String = Path.Combine(Folder, "xbTimeSync.exe.Setting.xml")
        AppPath = Folder : AppExeName = "xbTimeSync.exe"
        LoadAppSetting()
        AppSet.SyncTimes = 7
        SaveAppSetting()
        AppSet = Nothing
        Dim Version As String = "", FirstTick As String = "", LaterTick As String = "", Closed As Date
        Dim OldDirectory As String = Environment.CurrentDirectory
        ' With the working directory at the root, a path relative to it would miss the file, so
        ' the SyncTimes check shows the path comes from the program's location.
        Environment.CurrentDirectory = "/"
        Try
            Dim Main As frmMain = Global.xbTimeSync.My.MyProject.Forms.frmMain
            ' Module1.Main is passed as the show function, so the job runs on the window it opens;
            ' returning None only fits ShowDialogRunning's signature.
            ShowDialogRunning(Main, Sub()
                                        Version = Main.lbVer.Text
                                        Assert.Equal(7, AppSet.SyncTimes)
                                        ' The readings are 1.1 s apart, so the clock label must
                                        ' have moved to another second in between.
                                        Pump(700) : FirstTick = Main.lbLocalTime.Text
                                        Pump(1100) : LaterTick = Main.lbLocalTime.Text
                                        ' Taken just before 退出, so a saved LastSyncTime no earlier
                                        ' than this shows that exit wrote the settings.
                                        Closed = Now
                                        Main.MenuItem6.PerformClick()
                                    End Sub, Function()
                                                 Module1.Main()
                                                 Return DialogResult.None
                                             End Function)
        Finally
            Environment.CurrentDirectory = OldDirectory
        End Try
        Assert.StartsWith("V1.0", Version)
        Assert.True(Math.Abs(CDate(FirstTick).Subtract(Now).TotalSeconds) < 3)
        Assert.NotEqual(FirstTick, LaterTick)
        Assert.True(SavedSettings().LastSyncTime >= Closed)
        IO.File.Delete(File)
    End Sub

    <Fact>
    Public Sub LoadAppSetting_FallsBackToDefaults_WhenTheFileIsMissingOrUnreadable()
        ' The first pass has no settings file, since NewSettings uses a new empty folder and
        ' changes AppSet only in memory; the second writes cut-off XML. Both must give the same
        ' defaults.
        NewSettings()
        For Each Unreadable As Boolean In {False, True}
            If Unreadable Then File.WriteAllText(SettingFile(), "<stAppSetting><SyncTimes>x")
            AppSet = Nothing
            LoadAppSetting()
            Assert.False(AppSet.UseProxy)
            Assert.Equal(40, AppSet.ConnectionTimeout)
            Assert.Equal(9, AppSet.SyncTimes)
            Assert.Equal(1, AppSet.SyncTimesMin)
            Assert.Equal(3000, AppSet.SyncMistake)
            Assert.Equal(5, AppSet.TryTimes)
        Next
    End Sub

    <Fact>
    Public Sub LoadAppSetting_RollsTheMonthlyTrafficOver()
        NewSettings()
        ' Age is the months between the saved ThisMonth and now. At 0, 7 and 500 stay. At 1, the
        ' saved month becomes last month: LastMonthFlowRate 500, this month 0. At 3, both are too
        ' old and both are 0; index 2 of the expected array is unused.
        Dim ThisMonth As New Date(Now.Year, Now.Month, 1)
        ' Saved in: this month, last month, three months ago.
        For Each Age As Integer In {0, 1, 3}
            AppSet.FlowRate.LastMonth = ThisMonth.AddMonths(-Age - 1)
            AppSet.FlowRate.LastMonthFlowRate = 7
            AppSet.FlowRate.ThisMonth = ThisMonth.AddMonths(-Age)
            AppSet.FlowRate.ThisMonthFlowRate = 500
            SaveAppSetting()
            LoadAppSetting()
            ' Whatever was saved, the loaded months are always this month and the one before.
            Assert.Equal(ThisMonth.AddMonths(-1), AppSet.FlowRate.LastMonth)
            Assert.Equal(ThisMonth, AppSet.FlowRate.ThisMonth)
            Assert.Equal({7, 500, 0, 0}(Age), AppSet.FlowRate.LastMonthFlowRate)
            Assert.Equal(If(Age = 0, 500, 0), AppSet.FlowRate.ThisMonthFlowRate)
        Next
    End Sub

    <Fact>
    Public Sub SavingTwiceInOneRun_StoresTheRunsTrafficOnce()
        NewSettings()
        ' RunMain ends with 退出, which also saves, so the settings are written three times from a
        ' fresh folder, yet each figure must equal one run's traffic.
        RunMain(Sub(Main) Main.MenuItem3.PerformClick())
        Assert.True(WebSizeTotal > 100)
        SaveAppSetting()
        SaveAppSetting()
        Assert.Equal(WebSizeTotal, SavedSettings().FlowRate.ThisMonthFlowRate)
        Assert.Equal(WebSizeTotal, SavedSettings().FlowRate.TotalFlowRate)
    End Sub

    <Fact>
    Public Sub FlowRateInfo_ShowsTheFiguresWithThisRunsTraffic_AndClearsTheTotal()
        NewSettings()
        ' 2048 bytes gives an exact 2KB label; the dialog must show these figures plus this run's
        ' traffic.
        AppSet.FlowRate.LastMonthFlowRate = 2048
        AppSet.FlowRate.ThisMonthFlowRate = 1000
        AppSet.FlowRate.TotalFlowRate = 5000
        ' The default instance is the one MenuItem11 opens, so OnShown can attach to it before the
        ' click.
        Dim Info As frmFlowRateInfo = Global.xbTimeSync.My.MyProject.Forms.frmFlowRateInfo
        Dim Cleared As Date
        RunMain(Sub(Main)
                    Main.MenuItem3.PerformClick()
                    OnShown(Info, Sub()
                                      ' NewSettings loaded from no file, and loading sets the
                                      ' months to the current and previous ones, so the labels use
                                      ' Now's months.
                                      Assert.Equal("上个月(" & Now.AddMonths(-1).ToString("yyyy-MM") & ")：", Info.lbLastMonth.Text)
                                      Assert.Equal("2KB", Info.lbLastMonthFlowRate.Text)
                                      Assert.Equal("本月(" & Now.ToString("yyyy-MM") & ")：", Info.lbThisMonth.Text)
                                      Assert.Equal(FormatNumberUnit(1000 + WebSizeTotal), Info.lbThisMonthFlowRate.Text)
                                      Assert.Equal(FormatNumberUnit(5000 + WebSizeTotal), Info.lbTotalFlowRate.Text)
                                      Cleared = Now
                                      ' After 清零 the total shows 0, no longer adding this run's
                                      ' traffic, while this month's figure is unchanged.
                                      Info.MenuItem2.PerformClick()
                                      Assert.Equal("0", Info.lbTotalFlowRate.Text)
                                      Assert.Equal(FormatNumberUnit(1000 + WebSizeTotal), Info.lbThisMonthFlowRate.Text)
                                      ' The label keeps whole seconds only, so the reset time is
                                      ' compared against a second before Cleared.
                                      Assert.True(CDate(Info.lbCleanDate.Text) >= Cleared.AddSeconds(-1))
                                      Info.MenuItem1.PerformClick()
                                  End Sub)
                    ' Opens the dialog modally; the OnShown job runs inside that nested loop, and
                    ' this call returns once OK closes it.
                    Main.MenuItem11.PerformClick()
                End Sub)
        Assert.Equal(DialogResult.OK, Info.DialogResult)
        Assert.Equal(0, AppSet.FlowRate.TotalFlowRate)
        Assert.True(AppSet.FlowRate.CleanDate >= Cleared)
    End Sub

    <Fact>
    Public Sub Setting_OK_PutsBadFieldsBackToTheirFallbacks_AndSaves()
        NewSettings()
        AppSet.SyncMistake = 1234
        AppSet.SyncTimesMin = 2
        Dim Setting As New frmSetting
        Dim Result As DialogResult = ShowDialogRunning(Setting, Sub()
                                                                    Assert.True(Setting.chkUseProxy.Checked)
                                                                    Assert.Equal(AppSet.Proxy, Setting.txtProxy.Text)
                                                                    Assert.Equal("1234", Setting.txtSyncMistake.Text)
                                                                    ' Each entry tests a fallback: a blank timeout
                                                                    ' becomes 10, not the load default 40; a max error
                                                                    ' of 2 becomes 3000; 6 is kept; a minimum too large
                                                                    ' for an Integer becomes 1.
                                                                    Setting.txtConnectionTimeout.Text = ""
                                                                    Setting.txtSyncMistake.Text = "2"
                                                                    Setting.txtSyncTimes.Text = "6"
                                                                    Setting.txtSyncTimesMin.Text = "99999999999"
                                                                    Setting.MenuItem2.PerformClick()
                                                                End Sub)
        Assert.Equal(DialogResult.OK, Result)
        Dim Saved As stAppSetting = SavedSettings()
        Assert.Equal(10, Saved.ConnectionTimeout)
        Assert.Equal(3000, Saved.SyncMistake)
        Assert.Equal(6, Saved.SyncTimes)
        Assert.Equal(1, Saved.SyncTimesMin)
    End Sub

    <Fact>
    Public Sub Setting_DefaultRefillsTheFields_AndCancelSavesNothing()
        NewSettings()
        Dim Setting As New frmSetting
        Dim Result As DialogResult = ShowDialogRunning(Setting, Sub()
                                                                    ' MenuItem3 only refills the fields with defaults;
                                                                    ' Cancel then leaves AppSet and the disk untouched,
                                                                    ' as the missing file and the still-set proxy flag
                                                                    ' show.
                                                                    Setting.MenuItem3.PerformClick()
                                                                    Assert.False(Setting.chkUseProxy.Checked)
                                                                    Assert.Equal("40", Setting.txtConnectionTimeout.Text)
                                                                    Assert.Equal("9", Setting.txtSyncTimes.Text)
                                                                    Setting.MenuItem4.PerformClick()
                                                                End Sub)
        Assert.Equal(DialogResult.Cancel, Result)
        Assert.False(File.Exists(SettingFile()))
        Assert.True(AppSet.UseProxy)
    End Sub

    <Fact>
    Public Sub About_ShowsTheNotes_AndOKClosesIt()
        Dim About As New frmAbout
        Dim Notes As String = ""
        Assert.Equal(DialogResult.OK, ShowDialogRunning(About, Sub()
                                                                   Notes = About.Label2.Text
                                                                   About.MenuItem1.PerformClick()
                                                               End Sub))
        Assert.Contains("2009-8-1", Notes)
    End Sub
End Class
