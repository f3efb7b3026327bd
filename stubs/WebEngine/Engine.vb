' Stand-in for the browser engine behind Mono's WebBrowser control, which Debian's Mono lacks. With
' MONO_BROWSER_ENGINE=webkit, Mono.WebBrowser.Manager loads this assembly (mono-webkit) and creates
' Mono.WebKit.WebBrowser as its Mono.WebBrowser.IWebBrowser. It draws nothing: it fetches pages with
' HttpWebRequest (so http_proxy applies), parses them with HtmlAgilityPack, answers Mono's DOM
' interfaces from them, follows a clicked link, sends a submitted form, and saves a response that
' isn't a page into the Downloads folder under HOME, standing in for a browser's download.
'
' IWebBrowser has an event whose handler returns a value, which Visual Basic cannot declare, so the
' engine and its DOM answer the interfaces as remoting proxies: each call on them arrives in Invoke,
' and a member that this stand-in doesn't handle returns its type's default.

Imports System.Net
Imports System.Reflection
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Activation
Imports System.Runtime.Remoting.Proxies
Imports System.Runtime.Remoting.Services
Imports System.Text.RegularExpressions
Imports HtmlAgilityPack
Imports Mono.WebBrowser
Imports Mono.WebBrowser.DOM
Imports Forms = System.Windows.Forms

