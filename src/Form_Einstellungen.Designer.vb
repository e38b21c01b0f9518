<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Einstellungen
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmd_abbruch = New System.Windows.Forms.Button()
        Me.lbl_sprachauswahl = New System.Windows.Forms.Label()
        Me.gb_log_alle = New System.Windows.Forms.GroupBox()
        Me.chk_history = New System.Windows.Forms.CheckBox()
        Me.chk_gc = New System.Windows.Forms.CheckBox()
        Me.chk_tb = New System.Windows.Forms.CheckBox()
        Me.chk_login = New System.Windows.Forms.CheckBox()
        Me.chk_Update = New System.Windows.Forms.CheckBox()
        Me.chk_log_alle = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_passwort = New System.Windows.Forms.TextBox()
        Me.txt_username = New System.Windows.Forms.TextBox()
        Me.txt_domain = New System.Windows.Forms.TextBox()
        Me.txt_proxy = New System.Windows.Forms.TextBox()
        Me.gb_divers = New System.Windows.Forms.GroupBox()
        Me.chk_schnelle_seiten = New System.Windows.Forms.CheckBox()
        Me.chk_HistoToleranz = New System.Windows.Forms.CheckBox()
        Me.chk_auto_black = New System.Windows.Forms.CheckBox()
        Me.gb_log_alle.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.gb_divers.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmd_abbruch
        '
        Me.cmd_abbruch.Location = New System.Drawing.Point(363, 479)
        Me.cmd_abbruch.Name = "cmd_abbruch"
        Me.cmd_abbruch.Size = New System.Drawing.Size(62, 22)
        Me.cmd_abbruch.TabIndex = 0
        Me.cmd_abbruch.Text = "zurück"
        Me.cmd_abbruch.UseVisualStyleBackColor = True
        '
        'lbl_sprachauswahl
        '
        Me.lbl_sprachauswahl.AutoSize = True
        Me.lbl_sprachauswahl.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_sprachauswahl.Location = New System.Drawing.Point(12, 9)
        Me.lbl_sprachauswahl.Name = "lbl_sprachauswahl"
        Me.lbl_sprachauswahl.Size = New System.Drawing.Size(131, 20)
        Me.lbl_sprachauswahl.TabIndex = 6
        Me.lbl_sprachauswahl.Text = "Sprachauswahl"
        '
        'gb_log_alle
        '
        Me.gb_log_alle.Controls.Add(Me.chk_history)
        Me.gb_log_alle.Controls.Add(Me.chk_gc)
        Me.gb_log_alle.Controls.Add(Me.chk_tb)
        Me.gb_log_alle.Controls.Add(Me.chk_login)
        Me.gb_log_alle.Controls.Add(Me.chk_Update)
        Me.gb_log_alle.Enabled = False
        Me.gb_log_alle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.gb_log_alle.Location = New System.Drawing.Point(240, 9)
        Me.gb_log_alle.Name = "gb_log_alle"
        Me.gb_log_alle.Size = New System.Drawing.Size(187, 224)
        Me.gb_log_alle.TabIndex = 7
        Me.gb_log_alle.TabStop = False
        Me.gb_log_alle.Text = "Log"
        '
        'chk_history
        '
        Me.chk_history.AutoSize = True
        Me.chk_history.Location = New System.Drawing.Point(17, 96)
        Me.chk_history.Name = "chk_history"
        Me.chk_history.Size = New System.Drawing.Size(84, 24)
        Me.chk_history.TabIndex = 4
        Me.chk_history.Text = "History"
        Me.chk_history.UseVisualStyleBackColor = True
        '
        'chk_gc
        '
        Me.chk_gc.AutoSize = True
        Me.chk_gc.Location = New System.Drawing.Point(17, 156)
        Me.chk_gc.Name = "chk_gc"
        Me.chk_gc.Size = New System.Drawing.Size(110, 24)
        Me.chk_gc.TabIndex = 3
        Me.chk_gc.Text = "Geocache"
        Me.chk_gc.UseVisualStyleBackColor = True
        '
        'chk_tb
        '
        Me.chk_tb.AutoSize = True
        Me.chk_tb.Location = New System.Drawing.Point(17, 126)
        Me.chk_tb.Name = "chk_tb"
        Me.chk_tb.Size = New System.Drawing.Size(106, 24)
        Me.chk_tb.TabIndex = 2
        Me.chk_tb.Text = "Travelbug"
        Me.chk_tb.UseVisualStyleBackColor = True
        '
        'chk_login
        '
        Me.chk_login.AutoSize = True
        Me.chk_login.Location = New System.Drawing.Point(17, 66)
        Me.chk_login.Name = "chk_login"
        Me.chk_login.Size = New System.Drawing.Size(72, 24)
        Me.chk_login.TabIndex = 1
        Me.chk_login.Text = "Login"
        Me.chk_login.UseVisualStyleBackColor = True
        '
        'chk_Update
        '
        Me.chk_Update.AutoSize = True
        Me.chk_Update.Location = New System.Drawing.Point(17, 36)
        Me.chk_Update.Name = "chk_Update"
        Me.chk_Update.Size = New System.Drawing.Size(165, 24)
        Me.chk_Update.TabIndex = 0
        Me.chk_Update.Text = "Programmupdate"
        Me.chk_Update.UseVisualStyleBackColor = True
        '
        'chk_log_alle
        '
        Me.chk_log_alle.AutoSize = True
        Me.chk_log_alle.Location = New System.Drawing.Point(219, 15)
        Me.chk_log_alle.Name = "chk_log_alle"
        Me.chk_log_alle.Size = New System.Drawing.Size(15, 14)
        Me.chk_log_alle.TabIndex = 8
        Me.chk_log_alle.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txt_passwort)
        Me.GroupBox1.Controls.Add(Me.txt_username)
        Me.GroupBox1.Controls.Add(Me.txt_domain)
        Me.GroupBox1.Controls.Add(Me.txt_proxy)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(753, 15)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Size = New System.Drawing.Size(276, 313)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Proxy"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(-1, 122)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 25)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "Passwort"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label6.Visible = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(-1, 93)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 20)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Username"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.Visible = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(-2, 63)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 21)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "Domain"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label4.Visible = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(-2, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 22)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "Proxy"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label3.Visible = False
        '
        'txt_passwort
        '
        Me.txt_passwort.Location = New System.Drawing.Point(76, 123)
        Me.txt_passwort.Name = "txt_passwort"
        Me.txt_passwort.Size = New System.Drawing.Size(174, 26)
        Me.txt_passwort.TabIndex = 21
        Me.txt_passwort.Visible = False
        '
        'txt_username
        '
        Me.txt_username.Location = New System.Drawing.Point(76, 92)
        Me.txt_username.Name = "txt_username"
        Me.txt_username.Size = New System.Drawing.Size(174, 26)
        Me.txt_username.TabIndex = 20
        Me.txt_username.Visible = False
        '
        'txt_domain
        '
        Me.txt_domain.Location = New System.Drawing.Point(76, 61)
        Me.txt_domain.Name = "txt_domain"
        Me.txt_domain.Size = New System.Drawing.Size(174, 26)
        Me.txt_domain.TabIndex = 19
        Me.txt_domain.Visible = False
        '
        'txt_proxy
        '
        Me.txt_proxy.Location = New System.Drawing.Point(76, 30)
        Me.txt_proxy.Name = "txt_proxy"
        Me.txt_proxy.Size = New System.Drawing.Size(174, 26)
        Me.txt_proxy.TabIndex = 18
        Me.txt_proxy.Visible = False
        '
        'gb_divers
        '
        Me.gb_divers.Controls.Add(Me.chk_schnelle_seiten)
        Me.gb_divers.Controls.Add(Me.chk_HistoToleranz)
        Me.gb_divers.Controls.Add(Me.chk_auto_black)
        Me.gb_divers.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.gb_divers.Location = New System.Drawing.Point(16, 239)
        Me.gb_divers.Name = "gb_divers"
        Me.gb_divers.Size = New System.Drawing.Size(411, 223)
        Me.gb_divers.TabIndex = 10
        Me.gb_divers.TabStop = False
        Me.gb_divers.Text = "div. Einstellungen"
        '
        'chk_schnelle_seiten
        '
        Me.chk_schnelle_seiten.AutoSize = True
        Me.chk_schnelle_seiten.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.chk_schnelle_seiten.Location = New System.Drawing.Point(16, 122)
        Me.chk_schnelle_seiten.Name = "chk_schnelle_seiten"
        Me.chk_schnelle_seiten.Size = New System.Drawing.Size(139, 24)
        Me.chk_schnelle_seiten.TabIndex = 2
        Me.chk_schnelle_seiten.Text = "Schnelle Seiten"
        Me.chk_schnelle_seiten.UseVisualStyleBackColor = True
        '
        'chk_HistoToleranz
        '
        Me.chk_HistoToleranz.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.chk_HistoToleranz.Location = New System.Drawing.Point(16, 68)
        Me.chk_HistoToleranz.Name = "chk_HistoToleranz"
        Me.chk_HistoToleranz.Size = New System.Drawing.Size(335, 48)
        Me.chk_HistoToleranz.TabIndex = 1
        Me.chk_HistoToleranz.Text = "Historykontrolle Fehlertoleranz aktivieren"
        Me.chk_HistoToleranz.UseVisualStyleBackColor = True
        '
        'chk_auto_black
        '
        Me.chk_auto_black.AutoSize = True
        Me.chk_auto_black.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.chk_auto_black.Location = New System.Drawing.Point(16, 38)
        Me.chk_auto_black.Name = "chk_auto_black"
        Me.chk_auto_black.Size = New System.Drawing.Size(296, 24)
        Me.chk_auto_black.TabIndex = 0
        Me.chk_auto_black.Text = "geloggte TBs in die Blacklist eintragen"
        Me.chk_auto_black.UseVisualStyleBackColor = True
        '
        'Form_Einstellungen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(437, 513)
        Me.Controls.Add(Me.gb_divers)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.chk_log_alle)
        Me.Controls.Add(Me.gb_log_alle)
        Me.Controls.Add(Me.lbl_sprachauswahl)
        Me.Controls.Add(Me.cmd_abbruch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "Form_Einstellungen"
        Me.Text = "Form_Einstellungen"
        Me.gb_log_alle.ResumeLayout(False)
        Me.gb_log_alle.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gb_divers.ResumeLayout(False)
        Me.gb_divers.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmd_abbruch As System.Windows.Forms.Button
    Friend WithEvents lbl_sprachauswahl As System.Windows.Forms.Label
    Friend WithEvents gb_log_alle As System.Windows.Forms.GroupBox
    Friend WithEvents chk_log_alle As System.Windows.Forms.CheckBox
    Friend WithEvents chk_Update As System.Windows.Forms.CheckBox
    Friend WithEvents chk_gc As System.Windows.Forms.CheckBox
    Friend WithEvents chk_tb As System.Windows.Forms.CheckBox
    Friend WithEvents chk_login As System.Windows.Forms.CheckBox
    Friend WithEvents chk_history As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt_passwort As System.Windows.Forms.TextBox
    Friend WithEvents txt_username As System.Windows.Forms.TextBox
    Friend WithEvents txt_domain As System.Windows.Forms.TextBox
    Friend WithEvents txt_proxy As System.Windows.Forms.TextBox
    Friend WithEvents gb_divers As System.Windows.Forms.GroupBox
    Friend WithEvents chk_schnelle_seiten As System.Windows.Forms.CheckBox
    Friend WithEvents chk_HistoToleranz As System.Windows.Forms.CheckBox
    Friend WithEvents chk_auto_black As System.Windows.Forms.CheckBox

End Class
