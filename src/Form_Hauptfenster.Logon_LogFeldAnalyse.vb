' Ties the form's controls to a web page shown in a WebBrowser. Logon_Button reads a page's source
' text to decide whether a login worked. It then switches the logon controls, the log and cache
' frames and the load and save menus between a logged-on and a logged-off state, and sets IsLogon
' to match. LogFeldAnalyse walks the select, input and textarea elements of the loaded document
' and matches each element name against the Ident of the stored field descriptors. It adopts any
' renamed field, persists it to the server INI file, and ends the whole program when the counts of
' matched fields fit no expected page layout. Both routines share form-level state: the field
' descriptors, IsLogon, LogLevel and LogFile.
Partial Public Class Form_Hauptfenster
    Inherits System.Windows.Forms.Form

#Region "Logon_Button"

    ''' <summary>
    ''' Quelltext is the page source to search. The login counts as successful when any of the
    ''' configured marker strings, or the user's own name, appears anywhere in it, ignoring case.
    ''' With forceLogoff set, the text is not examined at all and the logged-off state is applied
    ''' directly.
    ''' </summary>
    Private Sub Logon_Button(Quelltext As String, Optional ByVal forceLogoff As Boolean = False)
        ' This branch sets exactly the same control states as the failed-login branch further
        ' down, so a control added to one of them must be added to the other as well.
        If forceLogoff Then
            CMD_Logon.Enabled = True
            CMD_Logoff.Enabled = False
            TXT_Password.Enabled = True
            TXT_User.Enabled = True
            CHK_Cookie.Enabled = True
            IsLogon = False
            Frame_Logging.Visible = False
            Frame_Logging_GC.Visible = False
            Frame_Tbliste.Visible = False
            Frame_Cacheliste.Visible = False
            Mnu_Laden.Visible = False
            Mnu_Speichern.Visible = False
            Mnu_laden_c.Visible = False
            Mnu_Speichern_c.Visible = False
            Strich1.Visible = False
            Strich2.Visible = False
            Exit Sub
        End If

        ' Stays False unless some candidate string is found in the page text.
        Dim LogonOK As Boolean = False


        ' Candidate order is the HTloginIstOkD entries, then the user name, then the HTloginIstOkE
        ' entries, then the start marker. The order only decides which match ends the search
        ' first, not the outcome.
        Dim LogOnEingabeString As New List(Of String)
        Dim LogonEingabeText As String = ""

        ' Each comma-separated part becomes its own candidate. For example "a,,b" yields three
        ' entries, the middle one empty, and the blank test in the search loop discards it.
        Dim IstOkD As String() = Split(HTloginIstOkD, ",")
        For Each Element As String In IstOkD
            LogOnEingabeString.Add(Element)
        Next


        ' The name is added only when it is not blank, trimmed and lower-cased, so "  Max "
        ' becomes "max". A page that shows the entered user name is then treated as logged on.
        If TXT_User.Text.Trim <> "" Then LogOnEingabeString.Add(TXT_User.Text.Trim.ToLower)
        Dim IstOkE As String() = Split(HTloginIstOkE, ",")
        For Each Element As String In IstOkE
            LogOnEingabeString.Add(Element)
        Next

        ' Added as one whole entry without being split on commas.
        LogOnEingabeString.Add(HTloginStartIstOk)

        For Each LogonEingabeText In LogOnEingabeString
            ' Both sides are lower-cased, so matching ignores case. The blank test is needed
            ' because String.Contains returns True for an empty argument, so an empty or
            ' whitespace-only entry would otherwise mark every page as logged on.
            If (Quelltext.ToLower).Contains(LogonEingabeText.ToLower) And LogonEingabeText.Trim <> "" Then
                LogonOK = True
                ' One hit is enough, so the remaining candidates are skipped.
                Exit For
            End If
        Next

        ' Logged-on state: logon inputs are locked, logoff is enabled, and the frames and menus
        ' for loading and saving become visible.
        If LogonOK Then
            CMD_Logon.Enabled = False
            CMD_Logoff.Enabled = True
            TXT_Password.Enabled = False
            TXT_User.Enabled = False
            CHK_Cookie.Enabled = False
            IsLogon = True
            Frame_Logging.Visible = True
            Frame_Logging_GC.Visible = True
            Frame_Tbliste.Visible = True
            Frame_Cacheliste.Visible = True
            Mnu_Laden.Visible = True
            Mnu_Speichern.Visible = True
            Mnu_laden_c.Visible = True
            Mnu_Speichern_c.Visible = True
            Strich1.Visible = True
            Strich2.Visible = True
        Else
            ' Logged-off state, identical to the forceLogoff branch: inputs are editable again and
            ' the logged-on frames and menus are hidden.
            CMD_Logon.Enabled = True
            CMD_Logoff.Enabled = False
            TXT_Password.Enabled = True
            TXT_User.Enabled = True
            CHK_Cookie.Enabled = True
            IsLogon = False
            Frame_Logging.Visible = False
            Frame_Logging_GC.Visible = False
            Frame_Tbliste.Visible = False
            Frame_Cacheliste.Visible = False
            Mnu_Laden.Visible = False
            Mnu_Speichern.Visible = False
            Mnu_laden_c.Visible = False
            Mnu_Speichern_c.Visible = False
            Strich1.Visible = False
            Strich2.Visible = False
        End If
    End Sub


