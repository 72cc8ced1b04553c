'テストの土台: ランキングサイトの代わりに 127.0.0.1 でページを返し (http_proxy でそこへ向けます)、
'アプリを本物と同じ入口 (My アプリケーションの Main) から別スレッドで起動して、その Form1 を渡します。
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Program
    ''' <summary>
    ''' Tests expect the first request line to be "GET " followed by this absolute URL. A request
    ''' sent through a proxy carries the full URL, query string included, so this must match it
    ''' character for character.
    ''' </summary>
    Public Const RankingUrl As String = "http://www.infotop.jp/afi/index/ranking?SALE_ID_I=&CATEGORY_ID_I="
    '次に返すページと、最後に届いた要求行
    Public Page As String = "<body></body>"
    Public LastRequest As String
    'Reset すると、Set されるまでページを返しません
    Public ReadOnly Answer As New ManualResetEvent(True)
    Private listener As Net.Sockets.TcpListener
    Private runner As Thread

    Private Sub Serve()
        ' Serve runs once per process, and later launches reuse the port. The environment
        ' variables must be set before the app first creates its browser and WebClient.
        If listener IsNot Nothing Then Return
        ' Port 0 lets the OS choose a free port; the actual port is then read back from
        ' LocalEndpoint.
        listener = New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & CType(listener.LocalEndpoint, Net.IPEndPoint).Port)
        Environment.SetEnvironmentVariable("MONO_BROWSER_ENGINE", "webkit")
        Dim server As New Thread(
            Sub()
                Do
                    Using client = listener.AcceptTcpClient(), stream = client.GetStream()
                        Dim reader As New IO.StreamReader(stream)
                        LastRequest = reader.ReadLine()
                        ' This skips the headers up to the blank line. At end of stream ReadLine
                        ' gives Nothing, and in VB Nothing equals "", so the loop also stops
                        ' there.
                        Do While reader.ReadLine() <> ""
                        Loop
                        Answer.WaitOne()
                        ' The reply is HTTP/1.0 with no Content-Length, so the body ends when End
                        ' Using closes the connection. Connections are served one at a time.
                        Dim bytes = Text.Encoding.UTF8.GetBytes("HTTP/1.0 200 OK" & vbCrLf & "Content-Type: text/html; charset=utf-8" & vbCrLf & vbCrLf & Page)
                        stream.Write(bytes, 0, bytes.Length)
                    End Using
                Loop
            End Sub)
        server.IsBackground = True
        server.Start()
    End Sub

    '3 行で 1 位分: タイトルと販売ページ、価格、アフィリ ID。最後の行はタイトルが <img で始まります
    Public Function Ranking(count As Integer) As String
        Dim rows As String = ""
        For n = 1 To count
            ' For example, n = 2 gives item/2, price "2,980" and afi id 502. After all the rows
            ' comes the "next" row, whose link holds an image.
            rows &= "<tr>" & vbLf & "<td class=""t""><a href=""http://www.infotop.jp/item/" & n & """ target=""_blank"">商品その" & n & "</a></td>" & vbLf &
                "<td>" & n & ",980</td>" & vbLf & "<td class=""a""><a href=""http://www.infotop.jp/afi?id=" & (500 + n) & """ target=""_blank"">紹介</a></td>" & vbLf & "</tr>" & vbLf
        Next
        Return "<html><head><title>ランキング</title></head>" & vbLf & "<body>" & vbLf & "<table>" & vbLf & "<tr><th>売り上げランキング</th></tr>" & vbLf & rows &
            "<tr><td><a href=""http://www.infotop.jp/next"" target=""_blank""><img src=""next.gif""></a></td></tr>" & vbLf & "</table>" & vbLf & "</body></html>"
    End Function

    Public Function WaitFor(check As Func(Of Boolean)) As Boolean
        ' The wait polls every 50 ms for up to 30 s. It returns False instead of throwing, so
        ' callers wrap it in Assert.True.
        Dim limit = DateTime.Now.AddSeconds(30)
        Do Until check()
            If DateTime.Now > limit Then Return False
            Thread.Sleep(50)
        Loop
        Return True
    End Function

    'プログラムを起動し、Form1 が出たところで返します
    Public Function Launch() As Form1
        Dim form As Form1 = Nothing
        Serve()
        runner = New Thread(
            Sub()
                'Mono の WindowsFormsSynchronizationContext は最初の UI スレッドにしか戻さないので、起動ごとにこのスレッドへ向け直します
                Dim marshal As New Control()
                marshal.CreateControl()
                ' This sets a private static field of Mono's WindowsFormsSynchronizationContext,
                ' so it depends on Mono's own implementation.
                GetType(WindowsFormsSynchronizationContext).GetField("invoke_control", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, marshal)
                ' This call blocks for the app's whole life. The runner thread ends only when the
                ' app exits, which is what Quit joins on.
                GetType(Form1).Assembly.EntryPoint.Invoke(Nothing, {New String() {}})
            End Sub)
        runner.Start()
        Assert.True(WaitFor(Function()
                                form = Application.OpenForms.OfType(Of Form1)().FirstOrDefault()
                                ' The form needs a handle before form.Invoke can be used on it.
                                Return form IsNot Nothing AndAlso form.IsHandleCreated
                            End Function))
        Return form
    End Function

    'プログラムを起動し、ページの読み込みが終わったところで返します
    Public Function Start() As Form1
        Dim form = Launch()
        Assert.True(WaitFor(Function() form.Invoke(Function() form.WebBrowser1.ReadyState = WebBrowserReadyState.Complete AndAlso Not form.Label1.Visible)))
        Return form
    End Function

    '終了ボタンを押し、プログラムが終わったかどうかを返します
    Public Function Quit() As Boolean
        Dim form = Application.OpenForms.OfType(Of Form1)().FirstOrDefault()
        If form IsNot Nothing Then form.Invoke(Sub() form.Button4.PerformClick())
        ' If the app was never launched, Quit returns True. Otherwise it waits up to 30 s for the
        ' app thread to end.
        Return runner Is Nothing OrElse runner.Join(30000)
    End Function

    'Form1 の上に出たモーダルのダイアログを型の名前 (Mono では保存ダイアログが DialogForm、MessageBox が MessageBoxForm) で待って返します
    Public Function Dialog(typeName As String) As Form
        Dim found As Form = Nothing
        Assert.True(WaitFor(Function()
                                ' Checking Visible skips forms that are hidden or already done
                                ' with.
                                found = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = typeName AndAlso f.Visible)
                                Return found IsNot Nothing
                            End Function))
        Return found
    End Function

    'ダイアログを操作し、そのモーダルのループが終わる (Mono はそこでハンドルを壊します) まで待ちます
    Public Sub Reply(box As Form, action As Action)
        box.Invoke(action)
        ' Waiting for the handle to be destroyed ensures that the next Dialog call cannot find
        ' this same box again.
        Assert.True(WaitFor(Function() Not box.IsHandleCreated))
    End Sub

    '出た MessageBox の文を読んで閉じます
    Public Function MessageText() As String
        Dim box = Dialog("MessageBoxForm")
        ' msgbox_text is a private field of Mono's MessageBoxForm, so it is read before the box is
        ' closed.
        Dim text = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)
        Reply(box, Sub() box.Close())
        Return text
    End Function
End Module
