Option Strict Off
Option Explicit On

Imports GalneRen.Pensions.Enums

''' <summary>
''' The PensionSync jobs of the Auto Enrolment menu, through TelvaLia's PensionSync client: the
''' practice's intermediary account, the schemes put in its scope, a pay period's members and
''' contributions submitted to a provider, and the jobs' answers retrieved. A submission is a
''' PensionSync transaction linked to the pays it holds, as the pension submission report reads it.
''' </summary>
Module modPensionSync

    ''' <summary>
    ''' The company's pension funds, or every company's (key 0), paid to a provider that PensionSync
    ''' serves, with the destination that the beneficiary type names.
    ''' </summary>
    Private Function SelectPensionSyncFunds(ByVal intPKCompany As Integer) As DataTable
        Dim cmd As New SqlClient.SqlCommand("SELECT tblPensionFund.lngPKPensionFund, tblPensionFund.strSchemeRef, tblCompany.strCompanyName, tblBeneficiaryType.strBeneficiaryType" &
            " FROM tblPensionFund INNER JOIN tblCompany ON tblCompany.lngPKCompany = tblPensionFund.lngFKCompany" &
            " INNER JOIN tblBeneficiary ON tblBeneficiary.lngPKBeneficiary = tblPensionFund.lngFKBeneficiary" &
            " INNER JOIN tblBeneficiaryType ON tblBeneficiaryType.lngPKBeneficiaryType = tblBeneficiary.lngFKBeneficiaryType" &
            " WHERE tblBeneficiaryType.blnPensionSync = 1 AND (@lngPKCompany = 0 OR tblPensionFund.lngFKCompany = @lngPKCompany)" &
            " ORDER BY tblCompany.strCompanyName")
        cmd.Parameters.AddWithValue("@lngPKCompany", intPKCompany)
        Return FillPensionSync(cmd)
    End Function

    Private Function FillPensionSync(ByVal cmd As SqlClient.SqlCommand) As DataTable
        Dim strConnection As String = ""
        Dim dtResult As New DataTable

        Call New VALRAVAN.clsConnection().GetConnectionString(strConnection)
        Using cnn As New SqlClient.SqlConnection(strConnection)
            cmd.Connection = cnn
            cnn.Open()
            dtResult.Load(cmd.ExecuteReader())
        End Using
        Return dtResult
    End Function

    Private Function DestinationOf(ByVal strBeneficiaryType As String) As PensionSyncDestination
        Dim enmDestination As PensionSyncDestination = PensionSyncDestination.None

        Call New GalneRen.Pensions.EnumConversion.clsEnumConversion().GetPensionSyncEnumFromDestination(strBeneficiaryType, enmDestination)
        Return enmDestination
    End Function

    ''' <summary>The practice's intermediary id; False, with a message listed, when it has no PensionSync account.</summary>
    Private Function GetPensionSyncIntermediary(ByRef strIntermediaryId As String, ByVal lstResults As ListBox) As Boolean
        If New TelvaLia.PensionSync.clsPensionSync().GetIntermediaryId(strIntermediaryId) Then Return True
        lstResults.Items.Add("No PensionSync account has been created.")
        Return False
    End Function

    ''' <summary>
    ''' Registers the practice with PensionSync and keeps the intermediary id it is given as the
    ''' PensionSync account, unless it has one.
    ''' </summary>
    Public Function CreatePensionSyncAccount(ByVal strPracticeName As String, ByRef strMessage As String) As Boolean
        Dim strIntermediaryId As String = ""
        Dim objAccount As New VALRAVAN.clsAccount
        Dim dtAccount As New IXVENOR.Datasets.Standard.dstAccount.tblAccountDataTable
        Dim drAccount As IXVENOR.Datasets.Standard.dstAccount.tblAccountRow = dtAccount.NewtblAccountRow()
        Dim lsBLLMessage As New List(Of VALRAVAN.clsBLLMessage)
        Dim intPKAccount As Integer

        If New TelvaLia.PensionSync.clsPensionSync().GetIntermediaryId(strIntermediaryId) Then
            strMessage = "The PensionSync account " & strIntermediaryId & " already exists."
            Return False
        End If
        objAccount.SetRowDefaults(drAccount)
        drAccount.lngenmAccountType = GalneRen.Payroll.Enums.AccountType.PensionSync
        drAccount.strIdentifier = New TelvaLia.PensionSync.clsPensionSync().CreateIntermediary(strPracticeName)
        If Not objAccount.InsertRow(drAccount, intPKAccount, lsBLLMessage) Then
            strMessage = String.Join(" ", lsBLLMessage.Select(Function(m) m.MessageDescription))
            Return False
        End If
        strMessage = "PensionSync account " & drAccount.strIdentifier & " created."
        Return True
    End Function

    ''' <summary>
    ''' Puts the company's PensionSync schemes (every company's, key 0) in the intermediary's scope
    ''' and marks them submitted; with vblnResubmit False, only those not yet submitted.
    ''' </summary>
    Public Sub SubmitPensionSyncScopes(ByVal intPKCompany As Integer, ByVal blnResubmit As Boolean, ByVal lstResults As ListBox)
        Dim strIntermediaryId As String = ""
        Dim cmdUpdate As SqlClient.SqlCommand

        lstResults.Items.Clear()
        If Not GetPensionSyncIntermediary(strIntermediaryId, lstResults) Then Exit Sub
        For Each drFund As DataRow In SelectPensionSyncFunds(intPKCompany).Rows
            If blnResubmit Or Not FillPensionSyncScopeSubmitted(CInt(drFund("lngPKPensionFund"))) Then
                lstResults.Items.Add(New TelvaLia.PensionSync.clsPensionSync().SubmitScope(strIntermediaryId, DestinationOf(CStr(drFund("strBeneficiaryType"))), CStr(drFund("strCompanyName")), CStr(drFund("strSchemeRef"))))
                cmdUpdate = New SqlClient.SqlCommand("UPDATE tblPensionFund SET blnPensionSyncScopeSubmitted = 1 WHERE lngPKPensionFund = @lngPKPensionFund")
                cmdUpdate.Parameters.AddWithValue("@lngPKPensionFund", CInt(drFund("lngPKPensionFund")))
                FillPensionSync(cmdUpdate)
            End If
        Next
        If lstResults.Items.Count = 0 Then lstResults.Items.Add("No pension scheme is waiting to be put in PensionSync's scope.")
    End Sub

    Private Function FillPensionSyncScopeSubmitted(ByVal intPKPensionFund As Integer) As Boolean
        Dim dtPensionFund As New IXVENOR.Datasets.Standard.dstPensionFund.tblPensionFundDataTable

        Return New VALRAVAN.clsPensionFund().GetPensionFundRow(intPKPensionFund, dtPensionFund) AndAlso dtPensionFund(0).blnPensionSyncScopeSubmitted
    End Function

    ''' <summary>
    ''' Submits the company's pays of the pay frequency and period into its funds with the provider
    ''' as one file, unless a submission of that period still awaits PensionSync's answer, and
    ''' records the transaction with its pays.
    ''' </summary>
    Public Sub SubmitPensionSyncPeriod(ByVal enmDestination As PensionSyncDestination, ByVal enmFileType As PensionFileSubmissionType, ByVal enmSubmissionType As PensionSyncSubmissionType,
                                       ByVal intPKPayFrequency As Integer, ByVal intPayPeriod As Integer, ByVal lstResults As ListBox)
        Dim intPKCompany As Integer = CInt(gobjGlobalData.CurrentCompany.PKCompany)
        Dim strIntermediaryId As String = ""
        Dim objTransaction As New VALRAVAN.clsPensionSyncTransaction
        Dim dtTransaction As New IXVENOR.Datasets.Standard.dstPensionSyncTransaction.tblPensionSyncTransactionDataTable
        Dim drTransaction As IXVENOR.Datasets.Standard.dstPensionSyncTransaction.tblPensionSyncTransactionRow
        Dim lsBLLMessage As New List(Of VALRAVAN.clsBLLMessage)
        Dim intPKTransaction As Integer
        Dim sbFile As New Text.StringBuilder("NI Number,Surname,Forenames,Scheme Reference,Date of Birth,Pay Date,Pensionable Pay,Employee Contribution,Employer Contribution")

        lstResults.Items.Clear()
        If Not GetPensionSyncIntermediary(strIntermediaryId, lstResults) Then Exit Sub
        If objTransaction.GetPendingPensionSyncTransactionByCompanyPayPeriod(intPKCompany, intPayPeriod, intPKPayFrequency, dtTransaction) AndAlso dtTransaction.Count > 0 Then
            lstResults.Items.Add("A submission of period " & intPayPeriod & " is awaiting PensionSync's answer; retrieve it first.")
            Exit Sub
        End If

        Dim cmd As New SqlClient.SqlCommand("SELECT tblPay.lngPKPay, tblEmployee.strNINumber, tblEmployee.strSurname, tblEmployee.strForenames, tblPensionFund.strSchemeRef, tblEmployee.dtmDOB," &
            " tblPay.dtmPayDate, tblPayPensionFund.dblEePensionablePay, tblPayPensionFund.dblMPEE, tblPayPensionFund.dblMPER, tblBeneficiaryType.strBeneficiaryType" &
            " FROM tblPay INNER JOIN tblEmployee ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee" &
            " INNER JOIN tblPayPensionFund ON tblPayPensionFund.lngFKPay = tblPay.lngPKPay" &
            " INNER JOIN tblPensionFund ON tblPensionFund.lngPKPensionFund = tblPayPensionFund.lngFKPensionFund" &
            " INNER JOIN tblBeneficiary ON tblBeneficiary.lngPKBeneficiary = tblPensionFund.lngFKBeneficiary" &
            " INNER JOIN tblBeneficiaryType ON tblBeneficiaryType.lngPKBeneficiaryType = tblBeneficiary.lngFKBeneficiaryType" &
            " WHERE tblEmployee.lngFKCompany = @lngFKCompany AND tblPay.lngFKLUPayFrequency = @lngFKLUPayFrequency AND tblPay.lngPayWM = @lngPayWM AND tblBeneficiaryType.blnPensionSync = 1" &
            " ORDER BY tblEmployee.strSurname, tblEmployee.strForenames")
        cmd.Parameters.AddWithValue("@lngFKCompany", intPKCompany)
        cmd.Parameters.AddWithValue("@lngFKLUPayFrequency", intPKPayFrequency)
        cmd.Parameters.AddWithValue("@lngPayWM", intPayPeriod)
        Dim lsPays As List(Of DataRow) = FillPensionSync(cmd).Rows.Cast(Of DataRow)().Where(Function(r) DestinationOf(CStr(r("strBeneficiaryType"))) = enmDestination).ToList()
        If lsPays.Count = 0 Then
            lstResults.Items.Add("No pays of period " & intPayPeriod & " went into a " & enmDestination.ToString() & " pension fund.")
            Exit Sub
        End If
        For Each drPay As DataRow In lsPays
            sbFile.AppendLine().Append(String.Join(",", drPay("strNINumber"), drPay("strSurname"), drPay("strForenames"), drPay("strSchemeRef"), CDate(drPay("dtmDOB")).ToString("yyyy-MM-dd"),
                CDate(drPay("dtmPayDate")).ToString("yyyy-MM-dd"), CDbl(drPay("dblEePensionablePay")).ToString("0.00"), CDbl(drPay("dblMPEE")).ToString("0.00"), CDbl(drPay("dblMPER")).ToString("0.00")))
        Next

        drTransaction = dtTransaction.NewtblPensionSyncTransactionRow()
        objTransaction.SetRowDefaults(drTransaction)
        drTransaction.strRequestURI = New TelvaLia.PensionSync.clsPensionSync().SubmitFile(strIntermediaryId, enmDestination, enmSubmissionType, sbFile.ToString())
        drTransaction.strResultsURI = drTransaction.strRequestURI
        drTransaction.strJobId = drTransaction.strRequestURI.Substring(drTransaction.strRequestURI.LastIndexOf("/") + 1)
        drTransaction.lngenmStatus = NESTSubmissionStatus.Pending
        drTransaction.strPensionSyncStatus = "Submitted"
        drTransaction.lngenmDestination = enmDestination
        drTransaction.lngenmFilesubmissionType = enmFileType
        drTransaction.lngenmMessageType = enmSubmissionType
        drTransaction.lngTaxPeriod = intPayPeriod
        drTransaction.lngFKLUPayFrequency = intPKPayFrequency
        drTransaction.dtmDateCreated = Now
        drTransaction.dtmDateModified = Now
        If Not objTransaction.InsertRow(drTransaction, intPKTransaction, lsBLLMessage) Then
            Call ListBLLMessages("", lsBLLMessage, lstResults)
            Exit Sub
        End If
        For Each drPay As DataRow In lsPays
            cmd = New SqlClient.SqlCommand("INSERT INTO tblPensionSyncSubmissionPayLink (lngFKPensionSyncTransaction, lngFKPay) VALUES (@lngFKPensionSyncTransaction, @lngFKPay)")
            cmd.Parameters.AddWithValue("@lngFKPensionSyncTransaction", intPKTransaction)
            cmd.Parameters.AddWithValue("@lngFKPay", CInt(drPay("lngPKPay")))
            FillPensionSync(cmd)
        Next
        lstResults.Items.Add(lsPays.Count & " pay(s) of period " & intPayPeriod & " submitted to " & enmDestination.ToString() & " as job " & drTransaction.strJobId & ".")
    End Sub

    ''' <summary>
    ''' Reads PensionSync's answer to each of the company's submissions to the provider that await
    ''' one, records it on the transaction, and notes when the company last synchronised.
    ''' </summary>
    Public Sub RetrievePensionSyncUpdates(ByVal enmDestination As PensionSyncDestination, ByVal lstResults As ListBox)
        Dim intPKCompany As Integer = CInt(gobjGlobalData.CurrentCompany.PKCompany)
        Dim objTransaction As New VALRAVAN.clsPensionSyncTransaction
        Dim dtTransaction As New IXVENOR.Datasets.Standard.dstPensionSyncTransaction.tblPensionSyncTransactionDataTable
        Dim lsBLLMessage As New List(Of VALRAVAN.clsBLLMessage)
        Dim astrJob() As String

        lstResults.Items.Clear()
        Call objTransaction.GetPendingPensionSyncTransactionByCompanyStatusAndDestination(intPKCompany, NESTSubmissionStatus.Pending, enmDestination, dtTransaction)
        For Each drTransaction As IXVENOR.Datasets.Standard.dstPensionSyncTransaction.tblPensionSyncTransactionRow In dtTransaction
            astrJob = New TelvaLia.PensionSync.clsPensionSync().GetJob(drTransaction.strResultsURI)
            drTransaction.strPensionSyncStatus = astrJob(0)
            drTransaction.lngPercentageComplete = CInt(Val(astrJob(1)))
            drTransaction.strPensionSyncStage = astrJob(2)
            drTransaction.strErrorMessage = astrJob(3)
            drTransaction.lngenmStatus = If(astrJob(0) = "Completed", NESTSubmissionStatus.Successful, If(astrJob(0) = "Failed", NESTSubmissionStatus.Failed, NESTSubmissionStatus.Pending))
            drTransaction.dtmDateModified = Now
            If objTransaction.UpdateRow(drTransaction, lsBLLMessage) Then
                lstResults.Items.Add("Period " & drTransaction.lngTaxPeriod & " job " & drTransaction.strJobId & ": " & astrJob(0) & " - " & If(astrJob(3) = "", astrJob(2), astrJob(3)))
            End If
        Next
        Call ListBLLMessages("", lsBLLMessage, lstResults)
        If lstResults.Items.Count = 0 Then lstResults.Items.Add("No submission to " & enmDestination.ToString() & " is awaiting PensionSync's answer.")

        Dim cmd As New SqlClient.SqlCommand("UPDATE tblCompany SET dtmLastSyncedWithPensionProvider = @dtmLastSynced WHERE lngPKCompany = @lngPKCompany")
        cmd.Parameters.AddWithValue("@dtmLastSynced", Now)
        cmd.Parameters.AddWithValue("@lngPKCompany", intPKCompany)
        FillPensionSync(cmd)
        gobjGlobalData.CurrentCompany.LastSyncedWithPensionProvider = Now
    End Sub

End Module
