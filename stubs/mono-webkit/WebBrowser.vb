' 描画エンジンの代役 (stand-in) です。本物のエンジンではなく、画面には何も描きません。
' Mono の System.Windows.Forms.WebBrowser は MONO_BROWSER_ENGINE=webkit のとき、exe の隣の
' mono-webkit.dll からこのクラスを作ります。Navigate されたページを WebClient で取得し
' (http_proxy に従います)、その <body>…</body> を受け取ったまま Document.Body.OuterHTML として返します。
' 名前が Unused で始まるメンバーはインターフェイスを満たすためだけのもので、何もしません。

Public Class WebBrowser
    Implements IWebBrowser, INavigation

    Public Event UnusedNodeEvent As NodeEventHandler Implements IWebBrowser.KeyDown, IWebBrowser.KeyPress, IWebBrowser.KeyUp, IWebBrowser.MouseClick, IWebBrowser.MouseDoubleClick, IWebBrowser.MouseDown, IWebBrowser.MouseEnter, IWebBrowser.MouseLeave, IWebBrowser.MouseMove, IWebBrowser.MouseUp
    Public Event UnusedFocus As EventHandler Implements IWebBrowser.Focus
    Public Event UnusedCreateNewWindow(sender As Object, e As CreateNewWindowEventArgs) Implements IWebBrowser.CreateNewWindow
    Public Event UnusedAlert As AlertEventHandler Implements IWebBrowser.Alert
    Public Event LoadStarted As LoadStartedEventHandler Implements IWebBrowser.LoadStarted
    Public Event LoadCommited As LoadCommitedEventHandler Implements IWebBrowser.LoadCommited
    Public Event UnusedProgressChanged As ProgressChangedEventHandler Implements IWebBrowser.ProgressChanged
    Public Event LoadFinished As LoadFinishedEventHandler Implements IWebBrowser.LoadFinished
    Public Event UnusedStatusChanged As StatusChangedEventHandler Implements IWebBrowser.StatusChanged
    Public Event UnusedSecurityChanged As SecurityChangedEventHandler Implements IWebBrowser.SecurityChanged
    Public Event UnusedContextMenuShown As ContextMenuEventHandler Implements IWebBrowser.ContextMenuShown
    Public Event UnusedNavigationRequested As NavigationRequestedEventHandler Implements IWebBrowser.NavigationRequested

    Public Property Document As IDocument Implements IWebBrowser.Document
    Public Property UnusedOffline As Boolean Implements IWebBrowser.Offline
    Public ReadOnly Property UnusedFlag As Boolean Implements IWebBrowser.Initialized, INavigation.CanGoBack, INavigation.CanGoForward
    Public ReadOnly Property UnusedWindow As IWindow Implements IWebBrowser.Window
    Public ReadOnly Property UnusedHistoryCount As Integer Implements INavigation.HistoryCount

    Public ReadOnly Property Navigation As INavigation Implements IWebBrowser.Navigation
        Get
            Return Me
        End Get
    End Property

    'True を返さないと Mono はイベントをつなぎません
    Public Function Load(handle As IntPtr, width As Integer, height As Integer) As Boolean Implements IWebBrowser.Load
        ' Unlike a real engine, this creates no native view for the handle and ignores the width
        ' and height, so nothing ever appears in the control's window.
        Return True
    End Function

    'ページを UI を止めずに取得し、取得できなければ空のページで読み込みを終えます
    Public Sub Go(url As String) Implements INavigation.Go
        Dim uri As String = New Uri(url).AbsoluteUri
        Dim client As New WebClient()
        RaiseEvent LoadStarted(Me, New LoadStartedEventArgs(uri, ""))
        client.Encoding = Text.Encoding.UTF8
        AddHandler client.DownloadStringCompleted,
            Sub(sender As Object, e As DownloadStringCompletedEventArgs)
                Document = New Document(If(e.Error Is Nothing, e.Result, ""), uri)
                ' The stub raises LoadCommited and LoadFinished back to back, only after the whole
                ' page has arrived, with no ProgressChanged in between. A real engine reports
                ' progress while the bytes are still coming in.
                RaiseEvent LoadCommited(Me, New LoadCommitedEventArgs(uri))
                RaiseEvent LoadFinished(Me, New LoadFinishedEventArgs(uri))
                client.Dispose()
            End Sub
        client.DownloadStringAsync(New Uri(uri))
    End Sub

    '再読み込みは今のページを取り直します (Mono の WebBrowser.Refresh がこれを呼びます)
    Public Sub Reload(opt As ReloadOption) Implements INavigation.Reload
        ' The reload option is ignored here, so every reload is a fresh download through WebClient
        ' and the proxy. Before the first page has loaded, a reload does nothing at all.
        If Document IsNot Nothing Then Go(Document.Url)
    End Sub

    Public Sub UnusedAction() Implements IWebBrowser.Shutdown, IWebBrowser.FocusOut, IWebBrowser.Activate, IWebBrowser.Deactivate, INavigation.Home, INavigation.Reload, INavigation.Stop
    End Sub
    Public Sub UnusedFocusIn(focus As FocusOption) Implements IWebBrowser.FocusIn
    End Sub
    Public Sub UnusedResize(width As Integer, height As Integer) Implements IWebBrowser.Resize
    End Sub
    Public Sub UnusedRender(data As Byte()) Implements IWebBrowser.Render
    End Sub
    Public Sub UnusedScript(text As String) Implements IWebBrowser.Render, IWebBrowser.ExecuteScript
    End Sub
    Public Sub UnusedRender(html As String, uri As String, contentType As String) Implements IWebBrowser.Render
    End Sub
    Public Function UnusedMove() As Boolean Implements INavigation.Back, INavigation.Forward
    End Function
    Public Sub UnusedGo(index As Integer) Implements INavigation.Go
    End Sub
    Public Sub UnusedGo(index As Integer, relative As Boolean) Implements INavigation.Go
    End Sub
    Public Sub UnusedGo(url As String, flags As LoadFlags) Implements INavigation.Go
    End Sub
