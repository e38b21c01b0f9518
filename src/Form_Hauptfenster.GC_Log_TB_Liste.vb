' Posts one cache log through the embedded browser `instance`, and loads or saves the plain-text
' list of codes shown in TBliste. Send_C checks the form input and makes sure a login exists. It
' then opens the cache page, asks how to treat an archived cache, follows the log link and fills
' the date, type, text, encryption and visit fields through Feld_ausfuellen. Finally it clicks the
' send button unless debug is checked. It shares BatchC, BatchEntscheidungC and batchItemResult
' with its caller: with BatchC set it shows fewer message boxes, leaves Action_running alone and
' reports each outcome in batchItemResult. The list routines read and write one code per line,
' optionally followed by "|" and extra text, and dupeCheck rejects repeated codes while loading.
Imports System.IO

Partial Public Class Form_Hauptfenster
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole logging sequence in a fixed order: validation, login, cache page, archive
    ''' decision, log page, fields, send. Each failure stops the sequence early and records a short
    ''' reason in batchItemResult.
    ''' </summary>
    Private Sub Send_C(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_Send_c.Click
        'Routine für Log schreiben Cache
        'Stand 2014-07-06
        Dim tmpHTML, tmp_LogTxt, tmp_LogTypNr, tmp_LogTypText, tmpLogURL As String
        Dim i As Integer
        ' Becomes True as soon as any element matching the send button description has been
        ' invoked.
        Dim found As Boolean
        Dim tmp_webButton As webButton
        Dim tmp_Value As String
        Dim tmp_Elements_table, tmpElements2, tmpElements3, tmpSelects, tmpOptions As Windows.Forms.HtmlElementCollection
        Dim tmp_Element_table, tmpElement2, tmpElement3, tmpSelect, tmpOption As Windows.Forms.HtmlElement
        Dim tmpIndex2 As Integer
        ' rowMatch marks a table row whose first cell contains the visit code, until that row's
        ' third cell is handled. mustFind ends True only if a visit select was filled
        ' successfully.
        Dim mustFind, rowMatch As Boolean

        tmpLogURL = ""
        tmpHTML = ""
        tmp_LogTypNr = ""
        tmp_LogTypText = ""
        ' The text is captured before the box is trimmed below, so leading and trailing spaces the
        ' user typed are still sent.
        tmp_LogTxt = TXT_Eintrag_c.Text

        If LogLevel.LogGC Then
            writeLog(LogFile, "*** Senden Cache gestartet")
        End If

        ' Each checked option overwrites the previous assignment, so the last matching one wins.
        ' With none checked the number stays empty, and that empty value is still passed on as log
        ' type.
        If opt_action_c1.Checked Then  'found it
            tmp_LogTypNr = "2"
            tmp_LogTypText = "found it"
        End If
        If opt_action_c2.Checked Then  'didn't find it
            tmp_LogTypNr = "3"
            tmp_LogTypText = "didn't found it"
        End If
        If opt_action_c3.Checked Then  'write note
            tmp_LogTypNr = "4"
            tmp_LogTypText = "write note"
        End If
        If opt_action_c4.Checked Then  'needs archieved
            tmp_LogTypNr = "7"
            tmp_LogTypText = "needs archieved"
        End If
        If opt_action_c5.Checked Then  'needs maintenance
            tmp_LogTypNr = "45"
            tmp_LogTypText = "needs maintenance"
        End If

        TXT_Eintrag_c.Text = Trim(TXT_Eintrag_c.Text)
        ' Lowercasing makes the "gc" prefix test case-insensitive: " GC12AB " becomes "gc12ab".
        txt_gc.Text = Trim(txt_gc.Text).ToLower
        txt_gc_visit.Text = Trim(txt_gc_visit.Text).ToLower

        'Testen ob überhaupt ein GC Feld ausgefüllt wurde
        If txt_gc.Text = "" Or Mid(txt_gc.Text, 1, 2) <> "gc" Then
            ' A code such as "tb123", or a single "g", fails the prefix test and stops here before
            ' any page is loaded.
            MsgBox(mainLogMsg3, MsgBoxStyle.Critical, mainHistoryError5)
            If LogLevel.LogGC Then
                writeLog(LogFile, "*** kein GC Code")
            End If
            Exit Sub
        End If
        ' The text is required only while its box is visible. A hidden, empty box passes.
        If TXT_Eintrag_c.Text = "" And TXT_Eintrag_c.Visible = True Then
            MsgBox(mainLogMsg2, MsgBoxStyle.Critical, mainHistoryError5)
            If LogLevel.LogGC Then
                writeLog(LogFile, "*** kein Logtext")
            End If
            Exit Sub
        End If

        ' Login is tried only when no session exists. IsLogon is tested again below because Login
        ' may leave it False.
        If IsLogon = False Then Login(sender, e)

        If LogLevel.LogGC Then
            writeLog(LogFile, "*** pruefe Login")
        End If
        If IsLogon = False Then
            Me.Status.Text = mainStatus27
            Call MsgBox(mainLogError9, MsgBoxStyle.Critical, mainHistoryError5)
            batchItemResult = "Login"
            If LogLevel.LogGC Then
                writeLog(LogFile, "Login nicht ok -> Abbruch")
            End If
            Exit Sub
        End If

        ' Outside batch mode the busy state is switched on here. The exit paths below switch it
        ' off under the same condition.
        If BatchC = False Then
            Action_running(True)
        End If

        Me.Status.Text = mainStatus28
        ' Pauses for the delay set in Nummer before each page request.
        Sleep(Me.Nummer.Value)
        If LogLevel.LogGC Then
            writeLog(LogFile, "Rufe Cacheseite auf")
        End If

        ' The cache page address is HTcachePage followed by the trimmed code. The returned HTML is
        ' only searched for the archived marker.
        tmpHTML = Nav_To_Complete(instance, HTcachePage & Trim(txt_gc.Text))
        Me.Status.Text = mainStatus29
        If LogLevel.LogGC Then
            writeLog(LogFile, "Cacheseite aufgerufen")
        End If

        'Archived Cache?
        If InStr(tmpHTML, HTcacheArchived) <> 0 Then
            ' The "all" and abort buttons are only enabled when BatchC is set. The form is made
            ' taller to show them.
            If BatchC = True Then
                Form_Entscheidung_GC_Archiv.btn_Abbruch.Enabled = True
                Form_Entscheidung_GC_Archiv.btn_alle_ja.Enabled = True
                Form_Entscheidung_GC_Archiv.btn_alle_nein.Enabled = True
                Form_Entscheidung_GC_Archiv.Height = 268
            Else
                Form_Entscheidung_GC_Archiv.btn_Abbruch.Enabled = False
                Form_Entscheidung_GC_Archiv.btn_alle_ja.Enabled = False
                Form_Entscheidung_GC_Archiv.btn_alle_nein.Enabled = False
                Form_Entscheidung_GC_Archiv.Height = 177
            End If
            ' Shows the affected code in the decision dialog.
            Form_Entscheidung_GC_Archiv.txt_result.Text = txt_gc.Text
            ' 0 means ask. Ignore (yes to all) and Cancel (no to all) are set below when an "all"
            ' answer is chosen. Later archived caches then skip the dialog and reuse that answer
            ' through DialogResult.
            If BatchEntscheidungC = 0 Then
                Form_Entscheidung_GC_Archiv.ShowDialog()
            Else
                Select Case BatchEntscheidungC
                    Case Windows.Forms.DialogResult.Ignore  'Ja an alle
                        ' DialogResult is set without showing the form, so the Select below treats
                        ' the stored answer exactly like a fresh click. Example: after "yes to
                        ' all" BatchEntscheidungC holds Ignore, so the next archived cache gets
                        ' Yes and is logged silently.
                        Form_Entscheidung_GC_Archiv.DialogResult = Windows.Forms.DialogResult.Yes
                    Case Windows.Forms.DialogResult.Cancel  'Nein an alle
                        Form_Entscheidung_GC_Archiv.DialogResult = Windows.Forms.DialogResult.No
                End Select
            End If

            'SKL-Eintrag 
            Select Case Form_Entscheidung_GC_Archiv.DialogResult
                ' Yes and Ignore both fall through and logging continues. Ignore also stores the
                ' answer for later caches.
                Case Windows.Forms.DialogResult.Yes ' 6
                    If LogLevel.LogGC Then
                        writeLog(LogFile, "Archiv GC loggen")
                    End If
                Case Windows.Forms.DialogResult.Ignore 'alle
                    If LogLevel.LogGC Then
                        writeLog(LogFile, "alle archived GC loggen")
                    End If
                    BatchEntscheidungC = Windows.Forms.DialogResult.Ignore 'Ja an alle
                Case Windows.Forms.DialogResult.No ' 7
                    If LogLevel.LogGC Then
                        writeLog(LogFile, "archived GC nicht loggen")
                    End If
                    Me.Status.Text = mainStatus30
                    If BatchC = False Then
                        Action_running(False)
                    End If
                    batchItemResult = "cache archived"
                    Exit Sub
                Case Windows.Forms.DialogResult.Cancel '2 alle nein
                    If LogLevel.LogGC Then
                        writeLog(LogFile, "alle archived GC nicht loggen")
                    End If
                    BatchEntscheidungC = Windows.Forms.DialogResult.Cancel 'Nein an alle
                    Me.Status.Text = mainStatus30
                    If BatchC = False Then
                        Action_running(False)
                    End If
                    batchItemResult = "cache archived"
                    Exit Sub
                ' Abort clears BatchC and always ends the busy state, whatever mode the call
                ' started in.
                Case Windows.Forms.DialogResult.Abort
                    If LogLevel.LogGC Then
                        writeLog(LogFile, "Batch abbrechen")
                    End If
                    Me.Status.Text = mainStatus14
                    BatchC = False
                    Action_running(False)
                    If LogLevel.LogGC Then
                        writeLog(LogFile, "*** Abbruch GC Batch")
                    End If
                    Exit Sub
            End Select
        End If

        'Link zum Cache Log ermitteln
        If LogLevel.LogGC Then
            writeLog(LogFile, "ermittle Cachelog URL")
        End If
        ' Takes the first anchor whose outer HTML contains HTcacheLogID, ignoring case, and stops
        ' scanning there.
        For i = 0 To instance.Document.GetElementsByTagName("A").Count - 1
            Puffer = Trim(instance.Document.GetElementsByTagName("A")(i).OuterHtml)
            If InStr(LCase(Puffer), LCase(HTcacheLogID)) <> 0 Then
                tmpLogURL = HTcacheLogPage
                ' Appends everything after the marker to HTcacheLogPage. The next line cuts it at
                ' the first quote. Example: with marker M and anchor text …M123" class=…, the
                ' result is HTcacheLogPage & "123".
                tmpLogURL = tmpLogURL & Mid(Puffer, InStr(LCase(Puffer), LCase(HTcacheLogID)) + Len(HTcacheLogID))
                tmpLogURL = Mid(tmpLogURL, 1, InStr(tmpLogURL, ControlChars.Quote) - 1)
                If LogLevel.LogGC Then
                    writeLog(LogFile, "Cachelog URL = " & tmpLogURL)
                End If
                Exit For
            End If
        Next

        ' No anchor carried the log marker, so the log page cannot be reached.
        If tmpLogURL = "" Then
            If LogLevel.LogGC Then
                writeLog(LogFile, "*** CacheURL nicht gefunden, Abbruch")
            End If
            If Not (BatchC) Then
                Call MsgBox(mainStatus31, MsgBoxStyle.Critical, mainError4)
                Action_running(False)
            End If
            Me.Status.Text = mainStatus31
            batchItemResult = "cache unknown"
            Exit Sub
        End If

        'Hole Cache Log Seite
        Me.Status.Text = mainStatus32
        Sleep(Me.Nummer.Value)
        If LogLevel.LogGC Then
            writeLog(LogFile, "rufe Logseite auf")
        End If
        tmpHTML = Nav_To_Complete(instance, tmpLogURL)
        If LogLevel.LogGC Then
            writeLog(LogFile, "Logseite geladen")
        End If

        ' Runs on the freshly loaded log page before any field is filled.
        LogFeldCacheAnalyse(instance)

        'Felder ausfüllen
        'Cache Datum
        If LogLevel.LogGC Then
            writeLog(LogFile, "Felder werden ausgefuellt")
        End If
        ' A missing date field ends the whole program via End after the message when BatchC is
        ' False. Otherwise only this item is skipped with an error result.
        If Feld_ausfuellen(instance, HTlogCacheDate, setHTdate(Me.Logdatum_c.Value.Date, webDateFormat), False, "LogGC") = False Then
            If Not (BatchC) Then
                Call MsgBox(mainLogError24 & HTlogCacheDate.Name & mainError7 & vbCrLf & mainError8, MsgBoxStyle.Critical, mainError4)
                If LogLevel.Log Then
                    writeLog(LogFile, "Programmende GC Datum")
                End If
                End
            Else
                batchItemResult = "ERROR " & HTlogCacheDate.Name
                If LogLevel.LogGC Then
                    writeLog(LogFile, "GC Datum nicht gefunden -> Error")
                End If
                Exit Sub
            End If
        End If

        ' GC Logtyp
        If Feld_ausfuellen(instance, HTlogCacheType, tmp_LogTypNr, False, "LogGC") = False Then
            ' A missing log type field ends the program without a message when BatchC is False.
            ' Otherwise the item is skipped with an error result.
            If Not (BatchC) Then
                If LogLevel.Log Then
                    writeLog(LogFile, "Programmende GC Logtyp")
                End If
                End
            Else
                batchItemResult = "ERROR " & HTlogCacheType.Name
                If LogLevel.LogGC Then
                    writeLog(LogFile, "Logtyp nicht gefunden, Abbruch")
                End If
                Exit Sub
            End If
        End If

        ' Einsetzen der laufenden Nummer
        If chk_Nummer_c.Checked = True And TXT_Eintrag_c.Text.Contains("%N%") Then
            ' Example: "Log %N%" with counter 17 becomes "Log 17". The check uses the trimmed box
            ' text, but the replacement works on the untrimmed copy.
            tmp_LogTxt = tmp_LogTxt.Replace("%N%", txt_nummer_c.Text)
        End If

        ' Log Text eintragen
        If Feld_ausfuellen(instance, HTlogCacheText, tmp_LogTxt, True, "LogGC") = False Then
            ' Unlike the date and type fields, this message appears even when BatchC is set.
            Call MsgBox(mainLogError19 & HTlogCacheText.Name & mainError7 & vbCrLf & mainError8, MsgBoxStyle.Critical, mainError4)
            batchItemResult = "ERROR Logtext"
            If LogLevel.LogGC Then
                writeLog(LogFile, "Logtext nicht ok, Abbruch")
            End If
            If BatchC = False Then
                Action_running(False)
            End If
            Exit Sub
        End If

        ' Encrypt On
        If CHK_Encrypt_c.Checked = True Then
            ' The encryption field is set to "checked" when the box is ticked and to "" otherwise.
            ' Either way, a missing field aborts the item.
            If Feld_ausfuellen(instance, HTlogCacheEncrypt, "checked", False, "LogGC") = False Then
                Call MsgBox(mainLogError20 & HTlogCacheEncrypt.Name & mainError7 & vbCrLf & mainError8, MsgBoxStyle.Critical, mainError4)
                batchItemResult = "ERROR encrypt"
                If LogLevel.LogGC Then
                    writeLog(LogFile, "Encrypt on nicht ok, Abbruch")
                End If
                If BatchC = False Then
                    Action_running(False)
                End If
                Exit Sub
            End If
        Else
            'Encrypt Off
            If Feld_ausfuellen(instance, HTlogCacheEncrypt, "", False, "LogGC") = False Then
                Call MsgBox(mainLogError20 & HTlogCacheEncrypt.Name & mainError7 & vbCrLf & mainError8, MsgBoxStyle.Critical, mainError4)
                batchItemResult = "ERROR encrypt"
                If LogLevel.LogGC Then
                    writeLog(LogFile, "Encrypt off nicht ok, Abbruch")
                End If
                If BatchC = False Then
                    Action_running(False)
                End If
                Exit Sub
            End If
        End If

        ' Voriger Besuch
        If Trim(txt_gc_visit.Text) <> "" And Len(txt_gc_visit.Text) >= 5 Then
            mustFind = False

            Try
                tmp_webButton = New webButton
                tmp_Value = ""

                ' Describes a select element found by its name attribute. Its Name is filled in
                ' during the table scan below.
                tmp_webButton.Typ = "select"
                tmp_webButton.AttributName = "name"
                tmp_webButton.Value = "Value"

                tmp_Elements_table = instance.Document.GetElementsByTagName("table")
                ' Only tables whose id equals HTcacheTableGC, ignoring case, are searched.
                For Each tmp_Element_table In tmp_Elements_table
                    'Kopfdaten des Caches
                    If tmp_Element_table.GetAttribute("id").ToLower = HTcacheTableGC.ToLower Then
                        tmpElements2 = tmp_Element_table.GetElementsByTagName("tr")
                        For Each tmpElement2 In tmpElements2
                            tmpElements3 = tmpElement2.GetElementsByTagName("td")
                            tmpIndex2 = 0
                            rowMatch = False
                            For Each tmpElement3 In tmpElements3
                                tmpIndex2 = tmpIndex2 + 1

                                ' Cell 1 is tested for the visit code and cell 3 holds the select.
                                ' Other cells are ignored.
                                Select Case tmpIndex2
                                    Case 1
                                        If tmpElement3.InnerText.ToLower.Contains(txt_gc_visit.Text.ToLower) = True Then
                                            rowMatch = True
                                        End If
                                    Case 3
                                        If rowMatch = True Then
                                            tmpSelects = tmpElement3.GetElementsByTagName("select")
                                            For Each tmpSelect In tmpSelects
                                                tmp_webButton.Name = tmpSelect.Name
                                                tmpOptions = tmpSelect.GetElementsByTagName("option")
                                                For Each tmpOption In tmpOptions
                                                    ' The last option whose value contains "_Visited"
                                                    ' wins. If several rows match, the last row's select
                                                    ' name and value overwrite earlier ones.
                                                    If tmpOption.GetAttribute("value").Contains("_Visited") Then
                                                        tmp_Value = tmpOption.GetAttribute("value")
                                                    End If
                                                Next
                                            Next
                                            rowMatch = False
                                        End If
                                End Select
                            Next
                        Next

                        ' Called once per matching table after all its rows are scanned, using
                        ' whatever name and value the scan left.
                        If Feld_ausfuellen(instance, tmp_webButton, tmp_Value, False, "LogGC") = True Then
                            mustFind = True
                        End If
                    End If
                Next

            Catch ex As Exception
                Call MsgBox(mainLogError7, MsgBoxStyle.Critical, mainError4)
                batchItemResult = "ERROR TB 2 visit"
                If BatchC = False Then
                    Action_running(False)
                End If
                Exit Sub
            End Try

            ' No matching table produced a filled visit select.
            If mustFind = False Then
                Call MsgBox(mainLogError23, MsgBoxStyle.Critical, mainError4)
                batchItemResult = "ERROR TB 2 visit - 2"
                If BatchC = False Then
                    Action_running(False)
                End If
                Exit Sub
            End If

        End If

        'Send Click
        If CHK_Debug_c.Checked = False Then

            Me.Status.Text = mainStatus33
            Sleep(Me.Nummer.Value)
            Try
                found = False
                ' Elements of tag HTlogCacheButton.Typ are compared on attribute AttributName
                ' against Name. Every match has the member named by Value invoked.
                For Each element As Windows.Forms.HtmlElement In instance.Document.GetElementsByTagName(HTlogCacheButton.Typ)
                    If element.GetAttribute(HTlogCacheButton.AttributName).Equals(HTlogCacheButton.Name) Then
                        ' GeoCache - Send Cache Log senden
                        element.InvokeMember(HTlogCacheButton.Value)
                        found = True
                    End If
                Next
                If found = False Then
                    Call MsgBox(mainLogError6 & HTlogCacheButton.Name & mainLogError2 & vbCrLf & mainLogError3, MsgBoxStyle.Critical, mainError4)
                    Me.Status.Text = mainStatus35
                    batchItemResult = "ERROR Send Button"
                    If BatchC = False Then
                        Action_running(False)
                    End If
                    Exit Sub
                End If
            Catch ex As Exception
                Call MsgBox(mainLogError7 & vbCrLf & ex.Message, MsgBoxStyle.Critical, mainHistoryError5)
                If Not (BatchC) Then
                    Action_running(False)
                End If
                Me.Status.Text = mainStatus35
                batchItemResult = "ERROR unknown"
                Exit Sub
            End Try

            ' Keeps the window responsive while waiting for the browser to finish the submission.
            Do
                Application.DoEvents()
            Loop Until instance.IsBusy = False

            Me.Status.Text = mainStatus34
            ' Writes to Logdatei, not LogFile, and does so regardless of LogLevel. Example line:
            ' gc12ab "found it".
            writeLog(Logdatei, txt_gc.Text & " """ & tmp_LogTypText & """")

            ' Laufende Nummer erhöhen
            If chk_Nummer_c.Checked = True And TXT_Eintrag_c.Text.Contains("%N%") Then
                ' The counter rises only when the placeholder was used. Val turns non-numeric text
                ' into 0, so such text becomes "1". The new value is stored as NummerC in the
                ' registry.
                txt_nummer_c.Text = (Val(txt_nummer_c.Text) + 1).ToString
                Registry_Wert_schreiben("HKCU", "software\tblogger", "NummerC", txt_nummer_c.Text)
            End If

        Else
            Me.Status.Text = mainStatus36

        End If

        ' Ends the busy state on the successful and debug paths outside batch mode.
        If BatchC = False Then
            Action_running(False)
        End If

    End Sub
    ''' <summary>
    ''' Replaces TBliste with the codes of a chosen text file and remembers the path in TBliste.Tag.
    ''' The start folder comes from the ListenVerzeichnis registry value, or AppPath when that value
    ''' is empty.
    ''' </summary>
    Private Sub TB_Liste_laden(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Laden.Click
        'Routine zum Laden einer Trackable- oder Cacheliste
        Dim ofdLoadListe As OpenFileDialog
        Dim fileListe As String
        Dim tmp_DateiLaden As String
        Dim tmp_Puffer() As String
        Dim tmp_reader As IO.StreamReader

        ofdLoadListe = New OpenFileDialog
        Try
            With ofdLoadListe
                .Reset()
                .Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
                .FilterIndex = 1
                Puffer = ""
                Puffer = Registry_Wert_lesen("HKCU", "Software\tblogger", "ListenVerzeichnis", False)
                If Puffer = "" Then
                    .InitialDirectory = AppPath
                Else
                    .InitialDirectory = Puffer
                End If
                .Title = mainFileLoad
                .CheckFileExists = True
            End With
            If ofdLoadListe.ShowDialog() = Windows.Forms.DialogResult.OK Then
                fileListe = ofdLoadListe.FileName
            Else
                Exit Sub
            End If
            ofdLoadListe = Nothing
            ' Both lists are cleared only after a file was chosen. Cancelling keeps the current
            ' list.
            TBliste.Items.Clear()
            dupeCheck.Items.Clear()
            tmp_DateiLaden = ""

            tmp_reader = New StreamReader(fileListe)
            While tmp_reader.Peek <> -1
                tmp_DateiLaden = Trim(tmp_reader.ReadLine)
                tmp_DateiLaden = Replace(tmp_DateiLaden, vbCr, "")
                tmp_DateiLaden = Replace(tmp_DateiLaden, vbLf, "")
                tmp_DateiLaden = Replace(tmp_DateiLaden, vbCrLf, "")
                If tmp_DateiLaden <> "" Then
                    If (tmp_DateiLaden).Contains("|") Then
                        ' Only the first two "|" parts are kept: "TB1ABC|Note|x" is stored as
                        ' "tb1abc|Note", with key "tb1abc". A later plain "TB1ABC" is then
                        ' rejected as a duplicate.
                        tmp_Puffer = Split(tmp_DateiLaden, "|", -1, CompareMethod.Binary)
                        If dupeCheck.Items.Contains(tmp_Puffer(0).ToLower) = False Then
                            TBliste.Items.Add(tmp_Puffer(0).ToLower & "|" & tmp_Puffer(1))
                            dupeCheck.Items.Add(tmp_Puffer(0).ToLower)
                            ' A line with extra text switches the standard option over to the
                            ' extended one.
                            If Me.opt_std.Checked = True Then Me.opt_ext.Checked = True
                        Else
                            ' A duplicate is reported line by line and loading continues with the
                            ' next line.
                            MsgBox(tmp_DateiLaden & " ist doppelt")
                        End If
                    Else
                        If dupeCheck.Items.Contains(tmp_DateiLaden.ToLower) = False Then
                            TBliste.Items.Add(tmp_DateiLaden.ToLower)
                            dupeCheck.Items.Add(tmp_DateiLaden.ToLower)
                        Else
                            MsgBox(tmp_DateiLaden & " ist doppelt")
                        End If
                    End If
                End If
            End While
            tmp_reader.Close()
            ' The path is kept so saving can offer it as the default file name.
            TBliste.Tag = fileListe
        Catch ex As Exception
            MsgBox(mainFileLoadError & vbCrLf & ex.Message, MsgBoxStyle.Critical, mainHistoryError5)
        End Try

    End Sub
    ''' <summary>
    ''' Empties the displayed list only after the user confirms with Yes.
    ''' </summary>
    Private Sub TB_Liste_leeren(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBlist_clear.Click
        'Routine zum Abfragen Liste leeren
        answer = MsgBox(mainTbList1, MsgBoxStyle.Question + MsgBoxStyle.YesNo, mainLogError22)
        If answer = MsgBoxResult.Yes Then
            Me.TBliste.Items.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Writes every TBliste entry as one line to a chosen file and remembers its folder for later
    ''' dialogs.
    ''' </summary>
    Private Sub TB_Liste_speichern(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Speichern.Click
        'Routine zum Speichern einer Trackable- oder Cacheliste
        Dim sfdSaveListe As SaveFileDialog
        Dim fileListe As String
        Dim tmp_writer As StreamWriter
        Dim id As Integer

        sfdSaveListe = New SaveFileDialog

        Try
            With sfdSaveListe
                .Reset()
                ' Offers the file last loaded as the default name.
                .FileName = TBliste.Tag
                .Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
                .FilterIndex = 1
                Puffer = ""
                Puffer = Registry_Wert_lesen("HKCU", "Software\tblogger", "ListenVerzeichnis", False)
                If Puffer = "" Then
                    .InitialDirectory = AppPath
                Else
                    .InitialDirectory = Puffer
                End If
                .Title = mainFileSave
                .CheckFileExists = False
            End With
            If sfdSaveListe.ShowDialog() = Windows.Forms.DialogResult.OK Then
                fileListe = sfdSaveListe.FileName
            Else
                Exit Sub
            End If
            sfdSaveListe = Nothing

            ' Compares the last four characters: "liste" becomes "liste.txt", while "a.TXT" is
            ' kept as it is.
            If LCase(Mid(fileListe, Len(fileListe) - 3)) <> ".txt" Then
                fileListe = fileListe & ".txt"
            End If
            ' False opens the file for overwriting rather than appending.
            tmp_writer = New StreamWriter(fileListe, False)

            For id = 0 To Me.TBliste.Items.Count - 1
                ' Entries are written as displayed, including any "|" text, so the file loads back
                ' into the same entries.
                tmp_writer.WriteLine(Me.TBliste.Items(id).ToString)
            Next
            ' Stores the folder so the next load or save dialog opens there.
            Registry_Wert_schreiben("HKCU", "software\tblogger", "ListenVerzeichnis", (New System.IO.FileInfo(fileListe)).DirectoryName)
            tmp_writer.Close()

        Catch ex As Exception
            MsgBox(mainFileSaveError & vbCrLf & ex.Message, MsgBoxStyle.Critical, "Warnung")
        End Try

    End Sub

End Class
