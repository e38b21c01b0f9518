Imports Microsoft.Win32

''' <summary>Starts the program in this process, as My.MyApplication does, on a fresh data folder.</summary>
Module App

    Public Data As String
    ''' <summary>The program's default form instances (My.Forms).</summary>
    Public ReadOnly Property Forms As TB_Logger.My.MyProject.MyForms
        Get
            Return TB_Logger.My.MyProject.Forms
        End Get
    End Property
    Public ReadOnly Root As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../.."))

    ''' <summary>The program's data folder (AppPath).</summary>
    Public Function AppFolder() As String
        Return Path.Combine(Data, "tb-logger")
    End Function

    ''' <summary>A fresh data folder and registry; with files, server.ini and language.ini are there already.</summary>
    Public Sub Fresh(Optional withFiles As Boolean = True)
        Close()
        Using software = Registry.CurrentUser.CreateSubKey("Software")
            software.DeleteSubKeyTree("tblogger", False)
        End Using
        Data = Path.Combine(Path.GetTempPath, "tbtest-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(AppFolder)
        Environment.SetEnvironmentVariable("appdata", Data)
        If withFiles Then
            For Each f In {"server.ini", "language.ini"}
                File.Copy(Path.Combine(Root, "src", f), Path.Combine(AppFolder, f))
            Next
        End If
        VersionIni()
        lb_item_black.Items.Clear()
        Registry_Zweig_anlegen("HKCU", "Software", "tblogger")
        Registry_Wert_schreiben("HKCU", "Software\tblogger", "PPday", CStr(Now.Day))
        ' The feedback goes once per installation (the sign-in test clears this).
        Registry_Wert_schreiben("HKCU", "Software\tblogger", "FB", "schon gesendet")
    End Sub

    ''' <summary>The version.ini that the update stand-in serves: the current version, changed by these lines.</summary>
    Public Sub VersionIni(ParamArray lines As String())
        Dim v = Reflection.Assembly.GetAssembly(GetType(Form_Intro)).GetName.Version
        Dim base = {String.Format("version={0:000}.{1:000}.{2:000}", v.Major, v.Minor, v.Revision), "server=001", "language=001"}
        File.WriteAllLines(StateFile("version.ini"), {"[net]"}.Concat(base.Where(Function(b) Not lines.Any(Function(l) l.Split("="c)(0) = b.Split("="c)(0)))).Concat(lines))
    End Sub

    Public Function StateFile(name As String) As String
        Return Path.Combine(Environment.GetEnvironmentVariable("STUB_STATE"), name)
    End Function

    ''' <summary>Closes every window of the program and forgets its state, as at the end of a run.</summary>
    Public Sub Close()
        For Each f In Application.OpenForms.Cast(Of Form).ToList
            f.Hide()
        Next
        Forms.Form_Hauptfenster = Nothing : Forms.Form_Intro = Nothing : Forms.Form_Blacklist = Nothing
        Forms.Form_Einstellungen = Nothing : Forms.Form_BatchResult = Nothing : Forms.Form_Anleitung = Nothing
        Forms.Form_About = Nothing : Forms.Form_Entscheidung = Nothing : Forms.Form_Entscheidung_GC_Archiv = Nothing
        LogLevel = New LogLevelStructure
        IsLogon = False : HistoryRead = False : History = Nothing : language = "GER" : webDateFormat = ""
        Batch = False : BatchC = False : chk_LoadBrowserSperre = False : browserZoomEnable = False
        lv_item_url.Items.Clear() : lv_item_url.Columns.Clear() : dupeCheck.Items.Clear()
    End Sub

    ''' <summary>Starts the program and waits for the main window to be ready.</summary>
    Public Function Start() As Form_Hauptfenster
        Forms.Form_Intro.Show()
        WaitFor(Function() Forms.m_Form_Hauptfenster IsNot Nothing AndAlso Forms.Form_Hauptfenster.Visible AndAlso Forms.Form_Hauptfenster.Status.Text = mainStatus3, "the main window", 60)
        Return Forms.Form_Hauptfenster
    End Function

    ''' <summary>A fresh start, signed in.</summary>
    Public Function SignedIn(Optional user As String = "anna", Optional password As String = "geheim") As Form_Hauptfenster
        Fresh()
        Dim main = Start()
        SignIn(main, user, password)
        Check(IsLogon, "signed in")
        Return main
    End Function

    ''' <summary>Signs in through the program's own Login button.</summary>
    Public Sub SignIn(main As Form_Hauptfenster, Optional user As String = "anna", Optional password As String = "geheim")
        main.TXT_User.Text = user : main.TXT_Password.Text = password
        main.CMD_Logon.PerformClick()
        WaitFor(Function() main.Status.Text = mainStatus3 Or Shown.Count > 0 And Not main.CMD_Logon.Enabled Or main.Frame_Login.Enabled, "the sign-in", 60)
    End Sub

    ''' <summary>The page the main window's browser shows.</summary>
    Public Function Page(main As Form_Hauptfenster) As String
        Return main.oIE.Document.Body.OuterHtml
    End Function

    ''' <summary>A page of the site stand-in, read as a browser of its own (no session).</summary>
    Public Function SitePage(path As String) As String
        Using client As New Net.WebClient
            Return Net.WebUtility.HtmlDecode(client.DownloadString("http://www.geocaching.example" & path)).Replace(vbCr, "")
        End Using
    End Function

    Public Function Setting(name As String) As String
        Return Registry_Wert_lesen("HKCU", "Software\tblogger", name)
    End Function

End Module
