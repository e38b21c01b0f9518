<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Blacklist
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
        Me.components = New System.ComponentModel.Container
        Me.cmd_rueck = New System.Windows.Forms.Button
        Me.lb_Blacklist_work = New System.Windows.Forms.ListBox
        Me.contMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.contMenueDel = New System.Windows.Forms.ToolStripMenuItem
        Me.txt_Code = New System.Windows.Forms.TextBox
        Me.cmd_add = New System.Windows.Forms.Button
        Me.lbl_info = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.contMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmd_rueck
        '
        Me.cmd_rueck.Location = New System.Drawing.Point(275, 282)
        Me.cmd_rueck.Name = "cmd_rueck"
        Me.cmd_rueck.Size = New System.Drawing.Size(75, 24)
        Me.cmd_rueck.TabIndex = 0
        Me.cmd_rueck.Text = "zurück"
        Me.cmd_rueck.UseVisualStyleBackColor = True
        '
        'lb_Blacklist_work
        '
        Me.lb_Blacklist_work.ContextMenuStrip = Me.contMenu
        Me.lb_Blacklist_work.FormattingEnabled = True
        Me.lb_Blacklist_work.Location = New System.Drawing.Point(12, 81)
        Me.lb_Blacklist_work.Name = "lb_Blacklist_work"
        Me.lb_Blacklist_work.Size = New System.Drawing.Size(141, 225)
        Me.lb_Blacklist_work.Sorted = True
        Me.lb_Blacklist_work.TabIndex = 1
        '
        'contMenu
        '
        Me.contMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.contMenueDel})
        Me.contMenu.Name = "contMenu"
        Me.contMenu.Size = New System.Drawing.Size(153, 48)
        '
        'contMenueDel
        '
        Me.contMenueDel.Name = "contMenueDel"
        Me.contMenueDel.Size = New System.Drawing.Size(152, 22)
        Me.contMenueDel.Text = "löschen"
        '
        'txt_Code
        '
        Me.txt_Code.Location = New System.Drawing.Point(12, 53)
        Me.txt_Code.MaxLength = 6
        Me.txt_Code.Name = "txt_Code"
        Me.txt_Code.Size = New System.Drawing.Size(80, 20)
        Me.txt_Code.TabIndex = 2
        '
        'cmd_add
        '
        Me.cmd_add.Location = New System.Drawing.Point(98, 53)
        Me.cmd_add.Name = "cmd_add"
        Me.cmd_add.Size = New System.Drawing.Size(55, 20)
        Me.cmd_add.TabIndex = 3
        Me.cmd_add.Text = "add"
        Me.cmd_add.UseVisualStyleBackColor = True
        '
        'lbl_info
        '
        Me.lbl_info.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_info.Location = New System.Drawing.Point(179, 52)
        Me.lbl_info.Name = "lbl_info"
        Me.lbl_info.Size = New System.Drawing.Size(171, 166)
        Me.lbl_info.TabIndex = 4
        Me.lbl_info.Text = "TB-Codes die sich auf der Blackliste befinden" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "werden vom TB-Logger nicht mehr bearbeitet." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 20)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Blacklist"
        '
        'Form_Blacklist
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(359, 315)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lbl_info)
        Me.Controls.Add(Me.txt_Code)
        Me.Controls.Add(Me.cmd_add)
        Me.Controls.Add(Me.lb_Blacklist_work)
        Me.Controls.Add(Me.cmd_rueck)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "Form_Blacklist"
        Me.Text = "Form_Blacklist"
        Me.contMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmd_rueck As System.Windows.Forms.Button
    Friend WithEvents lb_Blacklist_work As System.Windows.Forms.ListBox
    Friend WithEvents contMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents contMenueDel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txt_Code As System.Windows.Forms.TextBox
    Friend WithEvents cmd_add As System.Windows.Forms.Button
    Friend WithEvents lbl_info As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
