' Checks that the forms loaded in a WebBrowser still hold the expected login and log fields, and
' provides the navigation, logging and UI handlers of the main window around that check. Each
' field descriptor (HTlog*, HTlogin*) has an Ident substring that finds the element and a Name
' that it must equal exactly. When a matching element has a different name, the new name is
' adopted and written to the INI file at ServerFile. When a required count is not met, the process
' is terminated. The analyses read Browser.Document, so a page must be loaded first, for example
' by NavTo or Nav_To_Complete, which poll the browser until it is ready. Settings changed in the
' UI are stored under HKCU software\tblogger.
Imports System.Runtime.InteropServices.Marshal
Imports System.Security.Cryptography
Imports System.Threading

Partial Public Class Form_Hauptfenster
    Inherits System.Windows.Forms.Form

#Region "Browserfunktionen"


    ''' <summary>
    ''' Checks the log form's select, input and textarea names against the configured Ident
    ''' substrings. Renamed fields are stored under section LOG-GC of ServerFile, and any count that
    ''' differs from the expected one ends the program.
    ''' </summary>
    Private Sub LogFeldCacheAnalyse(ByRef Browser As WebBrowser)
        ' Every field rename found below is persisted through this INI object, under section
        ' LOG-GC, in the file named by ServerFile.
        Dim inidatei As New INIDatei
        Dim HtmlDoc As HtmlDocument
        Dim HtmlForm As HtmlElement
        Dim HtmlElemList As HtmlElementCollection
        Dim HtmlElem As HtmlElement

        inidatei.Pfad = ServerFile

        If LogLevel.LogGC Then writeLog(LogFile, "*** Logfeldanalyse gestartet")
        HtmlDoc = Browser.Document
        ' The first form is fetched and later set to Nothing. The tag searches below run over the
        ' whole document, so matching fields outside this form are counted too.
        HtmlForm = HtmlDoc.Forms(0)


        Try

            '*** Suche Select
            Dim GCLogtyp As Integer = 0
            ' Matching is case-insensitive: both the element name and each Ident are lower-cased
            ' before the substring test, and so is the stored Name before the exact comparison.
            HtmlElemList = Browser.Document.GetElementsByTagName("select")
            If LogLevel.LogGC Then writeLog(LogFile, "Suche Selectfelder")
            For Each HtmlElem In HtmlElemList
                Dim Element As String = HtmlElem.GetAttribute("name").ToLower
                If LogLevel.LogGC Then writeLog(LogFile, "gefunden " & Element)

                '*** Prüfe Logtyp
                If LogLevel.LogGC Then writeLog(LogFile, "pruefe Logtyp")
                ' Example: with Ident "logtype" and stored Name "ctl00$LogType", an element named
                ' "ctl01$LogType" contains the Ident but differs from the Name. It is counted, the
                ' user is told, and the Name becomes "ctl01$LogType".
                If Element.Contains(HTlogCacheType.Ident.ToLower) Then
                    If LogLevel.LogGC Then writeLog(LogFile, "---> " & Element & " enthaelt " & HTlogCacheType.Ident.ToLower)
                    GCLogtyp = GCLogtyp + 1
                    If Element <> HTlogCacheType.Name.ToLower Then   ' feldnamen geändert
                        MsgBox(mainLoginError1 & HTlogCacheType.Name & " -> " & HtmlElem.GetAttribute("name"), MsgBoxStyle.Information, mainLoginError4)
                        ' The attribute is read again rather than taking the lowered Element, so
                        ' the stored Name keeps the page's original casing.
                        HTlogCacheType.Name = HtmlElem.GetAttribute("name")    ' neuen Namen holen und in INI schreiben?
                        inidatei.WertSchreiben("LOG-GC", "HTlogCacheTypeName", HTlogCacheType.Name)
                        If LogLevel.LogGC Then writeLog(LogFile, "neuer Feldname gefunden und gespeichert")
                    Else
                        If LogLevel.LogGC Then writeLog(LogFile, "Logtypfeld gefunden und ok")
                    End If
                End If
            Next
            ' Exactly one select may match: zero or two or more end the process at once through
            ' End, which also skips the Catch block and the closing log line.
            If GCLogtyp <> 1 Then
                MsgBox(mainLoginError6 & vbNewLine & mainLoginError3, MsgBoxStyle.Critical, "Error")
                If LogLevel.Log Then writeLog(LogFile, "Programmende GC Select")
                End
            End If

            '*** Ab hier suche Input
            Dim GCnum As Integer = 0

            ' Each input is tested against all three descriptors in the same pass, so one element
            ' whose name contains several Idents adds to the count once per Ident it contains.
            HtmlElemList = Browser.Document.GetElementsByTagName("input")
            If LogLevel.LogGC Then writeLog(LogFile, "Suche Inputfelder")
            For Each HtmlElem In HtmlElemList
                Dim Element As String = HtmlElem.GetAttribute("name").ToLower
                If LogLevel.LogGC Then writeLog(LogFile, "gefunden " & Element)

                '*** Prüfe Datum
                If LogLevel.LogGC Then writeLog(LogFile, "pruefe Datum")
                If Element.Contains(HTlogCacheDate.Ident.ToLower) Then
                    If LogLevel.LogGC Then writeLog(LogFile, "---> " & Element & " enthaelt " & HTlogCacheDate.Ident.ToLower)
                    GCnum = GCnum + 1
                    If Element <> HTlogCacheDate.Name.ToLower Then   ' feldnamen geändert   
                        MsgBox(mainLoginError1 & HTlogCacheDate.Name & " -> " & HtmlElem.GetAttribute("name"), MsgBoxStyle.Information, mainLoginError4)
                        HTlogCacheDate.Name = HtmlElem.GetAttribute("name")    ' neuen Namen holen und in INI schreiben?
                        inidatei.WertSchreiben("LOG-GC", "HTlogCacheDateName", HTlogCacheDate.Name)
                        If LogLevel.LogGC Then writeLog(LogFile, "neuer Feldname gefunden und gespeichert")
                    Else
                        If LogLevel.LogGC Then writeLog(LogFile, "Datumfeld gefunden und ok")
                    End If
                End If

                ' Prüfe Encrypt
                If LogLevel.LogGC Then writeLog(LogFile, "pruefe Encrypt")
                If Element.Contains(HTlogCacheEncrypt.Ident.ToLower) Then
                    If LogLevel.LogGC Then writeLog(LogFile, "---> " & Element & " enthaelt " & HTlogCacheEncrypt.Ident.ToLower)
                    GCnum = GCnum + 1
                    If Element <> HTlogCacheEncrypt.Name.ToLower Then   ' feldnamen geändert
                        MsgBox(mainLoginError1 & HTlogCacheEncrypt.Name & " -> " & HtmlElem.GetAttribute("name"), MsgBoxStyle.Information, mainLoginError4)
                        HTlogCacheEncrypt.Name = HtmlElem.GetAttribute("name")    ' neuen Namen holen und in INI schreiben?
                        inidatei.WertSchreiben("LOG-GC", "HTlogCacheEncryptName", HTlogCacheEncrypt.Name)
                        If LogLevel.LogGC Then writeLog(LogFile, "neuer Feldname gefunden und gespeichert")
                    Else
                        If LogLevel.LogGC Then writeLog(LogFile, "Encryptfeld gefunden und ok")
                    End If
                End If

                '*** Prüfe Submit-Button
                If LogLevel.LogGC Then writeLog(LogFile, "pruefe Senden Button")
                If Element.Contains(HTlogCacheButton.Ident.ToLower) Then
                    If LogLevel.LogGC Then writeLog(LogFile, "---> " & Element & " enthaelt " & HTlogCacheButton.Ident.ToLower)
                    GCnum = GCnum + 1
                    If Element <> HTlogCacheButton.Name.ToLower Then   ' feldnamen geändert
                        MsgBox(mainLoginError1 & HTlogCacheButton.Name & " -> " & HtmlElem.GetAttribute("name"), MsgBoxStyle.Information, mainLoginError4)
                        HTlogCacheButton.Name = HtmlElem.GetAttribute("name")    ' neuen Namen holen und in INI schreiben?
                        inidatei.WertSchreiben("LOG-GC", "HTlogCacheButtonName", HTlogCacheButton.Name)
                        If LogLevel.LogGC Then writeLog(LogFile, "neuer Feldname gefunden und gespeichert")
                    Else
                        If LogLevel.LogGC Then writeLog(LogFile, "Buttonfeld gefunden und ok")
                    End If
                End If

            Next

            ' Only the total is checked. Date, encrypt and button found once each gives 3 and
            ' passes, while a missing encrypt field gives 2 and ends the program.
            If GCnum <> 3 Then
                MsgBox(mainLoginError2 & vbNewLine & mainLoginError3, MsgBoxStyle.Critical, mainLoginError4)
                If LogLevel.Log Then writeLog(LogFile, "Programmende GC Input")
                End
            End If

            '*** Suche Textareafeld
            Dim LogtextFelder As Integer = 0
            ' Textareas are searched separately because the log text field is checked only against
            ' the HTlogCacheText descriptor.
            HtmlElemList = Browser.Document.GetElementsByTagName("textarea")
            If LogLevel.LogGC Then writeLog(LogFile, "Suche Textareafelder")
            For Each HtmlElem In HtmlElemList
                Dim Element As String = HtmlElem.GetAttribute("name").ToLower
                If LogLevel.LogGC Then writeLog(LogFile, "gefunden " & Element)

                '*** Prüfe Loginfo
                If LogLevel.LogGC Then writeLog(LogFile, "pruefe Loginfo")
                If Element.Contains(HTlogCacheText.Ident.ToLower) Then
                    If LogLevel.LogGC Then writeLog(LogFile, "---> " & Element & " enthaelt " & HTlogCacheText.Ident.ToLower)
                    LogtextFelder = LogtextFelder + 1
                    If Element <> HTlogCacheText.Name.ToLower Then   ' feldnamen geändert
                        MsgBox(mainLoginError1 & HTlogCacheText.Name & " -> " & HtmlElem.GetAttribute("name"), MsgBoxStyle.Information, mainLoginError4)
                        HTlogCacheText.Name = HtmlElem.GetAttribute("name")    ' neuen Namen holen und in INI schreiben?
                        inidatei.WertSchreiben("LOG-GC", "HTlogCacheTextName", HTlogCacheText.Name)
                        If LogLevel.LogGC Then writeLog(LogFile, "neuer Feldname gefunden und gespeichert")
                    Else
                        If LogLevel.LogGC Then writeLog(LogFile, "Textareafeld gefunden und ok")
                    End If
                End If
            Next
            ' As with the select, exactly one matching textarea is required.
            If LogtextFelder <> 1 Then
                MsgBox(mainLoginError5 & vbNewLine & mainLoginError3, MsgBoxStyle.Critical, "Error")
                If LogLevel.Log Then writeLog(LogFile, "Programmende GC Logarea")
                End
            End If

            '*** Analyse fertig 

        Catch ex As Exception
            ' Any exception during the analysis, such as a failed INI write, shows its message and
            ' ends the process. Names already written to the INI file before the failure stay
            ' written.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "error")
            If LogLevel.Log Then writeLog(LogFile, "Programmende GC Try")
            End
        End Try
        HtmlForm = Nothing
        If LogLevel.LogGC Then writeLog(LogFile, "*** Logfeldanalyse beendet")
    End Sub

    ''' <summary>
    ''' Applies the same find-compare-rename scheme to the login page. Its four descriptors (name,
    ''' password, cookie, button) are checked in a single pass over the input elements, renames are
    ''' stored under section LOGIN, and the program ends unless the total match count is exactly 4.
    ''' Log lines go out only when LogLevel.LogLogin is set.
    ''' </summary>
    Private Sub LoginFeldAnalyse(ByRef Browser As WebBrowser)
        Dim inidatei As New INIDatei
        Dim HtmlDoc As HtmlDocument
        Dim HtmlForm As HtmlElement
        Dim HtmlElemList As HtmlElementCollection
        Dim HtmlElem As HtmlElement

        inidatei.Pfad = ServerFile

        If LogLevel.LogLogin Then writeLog(LogFile, "*** Logfeldanalyse gestartet")
        HtmlDoc = Browser.Document
        HtmlForm = HtmlDoc.Forms(0)

        Try
            Dim LoginFelder As Integer = 0

            '*** Suche Inputfelder
            LoginFelder = 0
            If LogLevel.LogLogin Then writeLog(LogFile, "Suche Inputfelder")
            HtmlElemList = Browser.Document.GetElementsByTagName("input")
            For Each HtmlElem In HtmlElemList
                Dim Element As String = HtmlElem.GetAttribute("name").ToLower
                If LogLevel.LogLogin Then writeLog(LogFile, "gefunden " & Element)

                '*** Prüfe Username
                If LogLevel.LogLogin Then writeLog(LogFile, "pruefe Username")
                ' A rename shows an information box and then rewrites the in-memory Name and the
                ' INI key in the same step. Later comparisons in this run therefore already use
                ' the new name.
                If Element.Contains(HTloginName.Ident.ToLower) Then
                    If LogLevel.LogLogin Then writeLog(LogFile, "---> " & Element & " enthaelt " & HTloginName.Ident.ToLower)
                    LoginFelder = LoginFelder + 1
                    If Element <> HTloginName.Name.ToLower Then     ' feldnamen geändert
                        MsgBox(mainLoginError1 & HTloginName.Name & " -> " & HtmlElem.GetAttribute("name"), MsgBoxStyle.Information, "Hinweise")
                        HTloginName.Name = HtmlElem.GetAttribute("name")    ' neuen Namen holen und in INI schreiben?
                        inidatei.WertSchreiben("LOGIN", "HTloginNameName", HTloginName.Name)
                        If LogLevel.LogLogin Then writeLog(LogFile, "neuer Feldname gefunden und gespeichert")
                    Else
                        If LogLevel.LogLogin Then writeLog(LogFile, "Usernamefeld gefunden und ok")
                    End If
                End If

                '*** Prüfe Passwort
                If LogLevel.LogLogin Then writeLog(LogFile, "pruefe Passwort")
                If Element.Contains(HTloginPassword.Ident.ToLower) Then
                    If LogLevel.LogLogin Then writeLog(LogFile, "---> " & Element & " enthaelt " & HTloginPassword.Ident.ToLower)
                    LoginFelder = LoginFelder + 1
                    If Element <> HTloginPassword.Name.ToLower Then    ' Feldname geändert
                        MsgBox(mainLoginError1 & HTloginPassword.Name & " -> " & HtmlElem.GetAttribute("name"), MsgBoxStyle.Information, "Hinweise")
                        HTloginPassword.Name = HtmlElem.GetAttribute("name")    ' neuen Namen holen und in INI schreiben?
                        inidatei.WertSchreiben("LOGIN", "HTloginPasswordName", HTloginPassword.Name)
                        If LogLevel.LogLogin Then writeLog(LogFile, "neuer Feldname gefunden und gespeichert")
                    Else
                        If LogLevel.LogLogin Then writeLog(LogFile, "Passwortfeld gefunden und ok")
                    End If
                End If

                '*** Prüfe Login-Cookie
                If LogLevel.LogLogin Then writeLog(LogFile, "pruefe Cookie")
                If Element.Contains(HTloginCookie.Ident.ToLower) Then
                    If LogLevel.LogLogin Then writeLog(LogFile, "---> " & Element & " enthaelt " & HTloginCookie.Ident.ToLower)
                    LoginFelder = LoginFelder + 1
                    If Element <> HTloginCookie.Name.ToLower Then
                        MsgBox(mainLoginError1 & HTloginCookie.Name & " -> " & HtmlElem.GetAttribute("name"), MsgBoxStyle.Information, "Hinweise")
                        HTloginCookie.Name = HtmlElem.GetAttribute("name")    ' neuen Namen holen und in INI schreiben?
                        inidatei.WertSchreiben("LOGIN", "HTloginCookieName", HTloginCookie.Name)
                        If LogLevel.LogLogin Then writeLog(LogFile, "neuer Feldname gefunden und gespeichert")
                    Else
                        If LogLevel.LogLogin Then writeLog(LogFile, "Cookiefeld gefunden und ok")
                    End If
                End If

                '*** Prüfe Submit-Button
                If LogLevel.LogLogin Then writeLog(LogFile, "pruefe Senden Button")
                If Element.Contains(HTloginButton.Ident.ToLower) Then
                    If LogLevel.LogLogin Then writeLog(LogFile, "---> " & Element & " enthaelt " & HTloginButton.Ident.ToLower)
                    LoginFelder = LoginFelder + 1
                    If Element <> HTloginButton.Name.ToLower Then   ' feldnamen geändert
                        MsgBox(mainLoginError1 & HTloginButton.Name & " -> " & HtmlElem.GetAttribute("name"), MsgBoxStyle.Information, "Hinweise")
                        HTloginButton.Name = HtmlElem.GetAttribute("name")    ' neuen Namen holen und in INI schreiben?
                        inidatei.WertSchreiben("LOGIN", "HTloginButtonName", HTloginButton.Name)
                        If LogLevel.LogLogin Then writeLog(LogFile, "neuer Feldname gefunden und gespeichert")
                    Else
                        If LogLevel.LogLogin Then writeLog(LogFile, "Buttonfeld gefunden und ok")
                    End If
                End If
            Next
            ' Only the sum is tested. One match for each of the four descriptors gives 4, and so
            ' would any other mix of matches adding up to 4.
            If LoginFelder <> 4 Then
                If LogLevel.LogLogin Then writeLog(LogFile, "!!!!! Fehler: Min 1 Feld wurde nicht gefunden.")
                MsgBox(mainLoginError2 & vbNewLine & mainLoginError3, MsgBoxStyle.Critical, "Error")
                End
            End If

        Catch ex As Exception
            ' Unlike the log-form analysis, no log line is written before the process ends here.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "error")
            End
        End Try
        HtmlForm = Nothing
        If LogLevel.LogLogin Then writeLog(LogFile, "*** Logfeldanalyse beendet")
    End Sub

#End Region

    ' Beim Schließen des Formulares wird noch einmal gefragt, ob wirklich beendet werden soll, 
    ' damit der Benutzer nicht aus versehen auf das "x" klickt und dann Alles weg ist
    Private Sub Hauptfenster_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Both answers set Cancel to True, so the default close never goes ahead. On Yes, shutdown
        ' is handed to Ende with the closing event's sender and arguments, and on No the window
        ' stays open.
        answer = MsgBox(mainExit, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Info")
        If answer = MsgBoxResult.Yes Then
            e.Cancel = True
            Ende(sender, e)
        Else
            e.Cancel = True
        End If
    End Sub

#Region "Beim Starten"
    '  Wenn etwas aus der TextBox in die Liste übertragen werden soll, kann dieses entweder 
    '  durch Klick auf die Schalflächen geschehen oder durch Drücken der Enter-Taste.
    '  Hierzu gibt es eine Ereignisprozedur, die bei jedem Drücken einer Taste im Textfeld abläuft
    Private Sub TBname_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBname.KeyPress
        ' ControlChars.Cr is the Enter key. Clearing KeyChar afterwards stops the default beep.
        If e.KeyChar = ControlChars.Cr Then
            ' The KeyPress sender and arguments are passed through to the add routine, the same
            ' routine the button click uses.
            TB_zu_Liste_hinzufuegen(sender, e)
            ' Damit kein Warnton entsteht, setzt man das Zeichen auf Nothing
            e.KeyChar = Nothing
        End If
    End Sub

    '  Verzögerung in Sekunden
    Private Sub Sleep(ByVal Seconds As Integer)
        ' Waits in whole seconds, with one 1000 ms block per second and pending UI messages
        ' handled after each one. Sleep(3) therefore takes about three seconds, with the window
        ' unresponsive within each second. Zero or a negative value returns at once.
        For i As Integer = 1 To Seconds
            System.Threading.Thread.Sleep(1000)
            Application.DoEvents()
        Next
    End Sub

    Private Sub Delay_aendern(ByVal sender As Object, ByVal e As EventArgs)
        ' No Handles clause is attached, so this runs only where it is wired up as a handler. It
        ' stores the numeric control's value as Delay.
        Registry_Wert_schreiben("HKCU", "software\tblogger", "Delay", Nummer.Value)
    End Sub

#End Region

#Region "Während der Anmeldung"
    Private Sub chk_history_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_history.CheckedChanged
        ' While onLoadSperre is True, any change to the box is ignored entirely: no history is
        ' read and nothing is written to the registry.
        If onLoadSperre Then Exit Sub
        If chk_history.Checked Then
            ' Action_running brackets the read. HistoryRead becomes True only when readHistory
            ' succeeds; after a failed read it keeps its earlier value.
            Action_running(True)
            If readHistory() Then HistoryRead = True
            Action_running(False)

        Else
            ' Unchecking clears the flag and hides the history menu without reading anything.
            HistoryRead = False
            Mnu_History.Visible = False
        End If
        ' The checked state is persisted after either branch, so the registry matches the box even
        ' when the history read failed.
        Registry_Wert_schreiben("HKCU", "software\tblogger", "Loghistory", chk_history.Checked)

        Status.Text = mainStatus3
    End Sub
#End Region

#Region "Aktionen Steuerung"
    ''' <summary>
    ''' Action options 1 to 4 show the log entry fields, and the move options hide them. These
    ''' handlers also fire when an option loses its check.
    ''' </summary>
    Private Sub opt_action1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles opt_action1.CheckedChanged
        show_fields(True)
    End Sub
    Private Sub opt_action2_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles opt_action2.CheckedChanged
        show_fields(True)
    End Sub
    Private Sub opt_action3_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles opt_action3.CheckedChanged
        show_fields(True)
    End Sub
    Private Sub opt_action4_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles opt_action4.CheckedChanged
        show_fields(True)
    End Sub
    Private Sub opt_move_to_collection_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles opt_move_to_collection.CheckedChanged
        show_fields(False)
    End Sub
    Private Sub opt_move_to_Inventory_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles opt_move_to_Inventory.CheckedChanged
        show_fields(False)
    End Sub

    ''' <summary>
    ''' Switches the date pickers, their labels, the entry text box and the three option checkboxes
    ''' together, so they are always all shown or all hidden.
    ''' </summary>
    Private Sub show_fields(ByVal zeigen As Boolean)
        Logdatum.Visible = zeigen
        Logdatum_c.Visible = zeigen
        lbl_text.Visible = zeigen
        lbl_Datum.Visible = zeigen
        TXT_Eintrag.Visible = zeigen
        CHK_Debug.Visible = zeigen
        chk_history.Visible = zeigen
        CHK_Encrypt.Visible = zeigen
    End Sub

    Private Sub numericZoom_ValueChanged(sender As Object, e As EventArgs) Handles numericZoom.ValueChanged
        ' The zoom value is applied to the browser instance only while browserZoomEnable is set.
        ' Otherwise the control's value changes without any effect on the page.
        If browserZoomEnable Then
            ZoomPage(instance, numericZoom.Value)
        End If
    End Sub

    Private Sub chk_showBrowser_CheckedChanged(sender As Object, e As EventArgs) Handles chk_showBrowser.CheckedChanged
        ' Here the flag works the other way round from onLoadSperre: the handler acts only while
        ' chk_LoadBrowserSperre is True.
        If chk_LoadBrowserSperre = False Then Exit Sub
        If chk_showBrowser.Checked Then
            instance.Visible = True
            numericZoom.Visible = True
            lbl_browserZoom.Visible = True
            ' The form grows to 649 pixels to make room for the browser and zoom controls, and
            ' shrinks to 380 when they are hidden.
            Me.Height = 649
        Else
            instance.Visible = False
            numericZoom.Visible = False
            lbl_browserZoom.Visible = False
            Me.Height = 380
        End If
    End Sub

#End Region

#Region "MenuStrip"
    Private Sub Mnu_Black_bearbeiten_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Mnu_Black_bearbeiten.Click, Mnu_Black_bearbeiten_C.Click
        ' The main window is hidden, not closed, while the blacklist form's default instance is
        ' shown. Both menu entries share this handler.
        Me.Hide()
        Form_Blacklist.Show()
    End Sub
#End Region

#Region "GC"
    Private Sub Nummer_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' This is the same registry write as in Delay_aendern. Registry key paths are
        ' case-insensitive, so both handlers update the same Delay value.
        Registry_Wert_schreiben("HKCU", "Software\tblogger", "Delay", Nummer.Value)
    End Sub

    Private Sub oIE_ProgressChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserProgressChangedEventArgs) Handles oIE.ProgressChanged
        With Me.ProgressBar1
            ' When a new page reports a smaller maximum than the current position, the bar
            ' restarts at 0. For example, Value 80 with a new MaximumProgress of 50 leaves Value 0
            ' and Maximum 50.
            If e.MaximumProgress < .Value Then
                .Value = 0
            End If
            ' Non-positive maximum values leave the bar unchanged, and the check inside likewise
            ' skips non-positive progress.
            If e.MaximumProgress > 0 Then
                .Maximum = e.MaximumProgress
                If e.CurrentProgress > 0 Then
                    If e.CurrentProgress <= e.MaximumProgress Then .Value = e.CurrentProgress
                End If
            End If
        End With
    End Sub

#End Region

#Region "neue Browserfunktionen"

    ''' <summary>
    ''' Starts navigation, then polls every 250 ms, handling UI messages between polls, until the
    ''' browser reports Complete or the body markup contains "&lt;/html&gt;". There is no time
    ''' limit, so polling continues until one of these holds.
    ''' </summary>
    Private Sub NavTo(ByVal Browser As System.Windows.Forms.WebBrowser, ByVal URL As String)
        Dim result As String = ""
        With Browser
            Try
                .Navigate(URL)
            Catch excep As Exception
                MsgBox(mainNavMsg & vbNewLine & excep.Message, MsgBoxStyle.Exclamation)
                ' If Navigate itself throws, the user is told and no polling takes place.
                Exit Sub
            Finally

            End Try
            Do
                Application.DoEvents()
                Thread.Sleep(250)
                ' The state is kept in the form-level field browserReadyState, which still holds
                ' the last polled state after the loop ends.
                browserReadyState = .ReadyState
                Try
                    If browserReadyState <> WebBrowserReadyState.Loading Then
                        ' The markup is read only once loading has passed. If Document or Body
                        ' cannot be read yet, the Catch sets the result to "" and the loop keeps
                        ' polling.
                        result = .Document.Body.OuterHtml.ToString
                    End If
                Catch ex As Exception
                    result = ""
                End Try

            Loop Until browserReadyState = WebBrowserReadyState.Complete Or result.Contains("</html>")
        End With
    End Sub
    ''' <summary>
    ''' Uses the same polling as NavTo but hands back the body markup of the last poll. It returns
    ''' "" at once when Navigate throws.
    ''' </summary>
    Private Function Nav_To_Complete(ByVal Browser As WebBrowser, ByVal URL As String) As String
        Dim result As String = ""
        With Browser
            Try
                .Navigate(URL)
            Catch excep As Exception
                MsgBox(mainNavMsg & vbNewLine & excep.Message, MsgBoxStyle.Exclamation)
                Return ""
            Finally

            End Try
            Do
                Application.DoEvents()
                Thread.Sleep(250)
                browserReadyState = .ReadyState
                Try
                    If browserReadyState <> WebBrowserReadyState.Loading Then
                        result = .Document.Body.OuterHtml.ToString
                    End If
                Catch ex As Exception
                    result = ""
                End Try

            Loop Until browserReadyState = WebBrowserReadyState.Complete Or result.Contains("</html>")
        End With
        ' The body markup from the final poll, or "" if reading it failed on that poll.
        Return result

    End Function


    ''' <summary>
    ''' Writes fnLogtext only when the LogLevel flag named by fnLogOrt ("LogLogin", "LogTB" or
    ''' "LogGC") is set. An empty fnLogOrt logs if any of the three flags is set, and any other
    ''' value never logs. For example, fnLogOrt "LogTB" with LogTB False and LogGC True writes
    ''' nothing.
    ''' </summary>
    Private Sub Feld_ausfuellen_Log(ByVal fnLogtext As String, ByVal fnLogOrt As String)
        Dim writeLogging As Boolean = False
        If LogLevel.LogLogin = True And fnLogOrt = "LogLogin" Then writeLogging = True
        If LogLevel.LogTB = True And fnLogOrt = "LogTB" Then writeLogging = True
        If LogLevel.LogGC = True And fnLogOrt = "LogGC" Then writeLogging = True
        If fnLogOrt = "" Then
            If LogLevel.LogLogin = True Or LogLevel.LogTB = True Or LogLevel.LogGC = True Then writeLogging = True
        End If
        If writeLogging = True Then writeLog(LogFile, fnLogtext)
    End Sub

#End Region


End Class
