' Downloads a URL into a file, copying the response in 1024-byte chunks and advancing an optional
' progress bar by the bytes received. It returns True once all data is written. On any error it
' shows a message box and returns False, so callers never see the exception.
Imports System.Net
Imports System.IO
Module Module_Dateidownload


    ' Methode zum Download von Dateien
    Public Function DownloadItem(ByVal sURL As String, ByVal strFile As String, ByVal strFolder As String, Optional ByVal progressB As ProgressBar = Nothing, Optional ByVal ProxyInfo As proxyAccount = Nothing) As Boolean
        Dim iRequest As HttpWebRequest
        Dim iwebResp As HttpWebResponse
        Dim iBReader As BinaryReader
        Dim iBWriter As BinaryWriter
        Dim iFStream As FileStream

        Dim iBuffer(1024) As Byte
        Dim iBytesRead As Integer
        Dim boolProgressOk As Boolean = True
        Try
            ' A missing progress bar throws here, and the catch turns that into a flag so every
            ' later progress update is skipped.
            progressB.Value = 0
        Catch ex As Exception
            boolProgressOk = False
        End Try
        Try
            iRequest = WebRequest.Create(sURL)
            ' ProxyInfo is a structure, so leaving it out gives empty fields, and credentials are
            ' set only when a user name is present.
            If ProxyInfo.Username IsNot Nothing Then
                iRequest.Proxy.Credentials = New System.Net.NetworkCredential(ProxyInfo.Username, ProxyInfo.Passwort, ProxyInfo.Domain)

            End If
            iwebResp = iRequest.GetResponse()
            If boolProgressOk Then _
            progressB.Maximum = iwebResp.ContentLength
            ' FileMode.Create overwrites an existing file of that name.
            iFStream = New FileStream(strFolder & "\" & strFile, FileMode.Create)
            iBReader = New BinaryReader(iwebResp.GetResponseStream())
            iBWriter = New BinaryWriter(iFStream)

            ' Read returns 0 only at the end of the stream, and the final empty write is harmless
            ' before the loop stops.
            Do
                iBytesRead = iBReader.Read(iBuffer, 0, 1024)
                iBWriter.Write(iBuffer, 0, iBytesRead)
                If boolProgressOk Then _
                progressB.Value += iBytesRead
            Loop While Not iBytesRead = 0

            iBWriter.Close()
            iBReader.Close()
            iFStream.Close()
            Return True
        Catch ex As Exception
            If iFStream IsNot Nothing Then iFStream.Close()
            If iwebResp IsNot Nothing Then iwebResp.Close()
            MessageBox.Show("Fehler: " & vbCrLf & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function

End Module
