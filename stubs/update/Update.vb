' STAND-IN for the maker's updater (Update.exe): the program writes update.ini into its data folder,
' starts this with that folder and ends. This replaces alteDatei in PrgPath with neueDatei from
' AppPath, as update.ini says, and starts the program again.
Imports System.IO

Module Update

    Sub Main(args As String())
        Dim values As New Collections.Generic.Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each line In File.ReadAllLines(Path.Combine(args(0), "update.ini"))
            Dim i = line.IndexOf("="c)
            If i > 0 Then values(line.Substring(0, i).Trim) = line.Substring(i + 1).Trim.Trim(""""c)
        Next
        ' The program ends right after starting this; give it the time to let go of its file.
        Threading.Thread.Sleep(2000)
        Dim target = Path.Combine(values("PrgPath"), values("alteDatei"))
        File.Copy(Path.Combine(values("AppPath"), values("neueDatei")), target, True)
        File.AppendAllText(Path.Combine(args(0), "update.log"), "ersetzt: " & target & " (" & values("alteVersion") & " -> " & values("neueVersion") & ")" & Environment.NewLine)
        Process.Start(target)
    End Sub

End Module
