Option Strict Off
Option Explicit On

''' <summary>
''' Synchronises the current company with the portal (version 2): the company, its records and
''' employees go up as one job, and the web keys of the job's results are written back.
''' </summary>
Partial Friend Class frmSynchroniseCompany
    Inherits System.Windows.Forms.Form

    Private ReadOnly mobjBllFactory As New CyteFen.Factory.BllFactory
    Private ReadOnly mobjCustomerService As New CyteFen.Concrete.CustomerService(mobjBllFactory, New CyteFen.Concrete.CompanyService(mobjBllFactory, New CyteFen.Concrete.EmployeeService(mobjBllFactory, New CyteFen.Concrete.PayService(mobjBllFactory, New CyteFen.Concrete.TempSyncService()))))

    Private Sub cmdRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRun.Click
        Call RunPortalJob(Me, lstResults,
            Sub(lsBLLMessage)
                Dim objCustomerDto = mobjCustomerService.BuildCustomerDtoPayloadByCompany(CInt(gobjGlobalData.CurrentCompany.PKCompany), gobjGlobalData.CustomerId)
                If SavePortalJob(mobjCustomerService.SubmitCustomerDto(objCustomerDto, CInt(gobjGlobalData.CurrentUser.PKUser), lsBLLMessage), GalneRen.Portal.Enums.PortalTransactionType.CompanySync, 0, 0, lsBLLMessage) Then CheckJob(lsBLLMessage)
            End Sub)
    End Sub

    Private Sub cmdCheck_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCheck.Click
        Call RunPortalJob(Me, lstResults, AddressOf CheckJob)
    End Sub

    Private Sub CheckJob(ByVal lsBLLMessage As List(Of VALRAVAN.clsBLLMessage))
        Call CheckPortalJob(GalneRen.Portal.Enums.PortalTransactionType.CompanySync, Sub(objJob) CyteFen.Concrete.PortalJobService.ProcessCompanyUploadJob(objJob, mobjCustomerService, lsBLLMessage), lsBLLMessage, lstResults)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
