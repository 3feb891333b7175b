' Imports company reference data and employees from the files in the source folder into the target
' database, then derives auto-enrolment brought-forward (BF) history for an employee.
' ProcessCompanyEmployees does the import only for the QTAC source type. For that type,
' PopulateSourceEmployees fills the employee list and the department, division, location and
' payroll-group collections. Those groups are inserted first, and then each employee is handed to
' ProcessEmployee together with the caller's lookup collections. SetEmployeeDefaultDateValues puts
' a sentinel in every listed employee date, and the BF and AE checks treat a date as set only when
' it is above dtm_DEFAULT_VALUE_CHECKING. CheckandUpdateBFAEDateFields keeps one BF date, asks
' GetTypeDateForPostponement for the history TypeDate and writes an AutoEnrolHistory row.
Imports GalneRen.Shared
Imports GalneRen.Generic.Sources
Imports GalneRen.Generic.Constants

Partial Module modProcessing

    ''' <summary>
    ''' Returns blnOK, which holds whatever last set it: PopulateSourceEmployees, or the last
    ''' Department, Division or Location insert that ran. The results of ProcessEmployee never feed
    ''' it, so one failed employee does not change the return value. For the PENSIGMA source type
    ''' nothing runs and the function returns False, the default for a Boolean.
    ''' </summary>
    Public Function ProcessCompanyEmployees(ByVal vlngCompanyNumber As Integer, _
                                            ByVal vlngPKCompany As Integer, _
                                            ByVal vcolLUTaxYears As CYRITO.clsLUTaxYears, _
                                            ByVal vcolLUTitles As CYRITO.clsLUTitles, _
                                            ByVal vcolLUNICodes As CYRITO.clsLUNICodes, _
                                            ByVal vcolLUPayrollStatuss As CYRITO.clsLUPayrollStatuss, _
                                            ByVal vcolLUPaymentMethods As CYRITO.clsLUPaymentMethods, _
                                            ByVal vcolLUPayFrequencys As CYRITO.clsLUPayFrequencys, _
                                            ByVal vcolLUPensionSchemeTypesMain As CYRITO.clsLUPensionSchemeTypes, _
                                            ByVal vcolLUPensionSchemeTypesAdd As CYRITO.clsLUPensionSchemeTypes, _
                                            ByVal rcolLUVPDBNames As CYRITO.clsLUVPDBNames, _
                                            ByVal vcolSourceAdditionDeductions As clsSourceAddDeds, _
                                            ByVal vcolSourcePensions As clsSourcePensions, _
                                            ByVal vobjSourceCompany As clsSourceCompany, _
                                            ByVal vblnP45CheckUsePreBudgetTaxRates As Boolean, _
                                            ByVal vblnPostponeAssessonStaging As Boolean, _
                                            ByVal vlngFKSection As Integer) As Boolean

        Dim blnExtract As Boolean
        Dim blnOK As Boolean
        Dim intPayInst As Integer
        Dim intEmpNo As Integer
        Dim intGeneralLedger1 As Integer
        Dim lngOpeningB1Year As Integer
        Dim blnEmployeeOK As Boolean
        Dim i As Integer
        Dim intEmployeeID As Integer
        Dim intPipePosition As Integer
        ' These two pension objects are created once and passed to ProcessEmployee for every
        ' employee, so any state one call leaves in them is visible to the next.
        Dim objEmployeePension As New CYRITO.clsEmployeePensionFund
        Dim objEmployeeAddPension As New CYRITO.clsEmployeePensionFund
        Dim objEmployee As clsSourceEmployee
        Dim colEmployees As New clsSourceEmployees
        Dim objDepartments As CYRITO.clsDepartments
        Dim objDepartment As CYRITO.clsDepartment
        Dim objDivisions As CYRITO.clsDivisions
        Dim objDivision As CYRITO.clsDivision
        Dim objLocations As CYRITO.clsLocations
        Dim objLocation As CYRITO.clsLocation
        Dim colSourceDepartments As New Collection
        Dim colSourceDivisions As New Collection
        Dim colSourceLocations As New Collection
        Dim colSourcePayrollGroups As New Collection

        On Error GoTo ErrorHandler

        ' blnEmployeeOK and intEmployeeID start as True and -1 and are passed into the first
        ' ProcessEmployee call.
        blnEmployeeOK = True
        intEmployeeID = -1

        ' Only QTAC has a branch body; any other source type skips straight to the cleanup and
        ' returns blnOK.
        Select Case gobjGlobalData.SourceAppType

            Case ImportTypes.gSOURCE_APP_PENSIGMA

            Case ImportTypes.gSOURCE_APP_QTAC

                'Ensure the Employee collection is read each time as we are now populating
                'additional fields from EmployeeXtra.csv file
                If colEmployees Is Nothing Then
                    colSourceDepartments = New Collection
                    colSourceDivisions = New Collection
                    colSourceLocations = New Collection
                    colSourcePayrollGroups = New Collection
                End If

                ' Fills colEmployees and the four group collections from the source folder. On
                ' failure it returns before anything is inserted.
                blnOK = PopulateSourceEmployees(gobjGlobalData.SourceFolder, gobjGlobalData.CurrentCompanyName, colEmployees, colSourceDepartments, colSourceDivisions, colSourceLocations, colSourcePayrollGroups, intPayInst, blnExtract, vblnPostponeAssessonStaging)
                If blnOK = False Then
                    Return False
                End If

                gobjCYRITO.TorteTecSelectPrimaryKeyNone("GeneralLedger", vlngPKCompany, intGeneralLedger1)

                'Create default record
                colSourceDepartments.Add("(None)")

                objDepartments = New CYRITO.clsDepartments()

                For i = 1 To colSourceDepartments.Count
                    objDepartment = objDepartments.Add()

                    With objDepartment

                        .FKCompany = vlngPKCompany

                        ' Each group entry is either "code|name" or a bare name, and the split
                        ' uses the first pipe. For example, "D01|Sales" gives ShortCode "D01" and
                        ' name "Sales", "Sales" gives ShortCode "" and name "Sales", and "A|B|C"
                        ' gives ShortCode "A" and name "B|C".
                        intPipePosition = InStr(1, colSourceDepartments.Item(i), "|")
                        If intPipePosition > 0 Then
                            .ShortCode = Left(colSourceDepartments.Item(i), intPipePosition - 1)
                            .DepartmentName = Mid(colSourceDepartments.Item(i), intPipePosition + 1)
                        Else
                            .ShortCode = ""
                            .DepartmentName = colSourceDepartments.Item(i)
                        End If

                        .Modifiable = True

                    End With

                    ' The "(None)" entry appended above still gets an object in objDepartments,
                    ' but this test means it is never inserted. Blank names are skipped in the
                    ' same way.
                    If objDepartment.DepartmentName = "" Or objDepartment.DepartmentName = "(None)" Then
                        'Do not import 
                    Else
                        ' Each insert overwrites blnOK, so an earlier failure is hidden by a later
                        ' success.
                        blnOK = gobjCYRITO.TorteTecInsertEntity("Department", objDepartment)
                    End If

                Next i

                'Create default record
                colSourceDivisions.Add("(None)")

                objDivisions = New CYRITO.clsDivisions()

                ' Divisions follow exactly the department pattern: the "(None)" entry is appended,
                ' the code and name are split on the first pipe, and blank or "(None)" names are
                ' skipped.
                For i = 1 To colSourceDivisions.Count
                    objDivision = objDivisions.Add()

                    With objDivision

                        .FKCompany = vlngPKCompany

                        intPipePosition = InStr(1, colSourceDivisions.Item(i), "|")
                        If intPipePosition > 0 Then
                            .ShortCode = Left(colSourceDivisions.Item(i), intPipePosition - 1)
                            .DivisionName = Mid(colSourceDivisions.Item(i), intPipePosition + 1)
                        Else
                            .ShortCode = ""
                            .DivisionName = colSourceDivisions.Item(i)
                        End If

                        .Modifiable = True

                    End With

                    If objDivision.DivisionName = "" Or objDivision.DivisionName = "(None)" Then
                        'do not import
                    Else
                        blnOK = gobjCYRITO.TorteTecInsertEntity("Division", objDivision)
                    End If

                Next i

                'Create default record
                colSourceLocations.Add("(None)")

                objLocations = New CYRITO.clsLocations()

                ' Locations repeat the same pattern for the same reasons.
                For i = 1 To colSourceLocations.Count
                    objLocation = objLocations.Add()

                    With objLocation

                        .FKCompany = vlngPKCompany

                        intPipePosition = InStr(1, colSourceLocations.Item(i), "|")
                        If intPipePosition > 0 Then
                            .ShortCode = Left(colSourceLocations.Item(i), intPipePosition - 1)
                            .LocationName = Mid(colSourceLocations.Item(i), intPipePosition + 1)
                        Else
                            .ShortCode = ""
                            .LocationName = colSourceLocations.Item(i)
                        End If

                        .Modifiable = True

                    End With

                    If objLocation.LocationName = "" Or objLocation.LocationName = "(None)" Then
                        'do not import
                    Else
                        blnOK = gobjCYRITO.TorteTecInsertEntity("Location", objLocation)
                    End If
                Next i

                ' The payroll groups go to ProcessPayrollGroup as collected, with no "(None)"
                ' entry added and no pipe split done here.
                ProcessPayrollGroup(vlngPKCompany, colSourcePayrollGroups)

                'Display the number of employees.
                gfrmMainObject.lblEmployeeQty.Text = colEmployees.Count

                ' With zero employees the progress bar is left as it was, which avoids a Maximum
                ' of 0.
                If colEmployees.Count > 0 Then
                    With gfrmMainObject.prgMigration
                        .Minimum = 0
                        .Maximum = colEmployees.Count
                        .Value = 0
                        .Visible = True
                    End With
                End If


                ' ProcessEmployee moves the bar on and shows the running count through
                ' DisplayProgress, so the total above stays shown.
                For Each objEmployee In colEmployees.CollectionObj

                    'check if required Employee fields are populated before processing/updating Employee Record
                    If objEmployee.Surname = "" Or objEmployee.Forenames = "" Or objEmployee.Gender = "" Then
                        ' The record is only logged; it does not change blnOK, and the loop
                        ' continues with the next employee.
                        WriteToFile(vbNewLine & "* Employee.csv contains a record which is missing one or more of the 3 mandatory fields :- 1) Surname, 2) Forenames, 3) Gender" & vbNewLine & "This employee can not be migrated until the above mandatory fields have been supplied.")
                        GoTo NextEmployee
                    End If


                    ' The return value only decides whether to jump to NextEmployee, and both
                    ' outcomes reach that label, so one employee's failure never stops the batch.
                    If ProcessEmployee(blnEmployeeOK, vlngCompanyNumber, intEmpNo, objEmployee, vlngPKCompany, intEmployeeID, vcolLUTaxYears, _
                                    vcolLUTitles, vcolLUNICodes, vcolLUPayrollStatuss, _
                                    vcolLUPaymentMethods, vcolLUPayFrequencys, vcolLUPensionSchemeTypesMain, vcolLUPensionSchemeTypesAdd, rcolLUVPDBNames, lngOpeningB1Year, objEmployeePension, objEmployeeAddPension, vcolSourcePensions, intPayInst, vcolSourceAdditionDeductions, vobjSourceCompany, blnExtract, vblnP45CheckUsePreBudgetTaxRates, vlngFKSection) = False Then
                        GoTo NextEmployee
                    End If

