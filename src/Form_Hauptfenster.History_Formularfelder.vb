' The form's event handlers switch which of two menu sets is enabled, set list widths, and write
' number fields and check boxes to the registry under HKCU\software\tblogger. readHistory loads a
' history page in the embedded browser and copies each table row into the History array and the
' HistoryView list. It needs webDateFormat to be set first, because it parses each date cell with
' getHTdate, which builds a regular expression from that format and turns month names into numbers
' through monthToZahl. Feld_ausfuellen fills a page element described by a webButton, which
' readIniButton reads from an INI section. getHTdateFormat returns the value of the selected
' option of a named select on the account preferences page.
Partial Public Class Form_Hauptfenster
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The plain menu items and their "_c" counterparts are kept mutually exclusive. When the tab
    ''' named exactly "TB" is selected, the plain Laden, Speichern and Black_bearbeiten items are
    ''' enabled and the "_c" items are disabled. Any other tab reverses this. The handler runs on a
    ''' click on the tab control, not on a change of the selected index.
    ''' </summary>
    Private Sub tab_controll_TB_C_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tab_controll_TB_C.Click
        If tab_controll_TB_C.SelectedTab.Name = "TB" Then
            Mnu_Laden.Enabled = True
            Mnu_laden_c.Enabled = False
            Mnu_Speichern.Enabled = True
            Mnu_Speichern_c.Enabled = False
            Mnu_Black_bearbeiten.Enabled = True
            Mnu_Black_bearbeiten_C.Enabled = False
        Else
            Mnu_Laden.Enabled = False
            Mnu_laden_c.Enabled = True
            Mnu_Speichern.Enabled = False
            Mnu_Speichern_c.Enabled = True
            Mnu_Black_bearbeiten.Enabled = False
            Mnu_Black_bearbeiten_C.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' When checked, the list is narrowed to 73 pixels; when unchecked, it is widened to 253
    ''' pixels.
    ''' </summary>
    Private Sub opt_std_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opt_std.CheckedChanged
        If opt_std.Checked Then
            TBliste.Width = 73
        Else
            TBliste.Width = 253
        End If
    End Sub

    ''' <summary>
    ''' This is the same width switch as opt_std, but for CacheListe: 73 pixels when checked and 253
    ''' when not.
    ''' </summary>
    Private Sub opt_std_c_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opt_std_c.CheckedChanged
        If opt_std_c.Checked Then
            CacheListe.Width = 73
        Else
            CacheListe.Width = 253
        End If
    End Sub

    ''' <summary>
    ''' Only Enter stores the text, as the "Nummer" value. Other keys reach the text box unchanged.
    ''' </summary>
    Private Sub txt_nummer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_nummer.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Registry_Wert_schreiben("HKCU", "software\tblogger", "Nummer", txt_nummer.Text)
            ' Setting KeyChar to NullChar consumes the Enter key, so the text box does not handle it
            ' after the value has been stored.
            e.KeyChar = ControlChars.NullChar
        End If
    End Sub

    ''' <summary>
    ''' This raises a synthetic Enter press, so the value is also stored whenever focus leaves the
    ''' box without Enter having been pressed.
    ''' </summary>
    Private Sub txt_nummer_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_nummer.LostFocus
        txt_nummer_KeyPress(sender, New KeyPressEventArgs(ControlChars.Cr))
    End Sub


    ''' <summary>
    ''' The value is written on every check change, in both directions. How a Boolean is stored
    ''' depends on Registry_Wert_schreiben.
    ''' </summary>
    Private Sub chk_Nummer_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_Nummer.CheckedChanged
        Registry_Wert_schreiben("HKCU", "software\tblogger", "NummerStatus", chk_Nummer.Checked)
    End Sub

    ''' <summary>
    ''' This mirrors txt_nummer_KeyPress for the second tab and writes the "NummerC" value instead.
    ''' </summary>
    Private Sub txt_nummer_c_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_nummer_c.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Registry_Wert_schreiben("HKCU", "software\tblogger", "NummerC", txt_nummer_c.Text)
            ' Consuming the Enter key keeps the text box from handling it after the value has been
            ' saved.
            e.KeyChar = ControlChars.NullChar
        End If
    End Sub

    ''' <summary>
    ''' This reuses the Enter path so that leaving the box also saves "NummerC".
    ''' </summary>
    Private Sub txt_nummer_c_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_nummer_c.LostFocus
        txt_nummer_c_KeyPress(sender, New KeyPressEventArgs(ControlChars.Cr))
    End Sub


    ''' <summary>
    ''' This stores the second tab's check state as "NummerStatusC", separately from "NummerStatus".
    ''' </summary>
    Private Sub chk_Nummer_c_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_Nummer_c.CheckedChanged
        Registry_Wert_schreiben("HKCU", "software\tblogger", "NummerStatusC", chk_Nummer_c.Checked)
    End Sub


    ''' <summary>
    ''' Liest die Historydaten aus TB_website
    ''' </summary>
    ''' <returns>Erfolg</returns>
    Private Function readHistory() As Boolean
        ' The method navigates to HTurlHistory, then walks every row of every table on the page.
        ' Cells 1, 3, 4, 5 and 6 fill one History slot and one HistoryView line. Any Exit Function
        ' returns the Boolean default, False.
        Dim tblZeilen As HtmlElementCollection
        Dim tblSpalten As HtmlElementCollection
        Dim tblTags As HtmlElementCollection
        Dim Tabellen As HtmlElementCollection
        Dim Tabelle As HtmlElement
        Dim Zeile As HtmlElement
        ' ZeilenZahl counts rows across all tables. It is the History index and also the progress
        ' value.
        Dim ZeilenZahl As Integer = 0
        Dim SpaltenZahl As Integer
        Dim Spalte As HtmlElement
        Dim element As HtmlElement
        Dim tmpItem As ListViewItem
        Dim tmpDateFormat As datumFormat

        If LogLevel.LogHisto Then writeLog(LogFile, "*** Lese History")

        ' Without a date format, getHTdate could not build its pattern, so the method stops before
        ' touching the list or the array.
        If webDateFormat = "" Then
            MsgBox("Datumsformat nicht erkannt." & vbNewLine & _
                   "Historykontrolle nicht möglich.", MsgBoxStyle.Information, "Hinweis")
            If LogLevel.LogHisto Then writeLog(LogFile, "*** Datumsformat nicht bekannt -> Abbruch")
            Return False
        End If

        Status.Text = HistoryDateFormat
        If LogLevel.LogHisto Then writeLog(LogFile, "rufe die Historyseite ein")
        ' Refresh repaints the form so the new status text shows before navigation starts.
        Me.Refresh()
        Sleep(1)

        Status.Text = mainStatus23

        NavTo(instance, HTurlHistory)
        Sleep(2)
        If LogLevel.LogHisto Then writeLog(LogFile, "Historyseite aufgerufen, checke Tabellen")

        Tabellen = instance.Document.GetElementsByTagName("table")
        ' Clearing the list and shrinking History back to slot 0 keeps a repeated read from adding
        ' to old results.
        HistoryView.Items.Clear()
        ReDim History(0)

        For Each Tabelle In Tabellen

            If LogLevel.LogHisto Then writeLog(LogFile, "Tabelle gefunden: " & Tabelle.GetAttribute("name"))

            tblZeilen = Tabelle.GetElementsByTagName("tr")
            If tblZeilen.Count > 0 Then
                If LogLevel.LogHisto Then writeLog(LogFile, "Zeilen: " & tblZeilen.Count.ToString)
                ' The maximum grows with each table. For example, after 20 rows of a first table,
                ' a second table with 15 rows raises it to 35.
                ProgressBar1.Maximum = ZeilenZahl + tblZeilen.Count
            Else
                If LogLevel.LogHisto Then writeLog(LogFile, "Tabelle enthält keine Zeilen -> Abbruch")
                ' A table without rows ends the whole read and returns False. Later tables are
                ' skipped, HistoryRead is left as it was, and lines already added stay in the
                ' list.
                Exit Function
            End If

            ProgressBar1.Minimum = 0
            ProgressBar1.Visible = True
            ' ZeilenZahl is incremented before it is used, so slot 0 stays empty and the rows of
            ' every table follow one another from slot 1 on.
            ReDim Preserve History(ZeilenZahl + tblZeilen.Count)

            For Each Zeile In tblZeilen ' lese Zeilen
                ZeilenZahl = ZeilenZahl + 1
                If LogLevel.LogHisto Then writeLog(LogFile, "Lese Zeile: " & ZeilenZahl.ToString)

                'verhindern das die Progressbar mehrfach aufgerufen wird
                If (ZeilenZahl / 10) = Int(ZeilenZahl / 10) Then
                    'wenn die Progressbar mehrfach aufgerufen wird
                    'stürzt das Programm ab
                    ProgressBar1.Value = ZeilenZahl
                    ' The bar is updated only when ZeilenZahl is a multiple of 10, for example at
                    ' 10, 20 and 30. The value never exceeds the maximum, because the maximum
                    ' already counts every row read so far.
                    ProgressBar1.ProgressBar.Refresh()
                End If

                tblSpalten = Zeile.GetElementsByTagName("td")
                ' The cell counter restarts for each row. Cell 2 and any cell past 6 are ignored.
                SpaltenZahl = 0
                For Each Spalte In tblSpalten 'lese Zellen
                    SpaltenZahl = SpaltenZahl + 1
                    Select Case SpaltenZahl
                        Case 1 'Art
                            If LogLevel.LogHisto Then writeLog(LogFile, "Spalte 1 suche Bild")
                            tblTags = Spalte.GetElementsByTagName("img")
                            ' When the first cell has no image, the cell loop is left and all
                            ' fields of the row stay empty. The title check below then ends the
                            ' read with mainHistoryError1.
                            If tblTags.Count = 0 Then
                                If LogLevel.LogHisto Then writeLog(LogFile, "kein Bild -> Exit Feld for")
                                SpaltenZahl = SpaltenZahl - 1
                                Exit For
                            End If

                            For Each element In tblTags
                                If LogLevel.LogHisto Then writeLog(LogFile, "Bild: " & element.OuterHtml.ToString)
                                ' LogArt is searched from index 1. The first entry whose Bilddatei
                                ' appears in the image markup sets Art, and Exit For leaves only
                                ' this inner loop. A later image in the same cell can therefore
                                ' overwrite Art. Art may stay empty, because it is not checked
                                ' below.
                                For i1 As Integer = 1 To LogArtCount
                                    If element.OuterHtml.Contains(LogArt(i1).Bilddatei) Then
                                        If LogLevel.LogHisto Then writeLog(LogFile, "Gefunden: " & LogArt(i1).Bilddatei)
                                        History(ZeilenZahl).Art = LogArt(i1).Text
                                        Exit For
                                    End If
                                Next i1
                            Next

                            If LogLevel.LogHisto And History(ZeilenZahl).Art = "" Then writeLog(LogFile, "kein Bild gefunden.")
                        Case 3 'Datum
                            If LogLevel.LogHisto Then writeLog(LogFile, "Spalte 3 lese Datum (" & webDateFormat & ") aus " & Spalte.OuterHtml)
                            ' If the text does not match webDateFormat, both date fields stay
                            ' empty and the date check below aborts the read.
                            tmpDateFormat = getHTdate(Spalte.InnerText.Trim)
                            History(ZeilenZahl).datum2 = tmpDateFormat.dateSort
                            History(ZeilenZahl).datum = tmpDateFormat.dateDeutsch

                            If LogLevel.LogHisto Then writeLog(LogFile, "Datum " & History(ZeilenZahl).datum & " (" & History(ZeilenZahl).datum2 & ")")
                        Case 4 ' Titel und GUID
                            If LogLevel.LogHisto Then writeLog(LogFile, "Spalte 4 lese GUID + Titel")
                            tblTags = Spalte.GetElementsByTagName("a")
                            For Each element In tblTags
                                If LogLevel.LogHisto Then writeLog(LogFile, "A gefunden: " & element.OuterHtml)
                                ' The search for "guid=" ignores case, and everything after it is
                                ' kept. For example, an href ending in "?GUID=abc" gives "abc".
                                ' When each cell has several anchors, the last one wins. If
                                ' "guid=" is missing, InStr returns 0 and Mid returns the href
                                ' from its fifth character, so the field is not empty.
                                History(ZeilenZahl).Guid = Mid(element.GetAttribute("href"), InStr(element.GetAttribute("href").ToLower, "guid=") + 5)
                                ' The title comes from the same anchor as the GUID, with any
                                ' literal "&amp;" text turned back into "&".
                                History(ZeilenZahl).Titel = Replace(element.InnerText, "&amp;", "&")
                            Next
                            If LogLevel.LogHisto Then writeLog(LogFile, "Titel= " & History(ZeilenZahl).Titel)
                            If LogLevel.LogHisto Then writeLog(LogFile, "GUID=" & History(ZeilenZahl).Guid)
                        Case 5
                            If LogLevel.LogHisto Then writeLog(LogFile, "Spalte 5 lese Land (" & Spalte.InnerHtml & ")")
                            ' Any literal "&nbsp;" text is removed before trimming, so only the
                            ' country name remains.
                            History(ZeilenZahl).Land = Replace(Spalte.InnerText, "&nbsp;", "").Trim
                            If LogLevel.LogHisto Then writeLog(LogFile, "Land = " & History(ZeilenZahl).Land)
                        Case 6 'LUID
                            If LogLevel.LogHisto Then writeLog(LogFile, "Spalte 6 lese LUID")
                            tblTags = Spalte.GetElementsByTagName("a")
                            For Each element In tblTags
                                If LogLevel.LogHisto Then writeLog(LogFile, "A gefunden: " & element.OuterHtml)
                                ' The LUID is cut from the href the same way as the GUID, after
                                ' the first "luid=" found without regard to case.
                                History(ZeilenZahl).Luid = Mid(element.GetAttribute("href"), InStr(element.GetAttribute("href").ToLower, "luid=") + 5)
                            Next

                            If LogLevel.LogHisto Then writeLog(LogFile, "LUID = " & History(ZeilenZahl).Luid)
                    End Select
                Next Spalte
                If LogLevel.LogHisto Then writeLog(LogFile, "Zeile Ende")

                ' The required fields are checked in this order: title, LUID, GUID, date. The
                ' first empty one shows its message, unchecks chk_history, sets HistoryRead to
                ' False and returns False. Rows already listed remain, and the progress bar stays
                ' visible.
                If History(ZeilenZahl).Titel = "" Then
                    If LogLevel.LogHisto Then writeLog(LogFile, "Keinen Titel gefunden -> error")
                    MsgBox(mainHistoryError1, MsgBoxStyle.Exclamation, mainHistoryError5)
                    chk_history.Checked = False
                    HistoryRead = False
                    Exit Function
                End If
                If History(ZeilenZahl).Luid = "" Then
                    If LogLevel.LogHisto Then writeLog(LogFile, "Keine LUID gefunden -> error")
                    MsgBox(mainHistoryError2, MsgBoxStyle.Exclamation, mainHistoryError5)
                    chk_history.Checked = False
                    HistoryRead = False
                    Exit Function
                End If
                If History(ZeilenZahl).Guid = "" Then
                    If LogLevel.LogHisto Then writeLog(LogFile, "Keine GUID gefunden -> error")
                    MsgBox(mainHistoryError3, MsgBoxStyle.Exclamation, mainHistoryError5)
                    chk_history.Checked = False
                    HistoryRead = False
                    Exit Function
                End If
                If History(ZeilenZahl).datum = "" Then
                    If LogLevel.LogHisto Then writeLog(LogFile, "Keine Datum gefunden -> error")
                    MsgBox(mainHistoryError4, MsgBoxStyle.Exclamation, mainHistoryError5)
                    chk_history.Checked = False
                    HistoryRead = False
                    Exit Function
                End If
                'neuer Eintrag in Historyliste
                tmpItem = New ListViewItem(History(ZeilenZahl).datum2) 'Datum
                tmpItem.SubItems.Add(History(ZeilenZahl).datum)
                tmpItem.SubItems.Add(History(ZeilenZahl).Art)
                tmpItem.SubItems.Add(History(ZeilenZahl).Titel)
                tmpItem.SubItems.Add(History(ZeilenZahl).Land) 'Land
                tmpItem.SubItems.Add(History(ZeilenZahl).Guid) 'Guid

                HistoryView.Items.Add(tmpItem)
                If LogLevel.LogHisto Then writeLog(LogFile, "Zeile OK. Logentry erfasst")
            Next Zeile

            If LogLevel.LogHisto Then writeLog(LogFile, "Tabelle gelesen")
        Next Tabelle

        ' Descending text order of the yyyyMMdd keys puts the newest entry first.
        HistoryView.Sorting = SortOrder.Descending

        HistoryRead = True
        Mnu_History.Visible = True
        ProgressBar1.Visible = False

        Status.Text = mainStatus24
        readHistory = True
    End Function

    ''' <summary>
    ''' The function expects an English or German three-letter abbreviation, in any case. For
    ''' example, "Mär" and "mar" both give "03". Anything not listed, including "dec", "dez" or an
    ''' empty string, falls to "12".
    ''' </summary>
    Private Function monthToZahl(ByVal Monat As String) As String
        Select Case Monat.ToLower
            Case "jan"
                Return "01"
            Case "feb"
                Return "02"
            Case "mar"
                Return "03"
            Case "mär"
                Return "03"
            Case "apr"
                Return "04"
            Case "may"
                Return "05"
            Case "mai"
                Return "05"
            Case "jun"
                Return "06"
            Case "jul"
                Return "07"
            Case "aug"
                Return "08"
            Case "sep"
                Return "09"
            Case "okt"
                Return "10"
            Case "oct"
                Return "10"
            Case "nov"
                Return "11"
            Case Else
                Return "12"
        End Select
    End Function

    ''' <summary>
    ''' Schreibt ein Datum im Datumsformat der Webseite (webDateFormat, ein .NET-Datumsformat).
    ''' </summary>
    Private Function setHTdate(ByVal Datum As Date, ByVal Format As String) As String
        ' Invariant culture keeps month names and separators independent of the system locale, so
        ' the output matches the pattern that getHTdate builds from the same format.
        Return Datum.ToString(Format, System.Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Liest ein Datum, das die Webseite in webDateFormat schreibt; Monatsnamen über monthToZahl.
    ''' dateDeutsch ist dd.MM.yyyy, dateSort yyyyMMdd. Passt der Text nicht, bleiben beide leer.
    ''' </summary>
    Private Function getHTdate(ByVal Text As String) As datumFormat
        Dim Ergebnis As New datumFormat
        Dim Muster As String = "^"
        ' The format is split into runs of d, M and y, plus single other characters. For example,
        ' "dd.MMM.yy" becomes the tokens dd, ".", MMM, "." and yy.
        For Each Teil As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(webDateFormat, "d+|M+|y+|.")
            Select Case Teil.Value.Substring(0, 1)
                Case "d" : Muster &= "(?<d>\d{1,2})"
                ' Three or more M letters expect a month name made of letters only. One or two M
                ' letters expect a one- or two-digit month number.
                Case "M" : Muster &= If(Teil.Length > 2, "(?<M>[^\W\d_]+)", "(?<M>\d{1,2})")
                ' Three or more y letters expect a four-digit year; one or two expect a two-digit
                ' year. For "dd.MMM.yy", the pattern so far is
                ' ^(?<d>\d{1,2})\.(?<M>[^\W\d_]+)\.(?<y>\d{2}).
                Case "y" : Muster &= If(Teil.Length > 2, "(?<y>\d{4})", "(?<y>\d{2})")
                Case Else : Muster &= System.Text.RegularExpressions.Regex.Escape(Teil.Value)
            End Select
        Next
        ' The appended "$" and the leading "^" require the whole text to match, so surrounding
        ' text makes the parse fail.
        Dim Treffer As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(Text, Muster & "$")
        If Not Treffer.Success Then Return Ergebnis
        Dim Tag As String = Treffer.Groups("d").Value.PadLeft(2, "0"c)
        Dim Monat As String = Treffer.Groups("M").Value
        ' A month name is cut to three letters before lookup. For example, "October" becomes "Oct"
        ' and gives "10", and "März" becomes "Mär" and gives "03". A numeric month such as "7" is
        ' padded to "07".
        If Monat.Length > 2 Then Monat = monthToZahl(Monat.Substring(0, 3)) Else Monat = Monat.PadLeft(2, "0"c)
        Dim Jahr As String = Treffer.Groups("y").Value
        ' Two-digit years are always placed in the 2000s, so "98" becomes "2098".
        If Jahr.Length = 2 Then Jahr = "20" & Jahr
        Ergebnis.dateDeutsch = Tag & "." & Monat & "." & Jahr
        Ergebnis.dateSort = Jahr & Monat & Tag
        Return Ergebnis
    End Function


    ''' <summary>
    ''' The method looks for the first element with tag fnButton.Typ whose AttributName attribute
    ''' equals fnButton.Name, ignoring case. It sets that element's fnButton.Value attribute to
    ''' fnWert and reads it back to verify. It returns True when the read-back value matches, and
    ''' False on a mismatch, an exception, or when no element matches.
    ''' </summary>
    Private Function Feld_ausfuellen(ByRef Browser As WebBrowser, fnButton As webButton, fnWert As String, Optional ByVal fnMultiline As Boolean = False, Optional fnLogOrt As String = "") As Boolean
        Dim buttons As HtmlElementCollection
        Dim element As HtmlElement
        Dim tmp As String = ""
        Dim currentDoc As HtmlElement = Browser.Document.Forms(0)

        Try
            buttons = Browser.Document.GetElementsByTagName(fnButton.Typ)
            Feld_ausfuellen_Log("suche " & fnButton.Typ, fnLogOrt)
            For Each element In buttons
                Feld_ausfuellen_Log("gefunden " & element.GetAttribute(fnButton.AttributName).ToLower, fnLogOrt)
                If element.GetAttribute(fnButton.AttributName).ToLower = fnButton.Name.ToLower Then
                    Feld_ausfuellen_Log("Feld gefunden", fnLogOrt)
                    ' For multiline values, a CRLF is written first as a probe. If the element
                    ' gives back only LF, the line breaks in fnWert are converted to LF, so that
                    ' the comparison after the real write can succeed.
                    If fnMultiline Then
                        element.SetAttribute(fnButton.Value, vbCrLf)
                        tmp = element.GetAttribute(fnButton.Value)
                        If tmp = vbLf Then
                            fnWert = Replace(fnWert, vbCrLf, vbLf)
                        End If
                    End If

                    element.SetAttribute(fnButton.Value, fnWert)
                    tmp = element.GetAttribute(fnButton.Value)
                    ' Besides an exact match, check-box style results count as success. A
                    ' read-back of "true" matches the value "checked", and "false" matches an
                    ' empty value.
                    If element.GetAttribute(fnButton.Value) = fnWert _
                            Or (element.GetAttribute(fnButton.Value).ToLower = "true" And fnWert = "checked") _
                                Or (element.GetAttribute(fnButton.Value).ToLower = "false" And fnWert = "") Then
                        Feld_ausfuellen_Log("Wert zugewiesen", fnLogOrt)
                        Return True
                    ElseIf tmp.ToLower = "true" And fnWert = "checked" Then
                        Feld_ausfuellen_Log("Wert zugewiesen", fnLogOrt)
                        Return True
                    ElseIf tmp.ToLower = "false" And fnWert = "" Then
                        Feld_ausfuellen_Log("Wert zugewiesen", fnLogOrt)
                        Return True
                    Else
                        Feld_ausfuellen_Log("Wert Zuweisung nicht möglich", fnLogOrt)

                        ' On a mismatch, the expected and actual values are logged in hex, two
                        ' digits per character. For example, "A" gives Hex "41", which becomes
                        ' "041" and is cut back to "41", while a line feed gives "A", which
                        ' becomes "0A" and stays.
                        Dim hexText As String = ""
                        Dim hex_tmp As String = ""
                        For i1 As Integer = 1 To fnWert.Length
                            hex_tmp = "0" & Hex(Asc(Mid(fnWert, i1, 1)))
                            If hex_tmp.Length = 3 Then
                                hex_tmp = Mid(hex_tmp, 2)
                            End If
                            hexText = hexText & hex_tmp
                        Next i1
                        Feld_ausfuellen_Log("soll:" & hexText, fnLogOrt)

                        hexText = ""
                        For i1 As Integer = 1 To element.GetAttribute(fnButton.Value).Length
                            hex_tmp = "0" & Hex(Asc(Mid(element.GetAttribute(fnButton.Value), i1, 1)))
                            If hex_tmp.Length = 3 Then
                                hex_tmp = Mid(hex_tmp, 2)
                            End If
                            hexText = hexText & hex_tmp
                        Next i1
                        Feld_ausfuellen_Log("ist :" & hexText, fnLogOrt)

                        Return False
                    End If
                End If
            Next
        Catch ex As Exception
            Feld_ausfuellen_Log("Fehler: " & ex.Message, fnLogOrt)
            Return False
        End Try

        ' This point is reached only when no element carried the wanted name.
        Feld_ausfuellen_Log("Feld " & fnButton.Name & " nicht gefunden", fnLogOrt)
        Return False
    End Function

    ''' <summary>
    ''' The form body holds the encoded subject and message, fixed recipient and sender fields, and
    ''' form control fields. It is posted to a fixed form-mail CGI address through Http.GetResponse.
    ''' </summary>
    Private Function feedBack(Betreff As String, Message As String) As Boolean
        Dim oHttp As New Http
        Dim returned As String
        returned = String.Empty

        Dim url As String
        url = "http://www.feedback-host.example/cgi-bin/send_form_mail.php.cgi"

        Dim postData As String

        postData = "s_subject="
        postData = postData & Net.WebUtility.UrlEncode(Betreff)
        postData = postData & "&s_message="
        postData = postData & Net.WebUtility.UrlEncode(Message)
        postData = postData & "&r_email=feedback%40feedback-host.example&from_email=feedback%40feedback-host.example&form_type=std_form&run=go"

        ' The subject and the message are form-URL-encoded into the form body.
        returned = oHttp.GetResponse(url, postData)

        If returned.Contains("Danke, Ihre Nachricht wurde versandt!") Then
        Else
        End If
    End Function

    ''' <summary>
    ''' Each key name is the button name plus a suffix. For example, "Login" reads LoginTyp,
    ''' LoginAttributName, LoginAttributValue, LoginName and LoginIdent, and an empty string is the
    ''' default. The AttributValue key lands in Value, which Feld_ausfuellen uses as the name of the
    ''' attribute to set.
    ''' </summary>
    Private Function readIniButton(ByRef fnIni As Modul_INI_Datei.INIDatei, fnSection As String, fnButtonName As String) As webButton
        Dim tmpButton As webButton
        tmpButton = New webButton

        tmpButton.Typ = fnIni.WertLesen(fnSection, fnButtonName & "Typ", "", 1024)
        tmpButton.AttributName = fnIni.WertLesen(fnSection, fnButtonName & "AttributName", "", 1024)
        tmpButton.Value = fnIni.WertLesen(fnSection, fnButtonName & "AttributValue", "", 1024)
        tmpButton.Name = fnIni.WertLesen(fnSection, fnButtonName & "Name", "", 1024)
        tmpButton.Ident = fnIni.WertLesen(fnSection, fnButtonName & "Ident", "", 1024)

        Return tmpButton
    End Function

    Private Function getHTdateFormat(ByRef funcBrowser As WebBrowser, funcUrl As String, funcElementName As String) As String
        ' Navigation always goes to HTurlAccountPreferences.
        NavTo(funcBrowser, HTurlAccountPreferences)
        If LogLevel.LogLogin Then writeLog(LogFile, "Profilseite geladen")

        Dim selects As HtmlElementCollection
        Dim subOptions As HtmlElementCollection
        Dim element As HtmlElement
        Dim option1 As HtmlElement

        If LogLevel.LogLogin Then writeLog(LogFile, "Durchsuche Selectfelder nach " & funcElementName)
        selects = funcBrowser.Document.GetElementsByTagName("select")
        For Each element In selects
            If LogLevel.LogLogin Then writeLog(LogFile, "pruefe " & element.Name)
            ' The select name is compared exactly, with case, unlike the comparison in
            ' Feld_ausfuellen.
            If element.Name = funcElementName Then
                If LogLevel.LogLogin Then writeLog(LogFile, "Feld gefunden")
                subOptions = element.GetElementsByTagName("option")
                If LogLevel.LogLogin Then writeLog(LogFile, "suche Optionen")
                For Each option1 In subOptions
                    If LogLevel.LogLogin Then writeLog(LogFile, option1.GetAttribute("value") & " gefunden " & option1.OuterHtml)

                    ' The trimmed value of the first selected option is returned. If the select is
                    ' missing or none of its options is selected, the function returns Nothing.
                    If option1.GetAttribute("selected") = "selected" Then
                        If LogLevel.LogLogin Then writeLog(LogFile, "ist selectiert")
                        Return option1.GetAttribute("value").Trim
                    ElseIf option1.OuterHtml.Contains("selected") Then 'firefox fix
                        If LogLevel.LogLogin Then writeLog(LogFile, "ist selectiert")
                        Return option1.GetAttribute("value").Trim
                    End If
                Next option1
            End If
        Next element
        Return Nothing
    End Function


End Class
