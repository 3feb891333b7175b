' Writes audit entries when an employee's additions, deductions, pay history, AEOs, tax credits or
' pensions change, or when a payment run is performed. Each public function turns the action word
' from its caller into a one-line description built from the company name, the employee's names
' and the item's fields. It then passes that text, the company and employee keys and the current
' user's name to InsertAuditRecord. Addition, deduction, AEO and pension fund names are first
' looked up through gobjCYRITO.TorteTecSelectEntity by the item's foreign key. Tax credit and
' pension updates instead reload the stored record and record each changed field as old and new
' text. Each function either returns True or raises an error.
Option Strict Off
Option Explicit On




Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Imports CYRITO.clsUtility

Partial Module modMain

#Region " Audit Logging "

#Region " Employee Additions / Deductions "

    ''' <summary>
    ''' Looks up the addition's description, then writes one record for "INSERT" or "DELETE". INSERT
    ''' passes True as the last argument to InsertAuditRecord and DELETE passes False. Any other
    ''' action value writes nothing, and the function still returns True.
    ''' </summary>
    Public Function WriteAuditAddition(ByVal vobjCompany As CYRITO.clsCompany, _
                                       ByVal vobjEmployee As CYRITO.clsEmployee, _
                                       ByVal vobjEmployeeAddition As CYRITO.clsEmployeeAdditionDeduction, _
                                       ByVal vstrAuditAction As String) As Boolean

        'Returns : True, once the audit entry for the employee addition has been written
        'Purpose : Adds an audit entry record when an employee addition is added or deleted
        'Written : 31/07/03
        'Modifications  : 01/08/03 - Called function to get the addition name

        On Error GoTo ErrorHandler

        ' This empty collection is handed to TorteTecSelectEntity, and its first item is read only
        ' when that call returns True.
        Dim objAdditionDeduction As CYRITO.clsAdditionDeductions
        objAdditionDeduction = New CYRITO.clsAdditionDeductions

        Dim strAdd_Ded_Name As String
        With gobjCYRITO
            ' The lookup key is the employee addition's FKAdditionDeduction, so the logged name is
            ' the shared addition/deduction definition's Description rather than anything held on
            ' the employee row.
            If .TorteTecSelectEntity("AdditionDeduction", vobjEmployeeAddition.FKAdditionDeduction, objAdditionDeduction) Then
                strAdd_Ded_Name = objAdditionDeduction.Item(1).Description
            Else
                ' A failed lookup does not stop the audit. The message still gets written with a
                ' blank name, for example "... - Addition:  Added ***".
                strAdd_Ded_Name = ""
            End If
        End With

        ' Only the exact texts "INSERT" and "DELETE" reach a branch.
        Select Case vstrAuditAction
            Case "INSERT"
                ' The message takes the form "*** <company> - Employee: <forenames> <surname> -
                ' Addition: <description> Added ***". The two empty strings fill the old-value and
                ' new-value slots that the update audits use for changed fields. The Boolean
                ' returned by InsertAuditRecord is ignored.
                If InsertAuditRecord(vobjCompany.PKCompany, vobjEmployee.PKEmployee, _
                                    "*** " & vobjCompany.CompanyName & " - Employee: " & vobjEmployee.Forenames _
                                    & " " & vobjEmployee.Surname & " - Addition: " & strAdd_Ded_Name & " Added ***", _
                                    "", "", gobjGlobalData.CurrentUser.UserName, True) = False Then
                    'do nothing
                End If

            ' Same message with "Deleted", but the final argument is False.
            Case "DELETE"
                If InsertAuditRecord(vobjCompany.PKCompany, vobjEmployee.PKEmployee, _
                                        "*** " & vobjCompany.CompanyName & " - Employee: " & vobjEmployee.Forenames _
                                        & " " & vobjEmployee.Surname & " - Addition: " & strAdd_Ded_Name & " Deleted ***", _
                                        "", "", gobjGlobalData.CurrentUser.UserName, False) = False Then
                    'do nothing
                End If
        End Select

        ' Set whether or not a branch ran and whatever InsertAuditRecord returned, so True means
        ' only that no error was raised.
        WriteAuditAddition = True
        Exit Function

' Only a Source still holding the default "GALNETEC" is replaced, so an error raised deeper keeps
' its own origin. The error is then raised again, so the function never returns False. Callers get
' either True or an error.
ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.WriteAuditAddition"
            .Raise(Err.Number, .Source, Err.Description)
        End With

        Exit Function
    End Function
    ''' <summary>
    ''' Summarises the pay history record's rate, salary, standard hours and start date into one
    ''' string and logs it for "INSERT" or "DELETE". No lookup is made. Both branches pass False as
    ''' the last argument.
    ''' </summary>
    Public Function WriteAuditPayHistory(ByVal vobjCompany As CYRITO.clsCompany, _
                                       ByVal vobjEmployee As CYRITO.clsEmployee, _
                                       ByVal vobjPayHistory As CYRITO.clsPayHistory, _
                                       ByVal vstrAuditAction As String) As Boolean

        'Returns : True, once the audit entry for the pay history has been written
        'Purpose : Adds an audit entry record when a pay history record is added or deleted
        'Written : 28/01/2008

        On Error GoTo ErrorHandler


        Dim strPayHistory As String

        ' Built once before the Select so both branches log identical text. Under Option Strict
        ' Off, the numeric and date values are turned into text by VB's culture-aware conversion
        ' when joined with &.
        strPayHistory = "Pay Rate : " & vobjPayHistory.PayRate & "Salary: " & vobjPayHistory.Salary & "Standard Hours : " & vobjPayHistory.StdHours & "Effective Date : " & vobjPayHistory.StartDate


        ' Any action other than "INSERT" or "DELETE" leaves the audit log untouched.
        Select Case vstrAuditAction
            Case "INSERT"
                ' The pay history summary is embedded between the employee's name and "Added".
                If InsertAuditRecord(vobjCompany.PKCompany, vobjEmployee.PKEmployee, _
                                     "*** " & vobjCompany.CompanyName & " - Employee: " & vobjEmployee.Forenames _
                                     & " " & vobjEmployee.Surname & " - PayHistory: " & strPayHistory & " Added ***", "", "", _
                                     gobjGlobalData.CurrentUser.UserName, False) = False Then
                    'do nothing
                End If

            ' Same text as the insert branch with "Deleted"; the old-value and new-value slots
            ' stay empty.
            Case "DELETE"
                If InsertAuditRecord(vobjCompany.PKCompany, vobjEmployee.PKEmployee, _
                                        "*** " & vobjCompany.CompanyName & " - Employee: " & vobjEmployee.Forenames _
                                        & " " & vobjEmployee.Surname & " - PayHistory: " & strPayHistory & " Deleted ***", "", "", _
                                        gobjGlobalData.CurrentUser.UserName, False) = False Then
                    'do nothing
                End If
        End Select

        ' Returned regardless of the InsertAuditRecord results above.
        WriteAuditPayHistory = True
        Exit Function

