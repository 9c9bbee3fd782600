''' <summary>
''' The ranking runs, through the stand-in search server (its listings.txt) and browser engine.
''' </summary>
Public Class RankingTests

    Private Const Header As String = "キーワード,ヘッダー,右側面,フッター,一般検索,MEO,キーワード,ヘッダー,右側面,フッター,一般検索,MEO"

    ''' <summary>
    ''' Starts the search server once, Yahoo's location 東京都, and points the process's proxy and
    ''' browser engine at the stand-ins, as start.sh does.
    ''' </summary>
    Shared Sub New()
        Dim port As Integer = FreePort()
        ' A local, as the server's thread must not wait for this type's initialization.
        Dim args As String() = {port.ToString(), "東京都"}
        Dim server As New Threading.Thread(Sub() SearchServer.SearchServer.Main(args)) With {.IsBackground = True}
        server.Start()
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & port)
        Environment.SetEnvironmentVariable("MONO_BROWSER_ENGINE", "webkit")
        ' Waits until the server answers.
        Using client As New WebClient With {.Proxy = New WebProxy("127.0.0.1", port)}
            For attempt As Integer = 1 To 50
                Try
                    client.DownloadString("http://www.yahoo.co.jp/")
                    Exit For
                Catch ex As WebException
                    Threading.Thread.Sleep(100)
                End Try
            Next
        End Using
    End Sub

    Private Shared Function FreePort() As Integer
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
    End Function

    ''' <summary>
    ''' Runs a check with the keywords as the saved list, no wait, and a new output folder. Returns the
    ''' messages shown and the CSV's lines (Nothing when no file was written).
    ''' </summary>
    Private Function Check(google As Boolean, location As String, ParamArray keywords As String()) As Tuple(Of List(Of String), String())
        Dim settings = Fresh()
        settings.ListFilename = TempFile(keywords)
        settings.OutputFolder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
        Dim messages As List(Of String)
        Using form As MainForm = Shown()
            form.LocationTextBox.Text = location
            form.URLTextBox.Text = "ramen-taro.example"
            form.URLTextBox2.Text = "ramen-hanako.example"
            form.RadioButton2.Checked = google
            messages = Answer(Sub() form.Button1.PerformClick())
        End Using
        Dim csv As String = Path.Combine(settings.OutputFolder, Now.ToString("yyyyMMdd") & If(google, "Google", "Yahoo") & location & ".csv")
        Return Tuple.Create(messages, If(File.Exists(csv), File.ReadAllLines(csv, Encoding.GetEncoding(932)), Nothing))
    End Function

    <Fact>
    Public Sub YahooRunWritesTheRanksOfBothUrls()
        Dim result = Check(False, "東京都", "ラーメン", "歯医者")
        Assert.Equal({"終了しました"}, result.Item1)
        Assert.Equal({"検索サイト:Yahoo!　現在地:東京都", ",検索URL１:ramen-taro.example,,,,,検索URL２:ramen-hanako.example", Header,
                      "ラーメン,1,0,-1,2,0,ラーメン,0,1,-1,1,0", "歯医者,0,-1,0,2,0,歯医者,0,-1,0,0,0"}, result.Item2)
    End Sub

    <Fact>
    Public Sub YahooRunStopsWhenYahooIsElsewhere()
        Dim result = Check(False, "大阪府", "ラーメン")
        Assert.Equal({"現在地が異なります。このまま画面を操作し、設定してください。"}, result.Item1)
        Assert.Null(result.Item2)
    End Sub

    <Fact>
    Public Sub GoogleRunSetsTheLocationAndRanksWebAndMapApart()
        Dim result = Check(True, "東京都", "ラーメン")
        Assert.Equal({"終了しました"}, result.Item1)
        Assert.Equal({"検索サイト:google　現在地:東京都", ",検索URL１:ramen-taro.example,,,,,検索URL２:ramen-hanako.example", Header,
                      "ラーメン,1,0,-1,2,1,ラーメン,0,1,-1,1,0"}, result.Item2)
    End Sub

    <Fact>
    Public Sub RunStopsWhenTheEngineShowsNoLocation()
        ' The engines cannot be reached, so the browser shows its error page in place of theirs.
        Dim proxy As IWebProxy = WebRequest.DefaultWebProxy
        WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", FreePort())
        Try
            For Each google As Boolean In {False, True}
                Dim result = Check(google, "東京都", "ラーメン")
                Assert.Equal({"現在地が異なります。このまま画面を操作し、設定してください。"}, result.Item1)
                Assert.Null(result.Item2)
            Next
        Finally
            WebRequest.DefaultWebProxy = proxy
        End Try
    End Sub

    <Fact>
    Public Sub RunWithoutLocationIsRefused()
        Dim result = Check(False, "", "ラーメン")
        Assert.Equal({"現在地が設定されていません。"}, result.Item1)
        Assert.Null(result.Item2)
    End Sub
End Class
