Option Strict Off
Option Explicit On

''' <summary>
''' Opened from the employee pop-up menu for one employee (version 2): uploads the employee's P60 (the
''' year's totals, from 003's spxSelectPortalP60s) to the portal and lists the portal's answer. The
''' caller hands over the employee's keys and name.
''' </summary>
Partial Friend Class frmSynchroniseEmployeeP60
    Inherits System.Windows.Forms.Form

    ''' <summary>The employee's portal identifier.</summary>
    Public Property EmployeeGlobalId As String
    ''' <summary>The employee's key on the portal.</summary>
    Public Property WPKEmployee As Integer
    ''' <summary>The employee's key in this database.</summary>
    Public Property PKEmployee As Integer
    ''' <summary>Forenames and surname, shown as the heading.</summary>
    Public Property EmployeeName As String

    Private ReadOnly mobjP60Service As New CyteFen.Concrete.P60Service(New CyteFen.Factory.BllFactory)

    Private Sub frmSynchroniseEmployeeP60_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtEmployeeName.Text = EmployeeName
    End Sub

    Private Sub cmdRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRun.Click
        Call RunPortalJob(Me, lstResults,
            Sub(lsBLLMessage)
                Dim objP60 = mobjP60Service.BuildEmployeeP60DtoPayload(gobjGlobalData.CustomerId, PKEmployee)
                If objP60 Is Nothing Then
                    lstResults.Items.Add("The employee has no P60 to submit.")
                Else
                    mobjP60Service.SubmitEmployeeP60Dto(objP60, EmployeeGlobalId, CInt(gobjGlobalData.CurrentUser.PKUser), lsBLLMessage)
                End If
            End Sub)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
