Option Strict Off
Option Explicit On

''' <summary>
''' The CIS subcontractor details of the current company: each subcontractor paid in its closed pays,
''' with the gross pay, the materials (the CIS additions) and the tax deducted of those pays.
''' </summary>
Partial Friend Class frmCISSubcontractorDetails
    Inherits System.Windows.Forms.Form

    Private Sub frmCISSubcontractorDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim colSubcontractors As New CYRITO.clsEmployeesForCompanys
        Dim colListed As New List(Of Long)
        Dim dblTax, dblGrossPay As Double

        On Error GoTo ErrHandler
        Me.Text &= " - " & gobjGlobalData.CurrentCompany.CompanyName
        gobjCYRITO.TorteTecSelectSubContractorsForCompany(CInt(gobjGlobalData.CurrentCompany.PKCompany), colSubcontractors, "")
        ' The subcontractors come once for each of their pays.
        For Each objSubcontractor As CYRITO.clsEmployeesForCompany In colSubcontractors.CollectionObj
            With objSubcontractor
                If Not colListed.Contains(.PKEmployee) Then
                    colListed.Add(.PKEmployee)
                    gobjCYRITO.TorteTecSelectSubcontractorsPayments(CInt(.PKEmployee), "", dblTax, dblGrossPay)
                    lvwSubcontractors.Items.Add(New System.Windows.Forms.ListViewItem({.StaffNo, .Surname, .Forenames, .TradingName, Format(dblGrossPay, "0.00"),
                                                                                      Format(gobjCYRITO.TorteTecSelectSubcontractorsMaterails(CInt(.PKEmployee), ""), "0.00"), Format(dblTax, "0.00")}))
                End If
            End With
        Next
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmCISSubcontractorDetails_Load"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
