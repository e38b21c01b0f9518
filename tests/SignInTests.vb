''' <summary>Job 3: signing in and out; job 4: the date format and the log history.</summary>
Public Module SignInTests

    Public Sub SignInIsRememberedSendsFeedbackOnceAndSignsOut()
        App.Fresh()
        ' Without the FB value this sign-in counts as the first and sends feedback; the line count
        ' taken before it is the baseline, since the stub's file keeps lines from earlier tests.
        Registry_Wert_loeschen("HKCU", "Software\tblogger", "FB")
        Dim feedback = Path.Combine(Environment.GetEnvironmentVariable("STUB_STATE"), "feedback.txt")
        Dim sent = If(File.Exists(feedback), File.ReadAllLines(feedback).Length, 0)
        Dim main = App.Start()
        ' Ticking both boxes keeps the password, encrypted, and the session cookie, on which the
        ' signed-in restart below rests.
        main.CHK_Registry.Checked = True : main.CHK_Cookie.Checked = True
        App.SignIn(main)
        Check(IsLogon And main.CMD_Logoff.Enabled And main.Frame_Logging.Visible, "signed in")
        Same("dd.MM.yyyy", webDateFormat)
        Same("anna", App.Setting("user"))
        Check(App.Setting("PASSWORT") <> "" And App.Setting("PASSWORT") <> "geheim", "the password kept encrypted")
        Same(sent + 1, File.ReadAllLines(feedback).Length, "feedback lines")
        Check(File.ReadAllLines(feedback).Last.StartsWith("User: anna auf "), "the feedback's subject")
        App.Close()
        main = App.Start()
        Check(IsLogon, "still signed in at the next start")
        Same("anna", main.TXT_User.Text) : Same("geheim", main.TXT_Password.Text)
        Check(main.CHK_Registry.Checked, "the registry box restored")
        main.CMD_Logoff.PerformClick()
        Check(Not IsLogon And main.CMD_Logon.Enabled And Not main.Frame_Logging.Visible, "signed out")
        ' A second sign-in while FB is set adds no feedback line.
        App.SignIn(main)
        Same(sent + 1, File.ReadAllLines(feedback).Length, "feedback lines after the second sign-in")
        ' A team name: its "&" and spaces reach the feedback unchanged.
        main.CMD_Logoff.PerformClick()
        ' Removing FB again makes the team's sign-in send feedback, whose line ends with a tab and
        ' "Login ok".
        Registry_Wert_loeschen("HKCU", "Software\tblogger", "FB")
        App.SignIn(main, "Tom & Jerry")
        Check(File.ReadAllLines(feedback).Last.StartsWith("User: Tom & Jerry auf ") And File.ReadAllLines(feedback).Last.EndsWith(vbTab & "Login ok"), "the team's feedback")
    End Sub

    Public Sub WithoutRememberMeTheNextStartIsSignedOutAndWrongPasswordsFail()
        App.Fresh()
        Dim main = App.Start()
        ' A wrong password leaves the program signed out and shows mainLogError8.
        App.SignIn(main, "anna", "falsch")
        Check(Not IsLogon And Shown.Contains(mainLogError8), "wrong credentials refused")
        App.SignIn(main)
        Check(IsLogon, "signed in")
        ' Without the remember boxes PASSWORT stays empty, and the cookie does not outlive the
        ' process.
        Same("", App.Setting("PASSWORT"), "no password kept without the box")
        App.Close()
        main = App.Start()
        Check(Not IsLogon, "a session cookie ends with the program")
    End Sub

    Public Sub HistoryIsReadShownHiddenAndSavedInTheUsersDateFormat()
        App.Fresh()
        Dim main = App.Start()
        ' An account without logs has an empty history, and its first log still goes out.
        App.SignIn(main, "Tom & Jerry")
        main.chk_history.Checked = True
        main.opt_action2.Checked = True : main.TXT_TB.Text = "H5J6K7" : main.TXT_Eintrag.Text = "Erster Log"
        main.CMD_Send.PerformClick()
        Check(App.SitePage("/track/details.aspx?tracker=H5J6K7").Contains("Tom & Jerry: Discovered Erster Log"), "logged with an empty history")
        ' The box is cleared before signing out so that ticking it again reads the next account's
        ' history.
        main.chk_history.Checked = False
        main.CMD_Logoff.PerformClick()
        App.SignIn(main, "bert", "passwort")
        ' This account's site format is MM/dd/yyyy, yet the history row shows dd.MM.yyyy and sorts
        ' by yyyyMMdd.
        Same("MM/dd/yyyy", webDateFormat)
        main.opt_action2.Checked = True : main.TXT_TB.Text = "H5J6K7" : main.TXT_Eintrag.Text = "Von Bert"
        main.CMD_Send.PerformClick()
        main.chk_history.Checked = True
        Check(HistoryRead And main.Mnu_History.Visible, "the history read")
        Same("True", App.Setting("Loghistory"))
        ' The row is found by its name column; the columns are sort key, German date, log type,
        ' name and country.
        Dim row = main.HistoryView.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(3).Text = "Roter Ballon")
        Same(Now.ToString("dd.MM.yyyy"), row.SubItems(1).Text) : Same(Now.ToString("yyyyMMdd"), row.Text) : Same("Discovered", row.SubItems(2).Text)
        Same("Deutschland", row.SubItems(4).Text)
        main.Mnu_Hist_zeigen.PerformClick()
        Check(main.HistoryView.Visible And Not main.tab_controll_TB_C.Visible, "the history shown")
        ' FileAnswer answers the save dialog; the saved file holds date, type and name separated
        ' by tabs.
        FileAnswer = Path.Combine(Data, "history.csv")
        main.Mnu_Hist_speichern.PerformClick()
        Check(File.ReadAllText(FileAnswer).Contains(Now.ToString("dd.MM.yyyy") & vbTab & "Discovered" & vbTab & "Roter Ballon"), "the history saved")
        main.Mnu_Hist_verbergen.PerformClick()
        Check(Not main.HistoryView.Visible And main.tab_controll_TB_C.Visible, "the history hidden")
        ' The site's date format changed since the sign-in: the history can't be read and the window stays usable.
        main.chk_history.Checked = False : webDateFormat = "yyyy-MM-dd" : main.chk_history.Checked = True
        Check(Shown.Contains(mainHistoryError4) And Not main.chk_history.Checked And main.Frame_Logging.Enabled And main.Menuleiste.Enabled, "an unreadable history reported")
        ' Restoring the format and ticking again leaves the box ticked at close, which the restart
        ' must restore.
        webDateFormat = "MM/dd/yyyy" : main.chk_history.Checked = True
        App.Close()
        main = App.Start()
        Check(main.chk_history.Checked, "the history box restored")
    End Sub

End Module
