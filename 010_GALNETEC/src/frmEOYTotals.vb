Option Strict Off
Option Explicit On

''' <summary>
''' The end of year totals of the current company: one line for each tax month of its EOY totals,
''' with the amount due to HMRC and the recoveries, CIS deductions and employment allowance the HMRC
''' remittance takes off.
''' </summary>
Partial Friend Class frmEOYTotals
    Inherits System.Windows.Forms.Form

    Private Sub frmEOYTotals_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim colEOYTotals As New CYRITO.clsEOYTotals

        Me.Text &= " - " & gobjGlobalData.CurrentCompany.CompanyName
        If Not gobjCYRITO.TorteTecSelectEntityByFK("EOYTotal", "Company", CInt(gobjGlobalData.CurrentCompany.PKCompany), colEOYTotals, "") Then Exit Sub
        For Each objEOYTotal As CYRITO.clsEOYTotal In colEOYTotals.CollectionObj.Cast(Of CYRITO.clsEOYTotal)().OrderBy(Function(objMonth) objMonth.MonthNumber)
            With objEOYTotal
                lvwTotals.Items.Add(New System.Windows.Forms.ListViewItem({CStr(.MonthNumber), Format(.CalculatedIRReturns, "0.00"), Format(.SSPRecovery, "0.00"), Format(.SMPRecovery, "0.00"),
                                                                           Format(.SMPNIComp, "0.00"), Format(.CISDeductions, "0.00"), Format(.EmploymentAllowance, "0.00")}))
            End With
        Next
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
