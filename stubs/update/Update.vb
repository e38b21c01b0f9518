' STAND-IN for the maker's updater (Update.exe): the program downloads this into its data folder,
' writes update.ini beside it, starts it with that folder and ends (under Mono the folder argument
' loses its backslash, so the folder is taken from where this file lies). This replaces alteDatei
' in PrgPath with neueDatei from AppPath, as update.ini says, and starts the program again.
Imports System.IO

Module Update

    Sub Main()
        Dim folder = AppDomain.CurrentDomain.BaseDirectory
        Dim values As New Collections.Generic.Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each line In File.ReadAllLines(Path.Combine(folder, "update.ini"))
            Dim i = line.IndexOf("="c)
            If i > 0 Then values(line.Substring(0, i).Trim) = line.Substring(i + 1).Trim.Trim(""""c)
        Next
        ' The program ends right after starting this; give it the time to let go of its file.
        Threading.Thread.Sleep(2000)
        Dim target = Path.Combine(values("PrgPath"), values("alteDatei"))
        File.Copy(Path.Combine(values("AppPath"), values("neueDatei")), target, True)
        Dim started = Process.Start(target)
        File.AppendAllText(Path.Combine(folder, "update.log"), "ersetzt: " & target & " (" & values("alteVersion") & " -> " & values("neueVersion") & "), gestartet: pid " & started.Id & Environment.NewLine)
    End Sub

End Module