ErrorHandler:
        With Err
            ' The name set here is what callers see as Source when the failure began in this
            ' function.
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.WriteAuditPayHistory"
            .Raise(Err.Number, .Source, Err.Description)
        End With

        Exit Function
    End Function

#End Region

#Region " Employee Deductions "

    ''' <summary>
    ''' Works the same way as WriteAuditAddition, but labels the item "Deduction:". Additions and
    ''' deductions share the clsEmployeeAdditionDeduction type and the "AdditionDeduction" lookup,
    ''' so only the label tells them apart in the log.
    ''' </summary>
    Public Function WriteAuditDeduction(ByVal vobjCompany As CYRITO.clsCompany, _
                                        ByVal vobjEmployee As CYRITO.clsEmployee, _
                                        ByVal vobjEmployeeDeduction As CYRITO.clsEmployeeAdditionDeduction, _
                                        ByVal strAuditAction As String) As Boolean

        'Returns : True, once the audit entry for the employee deduction has been written
        'Purpose : Adds an audit entry record to the AuditLog table when an employee deduction is added or deleted
        'Written : 19/05/2003
        'Modifications  : 01/08/03 - Called function to get the deduction name

        On Error GoTo ErrorHandler

        Dim objAdditionDeduction As CYRITO.clsAdditionDeductions
        objAdditionDeduction = New CYRITO.clsAdditionDeductions

        ' > Get name of deduction 
        Dim strAdd_DedName As String
        With gobjCYRITO
            ' Looked up by the employee deduction's FKAdditionDeduction; only the first item of
            ' the result is used.
            If .TorteTecSelectEntity("AdditionDeduction", vobjEmployeeDeduction.FKAdditionDeduction, objAdditionDeduction) Then
                strAdd_DedName = objAdditionDeduction.Item(1).Description
            Else
                ' Keeps the audit going with a blank name when the lookup finds nothing.
                strAdd_DedName = ""
            End If
        End With

        ' Actions other than "INSERT" and "DELETE" produce no record.
        Select Case strAuditAction
            Case "INSERT"
                ' INSERT passes True as the final InsertAuditRecord argument; its result is not
                ' checked.
                If InsertAuditRecord(vobjCompany.PKCompany, vobjEmployee.PKEmployee, _
                                    "*** " & vobjCompany.CompanyName & " - Employee: " & vobjEmployee.Forenames _
                                    & " " & vobjEmployee.Surname & " - Deduction: " & strAdd_DedName & " Added ***", _
                                    "", "", gobjGlobalData.CurrentUser.UserName, True) = False Then
                    'do nothing
                End If

            ' DELETE passes False as the final argument.
            Case "DELETE"
                If InsertAuditRecord(vobjCompany.PKCompany, vobjEmployee.PKEmployee, _
                                        "*** " & vobjCompany.CompanyName & " - Employee: " & vobjEmployee.Forenames _
                                        & " " & vobjEmployee.Surname & " - Deduction: " & strAdd_DedName & " Deleted ***", _
                                        "", "", gobjGlobalData.CurrentUser.UserName, False) = False Then
                    'do nothing
                End If
        End Select

        ' True is returned even when no branch matched.
        WriteAuditDeduction = True
        Exit Function

ErrorHandler:
        With Err
            ' Errors are tagged with this function's name only when Source is still the default.
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.WriteAuditDeduction"
            .Raise(Err.Number, .Source, Err.Description)
        End With

        Exit Function
    End Function

#End Region

#Region " Employee AEO "

    ''' <summary>
    ''' Looks up the AEO's description through the "LUAEO" entity and the employee AEO's FKLUAEO,
    ''' then logs it for "INSERT" or "DELETE" in the same format as the other item audits, labelled
    ''' "AEO:".
    ''' </summary>
    Public Function WriteAuditAEO(ByVal vobjCompany As CYRITO.clsCompany, _
                                        ByVal vobjEmployee As CYRITO.clsEmployee, _
                                        ByVal vobjEmployeeAEO As CYRITO.clsEmployeeAEO, _
                                        ByVal strAuditAction As String) As Boolean

        'Returns : True, once the audit entry for the employee AEO has been written
        'Purpose : Adds an audit entry record to the AuditLog table when an employee AEO is added or deleted
        'Written : 19/05/2003
        'Modifications  : 01/08/03 - Called function to get the AEO name

        On Error GoTo ErrorHandler

        Dim objAEO As CYRITO.clsLUAEOs
        objAEO = New CYRITO.clsLUAEOs

        ' > Get name of AEO
        Dim strAEO As String
        With gobjCYRITO
            ' The first item's Description becomes the name shown in the message.
            If .TorteTecSelectEntity("LUAEO", vobjEmployeeAEO.FKLUAEO, objAEO) Then
                strAEO = objAEO.Item(1).Description
            Else
                ' A blank name is logged when the lookup fails.
                strAEO = ""
            End If
        End With


        ' Only "INSERT" and "DELETE" write a record.
        Select Case strAuditAction
            Case "INSERT"
                ' INSERT passes True as the last argument, matching the addition and deduction
                ' audits.
                If InsertAuditRecord(vobjCompany.PKCompany, vobjEmployee.PKEmployee, _
                                    "*** " & vobjCompany.CompanyName & " - Employee: " & vobjEmployee.Forenames _
                                    & " " & vobjEmployee.Surname & " - AEO: " & strAEO & " Added ***", _
                                    "", "", gobjGlobalData.CurrentUser.UserName, True) = False Then
                    'do nothing
                End If

            ' DELETE passes False as the last argument.
            Case "DELETE"
                If InsertAuditRecord(vobjCompany.PKCompany, vobjEmployee.PKEmployee, _
                                        "*** " & vobjCompany.CompanyName & " - Employee: " & vobjEmployee.Forenames _
                                        & " " & vobjEmployee.Surname & " - AEO: " & strAEO & " Deleted ***", _
                                        "", "", gobjGlobalData.CurrentUser.UserName, False) = False Then
                    'do nothing
                End If
        End Select

        ' The InsertAuditRecord results do not affect this value.
        WriteAuditAEO = True
        Exit Function

