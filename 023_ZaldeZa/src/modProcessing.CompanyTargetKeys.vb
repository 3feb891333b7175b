' Maps records from a source payroll database onto matching records in a target database, and
' copies a few year-end values across. Each IdentifyTarget function first sets its ByRef key to
' -1. It then fetches candidate target rows linked to the source key and takes the first row that
' matches. The match is on the target company, or on the source's own account details or title for
' bank accounts and beneficiary types. On a match it logs with WriteToFile and returns True.
' UpdateEndOfYearPayAEO walks a source employee's open AEO records and inserts the amounts carried
' forward from each one's last pay row. The two apprentice levy functions set a company's claim
' status from its summed NI gross pay, and every function shares one error handler that re-raises
' to the caller.
Option Strict Off
Option Explicit On

Imports GalneRen.Payroll

Partial Module modProcessing
#Region "Constants"
#End Region
#Region "Member Variables"
#End Region
#Region "Procedures"
    ''' <summary>
    ''' Reads through the global source business layer gobjQTACBLSource, so that object must be
    ''' ready before this is called. The target employee key is handed to
    ''' IdentifyTargetEmployeeAEOPK, and the key it leaves in lngTargetFKEmployeeAEO becomes
    ''' FKEmployeeAEO on each inserted row.
    ''' </summary>
    Public Function UpdateEndOfYearPayAEO(ByVal vlngSourcePKEmployee As Integer, _
                                          ByVal vlngTargetPKEmployee As Integer) As Boolean
    ' Any runtime error from here on jumps to ErrLabel, which raises it again, so the caller sees
    ' the failure itself rather than a quiet False.
    On Error GoTo ErrLabel

        Dim objSourceEmployeeAEOs As QTAC1718BLEOY.clsEmployeeAEOs
        Dim objSourcePayAEOs As QTAC1718BLEOY.clsPayAEOs
        Dim lngSourceCount As Integer
        Dim lngSourcePKEmployeeAEO As Integer
        Dim lngTargetFKEmployeeAEO As Integer
        Dim objTargetEndOfYearPayAEO As CYRITO.clsEndOfYearPayAEO
        Dim objSourceEmployeeAEO As QTAC1718BLEOY.clsEmployeeAEO
        Dim objSourcePayAEO As QTAC1718BLEOY.clsPayAEO
        Dim blnPayAEOsExist As Boolean

        'Get Source End of Year Employee AEOs
        objSourceEmployeeAEOs = New QTAC1718BLEOY.clsEmployeeAEOs
        ' Loads every EmployeeAEO whose Employee foreign key is the source employee. When nothing
        ' is loaded the flag is False and the function ends without writing to the target.
        blnPayAEOsExist = gobjQTACBLSource.TorteTecSelectEntityByFK("EmployeeAEO", "Employee", vlngSourcePKEmployee, objSourceEmployeeAEOs, "")
        If blnPayAEOsExist Then

            For Each objSourceEmployeeAEO In objSourceEmployeeAEOs.CollectionObj

                ' lngSourceCount holds the position of the current item in the collection, so that
                ' a closed AEO can be removed by that position further down.
                lngSourceCount = lngSourceCount + 1

                'Exclude Closed EmployeeAEOs
                If Not objSourceEmployeeAEO.PaymentsFinished Then
                    lngSourcePKEmployeeAEO = objSourceEmployeeAEO.PKEmployeeAEO

                    objSourcePayAEOs = New QTAC1718BLEOY.clsPayAEOs
                    ' Reuses the same flag for this AEO's pay rows. An open AEO with no PayAEO
                    ' rows is passed over and writes nothing.
                    blnPayAEOsExist = gobjQTACBLSource.TorteTecSelectEntityByFK("PayAEO", "EmployeeAEO", lngSourcePKEmployeeAEO, objSourcePayAEOs, "")
                    If blnPayAEOsExist Then

                        'Insert into EndOfYearPayAEO
                        objSourcePayAEO = objSourcePayAEOs(objSourcePayAEOs.Count)
                        ' The item at index Count is the last pay row in the collection, and only
                        ' its carried-forward values are looked at. A row goes across when either
                        ' amount is above zero. For example, CFDeficitAmount 0 with CFPERAmount
                        ' 12.50 is copied, while 0 and 0 is not.
                        If objSourcePayAEO.CFDeficitAmount > 0 Or objSourcePayAEO.CFPERAmount > 0 Then

                            'Insert into EndOfYearPayAEO
                            Call IdentifyTargetEmployeeAEOPK(lngSourcePKEmployeeAEO, lngTargetFKEmployeeAEO, vlngTargetPKEmployee)
                            ' The brought-forward loan amount and deduction travel with the
                            ' carried-forward values, though they take no part in the test above.
                            objTargetEndOfYearPayAEO = New CYRITO.clsEndOfYearPayAEO
                            With objTargetEndOfYearPayAEO
                                .FKEmployeeAEO = lngTargetFKEmployeeAEO
                                .BFLoanAmount = objSourcePayAEO.BFLoanAmount
                                .BFLoanDeduction = objSourcePayAEO.BFLoanDeduction
                                .CFDeficitAmount = objSourcePayAEO.CFDeficitAmount
                                .CFPERAmount = objSourcePayAEO.CFPERAmount
                            End With

                            ' One EndOfYearPayAEO row is inserted for each open source AEO that
                            ' passes the test.
                            Call InsertEndOfYearPayAEORecord(objTargetEndOfYearPayAEO)

                        End If

                    End If

                Else
                    ' Removing by position and then stepping the counter back keeps lngSourceCount
                    ' in line with the shortened collection. With items A, B (closed) and C, B is
                    ' removed at position 2 and the count falls back to 1, so C is then counted as
                    ' 2.
                    objSourceEmployeeAEOs.Remove((lngSourceCount))
                    lngSourceCount = lngSourceCount - 1

                End If

            Next

        End If


        ' Stops the normal path from running on into the error handler.
        Exit Function

