' Logs or moves one TB, using the code in TXT_TB, from the Click handler of CMD_Send. It drives
' the embedded browser `instance` through the site's pages. The handler checks the input,
' blacklist and login, then finds the TB's log URL in the cache list lv_item_url or by scanning
' the TB page. It then fills and submits the log form, or opens a collection or inventory URL.
' Shared form state links runs in a batch: Batch, BatchEntscheidung, batchItemResult, IsLogon,
' HistoryRead and History. batchItemResult gets a short outcome tag on most early exits.
Imports System.Windows.Forms.HtmlDocument
Imports System.Windows.Forms.HtmlElement
Imports Microsoft.Win32

Partial Public Class Form_Hauptfenster
    Inherits System.Windows.Forms.Form

    Private Sub Send(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_Send.Click
        Dim Actionssite As String = ""
        Dim goodurl As String = ""
        Dim defaulturl As String = ""
        Dim CntAction As Integer = 0
        ' HoldText keeps the entry text as typed, before the Trim below, and is what finally goes
        ' into the log text field.
        Dim HoldText As String = TXT_Eintrag.Text

        ' Each radio button is tested in turn, so if several were checked the last matching one
        ' wins. If none is checked, CntAction stays 0, which takes the normal log path and later
        ' leads to the "grab it" prompt.
        If LogLevel.LogTB Then writeLog(LogFile, "*** Senden TB gestartet")

        'Welche Aktion ist zu loggen?
        If opt_action1.Checked Then
            CntAction = 1
        End If
        If opt_action2.Checked Then
            CntAction = 2
        End If
        If opt_action3.Checked Then
            CntAction = 3
        End If
        If opt_action4.Checked Then
            CntAction = 4
        End If
        If opt_move_to_collection.Checked Then
            CntAction = 5
        End If
        If opt_move_to_Inventory.Checked Then
            CntAction = 6
        End If


        ' Both inputs are trimmed in place, so the empty checks below treat whitespace-only input
        ' as empty.
        TXT_Eintrag.Text = Trim(TXT_Eintrag.Text)

        TXT_TB.Text = Trim(TXT_TB.Text)

        If TXT_TB.Text = "" Then
            MsgBox(mainLogMsg1, MsgBoxStyle.Critical, mainHistoryError5)
            If LogLevel.LogTB Then writeLog(LogFile, "*** kein TB Code")
            Exit Sub
        End If

        ' An empty entry only blocks sending when the text box is visible.
        If TXT_Eintrag.Text = "" And TXT_Eintrag.Visible = True Then
            MsgBox(mainLogMsg2, MsgBoxStyle.Critical, mainHistoryError5)
            If LogLevel.LogTB Then writeLog(LogFile, "*** kein Logtext")

            Exit Sub
        End If

        'prüfe auf blacklist
        If lb_item_black.Items.Contains(TXT_TB.Text.ToLower) Then
            Status.Text = mainStatus7
            batchItemResult = " blacklisted"

            If LogLevel.LogTB Then writeLog(LogFile, "*** TB ist blacklisted")

            Exit Sub
        End If

        If LogLevel.LogTB Then writeLog(LogFile, "*** teste Login")

        'Fehlermeldung, falls nicht eingeloggt ist
        If IsLogon = False Then
            If LogLevel.LogTB Then writeLog(LogFile, "nicht eingeloggt, starte Login")
            Call Login(sender, e)
        End If

        If IsLogon = False Then
            Status.Text = mainStatus8
            MsgBox(mainLogError9, MsgBoxStyle.Critical, mainHistoryError5)
            batchItemResult = "Login"

            If LogLevel.LogTB Then writeLog(LogFile, "Login nicht ok, Abbruch")
            Exit Sub
        End If

        ' Exits above this point leave the running state untouched. Every later exit in non-batch
        ' mode must call Action_running(False) again.
        If Batch = False Then
            Call Action_running(True)
        End If

        'test ob TB bereits bekannt
        If LogLevel.LogTB Then writeLog(LogFile, "teste auf bekannten TB")

        Dim cnt As Integer

        ' Cache lookup ignores case. Column 0 holds the lowered code, column 1 the log URL and
        ' column 2 the part after "wid=". A hit skips loading the TB page.
        For cnt = 0 To lv_item_url.Items.Count - 1

            If LCase(TXT_TB.Text) = LCase(lv_item_url.Items(cnt).Text) Then

                If LogLevel.LogTB Then writeLog(LogFile, "TB bekannt. Nutze GUID und LogURL")

                goodurl = LCase(lv_item_url.Items(cnt).SubItems(1).Text)
                defaulturl = LCase(lv_item_url.Items(cnt).SubItems(2).Text)
                Exit For
            End If
        Next

        ' TB unbekannt. URL ermitteln

        If goodurl = "" Then

            If LogLevel.LogTB Then writeLog(LogFile, "TB ist neu. Ermittle GUID und LogURL")

            Status.Text = mainStatus9

            ' Sleep(Nummer.Value) runs before each page request in this handler.
            Call Sleep(Nummer.Value)

            If LogLevel.LogTB Then writeLog(LogFile, "rufe TB Seite auf.")

            ' Actionssite keeps the loaded page text. When no URL is found, the failure checks
            ' further down read it.
            Actionssite = Nav_To_Complete(instance, HTitemPage + Trim(TXT_TB.Text))

            If LogLevel.LogTB Then writeLog(LogFile, "TB Seite geladen, suche LogURL")

            Status.Text = mainStatus10

            ' The first anchor whose lowered outer HTML contains HTitemTrackCode gives the URL.
            ' The text from that marker up to the next double quote is appended to HTitemTrack.
            ' For example, a tail of HTitemTrackCode followed by `x&wid=7"` yields HTitemTrack
            ' plus that tail without the quote. Positions found in the lowered copy hold in
            ' Puffer, because LCase keeps the length.
            For cnt = 0 To instance.Document.GetElementsByTagName("A").Count - 1

                Puffer = Trim(instance.Document.GetElementsByTagName("A")(cnt).OuterHtml)

                Debug.Print(instance.Document.GetElementsByTagName("A").Item(cnt).Id)

                If InStr(LCase(Puffer), HTitemTrackCode) <> 0 Then

                    If LogLevel.LogTB Then writeLog(LogFile, "LogURL gefunden")

                    goodurl = HTitemTrack

                    goodurl = goodurl + Mid(Puffer, InStr(LCase(Puffer), HTitemTrackCode))

                    goodurl = Mid(goodurl, 1, InStr(goodurl, ControlChars.Quote) - 1)

                    Exit For
                End If
            Next

            If LogLevel.LogTB Then writeLog(LogFile, "Speichere TB in der Liste der bekannten TBs.")

            ' The code is stored lowered so the lookup at the cache loop matches it next time. The
            ' entry is added only when a URL was found.
            Dim itmTB As New ListViewItem(LCase(TXT_TB.Text))
            itmTB.SubItems.Add(goodurl)
            itmTB.SubItems.Add(Mid(goodurl, InStr(goodurl, "wid=") + 4))

            If goodurl <> "" Then lv_item_url.Items.Add(itmTB)

            ' defaulturl is the text after "wid=" and is used only by the move actions. If "wid="
            ' is missing, InStr gives 0 and Mid starts at character 4.
            defaulturl = Mid(goodurl, InStr(goodurl, "wid=") + 4)
        End If

        ' No URL was found, so the page text is tested for three markers. These tests don't
        ' exclude each other: when several match, the last one sets Status and batchItemResult.
        ' When none matches, the handler still ends with no message.
        If goodurl = "" Then

            If LogLevel.LogTB Then writeLog(LogFile, "*** keine LogURL gefunden")

            'Fehlermeldung, falls Unbekannter TB vorliegt

            If InStr(1, Actionssite, HTitemUnknown) <> 0 Then

                If LogLevel.LogTB Then writeLog(LogFile, "TB ist unbekannt")

                Status.Text = mainStatus11
                If Batch = False Then
                    MsgBox(mainLogError10, MsgBoxStyle.Critical)
                End If
                batchItemResult = " unknown"
            End If

            'Fehlermeldung, falls TB nicht aktiviert ist
            If InStr(1, Actionssite, HTitemNotActive) <> 0 Then

                If LogLevel.LogTB Then writeLog(LogFile, "TB ist nicht aktiviert")

                Status.Text = mainStatus12
                If Batch = False Then
                    MsgBox(mainLogError11, MsgBoxStyle.Critical)
                End If
                batchItemResult = " unactivated"
            End If

            'Fehlermeldung, falls TB bereits gesperrt ist
            If InStr(1, Actionssite, HTitemLocked) <> 0 Then

                If LogLevel.LogTB Then writeLog(LogFile, "TB ist sperrt")

                Status.Text = mainStatus41
                If Batch = False Then
                    MsgBox(mainLogError25, MsgBoxStyle.Critical)
                End If
                batchItemResult = " locked"
            End If

            If Batch = False Then
                Call Action_running(False)
            End If

            Exit Sub
        End If

        'Logen des TBs / Trackables

        If CntAction <= 4 Then

            If LogLevel.LogTB Then writeLog(LogFile, "*** normale TB Aktion.")


            ' History is read at most once per session when the option is on. HistoryRead stays
            ' False if readHistory fails, so the next send tries again.
            If chk_history.Checked And HistoryRead = False Then

                If LogLevel.LogTB Then writeLog(LogFile, "History ist noch nicht gelesen-> lesen")

                If readHistory() = False Then

                    If LogLevel.LogTB Then writeLog(LogFile, "History kann nicht gelesen werden -> Abbruch")
                    If Batch = False Then
                        Call Action_running(False)
                    End If
                    Exit Sub
                End If

                HistoryRead = True

            End If

            If HistoryRead = True Then
                ' prüfen, ob der TB schon mal geloggt wurde

                If LogLevel.LogTB Then writeLog(LogFile, "pruefe TB in History")

                Dim cntHistoryResult As String = ""

                Status.Text = mainStatus13

                ' Index 0 is skipped. An entry counts when its Guid text appears in the lowered
                ' URL at a position greater than 1. Its datum is then collected, one per line, for
                ' the dialog.
                For cnt = 1 To History.GetUpperBound(0)

                    If InStr(goodurl.ToLower, History(cnt).Guid.ToString.ToLower) > 1 Then
                        cntHistoryResult = cntHistoryResult + History(cnt).datum + vbNewLine
                    End If

                Next

                If cntHistoryResult <> "" Then

                    If LogLevel.LogTB Then writeLog(LogFile, "alte Einträge vorhanden-> fragen")

                    ' Only in batch mode does the dialog offer cancel and the "for all" buttons,
                    ' and it is made taller to show them (330 against 255).
                    If Batch = True Then
                        Form_Entscheidung.btn_Abbruch.Enabled = True
                        Form_Entscheidung.btn_alle_ja.Enabled = True
                        Form_Entscheidung.btn_alle_nein.Enabled = True
                        Form_Entscheidung.Height = 330
                    Else
                        Form_Entscheidung.btn_Abbruch.Enabled = False
                        Form_Entscheidung.btn_alle_ja.Enabled = False
                        Form_Entscheidung.btn_alle_nein.Enabled = False
                        Form_Entscheidung.Height = 255
                    End If

                    Form_Entscheidung.txt_result.Text = cntHistoryResult

                    ' BatchEntscheidung holds a remembered "for all" choice: 0 means ask,
                    ' DialogResult.Ignore logs all again and DialogResult.Cancel skips all. A
                    ' stored choice is applied by presetting DialogResult on the dialog instead of
                    ' showing it.
                    If BatchEntscheidung = 0 Then

                        Form_Entscheidung.ShowDialog()

                    Else

                        Select Case BatchEntscheidung
                            Case Windows.Forms.DialogResult.Ignore : Form_Entscheidung.DialogResult = Windows.Forms.DialogResult.Yes
                            Case Windows.Forms.DialogResult.Cancel : Form_Entscheidung.DialogResult = Windows.Forms.DialogResult.No
                        End Select

                    End If

                    ' Yes and Ignore go on to log, and Ignore also remembers the choice for later
                    ' items. No and Cancel skip this TB, and Cancel remembers it. Abort clears
                    ' Batch, which stops the batch run, and resets the running state.
                    Select Case Form_Entscheidung.DialogResult

                        Case Windows.Forms.DialogResult.Yes
                            If LogLevel.LogTB Then writeLog(LogFile, "erneut loggen")

                        Case Windows.Forms.DialogResult.Ignore
                            If LogLevel.LogTB Then writeLog(LogFile, "alle erneut loggen")

                            BatchEntscheidung = Windows.Forms.DialogResult.Ignore

                        Case Windows.Forms.DialogResult.No
                            If LogLevel.LogTB Then writeLog(LogFile, "nicht erneut loggen")

                            Status.Text = mainStatus15
                            If Batch = False Then
                                Call Action_running(False)
                            End If
                            Exit Sub

                        Case Windows.Forms.DialogResult.Cancel
                            If LogLevel.LogTB Then writeLog(LogFile, "alle nicht erneut loggen")

                            BatchEntscheidung = Windows.Forms.DialogResult.Cancel
                            Status.Text = mainStatus15
                            If Batch = False Then
                                Call Action_running(False)
                            End If
                            Exit Sub

                        Case Windows.Forms.DialogResult.Abort
                            If LogLevel.LogTB Then writeLog(LogFile, "Batch abbrechen")

                            Status.Text = mainStatus14
                            Batch = False
                            Call Action_running(False)

                            If LogLevel.LogTB Then writeLog(LogFile, "*** Abbruch TB Batch")
                            Exit Sub

                    End Select

                End If
            End If

            Status.Text = mainStatus16

            Call Sleep(Nummer.Value)

            If LogLevel.LogTB Then writeLog(LogFile, "TB Logseite aufrufen")

            ' The log page is loaded and LogFeldAnalyse runs on it before any Feld_ausfuellen call
            ' fills its fields.
            Actionssite = Nav_To_Complete(instance, goodurl)

            LogFeldAnalyse(instance)

            'datum
            If LogLevel.LogTB Then writeLog(LogFile, "Felder ausfüllen")
            ' A False result for the date field is only logged; the log goes on without it.
            If Feld_ausfuellen(instance, HTlogDate, setHTdate(Logdatum.Value.Date, webDateFormat), False, "LogTB") = False Then
                If LogLevel.LogTB Then writeLog(LogFile, "Datum nicht gefunden -> Error")
            End If

            'TB Code ausfüllen
            If Feld_ausfuellen(instance, HTlogCode, TXT_TB.Text, False, "LogTB") = False Then
                ' Outside batch mode, a missing field shows a message and the End statement then
                ' stops the whole program. In batch mode only this item is skipped, with "ERROR"
                ' and the field name in batchItemResult.
                If Batch = False Then
                    MsgBox(mainLogError18 + HTlogCode.Name + mainError7 + vbNewLine + mainError8, MsgBoxStyle.Critical, mainError4)
                    If LogLevel.Log Then writeLog(LogFile, "Programmende TB tbcode")
                    End
                Else
                    batchItemResult = "ERROR " + HTlogCode.Name
                    Exit Sub
                End If
            End If

            'Logtext
            If chk_Nummer.Checked And TXT_Eintrag.Text.Contains("%N%") Then
                HoldText = HoldText.Replace("%N%", txt_nummer.Text)
            End If
            If Feld_ausfuellen(instance, HTlogText, HoldText, True, "LogTB") = False Then
                If Batch = False Then
                    MsgBox(mainLogError19 + HTlogText.Name + mainError7 + vbNewLine + mainError8, MsgBoxStyle.Critical, mainError4)
                    If LogLevel.Log Then writeLog(LogFile, "Programmende TB Logtext")
                    End
                Else
                    batchItemResult = "ERROR " + HTlogText.Name
                    If LogLevel.LogTB Then writeLog(LogFile, "Logtext nicht gefunden -> Error")
                    Exit Sub
                End If
            End If

            'Encrypt Feld
            If CHK_Encrypt.Checked = True Then
                If Feld_ausfuellen(instance, HTlogEncrypt, "checked", False, "LogTB") = False Then
                    If Batch = False Then
                        MsgBox(mainLogError20 + HTlogEncrypt.Name + mainError7 + vbNewLine + mainError8, MsgBoxStyle.Critical, mainError4)
                        If LogLevel.Log Then writeLog(LogFile, "Programmende TB encrypt an")
                        End
                    Else
                        batchItemResult = "ERROR " + HTlogEncrypt.Name
                        If LogLevel.LogTB Then writeLog(LogFile, "Encrypt on nicht gefunden -> Error")
                        Exit Sub
                    End If
                End If
            Else
                If Feld_ausfuellen(instance, HTlogEncrypt, "", False, "LogTB") = False Then
                    If Batch = False Then
                        MsgBox(mainLogError20 + HTlogEncrypt.Name + mainError7 + vbNewLine + mainError8, MsgBoxStyle.Critical, mainError4)
                        If LogLevel.Log Then writeLog(LogFile, "Programmende TB encrypt off")
                        End
                    Else
                        batchItemResult = "ERROR " + HTlogEncrypt.Name
                        If LogLevel.LogTB Then writeLog(LogFile, "Encrypt off nicht gefunden -> Error")
                        Exit Sub
                    End If

                End If
            End If

            'Logart auswählen
            Dim logaction As String = ""

            ' logaction is set only if the matching log type value was filled in. The labels are
            ' the code's own: "19" grab, "48" discover, "13" retrieve, "4" note. It stays empty
            ' when no option is checked or the fill fails.
            If opt_action1.Checked Then
                If Feld_ausfuellen(instance, HTlogType, "19", False, "LogTB") Then logaction = "grab it"
            End If

            If opt_action2.Checked Then
                If Feld_ausfuellen(instance, HTlogType, "48", False, "LogTB") Then logaction = "discover it"
            End If

            If opt_action3.Checked Then
                If Feld_ausfuellen(instance, HTlogType, "13", False, "LogTB") Then logaction = "retrive it"
            End If

            If opt_action4.Checked Then
                If Feld_ausfuellen(instance, HTlogType, "4", False, "LogTB") Then logaction = "write note"
            End If

            If logaction = "" Then
                If LogLevel.LogTB Then writeLog(LogFile, "Aktion nicht gesetzt")
                ' This Yes/No prompt is shown in batch mode too. Yes fills type "19" without
                ' checking the result. No skips the TB with " not grabbed".
                If MsgBox(mainLogError21, MsgBoxStyle.YesNo, mainLogError22) = MsgBoxResult.Yes Then
                    Call Feld_ausfuellen(instance, HTlogType, "19", False, "LogTB")
                    logaction = "grab it"
                Else
                    Status.Text = mainStatus17
                    If Batch = False Then
                        Call Action_running(False)
                    End If

                    If LogLevel.LogTB Then writeLog(LogFile, "kann auch nicht gegrabt werden -> Error")
                    batchItemResult = " not grabbed"
                    Exit Sub
                End If
            End If

            ' senden ?
            If CHK_Debug.Checked = False Then

                Status.Text = mainStatus18

                Call Sleep(Nummer.Value)

                If LogLevel.LogGC Then writeLog(LogFile, "Suche Senden Button")
                Try
                    Dim gefunden As Boolean = False
                    ' Every element whose attribute equals HTlogButton.Name is invoked, not just
                    ' the first one. gefunden records whether at least one was found.
                    For Each element As HtmlElement In instance.Document.GetElementsByTagName(HTlogButton.Typ)

                        If LogLevel.LogGC Then writeLog(LogFile, "gefunden " + element.GetAttribute(HTlogButton.AttributName))
                        If element.GetAttribute(HTlogButton.AttributName).Equals(HTlogButton.Name) Then
                            If LogLevel.LogGC Then writeLog(LogFile, "Button gefunden")
                            element.InvokeMember(HTlogButton.Value)
                            gefunden = True
                            If LogLevel.LogGC Then writeLog(LogFile, "gesendet")
                        End If
                    Next
                    ' The no-button outcome follows the same End versus batch skip rule as the
                    ' missing fields above.
                    If gefunden = False Then
                        If Batch = False Then
                            MsgBox(mainLogError6 + HTlogButton.Name + mainLogError2 + vbNewLine + mainLogError3, MsgBoxStyle.Critical, mainError4)
                            If LogLevel.Log Then writeLog(LogFile, "Programmende TB Button nicht gefunden")
                            End
                        Else
                            batchItemResult = "ERROR " + HTlogButton.Name
                            If LogLevel.LogGC Then writeLog(LogFile, "Button nicht gefunden, Error")
                            Exit Sub
                        End If
                    End If
                Catch ex As Exception
                    ' This message box appears in batch mode as well, and the handler then leaves
                    ' without setting batchItemResult.
                    MsgBox(mainLogError7 + vbNewLine + ex.Message, MsgBoxStyle.Critical, mainHistoryError5)
                    If Batch = False Then
                        Call Action_running(False)
                    End If
                    Status.Text = mainStatus19

                    If LogLevel.LogGC Then writeLog(LogFile, "TB senden Error Try")

                    Exit Sub
                End Try
                ' Messages keep being pumped until the browser reports it is no longer busy. Only
                ' then is the log counted as done and written.
                Do
                    Application.DoEvents()
                Loop Until instance.IsBusy = False

                Status.Text = mainStatus20
                ' Logdatei is written on every real send, whatever the log level, with a line such
                ' as `ABC1 "grab it"`.
                writeLog(Logdatei, TXT_TB.Text + " """ + logaction + """")

                If LogLevel.LogGC Then writeLog(LogFile, "*** TB erfolgreich geloggt.")

                ' The counter moves up only after a real send that used %N%, so a skipped or
                ' failed TB reuses the same number. Val gives 0 for non-numeric text, which makes
                ' the next value 1. The new value is stored under HKCU "software\tblogger", value
                ' "Nummer".
                If chk_Nummer.Checked And TXT_Eintrag.Text.Contains("%N%") Then
                    txt_nummer.Text = (Val(txt_nummer.Text) + 1).ToString
                    Registry_Wert_schreiben("HKCU", "software\tblogger", "Nummer", txt_nummer.Text)
                End If
            Else
                Status.Text = mainStatus21

                If LogLevel.LogGC Then writeLog(LogFile, "*** TB simuliert geloggt.")
            End If

        Else
            ' verschieben

            If LogLevel.LogGC Then writeLog(LogFile, "*** TB soll verschoben werden")

            ' Moving uses defaulturl, taken from the cache or from the URL found above, appended
            ' to the collection or inventory base URL. After NavTo returns, the success line is
            ' written with no check of the page.
            If CntAction = 5 Then

                Status.Text = mainStatus21

                Call Sleep(Nummer.Value)

                If LogLevel.LogGC Then writeLog(LogFile, "rufe Logseite auf")

                NavTo(instance, HTurlCollection + defaulturl)

                If LogLevel.LogGC Then writeLog(LogFile, "*** TB erfolgreich verschoben.")

                Status.Text = mainStatus3
            End If

            If CntAction = 6 Then

                Status.Text = mainStatus22
                Call Sleep(Nummer.Value)

                If LogLevel.LogGC Then writeLog(LogFile, "rufe Logseite auf")
                NavTo(instance, HTurlinventory + defaulturl)

                Status.Text = mainStatus3

                If LogLevel.LogGC Then writeLog(LogFile, "*** TB erfolgreich verschoben.")
            End If
        End If

        ' Batch runs leave the running state to whoever set Batch; single sends reset it here.
        If Batch = False Then
            Call Action_running(False)
        End If


    End Sub


End Class
