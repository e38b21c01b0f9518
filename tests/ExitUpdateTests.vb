''' <summary>Job 2: the program update; job 14: the exit. Both end the program, so each runs in a child process.</summary>
Public Module ExitUpdateTests

    ''' <summary>
    ''' Announcing version 999.000.000, which is above the assembly version, makes the program offer
    ''' an update. The child process agrees and must end without printing RETURNED. The update.ini
    ''' values are matched exactly, including the space after "=" and the quotes.
    ''' </summary>
    Public Sub UpdateDownloadsWritesUpdateIniAndStartsTheUpdater()
        App.Fresh()
        App.VersionIni("version=999.000.000")
        Dim output = RunChild("StartAgreeing")
        Check(output.Any(Function(l) l.Contains("Programversion")), "the update offered: " & String.Join(" / ", output))
        Check(Not output.Contains("RETURNED"), "the program ended")
        Dim ini = File.ReadAllText(Path.Combine(AppFolder, "update.ini"))
        Check(ini.Contains("alteDatei= ""TB-Logger.exe""") And ini.Contains("neueDatei= ""TB-Logger.ex""") And ini.Contains("neueVersion= ""999.000.000"""), ini)
        ' The updater writes "pid" to update.log only after it has replaced the file and started
        ' the program again. The expected target is this test's base folder, with its trailing "/"
        ' trimmed, joined with TB-Logger.exe.
        WaitFor(Function() File.Exists(Path.Combine(AppFolder, "update.log")) AndAlso File.ReadAllText(Path.Combine(AppFolder, "update.log")).Contains("pid "), "the updater", 30)
        Dim log = File.ReadAllText(Path.Combine(AppFolder, "update.log"))
        Check(log.Contains("ersetzt: " & Path.Combine(AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c), "TB-Logger.exe")), log)
        ' The process number is taken from the text after "pid " and that restarted program is
        ' killed.
        Process.GetProcessById(CInt(log.Split({"pid "}, StringSplitOptions.None)(1).Trim)).Kill()
    End Sub

    ''' <summary>
    ''' A folder named TB-Logger.ex blocks the download target. This test runs in this process
    ''' because the program goes on to the main window. Only the update question is answered Yes;
    ''' every other message gets OK.
    ''' </summary>
    Public Sub AFailedDownloadLeadsOnToTheMainWindow()
        App.Fresh()
        App.VersionIni("version=999.000.000")
        Directory.CreateDirectory(Path.Combine(AppFolder, "TB-Logger.ex"))
        Answer = Function(t) If(t.Contains("Programversion"), DialogResult.Yes, DialogResult.OK)
        App.Start()
        Check(Shown.Any(Function(t) t.StartsWith("Fehler")) And Not File.Exists(Path.Combine(AppFolder, "update.ini")), "the failed download reported and no update")
    End Sub

    ''' <summary>
    ''' "verbindlich=ja" makes the update forced. Refusing it must end the program, and no
    ''' update.ini may be written.
    ''' </summary>
    Public Sub ADeclinedForcedUpdateEndsTheProgram()
        App.Fresh()
        App.VersionIni("version=999.000.000", "verbindlich=ja")
        Dim output = RunChild("StartRefusing")
        Check(output.Any(Function(l) l.Contains(splashVerbindlich)), "the forced update offered")
        Check(Not output.Contains("RETURNED") And Not File.Exists(Path.Combine(AppFolder, "update.ini")), "ended without update")
    End Sub

    ''' <summary>
    ''' The blacklist is written in upper case. After exiting by the menu, the file must hold the
    ''' same codes in lower case and in the same order, and TB-url.txt must exist.
    ''' </summary>
    Public Sub ExitByMenuKeepsListsAndBlacklist()
        App.Fresh()
        File.WriteAllLines(Path.Combine(AppFolder, "TB-black.txt"), {"K7P2QX", "GC1ABC"})
        Dim output = RunChild("ExitByMenu")
        Check(Not output.Contains("RETURNED"), "ended")
        Same("k7p2qx|gc1abc", String.Join("|", File.ReadAllLines(Path.Combine(AppFolder, "TB-black.txt"))))
        Check(File.Exists(Path.Combine(AppFolder, "TB-url.txt")), "the list of known trackables saved")
    End Sub

    ''' <summary>
    ''' PPday 0 can never equal a day of the month, so the donation is due. After the exit, PPday
    ''' must hold today's day, and the child's output must contain both "True" lines.
    ''' </summary>
    Public Sub ExitByCloseBoxAsksAndShowsTheDonationOncePerDay()
        App.Fresh()
        Registry_Wert_schreiben("HKCU", "Software\tblogger", "PPday", "0")
        Dim output = RunChild("ExitByCloseBox")
        Check(output.Contains("STILL OPEN True") And output.Contains("DONATION True") And Not output.Contains("RETURNED"), String.Join(" / ", output))
        Same(CStr(Now.Day), App.Setting("PPday"))
    End Sub

End Module
