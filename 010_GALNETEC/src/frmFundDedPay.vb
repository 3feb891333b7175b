Option Strict Off
Option Explicit On

''' <summary>
''' Funding of deductions and payments for the end of year (File By Internet > EOY Totals): the
''' statutory pay recovered on the current company's closed pays, which the menu has just read for
''' the tax year (modReports.BuildStatPaymentsRS), by tax month with the year's totals; Save stores
''' them as the company's EOY totals of those months (modReports.UpdateInsertStatutoryValues).
''' </summary>
Partial Friend Class frmFundDedPay
    Inherits System.Windows.Forms.Form

    Private mcolEOYTotals As CYRITO.clsEOYTotals

    Private Sub frmFundDedPay_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim dblTotals(3) As Double

        Me.Text &= " - " & gobjGlobalData.CurrentCompany.CompanyName
        If Not BuildColEOYTotals(mcolEOYTotals, CInt(gobjGlobalData.CurrentCompany.PKCompany)) Then Exit Sub
        For Each objEOYTotal As CYRITO.clsEOYTotal In mcolEOYTotals.CollectionObj.Cast(Of CYRITO.clsEOYTotal)().OrderBy(Function(objMonth) objMonth.MonthNumber)
            With objEOYTotal
                lvwFunding.Items.Add(New System.Windows.Forms.ListViewItem({CStr(.MonthNumber), Format(.SMPRecovery, "0.00"), Format(.OSPPRecovery, "0.00"), Format(.SAPRecovery, "0.00"),
                                                                            Format(.ShPPRecovery, "0.00")}))
                dblTotals(0) += .SMPRecovery : dblTotals(1) += .OSPPRecovery : dblTotals(2) += .SAPRecovery : dblTotals(3) += .ShPPRecovery
            End With
        Next
        lvwFunding.Items.Add(New System.Windows.Forms.ListViewItem({"Total", Format(dblTotals(0), "0.00"), Format(dblTotals(1), "0.00"), Format(dblTotals(2), "0.00"), Format(dblTotals(3), "0.00")}))
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        If UpdateInsertStatutoryValues(mcolEOYTotals, CInt(gobjGlobalData.CurrentCompany.PKCompany)) Then
            DisplayInformationMessage("The funding of deductions and payments has been saved.")
            Me.Close()
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
