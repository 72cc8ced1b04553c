''' <summary>
''' Loads a ranking web page into the browser when the form is first shown, then on Button2 parses
''' the page's body HTML line by line into four parallel arrays (title, link, price, item id) and
''' fills the grid. Button3 writes the same arrays to a delimited Shift-JIS file. Ranks are stored
''' from index 1 up to the count from getjuni, which is capped at 100 to fit the arrays. The arrays
''' are shared form state, so Button3 has data only after Button2 has run.
''' </summary>
Public Class Form1
    Public Property DocumentText As String
    Dim FullPaths As New ArrayList
    Dim done As Boolean
    Dim title(100) As String
    Dim link(100) As String
    Dim kakaku(100) As String
    Dim iid(100) As String

    Private Sub WebBrowser1_DocumentComplete(ByVal pDisp As Object, ByVal URL As Object)

    End Sub

    ''' <summary>
    ''' Spins on DoEvents until the browser is idle and the page is complete, so the label stays
    ''' visible for the whole load while the window still handles messages.
    ''' </summary>
    Private Sub Form1_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Label1.Visible = True
        WebBrowser1.Navigate("http://www.infotop.jp/afi/index/ranking?SALE_ID_I=&CATEGORY_ID_I=")

        While WebBrowser1.IsBusy
            My.Application.DoEvents()
        End While

        While WebBrowser1.ReadyState <> WebBrowserReadyState.Complete
            My.Application.DoEvents()
        End While
        Label1.Visible = False
    End Sub


    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim title_head As String
        ' The HTML is parsed from TextBox1 rather than read directly, so the box also shows the
        ' exact source that was scanned.
        TextBox1.Text = WebBrowser1.Document.Body.OuterHtml
        Dim line As String
        Dim i, jj As Long
        Dim tate As Long
        'ランキング収集数
        tate = getjuni()

        Dim reader As New System.IO.StringReader(TextBox1.Text)
        '配列を初期化する
        For i = 0 To 100
            title(i) = ""
            link(i) = ""
            kakaku(i) = ""
            iid(i) = ""
        Next i

        Dim sw As Long
        Dim step_kk As Long
        sw = 0
        step_kk = 1
        i = 1
        DataGridView1.Rows.Clear()
        ' Works as a state machine: sw turns on after the heading line, and i cycles 1 (title and
        ' link cell), 2 (price cell), 3 (id cell). Each full cycle fills one rank and advances
        ' step_kk.
        Do While reader.Peek > -1
            line = reader.ReadLine
            If sw = 1 Then
                Select Case i
                    Case 1
                        If InStr(line, "<td") > 0 Then
                            title(step_kk) = cutdata(line, 2)
                            link(step_kk) = cutdata(line, 1)
                            title_head = Mid(title(step_kk), 1, 4)
                            ' A title cell starting with an image tag is taken as the end of the
                            ' ranking. For example, at step_kk 8, tate becomes 7 and that slot is
                            ' cleared.
                            If title_head = "<img" Then
                                tate = step_kk - 1
                                sw = 0
                                title(step_kk) = ""
                                link(step_kk) = ""
                            Else
                                i = 2
                            End If
                        End If
                    Case 2
                        If InStr(line, "<td>") > 0 Then
                            kakaku(step_kk) = cutdata(line, 3)
                            i = 3
                        End If
                    Case 3
                        If InStr(line, "<td") > 0 Then
                            iid(step_kk) = cutdata(line, 4)
                            i = 1
                            step_kk = step_kk + 1
                            ' Stops once the last requested rank is filled. With tate 20, parsing
                            ' ends when step_kk reaches 21.
                            If step_kk = tate + 1 Then
                                sw = 0
                            End If
                        End If
                End Select
            End If
            'ランキング開始行を検出
            If InStr(line, "売り上げランキング") Then
                sw = 1
            End If
        Loop
        reader.Close()
        Dim affiriy As String
        ' The item id is appended to this prefix for each row.
        affiriy = "http://www.infotop.jp/click.php?aid=" + TextBox2.Text + "&iid="

        For jj = 1 To tate
            DataGridView1.Rows.Add(title(jj), link(jj), kakaku(jj), "", "", affiriy + iid(jj), "")
        Next jj

    End Sub
    ''' <summary>
    ''' Cuts the text between two markers. Because Substring takes a start and a length, sue is
    ''' turned from a position into a length. For example, with case 3 on
    ''' "&lt;td&gt;1,980&lt;/td&gt;", stp becomes 4 and sue becomes 9-4=5, giving "1,980".
    ''' </summary>
    Private Function cutdata(data As String, nn As Long) As String
        Dim stp As Long
        Dim sue As Long
        Select Case nn
            Case 1
                'リンクタグ
                stp = data.IndexOf("href=")
                sue = data.IndexOf("target")
                ' Skips the six characters href=" and ends two characters before "target",
                ' dropping the closing quote and space.
                stp = stp + 6
                sue = sue - stp - 2
            Case 2
                'タイトル
                stp = data.IndexOf("blank"">")
                ' The cut keeps the ">", so start 1 skips it. For ">Name</a>", sue is 4-... giving
                ' "Name".
                data = data.Substring(stp + 6)
                sue = data.IndexOf("</a>")
                stp = 1
                sue = sue - 1
            Case 3
                '価格
                stp = data.IndexOf("<td>")
                sue = data.IndexOf("</td>")
                stp = stp + 4
                sue = sue - stp
            Case 4
                'アフィリコード
                stp = data.IndexOf("id=")
                sue = data.IndexOf("target")
                stp = stp + 3
                sue = sue - stp - 2
        End Select
        cutdata = data.Substring(stp, sue)
    End Function
    ''' <summary>
    ''' Searches depth first and returns the first element whose tag name matches, ignoring case.
    ''' Each element is checked before its children, and Nothing is returned when no element
    ''' matches. Because hElmTemp is an Object, tagname and children are resolved at run time.
    ''' </summary>
    Private Function FncTagNameSearch(ByVal sName As String, ByVal forms As HtmlElementCollection, ByVal iDepth As Integer) As HtmlElement

        Dim sTagName As String
        Dim hElmTemp As Object
        Dim hElmList As HtmlElement

        For Each hElmTemp In forms

            'HTML要素のタグ名を取得
            sTagName = hElmTemp.tagname
            If sTagName.ToUpper() = sName.ToUpper() Then
                '名前が一致する場合
                FncTagNameSearch = hElmTemp
                Exit Function
            Else
                '子HTML要素がある場合
                If hElmTemp.children.Count <> 0 Then
                    'さらに再帰
                    hElmList = FncTagNameSearch(sName, hElmTemp.Children, iDepth + 1)
                    If hElmList Is Nothing = False Then
                        '戻り値がNONNULLの場合
                        FncTagNameSearch = hElmList
                        Exit Function
                    End If
                End If
            End If
        Next
        Return Nothing

    End Function

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim nx As Long
        Dim tate As Long
        Dim affiriy As String
        Dim data_moji As String
        Dim kugiri As String
        Dim ss_SaveFileName As String

        'ランキング収集数
        tate = getjuni()
        ' Requires Button2 to have run, judged by whether the first rank is filled.
        If title(1) = "" Then
            MessageBox.Show("ランキングデータを取り込んで下さい")
            Exit Sub
        End If
        Dim sfd As New System.Windows.Forms.SaveFileDialog()

        sfd.Title = "ＣＳＶファイル保存"
        '[ファイルの種類]
        sfd.Filter = "テキスト ファイル|*.csv;*.log|すべてのファイル|*.*"

        If sfd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            'OKボタンがクリックされたとき
            ss_SaveFileName = sfd.FileName
            sfd.Dispose()
        Else
            sfd.Dispose()
            MessageBox.Show("Fail! File Open Error")
            Exit Sub
        End If

        affiriy = "http://www.infotop.jp/click.php?aid=" + TextBox2.Text + "&iid="
        kugiri = ","
        If RadioButton1.Checked = True Then
            kugiri = ","
        End If
        If RadioButton2.Checked = True Then
            kugiri = vbTab
        End If
        If RadioButton3.Checked = True Then
            kugiri = " "
        End If
        If RadioButton4.Checked = True Then
            kugiri = ";"
        End If
        ' False overwrites any existing file.
        Dim sw As New System.IO.StreamWriter(ss_SaveFileName, False, System.Text.Encoding.GetEncoding("Shift-JIS"))

        data_moji = "タイトル" & kugiri & "販売ページ" & kugiri & "価格" & kugiri & "販売者" & kugiri & "著者" & kugiri & "アフィリリンク" & kugiri & "キーワード"
        sw.WriteLine(data_moji)
        For nx = 1 To tate
            ' tate is read again here, not the shortened value from Button2, so ranks past the
            ' parsed ones are empty and skipped.
            If title(nx) = "" Then
                Continue For
            End If
            ' Commas are removed from the price, so "1,980" becomes 1980 and cannot split a
            ' comma-separated field. The seller, author and keyword columns are left empty.
            data_moji = """" & title(nx) & """" & kugiri & link(nx) & kugiri & Replace(kakaku(nx), ",", "") & kugiri & kugiri & kugiri & affiriy & iid(nx) & kugiri
            sw.WriteLine(data_moji)
        Next nx
        sw.Close()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    Private Sub clickcheck(sender As Object, e As EventArgs) Handles RadioButton1.Click, RadioButton2.Click, RadioButton3.Click, RadioButton4.Click, RadioButton4.CheckedChanged

    End Sub
    ''' <summary>
    ''' Both buttons call this, so the count is read from TextBox3 at each click.
    ''' </summary>
    Private Function getjuni() As Long
        Dim juni As Long
        ' Int drops any fraction, so "25.7" gives 25; 0, an empty box or text that is not a
        ' number falls back to 20 rows, and more than 100 is cut to the 100 slots.
        If IsNumeric(TextBox3.Text) Then
            juni = CLng(Int(TextBox3.Text))
        End If
        If juni = 0 Then
            juni = 20
        End If
        If juni > 100 Then
            juni = 100
        End If
        getjuni = juni
    End Function
End Class