NextEmployee:

                Next

        End Select

        'must have a collection object set to nothing in code 
        objEmployeePension = Nothing
        objEmployeeAddPension = Nothing
        objEmployee = Nothing
        colEmployees = Nothing

        ' See the function header for which step's result this reports.
        Return blnOK

ErrorHandler:
        With Err()
            ' The method name replaces the source only when the error was raised inside this
            ' application (the titles are compared without case). The error is then re-raised, so
            ' the caller sees where it failed and ProcessCompanyEmployees never returns normally
            ' after an error.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "modProcessing.ProcessCompanyEmployees"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function


    ''' <summary>
    ''' Puts the default-setting sentinel in every listed date on the employee so that each counts
    ''' as unset until data replaces it. It always returns True.
    ''' </summary>
    Public Function SetEmployeeDefaultDateValues(ByRef robjEmployee As CYRITO.clsEmployee) As Boolean
        With robjEmployee
            .DOB = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .JoinDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .LeaveDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .DirectorDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .PayDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .SSPStartDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .LockedDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .CreationDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .ModificationDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .LastPIWDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .StudentLoanStartDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .P45EnteredDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .NewTaxCodeEffectiveDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .SLoanStopDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .P453Received = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .P46Received = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .TUPE = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .EffectiveDateOfCurrentTaxCode = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .LongTermSicknessenddate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .WorkerPostponeDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .JobholderOptOut = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .OptInEnrolment = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .AssessAfterOptIn = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .EmpPostponementEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .DateEmpLastOptedOut = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .DateEmpCeasedContribs = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .EJPostponementDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .ContractualEnrolment = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .AESchemeJoinDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .AEEmployeeEligibleDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .CategorisationDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .DateSetToLeft = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .BFAlreadyPayingIntoAEScheme = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .BFAlreadyPayingIntoQualifyingScheme = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .EnrolWorkersSubmissionSent = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .ApprenticeshipEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
        End With
        Return True
    End Function

    ''' <summary>
    ''' Among the four BF AE dates (already paying into an AE scheme, postponement end, last
    ''' opt-out, ceased contributions) it keeps at most one, clears the other three and writes one
    ''' AutoEnrolHistory row for the one kept. It returns False only if an exception occurs; a
    ''' failed history insert is stored in blnCreateHistory and does not change the result.
    ''' rstrErrorMsg is assigned only when more than one date was set.
    ''' </summary>
    Public Function CheckandUpdateBFAEDateFields(ByRef robjEmployee As CYRITO.clsEmployee, _
                                ByRef rstrErrorMsg As String) As Boolean

        Dim lngCount As Integer = 0
        Dim blnOK As Boolean = True
        Dim blnCreateHistory As Boolean = False
        Dim dteSource As Date
        Dim enmActivity As GalneRen.AutoEnrolment.Enums.Activities
        Dim dteDate As Date
        Dim dctBFDates As Dictionary(Of Integer, Date) = New Dictionary(Of Integer, Date)
        Dim lngPosition As Integer = 0
        Dim objAEHistory As CYRITO.clsAutoEnrolHistory
        Dim strColumn As String = ""

        Try

            ' Keys 1 to 4 record which field supplied each date, and the Select Case below uses
            ' them to restore that field.
            If robjEmployee.BFAlreadyPayingIntoAEScheme > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                dctBFDates.Add(1, robjEmployee.BFAlreadyPayingIntoAEScheme)
                lngCount += 1
            End If
            If robjEmployee.EmpPostponementEndDate > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                dctBFDates.Add(2, robjEmployee.EmpPostponementEndDate)
                lngCount += 1
            End If
            If robjEmployee.DateEmpLastOptedOut > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                dctBFDates.Add(3, robjEmployee.DateEmpLastOptedOut)
                lngCount += 1
            End If
            If robjEmployee.DateEmpCeasedContribs > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                dctBFDates.Add(4, robjEmployee.DateEmpCeasedContribs)
                lngCount += 1
            End If

            If lngCount > 1 Then
                'Only want to use the BF date with the greatest date value
                'NOTE - the date with the greatest value is NOT necessarily the latest date in time
                Dim listBFDates = From kvp As KeyValuePair(Of Integer, Date) In dctBFDates _
                                  Order By kvp.Value Descending _
                                  Select kvp.Key, kvp.Value

                ' listBFDates(0) is the pair with the greatest date. For example, if keys 1 and 3
                ' are both set and key 3 holds the later date, lngPosition becomes 3 and only
                ' DateEmpLastOptedOut keeps a value.
                If listBFDates.Count >= 1 Then
                    lngPosition = listBFDates(0).Key
                    dteDate = listBFDates(0).Value
                End If

            ElseIf lngCount = 1 Then
                ' With one entry there is nothing to rank, so the single key and date are taken
                ' directly.
                lngPosition = dctBFDates.Keys(0)
                dteDate = dctBFDates.Values(0)
            Else
                'should not ever get here
            End If

            ' When no BF date is set, the employee and rstrErrorMsg are left untouched and no
            ' history is written.
            If lngCount >= 1 Then

                'set date for history TypeDate field
                dteSource = dteDate

                'blank all BF dates fields out. When adding a history record, the latest date wins
                robjEmployee.BFAlreadyPayingIntoAEScheme = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                robjEmployee.EmpPostponementEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                robjEmployee.DateEmpLastOptedOut = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                robjEmployee.DateEmpCeasedContribs = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING

                ' This block must run before GetTypeDateForPostponement, because that routine
                ' reads EmpPostponementEndDate from the employee and so needs the restored value.
                Select Case lngPosition

                    Case 1
                        robjEmployee.BFAlreadyPayingIntoAEScheme = dteDate
                        strColumn = "EnrolmentDateBF"
                        enmActivity = GalneRen.AutoEnrolment.Enums.Activities.EnrolledActive

                    Case 2
                        robjEmployee.EmpPostponementEndDate = dteDate
                        strColumn = "PostponementDateBF"
                        enmActivity = GalneRen.AutoEnrolment.Enums.Activities.PostponementDateBF

                    Case 3
                        robjEmployee.DateEmpLastOptedOut = dteDate
                        strColumn = "LastOptOutDateBF"
                        enmActivity = GalneRen.AutoEnrolment.Enums.Activities.LastOptOutDateBF

                    Case 4
                        robjEmployee.DateEmpCeasedContribs = dteDate
                        strColumn = "PensionEndDateBF"
                        enmActivity = GalneRen.AutoEnrolment.Enums.Activities.PensionEndDateBF

                End Select

                ' The message names the column that was kept, so anyone reading the log can see
                ' which one survived.
                If lngCount > 1 Then
                    rstrErrorMsg = "More than 1 " & "of 4 BF AE dates have been set in the import file. Only 1 of these fields should contain a value. The " & strColumn & " contained the latest date so this is the only AE BF field that has been updated."
                End If

                ' dteSource is passed ByRef and is changed only for a postponement date whose pay
                ' reference period is found. In every other case it stays equal to dteDate.
                GetTypeDateForPostponement(dteSource, enmActivity, robjEmployee)

                objAEHistory = New CYRITO.clsAutoEnrolHistory
                With objAEHistory
                    .FKEmployee = robjEmployee.PKEmployee
                    .FKpay = -1
                    ' TypeDate may be the start of a pay period, while PertinentDate below always
                    ' keeps the BF date as imported.
                    .TypeDate = dteSource
                    .AutoEnrolType = enmActivity
                    .Created = Today
                    .Modified = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING

                    'Changed to this to cater for records where this field contained 01/01/1900
                    .PertinentDate = dteDate
                End With

                blnCreateHistory = gobjCYRITO.TorteTecInsertEntity("AutoEnrolHistory", objAEHistory)

            End If

        Catch ex As Exception
            ' The Finally sets the return value on both paths, so an exception is swallowed and
            ' reported only as False.
            blnOK = False
        Finally
            CheckandUpdateBFAEDateFields = blnOK
        End Try

    End Function

    ''' <summary>
    ''' For a postponement BF date, it moves dtmTypeDate to the start of the pay reference period
    ''' that contains the employee's EmpPostponementEndDate. For other activities, or when no period
    ''' is found, dtmTypeDate is left as passed in. The company row is loaded first in every case,
    ''' so a missing company raises an error that is re-thrown to the caller.
    ''' </summary>
    Private Sub GetTypeDateForPostponement(ByRef dtmTypeDate As Date, _
                                           ByVal enmAutoEnrolType As GalneRen.AutoEnrolment.Enums.Activities, _
                                           ByVal objEmployee As CYRITO.clsEmployee)
        Dim objPay As New VALRAVAN.clsPay
        Dim objCompany As VALRAVAN.clsCompany = New VALRAVAN.clsCompany
        Dim objDSCompany As IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable = New IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable
        Dim objCompanyRow As IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow
        Dim dtmFoundPayStartDate, dtmFoundPayEndDate As Date
        Dim intPRPDefinition As Integer

        Try

            objCompany.GetCompanyRow(CType(objEmployee.FKCompany, Integer), objDSCompany)
            ' This assumes GetCompanyRow returned at least one row; an empty table raises an error
            ' here.
            objCompanyRow = objDSCompany.Rows(0)

            If enmAutoEnrolType = GalneRen.AutoEnrolment.Enums.Activities.PostponementDateBF Then

                'Company PRP Variations
                'Return the PRP Company based definition as the default value so this will be returned if the PRP mapping to Tax Period is not true.
                'We are using a PRPDefinition to find a Pay entry, and if that is not found then the above default values are used
                objCompany.GetenmPRPDefinitionFromPRPalignedToTaxperiod(intPRPDefinition, objCompanyRow.blnPRPalignedToTaxperiod)

                If objPay.GetPayReferencePeriod(CDate(objEmployee.EmpPostponementEndDate), dtmFoundPayStartDate, dtmFoundPayEndDate, CInt(objEmployee.PKEmployee), 0, CInt(objEmployee.PKEmployee), intPRPDefinition, CInt(objEmployee.FKCompany)) Then
                    dtmTypeDate = dtmFoundPayStartDate
                End If

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Records a message when AE is marked active but none of the BF enrolment, opt-in or
    ''' contractual enrolment dates is above the checking sentinel. When it fires, it replaces any
    ''' earlier text in rstrErrorMsg, and it never stops processing.
    ''' </summary>
    Private Sub ValidateAEFields(ByRef robjEmployee As CYRITO.clsEmployee, _
                                ByRef rstrErrorMsg As String)


        'Check AE vs AE related date fields loaded correctly. These checks can only be done after AE history records have been created.
        'NOTE - these checks should log a failure and on the batch has been processed a file should be written listing failed employees so can be checked
        'and corrected in data file then re-imported. DO NOT STOP processing.
        Try
            'AE Service check fields
            If robjEmployee.ActiveAEPension = True And _
               robjEmployee.BFAlreadyPayingIntoAEScheme <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING And _
               robjEmployee.OptInEnrolment <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING And _
               robjEmployee.ContractualEnrolment <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                ' All three dates have to be unset for this message to appear; any one of them
                ' being set is enough to pass the check.
                rstrErrorMsg = "AE is active but there is no opt in, contractual enrolment or BF enrolment date."
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

End Module
