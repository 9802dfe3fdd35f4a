' Downloads web pages over HTTP GET or POST, optionally through a proxy, and reports results
' through public fields instead of return values. LoadWeb, LoadWebNoProxy and LoadWebPost first
' resolve the given URL against the last one held in mCurrentURL. They then call a private fetch
' routine that sets WebSource, ErrorInfo and GetWebError. The GET paths retry after short waits
' that keep the Windows Forms message loop running, and they stop early once Pause is set.
' GetURLbyPosition maps a character position in WebText back to an entry of masMURL.
Imports System.IO
Imports System.Net
Imports System.Text

Public Class cLW_MobileGetWeb

    '下面这些常量是可选的一般供快速调整时使用
    Private giConnectionTimeOut As Integer = 20000           '连接时间
    ''' <summary>
    ''' Retries made after the first failed GET, so the default of 6 allows up to 7 attempts; POST
    ''' never retries.
    ''' </summary>
    Private giConnectionTryTimes As Integer = 6              '重复尝试的次数

    ''' <summary>
    ''' mGetWeb always routes through this proxy host, and POST uses it only when it is non-blank;
    ''' LoadWebNoProxy ignores it.
    ''' </summary>
    Private mProxy As String = "10.0.0.172"
    ''' <summary>
    ''' Fallback for reading responses, since each StreamReader is also told to detect a byte order
    ''' mark.
    ''' </summary>
    Private mDefaultEncoding As Encoding = Encoding.UTF8
    ''' <summary>
    ''' Counts characters of the decoded text, not bytes, and the total only grows because this
    ''' class never resets it.
    ''' </summary>
    Private mWebSourceSize As Integer = 0
    Private mWebSourceTotalSize As Integer = 0
    ''' <summary>
    ''' GetURLbyPosition looks up an entry here using the number in a "[n:" marker minus one.
    ''' </summary>
    Private masMURL() As String          '取得网页源文件提取的URL清单
    Private mManualOperation As Boolean = True
    ''' <summary>
    ''' Serves as the base for resolving relative URLs and is the address that RefreshWeb reloads.
    ''' </summary>
    Private mCurrentURL As String


    Public WebSource As String          '网页源文件
    Public WebText As String            '压缩过后的网页
    ''' <summary>
    ''' Read during retries and inside Delay; this class never clears it, so it stays in force until
    ''' the caller resets it.
    ''' </summary>
    Public Pause As Boolean             '取消运作
    Public ErrorInfo As String          '出错信息
    Public GetWebError As Boolean       '取网页是否有错误


    Public Property VarConnectionTimeOut() As Integer
        Get
            Return giConnectionTimeOut
        End Get
        Set(ByVal Value As Integer)
            giConnectionTimeOut = Value
        End Set
    End Property

    Public Property VarConnectionTryTimes() As Integer
        Get
            Return giConnectionTryTimes
        End Get
        Set(ByVal Value As Integer)
            giConnectionTryTimes = Value
        End Set
    End Property
    Public Property VarProxy() As String
        Get
            Return mProxy
        End Get
        Set(ByVal Value As String)
            mProxy = Value
        End Set
    End Property
    Public Property VarDefaultEncoding() As Encoding
        Get
            Return mDefaultEncoding
        End Get
        Set(ByVal Value As Encoding)
            mDefaultEncoding = Value
        End Set
    End Property

    Public ReadOnly Property VarWebSize() As Integer
        Get
            Return mWebSourceSize
        End Get
    End Property
    Public ReadOnly Property VarWebTotalSize() As Integer
        Get
            Return mWebSourceTotalSize
        End Get
    End Property
    Public ReadOnly Property VarWebContantURLs() As String()
        Get
            Return masMURL
        End Get
    End Property

    Public Property VarManualOperation() As Boolean
        Get
            Return mManualOperation
        End Get
        Set(ByVal Value As Boolean)
            mManualOperation = Value
        End Set
    End Property

    Public Property VarCurrentURL() As String
        Get
            Return mCurrentURL
        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    Public Sub New()

    End Sub

    ' 进行httppost操作
    Private Sub mGetWebPost(ByRef URL As String, ByRef PostData As String)
        ErrorInfo = ""
        ' Failure is assumed until the whole response has been read, so any exception leaves this
        ' True.
        GetWebError = True
        Try
            ' The body is always UTF-8 whatever mDefaultEncoding is, and ContentLength takes its
            ' byte count, not its character count.
            Dim mPostData As Byte() = Encoding.UTF8.GetBytes(PostData)
            Dim req As HttpWebRequest = CType(WebRequest.Create(URL), HttpWebRequest)
            req.Timeout = giConnectionTimeOut

            ' A blank proxy string makes the POST connect directly.
            If mProxy.Trim.Length > 0 Then
                req.Proxy = New WebProxy(mProxy)
            End If
            req.Method = "POST"
            req.ContentType = "application/x-www-form-urlencoded"
            req.ContentLength = mPostData.Length
            req.GetRequestStream.Write(mPostData, 0, mPostData.Length)
            req.GetRequestStream.Flush()
            req.GetRequestStream.Close()

            Using sr As New StreamReader(req.GetResponse.GetResponseStream(), mDefaultEncoding, True)
                ' Only the &amp; entity is decoded; all other entities stay as they are.
                WebSource = Replace(sr.ReadToEnd, "&amp;", "&") ' 读取返回数据
                sr.Close()
            End Using
            GetWebError = False
        Catch ex As Exception
            ' On any failure the earlier page is discarded, and ErrorInfo holds the full exception
            ' text.
            WebSource = ""
            ErrorInfo = ex.ToString
        End Try
    End Sub
    ' 进行http get操作，指定代理服务器
    Private Sub mGetWeb(ByRef URL As String)
        ErrorInfo = ""
        GetWebError = True
        Try
            Dim req As HttpWebRequest = CType(WebRequest.Create(URL), HttpWebRequest)

            req.Timeout = giConnectionTimeOut
            ' Unlike the POST path, the proxy is set here without checking for a blank value.
            req.Proxy = New WebProxy(mProxy)

            Using res As HttpWebResponse = CType(req.GetResponse(), HttpWebResponse)

                '开始从源读取文件
                Dim sr As New StreamReader(res.GetResponseStream, mDefaultEncoding, True)
                WebSource = Replace(sr.ReadToEnd, "&amp;", "&")
                sr.Close()
                '读取完成
                res.Close()
            End Using
            GetWebError = False
        Catch ex As Exception
            WebSource = ""
            ErrorInfo = ex.ToString
        End Try
    End Sub

    ' 进行http get操作，不使用代理服务器
    Private Sub mGetWebNoProxy(ByRef URL As String)
        ErrorInfo = ""
        GetWebError = True
        Try
            Dim req As HttpWebRequest = CType(WebRequest.Create(URL), HttpWebRequest)
            req.Timeout = giConnectionTimeOut
            Using res As HttpWebResponse = CType(req.GetResponse(), HttpWebResponse)

                '开始从源读取文件
                Dim sr As New StreamReader(res.GetResponseStream, mDefaultEncoding, True)
                WebSource = Replace(sr.ReadToEnd, "&amp;", "&")
                sr.Close()
                '读取完成
                res.Close()
            End Using
            GetWebError = False
        Catch ex As Exception
            WebSource = ""
            ErrorInfo = ex.ToString
        End Try
    End Sub

    Public Sub LoadWebPost(ByRef URL As String, ByRef PostData As String)
        mFormatURL(URL)
        ' A POST makes a single attempt and leaves the size counters unchanged.
        mGetWebPost(mCurrentURL, PostData)
    End Sub

    Public Sub LoadWeb(ByRef URL As String)
        mFormatURL(URL)
        mGetWeb(mCurrentURL)
        ' Example with 6 tries: after the first failure, up to 6 more requests follow, each about
        ' 500 ms apart, and the loop stops at the first success.
        If GetWebError Then
            Dim Count As Integer
            For Count = 0 To Me.giConnectionTryTimes - 1
                If Not GetWebError Then Exit For
                ' Shows a countdown from Sleep(6) down to Sleep(1); the next mGetWeb call clears
                ' it again.
                ErrorInfo = "Sleep(" + (giConnectionTryTimes - Count).ToString + ")"
                ' Pause is checked both before and after the wait so that a cancel skips the next
                ' request; leaving here also skips the size update.
                If Pause Then Exit Sub
                Delay(500)
                If Pause Then Exit Sub
                mGetWeb(mCurrentURL)
            Next
        End If
        ' Also runs when every attempt failed, in which case WebSource is empty and 0 is added.
        mWebSourceSize = WebSource.Length
        mWebSourceTotalSize = mWebSourceTotalSize + mWebSourceSize
    End Sub
    Public Sub LoadWebNoProxy(ByRef URL As String)
        mFormatURL(URL)
        mGetWebNoProxy(mCurrentURL)
        If GetWebError Then
            Dim Count As Integer
            For Count = 0 To Me.giConnectionTryTimes - 1
                If Not GetWebError Then Exit For
                ErrorInfo = "Sleep(" + (giConnectionTryTimes - Count).ToString + ")"
                If Pause Then Exit Sub
                Delay(500)
                If Pause Then Exit Sub
                mGetWebNoProxy(mCurrentURL)
            Next
        End If
        mWebSourceSize = WebSource.Length
        mWebSourceTotalSize = mWebSourceTotalSize + mWebSourceSize
    End Sub

    ''' <summary>
    ''' Absolute http/https URLs replace mCurrentURL; relative forms need mCurrentURL to already
    ''' hold an absolute URL.
    ''' </summary>
    Private Sub mFormatURL(ByRef URL As String)
        If URL.Length > 0 Then
            If Not URL.ToLower.StartsWith("http://") AndAlso Not URL.ToLower.StartsWith("https://") Then
                If URL.Substring(0, 1) = "/" Then
                    mCurrentURL = mCurrentURL.Substring(0, mCurrentURL.IndexOf("/", 7)) & URL
                Else
                    mCurrentURL = mCurrentURL.Substring(0, mCurrentURL.LastIndexOf("/") + 1) & URL
                End If
            Else : mCurrentURL = URL
            End If
        Else : mCurrentURL = URL
        End If
    End Sub

    ''' <summary>
    ''' Uses the same rules as mFormatURL and also overwrites mCurrentURL, so later relative URLs
    ''' resolve against the result.
    ''' </summary>
    Public Function FormatURL(ByRef URL As String) As String
        If URL.Length > 0 Then
            If Not URL.ToLower.StartsWith("http://") AndAlso Not URL.ToLower.StartsWith("https://") Then
                If URL.Substring(0, 1) = "/" Then
                    mCurrentURL = mCurrentURL.Substring(0, mCurrentURL.IndexOf("/", 7)) & URL
                Else
                    mCurrentURL = mCurrentURL.Substring(0, mCurrentURL.LastIndexOf("/") + 1) & URL
                End If
            Else : mCurrentURL = URL
            End If
        Else : mCurrentURL = URL
        End If
        Return mCurrentURL
    End Function
    Public Sub RefreshWeb()
        ' mCurrentURL is already absolute, so LoadWeb keeps it as it is and fetches again with
        ' retries.
        LoadWeb(mCurrentURL)
    End Sub

    ''' <summary>
    ''' Finds the "[n:...]" marker in WebText that surrounds Position and returns masMURL(n-1), or
    ''' an empty string if none does.
    ''' </summary>
    Public Function GetURLbyPosition(ByVal Position As Integer) As String
        Dim LeftPosition, RightPosition, ColonPosition, ColonPosition2 As Integer
        Dim URLWebTextNo As String

        URLWebTextNo = ""
        ' Position is a 0-based index into WebText.
        If Position < 1 OrElse Position >= WebText.Length Then Return URLWebTextNo
        LeftPosition = WebText.LastIndexOf("[", Position)
        RightPosition = WebText.IndexOf("]", Position)
        ' InStrRev works 1-based; a "]" between the "[" and Position means Position lies outside
        ' any marker.
        If InStrRev(WebText, "]", Position, CompareMethod.Text) > LeftPosition Then
            Return URLWebTextNo
        End If
        ColonPosition2 = InStr(Position, WebText, "[", CompareMethod.Text)
        ' A "[" that opens before the next "]" means Position lies outside any marker.
        If (ColonPosition2 < RightPosition) AndAlso (ColonPosition2 <> 0) Then
            Return URLWebTextNo
        End If

        ' InStr is 1-based, so starting at LeftPosition+1 begins the search at the "[" itself, and
        ' subtracting 1 gives the colon's 0-based index.
        ColonPosition = InStr(LeftPosition + 1, WebText, ":") - 1
        If ColonPosition < 1 OrElse ColonPosition > RightPosition Then
            Return URLWebTextNo
        End If

        Dim sNumber As String
        ' Example: WebText "ab[2:link]cd" with Position 6 gives Left 2, Right 9 and Colon 4, so
        ' sNumber is "2" and masMURL(1) is returned.
        sNumber = WebText.Substring(LeftPosition + 1, ColonPosition - LeftPosition - 1)
        If Not IsNumeric(sNumber) Then
            Return URLWebTextNo
        End If

        Dim iNumberNo As Integer
        iNumberNo = CInt(sNumber) - 1
        If iNumberNo < 0 OrElse iNumberNo >= masMURL.Length Then
            Return URLWebTextNo
        End If

        URLWebTextNo = masMURL(iNumberNo)

        Return URLWebTextNo
    End Function


    ''' <summary>
    ''' A busy wait that calls DoEvents so UI handlers can run during the wait and set Pause, which
    ''' ends the wait at once.
    ''' </summary>
    Private Sub Delay(ByVal MillSecond As Integer)
        Dim oldTime As DateTime = Now
        While (Now.Subtract(oldTime).TotalMilliseconds < MillSecond)
            If Pause Then Exit Sub
            System.Windows.Forms.Application.DoEvents()
        End While
    End Sub

End Class
