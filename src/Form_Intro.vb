Option Strict On
Option Explicit On

Public NotInheritable Class Form_Intro


  ''' <summary>
  ''' Win32 declaration for converting an ANSI string into the OEM character set, writing the result
  ''' into lpszDst.
  ''' </summary>
  Public Declare Ansi Function CharToOemA Lib "user32.dll" (ByVal lpszSrc As String, ByVal lpszDst As String) As Integer


  ''' <summary>
  ''' Runs while the splash form loads. It reads settings from the registry, shows local and web
  ''' version numbers, downloads version.ini and compares versions. It may start the program
  ''' updater. In every path that returns normally it ends by enabling Timer1, whose tick opens the
  ''' main window. Failed downloads exit early but still enable the timer, so the program starts
  ''' without update checks.
  ''' </summary>
  Private Sub Splash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' One INI reader is reused for server.ini, language.ini and version.ini by switching its Pfad
    ' before each group of reads.
    Dim ini As New Modul_INI_Datei.INIDatei
    Dim PVL As String = ""

    Dim PVW As String = ""
    Dim SVL As String = ""
    Dim SVW As String = ""
    Dim LVL As String = ""
    Dim LVW As String = ""
    Dim Verbindlichkeit As String = ""
    Dim emsgnr As String = ""

    'keine aussergwöhnlichen ausgaben vor der splashscreen
    AppPath = System.Environment.GetEnvironmentVariable("appdata") & "\tb-logger"
    ' AppPath is the per-user data folder under %APPDATA%. PrgPath is the folder of the running
    ' executable and is later handed to the updater through update.ini.
    PrgPath = System.Windows.Forms.Application.StartupPath

    ' Both base URLs end in a slash because file names are appended directly, e.g. ServerPath &
    ' "version.ini".
    ServerPath = "http://tb-logger.example/"
    ServerUpdatePath = "http://update.example/"

    ' Creates the HKCU\Software\tblogger branch before any value in it is read or written below.
    Registry_Zweig_anlegen("HKCU", "Software", "tblogger")

    'Appdata Verzeichnis checken und ggf anlegen
    If Not System.IO.Directory.Exists(AppPath) Then
      'Existiert nicht und wird deshalb angelegt
      System.IO.Directory.CreateDirectory(AppPath)
    End If

    'Loglevel aus der Reg auslesen oder anlegen
    Puffer = ""
    ' Each logging flag defaults to "false" when the registry value is missing or empty, so CBool
    ' never sees an empty string.
    Puffer = Registry_Wert_lesen("HKCU", "Software\tblogger", "Logging", False)
    If Puffer = "" Then Puffer = "false"
    LogLevel.Log = CBool(Puffer)

    Puffer = ""
    Puffer = Registry_Wert_lesen("HKCU", "Software\tblogger", "LoggingHisto", False)
    If Puffer = "" Then Puffer = "false"
    LogLevel.LogHisto = CBool(Puffer)

    Puffer = ""
    Puffer = Registry_Wert_lesen("HKCU", "Software\tblogger", "LoggingUpdate", False)
    If Puffer = "" Then Puffer = "false"
    LogLevel.LogUpdate = CBool(Puffer)

    Puffer = ""
    Puffer = Registry_Wert_lesen("HKCU", "Software\tblogger", "LoggingLogin", False)
    If Puffer = "" Then Puffer = "false"
    LogLevel.LogLogin = CBool(Puffer)

    Puffer = ""
    Puffer = Registry_Wert_lesen("HKCU", "Software\tblogger", "LoggingTB", False)
    If Puffer = "" Then Puffer = "false"
    LogLevel.LogTB = CBool(Puffer)

    Puffer = ""
    Puffer = Registry_Wert_lesen("HKCU", "Software\tblogger", "LoggingGC", False)
    If Puffer = "" Then Puffer = "false"
    LogLevel.LogGC = CBool(Puffer)

    Logpath = System.Environment.GetEnvironmentVariable("appdata") & "\tb-logger"
    ' Gives one log file per day. Year, month and day are not zero-padded, so a single-digit month
    ' or day appears as one digit in the name.
    LogFile = Logpath & "\tb-logger." & Now.Year.ToString & "." & Now.Month.ToString & "." & Now.Day.ToString & ".log"

    If LogLevel.Log Then
      writeLog(LogFile, "Programmstart")
      writeLog(LogFile, Environment.OSVersion.VersionString)
      writeLog(LogFile, getWMIInfo("OSArchitecture", "Win32_OperatingSystem"))
      ' A temporary WebBrowser control is created only to report the installed Internet Explorer
      ' version, then disposed.
      Dim myBrowser As New System.Windows.Forms.WebBrowser
      writeLog(LogFile, "IE Version: " & myBrowser.Version.ToString)
      myBrowser.Dispose()
    End If

    'Checkbox für black auto aus der Reg auslesen
    Puffer = ""
    Puffer = Registry_Wert_lesen("HKCU", "Software\tblogger", "DivAutoBlack", False)
    If Puffer = "" Then Puffer = "false"
    Form_Einstellungen.chk_auto_black.Checked = CBool(Puffer)

    'Checkbox für HistoToleranz aus der Reg auslesen
    Puffer = ""
    Puffer = Registry_Wert_lesen("HKCU", "Software\tblogger", "DivHistoToleranz", False)
    If Puffer = "" Then Puffer = "false"
    Form_Einstellungen.chk_HistoToleranz.Checked = CBool(Puffer)

    'ProxyURL aus der Reg auslesen
    Puffer = ""
    Puffer = Registry_Wert_lesen("HKCU", "Software\tblogger", "ProxyUrl", False)
    ' Missing proxy values stay empty strings. ProxyData is passed to every DownloadItem call in
    ' this form.
    ProxyData.Url = Puffer

    'ProxyDomain aus der Reg auslesen
    Puffer = ""
    Puffer = Registry_Wert_lesen("HKCU", "Software\tblogger", "ProxyDomain", False)
    ProxyData.Domain = Puffer

    'ProxyUser aus der Reg auslesen
    Puffer = ""
    Puffer = Registry_Wert_lesen("HKCU", "Software\tblogger", "ProxyUser", False)
    ProxyData.Username = Puffer

    'ProxyPW aus der Reg auslesen
    Puffer = ""
    ' The stored proxy password is kept encrypted in the registry and is decrypted with a fixed
    ' key before use.
    Puffer = decrypt("<PROXY_PASSWORD_KEY>", Registry_Wert_lesen("HKCU", "Software\tblogger", "ProxyPasswort", False))
    ProxyData.Passwort = Puffer

    ' Wait cursor during the version checks; it is reset to Default once the web versions are
    ' displayed.
    Cursor = Cursors.WaitCursor

    ' Text des Anwendungstitel festlegen.

    If My.Application.Info.Title <> "" Then
      ApplicationTitle.Text = My.Application.Info.Title
    Else
      ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
    End If

    ' Text des Versionsabschnitts festlegen.
    Version.Text = "Programmversion " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision

    ServerFile = AppPath & "\server.ini"
    LanguageFile = AppPath & "\language.ini"

    'Version umwandlunge für typgerechtem Vergleich
    PVL = String.Format("{0:000}.{1:000}.{2:000}", My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Revision)
    Programmversion = "TB-Logger " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision

    ' Installierte Serverversion lesen
    If My.Computer.FileSystem.FileExists(ServerFile) Then
      ini.Pfad = ServerFile
      ' Val turns a missing or non-numeric entry into 0, so SVL is "000" in that case; a value of
      ' 12 becomes "012". SVL stays "" when server.ini does not exist.
      SVL = String.Format("{0:000}", Val(ini.WertLesen("version", "Version")))
      lbl_server.Text = "Serverdateiversion " & String.Format("{0:000}", Val(SVL))
    End If

    ' Installierte Languageversion lesen
    If My.Computer.FileSystem.FileExists(LanguageFile) Then
      ini.Pfad = LanguageFile
      LVL = String.Format("{0:000}", Val(ini.WertLesen("version", "Version")))
      lbl_language.Text = "Languagedateiversion " & String.Format("{0:000}", Val(LVL))
    End If

    If LogLevel.LogUpdate Then writeLog(LogFile, "PVL = " & PVL)
    If LogLevel.LogUpdate Then writeLog(LogFile, "SVL = " & SVL)
    If LogLevel.LogUpdate Then writeLog(LogFile, "LVL = " & LVL)

    ' Urheberrechtsinformationen anzeigen.
    Copyright.Text = My.Application.Info.Copyright

    ' Iniversion übergeben
    IniVer = SVL & "." & LVL

    'Sprache prüfen und setzen
    Puffer = ""
    Puffer = Registry_Wert_lesen("HKCU", "Software\tblogger", "Language", False)
    language = Puffer
    ' With no stored language, GER is chosen and written back, so later starts find a value.
    If language = "" Then
      If LogLevel.LogUpdate Then writeLog(LogFile, "keine Sprachinfo. Setze auf GER")
      language = "GER"
      Registry_Wert_schreiben("HKCU", "software\tblogger", "Language", language)
    End If

    'Languagedatei lesen
    If My.Computer.FileSystem.FileExists(LanguageFile) Then

      ' Language strings are loaded only when language.ini exists locally.
      setLanguage()
      If LogLevel.LogUpdate Then writeLog(LogFile, "Sprache geladen")

    Else

      'Languagefile existiert nicht
      If LogLevel.LogUpdate Then writeLog(LogFile, "keine Sprachdatei gefunden")

    End If

    'Hauptfenser and GAS
    Me.Show()
    ' Showing the form inside Load and pumping messages lets the splash paint before the blocking
    ' downloads and message boxes below.
    System.Windows.Forms.Application.DoEvents()

    'Begin der Versionsdownloads
    'Wenn Nodl exists dann keinen Download vornehmen
    'ggf. die alte verison löschen und dann laden
    ServerFile = AppPath & "\version.ini"
    ' ServerFile is reused here for version.ini. A "nodl" marker file skips the download and uses
    ' a local version.ini already in AppPath. Without the marker, any old copy is deleted first,
    ' so a failed download cannot leave stale data to be read.
    If Not My.Computer.FileSystem.FileExists(AppPath & "\nodl") Then
      'Nodl not exists

      If My.Computer.FileSystem.FileExists(ServerFile) Then
        ' Version.ini löschen wenn sie noch im Verzeichnis existiert
        My.Computer.FileSystem.DeleteFile(ServerFile)
      End If

      DownloadOk = False
      DownloadOk = DownloadItem(ServerPath & "version.ini", "version.ini", AppPath & "\", Nothing, ProxyData)
      If Not DownloadOk Then
        ' On download failure the update checks are skipped entirely; the timer still opens the
        ' main window.
        Timer1.Enabled = True
        If LogLevel.LogUpdate Then writeLog(LogFile, "Version.ini nicht heruntergeladen")
        Exit Sub
      End If
    Else 'Nodl exists
      If LogLevel.LogUpdate Then writeLog(LogFile, "nodl gefunden. Benutze lokale Version.ini")
    End If

    If LogLevel.LogUpdate Then writeLog(LogFile, "Version.ini heruntergeladen")
    ini.Pfad = ServerFile
    ' Nur die aktuelle Programmversion lesen
    PVW = ini.WertLesen("net", "version")
    SVW = ini.WertLesen("net", "server")
    LVW = ini.WertLesen("net", "language")
    Verbindlichkeit = ini.WertLesen("net", "verbindlich")
    urlUmleitung = ini.WertLesen("net", "url")
    If LogLevel.LogUpdate Then writeLog(LogFile, "PVW = " & PVW)
    If LogLevel.LogUpdate Then writeLog(LogFile, "SVW = " & SVW)
    If LogLevel.LogUpdate Then writeLog(LogFile, "LVW = " & LVW)

    ' pmsg gives the count of permanent messages pmsg1..pmsgN, shown on every start. A missing
    ' count evaluates to 0 and the loop does not run.
    Dim pmsgnr As Integer = CInt(Val(ini.WertLesen("net", "pmsg")))
    Dim zaehler As Integer

    'Meldungen testen und ggf Anzeigen
    For zaehler = 1 To pmsgnr
      'permanente Meldung anzeigen
      MsgBox(ini.WertLesen("net", "pmsg" & CStr(zaehler)), MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Info")
    Next
    If LogLevel.LogUpdate Then writeLog(LogFile, "Permanente Meldungen angezeigt")

    Dim emsg As Integer = CInt(Val(ini.WertLesen("net", "emsg")))
    Dim i As Integer
    'Testen welche einmalige Meldung noch nicht angezeigt wurden
    For i = 1 To emsg
      ' The registry keeps the last shown emsgnr for each slot i. A message is shown only when the
      ' web number differs, e.g. emsgnr2 = "7" with registry emsg2 empty is written and shown
      ' once, then skipped on later starts. The registry is updated before the box appears.
      Puffer = ""
      Puffer = Registry_Wert_lesen("HKCU", "Software\tblogger", "emsg" & CStr(i), False)
      emsgnr = Puffer
      If emsgnr <> ini.WertLesen("net", "emsgnr" & CStr(i)) Then
        Registry_Wert_schreiben("HKCU", "software\tblogger", "emsg" & CStr(i), ini.WertLesen("net", "emsgnr" & CStr(i)))
        MsgBox(ini.WertLesen("net", "emsg" & CStr(i)), MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Info")
      End If
    Next
    If LogLevel.LogUpdate Then writeLog(LogFile, "Einmalige Meldungen angezeigt")

    ini = Nothing

    ' A "nodel" marker (distinct from "nodl") keeps the downloaded version.ini; otherwise it is
    ' deleted after all values have been read from it.
    If Not My.Computer.FileSystem.FileExists(AppPath & "\nodel") Then
      'Nodel not exists
      If My.Computer.FileSystem.FileExists(ServerFile) Then
        ' Version.ini löschen wenn sie noch im Verzeichnis existiert
        My.Computer.FileSystem.DeleteFile(ServerFile)
        If LogLevel.LogUpdate Then writeLog(LogFile, "version.ini geloescht")
      End If
    Else 'Nodel exists
      If LogLevel.LogUpdate Then writeLog(LogFile, "nodel gefunden. version.ini wird nicht geloescht")
    End If

    ' Programmeversion in Labels schreiben
    Dim EingabeArray() As String
    ' ReDim Preserve forces exactly three parts. "1.4" gets a third element that Val turns into 0,
    ' and extra parts beyond three are dropped.
    EingabeArray = Split(PVW, ".")
    ReDim Preserve EingabeArray(2)
    lbl_Webver.Text = "Programmversion im Web: " & Val(EingabeArray(0)) & "." & Val(EingabeArray(1)) & "." & Val(EingabeArray(2))
    lbl_WEBsver.Text = "Serverdatei im Web: " & SVW
    lbl_WEBlanguage.Text = "Languagedatei im Web: " & LVW

    Cursor = Cursors.Default

    'update für die Haupteinheiten

    'alte und neue Hauptversion vergleichen
    If PVW > PVL Then
      If LogLevel.LogUpdate Then writeLog(LogFile, "PVW > PVL")

      ' Any non-empty "verbindlich" entry makes the update mandatory. An empty one lets the user
      ' decline and continue.
      If Verbindlichkeit = "" Then
        If LogLevel.LogUpdate Then writeLog(LogFile, "Update ist nicht verbindlich")

        answer = MsgBox(splashNeueVersion1 & "Programversion" & splashNeueVersion2 & vbCrLf & splashDownload, MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "Info")
        If answer = vbYes Then
          If LogLevel.LogUpdate Then writeLog(LogFile, "Update zugestimmt")

          ProgressBar1.Visible = True
          DownloadOk = False
          ' The new executable is saved under the name TB-Logger.ex and passed to the updater as
          ' the new file, with TB-Logger.exe as the file it replaces.
          DownloadOk = DownloadItem(ServerPath & "TB-Logger.exe", "TB-Logger.ex", AppPath & "\", ProgressBar1, ProxyData)
          If Not DownloadOk Then
            If LogLevel.LogUpdate Then writeLog(LogFile, "Programmdownload fehlgeschlagen")
            Timer1.Enabled = True
            Exit Sub
          End If

          If LogLevel.LogUpdate Then writeLog(LogFile, "Programmdownload abgeschlossen")
          ' call_update ends the application once the updater has started or failed to start. It
          ' returns here only if the Update.exe download failed, after enabling Timer1.
          call_update("TB-Logger.ex", "TB-Logger.exe", PVL, PVW)
        End If

      Else 'Update ist verbindlich
        If LogLevel.LogUpdate Then writeLog(LogFile, "Update ist verbindlich")

        answer = MsgBox(splashNeueVersion1 & "Programversion" & splashNeueVersion2 & vbCrLf & splashVerbindlich & vbCrLf & splashDownload, MsgBoxStyle.Critical Or MsgBoxStyle.YesNo, "Info")

        If answer = vbYes Then
          ProgressBar1.Visible = True
          DownloadOk = False
          DownloadOk = DownloadItem(ServerPath & "TB-Logger.exe", "TB-Logger.ex", AppPath & "\", ProgressBar1, ProxyData)
          If Not DownloadOk Then
            If LogLevel.LogUpdate Then writeLog(LogFile, "Programmdownload fehlgeschlagen")
            Timer1.Enabled = True
            Exit Sub
          End If
          If LogLevel.LogUpdate Then writeLog(LogFile, "Programmdownload abgeschlossen")
          call_update("TB-Logger.ex", "TB-Logger.exe", PVL, PVW)

        Else 'nicht Update zugestimmt. Keine Versionsanzeige der aktuellen Version (Versionsverwirrung sonst)
          ' Declining a mandatory update terminates the program instead of continuing with the
          ' current version.
          If LogLevel.LogUpdate Then writeLog(LogFile, "Update vom User abgelehnt")
          'Ende der Sysiphustätigkeit 
          If LogLevel.Log Then writeLog(LogFile, "Programmende Update")
          End
        End If 'Ende des Verbindlichkeitstests
      End If 'Ende des Update

    End If 'Ende des Hauptversioncheck

    'Update für die Serverdatei    
    If SVW > SVL Then
      If LogLevel.LogUpdate Then writeLog(LogFile, "SVW > SVL")

      answer = MsgBox(splashNeueVersion1 & "Server.ini" & splashNeueVersion2 & vbCrLf & splashDownload, MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "Info")
      If answer = vbYes Then
        ' Server.ini löschen wenn sie noch im Verzeichnis existiert
        ServerFile = AppPath & "\server.ini"
        If My.Computer.FileSystem.FileExists(ServerFile) Then
          My.Computer.FileSystem.DeleteFile(ServerFile)
          If LogLevel.LogUpdate Then writeLog(LogFile, "alte Server.ini geloescht")
        End If
      Else
        If LogLevel.LogUpdate Then writeLog(LogFile, "Update vom User abgelehnt")
      End If
    End If

    'Update für die Languagedatei
    If LVW > LVL Then
      If LogLevel.LogUpdate Then writeLog(LogFile, "LVW > LVL")

      answer = MsgBox(splashNeueVersion1 & "Language.ini" & splashNeueVersion2 & vbCrLf & splashDownload, MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "Info")

      If answer = vbYes Then
        ' Language.ini löschen wenn sie noch im Verzeichnis existiert
        LanguageFile = AppPath & "\language.ini"
        If My.Computer.FileSystem.FileExists(LanguageFile) Then
          My.Computer.FileSystem.DeleteFile(LanguageFile)
          If LogLevel.LogUpdate Then writeLog(LogFile, "alte language.ini geloescht")
        End If
      Else
        If LogLevel.LogUpdate Then writeLog(LogFile, "Update vom User abgelehnt")
      End If
    End If

    ' Removes an Update.exe left over from an earlier update run. This point is reached only when
    ' no program update started the updater.
    If My.Computer.FileSystem.FileExists(AppPath & "\" & "Update.exe") Then
      ' alte Update.exe löschen wenn noch vorhanden
      My.Computer.FileSystem.DeleteFile(AppPath & "\Update.exe")
      If LogLevel.LogUpdate Then writeLog(LogFile, "alte Update.exe geloescht")
    End If

    Timer1.Enabled = True

  End Sub


  ''' <summary>
  ''' Downloads Update.exe and writes update.ini describing the swap: folders, old and new file
  ''' names, and old and new versions. It then launches the updater with AppPath as its argument and
  ''' ends this process. When the download fails it returns after enabling Timer1 so startup
  ''' continues.
  ''' </summary>
  Private Sub call_update(ByVal neueDatei As String, ByVal alteDatei As String, ByVal pvl As String, ByVal pvw As String)
    'laden der Updatedatei
    If My.Computer.FileSystem.FileExists(AppPath & "\" & "Update.exe") Then
      ' alte Update.exe löschen wenn noch vorhanden
      My.Computer.FileSystem.DeleteFile(AppPath & "\Update.exe")
      If LogLevel.LogUpdate Then writeLog(LogFile, "alte Update.exe geloescht")
    End If
    Cursor = Cursors.WaitCursor

    DownloadOk = False
    ' Update.exe is fetched from ServerUpdatePath, not ServerPath, and reuses the splash progress
    ' bar.
    DownloadOk = DownloadItem(ServerUpdatePath & "Update.exe", "Update.exe", AppPath & "\", ProgressBar1, ProxyData)

    If Not DownloadOk Then
      Timer1.Enabled = True
      If LogLevel.LogUpdate Then writeLog(LogFile, "Fehler beim Download der Update.exe")
      Exit Sub
    End If
    If LogLevel.LogUpdate Then writeLog(LogFile, "Update.exe heruntergeladen")

    'update.ini anlegen
    If My.Computer.FileSystem.FileExists(AppPath & "\" & "update.ini") Then
      ' update.ini löschen wenn sie noch im Verzeichnis existiert
      My.Computer.FileSystem.DeleteFile(AppPath & "\update.ini")
      If LogLevel.LogUpdate Then writeLog(LogFile, "bestehende update.ini geloescht")
    End If

    Dim datei As System.IO.StreamWriter
    ' Append is False, so the file is overwritten even if the deletion above did not happen. Each
    ' value is written in quotes, e.g. AppPath= "C:\...\tb-logger".
    datei = New System.IO.StreamWriter(AppPath & "\update.ini", False)
    datei.WriteLine("[update]")
    datei.WriteLine("AppPath= " & ControlChars.Quote & AppPath & ControlChars.Quote)
    datei.WriteLine("PrgPath= " & ControlChars.Quote & PrgPath & ControlChars.Quote)
    datei.WriteLine("alteDatei= " & ControlChars.Quote & alteDatei & ControlChars.Quote)
    datei.WriteLine("neueDatei= " & ControlChars.Quote & neueDatei & ControlChars.Quote)
    datei.WriteLine("alteVersion= " & ControlChars.Quote & pvl & ControlChars.Quote)
    datei.WriteLine("neueVersion= " & ControlChars.Quote & pvw & ControlChars.Quote)
    datei.Close()

    If LogLevel.LogUpdate Then writeLog(LogFile, "update.ini angelegt")

    Try
      Dim psiUpdate As New System.Diagnostics.ProcessStartInfo( _
             System.IO.Path.Combine(AppPath, "Update.exe"), _
             AppPath)
      ' The working directory is the folder of Update.exe, which is AppPath.
      psiUpdate.WorkingDirectory = System.IO.Path.GetDirectoryName(psiUpdate.FileName)
      psiUpdate.WindowStyle = ProcessWindowStyle.Normal
      Process.Start(psiUpdate)
      If LogLevel.LogUpdate Then writeLog(LogFile, "Update.exe gestartet")
      If LogLevel.Log Then writeLog(LogFile, "Programmende Update.exe gestartet")
      'Beende die Anwendung
      End

    Catch ex As Exception
      ' If the updater cannot be started, the user is told where Update.exe lies and the
      ' application still ends.
      MsgBox(splashUpdate1 & vbCrLf & splashUpdate2 & AppPath & "\Update.exe" & splashUpdate3 & vbCrLf & splashUpdate4 & vbCrLf & vbCrLf & splashUpdate5, MsgBoxStyle.Information, splashUpdate6)
      If LogLevel.LogUpdate Then writeLog(LogFile, "Fehler beim Start der Update.exe")
      'Beende die Anwendung
      End
    End Try

    Timer1.Enabled = True
  End Sub


  Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
    ' Disabled first so the tick fires only once.
    Timer1.Enabled = False
    Hauptfenster_laden()
  End Sub

  ''' <summary>
  ''' Clicking the hint stops the automatic switch to the main window and waits for the continue
  ''' button instead.
  ''' </summary>
  Private Sub txt_Hinweis_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Hinweis.Click
    Timer1.Enabled = False
    cmd_weiter.Visible = True
  End Sub

  Private Sub cmd_weiter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd_weiter.Click
    Hauptfenster_laden()
  End Sub

  ''' <summary>
  ''' Leaving the hint box loads the main window only while the timer is still running. After a
  ''' click on the hint the timer is off, so only cmd_weiter proceeds.
  ''' </summary>
  Private Sub txt_Hinweis_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Hinweis.LostFocus
    If Timer1.Enabled = True Then
      Hauptfenster_laden()
    End If
  End Sub

  ''' <summary>
  ''' Reachable from the timer, the continue button and LostFocus. It disables Timer1 so a pending
  ''' tick does not open the main window a second time.
  ''' </summary>
  Private Sub Hauptfenster_laden()
    Timer1.Enabled = False

    'Test ob installierter Browser brauchbar ist.
    If LogLevel.LogUpdate Then writeLog(LogFile, "Teste den installierten Browser")
    Try
      ' Navigates a throwaway browser to about:blank and pumps messages until it reports Complete.
      ' Any exception during this test ends the program after a message.
      Dim ie As New WebBrowser
      ie.Navigate("about:blank")
      Do
        Application.DoEvents()
        browserReadyState = ie.ReadyState
      Loop Until browserReadyState = WebBrowserReadyState.Complete
      ie = Nothing

    Catch e As Exception
      MsgBox(splashIEold1 & vbCrLf & splashIEold2, MsgBoxStyle.Critical, "Fehler")
      If LogLevel.LogUpdate Then writeLog(LogFile, "Fehler beim installierten Browser.")
      If LogLevel.Log Then writeLog(LogFile, "Programmende Browsercheck")
      End
    End Try

    ' onLoadSperre is True only while Show runs, which on first display includes the main window's
    ' Load event.
    onLoadSperre = True
    If LogLevel.LogUpdate Then writeLog(LogFile, "Updateframe ok. Lade Hauptfenster...")
    Form_Hauptfenster.Show()
    onLoadSperre = False
  End Sub

End Class
