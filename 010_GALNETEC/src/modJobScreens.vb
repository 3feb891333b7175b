Imports VALRAVAN

''' <summary>
''' What the screens that run a job for a pay period share: the pay frequency and period lists, and
''' the list of the messages the job gave.
''' </summary>
Module modJobScreens

    ''' <summary>The pay frequencies, the first selected.</summary>
    Public Sub PopulatePayFrequencies(ByVal cboPayFrequency As ComboBox)
        Dim objComboBox As New VALDEVEL.clsComboBox

        objComboBox.cboControl = cboPayFrequency
        objComboBox.PopulateLUPayFrequencys(objComboBox)
        cboPayFrequency.SelectedIndex = 0
    End Sub

    ''' <summary>The pay periods of the selected pay frequency, the first selected; returns that frequency.</summary>
    Public Function PopulatePayPeriodsOfFrequency(ByVal cboPayFrequency As ComboBox, ByVal cboPayPeriod As ComboBox) As GalneRen.Payroll.Enums.PayFrequency
        Dim enmPayFrequency As GalneRen.Payroll.Enums.PayFrequency
        Dim objComboBox As New VALDEVEL.clsComboBox

        Call New GalneRen.Payroll.clsPayFrequency().GetPayFrequencyEnumFromDescription(cboPayFrequency.Text, True, enmPayFrequency)
        objComboBox.cboControl = cboPayPeriod
        objComboBox.PopulatePayPeriodsInPayFrequencyIncrements(objComboBox, enmPayFrequency, Nothing)
        If cboPayPeriod.Items.Count > 0 Then cboPayPeriod.SelectedIndex = 0
        Return enmPayFrequency
    End Function

    ''' <summary>Adds each message to the list, after the subject it concerns when one is given.</summary>
    Public Sub ListBLLMessages(ByVal strSubject As String, ByVal lsBLLMessage As List(Of clsBLLMessage), ByVal lstResults As ListBox)
        For Each objBLLMessage As clsBLLMessage In lsBLLMessage
            lstResults.Items.Add(If(strSubject = "", "", strSubject & ": ") & If(objBLLMessage.MessageTitle = "", "", objBLLMessage.MessageTitle & " - ") & objBLLMessage.MessageDescription)
        Next
    End Sub

    ''' <summary>Runs a screen's portal job under the wait cursor, then lists the messages it gave.</summary>
    Public Sub RunPortalJob(ByVal frmScreen As Form, ByVal lstResults As ListBox, ByVal vRun As Action(Of List(Of clsBLLMessage)))
        Dim lsBLLMessage As New List(Of clsBLLMessage)

        Try
            frmScreen.Cursor = Cursors.WaitCursor
            lstResults.Items.Clear()
            vRun(lsBLLMessage)
            Call ListBLLMessages("", lsBLLMessage, lstResults)
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally
            frmScreen.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Runs a job for each company synchronised with the portal (the Global screens): vSubmit sends the
    ''' company's job with its selection of the pay period that vPayPeriod gives;
    ''' a job sent is checked and handed to vProcessJob. Each company's messages are listed after its name.
    ''' </summary>
    Public Sub RunPortalJobForEachCompany(ByVal frmScreen As Form, ByVal lstResults As ListBox, ByVal enmTransactionType As GalneRen.Portal.Enums.PortalTransactionType,
                                          ByVal vPayPeriod As Func(Of VALRAVAN.Classes.Selection.clsPayPeriod),
                                          ByVal vSubmit As Func(Of IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow, VALRAVAN.Classes.Selection.clsPortalSyncSelection, List(Of clsBLLMessage), Boolean),
                                          ByVal vProcessJob As Action(Of CyteFen.Models.Job, List(Of clsBLLMessage)))
        Dim dtCompany As New IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable

        Call New VALRAVAN.clsCompany().GetCompanyRows(dtCompany)
        Call RunPortalJob(frmScreen, lstResults,
            Sub(lsBLLMessage)
                For Each drCompany In dtCompany.Where(Function(dr) dr.lngenmPortalSynchronisation = clsDataStructures.enmPortalSynchronisationType.UseCyteFen)
                    Dim lsCompanyMessage As New List(Of clsBLLMessage)
                    If vSubmit(drCompany, New VALRAVAN.Classes.Selection.clsPortalSyncSelection(gobjGlobalData.CustomerId, CInt(gobjGlobalData.CurrentUser.PKUser), drCompany.strCompanyName, drCompany.lngPKCompany, drCompany.strID, vPayPeriod()), lsCompanyMessage) Then
                        Call CheckPortalJob(enmTransactionType, Sub(objJob) vProcessJob(objJob, lsCompanyMessage), lsCompanyMessage, lstResults, drCompany.lngPKCompany)
                    End If
                    Call ListBLLMessages(drCompany.strCompanyName, lsCompanyMessage, lstResults)
                Next
            End Sub)
    End Sub

    ''' <summary>
    ''' Records a job that the portal gave the current company under its transaction type, as the
    ''' payslip, P45 and P60 services record theirs, so that its status can be checked.
    ''' </summary>
    Public Function SavePortalJob(ByVal objJob As CyteFen.Models.Job, ByVal enmTransactionType As GalneRen.Portal.Enums.PortalTransactionType, ByVal intTaxWM As Integer, ByVal intPayFrequency As Integer, ByVal lsBLLMessage As List(Of clsBLLMessage)) As Boolean
        Dim intPKPortalTransaction As Integer
        Dim intPKPortalJob As Integer

        If objJob Is Nothing Then Return False
        Return New clsPortalTransaction().CreateNewTransactionInTalmevik("", enmTransactionType.ToString(), "", "", CInt(gobjGlobalData.CurrentUser.PKUser), CInt(gobjGlobalData.CurrentCompany.PKCompany), "", GalneRen.Portal.Enums.PortalSubmissionStatus.Submitted, intPKPortalTransaction, lsBLLMessage) AndAlso
            New clsPortalJob().SaveRow(CyteFen.Concrete.PortalJobService.GetNewRowFromJob(objJob, intPKPortalTransaction, intTaxWM, intPayFrequency), intPKPortalJob, lsBLLMessage)
    End Function

    ''' <summary>
    ''' Asks the portal for the latest job of the transaction type of the company (the current one unless
    ''' given) and, once the portal has run it, hands it to vProcessJob, which records its results.
    ''' </summary>
    Public Sub CheckPortalJob(ByVal enmTransactionType As GalneRen.Portal.Enums.PortalTransactionType, ByVal vProcessJob As Action(Of CyteFen.Models.Job), ByVal lsBLLMessage As List(Of clsBLLMessage), ByVal lstResults As ListBox, Optional ByVal intPKCompany As Integer = 0)
        Dim dtPortalTransaction As New IXVENOR.Datasets.Standard.dstPortalTransaction.tblPortalTransactionDataTable
        Dim dtPortalJob As New IXVENOR.Datasets.Standard.dstPortalJob.tblPortalJobDataTable
        Dim drPortalTransaction As IXVENOR.Datasets.Standard.dstPortalTransaction.tblPortalTransactionRow = Nothing
        Dim objJob As CyteFen.Models.Job = Nothing

        If New clsPortalTransaction().GetRowsByFKCompany(If(intPKCompany = 0, CInt(gobjGlobalData.CurrentCompany.PKCompany), intPKCompany), dtPortalTransaction) Then
            drPortalTransaction = dtPortalTransaction.Where(Function(dr) dr.strURI = enmTransactionType.ToString()).OrderBy(Function(dr) dr.lngPKPortalTransaction).LastOrDefault()
        End If
        If drPortalTransaction IsNot Nothing AndAlso New clsPortalJob().GetRowsByFKPortalTransaction(drPortalTransaction.lngPKPortalTransaction, dtPortalJob) Then
            objJob = CyteFen.Concrete.PortalJobService.GetJob(dtPortalJob(0).strJobId, CInt(gobjGlobalData.CurrentUser.PKUser), lsBLLMessage)
        End If

        If objJob Is Nothing Then
            If lsBLLMessage.Count = 0 Then lstResults.Items.Add("The company has no portal job of this kind.")
        ElseIf objJob.lngenmJobStatus = VALRAVAN.Classes.WebAPI.DTOs.Response.JobStatus.[New] Then
            lstResults.Items.Add("The portal has not run the job yet: check its status again later.")
        Else
            vProcessJob(objJob)
        End If
    End Sub

End Module
