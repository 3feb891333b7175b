Option Strict Off
Option Explicit On

''' <summary>
''' Opened from the employee pop-up menu for one leaver: uploads the employee's P45 to the portal. The
''' caller hands over the employee's keys and name.
''' </summary>
Partial Friend Class frmEmployeeP45Synchronisation
    Inherits System.Windows.Forms.Form

    ''' <summary>The employee's key on the portal.</summary>
    Public Property WPKEmployee As Integer
    ''' <summary>The employee's key in this database.</summary>
    Public Property PKEmployee As Integer
    ''' <summary>Forenames and surname, shown as the heading.</summary>
    Public Property EmployeeName As String

    Private Sub frmEmployeeP45Synchronisation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtEmployeeName.Text = EmployeeName
    End Sub

    Private Sub cmdRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRun.Click
        Dim lsBLLMessage As New List(Of VALRAVAN.clsBLLMessage)

        Try
            Me.Cursor = Cursors.WaitCursor
            lstResults.Items.Clear()
            If New CyteFen.clsPortalReport().UploadP45ToPortalByEmployee(PKEmployee, CInt(gobjGlobalData.CurrentUser.PKUser), lsBLLMessage) AndAlso lsBLLMessage.Count = 0 Then
                lstResults.Items.Add("The employee's P45 has been uploaded to the portal.")
            End If
            Call ListBLLMessages("", lsBLLMessage, lstResults)
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
