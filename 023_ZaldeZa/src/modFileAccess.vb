Option Strict Off
Option Explicit On

Imports System.IO

''' <summary>
''' Reading the settings files (payroll.ini) of this year's and last year's installations.
''' </summary>
Module modFileAccess

    Private Const mstr_MODULE_NAME As String = "modFileAccess"

    ''' <summary>
    ''' Reads the value of a key in a section of an INI file. False when the file, the section or
    ''' the key is missing or the value is empty.
    ''' </summary>
    Public Function GetINIFileString(ByVal vstrFileName As String, ByVal vstrSectionName As String, ByVal vstrKeyName As String, ByRef rstrReturn As String) As Boolean
        Dim strValue As String = Nothing

        If File.Exists(vstrFileName) Then
            strValue = New GalneRen.Generic.IniParser(vstrFileName).GetSetting(vstrSectionName, vstrKeyName)
        End If
        rstrReturn = If(strValue, "")

        Return rstrReturn.Length > 0
    End Function

End Module
