Option Strict Off
Option Explicit On

''' <summary>
''' Synchronises P60s for several companies (version 2): each company that synchronises with the
''' portal uploads its employees' P60s of the tax year, as a job, and the job's results are listed
''' under the company's name.
''' </summary>
Partial Friend Class frmSynchroniseGlobalP60s
    Inherits System.Windows.Forms.Form

    Private ReadOnly mobjP60Service As New CyteFen.Concrete.P60Service(New CyteFen.Factory.BllFactory)

    Private Sub cmdRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRun.Click
        Dim dtCompany As New IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable

        Call New VALRAVAN.clsCompany().GetCompanyRows(dtCompany)
        Call RunPortalJob(Me, lstResults,
            Sub(lsBLLMessage)
                For Each drCompany In dtCompany.Where(Function(dr) dr.lngenmPortalSynchronisation = clsDataStructures.enmPortalSynchronisationType.UseCyteFen)
                    Dim lsCompanyMessage As New List(Of VALRAVAN.clsBLLMessage)
                    Dim objP60s = mobjP60Service.BuildCompanyP60sDtoPayload(gobjGlobalData.CustomerId, drCompany.lngPKCompany)
                    If mobjP60Service.ExecuteP60Submission(objP60s, New VALRAVAN.Classes.Selection.clsPortalSyncSelection(gobjGlobalData.CustomerId, CInt(gobjGlobalData.CurrentUser.PKUser), drCompany.strCompanyName, drCompany.lngPKCompany, drCompany.strID, New VALRAVAN.Classes.Selection.clsPayPeriod(0, 0)), lsCompanyMessage) Then
                        Call CheckPortalJob(GalneRen.Portal.Enums.PortalTransactionType.CompanyP60s, Sub(objJob) CyteFen.Concrete.PortalJobService.ProcessP60UploadJob(objJob, lsCompanyMessage), lsCompanyMessage, lstResults, drCompany.lngPKCompany)
                    End If
                    Call ListBLLMessages(drCompany.strCompanyName, lsCompanyMessage, lstResults)
                Next
            End Sub)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
