' STAND-IN for the geocaching web site that the program drives (host www.geocaching.example, as
' the shipped server.ini names it): accounts, sessions, trackables, caches and their logs, seeded
' from stubs/data/site.txt. Every change is a line of the journal STUB_STATE/site.journal, which is
' replayed at the next start, so sessions with an expiry and logs survive a restart.
Imports System.Globalization
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text

Module Site

    Public Const Host As String = "www.geocaching.example"
    Public Lock As New Object
    Public ReadOnly DateFormats As String() = {"dd.MM.yyyy", "MM/dd/yyyy", "yyyy-MM-dd", "d/M/yyyy", "dd/MMM/yyyy", "MMM d, yyyy"}
    Private ReadOnly TbTypes As New Dictionary(Of String, String) From {{"19", "Grabbed"}, {"48", "Discovered"}, {"13", "Retrieved"}, {"4", "Note"}, {"75", "Visited"}}
    Private ReadOnly CacheTypes As New Dictionary(Of String, String) From {{"2", "Found it"}, {"3", "Didn't find it"}, {"4", "Write note"}, {"7", "Needs archived"}, {"45", "Needs maintenance"}}
    Private Const Field As String = "ctl00$ContentBody$LogBookPanel1$"

    Class Account
        Public Name, Password, DateFormat As String
    End Class
    Class Trackable
        Public Code, PublicCode, Name, Id, State, Holder As String
        Public InCollection As Boolean
    End Class
    Class Cache
        Public Code, Name As String
        Public Archived As Boolean
    End Class
    Class Log
        Public Luid, Target, User, Type, Text, Cache As String
        Public Day As Date
    End Class

    Private Accounts As New Dictionary(Of String, Account)(StringComparer.OrdinalIgnoreCase)
    Private Trackables As New List(Of Trackable)
    Private Caches As New Dictionary(Of String, Cache)(StringComparer.OrdinalIgnoreCase)
    Private Logs As New List(Of Log)
    Private Sessions As New Dictionary(Of String, String)

    Private ReadOnly Property Journal As String
        Get
            Return Path.Combine(Server.State, "site.journal")
        End Get
    End Property

    Public Sub Load()
        For Each line In File.ReadAllLines(Path.Combine(Server.Root, "stubs/data/site.txt"))
            Dim f = line.Split(ControlChars.Tab)
            Select Case f(0)
                Case "account" : Accounts(f(1)) = New Account With {.Name = f(1), .Password = f(2), .DateFormat = f(3)}
                Case "trackable" : Trackables.Add(New Trackable With {.Code = f(1), .PublicCode = f(2), .Name = f(3), .State = f(4), .Holder = f(5),
                                       .Id = New Guid(MD5.Create.ComputeHash(Encoding.UTF8.GetBytes(f(1)))).ToString})
                Case "cache" : Caches(f(1)) = New Cache With {.Code = f(1), .Name = f(2), .Archived = f(3) = "yes"}
            End Select
        Next
        If File.Exists(Journal) Then
            For Each line In File.ReadAllLines(Journal) : Apply(line.Split(ControlChars.Tab)) : Next
        End If
    End Sub

    ''' <summary>Applies a change and keeps it in the journal.</summary>
    Private Sub Change(ParamArray f As String())
        Apply(f)
        File.AppendAllText(Journal, String.Join(vbTab, f.Select(Function(x) x.Replace(vbTab, " ").Replace(vbCr, "").Replace(vbLf, "\n"))) & vbLf)
    End Sub

    Private Sub Apply(f As String())
        Select Case f(0)
            Case "session" : If f(3) = "" OrElse New Date(CLng(f(3))) > Now Then Sessions(f(1)) = f(2)
            Case "logout" : Sessions.Remove(f(1))
            Case "dateformat" : Accounts(f(1)).DateFormat = f(2)
            Case "move"
                Dim tb = Trackables.First(Function(t) t.Id = f(1))
                tb.InCollection = (f(2) = "collection")
            Case "log"
                Logs.Add(New Log With {.Luid = f(1), .Target = f(2), .User = f(3), .Type = f(4), .Day = New Date(CLng(f(5))), .Text = f(6).Replace("\n", vbLf), .Cache = f(7)})
                Dim tb = Trackables.FirstOrDefault(Function(t) t.Id = f(2))
                If tb IsNot Nothing AndAlso (f(4) = "19" Or f(4) = "13") Then tb.Holder = f(3) : tb.InCollection = False
        End Select
    End Sub

    Public Function Answer(req As Request) As Response
        Dim user As String = Nothing
        Sessions.TryGetValue(req.Cookie("session"), user)
        Dim form = req.Form()
        Dim post = req.Method = "POST"
        Select Case req.Url.AbsolutePath.ToLower
            Case "/" : Return Page(user, "<h1>Willkommen beim Geocaching</h1>")
            Case "/login"
                If Not post Then Return LoginPage("")
                Dim acc As Account = Nothing
                If Not Accounts.TryGetValue(form("ctl00$ContentBody$tbUsername"), acc) OrElse acc.Password <> form("ctl00$ContentBody$tbPassword") Then
                    Return LoginPage("Anmeldung fehlgeschlagen: Benutzername oder Passwort falsch.")
                End If
                Dim id = Guid.NewGuid.ToString("N")
                Dim remember = form("ctl00$ContentBody$cbRememberMe") <> ""
                Dim expires = Now.AddDays(30)
                Change("session", id, acc.Name, If(remember, expires.Ticks.ToString, ""))
                Dim res = Page(acc.Name, "<h1>Willkommen zurück</h1>")
                res.Headers.Add("Set-Cookie: session=" & id & "; Path=/" & If(remember, "; Expires=" & expires.ToUniversalTime.ToString("R"), ""))
                Return res
            Case "/logout"
                If req.Cookie("session") <> "" Then Change("logout", req.Cookie("session"))
                Dim res = Page(Nothing, "<p>Sie wurden abgemeldet.</p>")
                res.Headers.Add("Set-Cookie: session=; Path=/; Expires=Thu, 01 Jan 1970 00:00:00 GMT")
                Return res
            Case "/track/details.aspx" : Return TrackablePage(user, Trackables.FirstOrDefault(Function(t) String.Equals(t.Code, form("tracker"), StringComparison.OrdinalIgnoreCase) OrElse t.Id = form("guid")))
            Case "/seek/cache_details.aspx" : Return CachePage(user, form("wp"))
        End Select
        If user Is Nothing Then Return Page(Nothing, "<p>Bitte melden Sie sich an.</p>")
        Dim acct = Accounts(user)
        Dim tbw = Trackables.FirstOrDefault(Function(t) t.Id = form("wid"))
        Select Case req.Url.AbsolutePath.ToLower
            Case "/my/default.aspx"
                Return Page(user, "<h2>Inventar</h2>" & TbList(Function(t) t.Holder = user And Not t.InCollection) & "<h2>Sammlung</h2>" & TbList(Function(t) t.Holder = user And t.InCollection))
            Case "/account/preferences.aspx"
                If post AndAlso DateFormats.Contains(form("ctl00$ContentBody$ddlDateFormat")) Then Change("dateformat", user, form("ctl00$ContentBody$ddlDateFormat"))
                Return Page(user, "<form method=""post"" action=""/account/preferences.aspx""><p>Datumsformat: <select name=""ctl00$ContentBody$ddlDateFormat"">" &
                    String.Concat(DateFormats.Select(Function(d) "<option value=""" & d & """" & If(d = acct.DateFormat, " selected=""selected""", "") & ">" & Now.ToString(d, CultureInfo.InvariantCulture) & "</option>")) &
                    "</select></p><input type=""submit"" name=""ctl00$ContentBody$btnSave"" value=""Speichern""></form>")
            Case "/my/logs.aspx"
                Dim rows = Logs.Where(Function(l) l.User = user And TbTypes.ContainsKey(l.Type) And Trackables.Any(Function(t) t.Id = l.Target)).OrderByDescending(Function(l) l.Day).Select(Function(l) HistoryRow(l, acct))
                Return Page(user, "<h2>Meine Trackable-Logs</h2>" & If(rows.Any, "<table class=""Table"">" & String.Concat(rows) & "</table>", "<p>Keine Logs.</p>"))
            Case "/my/collection.aspx", "/my/inventory.aspx"
                If tbw Is Nothing OrElse tbw.Holder <> user Then Return Page(user, "<p>Dieses Trackable ist nicht in Ihrem Besitz.</p>")
                Dim where = If(req.Url.AbsolutePath.ToLower.Contains("collection"), "collection", "inventory")
                Change("move", tbw.Id, where)
                Return Page(user, "<p>" & Enc(tbw.Name) & " ist jetzt in Ihrem " & If(where = "collection", "Sammlung", "Inventar") & ".</p>")
            Case "/track/log.aspx"
                If tbw Is Nothing OrElse tbw.State <> "active" Then Return Page(user, "<p>Dieses Trackable kann nicht geloggt werden.</p>")
                Dim offered = If(tbw.Holder = user, {"4"}, If(Caches.ContainsKey(tbw.Holder), {"13", "19", "48", "4"}, {"19", "48", "4"}))
                Dim message = ""
                Dim day As Date
                If post Then
                    message = Check(form, acct, offered, day)
                    If message = "" AndAlso Not String.Equals(form(Field & "tbCode"), tbw.Code, StringComparison.OrdinalIgnoreCase) Then message = "Der Tracking Code ist falsch."
                    If message = "" Then
                        Change("log", Guid.NewGuid.ToString, tbw.Id, user, form(Field & "ddLogType"), day.Ticks.ToString, LogText(form), "")
                        Return Page(user, "<p>Ihr Log für " & Enc(tbw.Name) & " wurde gespeichert.</p>")
                    End If
                End If
                Return Page(user, "<h2>Log für " & Enc(tbw.Name) & "</h2><p class=""error"">" & Enc(message) & "</p>" & LogForm("/track/log.aspx?wid=" & tbw.Id, acct, offered.Select(Function(t) New KeyValuePair(Of String, String)(t, TbTypes(t))), "<p>Tracking Code: <input type=""text"" name=""" & Field & "tbCode"" value=""""></p>"))
            Case "/seek/log.aspx"
                If Not Caches.ContainsKey(form("id")) Then Return Page(user, "<p>Dieser Cache existiert nicht.</p>")
                Dim geocache = Caches(form("id"))
                Dim message = ""
                Dim day As Date
                If post Then
                    message = Check(form, acct, CacheTypes.Keys.ToArray, day)
                    If message = "" Then
                        Change("log", Guid.NewGuid.ToString, geocache.Code, user, form(Field & "ddLogType"), day.Ticks.ToString, LogText(form), "")
                        For Each key In form.AllKeys.Where(Function(k) k IsNot Nothing AndAlso k.EndsWith("$ddlAction") AndAlso form(k).EndsWith("_Visited"))
                            Dim tbv = Trackables.FirstOrDefault(Function(t) t.Id = form(key).Replace("_Visited", "") And t.Holder = user)
                            If tbv IsNot Nothing Then Change("log", Guid.NewGuid.ToString, tbv.Id, user, "75", day.Ticks.ToString, "", geocache.Code)
                        Next
                        Return Page(user, "<p>Ihr Log für " & Enc(geocache.Name) & " wurde gespeichert.</p>")
                    End If
                End If
                Dim inventory = Trackables.Where(Function(t) t.Holder = user And Not t.InCollection).Select(Function(t, i) InventoryRow(t, i))
                Return Page(user, "<h2>Log für " & Enc(geocache.Name) & "</h2><p class=""error"">" & Enc(message) & "</p>" & LogForm("/seek/log.aspx?id=" & geocache.Code, acct, CacheTypes, "<table id=""tblTravelBugs"">" & String.Concat(inventory) & "</table>"))
        End Select
        Return New Response With {.Status = "404 Not Found", .Body = Encoding.UTF8.GetBytes("<html><body>404</body></html>")}
    End Function

    Private Function HistoryRow(l As Log, acct As Account) As String
        Return "<tr><td><img src=""/images/logtypes/icon_" & l.Type & ".gif"" alt=""""></td><td></td><td>" & l.Day.ToString(acct.DateFormat, CultureInfo.InvariantCulture) & "</td><td><a href=""/track/details.aspx?guid=" & l.Target & """>" &
            Enc(Trackables.First(Function(t) t.Id = l.Target).Name) & "</a></td><td>&nbsp;Deutschland</td><td><a href=""/track/log.aspx?LUID=" & l.Luid & """>Log</a></td></tr>"
    End Function

    Private Function InventoryRow(t As Trackable, i As Integer) As String
        Return "<tr><td>" & t.PublicCode & "</td><td>" & Enc(t.Name) & "</td><td><select name=""" & Field & "uxTrackables$repTravelBugs$ctl" & i.ToString("00") & "$ddlAction""><option value=""" & t.Id & """ selected=""selected"">Keine Aktion</option><option value=""" & t.Id & "_Visited"">Besucht</option></select></td></tr>"
    End Function

    ''' <summary>What is wrong with a posted log, or ""; day is its date in the user's format.</summary>
    Private Function Check(form As Specialized.NameValueCollection, acct As Account, offered As String(), ByRef day As Date) As String
        If Not offered.Contains(form(Field & "ddLogType")) Then Return "Bitte einen angebotenen Logtyp wählen."
        If Not Date.TryParseExact(form(Field & "uxDateVisited"), acct.DateFormat, CultureInfo.InvariantCulture, DateTimeStyles.None, day) OrElse day > Now Then Return "Das Datum ist ungültig."
        Return ""
    End Function

    Private Function LogText(form As Specialized.NameValueCollection) As String
        Return form(Field & "uxLogInfo") & If(form(Field & "chkEncrypt") <> "", " [verschlüsselt]", "")
    End Function

    Private Function LogForm(action As String, acct As Account, types As IEnumerable(Of KeyValuePair(Of String, String)), extra As String) As String
        Return "<form method=""post"" action=""" & action & """><p>Logtyp: <select name=""" & Field & "ddLogType""><option value=""-1"" selected=""selected"">- bitte wählen -</option>" &
            String.Concat(types.Select(Function(t) "<option value=""" & t.Key & """>" & t.Value & "</option>")) & "</select></p>" &
            "<p>Datum: <input type=""text"" name=""" & Field & "uxDateVisited"" value=""" & Now.ToString(acct.DateFormat, CultureInfo.InvariantCulture) & """> (" & acct.DateFormat & ")</p>" & extra &
            "<p><textarea name=""" & Field & "uxLogInfo"" rows=""5"" cols=""60""></textarea></p>" &
            "<p><input type=""checkbox"" name=""" & Field & "chkEncrypt""> Verschlüsseln</p>" &
            "<p><input type=""submit"" name=""" & Field & "btnSubmitLog"" value=""Log senden""></p></form>"
    End Function

    Private Function TrackablePage(user As String, tb As Trackable) As Response
        If tb Is Nothing Then Return Page(user, "<p>Dieses Trackable existiert nicht.</p>")
        If tb.State = "inactive" Then Return Page(user, "<p>Dieses Trackable ist noch nicht aktiviert.</p>")
        If tb.State = "locked" Then Return Page(user, "<p>Dieses Trackable ist gesperrt.</p>")
        Return Page(user, "<h2>" & tb.PublicCode & " " & Enc(tb.Name) & "</h2><p>Im Besitz von: " & Enc(If(Caches.ContainsKey(tb.Holder), Caches(tb.Holder).Name, tb.Holder)) & "</p>" &
            "<p><a href=""/track/log.aspx?wid=" & tb.Id & """>Log eintragen</a></p>" & LogList(tb.Id, TbTypes))
    End Function

    Private Function CachePage(user As String, code As String) As Response
        If code Is Nothing OrElse Not Caches.ContainsKey(code) Then Return Page(user, "<p>Dieser Cache existiert nicht.</p>")
        Dim c = Caches(code)
        Return Page(user, "<h2>" & c.Code & " " & Enc(c.Name) & "</h2>" & If(c.Archived, "<p>Dieser Cache ist archiviert.</p>", "") &
            "<p><a href=""/seek/log.aspx?id=" & c.Code & """>Log eintragen</a></p>" & LogList(c.Code, CacheTypes))
    End Function

    Private Function LogList(target As String, types As Dictionary(Of String, String)) As String
        Return "<h3>Logs</h3><ul>" & String.Concat(Logs.Where(Function(l) l.Target = target).Select(Function(l) "<li>" & l.Day.ToString("yyyy-MM-dd") & " " & Enc(l.User) & ": " & types(l.Type) & If(l.Cache <> "", " in " & l.Cache, "") & " " & Enc(l.Text) & "</li>")) & "</ul>"
    End Function

    Private Function TbList(which As Func(Of Trackable, Boolean)) As String
        Return "<ul>" & String.Concat(Trackables.Where(which).Select(Function(t) "<li>" & t.PublicCode & " " & Enc(t.Name) & "</li>")) & "</ul>"
    End Function

    Private Function LoginPage(message As String) As Response
        Return Page(Nothing, "<h2>Anmelden</h2><p class=""error"">" & Enc(message) & "</p><form method=""post"" action=""/login"">" &
            "<p>Benutzername: <input type=""text"" name=""ctl00$ContentBody$tbUsername"" value=""""></p>" &
            "<p>Passwort: <input type=""password"" name=""ctl00$ContentBody$tbPassword"" value=""""></p>" &
            "<p><input type=""checkbox"" name=""ctl00$ContentBody$cbRememberMe""> Angemeldet bleiben</p>" &
            "<p><input type=""submit"" name=""ctl00$ContentBody$btnSignIn"" value=""Anmelden""></p></form>")
    End Function

    ''' <summary>A page; a signed-in one names the user in its head, a signed-out one offers the sign-in.</summary>
    Private Function Page(user As String, content As String) As Response
        Return Response.Html("<html><head><title>Geocaching</title></head><body><div id=""hd"">" &
            If(user Is Nothing, "<a href=""/login"">Anmelden</a>", "Angemeldet als <b>" & Enc(user) & "</b> | <a href=""/my/default.aspx"">Mein Profil</a> | <a href=""/logout"">Abmelden</a>") &
            "</div>" & content & "</body></html>")
    End Function

    Private Function Enc(text As String) As String
        Return WebUtility.HtmlEncode(text)
    End Function

End Module
