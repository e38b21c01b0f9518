Imports System.IO

Module Modul_INI_Datei

    ''' <summary>
    ''' Liest und schreibt eine INI-Datei wie die Profil-Funktionen von Windows: Sektionen und
    ''' Schlüssel ohne Beachtung der Groß-/Kleinschreibung, Werte ohne Leerzeichen und Anführungszeichen
    ''' am Rand.
    ''' </summary>
    Public Class INIDatei

        Public Pfad As String = ""

        Public Function WertLesen(ByVal Sektion As String, ByVal Schluessel As String, Optional ByVal Standard As String = "", Optional ByVal Groesse As Integer = 1024) As String
            Dim Wert As String = Standard
            If File.Exists(Pfad) Then
                Dim Aktuell As String = ""
                For Each Zeile As String In File.ReadAllLines(Pfad)
                    Zeile = Zeile.Trim
                    If Zeile.StartsWith("[") And Zeile.EndsWith("]") Then
                        Aktuell = Zeile.Substring(1, Zeile.Length - 2).Trim
                    ElseIf Zeile.Contains("=") AndAlso String.Equals(Aktuell, Sektion, StringComparison.OrdinalIgnoreCase) _
                            AndAlso String.Equals(Zeile.Substring(0, Zeile.IndexOf("=")).Trim, Schluessel, StringComparison.OrdinalIgnoreCase) Then
                        Wert = Zeile.Substring(Zeile.IndexOf("=") + 1).Trim
                        If Wert.Length >= 2 AndAlso (Wert.StartsWith("""") And Wert.EndsWith("""") Or Wert.StartsWith("'") And Wert.EndsWith("'")) Then
                            Wert = Wert.Substring(1, Wert.Length - 2)
                        End If
                        Exit For
                    End If
                Next
            End If
            If Wert.Length > Groesse - 1 Then Wert = Wert.Substring(0, Groesse - 1)
            Return Wert
        End Function

        Public Sub WertSchreiben(ByVal Sektion As String, ByVal Schluessel As String, ByVal Wert As String)
            Dim Zeilen As New List(Of String)
            If File.Exists(Pfad) Then Zeilen.AddRange(File.ReadAllLines(Pfad))
            Dim Aktuell As String = ""
            Dim Ende As Integer = -1
            For i As Integer = 0 To Zeilen.Count - 1
                Dim Zeile As String = Zeilen(i).Trim
                If Zeile.StartsWith("[") And Zeile.EndsWith("]") Then
                    Aktuell = Zeile.Substring(1, Zeile.Length - 2).Trim
                ElseIf String.Equals(Aktuell, Sektion, StringComparison.OrdinalIgnoreCase) Then
                    If Zeile <> "" Then Ende = i
                    If Zeile.Contains("=") AndAlso String.Equals(Zeile.Substring(0, Zeile.IndexOf("=")).Trim, Schluessel, StringComparison.OrdinalIgnoreCase) Then
                        Zeilen(i) = Schluessel & "=" & Wert
                        File.WriteAllLines(Pfad, Zeilen)
                        Exit Sub
                    End If
                End If
                If String.Equals(Aktuell, Sektion, StringComparison.OrdinalIgnoreCase) And Ende = -1 Then Ende = i
            Next
            If Ende = -1 Then
                Zeilen.Add("[" & Sektion & "]")
                Zeilen.Add(Schluessel & "=" & Wert)
            Else
                Zeilen.Insert(Ende + 1, Schluessel & "=" & Wert)
            End If
            File.WriteAllLines(Pfad, Zeilen)
        End Sub

    End Class

End Module
