''' <summary>
''' Anleitung zur server.ini. Das Hauptfenster ist versteckt, solange sie offen ist; zurück führt,
''' wie bei Blacklist und Einstellungen, wieder zum Hauptfenster.
''' </summary>
Public Class Form_Anleitung

    Private Sub cmd_rueck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_rueck.Click
        Me.Hide()
        Form_Hauptfenster.Show()
    End Sub

    Private Sub Form_Anleitung_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = True
        cmd_rueck_Click(sender, e)
    End Sub

End Class