Namespace Mono.WebKit

    ''' <summary>The class that Mono creates: creating it gives an Engine's proxy.</summary>
    <EngineProxy>
    Public Class WebBrowser
        Inherits ContextBoundObject
    End Class

    Friend Class EngineProxyAttribute
        Inherits ProxyAttribute

        Public Overrides Function CreateInstance(serverType As Type) As MarshalByRefObject
            Return CType(New Engine(serverType).GetTransparentProxy(), MarshalByRefObject)
        End Function
    End Class

    ''' <summary>
    ''' Answers the interface calls made on its proxy: Answer handles the members that this stand-in
    ''' implements, and any other member returns its type's default.
    ''' </summary>
    Friend MustInherit Class Answering
        Inherits RealProxy
        Implements IRemotingTypeInfo

        Protected Sub New(type As Type)
            MyBase.New(type)
        End Sub

        Public Property TypeName As String Implements IRemotingTypeInfo.TypeName

        Public Function CanCastTo(fromType As Type, o As Object) As Boolean Implements IRemotingTypeInfo.CanCastTo
            Return fromType.IsInterface
        End Function

        Public Overrides Function Invoke(message As IMessage) As IMessage
            ' Creating Mono.WebKit.WebBrowser ends here: its constructor is the proxy's.
            If TypeOf message Is IConstructionCallMessage Then
                Return EnterpriseServicesHelper.CreateConstructionReturnMessage(CType(message, IConstructionCallMessage), CType(GetTransparentProxy(), MarshalByRefObject))
            End If
            Dim called = CType(message, IMethodCallMessage)
            Dim result As Object = Nothing
            If Not Answer(called.MethodName, called.Args, result) Then
                Dim type = CType(called.MethodBase, MethodInfo).ReturnType
                If type.IsValueType AndAlso type IsNot GetType(Void) Then result = Activator.CreateInstance(type)
            End If
            Return New ReturnMessage(result, Nothing, 0, called.LogicalCallContext, called)
        End Function

        Protected MustOverride Function Answer(member As String, args As Object(), ByRef result As Object) As Boolean
    End Class

    ''' <summary>One browser: the WebBrowser control it serves, its event handlers and its page.</summary>
    Friend Class Engine
        Inherits Answering

        Private control As Forms.WebBrowser
        Private ReadOnly handlers As New Dictionary(Of String, [Delegate])
        Private page As Node

        Public Sub New(type As Type)
            MyBase.New(type)
        End Sub

        Protected Overrides Function Answer(member As String, args As Object(), ByRef result As Object) As Boolean
            Select Case member
                Case "Load"
                    ' Mono hands over the control's own handle.
                    control = CType(Forms.Control.FromHandle(CType(args(0), IntPtr)), Forms.WebBrowser)
                    AddHandler control.DocumentCompleted, AddressOf OnDocumentCompleted
                    ' A finalized control would call Shutdown on this proxy, which fails on the
                    ' finalizer's thread; the engine holds nothing that needs releasing.
                    GC.SuppressFinalize(control)
                    result = True
                Case "get_Navigation"
                    result = GetTransparentProxy()
                Case "get_Document"
                    result = If(page Is Nothing, Nothing, page.GetTransparentProxy())
                Case "Go"
                    If TypeOf args(0) Is String Then Open(CStr(args(0)))
                Case "Reload"
                    ' Mono's WebBrowser reloads on every Refresh, and Mono's controls call Refresh
                    ' whenever their form is enabled or disabled: the page stands as it was, so the
                    ' control only learns that its document is ready again.
                    GetType(Forms.WebBrowserBase).GetField("documentReady", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(control, page IsNot Nothing)
                Case Else
                    Dim name = member.Substring(member.IndexOf("_"c) + 1)
                    If member.StartsWith("add_") Then
                        handlers(name) = [Delegate].Combine(HandlerOf(name), CType(args(0), [Delegate]))
                    ElseIf member.StartsWith("remove_") Then
                        handlers(name) = [Delegate].Remove(HandlerOf(name), CType(args(0), [Delegate]))
                    Else
                        Return False
                    End If
            End Select
            Return True
        End Function

        Private Function HandlerOf(name As String) As [Delegate]
            Dim handler As [Delegate] = Nothing
            handlers.TryGetValue(name, handler)
            Return handler
        End Function

        Private Function Raise(name As String, e As EventArgs) As Object
            Dim handler = HandlerOf(name)
            Return If(handler Is Nothing, Nothing, handler.DynamicInvoke(GetTransparentProxy(), e))
        End Function

        ''' <summary>Loads an address once the caller has returned, on the control's thread, as a browser does.</summary>
        Friend Sub Open(address As String, Optional form As String = Nothing)
            control.BeginInvoke(New Action(Sub() Fetch(If(address = "", "about:blank", address), form)))
        End Sub

        ''' <summary>A link opens in this browser unless it asks for a new window and the control cancels that.</summary>
        Friend Sub Follow(address As String, newWindow As Boolean)
            If Not (newWindow AndAlso CBool(If(Raise("CreateNewWindow", New CreateNewWindowEventArgs(False)), False))) Then Open(address)
        End Sub

        Private Sub Fetch(address As String, form As String)
            Dim html = ""
            If address <> "about:blank" Then
                Dim response As HttpWebResponse
                Try
                    Dim request = WebRequest.Create(address)
                    If form IsNot Nothing Then
                        request.Method = "POST"
                        request.ContentType = "application/x-www-form-urlencoded"
                        Using writer As New IO.StreamWriter(request.GetRequestStream())
                            writer.Write(form)
                        End Using
                    End If
                    response = CType(request.GetResponse(), HttpWebResponse)
                Catch ex As WebException
                    response = TryCast(ex.Response, HttpWebResponse)
                    html = "<title>" & If(response Is Nothing, ex.Message, "HTTP " & CInt(response.StatusCode) & " " & response.StatusDescription) & "</title>"
                    If response IsNot Nothing Then response.Close()
                End Try
                If html = "" Then
                    Dim disposition = If(response.Headers("Content-Disposition"), "")
                    Using stream = response.GetResponseStream()
                        If disposition.StartsWith("attachment") OrElse Not response.ContentType.StartsWith("text/html") Then
                            Save(stream, Regex.Match(disposition, "filename=""?([^""]+)").Groups(1).Value, address)
                            Return
                        End If
                        html = New IO.StreamReader(stream).ReadToEnd()
                    End Using
                End If
            End If
            Dim document As New HtmlDocument
            document.LoadHtml(html)
            Raise("LoadStarted", New LoadStartedEventArgs(address, ""))
            page = New Node(Me, document.DocumentNode, address)
            Raise("LoadCommited", New LoadCommitedEventArgs(address))
            Raise("LoadFinished", New LoadFinishedEventArgs(address))
            Raise("StatusChanged", New StatusChangedEventArgs("Done", 0))
        End Sub

        ''' <summary>Stands in for the browser's download: the file goes into ~/Downloads under its name.</summary>
        Private Sub Save(stream As IO.Stream, name As String, address As String)
            Dim folder = IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), "Downloads")
            IO.Directory.CreateDirectory(folder)
            If name = "" Then name = New Uri(address).Segments.Last()
            Using file = IO.File.Create(IO.Path.Combine(folder, IO.Path.GetFileName(name)))
                stream.CopyTo(file)
            End Using
        End Sub

        ''' <summary>
        ''' Mono's WebBrowser never raises DocumentTitleChanged, so the engine does for each page, as a
        ''' browser titles every page it loads, before the program's own handlers see the page complete;
        ''' reading Document lets DocumentTitle see it.
        ''' </summary>
        Private Sub OnDocumentCompleted(sender As Object, e As Forms.WebBrowserDocumentCompletedEventArgs)
            If control.Document IsNot Nothing Then
                GetType(Forms.WebBrowser).GetMethod("OnDocumentTitleChanged", BindingFlags.NonPublic Or BindingFlags.Instance).
                    Invoke(control, {EventArgs.Empty})
            End If
        End Sub
    End Class

    ''' <summary>
    ''' The document or an element of a loaded page, over HtmlAgilityPack's node. Each node is its own
    ''' Owner, since Mono's HtmlElement.InvokeMember asks the owner to run "name()" for the element.
    ''' </summary>
    Friend Class Node
        Inherits Answering

        Private ReadOnly engine As Engine
        Private ReadOnly node As HtmlNode
        Private ReadOnly address As String

        Public Sub New(engine As Engine, node As HtmlNode, address As String)
            MyBase.New(GetType(IElement))
            Me.engine = engine
            Me.node = node
            Me.address = address
        End Sub

        Protected Overrides Function Answer(member As String, args As Object(), ByRef result As Object) As Boolean
            Dim root = node.OwnerDocument.DocumentNode
            Select Case member
                Case "GetElementById"
                    result = ProxyOf(node.OwnerDocument.GetElementbyId(CStr(args(0))))
                Case "GetElementsByTagName"
                    result = Collect(node.Descendants(CStr(args(0)).ToLower()))
                Case "get_Forms"
                    result = Collect(root.Descendants("form"))
                Case "get_All"
                    result = Collect(node.Descendants().Where(Function(n) n.NodeType = HtmlNodeType.Element))
                Case "get_DocumentElement"
                    result = ProxyOf(If(root.Element("html"), root))
                Case "get_Title"
                    Dim titled = root.Descendants("title").FirstOrDefault()
                    result = If(titled Is Nothing, "", HtmlEntity.DeEntitize(titled.InnerText))
                Case "get_Url"
                    result = address
                Case "get_Owner"
                    result = GetTransparentProxy()
                Case "GetAttribute"
                    result = HtmlEntity.DeEntitize(node.GetAttributeValue(CStr(args(0)), ""))
                Case "SetAttribute"
                    node.SetAttributeValue(CStr(args(0)), CStr(args(1)))
                Case "InvokeScript"
                    Run(Regex.Match(CStr(args(0)), "eval \('(\w+)\(").Groups(1).Value.ToLower())
                Case Else
                    Return False
            End Select
            Return True
        End Function

        ''' <summary>Another node of this page, as the DOM interfaces see it; Nothing stays Nothing.</summary>
        Private Function ProxyOf(other As HtmlNode) As Object
            Return If(other Is Nothing, Nothing, New Node(engine, other, address).GetTransparentProxy())
        End Function

        Private Function Collect(nodes As IEnumerable(Of HtmlNode)) As Object
            Return New Elements(nodes.Select(AddressOf ProxyOf)).GetTransparentProxy()
        End Function

        ''' <summary>A click on a link follows it; a click on a submit button, or submit on a form, sends the form.</summary>
        Private Sub Run(member As String)
            Dim type = node.GetAttributeValue("type", If(node.Name = "button", "submit", ""))
            If member = "click" AndAlso node.Name = "a" Then
                engine.Follow(Resolve(node.GetAttributeValue("href", "")), node.GetAttributeValue("target", "") = "_blank")
            ElseIf (member = "click" AndAlso type = "submit") OrElse (member = "submit" AndAlso node.Name = "form") Then
                Send(If(node.Name = "form", node, node.Ancestors("form").FirstOrDefault()))
            End If
        End Sub

        ''' <summary>Sends the form's named fields, with their current values, by its method to its action.</summary>
        Private Sub Send(form As HtmlNode)
            Dim fields = From field In form.Descendants("input")
                         Where field.GetAttributeValue("name", "") <> "" AndAlso field.GetAttributeValue("type", "") <> "submit"
                         Select Uri.EscapeDataString(field.GetAttributeValue("name", "")) & "=" &
                                Uri.EscapeDataString(HtmlEntity.DeEntitize(field.GetAttributeValue("value", "")))
            Dim action = Resolve(form.GetAttributeValue("action", ""))
            If form.GetAttributeValue("method", "get").ToLower() = "post" Then
                engine.Open(action, String.Join("&", fields))
            Else
                engine.Open(action.Split("?"c)(0) & "?" & String.Join("&", fields))
            End If
        End Sub

        Private Function Resolve(link As String) As String
            Return New Uri(New Uri(address), HtmlEntity.DeEntitize(link)).AbsoluteUri
        End Function
    End Class

    ''' <summary>The elements that a DOM call returns, in document order.</summary>
    Friend Class Elements
        Inherits Answering

        Private ReadOnly items As List(Of Object)

        Public Sub New(items As IEnumerable(Of Object))
            MyBase.New(GetType(IElementCollection))
            Me.items = items.ToList()
        End Sub

        Protected Overrides Function Answer(member As String, args As Object(), ByRef result As Object) As Boolean
            If member <> "GetEnumerator" Then Return False
            result = items.GetEnumerator()
            Return True
        End Function
    End Class

End Namespace
