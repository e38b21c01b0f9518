''' <summary>Jobs 7 and 8: the trackable and the cache list, edited, kept in files and run as batches.</summary>
Public Module ListTests

    ''' <summary>
    ''' Six entries must give seven items. ";" and "," split codes, and every code is lowered and
    ''' sorted. "ab" does not appear. "k7p2qx" is refused as a double. The text after "|" becomes
    ''' its own item right after its code and switches on opt_ext.
    ''' </summary>
    Public Sub TrackableListIsEditedSavedLoadedAndRunAsBatch()
        Dim main = App.SignedIn()
        For Each entry In {"K7P2QX", "M4R8TZ;XX99XX", "ab", "Z9Y8X7,L0CK3D", "k7p2qx", "Q2W3E4|Hallo#Welt"}
            main.TBname.Text = entry
            main.cmd_add_2_liste.PerformClick()
        Next
        Same("k7p2qx|l0ck3d|m4r8tz|q2w3e4|Hallo#Welt|xx99xx|z9y8x7", String.Join("|", main.TBliste.Items.Cast(Of String)))
        Check(Shown.Contains("k7p2qx ist doppelt") And main.opt_ext.Checked, "the double refused, own texts on")
        ' Copying puts the selected code on the clipboard, and deleting then removes it, before
        ' the list is saved.
        main.TBliste.SelectedItem = "z9y8x7"
        main.Mnu_Itm_copy.PerformClick()
        Same("z9y8x7", Clipboard.GetText)
        main.Mnu_Itm_Del.PerformClick()
        Check(Not main.TBliste.Items.Contains("z9y8x7"), "deleted")
        ' The harness types this path into the save and load file dialogs. Clearing the list asks
        ' mainTbList1, which is answered Yes, and loading must bring back 5 items.
        FileAnswer = Path.Combine(Data, "liste.txt")
        main.Mnu_Speichern.PerformClick()
        Answer = Function(t) If(t = mainTbList1, DialogResult.Yes, DialogResult.OK)
        main.TBlist_clear.PerformClick()
        Same(0, main.TBliste.Items.Count)
        main.Mnu_Laden.PerformClick()
        Same(5, main.TBliste.Items.Count, "loaded")
        ' "#@#" in the log text takes the item's own text, and the "#" inside that text becomes a
        ' line break on the page. The batch result must list exactly the two failing codes, and
        ' the text field must keep "#@#" afterwards.
        main.TXT_Eintrag.Text = "Gruß: #@#"
        main.opt_action4.Checked = True
        main.TBliste_exec.PerformClick()
        WaitFor(Function() Forms.Form_BatchResult.Visible, "the batch result")
        Dim results = Forms.Form_BatchResult.batchResult.Items.Cast(Of String).ToList
        Check(results.Contains("xx99xx  unknown") And results.Contains("l0ck3d  locked") And results.Count = 2, "the results: " & String.Join(", ", results))
        Check(App.SitePage("/track/details.aspx?tracker=Q2W3E4").Contains("anna: Note Gruß: Hallo" & vbLf & "Welt"), "the item's own text")
        Same("Gruß: #@#", main.TXT_Eintrag.Text)
    End Sub

    ''' <summary>
    ''' Debug mode is on, so nothing is sent. On each pump tick, OnPump clicks abort once the first
    ''' item is selected and the abort button is showing. The run must stop with index 0 selected
    ''' and Batch back to False.
    ''' </summary>
    Public Sub BatchStopsOnAbort()
        Dim main = App.SignedIn()
        main.CHK_Debug.Checked = True
        For Each c In {"K7P2QX", "M4R8TZ", "H5J6K7"}
            main.TBname.Text = c : main.cmd_add_2_liste.PerformClick()
        Next
        main.TXT_Eintrag.Text = "Simuliert" : main.opt_action4.Checked = True
        OnPump = Sub() If main.TBliste.SelectedIndex = 0 And main.Liste_abort.Visible Then main.Liste_abort.PerformClick()
        main.TBliste_exec.PerformClick()
        Same(0, main.TBliste.SelectedIndex, "the last item run")
        Check(Shown.Contains("It's time for geocaching. :-)") And Not Batch, "the batch ended")
    End Sub

    ''' <summary>
    ''' The tab's private click handler is called by reflection so the menus switch over. After
    ''' that, only the cache load menu and the cache blacklist menu may be enabled.
    ''' </summary>
    Public Sub CacheListIsEditedSavedLoadedAndRunAsBatch()
        Dim main = App.SignedIn()
        main.tab_controll_TB_C.SelectedTab = main.GC
        CallPrivate(main, "tab_controll_TB_C_Click", main.tab_controll_TB_C, EventArgs.Empty)
        Check(main.Mnu_laden_c.Enabled And Not main.Mnu_Laden.Enabled And main.Mnu_Black_bearbeiten_C.Enabled, "the cache menus on the cache tab")
        ' A space splits codes here too. The own text after "|" is lowered and placed after its
        ' code, and gc9zzz comes last.
        For Each entry In {"GC1ABC GC9ZZZ", "GC2DEF|Mühle#gut"}
            main.CacheName.Text = entry
            main.cmd_add_2_liste_c.PerformClick()
        Next
        Same("gc1abc|gc2def|mühle#gut|gc9zzz", String.Join("|", main.CacheListe.Items.Cast(Of String)))
        ' The list is saved before the delete, so loading it after clearing must give 3 items.
        main.CacheListe.SelectedItem = "gc9zzz"
        main.KopierenToolStripMenuItem.PerformClick()
        Same("gc9zzz", Clipboard.GetText)
        FileAnswer = Path.Combine(Data, "caches.txt")
        main.Mnu_Speichern_c.PerformClick()
        main.LöschenToolStripMenuItem.PerformClick()
        Same(2, main.CacheListe.Items.Count)
        Answer = Function(t) If(t = mainTbList1, DialogResult.Yes, DialogResult.OK)
        main.CacheList_clear.PerformClick()
        Same(0, main.CacheListe.Items.Count)
        main.Mnu_laden_c.PerformClick()
        Same(3, main.CacheListe.Items.Count, "loaded")
        ' In the archived question, "btn_alle_nein" is pressed while it is enabled, otherwise
        ' "btn_Ja". The result must list gc3ghi as archived and gc9zzz as unknown, in that order.
        ' GC2DEF's note gets the stored lower-case own text, with "#" turned into a line break.
        main.CacheName.Text = "GC3GHI" : main.cmd_add_2_liste_c.PerformClick()
        main.TXT_Eintrag_c.Text = "Log: #@#" : main.opt_action_c3.Checked = True
        Decide = Function(f) If(f.Controls.Find("btn_alle_nein", True)(0).Enabled, "btn_alle_nein", "btn_Ja")
        main.CacheListe_exec.PerformClick()
        WaitFor(Function() Forms.Form_BatchResult.Visible, "the batch result")
        Same("gc3ghi cache archived|gc9zzz cache unknown", String.Join("|", Forms.Form_BatchResult.batchResult.Items.Cast(Of String)))
        Check(App.SitePage("/seek/cache_details.aspx?wp=GC2DEF").Contains("anna: Write note Log: mühle" & vbLf & "gut"), "the cache's own text")
    End Sub

End Module
