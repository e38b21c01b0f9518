<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Anleitung
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txt_Anleitung = New System.Windows.Forms.TextBox
        Me.cmd_rueck = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txt_Anleitung
        '
        Me.txt_Anleitung.Location = New System.Drawing.Point(12, 12)
        Me.txt_Anleitung.Multiline = True
        Me.txt_Anleitung.Name = "txt_Anleitung"
        Me.txt_Anleitung.ReadOnly = True
        Me.txt_Anleitung.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_Anleitung.Size = New System.Drawing.Size(460, 260)
        Me.txt_Anleitung.TabIndex = 1
        Me.txt_Anleitung.Text = "Die server.ini sagt dem TB-Logger, welche Seiten er aufruft und welche Felder er ausfüllt." & vbCrLf & vbCrLf & _
            "[URL]: die Adressen der Seiten (Start, Login, Logout, Profil, History, Inventar, Sammlung, Einstellungen)." & vbCrLf & _
            "[LOGIN], [LOG] und [LOG-GC]: die Felder der Formulare. Zu jedem Feld stehen Typ, AttributName, AttributValue, Name und Ident." & vbCrLf & _
            "[ITEM] und [CACHE]: die Texte, an denen Trackable- und Cacheseiten erkannt werden." & vbCrLf & _
            "[HISTORY]: das Datumsfeld und die Bilder der Logarten." & vbCrLf & vbCrLf & _
            "Ändert die Webseite einen Feldnamen, schreibt der TB-Logger den neuen Namen selbst in die server.ini. " & _
            "Eine neue server.ini lädt das Programm beim Start vom Server, wenn es eine neuere gibt; die Datei liegt im Datenverzeichnis (Menü Einstellungen, Verzeichnis)."
        '
        'cmd_rueck
        '
        Me.cmd_rueck.Location = New System.Drawing.Point(397, 282)
        Me.cmd_rueck.Name = "cmd_rueck"
        Me.cmd_rueck.Size = New System.Drawing.Size(75, 24)
        Me.cmd_rueck.TabIndex = 0
        Me.cmd_rueck.Text = "zurück"
        Me.cmd_rueck.UseVisualStyleBackColor = True
        '
        'Form_Anleitung
        '
        Me.ClientSize = New System.Drawing.Size(484, 318)
        Me.Controls.Add(Me.txt_Anleitung)
        Me.Controls.Add(Me.cmd_rueck)
        Me.Name = "Form_Anleitung"
        Me.Text = "Anleitung server.ini"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txt_Anleitung As System.Windows.Forms.TextBox
    Friend WithEvents cmd_rueck As System.Windows.Forms.Button
End Class
