Option Strict Off
Option Explicit On

''' <summary>
''' Recalls from the portal (version 2) one employee's P45 and lists the portal's answer. The caller
''' hands over the employee's keys and name.
''' </summary>
Partial Friend Class frmRecallEmployeeP45
    Inherits System.Windows.Forms.Form

    ''' <summary>The employee's portal identifier.</summary>
    Public Property EmployeeGlobalId As String
    ''' <summary>The employee's key on the portal.</summary>
    Public Property WPKEmployee As Integer
    ''' <summary>The employee's key in this database.</summary>
    Public Property PKEmployee As Integer
    ''' <summary>Forenames and surname, shown as the heading.</summary>
    Public Property EmployeeName As String

    Private Sub frmRecallEmployeeP45_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtEmployeeName.Text = EmployeeName
    End Sub

    Private Sub cmdRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRun.Click
        Call RunPortalJob(Me, lstResults, Sub(lsBLLMessage) Call New CyteFen.Concrete.P45Service(New CyteFen.Factory.BllFactory).RecallP45(EmployeeGlobalId, CInt(gobjGlobalData.CurrentUser.PKUser), lsBLLMessage))
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
