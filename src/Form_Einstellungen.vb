''' <summary>
''' Builds a settings window with one radio button for each language listed in the language INI
''' file, and check boxes for the log categories and two further options. Load creates the language
''' buttons. Activated copies the current LogLevel flags into the boxes while activateSperre is set,
''' so those programmatic changes are not written back. Each check box change goes through
''' saveSettingsToReg, which stores every box in the registry under HKCU\software\tblogger and
''' refreshes LogLevel. The cmd_abbruch button saves a changed language choice and returns to the
''' main window.
''' </summary>
Public Class Form_Einstellungen
    Dim rdoSprache() As RadioButton
    Dim activateSperre As Boolean = False
    Private Sub Form_Einstellungen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Programmversion

        ' The reader is pointed at LanguageFile; the count and names of the languages all come
        ' from its VERSION section.
        Dim ini As New Modul_INI_Datei.INIDatei
        ini.Pfad = LanguageFile
        If My.Computer.FileSystem.FileExists(LanguageFile) = False Then
            MsgBox("Es liegt keine language.ini bereit", MsgBoxStyle.Critical, "Warnung")
            Form_Hauptfenster.Show()
            ' Hiding the form does not leave this handler, so the language buttons below are still
            ' built.
            Me.Hide()
        End If

        'Sprachauswahl
        Dim nr As Integer = CInt(Val(ini.WertLesen("VERSION", "Anzahl", "", 1024)))
        ' Slots run from 0 to nr+1 but only 1 to nr are filled. For example, Anzahl=3 gives
        ' indices 0..4 with buttons at 1, 2 and 3, which is why the save loop stops at UBound-1.
        ReDim rdoSprache(nr + 1)

        For i As Integer = 1 To nr
            rdoSprache(i) = New RadioButton

            With rdoSprache(i)
                .Name = ini.WertLesen("VERSION", "Sprache" & i, "", 1024)
                .Text = ini.WertLesen("VERSION", "Sprache" & i, "", 1024)
                .Font = New Font("Comic Sans MS", 12)

                .AutoSize = True
                ' Buttons are stacked 25 pixels apart, starting at y=45 for the first one
                ' (20+25*1), then y=70, y=95 and so on.
                .Location = New Point(20, 20 + 25 * i)

                ' The stored language is matched case-insensitively, so the button whose text
                ' equals it starts out selected.
                If .Text.ToLower = language.ToLower Then
                    .Checked = True
                End If
            End With
            Me.Controls.Add(rdoSprache(i))
        Next
    End Sub

    Private Sub Form_Einstellungen_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' While this flag is true, the CheckedChanged events raised by the assignments below reach
        ' saveSettingsToReg and return at once, so reflecting the state does not rewrite the
        ' registry.
        activateSperre = True

        If LogLevel.Log = True Then
            chk_log_alle.Checked = True
        Else
            chk_log_alle.Checked = False
        End If

        If LogLevel.LogUpdate = True Then
            chk_Update.Checked = True
        Else
            chk_Update.Checked = False
        End If

        If LogLevel.LogLogin = True Then
            chk_login.Checked = True
        Else
            chk_login.Checked = False
        End If

        If LogLevel.LogHisto = True Then
            chk_history.Checked = True
        Else
            chk_history.Checked = False
        End If

        If LogLevel.LogTB = True Then
            chk_tb.Checked = True
        Else
            chk_tb.Checked = False
        End If

        If LogLevel.LogGC = True Then
            chk_gc.Checked = True
        Else
            chk_gc.Checked = False
        End If

        activateSperre = False
    End Sub

    Private Sub zurueck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_abbruch.Click
        ' UBound is nr+1, so this visits exactly the created buttons 1..nr and never touches the
        ' empty slots.
        For i As Integer = 1 To UBound(rdoSprache) - 1
            If rdoSprache(i).Checked = True Then
                ' If the checked language is already the active one, nothing is written and the
                ' loop ends.
                If language.ToLower = rdoSprache(i).Text.ToLower Then
                    Exit For
                Else
                    language = rdoSprache(i).Text
                    ' The new language is persisted before setLanguage reapplies texts, and
                    ' setLanguage runs only when the language file still exists.
                    Registry_Wert_schreiben("HKCU", "software\tblogger", "Language", language)
                    If My.Computer.FileSystem.FileExists(LanguageFile) = True Then
                        setLanguage()
                    End If
                    Exit For
                End If
            End If
        Next

        If LogLevel.Log = True Then
            writeLog(LogFile, "Spracheinstellungen gespeichert")
        End If

        Form_Hauptfenster.Show()
        Me.Hide()
    End Sub

    Private Sub chk_log_alle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_log_alle.CheckedChanged
        If chk_log_alle.Checked = False Then
            ' Clearing each box in the group raises that box's own CheckedChanged, so
            ' saveSettingsToReg may run once per cleared box before the final call below.
            For Each einstellungen_Control As Control In Me.gb_log_alle.Controls
                If TypeOf einstellungen_Control Is CheckBox Then
                    Dim chk_Control As CheckBox = DirectCast(einstellungen_Control, CheckBox)

                    chk_Control.Checked = False
                End If
            Next
            ' The group stays disabled until logging as a whole is switched on again.
            gb_log_alle.Enabled = False
        Else
            gb_log_alle.Enabled = True
        End If
        saveSettingsToReg()
    End Sub

    Private Sub chk_Update_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Update.CheckedChanged
        saveSettingsToReg()
    End Sub

    Private Sub chk_login_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_login.CheckedChanged
        saveSettingsToReg()
    End Sub

    Private Sub chk_tb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_tb.CheckedChanged
        saveSettingsToReg()
    End Sub

    Private Sub chk_gc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_gc.CheckedChanged
        saveSettingsToReg()
    End Sub

    Private Sub chk_history_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_history.CheckedChanged
        saveSettingsToReg()
    End Sub

    Private Sub chk_auto_black_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_auto_black.CheckedChanged
        saveSettingsToReg()
    End Sub

    Private Sub chk_HistoToleranz_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_HistoToleranz.CheckedChanged
        saveSettingsToReg()
    End Sub

    Private Sub saveSettingsToReg()
        ' Form_Intro sets two boxes while this form is hidden; only the user's changes are saved.
        If activateSperre = True Or Not Me.Visible Then
            Exit Sub
        End If

        ' Each flag is stored as the Boolean's ToString text, "True" or "False".
        Registry_Wert_schreiben("HKCU", "software\tblogger", "Logging", chk_log_alle.Checked.ToString)
        Registry_Wert_schreiben("HKCU", "software\tblogger", "LoggingUpdate", chk_Update.Checked.ToString)
        Registry_Wert_schreiben("HKCU", "software\tblogger", "LoggingLogin", chk_login.Checked.ToString)
        Registry_Wert_schreiben("HKCU", "software\tblogger", "LoggingTB", chk_tb.Checked.ToString)
        Registry_Wert_schreiben("HKCU", "software\tblogger", "LoggingGC", chk_gc.Checked.ToString)
        Registry_Wert_schreiben("HKCU", "software\tblogger", "LoggingHisto", chk_history.Checked.ToString)
        Registry_Wert_schreiben("HKCU", "software\tblogger", "DivAutoBlack", chk_auto_black.Checked.ToString)
        Registry_Wert_schreiben("HKCU", "software\tblogger", "DivHistoToleranz", chk_HistoToleranz.Checked.ToString)


        ' Only the six log flags are mirrored into LogLevel; the two Div options are kept in the
        ' registry alone.
        LogLevel.Log = chk_log_alle.Checked
        LogLevel.LogUpdate = chk_Update.Checked
        LogLevel.LogLogin = chk_login.Checked
        LogLevel.LogTB = chk_tb.Checked
        LogLevel.LogGC = chk_gc.Checked
        LogLevel.LogHisto = chk_history.Checked


        ' After unchecking chk_log_alle, LogLevel.Log is already false here, so that save writes
        ' no log line.
        If LogLevel.Log = True Then
            writeLog(LogFile, "Programmeinstellungen gespeichert")
        End If
    End Sub
End Class
