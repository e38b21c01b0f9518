' Holds the program's shared state as module-level fields: record structures, file and path
' settings, batch flags, logging switches, proxy data, page element descriptors and German default
' texts for dialogs and status lines. A Visual Basic module's members are shared, so every form
' and module reads and writes one copy of each field. A value set in one place is seen everywhere
' and is not reset between tasks. Fields without an initializer start as Nothing for strings,
' arrays and objects, and structures start with every field at its default.
Imports System.Windows.Forms

Module Module_Variablen

#Region "Variable"

    ''' <summary>
    ''' Groups seven string fields for one entry of the History array. Dates are kept as text, so
    ''' any date in them has to be parsed before it can be compared as a date.
    ''' </summary>
    Public Structure LogEintrag
        Public Art As String
        Public datum As String
        Public datum2 As String
        Public Guid As String
        Public Luid As String
        Public Titel As String
        Public Land As String
    End Structure

    Public Structure datumFormat
        Public dateDeutsch As String
        Public dateSort As String
    End Structure

    ''' <summary>
    ''' Describes one element by five strings. As a structure it is copied on assignment, so
    ''' changing a copy leaves the shared HT field it came from unchanged.
    ''' </summary>
    Public Structure webButton
        Public Typ As String
        Public Name As String
        Public Value As String
        Public AttributName As String
        Public Ident As String
    End Structure

    ''' <summary>
    ''' Pairs an image file name with a text for one entry of the LogArt array.
    ''' </summary>
    Public Structure webLogart
        Public Bilddatei As String
        Public Text As String
    End Structure

    ''' <summary>
    ''' DownloadItem reads Username, Passwort and Domain, and it sets credentials only when Username
    ''' is not Nothing; Url is not read there.
    ''' </summary>
    Public Structure proxyAccount
        Public Url As String
        Public Domain As String
        Public Username As String
        Public Passwort As String
    End Structure

    ''' <summary>
    ''' Six independent switches, all starting False, so nothing is logged until a flag is set.
    ''' Form_PP checks Log before writing its exit line.
    ''' </summary>
    Public Structure LogLevelStructure
        Public Log As Boolean
        Public LogUpdate As Boolean
        Public LogLogin As Boolean
        Public LogTB As Boolean
        Public LogGC As Boolean
        Public LogHisto As Boolean
    End Structure

    ''' <summary>
    ''' These start as empty strings rather than Nothing, so they can be joined or compared before
    ''' they are set.
    ''' </summary>
    Public ServerFile As String = ""
    Public ServerPath As String = ""
    Public LanguageFile As String = ""
    Public LanguagePath As String = ""
    Public Logpath As String = ""
    Public LogFile As String = ""
    Public ServerUpdatePath As String = ""

    ''' <summary>
    ''' writeLog gets its file path from here. While it is empty, writing a log line fails because
    ''' StreamWriter rejects an empty path.
    ''' </summary>
    Public Logdatei As String = ""
    Public DownloadOk As Boolean = False
    Public AppPath As String = ""
    Public PrgPath As String = ""
    Public urlUmleitung As String = ""


    'Version INI-File
    Public IniVer As String = ""

    'Batchflächenvariablen
    Public Batch As Boolean = False
    ''' <summary>
    ''' BatchAbort, batchItemResult and BatchEntscheidung form one group, and the C-suffixed fields
    ''' below form a parallel group with the same types and start values. Changing or resetting one
    ''' group leaves the other untouched.
    ''' </summary>
    Public BatchAbort As Boolean = False
    Public batchItemResult As String = ""
    Public BatchEntscheidung As Integer = 0

    Public BatchC As Boolean = False
    Public BatchAbortC As Boolean = False
    Public batchItemResultC As String = ""
    Public BatchEntscheidungC As Integer = 0

    ''' <summary>
    ''' These three controls are created when the module is first used and belong to no form here.
    ''' Because they are shared, every caller adds to and reads the same items, and clearing one
    ''' clears it for all.
    ''' </summary>
    Public dupeCheck As ListBox = New ListBox
    Public lv_item_url As ListView = New ListView
    Public lb_item_black As ListBox = New ListBox

    'Browserzoom
    Public browserZoomEnable As Boolean = False

    ''' <summary>
    ''' The enum values match the Windows OLE command constants of the same names, so they can be
    ''' passed straight to an OLE command call and must keep these numbers.
    ''' </summary>
    Public Class OleCmd

        Public Enum OLECMDEXECOPT
            OLECMDEXECOPT_DONTPROMPTUSER = 2
        End Enum

        Public Enum OLECMDID
            OLECMDID_OPTICAL_ZOOM = 63
        End Enum

    End Class
#End Region

    ''' <summary>
    ''' These start as Nothing. Joined with &amp; they act as empty strings, but a method call on
    ''' them throws.
    ''' </summary>
    Public webFormatDatum As String
    Public HistoryDateFormat As String


    ''' <summary>
    ''' Form_PP shows this in its title before the INI version, separated by a dot.
    ''' </summary>
    Public Programmversion As String

    '@ STA CLASS fuer asynchrones Download der WebSeiten
    Public browserReadyState As WebBrowserReadyState ' Property fuer ReadyState
    Public instance As WebBrowser ' Property fuer Instanz einer WebBrowser Komponente

    'Loglevel
    Public LogLevel As LogLevelStructure

    ' hisory
    Public History() As LogEintrag

    'Proxy
    Public ProxyData As New proxyAccount

    'html
    Public HTurlStart As String
    ''' <summary>
    ''' The HTurl strings and the date format strings below stay Nothing until assigned, so calling
    ''' a string method on an unset one throws.
    ''' </summary>
    Public HTurlLogin As String
    Public HTurlMy As String
    Public HTurlLogout As String
    Public HTurlHistory As String
    Public HTurlinventory As String
    Public HTurlCollection As String
    Public HTurlDateFormat As String
    Public HTurlAccountPreferences As String
    Public HTDateFormat As String
    Public HTwebDateFormat As String
    Public webDateFormat As String

    ''' <summary>
    ''' LogArtCount is a separate integer beside the LogArt array, which stays Nothing until it is
    ''' sized; the two fields are independent.
    ''' </summary>
    Public LogArtCount As Integer
    Public LogArt() As webLogart

    Public HTitemPage As String
    Public HTitemTrack As String
    Public HTitemTrackCode As String
    Public HTitemUnknown As String
    Public HTitemNotActive As String
    Public HTitemLocked As String

    Public HTcachePage As String
    Public HTcacheLogPage As String
    Public HTcacheLogID As String
    Public HTcacheNotPublished As String
    Public HTcacheArchived As String
    Public HTcacheTempUnavailable As String
    Public HTcacheNotReviewed As String
    Public HTcachePremiumOnly As String
    Public HTcacheUnknown As String
    Public HTcacheTableGC As String

    Public HTloginIstOkD As String
    Public HTloginIstOkE As String
    Public HTloginStartIstOk As String
    Public HTloginName As webButton
    Public HTloginPassword As webButton
    Public HTloginCookie As webButton
    Public HTloginButton As webButton

    Public HTlogDate As webButton
    Public HTlogDay As webButton
    Public HTlogMonth As webButton
    Public HTlogYear As webButton
    Public HTlogCode As webButton
    Public HTlogText As webButton
    Public HTlogEncrypt As webButton
    ''' <summary>
    ''' The log and cache log groups each have their own date format field with the same default,
    ''' and editing one leaves the other as it is.
    ''' </summary>
    Public HTlogDateformat As String = "ctl00_ContentBody_LogBookPanel1_uxDateFormatHint"
    Public HTlogType As webButton
    Public HTlogButton As webButton
    Public HTlogButton2 As webButton

    Public HTlogCacheType As webButton
    Public HTlogCacheDate As webButton
    Public HTlogCacheDay As webButton
    Public HTlogCacheMonth As webButton
    Public HTlogCacheYear As webButton
    Public HTlogCacheText As webButton
    Public HTlogCacheEncrypt As webButton
    ''' <summary>
    ''' Separate copy of the default held in HTlogDateformat.
    ''' </summary>
    Public HTlogCacheDateformat As String = "ctl00_ContentBody_LogBookPanel1_uxDateFormatHint"
    Public HTlogCacheButton As webButton
    Public HTlogCacheTb As webButton

    Public IsLogon As Boolean = False

    '@Splashform
    Public splashDownload As String = "Wollen sie die Datei herunterladen?"
    ''' <summary>
    ''' splashNeueVersion1 ends and splashNeueVersion2 begins with a space so another text can go
    ''' between them. splashUpdate2 and splashUpdate3 are split the same way.
    ''' </summary>
    Public splashNeueVersion1 As String = "Auf dem Server steht eine neuere Version der "
    Public splashNeueVersion2 As String = " bereit."
    Public splashVerbindlich As String = "Dieses Update ist verbindlich."
    Public splashIEold1 As String = "Der TB-Logger benötigt den Internet Explorer 7 oder größer."
    Public splashIEold2 As String = "Bitte installieren sie den aktuellen Internet Explorer."
    Public splashUpdate1 As String = "Update nicht erfolgreich."
    Public splashUpdate2 As String = "Konnte die Datei "
    Public splashUpdate3 As String = " nicht starten."
    Public splashUpdate4 As String = "Vermutlich liegt der Fehler im Dateipfad."
    Public splashUpdate5 As String = "Bitte die Datei suchen und manuell starten."
    Public splashUpdate6 As String = "Hinweis"

    '@Mainform
    Public mainBox1a As String = "GEOCACHING.COM fordert den Internet Explorer 8 oder größer."
    ''' <summary>
    ''' Each mainBox1 text is a single sentence, and none carries a line break of its own.
    ''' </summary>
    Public mainBox1b As String = "Bitte installieren sie den aktuellen Internet Explorer."
    Public mainBox1c As String = "Sie können den IE8 installieren und trotzdem weiter z.B. den Firefox nutzen."
    Public mainBox1d As String = "Der IE 8 muss leider einfach auf dem Rechner sein, da er benötigte Komponenten mitbringt."
    Public mainBox1e As String = "Fehler"

    Public mainTip1 As String = "Der Logzeitraum ist auf die letzten 2 Jahre begrenzt"
    Public mainTip2a As String = "Wenn gewünscht, wird jeder Seitenaufruf um X Sekunden verzögert."
    Public mainTip2b As String = "Für den Fall das CG.com zu schnelle Aktionen sperrt."

    ''' <summary>
    ''' mainError1 ends and mainError2 begins with a space so a name can go between them, and
    ''' mainError5 also starts with one.
    ''' </summary>
    Public mainError1 As String = "Fataler Fehler. Die "
    Public mainError2 As String = " kann nicht aus dem Web geladen werden."
    Public mainError3 As String = "Wenden sie sich an den Autor."
    Public mainError4 As String = "Fehler"
    Public mainError5 As String = " passt nicht zur Programmversion."
    Public mainError6 As String = "Laden sie die neue Server.ini automatisch herunter."
    Public mainError7 As String = "Fehler beim zuweisen des Feldes."
    Public mainError8 As String = "Bitte das Logging in den Programmeinstellungen aktivieren und das Logfile per Email an den Autor senden."

    ''' <summary>
    ''' Several status texts repeat others word for word: 2 and 6, 8 and 27, 16 and 32, 18 and 33,
    ''' and 19 and 35. Each is its own field, so editing or translating one leaves its twin
    ''' unchanged.
    ''' </summary>
    Public mainStatus1 As String = "Startseite wird geladen"
    Public mainStatus2 As String = "Profileseite wird geladen"
    Public mainStatus3 As String = "fertig"
    Public mainStatus4 As String = "Loginseite wird geladen"
    Public mainStatus5 As String = "Logindaten senden"
    Public mainStatus6 As String = "Profileseite wird geladen"
    Public mainStatus7 As String = "Item ist auf der Blackliste"
    Public mainStatus8 As String = "Loginfehler"
    Public mainStatus9 As String = "Itemseite wird aufgerufen"
    Public mainStatus10 As String = "Itemdaten werden extrahiert"
    Public mainStatus11 As String = "Travelbug nicht vorhanden"
    Public mainStatus12 As String = "Travelbug ist noch nicht aktiviert"
    Public mainStatus13 As String = "history wird geprüft"
    Public mainStatus14 As String = "Batch wurde abgebrochen"
    Public mainStatus15 As String = "Eintrag schon vorhanden"
    Public mainStatus16 As String = "Logseite wird aufgerufen"
    Public mainStatus17 As String = "TB kann nicht retrieved werden"
    Public mainStatus18 As String = "Daten werden gesendet"
    Public mainStatus19 As String = "Fehler CG.com"
    Public mainStatus20 As String = "TB geloggt"
    Public mainStatus21 As String = "TB/GC simuliert geloggt"
    Public mainStatus22 As String = "TB/GC wird verschoben"
    Public mainStatus23 As String = "Loghistorie wird geladen"
    Public mainStatus24 As String = "Loghistorie geladen"
    Public mainStatus25 As String = "Feedback senden"
    Public mainStatus26 As String = "Lese Datumsformat"
    Public mainStatus27 As String = "Loginfehler"
    Public mainStatus28 As String = "Cacheseite wird aufgerufen"
    Public mainStatus29 As String = "Cachedaten werden extrahiert"
    Public mainStatus30 As String = "Cache ist archiviert"
    Public mainStatus31 As String = "Cache existiert nicht"
    Public mainStatus32 As String = "Logseite wird aufgerufen"
    Public mainStatus33 As String = "Daten werden gesendet"
    Public mainStatus34 As String = "Cache geloggt"
    Public mainStatus35 As String = "Fehler CG.com"
    Public mainStatus36 As String = "Cache simuliert geloggt"
    Public mainStatus37 As String = "Cache temporär nicht erreichbar"
    Public mainStatus38 As String = "Cache wurde noch nicht reviewed"
    Public mainStatus39 As String = "Cache ist noch nicht veröffentlicht"
    Public mainStatus40 As String = "Cache ist nur für Premium User"
    Public mainStatus41 As String = "Travelbug ist gesperrt"

    Public mainExit As String = "Wollen sie das Programm wirklich beenden?"

    Public mainHistoryError1 As String = "Fehler beim lesen der History: Titel. Bitte benachrichtigen sie den Autor"
    Public mainHistoryError2 As String = "Fehler beim lesen der History: LUID. Bitte benachrichtigen sie den Autor"
    Public mainHistoryError3 As String = "Fehler beim lesen der History: GUID. Bitte benachrichtigen sie den Autor"
    Public mainHistoryError4 As String = "Fehler beim lesen der History: Datum. Bitte benachrichtigen sie den Autor"
    Public mainHistoryError5 As String = "Warnung"

    ''' <summary>
    ''' mainLoginError1 ends with a colon and a space, ready for a field name to follow.
    ''' </summary>
    Public mainLoginError1 As String = "Neuer Feldname erkannt: "
    Public mainLoginError2 As String = "Es wurden nicht alle Input Felder erkannt."
    Public mainLoginError3 As String = "Bitte vergleichen sie die Feldnamen in der server.ini mit dem Seitenquelltext."
    Public mainLoginError4 As String = "Hinweis"
    Public mainLoginError5 As String = "Es wurden nicht alle Textarea Felder erkannt."
    Public mainLoginError6 As String = "Es wurden nicht alle Select Felder erkannt."

    Public mainZoomError As String = "Wert liegt unter- oder oberhalb der erlaubten Eingabe"

    Public mainLogMsg1 As String = "Bitte einen TB Code eingeben"
    Public mainLogMsg2 As String = "Bitte einen Kommentar eingeben"
    Public mainLogMsg3 As String = "Bitte einen Cache Code eingeben"

    ''' <summary>
    ''' mainLogError1 and the other field errors end with a space, and mainLogError2 begins with
    ''' one, so a field name fits between them.
    ''' </summary>
    Public mainLogError1 As String = "Fehler im Feld Username. "
    Public mainLogError2 As String = " wurde nicht gefunden."
    Public mainLogError3 As String = "Bitte vergleichen sie den Feldnamen in der server.ini mit dem Seitenquelltext."
    Public mainLogError4 As String = "Fehler im Feld Passwort. "
    Public mainLogError5 As String = "Fehler im Feld Cookie. "
    Public mainLogError6 As String = "Fehler im Feld Sendebutton. "
    Public mainLogError7 As String = "Fehler in der Seite von GC.com. Bitte prüfen sie die Feldnamen in der Ini Datei."
    Public mainLogError8 As String = "Fehler beim Login."
    Public mainLogError9 As String = "Fehler beim Login. Befehl kann nicht ausgeführt werden."
    ''' <summary>
    ''' mainLogError10, 11 and 25 match mainStatus11, 12 and 41 word for word but are separate
    ''' fields.
    ''' </summary>
    Public mainLogError10 As String = "Travelbug nicht vorhanden"
    Public mainLogError11 As String = "Travelbug ist noch nicht aktiviert"
    ''' <summary>
    ''' mainLogError12 ends with a space, ready for a value to follow.
    ''' </summary>
    Public mainLogError12 As String = "Es existiert schon min. ein Logbucheintrag vom "
    Public mainLogError13 As String = "Wollen sie den TB / GC erneut loggen? Cancel bricht die Batch ab."
    Public mainLogError14 As String = "Wollen sie den TB / GC erneut loggen?"
    Public mainLogError15 As String = "Fehler im Feld Tag. "
    Public mainLogError16 As String = "Fehler im Feld Monat. "
    Public mainLogError17 As String = "Fehler im Feld Jahr. "
    Public mainLogError18 As String = "Fehler im Feld TB-Code. "
    Public mainLogError19 As String = "Fehler im Feld Logtext. "
    Public mainLogError20 As String = "Fehler im Feld CHK_Encrypt. "
    Public mainLogError21 As String = "Retrieve wird nicht angeboten! Jetzt grabben? "
    Public mainLogError22 As String = "Hinweis"
    Public mainLogError23 As String = "Der TB wurde nicht gefunden"
    Public mainLogError24 As String = "Fehler im Feld Datum. "
    Public mainLogError25 As String = "Travelbug ist gesperrt"

    Public mainFileLoad As String = "Datei laden"
    Public mainFileLoadError As String = "Fehler beim laden der Datei."
    Public mainFileSave As String = "Datei speichern"
    Public mainFileSaveError As String = "Fehler beim speichern der Datei."

    Public mainNavMsg As String = "Fehler beim Aufruf der URL!"

    ''' <summary>
    ''' mainLogList2 repeats mainLogMsg2 as a separate field.
    ''' </summary>
    Public mainLogList1 As String = "Bitte geben sie min. einen TB-Code ein"
    Public mainLogList2 As String = "Bitte einen Kommentar eingeben"
    Public mainLogList3 As String = "Bitte geben sie min. einen Cache-Code ein"

    Public mainTbList1 As String = "Wollen sie die Liste wirklich löschen?"

    Public blackMsg1 As String = "TB/GC Codes sind min. 5-stellig"
    Public blackMsg2 As String = "Ungültige Zeichen im Code. (a-z und 0-9)"
    Public blackMsg3 As String = "Hinweis"

    Public mainSelectDatum1 As String = "Ist die Datumsdarstellung auf GC.COM in deutsch (Tag/Monat/Jahr)?"
    Public mainDatumFormatChange As String = "Das Datumsformat wurde automatisch gewechselt. Monatswert > 12 :-)"

    ''' <summary>
    ''' chk_LoadBrowserSperre, chk_LoadSperre and onLoadSperre are plain shared Booleans that start
    ''' False, and nothing in this module sets or checks them.
    ''' </summary>
    Public chk_LoadBrowserSperre As Boolean = False
    Public chk_LoadSperre As Boolean = False

    ''' <summary>
    ''' language starts as "GER", in line with the German defaults of the texts above.
    ''' </summary>
    Public language As String = "GER"
    ''' <summary>
    ''' answer, Puffer and Lauf1 are shared values starting at 0 or empty. As module fields they
    ''' keep whatever the last caller left in them.
    ''' </summary>
    Public answer As Integer = 0
    Public onLoadSperre As Boolean = False
    Public HistoryRead As Boolean = False
    Public Puffer As String = ""
    Public Lauf1 As Integer = 0


End Module
