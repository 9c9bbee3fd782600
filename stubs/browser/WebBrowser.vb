' Stand-in for a browser engine, not a browser: Mono's WebBrowser control has no engine on this machine,
' so with MONO_BROWSER_ENGINE=webkit Mono.WebBrowser's Manager creates Mono.WebKit.WebBrowser from
' mono-webkit.dll. It fetches a page over HTTP (WebClient honours http_proxy), parses it with
' HtmlAgilityPack and answers the DOM calls that Mono's WinForms makes on the program's paths. It draws
' nothing and runs no script. Members that nothing calls throw NotImplementedException; those of one
' signature share one body.
Namespace Mono.WebKit

    ''' <summary>
    ''' The class that the Manager creates. Visual Basic cannot declare IWebBrowser's CreateNewWindow
    ''' event (its delegate returns a value), so this class cannot implement the interface: the EngineProxy
    ''' attribute hands out an Engine's proxy in its place, and IWebBrowser's calls reach Engine.Invoke.
    ''' </summary>
    <EngineProxy>
    Public Class WebBrowser
        Inherits ContextBoundObject
    End Class

    Public Class EngineProxyAttribute
        Inherits ProxyAttribute

        Public Overrides Function CreateInstance(serverType As Type) As MarshalByRefObject
            Return New Engine().GetTransparentProxy()
        End Function
    End Class

    Public Class Engine
        Inherits RealProxy
        Implements INavigation

        Private fDocument As Node
        Private fUrl As String
        Private fLoadStarted As LoadStartedEventHandler
        Private fLoadFinished As LoadFinishedEventHandler

        Public Sub New()
            MyBase.New(GetType(IWebBrowser))
        End Sub

        Public Overrides Function Invoke(msg As IMessage) As IMessage
            If TypeOf msg Is IConstructionCallMessage Then
                Return EnterpriseServicesHelper.CreateConstructionReturnMessage(msg, GetTransparentProxy())
            End If
            Dim methodCall As IMethodCallMessage = msg
            Dim result As Object = Nothing
            Select Case methodCall.MethodName
                Case "Load"
                    result = True
                Case "get_Document"
                    result = fDocument
                Case "get_Navigation"
                    result = Me
                Case "add_LoadStarted"
                    fLoadStarted = [Delegate].Combine(fLoadStarted, methodCall.Args(0))
                Case "add_LoadFinished"
                    fLoadFinished = [Delegate].Combine(fLoadFinished, methodCall.Args(0))
                Case "Shutdown", "Resize", "FocusIn", "FocusOut", "Activate", "Deactivate"
                    ' Nothing is drawn, so the window's changes have nothing to do here.
                Case Else
                    ' The other events are subscribed to but never raised.
                    If Not methodCall.MethodName.StartsWith("add_") And Not methodCall.MethodName.StartsWith("remove_") Then
                        Return New ReturnMessage(New NotImplementedException(methodCall.MethodName), methodCall)
                    End If
            End Select
            Return New ReturnMessage(result, Nothing, 0, methodCall.LogicalCallContext, methodCall)
        End Function

        ''' <summary>
        ''' Loads an absolute URL on the caller's thread: LoadStarted, the page fetched (an error page when
        ''' that fails), decoded by its charset (UTF-8 when none) and parsed, then LoadFinished.
        ''' </summary>
        Public Sub Go(url As String) Implements INavigation.Go
            fLoadStarted.Invoke(GetTransparentProxy(), New LoadStartedEventArgs(url, ""))
            Using client As New WebClient()
                Dim data As Byte()
                Dim contentType As String = ""
                Try
                    data = client.DownloadData(url)
                    contentType = client.ResponseHeaders("Content-Type")
                Catch ex As WebException
                    ' As a browser does, a page that cannot be loaded gives way to an error page.
                    data = Encoding.UTF8.GetBytes("<html><body>" & WebUtility.HtmlEncode(ex.Message) & "</body></html>")
                End Try
                Dim charset As Match = Regex.Match(contentType & "", "charset=([\w-]+)", RegexOptions.IgnoreCase)
                Dim page As New HtmlDocument()
                page.LoadHtml(If(charset.Success, Encoding.GetEncoding(charset.Groups(1).Value), Encoding.UTF8).GetString(data))
                ' Mono's engines keep a back and forward history of pages. This stub only replaces
                ' the current document, so a page loaded here leaves nothing to go back to.
                fDocument = New Node(Me, New Uri(url), Nothing, page.DocumentNode)
                fUrl = url
            End Using
            fLoadFinished.Invoke(GetTransparentProxy(), New LoadFinishedEventArgs(url))
        End Sub

        ''' <summary>
        ''' WinForms refreshes the control whenever its form is enabled or disabled, as around a modal
        ''' dialog: the page loaded last is loaded again, if there is one.
        ''' </summary>
        Public Sub Reload(options As ReloadOption) Implements INavigation.Reload
            If fUrl IsNot Nothing Then
                Go(fUrl)
            End If
        End Sub

        ' Not called on the program's paths.
        Private ReadOnly Property CanGoBack As Boolean Implements INavigation.CanGoBack, INavigation.CanGoForward
            Get
                Throw New NotImplementedException()
            End Get
        End Property

        Private ReadOnly Property HistoryCount As Integer Implements INavigation.HistoryCount
            Get
                Throw New NotImplementedException()
            End Get
        End Property

        Private Function Back() As Boolean Implements INavigation.Back, INavigation.Forward
            Throw New NotImplementedException()
        End Function

        Private Sub Home() Implements INavigation.Home, INavigation.Reload, INavigation.Stop
            Throw New NotImplementedException()
        End Sub

        Private Sub Go(index As Integer) Implements INavigation.Go
            Throw New NotImplementedException()
        End Sub

        Private Sub Go(index As Integer, relative As Boolean) Implements INavigation.Go
            Throw New NotImplementedException()
        End Sub

        Private Sub Go(url As String, flags As LoadFlags) Implements INavigation.Go
            Throw New NotImplementedException()
        End Sub
    End Class

    ''' <summary>
    ''' The document or one of its elements: HtmlAgilityPack keeps both as an HtmlNode.
    ''' </summary>
    Public Class Node
        Implements IDocument, IElement

        Private fBrowser As Engine
        Private fUrl As Uri
        ' Nothing for the document itself.
        Private fDocument As Node
        Private fNode As HtmlNode
        ' On the document: the element whose Owner was read last.
        Private fCaller As Node

        Public Sub New(browser As Engine, url As Uri, document As Node, node As HtmlNode)
            fBrowser = browser
            fUrl = url
            fDocument = document
            fNode = node
        End Sub

        Private Function Wrap(node As HtmlNode) As Node
            If node Is Nothing Then
                Return Nothing
            End If
            Return New Node(fBrowser, fUrl, If(fDocument, Me), node)
        End Function

        Public Function GetElementById(id As String) As IElement Implements IDocument.GetElementById
            Return Wrap(fNode.OwnerDocument.GetElementbyId(id))
        End Function

        Public Function GetElementsByTagName(name As String) As IElementCollection Implements IDocument.GetElementsByTagName, IElement.GetElementsByTagName
            Dim list As New ElementList()
            For Each element As HtmlNode In fNode.Descendants(name.ToLower())
                list.Add(Wrap(element))
            Next
            Return list
        End Function

        Public Property InnerText As String Implements IElement.InnerText
            Get
                Return HtmlEntity.DeEntitize(fNode.InnerText)
            End Get
            Set(value As String)
                Throw New NotImplementedException()
            End Set
        End Property

        ''' <summary>
        ''' The first child element; text between the tags is passed over.
        ''' </summary>
        Public ReadOnly Property FirstChild As INode Implements INode.FirstChild
            Get
                ' The DOM's firstChild returns the first child node of any kind, including text.
                ' Here, a page with text before its first tag still yields that tag, or Nothing
                ' when there is no child element.
                Return Wrap(fNode.ChildNodes.FirstOrDefault(Function(child) child.NodeType = HtmlNodeType.Element))
            End Get
        End Property

        Public Sub SetAttribute(name As String, value As String) Implements IElement.SetAttribute
            fNode.SetAttributeValue(name, value)
        End Sub

        ''' <summary>
        ''' HtmlElement.InvokeMember reads the element's Owner and hands the document only a script, so
        ''' the document remembers which element asked.
        ''' </summary>
        Public ReadOnly Property Owner As IDocument Implements INode.Owner
            Get
                ' For the document itself, this stub returns the document, where the DOM's
                ' ownerDocument of a document is null.
                Dim document As Node = If(fDocument, Me)
                document.fCaller = Me
                Return document
            End Get
        End Property

        ''' <summary>
        ''' Runs only what InvokeMember asks of a form, eval ('OnSubmit()') or eval ('submit()'): the
        ''' caller's form is sent as a GET of its action with its named input fields, a new navigation.
        ''' </summary>
        Public Function InvokeScript(script As String) As String Implements IDocument.InvokeScript
            ' Mono's engines run the script as JavaScript, but this stub only recognises a call of
            ' OnSubmit() or submit() with no arguments and throws for any other script, such as
            ' one that reads a value back.
            Dim name As String = Regex.Match(script, "^eval \('(\w+)\(\)'\);$").Groups(1).Value.ToLower()
            If name <> "onsubmit" And name <> "submit" Then
                Throw New NotImplementedException(script)
            End If
            Dim form As HtmlNode = fCaller.fNode.AncestorsAndSelf("form").First()
            Dim fields = From field In form.Descendants("input")
                         Where field.GetAttributeValue("name", "") <> ""
                         Select Uri.EscapeDataString(field.GetAttributeValue("name", "")) & "=" & Uri.EscapeDataString(HtmlEntity.DeEntitize(field.GetAttributeValue("value", "")))
            ' Unlike a browser, this stub ignores the form's method attribute and always sends a
            ' GET. It also puts every named input into the query, including submit buttons,
            ' unchecked boxes and disabled fields, and leaves out select and textarea fields,
            ' which a browser would send. Any query already in the action is dropped by
            ' GetLeftPart, while a browser's GET replaces it with the form's fields.
            fBrowser.Go(New Uri(fUrl, form.GetAttributeValue("action", "")).GetLeftPart(UriPartial.Path) & "?" & String.Join("&", fields))
            Return ""
        End Function

        Public Overrides Function GetHashCode() As Integer Implements INode.GetHashCode, IDocument.GetHashCode, IElement.GetHashCode
            Return MyBase.GetHashCode()
        End Function

        Public Overrides Function Equals(obj As Object) As Boolean Implements INode.Equals
            Return MyBase.Equals(obj)
        End Function

        ' Not called on the program's paths.
        Private Event NodeEvent As NodeEventHandler Implements INode.Click, INode.DoubleClick, INode.KeyDown, INode.KeyPress, INode.KeyUp, INode.MouseDown, INode.MouseEnter, INode.MouseLeave, INode.MouseMove, INode.MouseOver, INode.MouseUp, INode.OnFocus, INode.OnBlur
        Private Event LoadStopped As EventHandler Implements IDocument.LoadStopped

        Private Property StringValue As String Implements INode.Value, IDocument.ActiveLinkColor, IDocument.Background, IDocument.BackColor, IDocument.Charset, IDocument.Cookie, IDocument.ForeColor, IDocument.LinkColor, IDocument.Title, IDocument.VisitedLinkColor, IElement.InnerHTML, IElement.OuterText, IElement.OuterHTML, IElement.Style
            Get
                Throw New NotImplementedException()
            End Get
            Set(value As String)
                Throw New NotImplementedException()
            End Set
        End Property

        Private ReadOnly Property ReadOnlyString As String Implements INode.LocalName, IDocument.Domain, IDocument.Url, IElement.TagName
            Get
                Throw New NotImplementedException()
            End Get
        End Property

        Private ReadOnly Property NodeValue As INode Implements INode.LastChild, INode.Next, INode.Parent, INode.Previous
            Get
                Throw New NotImplementedException()
            End Get
        End Property

        Private ReadOnly Property ElementValue As IElement Implements IDocument.Active, IDocument.Body, IDocument.DocumentElement, IElement.OffsetParent
            Get
                Throw New NotImplementedException()
            End Get
        End Property

        Private ReadOnly Property Elements As IElementCollection Implements IDocument.Anchors, IDocument.Applets, IDocument.Forms, IDocument.Images, IDocument.Links, IElement.All, IElement.Children
            Get
                Throw New NotImplementedException()
            End Get
        End Property

        Private ReadOnly Property ReadOnlyInteger As Integer Implements IElement.ClientWidth, IElement.ClientHeight, IElement.ScrollHeight, IElement.ScrollWidth, IElement.OffsetHeight, IElement.OffsetWidth, IElement.OffsetLeft, IElement.OffsetTop
            Get
                Throw New NotImplementedException()
            End Get
        End Property

        Private Property IntegerValue As Integer Implements IElement.ScrollLeft, IElement.ScrollTop, IElement.TabIndex
            Get
                Throw New NotImplementedException()
            End Get
            Set(value As Integer)
                Throw New NotImplementedException()
            End Set
        End Property

        Private Property Disabled As Boolean Implements IElement.Disabled
            Get
                Throw New NotImplementedException()
            End Get
            Set(value As Boolean)
                Throw New NotImplementedException()
            End Set
        End Property

        Private ReadOnly Property Attributes As IAttributeCollection Implements INode.Attributes
            Get
                Throw New NotImplementedException()
            End Get
        End Property

        Private ReadOnly Property ChildNodes As INodeList Implements INode.ChildNodes
            Get
                Throw New NotImplementedException()
            End Get
        End Property

        Private ReadOnly Property Type As NodeType Implements INode.Type
            Get
                Throw New NotImplementedException()
            End Get
        End Property

        Private ReadOnly Property AccessibleObject As IntPtr Implements INode.AccessibleObject
            Get
                Throw New NotImplementedException()
            End Get
        End Property

        Private ReadOnly Property DocType As IDocumentType Implements IDocument.DocType
            Get
                Throw New NotImplementedException()
            End Get
        End Property

        Private ReadOnly Property Implementation As IDOMImplementation Implements IDocument.Implementation
            Get
                Throw New NotImplementedException()
            End Get
        End Property

        Private ReadOnly Property Stylesheets As IStylesheetList Implements IDocument.Stylesheets
            Get
                Throw New NotImplementedException()
            End Get
        End Property

        Private ReadOnly Property Window As IWindow Implements IDocument.Window
            Get
                Throw New NotImplementedException()
            End Get
        End Property

        Private ReadOnly Property ContentStream As IO.Stream Implements IElement.ContentStream
            Get
                Throw New NotImplementedException()
            End Get
        End Property

        Private Function InsertBefore(child As INode, other As INode) As INode Implements INode.InsertBefore, INode.ReplaceChild
            Throw New NotImplementedException()
        End Function

        Private Function AppendChild(child As INode) As INode Implements INode.AppendChild, INode.RemoveChild
            Throw New NotImplementedException()
        End Function

        Private Function AppendChild(child As IElement) As IElement Implements IElement.AppendChild
            Throw New NotImplementedException()
        End Function

        Private Sub Write(text As String) Implements INode.FireEvent, IDocument.Write
            Throw New NotImplementedException()
        End Sub

        Private Sub AttachEventHandler(name As String, handler As EventHandler) Implements INode.AttachEventHandler, INode.DetachEventHandler
            Throw New NotImplementedException()
        End Sub

        Private Sub AttachEventHandler(name As String, handler As [Delegate]) Implements INode.AttachEventHandler, INode.DetachEventHandler
            Throw New NotImplementedException()
        End Sub

        Private Function CreateAttribute(name As String) As IAttribute Implements IDocument.CreateAttribute
            Throw New NotImplementedException()
        End Function

        Private Function CreateElement(name As String) As IElement Implements IDocument.CreateElement
            Throw New NotImplementedException()
        End Function

        Private Function GetElement(x As Integer, y As Integer) As IElement Implements IDocument.GetElement
            Throw New NotImplementedException()
        End Function

        Private Function GetAttribute(name As String) As String Implements IElement.GetAttribute
            Throw New NotImplementedException()
        End Function

        Private Function HasAttribute(name As String) As Boolean Implements IElement.HasAttribute
            Throw New NotImplementedException()
        End Function

        Private Sub Blur() Implements IElement.Blur, IElement.Focus
            Throw New NotImplementedException()
        End Sub

        Private Sub ScrollIntoView(alignWithTop As Boolean) Implements IElement.ScrollIntoView
            Throw New NotImplementedException()
        End Sub
    End Class

    ''' <summary>
    ''' Elements found by GetElementsByTagName; WinForms only enumerates them.
    ''' </summary>
    Public Class ElementList
        Inherits ArrayList
        Implements IElementCollection

        Private Property ElementItem(index As Integer) As IElement Implements IElementCollection.Item
            Get
                Throw New NotImplementedException()
            End Get
            Set(value As IElement)
                Throw New NotImplementedException()
            End Set
        End Property

        Private Property NodeItem(index As Integer) As INode Implements INodeList.Item
            Get
                Throw New NotImplementedException()
            End Get
            Set(value As INode)
                Throw New NotImplementedException()
            End Set
        End Property

        Public Overrides Function GetHashCode() As Integer Implements IElementCollection.GetHashCode, INodeList.GetHashCode
            Return MyBase.GetHashCode()
        End Function
    End Class
End Namespace
