' Checks whether a record's name, code or contact details would clash with another stored record
' of the same kind, ignoring letter case. The entity name passed in chooses one branch, which
' loads the existing records into a typed collection, scans them, and stops at the first clash.
' Branches for company-owned data load only that company's rows and also compare company keys;
' bank, printer and contact branches load every row. Option Strict Off is what lets the code read
' properties such as FKCompany or PKDivision from the loosely typed entity argument at run time.
Option Strict Off
Option Explicit On

Imports GALNETECDA
Imports GalneRen

Partial Public Class clsQTACBL

    ''' <summary>
    ''' vstrEntity must exactly match one of the Case labels (for example "Division"), and
    ''' vobjEntity must expose the properties that branch reads. Returns True when no clash is found
    ''' and False at the first clash. An entity name that matches no Case falls through the Select
    ''' and returns True.
    ''' </summary>
    Public Function TorteTecIsUniqueEntityDescription(ByVal vstrEntity As String, _
                                                    ByVal vobjEntity As Object) As Boolean

        Dim blnIsUniqueEntityDescription As Boolean
        Dim blnOK As Boolean

        ' Collections that each branch fills from the data layer; only the collection for the
        ' chosen branch is created.
        Dim objAdditionDeductions As clsAdditionDeductions
        Dim objAEContacts As clsAEContacts
        Dim objDeductions As clsAdditionDeductions
        Dim objDepartments As clsDepartments
        Dim objDivisions As clsDivisions
        Dim objGeneralLedgers As clsGeneralLedgers
        Dim objLocations As clsLocations
        Dim objLUBanks As clsLUBanks
        Dim objPensionFunds As clsPensionFunds
        Dim objPrinters As clsPrinters

        ' Loop variables for the collections above; each typed declaration converts the
        ' collection's items as the For Each runs.
        Dim objAdditionDeduction As clsAdditionDeduction
        Dim objAEContact As clsAEContact
        Dim objDeduction As clsAdditionDeduction
        Dim objDepartment As clsDepartment
        Dim objDivision As clsDivision
        Dim objGeneralLedger As clsGeneralLedger
        Dim objLocation As clsLocation
        Dim objLUBank As clsLUBank
        Dim objPensionFund As clsPensionFund
        Dim objPrinter As clsPrinter

        ' Any run-time error jumps to PROC_ERR, including a property the entity object lacks, such
        ' as asking a printer for FKCompany. The error is then re-raised rather than turned into a
        ' False result.
        On Error GoTo PROC_ERR

        ' Defaults to unique, so an empty collection or an unmatched entity name returns True.
        blnIsUniqueEntityDescription = True

        Select Case vstrEntity
            Case "PensionFund"
                objPensionFunds = New clsPensionFunds
                ' Loads only the pension funds of the entity's company. blnOK is not inspected; a
                ' Count of zero simply skips the scan.
                blnOK = TorteTecSelectPensionFundsForCompany(vobjEntity.FKCompany, objPensionFunds)
                If objPensionFunds.Count > 0 Then
                    For Each objPensionFund In objPensionFunds.CollectionObj
                        ' The key test is on the stored item, not on the entity being checked. A
                        ' stored key other than -1 lets the entity skip its own row: stored key 7
                        ' named "MAIN" does not clash with entity key 7 named "Main". Stored key 9
                        ' named "main" in the same company does clash.
                        If objPensionFund.PKPensionFund <> -1 Then
                            ' UCase on both sides makes the name match case-insensitive, and the
                            ' company keys must also be equal.
                            If UCase(objPensionFund.PensionFundName) = UCase(vobjEntity.PensionFundName) And _
                                    objPensionFund.FKCompany = vobjEntity.FKCompany And _
                                    objPensionFund.PKPensionFund <> vobjEntity.PKPensionFund Then
                                blnIsUniqueEntityDescription = False
                                Exit For
                            End If
                        Else
                            ' A stored item whose key is -1 is compared on name and company only,
                            ' with no key-based self-exclusion.
                            If UCase(objPensionFund.PensionFundName) = UCase(vobjEntity.PensionFundName) And _
                                 objPensionFund.FKCompany = vobjEntity.FKCompany Then
                                blnIsUniqueEntityDescription = False
                                Exit For
                            End If
                        End If
                    Next
                End If
            ' Additions are matched on Description within the company, using PKAdditionDeduction
            ' as the key.
            Case "Addition"
                objAdditionDeductions = New clsAdditionDeductions
                blnOK = TorteTecSelectAdditionsForCompany(vobjEntity.FKCompany, objAdditionDeductions)
                If objAdditionDeductions.Count > 0 Then
                    For Each objAdditionDeduction In objAdditionDeductions.CollectionObj
                        If objAdditionDeduction.PKAdditionDeduction <> -1 Then
                            If UCase(objAdditionDeduction.Description) = UCase(vobjEntity.Description) And _
                                    objAdditionDeduction.FKCompany = vobjEntity.FKCompany And _
                                    objAdditionDeduction.PKAdditionDeduction <> vobjEntity.PKAdditionDeduction Then
                                blnIsUniqueEntityDescription = False
                                Exit For
                            End If
                        Else
                            If UCase(objAdditionDeduction.Description) = UCase(vobjEntity.Description) And _
                                 objAdditionDeduction.FKCompany = vobjEntity.FKCompany Then
                                blnIsUniqueEntityDescription = False
                                Exit For
                            End If
                        End If
                    Next
                End If
            ' Deductions use the same collection type and fields as additions but are loaded by
            ' their own select. A deduction is therefore only compared with other deductions,
            ' never with an addition of the same description.
            Case "Deduction"
                objDeductions = New clsAdditionDeductions
                blnOK = TorteTecSelectDeductionsForCompany(vobjEntity.FKCompany, objDeductions)
                If objDeductions.Count > 0 Then
                    For Each objDeduction In objDeductions.CollectionObj
                        If objDeduction.PKAdditionDeduction <> -1 Then
                            If UCase(objDeduction.Description) = UCase(vobjEntity.Description) And _
                                     objDeduction.FKCompany = vobjEntity.FKCompany And _
                                     objDeduction.PKAdditionDeduction <> vobjEntity.PKAdditionDeduction Then
                                blnIsUniqueEntityDescription = False
                                Exit For
                            End If
                        Else
                            If UCase(objDeduction.Description) = UCase(vobjEntity.Description) And _
                                  objDeduction.FKCompany = vobjEntity.FKCompany Then
                                blnIsUniqueEntityDescription = False
                                Exit For
                            End If
                        End If
                    Next
                End If
            ' General ledger entries are matched on GLCode rather than a name, again within the
            ' entity's company.
            Case "GeneralLedger"
                objGeneralLedgers = New clsGeneralLedgers
                blnOK = TorteTecSelectGLCodesForCompany(vobjEntity.FKCompany, objGeneralLedgers)
                If objGeneralLedgers.Count > 0 Then
                    For Each objGeneralLedger In objGeneralLedgers.CollectionObj
                        If objGeneralLedger.PKGeneralLedger <> -1 Then
                            If UCase(objGeneralLedger.GLCode) = UCase(vobjEntity.GLCode) And _
                                     objGeneralLedger.FKCompany = vobjEntity.FKCompany And _
                                     objGeneralLedger.PKGeneralLedger <> vobjEntity.PKGeneralLedger Then
                                blnIsUniqueEntityDescription = False
                                Exit For
                            End If
                        Else
                            If UCase(objGeneralLedger.GLCode) = UCase(vobjEntity.GLCode) And _
                                     objGeneralLedger.FKCompany = vobjEntity.FKCompany Then
                                blnIsUniqueEntityDescription = False
                                Exit For
                            End If
                        End If
                    Next
                End If
            ' Divisions are matched on DivisionName within the company, keyed by PKDivision.
            Case "Division"
                objDivisions = New clsDivisions
                blnOK = TorteTecSelectDivisionsForCompany(vobjEntity.FKCompany, objDivisions)
                If objDivisions.Count > 0 Then
                    For Each objDivision In objDivisions.CollectionObj
                        If objDivision.PKDivision <> -1 Then
                            If UCase(objDivision.DivisionName) = UCase(vobjEntity.DivisionName) And _
                                     objDivision.FKCompany = vobjEntity.FKCompany And _
                                     objDivision.PKDivision <> vobjEntity.PKDivision Then
                                blnIsUniqueEntityDescription = False
                                Exit For
                            End If
                        Else
                            If UCase(objDivision.DivisionName) = UCase(vobjEntity.DivisionName) And _
                                     objDivision.FKCompany = vobjEntity.FKCompany Then
                                blnIsUniqueEntityDescription = False
                                Exit For
                            End If
                        End If
                    Next
                End If
            ' Departments are matched on DepartmentName within the company, keyed by PKDepartment.
            Case "Department"
                objDepartments = New clsDepartments
                blnOK = TorteTecSelectDepartmentsForCompany(vobjEntity.FKCompany, objDepartments)
                If objDepartments.Count > 0 Then
                    For Each objDepartment In objDepartments.CollectionObj
                        If objDepartment.PKDepartment <> -1 Then
                            If UCase(objDepartment.DepartmentName) = UCase(vobjEntity.DepartmentName) And _
                                     objDepartment.FKCompany = vobjEntity.FKCompany And _
                                     objDepartment.PKDepartment <> vobjEntity.PKDepartment Then
                                blnIsUniqueEntityDescription = False
                                Exit For
                            End If
                        Else
                            If UCase(objDepartment.DepartmentName) = UCase(vobjEntity.DepartmentName) And _
                                     objDepartment.FKCompany = vobjEntity.FKCompany Then
                                blnIsUniqueEntityDescription = False
                                Exit For
                            End If
                        End If
                    Next
                End If
            ' Locations are matched on LocationName within the company, keyed by PKLocation.
            Case "Location"
                objLocations = New clsLocations
                blnOK = TorteTecSelectLocationsForCompany(vobjEntity.FKCompany, objLocations)
                If objLocations.Count > 0 Then
                    For Each objLocation In objLocations.CollectionObj
                        If objLocation.PKLocation <> -1 Then
                            If UCase(objLocation.LocationName) = UCase(vobjEntity.LocationName) And _
                                     objLocation.FKCompany = vobjEntity.FKCompany And _
                                     objLocation.PKLocation <> vobjEntity.PKLocation Then
                                blnIsUniqueEntityDescription = False
                                Exit For
                            End If
                        Else
                            If UCase(objLocation.LocationName) = UCase(vobjEntity.LocationName) And _
                                     objLocation.FKCompany = vobjEntity.FKCompany Then
                                blnIsUniqueEntityDescription = False
                                Exit For
                            End If
                        End If
                    Next
                End If
            ' Banks are loaded through the generic entity select with all fields in ascending
            ' order, with no company filter. No FKCompany comparison is made, so a sort code must
            ' be unique across every stored bank.
            Case "LUBank"
                objLUBanks = New clsLUBanks
                blnOK = TorteTecSelectEntities("LUBank", TorteTecFieldSelectionEnum.qgSelectAll, objLUBanks, Nothing, TorteTecSortOrderEnum.qgAscending)
                If objLUBanks.Count > 0 Then
                    For Each objLUBank In objLUBanks.CollectionObj
                        If objLUBank.PKLUBank <> -1 Then
                            ' UCase matters only where sort codes contain letters; digits compare
                            ' the same either way.
                            If UCase(objLUBank.BankSortCode) = UCase(vobjEntity.BankSortCode) And _
                                     objLUBank.PKLUBank <> vobjEntity.PKLUBank Then
                                blnIsUniqueEntityDescription = False
                                Exit For
                            End If
                        Else
                            If UCase(objLUBank.BankSortCode) = UCase(vobjEntity.BankSortCode) Then
                                blnIsUniqueEntityDescription = False
                                Exit For
                            End If
                        End If
                    Next
                End If
            ' Printers are also loaded without a company filter and matched on DeviceName alone
            ' across all stored printers.
            Case "Printer"
                objPrinters = New clsPrinters
                blnOK = TorteTecSelectEntities("Printer", TorteTecFieldSelectionEnum.qgSelectAll, objPrinters, Nothing, TorteTecSortOrderEnum.qgAscending)
                If objPrinters.Count > 0 Then
                    For Each objPrinter In objPrinters.CollectionObj
                        If objPrinter.PKPrinter <> -1 Then
                            If UCase(objPrinter.DeviceName) = UCase(vobjEntity.DeviceName) And _
                                     objPrinter.PKPrinter <> vobjEntity.PKPrinter Then
                                blnIsUniqueEntityDescription = False
                                Exit For
                            End If
                        Else
                            If UCase(objPrinter.DeviceName) = UCase(vobjEntity.DeviceName) Then
                                blnIsUniqueEntityDescription = False
                                Exit For
                            End If
                        End If
                    Next
                End If
            ' Contacts are loaded in full, and a clash needs surname, forename and email to all
            ' match, ignoring case. For example, the same surname and forename with a different
            ' email is treated as unique.
            Case "AEContact"
                objAEContacts = New clsAEContacts
                blnOK = TorteTecSelectEntities("AEContact", TorteTecFieldSelectionEnum.qgSelectAll, objAEContacts, Nothing, TorteTecSortOrderEnum.qgAscending)
                If objAEContacts.Count > 0 Then
                    For Each objAEContact In objAEContacts.CollectionObj
                        If objAEContact.PKAEContact <> -1 Then
                            If UCase(objAEContact.Surname) = UCase(vobjEntity.Surname) And _
                                   UCase(objAEContact.Forename) = UCase(vobjEntity.Forename) And _
                                    UCase(objAEContact.Email) = UCase(vobjEntity.Email) And _
                                    objAEContact.PKAEContact <> vobjEntity.PKAEContact Then
                                blnIsUniqueEntityDescription = False
                                Exit For
                            End If
                        Else
                            If UCase(objAEContact.Surname) = UCase(vobjEntity.Surname) And _
                                  UCase(objAEContact.Forename) = UCase(vobjEntity.Forename) And _
                                    UCase(objAEContact.Email) = UCase(vobjEntity.Email) Then
                                blnIsUniqueEntityDescription = False
                                Exit For
                            End If
                        End If
                    Next
                End If
        End Select

        ' The loop result becomes the return value only on the normal path. The error path
        ' re-raises instead of returning.
        TorteTecIsUniqueEntityDescription = blnIsUniqueEntityDescription

        ' Exit Function stops execution from falling into the error handler after a successful
        ' check.
        Exit Function

PROC_ERR:
        With Err
            ' Only errors whose source is this application's title are relabelled with this
            ' method's name. Errors raised elsewhere, such as by the data layer, keep their own
            ' source.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecIsUniqueEntityDescription"
            End If
            ' Re-raises with the original number and description, so the caller sees an exception
            ' and never gets a Boolean when the check fails.
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

End Class
