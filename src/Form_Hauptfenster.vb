' Declares part of the main window form, a designer-managed radio button, and two integer fields
' shared by the form's other partial code.
Imports System
Imports System.Net.Dns
Imports Microsoft.Win32

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form_Hauptfenster
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

#Region "Vom Windows Form-Designer generierter Code"

    ''' <summary>
    ''' WithEvents lets handler methods attach to this button through Handles clauses.
    ''' </summary>
    Friend WithEvents opt_std_c As System.Windows.Forms.RadioButton
#End Region

#Region "---Deklarationen---"
    ''' <summary>
    ''' Starts at 0 until assigned.
    ''' </summary>
    Dim serverIni As Integer
    Dim languageIni As Integer
#End Region

End Class
