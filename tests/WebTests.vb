''' <summary>cLW_MobileGetWeb, the fetcher the query uses.</summary>
Public Class WebTests

    <Fact>
    Public Sub GetDirect_ReadsThePage_AndCountsWhatWasRead()
        ' Loading twice on one instance doubles VarWebTotalSize, so it adds up each page read,
        ' while VarWebSize holds only the last page's length.
        Dim Web As New cLW_MobileGetWeb
        Dim Url As String = "http://" & TimeServerProxy() & "/"
        Web.LoadWebNoProxy(Url)
        Assert.False(Web.GetWebError)
        Assert.Contains("<h2>", Web.WebSource)
        Assert.Equal(Web.WebSource.Length, Web.VarWebSize)
        Web.LoadWebNoProxy(Url)
        Assert.Equal(2 * Web.VarWebSize, Web.VarWebTotalSize)
    End Sub

    <Fact>
    Public Sub GetThroughAClosedProxy_RetriesThenFailsWithNothingRead()
        Dim Web As New cLW_MobileGetWeb
        ' Mono never sends a loopback address to a proxy, so the page asked for is elsewhere.
        Web.VarProxy = "127.0.0.1:" & FreePort()
        ' Two tries must take at least 1000 ms in all, and the failed load leaves an empty source
        ' and a total of 0.
        Web.VarConnectionTryTimes = 2
        Dim Started As Date = Now
        Web.LoadWeb("http://time.example/")
        Assert.True(Now.Subtract(Started).TotalMilliseconds >= 2 * 500)
        Assert.True(Web.GetWebError)
        Assert.NotEmpty(Web.ErrorInfo)
        Assert.Equal("", Web.WebSource)
        Assert.Equal(0, Web.VarWebTotalSize)
    End Sub

    <Fact>
    Public Sub FormatURL_ResolvesRelativeLinksAgainstTheCurrentPage()
        Dim Web As New cLW_MobileGetWeb
        ' Order matters: each result becomes the page the next call resolves against, so a
        ' root-relative path keeps only the host, and a bare name then lands in that second
        ' result's folder.
        Assert.Equal("http://127.0.0.1/a/b.html", Web.FormatURL("http://127.0.0.1/a/b.html"))
        Assert.Equal("http://127.0.0.1/c/d.html", Web.FormatURL("/c/d.html"))
        Assert.Equal("http://127.0.0.1/c/next.html", Web.FormatURL("next.html"))
    End Sub
End Class
