Option Strict Off
Option Explicit On

''' <summary>
''' The responses to File by Internet submissions: the current company's RTI submissions as the RTI
''' log holds them, newest first, with the dates sent and answered, HMRC's answer (accepted, failed
''' or still pending), its correlation id and the error given.
''' </summary>
Partial Friend Class frmViewFBIResponses
    Inherits System.Windows.Forms.Form

    Private Sub frmViewFBIResponses_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim colRTILogs As New CYRITO.clsRTILogs

        Me.Text &= " - " & gobjGlobalData.CurrentCompany.CompanyName
        If Not gobjCYRITO.TorteTecSelectEntityByFK("RTILog", "Company", CInt(gobjGlobalData.CurrentCompany.PKCompany), colRTILogs, "tblRTILog.lngPKRTILog DESC") Then Exit Sub
        For Each objRTILog As CYRITO.clsRTILog In colRTILogs.CollectionObj
            With objRTILog
                lvwResponses.Items.Add(New System.Windows.Forms.ListViewItem({.RTIMessageType, .StartPeriod & If(.EndPeriod <> .StartPeriod, " - " & .EndPeriod, ""),
                                                                              Format(.DateCreated, "dd/MM/yyyy HH:mm"), ResponseDate(.DateSubmitted), ResponseDate(.DateResponseReceived),
                                                                              RTIStatus(.Status), .RTICorrelationID, .ErrorMessage}))
            End With
        Next
    End Sub

    ' A date of the log, or nothing while it is the default.
    Private Function ResponseDate(ByVal vdtmDate As Date) As String
        If vdtmDate.Year < 1900 Then Return ""
        Return Format(vdtmDate, "dd/MM/yyyy HH:mm")
    End Function

    ' The words of a status of the log.
    Private Function RTIStatus(ByVal vstrStatus As String) As String
        Select Case vstrStatus
            Case "S" : Return "Accepted"
            Case "F" : Return "Failed"
            Case "P" : Return "Pending"
        End Select
        Return vstrStatus
    End Function

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