ErrorHandler:
        With Err
            ' Source is rewritten only when it still holds the default, then the error is raised
            ' again.
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.WriteAuditAEO"
            .Raise(Err.Number, .Source, Err.Description)
        End With

        Exit Function
    End Function

#End Region

#Region " Employee Tax Credit "

    ''' <summary>
    ''' The action comes before the tax credit object here, unlike the other audits. INSERT and
    ''' DELETE describe the object passed in. UPDATE reloads the stored tax credit by PKTaxCredit
    ''' and compares it with the passed object. This only shows differences if the function is
    ''' called before the new values are saved; after saving, the stored and passed values would
    ''' match.
    ''' </summary>
    Public Function WriteAuditTaxCredit(ByVal vobjCompany As CYRITO.clsCompany, _
                                        ByVal vobjEmployee As CYRITO.clsEmployee, _
                                        ByVal strAuditAction As String, _
                                        ByVal vobjTaxCredit As CYRITO.clsTaxCredit) As Boolean

        'Returns : True, once the audit entry for the tax credit has been written
        'Purpose : Adds an audit entry record to the AuditLog table when a tax credit is added, updated or deleted
        'Written : 19/05/2003

        Dim strAudFields As String
        ' Old values collect in strAudFields and new values in strNewValue, in the same field
        ' order, so the two strings line up.
        Dim strNewValue As String

        ' Both start empty, so an unchanged field adds nothing during the UPDATE comparison.
        strAudFields = ""
        strNewValue = ""
        ' Set after the initial assignments, which cannot fail.
        On Error GoTo ErrorHandler

        Select Case strAuditAction
            Case "INSERT"
                If InsertAuditRecord(vobjCompany.PKCompany, vobjEmployee.PKEmployee, _
                                    "*** Tax Credit Added - Start Date : " & vobjTaxCredit.StartDate & " Daily Rate : " & vobjTaxCredit.DayRate & " End date : " & vobjTaxCredit.EndDate & " ***", _
                                    "", "", gobjGlobalData.CurrentUser.UserName, False) = False Then
                    'do nothing
                End If

            ' UPDATE is the only branch that reads the database.
            Case "UPDATE"
                ' > If update - only one record will be present in the collection so get it & compare it
                ' > If it is a delete, all audit occurs there
                Dim objTaxCredits As New CYRITO.clsTaxCredits

                With gobjCYRITO
                    ' If no stored tax credit is found for the key, nothing is written for the
                    ' update.
                    If .TorteTecSelectEntity("TaxCredit", vobjTaxCredit.PKTaxCredit, objTaxCredits) Then
                        With objTaxCredits.Item(1)

                            ' Start Date is checked first, so it assigns rather than appends. A
                            ' later field adds a leading space. For example, if only Day Rate
                            ' changes from 2 to 3, the old text is " Day Rate : 2" and the new
                            ' text is " Day Rate : 3".
                            If .StartDate <> vobjTaxCredit.StartDate Then
                                strAudFields = "Start Date : " & .StartDate
                                strNewValue = "Start Date : " & vobjTaxCredit.StartDate
                            End If

                            If .DayRate <> vobjTaxCredit.DayRate Then
                                strAudFields = strAudFields & " Day Rate : " & .DayRate
                                strNewValue = strNewValue & " Day Rate : " & vobjTaxCredit.DayRate
                            End If

                            If .AwardValue <> vobjTaxCredit.AwardValue Then
                                strAudFields = strAudFields & " Award Value : " & .AwardValue
                                strNewValue = strNewValue & " Award Value : " & vobjTaxCredit.AwardValue
                            End If

                            If .EndDate <> vobjTaxCredit.EndDate Then
                                strAudFields = strAudFields & " End Date : " & .EndDate
                                strNewValue = strNewValue & " End Date : " & vobjTaxCredit.EndDate
                            End If
                        End With

                        ' The fixed message carries no values; the old and new field text go in
                        ' the fourth and fifth arguments. The result is ignored.
                        If InsertAuditRecord(vobjCompany.PKCompany, vobjEmployee.PKEmployee, _
                                            "*** Tax Credit Updated ***", _
                                            strAudFields, strNewValue, _
                                            gobjGlobalData.CurrentUser.UserName, False) = True Then
                            'do nothing
                        End If
                    End If
                End With

            ' The delete message records start date, daily rate, award value and end date from the
            ' passed object.
            Case "DELETE"
                If InsertAuditRecord(vobjCompany.PKCompany, vobjEmployee.PKEmployee, _
                                    "*** Tax Credit Deleted - Start Date : " & vobjTaxCredit.StartDate & " Daily Rate : " & vobjTaxCredit.DayRate & " Award Value : " & vobjTaxCredit.AwardValue & " End date : " & vobjTaxCredit.EndDate & "***", _
                                    "", "", gobjGlobalData.CurrentUser.UserName, False) = False Then
                    'do nothing
                End If
        End Select

        ' Returned after any branch or none, unless an error was raised.
        WriteAuditTaxCredit = True
        Exit Function

ErrorHandler:
        With Err
            ' Source is replaced only while it still holds the default, then the error is raised
            ' again to the caller.
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.WriteAuditTaxCredit"
            .Raise(Err.Number, .Source, Err.Description)
        End With

        Exit Function
    End Function

#End Region

#Region " Employee Pension "

    ''' <summary>
    ''' Looks up the pension fund named by the passed pension's FKPensionFund. INSERT logs the fund
    ''' name and reference with the employee and employer contributions. UPDATE compares stored
    ''' pension rows for the employee against the passed values, so it must be called before those
    ''' values are saved. DELETE logs the fund name and reference.
    ''' </summary>
    Public Function WriteAuditPension(ByVal vobjCompany As CYRITO.clsCompany, _
                                        ByVal vobjEmployee As CYRITO.clsEmployee, _
                                        ByVal vobjEmployeePension As CYRITO.clsEmployeePensionFund, _
                                        ByVal strAuditAction As String) As Boolean

        'Returns : True, once the audit entry for the pension has been written
        'Purpose : Adds an audit entry record to the AuditLog table when an employee pension is added, updated or deleted
        'Written : 19/05/2003

        Dim strAudFields As String
        Dim strNewValue As String
        Dim strScheme As String
        Dim strSchemeEEER As String
        Dim strSchemeRef As String

        ' These start empty so the INSERT text building and the UPDATE comparisons begin from
        ' nothing.
        strScheme = ""
        strSchemeEEER = ""
        strNewValue = ""
        strAudFields = ""
        On Error GoTo ErrorHandler


        Dim objPensionFund As New CYRITO.clsPensionFunds
        With gobjCYRITO
            ' The fund found here is also used in the UPDATE branch, where the stored row's fund
            ' is set against it.
            If .TorteTecSelectEntity("PensionFund", vobjEmployeePension.FKPensionFund, objPensionFund) Then

                strScheme = objPensionFund.Item(1).PensionFundName
                strSchemeRef = objPensionFund.Item(1).SchemeRef
            Else
                strScheme = ""
                strSchemeRef = ""
            End If
        End With

        Select Case strAuditAction
            Case "INSERT"
                With vobjEmployeePension
                    ' Each side is logged as either a percentage or an amount, depending on its
                    ' flag. For example, EmployeePercentage True with EePercent 5 and
                    ' EmployerPercentage False with MPER 100 gives " EE % 5 ER 100". The message
                    ' then reads "*** Pension Added: <fund> <ref> EE % 5 ER 100 ***".
                    If .EmployeePercentage = True Then
                        strSchemeEEER = " EE % " & .EePercent
                    Else : strSchemeEEER = " EE " & .MPEE
                    End If

                    If .EmployerPercentage = True Then
                        strSchemeEEER = strSchemeEEER & " ER % " & .ErPercent
                    Else : strSchemeEEER = strSchemeEEER & " ER " & .MPER
                    End If
                End With

                ' The scheme, reference and contribution text are joined into one message; the old
                ' and new slots stay empty.
                If InsertAuditRecord(vobjCompany.PKCompany, vobjEmployee.PKEmployee, _
                                    "*** Pension Added: " & strScheme & " " & strSchemeRef & strSchemeEEER & " ***", _
                                    "", "", gobjGlobalData.CurrentUser.UserName, False) = False Then
                    'do nothing
                End If

            Case "UPDATE"
                Dim objTempEmployeePension As CYRITO.clsEmployeePensionFunds
                Dim objPensionFunds As CYRITO.clsPensionFunds
                Dim objExistingPensionFund As CYRITO.clsPensionFund
                Dim objEmployeePension As CYRITO.clsEmployeePensionFund

                objTempEmployeePension = New CYRITO.clsEmployeePensionFunds

                With gobjCYRITO
                    ' Loads every stored pension row for the employee by the employee key. If none
                    ' is found, no update record is written.
                    If .TorteTecSelectEntityByFK("EmployeePensionFund", "Employee", vobjEmployee.PKEmployee, objTempEmployeePension, "") Then
                        For Each objEmployeePension In objTempEmployeePension.CollectionObj
                            ' Rows are paired with the passed pension by their MainPension flag,
                            ' so a main pension is compared only with the stored main pension.
                            ' Every stored row sharing the flag is compared in turn.
                            If objEmployeePension.MainPension = vobjEmployeePension.MainPension Then
                                ' Reset for each stored row so one row's differences do not carry
                                ' into the next row's record.
                                strAudFields = ""
                                strNewValue = ""
                                ' A fresh collection for each row keeps the previous row's fund
                                ' lookup out of this one.
                                objPensionFunds = New CYRITO.clsPensionFunds
                                If .TorteTecSelectEntity("PensionFund", objEmployeePension.FKPensionFund, objPensionFunds) Then
                                    If objPensionFund.Count > 0 Then
                                        objExistingPensionFund = objPensionFunds.Item(1)
                                        If objExistingPensionFund.PensionFundName <> objPensionFund.Item(1).PensionFundName Then
                                            strScheme = "Pension scheme changed from  " & objExistingPensionFund.PensionFundName & "to " & objPensionFund.Item(1).PensionFundName
                                        Else
                                            strScheme = ""
                                        End If

                                        If objExistingPensionFund.SchemeRef <> objPensionFund.Item(1).SchemeRef Then
                                            strSchemeRef = "Pension scheme Reference changed from  " & objExistingPensionFund.PensionFundName & "to " & objPensionFund.Item(1).SchemeRef
                                        Else
                                            strSchemeRef = ""
                                        End If
                                        objExistingPensionFund = Nothing
                                    End If

                                    With objEmployeePension
                                        ' Each differing contribution field appends its stored
                                        ' value to strAudFields and its passed value to
                                        ' strNewValue. For example, EePercent changing from 4 to 5
                                        ' adds " EE % 4" and " EE % 5".
                                        If .EePercent <> vobjEmployeePension.EePercent Then
                                            strAudFields = strAudFields & " EE % " & .EePercent
                                            strNewValue = strNewValue & " EE % " & vobjEmployeePension.EePercent
                                        End If

                                        If .MPEE <> vobjEmployeePension.MPEE Then
                                            strAudFields = strAudFields & " EE " & .MPEE
                                            strNewValue = strNewValue & " EE " & vobjEmployeePension.MPEE
                                        End If

                                        If .ErPercent <> vobjEmployeePension.ErPercent Then
                                            strAudFields = strAudFields & " ER % " & .ErPercent
                                            strNewValue = strNewValue & " ER % " & vobjEmployeePension.ErPercent
                                        End If

                                        If .MPER <> vobjEmployeePension.MPER Then
                                            strAudFields = strAudFields & " ER " & .MPER
                                            strNewValue = strNewValue & " ER " & vobjEmployeePension.MPER
                                        End If

                                        If .EmpAVCValue <> vobjEmployeePension.EmpAVCValue Then
                                            strAudFields = strAudFields & " AE AVC " & .EmpAVCValue
                                            strNewValue = strNewValue & " AE AVC  " & vobjEmployeePension.EmpAVCValue
                                        End If

                                        If .EEPerAVCValue <> vobjEmployeePension.EEPerAVCValue Then
                                            strAudFields = strAudFields & " AE AVC % " & .EEPerAVCValue
                                            strNewValue = strNewValue & " AE AVC % " & vobjEmployeePension.EEPerAVCValue
                                        End If
                                    End With

                                    ' A record is written only when at least one compared field
                                    ' differs, so an unchanged row produces no "Pension changed"
                                    ' entry.
                                    If Len(strAudFields) + Len(strNewValue) > 0 Then
                                        If InsertAuditRecord(vobjCompany.PKCompany, vobjEmployee.PKEmployee, _
                                                            "*** Pension changed: ***", _
                                                            strAudFields, strNewValue, _
                                                            gobjGlobalData.CurrentUser.UserName, False) = True Then
                                            'do nothing
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    End If
                End With

            ' The delete message uses the fund name and reference found by the lookup at the top
            ' of the function.
            Case "DELETE"
                If InsertAuditRecord(vobjCompany.PKCompany, vobjEmployee.PKEmployee, _
                                        "*** Pension deleted: " & strScheme & " " & strSchemeRef & strSchemeEEER & " ***", _
                                        "", "", gobjGlobalData.CurrentUser.UserName, False) = False Then
                    'do nothing
                End If
        End Select

        ' Returned once the Select completes, whatever InsertAuditRecord returned.
        WriteAuditPension = True
        Exit Function

ErrorHandler:
        With Err
            ' The function's name replaces Source only when Source still holds the default.
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.WriteAuditPension"
            .Raise(Err.Number, .Source, Err.Description)
        End With

        Exit Function
    End Function

#End Region

#Region " Payment Runs "

    ''' <summary>
    ''' Logs a payment run. "EMPLOYEE" records the company, the employee's names, the period text
    ''' and the current time, and passes vstrPKPay in the fifth argument. "COMPANY" records only the
    ''' company, period and time. Both branches read vobjEmployee.PKEmployee, so an employee object
    ''' is needed even for a company run.
    ''' </summary>
    Public Function WriteAuditPayment(ByVal vobjCompany As CYRITO.clsCompany, _
                                        ByVal vobjEmployee As CYRITO.clsEmployee, _
                                        ByVal vstrAuditAction As String, _
                                        ByVal vstrPeriod As String, _
                                        ByVal vstrPKPay As String) As Boolean

        'Returns :   True, once the audit entry for the payment run has been written
        'Purpose :   Adds an audit entry record to the AuditLog table when a payment run is performed
        '            for an employee or a company
        'Written :   19/05/2003

        On Error GoTo ErrorHandler

        ' Any other action value writes nothing and the function still returns True.
        Select Case vstrAuditAction
            Case "EMPLOYEE"
                ' Now is read while the message is built, so the logged time is when the audit was
                ' written. The employee branch passes True as the last argument.
                If InsertAuditRecord(vobjCompany.PKCompany, vobjEmployee.PKEmployee, _
                                        "*** Payment run performed for " & vobjCompany.CompanyName & " - Employee: " _
                                        & vobjEmployee.Forenames & " " & vobjEmployee.Surname & " " & vstrPeriod & " at " & Now & " ***", _
                                        "", vstrPKPay, gobjGlobalData.CurrentUser.UserName, True) = False Then
                    'do nothing
                End If
            ' The company branch leaves the new-value slot empty and passes False as the last
            ' argument.
            Case "COMPANY"
                If InsertAuditRecord(vobjCompany.PKCompany, vobjEmployee.PKEmployee, _
                                        "*** Payment run performed for " & vobjCompany.CompanyName & " " & vstrPeriod & " at " & Now & " ***", _
                                        "", "", gobjGlobalData.CurrentUser.UserName, False) = False Then
                    'do nothing
                End If
        End Select

        ' True means only that no error was raised.
        WriteAuditPayment = True
        Exit Function

ErrorHandler:
        With Err
            ' Errors raised here are tagged with this function's name only while Source holds the
            ' default, then raised again.
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.WriteAuditPayment"
            .Raise(Err.Number, .Source, Err.Description)
        End With

        Exit Function
    End Function

#End Region

#End Region

End Module
