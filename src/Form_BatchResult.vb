''' <summary>
''' Zeigt nach einem Batchlauf jedes Item mit seinem Ergebnis; gefüllt wird die Liste vom Hauptfenster.
''' </summary>
Public Class Form_BatchResult

End Class
