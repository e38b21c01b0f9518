' STAND-IN browser engine, not a renderer: Mono's WebBrowser control loads it as "mono-webkit"
' (MONO_BROWSER_ENGINE=webkit). It fetches pages with .NET's WebRequest (http_proxy applies),
' keeps cookies (those with an expiry in a file in the program's data folder), parses the HTML
' with HtmlAgilityPack and offers the DOM that the program reads and fills; a click submits the
' element's form. It draws nothing.
Imports System.IO
Imports System.Net
Imports System.Runtime.Remoting.Activation
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Services
Imports HAP = HtmlAgilityPack
Imports MWB = Mono.WebBrowser
Imports Mono.WebBrowser.DOM

Namespace Mono.WebKit

    ''' <summary>
    ''' What Mono's Manager creates. Visual Basic cannot declare the event CreateNewWindow (its
    ''' delegate returns a value), so the class is a proxy that is IWebBrowser and hands every call
    ''' to an Engine, the members of IWebBrowser by name.
    ''' </summary>
    <EngineProxy>
    Public Class WebBrowser
        Inherits ContextBoundObject
    End Class

    Public Class EngineProxyAttribute
        Inherits ProxyAttribute
        Public Overrides Function CreateInstance(serverType As Type) As MarshalByRefObject
            Return DirectCast(New EngineProxy(serverType).GetTransparentProxy, MarshalByRefObject)
        End Function
    End Class

    Public Class EngineProxy
        Inherits RealProxy
        Implements IRemotingTypeInfo

        Private ReadOnly Target As New Engine

        Public Sub New(serverType As Type)
            MyBase.New(serverType)
        End Sub

        Public Property TypeName As String = GetType(WebBrowser).FullName Implements IRemotingTypeInfo.TypeName

        Public Function CanCastTo(fromType As Type, o As Object) As Boolean Implements IRemotingTypeInfo.CanCastTo
            Return fromType.IsAssignableFrom(GetType(MWB.IWebBrowser)) OrElse fromType.IsAssignableFrom(GetType(WebBrowser))
        End Function

        Public Overrides Function Invoke(msg As IMessage) As IMessage
            If TypeOf msg Is IConstructionCallMessage Then
                Return EnterpriseServicesHelper.CreateConstructionReturnMessage(DirectCast(msg, IConstructionCallMessage), DirectCast(GetTransparentProxy(), MarshalByRefObject))
            End If
            Dim call_ = DirectCast(msg, IMethodCallMessage)
            Dim method = GetType(Engine).GetMethod(call_.MethodName, call_.MethodBase.GetParameters.Select(Function(p) p.ParameterType).ToArray)
            If method Is Nothing Then Return New ReturnMessage(Nothing, Nothing, 0, call_.LogicalCallContext, call_)
            Try
                Return New ReturnMessage(method.Invoke(Target, call_.Args), Nothing, 0, call_.LogicalCallContext, call_)
            Catch ex As Reflection.TargetInvocationException
                Return New ReturnMessage(ex.InnerException, call_)
            End Try
        End Function
    End Class

    ''' <summary>The engine: every member of IWebBrowser but CreateNewWindow, under its own name.</summary>
    Public Class Engine
        Implements INavigation

        Private ReadOnly Cookies As New CookieContainer
        Private ReadOnly CookieHosts As New HashSet(Of String)
        Private Current As Node

        ' At the end Mono finalizes every object that is left, in any order, and those finalizers
        ' throw: the WebBrowser's Shutdown reaches this proxy without a body (the finalizer thread has
        ' no context then), a ToolStripControlHost's finds its form's font gone. So the process ends
        ' once its exit handlers have run, without those finalizers.
        Shared Sub New()
            AddHandler AppDomain.CurrentDomain.ProcessExit,
                Sub(sender, e)
                    Console.Out.Flush() : Console.Error.Flush()
                    _exit(Environment.ExitCode)
                End Sub
        End Sub

        <Runtime.InteropServices.DllImport("libc")>
        Private Shared Sub _exit(code As Integer)
        End Sub

        Public Sub New()
            HAP.HtmlNode.ElementsFlags.Remove("form")
            HAP.HtmlNode.ElementsFlags.Remove("option")
            Try
                For Each Zeile In File.ReadAllLines(CookieFile)
                    Dim f = Zeile.Split(ControlChars.Tab)
                    Dim c As New Cookie(f(0), f(1), f(2), f(3)) With {.Expires = New Date(CLng(f(4)))}
                    If c.Expires > Now Then Cookies.Add(c) : CookieHosts.Add(f(3))
                Next
            Catch ex As IOException
            End Try
        End Sub

        Private ReadOnly Property CookieFile As String
            Get
                Return Path.Combine(If(Environment.GetEnvironmentVariable("appdata"), Path.GetTempPath), "mono-webkit-cookies.txt")
            End Get
        End Property

        ' ---- loading
        Public Sub Go(url As String) Implements INavigation.Go
            Load(url, Nothing, Nothing)
        End Sub

        ' Mono's WebBrowser.Refresh, which Mono calls whenever a modal dialog enables or disables the
        ' window, forgets the document and asks for a reload: the page is handed back as it stands,
        ' with what the program filled in.
        Public Sub Reload() Implements INavigation.Reload
            If Current Is Nothing Then Exit Sub
            RaiseEvent LoadStarted(Me, New MWB.LoadStartedEventArgs(Current.Url, ""))
            Finish()
        End Sub
        Public Sub Reload(opt As MWB.ReloadOption) Implements INavigation.Reload
            Reload()
        End Sub

        Private Sub Finish()
            RaiseEvent LoadCommited(Me, New MWB.LoadCommitedEventArgs(Current.Url))
            RaiseEvent ProgressChanged(Me, New MWB.ProgressChangedEventArgs(100, 100))
            RaiseEvent LoadFinished(Me, New MWB.LoadFinishedEventArgs(Current.Url))
        End Sub

        Friend Sub Load(url As String, method As String, body As String)
            If Current IsNot Nothing AndAlso Not url.Contains(":") Then url = New Uri(New Uri(Current.Url), url).ToString
            RaiseEvent LoadStarted(Me, New MWB.LoadStartedEventArgs(url, ""))
            Dim html As String = "<html><head></head><body></body></html>"
            Dim final As String = url
            If Not url.StartsWith("about:") Then
                Try
                    Dim request = DirectCast(WebRequest.Create(url), HttpWebRequest)
                    request.CookieContainer = Cookies
                    request.UserAgent = "Mozilla/4.0 (compatible; MSIE 8.0; mono-webkit)"
                    If method = "POST" Then
                        Dim data = Text.Encoding.UTF8.GetBytes(body)
                        request.Method = "POST"
                        request.ContentType = "application/x-www-form-urlencoded"
                        request.ContentLength = data.Length
                        Using s = request.GetRequestStream : s.Write(data, 0, data.Length) : End Using
                    End If
                    Dim response As HttpWebResponse
                    Try
                        response = DirectCast(request.GetResponse, HttpWebResponse)
                    Catch ex As WebException When ex.Response IsNot Nothing
                        response = DirectCast(ex.Response, HttpWebResponse)
                    End Try
                    Using r As New StreamReader(response.GetResponseStream, Text.Encoding.UTF8)
                        html = r.ReadToEnd
                    End Using
                    final = response.ResponseUri.ToString
                    CookieHosts.Add(response.ResponseUri.Host)
                    SaveCookies()
                Catch ex As WebException
                    html = "<html><body><h1>Die Seite kann nicht angezeigt werden</h1><p>" & Web.HttpUtility.HtmlEncode(ex.Message) & "</p></body></html>"
                End Try
            End If
            Dim doc As New HAP.HtmlDocument
            doc.LoadHtml(html)
            Current = New Node(Me, doc.DocumentNode, Nothing, final)
            Finish()
        End Sub

        Private Sub SaveCookies()
            Dim lines As New List(Of String)
            For Each host In CookieHosts
                For Each c As Cookie In Cookies.GetCookies(New Uri("http://" & host & "/"))
                    If c.Expires <> Date.MinValue AndAlso c.Expires > Now Then lines.Add(String.Join(vbTab, c.Name, c.Value, c.Path, host, c.Expires.Ticks))
                Next
            Next
            Try
                File.WriteAllLines(CookieFile, lines)
            Catch ex As IOException
            End Try
        End Sub

        Public ReadOnly Property Document As IDocument
            Get
                Return Current
            End Get
        End Property
        Public ReadOnly Property Navigation As INavigation
            Get
                Return Me
            End Get
        End Property
        Public Function Load(handle As IntPtr, width As Integer, height As Integer) As Boolean
            Return True
        End Function
        Public ReadOnly Property Initialized As Boolean = True

        ' ---- members the program never reaches
        Public Sub Activate() : End Sub
        Public Sub Deactivate() : End Sub
        Public Sub ExecuteScript(script As String) : End Sub
        Public Sub FocusIn(focus As MWB.FocusOption) : End Sub
        Public Sub FocusOut() : End Sub
        Public Sub Render(data As Byte()) : End Sub
        Public Sub Render(html As String) : End Sub
        Public Sub Render(html As String, uri As String, contentType As String) : End Sub
        Public Sub Resize(width As Integer, height As Integer) : End Sub
        Public Sub Shutdown() : End Sub
        Public Property Offline As Boolean
        Public ReadOnly Property Window As IWindow
        Public Function Back() As Boolean Implements INavigation.Back
            Return False
        End Function
        Public Function Forward() As Boolean Implements INavigation.Forward
            Return False
        End Function
        Public Sub GoIndex(index As Integer) Implements INavigation.Go : End Sub
        Public Sub GoIndex(index As Integer, relative As Boolean) Implements INavigation.Go : End Sub
        Public Sub Go(url As String, flags As LoadFlags) Implements INavigation.Go
            Go(url)
        End Sub
        Public Sub Home() Implements INavigation.Home : End Sub
        Public Sub [Stop]() Implements INavigation.Stop : End Sub
        Public ReadOnly Property CanGoBack As Boolean Implements INavigation.CanGoBack
        Public ReadOnly Property CanGoForward As Boolean Implements INavigation.CanGoForward
        Public ReadOnly Property HistoryCount As Integer Implements INavigation.HistoryCount
        Public Event Alert As MWB.AlertEventHandler
        Public Event ContextMenuShown As MWB.ContextMenuEventHandler
        Public Event Focus As EventHandler
        Public Event KeyDown As NodeEventHandler
        Public Event KeyPress As NodeEventHandler
        Public Event KeyUp As NodeEventHandler
        Public Event LoadCommited As MWB.LoadCommitedEventHandler
        Public Event LoadFinished As MWB.LoadFinishedEventHandler
        Public Event LoadStarted As MWB.LoadStartedEventHandler
        Public Event MouseClick As NodeEventHandler
        Public Event MouseDoubleClick As NodeEventHandler
        Public Event MouseDown As NodeEventHandler
        Public Event MouseEnter As NodeEventHandler
        Public Event MouseLeave As NodeEventHandler
        Public Event MouseMove As NodeEventHandler
        Public Event MouseUp As NodeEventHandler
        Public Event NavigationRequested As MWB.NavigationRequestedEventHandler
        Public Event ProgressChanged As MWB.ProgressChangedEventHandler
        Public Event SecurityChanged As MWB.SecurityChangedEventHandler
        Public Event StatusChanged As MWB.StatusChangedEventHandler
    End Class

End Namespace
