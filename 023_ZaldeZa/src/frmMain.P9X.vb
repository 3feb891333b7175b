Option Strict Off
Option Explicit On

Partial Friend Class frmMain

    ''' <summary>
    ''' Shows the P9X tax code groups, and their uplifts where known, on the uplift frame: one
    ''' label pair a group, eight at the most.
    ''' </summary>
    Private Sub PopulateControls()
        Dim intIndex As Integer

        With gobjGlobalData
            If .TaxCodeGroups Is Nothing Then Exit Sub
            For intIndex = 0 To Math.Min(.TaxCodeGroups.Count, lblTaxCodeGroup.UBound + 1) - 1
                lblTaxCodeGroup(intIndex).Text = "  " & Trim(.TaxCodeGroups(intIndex))
                If .TaxCodeUplifts IsNot Nothing AndAlso intIndex < .TaxCodeUplifts.Count Then
                    lblTaxCodeUplift(intIndex).Text = Trim(.TaxCodeUplifts(intIndex)) & " "
                End If
            Next intIndex
        End With
    End Sub

End Class