End Class

'DOM ノードの共通部分 (Document と Element がこれを引き継ぎます)
Public Class Node
    Implements INode

    Public Event UnusedNodeEvent As NodeEventHandler Implements INode.Click, INode.DoubleClick, INode.KeyDown, INode.KeyPress, INode.KeyUp, INode.MouseDown, INode.MouseEnter, INode.MouseLeave, INode.MouseMove, INode.MouseOver, INode.MouseUp, INode.OnFocus, INode.OnBlur

    Public ReadOnly Property UnusedAttributes As IAttributeCollection Implements INode.Attributes
    Public ReadOnly Property UnusedChildNodes As INodeList Implements INode.ChildNodes
    Public ReadOnly Property UnusedRelative As INode Implements INode.FirstChild, INode.LastChild, INode.Next, INode.Parent, INode.Previous
    Public ReadOnly Property UnusedLocalName As String Implements INode.LocalName
    Public ReadOnly Property UnusedOwner As IDocument Implements INode.Owner
    Public ReadOnly Property UnusedType As NodeType Implements INode.Type
    Public Property UnusedValue As String Implements INode.Value
    Public ReadOnly Property UnusedAccessibleObject As IntPtr Implements INode.AccessibleObject

    Public Function UnusedInsert(newChild As INode, oldChild As INode) As INode Implements INode.InsertBefore, INode.ReplaceChild
    End Function
    Public Function UnusedChild(child As INode) As INode Implements INode.RemoveChild, INode.AppendChild
    End Function
    Public Sub UnusedFireEvent(eventName As String) Implements INode.FireEvent
    End Sub
    Public Sub UnusedHandler(eventName As String, handler As EventHandler) Implements INode.AttachEventHandler, INode.DetachEventHandler
    End Sub
    Public Sub UnusedHandler(eventName As String, handler As [Delegate]) Implements INode.AttachEventHandler, INode.DetachEventHandler
    End Sub

    Public Overrides Function GetHashCode() As Integer Implements INode.GetHashCode
        Return MyBase.GetHashCode()
    End Function

    Public Overrides Function Equals(obj As Object) As Boolean Implements INode.Equals
        Return MyBase.Equals(obj)
    End Function
End Class

