'起動、アフィリコードの保存、終了
Public Class ProgramTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit runs Dispose after each test. Set releases any answer a test held back, and Quit
    ''' closes the app so the next test launches a fresh one.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Answer.Set()
        Quit()
    End Sub

    <Fact>
    Public Sub 起動するとForm1がランキングページを読み込み中と出して開く()
        Page = Ranking(1)
        LastRequest = Nothing
        ' The page is held back so that the "loading" label can still be checked before any page
        ' arrives.
        Answer.Reset()
        Dim form = Launch()
        Assert.True(WaitFor(Function() LastRequest IsNot Nothing AndAlso LastRequest.StartsWith("GET " & RankingUrl & " ")))
        Assert.True(form.Invoke(Function() form.Label1.Visible))
        Answer.Set()
        Assert.True(WaitFor(Function() form.Invoke(Function() Not form.Label1.Visible)))
        Assert.Equal(WebBrowserReadyState.Complete, form.Invoke(Function() form.WebBrowser1.ReadyState))
        Assert.Contains("売り上げランキング", form.Invoke(Function() form.WebBrowser1.Document.Body.OuterHtml))
    End Sub

    <Fact>
    Public Sub アフィリコードは終了時に保存され次の起動で出る()
        Dim code = "c" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim form = Start()
        form.Invoke(Sub() form.TextBox2.Text = code)
        Assert.True(Quit())
        ' The saved code is reread from storage here, in the same process that runs the app.
        WindowsApplication1.My.MySettings.Default.Reload()
        form = Start()
        Assert.Equal(code, form.Invoke(Function() form.TextBox2.Text))
    End Sub

    <Fact>
    Public Sub 終了ボタンでウィンドウが閉じてプログラムが終わる()
        Start()
        Assert.True(Quit())
        Assert.Empty(Application.OpenForms.OfType(Of Form1)())
    End Sub
End Class
