Imports VALRAVAN
Imports GalneRen.Pensions.Enums

''' <summary>
''' What the NEST screens for several companies share: their criteria, each company's NEST login,
''' the submission for each selected company, and the retrieval of the responses NEST still owes.
''' </summary>
Module modNEST

    ''' <summary>
    ''' Fills the sections with the current company's selected, its companies that the user may see,
    ''' and the pay frequencies.
    ''' </summary>
    Public Sub PopulateNESTGlobalCriteria(ByVal cboSection As ComboBox, ByVal lstCompanies As ListBox, ByVal cboPayFrequency As ComboBox)
        Dim objComboBox As New VALDEVEL.clsComboBox

        objComboBox.cboControl = cboSection
        objComboBox.PopulateSections(objComboBox)
        cboSection.SelectedValue = CInt(gobjGlobalData.CurrentCompany.FKSection)
        Call PopulateNESTCompanies(cboSection, lstCompanies)

        Call PopulatePayFrequencies(cboPayFrequency)
    End Sub

    ''' <summary>The companies of the section that the user may see, the current one selected.</summary>
    Public Sub PopulateNESTCompanies(ByVal cboSection As ComboBox, ByVal lstCompanies As ListBox)
        Dim objListBox As New VALDEVEL.clsListBox

        If cboSection.SelectedValue Is Nothing Then Exit Sub
        objListBox.lstControl = lstCompanies
        objListBox.PopulateCompaniesByUserAndSection(objListBox, CInt(cboSection.SelectedValue), CInt(gobjGlobalData.CurrentUser.PKUser))
        lstCompanies.ClearSelected()
        lstCompanies.SelectedValue = CInt(gobjGlobalData.CurrentCompany.PKCompany)
    End Sub

    ''' <summary>The company's NEST login, encoded as NEST takes it; False when the company has none.</summary>
    Public Function GetNESTUsernamePassword(ByVal intPKCompany As Integer, ByRef strUsernamePassword As String) As Boolean
        Dim dtAccountLogin As New IXVENOR.Datasets.Extended.dstxAccountLoginByAccountTypeForCompany.spxSelectAccountLoginByAccountTypeForCompanyDataTable

        If New clsAccount().GetRowsByAccountTypeForCompany(intPKCompany, GalneRen.Payroll.Enums.AccountType.NEST, dtAccountLogin) = False OrElse dtAccountLogin.Rows.Count = 0 Then
            Return False
        End If
        strUsernamePassword = GalneRen.Generic.clsEncryption.EncodeUsernamePassword(dtAccountLogin(0).strUsername, dtAccountLogin(0).strPassword)
        Return True
    End Function

    ''' <summary>
    ''' Sends the submission of the pay frequency and period for each selected company with its own
    ''' NEST login, from every payment source and without waiting for NEST, and lists each outcome.
    ''' </summary>
    Public Sub SubmitNESTGlobal(ByVal enmSubmissionType As NESTSubmissionType, ByVal lstCompanies As ListBox, ByVal enmPayFrequency As GalneRen.Payroll.Enums.PayFrequency,
                                ByVal intPayPeriod As Integer, ByVal lstResults As ListBox)
        Dim intFKBeneficiary As Integer = New clsBeneficiary().GetBeneficiaryPKByBeneficiaryName("NEST")

        lstResults.Items.Clear()
        For Each drvCompany As DataRowView In lstCompanies.SelectedItems
            Dim intPKCompany As Integer = CInt(drvCompany("lngPKCompany"))
            Dim strUsernamePassword As String = ""
            Dim lsBLLMessage As New List(Of clsBLLMessage)

            If GetNESTUsernamePassword(intPKCompany, strUsernamePassword) = False Then
                lsBLLMessage.Add(New clsBLLMessage("NEST", "NEST", "The company has no NEST login.", clsEnum.enmMessageType.Warning))
            Else
                Select Case enmSubmissionType
                    Case NESTSubmissionType.EnrolWorkers
                        Call New TelvaLia.NEST.NESTEnrolWorkers.clsNestEnrolWorkers().SubmitEnrolWorkers(intPayPeriod, intPKCompany, enmPayFrequency, strUsernamePassword, True, lsBLLMessage)
                    Case NESTSubmissionType.Contributions
                        Call New TelvaLia.NEST.NestUpdateContributions.clsNestUpdateContributions().SubmitUpdateContributions(intPayPeriod, intPKCompany, enmPayFrequency, 0,
                            intFKBeneficiary, strUsernamePassword, True, lsBLLMessage)
                    Case NESTSubmissionType.ApprovePayment
                        Call New TelvaLia.NEST.NESTApproveForPayment.clsNESTApproveForPayment().SubmitApproveForPayment(intPayPeriod, intPKCompany, enmPayFrequency, 0,
                            intFKBeneficiary, strUsernamePassword, lsBLLMessage)
                End Select
            End If
            Call ListBLLMessages(CStr(drvCompany("strCompanyName")), lsBLLMessage, lstResults)
        Next
    End Sub

    ''' <summary>
    ''' Fetches from NEST the responses to the submissions still pending, of one company or of all
    ''' (0), records each outcome on its transaction and lists it.
    ''' </summary>
    Public Sub RetrieveNESTResponses(ByVal intPKCompany As Integer, ByVal lstResults As ListBox)
        Dim dtNestTransaction As New IXVENOR.Datasets.Standard.dstNestTransaction.tblNestTransactionDataTable
        Dim dtCompany As New IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable

        lstResults.Items.Clear()
        Call New clsNestTransaction().GetRowsByEnumStatus(NESTSubmissionStatus.Pending, dtNestTransaction)
        For Each drNestTransaction As IXVENOR.Datasets.Standard.dstNestTransaction.tblNestTransactionRow In dtNestTransaction.Rows
            If intPKCompany = 0 OrElse drNestTransaction.lngFKCompany = intPKCompany Then
                Dim strUsernamePassword As String = ""
                Dim lsBLLMessage As New List(Of clsBLLMessage)

                dtCompany.Clear()
                Call New VALRAVAN.clsCompany().GetCompanyRow(drNestTransaction.lngFKCompany, dtCompany)
                If GetNESTUsernamePassword(drNestTransaction.lngFKCompany, strUsernamePassword) = False Then
                    lsBLLMessage.Add(New clsBLLMessage("NEST", "NEST", "The company has no NEST login.", clsEnum.enmMessageType.Warning))
                Else
                    Call New TelvaLia.NEST.clsNestOperation().RetrieveResponse(drNestTransaction, strUsernamePassword, lsBLLMessage)
                End If
                Call ListBLLMessages(If(dtCompany.Rows.Count > 0, dtCompany(0).strCompanyName, "") & " " &
                                      CType(drNestTransaction.lngenmWebApiMethod, NESTSubmissionType).ToString() & " period " & drNestTransaction.lngTaxPeriod, lsBLLMessage, lstResults)
            End If
        Next
        If lstResults.Items.Count = 0 Then
            lstResults.Items.Add("No submission is awaiting a response from NEST.")
        End If
    End Sub

End Module
