<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Entscheidung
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
        Me.btn_Ja = New System.Windows.Forms.Button()
        Me.btn_Nein = New System.Windows.Forms.Button()
        Me.btn_alle_ja = New System.Windows.Forms.Button()
        Me.btn_alle_nein = New System.Windows.Forms.Button()
        Me.txt_result = New System.Windows.Forms.TextBox()
        Me.btn_Abbruch = New System.Windows.Forms.Button()
        Me.lbl_Kopf = New System.Windows.Forms.Label()
        Me.lbl_bottom = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btn_Ja
        '
        Me.btn_Ja.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Ja.Location = New System.Drawing.Point(12, 210)
        Me.btn_Ja.Name = "btn_Ja"
        Me.btn_Ja.Size = New System.Drawing.Size(87, 20)
        Me.btn_Ja.TabIndex = 0
        Me.btn_Ja.Text = "Ja"
        Me.btn_Ja.UseVisualStyleBackColor = True
        '
        'btn_Nein
        '
        Me.btn_Nein.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Nein.Location = New System.Drawing.Point(188, 210)
        Me.btn_Nein.Name = "btn_Nein"
        Me.btn_Nein.Size = New System.Drawing.Size(87, 20)
        Me.btn_Nein.TabIndex = 1
        Me.btn_Nein.Text = "Nein"
        Me.btn_Nein.UseVisualStyleBackColor = True
        '
        'btn_alle_ja
        '
        Me.btn_alle_ja.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_alle_ja.Location = New System.Drawing.Point(12, 248)
        Me.btn_alle_ja.Name = "btn_alle_ja"
        Me.btn_alle_ja.Size = New System.Drawing.Size(87, 20)
        Me.btn_alle_ja.TabIndex = 2
        Me.btn_alle_ja.Text = "Alle Ja"
        Me.btn_alle_ja.UseVisualStyleBackColor = True
        '
        'btn_alle_nein
        '
        Me.btn_alle_nein.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_alle_nein.Location = New System.Drawing.Point(188, 248)
        Me.btn_alle_nein.Name = "btn_alle_nein"
        Me.btn_alle_nein.Size = New System.Drawing.Size(87, 20)
        Me.btn_alle_nein.TabIndex = 3
        Me.btn_alle_nein.Text = "Alle Nein"
        Me.btn_alle_nein.UseVisualStyleBackColor = True
        '
        'txt_result
        '
        Me.txt_result.Location = New System.Drawing.Point(12, 46)
        Me.txt_result.Multiline = True
        Me.txt_result.Name = "txt_result"
        Me.txt_result.Size = New System.Drawing.Size(263, 131)
        Me.txt_result.TabIndex = 4
        '
        'btn_Abbruch
        '
        Me.btn_Abbruch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Abbruch.Location = New System.Drawing.Point(12, 286)
        Me.btn_Abbruch.Name = "btn_Abbruch"
        Me.btn_Abbruch.Size = New System.Drawing.Size(263, 32)
        Me.btn_Abbruch.TabIndex = 5
        Me.btn_Abbruch.Text = "Batch abbrechen"
        Me.btn_Abbruch.UseVisualStyleBackColor = True
        '
        'lbl_Kopf
        '
        Me.lbl_Kopf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Kopf.Location = New System.Drawing.Point(12, 23)
        Me.lbl_Kopf.Name = "lbl_Kopf"
        Me.lbl_Kopf.Size = New System.Drawing.Size(263, 20)
        Me.lbl_Kopf.TabIndex = 6
        Me.lbl_Kopf.Text = "Es existiert schon min. ein Logbucheintrag"
        '
        'lbl_bottom
        '
        Me.lbl_bottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_bottom.Location = New System.Drawing.Point(9, 185)
        Me.lbl_bottom.Name = "lbl_bottom"
        Me.lbl_bottom.Size = New System.Drawing.Size(266, 22)
        Me.lbl_bottom.TabIndex = 7
        Me.lbl_bottom.Text = "Soll der TB erneut gelogged werden?"
        '
        'Form_Entscheidung
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ClientSize = New System.Drawing.Size(288, 324)
        Me.ControlBox = False
        Me.Controls.Add(Me.lbl_bottom)
        Me.Controls.Add(Me.lbl_Kopf)
        Me.Controls.Add(Me.btn_Abbruch)
        Me.Controls.Add(Me.txt_result)
        Me.Controls.Add(Me.btn_alle_nein)
        Me.Controls.Add(Me.btn_alle_ja)
        Me.Controls.Add(Me.btn_Nein)
        Me.Controls.Add(Me.btn_Ja)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "Form_Entscheidung"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_Ja As System.Windows.Forms.Button
    Friend WithEvents btn_Nein As System.Windows.Forms.Button
    Friend WithEvents btn_alle_ja As System.Windows.Forms.Button
    Friend WithEvents btn_alle_nein As System.Windows.Forms.Button
    Friend WithEvents txt_result As System.Windows.Forms.TextBox
    Friend WithEvents btn_Abbruch As System.Windows.Forms.Button
    Friend WithEvents lbl_Kopf As System.Windows.Forms.Label
    Friend WithEvents lbl_bottom As System.Windows.Forms.Label
End Class
