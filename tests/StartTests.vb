''' <summary>Job 1: the start with version.ini, its messages, the ini updates and the offline start.</summary>
Public Module StartTests

    Public Sub StartShowsMessagesFetchesNewerIniFilesAndOpensTheStartPage()
        App.Fresh()
        ' The marker line shows whether server.ini gets replaced.
        File.AppendAllText(Path.Combine(AppFolder, "server.ini"), ";alte Fassung" & vbLf)
        ' version.ini carries a permanent message, a one-time message numbered 7, and server and
        ' language numbers 002, above those installed.
        App.VersionIni("pmsg=1", "pmsg1=Immer zu sehen", "emsg=1", "emsgnr1=7", "emsg1=Nur einmal", "server=002", "language=002")
        ' Yes only for the offers of a newer version; every other box gets OK.
        Answer = Function(t) If(t.Contains("neuere Version"), DialogResult.Yes, DialogResult.OK)
        Dim main = App.Start()
        Check(Shown.Any(Function(t) t = "Immer zu sehen") And Shown.Any(Function(t) t = "Nur einmal"), "both messages")
        Check(Shown.Any(Function(t) t.Contains("Server.ini")) And Shown.Any(Function(t) t.Contains("Language.ini")), "the ini files offered")
        Check(Not File.ReadAllText(Path.Combine(AppFolder, "server.ini")).Contains(";alte Fassung") And File.Exists(Path.Combine(AppFolder, "language.ini")), "the ini files fetched again")
        ' version.ini is deleted once read, and language.ini, absent before, must have been
        ' fetched.
        Check(Not File.Exists(Path.Combine(AppFolder, "version.ini")), "version.ini removed")
        Same("Logindaten", main.Frame_Login.Text)
        Check(Not main.CMD_Logoff.Enabled, "signed out")
        ' The number 7 stored under emsg1 is what keeps the one-time message from showing at the
        ' next start.
        Same("7", App.Setting("emsg1"), "emsg1")
        Shown.Clear()
        App.Close()
        App.Start()
        Check(Shown.Contains("Immer zu sehen") And Not Shown.Contains("Nur einmal"), "the one-time message once")
    End Sub

    Public Sub WeiterLeadsOnAndNodlStartsOffline()
        App.Fresh()
        ' The nodl file makes the intro read the local version.ini instead of fetching one.
        File.WriteAllText(Path.Combine(AppFolder, "nodl"), "")
        File.WriteAllLines(Path.Combine(AppFolder, "version.ini"), {"[net]", "version=000.000.001", "server=001", "language=001", "pmsg=1", "pmsg1=Lokal"})
        Forms.Form_Intro.Show()
        WaitFor(Function() Forms.Form_Intro.Timer1.Enabled, "the intro")
        Check(Shown.Contains("Lokal"), "the local version.ini read")
        Forms.Form_Intro.txt_Hinweis.Focus()
        ' Clicking the hint stops the intro's timer and shows the Weiter button, which then opens
        ' the main window.
        CallPrivate(Forms.Form_Intro, "txt_Hinweis_Click", Nothing, EventArgs.Empty)
        Check(Forms.Form_Intro.cmd_weiter.Visible And Not Forms.Form_Intro.Timer1.Enabled, "the intro stopped")
        Forms.Form_Intro.cmd_weiter.PerformClick()
        WaitFor(Function() Forms.Form_Hauptfenster.Visible AndAlso Forms.Form_Hauptfenster.Status.Text = mainStatus3, "the main window")
    End Sub

End Module
