Option Explicit On
Option Strict On

Imports System.IO
Imports System.Text

Module Modul_Listview_io
	''' <summary>
	''' Speichert alle Daten eines Listview in eine Datei.
	''' </summary>
	''' <param name="lvw">Das Listview, das gespeichert werden soll</param>
	''' <param name="DataFile">Die Datei, die die Daten speichern soll.</param>
	''' <returns>True, falls die Daten erfolgreich gespeichert wurden, ansonsten False.</returns>
	Public Function lvw_SaveData(ByVal lvw As ListView, ByVal DataFile As String) As Boolean
		Dim sw As StreamWriter = Nothing
		Dim ret As Boolean = False
		Try
			Dim colcount As Integer = lvw.Columns.Count
			Dim text As New StringBuilder
			With lvw.Items
				For e As Integer = 0 To .Count - 1
					text.Append(.Item(e).Text) 'Erste Spalte
					For i As Integer = 1 To colcount - 1 'Die weiteren Spalten
						' A tab inside a cell text turns into an extra column when the file is
						' read back.
						text.Append(vbTab & If(i < .Item(e).SubItems.Count, .Item(e).SubItems(i).Text, "")) 'Text hinzufügen
					Next
					text.AppendLine() 'nächste Zeile
				Next
			End With
			' The whole text is built before the file is opened, so an exception while reading the
			' items leaves an existing file untouched and returns False. Encoding.Default has to
			' match the reader.
			sw = New StreamWriter(DataFile, False, System.Text.Encoding.Default) 'Und speichern
			sw.Write(text.ToString)
			sw.Flush()
			ret = True
		Catch ex As Exception

		Finally
			If Not IsNothing(sw) Then sw.Close()
		End Try
		lvw_SaveData = ret
	End Function 'lvw_SaveData

	''' <summary>
	''' Liest alle Daten aus einer Datei in das Listview ein und hängt sie an.
	''' </summary>
	Public Function lvw_ReadData(ByVal lvw As ListView, ByVal DataFile As String) As Boolean
		' Without the flag, read data is appended to the existing items.
		Return lvw_ReadData(lvw, DataFile, True)
	End Function 'lvw_ReadData

	''' <summary>
	''' Liest alle Daten aus einer Datei in das Listview ein.
	''' </summary>
	''' <param name="AppendData">Falls False, wird das Listview vor dem Lesen geleert, falls True, werden die Daten anghängt.</param>
	Public Function lvw_ReadData(ByVal lvw As ListView, ByVal DataFile As String, ByVal AppendData As Boolean) As Boolean
		Dim ret As Boolean = False
		' A missing file returns False without clearing the list.
		If File.Exists(DataFile) Then
			' Splitting on the characters of NewLine treats CR and LF as separate breaks, so
			' "a<TAB>b" CRLF "c" gives three elements with an empty one between. The empty check
			' below skips those, along with any blank lines.
			Dim data() As String = My.Computer.FileSystem.ReadAllText(DataFile, System.Text.Encoding.Default).Split(System.Environment.NewLine.ToCharArray())
			Dim colcount As Integer = lvw.Columns.Count 'Anzahl der Columns
			lvw.BeginUpdate() 'Höhere Geschwindigkeit beim Zeichnen
			If Not AppendData Then
				lvw.Items.Clear() 'Listview leeren
			End If
			For i As Integer = 0 To data.Length - 1 'Alle einlesen
				If data(i).Length > 0 Then 'Falls Zeile nicht leer?
					Dim cells() As String = data(i).Split(vbTab.ToCharArray()) 'In Cells teilen
					If cells.Length < colcount Then
						' Short lines are padded up to the column count, and cells beyond it are
						' ignored.
						ReDim Preserve cells(colcount - 1)
					End If
					Dim itm = lvw.Items.Add(cells(0)) 'erste Spalte einfügen
					For e As Integer = 1 To colcount - 1 'Die weiteren Spalten
						itm.SubItems.Add(cells(e)) 'Text hinzufügen
					Next
					itm = Nothing
				End If
			Next
			lvw.EndUpdate()
			ret = True
		End If
		lvw_ReadData = ret
	End Function 'lvw_ReadData
End Module
