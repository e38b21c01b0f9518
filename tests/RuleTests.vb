Imports System.Runtime.Serialization

''' <summary>Rules the jobs rest on: the INI file, the stored password, the site's dates.</summary>
Public Module RuleTests

    ''' <summary>
    ''' Checks WertLesen: names match in any case, quotes around a value are dropped, a missing key
    ''' yields the default, and the last argument limits the length.
    ''' </summary>
    Public Sub IniReadsCaseInsensitiveWithDefaultsAndWritesBack()
        Dim path = IO.Path.GetTempFileName()
        File.WriteAllText(path, "[Version]" & vbLf & "version = 7" & vbLf & "[LOG]" & vbLf & "HTlogTypName=""a b""" & vbLf)
        Dim ini As New Modul_INI_Datei.INIDatei With {.Pfad = path}
        Same("7", ini.WertLesen("VERSION", "Version"))
        Same("a b", ini.WertLesen("log", "htlogtypname", "", 1024))
        Same("x", ini.WertLesen("LOG", "fehlt", "x", 1024))
        ' Size 2 returns only "a" from "a b", so the size counts one place beyond the returned
        ' text.
        Same("a", ini.WertLesen("LOG", "HTlogTypName", "", 2))
        ' Writing under "log" must update the existing LOG section, not add a second one; "LOG-GC"
        ' does not exist yet and must be created, and the reads below check both and that Version
        ' is untouched.
        ini.WertSchreiben("log", "HTlogTypName", "neu")
        ini.WertSchreiben("LOG-GC", "HTlogCacheTypeName", "gc")
        Same("neu", ini.WertLesen("LOG", "HTlogTypName"))
        Same("gc", ini.WertLesen("LOG-GC", "HTlogCacheTypeName"))
        Same("7", ini.WertLesen("Version", "version"))
        Same("", New Modul_INI_Datei.INIDatei With {.Pfad = path & ".fehlt"}.WertLesen("a", "b"))
    End Sub

    Public Sub PasswordRoundTripAndEmptyValue()
        ' The stored form must differ from the input and must not be empty, and decrypt with the
        ' same key must restore it, umlauts included.
        Dim stored = encrypt("ENCRYPTION_KEY_PLACEHOLDER", "geheim äö")
        Check(stored <> "geheim äö" AndAlso stored <> "", "the password is not kept in plain text")
        Same("geheim äö", decrypt("ENCRYPTION_KEY_PLACEHOLDER", stored))
        Same("", decrypt("<PROXY_PASSWORD_KEY>", ""))
    End Sub

    Public Sub SiteDatesInEveryOfferedFormat()
        ' GetUninitializedObject skips the constructor, so the private date methods run without
        ' building the window.
        Dim form = FormatterServices.GetUninitializedObject(GetType(Form_Hauptfenster))
        Dim day As New Date(2025, 3, 7)
        For Each dateFormat In {"dd.MM.yyyy", "MM/dd/yyyy", "yyyy-MM-dd", "d/M/yyyy", "dd/MMM/yyyy", "MMM d, yyyy"}
            ' getHTdate gets only the text, so the global must name the format the text was
            ' written in; for 7 March 2025 each format must give 07.03.2025 and the sort key
            ' 20250307.
            webDateFormat = dateFormat
            Dim text = CStr(CallPrivate(form, "setHTdate", day, dateFormat))
            Dim read = CType(CallPrivate(form, "getHTdate", text), datumFormat)
            Same("07.03.2025", read.dateDeutsch, dateFormat)
            Same("20250307", read.dateSort, dateFormat)
        Next
        webDateFormat = "dd/MMM/yyyy"
        Same("01.10.2024", CType(CallPrivate(form, "getHTdate", "01/Okt/2024"), datumFormat).dateDeutsch, "German month name")
        ' Text that is no date gives dateDeutsch Nothing rather than an exception.
        Same(Nothing, CType(CallPrivate(form, "getHTdate", "kein Datum"), datumFormat).dateDeutsch, "text that is no date")
    End Sub

End Module

''' <summary>The page analyses: a field the site renamed is taken over and stored where the next start reads it.</summary>
Public Module FieldAnalysisTests

    ''' <summary>
    ''' Two field names in server.ini are changed to ones the stubbed site no longer uses. Round 1
    ''' must still log and report both renames; round 2, after a restart, must report none, which
    ''' holds only if the names taken from the page were written back.
    ''' </summary>
    Public Sub RenamedFieldsAreStoredWhereTheNextStartReadsThem()
        App.Fresh()
        Dim ini = Path.Combine(AppFolder, "server.ini")
        File.WriteAllText(ini, File.ReadAllText(ini).Replace("HTlogTypeName=ctl00$ContentBody$LogBookPanel1$ddLogType", "HTlogTypeName=alt$ddLogType").Replace("HTlogCacheTextName=ctl00$ContentBody$LogBookPanel1$uxLogInfo", "HTlogCacheTextName=alt$uxLogInfo"))
        For round = 1 To 2
            Shown.Clear()
            Dim main = App.Start()
            App.SignIn(main)
            main.opt_action4.Checked = True : main.TXT_TB.Text = "M4R8TZ" : main.TXT_Eintrag.Text = "Runde " & round
            main.CMD_Send.PerformClick()
            main.tab_controll_TB_C.SelectedTab = main.GC
            main.opt_action_c3.Checked = True : main.txt_gc.Text = "GC2DEF" : main.TXT_Eintrag_c.Text = "Runde " & round
            main.CMD_Send_c.PerformClick()
            Check(App.SitePage("/track/details.aspx?tracker=M4R8TZ").Contains("Note Runde " & round) And App.SitePage("/seek/cache_details.aspx?wp=GC2DEF").Contains("Write note Runde " & round), "logged in round " & round)
            Same(If(round = 1, 2, 0), Shown.Where(Function(t) t.StartsWith(mainLoginError1)).Count, "renames noticed in round " & round)
            App.Close()
        Next
    End Sub

End Module
