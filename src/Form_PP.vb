' Shows a short-lived form titled with the program and INI versions. On its timer's first tick it
' logs the exit when general logging is on and ends the whole application. Closing the form also
' ends the process, and the picture button opens a donation page.
Imports TB_Logger.Module_Variablen
Imports TB_Logger.Modul_allgemein

Public Class Form_PP

    Private Sub Form_PP_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        End
    End Sub

    Private Sub Form_PP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With Programmversion "1.2" and IniVer "7" the title reads "1.2.7"; a string that is
        ' still Nothing joins as empty.
        Me.Text = Programmversion & "." & IniVer
        Timer1.Enabled = True

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        If LogLevel.Log Then _
                                       writeLog(Logdatei, "Programmende PP")
        End
    End Sub


    Private Sub PB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB.Click
        System.Diagnostics.Process.Start("https://www.paypal.com/cgi-bin/webscr?business=donate@mail.example&cmd=_xclick&currency_code=EUR&item_name=TB-Logger")

    End Sub
End Class
