' Drives the main window's startup and its exit from the menu. On load it readies the embedded
' browser and makes sure the server and language INI files exist locally and are recent enough,
' downloading them when absent. It then copies the URLs, history types and page-element settings
' from the server INI into shared variables, and restores user settings from the registry and the
' two list files. With all that in place it opens the start page and, once logged on, reads the
' site's date format and optionally the history. On exit it writes both lists back to disk and
' then either ends or, once per day of the month, shows another form instead.
Option Explicit On

Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.IO
Imports System.Runtime.InteropServices

Partial Public Class Form_Hauptfenster
    Inherits System.Windows.Forms.Form

#Region " Haupt - Verfahren "

    ''' <summary>
    ''' Runs the whole startup in a fixed order, bracketed by Action_running(True) and
    ''' Action_running(False). Each failed check shows a message and stops the program with End, so
    ''' nothing after it runs. The INI values must be loaded before the start page is opened,
    ''' because the navigation and logon steps use those URLs and element settings.
    ''' </summary>
    Private Sub Hauptfenster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' damit das Programm nicht stehen bleibt ;)
        Me.Show()
        Form_Intro.Hide()

        ' The title joins the two version parts with a dot, e.g. "1.2" and "3" give "1.2.3".
        Me.Text = Programmversion & "." & IniVer
        Me.Focus()
        Action_running(True)
        Me.Refresh()
        ' Pumps pending window messages so the form actually paints before the long synchronous
        ' work below.
        Application.DoEvents()
        Mnu_History.Visible = False

        ' From here on every browser call goes through the shared instance variable, so it must be
        ' set before any navigation.
        Module_Variablen.instance = oIE

        instance.ScriptErrorsSuppressed = True

        ' A browser engine whose major version is below 8 ends the program after the message and a
        ' log entry.
        If instance.Version.Major < 8 Then
            MsgBox(mainBox1a & vbCrLf & mainBox1b & vbCrLf & mainBox1c & vbCrLf &
                   mainBox1d, vbCritical, mainBox1e)
            If LogLevel.Log Then writeLog(LogFile, "Programmende IE < 8")
            End
        End If

        instance.Navigate("about:blank")

        ' Pumps messages until the blank page reports Complete. The loop also stops after three
        ' passes that see Interactive, so it cannot spin forever on a page that never completes. i
        ' counts passes, not state changes, and is reused later as the history loop counter.
        Dim i As Integer = 0
        Do
            Application.DoEvents()
            browserReadyState = instance.ReadyState
            If browserReadyState = WebBrowserReadyState.Interactive Then i += 1
        Loop Until browserReadyState = WebBrowserReadyState.Complete Or i = 3

        instance.ScriptErrorsSuppressed = True

        ' Browserdarstellung auf 84% verkleinern
        ZoomPage(instance, 84)

        browserZoomEnable = True

        ' maxmum date is today
        Logdatum.MaxDate = Now
        ' minimum date is 2 years ago
        Logdatum.MinDate = Now.AddYears(-2)

        ' maxmum date is today
        Logdatum_c.MaxDate = Now
        ' minimum date is 2 years ago
        Logdatum_c.MinDate = Now.AddYears(-2)

        ' -- Tooltip
        ToolTip1.SetToolTip(Logdatum, mainTip1)
        ToolTip1.SetToolTip(Logdatum_c, mainTip1)

        ' The two tooltip parts are joined with a line break, so the tooltip shows on two lines.
        ToolTip1.SetToolTip(Nummer, mainTip2a & vbCrLf & mainTip2b)


        ' AppPath is used without a trailing backslash, which is why each file name is prefixed
        ' with "\".
        ServerFile = AppPath & "\server.ini"
        LanguageFile = AppPath & "\language.ini"
        Logdatei = AppPath & "\log.txt"

        ' check if server.ini exist: 1 - download, check Version, load URL´s
        '----------------------------------
        If Not My.Computer.FileSystem.FileExists(ServerFile) Then
            If LogLevel.Log Then writeLog(LogFile, "keine Server.ini -> download")
            ' The result is reset before the download, so a failed call cannot leave an earlier
            ' True in place.
            DownloadOk = False
            DownloadOk = DownloadItem(ServerPath & "server.ini", "server.ini",
                                      AppPath & "\", Nothing, ProxyData)
            ' Without this file the program cannot go on, so a failed download ends it.
            If Not DownloadOk Then
                MsgBox(mainError1 & "Server.ini" & mainError2 &
                       vbCrLf & mainError3, vbCritical, mainError4)
                End
            End If
        End If

        ' check if language.ini exist: 1 - download, check Version
        '----------------------------------
        If Not My.Computer.FileSystem.FileExists(LanguageFile) Then
            If LogLevel.Log Then writeLog(LogFile, "keine language.ini -> download")
            DownloadOk = False
            DownloadOk = DownloadItem(ServerPath & "language.ini", "language.ini",
                                      AppPath & "\", Nothing, ProxyData)
            If Not DownloadOk Then
                MsgBox(mainError1 & "language.ini" & mainError2 &
                       vbCrLf & mainError3, vbCritical, mainError4)
                End
            End If
        End If

        ' --------------------------------------
        ' neue INI-Datei anlegen
        Dim server As New Modul_INI_Datei.INIDatei

        ' One INI object serves both files by switching Pfad. After the switch to ServerFile
        ' below, every later WertLesen call in this method reads the server file. The language
        ' file is version-checked first.
        server.Pfad = LanguageFile
        ' Version-Check: Ini<->Program
        If server.WertLesen("Version", "version", "", 1024) < languageIni Then
            MsgBox(mainError1 & "language.ini" & mainError5 &
                   vbCrLf & mainError6, vbCritical, mainError4)
            End
        End If

        server.Pfad = ServerFile
        ' Version-Check: Ini<->Program
        If server.WertLesen("Version", "version", "", 1024) < serverIni Then
            MsgBox(mainError1 & "Server.ini" & mainError5 &
                   vbCrLf & mainError6, vbCritical, mainError4)
            End
        End If

        ' Each key is read with an empty fallback and a 1024-character buffer, so a missing key
        ' leaves the variable empty rather than failing.
        HTurlStart = server.WertLesen("URL", "HTurlStart", "", 1024)
        HTurlLogin = server.WertLesen("URL", "HTurlLogin", "", 1024)
        HTurlMy = server.WertLesen("URL", "HTurlMy", "", 1024)
        HTurlLogout = server.WertLesen("URL", "HTurlLogout", "", 1024)
        HTurlHistory = server.WertLesen("URL", "HTurlHistory", "", 1024)
        HTurlinventory = server.WertLesen("URL", "HTurlinventory", "", 1024)
        HTurlCollection = server.WertLesen("URL", "HTurlCollection", "", 1024)
        HTurlDateFormat = server.WertLesen("URL", "HTurlDateFormat", "", 1024)
        HTurlAccountPreferences = server.WertLesen("URL", "HTurlAccountPreferences", "", 1024)


        HTDateFormat = server.WertLesen("HISTORY", "HTDateFormat", "", 1024)
        HTwebDateFormat = server.WertLesen("HISTORY", "HTwebDateFormat", "", 1024)
        ' HIcount sets how many history types follow. ReDim gives indices 0 to HIcount, and the
        ' loop fills only 1 to HIcount. For example, HIcount = 3 reads HIdata1..HIdata3 and
        ' HIbild1..HIbild3 into LogArt(1..3) and leaves LogArt(0) at its default.
        LogArtCount = server.WertLesen("HISTORY", "HIcount", "", 1024)
        ReDim LogArt(LogArtCount)

        For i = 1 To LogArtCount
            LogArt(i).Text = server.WertLesen("HISTORY", "HIdata" & CStr(i), "", 1024)
            LogArt(i).Bilddatei = server.WertLesen("HISTORY", "HIbild" & CStr(i), "", 1024)
        Next

        HTitemPage = server.WertLesen("ITEM", "HTitemPage", "", 1024)
        HTitemTrack = server.WertLesen("ITEM", "HTitemTrack", "", 1024)
        HTitemTrackCode = server.WertLesen("ITEM", "HTitemTrackCode", "", 1024)
        HTitemUnknown = server.WertLesen("ITEM", "HTitemUnknown", "", 1024)
        HTitemNotActive = server.WertLesen("ITEM", "HTitemNotActive", "", 1024)
        HTitemLocked = server.WertLesen("ITEM", "HTitemLocked", "", 1024)


        HTcachePage = server.WertLesen("CACHE", "HTcachePage", "", 1024)
        HTcacheLogPage = server.WertLesen("CACHE", "HTcacheLogPage", "", 1024)
        HTcacheLogID = server.WertLesen("CACHE", "HTcacheLogID", "", 1024)
        HTcacheNotPublished = server.WertLesen("CACHE", "HTcacheNotPublished", "", 1024)
        HTcacheArchived = server.WertLesen("CACHE", "HTcacheArchived", "", 1024)
        HTcacheNotReviewed = server.WertLesen("CACHE", "HTcacheNotReviewed", "", 1024)
        HTcacheTempUnavailable = server.WertLesen("CACHE", "HTcacheTempUnavailable", "", 1024)
        HTcachePremiumOnly = server.WertLesen("CACHE", "HTcachePremiumOnly", "", 1024)
        HTcacheUnknown = server.WertLesen("CACHE", "HTcacheUnknown", "", 1024)
        HTcacheTableGC = server.WertLesen("CACHE", "HTcacheTableGC", "", 1024)


        HTloginIstOkE = server.WertLesen("LOGIN", "HTloginIstOkE", "", 1024)
        HTloginIstOkD = server.WertLesen("LOGIN", "HTloginIstOkD", "", 1024)
        HTloginStartIstOk = server.WertLesen("LOGIN", "HTloginStartIstOk", "", 1024)
        ' The login form's element settings are read through readIniButton rather than taken
        ' straight from WertLesen.
        HTloginName = readIniButton(server, "LOGIN", "HTloginName")
        HTloginPassword = readIniButton(server, "LOGIN", "HTloginPassword")
        HTloginCookie = readIniButton(server, "LOGIN", "HTloginCookie")
        HTloginButton = readIniButton(server, "LOGIN", "HTloginButton")

        HTlogDateformat = server.WertLesen("LOG", "HTlogDateformat", "", 1024)
        HTlogDay = readIniButton(server, "LOG", "HTlogDay")
        HTlogMonth = readIniButton(server, "LOG", "HTlogMonth")
        HTlogYear = readIniButton(server, "LOG", "HTlogYear")
        HTlogDate = readIniButton(server, "LOG", "HTlogDate")
        HTlogCode = readIniButton(server, "LOG", "HTlogCode")
        HTlogText = readIniButton(server, "LOG", "HTlogText")
        HTlogEncrypt = readIniButton(server, "LOG", "HTlogEncrypt")
        HTlogType = readIniButton(server, "LOG", "HTlogType")
        HTlogButton = readIniButton(server, "LOG", "HTlogButton")
        HTlogButton2 = readIniButton(server, "LOG", "HTlogButton2")
        ' The LOG-GC section mirrors LOG with a parallel set of settings used for the cache log
        ' form.
        HTlogCacheDateformat = server.WertLesen("LOG-GC", "HTlogCacheDateformat", "", 1024)
        HTlogCacheDay = readIniButton(server, "LOG-GC", "HTlogCacheDay")
        HTlogCacheMonth = readIniButton(server, "LOG-GC", "HTlogCacheMonth")
        HTlogCacheYear = readIniButton(server, "LOG-GC", "HTlogCacheYear")
        HTlogCacheDate = readIniButton(server, "LOG-GC", "HTlogCacheDate")
        HTlogCacheText = readIniButton(server, "LOG-GC", "HTlogCacheText")
        HTlogCacheEncrypt = readIniButton(server, "LOG-GC", "HTlogCacheEncrypt")
        HTlogCacheType = readIniButton(server, "LOG-GC", "HTlogCacheType")
        HTlogCacheButton = readIniButton(server, "LOG-GC", "HTlogCacheButton")
        HTlogCacheTb = readIniButton(server, "LOG-GC", "HTlogCacheTb")

        ' --------------------------

        Puffer = ""
        ' All user settings live under HKCU\Software\tblogger. Puffer is cleared before each read
        ' so a failed read cannot carry over the previous value.
        Puffer = Registry_Wert_lesen("HKCU", "Software\tblogger", "user", False)
        TXT_User.Text = Puffer
        Puffer = ""
        ' The password is stored encrypted and decrypted here with a fixed key before it goes into
        ' the text box.
        Puffer = decrypt("ENCRYPTION_KEY_PLACEHOLDER", Registry_Wert_lesen("HKCU", "Software\tblogger", "PASSWORT", False))
        TXT_Password.Text = Puffer


        ' A non-blank stored password ticks the save-to-registry box, so a saved login stays saved
        ' unless the user clears it.
        If Trim(Puffer) <> "" Then
            CHK_Registry.Checked = True
        End If

        Puffer = ""
        Puffer = Registry_Wert_lesen("HKCU", "Software\tblogger", "Delay", False)
        ' Val reads a leading number, so missing or non-numeric text becomes 0. The value is then
        ' clamped into the control's range: with a minimum of 1, an empty entry becomes 1, and a
        ' value above the maximum becomes the maximum.
        Dim Wert As Integer = CInt(Val(Puffer))
        If Wert < Nummer.Minimum Then Wert = CInt(Nummer.Minimum)
        If Wert > Nummer.Maximum Then Wert = CInt(Nummer.Maximum)
        Nummer.Value = Wert
        ' Joined only now: the designer's initial value would otherwise overwrite the stored delay.
        AddHandler Nummer.ValueChanged, AddressOf Nummer_ValueChanged

        Puffer = ""
        Puffer = Registry_Wert_lesen("HKCU", "Software\tblogger", "Nummer", False)
        ' Round-tripping through Val normalises the text, e.g. "12abc" becomes "12". Missing or
        ' non-numeric text gives "0", which is replaced by "1".
        txt_nummer.Text = Val(Puffer).ToString()
        If txt_nummer.Text = "0" Then txt_nummer.Text = "1"

        Puffer = ""
        Puffer = Registry_Wert_lesen("HKCU", "Software\tblogger", "NummerC", False)
        txt_nummer_c.Text = Val(Puffer).ToString()
        If txt_nummer_c.Text = "0" Then txt_nummer_c.Text = "1"

        Puffer = ""
        Puffer = Registry_Wert_lesen("HKCU", "Software\tblogger", "NummerStatus", False)
        ' AndAlso keeps CBool from being called on an empty string, so a missing value simply
        ' leaves the box unchecked.
        chk_Nummer.Checked = (Puffer <> "" AndAlso CBool(Puffer))

        Puffer = ""
        Puffer = Registry_Wert_lesen("HKCU", "Software\tblogger", "NummerStatusC", False)
        ' Same rule as the check box above, written as an explicit If.
        If Puffer <> "" Then
            chk_Nummer_c.Checked = CBool(Puffer)
        Else
            chk_Nummer_c.Checked = False
        End If

        Puffer = ""
        Puffer = Registry_Wert_lesen("HKCU", "Software\tblogger", "Loghistory", False)
        ' The flag is raised only while the check box is set from the registry, so code that tests
        ' onLoadSperre can tell this change from a user click. The stored "True" (any case)
        ' checks the box.
        onLoadSperre = True
        If LCase(Puffer) = "true" Then
            chk_history.Checked = True
        Else
            chk_history.Checked = False
        End If
        onLoadSperre = False

        ' The three columns are created before the file is read, so each row's fields land in
        ' TBname, URL and GUID.
        lv_item_url.Columns.Add("TBname")
        lv_item_url.Columns.Add("URL")
        lv_item_url.Columns.Add("GUID")
        lvw_ReadData(lv_item_url, AppPath & "\TB-url.txt")

        ' A first row with an empty URL is taken to mean the file holds no usable entries, and the
        ' whole list is dropped.
        If lv_item_url.Items.Count <> 0 Then
            If lv_item_url.Items(0).SubItems(1).Text = "" Then
                lv_item_url.Items.Clear()
            End If
        End If

        ' Blacklist entries are lower-cased on read, and Peek returns -1 at end of file. A read
        ' error is swallowed, which keeps whatever lines were added before it. The Tag is set only
        ' after a complete read.
        If File.Exists(AppPath & "\TB-black.txt") Then
            lb_item_black.Items.Clear()


            Dim blackReader As System.IO.StreamReader
            Try
                blackReader =
            New System.IO.StreamReader(AppPath & "\TB-black.txt")
                Do Until blackReader.Peek = -1
                    lb_item_black.Items.Add(LCase(blackReader.ReadLine))
                Loop
                blackReader.Close()
                TBliste.Tag = AppPath & "\TB-black.txt"

            Catch ex As Exception

            End Try
        End If

        Status.Text = mainStatus1
        ' --------------------------

        If LogLevel.Log Then writeLog(LogFile, "Lade Startseite")
        ' Opens the start page and waits for it to load, then hands the result to Logon_Button.
        ' IsLogon, tested next, decides whether the logged-in steps run.
        Logon_Button(Nav_To_Complete(instance, HTurlStart), False)


        ' Only after a logon: the configured delay comes first, then the date format is read from
        ' the account-preferences page. An empty result only triggers a warning and does not stop
        ' loading.
        If IsLogon Then
            Sleep(Nummer.Value)
            Status.Text = mainStatus26

            webDateFormat = getHTdateFormat(instance, HTurlAccountPreferences, HTwebDateFormat)
            Status.Text = mainStatus26 & " = " & webDateFormat
            Sleep(2)

            If webDateFormat = "" Then
                MsgBox("Datumsformat nicht erkannt." & vbCrLf & "Loggen nicht möglich.",
                       MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Error")
            End If


            If chk_history.Checked Then
                ' HistoryRead is set only on success. A failed read leaves it at whatever it held
                ' before.
                If readHistory() Then
                    HistoryRead = True
                End If


            End If


            Status.Text = mainStatus2
            Sleep(Nummer.Value)
            NavTo(instance, HTurlMy)


        End If

        ' Reads this executable's entry in the browser-emulation feature key under HKLM.
        Dim s As String = Trim(Registry_Wert_lesen("HKLM",
                  "SOFTWARE\Microsoft\Internet Explorer\MAIN\FeatureControl\FEATURE_BROWSER_EMULATION",
                  "tb-logger.exe", True))

        ' Any value other than "8000" opens an information page. Otherwise the redirect URL is
        ' opened, but only if one is set.
        If s <> "8000" Then
            NavTo(instance, "http://www.example.example/a1s2d3p/software/tb-logger/tb-logger-ie-registry.php")
        Else
            If urlUmleitung <> "" Then
                NavTo(instance, urlUmleitung)
            End If
        End If

        chk_LoadBrowserSperre = True

        Status.Text = mainStatus3
        Action_running(False)
    End Sub
    ''' <summary>
    ''' Saves the tracking-item list to TB-url.txt, then rewrites the blacklist file from scratch by
    ''' deleting it and writing every entry one per line. Write errors are ignored, so exit always
    ''' goes on.
    ''' </summary>
    Private Sub Ende(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Ende.Click

        lvw_SaveData(lv_item_url, AppPath & "\TB-url.txt")

        If File.Exists(AppPath & "\TB-black.txt") Then
            File.Delete(AppPath & "\TB-black.txt")
        End If

        Try
            Dim blackWriter As New System.IO.StreamWriter(AppPath & "\TB-black.txt", False)

            Dim i As Integer
            For i = 0 To lb_item_black.Items.Count - 1
                blackWriter.WriteLine(lb_item_black.Items(i).ToString)
            Next
            blackWriter.Close()
        Catch ex As Exception
        End Try


        ' PPday holds only the day of the month of the last showing. If it differs from today, the
        ' day is stored and Form_PP is shown while the main window hides instead of ending. For
        ' example, a stored 14 and an exit on the 15th shows the form, and a second exit that day
        ' ends the program. The 14th of the next month counts as the same day.
        If Now.Day <> Val(Registry_Wert_lesen("HKCU", "Software\tblogger", "PPday", False)) Then
            Registry_Wert_schreiben("HKCU", "Software\tblogger", "PPday", CStr(Now.Day))
            Form_PP.Show()
            Me.Hide()

        Else
            If LogLevel.Log Then writeLog(LogFile, "Programmende")
            End
        End If
    End Sub


#End Region
End Class
