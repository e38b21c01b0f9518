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
            ' Returns Standard when the file, the section or the key is missing; otherwise the
            ' value is the text after the first '=' of the first matching line, trimmed, with one
            ' pair of equal quotes removed, so  key = "a b"  gives a b while a lone " is kept.
            Dim Wert As String = Standard
            Dim Zeilen As List(Of String) = Lesen()
            Dim Treffer, Ende As Integer
            Suchen(Zeilen, Sektion, Schluessel, Treffer, Ende)
            If Treffer >= 0 Then
                Wert = Zeilen(Treffer).Substring(Zeilen(Treffer).IndexOf("=") + 1).Trim
                If Wert.Length >= 2 AndAlso (Wert.StartsWith("""") And Wert.EndsWith("""") Or Wert.StartsWith("'") And Wert.EndsWith("'")) Then
                    Wert = Wert.Substring(1, Wert.Length - 2)
                End If
            End If
            ' Keeps at most Groesse - 1 characters, Standard included: with the default 1024 a
            ' value is cut to 1023 characters.
            If Wert.Length > Groesse - 1 Then Wert = Wert.Substring(0, Groesse - 1)
            Return Wert
        End Function

        Public Sub WertSchreiben(ByVal Sektion As String, ByVal Schluessel As String, ByVal Wert As String)
            ' The whole file is read and rewritten on every call; an existing key line is replaced
            ' entirely, so anything else that stood on that line is lost.
            Dim Zeilen As List(Of String) = Lesen()
            Dim Treffer, Ende As Integer
            Suchen(Zeilen, Sektion, Schluessel, Treffer, Ende)
            If Treffer >= 0 Then
                Zeilen(Treffer) = Schluessel & "=" & Wert
            ElseIf Ende >= 0 Then
                ' Inserting after the last non-blank line of the section keeps blank separator
                ' lines ahead of the next header: for [a], x=1, a blank line and [b], a new key of
                ' a lands right after x=1.
                Zeilen.Insert(Ende + 1, Schluessel & "=" & Wert)
            Else
                ' No matching header exists, so the section and its key are appended at the end of
                ' the file.
                Zeilen.Add("[" & Sektion & "]")
                Zeilen.Add(Schluessel & "=" & Wert)
            End If
            File.WriteAllLines(Pfad, Zeilen)
        End Sub

        Private Function Lesen() As List(Of String)
            ' A missing file counts as empty, so reading gives the default and writing creates the
            ' file.
            If File.Exists(Pfad) Then Return New List(Of String)(File.ReadAllLines(Pfad))
            Return New List(Of String)
        End Function

        ''' <summary>
        ''' Treffer ist die erste Zeile des Schlüssels in der Sektion, Ende die letzte Zeile der Sektion
        ''' (ihr Kopf, wenn sie leer ist); -1, wenn es sie nicht gibt.
        ''' </summary>
        Private Sub Suchen(ByVal Zeilen As List(Of String), ByVal Sektion As String, ByVal Schluessel As String, ByRef Treffer As Integer, ByRef Ende As Integer)
            Treffer = -1 : Ende = -1
            Dim InSektion As Boolean = False
            ' Lines before the first header belong to no section; a later header with the same
            ' name makes its lines count again, so Ende ends in the last such block while Treffer
            ' keeps the first match.
            For i As Integer = 0 To Zeilen.Count - 1
                Dim Zeile As String = Zeilen(i).Trim
                If Zeile.StartsWith("[") And Zeile.EndsWith("]") Then
                    InSektion = String.Equals(Zeile.Substring(1, Zeile.Length - 2).Trim, Sektion, StringComparison.OrdinalIgnoreCase)
                    If InSektion Then Ende = i
                ElseIf InSektion AndAlso Zeile <> "" Then
                    Ende = i
                    ' The key is the trimmed text before the first '=', compared without case;
                    ' lines without '=' only move Ende.
                    If Treffer = -1 AndAlso Zeile.Contains("=") AndAlso String.Equals(Zeile.Substring(0, Zeile.IndexOf("=")).Trim, Schluessel, StringComparison.OrdinalIgnoreCase) Then Treffer = i
                End If
            Next
        End Sub

    End Class

End Module
