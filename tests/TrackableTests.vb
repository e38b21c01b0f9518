''' <summary>Job 5: logging one trackable, and the rules its log rests on.</summary>
Public Module TrackableTests

    ''' <summary>
    ''' Sets the action, code and text on the trackable tab, then clicks Send; the tests read the
    ''' result from the status line, the shown messages or the stubbed site.
    ''' </summary>
    Private Sub Send(main As Form_Hauptfenster, action As RadioButton, code As String, Optional text As String = "Danke")
        action.Checked = True
        main.TXT_TB.Text = code
        main.TXT_Eintrag.Text = text
        main.CMD_Send.PerformClick()
    End Sub

    Public Sub EachActionIsLoggedOnTheSiteWithTheCounter()
        Dim main = App.SignedIn()
        ' With the counter box ticked, %N% in the text becomes the counter, 3 here, after which
        ' the counter is 4 on screen and in the settings.
        main.chk_Nummer.Checked = True : main.txt_nummer.Text = "3"
        Send(main, main.opt_action1, "K7P2QX", "Gegriffen Nr. %N%")
        Same(mainStatus20, main.Status.Text)
        Check(App.SitePage("/track/details.aspx?tracker=K7P2QX").Contains("anna: Grabbed Gegriffen Nr. 3"), "the grab on the site")
        Same("4", main.txt_nummer.Text) : Same("4", App.Setting("Nummer"))
        ' log.txt records the code followed by the site's quoted action text.
        Check(File.ReadAllText(Path.Combine(AppFolder, "log.txt")).Contains("K7P2QX ""grab it"""), "the log file")
        Send(main, main.opt_action2, "M4R8TZ", "Gesehen")
        Check(App.SitePage("/track/details.aspx?tracker=M4R8TZ").Contains("anna: Discovered Gesehen"), "the discover")
        Send(main, main.opt_action3, "H5J6K7", "Aus dem Cache")
        Check(App.SitePage("/track/details.aspx?tracker=H5J6K7").Contains("anna: Retrieved"), "the retrieve")
        Send(main, main.opt_action4, "Q2W3E4", "Notiz")
        Check(App.SitePage("/track/details.aspx?tracker=Q2W3E4").Contains("anna: Note Notiz"), "the note")
        Send(main, main.opt_move_to_collection, "Q2W3E4")
        Check(Page(main).Contains("Sammlung"), "moved to the collection")
        Send(main, main.opt_move_to_Inventory, "Q2W3E4")
        Check(Page(main).Contains("Inventar"), "moved to the inventory")
    End Sub

    Public Sub DebugBlacklistAndUnusableTrackablesLogNothing()
        Dim main = App.SignedIn()
        ' In debug mode the send is only simulated: the status reads mainStatus21 and the site
        ' gets nothing.
        main.CHK_Debug.Checked = True
        Send(main, main.opt_action4, "Q2W3E4", "Nur simuliert")
        Same(mainStatus21, main.Status.Text)
        Check(Not App.SitePage("/track/details.aspx?tracker=Q2W3E4").Contains("Nur simuliert"), "nothing sent in debug")
        main.CHK_Debug.Checked = False
        ' The blacklist entry is lower case and still blocks the upper-case code, with
        ' mainStatus7.
        lb_item_black.Items.Add("q2w3e4")
        Send(main, main.opt_action4, "Q2W3E4")
        Same(mainStatus7, main.Status.Text)
        ' Each code must raise its own error among the three checked below.
        For Each c In {"XX99XX", "Z9Y8X7", "L0CK3D"}
            Send(main, main.opt_action1, c)
        Next
        Check(Shown.Contains(mainLogError10) And Shown.Contains(mainLogError11) And Shown.Contains(mainLogError25), "unknown, inactive and locked")
    End Sub

    Public Sub AnOfferedTypeIsAskedForAndAnEarlierLogQuestioned()
        Dim main = App.SignedIn()
        ' Refusing mainLogError21, which offers a different log type, aborts with mainStatus17;
        ' accepting logs a Grab in place of the Retrieve.
        Answer = Function(t) If(t = mainLogError21, DialogResult.No, DialogResult.OK)
        Send(main, main.opt_action3, "M4R8TZ")
        Same(mainStatus17, main.Status.Text)
        Answer = Function(t) If(t = mainLogError21, DialogResult.Yes, DialogResult.OK)
        Send(main, main.opt_action3, "M4R8TZ", "Statt Retrieve")
        Check(App.SitePage("/track/details.aspx?tracker=M4R8TZ").Contains("anna: Grabbed Statt Retrieve"), "grabbed instead")
        main.chk_history.Checked = True
        Check(HistoryRead, "the history read")
        ' With the history read, a note on a trackable already logged today opens
        ' Form_Entscheidung with that date; Decide names the button pressed: No aborts with
        ' mainStatus15, Yes logs again.
        Decide = Function(f) "btn_Nein"
        Send(main, main.opt_action4, "M4R8TZ", "Noch einmal?")
        Check(Shown.Any(Function(t) t.StartsWith("Form_Entscheidung: " & Now.ToString("dd.MM.yyyy"))), "asked with the earlier date")
        Same(mainStatus15, main.Status.Text)
        Decide = Function(f) "btn_Ja"
        Send(main, main.opt_action4, "M4R8TZ", "Doch noch einmal")
        Check(App.SitePage("/track/details.aspx?tracker=M4R8TZ").Contains("Doch noch einmal"), "logged again on yes")
    End Sub

End Module
