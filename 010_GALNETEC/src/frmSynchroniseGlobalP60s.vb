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
        Call RunPortalJobForEachCompany(Me, lstResults, GalneRen.Portal.Enums.PortalTransactionType.CompanyP60s, Function() New VALRAVAN.Classes.Selection.clsPayPeriod(0, 0),
            Function(drCompany, objSelection, lsCompanyMessage) mobjP60Service.ExecuteP60Submission(mobjP60Service.BuildCompanyP60sDtoPayload(gobjGlobalData.CustomerId, drCompany.lngPKCompany), objSelection, lsCompanyMessage),
            Sub(objJob, lsCompanyMessage) CyteFen.Concrete.PortalJobService.ProcessP60UploadJob(objJob, lsCompanyMessage))
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
