' Builds one audit entry from company, employee, description, old and new values and a processing
' flag, stamps it with today's date and the current time, and hands it to
' gobjCYRITO.TorteTecInsertEntity under the name "Audit", returning that call's result; errors are
' raised again to the caller.
Option Strict Off
Option Explicit On

Imports CYRITO
Imports VALDEVEL
Imports BraneLia
Imports BackupAndRestore
Imports GovGateway
Imports TelreNia
Imports System.Data.SqlClient
Imports System.Xml.Serialization

Partial Module modMain

    Public Function InsertAuditRecord(ByVal vlngFKCompany As Integer, ByVal vlngFKEmployee As Integer, ByVal vstrChangeDescription As String, ByVal vstrOldValue As String, ByVal vstrNewValue As String, ByVal vstrUserName As String, ByVal vblnProcessing As Boolean) As Boolean

        On Error GoTo PROC_ERR

        Dim objAudit As clsAudit
        Dim dtChanged As Date

        InsertAuditRecord = False

        dtChanged = Today

        'audit layer
        If Len(vstrUserName) > 0 Then
            ' The user name is appended before truncation, so it counts toward the 255-character
            ' limit below.
            vstrChangeDescription = vstrChangeDescription & " - User Name : " & vstrUserName
        End If

        objAudit = New clsAudit
        With objAudit
            .FKCompany = vlngFKCompany
            .FKEmployee = vlngFKEmployee
            .DateChanged = dtChanged
            .TimeChanged = TimeOfDay
            ' Right keeps the last 255 characters, so the appended user name survives: a
            ' 300-character description loses its first 45 characters.
            .ChangeDescription = Right(vstrChangeDescription, 255)
            ' Old and new values keep their first 255 characters instead.
            .OldValue = Left(vstrOldValue, 255)
            .NewValue = Left(vstrNewValue, 255)
            .Processing = vblnProcessing
        End With
        InsertAuditRecord = gobjCYRITO.TorteTecInsertEntity("Audit", objAudit, -1)

PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err
            ' Only errors whose source is this project (compared case-insensitively) are
            ' relabelled with this routine's name; others keep their original source.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.InsertAuditRecord"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Resume PROC_EXIT

    End Function

End Module