'HTML 要素: OuterHTML は受け取ったマークアップそのままです
Public Class Element
    Inherits Node
    Implements IElement

    Public Sub New(html As String)
        OuterHTML = html
    End Sub

    Public Property OuterHTML As String Implements IElement.OuterHTML
    Public ReadOnly Property UnusedAll As IElementCollection Implements IElement.All
    Public ReadOnly Property UnusedChildren As IElementCollection Implements IElement.Children
    Public ReadOnly Property UnusedSize As Integer Implements IElement.ClientWidth, IElement.ClientHeight, IElement.ScrollHeight, IElement.ScrollWidth, IElement.OffsetHeight, IElement.OffsetWidth, IElement.OffsetLeft, IElement.OffsetTop
    Public Property UnusedNumber As Integer Implements IElement.ScrollLeft, IElement.ScrollTop, IElement.TabIndex
    Public ReadOnly Property UnusedOffsetParent As IElement Implements IElement.OffsetParent
    Public Property UnusedText As String Implements IElement.InnerText, IElement.InnerHTML, IElement.OuterText, IElement.Style
    Public ReadOnly Property UnusedTagName As String Implements IElement.TagName
    Public Property UnusedDisabled As Boolean Implements IElement.Disabled
    Public ReadOnly Property UnusedContentStream As IO.Stream Implements IElement.ContentStream

    Public Function UnusedAppendChild(child As IElement) As IElement Implements IElement.AppendChild
    End Function
    Public Sub UnusedAction() Implements IElement.Blur, IElement.Focus
    End Sub
    Public Function UnusedHasAttribute(name As String) As Boolean Implements IElement.HasAttribute
    End Function
    Public Function UnusedGetAttribute(name As String) As String Implements IElement.GetAttribute
    End Function
    Public Function UnusedGetElementsByTagName(id As String) As IElementCollection Implements IElement.GetElementsByTagName
    End Function
    Public Sub UnusedScrollIntoView(alignWithTop As Boolean) Implements IElement.ScrollIntoView
    End Sub
    Public Sub UnusedSetAttribute(name As String, value As String) Implements IElement.SetAttribute
    End Sub

    Public Function ElementHashCode() As Integer Implements IElement.GetHashCode
        Return GetHashCode()
    End Function
End Class

'読み込んだページ: Body はページの <body …>…</body> を改行ごと受け取ったままに持ちます
Public Class Document
    Inherits Node
    Implements IDocument

    ''' <summary>
    ''' Unlike a real HTML engine, nothing is parsed. Body.OuterHTML is the received text cut at the
    ''' first "&lt;body" and the last "&lt;/body&gt;", not markup rebuilt from a DOM, so malformed
    ''' or script-built pages look exactly as they were sent.
    ''' </summary>
    Public Sub New(page As String, url As String)
        Dim start As Integer = page.IndexOf("<body", StringComparison.OrdinalIgnoreCase)
        Dim finish As Integer = page.LastIndexOf("</body>", StringComparison.OrdinalIgnoreCase)
        If start < 0 OrElse finish < start Then
            ' With no "<body" tag, or a "</body>" that comes before it, the whole page is wrapped
            ' in a bare body. A real engine would build the body from the parsed markup instead.
            Body = New Element("<body>" & page & "</body>")
        Else
            Body = New Element(page.Substring(start, finish + "</body>".Length - start))
        End If
        Me.Url = url
    End Sub

    Public ReadOnly Property Body As IElement Implements IDocument.Body
    Public ReadOnly Property UnusedDocumentElement As IElement Implements IDocument.DocumentElement
    Public ReadOnly Property Url As String Implements IDocument.Url

    Public Event UnusedLoadStopped As EventHandler Implements IDocument.LoadStopped
    Public ReadOnly Property UnusedActive As IElement Implements IDocument.Active
    Public Property UnusedText As String Implements IDocument.ActiveLinkColor, IDocument.Background, IDocument.BackColor, IDocument.Charset, IDocument.Cookie, IDocument.ForeColor, IDocument.LinkColor, IDocument.Title, IDocument.VisitedLinkColor
    Public ReadOnly Property UnusedElements As IElementCollection Implements IDocument.Anchors, IDocument.Applets, IDocument.Forms, IDocument.Images, IDocument.Links
    Public ReadOnly Property UnusedDocType As IDocumentType Implements IDocument.DocType
    Public ReadOnly Property UnusedDomain As String Implements IDocument.Domain
    Public ReadOnly Property UnusedImplementation As IDOMImplementation Implements IDocument.Implementation
    Public ReadOnly Property UnusedStylesheets As IStylesheetList Implements IDocument.Stylesheets
    Public ReadOnly Property UnusedWindow As IWindow Implements IDocument.Window

    Public Function UnusedCreateAttribute(name As String) As IAttribute Implements IDocument.CreateAttribute
    End Function
    Public Function UnusedFind(name As String) As IElement Implements IDocument.CreateElement, IDocument.GetElementById
    End Function
    Public Function UnusedGetElement(x As Integer, y As Integer) As IElement Implements IDocument.GetElement
    End Function
    Public Function UnusedGetElementsByTagName(id As String) As IElementCollection Implements IDocument.GetElementsByTagName
    End Function
    Public Sub UnusedWrite(text As String) Implements IDocument.Write
    End Sub
    Public Function UnusedInvokeScript(script As String) As String Implements IDocument.InvokeScript
    End Function

    Public Function DocumentHashCode() As Integer Implements IDocument.GetHashCode
        Return GetHashCode()
    End Function
End Class
