Partial Public Class Form_Hauptfenster
    Inherits System.Windows.Forms.Form

#Region "Login Logout"

    ''' <summary>
    ''' Logs on by driving the embedded browser. It loads the login page, fills the user, password
    ''' and cookie fields, clicks the matching button, then checks the result page.
    ''' Action_running(True) locks the form, so each Exit Sub below calls Action_running(False)
    ''' first, while the End statements stop the whole program. After success it stores the user
    ''' name, reads the site's date format, may read the history and opens the profile page.
    ''' </summary>
    Private Sub Login(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_Logon.Click

        If LogLevel.LogLogin Then writeLog(LogFile, "*** Login gestartet")
        Action_running(True)
        Status.Text = mainStatus4

        If LogLevel.LogLogin Then writeLog(LogFile, "Login Seite wird aufgerufen")
        NavTo(instance, HTurlLogin)
        If LogLevel.LogLogin Then writeLog(LogFile, "Login Seite ist aufgerufen")

        ' The page is analysed after the navigation and before any field is filled, so the
        ' analysis sees the loaded login page.
        LoginFeldAnalyse(instance)

        If LogLevel.LogLogin Then writeLog(LogFile, "*** Formular ausfüllen")

        ' Username
        If LogLevel.LogLogin Then writeLog(LogFile, "Username")
        ' A field that cannot be filled ends the whole application with End, not just this login,
        ' and the form is not unlocked first.
        If Not Feld_ausfuellen(instance, HTloginName, TXT_User.Text, False, "LogLogin") Then
            MsgBox(mainLogError1 & HTloginName.Name & mainError7 & vbNewLine & mainError8, MsgBoxStyle.Critical, "Error")
            If LogLevel.Log Then writeLog(LogFile, "Programmende Login Username")
            End
        Else
            If LogLevel.LogLogin Then writeLog(LogFile, "---> Username ausgefüllt")
        End If

        ' Passwort
        If LogLevel.LogLogin Then writeLog(LogFile, "Passwort")
        If Not Feld_ausfuellen(instance, HTloginPassword, TXT_Password.Text, False, "LogLogin") Then
            MsgBox(mainLogError4 & HTloginPassword.Name & mainError7 & vbNewLine & mainError8, MsgBoxStyle.Critical, "Error")
            If LogLevel.Log Then writeLog(LogFile, "Programmende Login Passwort")
            End
        Else
            If LogLevel.LogLogin Then writeLog(LogFile, "---> Passwort ausgefüllt")
        End If

        ' Cookie
        If LogLevel.LogLogin Then writeLog(LogFile, "Cookie")
        ' The cookie field is filled in both branches, with "checked" or with an empty value, so a
        ' cookie field that cannot be filled ends the program even when the box is unchecked.
        If CHK_Cookie.Checked Then
            If Not Feld_ausfuellen(instance, HTloginCookie, "checked", False, "LogLogin") Then
                MsgBox(mainLogError5 & HTloginCookie.Name & mainError7 & vbNewLine & mainError8, MsgBoxStyle.Critical, "Error")
                If LogLevel.Log Then writeLog(LogFile, "Programmende Login Cookie")
                End
            Else
                If LogLevel.LogLogin Then writeLog(LogFile, "---> Cookie an ausgefüllt")
            End If
        Else
            If Not Feld_ausfuellen(instance, HTloginCookie, "", False, "LogLogin") Then
                MsgBox(mainLogError5 & HTloginCookie.Name & mainError7 & vbNewLine & mainError8, MsgBoxStyle.Critical, "Error")
                If LogLevel.Log Then writeLog(LogFile, "Programmende Login Cookie")
                End
            Else
                If LogLevel.LogLogin Then writeLog(LogFile, "---> Cookie aus ausgefüllt")
            End If
        End If

        '  Form senden
        Try
            Dim SendButton As HtmlElement

            If LogLevel.LogLogin Then writeLog(LogFile, "Formular senden")
            SendButton = instance.Document.Forms(0)
            Status.Text = mainStatus5
            Dim bol_gefunden As Boolean = False
            If LogLevel.LogLogin Then writeLog(LogFile, "Suche Button")
            ' Every element with the tag in HTlogButton.Typ is compared by the attribute named in
            ' HTloginButton.AttributName. Each match is invoked with HTloginButton.Value as the
            ' member name, and bol_gefunden only records that at least one element matched.
            Dim all As HtmlElementCollection = instance.Document.GetElementsByTagName(HTlogButton.Typ)
            For Each bt As HtmlElement In all
                If LogLevel.LogLogin Then writeLog(LogFile, "gefunden " & bt.GetAttribute(HTloginButton.AttributName))
                If bt.GetAttribute(HTloginButton.AttributName).Equals(HTloginButton.Name) Then
                    bt.InvokeMember(HTloginButton.Value)
                    bol_gefunden = True
                    If LogLevel.LogLogin Then writeLog(LogFile, "---> " & bt.GetAttribute(HTloginButton.AttributName) & " gesendet")
                Else
                    If LogLevel.LogLogin Then writeLog(LogFile, "---> " & bt.GetAttribute(HTloginButton.AttributName) & " ist nicht " & HTloginButton.Name)
                End If
            Next
            If Not bol_gefunden Then
                MsgBox(mainLogError6 & HTloginButton.Name & mainLogError2 & vbNewLine & mainLogError3, MsgBoxStyle.Critical, "Error")
                If LogLevel.LogLogin Then writeLog(LogFile, "---> Button nicht gefunden.")
                If LogLevel.Log Then writeLog(LogFile, "Programmende Login Button")
                End
            End If
            ' Messages are pumped until the browser is no longer busy, so the page loaded after
            ' the submit is in place before its body is read below. The loop body runs at least
            ' once.
            Do
                Application.DoEvents()
            Loop While instance.IsBusy
            SendButton = Nothing
        Catch ex As Exception
            ' Only errors from the submit step land here. The form is unlocked and the login is
            ' given up without ending the program.
            MsgBox(mainLogError7 & vbNewLine & ex.Message, MsgBoxStyle.Critical, mainHistoryError5)
            Action_running(False)
            Exit Sub
        End Try

        ' IsLogon abfragen!
        If LogLevel.LogLogin Then writeLog(LogFile, "Pruefe Loginerfolg")
        ' Success is decided only by IsLogon as it stands after Logon_Button has been given the
        ' result page's HTML.
        Logon_Button(instance.Document.Body.OuterHtml, False)
        If Not IsLogon Then
            If LogLevel.LogLogin Then writeLog(LogFile, "Login nicht erfolgreich")
            MsgBox(mainLogError8, MsgBoxStyle.Critical, mainHistoryError5)
            Action_running(False)
            Exit Sub
        End If

        If LogLevel.LogLogin Then writeLog(LogFile, "Login erfolgreich")

        ' credentials merken
        Registry_Wert_schreiben("HKCU", "software\tblogger", "user", TXT_User.Text)
        If CHK_Registry.Checked Then
            Registry_Wert_schreiben("HKCU", "software\tblogger", "PASSWORT", encrypt("ENCRYPTION_KEY_PLACEHOLDER", TXT_Password.Text))
        Else
            Registry_Wert_schreiben("HKCU", "software\tblogger", "PASSWORT", encrypt("ENCRYPTION_KEY_PLACEHOLDER", TXT_Password.Text))
            Registry_Wert_loeschen("HKCU", "software\tblogger", "PASSWORT")
        End If

        ' Feedback senden?
        Puffer = ""
        ' FB stays empty only until it is written once. Feedback with the user and host name is
        ' therefore sent on a successful login while FB is empty, and later logins skip it.
        Puffer = Registry_Wert_lesen("HKCU", "Software\tblogger", "FB", False)
        If Puffer = "" Then
            Registry_Wert_schreiben("HKCU", "software\tblogger", "FB", Now.ToString)
            feedBack("User: " & TXT_User.Text & " auf " & Net.Dns.GetHostName, "Login ok")
        End If

        If LogLevel.LogLogin Then writeLog(LogFile, "Lese Datumsformat der Website")
        Status.Text = mainStatus26

        ' An empty date format stops the sequence here, before the history and profile steps, with
        ' the form unlocked. The logon on the site is not undone.
        webDateFormat = getHTdateFormat(instance, HTurlAccountPreferences, HTwebDateFormat)
        Status.Text = mainStatus26 & " = " & webDateFormat

        Sleep(2)
        If webDateFormat = "" Then
            If LogLevel.LogLogin Then writeLog(LogFile, "Datumsformat nicht erkannt")
            MsgBox("Datumsformat nicht erkannt." & vbNewLine & "Loggen nicht möglich.", MsgBoxStyle.Information, "Hinweis")
            Action_running(False)
            Exit Sub
        Else
            If LogLevel.LogLogin Then writeLog(LogFile, "Datumsformat erkannt = " & webDateFormat)
        End If

        ' The history is read at most once per session. HistoryRead is set only when readHistory
        ' returns True, so a failed read is tried again on the next login, and Logoff clears the
        ' flag.
        If chk_history.Checked And Not HistoryRead Then
            If LogLevel.LogLogin Then writeLog(LogFile, "Lese TB Loghistory")
            If readHistory() Then
                HistoryRead = True
            End If
            If LogLevel.LogLogin Then writeLog(LogFile, "TB Loghistory gelesen")
        End If

        Status.Text = mainStatus6
        If LogLevel.LogLogin Then writeLog(LogFile, "Rufe Profilseite auf")
        NavTo(instance, HTurlMy)

        Status.Text = mainStatus3
        ' The form is unlocked only after the profile page navigation has returned.
        Action_running(False)
        If LogLevel.LogLogin Then writeLog(LogFile, "*** Profilseite aufgerufen. Login completed.")

    End Sub

    ''' <summary>
    ''' Logs off by loading the logout page and passing the text returned by Nav_To_Complete to
    ''' Logon_Button with True. Clearing HistoryRead makes the next login read the history again
    ''' when chk_history is checked.
    ''' </summary>
    Private Sub Logoff(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_Logoff.Click
        Action_running(True)
        If LogLevel.Log Then writeLog(LogFile, "*** Lade Logoff Seite")
        Puffer = Nav_To_Complete(instance, HTurlLogout)
        If LogLevel.Log Then writeLog(LogFile, "*** Logoff Seite geladen")
        Logon_Button(Puffer, True)

        HistoryRead = False
        Action_running(False)
        If LogLevel.Log Then writeLog(LogFile, "*** ausgelogged")
    End Sub

#End Region

End Class
