' Applies the user-interface language named by the shared variable language by reading it from the
' INI file at LanguageFile. It first checks the section's spracheOk entry, and that check decides
' whether anything is translated at all. It then copies one value per key into control captions on
' the intro, main, blacklist and settings forms and into shared message strings that other code
' reads later. It keeps no state of its own, so each call rereads the file and overwrites every
' target again. Callers must set language and LanguageFile first.
Option Explicit On
Option Strict On


''' <summary>
''' Holds only setLanguage. Every target it writes, whether a form control or a message variable,
''' lives outside this module.
''' </summary>
Module Modul_Language

    ''' <summary>
    ''' Builds a fresh INI reader, gates on spracheOk, then does a straight run of lookups. Each
    ''' lookup passes the language as the first argument and a key as the second, with "" and 1024
    ''' as the last two. Whatever comes back is assigned unchanged, so the previous text is not kept
    ''' as a fallback. Calling it again after a language switch is how the whole UI is retranslated.
    ''' </summary>
    Sub setLanguage()
        ' The reader is local to this call, so nothing from an earlier call's file or path carries
        ' over.
        Dim sprachDatei As New Modul_INI_Datei.INIDatei
        ' The path must be set before the first WertLesen call, because every lookup below goes
        ' through this one object.
        sprachDatei.Pfad = LanguageFile

        ' WertLesen returns text, so CDbl is needed under Option Strict to compare it with 1. For
        ' example, "1" gives 1.0 and passes, while "0" (the value passed for this key) or "2"
        ' gives the warning. Text that isn't a number makes CDbl raise an InvalidCastException,
        ' which propagates to the caller.
        If CDbl(sprachDatei.WertLesen(language, "spracheOk", "0", 1024)) <> 1 Then
            ' MsgBox is modal, so the method waits here until the user dismisses the warning. The
            ' message is built from the current value of language.
            MsgBox("Error: Sprachdaten für " & language & " nicht vorhanden oder fehlerhaft." & vbCrLf & "Die Sprache wird auf GER gesetzt.", MsgBoxStyle.Exclamation, "Warnung")
            ' Leaving before any assignment means a section that fails the check changes no
            ' caption and no message string. Everything keeps the texts it had before this call.
            Exit Sub
        End If

        ' --- Übersetzen -------------------
        '
        Form_Intro.txt_Hinweis.Text = sprachDatei.WertLesen(language, "splashHinweis", "", 1024)
        ' Form_Intro's hint box, contact label and continue button are translated first. Accessing
        ' a default form instance in Visual Basic creates it if it doesn't exist yet, so this also
        ' works before the intro form has been shown.
        Form_Intro.lbl_kontakt.Text = sprachDatei.WertLesen(language, "splashKontakt", "", 1024)
        Form_Intro.cmd_weiter.Text = sprachDatei.WertLesen(language, "splashWeiter", "", 1024)
        ' --- Splash - Strings ---
        '
        splashDownload = sprachDatei.WertLesen(language, "splashDownload", "", 1024)
        ' The splash strings are stored values, not control texts. They take effect only where
        ' other code reads them after this call, so a message already on screen keeps its old
        ' language.
        splashNeueVersion1 = sprachDatei.WertLesen(language, "splashNeueVersion1", "", 1024)
        splashNeueVersion2 = sprachDatei.WertLesen(language, "splashNeueVersion2", "", 1024)
        splashVerbindlich = sprachDatei.WertLesen(language, "splashVerbindlich", "", 1024)
        splashIEold1 = sprachDatei.WertLesen(language, "splashIEold1", "", 1024)
        splashIEold2 = sprachDatei.WertLesen(language, "splashIEold2", "", 1024)
        splashUpdate1 = sprachDatei.WertLesen(language, "splashUpdate1", "", 1024)
        splashUpdate2 = sprachDatei.WertLesen(language, "splashUpdate2", "", 1024)
        splashUpdate3 = sprachDatei.WertLesen(language, "splashUpdate3", "", 1024)
        splashUpdate4 = sprachDatei.WertLesen(language, "splashUpdate4", "", 1024)
        splashUpdate5 = sprachDatei.WertLesen(language, "splashUpdate5", "", 1024)
        ' splashUpdate1 to splashUpdate6 are read one key each. A new numbered entry in the file
        ' needs its own variable and its own line here, because nothing loops over the numbers.
        splashUpdate6 = sprachDatei.WertLesen(language, "splashUpdate6", "", 1024)

        ' --- Mainform ---------------
        ' Objekte
        Form_Hauptfenster.Mnu_Datei.Text = sprachDatei.WertLesen(language, "mainMenu1", "", 1024)
        ' Main-menu captions come from mainMenuN keys whose numbers don't follow the menu order.
        ' Keys 17 and 18 are read between 3 and 4, and key 19 right after 9, so match keys by name
        ' when editing.
        Form_Hauptfenster.Mnu_Laden.Text = sprachDatei.WertLesen(language, "mainMenu2", "", 1024)
        Form_Hauptfenster.Mnu_Speichern.Text = sprachDatei.WertLesen(language, "mainMenu3", "", 1024)
        ' The _c items get separate keys (mainMenu17, mainMenu18), so they can have different
        ' wording from their plain counterparts.
        Form_Hauptfenster.Mnu_laden_c.Text = sprachDatei.WertLesen(language, "mainMenu17", "", 1024)
        Form_Hauptfenster.Mnu_Speichern_c.Text = sprachDatei.WertLesen(language, "mainMenu18", "", 1024)
        Form_Hauptfenster.Mnu_Ende.Text = sprachDatei.WertLesen(language, "mainMenu4", "", 1024)
        Form_Hauptfenster.Mnu_History.Text = sprachDatei.WertLesen(language, "mainMenu5", "", 1024)
        Form_Hauptfenster.Mnu_Hist_zeigen.Text = sprachDatei.WertLesen(language, "mainMenu6", "", 1024)
        Form_Hauptfenster.Mnu_Hist_verbergen.Text = sprachDatei.WertLesen(language, "mainMenu7", "", 1024)
        Form_Hauptfenster.Mnu_Blacklist.Text = sprachDatei.WertLesen(language, "mainMenu8", "", 1024)
        Form_Hauptfenster.Mnu_Black_bearbeiten.Text = sprachDatei.WertLesen(language, "mainMenu9", "", 1024)
        ' Mnu_Black_bearbeiten_C uses mainMenu19, and mnu_Verzeichnis right after it uses
        ' mainMenu20.
        Form_Hauptfenster.Mnu_Black_bearbeiten_C.Text = sprachDatei.WertLesen(language, "mainMenu19", "", 1024)
        Form_Hauptfenster.mnu_Verzeichnis.Text = sprachDatei.WertLesen(language, "mainMenu20", "", 1024)
        Form_Hauptfenster.Mnu_Einstellungen.Text = sprachDatei.WertLesen(language, "mainMenu10", "", 1024)
        Form_Hauptfenster.Mnu_Sprache.Text = sprachDatei.WertLesen(language, "mainMenu11", "", 1024)
        Form_Hauptfenster.Mnu_Anl_Server_ini.Text = sprachDatei.WertLesen(language, "mainMenu12", "", 1024)
        Form_Hauptfenster.Mnu_About.Text = sprachDatei.WertLesen(language, "mainMenu13", "", 1024)
        Form_Hauptfenster.Mnu_Itm_copy.Text = sprachDatei.WertLesen(language, "mainMenu14", "", 1024)
        Form_Hauptfenster.Mnu_Itm_Del.Text = sprachDatei.WertLesen(language, "mainMenu15", "", 1024)

        ' Check-box captions map one-to-one to mainChk1 to mainChk8 in the order of these lines.
        ' CHK_Encrypt_c and CHK_Debug_c come after the plain ones as 7 and 8.
        Form_Hauptfenster.CHK_Cookie.Text = sprachDatei.WertLesen(language, "mainChk1", "", 1024)
        Form_Hauptfenster.CHK_Debug.Text = sprachDatei.WertLesen(language, "mainChk2", "", 1024)
        Form_Hauptfenster.CHK_Encrypt.Text = sprachDatei.WertLesen(language, "mainChk3", "", 1024)
        Form_Hauptfenster.chk_history.Text = sprachDatei.WertLesen(language, "mainChk4", "", 1024)
        Form_Hauptfenster.CHK_Registry.Text = sprachDatei.WertLesen(language, "mainChk5", "", 1024)
        Form_Hauptfenster.chk_showBrowser.Text = sprachDatei.WertLesen(language, "mainChk6", "", 1024)
        Form_Hauptfenster.CHK_Encrypt_c.Text = sprachDatei.WertLesen(language, "mainChk7", "", 1024)
        Form_Hauptfenster.CHK_Debug_c.Text = sprachDatei.WertLesen(language, "mainChk8", "", 1024)

        ' Button captions use mainBtn1 to mainBtn11. The first seven belong to the plain controls
        ' and 8 to 11 to the _c ones, so the pairs are not adjacent in the numbering.
        Form_Hauptfenster.CMD_Send.Text = sprachDatei.WertLesen(language, "mainBtn1", "", 1024)
        Form_Hauptfenster.TBliste_exec.Text = sprachDatei.WertLesen(language, "mainBtn2", "", 1024)
        Form_Hauptfenster.Liste_abort.Text = sprachDatei.WertLesen(language, "mainBtn3", "", 1024)
        Form_Hauptfenster.cmd_add_2_liste.Text = sprachDatei.WertLesen(language, "mainBtn4", "", 1024)
        Form_Hauptfenster.TBlist_clear.Text = sprachDatei.WertLesen(language, "mainBtn5", "", 1024)
        Form_Hauptfenster.CMD_Logon.Text = sprachDatei.WertLesen(language, "mainBtn6", "", 1024)
        Form_Hauptfenster.CMD_Logoff.Text = sprachDatei.WertLesen(language, "mainBtn7", "", 1024)
        Form_Hauptfenster.CMD_Send_c.Text = sprachDatei.WertLesen(language, "mainBtn8", "", 1024)
        Form_Hauptfenster.CacheListe_exec.Text = sprachDatei.WertLesen(language, "mainBtn9", "", 1024)
        Form_Hauptfenster.cmd_add_2_liste_c.Text = sprachDatei.WertLesen(language, "mainBtn10", "", 1024)
        Form_Hauptfenster.CacheList_clear.Text = sprachDatei.WertLesen(language, "mainBtn11", "", 1024)

        ' The four frame captions use mainGrp1 to mainGrp4 in the order written here.
        Form_Hauptfenster.Frame_Login.Text = sprachDatei.WertLesen(language, "mainGrp1", "", 1024)
        Form_Hauptfenster.Frame_Logging.Text = sprachDatei.WertLesen(language, "mainGrp2", "", 1024)
        Form_Hauptfenster.Frame_Tbliste.Text = sprachDatei.WertLesen(language, "mainGrp3", "", 1024)
        Form_Hauptfenster.Frame_Logging_GC.Text = sprachDatei.WertLesen(language, "mainGrp4", "", 1024)

        ' Labels use mainLbl1 to mainLbl10 in sequence. Only the Text property is set, so the
        ' label sizes and layout stay as they are.
        Form_Hauptfenster.LBL_User.Text = sprachDatei.WertLesen(language, "mainLbl1", "", 1024)
        Form_Hauptfenster.LBL_Password.Text = sprachDatei.WertLesen(language, "mainLbl2", "", 1024)
        Form_Hauptfenster.lbl_Datum.Text = sprachDatei.WertLesen(language, "mainLbl3", "", 1024)
        Form_Hauptfenster.lbl_Nr.Text = sprachDatei.WertLesen(language, "mainLbl4", "", 1024)
        Form_Hauptfenster.lbl_text.Text = sprachDatei.WertLesen(language, "mainLbl5", "", 1024)
        Form_Hauptfenster.lbl_Nr2.Text = sprachDatei.WertLesen(language, "mainLbl6", "", 1024)
        Form_Hauptfenster.lbl_Liste.Text = sprachDatei.WertLesen(language, "mainLbl7", "", 1024)
        Form_Hauptfenster.lbl_delay.Text = sprachDatei.WertLesen(language, "mainLbl8", "", 1024)
        Form_Hauptfenster.lbl_browserZoom.Text = sprachDatei.WertLesen(language, "mainLbl9", "", 1024)
        Form_Hauptfenster.lbl_tb_visit.Text = sprachDatei.WertLesen(language, "mainLbl10", "", 1024)

        ' Meldungen
        mainBox1a = sprachDatei.WertLesen(language, "mainBox1a", "", 1024)
        ' From here on the method fills message variables, not controls. mainBox1a to mainBox1e
        ' are lettered parts read as separate keys and are not combined here.
        mainBox1b = sprachDatei.WertLesen(language, "mainBox1b", "", 1024)
        mainBox1c = sprachDatei.WertLesen(language, "mainBox1c", "", 1024)
        mainBox1d = sprachDatei.WertLesen(language, "mainBox1d", "", 1024)
        mainBox1e = sprachDatei.WertLesen(language, "mainBox1e", "", 1024)

        ' mainTip2a and mainTip2b are two separate values, like the lettered box texts above.
        mainTip1 = sprachDatei.WertLesen(language, "mainTip1", "", 1024)
        mainTip2a = sprachDatei.WertLesen(language, "mainTip2a", "", 1024)
        mainTip2b = sprachDatei.WertLesen(language, "mainTip2b", "", 1024)

        ' mainError1 to mainError8 map each key straight to the variable of the same name.
        mainError1 = sprachDatei.WertLesen(language, "mainError1", "", 1024)
        mainError2 = sprachDatei.WertLesen(language, "mainError2", "", 1024)
        mainError3 = sprachDatei.WertLesen(language, "mainError3", "", 1024)
        mainError4 = sprachDatei.WertLesen(language, "mainError4", "", 1024)
        mainError5 = sprachDatei.WertLesen(language, "mainError5", "", 1024)
        mainError6 = sprachDatei.WertLesen(language, "mainError6", "", 1024)
        mainError7 = sprachDatei.WertLesen(language, "mainError7", "", 1024)
        mainError8 = sprachDatei.WertLesen(language, "mainError8", "", 1024)

        ' The status strings run from mainStatus1 to mainStatus41 in one unbroken block. The count
        ' is fixed by these lines, so a key beyond 41 in the file is ignored unless a variable and
        ' a line are added.
        mainStatus1 = sprachDatei.WertLesen(language, "mainStatus1", "", 1024)
        mainStatus2 = sprachDatei.WertLesen(language, "mainStatus2", "", 1024)
        mainStatus3 = sprachDatei.WertLesen(language, "mainStatus3", "", 1024)
        mainStatus4 = sprachDatei.WertLesen(language, "mainStatus4", "", 1024)
        mainStatus5 = sprachDatei.WertLesen(language, "mainStatus5", "", 1024)
        mainStatus6 = sprachDatei.WertLesen(language, "mainStatus6", "", 1024)
        mainStatus7 = sprachDatei.WertLesen(language, "mainStatus7", "", 1024)
        mainStatus8 = sprachDatei.WertLesen(language, "mainStatus8", "", 1024)
        mainStatus9 = sprachDatei.WertLesen(language, "mainStatus9", "", 1024)
        mainStatus10 = sprachDatei.WertLesen(language, "mainStatus10", "", 1024)
        mainStatus11 = sprachDatei.WertLesen(language, "mainStatus11", "", 1024)
        mainStatus12 = sprachDatei.WertLesen(language, "mainStatus12", "", 1024)
        mainStatus13 = sprachDatei.WertLesen(language, "mainStatus13", "", 1024)
        mainStatus14 = sprachDatei.WertLesen(language, "mainStatus14", "", 1024)
        mainStatus15 = sprachDatei.WertLesen(language, "mainStatus15", "", 1024)
        mainStatus16 = sprachDatei.WertLesen(language, "mainStatus16", "", 1024)
        mainStatus17 = sprachDatei.WertLesen(language, "mainStatus17", "", 1024)
        mainStatus18 = sprachDatei.WertLesen(language, "mainStatus18", "", 1024)
        mainStatus19 = sprachDatei.WertLesen(language, "mainStatus19", "", 1024)
        mainStatus20 = sprachDatei.WertLesen(language, "mainStatus20", "", 1024)
        mainStatus21 = sprachDatei.WertLesen(language, "mainStatus21", "", 1024)
        mainStatus22 = sprachDatei.WertLesen(language, "mainStatus22", "", 1024)
        mainStatus23 = sprachDatei.WertLesen(language, "mainStatus23", "", 1024)
        mainStatus24 = sprachDatei.WertLesen(language, "mainStatus24", "", 1024)
        mainStatus25 = sprachDatei.WertLesen(language, "mainStatus25", "", 1024)
        mainStatus26 = sprachDatei.WertLesen(language, "mainStatus26", "", 1024)
        mainStatus27 = sprachDatei.WertLesen(language, "mainStatus27", "", 1024)
        mainStatus28 = sprachDatei.WertLesen(language, "mainStatus28", "", 1024)
        mainStatus29 = sprachDatei.WertLesen(language, "mainStatus29", "", 1024)
        mainStatus30 = sprachDatei.WertLesen(language, "mainStatus30", "", 1024)
        mainStatus31 = sprachDatei.WertLesen(language, "mainStatus31", "", 1024)
        mainStatus32 = sprachDatei.WertLesen(language, "mainStatus32", "", 1024)
        mainStatus33 = sprachDatei.WertLesen(language, "mainStatus33", "", 1024)
        mainStatus34 = sprachDatei.WertLesen(language, "mainStatus34", "", 1024)
        mainStatus35 = sprachDatei.WertLesen(language, "mainStatus35", "", 1024)
        mainStatus36 = sprachDatei.WertLesen(language, "mainStatus36", "", 1024)
        mainStatus37 = sprachDatei.WertLesen(language, "mainStatus37", "", 1024)
        mainStatus38 = sprachDatei.WertLesen(language, "mainStatus38", "", 1024)
        mainStatus39 = sprachDatei.WertLesen(language, "mainStatus39", "", 1024)
        mainStatus40 = sprachDatei.WertLesen(language, "mainStatus40", "", 1024)
        mainStatus41 = sprachDatei.WertLesen(language, "mainStatus41", "", 1024)

        ' mainExit and the five mainHistoryError strings follow the same key-equals-variable rule.
        mainExit = sprachDatei.WertLesen(language, "mainExit", "", 1024)
        mainHistoryError1 = sprachDatei.WertLesen(language, "mainHistoryError1", "", 1024)
        mainHistoryError2 = sprachDatei.WertLesen(language, "mainHistoryError2", "", 1024)
        mainHistoryError3 = sprachDatei.WertLesen(language, "mainHistoryError3", "", 1024)
        mainHistoryError4 = sprachDatei.WertLesen(language, "mainHistoryError4", "", 1024)
        mainHistoryError5 = sprachDatei.WertLesen(language, "mainHistoryError5", "", 1024)


        ' mainLoginError1 to mainLoginError6 are read in order.
        mainLoginError1 = sprachDatei.WertLesen(language, "mainLoginError1", "", 1024)
        mainLoginError2 = sprachDatei.WertLesen(language, "mainLoginError2", "", 1024)
        mainLoginError3 = sprachDatei.WertLesen(language, "mainLoginError3", "", 1024)
        mainLoginError4 = sprachDatei.WertLesen(language, "mainLoginError4", "", 1024)
        mainLoginError5 = sprachDatei.WertLesen(language, "mainLoginError5", "", 1024)
        mainLoginError6 = sprachDatei.WertLesen(language, "mainLoginError6", "", 1024)

        ' This is a single key, read once, like every other entry.
        mainZoomError = sprachDatei.WertLesen(language, "mainZoomError", "", 1024)

        ' The three log messages are read separately from the 25 log errors that follow.
        mainLogMsg1 = sprachDatei.WertLesen(language, "mainLogMsg1", "", 1024)
        mainLogMsg2 = sprachDatei.WertLesen(language, "mainLogMsg2", "", 1024)
        mainLogMsg3 = sprachDatei.WertLesen(language, "mainLogMsg3", "", 1024)

        ' mainLogError1 to mainLogError25 are one block. As with the status strings, the highest
        ' number read is set only by these lines.
        mainLogError1 = sprachDatei.WertLesen(language, "mainLogError1", "", 1024)
        mainLogError2 = sprachDatei.WertLesen(language, "mainLogError2", "", 1024)
        mainLogError3 = sprachDatei.WertLesen(language, "mainLogError3", "", 1024)
        mainLogError4 = sprachDatei.WertLesen(language, "mainLogError4", "", 1024)
        mainLogError5 = sprachDatei.WertLesen(language, "mainLogError5", "", 1024)
        mainLogError6 = sprachDatei.WertLesen(language, "mainLogError6", "", 1024)
        mainLogError7 = sprachDatei.WertLesen(language, "mainLogError7", "", 1024)
        mainLogError8 = sprachDatei.WertLesen(language, "mainLogError8", "", 1024)
        mainLogError9 = sprachDatei.WertLesen(language, "mainLogError9", "", 1024)
        mainLogError10 = sprachDatei.WertLesen(language, "mainLogError10", "", 1024)
        mainLogError11 = sprachDatei.WertLesen(language, "mainLogError11", "", 1024)
        mainLogError12 = sprachDatei.WertLesen(language, "mainLogError12", "", 1024)
        mainLogError13 = sprachDatei.WertLesen(language, "mainLogError13", "", 1024)
        mainLogError14 = sprachDatei.WertLesen(language, "mainLogError14", "", 1024)
        mainLogError15 = sprachDatei.WertLesen(language, "mainLogError15", "", 1024)
        mainLogError16 = sprachDatei.WertLesen(language, "mainLogError16", "", 1024)
        mainLogError17 = sprachDatei.WertLesen(language, "mainLogError17", "", 1024)
        mainLogError18 = sprachDatei.WertLesen(language, "mainLogError18", "", 1024)
        mainLogError19 = sprachDatei.WertLesen(language, "mainLogError19", "", 1024)
        mainLogError20 = sprachDatei.WertLesen(language, "mainLogError20", "", 1024)
        mainLogError21 = sprachDatei.WertLesen(language, "mainLogError21", "", 1024)
        mainLogError22 = sprachDatei.WertLesen(language, "mainLogError22", "", 1024)
        mainLogError23 = sprachDatei.WertLesen(language, "mainLogError23", "", 1024)
        mainLogError24 = sprachDatei.WertLesen(language, "mainLogError24", "", 1024)
        mainLogError25 = sprachDatei.WertLesen(language, "mainLogError25", "", 1024)

        ' The load and save texts come in pairs: a plain message and an error message for each
        ' direction.
        mainFileLoad = sprachDatei.WertLesen(language, "mainFileLoad", "", 1024)
        mainFileLoadError = sprachDatei.WertLesen(language, "mainFileLoadError", "", 1024)
        mainFileSave = sprachDatei.WertLesen(language, "mainFileSave", "", 1024)
        mainFileSaveError = sprachDatei.WertLesen(language, "mainFileSaveError", "", 1024)

        ' mainNavMsg is a single key, read once.
        mainNavMsg = sprachDatei.WertLesen(language, "mainNavMsg", "", 1024)

        ' The three mainLogList strings close the main-form section. The entries that follow in
        ' this method only read single keys.
        mainLogList1 = sprachDatei.WertLesen(language, "mainLogList1", "", 1024)
        mainLogList2 = sprachDatei.WertLesen(language, "mainLogList2", "", 1024)
        mainLogList3 = sprachDatei.WertLesen(language, "mainLogList3", "", 1024)


        ' Tbliste
        mainTbList1 = sprachDatei.WertLesen(language, "mainTbList1", "", 1024)

        ' Draginhalt
        mainSelectDatum1 = sprachDatei.WertLesen(language, "mainSelectDatum1", "", 1024)

        ' Warnung bei geändertem DatumFormat
        mainDatumFormatChange = sprachDatei.WertLesen(language, "mainDatumFormatChange", "", 1024)


        ' ---- Blacklist-Form -------
        '
        Form_Blacklist.lbl_info.Text = sprachDatei.WertLesen(language, "blackLbl1", "", 1024)
        ' The blacklist form is translated after all the main-form strings. Like the intro form,
        ' it is reached through its default instance, so it is created if it doesn't exist yet.
        Form_Blacklist.cmd_add.Text = sprachDatei.WertLesen(language, "blackCmdAdd", "", 1024)
        Form_Blacklist.cmd_rueck.Text = sprachDatei.WertLesen(language, "blackCmdRueck", "", 1024)
        ' contMenueDel reads key blackCmdDel, so the key names here don't mirror the control
        ' names.
        Form_Blacklist.contMenueDel.Text = sprachDatei.WertLesen(language, "blackCmdDel", "", 1024)

        ' blackMsg1 to blackMsg3 are stored strings, so they apply only where they are read after
        ' this call.
        blackMsg1 = sprachDatei.WertLesen(language, "blackMsg1", "", 1024)
        blackMsg2 = sprachDatei.WertLesen(language, "blackMsg2", "", 1024)
        blackMsg3 = sprachDatei.WertLesen(language, "blackMsg3", "", 1024)

        ' --- Language-Form ---------

        Form_Einstellungen.lbl_sprachauswahl.Text = sprachDatei.WertLesen(language, "spracheTitel", "", 1024)
        ' This is the last assignment, giving the settings form's cancel button the
        ' spracheCmdRueck text. The method returns nothing and sets no flag, so a caller can't
        ' tell from it whether translation ran or the spracheOk check stopped it.
        Form_Einstellungen.cmd_abbruch.Text = sprachDatei.WertLesen(language, "spracheCmdRueck", "", 1024)

    End Sub

End Module
