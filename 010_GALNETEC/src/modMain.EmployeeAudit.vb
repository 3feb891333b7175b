' Records an audit trail for one employee save: one header entry for the action, then one detail
' entry per employee field holding that field's previous value as text. Every row goes to
' InsertAuditRecord or InsertEmployeeDetails. Key fields are turned into readable names through
' gobjCYRITO.TorteTecSelectEntity or a payroll group row, and gobjGlobalData supplies the user
' name and a bank dirty flag. For an update, the stored employee is read back as the before-image
' and only the fields that differ are written, so the call has to come before the new values reach
' the database. For an insert, the before-image is a newly built employee and every field block
' runs.
Imports CYRITO
Imports VALRAVAN
Imports IXVENOR
Imports GalneRen.Generic.Constants

Partial Module modMain

#Region " Audit Trail "

    ''' <summary>
    ''' The function returns True on every path that finishes. Any runtime error after the handler
    ''' is set leaves through trap_error, which raises it again, so False is never returned. A
    ''' non-zero vlngOldLUBank replaces the bank lookup key that would otherwise be read from the
    ''' old bank account's FKLUBank. The default of 0 means read it from the stored account.
    ''' </summary>
    Public Function WriteAuditEmployee(ByVal vobjCompany As CYRITO.clsCompany, ByVal vobjEmployee As CYRITO.clsEmployee, ByVal strAuditAction As String, Optional ByVal vlngOldLUBank As Int32 = 0) As Boolean
        ' Purpose	: Audit Changes to Employee Details on DB
        ' Accepts	: Client Object, Employee Record, action string (INSERT, UPDATE)
        ' Returns	: True if Successful
        Dim lblnRetVal As Boolean

        ' Bank Objects
        Dim lobjOldBankAccounts As clsBankAccounts
        ' Each lookup collection is created inside the block that uses it and is read only at
        ' index 1, its first item. The payroll group data table declared below is read from row 0
        ' instead.
        Dim lobjOldLUBanks As clsLUBanks

        Dim lobjOldCompanys As clsCompanys

        Dim lobjOldDepartments As clsDepartments
        Dim lobjOldDivisions As clsDivisions

        ' This holds the result of reading the stored employee by key. Only its first item is
        ' used, and that item becomes lobjOldEmployee.
        Dim lobjOldEmployees As clsEmployees
        Dim lobjOldLocations As clsLocations
        Dim lobjOldLUPayrollStatuss As clsLUPayrollStatuss
        Dim lobjOldLUPaymentMethods As clsLUPaymentMethods
        Dim lobjOldLUTitles As clsLUTitles
        Dim lobjOldLUVPDBNames As clsLUVPDBNames

        ' GetPayrollGroupRow fills this with the old payroll group row. The name recorded in the
        ' audit is taken from row 0.
        Dim lstrPayrollGroupFromDB As IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable
        ' variables needed to separate Hols into the bits of the integer
        Dim lvntIndex As Integer
        ' There are seven slots, indexes 0 to 6, one per weekday bit of SSPQualifyingDays. Slot 0
        ' is Sunday and slot 6 is Saturday. Each slot is set to 1 when that bit is present and 0
        ' otherwise.
        Dim larrNumbers(6) As Integer
        ' This is a working copy of the old SSPQualifyingDays value. As the loop finds each bit,
        ' that bit's power of two is subtracted until nothing is left.
        Dim llngValue As Integer
        ' This is the before-image compared field by field with vobjEmployee. For INSERT it stays
        ' a newly constructed employee. For UPDATE it is replaced by the record read from the
        ' database.
        Dim lobjOldEmployee As CYRITO.clsEmployee
        ' lstrOldValue is the shared buffer for the formatted old value of every mapped field
        ' below. Each block assigns it before use. Where a mapping has no branch
        ' for a value, the text from an earlier block is carried into the entry.
        Dim lstrOldValue As String = ""
        ' The payroll group is read through this object's GetPayrollGroupRow rather than
        ' TorteTecSelectEntity, so its result arrives in a typed data table instead of a
        ' collection.
        Dim lboPayrollGroup As VALRAVAN.clsPayrollGroup

        ' Both objects are created before On Error is set. A failure here leaves the function
        ' directly, without the source renaming done in trap_error.
        lstrPayrollGroupFromDB = New IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable
        lboPayrollGroup = New VALRAVAN.clsPayrollGroup

        ' From here on, any runtime error jumps to trap_error and none of the blocks after the
        ' failing one are run. Detail calls made before the error have already been issued.
        On Error GoTo trap_error

        ' Only INSERT and UPDATE do any work. Any other action string matches no Case and falls
        ' through to Return True with nothing written.
        Select Case strAuditAction

            Case "INSERT", "UPDATE"

                ' This fresh object is the INSERT before-image, so every comparison for an insert
                ' is against a newly constructed employee's values. For UPDATE it is replaced a
                ' few lines below by the stored record.
                lobjOldEmployee = New CYRITO.clsEmployee

                ' The header text differs by action. An insert names the employee as forenames
                ' then surname, and an update as surname then forenames. The header call comes
                ' before any field rows.
                If strAuditAction = "INSERT" Then
                    ' The header row passes empty strings for its two value arguments and True as
                    ' its last argument. The field rows written later go through
                    ' InsertEmployeeDetails instead.
                    lblnRetVal = InsertAuditRecord(vobjCompany.PKCompany, _
                        vobjEmployee.PKEmployee, "*** - New Employee: " & vobjEmployee.Forenames & " " & vobjEmployee.Surname & " Inserted ***", "", "", gobjGlobalData.CurrentUser.UserName, True)
                Else
                    ' Get Old Data for Updates

                    lobjOldEmployees = New clsEmployees
                    ' This reads the stored employee by its key. The Boolean result is not tested
                    ' before item 1 is taken, and lblnRetVal is overwritten by the header insert
                    ' just after.
                    lblnRetVal = gobjCYRITO.TorteTecSelectEntity("Employee", vobjEmployee.PKEmployee, lobjOldEmployees)
                    ' Item 1 of the loaded collection becomes the before-image, and every
                    ' comparison below reads its old value from it. The read must happen while the
                    ' database still holds the old values; otherwise nothing differs.
                    lobjOldEmployee = lobjOldEmployees(1)

                    ' For an update, the header is written only after the before-image has been
                    ' taken without a runtime error, because an error in the read jumps straight
                    ' to trap_error.
                    lblnRetVal = InsertAuditRecord(vobjCompany.PKCompany, _
                        vobjEmployee.PKEmployee, "*** - Existing Employee: " & vobjEmployee.Surname & " " & vobjEmployee.Forenames & " Updated ***", "", "", gobjGlobalData.CurrentUser.UserName, True)
                End If

                'Start audit for each field in the Employee table

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.PKEmployee <> lobjOldEmployee.PKEmployee Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("PKCompany", vobjCompany, vobjEmployee, lobjOldEmployee.Surname & " " & lobjOldEmployee.Forenames)
                End If

                ' And binds tighter than Or in VB, so each test reads INSERT Or (UPDATE And field
                ' differs): an insert enters every block, and an update enters only blocks whose
                ' field changed. Or and And evaluate both sides, so the comparison still runs on
                ' insert. The block just above is labelled PKCompany, but it is triggered by a
                ' change of employee key and records the old surname and forenames.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.FKCompany <> lobjOldEmployee.FKCompany Then
                    'Employee
                    lobjOldCompanys = New clsCompanys
                    ' The old company key is resolved to its company name. When the select returns
                    ' False, no entry is written for this field. On insert, the key comes from the
                    ' fresh employee object, so an entry appears only if that key selects a row.
                    If gobjCYRITO.TorteTecSelectEntity("Company", lobjOldEmployee.FKCompany, lobjOldCompanys) Then
                        lblnRetVal = InsertEmployeeDetails("FKCompany", vobjCompany, vobjEmployee, lobjOldCompanys(1).CompanyName)
                    End If
                End If

                ' This block also runs when gobjGlobalData.DirtyBank is set. That way, bank detail
                ' edits that keep the same bank account key are still recorded on update.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And ((vobjEmployee.FKBankAccount <> lobjOldEmployee.FKBankAccount) Or gobjGlobalData.DirtyBank) Then
                    lobjOldBankAccounts = New clsBankAccounts
                    ' This loads the old bank account by the old employee's key. If this select
                    ' returns False, nothing is written for the bank.
                    If gobjCYRITO.TorteTecSelectEntity("BankAccount", lobjOldEmployee.FKBankAccount, lobjOldBankAccounts) Then
                        ' A caller-supplied non-zero key wins. For example, passing 12 looks up
                        ' bank 12 even if the stored account points elsewhere. Passing 0 uses the
                        ' old account's FKLUBank.
                        If vlngOldLUBank = 0 Then
                            vlngOldLUBank = lobjOldBankAccounts(1).FKLUBank
                        End If
                        lobjOldLUBanks = New clsLUBanks
                        ' The bank lookup supplies the sort code at the front of the old-value
                        ' text. A False result here also means no bank entry.
                        If gobjCYRITO.TorteTecSelectEntity("LUbank", vlngOldLUBank, lobjOldLUBanks) Then
                            ' The old value joins five parts with single spaces: sort code,
                            ' account name, account number, roll number and autopay number. Empty
                            ' parts still keep their separators. For example, blank roll and
                            ' autopay numbers leave two trailing spaces after the account number.
                            lblnRetVal = InsertEmployeeDetails("FKBankAccount", vobjCompany, vobjEmployee, lobjOldLUBanks(1).BankSortCode & " " & lobjOldBankAccounts(1).BankAccountName & " " & lobjOldBankAccounts(1).BankAccountNo & " " & lobjOldBankAccounts(1).BSocRollNo & " " & lobjOldBankAccounts(1).BOBSAutopayNo)
                        End If
                    End If
                End If

                ' Division, department and location all follow the company pattern. The old key is
                ' resolved to its name through TorteTecSelectEntity, and a False select means no
                ' row for that field.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.FKDivision <> lobjOldEmployee.FKDivision Then
                    'Employee
                    lobjOldDivisions = New clsDivisions
                    If gobjCYRITO.TorteTecSelectEntity("Division", lobjOldEmployee.FKDivision, lobjOldDivisions) Then
                        lblnRetVal = InsertEmployeeDetails("FKDivision", vobjCompany, vobjEmployee, lobjOldDivisions(1).DivisionName)
                    End If
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.FKDepartment <> lobjOldEmployee.FKDepartment Then
                    'Employee
                    lobjOldDepartments = New clsDepartments
                    If gobjCYRITO.TorteTecSelectEntity("Department", lobjOldEmployee.FKDepartment, lobjOldDepartments) Then
                        lblnRetVal = InsertEmployeeDetails("FKDepartment", vobjCompany, vobjEmployee, lobjOldDepartments(1).DepartmentName)
                    End If
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.FKLocation <> lobjOldEmployee.FKLocation Then
                    'Employee
                    lobjOldLocations = New clsLocations
                    If gobjCYRITO.TorteTecSelectEntity("Location", lobjOldEmployee.FKLocation, lobjOldLocations) Then
                        lblnRetVal = InsertEmployeeDetails("FKLocation", vobjCompany, vobjEmployee, lobjOldLocations(1).LocationName)
                    End If
                End If

                ' The comparison is on payroll group keys, but the row records the group name from
                ' row 0 of the filled data table. GetPayrollGroupRow must return True for anything
                ' to be written.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.FKPayrollGroup <> lobjOldEmployee.FKPayrollGroup Then
                    'Employee

                    If lboPayrollGroup.GetPayrollGroupRow(lobjOldEmployee.FKPayrollGroup, lstrPayrollGroupFromDB) = True Then

                        lblnRetVal = InsertEmployeeDetails("FKPayrollGroup", vobjCompany, vobjEmployee, lstrPayrollGroupFromDB(0).strPayrollGroupName)

                    End If

                End If

                ' The title key is resolved to its Title text. As with the other lookups, a False
                ' select writes nothing.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.FKLUTitle <> lobjOldEmployee.FKLUTitle Then
                    'Employee
                    lobjOldLUTitles = New clsLUTitles
                    If gobjCYRITO.TorteTecSelectEntity("LUTitle", lobjOldEmployee.FKLUTitle, lobjOldLUTitles) Then
                        lblnRetVal = InsertEmployeeDetails("FKLUTitle", vobjCompany, vobjEmployee, lobjOldLUTitles(1).Title)
                    End If
                End If

                ' The NI code is recorded as the old key itself, with no lookup of a description.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.FKLUNICode <> lobjOldEmployee.FKLUNICode Then
                    'Employee
                    lblnRetVal = InsertEmployeeDetails("FKLUNICode", vobjCompany, vobjEmployee, lobjOldEmployee.FKLUNICode)
                End If

                ' Payroll status, payment method and VPDB name each resolve their old key through
                ' TorteTecSelectEntity and read the name from item 1, like the company block.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.FKLUPayrollStatus <> lobjOldEmployee.FKLUPayrollStatus Then
                    'Employee
                    lobjOldLUPayrollStatuss = New clsLUPayrollStatuss
                    If gobjCYRITO.TorteTecSelectEntity("LUPayrollStatus", lobjOldEmployee.FKLUPayrollStatus, lobjOldLUPayrollStatuss) Then
                        lblnRetVal = InsertEmployeeDetails("FKLUPayrollStatus", vobjCompany, vobjEmployee, lobjOldLUPayrollStatuss(1).PayrollStatus)
                    End If
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.FKLUPaymentMethod <> lobjOldEmployee.FKLUPaymentMethod Then
                    'Employee
                    lobjOldLUPaymentMethods = New clsLUPaymentMethods
                    If gobjCYRITO.TorteTecSelectEntity("LUPaymentMethod", lobjOldEmployee.FKLUPaymentMethod, lobjOldLUPaymentMethods) Then
                        lblnRetVal = InsertEmployeeDetails("FKLUPaymentMethod", vobjCompany, vobjEmployee, lobjOldLUPaymentMethods(1).PaymentMethod)
                    End If
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.FKLUVPDBName <> lobjOldEmployee.FKLUVPDBName Then
                    'Employee
                    lobjOldLUVPDBNames = New clsLUVPDBNames
                    If gobjCYRITO.TorteTecSelectEntity("LUVPDBName", lobjOldEmployee.FKLUVPDBName, lobjOldLUVPDBNames) Then
                        lblnRetVal = InsertEmployeeDetails("FKLUVPDBName", vobjCompany, vobjEmployee, lobjOldLUVPDBNames(1).VPDBName)
                    End If
                End If

                ' Boolean flags in this block and the next become fixed phrases rather than True
                ' or False text. Both branches assign lstrOldValue, so no earlier text is carried
                ' in.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.RecLock <> lobjOldEmployee.RecLock Then
                    'Employee
                    If lobjOldEmployee.RecLock = True Then
                        lstrOldValue = "Record Locked"
                    Else
                        lstrOldValue = "Record Not Locked"
                    End If
                    lblnRetVal = InsertEmployeeDetails("RecLock", vobjCompany, vobjEmployee, lstrOldValue)
                End If

                ' An old QPayMode of False is written as Assistant Mode, and True as QPay Mode.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.QPayMode <> lobjOldEmployee.QPayMode Then
                    'Employee
                    If lobjOldEmployee.QPayMode = True Then
                        lstrOldValue = "QPay Mode"
                    Else
                        lstrOldValue = "Assistant Mode"
                    End If
                    lblnRetVal = InsertEmployeeDetails("QPayMode", vobjCompany, vobjEmployee, lstrOldValue)
                End If

                ' From here, most fields pass the old property straight to InsertEmployeeDetails.
                ' Only blocks that assign lstrOldValue before the call send formatted text.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.StaffNo <> lobjOldEmployee.StaffNo Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("StaffNo", vobjCompany, vobjEmployee, lobjOldEmployee.StaffNo)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.NewTaxCode <> lobjOldEmployee.NewTaxCode Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("NewTaxCode", vobjCompany, vobjEmployee, lobjOldEmployee.NewTaxCode)
                End If

                ' The effective date is passed as stored, without the unset-date check that DOB
                ' and JoinDate use further down.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.NewTaxCodeEffectiveDate <> lobjOldEmployee.NewTaxCodeEffectiveDate Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("NewTaxCodeEffectiveDate", vobjCompany, vobjEmployee, lobjOldEmployee.NewTaxCodeEffectiveDate)
                End If

                ' No xCostCode to Audit , Grouped into Payroll Group


                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.CostCode <> lobjOldEmployee.CostCode Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("CostCode", vobjCompany, vobjEmployee, lobjOldEmployee.CostCode)
                End If

                ' Surname and Forenames get their own rows here, in addition to the combined name
                ' in the header entry.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.Surname <> lobjOldEmployee.Surname Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("Surname", vobjCompany, vobjEmployee, lobjOldEmployee.Surname)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.Forenames <> lobjOldEmployee.Forenames Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("Forenames", vobjCompany, vobjEmployee, lobjOldEmployee.Forenames)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.Salutation <> lobjOldEmployee.Salutation Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("Salutation", vobjCompany, vobjEmployee, lobjOldEmployee.Salutation)
                End If

                ' Only 0 is read as Male. Any other old value, for example 1 or 2, is written as
                ' Female.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.Gender <> lobjOldEmployee.Gender Then

                    ' Employee
                    If lobjOldEmployee.Gender = 0 Then
                        lstrOldValue = "Male"
                    Else
                        lstrOldValue = "Female"
                    End If
                    lblnRetVal = InsertEmployeeDetails("Gender", vobjCompany, vobjEmployee, lstrOldValue)

                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.EmailAddress <> lobjOldEmployee.EmailAddress Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("EmailAddress", vobjCompany, vobjEmployee, lobjOldEmployee.EmailAddress)
                End If

                ' Address lines, postcode and phone compare as strings. On insert, each one is
                ' written with the fresh object's value as the old text.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.Address1 <> lobjOldEmployee.Address1 Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("Address1", vobjCompany, vobjEmployee, lobjOldEmployee.Address1)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.Address2 <> lobjOldEmployee.Address2 Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("Address2", vobjCompany, vobjEmployee, lobjOldEmployee.Address2)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.Address3 <> lobjOldEmployee.Address3 Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("Address3", vobjCompany, vobjEmployee, lobjOldEmployee.Address3)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.Address4 <> lobjOldEmployee.Address4 Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("Address4", vobjCompany, vobjEmployee, lobjOldEmployee.Address4)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.Postcode <> lobjOldEmployee.Postcode Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("PostCode", vobjCompany, vobjEmployee, lobjOldEmployee.Postcode)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.PhoneNumber <> lobjOldEmployee.PhoneNumber Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("PhoneNumber", vobjCompany, vobjEmployee, lobjOldEmployee.PhoneNumber)
                End If

                ' The values 0 to 3 map to Single, Married, Widowed and Divorced. The tests run in
                ' the order 3, 1, 0, 2, each checking one value. Any other value assigns nothing,
                ' so lstrOldValue keeps the text from the last block that set it.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.MaritalStatus <> lobjOldEmployee.MaritalStatus Then
                    'Employee
                    If lobjOldEmployee.MaritalStatus = 3 Then
                        lstrOldValue = "Divorced"
                    Else
                        If lobjOldEmployee.MaritalStatus = 1 Then
                            lstrOldValue = "Married"
                        Else
                            If lobjOldEmployee.MaritalStatus = 0 Then
                                lstrOldValue = "Single"
                            Else
                                If lobjOldEmployee.MaritalStatus = 2 Then
                                    lstrOldValue = "Widowed"
                                End If
                            End If
                        End If
                    End If
                    lblnRetVal = InsertEmployeeDetails("MaritalStatus", vobjCompany, vobjEmployee, lstrOldValue)
                End If

                ' Dates at or before dtm_DEFAULT_VALUE_CHECKING count as unset and are written as
                ' empty text. Later dates go through CStr, which formats them with the current
                ' culture.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.DOB <> lobjOldEmployee.DOB Then
                    ' Employee
                    If lobjOldEmployee.DOB <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                        lstrOldValue = ""
                    Else
                        lstrOldValue = CStr(lobjOldEmployee.DOB)
                    End If
                    lblnRetVal = InsertEmployeeDetails("DOB", vobjCompany, vobjEmployee, lstrOldValue)
                End If

                ' JoinDate, LeaveDate, DirectorDate and SSPStartDate all use the same unset-date
                ' rule as DOB. Both branches assign lstrOldValue, so no earlier text is carried
                ' in.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.JoinDate <> lobjOldEmployee.JoinDate Then
                    ' Employee
                    If lobjOldEmployee.JoinDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                        lstrOldValue = ""
                    Else
                        lstrOldValue = CStr(lobjOldEmployee.JoinDate)
                    End If
                    lblnRetVal = InsertEmployeeDetails("JoinDate", vobjCompany, vobjEmployee, lstrOldValue)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.LeaveDate <> lobjOldEmployee.LeaveDate Then
                    ' Employee
                    If lobjOldEmployee.LeaveDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                        lstrOldValue = ""
                    Else
                        lstrOldValue = CStr(lobjOldEmployee.LeaveDate)
                    End If
                    lblnRetVal = InsertEmployeeDetails("LeaveDate", vobjCompany, vobjEmployee, lstrOldValue)
                End If

                ' Director is passed as its raw value, while DirectorDate just below gets the date
                ' formatting.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.Director <> lobjOldEmployee.Director Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("Director", vobjCompany, vobjEmployee, lobjOldEmployee.Director)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.DirectorDate <> lobjOldEmployee.DirectorDate Then
                    ' Employee
                    If lobjOldEmployee.DirectorDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                        lstrOldValue = ""
                    Else
                        lstrOldValue = CStr(lobjOldEmployee.DirectorDate)
                    End If
                    lblnRetVal = InsertEmployeeDetails("DirectorDate", vobjCompany, vobjEmployee, lstrOldValue)
                End If

                ' The director NI rule flags in this block and the next are passed unformatted.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.ApplyDirectorNIRules <> lobjOldEmployee.ApplyDirectorNIRules Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("ApplyDirectorNIRules", vobjCompany, vobjEmployee, lobjOldEmployee.ApplyDirectorNIRules)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.ClearDirectorBFNI <> lobjOldEmployee.ClearDirectorBFNI Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("ClearDirectorBFNI", vobjCompany, vobjEmployee, lobjOldEmployee.ClearDirectorBFNI)
                End If

                ' The current tax code and cumulative basis flag are written as stored.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.CurTaxCode <> lobjOldEmployee.CurTaxCode Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("CurTaxCode", vobjCompany, vobjEmployee, lobjOldEmployee.CurTaxCode)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.CumulativeTaxBasis <> lobjOldEmployee.CumulativeTaxBasis Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("CumulativeTaxBasis", vobjCompany, vobjEmployee, lobjOldEmployee.CumulativeTaxBasis)
                End If

                ' CalculationType values 0 to 3 are named Gross to Net, Net to Gross, Umbrella and
                ' P45 Check. Any other value assigns nothing and keeps the text from the last
                ' block that set lstrOldValue.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.CalculationType <> lobjOldEmployee.CalculationType Then
                    ' Employee
                    If lobjOldEmployee.CalculationType = 0 Then
                        lstrOldValue = "Gross to Net"
                    Else
                        If lobjOldEmployee.CalculationType = 1 Then
                            lstrOldValue = "Net to Gross"
                        Else
                            If lobjOldEmployee.CalculationType = 2 Then
                                lstrOldValue = "Umbrella"
                            Else
                                If lobjOldEmployee.CalculationType = 3 Then
                                    lstrOldValue = "P45 Check"
                                End If
                            End If
                        End If
                    End If
                    lblnRetVal = InsertEmployeeDetails("CalculationType", vobjCompany, vobjEmployee, lstrOldValue)
                End If

                ' The NI number, NI holiday flag and NI code changed flag are passed through as
                ' stored.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.NINumber <> lobjOldEmployee.NINumber Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("NINumber", vobjCompany, vobjEmployee, lobjOldEmployee.NINumber)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.NIHoliday <> lobjOldEmployee.NIHoliday Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("NIHoliday", vobjCompany, vobjEmployee, lobjOldEmployee.NIHoliday)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.NICodeChanged <> lobjOldEmployee.NICodeChanged Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("NICodeChanged", vobjCompany, vobjEmployee, lobjOldEmployee.NICodeChanged)
                End If

                ' The three pro rata rows are labelled Prorata, with a lower-case r, while the
                ' property names use ProRata.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.ProRataFirstPayment <> lobjOldEmployee.ProRataFirstPayment Then
                    lblnRetVal = InsertEmployeeDetails("ProrataFirstPayment", vobjCompany, vobjEmployee, lobjOldEmployee.ProRataFirstPayment)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.ProRataCalculationType <> lobjOldEmployee.ProRataCalculationType Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("ProrataCalculationType", vobjCompany, vobjEmployee, lobjOldEmployee.ProRataCalculationType)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.ProRataDaysWorked <> lobjOldEmployee.ProRataDaysWorked Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("ProrataDaysWorked", vobjCompany, vobjEmployee, lobjOldEmployee.ProRataDaysWorked)
                End If

                ' Pay fields from PayRate down to LastTaxWM are all written with their raw old
                ' values and no formatting.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.PayRate <> lobjOldEmployee.PayRate Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("PayRate", vobjCompany, vobjEmployee, lobjOldEmployee.PayRate)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.Salary <> lobjOldEmployee.Salary Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("Salary", vobjCompany, vobjEmployee, lobjOldEmployee.Salary)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.Salaried <> lobjOldEmployee.Salaried Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("Salaried", vobjCompany, vobjEmployee, lobjOldEmployee.Salaried)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.PayDate <> lobjOldEmployee.PayDate Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("PayDate", vobjCompany, vobjEmployee, lobjOldEmployee.PayDate)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.StdHours <> lobjOldEmployee.StdHours Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("StdHours", vobjCompany, vobjEmployee, lobjOldEmployee.StdHours)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.PayOvertime <> lobjOldEmployee.PayOvertime Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("PayOvertime", vobjCompany, vobjEmployee, lobjOldEmployee.PayOvertime)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.StudentLoan <> lobjOldEmployee.StudentLoan Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("StudentLoan", vobjCompany, vobjEmployee, lobjOldEmployee.StudentLoan)
                End If

                ' StudentLoanStartDate is passed without the unset-date check applied to
                ' SSPStartDate below.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.StudentLoanStartDate <> lobjOldEmployee.StudentLoanStartDate Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("StudentLoanStartDate", vobjCompany, vobjEmployee, lobjOldEmployee.StudentLoanStartDate)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.CurTaxPeriodWM <> lobjOldEmployee.CurTaxPeriodWM Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("CurTaxPeriodWM", vobjCompany, vobjEmployee, lobjOldEmployee.CurTaxPeriodWM)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.CurTaxAtWM <> lobjOldEmployee.CurTaxAtWM Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("CurTaxAtWM", vobjCompany, vobjEmployee, lobjOldEmployee.CurTaxAtWM)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.LastPayWM <> lobjOldEmployee.LastPayWM Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("LastPayWM", vobjCompany, vobjEmployee, lobjOldEmployee.LastPayWM)
                End If
                ' The last tax figure is passed raw, like LastPayWM above it.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.LastTaxWM <> lobjOldEmployee.LastTaxWM Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("LastTaxWM", vobjCompany, vobjEmployee, lobjOldEmployee.LastTaxWM)
                End If
                ' Only codes 1 to 7 have a label. A value of 0 or anything else is written as its
                ' number.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.LastPayStatus <> lobjOldEmployee.LastPayStatus Then
                    ' Employee
                    Select Case lobjOldEmployee.LastPayStatus
                        Case 1
                            lstrOldValue = "Opened"
                        Case 2
                            lstrOldValue = "Open and Paid"
                        Case 3
                            lstrOldValue = "Closed"
                        Case 4
                            lstrOldValue = "Superceded"
                        Case 5
                            lstrOldValue = "Saved and employee changed"
                        Case 6
                            lstrOldValue = "Saved and employee pay frequency changed"
                        Case 7
                            lstrOldValue = "Saved and employee pay parameters changed"
                        Case Else
                            ' Unlabelled codes, for example 0 or 9, become their digits through
                            ' CStr, so every branch of this Select sets fresh text.
                            lstrOldValue = CStr(lobjOldEmployee.LastPayStatus)
                    End Select
                    lblnRetVal = InsertEmployeeDetails("LastPayStatus", vobjCompany, vobjEmployee, lstrOldValue)
                End If
                ' The SSP allowed flag is written as stored.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.SSPAllowed <> lobjOldEmployee.SSPAllowed Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("SSPAllowed", vobjCompany, vobjEmployee, lobjOldEmployee.SSPAllowed)
                End If
                ' SSPStartDate follows the DOB rule: a date at or before the default marker is
                ' written as empty text.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.SSPStartDate <> lobjOldEmployee.SSPStartDate Then
                    ' Employee
                    If lobjOldEmployee.SSPStartDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                        lstrOldValue = ""
                    Else
                        lstrOldValue = CStr(lobjOldEmployee.SSPStartDate)
                    End If
                    lblnRetVal = InsertEmployeeDetails("SSPStartDate", vobjCompany, vobjEmployee, lstrOldValue)
                End If
                ' The old qualifying-days value is a bit mask with one bit per weekday. It is
                ' decoded into larrNumbers and then into day abbreviations.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.SSPQualifyingDays <> lobjOldEmployee.SSPQualifyingDays Then
                    ' Employee
                    ' split days up into bits here
                    ' start by putting integer into array
                    llngValue = lobjOldEmployee.SSPQualifyingDays
                    ' day numbers must be big endian breaking down the holsqualdays field
                    For lvntIndex = 6 To 0 Step -1
                        ' Bits are taken from the highest down, 2^6 = 64 to 2^0 = 1. For example,
                        ' with 62, 64 is skipped, then 32, 16, 8, 4 and 2 are subtracted, leaving
                        ' 0, so slots 1 to 5 are set and slots 0 and 6 are cleared.
                        If llngValue >= 2 ^ lvntIndex Then
                            larrNumbers(lvntIndex) = 1
                            llngValue -= 2 ^ lvntIndex
                        Else
                            larrNumbers(lvntIndex) = 0
                        End If
                    Next
                    ' extract the named days with a 1 in the relevant bit.
                    lstrOldValue = ""
                    ' Reading slots 0 to 6 in order lists the days Sunday first. A value of 62
                    ' gives Mon Tue Wed Thu Fri with a trailing space, 65 gives Sun Sat, and 0
                    ' leaves empty text.
                    For lvntIndex = 0 To 6
                        If larrNumbers(lvntIndex) = 1 Then
                            Select Case lvntIndex
                                Case 0
                                    lstrOldValue += "Sun "
                                Case 1
                                    lstrOldValue += "Mon "
                                Case 2
                                    lstrOldValue += "Tue "
                                Case 3
                                    lstrOldValue += "Wed "
                                Case 4
                                    lstrOldValue += "Thu "
                                Case 5
                                    lstrOldValue += "Fri "
                                Case 6
                                    lstrOldValue += "Sat "
                            End Select
                        End If
                    Next
                    lblnRetVal = InsertEmployeeDetails("SSPQualifyingDays", vobjCompany, vobjEmployee, lstrOldValue)
                End If
                ' Holiday hours, allowance, holidays taken, pension weeks and the P45 figures are
                ' written raw.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.HolidayHours <> lobjOldEmployee.HolidayHours Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("HolidayHours", vobjCompany, vobjEmployee, lobjOldEmployee.HolidayHours)
                End If
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.HolsAllowance <> lobjOldEmployee.HolsAllowance Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("HolsAllowance", vobjCompany, vobjEmployee, lobjOldEmployee.HolsAllowance)
                End If
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.HolsTaken <> lobjOldEmployee.HolsTaken Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("HolsTaken", vobjCompany, vobjEmployee, lobjOldEmployee.HolsTaken)
                End If
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.PensWks <> lobjOldEmployee.PensWks Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("PensWks", vobjCompany, vobjEmployee, lobjOldEmployee.PensWks)
                End If
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.P45GP <> lobjOldEmployee.P45GP Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("P45GP", vobjCompany, vobjEmployee, lobjOldEmployee.P45GP)
                End If
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.P45Tax <> lobjOldEmployee.P45Tax Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("P45Tax", vobjCompany, vobjEmployee, lobjOldEmployee.P45Tax)
                End If
                ' The Paid flag is passed unformatted.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.Paid <> lobjOldEmployee.Paid Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("Paid", vobjCompany, vobjEmployee, lobjOldEmployee.Paid)
                End If
                ' The label passed here is question text rather than the property name. It is the
                ' only text identifying the field in the entry.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.IR35 <> lobjOldEmployee.IR35 Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("Is IR35 to be applied to employee?", vobjCompany, vobjEmployee, lobjOldEmployee.IR35)
                End If
                ' Notes compare as whole strings, so any edit writes the full old text.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.Notes <> lobjOldEmployee.Notes Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("Notes", vobjCompany, vobjEmployee, lobjOldEmployee.Notes)
                End If
                ' Locked, LockedDate and LockedBy are compared separately from RecLock above and
                ' written raw. LockedDate gets no unset-date check.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.Locked <> lobjOldEmployee.Locked Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("Locked", vobjCompany, vobjEmployee, lobjOldEmployee.Locked)
                End If
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.LockedDate <> lobjOldEmployee.LockedDate Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("LockedDate", vobjCompany, vobjEmployee, lobjOldEmployee.LockedDate)
                End If
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.LockedBy <> lobjOldEmployee.LockedBy Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("LockedBy", vobjCompany, vobjEmployee, lobjOldEmployee.LockedBy)
                End If

                ' Creation and modification dates are written raw, with the labels Creationdate
                ' and Modificationdate.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.CreationDate <> lobjOldEmployee.CreationDate Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("Creationdate", vobjCompany, vobjEmployee, lobjOldEmployee.CreationDate)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.ModificationDate <> lobjOldEmployee.ModificationDate Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("Modificationdate", vobjCompany, vobjEmployee, lobjOldEmployee.ModificationDate)
                End If

                ' Start Holiday Gross Pay Additions
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.BFHolidayCreditsAccrued <> lobjOldEmployee.BFHolidayCreditsAccrued Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("BFHolidayCreditsAccrued", vobjCompany, vobjEmployee, lobjOldEmployee.BFHolidayCreditsAccrued)
                End If

                ' The brought-forward and carried-forward holiday credit fields each get their own
                ' row with the raw old value.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.BFHolidayCreditsAdjustment <> lobjOldEmployee.BFHolidayCreditsAdjustment Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("BFHolidayCreditsAdjustment", vobjCompany, vobjEmployee, lobjOldEmployee.BFHolidayCreditsAdjustment)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.BFHolidayCreditsTaken <> lobjOldEmployee.BFHolidayCreditsTaken Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("BFHolidayCreditsTaken", vobjCompany, vobjEmployee, lobjOldEmployee.BFHolidayCreditsTaken)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.CFHolidayCreditsAccrued <> lobjOldEmployee.CFHolidayCreditsAccrued Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("CFHolidayCreditsAccrued", vobjCompany, vobjEmployee, lobjOldEmployee.CFHolidayCreditsAccrued)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.CFHolidayCreditsAdjustment <> lobjOldEmployee.CFHolidayCreditsAdjustment Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("CFHolidayCreditsAdjustment", vobjCompany, vobjEmployee, lobjOldEmployee.CFHolidayCreditsAdjustment)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.CFHolidayCreditsTaken <> lobjOldEmployee.CFHolidayCreditsTaken Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("CFHolidayCreditsTaken", vobjCompany, vobjEmployee, lobjOldEmployee.CFHolidayCreditsTaken)
                End If

                ' This row is labelled with descriptive text instead of the property name, as the
                ' IR35 row is.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.HolidayGPPer <> lobjOldEmployee.HolidayGPPer Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("Holiday Gross Pay Percentage", vobjCompany, vobjEmployee, lobjOldEmployee.HolidayGPPer)
                End If
                'END Holiday Gross Pay Additions

                ' New AE Fields
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.NoPostponement <> lobjOldEmployee.NoPostponement Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("NoPostponement", vobjCompany, vobjEmployee, lobjOldEmployee.NoPostponement)
                End If

                ' Auto enrolment fields from NoPostponement down are written raw.
                ' WorkerPostponeDate gets no unset-date check.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.WorkerPostponeDate <> lobjOldEmployee.WorkerPostponeDate Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("WorkerPostponeDate", vobjCompany, vobjEmployee, lobjOldEmployee.WorkerPostponeDate)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.ActiveAEPension <> lobjOldEmployee.ActiveAEPension Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("ActiveAEPension", vobjCompany, vobjEmployee, lobjOldEmployee.ActiveAEPension)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.AECategory <> lobjOldEmployee.AECategory Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("AECategory", vobjCompany, vobjEmployee, lobjOldEmployee.AECategory)
                End If

                ' The label keeps the property's own spelling, ExludedFromAE.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.ExludedFromAE <> lobjOldEmployee.ExludedFromAE Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("ExludedFromAE", vobjCompany, vobjEmployee, lobjOldEmployee.ExludedFromAE)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.JobholderOptOut <> lobjOldEmployee.JobholderOptOut Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("JobholderOptOut", vobjCompany, vobjEmployee, lobjOldEmployee.JobholderOptOut)
                End If

                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.EmpInQualifyingSchemePriorToStaging <> lobjOldEmployee.EmpInQualifyingSchemePriorToStaging Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("EmpInQualifyingSchemePriorToStaging", vobjCompany, vobjEmployee, lobjOldEmployee.EmpInQualifyingSchemePriorToStaging)
                End If

                ' This is the last field block. Nothing follows it inside the Case.
                If strAuditAction = "INSERT" Or strAuditAction = "UPDATE" And vobjEmployee.AlreadyInQualifyingScheme <> lobjOldEmployee.AlreadyInQualifyingScheme Then
                    ' Employee
                    lblnRetVal = InsertEmployeeDetails("AlreadyInQualifyingScheme", vobjCompany, vobjEmployee, lobjOldEmployee.AlreadyInQualifyingScheme)
                End If
                'End AE Fields

        End Select ' Action

        ' This line is reached once every applicable block has run. The lblnRetVal values from
        ' individual inserts are not checked, so a detail insert that returns False still ends in
        ' True.
        Return True

' Return True above stops normal flow from falling into this handler. Only a runtime error reaches
' it.
trap_error:
        With Err()
            ' UCase makes the comparison case-insensitive. An error tagged with the project source
            ' is retagged with this routine's name, and errors from any other source keep their
            ' source.
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.WriteAuditEmployee"

            ' The error is raised again with its original number and description, so the caller
            ' sees an error rather than a False result.
            .Raise(Err.Number, .Source, Err.Description)

        End With
    End Function

#End Region

End Module
