' Finds the executable's folder and file name, loads the saved settings, shows the main form
' modally and saves the settings once it closes. The settings live in the shared AppSet structure,
' which XmlSerializer reads from and writes to a file beside the executable named after it plus
' ".Setting.xml". LoadAppSetting fills defaults for missing or out-of-range values and moves the
' monthly traffic counters forward to the current month. Two helpers format byte counts with
' binary units and write text to a file as UTF-8.
Imports System.IO
Imports System.Xml.Serialization
Public Module Module1

    Public AppPath As String '应用程序当前目录
    Public AppExeName As String '应用程序EXE文件名
    Public SettingPath As String '配置参数XML文件
    Public WebSizeTotal As Integer '在LoadServerTime函数中，记录网络读取的数据量，单位是字节。

    Public AppSet As stAppSetting

    Sub Main()
        Dim FinInfo As FileInfo = New FileInfo(Replace(System.Reflection.Assembly.GetExecutingAssembly.GetName.CodeBase, _
                    "file:///", "", 1, -1, CompareMethod.Text).Replace("/", "\"))

        AppPath = _
            FinInfo.Directory.FullName
        ' The trailing backslash is removed so that later code can add "\" without doubling it; a
        ' drive root such as "C:\" becomes "C:".
        If AppPath.Substring(AppPath.Length - 1) = "\" Then
            AppPath = AppPath.Substring(0, AppPath.Length - 1)
        End If

        AppExeName = New FileInfo(Replace(System.Reflection.Assembly.GetExecutingAssembly.GetName.CodeBase, _
            "file:///", "", 1, -1, CompareMethod.Text).Replace("/", "\")).Name

        LoadAppSetting()

        ' ShowDialog blocks until the form closes, so the settings are saved only after the user
        ' has finished.
        frmMain.ShowDialog()

        SaveAppSetting()

    End Sub


    <Serializable()> _
    Structure stFlowRate
        Dim CleanDate As Date '上次清零总流量
        Dim LastMonth As Date '上个月的月份
        Dim ThisMonth As Date '当月的月份

        Dim LastMonthFlowRate As Integer '上个月的总流量
        Dim ThisMonthFlowRate As Integer '本月的总流量
        Dim TotalFlowRate As Integer '总流量
    End Structure
    <Serializable()> _
    Structure stAppSetting
        Dim AppName As String
        Dim Version As String

        Dim UseProxy As Boolean '是否使用代理
        Dim Proxy As String '代理
        Dim ConnectionTimeout As Integer '超时时间
        Dim SyncTimes As Integer '尝试次数
        Dim SyncTimesMin As Integer '最小尝试次数。如果已经与服务器同步的次数大于这个数值，允许提前结束
        Dim SyncMistake As Integer '如果与服务器同步的值与上一次取得的值的差距在这个范围内，则累加计数
        Dim TryTimes As Integer '重复尝试的次数

        Dim LastSyncTime As Date
        Dim FlowRate As stFlowRate


    End Structure
    Sub LoadAppSetting()
        Try

            Dim bXmlSerializer As New XmlSerializer(GetType(stAppSetting))
            Using ReadFile As New StreamReader(AppPath & "\" & AppExeName & ".Setting.xml")
                AppSet = bXmlSerializer.Deserialize(ReadFile)
                ReadFile.Close()
            End Using
        Catch ex As Exception
            ' A missing or unreadable file leaves an empty structure, so a first run uses only the
            ' defaults below.
            AppSet = New stAppSetting

        End Try
        If AppSet.ConnectionTimeout < 1 Then
            AppSet.ConnectionTimeout = 40
        End If
        If AppSet.Proxy Is Nothing OrElse AppSet.Proxy.Trim().Length < 1 Then
            AppSet.Proxy = "10.0.0.172:80"
        End If
        If AppSet.SyncTimes < 1 Then
            AppSet.SyncTimes = 9
        End If
        If AppSet.SyncTimesMin < 1 Then
            AppSet.SyncTimesMin = 1
            If AppSet.SyncTimes < 2 Then
                AppSet.SyncTimes = 9
            End If
        End If
        ' This also catches the 0 of a fresh structure.
        If AppSet.SyncMistake < 3 Then
            AppSet.SyncMistake = 3000
        End If
        If AppSet.TryTimes < 1 Then
            AppSet.TryTimes = 5
        End If

        If AppSet.FlowRate.LastMonth > Now Then
            AppSet.FlowRate.LastMonth = Now.Year.ToString & "-" & Now.Month.ToString & "-1"
        End If
        ' The lower bound catches the minimum Date of an empty structure.
        If AppSet.FlowRate.CleanDate > Now OrElse AppSet.FlowRate.CleanDate < CDate("1980-1-1") Then
            AppSet.FlowRate.CleanDate = Now
        End If
        If AppSet.FlowRate.ThisMonth > Now Then
            AppSet.FlowRate.ThisMonth = Now.Year.ToString & "-" & Now.Month.ToString & "-1"
        End If

        ' Truncating to the first day makes the equality tests below compare months only.
        AppSet.FlowRate.LastMonth = AppSet.FlowRate.LastMonth.Year.ToString & "-" & AppSet.FlowRate.LastMonth.Month.ToString & "-1"
        AppSet.FlowRate.ThisMonth = AppSet.FlowRate.ThisMonth.Year.ToString & "-" & AppSet.FlowRate.ThisMonth.Month.ToString & "-1"

        Dim dValue As Date

        dValue = Now.AddMonths(-1)
        dValue = dValue.Year.ToString & "-" & dValue.Month.ToString & "-1"
        If dValue <> AppSet.FlowRate.LastMonth Then
            If dValue = AppSet.FlowRate.ThisMonth Then
                AppSet.FlowRate.LastMonthFlowRate = AppSet.FlowRate.ThisMonthFlowRate
                AppSet.FlowRate.LastMonth = dValue
            Else
                AppSet.FlowRate.LastMonth = dValue
                AppSet.FlowRate.LastMonthFlowRate = 0
                AppSet.FlowRate.ThisMonthFlowRate = 0
            End If
        End If

        dValue = Now.Year.ToString & "-" & Now.Month.ToString & "-1"
        If dValue <> AppSet.FlowRate.ThisMonth Then
            AppSet.FlowRate.ThisMonth = dValue
            AppSet.FlowRate.ThisMonthFlowRate = 0
        End If

        ' These are overwritten on every load, so the values read from the file are not kept.
        AppSet.AppName = System.Reflection.Assembly.GetCallingAssembly().GetName.Name
        AppSet.Version = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString

    End Sub
    Sub SaveAppSetting()

        AppSet.LastSyncTime = Now
        ' Traffic is added to AppSet.FlowRate as it is read (frmMain.LoadServerTime), not here,
        ' so saving more than once in a run counts each byte once.
        Try
            Dim bXmlSerializer As New XmlSerializer(GetType(stAppSetting))

            ' The existing file is overwritten. Errors are shown in a message box instead of being
            ' thrown, so the program still ends normally.
            Dim WriteFile As New StreamWriter(AppPath & "\" & AppExeName & ".Setting.xml")

            bXmlSerializer.Serialize(WriteFile, AppSet)
            WriteFile.Close()

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Units step by 1024, and values below 1024 are shown as a whole number with no unit. For
    ''' example, 1536 gives "1.5KB". The 1024D literal keeps the 1024^4 product out of Integer
    ''' arithmetic, which would overflow.
    ''' </summary>
    Public Function FormatNumberUnit(ByRef Num As Double) As String
        If Num < 1024 Then
            Return Num.ToString("###,##0")
        ElseIf Num < 1024 * 1024 Then
            Return (Num / 1024).ToString("###,##0.###") & "KB"
        ElseIf Num < 1024 * 1024 * 1024 Then
            Return (Num / (1024 * 1024)).ToString("###,##0.###") & "MB"
        ElseIf Num < 1024D * 1024 * 1024 * 1024 Then
            Return (Num / (1024D * 1024 * 1024)).ToString("###,##0.###") & "GB"
        Else
            Return (Num / (1024D * 1024 * 1024 * 1024)).ToString("###,##0.###") & "TB"
        End If
    End Function

    ''' <summary>
    ''' Mode decides whether the file is created, appended to or overwritten. UTF8.GetBytes adds no
    ''' byte-order mark, and a failure only shows the file name, mode and exception.
    ''' </summary>
    Public Sub SaveFile(ByRef FileName As String, ByRef Content As String, ByVal Mode As FileMode)
        Try
            Dim SaveFile As New System.IO.FileStream(FileName, Mode, IO.FileAccess.ReadWrite, FileShare.Read)

            Dim data() As Byte = System.Text.Encoding.UTF8.GetBytes(Content)

            SaveFile.Write(data, 0, data.Length)
            SaveFile.Flush()
            SaveFile.Close()

        Catch ex As Exception
            MsgBox(FileName & vbNewLine & vbNewLine & Mode.ToString & vbNewLine & ex.ToString)
        End Try
    End Sub
End Module
