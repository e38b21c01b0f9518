''' <summary>Job 6: logging one cache.</summary>
Public Module CacheTests

    ''' <summary>
    ''' Ticks the log-type radio button, fills the cache code and text, then clicks send. The
    ''' callers check the status and the site pages right after this returns, with no WaitFor, so
    ''' they rely on the whole send having run inside PerformClick.
    ''' </summary>
    Private Sub Send(main As Form_Hauptfenster, action As RadioButton, code As String, Optional text As String = "Danke")
        action.Checked = True
        main.txt_gc.Text = code
        main.TXT_Eintrag_c.Text = text
        main.CMD_Send_c.PerformClick()
    End Sub

    ''' <summary>
    ''' With the counter on at 5, "%N%" in the text becomes 5. After one send, the field and the
    ''' registry value NummerC both read 6. Encryption adds "[verschlüsselt]" to the log. The visit
    ''' code TB3E5F7 is checked on the page of tracker Q2W3E4, not on a page named after the typed
    ''' code.
    ''' </summary>
    Public Sub EachLogTypeIsSentWithVisitEncryptAndCounter()
        Dim main = App.SignedIn()
        main.tab_controll_TB_C.SelectedTab = main.GC
        main.chk_Nummer_c.Checked = True : main.txt_nummer_c.Text = "5" : main.CHK_Encrypt_c.Checked = True
        main.txt_gc_visit.Text = "TB3E5F7"
        Send(main, main.opt_action_c1, "GC1ABC", "Gefunden Nr. %N%")
        Same(mainStatus34, main.Status.Text)
        Check(App.SitePage("/seek/cache_details.aspx?wp=GC1ABC").Contains("anna: Found it Gefunden Nr. 5 [verschlüsselt]"), "the found log")
        Check(App.SitePage("/track/details.aspx?tracker=Q2W3E4").Contains("anna: Visited in GC1ABC"), "the visit")
        Same("6", main.txt_nummer_c.Text) : Same("6", App.Setting("NummerC"))
        ' The visit and encryption are cleared so the four further logs go out plain. Each text
        ' carries its radio button's name, so the page check below can tie each log type to the
        ' button that sent it.
        main.txt_gc_visit.Text = "" : main.CHK_Encrypt_c.Checked = False
        For Each t In {main.opt_action_c2, main.opt_action_c3, main.opt_action_c4, main.opt_action_c5}
            Send(main, t, "GC2DEF", "Typ " & t.Name)
        Next
        Dim page = App.SitePage("/seek/cache_details.aspx?wp=GC2DEF")
        For Each t In {"Didn't find it Typ opt_action_c2", "Write note Typ opt_action_c3", "Needs archived Typ opt_action_c4", "Needs maintenance Typ opt_action_c5"}
            Check(page.Contains("anna: " & t), t)
        Next
    End Sub

    ''' <summary>
    ''' Answering "btn_Nein" to the archived-cache question must stop the log: the status is
    ''' mainStatus30, the question is recorded with the code in lower case, and "Archiviert nein"
    ''' never reaches the page. Answering "btn_Ja" then logs.
    ''' </summary>
    Public Sub ArchivedUnknownDebugAndMissingVisitAreHandled()
        Dim main = App.SignedIn()
        main.tab_controll_TB_C.SelectedTab = main.GC
        Decide = Function(f) "btn_Nein"
        Send(main, main.opt_action_c3, "GC3GHI", "Archiviert nein")
        Same(mainStatus30, main.Status.Text)
        Check(Shown.Contains("Form_Entscheidung_GC_Archiv: gc3ghi"), "the archived question")
        Decide = Function(f) "btn_Ja"
        Send(main, main.opt_action_c3, "GC3GHI", "Archiviert ja")
        Dim page = App.SitePage("/seek/cache_details.aspx?wp=GC3GHI")
        Check(page.Contains("Archiviert ja") And Not page.Contains("Archiviert nein"), "logged after yes only")
        Send(main, main.opt_action_c1, "GC9ZZZ")
        Check(Shown.Contains(mainStatus31), "unknown cache")
        Send(main, main.opt_action_c1, "TB1234")
        Check(Shown.Contains(mainLogMsg3), "not a cache code")
        ' In debug mode only the status mainStatus36 shows. The check on the last line confirms
        ' that "Nur simuliert" never reached GC1ABC's page.
        main.CHK_Debug_c.Checked = True
        Send(main, main.opt_action_c3, "GC1ABC", "Nur simuliert")
        Same(mainStatus36, main.Status.Text)
        main.CHK_Debug_c.Checked = False
        ' A visit code that is not in the inventory gives mainLogError23. Afterwards the logging
        ' frame and the menu bar must both be enabled again.
        main.txt_gc_visit.Text = "TB9XXXX"
        Send(main, main.opt_action_c3, "GC1ABC", "Mit fremdem TB")
        Check(Shown.Contains(mainLogError23), "a trackable not in the inventory")
        Check(main.Frame_Logging_GC.Enabled And main.Menuleiste.Enabled, "the window usable again")
        Check(Not App.SitePage("/seek/cache_details.aspx?wp=GC1ABC").Contains("Nur simuliert"), "nothing sent in debug")
    End Sub

End Module