ErrLabel:

        With Err
            ' Only errors whose Source equals the application title, compared without regard to
            ' case, are relabelled with this procedure's name. Errors from any other source keep
            ' their Source, and each error is raised again with its original number and
            ' description.
            If UCase$(.Source) = UCase$(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.UpdateEndOfYearPayAEO"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Builds one aggregate query over the company's pay NI rows and lets its row count decide the
    ''' status. A row comes back only when the filtered sum of dblNIGrs is above 3,000,000, giving
    ''' Set; no row gives NotSet.
    ''' </summary>
    Public Function SetApprenticeLevyUsingDynamicSQl(ByVal vlngSourcePKCompany As Integer) As GalneRen.Payroll.Enums.ApprenticeLevyClaimStatus

        Dim objDynamicSQL As BRASAVEL.clsDynamicSQL
        Dim strSQL As String
        Dim dtb As DataTable
        Dim blnOK As Boolean
        ' Nothing assigned to an enum is its zero value. Both branches below overwrite it, though.
        Dim result As GalneRen.Payroll.Enums.ApprenticeLevyClaimStatus = Nothing
        objDynamicSQL = New BRASAVEL.clsDynamicSQL()
        dtb = New DataTable()

        blnOK = True

        ' The handler is armed only after the objects are constructed, so a failure while creating
        ' them reaches the caller without the Source relabelling.
        On Error GoTo ErrLabel


        ' The sum leaves out pays with lngPayStatus 4, employees whose blnQPayMode is not 1, and
        ' NI codes whose first character is X. The company key is joined into the text as an
        ' Integer and the threshold as its digits, giving HAVING SUM(...) > 3000000. So a sum of
        ' exactly 3,000,000 returns no row, and 3,000,000.01 returns one.
        strSQL = " SELECT        dbo.tblCompany.lngPKCompany, SUM(dbo.tblPayNI.dblNIGrs) AS dblSumOfNIGrs  " & _
                 " FROM            dbo.tblCompany INNER JOIN " & _
                 "                          dbo.tblEmployee ON dbo.tblCompany.lngPKCompany = dbo.tblEmployee.lngFKCompany INNER JOIN " & _
                 "                          dbo.tblPay ON dbo.tblEmployee.lngPKEmployee = dbo.tblPay.lngFKEmployee INNER JOIN " & _
                 "                          dbo.tblPayNI ON dbo.tblPay.lngPKPay = dbo.tblPayNI.lngFKPay INNER JOIN " & _
                 "                          dbo.tblLUNICode ON dbo.tblPay.lngFKLUNICode = dbo.tblLUNICode.lngPKLUNICode  " & _
                 " WHERE        (dbo.tblPay.lngPayStatus <> 4) AND (dbo.tblEmployee.blnQPayMode = 1) AND (LEFT(dbo.tblLUNICode.strNICode, 1) <> 'X') " & _
                 " AND lngPKCompany = " & vlngSourcePKCompany & " " & _
                 " GROUP BY dbo.tblCompany.lngPKCompany " & _
                 " HAVING  SUM(dbo.tblPayNI.dblNIGrs)  > " & 3000000 & ""

        blnOK = objDynamicSQL.GetDynamicSQL(dtb, strSQL)

        ' The result rests only on whether dtb holds a row after the call; grouping by the single
        ' company means at most one row.
        If dtb.Rows.Count > 0 Then
            result = Enums.ApprenticeLevyClaimStatus.Set
        Else
            result = Enums.ApprenticeLevyClaimStatus.NotSet
        End If


        ' Returning here keeps the normal path out of the handler below.
        Return result

ErrLabel:

        With Err
            If UCase$(.Source) = UCase$(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.SetApprenticeLevy"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Takes the company's summed NI gross from the view and leaves the liability decision to
    ''' IsCompanyLiableForApprenticeLevy. When no rows are fetched, or the company is not liable,
    ''' result keeps its initial zero value rather than being set to NotSet.
    ''' </summary>
    Public Function SetApprenticeLevy(ByVal vlngSourcePKCompany As Integer) As GalneRen.Payroll.Enums.ApprenticeLevyClaimStatus

        Dim objApprenticeLevy As BRASAVEL.clsApprenticeLevy
        Dim objDataset As DORVAVO.Datasets.Extended.dstxApprenticeLevyNIGrsByCompany.vwApprenticeLevyNIGrsByCompanyDataTable
        Dim result As GalneRen.Payroll.Enums.ApprenticeLevyClaimStatus = Nothing
        ' dblNIGrs is a Double, so a sum of 3,000,000.01 keeps its pence when it is passed to
        ' IsCompanyLiableForApprenticeLevy.
        Dim dblNIGrs As Double
        objApprenticeLevy = New BRASAVEL.clsApprenticeLevy()
        objDataset = New DORVAVO.Datasets.Extended.dstxApprenticeLevyNIGrsByCompany.vwApprenticeLevyNIGrsByCompanyDataTable()

        ' Set after the two objects are created, so errors in their constructors are not
        ' relabelled here.
        On Error GoTo ErrLabel

        If objApprenticeLevy.GetRowsForApprenticeLevyNIGrsByCompany(vlngSourcePKCompany, objDataset) Then
            ' Only the first row's sum is read; any further rows in the table are ignored.
            dblNIGrs = objDataset(0).dblSumOfNIGrs
            If objApprenticeLevy.IsCompanyLiableForApprenticeLevy(dblNIGrs) Then
                result = Enums.ApprenticeLevyClaimStatus.Set
            End If

        End If
        Return result

ErrLabel:

        With Err
            If UCase$(.Source) = UCase$(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.SetApprenticeLevy"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function


#Region "Identify Target Primary Keys"
    ''' <summary>
    ''' Candidates are the rows GetRowsByFKDepartmentPreviousYear returns for the source department,
    ''' and the first whose lngFKCompany equals vlngTargetPKCompany wins. For example, candidates
    ''' (PK 12, company 3) and (PK 15, company 7) with target company 7 give 15 and True. With
    ''' target company 9 the key stays -1 and False is returned.
    ''' </summary>
    Public Function IdentifyTargetDepartmentPK(ByVal vlngSourcePKDepartment As Integer, _
                                                         ByRef rlngTargetPKDepartment As Integer, _
                                                         ByVal vlngTargetPKCompany As Integer) As Boolean

        Dim objDepartment As VALRAVAN.clsDepartment
        Dim objTargetDepartment As IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentRow
        Dim objtblDepartmentDataTable As IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentDataTable
        Dim blnOK As Boolean

        objDepartment = New VALRAVAN.clsDepartment
        objtblDepartmentDataTable = New IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentDataTable

        blnOK = False

    On Error GoTo ErrLabel

        ' -1 is what callers get whenever the fetch fails or no candidate matches, so they should
        ' check the Boolean or test for -1 before using the key.
        rlngTargetPKDepartment = -1

        If objDepartment.GetRowsByFKDepartmentPreviousYear(vlngSourcePKDepartment, _
                                                          objtblDepartmentDataTable) Then

            'Loop through each returned row
            For Each objTargetDepartment In objtblDepartmentDataTable
                If objTargetDepartment.lngFKCompany = vlngTargetPKCompany Then
                    rlngTargetPKDepartment = objTargetDepartment.lngPKDepartment
                    blnOK = True
                    ' The log line records the source key of the mapping found, not the target
                    ' key.
                    WriteToFile("Identify Target Department Previous Year Key", True, "[" & vlngSourcePKDepartment & "]")
                    Exit For

                End If

            Next objTargetDepartment

        Else
            'Unable to get Target Department

        End If

        ' Dispose runs on both the found and the not-found paths. It is passed over when an error
        ' jumps to ErrLabel.
        Call objtblDepartmentDataTable.Dispose()

        Return blnOK

ErrLabel:

        With Err
            If UCase$(.Source) = UCase$(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetDepartmentPK"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    ''' <summary>
    ''' Matches a bank account by content instead of by company, and takes no target company
    ''' argument. The source account's number and name are read first, and a candidate is accepted
    ''' only when both equal the candidate row's values.
    ''' </summary>
    Public Function IdentifyTargetBankAccountPK(ByVal vlngSourcePKBankAccount As Integer, _
                                                         ByRef rlngTargetPKBankAccount As Integer) As Boolean

        Dim objBankAccount As VALRAVAN.clsBankAccount
        Dim objSourceBankAccount As DORVAVO.Datasets.Standard.dstBankAccount.tblBankAccountDataTable
        Dim strSourceAccountNumber As String
        Dim strSourceAccountName As String
        Dim blnSourceAccountNumberAndNameOK As Boolean
        Dim objTargetBankAccount As IXVENOR.Datasets.Standard.dstBankAccount.tblBankAccountRow
        Dim objTargetBankAccountDataTable As IXVENOR.Datasets.Standard.dstBankAccount.tblBankAccountDataTable
        Dim blnOK As Boolean

        objBankAccount = New VALRAVAN.clsBankAccount
        objTargetBankAccountDataTable = New IXVENOR.Datasets.Standard.dstBankAccount.tblBankAccountDataTable

        blnOK = False

        strSourceAccountNumber = ""
        strSourceAccountName = ""

        ' The source details are read through BRASAVEL.clsBankAccount1, while candidate rows come
        ' from the VALRAVAN bank account class.
        Dim objBankAccount1 As BRASAVEL.clsBankAccount1
        objBankAccount1 = New BRASAVEL.clsBankAccount1()
        Dim objBankAccount8 As VALRAVAN.clsBankAccount
        objBankAccount8 = New VALRAVAN.clsBankAccount()

        objSourceBankAccount = New DORVAVO.Datasets.Standard.dstBankAccount.tblBankAccountDataTable

        blnSourceAccountNumberAndNameOK = False

    On Error GoTo ErrLabel

        ' Reset before any lookup, so a failed read of the source details or of the candidates
        ' still leaves -1.
        rlngTargetPKBankAccount = -1

        'Get the Bank Account Number and Name for the Source Company
        If objBankAccount1.GetBankAccountNameAndNumber(vlngSourcePKBankAccount, _
                                             strSourceAccountNumber, _
                                             strSourceAccountName) Then

            ' This flag gates the comparison below, so if the source details cannot be read, no
            ' candidate is accepted whatever the rows hold.
            blnSourceAccountNumberAndNameOK = True

        End If

        ' The source read and this fetch are independent calls, so candidates are fetched even
        ' when the source details were not found.
        If objBankAccount.GetRowsByFKBankAccountPreviousYear(vlngSourcePKBankAccount, _
                                                          objTargetBankAccountDataTable) Then

            'Loop through each returned row
            For Each objTargetBankAccount In objTargetBankAccountDataTable

                'Match on the Account Number and Name
                If strSourceAccountNumber = objTargetBankAccount.strBankAccountNo And _
                   strSourceAccountName = objTargetBankAccount.strBankAccountName And _
                  blnSourceAccountNumberAndNameOK Then

                    ' Matching on number alone is not enough; the name must also be equal, and the
                    ' first candidate meeting both conditions ends the loop.
                    rlngTargetPKBankAccount = objTargetBankAccount.lngPKBankAccount
                    blnOK = True
                    WriteToFile("Identify Target Bank Account Previous Year Key", True, "[" & vlngSourcePKBankAccount & "]")
                    Exit For

                End If

            Next objTargetBankAccount

        Else
            'Unable to get Target Bank Account

        End If

        Call objTargetBankAccountDataTable.Dispose()

        ' True means rlngTargetPKBankAccount holds a real target key; False means it is still -1.
        Return blnOK

ErrLabel:

        With Err
            If UCase$(.Source) = UCase$(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetBankAccountPK"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    ''' <summary>
    ''' Matches candidates on the beneficiary type's title. The source row is read first to get
    ''' strBeneficiaryType, and then the first candidate with the same text supplies the target key;
    ''' no company filter is applied.
    ''' </summary>
    Public Function IdentifyTargetBeneficiaryTypePK(ByVal vlngSourcePKBeneficiaryType As Integer, _
                                                          ByRef rlngTargetPKBeneficiaryType As Integer) As Boolean

        Dim objBeneficiaryType As VALRAVAN.clsBeneficiaryType
        Dim objSourceBeneficiaryTypeDataTable As DORVAVO.Datasets.Standard.dstBeneficiaryType.tblBeneficiaryTypeDataTable
        Dim objTargetBeneficiaryType As IXVENOR.Datasets.Standard.dstBeneficiaryType.tblBeneficiaryTypeRow
        Dim objTargetBeneficiaryTypeDataTable As IXVENOR.Datasets.Standard.dstBeneficiaryType.tblBeneficiaryTypeDataTable
        Dim blnOK As Boolean

        objBeneficiaryType = New VALRAVAN.clsBeneficiaryType
        objTargetBeneficiaryTypeDataTable = New IXVENOR.Datasets.Standard.dstBeneficiaryType.tblBeneficiaryTypeDataTable

        Dim objBeneficiaryType1 As BRASAVEL.clsBeneficiaryType
        objBeneficiaryType1 = New BRASAVEL.clsBeneficiaryType()
        objSourceBeneficiaryTypeDataTable = New DORVAVO.Datasets.Standard.dstBeneficiaryType.tblBeneficiaryTypeDataTable
        Dim strSourceTitle As String
        strSourceTitle = ""

        blnOK = False

    On Error GoTo ErrLabel

        rlngTargetPKBeneficiaryType = -1


        ' This read has to happen before the candidate loop, because the loop compares against
        ' strSourceTitle.
        If objBeneficiaryType1.GetBeneficiaryTypeRow(vlngSourcePKBeneficiaryType, objSourceBeneficiaryTypeDataTable) Then

            ' Only the first source row supplies the title.
            strSourceTitle = objSourceBeneficiaryTypeDataTable(0).strBeneficiaryType

        End If

        If objBeneficiaryType.GetRowsByFKBeneficiaryTypePreviousYear(vlngSourcePKBeneficiaryType, _
                                                          objTargetBeneficiaryTypeDataTable) Then

            'Loop through each returned row
            For Each objTargetBeneficiaryType In objTargetBeneficiaryTypeDataTable
                ' The titles are compared with the = operator on the whole string, and the first
                ' equal candidate is taken.
                If objTargetBeneficiaryType.strBeneficiaryType = strSourceTitle Then
                    rlngTargetPKBeneficiaryType = objTargetBeneficiaryType.lngPKBeneficiaryType
                    blnOK = True
                    WriteToFile("Identify Target Beneficiary Type Previous Year Key", True, "[" & vlngSourcePKBeneficiaryType & "]")
                    Exit For

                End If

            Next objTargetBeneficiaryType

        Else
            'Unable to get Target Beneficiary Type

        End If

        Call objTargetBeneficiaryTypeDataTable.Dispose()
        ' Unlike the other lookups, two tables are released here: the target candidates and the
        ' source row.
        Call objSourceBeneficiaryTypeDataTable.Dispose()

        Return blnOK

ErrLabel:

        With Err
            If UCase$(.Source) = UCase$(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetBeneficiaryTypePK"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    ''' <summary>
    ''' Follows the same pattern as the department lookup. The first candidate from
    ''' GetRowsByFKDivisionPreviousYear whose lngFKCompany equals the target company gives the key,
    ''' and -1 with False means no match.
    ''' </summary>
    Public Function IdentifyTargetDivisionPK(ByVal vlngSourcePKDivision As Integer, _
                                                         ByRef rlngTargetPKDivision As Integer, _
                                                         ByVal vlngTargetPKCompany As Integer) As Boolean

        Dim objDivision As VALRAVAN.clsDivision
        Dim objTargetDivision As IXVENOR.Datasets.Standard.dstDivision.tblDivisionRow
        Dim objtblDivisionDataTable As IXVENOR.Datasets.Standard.dstDivision.tblDivisionDataTable
        Dim blnOK As Boolean

        objDivision = New VALRAVAN.clsDivision
        objtblDivisionDataTable = New IXVENOR.Datasets.Standard.dstDivision.tblDivisionDataTable

        blnOK = False

    On Error GoTo ErrLabel

        rlngTargetPKDivision = -1

        If objDivision.GetRowsByFKDivisionPreviousYear(vlngSourcePKDivision, _
                                                          objtblDivisionDataTable) Then

            'Loop through each returned row
            For Each objTargetDivision In objtblDivisionDataTable
                ' Rows for other companies are skipped, so one source division can map to a
                ' different target row for each company.
                If objTargetDivision.lngFKCompany = vlngTargetPKCompany Then
                    rlngTargetPKDivision = objTargetDivision.lngPKDivision
                    blnOK = True
                    WriteToFile("Identify Target Division Previous Year Key", True, "[" & vlngSourcePKDivision & "]")
                    Exit For

                End If

            Next objTargetDivision

        Else
            'Unable to get Target Division

        End If

        Call objtblDivisionDataTable.Dispose()

        Return blnOK

ErrLabel:

        With Err
            If UCase$(.Source) = UCase$(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetDivisionPK"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function


    ''' <summary>
    ''' Uses no company filter and no comparison. When the fetch succeeds, the first returned row's
    ''' key is taken as it is, so if several rows come back, the order of the fetch decides the
    ''' result.
    ''' </summary>
    Public Function IdentifyTargetLUTaxYear(ByVal vlngSourcePKLUTaxYear As Integer, _
                                                         ByRef rlngTargetPKLUTaxYear As Integer) As Boolean

        Dim objLUTaxYear As VALRAVAN.clsLUTaxYear
        Dim objtblLUTaxYearDataTable As IXVENOR.Datasets.Standard.dstLUTaxYear.tblLUTaxYearDataTable
        Dim blnOK As Boolean

        objLUTaxYear = New VALRAVAN.clsLUTaxYear
        objtblLUTaxYearDataTable = New IXVENOR.Datasets.Standard.dstLUTaxYear.tblLUTaxYearDataTable

        blnOK = False

    On Error GoTo ErrLabel

        rlngTargetPKLUTaxYear = -1

        If objLUTaxYear.GetRowsByFKLUTaxYearPreviousYear(vlngSourcePKLUTaxYear, _
                                                            objtblLUTaxYearDataTable) Then

            ' Relies on a successful fetch leaving at least one row, since index 0 is read with no
            ' count check.
            rlngTargetPKLUTaxYear = objtblLUTaxYearDataTable(0).lngPKLUTaxYear
            blnOK = True
            WriteToFile("Identify Target LUTaxYear Previous Year Key", True, "[" & vlngSourcePKLUTaxYear & "]")

        Else
            'Unable to get Target LUTaxYear

        End If

        ' Runs on both the found and the not-found paths.
        Call objtblLUTaxYearDataTable.Dispose()

        Return blnOK

ErrLabel:

        With Err
            If UCase$(.Source) = UCase$(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetLUTaxYear"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    ''' <summary>
    ''' Same pattern as the department and division lookups, applied to locations: the first
    ''' candidate belonging to vlngTargetPKCompany supplies rlngTargetPKLocation.
    ''' </summary>
    Public Function IdentifyTargetLocationPK(ByVal vlngSourcePKLocation As Integer, _
                                                         ByRef rlngTargetPKLocation As Integer, _
                                                         ByVal vlngTargetPKCompany As Integer) As Boolean

        Dim objLocation As VALRAVAN.clsLocation
        Dim objTargetLocation As IXVENOR.Datasets.Standard.dstLocation.tblLocationRow
        Dim objtblLocationDataTable As IXVENOR.Datasets.Standard.dstLocation.tblLocationDataTable
        Dim blnOK As Boolean

        objLocation = New VALRAVAN.clsLocation
        objtblLocationDataTable = New IXVENOR.Datasets.Standard.dstLocation.tblLocationDataTable

        blnOK = False

    On Error GoTo ErrLabel

        rlngTargetPKLocation = -1

        If objLocation.GetRowsByFKLocationPreviousYear(vlngSourcePKLocation, _
                                                          objtblLocationDataTable) Then

            'Loop through each returned row
            For Each objTargetLocation In objtblLocationDataTable
                ' The company test is the only condition, so if two candidates share the target
                ' company, the one returned first is used.
                If objTargetLocation.lngFKCompany = vlngTargetPKCompany Then
                    rlngTargetPKLocation = objTargetLocation.lngPKLocation
                    blnOK = True
                    WriteToFile("Identify Target Location Previous Year Key", True, "[" & vlngSourcePKLocation & "]")
                    Exit For

                End If

            Next objTargetLocation

        Else
            'Unable to get Target Location

        End If

        Call objtblLocationDataTable.Dispose()

        Return blnOK

ErrLabel:

        With Err
            If UCase$(.Source) = UCase$(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetLocationPK"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    ''' <summary>
    ''' Maps a payment source the same way: candidates come from
    ''' GetRowsByFKPaymentSourcePreviousYear, and the first one whose lngFKCompany equals the target
    ''' company is chosen.
    ''' </summary>
    Public Function IdentifyTargetPaymentSourcePK(ByVal vlngSourcePKPaymentSource As Integer, _
                                                         ByRef rlngTargetPKPaymentSource As Integer, _
                                                         ByVal vlngTargetPKCompany As Integer) As Boolean

        Dim objPaymentSource As VALRAVAN.clsPaymentSource
        Dim objTargetPaymentSource As IXVENOR.Datasets.Standard.dstPaymentSource.tblPaymentSourceRow
        Dim objtblPaymentSourceDataTable As IXVENOR.Datasets.Standard.dstPaymentSource.tblPaymentSourceDataTable
        Dim blnOK As Boolean

        objPaymentSource = New VALRAVAN.clsPaymentSource
        objtblPaymentSourceDataTable = New IXVENOR.Datasets.Standard.dstPaymentSource.tblPaymentSourceDataTable

        blnOK = False

    On Error GoTo ErrLabel

        rlngTargetPKPaymentSource = -1

        If objPaymentSource.GetRowsByFKPaymentSourcePreviousYear(vlngSourcePKPaymentSource, _
                                                          objtblPaymentSourceDataTable) Then

            'Loop through each returned row
            For Each objTargetPaymentSource In objtblPaymentSourceDataTable
                If objTargetPaymentSource.lngFKCompany = vlngTargetPKCompany Then
                    rlngTargetPKPaymentSource = objTargetPaymentSource.lngPKPaymentSource
                    blnOK = True
                    ' Logs only when a match is found, so a source key that never appears in the
                    ' log had no target counterpart.
                    WriteToFile("Identify Target Payment Source Previous Year Key", True, "[" & vlngSourcePKPaymentSource & "]")
                    Exit For

                End If

            Next objTargetPaymentSource

        Else
            'Unable to get Target Payment Source

        End If

        Call objtblPaymentSourceDataTable.Dispose()

        Return blnOK

ErrLabel:

        With Err
            If UCase$(.Source) = UCase$(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetPaymentSourcePK"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Maps an AE group by the same company-filtered search: the first candidate whose lngFKCompany
    ''' equals vlngTargetPKCompany gives the key, and otherwise the result is -1 and False.
    ''' </summary>
    Public Function IdentifyTargetAEGroupPK(ByVal vlngSourcePKAEGroup As Integer, _
                                                        ByRef rlngTargetPKAEGroup As Integer, _
                                                        ByVal vlngTargetPKCompany As Integer) As Boolean

        Dim objAEGroups As VALRAVAN.clsAEGroup
        Dim objTargetAEGroup As IXVENOR.Datasets.Standard.dstAEGroup.tblAEGroupRow
        Dim objtblAEGroupDataTable As IXVENOR.Datasets.Standard.dstAEGroup.tblAEGroupDataTable
        Dim blnOK As Boolean

        objAEGroups = New VALRAVAN.clsAEGroup
        objtblAEGroupDataTable = New IXVENOR.Datasets.Standard.dstAEGroup.tblAEGroupDataTable

        blnOK = False

    On Error GoTo ErrLabel

        rlngTargetPKAEGroup = -1

        If objAEGroups.GetRowsByFKAEGroupPreviousYear(vlngSourcePKAEGroup, _
                                                          objtblAEGroupDataTable) Then

            'Loop through each returned row
            For Each objTargetAEGroup In objtblAEGroupDataTable
                If objTargetAEGroup.lngFKCompany = vlngTargetPKCompany Then
                    rlngTargetPKAEGroup = objTargetAEGroup.lngPKAEGroup
                    blnOK = True
                    WriteToFile("Identify Target AE Group Previous Year Key", True, "[" & vlngSourcePKAEGroup & "]")
                    Exit For

                End If

            Next objTargetAEGroup

        Else
            'Unable to get Target AE Group

        End If

        ' Released before returning, whether or not a match was found.
        Call objtblAEGroupDataTable.Dispose()

        Return blnOK

ErrLabel:

        With Err
            ' As in every function here, only errors raised under the application title get this
            ' procedure's name as their Source before being raised again.
            If UCase$(.Source) = UCase$(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetAEGroupPK"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

#End Region

#End Region

End Module
