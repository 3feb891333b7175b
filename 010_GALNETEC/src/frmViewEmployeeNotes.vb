Option Strict Off
Option Explicit On

''' <summary>
''' The notes of the current employee, opened from the pay screen.
''' </summary>
Partial Friend Class frmViewEmployeeNotes
    Inherits System.Windows.Forms.Form

    Private Sub frmViewEmployeeNotes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtEmployeeName.Text = gobjGlobalData.CurrentEmployee.Forenames & " " & gobjGlobalData.CurrentEmployee.Surname
        txtNotes.Text = gobjGlobalData.CurrentEmployee.Notes
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
