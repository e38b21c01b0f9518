' STAND-IN browser engine: the document and its elements (see WebBrowser.vb).
Imports System.Net
Imports HAP = HtmlAgilityPack
Imports MWB = Mono.WebBrowser
Imports Mono.WebBrowser.DOM

Namespace Mono.WebKit

    ''' <summary>The document (Doc Is Nothing) or one of its elements, over an HtmlAgilityPack node.</summary>
    Public Class Node
        Implements IDocument, IElement

        Private ReadOnly Browser As Engine
        Friend ReadOnly N As HAP.HtmlNode
        Private ReadOnly Doc As Node
        Public ReadOnly Property Url As String Implements IDocument.Url
        ''' <summary>The element whose attribute the program read or set last: a click goes to it.</summary>
        Private LastAddressed As Node

        Friend Sub New(browser As Engine, n As HAP.HtmlNode, doc As Node, url As String)
            Me.Browser = browser : Me.N = n : Me.Doc = doc : Me.Url = url
        End Sub

        Private Function Wrap(n As HAP.HtmlNode) As Node
            Return If(n Is Nothing, Nothing, New Node(Browser, n, If(Doc, Me), Url))
        End Function

        Private Function List(nodes As IEnumerable(Of HAP.HtmlNode)) As ElementList
            Dim l As New ElementList
            For Each x In nodes : l.Add(Wrap(x)) : Next
            Return l
        End Function

        Public Function GetElementsByTagName(tag As String) As IElementCollection Implements IDocument.GetElementsByTagName, IElement.GetElementsByTagName
            Return List(N.Descendants.Where(Function(d) d.NodeType = HAP.HtmlNodeType.Element AndAlso d.Name = tag.ToLower))
        End Function

        Public ReadOnly Property Forms As IElementCollection Implements IDocument.Forms
            Get
                Return GetElementsByTagName("form")
            End Get
        End Property

        Public ReadOnly Property Body As IElement Implements IDocument.Body
            Get
                Return Wrap(If(N.Descendants("body").FirstOrDefault, N))
            End Get
        End Property

        Public ReadOnly Property DocumentElement As IElement Implements IDocument.DocumentElement
            Get
                Return Wrap(If(N.Descendants("html").FirstOrDefault, N))
            End Get
        End Property

        Public ReadOnly Property Owner As IDocument Implements INode.Owner
            Get
                Return If(Doc, Me)
            End Get
        End Property

        ' ---- attributes, as Internet Explorer gave them to the program
        Public Function GetAttribute(name As String) As String Implements IElement.GetAttribute
            If Doc IsNot Nothing Then Doc.LastAddressed = Me
            name = name.ToLower
            If name = "value" AndAlso N.Name = "select" Then
                Dim opt = If(N.Descendants("option").FirstOrDefault(Function(o) o.Attributes.Contains("selected")), N.Descendants("option").FirstOrDefault)
                Return If(opt Is Nothing, "", HAP.HtmlEntity.DeEntitize(opt.GetAttributeValue("value", "")))
            ElseIf name = "value" AndAlso N.Name = "textarea" Then
                Return HAP.HtmlEntity.DeEntitize(N.InnerText)
            ElseIf name = "checked" AndAlso N.Name = "input" Then
                Return If(N.Attributes.Contains("checked"), "true", "false")
            End If
            Return HAP.HtmlEntity.DeEntitize(N.GetAttributeValue(name, ""))
        End Function

        Public Sub SetAttribute(name As String, value As String) Implements IElement.SetAttribute
            If Doc IsNot Nothing Then Doc.LastAddressed = Me
            name = name.ToLower
            If name = "value" AndAlso N.Name = "select" Then
                For Each o In N.Descendants("option")
                    o.Attributes.Remove("selected")
                    If HAP.HtmlEntity.DeEntitize(o.GetAttributeValue("value", "")) = value Then o.SetAttributeValue("selected", "selected")
                Next
            ElseIf name = "value" AndAlso N.Name = "textarea" Then
                N.InnerHtml = WebUtility.HtmlEncode(value)
            ElseIf name = "checked" Then
                If value = "" Then N.Attributes.Remove("checked") Else N.SetAttributeValue("checked", "checked")
            Else
                N.SetAttributeValue(name, WebUtility.HtmlEncode(value))
            End If
        End Sub

        Public Function HasAttribute(name As String) As Boolean Implements IElement.HasAttribute
            Return N.Attributes.Contains(name.ToLower)
        End Function

        ' ---- clicks: InvokeMember("click") arrives here as "eval ('click()');"
        Public Function InvokeScript(script As String) As String Implements IDocument.InvokeScript
            ' Any script other than one containing click() is ignored here, and the result is
            ' always empty, whereas a browser engine evaluates the script in the page; the click
            ' goes to the element whose attribute was read or set last.
            If script.Contains("click()") AndAlso LastAddressed IsNot Nothing Then LastAddressed.ClickElement()
            Return ""
        End Function

        Private Sub ClickElement()
            Dim type = N.GetAttributeValue("type", If(N.Name = "button", "submit", "")).ToLower
            If N.Name = "a" AndAlso N.Attributes.Contains("href") Then
                Browser.Load(GetAttribute("href"), Nothing, Nothing)
            ElseIf N.Name = "input" AndAlso (type = "checkbox" Or type = "radio") Then
                SetAttribute("checked", If(GetAttribute("checked") = "true", "", "checked"))
            ElseIf (N.Name = "input" Or N.Name = "button") AndAlso (type = "submit" Or type = "image") Then
                Dim form = N.Ancestors("form").FirstOrDefault
                If form IsNot Nothing Then Submit(form)
            End If
        End Sub

        Private Sub Submit(form As HAP.HtmlNode)
            Dim fields As New List(Of String)
            For Each f In form.Descendants.Where(Function(d) (d.Name = "input" Or d.Name = "select" Or d.Name = "textarea" Or d.Name = "button") AndAlso d.GetAttributeValue("name", "") <> "" AndAlso Not d.Attributes.Contains("disabled"))
                Dim e = Wrap(f)
                Dim type = f.GetAttributeValue("type", If(f.Name = "button", "submit", "text")).ToLower
                If (type = "checkbox" Or type = "radio") AndAlso e.GetAttribute("checked") <> "true" Then Continue For
                If (type = "submit" Or type = "image" Or type = "button" Or type = "reset") AndAlso f IsNot N Then Continue For
                Dim value = e.GetAttribute("value")
                If value = "" AndAlso (type = "checkbox" Or type = "radio") Then value = "on"
                fields.Add(WebUtility.UrlEncode(e.GetAttribute("name")) & "=" & WebUtility.UrlEncode(value))
            Next
            Dim action = HAP.HtmlEntity.DeEntitize(form.GetAttributeValue("action", ""))
            Dim target = New Uri(New Uri(Url), If(action = "", Url, action)).ToString
            If form.GetAttributeValue("method", "get").ToLower = "post" Then
                Browser.Load(target, "POST", String.Join("&", fields))
            Else
                Browser.Load(target.Split("?"c)(0) & "?" & String.Join("&", fields), Nothing, Nothing)
            End If
        End Sub

        ' ---- content
        Public Property InnerHTML As String Implements IElement.InnerHTML
            Get
                Return N.InnerHtml
            End Get
            Set(value As String)
                N.InnerHtml = value
            End Set
        End Property
        Public Property InnerText As String Implements IElement.InnerText
            Get
                Return HAP.HtmlEntity.DeEntitize(N.InnerText)
            End Get
            Set(value As String)
                N.InnerHtml = WebUtility.HtmlEncode(value)
            End Set
        End Property
        ''' <summary>
        ''' Assigning OuterHTML changes nothing in this stub, whereas in a DOM it replaces the
        ''' element with the parsed markup.
        ''' </summary>
        Public Property OuterHTML As String Implements IElement.OuterHTML
            Get
                Return N.OuterHtml
            End Get
            Set(value As String)
            End Set
        End Property
        Public ReadOnly Property TagName As String Implements IElement.TagName
            Get
                Return N.Name.ToUpper
            End Get
        End Property
        Public ReadOnly Property LocalName As String Implements INode.LocalName
            Get
                Return N.Name
            End Get
        End Property
        Public ReadOnly Property Children As IElementCollection Implements IElement.Children
            Get
                Return List(N.ChildNodes.Where(Function(d) d.NodeType = HAP.HtmlNodeType.Element))
            End Get
        End Property
        Public ReadOnly Property All As IElementCollection Implements IElement.All
            Get
                Return List(N.Descendants.Where(Function(d) d.NodeType = HAP.HtmlNodeType.Element))
            End Get
        End Property
        Public Overrides Function Equals(obj As Object) As Boolean Implements INode.Equals
            Return TypeOf obj Is Node AndAlso DirectCast(obj, Node).N Is N
        End Function
        Public Overrides Function GetHashCode() As Integer Implements IDocument.GetHashCode, IElement.GetHashCode, INode.GetHashCode
            Return N.GetHashCode
        End Function

        ' ---- members the program never reaches
        Public Function AppendChild(child As IElement) As IElement Implements IElement.AppendChild
            ' AppendChild, InsertBefore, RemoveChild and ReplaceChild leave the tree unchanged
            ' here and only hand back one of their arguments, whereas in a DOM they change the
            ' node's children.
            Return child
        End Function
        Public Function AppendNode(child As INode) As INode Implements INode.AppendChild
            Return child
        End Function
        ''' <summary>
        ''' Blur, Focus and ScrollIntoView do nothing here, whereas a browser moves the focus or
        ''' scrolls the page.
        ''' </summary>
        Public Sub Blur() Implements IElement.Blur : End Sub
        Public Sub Focus() Implements IElement.Focus : End Sub
        Public Sub ScrollIntoView(alignWithTop As Boolean) Implements IElement.ScrollIntoView : End Sub
        Public Property ClientHeight As Integer Implements IElement.ClientHeight
        Public Property ClientWidth As Integer Implements IElement.ClientWidth
        Public ReadOnly Property ContentStream As IO.Stream Implements IElement.ContentStream
        Public Property Disabled As Boolean Implements IElement.Disabled
        Public ReadOnly Property OffsetHeight As Integer Implements IElement.OffsetHeight
        Public ReadOnly Property OffsetLeft As Integer Implements IElement.OffsetLeft
        Public ReadOnly Property OffsetParent As IElement Implements IElement.OffsetParent
        Public ReadOnly Property OffsetTop As Integer Implements IElement.OffsetTop
        Public ReadOnly Property OffsetWidth As Integer Implements IElement.OffsetWidth
        Public Property OuterText As String Implements IElement.OuterText
        Public ReadOnly Property ScrollHeight As Integer Implements IElement.ScrollHeight
        Public Property ScrollLeft As Integer Implements IElement.ScrollLeft
        Public Property ScrollTop As Integer Implements IElement.ScrollTop
        Public ReadOnly Property ScrollWidth As Integer Implements IElement.ScrollWidth
        Public Property Style As String Implements IElement.Style
        Public Property TabIndex As Integer Implements IElement.TabIndex
        ''' <summary>
        ''' CreateAttribute and CreateElement give Nothing in this stub, whereas a DOM document
        ''' returns a new attribute or element.
        ''' </summary>
        Public Function CreateAttribute(name As String) As IAttribute Implements IDocument.CreateAttribute
            Return Nothing
        End Function
        Public Function CreateElement(tagName As String) As IElement Implements IDocument.CreateElement
            Return Nothing
        End Function
        ''' <summary>
        ''' Gives Nothing for any point, whereas a browser returns the element at those coordinates.
        ''' </summary>
        Public Function GetElement(x As Integer, y As Integer) As IElement Implements IDocument.GetElement
            Return Nothing
        End Function
        Public Function GetElementById(id As String) As IElement Implements IDocument.GetElementById
            Return Wrap(N.Descendants.FirstOrDefault(Function(d) d.Id = id))
        End Function
        ''' <summary>
        ''' The text is discarded here, whereas document.write in a browser inserts it into the
        ''' page.
        ''' </summary>
        Public Sub Write(text As String) Implements IDocument.Write : End Sub
        Public ReadOnly Property Active As IElement Implements IDocument.Active
        Public Property ActiveLinkColor As String Implements IDocument.ActiveLinkColor
        Public ReadOnly Property Anchors As IElementCollection Implements IDocument.Anchors
        Public ReadOnly Property Applets As IElementCollection Implements IDocument.Applets
        Public Property BackColor As String Implements IDocument.BackColor
        Public Property Background As String Implements IDocument.Background
        Public Property Charset As String = "utf-8" Implements IDocument.Charset
        Public Property Cookie As String Implements IDocument.Cookie
        Public ReadOnly Property DocType As IDocumentType Implements IDocument.DocType
        Public ReadOnly Property Domain As String Implements IDocument.Domain
        Public Property ForeColor As String Implements IDocument.ForeColor
        Public ReadOnly Property Images As IElementCollection Implements IDocument.Images
        Public ReadOnly Property Implementation As IDOMImplementation Implements IDocument.Implementation
        Public Property LinkColor As String Implements IDocument.LinkColor
        Public ReadOnly Property Links As IElementCollection Implements IDocument.Links
        Public ReadOnly Property Stylesheets As IStylesheetList Implements IDocument.Stylesheets
        Public Property Title As String Implements IDocument.Title
        Public Property VisitedLinkColor As String Implements IDocument.VisitedLinkColor
        Public ReadOnly Property Window As IWindow Implements IDocument.Window
        Public Event LoadStopped As EventHandler Implements IDocument.LoadStopped
        ''' <summary>
        ''' Handlers are dropped and FireEvent does nothing, so none of the events declared in this
        ''' class is ever raised by this stub.
        ''' </summary>
        Public Sub AttachEventHandler(eventName As String, handler As [Delegate]) Implements INode.AttachEventHandler : End Sub
        Public Sub AttachEventHandler(eventName As String, handler As EventHandler) Implements INode.AttachEventHandler : End Sub
        Public Sub DetachEventHandler(eventName As String, handler As [Delegate]) Implements INode.DetachEventHandler : End Sub
        Public Sub DetachEventHandler(eventName As String, handler As EventHandler) Implements INode.DetachEventHandler : End Sub
        Public Sub FireEvent(eventName As String) Implements INode.FireEvent : End Sub
        Public Function InsertBefore(newChild As INode, refChild As INode) As INode Implements INode.InsertBefore
            Return newChild
        End Function
        Public Function RemoveChild(child As INode) As INode Implements INode.RemoveChild
            Return child
        End Function
        Public Function ReplaceChild(newChild As INode, oldChild As INode) As INode Implements INode.ReplaceChild
            Return oldChild
        End Function
        Public ReadOnly Property AccessibleObject As IntPtr Implements INode.AccessibleObject
        Public ReadOnly Property Attributes As IAttributeCollection Implements INode.Attributes
        Public ReadOnly Property ChildNodes As INodeList Implements INode.ChildNodes
        Public ReadOnly Property FirstChild As INode Implements INode.FirstChild
        Public ReadOnly Property LastChild As INode Implements INode.LastChild
        Public ReadOnly Property [Next] As INode Implements INode.Next
        Public ReadOnly Property Parent As INode Implements INode.Parent
        Public ReadOnly Property Previous As INode Implements INode.Previous
        Public ReadOnly Property Type As NodeType Implements INode.Type
        Public Property Value As String Implements INode.Value
        Public Event Click As NodeEventHandler Implements INode.Click
        Public Event DoubleClick As NodeEventHandler Implements INode.DoubleClick
        Public Event KeyDown As NodeEventHandler Implements INode.KeyDown
        Public Event KeyPress As NodeEventHandler Implements INode.KeyPress
        Public Event KeyUp As NodeEventHandler Implements INode.KeyUp
        Public Event MouseDown As NodeEventHandler Implements INode.MouseDown
        Public Event MouseEnter As NodeEventHandler Implements INode.MouseEnter
        Public Event MouseLeave As NodeEventHandler Implements INode.MouseLeave
        Public Event MouseMove As NodeEventHandler Implements INode.MouseMove
        Public Event MouseOver As NodeEventHandler Implements INode.MouseOver
        Public Event MouseUp As NodeEventHandler Implements INode.MouseUp
        Public Event OnBlur As NodeEventHandler Implements INode.OnBlur
        Public Event OnFocus As NodeEventHandler Implements INode.OnFocus
    End Class

    ''' <summary>The elements of a document, in document order.</summary>
    Public Class ElementList
        Inherits ArrayList
        Implements IElementCollection

        Public Property Element(index As Integer) As IElement Implements IElementCollection.Item
            Get
                Return DirectCast(MyBase.Item(index), IElement)
            End Get
            Set(value As IElement)
            End Set
        End Property
        Public Property Node(index As Integer) As INode Implements INodeList.Item
            Get
                Return Element(index)
            End Get
            Set(value As INode)
            End Set
        End Property
        Public Overrides Function GetHashCode() As Integer Implements IElementCollection.GetHashCode, INodeList.GetHashCode
            Return MyBase.GetHashCode
        End Function
    End Class

End Namespace
