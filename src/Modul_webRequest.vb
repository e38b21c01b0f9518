' Fetches web pages over HTTP and returns their bodies as strings. requestHTML does a plain
' request with the default credentials and returns Nothing unless the status description reads
' "ok". requestHTML2 posts form data and keeps cookies in one module-level container shared across
' calls. It also unpacks gzip or deflate bodies before reading them as UTF-8. The Http class
' forwards its calls to requestHTML2.
Imports System.IO
Imports System.Net
Imports System.Text

Module Modul_webRequest

    ''' <summary>
    ''' Lives as long as the module, so cookies set by one requestHTML2 response are sent on every
    ''' later post; requestHTML does not use it.
    ''' </summary>
    Private cookieContainer As New CookieContainer

    Public Function requestHTML(ByVal Url As String) As String
        Dim request As WebRequest = WebRequest.Create(Url)
        request.Credentials = CredentialCache.DefaultCredentials
        Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
        ' Lower-casing makes "OK" and "ok" both pass.
        If response.StatusDescription.ToLower <> "ok" Then
            response.Close()
            Return Nothing
        End If
        Dim responseStream As Stream = response.GetResponseStream()
        Dim myStreamReader As New StreamReader(responseStream)
        Dim myResultString As String = myStreamReader.ReadToEnd()
        myStreamReader.Close()
        responseStream.Close()
        response.Close()
        Return myResultString
    End Function

    Public Function requestHTML2(ByVal URL As String, ByVal PostData As String) As String
        ' ASCII encoding turns any non-ASCII character into "?".
        Dim data As Byte() = ASCIIEncoding.ASCII.GetBytes(PostData)

        Dim request As HttpWebRequest = DirectCast(HttpWebRequest.Create(URL), HttpWebRequest)
        request.CookieContainer = cookieContainer

        request.Method = "POST"
        request.Accept = "*/*"
        request.Headers.Add(HttpRequestHeader.AcceptLanguage, "de")
        request.Headers.Add("UA-CPU", "x86")
        request.Headers.Add(HttpRequestHeader.AcceptEncoding, "gzip, deflate")
        request.UserAgent = "Mozilla/4.0 (compatible; MSIE 7.0; Windows NT 6.0; WOW64; SLCC1; .NET CLR 2.0.50727; Media Center PC 5.0; .NET CLR 3.5.21022; .NET CLR 3.5.30729; .NET CLR 3.0.30618) "
        request.ContentType = "application/x-www-form-urlencoded"
        request.ContentLength = data.Length

        Dim reqStream As Stream = request.GetRequestStream
        reqStream.Write(data, 0, data.Length)
        reqStream.Close()

        Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
        Dim respStream As Stream = response.GetResponseStream()


        If Not response.Cookies Is Nothing AndAlso response.Cookies.Count <> 0 Then

            For Each myCookie As Cookie In response.Cookies
                Debug.Print(myCookie.ToString)
            Next
        End If

        If response.ContentEncoding.ToLower.Contains("gzip") Then
            respStream = New System.IO.Compression.GZipStream(respStream, System.IO.Compression.CompressionMode.Decompress)
        ElseIf response.ContentEncoding.ToLower.Contains("deflate") Then
            respStream = New System.IO.Compression.DeflateStream(respStream, System.IO.Compression.CompressionMode.Decompress)
        End If

        ' Always decodes as UTF-8, whatever charset the response declares.
        Dim respReader As New StreamReader(respStream, Encoding.UTF8)
        Dim httpResult As String = respReader.ReadToEnd()
        respReader.Close()
        response.Close()
        Return httpResult
    End Function

End Module

''' <summary>
''' Sendet Formulardaten per POST (über requestHTML2) und gibt die Antwort zurück.
''' </summary>
Public Class Http

    Public Function GetResponse(ByVal URL As String, ByVal PostData As String) As String
        ' Every Http instance shares the module's cookie container.
        Return requestHTML2(URL, PostData)
    End Function

End Class
