Imports System.Text

Public Class frmMain
    ''' <summary>
    ''' Held as Base64 text and replaced in frmMain_Load by its UTF-8 decoding, so LoadServerTime
    ''' always fetches the decoded form.
    ''' </summary>
    Private TimeServerUrl As String = "aHR0cDovL2diLndlYXRoZXIuZ292LmhrL2NnaS1iaW4vaGtvL250aW1lYy5wbA=="
    Private ServerTime As DateTime
    ''' <summary>
    ''' Local time minus server time. If local reads 12:00:05 and the server reads 12:00:00, this is
    ''' +5 s, and the server time shown is Now minus 5 s.
    ''' </summary>
    Private ServerLocalTimeSubtract As TimeSpan
    ''' <summary>
    ''' Keeps Timer1 from showing server time or offset until mLoadTime has succeeded at least once.
    ''' </summary>
    Private TimeSynced As Boolean

    'Form.Load
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TimeSynced = False
        lbServerTime.Text = "-" : lbTimeSub.Text = "-"
        lbVer.Text = "V" & Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString()
        WebSizeTotal = 0
        TimeServerUrl = GetBase64String(TimeServerUrl)
    End Sub

    ''' <summary>
    ''' MenuItem1 measures and then sets the clock, MenuItem3 only measures, and MenuItem4 only
    ''' applies the offset from the last measurement.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        LoadTime(AppSet.SyncTimes)
        Sync()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        LoadTime(AppSet.SyncTimes)
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Sync()
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        ExitApp()
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        frmAbout.ShowDialog()
        Show()
    End Sub

    'Timer1.Tick
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        lbLocalTime.Text = Now.ToString("yyyy-MM-dd HH:mm:ss")
        If TimeSynced Then
            lbServerTime.Text = Now.Subtract(ServerLocalTimeSubtract).ToString("yyyy-MM-dd HH:mm:ss")
            ' The format rounds to whole seconds with thousands separators, so an offset of 1234.6
            ' s shows as 1,235.
            lbTimeSub.Text = ServerLocalTimeSubtract.TotalSeconds.ToString("###,##0秒")
        End If
    End Sub

    Public Sub Sync()
        ' Today sets only the date and TimeOfDay only the time, and both subtract the current
        ' offset. With no prior measurement the offset is zero and the clock is set to Now.
        Today = Now.Subtract(ServerLocalTimeSubtract)
        TimeOfDay = Now.Subtract(ServerLocalTimeSubtract)
        ' The clock now carries the offset; a failed check below leaves it at zero.
        ServerLocalTimeSubtract = TimeSpan.Zero
        AppSet.LastSyncTime = Now
        lbInfo.Text = "正在检测时间..."
        System.Windows.Forms.Application.DoEvents()
        LoadTime(1, False)
        SaveAppSetting()
        If ServerTime.Year > 1980 Then lbInfo.Text = "检测成功:" & ServerTime.ToString("yyyy-MM-dd HH:mm:ss")
    End Sub


    ''' <summary>
    ''' Retries a whole batch up to TryTimes. The timer and sync menus are off meanwhile so DoEvents
    ''' cannot start a second batch from a menu click.
    ''' </summary>
    Public Sub LoadTime(ByVal Times As Integer, Optional ByRef ShowInfo As Boolean = True)
        Dim i As Integer
        SetSyncingMenuState(False)
        For i = 1 To AppSet.TryTimes
            If mLoadTime(Times, ShowInfo) Then Exit For
        Next i
        SetSyncingMenuState(True)
    End Sub

    Public Function mLoadTime(ByVal Times As Integer, Optional ByRef ShowInfo As Boolean = True) As Boolean
        Dim i As Integer
        Dim last_Server As DateTime
        If ShowInfo Then lbInfo.Text = "正在获取服务器时间..."
        System.Windows.Forms.Application.DoEvents()
        last_Server = CDate("1980-1-1")
        For i = 1 To Times
            If ShowInfo Then lbInfo.Text = "正在获取服务器时间(" & Format(i / Times, "0.00%") & ")"
            ServerTime = LoadServerTime()
            ' Any failed reading abandons the batch before the offset or TimeSynced change, so
            ' earlier results remain.
            If ServerTime.Year <= 1980 Then Return False
            ' Stops early once at least SyncTimesMin reads are done and two consecutive readings
            ' agree within SyncMistake ms. Example: with a minimum of 2 and 500 ms, readings 300
            ' ms apart stop at i = 2. The first reading is compared with 1980 and never passes.
            If i >= AppSet.SyncTimesMin AndAlso Math.Abs(ServerTime.Subtract(last_Server).TotalMilliseconds) < AppSet.SyncMistake Then Exit For
            last_Server = ServerTime
            System.Windows.Forms.Application.DoEvents()
        Next i
        ServerLocalTimeSubtract = Now.Subtract(ServerTime)
        TimeSynced = True
        ' If the loop runs to the end, i is Times + 1, so Math.Min keeps the count at Times.
        If ShowInfo Then lbInfo.Text = "成功(" & Math.Min(i, Times).ToString & "次连接):" & ServerTime.ToString("yyyy-MM-dd HH:mm:ss")
        Return True
    End Function

    Public Function LoadServerTime() As DateTime
        Dim StartPos As Integer, EndPos As Integer, StartTime_Code As String
        Dim HTTPGet As New cLW_MobileGetWeb
        Dim TimeArray() As String
        Dim lngerror As Integer
        Dim LoadServerTime_return As DateTime

        ' A year of 1980 or earlier is the failure value that Sync and mLoadTime test for.
        LoadServerTime_return = CDate("1980-1-1 0:0:0")

        With HTTPGet
            .VarDefaultEncoding = Encoding.ASCII
            .VarConnectionTimeOut = AppSet.ConnectionTimeout * 1000
            .VarProxy = AppSet.Proxy
            ' TickCount brackets the request to give its round-trip time in milliseconds.
            lngerror = System.Environment.TickCount()
            If AppSet.UseProxy Then .LoadWeb(TimeServerUrl) Else .LoadWebNoProxy(TimeServerUrl)
            lngerror = System.Environment.TickCount() - lngerror
        End With

        If HTTPGet.GetWebError OrElse HTTPGet.WebSource.Length < 100 Then
            lbInfo.Text = "获取服务器失败！(E01)"
            Return LoadServerTime_return
        End If

        ' InStr is 1-based and returns 0 when the marker is absent.
        StartPos = InStr(HTTPGet.WebSource, "alt=""""><br>", CompareMethod.Text)
        If StartPos < 1 Then
            lbInfo.Text = "获取服务器失败！(E02)"
            Return LoadServerTime_return
        End If

        Try
            ' The value runs from the first space after "<h2>" to the next "<BR>" and holds a
            ' date, a space and a time. The date's day, month and year sit at characters 0–1, 3–4
            ' and 6–9, and are reordered to year-month-day so CDate reads them.
            EndPos = InStr(StartPos + 11, HTTPGet.WebSource, "<h2>", CompareMethod.Text)
            StartPos = InStr(EndPos + 4, HTTPGet.WebSource, " ", CompareMethod.Text)
            EndPos = InStr(StartPos + 8, HTTPGet.WebSource, "<BR>", CompareMethod.Text)
            StartTime_Code = Mid(HTTPGet.WebSource, StartPos + 1, EndPos - StartPos - 1).Replace(vbLf, "")
            TimeArray = StartTime_Code.Split(" "c)
            StartTime_Code = TimeArray(0).Substring(6, 4) & "-" & TimeArray(0).Substring(3, 2) & "-" & TimeArray(0).Substring(0, 2) & " " & TimeArray(1)
        Catch ex As Exception
            ' A page without the later markers or in another date layout is not a date: E03.
            StartTime_Code = ""
        End Try
        If Not IsDate(StartTime_Code) Then
            lbInfo.Text = "获取服务器失败！(E03)"
        Else
            LoadServerTime_return = CDate(StartTime_Code)
            ' Adds half the round trip, treating the server's stamp as taken mid-request. A 400 ms
            ' round trip adds 200 ms.
            LoadServerTime_return = LoadServerTime_return.AddMilliseconds(lngerror / 2)
        End If

        ' E01 and E02 return before this point, so only pages that reach parsing are counted,
        ' including those that fail with E03.
        WebSizeTotal += HTTPGet.VarWebTotalSize
        ' Each read is counted here once. Totals are Integer bytes, so a sum past 2,147,483,647
        ' raises OverflowException.
        AppSet.FlowRate.ThisMonthFlowRate += HTTPGet.VarWebTotalSize
        AppSet.FlowRate.TotalFlowRate += HTTPGet.VarWebTotalSize

        lbNetLenght.Text = "参考流量:" & FormatNumberUnit(HTTPGet.VarWebSize) & "/" & FormatNumberUnit(WebSizeTotal)

        Return LoadServerTime_return
    End Function

    ''' <summary>
    ''' Returns an empty string when the input is not valid Base64.
    ''' </summary>
    Private Function GetBase64String(ByRef B64 As String) As String
        Dim outputb As Byte()
        Dim S As String
        S = ""
        Try
            outputb = Convert.FromBase64String(B64)
            S = Encoding.UTF8.GetString(outputb, 0, outputb.Length)
        Catch ex As Exception
            S = ""
        End Try
        Return S
    End Function

    Public Sub SetSyncingMenuState(ByRef State As Boolean)
        Timer1.Enabled = State
        MenuItem1.Enabled = State
        MenuItem3.Enabled = State
        MenuItem4.Enabled = State
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        frmSetting.ShowDialog()
        Show()
    End Sub

    Public Sub ExitApp()
        ' Disposing the main form closes it.
        Dispose()
    End Sub

    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        frmFlowRateInfo.ShowDialog()
        Show()
    End Sub
End Class
