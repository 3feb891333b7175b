Option Strict Off
Option Explicit On

''' <summary>
''' Opened from the employee pop-up menu for one leaver (version 2): uploads the employee's P45, from
''' 003's vwPortalP45, to the portal and lists the portal's answer. The caller hands over the
''' employee's keys and name.
''' </summary>
Partial Friend Class frmSynchroniseEmployeeP45
    Inherits System.Windows.Forms.Form

    ''' <summary>The employee's portal identifier.</summary>
    Public Property EmployeeGlobalId As String
    ''' <summary>The employee's key on the portal.</summary>
    Public Property WPKEmployee As Integer
    ''' <summary>The employee's key in this database.</summary>
    Public Property PKEmployee As Integer
    ''' <summary>Forenames and surname, shown as the heading.</summary>
    Public Property EmployeeName As String

    Private ReadOnly mobjP45Service As New CyteFen.Concrete.P45Service(New CyteFen.Factory.BllFactory)

    Private Sub frmSynchroniseEmployeeP45_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtEmployeeName.Text = EmployeeName
    End Sub

    Private Sub cmdRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRun.Click
        Call RunPortalJob(Me, lstResults,
            Sub(lsBLLMessage)
                Dim objP45 = mobjP45Service.BuildEmployeeP45DtoPayload(gobjGlobalData.CustomerId, PKEmployee)
                If objP45 Is Nothing Then
                    lstResults.Items.Add("The employee has no P45 to submit.")
                Else
                    mobjP45Service.SubmitEmployeeP45Dto(objP45, EmployeeGlobalId, CInt(gobjGlobalData.CurrentUser.PKUser), lsBLLMessage)
                End If
            End Sub)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
