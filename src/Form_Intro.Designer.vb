<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Intro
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

   ' WICHTIG: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
   ' Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
   ' Das Bearbeiten mit dem Code-Editor ist nicht möglich.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim Resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Intro))
    Me.ApplicationTitle = New System.Windows.Forms.Label
    Me.Version = New System.Windows.Forms.Label
    Me.Copyright = New System.Windows.Forms.Label
    Me.lbl_server = New System.Windows.Forms.Label
    Me.lbl_Webver = New System.Windows.Forms.Label
    Me.lbl_WEBsver = New System.Windows.Forms.Label
    Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
    Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
    Me.lbl_kontakt = New System.Windows.Forms.Label
    Me.PictureBox4 = New System.Windows.Forms.PictureBox
    Me.PictureBox3 = New System.Windows.Forms.PictureBox
    Me.PictureBox2 = New System.Windows.Forms.PictureBox
    Me.PictureBox1 = New System.Windows.Forms.PictureBox
    Me.txt_Hinweis = New System.Windows.Forms.TextBox
    Me.cmd_weiter = New System.Windows.Forms.Button
    Me.lbl_language = New System.Windows.Forms.Label
    Me.lbl_WEBlanguage = New System.Windows.Forms.Label
    CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'ApplicationTitle
    '
    Me.ApplicationTitle.AutoEllipsis = True
    Me.ApplicationTitle.AutoSize = True
    Me.ApplicationTitle.BackColor = System.Drawing.Color.Transparent
    Me.ApplicationTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ApplicationTitle.Location = New System.Drawing.Point(244, 32)
    Me.ApplicationTitle.Name = "ApplicationTitle"
    Me.ApplicationTitle.Size = New System.Drawing.Size(186, 29)
    Me.ApplicationTitle.TabIndex = 8
    Me.ApplicationTitle.Text = "Application Title"
    Me.ApplicationTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'Version
    '
    Me.Version.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.Version.BackColor = System.Drawing.Color.Transparent
    Me.Version.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Version.Location = New System.Drawing.Point(261, 109)
    Me.Version.Name = "Version"
    Me.Version.Size = New System.Drawing.Size(241, 20)
    Me.Version.TabIndex = 6
    Me.Version.Text = "Version {0}.{1:00}"
    '
    'Copyright
    '
    Me.Copyright.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.Copyright.BackColor = System.Drawing.Color.Transparent
    Me.Copyright.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Copyright.Location = New System.Drawing.Point(260, 252)
    Me.Copyright.Name = "Copyright"
    Me.Copyright.Size = New System.Drawing.Size(241, 27)
    Me.Copyright.TabIndex = 7
    Me.Copyright.Text = "Copyright"
    '
    'lbl_server
    '
    Me.lbl_server.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.lbl_server.BackColor = System.Drawing.Color.Transparent
    Me.lbl_server.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lbl_server.Location = New System.Drawing.Point(261, 129)
    Me.lbl_server.Name = "lbl_server"
    Me.lbl_server.Size = New System.Drawing.Size(241, 18)
    Me.lbl_server.TabIndex = 10
    '
    'lbl_Webver
    '
    Me.lbl_Webver.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.lbl_Webver.BackColor = System.Drawing.Color.Transparent
    Me.lbl_Webver.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lbl_Webver.Location = New System.Drawing.Point(261, 183)
    Me.lbl_Webver.Name = "lbl_Webver"
    Me.lbl_Webver.Size = New System.Drawing.Size(241, 18)
    Me.lbl_Webver.TabIndex = 11
    '
    'lbl_WEBsver
    '
    Me.lbl_WEBsver.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.lbl_WEBsver.BackColor = System.Drawing.Color.Transparent
    Me.lbl_WEBsver.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lbl_WEBsver.Location = New System.Drawing.Point(261, 201)
    Me.lbl_WEBsver.Name = "lbl_WEBsver"
    Me.lbl_WEBsver.Size = New System.Drawing.Size(241, 18)
    Me.lbl_WEBsver.TabIndex = 12
    '
    'Timer1
    '
    Me.Timer1.Interval = 2000
    '
    'ProgressBar1
    '
    Me.ProgressBar1.Location = New System.Drawing.Point(235, 7)
    Me.ProgressBar1.Name = "ProgressBar1"
    Me.ProgressBar1.Size = New System.Drawing.Size(355, 21)
    Me.ProgressBar1.TabIndex = 18
    Me.ProgressBar1.Visible = False
    '
    'lbl_kontakt
    '
    Me.lbl_kontakt.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lbl_kontakt.Location = New System.Drawing.Point(161, 292)
    Me.lbl_kontakt.Name = "lbl_kontakt"
    Me.lbl_kontakt.Size = New System.Drawing.Size(429, 57)
    Me.lbl_kontakt.TabIndex = 20
    Me.lbl_kontakt.Text = "Schickt mir bitte eure Fehler an tb_logger@mail.example"
    '
    'PictureBox4
    '
    Me.PictureBox4.Image = My.Resources.Resources.Logo
    Me.PictureBox4.Location = New System.Drawing.Point(3, 171)
    Me.PictureBox4.Name = "PictureBox4"
    Me.PictureBox4.Size = New System.Drawing.Size(152, 152)
    Me.PictureBox4.TabIndex = 21
    Me.PictureBox4.TabStop = False
    '
    'PictureBox3
    '
    Me.PictureBox3.Image = My.Resources.Resources.jeep_b
    Me.PictureBox3.Location = New System.Drawing.Point(3, 115)
    Me.PictureBox3.Name = "PictureBox3"
    Me.PictureBox3.Size = New System.Drawing.Size(225, 50)
    Me.PictureBox3.TabIndex = 16
    Me.PictureBox3.TabStop = False
    '
    'PictureBox2
    '
    Me.PictureBox2.Image = My.Resources.Resources.geocoin_b
    Me.PictureBox2.Location = New System.Drawing.Point(3, 59)
    Me.PictureBox2.Name = "PictureBox2"
    Me.PictureBox2.Size = New System.Drawing.Size(225, 50)
    Me.PictureBox2.TabIndex = 15
    Me.PictureBox2.TabStop = False
    '
    'PictureBox1
    '
    Me.PictureBox1.Image = My.Resources.Resources.tbug_b
    Me.PictureBox1.Location = New System.Drawing.Point(3, 3)
    Me.PictureBox1.Name = "PictureBox1"
    Me.PictureBox1.Size = New System.Drawing.Size(225, 50)
    Me.PictureBox1.TabIndex = 14
    Me.PictureBox1.TabStop = False
    '
    'txt_Hinweis
    '
    Me.txt_Hinweis.Location = New System.Drawing.Point(161, 352)
    Me.txt_Hinweis.Multiline = True
    Me.txt_Hinweis.Name = "txt_Hinweis"
    Me.txt_Hinweis.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txt_Hinweis.Size = New System.Drawing.Size(429, 139)
    Me.txt_Hinweis.TabIndex = 23
    Me.txt_Hinweis.Text = Resources.GetString("txt_Hinweis.Text")
    '
    'cmd_weiter
    '
    Me.cmd_weiter.Location = New System.Drawing.Point(471, 497)
    Me.cmd_weiter.Name = "cmd_weiter"
    Me.cmd_weiter.Size = New System.Drawing.Size(119, 28)
    Me.cmd_weiter.TabIndex = 24
    Me.cmd_weiter.Text = "Weiter"
    Me.cmd_weiter.UseVisualStyleBackColor = True
    Me.cmd_weiter.Visible = False
    '
    'lbl_language
    '
    Me.lbl_language.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.lbl_language.BackColor = System.Drawing.Color.Transparent
    Me.lbl_language.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lbl_language.Location = New System.Drawing.Point(261, 147)
    Me.lbl_language.Name = "lbl_language"
    Me.lbl_language.Size = New System.Drawing.Size(241, 18)
    Me.lbl_language.TabIndex = 25
    '
    'lbl_WEBlanguage
    '
    Me.lbl_WEBlanguage.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.lbl_WEBlanguage.BackColor = System.Drawing.Color.Transparent
    Me.lbl_WEBlanguage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lbl_WEBlanguage.Location = New System.Drawing.Point(261, 219)
    Me.lbl_WEBlanguage.Name = "lbl_WEBlanguage"
    Me.lbl_WEBlanguage.Size = New System.Drawing.Size(241, 18)
    Me.lbl_WEBlanguage.TabIndex = 26
    '
    'Form_Intro
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.LightGray
    Me.ClientSize = New System.Drawing.Size(602, 538)
    Me.ControlBox = False
    Me.Controls.Add(Me.lbl_language)
    Me.Controls.Add(Me.lbl_WEBlanguage)
    Me.Controls.Add(Me.cmd_weiter)
    Me.Controls.Add(Me.txt_Hinweis)
    Me.Controls.Add(Me.PictureBox4)
    Me.Controls.Add(Me.lbl_kontakt)
    Me.Controls.Add(Me.ProgressBar1)
    Me.Controls.Add(Me.lbl_Webver)
    Me.Controls.Add(Me.lbl_WEBsver)
    Me.Controls.Add(Me.lbl_server)
    Me.Controls.Add(Me.ApplicationTitle)
    Me.Controls.Add(Me.Version)
    Me.Controls.Add(Me.Copyright)
    Me.Controls.Add(Me.PictureBox3)
    Me.Controls.Add(Me.PictureBox2)
    Me.Controls.Add(Me.PictureBox1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.Icon = CType(Resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "Form_Intro"
    Me.ShowInTaskbar = False
    CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
   Friend WithEvents ApplicationTitle As System.Windows.Forms.Label
   Friend WithEvents Version As System.Windows.Forms.Label
   Friend WithEvents Copyright As System.Windows.Forms.Label
   Friend WithEvents lbl_server As System.Windows.Forms.Label
   Friend WithEvents lbl_Webver As System.Windows.Forms.Label
   Friend WithEvents lbl_WEBsver As System.Windows.Forms.Label
   Friend WithEvents Timer1 As System.Windows.Forms.Timer
   Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
   Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
   Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
   Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
   Friend WithEvents lbl_kontakt As System.Windows.Forms.Label
   Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
   Friend WithEvents txt_Hinweis As System.Windows.Forms.TextBox
   Friend WithEvents cmd_weiter As System.Windows.Forms.Button
   Friend WithEvents lbl_language As System.Windows.Forms.Label
  Friend WithEvents lbl_WEBlanguage As System.Windows.Forms.Label

End Class
