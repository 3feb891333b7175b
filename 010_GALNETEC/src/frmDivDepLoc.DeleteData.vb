' Deletes the record shown on the form's current tab, which is a division, department, location,
' general ledger code or payroll group, after checking what still refers to it.
' ModificationDeleteData counts dependent rows and refuses the delete when pay rows refer to a
' division, department, location or payroll group. Otherwise it asks the user to confirm. On
' confirmation it loads the company's employees, opens a transaction and locks the company record.
' It then moves dependent rows to a replacement key fetched for the company, deletes the record,
' writes portal and audit entries, refreshes the list, unlocks the company and commits or rolls
' back. Payroll groups are passed to DeletePayrollGroup, which does its own reassignment and
' deletion through back-end objects and the form's current payroll group row.
Imports CYRITO
Imports GALNETEC.modMain
Imports GALNETEC.modGeneric
Imports GALNETEC.modLookUps
Imports GALNETEC.modConstants
Imports GALNETEC.modEnumerations
Imports GALNETEC.modDeclarations

Partial Friend Class frmDivDepLoc
    Inherits System.Windows.Forms.Form

#Region " Private Variables "

#End Region 'Private Variables

#Region " Methods "

    ''' <summary>
    ''' The result is blnOK boxed as Object. It is False when pay rows prevent the delete, or when
    ''' the delete, lock, unlock or commit fails. It is True when the user answers No to the
    ''' confirmation. Runtime errors jump to ErrLabel and are raised to the caller rather than
    ''' returned.
    ''' </summary>
    Public Function ModificationDeleteData() As Object
        '   Description: This function will delete the current record
        '       Returns: Booleans - True if found OK
        Dim blnOK As Boolean
        ' Passed to both LockUnlockCompany calls and shown, together with strUserName, in the lock
        ' warning messages.
        Dim dtmModificationDate As Date
        ' Holds the number of pay rows, not employees, that refer to the selected record. Any
        ' value above zero skips the confirmation and all database work. The general ledger tab
        ' never sets it, so it stays 0 there.
        Dim lngEmployeeCount As Long
        ' Usage counts for the general ledger tab. They shape the confirmation text and later
        ' decide whether additions, deductions and pension funds are re-pointed before the delete.
        Dim lngGLAdditions As Integer
        Dim lngPensionFunds As Integer
        ' Replacement key filled by TorteTecSelectPrimaryKeyNone for the Division, Department,
        ' Location and General Ledger tabs. Dependent rows are moved to this key before the old
        ' record is deleted.
        Dim lngPKNew As Integer
        ' Number of employees referring to the record. Above zero, it adds the count to the
        ' confirmation text, and for tabs 0 to 2 and 4 it switches on the reassignment steps.
        Dim intEmployeeCount As Integer
        Dim intMessageButtons As Integer
        Dim strMessage As String
        Dim strUserName As String
        Dim objCurrentCursor As System.Windows.Forms.Cursor
        Dim objCompanyStandardGL As clsCompanyStandardGL
        Dim objCompanyStandardGLs As clsCompanyStandardGLs
        Dim objDivisions As clsDivisions
        Dim objDepartments As clsDepartments
        Dim objLocations As clsLocations
        Dim objGeneralLedgers As clsGeneralLedgers
        Dim objEmployees As clsEmployees
        Dim objEmployee As clsEmployee
        Dim objBackEmployee As New VALRAVAN.clsEmployee
        Dim objBackPay As New VALRAVAN.clsPay
        Dim objPay As clsPay
        Dim objPays As clsPays
        Dim objPensionFund As clsPensionFund
        Dim objPensionFunds As clsPensionFunds
        '*** TempSync ***
        '*** TempSync ***
        Dim objBackTempSync As New VALRAVAN.clsTempSync
        ' Service client used after a successful delete to record the removed row for portal
        ' processing, when that row's portal status is insert or update.
        Dim serviceClientMain As CyteFen.Concrete.TempSyncService = New CyteFen.Concrete.TempSyncService
        Dim dtTempSync As IXVENOR.Datasets.Standard.dstTempSync.tblTempSyncDataTable = New IXVENOR.Datasets.Standard.dstTempSync.tblTempSyncDataTable
        Dim drTempSync As IXVENOR.Datasets.Standard.dstTempSync.tblTempSyncRow = dtTempSync.NewRow()

        ' Setup the error handler
        On Error GoTo ErrLabel

        ' Reset before the checks. Each branch below overwrites it with the confirmation question,
        ' and later steps overwrite it with result or transaction failure text.
        strMessage = ""

        ' Display the Hour Glass cursor
        objCurrentCursor = System.Windows.Forms.Cursor.Current
        ' The wait cursor stays until the end of the method, where the cursor saved above is put
        ' back.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Check for any children (using this as foreign key)
        intEmployeeCount = 0

        ' The tab index picks the entity: 0 division, 1 department, 2 location, 3 general ledger
        ' code, 4 payroll group. The same index is read again in the second Select Case to choose
        ' the delete path.
        Select Case tabDivDepLocGL.SelectedIndex
            Case 0
                ' Existing pays make the delete impossible. For example, 3 pay rows for the
                ' division give lngEmployeeCount = 3, the warning is shown, no question is asked,
                ' and blnOK keeps its default False.
                lngEmployeeCount = gobjCYRITO.TorteTecCountEntityByFK("Pay", "Division", mobjDivision.PKDivision)
                If lngEmployeeCount > 0 Then
                    DisplayWarningMessage("Employees have been paid in this Division. It can not be deleted.")
                Else
                    ' Employees alone do not block the delete. Their count goes into the question
                    ' and later causes them to be moved to the replacement division.
                    intEmployeeCount = gobjCYRITO.TorteTecCountEntityByFK("Employee", "Division", mobjDivision.PKDivision)
                    If intEmployeeCount > 0 Then
                        strMessage = "This Division contains " & intEmployeeCount & " Employees" & vbCrLf & vbCrLf & "Are you sure you want to delete ?"
                    Else
                        strMessage = "Are you sure you want to delete this Division ?"
                    End If
                End If
            ' Same pay check and employee count as the division case, keyed on the department's
            ' primary key.
            Case 1
                lngEmployeeCount = gobjCYRITO.TorteTecCountEntityByFK("Pay", "Department", mobjDepartment.PKDepartment)
                If lngEmployeeCount > 0 Then
                    DisplayWarningMessage("Employees have been paid in this Department. It can not be deleted.")
                Else
                    intEmployeeCount = gobjCYRITO.TorteTecCountEntityByFK("Employee", "Department", mobjDepartment.PKDepartment)
                    If intEmployeeCount > 0 Then
                        strMessage = "This Department contains " & intEmployeeCount & " Employees" & vbCrLf & vbCrLf & "Are you sure you want to delete ?"
                    Else
                        strMessage = "Are you sure you want to delete this Department ?"
                    End If
                End If
            ' Same pay check and employee count as the division case, keyed on the location's
            ' primary key.
            Case 2
                lngEmployeeCount = gobjCYRITO.TorteTecCountEntityByFK("Pay", "Location", mobjLocation.PKLocation)
                If lngEmployeeCount > 0 Then
                    DisplayWarningMessage("Employees have been paid in this Location. It can not be deleted.")
                Else
                    intEmployeeCount = gobjCYRITO.TorteTecCountEntityByFK("Employee", "Location", mobjLocation.PKLocation)
                    If intEmployeeCount > 0 Then
                        strMessage = "This Location contains " & intEmployeeCount & " Employees" & vbCrLf & vbCrLf & "Are you sure you want to delete ?"
                    Else
                        strMessage = "Are you sure you want to delete this Location ?"
                    End If
                End If
            Case 3
                ' Addition/deduction and pension fund rows that use this GL code only change the
                ' wording of the question. Unlike the other tabs, nothing in this case stops the
                ' delete.
                lngGLAdditions = gobjCYRITO.TorteTecCountEntityByFK("AdditionDeduction", "GeneralLedger", mobjGeneralLedger.PKGeneralLedger)
                lngPensionFunds = gobjCYRITO.TorteTecCountEntityByFK("PensionFund", "GeneralLedger", mobjGeneralLedger.PKGeneralLedger)

                ' Worked example: 2 addition/deduction rows and 1 pension fund row give "This
                ' General Ledger Code is used in 2 Addition and Deduction records and 1 Pension
                ' Fund records", followed by the question. With only the pension fund row, the "
                ' and " joiner is left out.
                If lngGLAdditions > 0 Or lngPensionFunds > 0 Then
                    strMessage = "This General Ledger Code is used in "
                    If lngGLAdditions > 0 Then
                        strMessage = strMessage & lngGLAdditions & " Addition and Deduction records"
                    End If

                    If lngPensionFunds > 0 Then
                        If lngGLAdditions > 0 Then
                            strMessage = strMessage & " and "
                        End If
                        strMessage = strMessage & lngPensionFunds & " Pension Fund records"
                    End If
                    strMessage = strMessage & vbCrLf & vbCrLf & "Are you sure you want to delete ?"
                Else
                    strMessage = "Are you sure you want to delete this GL Code ?"
                End If
            Case 4
                ' Payroll groups are counted through the back-end classes instead of
                ' TorteTecCountEntityByFK. The matching rows are loaded into local tables and
                ' their row counts are used. _drPayrollGroup is the form's currently selected
                ' payroll group row.
                Dim dtPay As IXVENOR.Datasets.Standard.dstPay.tblPayDataTable = New IXVENOR.Datasets.Standard.dstPay.tblPayDataTable
                Dim dtEmployee As IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable = New IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable
                objBackPay.GetRowsByFKPayrollGroup(_drPayrollGroup.lngPKPayrollGroup, dtPay)
                lngEmployeeCount = dtPay.Rows.Count
                If lngEmployeeCount > 0 Then
                    DisplayWarningMessage("Employees have been paid in this Payroll Group. It can not be deleted.")
                Else
                    ' Reached only when no pay rows refer to the group. The employee count found
                    ' here is later passed to DeletePayrollGroup.
                    objBackEmployee.GetRowsByFKPayrollGroup(_drPayrollGroup.lngPKPayrollGroup, dtEmployee)
                    intEmployeeCount = dtEmployee.Rows.Count
                    If intEmployeeCount > 0 Then
                        strMessage = "This Payroll Group contains " & intEmployeeCount & " Employees" & vbCrLf & vbCrLf & "Are you sure you want to delete ?"
                    Else
                        strMessage = "Are you sure you want to delete this Payroll Group ?"
                    End If
                End If
        End Select

        ' Zero here means nothing prevented the delete: either no pays were found, or the general
        ' ledger tab was chosen, which never sets this count.
        If lngEmployeeCount = 0 Then
            ' Confirm the deletion
            intMessageButtons = MsgBox(strMessage, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, gobjGlobalData.CurrentVariant.ApplicationTitle)
            ' Answering No skips all database work and sets blnOK to True, so a declined delete is
            ' returned as success with no message.
            If intMessageButtons = MsgBoxResult.Yes Then

                ' Delete any children
                objEmployees = New clsEmployees
                ' Loads every employee with all fields, unfiltered, before the transaction starts.
                ' The division, department and location cases scan this whole list, and each
                ' employee's pays, to find references.
                blnOK = gobjCYRITO.TorteTecSelectEntities("Employee", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, objEmployees, Nothing, clsQTACBL.TorteTecSortOrderEnum.qgAscending)
                ' All updates and the delete share this transaction. The value of blnOK after the
                ' company unlock decides whether it is committed or rolled back.
                If gobjCYRITO.TorteTecBeginTransaction() Then
                    strUserName = gobjGlobalData.CurrentUser.UserName

                    ' The company record is locked for the current user while the changes are
                    ' made. If the lock cannot be taken, nothing is changed, blnOK becomes False
                    ' and the transaction is rolled back.
                    If LockUnlockCompany(CInt(mobjCompany.PKCompany), clsQTACBL.TorteTecRecLockEnum.qgRecordLock, strUserName, dtmModificationDate) Then

                        Select Case tabDivDepLocGL.SelectedIndex
                            Case 0 ' Division
                                ' Reassignment runs only when employees were counted. With none,
                                ' the division is deleted directly.
                                If intEmployeeCount > 0 Then
                                    'Get the default
                                    objDivisions = New clsDivisions
                                    SelectDivisionRecords(objDivisions)

                                    ' Fetches the key returned by TorteTecSelectPrimaryKeyNone for
                                    ' Division into lngPKNew. Every moved employee and pay row
                                    ' receives this key.
                                    gobjCYRITO.TorteTecSelectPrimaryKeyNone("Division", mobjCompany.PKCompany, lngPKNew)
                                    ' New - Loop through employees and any of their pays
                                    For Each objEmployee In objEmployees.CollectionObj
                                        If objEmployee.FKDivision = mobjDivision.PKDivision Then
                                            objEmployee.FKDivision = lngPKNew
                                            blnOK = gobjCYRITO.TorteTecUpdateEntity("Employee", objEmployee)
                                        End If

                                        ' Pays are loaded for every employee in the company list,
                                        ' not only for those just moved. Any pay row still
                                        ' pointing at the division is therefore re-pointed too.
                                        objPays = New clsPays
                                        blnOK = gobjCYRITO.TorteTecSelectPayForEmployee(CInt(objEmployee.PKEmployee), objPays)
                                        For Each objPay In objPays.CollectionObj
                                            If objPay.FKDivision = mobjDivision.PKDivision Then
                                                objPay.FKDivision = lngPKNew
                                                blnOK = gobjCYRITO.TorteTecUpdateEntity("Pay", objPay)
                                            End If
                                        Next
                                    Next
                                End If

                                ' The delete comes after the children are re-pointed, so no
                                ' updated employee or pay row keeps the old key when the division
                                ' row goes.
                                blnOK = gobjCYRITO.TorteTecDeleteEntity("Division", mobjDivision)
                                If blnOK Then
                                    ' Only rows whose portal status is insert or update are
                                    ' reported to the portal service. A failure there shows an
                                    ' error box but leaves blnOK unchanged, so it does not stop
                                    ' the commit by itself.
                                    If mobjDivision.enmPortalStatus = DBPortalStatus.PortalInsertRowStatus Or mobjDivision.enmPortalStatus = DBPortalStatus.PortalUpdateRowStatus Then
                                        If Not serviceClientMain.DeletePortalRecords("tblDivision", mobjDivision.PKDivision, mobjDivision.WPKDivision, mobjDivision.enmPortalRowStatus, gobjGlobalData.CurrentCompany.WPKCompany, gobjGlobalData.CurrentUser.PKUser, gobjGlobalData.CustomerId, mobjDivision.ID) Then
                                            MessageBox.Show("An error occured saving the deleted record for portal processing. Please contact Talmevik Support.", "Portal Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                        End If
                                    End If

                                    ' Audit Write
                                    WriteAuditDivision(gobjGlobalData.CurrentCompany, mobjDivision, "DELETE")
                                    strMessage = "Division " & Trim(mobjDivision.DivisionName) & " deleted"
                                    Call DisplayInformationMessage(strMessage)

                                    ' The list is rebuilt for the company and mcolDivisions is
                                    ' checked right after. When no divisions remain, the tab's
                                    ' controls are cleared.
                                    PopulateDivisionList(CInt(mobjCompany.PKCompany))
                                    If mcolDivisions.Count = 0 Then
                                        Call ClearCurrentTabControls()
                                    End If
                                Else
                                    ' A failed delete leaves blnOK False, and the rollback below
                                    ' then undoes the employee and pay updates made above.
                                    strMessage = "Division " & Trim(mobjDivision.DivisionName) & " could not be deleted"
                                    Call DisplayInformationMessage(strMessage)
                                End If
                            ' Mirrors the division case with department keys. It re-points
                            ' employees and pays to the key returned for Department, deletes,
                            ' notifies the portal, writes the audit and refreshes the list.
                            Case 1 ' Department
                                If intEmployeeCount > 0 Then
                                    'Get the default
                                    objDepartments = New clsDepartments
                                    SelectDepartmentRecords(objDepartments)

                                    gobjCYRITO.TorteTecSelectPrimaryKeyNone("Department", mobjCompany.PKCompany, lngPKNew)
                                    ' New - Loop through employees and any of their pays
                                    For Each objEmployee In objEmployees.CollectionObj
                                        If objEmployee.FKDepartment = mobjDepartment.PKDepartment Then
                                            objEmployee.FKDepartment = lngPKNew
                                            blnOK = gobjCYRITO.TorteTecUpdateEntity("Employee", objEmployee)
                                        End If

                                        objPays = New clsPays
                                        blnOK = gobjCYRITO.TorteTecSelectPayForEmployee(CInt(objEmployee.PKEmployee), objPays)
                                        For Each objPay In objPays.CollectionObj
                                            If objPay.FKDepartment = mobjDepartment.PKDepartment Then
                                                objPay.FKDepartment = lngPKNew
                                                blnOK = gobjCYRITO.TorteTecUpdateEntity("Pay", objPay)
                                            End If
                                        Next
                                    Next
                                End If

                                blnOK = gobjCYRITO.TorteTecDeleteEntity("Department", mobjDepartment)
                                If blnOK Then
                                    If mobjDepartment.enmPortalStatus = DBPortalStatus.PortalInsertRowStatus Or mobjDepartment.enmPortalStatus = DBPortalStatus.PortalUpdateRowStatus Then
                                        If Not serviceClientMain.DeletePortalRecords("tblDepartment", mobjDepartment.PKDepartment, mobjDepartment.WPKDepartment, mobjDepartment.enmPortalRowStatus, gobjGlobalData.CurrentCompany.WPKCompany, gobjGlobalData.CurrentUser.PKUser, gobjGlobalData.CustomerId, mobjDepartment.ID) Then
                                            MessageBox.Show("An error occured saving the deleted record for portal processing. Please contact Talmevik Support.", "Portal Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                        End If
                                    End If
                                    ' Audit Write
                                    WriteAuditDepartment(gobjGlobalData.CurrentCompany, mobjDepartment, "DELETE")
                                    strMessage = "Department " & Trim(mobjDepartment.DepartmentName) & " deleted"
                                    Call DisplayInformationMessage(strMessage)

                                    PopulateDepartmentList(CInt(mobjCompany.PKCompany))
                                    If mcolDepartments.Count = 0 Then
                                        Call ClearCurrentTabControls()
                                    End If
                                Else
                                    strMessage = "Department " & Trim(mobjDepartment.DepartmentName) & " could not be deleted"
                                    Call DisplayInformationMessage(strMessage)
                                End If
                            ' Mirrors the division case with location keys. It re-points employees
                            ' and pays to the key returned for Location, deletes, notifies the
                            ' portal, writes the audit and refreshes the list.
                            Case 2 ' Location
                                If intEmployeeCount > 0 Then
                                    'Get the default
                                    objLocations = New clsLocations
                                    SelectLocationRecords(objLocations)

                                    gobjCYRITO.TorteTecSelectPrimaryKeyNone("Location", mobjCompany.PKCompany, lngPKNew)
                                    ' New - Loop through employees and any of their pays
                                    For Each objEmployee In objEmployees.CollectionObj
                                        If objEmployee.FKLocation = mobjLocation.PKLocation Then
                                            objEmployee.FKLocation = lngPKNew
                                            blnOK = gobjCYRITO.TorteTecUpdateEntity("Employee", objEmployee)
                                        End If

                                        objPays = New clsPays
                                        blnOK = gobjCYRITO.TorteTecSelectPayForEmployee(CInt(objEmployee.PKEmployee), objPays)
                                        For Each objPay In objPays.CollectionObj
                                            If objPay.FKLocation = mobjLocation.PKLocation Then
                                                objPay.FKLocation = lngPKNew
                                                blnOK = gobjCYRITO.TorteTecUpdateEntity("Pay", objPay)
                                            End If
                                        Next
                                    Next
                                End If

                                blnOK = gobjCYRITO.TorteTecDeleteEntity("Location", mobjLocation)
                                If blnOK Then
                                    If mobjLocation.enmPortalStatus = DBPortalStatus.PortalInsertRowStatus Or mobjLocation.enmPortalStatus = DBPortalStatus.PortalUpdateRowStatus Then
                                        If Not serviceClientMain.DeletePortalRecords("tblLocation", mobjLocation.PKLocation, mobjLocation.WPKLocation, mobjLocation.enmPortalRowStatus, gobjGlobalData.CurrentCompany.WPKCompany, gobjGlobalData.CurrentUser.PKUser, gobjGlobalData.CustomerId, mobjLocation.ID) Then
                                            MessageBox.Show("An error occured saving the deleted record for portal processing. Please contact Talmevik Support.", "Portal Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                        End If
                                    End If
                                    ' Audit Write
                                    WriteAuditLocation(gobjGlobalData.CurrentCompany, mobjLocation, "DELETE")
                                    strMessage = "Location " & Trim(mobjLocation.LocationName) & " deleted"
                                    Call DisplayInformationMessage(strMessage)

                                    PopulateLocationList(CInt(mobjCompany.PKCompany))
                                    If mcolLocations.Count = 0 Then
                                        Call ClearCurrentTabControls()
                                    End If
                                Else
                                    strMessage = "Location " & Trim(mobjLocation.LocationName) & " could not be deleted"
                                    Call DisplayInformationMessage(strMessage)
                                End If
                            ' Unlike the other tabs, the replacement key is fetched every time,
                            ' because the company standard GL codes below are re-pointed whatever
                            ' the counts were.
                            Case 3 ' General Ledger
                                'Get the default
                                objGeneralLedgers = New clsGeneralLedgers
                                SelectGLRecords(objGeneralLedgers)
                                gobjCYRITO.TorteTecSelectPrimaryKeyNone("GeneralLedger", mobjCompany.PKCompany, lngPKNew)

                                ' Recreate AddDeducts, with the new GL
                                If lngGLAdditions > 0 Then
                                    Dim objAdditionDeductions As clsAdditionDeductions

                                    ' Additions and deductions are loaded as two separate company
                                    ' lists. Each list is passed through UpdateAddDedFKGLCode with
                                    ' the old and new GL keys.
                                    objAdditionDeductions = New clsAdditionDeductions
                                    blnOK = gobjCYRITO.TorteTecSelectAdditionsForCompany(mobjCompany.PKCompany, objAdditionDeductions)
                                    UpdateAddDedFKGLCode(objAdditionDeductions, CInt(mobjGeneralLedger.PKGeneralLedger), lngPKNew)

                                    objAdditionDeductions = New clsAdditionDeductions
                                    blnOK = gobjCYRITO.TorteTecSelectDeductionsForCompany(mobjCompany.PKCompany, objAdditionDeductions)
                                    UpdateAddDedFKGLCode(objAdditionDeductions, CInt(mobjGeneralLedger.PKGeneralLedger), lngPKNew)
                                End If

                                ' Each company pension fund that uses this GL code is moved to
                                ' lngPKNew and saved one at a time.
                                If lngPensionFunds > 0 Then
                                    objPensionFunds = New clsPensionFunds
                                    blnOK = gobjCYRITO.TorteTecSelectPensionFundsForCompany(mobjCompany.PKCompany, objPensionFunds)
                                    For Each objPensionFund In objPensionFunds.CollectionObj
                                        If objPensionFund.FKGeneralLedger = mobjGeneralLedger.PKGeneralLedger Then
                                            objPensionFund.FKGeneralLedger = lngPKNew
                                            blnOK = gobjCYRITO.TorteTecUpdateEntity("PensionFund", objPensionFund)
                                        End If
                                    Next
                                End If

                                objCompanyStandardGLs = New clsCompanyStandardGLs

                                'reset lookup table
                                blnOK = gobjCYRITO.TorteTecSelectCompanyStandardGLCodes(mobjCompany.PKCompany, objCompanyStandardGLs)
                                ' Every company standard GL code entry goes through
                                ' UpdateCompanyGeneralLedgerCode with the old and new keys, even
                                ' when both earlier counts were zero.
                                For Each objCompanyStandardGL In objCompanyStandardGLs.CollectionObj
                                    UpdateCompanyGeneralLedgerCode(objCompanyStandardGL, CInt(mobjGeneralLedger.PKGeneralLedger), lngPKNew)
                                Next

                                ' The GL delete has no portal step, only the audit entry, the
                                ' message and the list refresh.
                                blnOK = gobjCYRITO.TorteTecDeleteEntity("GeneralLedger", mobjGeneralLedger)
                                If blnOK Then
                                    ' Audit Write
                                    WriteAuditGeneralLedger(gobjGlobalData.CurrentCompany, mobjGeneralLedger, "DELETE")
                                    strMessage = "General Ledger Code " & Trim(mobjGeneralLedger.GLCode) & " deleted"
                                    Call DisplayInformationMessage(strMessage)

                                    PopulateGeneralLedgerListView(CInt(mobjCompany.PKCompany))
                                    If mcolGeneralLedgers.Count = 0 Then
                                        Call ClearCurrentTabControls()
                                    End If
                                Else
                                    strMessage = "General Ledger Code " & Trim(mobjGeneralLedger.GLCode) & " could not be deleted"
                                    Call DisplayInformationMessage(strMessage)
                                End If
                            Case 4 ' Payroll Group
                                ' The payroll group delete runs in DeletePayrollGroup, which shows
                                ' its own messages and returns no status. The lock, unlock and
                                ' transaction handling here still surround it.
                                DeletePayrollGroup(intEmployeeCount)
                        End Select

                        strUserName = gobjGlobalData.CurrentUser.UserName
                        ' The unlock runs whether or not the delete succeeded. A failed unlock
                        ' sets blnOK to False, so the work is rolled back.
                        If LockUnlockCompany(CInt(mobjCompany.PKCompany), clsQTACBL.TorteTecRecLockEnum.qgRecordUnlock, strUserName, dtmModificationDate) Then
                        Else
                            blnOK = False
                            DisplayWarningMessage("Company record was locked by " & strUserName & " at " & dtmModificationDate & ".")
                        End If

                    Else
                        blnOK = False
                        DisplayWarningMessage("Company record was locked by " & strUserName & " at " & dtmModificationDate & ".")
                    End If
                Else
                    ' Sets the text that is shown at the end if blnOK is False.
                    strMessage = "Failed to open transaction"
                End If

                ' Commits when blnOK is still True, otherwise rolls back. If either call fails,
                ' strMessage is replaced so the user sees the transaction error.
                If blnOK Then
                    If Not gobjCYRITO.TorteTecCommitTransaction() Then
                        strMessage = "Failed to commit transaction"
                        blnOK = False
                    End If
                Else
                    If Not gobjCYRITO.TorteTecRollbackTransaction() Then
                        strMessage = "Failed to rollback the transaction"
                        blnOK = False
                    End If
                End If
            Else
                blnOK = True
            End If

            ' Shows the last text placed in strMessage whenever the confirmed delete did not end
            ' with blnOK True.
            If Not blnOK Then
                DisplayInformationMessage(strMessage)
            End If
        End If

        ' Puts back the cursor saved at the start before returning the result.
        System.Windows.Forms.Cursor.Current = objCurrentCursor
        Return blnOK

' Runtime errors land here. An error whose source is GALNETEC, in any letter case, is tagged with
' this method's name. It is then raised again with the same number and description so the caller
' handles it.
ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDivDepLoc.ModificationDeleteData"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Moves employees of the selected payroll group (_drPayrollGroup) to the group returned by
    ''' GetNoneByFKCompany. It then deletes the group, writes an audit record, shows the result,
    ''' reports the delete to the portal where needed and reloads the payroll group list.
    ''' vlngEmployeeCount comes from ModificationDeleteData and only decides whether the move step
    ''' runs.
    ''' </summary>
    Private Sub DeletePayrollGroup(ByVal vlngEmployeeCount As Long)
        Dim strMessage As String
        Dim blnOK As Boolean

        Dim objPayrollGroup As New VALRAVAN.clsPayrollGroup
        Dim dtPayrollGroup As IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable
        Dim drPayrollGroup As IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow

        Dim objBackEmployee As New VALRAVAN.clsEmployee
        Dim dtEmployee As IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable
        Dim drEmployee As IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeRow

        Dim objBackPay As VALRAVAN.clsPay
        Dim dtPay As IXVENOR.Datasets.Standard.dstPay.tblPayDataTable

        Dim objAuditBack As VALRAVAN.clsAudit
        Dim lngNewPKPayrollGroup As Integer
        Dim intRowID As Integer

        '*** TempSync ***
        Dim objBackTempSync As New VALRAVAN.clsTempSync
        Dim serviceClientMain As CyteFen.Concrete.TempSyncService = New CyteFen.Concrete.TempSyncService
        Dim dtTempSync As IXVENOR.Datasets.Standard.dstTempSync.tblTempSyncDataTable = New IXVENOR.Datasets.Standard.dstTempSync.tblTempSyncDataTable
        Dim drTempSync As IXVENOR.Datasets.Standard.dstTempSync.tblTempSyncRow = dtTempSync.NewRow()
        '*** TempSync ***
        Dim colBLLMessages As List(Of VALRAVAN.clsBLLMessage)

        Dim otherColBLLMessages As List(Of VALRAVAN.clsBLLMessage)

        ' Separate lists receive business-layer messages: colBLLMessages from SaveRow,
        ' otherColBLLMessages from CreateAudit.
        colBLLMessages = New List(Of VALRAVAN.clsBLLMessage)
        objAuditBack = New VALRAVAN.clsAudit
        otherColBLLMessages = New List(Of VALRAVAN.clsBLLMessage)

        Try
            ' Delete any children
            If vlngEmployeeCount > 0 Then
                ' Get the default
                If objPayrollGroup.GetNoneByFKCompany(mobjCompany.PKCompany, dtPayrollGroup) Then
                    ' Only the first returned row is used. If no row comes back,
                    ' lngNewPKPayrollGroup keeps its default of 0.
                    If dtPayrollGroup.Rows.Count > 0 Then
                        lngNewPKPayrollGroup = dtPayrollGroup.Item(0).lngPKPayrollGroup
                    End If
                End If

                ' Loop through employees and move them to the default payroll group
                objBackEmployee.GetRowsByFKCompany(mobjCompany.PKCompany, dtEmployee)
                ' All company employees are loaded, and the loop picks out those whose payroll
                ' group key equals the selected group's key.
                If dtEmployee.Rows.Count > 0 Then
                    For Each drEmployee In dtEmployee
                        If drEmployee.lngFKPayrollGroup = _drPayrollGroup.lngPKPayrollGroup Then
                            drEmployee.lngFKPayrollGroup = lngNewPKPayrollGroup
                            ' Each matching row is saved right after its key changes, with
                            ' intRowID and colBLLMessages passed along with it.
                            objBackEmployee.SaveRow(drEmployee, intRowID, colBLLMessages)
                        End If
                    Next
                End If

            End If

            ' Delete payroll group record
            Dim strPayrollGroupName As String = _drPayrollGroup.strPayrollGroupName
            ' The group name was copied into strPayrollGroupName before this call. That copy feeds
            ' the audit text and both result messages.
            blnOK = objPayrollGroup.DeletePayrollGroupRow(_drPayrollGroup.lngPKPayrollGroup)
            If blnOK Then

                ' The audit description records the deleted group's name and the current user's
                ' name.
                objAuditBack.CreateAudit(0, gobjGlobalData.CurrentCompany.PKCompany, "Delete Payroll Group " & strPayrollGroupName & " - User Name " & gobjGlobalData.CurrentUser.UserName, "", "", False, otherColBLLMessages)
                ' Audit Write

                strMessage = "Payroll Group " & Trim(strPayrollGroupName) & " deleted"
                Call DisplayInformationMessage(strMessage)

                ' Checks the form's payroll group table as it stands now. The list itself is
                ' reloaded only at the end of the Try block.
                If _dtPayrollGroup.Rows.Count = 0 Then
                    ClearCurrentTabControls()
                End If

                ' lngenmPortalStatus is used both for the insert/update test and as the status
                ' argument to DeletePortalRecords. A portal failure shows an error box and does
                ' not change blnOK.
                If _drPayrollGroup.lngenmPortalStatus = DBPortalStatus.PortalInsertRowStatus Or _drPayrollGroup.lngenmPortalStatus = DBPortalStatus.PortalUpdateRowStatus Then
                    If Not serviceClientMain.DeletePortalRecords("tblPayrollGroup", _drPayrollGroup.lngPKPayrollGroup, _drPayrollGroup.lngWPKPayrollGroup, _drPayrollGroup.lngenmPortalStatus, gobjGlobalData.CurrentCompany.WPKCompany, gobjGlobalData.CurrentUser.PKUser, gobjGlobalData.CustomerId, _drPayrollGroup.strID) Then
                        MessageBox.Show("An error occured saving the deleted record for portal processing. Please contact Talmevik Support.", "Portal Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            Else
                strMessage = "Payroll Group " & Trim(strPayrollGroupName) & " could not be deleted"
                Call DisplayInformationMessage(strMessage)
            End If

            ' Reloads the payroll group list whether or not the delete succeeded.
            PopulatePayrollGroupList(mobjCompany.PKCompany)
        Catch ex As Exception
            ' Rethrows the exception unchanged so the error handler in ModificationDeleteData
            ' receives it.
            Throw
        End Try

    End Sub
#End Region 'Methods

End Class
