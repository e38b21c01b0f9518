''' <summary>
''' Uses the same five-button mapping as Form_Entscheidung: each button sets a distinct DialogResult
''' and hides the form, and the caller reads that result.
''' </summary>
Public Class Form_Entscheidung_GC_Archiv

    Private Sub btn_alle_nein_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_alle_nein.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Hide()

    End Sub

    Private Sub btn_alle_ja_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_alle_ja.Click
        ' Ignore stands for this button's choice, so a caller that checks only Yes and No would
        ' miss it.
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
        ' Abort is kept distinct from Cancel, which btn_alle_nein returns.
        Me.DialogResult = Windows.Forms.DialogResult.Abort
        Me.Hide()
    End Sub
End Class
