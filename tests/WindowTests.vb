''' <summary>Jobs 9 to 13: the blacklist, the settings, the remembered values, the browser view and help.</summary>
Public Module WindowTests

    Public Sub BlacklistAddsChecksRemovesAndBlocksTheCode()
        Dim main = App.SignedIn()
        main.Mnu_Black_bearbeiten.PerformClick()
        Dim black = Forms.Form_Blacklist
        Check(black.Visible And Not main.Visible, "the blacklist instead of the main window")
        ' Of five codes, "abc" and "ab-12x" are refused with blackMsg1 and blackMsg2, the others
        ' are kept in lower case, and "k7p2qx" repeats "K7P2QX", so two entries remain, listed
        ' alphabetically although added in the other order.
        For Each code In {"abc", "ab-12x", "K7P2QX", "GC1ABC", "k7p2qx"}
            black.txt_Code.Text = code
            black.cmd_add.PerformClick()
        Next
        Check(Shown.Contains(blackMsg1) And Shown.Contains(blackMsg2), "too short and a wrong character refused")
        Same("gc1abc|k7p2qx", String.Join("|", black.lb_Blacklist_work.Items.Cast(Of String)))
        ' Deleting through the context menu puts the removed code back into the text box.
        black.lb_Blacklist_work.SelectedItem = "gc1abc"
        black.contMenueDel.PerformClick()
        Same("gc1abc", black.txt_Code.Text)
        ' A closing for a Windows shutdown must not be cancelled.
        Dim shutdown As New FormClosingEventArgs(CloseReason.WindowsShutDown, False)
        CallPrivate(black, "OnFormClosing", shutdown)
        Check(Not shutdown.Cancel, "a shutdown not held up")
        ' Going back carries the work list into lb_item_black, and the remaining code then blocks
        ' a send with mainStatus7.
        black.cmd_rueck.PerformClick()
        Check(main.Visible And Not black.Visible, "back to the main window")
        Same("k7p2qx", String.Join("|", lb_item_black.Items.Cast(Of String)))
        main.opt_action1.Checked = True : main.TXT_TB.Text = "K7P2QX" : main.TXT_Eintrag.Text = "x"
        main.CMD_Send.PerformClick()
        Same(mainStatus7, main.Status.Text)
    End Sub

    Public Sub LanguageSwitchesEveryTextAndStays()
        App.Fresh()
        Dim main = App.Start()
        main.Mnu_Sprache.PerformClick()
        Dim settings = Forms.Form_Einstellungen
        Check(settings.Visible And Not main.Visible, "the settings instead of the main window")
        Check(DirectCast(settings.Controls("GER"), RadioButton).Checked And settings.Controls("ENG") IsNot Nothing, "GER and ENG offered")
        DirectCast(settings.Controls("ENG"), RadioButton).Checked = True
        ' The language applies on going back: menus, frames and message strings such as mainExit
        ' change, and Language=ENG is saved, so the next start, intro included, is English.
        settings.cmd_abbruch.PerformClick()
        Check(main.Visible, "back to the main window")
        Same("&File", main.Mnu_Datei.Text) : Same("Login data", main.Frame_Login.Text) : Same("Do you really want to quit the program?", mainExit)
        Same("ENG", App.Setting("Language"))
        App.Close()
        main = App.Start()
        Same("&File", main.Mnu_Datei.Text) : Same("Continue", Forms.Form_Intro.cmd_weiter.Text)
        main.Mnu_Sprache.PerformClick()
        Same("back", Forms.Form_Einstellungen.cmd_abbruch.Text)
        ' Switching back to GER is applied at once, with no restart.
        DirectCast(Forms.Form_Einstellungen.Controls("GER"), RadioButton).Checked = True
        Forms.Form_Einstellungen.cmd_abbruch.PerformClick()
        Same("&Datei", main.Mnu_Datei.Text) : Same("Wollen sie das Programm wirklich beenden?", mainExit)
    End Sub

    Public Sub LoggingFlagsAndBoxesAreStoredAndTheLogFileWritten()
        Dim main = App.SignedIn()
        main.Mnu_Sprache.PerformClick()
        Dim settings = Forms.Form_Einstellungen
        ' The flag group is disabled before logging is switched on.
        Check(Not settings.gb_log_alle.Enabled, "the flags off without logging")
        settings.chk_log_alle.Checked = True : settings.chk_tb.Checked = True : settings.chk_auto_black.Checked = True
        settings.cmd_abbruch.PerformClick()
        ' LoggingGC stays False because only the trackable box was ticked; the flags are saved as
        ' True/False text and applied to LogLevel at once.
        Same("True", App.Setting("Logging")) : Same("True", App.Setting("LoggingTB")) : Same("False", App.Setting("LoggingGC")) : Same("True", App.Setting("DivAutoBlack"))
        Check(LogLevel.Log And LogLevel.LogTB And Not LogLevel.LogGC, "the flags in force")
        ' Sending with an empty code gives the "*** kein TB Code" line in the log file.
        main.opt_action1.Checked = True : main.TXT_TB.Text = "" : main.CMD_Send.PerformClick()
        App.Close()
        App.Start()
        Dim log = File.ReadAllText(LogFile)
        Check(log.Contains("Programmeinstellungen gespeichert") And log.Contains("*** kein TB Code") And log.Contains("Programmstart"), log)
        Check(Forms.Form_Einstellungen.chk_auto_black.Checked And LogLevel.LogTB, "restored at the next start")
    End Sub

    Public Sub DelayCountersTabsAndListWidthAreKept()
        App.Fresh()
        Dim main = App.Start()
        ' Delay is saved as soon as the value changes, without a close.
        main.Nummer.Value = 3
        Same("3", App.Setting("Delay"), "Delay")
        main.txt_nummer.Text = "7"
        ' The counters are stored by the key-press handler on Enter, character 13.
        CallPrivate(main, "txt_nummer_KeyPress", main.txt_nummer, New KeyPressEventArgs(ChrW(13)))
        main.chk_Nummer.Checked = True
        main.txt_nummer_c.Text = "9"
        CallPrivate(main, "txt_nummer_c_KeyPress", main.txt_nummer_c, New KeyPressEventArgs(ChrW(13)))
        main.chk_Nummer_c.Checked = True
        App.Close()
        main = App.Start()
        Same(3D, main.Nummer.Value) : Same("7", main.txt_nummer.Text) : Same("9", main.txt_nummer_c.Text)
        Check(main.chk_Nummer.Checked And main.chk_Nummer_c.Checked, "the counter boxes restored")
        main.Nummer.Value = 1
        main.tab_controll_TB_C.SelectedTab = main.GC
        ' Setting SelectedTab alone does not raise Click, so the handler is invoked; the cache tab
        ' enables only the cache load menu.
        CallPrivate(main, "tab_controll_TB_C_Click", main.tab_controll_TB_C, EventArgs.Empty)
        Check(Not main.Mnu_Laden.Enabled And main.Mnu_laden_c.Enabled, "the cache menus")
        main.tab_controll_TB_C.SelectedTab = main.TB
        CallPrivate(main, "tab_controll_TB_C_Click", main.tab_controll_TB_C, EventArgs.Empty)
        Check(main.Mnu_Laden.Enabled And Not main.Mnu_laden_c.Enabled And main.Mnu_Black_bearbeiten.Enabled, "the trackable menus")
        main.opt_std.Checked = True
        ' opt_std narrows the list below 100 pixels; opt_ext sets it to 253.
        Check(main.TBliste.Width < 100, "the narrow list")
        main.opt_ext.Checked = True
        Same(253, main.TBliste.Width)
    End Sub

    Public Sub BrowserViewIsShownHiddenAndZoomReportsTheHost()
        App.Fresh()
        Dim main = App.Start()
        main.chk_showBrowser.Checked = False
        ' Hiding the browser shrinks the window to 380, showing it grows it to 649.
        Check(Not main.oIE.Visible And main.Height = 380, "the browser hidden")
        main.chk_showBrowser.Checked = True
        Check(main.oIE.Visible And main.Height = 649, "the browser shown")
        Shown.Clear()
        ' A zoom change reports a message about the activex host.
        main.numericZoom.Value = 100
        Check(Shown.Any(Function(t) t.Contains("activex")), "zoom reported")
    End Sub

    Public Sub HelpOpensAboutTheGuideAndTheLogFolder()
        App.Fresh()
        Dim main = App.Start()
        ' The stub records each opened program in desktop.txt; it is deleted first so the wait
        ' below sees only this opening.
        Dim desktop = StateFile("desktop.txt")
        File.Delete(desktop)
        main.Mnu_About.PerformClick()
        ' My.Application.Info describes the process's program: here the test runner.
        Same("Version " & Reflection.Assembly.GetEntryAssembly.GetName.Version.ToString, Forms.Form_About.LabelVersion.Text)
        Forms.Form_About.OKButton.PerformClick()
        ' The guide replaces the main window, like the blacklist and the settings.
        main.Mnu_Anl_Server_ini.PerformClick()
        Check(Forms.Form_Anleitung.Visible And Not main.Visible And Forms.Form_Anleitung.txt_Anleitung.Text.Contains("server.ini"), "the guide instead of the main window")
        Forms.Form_Anleitung.cmd_rueck.PerformClick()
        Check(main.Visible And Not Forms.Form_Anleitung.Visible, "back to the main window")
        main.mnu_Verzeichnis.PerformClick()
        WaitFor(Function() File.Exists(desktop), "the log folder opened")
        ' The log folder opens as explorer.exe /e, plus LogPath; backslashes become slashes on
        ' both sides before comparing.
        Same("explorer.exe /e," & LogPath.Replace("\", "/"), File.ReadAllText(desktop).Trim.Replace("\", "/"))
    End Sub

End Module