#End Region

#Region "LogFeldAnalyse"
    ''' <summary>
    ''' Checks that the loaded page still has the field layout the program expects. For every
    ''' element whose name contains a descriptor's Ident, the match is counted. When the full name
    ''' differs from the stored Name, the user is told, the new name is adopted and it is written to
    ''' the INI file. A count that fits no known layout shows an error and ends the application with
    ''' End, so any return from this method means every check passed.
    ''' </summary>
    Private Sub LogFeldAnalyse(ByRef Browser As WebBrowser)
        ' Every adopted name is written to ServerFile under section LOG with a key such as
        ' HTlogDayName. The change is saved immediately, so it survives a program end later in the
        ' same scan.
        Dim DatenDatei As New Modul_INI_Datei.INIDatei
        ' Becomes True only when a select name contains the day Ident. It then picks which layout
        ' both the select and the input count checks expect.
        Dim LogChangeDetect As Boolean
        LogChangeDetect = False

        'ServerFileINI setzen
        DatenDatei.Pfad = ServerFile
        If LogLevel.LogTB Then writeLog(LogFile, "*** Logfeldanalyse gestartet")

        Dim ElementForm As HtmlElement = Browser.Document.Forms(0) 'Erstmal Feldform raussuchen
        Dim TBFelder As Integer
        Dim elementCollection, elementCollection2, elementCollection3 As HtmlElementCollection
        Try
            ' Counts Ident matches, not elements. An element whose name contains two Idents is
            ' counted twice and can upset the checks below.
            TBFelder = 0
            elementCollection = Browser.Document.GetElementsByTagName("select")
            If LogLevel.LogTB Then writeLog(LogFile, "Suche Selectfelder")
            For Each sbutton As HtmlElement In elementCollection
                ' The lower-cased copy is used only for comparing. When a new name is stored, the
                ' attribute is read again so the descriptor keeps the page's original spelling.
                Dim elementName As String = sbutton.GetAttribute("name").ToLower
                If LogLevel.LogTB Then writeLog(LogFile, "gefunden " & elementName)
                If LogLevel.LogTB Then writeLog(LogFile, "pruefe Tag")
                ' Matching uses a substring on Ident but compares the whole name with Name. For
                ' example, if Ident is "day" and Name is "logday", a page field "logDay2" matches,
                ' differs from Name, shows the notice, and makes "logDay2" the new Name.
                If elementName.Contains(HTlogDay.Ident.ToLower) Then 'Prü auf Tag Select Datum
                    If LogLevel.LogTB Then writeLog(LogFile, "---> " & elementName & " enthaelt " & HTlogDay.Ident.ToLower)
                    TBFelder = TBFelder + 1
                    LogChangeDetect = True
                    If elementName <> HTlogDay.Name.ToLower Then
                        MsgBox(mainLoginError1 & HTlogDay.Name & " -> " & sbutton.GetAttribute("name"), MsgBoxStyle.Information, mainLoginError4)
                        HTlogDay.Name = sbutton.GetAttribute("name") 'neue Namen uebernehmen
                        DatenDatei.WertSchreiben("LOG", "HTlogDayName", HTlogDay.Name)
                        If LogLevel.LogTB Then writeLog(LogFile, "neuer Feldname gefunden und gespeichert")
                    Else
                        If LogLevel.LogTB Then writeLog(LogFile, "Tagfeld gefunden und ok")
                    End If
                End If
                If LogLevel.LogTB Then writeLog(LogFile, "pruefe Monat")
                If elementName.Contains(HTlogMonth.Ident.ToLower) Then 'Prüf auf Monat Select Datum
                    If LogLevel.LogTB Then writeLog(LogFile, "---> " & elementName & " enthaelt " & HTlogMonth.Ident.ToLower)
                    TBFelder = TBFelder + 1
                    If elementName <> HTlogMonth.Name.ToLower Then
                        MsgBox(mainLoginError1 & HTlogMonth.Name & " -> " & sbutton.GetAttribute("name"), MsgBoxStyle.Information, mainLoginError4)
                        HTlogMonth.Name = sbutton.GetAttribute("name") 'neue Namen uebernehmen
                        DatenDatei.WertSchreiben("LOG", "HTlogMonthName", HTlogMonth.Name)
                        If LogLevel.LogTB Then writeLog(LogFile, "neuer Feldname gefunden und gespeichert")
                    Else
                        If LogLevel.LogTB Then writeLog(LogFile, "Monatfeld gefunden und ok")
                    End If
                End If
                If LogLevel.LogTB Then writeLog(LogFile, "pruefe Jahr")
                If elementName.Contains(HTlogYear.Ident.ToLower) Then 'Prüf auf Jahr Select Datum
                    If LogLevel.LogTB Then writeLog(LogFile, "---> " & elementName & " enthaelt " & HTlogYear.Ident.ToLower)
                    TBFelder = TBFelder + 1
                    If elementName <> HTlogYear.Name.ToLower Then
                        MsgBox(mainLoginError1 & HTlogYear.Name & " -> " & sbutton.GetAttribute("name"), MsgBoxStyle.Information, mainLoginError4)
                        HTlogYear.Name = sbutton.GetAttribute("name") 'neue Namen uebernehmen
                        DatenDatei.WertSchreiben("LOG", "HTlogYearName", HTlogYear.Name)
                        If LogLevel.LogTB Then writeLog(LogFile, "neuer Feldname gefunden und gespeichert")
                    Else
                        If LogLevel.LogTB Then writeLog(LogFile, "Jahrfeld gefunden und ok")

                    End If
                End If
                ' The type select is counted like the date parts, but it does not set
                ' LogChangeDetect.
                If elementName.Contains(HTlogType.Ident.ToLower) Then 'Prüf auf Logtyp
                    If LogLevel.LogTB Then writeLog(LogFile, "---> " & elementName & " enthaelt " & HTlogType.Ident.ToLower)
                    TBFelder = TBFelder + 1
                    If elementName <> HTlogType.Name.ToLower Then
                        MsgBox(mainLoginError1 & HTlogType.Name & " -> " & sbutton.GetAttribute("name"), MsgBoxStyle.Information, mainLoginError4)
                        HTlogType.Name = sbutton.GetAttribute("name") 'neue Namen uebernehmen
                        DatenDatei.WertSchreiben("LOG", "HTlogTypeName", HTlogType.Name)
                        If LogLevel.LogTB Then writeLog(LogFile, "neuer Feldname gefunden und gespeichert")
                    Else
                        If LogLevel.LogTB Then writeLog(LogFile, "Logtyp gefunden und ok")
                    End If
                End If
            Next
            ' Without a day select, exactly one select match is allowed. For example, a page with
            ' only the type select gives 1 and passes, while a page with month, year and type but
            ' no day gives 3 and ends the program.
            If TBFelder <> 1 And LogChangeDetect = False Then 'Fehler TB altes drei Felder ohne Date
                MsgBox(mainLoginError6 & vbNewLine & mainLoginError3, MsgBoxStyle.Critical, "Error")
                If LogLevel.Log Then writeLog(LogFile, "Programmende TB altes drei Felder Datum")
                End
            End If
            ' With a day select present, all four of day, month, year and type must match. Day,
            ' month and year without type gives 3 and ends the program.
            If TBFelder <> 4 And LogChangeDetect = True Then 'Fehler TB Feld Date
                MsgBox(mainLoginError6 & vbNewLine & mainLoginError3, MsgBoxStyle.Critical, "Error")
                If LogLevel.Log Then writeLog(LogFile, "Programmende TB Feld Datum")
                End
            End If

            'suche Sendebutton Textarea und Date 
            TBFelder = 0
            If LogLevel.LogTB Then writeLog(LogFile, "Suche Inputfelder")
            ' TBFelder was reset to zero, so this count covers input fields only. It includes the
            ' date, code, encrypt and both send-button Idents.
            elementCollection2 = Browser.Document.GetElementsByTagName("input")
            For Each sbutton As HtmlElement In elementCollection2
                ' LCase gives the same lower-cased name as ToLower in the other two loops.
                Dim elementName As String = LCase(sbutton.GetAttribute("name"))
                If LogLevel.LogTB Then writeLog(LogFile, "gefunden " & elementName)
                If LogLevel.LogTB Then writeLog(LogFile, "pruefe Datum neu")
                If elementName.Contains(HTlogDate.Ident.ToLower) Then 'Prü auf Date
                    If LogLevel.LogTB Then writeLog(LogFile, "---> " & elementName & " enthaelt " & HTlogDate.Ident.ToLower)
                    TBFelder = TBFelder + 1
                    ' Unlike the select loop, renames found here write no log entry, only the
                    ' notice and the INI value.
                    If elementName <> HTlogDate.Name.ToLower Then
                        MsgBox(mainLoginError1 & HTlogDate.Name & " -> " & sbutton.GetAttribute("name"), MsgBoxStyle.Information, mainLoginError4)
                        HTlogDate.Name = sbutton.GetAttribute("name") 'neue Namen uebernehmen
                        DatenDatei.WertSchreiben("LOG", "HTlogDateName", HTlogDate.Name)
                    End If
                End If

                If LogLevel.LogTB Then writeLog(LogFile, "pruefe TB Code")
                If elementName.Contains(HTlogCode.Ident.ToLower) Then 'Prüf auf TB Code
                    If LogLevel.LogTB Then writeLog(LogFile, "---> " & elementName & " enthaelt " & HTlogCode.Ident.ToLower)
                    TBFelder = TBFelder + 1
                    If elementName <> HTlogCode.Name.ToLower Then
                        MsgBox(mainLoginError1 & HTlogCode.Name & " -> " & sbutton.GetAttribute("name"), MsgBoxStyle.Information, mainLoginError4)
                        HTlogCode.Name = sbutton.GetAttribute("name") 'neue Namen uebernehmen
                        DatenDatei.WertSchreiben("LOG", "HTlogCodeName", HTlogCode.Name)
                    End If
                End If

                If LogLevel.LogTB Then writeLog(LogFile, "pruefe Encrypt")
                If elementName.Contains(HTlogEncrypt.Ident.ToLower) Then 'Prüf auf Encryption
                    If LogLevel.LogTB Then writeLog(LogFile, "---> " & elementName & " enthaelt " & HTlogEncrypt.Ident.ToLower)
                    TBFelder = TBFelder + 1
                    If elementName <> HTlogEncrypt.Name.ToLower Then
                        MsgBox(mainLoginError1 & HTlogEncrypt.Name & " -> " & sbutton.GetAttribute("name"), MsgBoxStyle.Information, mainLoginError4)
                        HTlogEncrypt.Name = sbutton.GetAttribute("name") 'neue Namen uebernehmen
                        DatenDatei.WertSchreiben("LOG", "HTlogEncryptName", HTlogEncrypt.Name)
                    End If
                End If

                If LogLevel.LogTB Then writeLog(LogFile, "pruefe Senden Button 1")
                If elementName.Contains(HTlogButton.Ident.ToLower) Then 'Prüf auf Sendebutton 1
                    If LogLevel.LogTB Then writeLog(LogFile, "---> " & elementName & " enthaelt " & HTlogButton.Ident.ToLower)
                    TBFelder = TBFelder + 1
                    If elementName <> HTlogButton.Name.ToLower Then
                        MsgBox(mainLoginError1 & HTlogButton.Name & " -> " & sbutton.GetAttribute("name"), MsgBoxStyle.Information, mainLoginError4)
                        HTlogButton.Name = sbutton.GetAttribute("name") 'neue Namen uebernehmen
                        DatenDatei.WertSchreiben("LOG", "HTlogButtonName", HTlogButton.Name)
                    End If
                End If

                If LogLevel.LogTB Then writeLog(LogFile, "pruefe Senden Button 2")
                If elementName.Contains(HTlogButton2.Ident.ToLower) Then 'Prüf auf Sendebutton 2
                    If LogLevel.LogTB Then writeLog(LogFile, "---> " & elementName & " enthaelt " & HTlogButton2.Ident.ToLower)
                    TBFelder = TBFelder + 1
                    If elementName <> HTlogButton2.Name.ToLower Then
                        MsgBox(mainLoginError1 & HTlogButton2.Name & " -> " & sbutton.GetAttribute("name"), MsgBoxStyle.Information, mainLoginError4)
                        HTlogButton2.Name = sbutton.GetAttribute("name") 'neue Namen uebernehmen
                        DatenDatei.WertSchreiben("LOG", "HTlogButton2Name", HTlogButton2.Name)
                    End If
                End If
            Next
            ' The expected input count is the reverse of the select case. Without a day select,
            ' four input matches are required.
            If TBFelder <> 4 And LogChangeDetect = False Then 'Fehler TB Input Felder neues Datum
                MsgBox(mainLoginError2 & vbNewLine & mainLoginError3, MsgBoxStyle.Critical, mainLoginError4)
                If LogLevel.Log Then writeLog(LogFile, "Programmende TB Input Felder neues Datum")
                End
            End If
            ' With a day select present, one input match fewer is required, so three.
            If TBFelder <> 3 And LogChangeDetect = True Then 'Fehler TB Input Felder ohne Date
                MsgBox(mainLoginError2 & vbNewLine & mainLoginError3, MsgBoxStyle.Critical, mainLoginError4)
                If LogLevel.Log Then writeLog(LogFile, "Programmende TB Input Felder altes Datum")
                End
            End If

            'suche Loginfeld Textarea 
            TBFelder = 0
            ' TBFelder was reset to zero again. Exactly one textarea must match the log text Ident,
            ' and zero or more than one ends the program.
            elementCollection3 = Browser.Document.GetElementsByTagName("textarea")
            If LogLevel.LogTB Then writeLog(LogFile, "Suche Textfelder")
            For Each sbutton As HtmlElement In elementCollection3
                ' A textarea name is lower-cased the same way, so Ident matching ignores case here
                ' too.
                Dim elementName As String = sbutton.GetAttribute("name").ToLower
                If LogLevel.LogTB Then writeLog(LogFile, "gefunden " & elementName)
                If LogLevel.LogTB Then writeLog(LogFile, "pruefe loginfo")
                If elementName.Contains(HTlogText.Ident.ToLower) = True Then 'Prüf auf Loginfo Textarea  
                    If LogLevel.LogTB Then writeLog(LogFile, "---> " & elementName & " enthaelt " & HTlogText.Ident.ToLower)
                    TBFelder = TBFelder + 1
                    If elementName <> HTlogText.Name.ToLower Then
                        MsgBox(mainLoginError1 & HTlogText.Name & " -> " & sbutton.GetAttribute("name"), MsgBoxStyle.Information, mainLoginError4)
                        HTlogText.Name = sbutton.GetAttribute("name") 'neue Namen uebernehmen
                        DatenDatei.WertSchreiben("LOG", "HTlogTextName", HTlogText.Name)
                        If LogLevel.LogTB Then writeLog(LogFile, "neuer Feldname gefunden und gespeichert")
                    Else
                        If LogLevel.LogTB Then writeLog(LogFile, "Loginfofeld gefunden und ok")
                    End If
                End If
            Next
            If TBFelder <> 1 Then 'Fehler TB Textarea
                MsgBox(mainLoginError5 & vbNewLine & mainLoginError3, MsgBoxStyle.Critical, "Error")
                If LogLevel.Log Then writeLog(LogFile, "Programmende TB Textarea")
                End
            End If

        Catch ex As Exception 'Tritt nur bei HTML Code Fehler oder Umbau bei GC auf 
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "error")
            If LogLevel.Log Then writeLog(LogFile, "Programmende TB Try Schleife")
            End
        End Try
        ElementForm = Nothing
        ' Reached only when the select, input and textarea checks have all passed.
        If LogLevel.LogTB Then writeLog(LogFile, "*** Logfeldanalyse beendet")
    End Sub
#End Region

End Class
