' Wraps five registry operations: creating and deleting a subkey, and reading, writing and
' deleting a string value. Each takes a hive name, "HKLM" or "HKCU", a path below it and a name.
' Any other hive string makes the call do nothing, and the reader then returns an empty string.
' Only the reader catches errors; the other four pass a missing path or denied access to the
' caller as an exception.
Imports Microsoft.Win32
Module Module_Registry

    '@ Schluessel Regedit Programmeinstellungen
    ' neu
    Public Sub Registry_Zweig_anlegen(ByVal Stamm As String, ByVal Pfad As String, ByVal Name As String)
        Dim Schluessel As RegistryKey

        ' The two branches differ only in the root key. A path that does not exist makes
        ' OpenSubKey return Nothing, so the next call throws a NullReferenceException.
        Select Case Stamm     ' Welcher Stammverzeichnis
            Case "HKLM"
                Schluessel = Registry.LocalMachine
                Schluessel = Schluessel.OpenSubKey(Pfad & "\", True)
                ' CreateSubKey also opens a subkey that already exists, so calling this twice is
                ' harmless.
                Schluessel.CreateSubKey(Name)
                Schluessel.Close()
            Case "HKCU"
                Schluessel = Registry.CurrentUser
                Schluessel = Schluessel.OpenSubKey(Pfad & "\", True)
                Schluessel.CreateSubKey(Name)
                Schluessel.Close()
        End Select
    End Sub

    ' löschen
    Public Sub Registry_Zweig_loeschen(ByVal Stamm As String, ByVal Pfad As String, ByVal Name As String)
        Dim Schluessel As RegistryKey


        Select Case Stamm     ' Welcher Stammverzeichnis
            Case "HKLM"
                Schluessel = Registry.LocalMachine
                Schluessel = Schluessel.OpenSubKey(Pfad & "\", True)
                ' DeleteSubKey throws if the subkey is missing or still has subkeys of its own.
                Schluessel.DeleteSubKey(Name)
                Schluessel.Close()
            Case "HKCU"
                Schluessel = Registry.CurrentUser
                Schluessel = Schluessel.OpenSubKey(Pfad & "\", True)
                Schluessel.DeleteSubKey(Name)
                Schluessel.Close()
        End Select
    End Sub

    ' lesen
    Public Function Registry_Wert_lesen(ByVal Stamm As String, ByVal Pfad As String, ByVal Name As String, Optional ByVal RO As Boolean = False) As String
        Dim wert As String = ""
        Dim Schluessel As RegistryKey

        Try
            Select Case Stamm     ' Welcher Stammverzeichnis
                Case "HKLM"
                    ' RO opens the key read-only, which can be the only way to read under HKLM
                    ' without administrator rights. A writable open that is denied throws, and the
                    ' catch below swallows it, giving an empty result.
                    If RO = True Then
                        Schluessel = Registry.LocalMachine
                        Schluessel = Schluessel.OpenSubKey(Pfad & "\")
                    Else
                        Schluessel = Registry.LocalMachine
                        Schluessel = Schluessel.OpenSubKey(Pfad & "\", True)
                    End If
                    ' GetValue returns the empty default when the value is absent, and a
                    ' non-string value goes through Visual Basic's implicit conversion to String.
                    wert = Schluessel.GetValue(Name, "")
                    Schluessel.Close()
                Case "HKCU"
                    If RO = True Then
                        Schluessel = Registry.CurrentUser
                        Schluessel = Schluessel.OpenSubKey(Pfad & "\")
                    Else
                        Schluessel = Registry.CurrentUser
                        Schluessel = Schluessel.OpenSubKey(Pfad & "\", True)
                    End If
                    wert = Schluessel.GetValue(Name, "")
                    Schluessel.Close()
            End Select
        Catch e As Exception

        End Try
        ' A missing key, denied access and an unset value all end here as an empty string, so the
        ' result cannot tell them apart.
        Return wert
    End Function

    ' schreiben
    Public Sub Registry_Wert_schreiben(ByVal Stamm As String, ByVal Pfad As String, ByVal Name As String, ByVal Wert As String)
        ' A String value is stored as REG_SZ, created if absent and overwritten otherwise. Writing
        ' under HKLM needs administrator rights; errors reach the caller. Flush writes it through at
        ' once: Mono's registry keeps a closed key's change in memory for seconds, and the next open
        ' reads the file without it.
        Dim Schluessel As RegistryKey

        Select Case Stamm     ' Welcher Stammverzeichnis
            Case "HKLM"
                Schluessel = Registry.LocalMachine
                Schluessel = Schluessel.OpenSubKey(Pfad & "\", True)
                Schluessel.SetValue(Name, Wert)
                Schluessel.Flush()
                Schluessel.Close()
            Case "HKCU"
                Schluessel = Registry.CurrentUser
                Schluessel = Schluessel.OpenSubKey(Pfad & "\", True)
                Schluessel.SetValue(Name, Wert)
                Schluessel.Flush()
                Schluessel.Close()
        End Select
    End Sub

    ' löschen
    Public Sub Registry_Wert_loeschen(ByVal Stamm As String, ByVal Pfad As String, ByVal Name As String)
        Dim Schluessel As RegistryKey

        Select Case Stamm     ' Welcher Stammverzeichnis
            Case "HKLM"
                Schluessel = Registry.LocalMachine
                Schluessel = Schluessel.OpenSubKey(Pfad & "\", True)
                ' DeleteValue throws an ArgumentException when the value does not exist, and Flush
                ' then commits the removal as the writer does.
                Schluessel.DeleteValue(Name)
                Schluessel.Flush()
                Schluessel.Close()
            Case "HKCU"
                Schluessel = Registry.CurrentUser
                Schluessel = Schluessel.OpenSubKey(Pfad & "\", True)
                Schluessel.DeleteValue(Name)
                Schluessel.Flush()
                Schluessel.Close()
        End Select
    End Sub
End Module
