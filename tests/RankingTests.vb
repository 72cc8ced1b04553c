'ランキング取得と CSV出力
Public Class RankingTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Quit()
    End Sub

    Private Shared Function Grid(form As Form1) As String()
        ' Each row's cells are joined with "|", so empty cells appear as adjacent bars. The grid's
        ' blank new-row placeholder is skipped.
        Return form.Invoke(Function() form.DataGridView1.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value))).ToArray())
    End Function

    'CSV出力を押し、保存ダイアログにファイル名を入れて保存 (cancel なら取消) します
    Private Shared Sub SaveAs(form As Form1, path As String, Optional cancel As Boolean = False)
        ' BeginInvoke is used because the click opens a modal dialog. Invoke would block the test
        ' thread until that dialog closed.
        form.BeginInvoke(Sub() form.Button3.PerformClick())
        Dim box = Dialog("DialogForm")
        Reply(box, Sub()
                       ' The exact type check and the DropDown style select the editable file-name
                       ' box among the dialog's combo boxes.
                       box.Controls.OfType(Of ComboBox)().Single(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                       If cancel Then box.CancelButton.PerformClick() Else box.AcceptButton.PerformClick()
                   End Sub)
        ' This empty Invoke runs only after the click handler has finished on the UI thread, so
        ' the file has been written (or the message shown) by the time it returns.
        form.Invoke(Sub() Return)
    End Sub

    Private Shared Function NewPath() As String
        ' A unique temp file is used for each save, so one run cannot see another's file.
        Return IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".csv")
    End Function

    <Fact>
    Public Sub ランキング取得で順位ごとに表の行ができる()
        ' Renaming the second product shows that titles are taken from the page text.
        Page = Ranking(3).Replace(">商品その2<", ">速読<")
        Dim form = Start()
        form.Invoke(Sub()
                        form.TextBox2.Text = "me77"
                        form.Button2.PerformClick()
                    End Sub)
        ' Row 1 comes from afi id 501 and the code "me77": aid=me77&iid=501. The price keeps its
        ' comma, and the columns for seller, author and keyword are empty.
        Assert.Equal({"商品その1|http://www.infotop.jp/item/1|1,980|||http://www.infotop.jp/click.php?aid=me77&iid=501|",
                      "速読|http://www.infotop.jp/item/2|2,980|||http://www.infotop.jp/click.php?aid=me77&iid=502|",
                      "商品その3|http://www.infotop.jp/item/3|3,980|||http://www.infotop.jp/click.php?aid=me77&iid=503|"}, Grid(form))
    End Sub

    <Fact>
    Public Sub 収集する順位で行数が決まり0や空なら20位で多くても100位まで()
        Page = Ranking(105)
        Dim form = Start()
        '収集する順位を入れてランキング取得を押し、表の行を返します
        Dim rows = Function(count As String) As String()
                       form.Invoke(Sub()
                                       form.TextBox3.Text = count
                                       form.Button2.PerformClick()
                                   End Sub)
                       Return Grid(form)
                   End Function
        ' With 105 items: "2" gives 2 rows, "0" and "" give 20 rows, and "150" is capped at 100.
        Assert.Equal(2, rows("2").Length)
        Assert.Equal(20, rows("0").Length)
        ' After "0", the last row is the 20th product, so the first 20 are kept in page order.
        Assert.StartsWith("商品その20|", Grid(form).Last())
        Assert.Equal(20, rows("").Length)
        Assert.Equal(100, rows("150").Length)
    End Sub

    <Fact>
    Public Sub CSV出力で選んだ区切り文字のShiftJISファイルができる()
        Page = Ranking(2)
        Dim form = Start()
        Dim path = NewPath()
        form.Invoke(Sub()
                        form.TextBox2.Text = "me77"
                        ' Asking for 150 while the page has only 2 items still gives just those 2
                        ' rows.
                        form.TextBox3.Text = "150"
                        form.Button2.PerformClick()
                        form.RadioButton4.Checked = True
                    End Sub)
        SaveAs(form, path)
        ' RadioButton4 selects ";". In the file the price loses its comma (1980) and the title is
        ' quoted, unlike in the grid.
        Assert.Equal({"タイトル;販売ページ;価格;販売者;著者;アフィリリンク;キーワード",
                      """商品その1"";http://www.infotop.jp/item/1;1980;;;http://www.infotop.jp/click.php?aid=me77&iid=501;",
                      """商品その2"";http://www.infotop.jp/item/2;2980;;;http://www.infotop.jp/click.php?aid=me77&iid=502;"},
                     IO.File.ReadAllLines(path, Text.Encoding.GetEncoding("Shift-JIS")))
    End Sub

    <Fact>
    Public Sub CSV出力の区切り文字はカンマTABスペースで何も選ばなければカンマ()
        Page = Ranking(1)
        Dim form = Start()
        form.Invoke(Sub() form.Button2.PerformClick())
        For Each choice In {New With {.Button = form.RadioButton1, .Delimiter = ","}, New With {.Button = form.RadioButton2, .Delimiter = vbTab},
                            New With {.Button = form.RadioButton3, .Delimiter = " "}, New With {.Button = CType(Nothing, RadioButton), .Delimiter = ","}}
            Dim path = NewPath()
            form.Invoke(Sub()
                            For Each other In {form.RadioButton1, form.RadioButton2, form.RadioButton3, form.RadioButton4}
                                other.Checked = False
                            Next
                            If choice.Button IsNot Nothing Then choice.Button.Checked = True
                        End Sub)
            SaveAs(form, path)
            Assert.Equal(String.Join(choice.Delimiter, {"タイトル", "販売ページ", "価格", "販売者", "著者", "アフィリリンク", "キーワード"}), IO.File.ReadAllLines(path, Text.Encoding.GetEncoding("Shift-JIS"))(0))
        Next
    End Sub

    <Fact>
    Public Sub CSV出力はランキング前と取消のとき知らせて何も書かない()
        Page = Ranking(1)
        Dim form = Start()
        ' This presses CSV output before any ranking has been fetched; BeginInvoke is used because
        ' a modal MessageBox follows.
        form.BeginInvoke(Sub() form.Button3.PerformClick())
        Assert.Equal("ランキングデータを取り込んで下さい", MessageText())
        ' The ranking button is pressed only once the browser exposes a Document.
        Assert.True(WaitFor(Function() form.Invoke(Function() form.WebBrowser1.Document IsNot Nothing)))
        form.Invoke(Sub() form.Button2.PerformClick())
        Dim path = NewPath()
        SaveAs(form, path, cancel:=True)
        ' Cancelling the save dialog reports a file error and must leave no file at the chosen
        ' path.
        Assert.Equal("Fail! File Open Error", MessageText())
        Assert.False(IO.File.Exists(path))
    End Sub
End Class
