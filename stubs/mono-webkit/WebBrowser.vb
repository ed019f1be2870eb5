' Stands in for a browser engine, which these machines lack (Mono's WebBrowser has no engine here):
' the plug-in that Mono loads when MONO_BROWSER_ENGINE=webkit. It fetches pages with
' HttpWebRequest (so http_proxy applies), reads their tags (Dom.vb), clicks links and submit
' buttons, follows meta refreshes, saves attachments into the download folder, and raises the
' events that Mono's WebBrowser turns into Internet Explorer's. It runs no script and draws nothing.
' Visual Basic cannot declare IWebBrowser's CreateNewWindow event (its delegate returns a value),
' so the engine is a proxy that answers IWebBrowser and INavigation by member name.
Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Activation
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Namespace Mono.WebKit

    ''' <summary>The class that Mono creates; what it gets is the Engine proxy.</summary>
    <Engine>
    Public Class WebBrowser
        Inherits ContextBoundObject
    End Class

    <AttributeUsage(AttributeTargets.Class)>
    Public Class EngineAttribute
        Inherits ProxyAttribute

        Public Overrides Function CreateInstance(serverType As Type) As MarshalByRefObject
            Return New Engine(serverType).GetTransparentProxy()
        End Function
    End Class

    Friend Class Engine
        Inherits RealProxy
        Implements IRemotingTypeInfo

        Private browser As Windows.Forms.WebBrowser
        Private ui As Threading.SynchronizationContext
        Private current As Page
        Private lastTitle As String = ""
        Private ReadOnly handlers As New Dictionary(Of String, [Delegate])

        Public Sub New(type As Type)
            MyBase.New(type)
        End Sub

        Public Property TypeName As String Implements IRemotingTypeInfo.TypeName

        Public Function CanCastTo(fromType As Type, o As Object) As Boolean Implements IRemotingTypeInfo.CanCastTo
            Return fromType.IsAssignableFrom(GetType(IWebBrowser)) OrElse fromType.IsAssignableFrom(GetType(INavigation))
        End Function

        ''' <summary>Answers the members that the WebBrowser control calls; the others do nothing.</summary>
        Public Overrides Function Invoke(msg As IMessage) As IMessage
            If TypeOf msg Is IConstructionCallMessage Then Return New Constructed
            Dim c = CType(msg, IMethodCallMessage)
            Dim args = c.Args
            Dim result As Object = Nothing
            Dim returns = TryCast(c.MethodBase, MethodInfo)?.ReturnType
            If returns IsNot Nothing AndAlso returns.IsValueType AndAlso returns IsNot GetType(Void) Then result = Activator.CreateInstance(returns)
            Select Case c.MethodName
                Case "Load"
                    result = Load(args(0))
                Case "get_Initialized"
                    result = browser IsNot Nothing
                Case "get_Document"
                    result = If(current Is Nothing, Nothing, Dom.Document(Me, current))
                Case "get_Navigation"
                    result = GetTransparentProxy()
                Case "Reload"
                    ' Mono's WebBrowser reloads whenever it is shown, hidden, enabled or disabled; a
                    ' page that has not expired stays as it is, as in Internet Explorer.
                    GetType(WebBrowserBase).GetField("documentReady", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(browser, current IsNot Nothing)
                Case "Go"
                    If TypeOf args(0) Is String Then Go(args(0))
                Case Else
                    If c.MethodName.StartsWith("add_") Then handlers(c.MethodName.Substring(4)) = [Delegate].Combine(Handler(c.MethodName.Substring(4)), args(0))
                    If c.MethodName.StartsWith("remove_") Then handlers(c.MethodName.Substring(7)) = [Delegate].Remove(Handler(c.MethodName.Substring(7)), args(0))
            End Select
            Return New ReturnMessage(result, Nothing, 0, c.LogicalCallContext, c)
        End Function

        Private Function Handler(name As String) As [Delegate]
            Dim d As [Delegate] = Nothing
            handlers.TryGetValue(name, d)
            Return d
        End Function

        Private Sub Raise(name As String, e As EventArgs)
            Handler(name)?.DynamicInvoke(GetTransparentProxy(), e)
        End Sub

        ''' <summary>
        ''' Finds the WebBrowser control from its handle, and the UI thread to post its loads to, to
        ''' give it what Mono's WebBrowser lacks: DocumentTitleChanged, and a DocumentTitle that
        ''' answers inside DocumentCompleted (it does once Document has been read).
        ''' </summary>
        Private Function Load(handle As IntPtr) As Boolean
            browser = CType(Control.FromHandle(handle), Windows.Forms.WebBrowser)
            ui = New WindowsFormsSynchronizationContext()
            AddHandler browser.DocumentCompleted, AddressOf Completed
            Return True
        End Function

        Private Sub Completed(sender As Object, e As WebBrowserDocumentCompletedEventArgs)
            Dim title = browser.Document.Title
            If title = lastTitle Then Return
            lastTitle = title
            GetType(Windows.Forms.WebBrowser).GetMethod("OnDocumentTitleChanged", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(browser, {EventArgs.Empty})
        End Sub

        ''' <summary>Starts a load at once; the page is fetched once the caller is done.</summary>
        Private Sub Go(url As String)
            Raise("LoadStarted", New LoadStartedEventArgs(url, ""))
            ui.Post(Sub() Fetch(url), Nothing)
        End Sub

        Private Sub Fetch(url As String)
            Dim page As Page
            Try
                Using response = CType(WebRequest.Create(url).GetResponse(), HttpWebResponse)
                    Dim disposition = response.Headers("Content-Disposition")
                    If disposition IsNot Nothing OrElse Not response.ContentType.StartsWith("text/html") Then
                        Save(response, disposition)
                        Finish(If(current?.Url, url))
                        Return
                    End If
                    Using reader As New StreamReader(response.GetResponseStream())
                        page = Page.Parse(response.ResponseUri.ToString(), reader.ReadToEnd())
                    End Using
                End Using
            Catch ex As WebException
                ' Internet Explorer titles an error page by its status, such as "HTTP 404 Not Found".
                Dim failed = TryCast(ex.Response, HttpWebResponse)
                page = New Page With {.Url = url, .Title = If(failed Is Nothing, ex.Message, "HTTP " & CInt(failed.StatusCode) & " " & failed.StatusDescription)}
            End Try
            current = page
            Raise("LoadCommited", New LoadCommitedEventArgs(page.Url))
            Finish(page.Url)
            Dim refresh = page.Nodes.FirstOrDefault(Function(n) n.Tag = "meta" AndAlso n.Attributes.ContainsKey("http-equiv") AndAlso n.Attributes("http-equiv").ToLowerInvariant() = "refresh")
            If refresh IsNot Nothing Then
                Dim target = Regex.Match(refresh.Attributes("content"), "url=(.+)", RegexOptions.IgnoreCase)
                If target.Success Then ui.Post(Sub() Go(Resolve(page, target.Groups(1).Value.Trim())), Nothing)
            End If
        End Sub

        Private Sub Finish(url As String)
            Raise("LoadFinished", New LoadFinishedEventArgs(url))
            Raise("StatusChanged", New StatusChangedEventArgs("Done", 0))
        End Sub

        ''' <summary>An attachment, or what is not a page, goes into the download folder under its file name.</summary>
        Private Shared Sub Save(response As HttpWebResponse, disposition As String)
            Dim name = Regex.Match(If(disposition, ""), "filename=""?([^"";]+)").Groups(1).Value
            If name = "" Then name = Path.GetFileName(response.ResponseUri.LocalPath)
            Dim folder = If(Environment.GetEnvironmentVariable("XDG_DOWNLOAD_DIR"), Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Downloads"))
            Directory.CreateDirectory(folder)
            Using file = IO.File.Create(Path.Combine(folder, Path.GetFileName(name)))
                response.GetResponseStream().CopyTo(file)
            End Using
        End Sub

        Private Shared Function Resolve(page As Page, href As String) As String
            Return New Uri(New Uri(page.Url), href).ToString()
        End Function

        ''' <summary>A link goes to its href; a submit button sends its form's named fields by GET.</summary>
        Friend Sub Click(page As Page, node As Node)
            If node.Tag = "a" AndAlso node.Attributes.ContainsKey("href") Then
                Go(Resolve(page, node.Attributes("href")))
            ElseIf node.Form IsNot Nothing AndAlso (node.Tag = "button" OrElse node.Attributes.ContainsKey("type") AndAlso node.Attributes("type") = "submit") Then
                Dim fields = page.Nodes.Where(Function(n) n.Form Is node.Form AndAlso n.Tag <> "button" AndAlso n.Attributes.ContainsKey("name"))
                Dim query = String.Join("&", fields.Select(Function(n) Uri.EscapeDataString(n.Attributes("name")) & "=" & Uri.EscapeDataString(If(n.Attributes.ContainsKey("value"), n.Attributes("value"), ""))))
                Dim action = Resolve(page, If(node.Form.Attributes.ContainsKey("action"), node.Form.Attributes("action"), page.Url))
                Go(action.Split("?"c)(0) & "?" & query)
            End If
        End Sub
    End Class

    ''' <summary>The answer to the constructor call, which has nothing to return.</summary>
    Friend Class Constructed
        Implements IConstructionReturnMessage

        Public ReadOnly Property Exception As System.Exception Implements IMethodReturnMessage.Exception
        Public ReadOnly Property OutArgCount As Integer Implements IMethodReturnMessage.OutArgCount
        Public ReadOnly Property OutArgs As Object() = {} Implements IMethodReturnMessage.OutArgs
        Public ReadOnly Property ReturnValue As Object Implements IMethodReturnMessage.ReturnValue
        Public ReadOnly Property ArgCount As Integer Implements IMethodMessage.ArgCount
        Public ReadOnly Property Args As Object() = {} Implements IMethodMessage.Args
        Public ReadOnly Property HasVarArgs As Boolean Implements IMethodMessage.HasVarArgs
        Public ReadOnly Property LogicalCallContext As LogicalCallContext Implements IMethodMessage.LogicalCallContext
        Public ReadOnly Property MethodBase As MethodBase Implements IMethodMessage.MethodBase
        Public ReadOnly Property MethodName As String Implements IMethodMessage.MethodName
        Public ReadOnly Property MethodSignature As Object Implements IMethodMessage.MethodSignature
        Public ReadOnly Property TypeName As String Implements IMethodMessage.TypeName
        Public ReadOnly Property Uri As String Implements IMethodMessage.Uri
        Public ReadOnly Property Properties As IDictionary = New Hashtable Implements IMessage.Properties

        Public Function GetOutArg(argNum As Integer) As Object Implements IMethodReturnMessage.GetOutArg
            Return Nothing
        End Function

        Public Function GetOutArgName(index As Integer) As String Implements IMethodReturnMessage.GetOutArgName
            Return Nothing
        End Function

        Public Function GetArg(argNum As Integer) As Object Implements IMethodMessage.GetArg
            Return Nothing
        End Function

        Public Function GetArgName(index As Integer) As String Implements IMethodMessage.GetArgName
            Return Nothing
        End Function
    End Class
End Namespace
