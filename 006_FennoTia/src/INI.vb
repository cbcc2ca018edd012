Imports System.Text

''' <summary>
''' Both functions wrap kernel32 INI calls. A Declare without Auto marshals the strings as ANSI.
''' </summary>
Public Class INI

    ''' <summary>
    ''' iniR fills Result with at most Size characters, or with StandartVal when the key is missing.
    ''' </summary>
    Public Declare Function iniW Lib "kernel32" Alias "WritePrivateProfileString" _
    (ByVal Sektion As String, _
     ByVal Key As String, _
     ByVal Value As String, _
     ByVal Dateiname As String) As Integer
    '13 Byte
    Public Declare Function iniR Lib "kernel32" Alias "GetPrivateProfileString" _
    (ByVal Sektion As String, _
     ByVal Key As String, _
     ByVal StandartVal As String, _
     ByVal Result As StringBuilder, _
     ByVal Size As Integer, _
     ByVal Dateiname As String) As Integer


End Class
