Option Strict Off
Option Explicit On

''' <summary>
''' Recalls from the portal (version 2) one employee's P60 of the tax year and lists the portal's
''' answer. The caller hands over the employee's keys and name.
''' </summary>
Partial Friend Class frmRecallEmployeeP60
    Inherits System.Windows.Forms.Form

    ''' <summary>The employee's portal identifier.</summary>
    Public Property EmployeeGlobalId As String
    ''' <summary>The employee's key on the portal.</summary>
    Public Property WPKEmployee As Integer
    ''' <summary>The employee's key in this database.</summary>
    Public Property PKEmployee As Integer
    ''' <summary>Forenames and surname, shown as the heading.</summary>
    Public Property EmployeeName As String

    Private Sub frmRecallEmployeeP60_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtEmployeeName.Text = EmployeeName
    End Sub

    Private Sub cmdRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRun.Click
        ' The tax year as the uploaded P60s carry it (CustomerP60sDto's 1819 for "2018-2019").
        Call RunPortalJob(Me, lstResults, Sub(lsBLLMessage) Call New CyteFen.Concrete.P60Service(New CyteFen.Factory.BllFactory).RecallP60(EmployeeGlobalId, CInt(Mid(gobjGlobalData.TaxYear, 3, 2) & RightString(gobjGlobalData.TaxYear, 2)), CInt(gobjGlobalData.CurrentUser.PKUser), lsBLLMessage))
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
