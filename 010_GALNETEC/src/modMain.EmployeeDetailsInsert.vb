' Records one changed employee field in an audit trail by turning the employee's current value
' into readable text and passing it, with the caller's old value, to InsertAuditRecord. A single
' function selects on the property name. Plain fields are passed straight through. Foreign keys
' are resolved to display names through TorteTecSelectEntity, or through clsPayrollGroup for
' payroll groups. Flags, enums, dates and a day bit mask are turned into text first. Each call
' writes at most one audit record, keyed by the company and employee keys and the current user's
' name from gobjGlobalData, and any runtime error is re-raised to the caller. Option Strict Off
' lets the date-to-string assignments and the Double arithmetic on an Integer in the bit mask loop
' compile without explicit conversions.
Option Strict Off
Option Explicit On

#Region "Imports"

Imports GALNETEC.modDeclarations
Imports VALDEVEL
Imports CYRITO
Imports CYRITO.clsQTACBL
Imports GalneRen.Generic
Imports GalneRen.Generic.Constants
Imports VALRAVAN
Imports IXVENOR.Datasets.Standard
Imports CYRITO.Datasets.Standard
Imports VALRAVAN.Datasets.Standard

#End Region

Partial Module modMain

#Region "Save Functions"

    ''' <summary>
    ''' Returns True only when the chosen branch's InsertAuditRecord call returns True. It returns
    ''' False when the property name matches no Case, when a lookup call returns False, or when
    ''' InsertAuditRecord returns False. vstrOldValue is passed through untouched, so the caller
    ''' must supply it already formatted. The new value is always read from vobjEmployee during the
    ''' call, so the employee object must already hold the changed value. Only PKCompany is read
    ''' from vobjCompany.
    ''' </summary>
    Public Function InsertEmployeeDetails(ByVal vstrPropertyName As String, _
                            ByVal vobjCompany As CYRITO.clsCompany, _
                            ByVal vobjEmployee As CYRITO.clsEmployee, _
                            ByVal vstrOldValue As String) As Boolean

        ' Keeps its default of False unless an InsertAuditRecord call assigns it, so every path
        ' that skips that call returns False.
        Dim blnRes As Boolean
        Dim objPayrollgroups As clsPayrollGroups
        ' Starts empty on every call and only one Case runs per call. Branches that map a value to
        ' text therefore send an empty new value when the value matches none of their conditions.
        Dim strSendMessage As String = ""
        Dim objBankAccounts As clsBankAccounts
        Dim objCompanys As clsCompanys
        Dim objDepartments As clsDepartments
        Dim objDivisions As clsDivisions
        Dim objLocations As clsLocations
        Dim objLUBanks As clsLUBanks
        Dim objLUNICodes As clsLUNICodes
        Dim objLUPaymentMethods As clsLUPaymentMethods
        Dim objLUPayrollStatuss As clsLUPayrollStatuss
        Dim objLUTitles As clsLUTitles
        Dim objLUVPDBNames As clsLUVPDBNames

        ' Typed table that GetPayrollGroupRow fills for the FKPayrollGroup branch; it is created
        ' on every call, whichever property is being audited.
        Dim dsPayrollGroup As dstPayrollGroup.tblPayrollGroupDataTable
        Dim rowPayrollGroup As dstPayrollGroup.tblPayrollGroupRow
        Dim blnVSM As Boolean
        Dim intMask As Integer
        ' Seven slots, indexes 0 to 6, one per bit of the SSP qualifying days mask, where bit n
        ' carries the weight 2 ^ n.
        Dim arrBinaryDigits(6) As Integer
        Dim intValue As Integer
        Dim pobjPayrollGroup As VALRAVAN.clsPayrollGroup

        dsPayrollGroup = New dstPayrollGroup.tblPayrollGroupDataTable

        ' This object and the table above are both built before On Error is set. A failure in
        ' either constructor therefore reaches the caller directly instead of going through
        ' ErrorHandler.
        pobjPayrollGroup = New VALRAVAN.clsPayrollGroup
        ' From here on, any runtime error jumps to ErrorHandler, which re-raises it. This covers a
        ' failed lookup, a failed conversion or an error inside InsertAuditRecord, and in each
        ' case the function returns no value.
        On Error GoTo ErrorHandler
        blnVSM = False

        ' Each Case label is compared with the caller's property name. The audit label passed to
        ' InsertAuditRecord is chosen per branch and often differs from the property name; for
        ' example, FKLUNICode is logged as "NI Code" and PensWks as a full sentence.
        Select Case vstrPropertyName

            ' The new value is the surname and the forenames joined by one space, e.g. Surname "X"
            ' and Forenames "Y" give "X Y", while the label stays "PKEmployee".
            Case "PKEmployee"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "PKEmployee", _
                                vstrOldValue, _
                                vobjEmployee.Surname & " " & vobjEmployee.Forenames, _
                                gobjGlobalData.CurrentUser.UserName, False)


            ' The foreign-key branches share one pattern. TorteTecSelectEntity fills an empty
            ' collection from an entity name and the key, and only when it returns True is the
            ' first item (Item(1), one-based) read for a display name. A False return writes no
            ' audit record and leaves the result False.
            Case "FKCompany"
                objCompanys = New clsCompanys
                If gobjCYRITO.TorteTecSelectEntity("Company", _
                                    vobjEmployee.FKCompany, _
                                    objCompanys) Then
                    ' The company name comes from the company found by the employee's FKCompany,
                    ' not from vobjCompany, whose PKCompany still keys the audit record.
                    blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                    vobjEmployee.PKEmployee, "Company", _
                                    vstrOldValue, _
                                    objCompanys.Item(1).CompanyName, _
                                    gobjGlobalData.CurrentUser.UserName, False)
                End If


            ' Two lookups run in a row: the bank account by FKBankAccount, then its bank by that
            ' account's FKLUBank. A False from either lookup ends the branch without an audit
            ' record.
            Case "FKBankAccount"
                objBankAccounts = New clsBankAccounts
                If gobjCYRITO.TorteTecSelectEntity("BankAccount", _
                                    vobjEmployee.FKBankAccount, _
                                    objBankAccounts) Then
                    objLUBanks = New clsLUBanks
                    If gobjCYRITO.TorteTecSelectEntity("LuBank", _
                                        objBankAccounts.Item(1).FKLUBank, _
                                        objLUBanks) Then
                        ' The new value joins five parts with single spaces: the sort code from
                        ' the bank, then BankAccountName, BankAccountNo, BSocRollNo and
                        ' BOBSAutopayNo from the account. For example, parts "S", "N", "A", "R",
                        ' "B" give "S N A R B", and an empty part still leaves its separating
                        ' spaces, e.g. "S N A  B".
                        blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                    vobjEmployee.PKEmployee, "Bank Account", _
                                    vstrOldValue, _
                                    objLUBanks.Item(1).BankSortCode & " " & _
                                    objBankAccounts.Item(1).BankAccountName & " " & _
                                    objBankAccounts.Item(1).BankAccountNo & " " & _
                                    objBankAccounts.Item(1).BSocRollNo & " " & _
                                    objBankAccounts.Item(1).BOBSAutopayNo, _
                                    gobjGlobalData.CurrentUser.UserName, False)
                    End If
                End If


            ' Same lookup pattern as the company branch, with the new value taken from the first
            ' division's DivisionName.
            Case "FKDivision"
                objDivisions = New clsDivisions
                If gobjCYRITO.TorteTecSelectEntity("Division", _
                                    vobjEmployee.FKDivision, _
                                    objDivisions) Then
                    blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                    vobjEmployee.PKEmployee, "Division", _
                                    vstrOldValue, _
                                    objDivisions.Item(1).DivisionName, _
                                    gobjGlobalData.CurrentUser.UserName, False)
                End If


            ' Same lookup pattern, with the new value taken from the first department's
            ' DepartmentName.
            Case "FKDepartment"
                objDepartments = New clsDepartments
                If gobjCYRITO.TorteTecSelectEntity("Department", _
                                    vobjEmployee.FKDepartment, _
                                    objDepartments) Then
                    blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                    vobjEmployee.PKEmployee, "Department", _
                                    vstrOldValue, _
                                    objDepartments.Item(1).DepartmentName, _
                                    gobjGlobalData.CurrentUser.UserName, False)
                End If


            ' Same lookup pattern, with the new value taken from the first location's
            ' LocationName.
            Case "FKLocation"
                objLocations = New clsLocations
                If gobjCYRITO.TorteTecSelectEntity("Location", _
                                    vobjEmployee.FKLocation, _
                                    objLocations) Then
                    blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                    vobjEmployee.PKEmployee, "Location", _
                                    vstrOldValue, _
                                    objLocations.Item(1).LocationName, _
                                    gobjGlobalData.CurrentUser.UserName, False)
                End If


            Case "FKPayrollGroup"

                ' Payroll groups are read through clsPayrollGroup into a typed table rather than
                ' through TorteTecSelectEntity. Row 0 of that table supplies the name.
                If pobjPayrollGroup.GetPayrollGroupRow(vobjEmployee.FKPayrollGroup, dsPayrollGroup) Then
                    ' dsPayrollGroup(0) is the first row GetPayrollGroupRow placed in the table.
                    ' Its strPayrollGroupName column becomes the new value, and the label is
                    ' "PayrollGroup" with no space.
                    blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                    vobjEmployee.PKEmployee, "PayrollGroup", _
                                    vstrOldValue, _
                                    dsPayrollGroup(0).strPayrollGroupName, _
                                    gobjGlobalData.CurrentUser.UserName, False)
                End If


            ' The LU branches from here to FKLUVPDBName repeat the lookup pattern, each passing an
            ' entity name such as "LUTitle" with the matching key and reading one text field of
            ' Item(1).
            Case "FKLUTitle"
                objLUTitles = New clsLUTitles
                If gobjCYRITO.TorteTecSelectEntity("LUTitle", _
                                    vobjEmployee.FKLUTitle, _
                                    objLUTitles) Then
                    blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                    vobjEmployee.PKEmployee, "Title", _
                                    vstrOldValue, _
                                    objLUTitles.Item(1).Title, _
                                    gobjGlobalData.CurrentUser.UserName, False)
                End If


            ' The NI code branch reads NICode from the first looked-up item and logs it as "NI
            ' Code".
            Case "FKLUNICode"
                objLUNICodes = New clsLUNICodes
                If gobjCYRITO.TorteTecSelectEntity("LUNICode", _
                                    vobjEmployee.FKLUNICode, _
                                    objLUNICodes) Then
                    blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                    vobjEmployee.PKEmployee, "NI Code", _
                                    vstrOldValue, _
                                    objLUNICodes.Item(1).NICode, _
                                    gobjGlobalData.CurrentUser.UserName, False)
                End If


            Case "FKLUPayrollStatus"
                objLUPayrollStatuss = New clsLUPayrollStatuss
                If gobjCYRITO.TorteTecSelectEntity("LUPayrollStatus", _
                                    vobjEmployee.FKLUPayrollStatus, _
                                    objLUPayrollStatuss) Then
                    blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                    vobjEmployee.PKEmployee, "Payroll Status", _
                                    vstrOldValue, _
                                    objLUPayrollStatuss.Item(1).PayrollStatus, _
                                    gobjGlobalData.CurrentUser.UserName, False)
                End If


            Case "FKLUPaymentMethod"
                objLUPaymentMethods = New clsLUPaymentMethods
                If gobjCYRITO.TorteTecSelectEntity("LUPaymentMethod", _
                                    vobjEmployee.FKLUPaymentMethod, _
                                    objLUPaymentMethods) Then
                    blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                    vobjEmployee.PKEmployee, "Payment Method", _
                                    vstrOldValue, _
                                    objLUPaymentMethods.Item(1).PaymentMethod, _
                                    gobjGlobalData.CurrentUser.UserName, False)
                End If


            ' The database name lookup reads VPDBName from the first item and logs it under the
            ' label "Vizual Payroll Database".
            Case "FKLUVPDBName"
                objLUVPDBNames = New clsLUVPDBNames
                If gobjCYRITO.TorteTecSelectEntity("LUVPDBName", _
                                    vobjEmployee.FKLUVPDBName, _
                                    objLUVPDBNames) Then
                    blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                    vobjEmployee.PKEmployee, "Vizual Payroll Database", _
                                    vstrOldValue, _
                                    objLUVPDBNames.Item(1).VPDBName, _
                                    gobjGlobalData.CurrentUser.UserName, False)
                End If

            ' The Boolean is logged as text, "Record Locked" when True and "Record Not Locked"
            ' when False, rather than as the raw flag value.
            Case "RecLock"
                If vobjEmployee.RecLock Then
                    strSendMessage = "Record Locked"
                Else
                    strSendMessage = "Record Not Locked"
                End If
                ' The last argument is True here. It is also True for QPayMode, the worst case
                ' fields, LastPayStatus, Paid, Locked, LockedDate, LockedBy, CreationDate and
                ' ModificationDate, and False in every other branch.
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                         vobjEmployee.PKEmployee, "RecLock", _
                                         vstrOldValue, _
                                         strSendMessage, _
                                         gobjGlobalData.CurrentUser.UserName, True)

            ' True is logged as "QPay Mode" and False as "Assistant Mode".
            Case "QPayMode"
                If vobjEmployee.QPayMode Then
                    strSendMessage = "QPay Mode"
                Else
                    strSendMessage = "Assistant Mode"
                End If
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                         vobjEmployee.PKEmployee, "QPayMode", _
                                         vstrOldValue, _
                                         strSendMessage, _
                                         gobjGlobalData.CurrentUser.UserName, True)

            ' The tax code is passed as the employee holds it, with no formatting or lookup.
            Case "NewTaxCode"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "NewTaxCode", _
                                vstrOldValue, _
                                vobjEmployee.NewTaxCode, _
                                gobjGlobalData.CurrentUser.UserName, False)

            ' This date is passed directly, without the default-date threshold used for DOB and
            ' the other dates below, so a default value is logged through implicit conversion
            ' instead of as empty text.
            Case "NewTaxCodeEffectiveDate"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "NewTaxCodeEffectiveDate", _
                                vstrOldValue, _
                                vobjEmployee.NewTaxCodeEffectiveDate, _
                                gobjGlobalData.CurrentUser.UserName, False)

            Case "CostCode"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "CostCode", _
                                vstrOldValue, _
                                vobjEmployee.CostCode, _
                                gobjGlobalData.CurrentUser.UserName, False)

            ' From Surname to PhoneNumber, each branch passes the property value unchanged, with
            ' the property name (or a close variant) as the label.
            Case "Surname"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Surname", _
                                vstrOldValue, _
                                vobjEmployee.Surname, _
                                gobjGlobalData.CurrentUser.UserName, False)

            Case "Forenames"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Forenames", _
                                vstrOldValue, _
                                vobjEmployee.Forenames, _
                                gobjGlobalData.CurrentUser.UserName, False)

            Case "Salutation"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Salutation", _
                                vstrOldValue, _
                                vobjEmployee.Salutation, _
                                gobjGlobalData.CurrentUser.UserName, False)

            ' Only 0 is logged as "Male"; every other value, whether 1, 2 or anything else, is
            ' logged as "Female".
            Case "Gender"
                If vobjEmployee.Gender = 0 Then
                    strSendMessage = "Male"
                Else
                    strSendMessage = "Female"
                End If
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Gender", _
                                vstrOldValue, _
                                strSendMessage, _
                                gobjGlobalData.CurrentUser.UserName, False)

            Case "EmailAddress"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "EmailAddress", _
                                vstrOldValue, _
                                vobjEmployee.EmailAddress, _
                                gobjGlobalData.CurrentUser.UserName, False)

            Case "Address1"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Address1", _
                                vstrOldValue, _
                                vobjEmployee.Address1, _
                                gobjGlobalData.CurrentUser.UserName, False)

            Case "Address2"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Address2", _
                                vstrOldValue, _
                                vobjEmployee.Address2, _
                                gobjGlobalData.CurrentUser.UserName, False)

            Case "Address3"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Address3", _
                                vstrOldValue, _
                                vobjEmployee.Address3, _
                                gobjGlobalData.CurrentUser.UserName, False)

            Case "Address4"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Address4", _
                                vstrOldValue, _
                                vobjEmployee.Address4, _
                                gobjGlobalData.CurrentUser.UserName, False)

            Case "PostCode"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "PostCode", _
                                vstrOldValue, _
                                vobjEmployee.Postcode, _
                                gobjGlobalData.CurrentUser.UserName, False)

            Case "PhoneNumber"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "PhoneNumber", _
                                vstrOldValue, _
                                vobjEmployee.PhoneNumber, _
                                gobjGlobalData.CurrentUser.UserName, False)
            ' Four enumMaritalStatuses members are mapped to words. Any other value leaves
            ' strSendMessage empty, and the audit record is still written with an empty new value.
            Case "MaritalStatus"
                If vobjEmployee.MaritalStatus = enumMaritalStatuses.Divorced Then
                    strSendMessage = "Divorced"
                ElseIf vobjEmployee.MaritalStatus = enumMaritalStatuses.Married Then
                    strSendMessage = "Married"
                ElseIf vobjEmployee.MaritalStatus = enumMaritalStatuses.Single Then
                    strSendMessage = "Single"
                ElseIf vobjEmployee.MaritalStatus = enumMaritalStatuses.Widowed Then
                    strSendMessage = "Widowed"
                End If
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                 vobjEmployee.PKEmployee, "Marital Status", _
                                  vstrOldValue, _
                               strSendMessage, _
                             gobjGlobalData.CurrentUser.UserName, False)

            ' A date at or before dtm_DEFAULT_VALUE_CHECKING is logged as empty text; a later one
            ' becomes text through implicit Date-to-String conversion, whose format follows the
            ' current culture.
            Case "DOB"
                If vobjEmployee.DOB > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                    strSendMessage = vobjEmployee.DOB
                Else
                    strSendMessage = ""
                End If
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                 vobjEmployee.PKEmployee, "Date of Birth", _
                                  vstrOldValue, _
                               strSendMessage, _
                             gobjGlobalData.CurrentUser.UserName, False)

            ' Same threshold rule as the date of birth: a default join date is logged as empty
            ' text.
            Case "JoinDate"
                If vobjEmployee.JoinDate > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                    strSendMessage = vobjEmployee.JoinDate
                Else
                    strSendMessage = ""
                End If
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                 vobjEmployee.PKEmployee, "Join Date", _
                                  vstrOldValue, _
                               strSendMessage, _
                             gobjGlobalData.CurrentUser.UserName, False)

            ' Same threshold rule again; only a leave date after dtm_DEFAULT_VALUE_CHECKING
            ' produces non-empty text.
            Case "LeaveDate"
                If vobjEmployee.LeaveDate > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                    strSendMessage = vobjEmployee.LeaveDate
                Else
                    strSendMessage = ""
                End If
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                 vobjEmployee.PKEmployee, "Leave Date", _
                                  vstrOldValue, _
                               strSendMessage, _
                             gobjGlobalData.CurrentUser.UserName, False)
                'Director Tax Rules Fields
            Case "Director"
                ' Director is passed as the raw property value, with no text mapping of its own,
                ' unlike RecLock and QPayMode above.
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Director", _
                                vstrOldValue, _
                                vobjEmployee.Director, _
                                gobjGlobalData.CurrentUser.UserName, False)

            ' Same default-date threshold as the other dates; a director date at or before the
            ' threshold is logged as empty text.
            Case "DirectorDate"
                If vobjEmployee.DirectorDate > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                    strSendMessage = vobjEmployee.DirectorDate
                Else
                    strSendMessage = ""
                End If
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                 vobjEmployee.PKEmployee, "Director Date", _
                                  vstrOldValue, _
                               strSendMessage, _
                             gobjGlobalData.CurrentUser.UserName, False)

            ' The NI rule flags are passed as raw values under descriptive labels.
            Case "ApplyDirectorNIRules"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Apply Director NI Rules", _
                                vstrOldValue, _
                               vobjEmployee.ApplyDirectorNIRules, _
                             gobjGlobalData.CurrentUser.UserName, False)


            Case "ClearDirectorBFNI"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Clear Director BF NI", _
                                vstrOldValue, _
                               vobjEmployee.ClearDirectorBFNI, _
                             gobjGlobalData.CurrentUser.UserName, False)


            ' The current tax code is passed as held, labelled "Current Tax Code".
            Case "CurTaxCode"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Current Tax Code", _
                                vstrOldValue, _
                                vobjEmployee.CurTaxCode, _
                                gobjGlobalData.CurrentUser.UserName, False)

            ' The cumulative basis value is passed as held, with no text mapping.
            Case "CumulativeTaxBasis"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Cumulative Tax Basis", _
                                vstrOldValue, _
                                vobjEmployee.CumulativeTaxBasis, _
                                gobjGlobalData.CurrentUser.UserName, False)

            ' Four enumCalculationTypes members are mapped to words, with Wheeler logged as
            ' "Umbrella". Any other value leaves the new value empty, but the record is still
            ' written.
            Case "CalculationType"
                If vobjEmployee.CalculationType = enumCalculationTypes.Gross2Net Then
                    strSendMessage = "Gross to Net"
                ElseIf vobjEmployee.CalculationType = enumCalculationTypes.Net2Gross Then
                    strSendMessage = "Net to Gross"
                ElseIf vobjEmployee.CalculationType = enumCalculationTypes.P45Check Then
                    strSendMessage = "P45 Check"
                ElseIf vobjEmployee.CalculationType = enumCalculationTypes.Wheeler Then
                    strSendMessage = "Umbrella"
                End If
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                 vobjEmployee.PKEmployee, "Calculation Type", _
                                  vstrOldValue, _
                               strSendMessage, _
                             gobjGlobalData.CurrentUser.UserName, False)


            ' From NINumber to PayOvertime, each branch passes the raw property value under a
            ' spaced, readable label.
            Case "NINumber"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "NI Number", _
                                vstrOldValue, _
                                vobjEmployee.NINumber, _
                                gobjGlobalData.CurrentUser.UserName, False)

            Case "NIHoliday"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "NI Holiday", _
                                vstrOldValue, _
                                vobjEmployee.NIHoliday, _
                                gobjGlobalData.CurrentUser.UserName, False)

            Case "NICodeChanged"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "NI Code Changed", _
                                vstrOldValue, _
                                vobjEmployee.NICodeChanged, _
                                gobjGlobalData.CurrentUser.UserName, False)

            Case "ProRataFirstPayment"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Pro Rata First Payment", _
                                vstrOldValue, _
                                vobjEmployee.ProRataFirstPayment, _
                                gobjGlobalData.CurrentUser.UserName, False)

            Case "ProRataCalculationType"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                 vobjEmployee.PKEmployee, "Pro Rata Calculation Type", _
                                  vstrOldValue, _
                               vobjEmployee.ProRataCalculationType, _
                             gobjGlobalData.CurrentUser.UserName, False)


            Case "ProRataDaysWorked"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Pro Rata Days Worked", _
                                vstrOldValue, _
                                vobjEmployee.ProRataDaysWorked, _
                                gobjGlobalData.CurrentUser.UserName, False)

            Case "Salaried"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Salaried", _
                                vstrOldValue, _
                                vobjEmployee.Salaried, _
                                gobjGlobalData.CurrentUser.UserName, False)

            ' PayDate is passed directly, with no default-date threshold, so a default value is
            ' logged as its converted text.
            Case "PayDate"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Pay Date", _
                                vstrOldValue, _
                                vobjEmployee.PayDate, _
                                gobjGlobalData.CurrentUser.UserName, False)

            Case "StdHours"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Standard Hours", _
                                vstrOldValue, _
                                vobjEmployee.StdHours, _
                                gobjGlobalData.CurrentUser.UserName, False)

            Case "PayOvertime"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Pay Overtime", _
                                vstrOldValue, _
                                vobjEmployee.PayOvertime, _
                                gobjGlobalData.CurrentUser.UserName, False)
            Case "Studentloan"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Student loan", _
                                vstrOldValue, _
                                vobjEmployee.StudentLoan, _
                                gobjGlobalData.CurrentUser.UserName, False)

                'Worst case fields
            Case "CurTaxPeriodWM"
                ' The worst case fields here all pass True as the last argument and log the raw
                ' values under labels ending in "WM".
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Current Tax Period WM", _
                                vstrOldValue, _
                                vobjEmployee.CurTaxPeriodWM, _
                                gobjGlobalData.CurrentUser.UserName, True)

            Case "CurTaxatWM"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Current Tax at WM", _
                                vstrOldValue, _
                                vobjEmployee.CurTaxAtWM, _
                                gobjGlobalData.CurrentUser.UserName, True)

            Case "LastPayWM"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Last Pay WM", _
                                vstrOldValue, _
                                vobjEmployee.LastPayWM, _
                                gobjGlobalData.CurrentUser.UserName, True)

            Case "LastTaxWM"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Last Tax WM", _
                                vstrOldValue, _
                                vobjEmployee.LastTaxWM, _
                                gobjGlobalData.CurrentUser.UserName, True)

            Case "LastPayStatus"
                ' Seven enumPayStatus members are mapped to descriptions. A value matching none of
                ' them leaves strSendMessage empty, and the record is still written with True as
                ' the last argument.
                Select Case vobjEmployee.LastPayStatus
                    Case enumPayStatus.Opened
                        strSendMessage = "Opened"
                    Case enumPayStatus.OpenAndPaid
                        strSendMessage = "Open and Paid"
                    Case enumPayStatus.Closed
                        strSendMessage = "Closed"
                    Case enumPayStatus.Superceded
                        strSendMessage = "Superceded"
                    Case enumPayStatus.Save_EEChanged
                        strSendMessage = "Saved and employee changed"
                    Case enumPayStatus.Save_EEPayFreqChanged
                        strSendMessage = "Saved and employee pay frequency changed"
                    Case enumPayStatus.Save_EEPayParmChanged
                        strSendMessage = "Saved and employee pay parameters changed"
                End Select
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Last Pay Status", _
                                vstrOldValue, _
                                strSendMessage, _
                                gobjGlobalData.CurrentUser.UserName, True)

                'End of "Worst case" fields

            Case "SSPAllowed"
                ' SSPAllowed is passed as its raw value; SSPStartDate below uses the date
                ' threshold.
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "SSP Allowed", _
                                vstrOldValue, _
                                vobjEmployee.SSPAllowed, _
                                gobjGlobalData.CurrentUser.UserName, False)

            Case "SSPStartDate"
                ' Same threshold rule as the other dates: a start date at or before
                ' dtm_DEFAULT_VALUE_CHECKING is logged as empty text.
                If vobjEmployee.SSPStartDate > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                    strSendMessage = vobjEmployee.SSPStartDate
                Else
                    strSendMessage = ""
                End If
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "SSP Start Date", _
                                vstrOldValue, _
                                strSendMessage, _
                                gobjGlobalData.CurrentUser.UserName, False)

            Case "SSPQualifyingDays"
                ' CType converts whatever the property holds to Integer. A value that cannot be
                ' converted raises an error, which goes to ErrorHandler.
                intValue = CType(vobjEmployee.SSPQualifyingDays, Integer)
                ' Splits the value into seven bits from the highest weight down, subtracting each
                ' weight that fits. For example, 62 gives bit 6 = 0 (62 < 64), then 30, 14, 6, 2,
                ' 0 after the weights 32, 16, 8, 4 and 2, so bits 1 to 5 are set and bit 0 is
                ' clear. Any value of 127 or more sets all seven bits, and 0 or a negative value
                ' sets none.
                For intMask = 6 To 0 Step -1
                    ' 2 ^ intMask is a Double, so the comparison is done in Double; the weights 1
                    ' to 64 are exact.
                    If intValue >= 2 ^ intMask Then
                        arrBinaryDigits(intMask) = 1
                        ' Option Strict Off converts the Double result back to Integer implicitly.
                        ' No rounding occurs, because both operands are whole numbers.
                        intValue = intValue - 2 ^ intMask
                    Else
                        arrBinaryDigits(intMask) = 0
                    End If
                Next intMask
                ' The text is rebuilt from nothing, so the list holds only names taken from the
                ' bits just computed.
                strSendMessage = ""
                ' Bits are read in ascending index order, and each bit index is compared with the
                ' enumDaysOfWeek values. Names are appended in index order, each followed by a
                ' space, so the result ends with a trailing space. A set bit whose index equals no
                ' enumDaysOfWeek value adds nothing.
                For intMask = 0 To 6
                    If arrBinaryDigits(intMask) = 1 Then
                        Select Case intMask
                            Case enumDaysOfWeek.Sunday
                                strSendMessage &= "Sun "
                            Case enumDaysOfWeek.Monday
                                strSendMessage &= "Mon "
                            Case enumDaysOfWeek.Tuesday
                                strSendMessage &= "Tue "
                            Case enumDaysOfWeek.Wednesday
                                strSendMessage &= "Wed "
                            Case enumDaysOfWeek.Thursday
                                strSendMessage &= "Thu "
                            Case enumDaysOfWeek.Friday
                                strSendMessage &= "Fri "
                            Case enumDaysOfWeek.Saturday
                                strSendMessage &= "Sat "
                        End Select
                    End If
                Next intMask
                ' The decoded day list, not the raw number, is logged; a mask with no set bits
                ' logs empty text.
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "SSP Qualifying Days", _
                                vstrOldValue, _
                                strSendMessage, _
                                gobjGlobalData.CurrentUser.UserName, False)

            ' The holiday hour, allowance and taken values are passed raw under spaced labels.
            Case "HolidayHours"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Holiday Hours", _
                                vstrOldValue, _
                                vobjEmployee.HolidayHours, _
                                gobjGlobalData.CurrentUser.UserName, False)

            Case "HolsAllowance"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Holiday Allowance", _
                                vstrOldValue, _
                                vobjEmployee.HolsAllowance, _
                                gobjGlobalData.CurrentUser.UserName, False)

            Case "HolsTaken"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Holiday Taken", _
                                vstrOldValue, _
                                vobjEmployee.HolsTaken, _
                                gobjGlobalData.CurrentUser.UserName, False)

            ' PensWks is passed raw, under a label phrased as a question-like description rather
            ' than the property name.
            Case "PensWks"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Take additional pension contributions", _
                                vstrOldValue, _
                                vobjEmployee.PensWks, _
                                gobjGlobalData.CurrentUser.UserName, False)

            ' The P45 gross pay and tax values are passed raw.
            Case "P45GP"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "P45 GP", _
                                vstrOldValue, _
                                vobjEmployee.P45GP, _
                                gobjGlobalData.CurrentUser.UserName, False)

            Case "P45Tax"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "P45 Tax", _
                                vstrOldValue, _
                                vobjEmployee.P45Tax, _
                                gobjGlobalData.CurrentUser.UserName, False)
            ' Paid is passed raw with True as the last argument, matching the locking and worst
            ' case fields.
            Case "Paid"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                 vobjEmployee.PKEmployee, "Paid", _
                                 vstrOldValue, _
                                 vobjEmployee.Paid, _
                                 gobjGlobalData.CurrentUser.UserName, True)

            ' IR35 is passed raw under a label worded as a question.
            Case "IR35"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Is IR35 to be applied to employee?", _
                                vstrOldValue, _
                                vobjEmployee.IR35, _
                                gobjGlobalData.CurrentUser.UserName, False)
            ' Notes are passed whole, with no trimming or length handling here.
            Case "Notes"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Notes", _
                                vstrOldValue, _
                                vobjEmployee.Notes, _
                                gobjGlobalData.CurrentUser.UserName, False)

            ' Locked, LockedDate and LockedBy all pass True as the last argument.
            Case "Locked"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                               vobjEmployee.PKEmployee, "Locked", _
                               vstrOldValue, _
                               vobjEmployee.Locked, _
                               gobjGlobalData.CurrentUser.UserName, True)

            Case "LockedDate"
                ' LockedDate uses the same default-date threshold as DOB, so a default value is
                ' logged as empty text.
                If vobjEmployee.LockedDate > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                    strSendMessage = vobjEmployee.LockedDate
                Else
                    strSendMessage = ""
                End If
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Locked Date", _
                                vstrOldValue, _
                                strSendMessage, _
                                gobjGlobalData.CurrentUser.UserName, True)

            Case "LockedBy"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                               vobjEmployee.PKEmployee, "Locked By", _
                               vstrOldValue, _
                               vobjEmployee.LockedBy, _
                               gobjGlobalData.CurrentUser.UserName, True)

            ' The creation and modification dates are passed directly, with no threshold, and with
            ' True as the last argument.
            Case "CreationDate"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                    vobjEmployee.PKEmployee, "Creation Date", _
                                    vstrOldValue, _
                                    vobjEmployee.CreationDate, _
                                    gobjGlobalData.CurrentUser.UserName, True)

            Case "ModificationDate"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                    vobjEmployee.PKEmployee, "Modification Date", _
                                    vstrOldValue, _
                                    vobjEmployee.ModificationDate, _
                                    gobjGlobalData.CurrentUser.UserName, True)
            ' Salary is passed as its raw value; any text conversion is implicit.
            Case "Salary"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                               vobjEmployee.PKEmployee, "Salary", _
                               vstrOldValue, _
                               vobjEmployee.Salary, _
                               gobjGlobalData.CurrentUser.UserName, False)
            ' The six holiday credit fields, brought forward (BF) and carried forward (CF), log
            ' the raw value under the property name itself.
            Case "BFHolidayCreditsAccrued"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                                vobjEmployee.PKEmployee, "BFHolidayCreditsAccrued", _
                                                vstrOldValue, _
                                                vobjEmployee.BFHolidayCreditsAccrued, _
                                                gobjGlobalData.CurrentUser.UserName, False)
            Case "BFHolidayCreditsAdjustment"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                                vobjEmployee.PKEmployee, "BFHolidayCreditsAdjustment", _
                                                vstrOldValue, _
                                                vobjEmployee.BFHolidayCreditsAdjustment, _
                                                gobjGlobalData.CurrentUser.UserName, False)
            Case "BFHolidayCreditsTaken"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                                vobjEmployee.PKEmployee, "BFHolidayCreditsTaken", _
                                                vstrOldValue, _
                                                vobjEmployee.BFHolidayCreditsTaken, _
                                                gobjGlobalData.CurrentUser.UserName, False)
            Case "CFHolidayCreditsAccrued"
                                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                                vobjEmployee.PKEmployee, "CFHolidayCreditsAccrued", _
                                                vstrOldValue, _
                                                vobjEmployee.CFHolidayCreditsAccrued, _
                                                gobjGlobalData.CurrentUser.UserName, False)
            Case "CFHolidayCreditsAdjustment"
                                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                                vobjEmployee.PKEmployee, "CFHolidayCreditsAdjustment", _
                                                vstrOldValue, _
                                                vobjEmployee.CFHolidayCreditsAdjustment, _
                                                gobjGlobalData.CurrentUser.UserName, False)

            Case "CFHolidayCreditsTaken"
                                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                                vobjEmployee.PKEmployee, "CFHolidayCreditsTaken", _
                                               vstrOldValue, _
                                               vobjEmployee.CFHolidayCreditsTaken, _
                                               gobjGlobalData.CurrentUser.UserName, False)
            ' The holiday gross pay percentage is passed raw under a spelled-out label.
            Case "HolidayGPPer"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                                vobjEmployee.PKEmployee, "Holiday Gross Pay Percentage", _
                                                vstrOldValue, _
                                                vobjEmployee.HolidayGPPer, _
                                                gobjGlobalData.CurrentUser.UserName, False)
                'PensionData
            Case "NoPostponement"
                ' The pension branches from here to the end pass raw values under spaced labels,
                ' all with False as the last argument.
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "No Postponement", _
                                vstrOldValue, _
                                vobjEmployee.NoPostponement, _
                                gobjGlobalData.CurrentUser.UserName, False)
            ' WorkerPostponeDate is passed directly, without the default-date threshold applied to
            ' SSPStartDate and the other dates.
            Case "WorkerPostponeDate"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Worker Postponement Date", _
                                vstrOldValue, _
                                vobjEmployee.WorkerPostponeDate, _
                                gobjGlobalData.CurrentUser.UserName, False)
            Case "ActiveAEPension"
                                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Active AE Pension", _
                                vstrOldValue, _
                                vobjEmployee.ActiveAEPension, _
                                gobjGlobalData.CurrentUser.UserName, False)

            Case "AECategory"
                                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "AE Category", _
                                vstrOldValue, _
                                vobjEmployee.AECategory, _
                                gobjGlobalData.CurrentUser.UserName, False)

            Case "ExludedFromAE"
                    blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Exluded From AE", _
                                vstrOldValue, _
                                vobjEmployee.ExludedFromAE, _
                                gobjGlobalData.CurrentUser.UserName, False)

            Case "JobholderOptOut"
                    blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Jobholder Opt Out", _
                                vstrOldValue, _
                                vobjEmployee.JobholderOptOut, _
                                gobjGlobalData.CurrentUser.UserName, False)

            Case "EmpInQualifyingSchemePriorToStaging"
                    blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                vobjEmployee.PKEmployee, "Employee In Qualifying Scheme Prior To Staging", _
                                vstrOldValue, _
                                vobjEmployee.EmpInQualifyingSchemePriorToStaging, _
                                gobjGlobalData.CurrentUser.UserName, False)
            ' This is the last Case. A property name not listed anywhere above falls out of the
            ' Select with blnRes still False.
            Case "AlreadyInQualifyingScheme"
                blnRes = InsertAuditRecord(vobjCompany.PKCompany, _
                                        vobjEmployee.PKEmployee, "Already In Qualifying Scheme", _
                                        vstrOldValue, _
                                        vobjEmployee.AlreadyInQualifyingScheme, _
                                        gobjGlobalData.CurrentUser.UserName, False)


        End Select


        ' The Return comes before the ErrorHandler label, so a normal run never enters the
        ' handler.
        Return blnRes

' Reached only through the On Error GoTo set near the start of the function.
ErrorHandler:
        With Err
            ' A Source of "GALNETEC", in any letter case, is replaced with this method's name so
            ' the caller can see where the error came from. Any other Source is passed on
            ' unchanged, such as one set inside a called component.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.InsertEmployeeDetails"
            End If
            ' Raising inside the active handler sends the error to the caller with its original
            ' number and description, so the function ends without returning a value.
            .Raise(.Number, .Source, .Description)
        End With
    End Function

#End Region

End Module
