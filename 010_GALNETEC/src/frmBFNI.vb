Option Strict Off
Option Explicit On

''' <summary>
''' Brought-forward NI figures of the employee on the pay screen: the earnings and contributions
''' brought forward under each NI code, which can be corrected and saved.
''' </summary>
Partial Friend Class frmBFNI
    Inherits System.Windows.Forms.Form

    Private ReadOnly mstrProperties() As String = {"NIEarnings", "NIEe", "NIEr", "NITotal"}
    Private mcolEmployeeBFNIs As CYRITO.clsEmployeeBFNIs

    Private Sub frmBFNI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objEmployeeBFNI As CYRITO.clsEmployeeBFNI
        Dim colLUNICodes As CYRITO.clsLUNICodes
        Dim strNICode As String

        On Error GoTo ErrHandler
        lblEmployee.Text = gobjGlobalData.CurrentEmployee.Forenames & " " & gobjGlobalData.CurrentEmployee.Surname
        dgvBFNI.AllowUserToAddRows = False
        dgvBFNI.Columns.Add("NICode", "NI code")
        dgvBFNI.Columns(0).ReadOnly = True
        dgvBFNI.Columns.Add("NIEarnings", "Earnings")
        dgvBFNI.Columns.Add("NIEe", "Employee NI")
        dgvBFNI.Columns.Add("NIEr", "Employer NI")
        dgvBFNI.Columns.Add("NITotal", "Total NI")
        mcolEmployeeBFNIs = New CYRITO.clsEmployeeBFNIs
        If gobjCYRITO.TorteTecSelectEmployeeBFNIs(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), mcolEmployeeBFNIs) Then
            For Each objEmployeeBFNI In mcolEmployeeBFNIs.CollectionObj
                colLUNICodes = New CYRITO.clsLUNICodes
                strNICode = ""
                If gobjCYRITO.TorteTecSelectEntity("LUNICode", CInt(objEmployeeBFNI.FKLUNICode), colLUNICodes) Then strNICode = colLUNICodes.Item(1).NICode
                With objEmployeeBFNI
                    dgvBFNI.Rows.Add(strNICode, .NIEarnings, .NIEe, .NIEr, .NITotal)
                End With
            Next
        End If
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmBFNI.Load"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim intRow As Integer
        Dim strProperty As String

        On Error GoTo ErrHandler
        For intRow = 0 To dgvBFNI.Rows.Count - 1
            For Each strProperty In mstrProperties
                CallByName(mcolEmployeeBFNIs.Item(intRow + 1), strProperty, CallType.Let, CDbl(dgvBFNI.Rows(intRow).Cells(strProperty).Value))
            Next
            gobjCYRITO.TorteTecUpdateEntity("EmployeeBFNI", mcolEmployeeBFNIs.Item(intRow + 1))
        Next intRow
        Me.Close()
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmBFNI.cmdSave_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
