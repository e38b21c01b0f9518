' Manages the two work lists on the main form: codes typed into TBname go to TBliste, and "gc"
' codes typed into CacheName go to CacheListe. The cache list can also be loaded from and saved to
' text files. Entries are either a bare code or "code|text", and the dupeCheck list box is reused
' as a scratch set of lowercased codes to reject duplicates. The two run handlers copy each entry
' into the input fields, call Send or Send_C and read the outcome from the shared batchItemResult.
' The Batch and BatchC flags let the Liste_abort button stop a run between items, and
' Action_running locks the form for the duration of a run.
Imports System.IO

Partial Public Class Form_Hauptfenster
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces CacheListe with the lines of a chosen text file. Each line is trimmed and
    ''' lowercased as a whole, so the text after a pipe is lowercased too, unlike entries added by
    ''' hand. Empty lines are skipped, and a repeated code is reported instead of being added. The
    ''' file path is kept in CacheListe.Tag so that saving proposes the same file.
    ''' </summary>
    Private Sub Cache_Liste_laden(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_laden_c.Click

        Dim Dateiname As String
        Dim DateiInhalt As String
        Dim Ziel As StreamReader
        Dim OD As System.Windows.Forms.OpenFileDialog
        OD = New OpenFileDialog

        Try
            With OD
                .Reset()
                .Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
                .FilterIndex = 1
                Puffer = ""
                ' The list folder last used for saving is remembered in the registry; when that
                ' value is empty the dialog starts in AppPath instead.
                Puffer = Registry_Wert_lesen("HKCU", "Software\tblogger", "ListenVerzeichnis", False)
                If Puffer = "" Then
                    .InitialDirectory = AppPath
                Else
                    .InitialDirectory = Puffer
                End If
                .Title = mainFileLoad
                .CheckFileExists = True
            End With
            If OD.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Dateiname = OD.FileName
            Else
                Exit Sub
            End If

            OD = Nothing

            ' dupeCheck is cleared together with the list so that duplicates are only detected
            ' within the file being loaded.
            CacheListe.Items.Clear()
            dupeCheck.Items.Clear()
            DateiInhalt = ""
            Ziel = New IO.StreamReader(Dateiname)

            While Not Ziel.Peek = -1
                DateiInhalt = Trim(LCase(Ziel.ReadLine))
                DateiInhalt = Microsoft.VisualBasic.Replace(DateiInhalt, vbCr, "")
                DateiInhalt = Microsoft.VisualBasic.Replace(DateiInhalt, vbLf, "")
                DateiInhalt = Microsoft.VisualBasic.Replace(DateiInhalt, vbCrLf, "")
                If DateiInhalt = "" Then
                ElseIf DateiInhalt.Contains("|") = True Then
                    ' Only a(0) and a(1) are used, so for "gc12345|danke|mehr" the key is
                    ' "gc12345", the text is "danke", and "|mehr" is dropped.
                    Dim a() As String = Split(DateiInhalt, "|")

                    If dupeCheck.Items.Contains(a(0).ToLower) = False Then

                        CacheListe.Items.Add(a(0).ToLower & "|" & a(1))
                        dupeCheck.Items.Add(a(0).ToLower)

                        ' A loaded individual text switches the run mode to opt_ext_c, so that
                        ' Cache_Liste_ausfuehren inserts that text at the "#@#" placeholder.
                        If opt_std_c.Checked = True Then
                            opt_ext_c.Checked = True
                        End If
                    Else
                        MsgBox(DateiInhalt & " ist doppelt")
                    End If

                Else
                    If dupeCheck.Items.Contains(DateiInhalt.ToLower) = False Then

                        CacheListe.Items.Add(DateiInhalt.ToLower)
                        dupeCheck.Items.Add(DateiInhalt.ToLower)
                    Else
                        MsgBox(DateiInhalt & " ist doppelt")
                    End If
                End If

            End While


            Ziel.Close()
            ' The full path is stored here and used as the default file name by
            ' Cache_Liste_speichern.
            CacheListe.Tag = Dateiname

        Catch ex As Exception
            MsgBox(mainFileLoadError & vbCrLf & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, mainHistoryError5)
        End Try

    End Sub

    ''' <summary>
    ''' Writes every CacheListe entry on its own line, in the same "code" or "code|text" form the
    ''' loader reads. After a successful write it stores the file's folder in the registry, which
    ''' both list dialogs then use as their starting directory.
    ''' </summary>
    Private Sub Cache_Liste_speichern(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Speichern_c.Click

        Dim Dateiname As String
        Dim Ziel As StreamWriter
        Dim SD As System.Windows.Forms.SaveFileDialog
        SD = New SaveFileDialog

        Try

            With SD
                .Reset()
                ' Tag holds the path of the last loaded file, or nothing if no file was loaded, in
                ' which case the dialog proposes no name.
                .FileName = CacheListe.Tag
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
            If SD.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Dateiname = SD.FileName
            Else
                Exit Sub
            End If

            SD = Nothing

            ' Mid from Len-3 returns the last four characters, so "liste" becomes "liste.txt",
            ' while "Liste.TXT" is left as it is because the comparison is made on the lowercased
            ' text.
            If LCase(Mid(Dateiname, Len(Dateiname) - 3)) <> ".txt" Then
                Dateiname = Dateiname & ".txt"
            End If

            ' False makes the writer overwrite an existing file instead of appending to it.
            Ziel = New StreamWriter(Dateiname, False)
            For i As Integer = 0 To (CacheListe.Items.Count - 1)
                Ziel.WriteLine(CacheListe.Items(i).ToString)

            Next

            Registry_Wert_schreiben("HKCU", "software\tblogger", "ListenVerzeichnis", New FileInfo(Dateiname).DirectoryName)
            Ziel.Close()

        Catch ex As Exception
            MsgBox(mainFileSaveError & vbCrLf & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Warnung")
        End Try

    End Sub

    Private Sub Cache_List_leeren(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CacheList_clear.Click
        ' Clearing needs a Yes answer. dupeCheck is not touched here because both add handlers
        ' rebuild it from the list before each use.
        answer = MsgBox(mainTbList1, MsgBoxStyle.Question + MsgBoxStyle.YesNo, mainLogError22)
        If answer = vbYes Then
            CacheListe.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Adds one or more codes to TBliste. dupeCheck is first rebuilt from the codes already in the
    ''' list, taking the part before any pipe. Input without a pipe is lowercased and split on the
    ''' first separator found, in this order: LF, tab, CRLF, ";", ",", space. Pieces shorter than
    ''' five characters are skipped without a message. Input with a pipe becomes a single
    ''' "code|text" entry.
    ''' </summary>
    Private Sub TB_zu_Liste_hinzufuegen(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_add_2_liste.Click
        If TBname.Text.Trim = "" Then Exit Sub
        dupeCheck.Items.Clear()


        For Each Listeneintrag As Object In TBliste.Items
            If Listeneintrag.Contains("|") Then
                Dim strArr As String() = Split(Listeneintrag, "|")
                dupeCheck.Items.Add(strArr(0).ToLower)
            Else
                dupeCheck.Items.Add(Listeneintrag.ToString.ToLower)
            End If
        Next

        If TBname.Text.Contains("|") = False Then
            Dim trennzeichen As String = ""
            TBname.Text = TBname.Text.ToLower
            ' CRLF contains LF, so CRLF input is split on LF. The CR left on each piece is then
            ' removed by Trim.
            If TBname.Text.Contains(vbLf) = True Then
                trennzeichen = vbLf
            ElseIf TBname.Text.Contains(vbTab) Then
                trennzeichen = vbTab
            ElseIf TBname.Text.Contains(vbCrLf) = True Then
                trennzeichen = vbCrLf
            ElseIf TBname.Text.Contains(";") = True Then
                trennzeichen = ";"
            ElseIf TBname.Text.Contains(",") = True Then
                trennzeichen = ","
            ElseIf TBname.Text.Contains(" ") = True Then
                trennzeichen = " "
            End If

            ' With no separator found, trennzeichen is empty, and Split returns the whole input as
            ' one element. For example, "ab1234, cd5678" has no LF, tab or ";", so it splits on
            ' "," into "ab1234" and " cd5678", and both pass as six-character codes after
            ' trimming.
            Dim strArr As String() = Split(TBname.Text, trennzeichen)
            For Each tbCode As String In strArr
                tbCode = tbCode.Trim

                If tbCode.Length < 5 Then
                    'nix machen
                Else

                    If dupeCheck.Items.Contains(tbCode) = False Then
                        TBliste.Items.Add(tbCode)
                        dupeCheck.Items.Add(tbCode)
                    Else
                        MsgBox(tbCode & " ist doppelt")
                    End If

                End If
            Next
        Else
            ' Only the key is lowercased. The text after the first pipe keeps its case, and
            ' anything after a second pipe is dropped.
            Dim strArr As String() = Split(TBname.Text, "|")

            If Not dupeCheck.Items.Contains(strArr(0).ToLower) Then
                TBliste.Items.Add(strArr(0).ToLower & "|" & strArr(1))

                ' A new entry with an individual text switches the run mode to opt_ext, as the
                ' loader does for the cache list.
                If opt_std.Checked = True Then
                    opt_ext.Checked = True
                End If
            Else
                MsgBox(strArr(0) & " ist doppelt")
            End If

        End If

        ' The input box is cleared even when some codes were rejected as duplicates.
        TBname.Text = ""
    End Sub
    ''' <summary>
    ''' Works like TB_zu_Liste_hinzufuegen but fills CacheListe. The input is first trimmed,
    ''' lowercased and written back to the box. It is rejected unless it starts with "gc", and only
    ''' the start of the whole input is checked. So "gc1a2b3 xy45678" passes and adds both codes,
    ''' while "xy45678 gc1a2b3" adds nothing.
    ''' </summary>
    Private Sub cache_zu_Liste_hinzufuegen(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_add_2_liste_c.Click
        Dim trennzeichen As String = ""
        CacheName.Text = LCase(Trim(CacheName.Text))
        If (CacheName.Text = "" Or Mid(CacheName.Text, 1, 2) <> "gc") Then Exit Sub
        dupeCheck.Items.Clear()

        For Each Listeneintrag As Object In CacheListe.Items
            If Listeneintrag.Contains("|") Then
                Dim strArr As String() = Split(Listeneintrag, "|")
                dupeCheck.Items.Add(strArr(0).ToLower)
            Else
                dupeCheck.Items.Add(Listeneintrag.ToString.ToLower)
            End If
        Next

        If CacheName.Text.Contains("|") = False Then
            CacheName.Text = LCase(CacheName.Text)
            If CacheName.Text.Contains(vbLf) = True Then
                trennzeichen = vbLf
            ElseIf CacheName.Text.Contains(vbTab) Then
                trennzeichen = vbTab
            ElseIf CacheName.Text.Contains(vbCrLf) = True Then
                trennzeichen = vbCrLf
            ElseIf CacheName.Text.Contains(";") = True Then
                trennzeichen = ";"
            ElseIf CacheName.Text.Contains(",") = True Then
                trennzeichen = ","
            ElseIf CacheName.Text.Contains(" ") = True Then
                trennzeichen = " "
            End If


            Dim strArr As String() = Split(CacheName.Text, trennzeichen)
            For Each gcCode As String In strArr

                ' Length and duplicate checks are combined here. A piece shorter than five
                ' characters falls through both branches silently, and only a duplicate with at
                ' least five characters produces a message.
                If (dupeCheck.Items.Contains(gcCode.Trim) = False And gcCode.Trim.Length >= 5) Then

                    CacheListe.Items.Add(gcCode.Trim)
                    dupeCheck.Items.Add(gcCode.Trim)
                ElseIf gcCode.Trim.Length >= 5 Then
                    MsgBox(gcCode.Trim & " ist doppelt")
                End If
            Next

        Else
            Dim strArr As String() = Split(CacheName.Text, "|")

            If dupeCheck.Items.Contains(strArr(0).ToLower) = False Then
                CacheListe.Items.Add(strArr(0).ToLower & "|" & strArr(1))

                If opt_std_c.Checked = True Then
                    opt_ext_c.Checked = True
                End If
            Else
                MsgBox(strArr(0) & " ist doppelt")
            End If

        End If

        CacheName.Text = ""
    End Sub
    Private Sub TB_aus_Liste_loeschen(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Itm_Del.Click

        ' With no selection, SelectedItem is Nothing, which compares equal to an empty string, so
        ' nothing is removed.
        If TBliste.SelectedItem <> "" Then
            TBliste.Items.Remove(TBliste.SelectedItem)
        End If
    End Sub

    Private Sub TB_kopieren(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Itm_copy.Click
        If TBliste.SelectedItem <> "" Then
            ' The whole entry is copied, including any "|text" part.
            Clipboard.SetText(TBliste.SelectedItem)
        End If
    End Sub

    Private Sub Cache_kopieren(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KopierenToolStripMenuItem.Click
        If CacheListe.SelectedItem <> "" Then
            Clipboard.SetText(CacheListe.SelectedItem)
        End If
    End Sub

    Private Sub Cache_aus_Liste_Löschen(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LöschenToolStripMenuItem.Click

        If CacheListe.SelectedItem <> "" Then
            CacheListe.Items.Remove(CacheListe.SelectedItem)
        End If
    End Sub

    ''' <summary>
    ''' Runs Send once for each TBliste entry and collects the results. The checks come first: the
    ''' list must not be empty, a visible entry text must not be blank, and in opt_ext mode the text
    ''' must contain "#@#". The entry text is saved as a template in st_Eintrag and restored on
    ''' every way out of the loop, because the loop overwrites TXT_Eintrag for each entry.
    ''' </summary>
    Private Sub TB_Liste_ausfuehren(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBliste_exec.Click

        If TBliste.Items.Count = 0 Then
            MsgBox(mainLogList1, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, mainLoginError4)
            Exit Sub
        End If

        TXT_Eintrag.Text = Trim(TXT_Eintrag.Text)
        If (Trim(TXT_Eintrag.Text) = "" And TXT_Eintrag.Visible = True) Then
            MsgBox(mainLogList2, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, mainHistoryError5)
            Exit Sub
        End If

        If opt_ext.Checked = True And TXT_Eintrag.Text.Contains("#@#") = False Then
            MsgBox("Es gibt individuale Texte aber keinen Platzhalter (#@#) im Text", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, mainHistoryError5)
            Exit Sub
        End If


        Dim st_Eintrag As String = TXT_Eintrag.Text

        If LogLevel.LogTB = True Then
            writeLog(LogFile, "****** Start TB Batchverarbeitung")
        End If
        Batch = True
        ' BatchEntscheidung is reset to 0 at the start of every run.
        BatchEntscheidung = 0
        Action_running(True)
        Liste_abort.Visible = True
        ' Results from a previous run of either list are discarded, since both runs share this
        ' result list.
        Form_BatchResult.batchResult.Items.Clear()

        For i As Integer = 0 To (TBliste.Items.Count - 1)
            ' Without opt_ext, the whole entry goes into TXT_TB, including any "|text" part, and
            ' TXT_Eintrag stays as it is.
            If opt_ext.Checked = True Then
                If TBliste.Items(i).ToString.Contains("|") = True Then
                    Dim strArr() As String = Split(TBliste.Items(i).ToString, "|")
                    TXT_TB.Text = strArr(0)
                    ' Each "#" in the individual text becomes a line break before it replaces the
                    ' placeholder. With the template "Hallo #@#" and the entry
                    ' "gc1abcd|Danke#Gruß", the text becomes "Hallo Danke", a line break, and
                    ' "Gruß". An entry without text just has the placeholder removed.
                    strArr(1) = Replace(strArr(1), "#", vbCrLf)
                    TXT_Eintrag.Text = Replace(st_Eintrag, "#@#", strArr(1))
                Else
                    TXT_TB.Text = (TBliste.Items(i).ToString)
                    TXT_Eintrag.Text = Replace(st_Eintrag, "#@#", "")
                End If
            Else
                TXT_TB.Text = (TBliste.Items(i).ToString)
            End If

            TBliste.SetSelected(i, True)
            ' DoEvents lets the selection repaint and lets a click on Liste_abort run before and
            ' after Send.
            Application.DoEvents()
            ' batchItemResult is cleared first so that only what Send sets for this entry is
            ' evaluated.
            batchItemResult = ""
            Send(sender, e)
            Application.DoEvents()
            ' "Login" ends the run without a message. Like every exit path, it has to re-enable
            ' the form and restore the template, otherwise the form stays locked.
            If batchItemResult = "Login" Then
                Liste_abort.Visible = False
                Action_running(False)
                Batch = False
                TXT_Eintrag.Text = st_Eintrag
                Exit Sub
            End If
            ' Any result whose first five characters are "ERROR" stops the whole run after showing
            ' the result text.
            If Mid(batchItemResult, 1, 5) = "ERROR" Then
                MsgBox(mainLogError20 & batchItemResult & mainLogError2 & vbCrLf & mainLogError3, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, mainError4)
                Liste_abort.Visible = False
                Action_running(False)
                Batch = False
                TXT_Eintrag.Text = st_Eintrag
                Exit Sub
            End If

            If batchItemResult <> "" Then

                ' Each non-empty result is recorded as the code, a space and the result text.
                Form_BatchResult.batchResult.Items.Add(TXT_TB.Text & " " & batchItemResult)

            End If
            ' Batch becomes False when TBListe_abbrechen runs during DoEvents, so the run stops
            ' after the current entry is finished.
            If Batch = False Then
                Liste_abort.Visible = False
                If LogLevel.LogTB = True Then
                    writeLog(LogFile, "****** Abbruch TB Batchverarbeitung")
                End If
                Exit For
            End If
        Next

        Liste_abort.Visible = False
        Action_running(False)
        Batch = False
        If LogLevel.LogTB = True Then
            writeLog(LogFile, "****** Ende TB Batchverarbeitung")
        End If
        TXT_Eintrag.Text = st_Eintrag

        ' The result form opens only when at least one entry produced a result. Otherwise a
        ' closing message is shown.
        If Form_BatchResult.batchResult.Items.Count <> 0 Then
            Form_BatchResult.Show()
        Else
            MsgBox("It's time for geocaching. :-)", MsgBoxStyle.OkOnly, "")
        End If

    End Sub

    ''' <summary>
    ''' Mirrors TB_Liste_ausfuehren for CacheListe, using txt_gc, TXT_Eintrag_c, opt_ext_c, Send_C
    ''' and the BatchC flag. Unlike the other run, it writes no log entries.
    ''' </summary>
    Private Sub Cache_Liste_ausfuehren(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CacheListe_exec.Click
        If CacheListe.Items.Count = 0 Then
            MsgBox(mainLogList1, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, mainLoginError4)
            Exit Sub
        End If


        TXT_Eintrag_c.Text = Trim(TXT_Eintrag_c.Text)
        If (Trim(TXT_Eintrag_c.Text) = "" And TXT_Eintrag_c.Visible = True) Then
            MsgBox(mainLogList2, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, mainHistoryError5)
            Exit Sub
        End If


        If opt_ext_c.Checked = True And TXT_Eintrag_c.Text.Contains("#@#") = False Then
            MsgBox("Es gibt individuale Texte aber keinen Platzhalter (#@#) im Text", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, mainHistoryError5)
            Exit Sub
        End If

        Dim st_Eintrag As String = TXT_Eintrag_c.Text
        BatchC = True
        BatchEntscheidungC = 0
        Action_running(True)
        Liste_abort.Visible = True
        Form_BatchResult.batchResult.Items.Clear()

        For i As Integer = 0 To (CacheListe.Items.Count - 1)
            If opt_ext_c.Checked = True Then
                If CacheListe.Items(i).ToString.Contains("|") = True Then
                    Dim strArr() As String = Split(CacheListe.Items(i).ToString, "|")
                    txt_gc.Text = strArr(0)
                    ' As in the other run, "#" in the individual text becomes a line break before
                    ' it is inserted at "#@#".
                    strArr(1) = Replace(strArr(1), "#", vbCrLf)
                    TXT_Eintrag_c.Text = Replace(st_Eintrag, "#@#", strArr(1))
                Else
                    txt_gc.Text = (CacheListe.Items(i).ToString)
                    TXT_Eintrag_c.Text = Replace(st_Eintrag, "#@#", "")
                End If
            Else
                txt_gc.Text = (CacheListe.Items(i).ToString)
            End If

            CacheListe.SetSelected(i, True)
            Application.DoEvents()
            batchItemResult = ""
            Send_C(sender, e)
            Application.DoEvents()
            If batchItemResult = "Login" Then
                Liste_abort.Visible = False
                Action_running(False)
                BatchC = False
                TXT_Eintrag_c.Text = st_Eintrag
                Exit Sub
            End If
            If Mid(batchItemResult, 1, 5) = "ERROR" Then
                MsgBox(mainLogError20 & batchItemResult & mainLogError2 & vbCrLf & mainLogError3, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, mainError4)
                Liste_abort.Visible = False
                Action_running(False)
                BatchC = False
                TXT_Eintrag_c.Text = st_Eintrag
                Exit Sub
            End If
            If batchItemResult <> "" Then

                Form_BatchResult.batchResult.Items.Add(txt_gc.Text & " " & batchItemResult)

            End If
            ' BatchC is cleared by the Liste_abort handler, which both runs share.
            If BatchC = False Then
                Liste_abort.Visible = False
                Exit For
            End If
        Next

        Liste_abort.Visible = False
        Action_running(False)
        BatchC = False
        TXT_Eintrag_c.Text = st_Eintrag

        If Form_BatchResult.batchResult.Items.Count <> 0 Then
            Form_BatchResult.Show()
        Else
            MsgBox("It's time for geocaching. :-)", MsgBoxStyle.OkOnly, "")
        End If
    End Sub


    ''' <summary>
    ''' Clears both flags because one button serves both runs. The running loop only notices the
    ''' change after its current Send call returns.
    ''' </summary>
    Private Sub TBListe_abbrechen(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Liste_abort.Click
        Batch = False
        BatchC = False
    End Sub

    Private Sub About_zeigen(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_About.Click
        Form_About.Show(Me)
    End Sub

    Private Sub Anleitung_Server_inizeigen(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Anl_Server_ini.Click
        Form_Anleitung.Show()
        Me.Hide()
    End Sub

    Private Sub Select_Sprache(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Sprache.Click
        Form_Einstellungen.Show()
        Me.Hide()
    End Sub

    Private Sub History_zeigen(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Hist_zeigen.Click
        ' Both history handlers do nothing unless IsLogon is set.
        If IsLogon = False Then
            Exit Sub
        End If
        ' The menus, browser and work frames are disabled or hidden while HistoryView is shown,
        ' and the window is resized to a fixed 645 pixels.
        Mnu_Datei.Enabled = False
        Mnu_Einstellungen.Enabled = False
        Mnu_Blacklist.Enabled = False
        Mnu_About.Enabled = False
        oIE.Visible = False
        Frame_Login.Visible = False
        Frame_Tbliste.Visible = False
        Frame_Logging.Visible = False
        Frame_Logging_GC.Visible = False
        Frame_Cacheliste.Visible = False
        Mnu_Laden.Visible = False
        Strich1.Visible = False
        Strich2.Visible = False
        Mnu_Speichern.Visible = False

        Mnu_Hist_zeigen.Enabled = False
        Mnu_Hist_verbergen.Enabled = True
        Mnu_Laden.Enabled = False
        Mnu_Speichern.Enabled = False
        Mnu_Fragezeichen.Enabled = False
        chk_showBrowser.Visible = False
        numericZoom.Visible = False
        lbl_browserZoom.Visible = False
        tab_controll_TB_C.Visible = False
        lbl_delay.Visible = False
        Nummer.Visible = False
        HistoryView.Visible = True
        Me.Height = 645
    End Sub

    ''' <summary>
    ''' Reverses History_zeigen. The height is set back to 345 only when the browser is not shown;
    ''' otherwise the current height is kept.
    ''' </summary>
    Private Sub History_verbergen(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Hist_verbergen.Click
        If IsLogon = False Then
            Exit Sub
        End If
        Mnu_Datei.Enabled = True
        Mnu_Einstellungen.Enabled = True
        Mnu_Blacklist.Enabled = True
        Mnu_About.Enabled = True
        oIE.Visible = True
        Frame_Login.Visible = True
        Frame_Tbliste.Visible = True
        Frame_Logging.Visible = True
        Frame_Logging_GC.Visible = True
        Frame_Cacheliste.Visible = True

        Mnu_Hist_zeigen.Enabled = True
        Mnu_Hist_verbergen.Enabled = False

        Mnu_Laden.Visible = True
        Mnu_Speichern.Visible = True
        Strich1.Visible = True
        Strich2.Visible = True

        Mnu_Laden.Enabled = True
        Mnu_Speichern.Enabled = True
        Mnu_Fragezeichen.Enabled = True
        chk_showBrowser.Visible = True
        numericZoom.Visible = True
        lbl_browserZoom.Visible = True
        tab_controll_TB_C.Visible = True

        lbl_delay.Visible = True
        Nummer.Visible = True
        HistoryView.Visible = False

        If chk_showBrowser.Checked = False Then Me.Height = 345
    End Sub

    Private Sub History_speichern(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Hist_speichern.Click
        Dim Dateiname As String
        Dim SD As System.Windows.Forms.SaveFileDialog
        SD = New SaveFileDialog

        SD.Filter = "csv (*.csv)|*.csv|All Files|*.*"
        SD.InitialDirectory = AppPath
        If SD.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dateiname = SD.FileName
            ' lvw_SaveData writes the contents of HistoryView to the chosen file, and "done" is
            ' shown only when it returns True.
            If lvw_SaveData(HistoryView, Dateiname) = True Then MsgBox("done")
        Else
            Exit Sub
        End If

    End Sub


    ''' <summary>
    ''' Sets the optical zoom of the browser control through its ActiveX instance, with Faktor as a
    ''' percentage such as 150. A value outside 10 to 1000 throws to the caller before the try
    ''' block, while errors from the zoom call itself only show a message box.
    ''' </summary>
    Private Sub ZoomPage(ByVal wb As WebBrowser, ByVal Faktor As Integer)
        If Faktor < 10 Or Faktor > 1000 Then
            Throw New Exception(mainZoomError)
        End If

        Try
            ' Zoom web page
            Dim objWeb As Object = wb.ActiveXInstance
            objWeb.ExecWB(OleCmd.OLECMDID.OLECMDID_OPTICAL_ZOOM, _
                OleCmd.OLECMDEXECOPT.OLECMDEXECOPT_DONTPROMPTUSER, _
                Faktor, System.IntPtr.Zero)

        Catch err As Exception
            MessageBox.Show(err.Message, "Info")

        End Try


    End Sub

    Private Sub mnu_Verzeichnis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_Verzeichnis.Click
        ' The path is wrapped in quotes so that a Logpath containing spaces still opens in
        ' Explorer as one folder.
        Shell("explorer.exe /e,""" & Logpath & """", AppWinStyle.NormalFocus)
    End Sub


    ''' <summary>
    ''' Passing True disables the frames, the menu bar and the browser options and shows the wait
    ''' cursor, and False undoes all of it. The run handlers call it with True before their loop and
    ''' with False on every exit path, so that the user cannot edit the lists or start another
    ''' action mid-run.
    ''' </summary>
    Private Sub Action_running(ByVal value As Boolean)

        Frame_Logging.Enabled = Not value
        Frame_Tbliste.Enabled = Not value
        Frame_Login.Enabled = Not value
        Frame_Logging_GC.Enabled = Not value
        Frame_Cacheliste.Enabled = Not value
        Menuleiste.Enabled = Not value
        chk_showBrowser.Enabled = Not value
        numericZoom.Enabled = Not value
        Mnu_Laden.Enabled = Not value
        Mnu_Speichern.Enabled = Not value

        If value = True Then
            Me.Cursor = Cursors.WaitCursor
        Else
            Me.Cursor = Cursors.Default
        End If

    End Sub


End Class
