Option Strict Off
Option Explicit On

''' <summary>
''' The tax and NI rates of a tax year, as the PAYE engine holds them.
''' </summary>
Partial Friend Class frmTaxRates
    Inherits System.Windows.Forms.Form

    ''' <summary>The first year of the tax year shown, e.g. 2018.</summary>
    Public Property TaxYear As Integer

    Private Sub frmTaxRates_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objPAYEX As New QPAYE1819.PAYEX
        Dim i As Integer

        On Error GoTo ErrHandler
        txtTaxYear.Text = TaxYear & "-" & (TaxYear + 1)
        With objPAYEX
            .TaxYear = TaxYear
            .PayDate = 1
            .PAYErr = 32767
            .NIC()
            If .PAYErr <> 0 Then
                DisplayPAYEDLLErrorMessage(.PAYErr)
                Exit Sub
            End If
            For i = 0 To UBound(.TaxBand)
                If .TaxRate(i) <> 0 Then lstRates.Items.Add("Tax band " & (i + 1) & ": " & FormatString(.TaxRate(i), "0.00") & "% up to " & FormatString(.TaxBand(i), "#,##0.00"))
            Next i
            lstRates.Items.Add("NI bands (weekly): " & .NICBandW(0) & "   (monthly): " & .NICBandM(0) & "   (annual): " & .NICBandA(0))
            .SSPRATES()
            If .PAYErr = 0 Then lstRates.Items.Add("SSP weekly rate: " & FormatString(.SSPWklyRate, "0.00") & "   earnings threshold: " & FormatString(.SSPEarnThresh, "0.00"))
            .SMPRATES()
            If .PAYErr = 0 Then
                lstRates.Items.Add("SMP higher: " & FormatString(.SMPHigher, "0.00") & "   lower: " & FormatString(.SMPLower, "0.00"))
                lstRates.Items.Add("SAP lower: " & FormatString(.SAPLower, "0.00") & "   SPP lower: " & FormatString(.SPPLower, "0.00"))
                lstRates.Items.Add("SMP reclaim: " & FormatString(.SMPNoSERReclaim, "0.00") & "%   with small employers' relief: " & FormatString(.SMPSERReclaim + .SMPSERNIComp, "0.00") & "%")
            End If
            .NMWRATES()
            If .PAYErr = 0 Then lstRates.Items.Add("National Living Wage: " & FormatString(.NLW, "0.00") & "   NMW 21-24: " & FormatString(.NMWAge21to24, "0.00") & "   18-20: " & FormatString(.NMWAge18to20, "0.00") & "   under 18: " & FormatString(.NMWAgeUnder18, "0.00") & "   apprentice: " & FormatString(.NMWAgeApprentice, "0.00"))
        End With
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmTaxRates.Load"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
