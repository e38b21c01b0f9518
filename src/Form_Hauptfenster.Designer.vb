Partial Class Form_Hauptfenster
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Hauptfenster))
        Me.oIE = New System.Windows.Forms.WebBrowser()
        Me.Frame_Login = New System.Windows.Forms.GroupBox()
        Me.CHK_Registry = New System.Windows.Forms.CheckBox()
        Me.CHK_Cookie = New System.Windows.Forms.CheckBox()
        Me.LBL_Password = New System.Windows.Forms.Label()
        Me.LBL_User = New System.Windows.Forms.Label()
        Me.TXT_Password = New System.Windows.Forms.TextBox()
        Me.TXT_User = New System.Windows.Forms.TextBox()
        Me.CMD_Logoff = New System.Windows.Forms.Button()
        Me.CMD_Logon = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.Status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.Menuleiste = New System.Windows.Forms.MenuStrip()
        Me.Mnu_Datei = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Laden = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Speichern = New System.Windows.Forms.ToolStripMenuItem()
        Me.Strich1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Mnu_laden_c = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Speichern_c = New System.Windows.Forms.ToolStripMenuItem()
        Me.Strich2 = New System.Windows.Forms.ToolStripSeparator()
        Me.Mnu_Ende = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Blacklist = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Black_bearbeiten = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Black_bearbeiten_C = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_History = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Hist_zeigen = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Hist_verbergen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.Mnu_Hist_speichern = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CacheListeZeigenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CacheListeVerbergenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.CacheListeInCSVSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Einstellungen = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Sprache = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnu_Verzeichnis = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Fragezeichen = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Anl_Server_ini = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_About = New System.Windows.Forms.ToolStripMenuItem()
        Me.TB_Menu_del = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Mnu_Itm_copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Itm_Del = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HistoryView = New System.Windows.Forms.ListView()
        Me.Datum2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Datum = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Aktion = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TB_Name = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Land = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GUID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.numericZoom = New System.Windows.Forms.NumericUpDown()
        Me.lbl_browserZoom = New System.Windows.Forms.Label()
        Me.chk_showBrowser = New System.Windows.Forms.CheckBox()
        Me.tab_controll_TB_C = New System.Windows.Forms.TabControl()
        Me.TB = New System.Windows.Forms.TabPage()
        Me.Frame_Tbliste = New System.Windows.Forms.GroupBox()
        Me.opt_ext = New System.Windows.Forms.RadioButton()
        Me.opt_std = New System.Windows.Forms.RadioButton()
        Me.lbl_Liste = New System.Windows.Forms.Label()
        Me.lbl_Nr2 = New System.Windows.Forms.Label()
        Me.TBlist_clear = New System.Windows.Forms.Button()
        Me.TBliste_exec = New System.Windows.Forms.Button()
        Me.cmd_add_2_liste = New System.Windows.Forms.Button()
        Me.TBname = New System.Windows.Forms.TextBox()
        Me.TBliste = New System.Windows.Forms.ListBox()
        Me.Frame_Logging = New System.Windows.Forms.GroupBox()
        Me.txt_nummer = New System.Windows.Forms.TextBox()
        Me.chk_Nummer = New System.Windows.Forms.CheckBox()
        Me.opt_move_to_Inventory = New System.Windows.Forms.RadioButton()
        Me.opt_move_to_collection = New System.Windows.Forms.RadioButton()
        Me.lbl_Datum = New System.Windows.Forms.Label()
        Me.lbl_Nr = New System.Windows.Forms.Label()
        Me.lbl_text = New System.Windows.Forms.Label()
        Me.chk_history = New System.Windows.Forms.CheckBox()
        Me.TXT_TB = New System.Windows.Forms.TextBox()
        Me.CHK_Debug = New System.Windows.Forms.CheckBox()
        Me.opt_action4 = New System.Windows.Forms.RadioButton()
        Me.CMD_Send = New System.Windows.Forms.Button()
        Me.opt_action2 = New System.Windows.Forms.RadioButton()
        Me.CHK_Encrypt = New System.Windows.Forms.CheckBox()
        Me.opt_action3 = New System.Windows.Forms.RadioButton()
        Me.opt_action1 = New System.Windows.Forms.RadioButton()
        Me.TXT_Eintrag = New System.Windows.Forms.TextBox()
        Me.Logdatum = New System.Windows.Forms.DateTimePicker()
        Me.GC = New System.Windows.Forms.TabPage()
        Me.Frame_Cacheliste = New System.Windows.Forms.GroupBox()
        Me.opt_ext_c = New System.Windows.Forms.RadioButton()
        Me.opt_std_c = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CacheList_clear = New System.Windows.Forms.Button()
        Me.CacheListe_exec = New System.Windows.Forms.Button()
        Me.cmd_add_2_liste_c = New System.Windows.Forms.Button()
        Me.CacheName = New System.Windows.Forms.TextBox()
        Me.CacheListe = New System.Windows.Forms.ListBox()
        Me.Cache_Menu_del = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Frame_Logging_GC = New System.Windows.Forms.GroupBox()
        Me.txt_nummer_c = New System.Windows.Forms.TextBox()
        Me.chk_Nummer_c = New System.Windows.Forms.CheckBox()
        Me.lbl_tb_visit = New System.Windows.Forms.Label()
        Me.txt_gc_visit = New System.Windows.Forms.TextBox()
        Me.opt_action_c5 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txt_gc = New System.Windows.Forms.TextBox()
        Me.CHK_Debug_c = New System.Windows.Forms.CheckBox()
        Me.opt_action_c4 = New System.Windows.Forms.RadioButton()
        Me.CMD_Send_c = New System.Windows.Forms.Button()
        Me.opt_action_c2 = New System.Windows.Forms.RadioButton()
        Me.CHK_Encrypt_c = New System.Windows.Forms.CheckBox()
        Me.opt_action_c3 = New System.Windows.Forms.RadioButton()
        Me.opt_action_c1 = New System.Windows.Forms.RadioButton()
        Me.TXT_Eintrag_c = New System.Windows.Forms.TextBox()
        Me.Logdatum_c = New System.Windows.Forms.DateTimePicker()
        Me.Liste_abort = New System.Windows.Forms.Button()
        Me.lbl_delay = New System.Windows.Forms.Label()
        Me.Nummer = New System.Windows.Forms.NumericUpDown()
        Me.Frame_Login.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.Menuleiste.SuspendLayout()
        Me.TB_Menu_del.SuspendLayout()
        CType(Me.numericZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab_controll_TB_C.SuspendLayout()
        Me.TB.SuspendLayout()
        Me.Frame_Tbliste.SuspendLayout()
        Me.Frame_Logging.SuspendLayout()
        Me.GC.SuspendLayout()
        Me.Frame_Cacheliste.SuspendLayout()
        Me.Cache_Menu_del.SuspendLayout()
        Me.Frame_Logging_GC.SuspendLayout()
        CType(Me.Nummer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'oIE
        '
        Me.oIE.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.oIE.Location = New System.Drawing.Point(14, 354)
        Me.oIE.MinimumSize = New System.Drawing.Size(20, 20)
        Me.oIE.Name = "oIE"
        Me.oIE.Size = New System.Drawing.Size(851, 230)
        Me.oIE.TabIndex = 1
        '
        'Frame_Login
        '
        Me.Frame_Login.Controls.Add(Me.CHK_Registry)
        Me.Frame_Login.Controls.Add(Me.CHK_Cookie)
        Me.Frame_Login.Controls.Add(Me.LBL_Password)
        Me.Frame_Login.Controls.Add(Me.LBL_User)
        Me.Frame_Login.Controls.Add(Me.TXT_Password)
        Me.Frame_Login.Controls.Add(Me.TXT_User)
        Me.Frame_Login.Controls.Add(Me.CMD_Logoff)
        Me.Frame_Login.Controls.Add(Me.CMD_Logon)
        Me.Frame_Login.Location = New System.Drawing.Point(10, 27)
        Me.Frame_Login.Name = "Frame_Login"
        Me.Frame_Login.Size = New System.Drawing.Size(855, 45)
        Me.Frame_Login.TabIndex = 9
        Me.Frame_Login.TabStop = False
        Me.Frame_Login.Text = "Logindaten"
        '
        'CHK_Registry
        '
        Me.CHK_Registry.AutoSize = True
        Me.CHK_Registry.Location = New System.Drawing.Point(649, 17)
        Me.CHK_Registry.Name = "CHK_Registry"
        Me.CHK_Registry.Size = New System.Drawing.Size(182, 17)
        Me.CHK_Registry.TabIndex = 17
        Me.CHK_Registry.Text = "Passwort verschlüsselt speichern"
        Me.CHK_Registry.UseVisualStyleBackColor = True
        '
        'CHK_Cookie
        '
        Me.CHK_Cookie.AutoSize = True
        Me.CHK_Cookie.Enabled = False
        Me.CHK_Cookie.Location = New System.Drawing.Point(489, 18)
        Me.CHK_Cookie.Name = "CHK_Cookie"
        Me.CHK_Cookie.Size = New System.Drawing.Size(144, 17)
        Me.CHK_Cookie.TabIndex = 16
        Me.CHK_Cookie.Text = "Login per Cookie merken"
        Me.CHK_Cookie.UseVisualStyleBackColor = True
        '
        'LBL_Password
        '
        Me.LBL_Password.AutoSize = True
        Me.LBL_Password.Location = New System.Drawing.Point(175, 21)
        Me.LBL_Password.Name = "LBL_Password"
        Me.LBL_Password.Size = New System.Drawing.Size(50, 13)
        Me.LBL_Password.TabIndex = 15
        Me.LBL_Password.Text = "Passwort"
        Me.LBL_Password.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LBL_User
        '
        Me.LBL_User.AutoSize = True
        Me.LBL_User.Location = New System.Drawing.Point(14, 20)
        Me.LBL_User.Name = "LBL_User"
        Me.LBL_User.Size = New System.Drawing.Size(55, 13)
        Me.LBL_User.TabIndex = 14
        Me.LBL_User.Text = "Username"
        Me.LBL_User.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TXT_Password
        '
        Me.TXT_Password.Enabled = False
        Me.TXT_Password.Location = New System.Drawing.Point(227, 15)
        Me.TXT_Password.Name = "TXT_Password"
        Me.TXT_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TXT_Password.Size = New System.Drawing.Size(94, 20)
        Me.TXT_Password.TabIndex = 13
        '
        'TXT_User
        '
        Me.TXT_User.Enabled = False
        Me.TXT_User.Location = New System.Drawing.Point(75, 15)
        Me.TXT_User.Name = "TXT_User"
        Me.TXT_User.Size = New System.Drawing.Size(94, 20)
        Me.TXT_User.TabIndex = 12
        '
        'CMD_Logoff
        '
        Me.CMD_Logoff.Enabled = False
        Me.CMD_Logoff.Location = New System.Drawing.Point(403, 15)
        Me.CMD_Logoff.Name = "CMD_Logoff"
        Me.CMD_Logoff.Size = New System.Drawing.Size(68, 22)
        Me.CMD_Logoff.TabIndex = 11
        Me.CMD_Logoff.Text = "Logoff"
        Me.CMD_Logoff.UseVisualStyleBackColor = True
        '
        'CMD_Logon
        '
        Me.CMD_Logon.Enabled = False
        Me.CMD_Logon.Location = New System.Drawing.Point(329, 15)
        Me.CMD_Logon.Name = "CMD_Logon"
        Me.CMD_Logon.Size = New System.Drawing.Size(68, 22)
        Me.CMD_Logon.TabIndex = 9
        Me.CMD_Logon.Text = "Login"
        Me.CMD_Logon.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Status, Me.ProgressBar1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 589)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(877, 36)
        Me.StatusStrip1.TabIndex = 11
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'Status
        '
        Me.Status.AutoSize = False
        Me.Status.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Status.Name = "Status"
        Me.Status.Size = New System.Drawing.Size(350, 31)
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ProgressBar1.AutoSize = False
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(300, 30)
        '
        'Menuleiste
        '
        Me.Menuleiste.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_Datei, Me.Mnu_Blacklist, Me.Mnu_History, Me.Mnu_Einstellungen, Me.Mnu_Fragezeichen})
        Me.Menuleiste.Location = New System.Drawing.Point(0, 0)
        Me.Menuleiste.Name = "Menuleiste"
        Me.Menuleiste.Size = New System.Drawing.Size(877, 24)
        Me.Menuleiste.TabIndex = 12
        '
        'Mnu_Datei
        '
        Me.Mnu_Datei.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_Laden, Me.Mnu_Speichern, Me.Strich1, Me.Mnu_laden_c, Me.Mnu_Speichern_c, Me.Strich2, Me.Mnu_Ende})
        Me.Mnu_Datei.Name = "Mnu_Datei"
        Me.Mnu_Datei.Size = New System.Drawing.Size(46, 20)
        Me.Mnu_Datei.Text = "&Datei"
        '
        'Mnu_Laden
        '
        Me.Mnu_Laden.Name = "Mnu_Laden"
        Me.Mnu_Laden.Size = New System.Drawing.Size(190, 22)
        Me.Mnu_Laden.Text = "TB-Liste laden"
        Me.Mnu_Laden.Visible = False
        '
        'Mnu_Speichern
        '
        Me.Mnu_Speichern.Name = "Mnu_Speichern"
        Me.Mnu_Speichern.Size = New System.Drawing.Size(190, 22)
        Me.Mnu_Speichern.Text = "TB-Liste speichern"
        Me.Mnu_Speichern.Visible = False
        '
        'Strich1
        '
        Me.Strich1.Name = "Strich1"
        Me.Strich1.Size = New System.Drawing.Size(187, 6)
        Me.Strich1.Visible = False
        '
        'Mnu_laden_c
        '
        Me.Mnu_laden_c.Enabled = False
        Me.Mnu_laden_c.Name = "Mnu_laden_c"
        Me.Mnu_laden_c.Size = New System.Drawing.Size(190, 22)
        Me.Mnu_laden_c.Text = "Cache-Liste laden"
        Me.Mnu_laden_c.Visible = False
        '
        'Mnu_Speichern_c
        '
        Me.Mnu_Speichern_c.Enabled = False
        Me.Mnu_Speichern_c.Name = "Mnu_Speichern_c"
        Me.Mnu_Speichern_c.Size = New System.Drawing.Size(190, 22)
        Me.Mnu_Speichern_c.Text = "Cache-Liste speichern"
        Me.Mnu_Speichern_c.Visible = False
        '
        'Strich2
        '
        Me.Strich2.Name = "Strich2"
        Me.Strich2.Size = New System.Drawing.Size(187, 6)
        Me.Strich2.Visible = False
        '
        'Mnu_Ende
        '
        Me.Mnu_Ende.Name = "Mnu_Ende"
        Me.Mnu_Ende.Size = New System.Drawing.Size(190, 22)
        Me.Mnu_Ende.Text = "&Ende"
        '
        'Mnu_Blacklist
        '
        Me.Mnu_Blacklist.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_Black_bearbeiten, Me.Mnu_Black_bearbeiten_C})
        Me.Mnu_Blacklist.Name = "Mnu_Blacklist"
        Me.Mnu_Blacklist.Size = New System.Drawing.Size(75, 20)
        Me.Mnu_Blacklist.Text = "Blacklisten"
        '
        'Mnu_Black_bearbeiten
        '
        Me.Mnu_Black_bearbeiten.Name = "Mnu_Black_bearbeiten"
        Me.Mnu_Black_bearbeiten.Size = New System.Drawing.Size(195, 22)
        Me.Mnu_Black_bearbeiten.Text = "TB-Liste bearbeiten"
        '
        'Mnu_Black_bearbeiten_C
        '
        Me.Mnu_Black_bearbeiten_C.Enabled = False
        Me.Mnu_Black_bearbeiten_C.Name = "Mnu_Black_bearbeiten_C"
        Me.Mnu_Black_bearbeiten_C.Size = New System.Drawing.Size(195, 22)
        Me.Mnu_Black_bearbeiten_C.Text = "Cache-Liste bearbeiten"
        '
        'Mnu_History
        '
        Me.Mnu_History.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_Hist_zeigen, Me.Mnu_Hist_verbergen, Me.ToolStripSeparator2, Me.Mnu_Hist_speichern, Me.ToolStripSeparator3, Me.CacheListeZeigenToolStripMenuItem, Me.CacheListeVerbergenToolStripMenuItem, Me.ToolStripSeparator4, Me.CacheListeInCSVSpeichernToolStripMenuItem})
        Me.Mnu_History.Name = "Mnu_History"
        Me.Mnu_History.Size = New System.Drawing.Size(57, 20)
        Me.Mnu_History.Text = "History"
        Me.Mnu_History.Visible = False
        '
        'Mnu_Hist_zeigen
        '
        Me.Mnu_Hist_zeigen.Name = "Mnu_Hist_zeigen"
        Me.Mnu_Hist_zeigen.Size = New System.Drawing.Size(227, 22)
        Me.Mnu_Hist_zeigen.Text = "TB-Liste zeigen"
        '
        'Mnu_Hist_verbergen
        '
        Me.Mnu_Hist_verbergen.Enabled = False
        Me.Mnu_Hist_verbergen.Name = "Mnu_Hist_verbergen"
        Me.Mnu_Hist_verbergen.Size = New System.Drawing.Size(227, 22)
        Me.Mnu_Hist_verbergen.Text = "TB-Liste verbergen"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(224, 6)
        '
        'Mnu_Hist_speichern
        '
        Me.Mnu_Hist_speichern.Name = "Mnu_Hist_speichern"
        Me.Mnu_Hist_speichern.Size = New System.Drawing.Size(227, 22)
        Me.Mnu_Hist_speichern.Text = "TB-Liste in CSV speichern"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(224, 6)
        '
        'CacheListeZeigenToolStripMenuItem
        '
        Me.CacheListeZeigenToolStripMenuItem.Enabled = False
        Me.CacheListeZeigenToolStripMenuItem.Name = "CacheListeZeigenToolStripMenuItem"
        Me.CacheListeZeigenToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.CacheListeZeigenToolStripMenuItem.Text = "Cache-Liste zeigen"
        Me.CacheListeZeigenToolStripMenuItem.Visible = False
        '
        'CacheListeVerbergenToolStripMenuItem
        '
        Me.CacheListeVerbergenToolStripMenuItem.Enabled = False
        Me.CacheListeVerbergenToolStripMenuItem.Name = "CacheListeVerbergenToolStripMenuItem"
        Me.CacheListeVerbergenToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.CacheListeVerbergenToolStripMenuItem.Text = "Cache-Liste verbergen"
        Me.CacheListeVerbergenToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(224, 6)
        '
        'CacheListeInCSVSpeichernToolStripMenuItem
        '
        Me.CacheListeInCSVSpeichernToolStripMenuItem.Enabled = False
        Me.CacheListeInCSVSpeichernToolStripMenuItem.Name = "CacheListeInCSVSpeichernToolStripMenuItem"
        Me.CacheListeInCSVSpeichernToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.CacheListeInCSVSpeichernToolStripMenuItem.Text = "Cache-Liste in CSV speichern"
        Me.CacheListeInCSVSpeichernToolStripMenuItem.Visible = False
        '
        'Mnu_Einstellungen
        '
        Me.Mnu_Einstellungen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_Sprache, Me.ToolStripSeparator1, Me.mnu_Verzeichnis})
        Me.Mnu_Einstellungen.Name = "Mnu_Einstellungen"
        Me.Mnu_Einstellungen.Size = New System.Drawing.Size(90, 20)
        Me.Mnu_Einstellungen.Text = "Einstellungen"
        '
        'Mnu_Sprache
        '
        Me.Mnu_Sprache.Name = "Mnu_Sprache"
        Me.Mnu_Sprache.Size = New System.Drawing.Size(211, 22)
        Me.Mnu_Sprache.Text = "Programmeinstellungen"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(208, 6)
        '
        'mnu_Verzeichnis
        '
        Me.mnu_Verzeichnis.Name = "mnu_Verzeichnis"
        Me.mnu_Verzeichnis.Size = New System.Drawing.Size(211, 22)
        Me.mnu_Verzeichnis.Text = "Datenverzeichnis aufrufen"
        '
        'Mnu_Fragezeichen
        '
        Me.Mnu_Fragezeichen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_Anl_Server_ini, Me.Mnu_About})
        Me.Mnu_Fragezeichen.Name = "Mnu_Fragezeichen"
        Me.Mnu_Fragezeichen.Size = New System.Drawing.Size(24, 20)
        Me.Mnu_Fragezeichen.Text = "?"
        '
        'Mnu_Anl_Server_ini
        '
        Me.Mnu_Anl_Server_ini.Name = "Mnu_Anl_Server_ini"
        Me.Mnu_Anl_Server_ini.Size = New System.Drawing.Size(176, 22)
        Me.Mnu_Anl_Server_ini.Text = "Anleitung server.ini"
        '
        'Mnu_About
        '
        Me.Mnu_About.Name = "Mnu_About"
        Me.Mnu_About.Size = New System.Drawing.Size(176, 22)
        Me.Mnu_About.Text = "about"
        '
        'TB_Menu_del
        '
        Me.TB_Menu_del.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_Itm_copy, Me.Mnu_Itm_Del})
        Me.TB_Menu_del.Name = "Menu_del"
        Me.TB_Menu_del.Size = New System.Drawing.Size(121, 48)
        '
        'Mnu_Itm_copy
        '
        Me.Mnu_Itm_copy.Name = "Mnu_Itm_copy"
        Me.Mnu_Itm_copy.Size = New System.Drawing.Size(120, 22)
        Me.Mnu_Itm_copy.Text = "kopieren"
        '
        'Mnu_Itm_Del
        '
        Me.Mnu_Itm_Del.Name = "Mnu_Itm_Del"
        Me.Mnu_Itm_Del.Size = New System.Drawing.Size(120, 22)
        Me.Mnu_Itm_Del.Text = "löschen"
        '
        'HistoryView
        '
        Me.HistoryView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Datum2, Me.Datum, Me.Aktion, Me.TB_Name, Me.Land, Me.GUID})
        Me.HistoryView.Location = New System.Drawing.Point(13, 42)
        Me.HistoryView.Name = "HistoryView"
        Me.HistoryView.Size = New System.Drawing.Size(852, 542)
        Me.HistoryView.TabIndex = 14
        Me.HistoryView.UseCompatibleStateImageBehavior = False
        Me.HistoryView.View = System.Windows.Forms.View.Details
        Me.HistoryView.Visible = False
        '
        'Datum2
        '
        Me.Datum2.DisplayIndex = 4
        Me.Datum2.Text = "Datum2"
        Me.Datum2.Width = 0
        '
        'Datum
        '
        Me.Datum.DisplayIndex = 0
        Me.Datum.Text = "Datum"
        Me.Datum.Width = 70
        '
        'Aktion
        '
        Me.Aktion.DisplayIndex = 1
        Me.Aktion.Text = "Aktion"
        Me.Aktion.Width = 100
        '
        'TB_Name
        '
        Me.TB_Name.DisplayIndex = 2
        Me.TB_Name.Text = "TB Name"
        Me.TB_Name.Width = 350
        '
        'Land
        '
        Me.Land.DisplayIndex = 3
        Me.Land.Text = "Land"
        Me.Land.Width = 150
        '
        'GUID
        '
        Me.GUID.Text = "TBGUID"
        Me.GUID.Width = 150
        '
        'numericZoom
        '
        Me.numericZoom.Location = New System.Drawing.Point(197, 325)
        Me.numericZoom.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numericZoom.Name = "numericZoom"
        Me.numericZoom.Size = New System.Drawing.Size(37, 20)
        Me.numericZoom.TabIndex = 18
        Me.numericZoom.Value = New Decimal(New Integer() {84, 0, 0, 0})
        '
        'lbl_browserZoom
        '
        Me.lbl_browserZoom.AutoSize = True
        Me.lbl_browserZoom.Location = New System.Drawing.Point(116, 327)
        Me.lbl_browserZoom.Name = "lbl_browserZoom"
        Me.lbl_browserZoom.Size = New System.Drawing.Size(75, 13)
        Me.lbl_browserZoom.TabIndex = 19
        Me.lbl_browserZoom.Text = "Browser Zoom"
        '
        'chk_showBrowser
        '
        Me.chk_showBrowser.AutoSize = True
        Me.chk_showBrowser.Checked = True
        Me.chk_showBrowser.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_showBrowser.Location = New System.Drawing.Point(12, 326)
        Me.chk_showBrowser.Name = "chk_showBrowser"
        Me.chk_showBrowser.Size = New System.Drawing.Size(98, 17)
        Me.chk_showBrowser.TabIndex = 20
        Me.chk_showBrowser.Text = "Browser zeigen"
        Me.chk_showBrowser.UseVisualStyleBackColor = True
        '
        'tab_controll_TB_C
        '
        Me.tab_controll_TB_C.Controls.Add(Me.TB)
        Me.tab_controll_TB_C.Controls.Add(Me.GC)
        Me.tab_controll_TB_C.Location = New System.Drawing.Point(10, 78)
        Me.tab_controll_TB_C.Name = "tab_controll_TB_C"
        Me.tab_controll_TB_C.SelectedIndex = 0
        Me.tab_controll_TB_C.Size = New System.Drawing.Size(852, 238)
        Me.tab_controll_TB_C.TabIndex = 21
        '
        'TB
        '
        Me.TB.Controls.Add(Me.Frame_Tbliste)
        Me.TB.Controls.Add(Me.Frame_Logging)
        Me.TB.Location = New System.Drawing.Point(4, 22)
        Me.TB.Name = "TB"
        Me.TB.Padding = New System.Windows.Forms.Padding(3)
        Me.TB.Size = New System.Drawing.Size(844, 212)
        Me.TB.TabIndex = 0
        Me.TB.Text = "TB/GC"
        Me.TB.UseVisualStyleBackColor = True
        '
        'Frame_Tbliste
        '
        Me.Frame_Tbliste.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Frame_Tbliste.Controls.Add(Me.opt_ext)
        Me.Frame_Tbliste.Controls.Add(Me.opt_std)
        Me.Frame_Tbliste.Controls.Add(Me.lbl_Liste)
        Me.Frame_Tbliste.Controls.Add(Me.lbl_Nr2)
        Me.Frame_Tbliste.Controls.Add(Me.TBlist_clear)
        Me.Frame_Tbliste.Controls.Add(Me.TBliste_exec)
        Me.Frame_Tbliste.Controls.Add(Me.cmd_add_2_liste)
        Me.Frame_Tbliste.Controls.Add(Me.TBname)
        Me.Frame_Tbliste.Controls.Add(Me.TBliste)
        Me.Frame_Tbliste.Location = New System.Drawing.Point(480, 2)
        Me.Frame_Tbliste.Name = "Frame_Tbliste"
        Me.Frame_Tbliste.Size = New System.Drawing.Size(369, 210)
        Me.Frame_Tbliste.TabIndex = 14
        Me.Frame_Tbliste.TabStop = False
        Me.Frame_Tbliste.Text = "TB-Liste"
        Me.Frame_Tbliste.Visible = False
        '
        'opt_ext
        '
        Me.opt_ext.AutoSize = True
        Me.opt_ext.Location = New System.Drawing.Point(110, 178)
        Me.opt_ext.Name = "opt_ext"
        Me.opt_ext.Size = New System.Drawing.Size(217, 17)
        Me.opt_ext.TabIndex = 20
        Me.opt_ext.Text = "mit optionalen Textzeilen ( %@% im Text)"
        Me.opt_ext.UseVisualStyleBackColor = True
        '
        'opt_std
        '
        Me.opt_std.AutoSize = True
        Me.opt_std.Checked = True
        Me.opt_std.Location = New System.Drawing.Point(7, 178)
        Me.opt_std.Name = "opt_std"
        Me.opt_std.Size = New System.Drawing.Size(97, 17)
        Me.opt_std.TabIndex = 19
        Me.opt_std.TabStop = True
        Me.opt_std.Text = "ein Text für alle"
        Me.opt_std.UseVisualStyleBackColor = True
        '
        'lbl_Liste
        '
        Me.lbl_Liste.AutoSize = True
        Me.lbl_Liste.Location = New System.Drawing.Point(105, 12)
        Me.lbl_Liste.Name = "lbl_Liste"
        Me.lbl_Liste.Size = New System.Drawing.Size(52, 13)
        Me.lbl_Liste.TabIndex = 15
        Me.lbl_Liste.Text = "Item-Liste"
        '
        'lbl_Nr2
        '
        Me.lbl_Nr2.AutoSize = True
        Me.lbl_Nr2.Location = New System.Drawing.Point(5, 16)
        Me.lbl_Nr2.Name = "lbl_Nr2"
        Me.lbl_Nr2.Size = New System.Drawing.Size(38, 13)
        Me.lbl_Nr2.TabIndex = 14
        Me.lbl_Nr2.Text = "TB-Nr."
        Me.lbl_Nr2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TBlist_clear
        '
        Me.TBlist_clear.Location = New System.Drawing.Point(5, 110)
        Me.TBlist_clear.Name = "TBlist_clear"
        Me.TBlist_clear.Size = New System.Drawing.Size(80, 24)
        Me.TBlist_clear.TabIndex = 4
        Me.TBlist_clear.Text = "Liste löschen"
        Me.TBlist_clear.UseVisualStyleBackColor = True
        '
        'TBliste_exec
        '
        Me.TBliste_exec.Location = New System.Drawing.Point(5, 140)
        Me.TBliste_exec.Name = "TBliste_exec"
        Me.TBliste_exec.Size = New System.Drawing.Size(92, 24)
        Me.TBliste_exec.TabIndex = 3
        Me.TBliste_exec.Text = "ausführen"
        Me.TBliste_exec.UseVisualStyleBackColor = True
        '
        'cmd_add_2_liste
        '
        Me.cmd_add_2_liste.Location = New System.Drawing.Point(5, 80)
        Me.cmd_add_2_liste.Name = "cmd_add_2_liste"
        Me.cmd_add_2_liste.Size = New System.Drawing.Size(80, 24)
        Me.cmd_add_2_liste.TabIndex = 2
        Me.cmd_add_2_liste.Text = "hinzufügen"
        Me.cmd_add_2_liste.UseVisualStyleBackColor = True
        '
        'TBname
        '
        Me.TBname.Location = New System.Drawing.Point(5, 35)
        Me.TBname.Multiline = True
        Me.TBname.Name = "TBname"
        Me.TBname.Size = New System.Drawing.Size(80, 40)
        Me.TBname.TabIndex = 1
        '
        'TBliste
        '
        Me.TBliste.ContextMenuStrip = Me.TB_Menu_del
        Me.TBliste.FormattingEnabled = True
        Me.TBliste.Location = New System.Drawing.Point(105, 28)
        Me.TBliste.Name = "TBliste"
        Me.TBliste.Size = New System.Drawing.Size(73, 134)
        Me.TBliste.Sorted = True
        Me.TBliste.TabIndex = 0
        '
        'Frame_Logging
        '
        Me.Frame_Logging.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Frame_Logging.Controls.Add(Me.txt_nummer)
        Me.Frame_Logging.Controls.Add(Me.chk_Nummer)
        Me.Frame_Logging.Controls.Add(Me.opt_move_to_Inventory)
        Me.Frame_Logging.Controls.Add(Me.opt_move_to_collection)
        Me.Frame_Logging.Controls.Add(Me.lbl_Datum)
        Me.Frame_Logging.Controls.Add(Me.lbl_Nr)
        Me.Frame_Logging.Controls.Add(Me.lbl_text)
        Me.Frame_Logging.Controls.Add(Me.chk_history)
        Me.Frame_Logging.Controls.Add(Me.TXT_TB)
        Me.Frame_Logging.Controls.Add(Me.CHK_Debug)
        Me.Frame_Logging.Controls.Add(Me.opt_action4)
        Me.Frame_Logging.Controls.Add(Me.CMD_Send)
        Me.Frame_Logging.Controls.Add(Me.opt_action2)
        Me.Frame_Logging.Controls.Add(Me.CHK_Encrypt)
        Me.Frame_Logging.Controls.Add(Me.opt_action3)
        Me.Frame_Logging.Controls.Add(Me.opt_action1)
        Me.Frame_Logging.Controls.Add(Me.TXT_Eintrag)
        Me.Frame_Logging.Controls.Add(Me.Logdatum)
        Me.Frame_Logging.Location = New System.Drawing.Point(0, 2)
        Me.Frame_Logging.Name = "Frame_Logging"
        Me.Frame_Logging.Size = New System.Drawing.Size(480, 210)
        Me.Frame_Logging.TabIndex = 11
        Me.Frame_Logging.TabStop = False
        Me.Frame_Logging.Text = "Einzelner TB"
        Me.Frame_Logging.Visible = False
        '
        'txt_nummer
        '
        Me.txt_nummer.Location = New System.Drawing.Point(325, 167)
        Me.txt_nummer.Name = "txt_nummer"
        Me.txt_nummer.Size = New System.Drawing.Size(56, 20)
        Me.txt_nummer.TabIndex = 18
        Me.txt_nummer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chk_Nummer
        '
        Me.chk_Nummer.AutoSize = True
        Me.chk_Nummer.Location = New System.Drawing.Point(137, 169)
        Me.chk_Nummer.Name = "chk_Nummer"
        Me.chk_Nummer.Size = New System.Drawing.Size(182, 17)
        Me.chk_Nummer.TabIndex = 17
        Me.chk_Nummer.Text = "laufende Nummer ( %N% im Text)"
        Me.chk_Nummer.UseVisualStyleBackColor = True
        '
        'opt_move_to_Inventory
        '
        Me.opt_move_to_Inventory.AutoSize = True
        Me.opt_move_to_Inventory.Location = New System.Drawing.Point(14, 149)
        Me.opt_move_to_Inventory.Name = "opt_move_to_Inventory"
        Me.opt_move_to_Inventory.Size = New System.Drawing.Size(110, 17)
        Me.opt_move_to_Inventory.TabIndex = 16
        Me.opt_move_to_Inventory.Text = "move to Inventory"
        Me.opt_move_to_Inventory.UseVisualStyleBackColor = True
        '
        'opt_move_to_collection
        '
        Me.opt_move_to_collection.AutoSize = True
        Me.opt_move_to_collection.Location = New System.Drawing.Point(14, 126)
        Me.opt_move_to_collection.Name = "opt_move_to_collection"
        Me.opt_move_to_collection.Size = New System.Drawing.Size(112, 17)
        Me.opt_move_to_collection.TabIndex = 15
        Me.opt_move_to_collection.Text = "move to Collection"
        Me.opt_move_to_collection.UseVisualStyleBackColor = True
        '
        'lbl_Datum
        '
        Me.lbl_Datum.AutoSize = True
        Me.lbl_Datum.Location = New System.Drawing.Point(84, 15)
        Me.lbl_Datum.Name = "lbl_Datum"
        Me.lbl_Datum.Size = New System.Drawing.Size(54, 13)
        Me.lbl_Datum.TabIndex = 14
        Me.lbl_Datum.Text = "Logdatum"
        '
        'lbl_Nr
        '
        Me.lbl_Nr.AutoSize = True
        Me.lbl_Nr.Location = New System.Drawing.Point(174, 15)
        Me.lbl_Nr.Name = "lbl_Nr"
        Me.lbl_Nr.Size = New System.Drawing.Size(63, 13)
        Me.lbl_Nr.TabIndex = 13
        Me.lbl_Nr.Text = "TB-Nummer"
        '
        'lbl_text
        '
        Me.lbl_text.AutoSize = True
        Me.lbl_text.Location = New System.Drawing.Point(250, 15)
        Me.lbl_text.Name = "lbl_text"
        Me.lbl_text.Size = New System.Drawing.Size(42, 13)
        Me.lbl_text.TabIndex = 12
        Me.lbl_text.Text = "Logtext"
        '
        'chk_history
        '
        Me.chk_history.AutoSize = True
        Me.chk_history.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.chk_history.Location = New System.Drawing.Point(137, 110)
        Me.chk_history.Name = "chk_history"
        Me.chk_history.Size = New System.Drawing.Size(98, 17)
        Me.chk_history.TabIndex = 11
        Me.chk_history.Text = "Historykontrolle"
        Me.chk_history.UseVisualStyleBackColor = True
        '
        'TXT_TB
        '
        Me.TXT_TB.Location = New System.Drawing.Point(174, 32)
        Me.TXT_TB.Name = "TXT_TB"
        Me.TXT_TB.Size = New System.Drawing.Size(70, 20)
        Me.TXT_TB.TabIndex = 10
        '
        'CHK_Debug
        '
        Me.CHK_Debug.Location = New System.Drawing.Point(137, 127)
        Me.CHK_Debug.Name = "CHK_Debug"
        Me.CHK_Debug.Size = New System.Drawing.Size(152, 45)
        Me.CHK_Debug.TabIndex = 9
        Me.CHK_Debug.Text = "debugging " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Eintrag nicht abschicken" & _
            ")"
        Me.CHK_Debug.UseVisualStyleBackColor = True
        '
        'opt_action4
        '
        Me.opt_action4.AutoSize = True
        Me.opt_action4.Location = New System.Drawing.Point(14, 103)
        Me.opt_action4.Name = "opt_action4"
        Me.opt_action4.Size = New System.Drawing.Size(71, 17)
        Me.opt_action4.TabIndex = 4
        Me.opt_action4.Text = "write note"
        Me.opt_action4.UseVisualStyleBackColor = True
        '
        'CMD_Send
        '
        Me.CMD_Send.Location = New System.Drawing.Point(400, 175)
        Me.CMD_Send.Name = "CMD_Send"
        Me.CMD_Send.Size = New System.Drawing.Size(68, 23)
        Me.CMD_Send.TabIndex = 5
        Me.CMD_Send.Text = "ausführen"
        Me.CMD_Send.UseVisualStyleBackColor = True
        '
        'opt_action2
        '
        Me.opt_action2.AutoSize = True
        Me.opt_action2.Checked = True
        Me.opt_action2.Location = New System.Drawing.Point(14, 57)
        Me.opt_action2.Name = "opt_action2"
        Me.opt_action2.Size = New System.Drawing.Size(73, 17)
        Me.opt_action2.TabIndex = 3
        Me.opt_action2.TabStop = True
        Me.opt_action2.Text = "discover it"
        Me.opt_action2.UseVisualStyleBackColor = True
        '
        'CHK_Encrypt
        '
        Me.CHK_Encrypt.AutoSize = True
        Me.CHK_Encrypt.Location = New System.Drawing.Point(137, 80)
        Me.CHK_Encrypt.Name = "CHK_Encrypt"
        Me.CHK_Encrypt.Size = New System.Drawing.Size(102, 17)
        Me.CHK_Encrypt.TabIndex = 7
        Me.CHK_Encrypt.Text = "encrypt Logging"
        Me.CHK_Encrypt.UseVisualStyleBackColor = True
        '
        'opt_action3
        '
        Me.opt_action3.AutoSize = True
        Me.opt_action3.Location = New System.Drawing.Point(14, 80)
        Me.opt_action3.Name = "opt_action3"
        Me.opt_action3.Size = New System.Drawing.Size(68, 17)
        Me.opt_action3.TabIndex = 2
        Me.opt_action3.Text = "retrieve it"
        Me.opt_action3.UseVisualStyleBackColor = True
        '
        'opt_action1
        '
        Me.opt_action1.AutoSize = True
        Me.opt_action1.Location = New System.Drawing.Point(14, 34)
        Me.opt_action1.Name = "opt_action1"
        Me.opt_action1.Size = New System.Drawing.Size(54, 17)
        Me.opt_action1.TabIndex = 1
        Me.opt_action1.Text = "grab it"
        Me.opt_action1.UseVisualStyleBackColor = True
        '
        'TXT_Eintrag
        '
        Me.TXT_Eintrag.Location = New System.Drawing.Point(250, 32)
        Me.TXT_Eintrag.Multiline = True
        Me.TXT_Eintrag.Name = "TXT_Eintrag"
        Me.TXT_Eintrag.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TXT_Eintrag.Size = New System.Drawing.Size(219, 89)
        Me.TXT_Eintrag.TabIndex = 6
        '
        'Logdatum
        '
        Me.Logdatum.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Logdatum.Location = New System.Drawing.Point(84, 32)
        Me.Logdatum.MaxDate = New Date(2030, 12, 31, 0, 0, 0, 0)
        Me.Logdatum.MinDate = New Date(2008, 1, 1, 0, 0, 0, 0)
        Me.Logdatum.Name = "Logdatum"
        Me.Logdatum.Size = New System.Drawing.Size(84, 20)
        Me.Logdatum.TabIndex = 0
        '
        'GC
        '
        Me.GC.Controls.Add(Me.Frame_Cacheliste)
        Me.GC.Controls.Add(Me.Frame_Logging_GC)
        Me.GC.Location = New System.Drawing.Point(4, 22)
        Me.GC.Name = "GC"
        Me.GC.Padding = New System.Windows.Forms.Padding(3)
        Me.GC.Size = New System.Drawing.Size(844, 212)
        Me.GC.TabIndex = 1
        Me.GC.Text = "Caches"
        Me.GC.UseVisualStyleBackColor = True
        '
        'Frame_Cacheliste
        '
        Me.Frame_Cacheliste.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Frame_Cacheliste.Controls.Add(Me.opt_ext_c)
        Me.Frame_Cacheliste.Controls.Add(Me.opt_std_c)
        Me.Frame_Cacheliste.Controls.Add(Me.Label1)
        Me.Frame_Cacheliste.Controls.Add(Me.Label5)
        Me.Frame_Cacheliste.Controls.Add(Me.CacheList_clear)
        Me.Frame_Cacheliste.Controls.Add(Me.CacheListe_exec)
        Me.Frame_Cacheliste.Controls.Add(Me.cmd_add_2_liste_c)
        Me.Frame_Cacheliste.Controls.Add(Me.CacheName)
        Me.Frame_Cacheliste.Controls.Add(Me.CacheListe)
        Me.Frame_Cacheliste.Location = New System.Drawing.Point(480, 2)
        Me.Frame_Cacheliste.Name = "Frame_Cacheliste"
        Me.Frame_Cacheliste.Size = New System.Drawing.Size(369, 210)
        Me.Frame_Cacheliste.TabIndex = 15
        Me.Frame_Cacheliste.TabStop = False
        Me.Frame_Cacheliste.Text = "Cache-Liste"
        Me.Frame_Cacheliste.Visible = False
        '
        'opt_ext_c
        '
        Me.opt_ext_c.AutoSize = True
        Me.opt_ext_c.Location = New System.Drawing.Point(110, 178)
        Me.opt_ext_c.Name = "opt_ext_c"
        Me.opt_ext_c.Size = New System.Drawing.Size(217, 17)
        Me.opt_ext_c.TabIndex = 22
        Me.opt_ext_c.Text = "mit optionalen Textzeilen ( %@% im Text)"
        Me.opt_ext_c.UseVisualStyleBackColor = True
        '
        'opt_std_c
        '
        Me.opt_std_c.AutoSize = True
        Me.opt_std_c.Checked = True
        Me.opt_std_c.Location = New System.Drawing.Point(7, 178)
        Me.opt_std_c.Name = "opt_std_c"
        Me.opt_std_c.Size = New System.Drawing.Size(97, 17)
        Me.opt_std_c.TabIndex = 21
        Me.opt_std_c.TabStop = True
        Me.opt_std_c.Text = "ein Text für alle"
        Me.opt_std_c.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(105, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Cache-Liste"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Cache-Nr."
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CacheList_clear
        '
        Me.CacheList_clear.Location = New System.Drawing.Point(5, 110)
        Me.CacheList_clear.Name = "CacheList_clear"
        Me.CacheList_clear.Size = New System.Drawing.Size(80, 24)
        Me.CacheList_clear.TabIndex = 4
        Me.CacheList_clear.Text = "Liste löschen"
        Me.CacheList_clear.UseVisualStyleBackColor = True
        '
        'CacheListe_exec
        '
        Me.CacheListe_exec.Location = New System.Drawing.Point(5, 140)
        Me.CacheListe_exec.Name = "CacheListe_exec"
        Me.CacheListe_exec.Size = New System.Drawing.Size(92, 24)
        Me.CacheListe_exec.TabIndex = 3
        Me.CacheListe_exec.Text = "ausführen"
        Me.CacheListe_exec.UseVisualStyleBackColor = True
        '
        'cmd_add_2_liste_c
        '
        Me.cmd_add_2_liste_c.Location = New System.Drawing.Point(5, 80)
        Me.cmd_add_2_liste_c.Name = "cmd_add_2_liste_c"
        Me.cmd_add_2_liste_c.Size = New System.Drawing.Size(80, 24)
        Me.cmd_add_2_liste_c.TabIndex = 2
        Me.cmd_add_2_liste_c.Text = "hinzufügen"
        Me.cmd_add_2_liste_c.UseVisualStyleBackColor = True
        '
        'CacheName
        '
        Me.CacheName.Location = New System.Drawing.Point(5, 35)
        Me.CacheName.Multiline = True
        Me.CacheName.Name = "CacheName"
        Me.CacheName.Size = New System.Drawing.Size(80, 40)
        Me.CacheName.TabIndex = 1
        '
        'CacheListe
        '
        Me.CacheListe.ContextMenuStrip = Me.Cache_Menu_del
        Me.CacheListe.FormattingEnabled = True
        Me.CacheListe.Location = New System.Drawing.Point(105, 28)
        Me.CacheListe.Name = "CacheListe"
        Me.CacheListe.Size = New System.Drawing.Size(73, 134)
        Me.CacheListe.Sorted = True
        Me.CacheListe.TabIndex = 0
        '
        'Cache_Menu_del
        '
        Me.Cache_Menu_del.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenToolStripMenuItem, Me.LöschenToolStripMenuItem})
        Me.Cache_Menu_del.Name = "Cache_Menu_del"
        Me.Cache_Menu_del.Size = New System.Drawing.Size(121, 48)
        '
        'KopierenToolStripMenuItem
        '
        Me.KopierenToolStripMenuItem.Name = "KopierenToolStripMenuItem"
        Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.KopierenToolStripMenuItem.Text = "kopieren"
        '
        'LöschenToolStripMenuItem
        '
        Me.LöschenToolStripMenuItem.Name = "LöschenToolStripMenuItem"
        Me.LöschenToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.LöschenToolStripMenuItem.Text = "löschen"
        '
        'Frame_Logging_GC
        '
        Me.Frame_Logging_GC.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Frame_Logging_GC.Controls.Add(Me.txt_nummer_c)
        Me.Frame_Logging_GC.Controls.Add(Me.chk_Nummer_c)
        Me.Frame_Logging_GC.Controls.Add(Me.lbl_tb_visit)
        Me.Frame_Logging_GC.Controls.Add(Me.txt_gc_visit)
        Me.Frame_Logging_GC.Controls.Add(Me.opt_action_c5)
        Me.Frame_Logging_GC.Controls.Add(Me.Label2)
        Me.Frame_Logging_GC.Controls.Add(Me.Label3)
        Me.Frame_Logging_GC.Controls.Add(Me.Label4)
        Me.Frame_Logging_GC.Controls.Add(Me.txt_gc)
        Me.Frame_Logging_GC.Controls.Add(Me.CHK_Debug_c)
        Me.Frame_Logging_GC.Controls.Add(Me.opt_action_c4)
        Me.Frame_Logging_GC.Controls.Add(Me.CMD_Send_c)
        Me.Frame_Logging_GC.Controls.Add(Me.opt_action_c2)
        Me.Frame_Logging_GC.Controls.Add(Me.CHK_Encrypt_c)
        Me.Frame_Logging_GC.Controls.Add(Me.opt_action_c3)
        Me.Frame_Logging_GC.Controls.Add(Me.opt_action_c1)
        Me.Frame_Logging_GC.Controls.Add(Me.TXT_Eintrag_c)
        Me.Frame_Logging_GC.Controls.Add(Me.Logdatum_c)
        Me.Frame_Logging_GC.Location = New System.Drawing.Point(0, 2)
        Me.Frame_Logging_GC.Name = "Frame_Logging_GC"
        Me.Frame_Logging_GC.Size = New System.Drawing.Size(480, 210)
        Me.Frame_Logging_GC.TabIndex = 13
        Me.Frame_Logging_GC.TabStop = False
        Me.Frame_Logging_GC.Text = "Einzelner Cache"
        Me.Frame_Logging_GC.Visible = False
        '
        'txt_nummer_c
        '
        Me.txt_nummer_c.Location = New System.Drawing.Point(325, 167)
        Me.txt_nummer_c.Name = "txt_nummer_c"
        Me.txt_nummer_c.Size = New System.Drawing.Size(65, 20)
        Me.txt_nummer_c.TabIndex = 20
        '
        'chk_Nummer_c
        '
        Me.chk_Nummer_c.AutoSize = True
        Me.chk_Nummer_c.Location = New System.Drawing.Point(137, 169)
        Me.chk_Nummer_c.Name = "chk_Nummer_c"
        Me.chk_Nummer_c.Size = New System.Drawing.Size(182, 17)
        Me.chk_Nummer_c.TabIndex = 19
        Me.chk_Nummer_c.Text = "laufende Nummer ( %N% im Text)"
        Me.chk_Nummer_c.UseVisualStyleBackColor = True
        '
        'lbl_tb_visit
        '
        Me.lbl_tb_visit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_tb_visit.AutoSize = True
        Me.lbl_tb_visit.Location = New System.Drawing.Point(322, 135)
        Me.lbl_tb_visit.Name = "lbl_tb_visit"
        Me.lbl_tb_visit.Size = New System.Drawing.Size(69, 13)
        Me.lbl_tb_visit.TabIndex = 17
        Me.lbl_tb_visit.Text = "TB mitloggen"
        Me.lbl_tb_visit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt_gc_visit
        '
        Me.txt_gc_visit.Location = New System.Drawing.Point(404, 132)
        Me.txt_gc_visit.Name = "txt_gc_visit"
        Me.txt_gc_visit.Size = New System.Drawing.Size(65, 20)
        Me.txt_gc_visit.TabIndex = 16
        '
        'opt_action_c5
        '
        Me.opt_action_c5.AutoSize = True
        Me.opt_action_c5.Location = New System.Drawing.Point(14, 149)
        Me.opt_action_c5.Name = "opt_action_c5"
        Me.opt_action_c5.Size = New System.Drawing.Size(121, 17)
        Me.opt_action_c5.TabIndex = 15
        Me.opt_action_c5.Text = "Needs Maintenance"
        Me.opt_action_c5.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(84, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Logdatum"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(174, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Cache-Code"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(250, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Logtext"
        '
        'txt_gc
        '
        Me.txt_gc.Location = New System.Drawing.Point(174, 32)
        Me.txt_gc.Name = "txt_gc"
        Me.txt_gc.Size = New System.Drawing.Size(70, 20)
        Me.txt_gc.TabIndex = 10
        '
        'CHK_Debug_c
        '
        Me.CHK_Debug_c.Location = New System.Drawing.Point(137, 127)
        Me.CHK_Debug_c.Name = "CHK_Debug_c"
        Me.CHK_Debug_c.Size = New System.Drawing.Size(152, 45)
        Me.CHK_Debug_c.TabIndex = 9
        Me.CHK_Debug_c.Text = "debugging " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Eintrag nicht abschicken" & _
            ")"
        Me.CHK_Debug_c.UseVisualStyleBackColor = True
        '
        'opt_action_c4
        '
        Me.opt_action_c4.AutoSize = True
        Me.opt_action_c4.Location = New System.Drawing.Point(14, 126)
        Me.opt_action_c4.Name = "opt_action_c4"
        Me.opt_action_c4.Size = New System.Drawing.Size(101, 17)
        Me.opt_action_c4.TabIndex = 4
        Me.opt_action_c4.Text = "Needs Archived"
        Me.opt_action_c4.UseVisualStyleBackColor = True
        '
        'CMD_Send_c
        '
        Me.CMD_Send_c.Location = New System.Drawing.Point(400, 175)
        Me.CMD_Send_c.Name = "CMD_Send_c"
        Me.CMD_Send_c.Size = New System.Drawing.Size(68, 23)
        Me.CMD_Send_c.TabIndex = 5
        Me.CMD_Send_c.Text = "ausführen"
        Me.CMD_Send_c.UseVisualStyleBackColor = True
        '
        'opt_action_c2
        '
        Me.opt_action_c2.AutoSize = True
        Me.opt_action_c2.Location = New System.Drawing.Point(14, 80)
        Me.opt_action_c2.Name = "opt_action_c2"
        Me.opt_action_c2.Size = New System.Drawing.Size(90, 17)
        Me.opt_action_c2.TabIndex = 3
        Me.opt_action_c2.Text = "Didn't found it"
        Me.opt_action_c2.UseVisualStyleBackColor = True
        '
        'CHK_Encrypt_c
        '
        Me.CHK_Encrypt_c.AutoSize = True
        Me.CHK_Encrypt_c.Location = New System.Drawing.Point(137, 80)
        Me.CHK_Encrypt_c.Name = "CHK_Encrypt_c"
        Me.CHK_Encrypt_c.Size = New System.Drawing.Size(102, 17)
        Me.CHK_Encrypt_c.TabIndex = 7
        Me.CHK_Encrypt_c.Text = "encrypt Logging"
        Me.CHK_Encrypt_c.UseVisualStyleBackColor = True
        '
        'opt_action_c3
        '
        Me.opt_action_c3.AutoSize = True
        Me.opt_action_c3.Location = New System.Drawing.Point(14, 103)
        Me.opt_action_c3.Name = "opt_action_c3"
        Me.opt_action_c3.Size = New System.Drawing.Size(74, 17)
        Me.opt_action_c3.TabIndex = 2
        Me.opt_action_c3.Text = "Write note"
        Me.opt_action_c3.UseVisualStyleBackColor = True
        '
        'opt_action_c1
        '
        Me.opt_action_c1.AutoSize = True
        Me.opt_action_c1.Checked = True
        Me.opt_action_c1.Location = New System.Drawing.Point(14, 57)
        Me.opt_action_c1.Name = "opt_action_c1"
        Me.opt_action_c1.Size = New System.Drawing.Size(63, 17)
        Me.opt_action_c1.TabIndex = 1
        Me.opt_action_c1.TabStop = True
        Me.opt_action_c1.Text = "Found it"
        Me.opt_action_c1.UseVisualStyleBackColor = True
        '
        'TXT_Eintrag_c
        '
        Me.TXT_Eintrag_c.Location = New System.Drawing.Point(250, 32)
        Me.TXT_Eintrag_c.Multiline = True
        Me.TXT_Eintrag_c.Name = "TXT_Eintrag_c"
        Me.TXT_Eintrag_c.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TXT_Eintrag_c.Size = New System.Drawing.Size(219, 89)
        Me.TXT_Eintrag_c.TabIndex = 6
        '
        'Logdatum_c
        '
        Me.Logdatum_c.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Logdatum_c.Location = New System.Drawing.Point(84, 32)
        Me.Logdatum_c.MaxDate = New Date(2030, 12, 31, 0, 0, 0, 0)
        Me.Logdatum_c.MinDate = New Date(2008, 1, 1, 0, 0, 0, 0)
        Me.Logdatum_c.Name = "Logdatum_c"
        Me.Logdatum_c.Size = New System.Drawing.Size(84, 20)
        Me.Logdatum_c.TabIndex = 0
        '
        'Liste_abort
        '
        Me.Liste_abort.Location = New System.Drawing.Point(561, 322)
        Me.Liste_abort.Name = "Liste_abort"
        Me.Liste_abort.Size = New System.Drawing.Size(138, 23)
        Me.Liste_abort.TabIndex = 22
        Me.Liste_abort.Text = "abbrechen"
        Me.Liste_abort.UseVisualStyleBackColor = True
        Me.Liste_abort.Visible = False
        '
        'lbl_delay
        '
        Me.lbl_delay.Location = New System.Drawing.Point(280, 325)
        Me.lbl_delay.Name = "lbl_delay"
        Me.lbl_delay.Size = New System.Drawing.Size(81, 20)
        Me.lbl_delay.TabIndex = 24
        Me.lbl_delay.Text = "Verzögerung (s)"
        '
        'Nummer
        '
        Me.Nummer.Location = New System.Drawing.Point(242, 325)
        Me.Nummer.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.Nummer.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Nummer.Name = "Nummer"
        Me.Nummer.Size = New System.Drawing.Size(35, 20)
        Me.Nummer.TabIndex = 23
        Me.Nummer.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Form_Hauptfenster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(877, 625)
        Me.Controls.Add(Me.lbl_delay)
        Me.Controls.Add(Me.Nummer)
        Me.Controls.Add(Me.Liste_abort)
        Me.Controls.Add(Me.tab_controll_TB_C)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Menuleiste)
        Me.Controls.Add(Me.lbl_browserZoom)
        Me.Controls.Add(Me.Frame_Login)
        Me.Controls.Add(Me.numericZoom)
        Me.Controls.Add(Me.chk_showBrowser)
        Me.Controls.Add(Me.oIE)
        Me.Controls.Add(Me.HistoryView)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.Menuleiste
        Me.MinimumSize = New System.Drawing.Size(893, 663)
        Me.Name = "Form_Hauptfenster"
        Me.Frame_Login.ResumeLayout(False)
        Me.Frame_Login.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Menuleiste.ResumeLayout(False)
        Me.Menuleiste.PerformLayout()
        Me.TB_Menu_del.ResumeLayout(False)
        CType(Me.numericZoom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab_controll_TB_C.ResumeLayout(False)
        Me.TB.ResumeLayout(False)
        Me.Frame_Tbliste.ResumeLayout(False)
        Me.Frame_Tbliste.PerformLayout()
        Me.Frame_Logging.ResumeLayout(False)
        Me.Frame_Logging.PerformLayout()
        Me.GC.ResumeLayout(False)
        Me.Frame_Cacheliste.ResumeLayout(False)
        Me.Frame_Cacheliste.PerformLayout()
        Me.Cache_Menu_del.ResumeLayout(False)
        Me.Frame_Logging_GC.ResumeLayout(False)
        Me.Frame_Logging_GC.PerformLayout()
        CType(Me.Nummer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
