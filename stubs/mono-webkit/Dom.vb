' Part of the browser engine stand-in (see WebBrowser.vb): a page read into its tags, in document
' order, and the DOM objects that Mono's HtmlDocument and HtmlElement call, each one RealProxy that
' answers the called members by name.
Imports System.Net
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies
Imports System.Text.RegularExpressions

Namespace Mono.WebKit

    Friend Class Node
        Public Property Tag As String
        Public Property Form As Node
        Public ReadOnly Property Attributes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    End Class

    Friend Class Page
        Public Property Url As String
        Public Property Title As String = ""
        Public ReadOnly Property Nodes As New List(Of Node)

        ''' <summary>Reads the tags and their attributes; a tag inside a form knows that form.</summary>
        Public Shared Function Parse(url As String, html As String) As Page
            Dim page As New Page With {.Url = url}
            Dim form As Node = Nothing
            ' Tags are found by pattern alone, with no tree, so a tag written inside a comment or
            ' a script's text counts as an element, which a browser's parser would not do.
            For Each m As Match In Regex.Matches(html, "<(/?)([a-zA-Z][\w-]*)([^>]*)>")
                Dim tag = m.Groups(2).Value.ToLowerInvariant()
                If m.Groups(1).Value = "/" Then
                    If tag = "form" Then form = Nothing
                    Continue For
                End If
                Dim node As New Node With {.Tag = tag, .Form = form}
                For Each a As Match In Regex.Matches(m.Groups(3).Value, "([\w-]+)\s*=\s*(?:""([^""]*)""|'([^']*)'|([^\s""'>]+))")
                    node.Attributes(a.Groups(1).Value) = WebUtility.HtmlDecode(a.Groups(2).Value & a.Groups(3).Value & a.Groups(4).Value)
                Next
                If tag = "form" Then form = node
                page.Nodes.Add(node)
            Next
            Dim title = Regex.Match(html, "<title>(.*?)</title>", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
            If title.Success Then page.Title = WebUtility.HtmlDecode(title.Groups(1).Value.Trim())
            Return page
        End Function
    End Class

    ''' <summary>
    ''' A document (with the element it was reached from, which a script's Click() clicks), an
    ''' element, or a list of elements.
    ''' </summary>
    Friend Class Dom
        Inherits RealProxy

        Private ReadOnly engine As Engine
        Private ReadOnly page As Page
        Private ReadOnly node As Node
        Private ReadOnly list As List(Of Node)

        Private Sub New(type As Type, engine As Engine, page As Page, node As Node, list As List(Of Node))
            MyBase.New(type)
            Me.engine = engine
            Me.page = page
            Me.node = node
            Me.list = list
        End Sub

        Public Shared Function Document(engine As Engine, page As Page, Optional node As Node = Nothing) As IDocument
            Return New Dom(GetType(IDocument), engine, page, node, Nothing).GetTransparentProxy()
        End Function

        Private Function Element(n As Node) As IElement
            Return If(n Is Nothing, Nothing, New Dom(GetType(IElement), engine, page, n, Nothing).GetTransparentProxy())
        End Function

        Private Function Elements(nodes As IEnumerable(Of Node)) As IElementCollection
            Return New Dom(GetType(IElementCollection), engine, page, Nothing, nodes.ToList()).GetTransparentProxy()
        End Function

        Public Overrides Function Invoke(msg As IMessage) As IMessage
            Dim c = CType(msg, IMethodCallMessage)
            Dim args = c.Args
            Dim result As Object = Nothing
            Select Case c.MethodName
                Case "GetElementById"
                    result = Element(page.Nodes.FirstOrDefault(Function(n) Attribute(n, "id") = args(0)))
                Case "GetElementsByTagName"
                    result = Elements(page.Nodes.Where(Function(n) n.Tag = args(0).ToLowerInvariant()))
                Case "get_DocumentElement"
                    ' Each read makes a new html element with no attributes that is not among the
                    ' page's nodes, so two reads of DocumentElement never compare Equal, unlike a
                    ' browser's single root.
                    result = Element(New Node With {.Tag = "html"})
                Case "get_All"
                    result = Elements(page.Nodes)
                Case "get_Title"
                    result = page.Title
                Case "get_Url"
                    result = page.Url
                Case "InvokeScript"
                    ' No script runs: only text containing Click() does anything, and only when an
                    ' element is known, which it then clicks; every call returns an empty string.
                    If node IsNot Nothing AndAlso args(0).Contains("Click()") Then engine.Click(page, node)
                    result = ""
                Case "get_Owner"
                    result = Document(engine, page, node)
                Case "GetAttribute"
                    result = Attribute(node, args(0))
                Case "SetAttribute"
                    node.Attributes(args(0)) = args(1)
                Case "HasAttribute"
                    result = node.Attributes.ContainsKey(args(0))
                Case "get_TagName"
                    result = node.Tag.ToUpperInvariant()
                Case "GetEnumerator"
                    result = list.Select(AddressOf Element).GetEnumerator()
                Case "get_Count"
                    result = list.Count
                Case "get_Item"
                    result = Element(list(args(0)))
                Case "GetHashCode"
                    result = If(CObj(node), page).GetHashCode()
                Case "Equals"
                    Dim other = TryCast(If(args(0) Is Nothing, Nothing, Runtime.Remoting.RemotingServices.GetRealProxy(args(0))), Dom)
                    result = other IsNot Nothing AndAlso other.page Is page AndAlso other.node Is node
                Case "ToString"
                    result = GetProxiedType().Name
            End Select
            Return New ReturnMessage(result, Nothing, 0, c.LogicalCallContext, c)
        End Function

        ''' <summary>As Internet Explorer does, a missing attribute reads as "".</summary>
        Private Shared Function Attribute(n As Node, name As String) As String
            Dim value As String = Nothing
            Return If(n.Attributes.TryGetValue(name, value), value, "")
        End Function
    End Class
End Namespace
