Option Strict Off
Option Explicit On

''' <summary>
''' Updates the hours of the employees of a company paid at the frequencies handed over: one line for
''' each frequency, whose hours Update saves as the standard hours of the company's salaried pay
''' history at that frequency that has none (clsPayHistory.UpdateStdHoursByCompany), the hours the
''' gender pay gap counts for a salaried pay.
''' </summary>
Partial Friend Class frmUpdateEmployeeHours
    Inherits System.Windows.Forms.Form

    ''' <summary>The company whose employees are updated.</summary>
    Public Property PKCompany As Integer
    ''' <summary>The pay frequencies whose employees are updated.</summary>
    Public Property lstLUPayFrequency As List(Of GalneRen.Payroll.Enums.PayFrequency)

    Private Sub frmUpdateEmployeeHours_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim colLUPayFrequencys As New CYRITO.clsLUPayFrequencys

        If Not gobjCYRITO.TorteTecSelectEntities("LUPayFrequency", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, colLUPayFrequencys) Then Exit Sub
        For Each objLUPayFrequency As CYRITO.clsLUPayFrequency In colLUPayFrequencys.CollectionObj
            If lstLUPayFrequency.Contains(CType(objLUPayFrequency.enmPayFrequency, GalneRen.Payroll.Enums.PayFrequency)) Then
                dgvHours.Rows(dgvHours.Rows.Add(objLUPayFrequency.PayFrequency, "")).Tag = CInt(objLUPayFrequency.PKLUPayFrequency)
            End If
        Next
    End Sub

    Private Sub cmdUpdate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUpdate.Click
        Dim intRowsAffected As Integer

        dgvHours.EndEdit()
        For Each dgrFrequency As System.Windows.Forms.DataGridViewRow In dgvHours.Rows
            If Val(dgrFrequency.Cells(1).Value) > 0 Then
                Call New VALRAVAN.clsPayHistory().UpdateStdHoursByCompany(PKCompany, CInt(dgrFrequency.Tag), CSng(Val(dgrFrequency.Cells(1).Value)), intRowsAffected)
            End If
        Next
        Me.Close()
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
