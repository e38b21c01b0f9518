''' <summary>
''' Maintains a working list of codes that is copied from lb_item_black and later written back to
''' it. On activation the working list is filled once from lb_item_black, guarded by loadSperre;
''' cmd_rueck writes it back, clears the guard, hides the form and shows Form_Hauptfenster. Codes
''' are added through cmd_add, either by the button or by Enter in txt_Code, and removed through the
''' context menu. New codes must be 5 or 6 letters or digits, are stored lowercase and are never
''' added twice.
''' </summary>
Public Class Form_Blacklist

    Dim loadSperre As Boolean = False

    Private Sub Form_Blacklist_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Show()
        Me.Text = Programmversion
    End Sub
    Private Sub Form_Blacklist_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        'Wenn Form bereits geladen, nach laden nicht neu laden
        If loadSperre = True Then Exit Sub

        ' Runs only on the first activation after a load or after cmd_rueck, because later
        ' activations, such as returning from a message box, would otherwise overwrite unsaved
        ' edits in the working list.
        lb_Blacklist_work.Items.Clear()
        txt_Code.Text = ""

        'nach Neustart des Programms Items aus Sicherheitsdatei einlesen
        If lb_item_black.Items.Count <> 0 Then
            Dim count2 As Integer
            For count2 = 0 To lb_item_black.Items.Count - 1
                lb_Blacklist_work.Items.Add(lb_item_black.Items.Item(count2).ToString)
            Next count2
        End If

        loadSperre = True

    End Sub

    Private Sub cmd_rueck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_rueck.Click
        ' Replaces lb_item_black entirely with the working list, so deletions made here are kept
        ' as well as additions.
        lb_item_black.Items.Clear()

        If lb_Blacklist_work.Items.Count <> 0 Then
            Dim count As Integer
            For count = 0 To lb_Blacklist_work.Items.Count - 1
                lb_item_black.Items.Add(lb_Blacklist_work.Items.Item(count).ToString)
            Next count
        End If

        ' Clearing the guard makes the next activation reload the working list from lb_item_black.
        loadSperre = False

        Me.Hide()
        Form_Hauptfenster.Show()
    End Sub

    Private Sub contMenueDel_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) Handles contMenueDel.Click


        If lb_Blacklist_work.SelectedItem = Nothing Then Exit Sub
        If lb_Blacklist_work.SelectedItem.ToString = "" Then Exit Sub
        ' The removed code is put into txt_Code so it can be corrected and added again with
        ' cmd_add.
        txt_Code.Text = lb_Blacklist_work.SelectedItem.ToString
        lb_Blacklist_work.Items.Remove(lb_Blacklist_work.SelectedItem)
        ' Setting Text selects the first remaining entry, so another delete can follow straight
        ' away.
        If lb_Blacklist_work.Items.Count <> 0 Then lb_Blacklist_work.Text = lb_Blacklist_work.Items(0).ToString
    End Sub
    Private Sub cmd_add_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles cmd_add.Click

        ' For example, the input " AB12c " becomes "ab12c", which has length 5 and passes the
        ' length check.
        txt_Code.Text = LCase(Trim(txt_Code.Text))

        'Erhalten Sie 5 oder 6 Zeichen?
        If Len(txt_Code.Text) < 5 Or Len(txt_Code.Text) > 6 Then
            MsgBox(blackMsg1, MsgBoxStyle.Exclamation, blackMsg3)
            Exit Sub
        End If
        'Nur alpha-num zeichen
        Dim count As Integer
        ' Pasted text is not filtered by KeyPress, so each character is checked here; for "ab-12"
        ' the loop stops at position 3 and selects that character with SelectionStart 2.
        For count = 1 To Len(txt_Code.Text)
            Dim c As Integer = Asc(Mid(txt_Code.Text, count, 1))
            If c >= Asc("a"c) AndAlso c <= Asc("z"c) Then Continue For
            If c >= Asc("A"c) AndAlso c <= Asc("Z"c) Then Continue For
            If c >= Asc("0"c) AndAlso c <= Asc("9"c) Then Continue For

            txt_Code.SelectionStart = count - 1
            txt_Code.SelectionLength = 1
            txt_Code.Focus()
            MsgBox(blackMsg2, MsgBoxStyle.Exclamation, blackMsg3)
            Exit Sub
        Next count

        'Ist TB-Code bereits auf der Blackliste?
        Dim count2 As Integer
        ' A duplicate is only selected in the list, not added again, and txt_Code keeps its text.
        For count2 = 0 To lb_Blacklist_work.Items.Count - 1
            If LCase(txt_Code.Text) = LCase(lb_Blacklist_work.Items.Item(count2).ToString) Then
                lb_Blacklist_work.SelectedItem = lb_Blacklist_work.Items.Item(count2)
                Exit Sub
            End If
        Next count2
        lb_Blacklist_work.Items.Add(txt_Code.Text)
        txt_Code.Text = ""
    End Sub

    Private Sub Form_Blacklist_FormClosing(ByVal sender As Object, _
                                           ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' The user's close request is cancelled, so this instance is not disposed; it leaves the
        ' screen only through cmd_rueck, which hides it. A shutdown or an exit is not held up.
        If e.CloseReason = CloseReason.UserClosing Then e.Cancel = True

    End Sub

    ''' <summary>
    ''' Any key that is not allowed is replaced with the null character, so only letters, digits,
    ''' Enter and the listed control keys reach the box.
    ''' </summary>
    Private Sub txt_Code_KeyPress(ByVal sender As Object, _
                                   ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Code.KeyPress

        Dim c As Integer = Asc(e.KeyChar)
        ' Enter (character 13) runs the add routine directly and passes the key event as its
        ' arguments.
        If c = Keys.Enter Then
            cmd_add_Click(sender, e)
            Exit Sub
            'Copy/Paste/Cut/Backspace zulassen
        ElseIf c = Keys.Back OrElse _
                        c = 3 OrElse _
                        c = 22 OrElse _
                        c = 24 Then
            Exit Sub
        End If
        If c >= Asc("a"c) AndAlso c <= Asc("z"c) Then Exit Sub
        If c >= Asc("A"c) AndAlso c <= Asc("Z"c) Then Exit Sub
        If c >= Asc("0"c) AndAlso c <= Asc("9"c) Then Exit Sub
        e.KeyChar = ControlChars.NullChar

    End Sub

End Class
