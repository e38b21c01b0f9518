' Declares an empty class with no members, fields or behavior.
Imports System.Xml

Public Class Class_XML


End Class
