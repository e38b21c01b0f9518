<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_PP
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
        Me.components = New System.ComponentModel.Container()
        Me.PB = New System.Windows.Forms.PictureBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        CType(Me.PB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PB
        '
        Me.PB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB.Image = My.Resources.Resources.paypal_donate_euros
        Me.PB.InitialImage = My.Resources.Resources.paypal_donate_euros
        Me.PB.Location = New System.Drawing.Point(377, 30)
        Me.PB.Name = "PB"
        Me.PB.Size = New System.Drawing.Size(62, 31)
        Me.PB.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB.TabIndex = 0
        Me.PB.TabStop = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 8000
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox1.Location = New System.Drawing.Point(12, 12)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(344, 66)
        Me.RichTextBox1.TabIndex = 1
        Me.RichTextBox1.Text = "Geocaching TB Logger ist 100% Freeware. " & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & "Die Entwicklung der Anwendung nimmt aber viel Zeit in" & _
    " Anspruch.  " & Global.Microsoft.VisualBasic.ChrW(10) & "Mit ihrer Spende sichern sie die Weiterentwicklung des TB-Loggers."
        '
        'Form_PP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(461, 96)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.PB)
        Me.Name = "Form_PP"
        Me.Text = "Form_PP"
        CType(Me.PB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PB As System.Windows.Forms.PictureBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
End Class
