' Collects shared helpers: an append-only text log, a WMI property reader and a reversible string
' cipher. The encrypt and decrypt pair must get the same key string, because both build their
' TripleDES engine from it through one private factory.
Imports System.IO
Imports System.Management

Module Modul_allgemein

    Public Sub writeLog(ByVal LogFileDatei As String, ByVal Wert As String)
        Dim LogWriter As StreamWriter
        LogWriter = New StreamWriter(LogFileDatei, True)

        ' Replacing line feeds keeps each entry on one line, so "a" & vbLf & "b" is written as
        ' "a<Lf>b".
        LogWriter.WriteLine(Now.ToString + " " + Replace(Wert, vbLf, "<Lf>"))
        LogWriter.Close()

    End Sub

    Public Function getWMIInfo(ByVal wmiObjectInfo As String, ByVal wmiRelativePath As String) As String
        Dim eReturn As String
        Try
            ' set return initially to nothing
            eReturn = "Nothing!"

            ' Create new class object to query system information
            Dim mc As New ManagementClass
            Dim mo As New ManagementObject

            mc.Path.RelativePath = wmiRelativePath
            ' Gets collection of objects returned by mc
            eReturn = ""
            ' Values from every instance are joined with no separator, so two instances giving "A"
            ' and "B" return "AB". No instances give an empty string, and any failure returns the
            ' exception message in place of a value.
            For Each mo In mc.GetInstances
                eReturn += mo(wmiObjectInfo)
            Next
            getWMIInfo = eReturn
        Catch ex As Exception
            getWMIInfo = ex.Message
        End Try

    End Function

    ''' <summary>
    ''' Verschlüsselt ein Passwort für die Registry (TripleDES, Schlüssel aus dem MD5 von Schluessel,
    ''' Base64). Ein leerer Text bleibt leer.
    ''' </summary>
    Public Function encrypt(ByVal Schluessel As String, ByVal Text As String) As String
        If Text = "" Then Return ""
        Dim Bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(Text)
        Return Convert.ToBase64String(Verschluesseler(Schluessel).CreateEncryptor.TransformFinalBlock(Bytes, 0, Bytes.Length))
    End Function

    Public Function decrypt(ByVal Schluessel As String, ByVal Text As String) As String
        If Text = "" Then Return ""
        Dim Bytes As Byte() = Convert.FromBase64String(Text)
        Return System.Text.Encoding.UTF8.GetString(Verschluesseler(Schluessel).CreateDecryptor.TransformFinalBlock(Bytes, 0, Bytes.Length))
    End Function

    Private Function Verschluesseler(ByVal Schluessel As String) As System.Security.Cryptography.TripleDES
        Dim des As System.Security.Cryptography.TripleDES = System.Security.Cryptography.TripleDES.Create
        ' MD5 always yields 16 bytes, a length TripleDES accepts as a key, so a key string of any
        ' length can be used.
        des.Key = System.Security.Cryptography.MD5.Create.ComputeHash(System.Text.Encoding.UTF8.GetBytes(Schluessel))
        ' ECB uses no IV, so decrypt needs only the key string, and equal texts under one key give
        ' equal output.
        des.Mode = System.Security.Cryptography.CipherMode.ECB
        Return des
    End Function
End Module
