Option Strict Off
Option Explicit On

''' <summary>
''' Opened from the employee pop-up menu for one employee: releases the employee's P60 on the portal
''' (version 1), through CyteFen's clsPortalReport. The caller hands over the employee's keys and name.
''' </summary>
Partial Friend Class frmEmployeeP60Synchronisation
    Inherits System.Windows.Forms.Form

    ''' <summary>The employee's key on the portal.</summary>
    Public Property WPKEmployee As Integer
    ''' <summary>The employee's key in this database.</summary>
    Public Property PKEmployee As Integer
    ''' <summary>Forenames and surname, shown as the heading.</summary>
    Public Property EmployeeName As String

    Private Sub frmEmployeeP60Synchronisation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtEmployeeName.Text = EmployeeName
    End Sub

    Private Sub cmdRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRun.Click
        Call RunPortalJob(Me, lstResults,
            Sub(lsBLLMessage)
                Dim objJob = New CyteFen.clsPortalReport().UploadP60ToPortalByEmployee(WPKEmployee, CInt(gobjGlobalData.CurrentCompany.WPKCompany), CInt(gobjGlobalData.CurrentUser.PKUser), lsBLLMessage)
                If lsBLLMessage.Count = 0 AndAlso Not String.IsNullOrEmpty(objJob.strJobId) Then lstResults.Items.Add("The employee's P60 has been released on the portal.")
            End Sub)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
