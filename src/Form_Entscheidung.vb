''' <summary>
''' Each of the five buttons sets its own DialogResult and then hides the form. The caller tells the
''' choices apart by reading DialogResult after showing the form, and Hide keeps the instance alive
''' so it can be shown again.
''' </summary>
Public Class Form_Entscheidung

    Private Sub btn_alle_nein_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_alle_nein.Click
        ' This button returns Cancel rather than No, so callers must treat Cancel as its answer.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub

    Private Sub btn_alle_ja_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_alle_ja.Click
        Me.DialogResult = Windows.Forms.DialogResult.Ignore
        Me.Hide()
    End Sub

    Private Sub btn_Nein_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Nein.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Hide()
    End Sub

    Private Sub btn_Ja_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Ja.Click
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Hide()
    End Sub

    Private Sub btn_Abbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Abbruch.Click
        Me.DialogResult = Windows.Forms.DialogResult.Abort
        Me.Hide()
    End Sub
End Class
