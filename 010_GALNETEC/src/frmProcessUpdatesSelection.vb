Option Strict Off
Option Explicit On

''' <summary>
''' Asks whether the portal updates to process are the rows selected in the grid or all the
''' rows found; the caller reads the answer from SyncSelection.
''' </summary>
Partial Friend Class frmProcessUpdatesSelection
    Inherits System.Windows.Forms.Form

    ''' <summary>The number of updates found.</summary>
    Public Property TotalNumberOfRows As Integer

    ''' <summary>The number of rows selected in the grid; -1 selects all rows.</summary>
    Public Property SelectedRows As Integer

    ''' <summary>The rows to process: the selected rows or all rows.</summary>
    Public Property SyncSelection As GalneRen.Payroll.Enums.SyncSelection

    Private Sub frmProcessUpdatesSelection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        optSelectedRows.Text = "The " & SelectedRows & " selected updates"
        optAllRows.Text = "All " & TotalNumberOfRows & " updates"
        optSelectedRows.Enabled = SelectedRows > 0
        optAllRows.Checked = SelectedRows = -1 Or Not optSelectedRows.Enabled
        optSelectedRows.Checked = Not optAllRows.Checked
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        If optAllRows.Checked Then
            SyncSelection = GalneRen.Payroll.Enums.SyncSelection.AllRows
        Else
            SyncSelection = GalneRen.Payroll.Enums.SyncSelection.SelectedRows
        End If
        Me.Close()
    End Sub

End Class
