Imports System.IO
Imports System.Management

Module Modul_allgemein

    ''' <summary>
    ''' Opens, appends and closes the file on every call, creating it if absent. Line feeds become
    ''' "&lt;Lf&gt;", so "a" &amp; vbLf &amp; "b" is logged as the single line "a&lt;Lf&gt;b".
    ''' </summary>
    Public Sub writeLog(ByVal LogFileDatei As String, ByVal Wert As String)
        Dim LogWriter As StreamWriter
        LogWriter = New StreamWriter(LogFileDatei, True)

        LogWriter.WriteLine(Now.ToString + " " + Replace(Wert, vbLf, "<Lf>"))
        LogWriter.Close()

    End Sub

    ''' <summary>
    ''' Joins the property wmiObjectInfo of every instance of the WMI class wmiRelativePath with no
    ''' separator. On any error it returns the exception message instead of a value.
    ''' </summary>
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
            For Each mo In mc.GetInstances
                eReturn += mo(wmiObjectInfo)
            Next
            getWMIInfo = eReturn
        Catch ex As Exception
            getWMIInfo = ex.Message
        End Try

    End Function
End Module
