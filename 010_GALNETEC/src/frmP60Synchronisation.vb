Option Strict Off
Option Explicit On

''' <summary>
''' Releases on the portal (version 1) the P60s of the current company's employees still in
''' employment, through CyteFen's clsPortalReport.
''' </summary>
Partial Friend Class frmP60Synchronisation
    Inherits System.Windows.Forms.Form

    Private Sub cmdRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRun.Click
        Call RunPortalJob(Me, lstResults,
            Sub(lsBLLMessage)
                Dim objJob = New CyteFen.clsPortalReport().UploadP60sToPortalByCompanyForTaxPeriod(CInt(gobjGlobalData.CurrentCompany.PKCompany), CInt(gobjGlobalData.CurrentCompany.WPKCompany), False, CInt(gobjGlobalData.CurrentUser.PKUser), lsBLLMessage)
                If lsBLLMessage.Count = 0 AndAlso Not String.IsNullOrEmpty(objJob.strJobId) Then lstResults.Items.Add("The company's P60s have been released on the portal.")
            End Sub)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
