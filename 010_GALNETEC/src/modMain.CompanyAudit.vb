' Records an audit trail for a company when it is deleted, inserted or updated. The caller passes
' the company as it now stands and an action word. DELETE writes one summary row. INSERT and
' UPDATE write a summary row, then per-field rows through InsertCompanyDetails and
' InsertAuditRecord. For UPDATE the stored company is read back through gobjCYRITO before any
' comparison, so field rows appear only if the stored row still holds the earlier values when this
' runs. Runtime errors are re-raised to the caller instead of becoming a False result.
Option Strict Off
Option Explicit On

''' <summary>
''' Members of a VB Module are implicitly Shared, so WriteAuditCompany is called without an instance
''' and can use the globals gobjGlobalData and gobjCYRITO directly.
''' </summary>
Module modMain

#Region "Audit Trail Procedures"

    ''' <summary>
    ''' Returns True whenever it finishes without a runtime error, whatever the individual audit
    ''' calls report. An error leaves through EH as a raised error instead. vobjCompany must already
    ''' carry its PKCompany, because every row written here is keyed on CInt of that value.
    ''' strAuditAction is matched against DELETE, INSERT and UPDATE. Any other value matches no
    ''' Case, so nothing is written and True is still returned.
    ''' </summary>
    Public Function WriteAuditCompany(ByVal vobjCompany As CYRITO.clsCompany, ByVal strAuditAction As String) As Boolean

        Dim blnOK As Boolean
        ' Collection filled by the entity lookup on UPDATE. Only its first item is read.
        Dim objCompanys As CYRITO.clsCompanys
        ' Holds the company's previous state for comparison. On INSERT it stays a freshly
        ' constructed clsCompany, so each old value passed on is whatever that class starts with.
        ' On UPDATE it is replaced by the record read back from the database.
        Dim objOldCompany As CYRITO.clsCompany

        ' From here on, any runtime error jumps to EH, which re-raises it. This includes an error
        ' raised inside the lookup or audit calls and an overflow from CInt on a key outside the
        ' Integer range.
        On Error GoTo EH

        ' The branches share no code. DELETE writes only its summary row and leaves the Select.
        ' INSERT and UPDATE share the field-by-field section below.
        Select Case strAuditAction
            'Case - deletions
            Case Is = "DELETE"

                ' The company name is taken from the object passed in, so the deleted company is
                ' named in the trail. The -1 and the two empty strings are the same in every
                ' summary row. The last argument is True for every summary row in this method, and
                ' False for the four rows near the end that carry old and new values.
                blnOK = InsertAuditRecord(CInt(vobjCompany.PKCompany), -1,
                                          "*** - Deleted Company: " & vobjCompany.CompanyName & " ***", "", "",
                                          gobjGlobalData.CurrentUser.UserName, True)
            ' INSERT and UPDATE each write their own summary row first, then fall through to the
            ' same chain of comparisons.
            Case Is = "INSERT", "UPDATE"

                'Create a new instance of the "Old" company object
                objOldCompany = New CYRITO.clsCompany

                ' On INSERT no lookup is made, so objOldCompany keeps its constructed values.
                ' Every block below then writes regardless of those values.
                If strAuditAction = "INSERT" Then
                    ' Worked example: an INSERT writes this summary row, then 60
                    ' InsertCompanyDetails calls and 4 InsertAuditRecord calls below, 65 audit
                    ' calls in all, because each later test is True once the action is INSERT.
                    blnOK = InsertAuditRecord(CInt(vobjCompany.PKCompany), -1,
                                              "*** - New Company: " & vobjCompany.CompanyName & " Inserted ***", "", "",
                                              gobjGlobalData.CurrentUser.UserName, True)
                Else
                    'Create a new instance to hold the "old" company object
                    objCompanys = New CYRITO.clsCompanys

                    'Need to get the "OLD" company information from the SQL db
                    blnOK = gobjCYRITO.TorteTecSelectEntity("Company", CInt(vobjCompany.PKCompany), objCompanys)

                    ' Precondition: the lookup by PKCompany must have placed the stored company as
                    ' item 1 of objCompanys. Its Boolean result in blnOK is not tested before this
                    ' read, and every comparison below uses the object taken here.
                    objOldCompany = objCompanys(1)

                    ' The summary row shows the new name. On a rename the old name reaches the
                    ' trail only through the CompanyName detail row further down.
                    blnOK = InsertAuditRecord(CInt(vobjCompany.PKCompany), -1,
                                              "*** - Existing Company: " & vobjCompany.CompanyName & " Updated ***", "", "",
                                              gobjGlobalData.CurrentUser.UserName, True)

                End If


                '':::START OF DETAILED LOGGING FOR THE CHANGES:::
                ':::Record Changes to Company:::

                'Check Records on Company object
                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.PKCompany <> objOldCompany.PKCompany) Then

                    ' VB's Or and And do not short-circuit, so each property comparison in these
                    ' blocks still runs on INSERT; only the outcome is forced True. Because the
                    ' old record was fetched with this same key, on UPDATE this block writes only
                    ' if the fetched record reports a different PKCompany.
                    blnOK = InsertCompanyDetails("PKCompany", vobjCompany, objOldCompany.PKCompany)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.FKBankAccount <> objOldCompany.FKBankAccount) Then

                    ' Each detail call passes three things: the label, the whole new company
                    ' object and only the old value of the field. The new value is never passed on
                    ' its own.
                    blnOK = InsertCompanyDetails("FKBankAccount", vobjCompany, objOldCompany.FKBankAccount)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.FKLUPayFrequency <> objOldCompany.FKLUPayFrequency) Then

                    ' Foreign-key fields are compared as the values held on the two objects. The
                    ' detail row receives the old key value, not any description it might stand
                    ' for.
                    blnOK = InsertCompanyDetails("FKLUPayFrequency", vobjCompany, objOldCompany.FKLUPayFrequency)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.FKLUBACSFileFormat <> objOldCompany.FKLUBACSFileFormat) Then

                    ' Same compare-then-log pattern as the blocks around it. Each setting is
                    ' tested on its own, so each changed setting produces its own row.
                    blnOK = InsertCompanyDetails("FKLUBACSFileFormat", vobjCompany, objOldCompany.FKLUBACSFileFormat)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.FKContact <> objOldCompany.FKContact) Then

                    ' Like the other foreign keys, a change here is detected only if the value on
                    ' vobjCompany differs from the stored one.
                    blnOK = InsertCompanyDetails("FKContact", vobjCompany, objOldCompany.FKContact)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.CompanyGLCode <> objOldCompany.CompanyGLCode) Then

                    ' The label passed is GLCode although the property compared is CompanyGLCode.
                    ' Rows for this field carry the shorter label.
                    blnOK = InsertCompanyDetails("GLCode", vobjCompany, objOldCompany.CompanyGLCode)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.GLCodeCompanyLength <> objOldCompany.GLCodeCompanyLength) Then

                    ' Each GL code segment length is compared and logged separately. Changing only
                    ' the company segment length writes one row, not one per segment.
                    blnOK = InsertCompanyDetails("GLCodeCompanyLength", vobjCompany, objOldCompany.GLCodeCompanyLength)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.GLCodeDivisionLength <> objOldCompany.GLCodeDivisionLength) Then

                    blnOK = InsertCompanyDetails("GLCodeDivisionLength", vobjCompany, objOldCompany.GLCodeDivisionLength)
                End If

                If strAuditAction = "INSERT" Or
                       (strAuditAction = "UPDATE" And
                       vobjCompany.GLCodeDepartmentLength <> objOldCompany.GLCodeDepartmentLength) Then

                    blnOK = InsertCompanyDetails("GLCodeDepartmentLength", vobjCompany, objOldCompany.GLCodeDepartmentLength)
                End If

                If strAuditAction = "INSERT" Or
                       (strAuditAction = "UPDATE" And
                       vobjCompany.GLCodeLocationLength <> objOldCompany.GLCodeLocationLength) Then

                    blnOK = InsertCompanyDetails("GLCodeLocationLength", vobjCompany, objOldCompany.GLCodeLocationLength)
                End If

                If strAuditAction = "INSERT" Or
                       (strAuditAction = "UPDATE" And
                       vobjCompany.GLCodeEventLength <> objOldCompany.GLCodeEventLength) Then

                    blnOK = InsertCompanyDetails("GLCodeEventLength", vobjCompany, objOldCompany.GLCodeEventLength)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.GLCodeCompanyPosition <> objOldCompany.GLCodeCompanyPosition) Then

                    ' Worked example: an UPDATE that moves the division segment from position 3 to
                    ' 5, and changes nothing else, writes the summary row plus one
                    ' GLCodeDivisionPosition row given the old value 3.
                    blnOK = InsertCompanyDetails("GLCodeCompanyPosition", vobjCompany, objOldCompany.GLCodeCompanyPosition)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.GLCodeDivisionPosition <> objOldCompany.GLCodeDivisionPosition) Then

                    blnOK = InsertCompanyDetails("GLCodeDivisionPosition", vobjCompany, objOldCompany.GLCodeDivisionPosition)
                End If

                If strAuditAction = "INSERT" Or
                       (strAuditAction = "UPDATE" And
                       vobjCompany.GLCodeDepartmentPosition <> objOldCompany.GLCodeDepartmentPosition) Then

                    blnOK = InsertCompanyDetails("GLCodeDepartmentPosition", vobjCompany, objOldCompany.GLCodeDepartmentPosition)
                End If

                If strAuditAction = "INSERT" Or
                       (strAuditAction = "UPDATE" And
                       vobjCompany.GLCodeLocationPosition <> objOldCompany.GLCodeLocationPosition) Then

                    blnOK = InsertCompanyDetails("GLCodeLocationPosition", vobjCompany, objOldCompany.GLCodeLocationPosition)
                End If

                If strAuditAction = "INSERT" Or
                       (strAuditAction = "UPDATE" And
                       vobjCompany.GLCodeEventPosition <> objOldCompany.GLCodeEventPosition) Then

                    ' The event position closes the run of GL segment settings. Length and
                    ' position are separate properties, so changing both for one segment writes
                    ' two rows.
                    blnOK = InsertCompanyDetails("GLCodeEventPosition", vobjCompany, objOldCompany.GLCodeEventPosition)
                End If

                If strAuditAction = "INSERT" Or
                        (strAuditAction = "UPDATE" And
                        vobjCompany.VPCompanyRef <> objOldCompany.VPCompanyRef) Then

                    blnOK = InsertCompanyDetails("VPCompanyRef", vobjCompany, objOldCompany.VPCompanyRef)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.CompanyName <> objOldCompany.CompanyName) Then

                    ' On a rename, this row receives the old name, while the summary row above
                    ' already shows the new one.
                    blnOK = InsertCompanyDetails("CompanyName", vobjCompany, objOldCompany.CompanyName)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.Address1 <> objOldCompany.Address1) Then

                    ' Each address line is its own block. Editing only Address2 in an UPDATE
                    ' writes one row for Address2 and none for the other lines.
                    blnOK = InsertCompanyDetails("Address1", vobjCompany, objOldCompany.Address1)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.Address2 <> objOldCompany.Address2) Then

                    blnOK = InsertCompanyDetails("Address2", vobjCompany, objOldCompany.Address2)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.Address3 <> objOldCompany.Address3) Then

                    blnOK = InsertCompanyDetails("Address3", vobjCompany, objOldCompany.Address3)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.Address4 <> objOldCompany.Address4) Then

                    blnOK = InsertCompanyDetails("Address4", vobjCompany, objOldCompany.Address4)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.Postcode <> objOldCompany.Postcode) Then

                    ' Worked example: changing only the postcode in an UPDATE gives two audit
                    ' calls, the Existing Company summary row and one Postcode detail call
                    ' carrying the stored postcode.
                    blnOK = InsertCompanyDetails("Postcode", vobjCompany, objOldCompany.Postcode)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.Country <> objOldCompany.Country) Then

                    blnOK = InsertCompanyDetails("Country", vobjCompany, objOldCompany.Country)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.PhoneNumber <> objOldCompany.PhoneNumber) Then

                    blnOK = InsertCompanyDetails("PhoneNumber", vobjCompany, objOldCompany.PhoneNumber)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.TaxRef <> objOldCompany.TaxRef) Then

                    blnOK = InsertCompanyDetails("TaxRef", vobjCompany, objOldCompany.TaxRef)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.AutoPayRef <> objOldCompany.AutoPayRef) Then

                    blnOK = InsertCompanyDetails("AutoPayRef", vobjCompany, objOldCompany.AutoPayRef)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.AutoPayAcNo <> objOldCompany.AutoPayAcNo) Then

                    ' The AutoPay reference, account number and customer number are compared
                    ' independently. Editing two of them writes two detail rows.
                    blnOK = InsertCompanyDetails("AutoPayAcNo", vobjCompany, objOldCompany.AutoPayAcNo)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.AutoPayCustomerNumber <> objOldCompany.AutoPayCustomerNumber) Then

                    blnOK = InsertCompanyDetails("AutoPayCustomerNumber", vobjCompany, objOldCompany.AutoPayCustomerNumber)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.Department <> objOldCompany.Department) Then

                    blnOK = InsertCompanyDetails("Department", vobjCompany, objOldCompany.Department)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.Division <> objOldCompany.Division) Then

                    blnOK = InsertCompanyDetails("Division", vobjCompany, objOldCompany.Division)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.Location <> objOldCompany.Location) Then

                    blnOK = InsertCompanyDetails("Location", vobjCompany, objOldCompany.Location)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.ViewByDepartment <> objOldCompany.ViewByDepartment) Then

                    ' The three ViewBy flags are compared one by one. Toggling two of them in one
                    ' save writes two rows, one per flag.
                    blnOK = InsertCompanyDetails("ViewByDepartment", vobjCompany, objOldCompany.ViewByDepartment)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.ViewByDivision <> objOldCompany.ViewByDivision) Then

                    blnOK = InsertCompanyDetails("ViewByDivision", vobjCompany, objOldCompany.ViewByDivision)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.ViewByLocation <> objOldCompany.ViewByLocation) Then

                    blnOK = InsertCompanyDetails("ViewByLocation", vobjCompany, objOldCompany.ViewByLocation)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.NICMethod <> objOldCompany.NICMethod) Then

                    blnOK = InsertCompanyDetails("NICMethod", vobjCompany, objOldCompany.NICMethod)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.CalculationType <> objOldCompany.CalculationType) Then

                    ' Payroll calculation settings such as NICMethod and CalculationType follow
                    ' the same rule. On UPDATE a row appears only when the value differs from the
                    ' stored record.
                    blnOK = InsertCompanyDetails("CalculationType", vobjCompany, objOldCompany.CalculationType)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.SERelief <> objOldCompany.SERelief) Then

                    blnOK = InsertCompanyDetails("SERelief", vobjCompany, objOldCompany.SERelief)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                     vobjCompany.ForenamesOnPayslip <> objOldCompany.ForenamesOnPayslip) Then

                    blnOK = InsertCompanyDetails("ForenamesOnPayslip", vobjCompany, objOldCompany.ForenamesOnPayslip)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.DisplayForenames <> objOldCompany.DisplayForenames) Then

                    blnOK = InsertCompanyDetails("DisplayForenames", vobjCompany, objOldCompany.DisplayForenames)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.EOYPermit <> objOldCompany.EOYPermit) Then

                    blnOK = InsertCompanyDetails("EOYPermit", vobjCompany, objOldCompany.EOYPermit)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.Rounding <> objOldCompany.Rounding) Then

                    blnOK = InsertCompanyDetails("Rounding", vobjCompany, objOldCompany.Rounding)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.StaffNoLength <> objOldCompany.StaffNoLength) Then

                    ' StaffNoLength is logged as a value like any other field. Nothing here checks
                    ' its range; any change is simply recorded.
                    blnOK = InsertCompanyDetails("StaffNoLength", vobjCompany, objOldCompany.StaffNoLength)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.PayPeriodsAccepted <> objOldCompany.PayPeriodsAccepted) Then

                    blnOK = InsertCompanyDetails("PayPeriodsAccepted", vobjCompany, objOldCompany.PayPeriodsAccepted)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.Closed <> objOldCompany.Closed) Then

                    ' Closed, Locked, LockedDate and LockedBy are four separate blocks. A save
                    ' that locks a company and sets its lock date and user writes three detail
                    ' rows, plus one more if Closed also changes.
                    blnOK = InsertCompanyDetails("Closed", vobjCompany, objOldCompany.Closed)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.Locked <> objOldCompany.Locked) Then

                    blnOK = InsertCompanyDetails("Locked", vobjCompany, objOldCompany.Locked)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.TaxCodesUplifted <> objOldCompany.TaxCodesUplifted) Then

                    blnOK = InsertCompanyDetails("TaxCodesUplifted", vobjCompany, objOldCompany.TaxCodesUplifted)
                End If

                If strAuditAction = "INSERT" Or
                       (strAuditAction = "UPDATE" And
                       vobjCompany.PrintSecurityPayslipBoxes <> objOldCompany.PrintSecurityPayslipBoxes) Then

                    blnOK = InsertCompanyDetails("PrintSecurityPayslipBoxes", vobjCompany, objOldCompany.PrintSecurityPayslipBoxes)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.SortByStaffNumber <> objOldCompany.SortByStaffNumber) Then

                    ' The three SortBy flags are compared separately. Switching from one sort to
                    ' another in a single save normally changes two flags and so writes two rows.
                    blnOK = InsertCompanyDetails("SortByStaffNumber", vobjCompany, objOldCompany.SortByStaffNumber)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.SortByStaffName <> objOldCompany.SortByStaffName) Then

                    blnOK = InsertCompanyDetails("SortByStaffName", vobjCompany, objOldCompany.SortByStaffName)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.SortByCurrentTaxPeriod <> objOldCompany.SortByCurrentTaxPeriod) Then

                    blnOK = InsertCompanyDetails("SortByCurrentTaxPeriod", vobjCompany, objOldCompany.SortByCurrentTaxPeriod)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.IncludeLeavers <> objOldCompany.IncludeLeavers) Then

                    blnOK = InsertCompanyDetails("IncludeLeavers", vobjCompany, objOldCompany.IncludeLeavers)
                End If

                If strAuditAction = "INSERT" Or
                  (strAuditAction = "UPDATE" And
                   vobjCompany.AlwaysExpandDisplayTree <> objOldCompany.AlwaysExpandDisplayTree) Then

                    blnOK = InsertCompanyDetails("AlwaysExpandDisplayTree", vobjCompany, objOldCompany.AlwaysExpandDisplayTree)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                     vobjCompany.MigrationToNextTaxYear <> objOldCompany.MigrationToNextTaxYear) Then

                    ' On INSERT this row is written even if the new value equals the class
                    ' default, as with every block in this section.
                    blnOK = InsertCompanyDetails("MigrationToNextTaxYear", vobjCompany, objOldCompany.MigrationToNextTaxYear)
                End If

                'New Field added for SINGLE PAYSLIP PER PAGE Check box
                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                     vobjCompany.SinglePayslipPerPage <> objOldCompany.SinglePayslipPerPage) Then

                    blnOK = InsertCompanyDetails("SinglePayslipPerPage", vobjCompany, objOldCompany.SinglePayslipPerPage)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                     vobjCompany.ShowBACSHeader <> objOldCompany.ShowBACSHeader) Then

                    ' ShowBACSHeader goes through InsertCompanyDetails like the earlier settings,
                    ' unlike the Employment Allowance fields further down.
                    blnOK = InsertCompanyDetails("ShowBACSHeader", vobjCompany, objOldCompany.ShowBACSHeader)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.LockedDate <> objOldCompany.LockedDate) Then

                    ' Date fields are compared with <>, so any difference in the stored value
                    ' produces a row.
                    blnOK = InsertCompanyDetails("LockedDate", vobjCompany, objOldCompany.LockedDate)
                End If

                If strAuditAction = "INSERT" Or
                    (strAuditAction = "UPDATE" And
                    vobjCompany.LockedBy <> objOldCompany.LockedBy) Then

                    blnOK = InsertCompanyDetails("LockedBy", vobjCompany, objOldCompany.LockedBy)
                End If

                If strAuditAction = "INSERT" Or
                        (strAuditAction = "UPDATE" And
                         vobjCompany.CreationDate <> objOldCompany.CreationDate) Then

                    ' On INSERT the old CreationDate and ModificationDate come from a new
                    ' clsCompany. Their rows therefore carry whatever values that class is
                    ' constructed with.
                    blnOK = InsertCompanyDetails("CreationDate", vobjCompany, objOldCompany.CreationDate)
                End If

                If strAuditAction = "INSERT" Or
                        (strAuditAction = "UPDATE" And
                         vobjCompany.ModificationDate <> objOldCompany.ModificationDate) Then

                    ' ModificationDate is compared like any other field. If the caller stamps a
                    ' new modification time before saving, each UPDATE writes a row for it.
                    blnOK = InsertCompanyDetails("ModificationDate", vobjCompany, objOldCompany.ModificationDate)
                End If

                'Additional Audit company fields for Employment Allowance
                If strAuditAction = "INSERT" Or
                        (strAuditAction = "UPDATE" And
                         vobjCompany.EmploymentAllowance <> objOldCompany.EmploymentAllowance) Then

                    ' These four blocks call InsertAuditRecord directly instead of
                    ' InsertCompanyDetails. The old and new values go in as the fourth and fifth
                    ' arguments, converted by CStr, with False as the last argument. The
                    ' description names the company, not the property.
                    blnOK = InsertAuditRecord(CInt(vobjCompany.PKCompany), -1,
                                              "*** - Employment Allowance: " & vobjCompany.CompanyName & " ***",
                                              CStr(objOldCompany.EmploymentAllowance), CStr(vobjCompany.EmploymentAllowance),
                                              gobjGlobalData.CurrentUser.UserName, False)
                End If


                If strAuditAction = "INSERT" Or
                        (strAuditAction = "UPDATE" And
                         vobjCompany.BFEmpAllowance <> objOldCompany.BFEmpAllowance) Then

                    ' On INSERT the old-value column holds the text of the default from a new
                    ' clsCompany, not a value read from the database.
                    blnOK = InsertAuditRecord(CInt(vobjCompany.PKCompany), -1,
                                              "*** - BF Employment Allowance Amount: " & vobjCompany.CompanyName & " ***",
                                              CStr(objOldCompany.BFEmpAllowance), CStr(vobjCompany.BFEmpAllowance),
                                              gobjGlobalData.CurrentUser.UserName, False)
                End If

                If strAuditAction = "INSERT" Or
                        (strAuditAction = "UPDATE" And
                         vobjCompany.EABroughtForwardPeriod <> objOldCompany.EABroughtForwardPeriod) Then

                    ' CStr turns both sides into text before the call, so this row stores the
                    ' period as a string whatever the property's type.
                    blnOK = InsertAuditRecord(CInt(vobjCompany.PKCompany), -1,
                                              "*** - Employment Allowance BF Period: " & vobjCompany.CompanyName & " ***",
                                              CStr(objOldCompany.EABroughtForwardPeriod), CStr(vobjCompany.EABroughtForwardPeriod),
                                              gobjGlobalData.CurrentUser.UserName, False)
                End If
                'Additional Audit company field

                If strAuditAction = "INSERT" Or
                        (strAuditAction = "UPDATE" And
                         vobjCompany.AllowTalmevikToAssessWorkers <> objOldCompany.AllowTalmevikToAssessWorkers) Then

                    ' The description says Changed even on INSERT, where this row is written
                    ' without any comparison deciding it.
                    blnOK = InsertAuditRecord(CInt(vobjCompany.PKCompany), -1,
                                              "*** - Allow TALMEVIK to Assess Workers Changed: " & vobjCompany.CompanyName & " ***",
                                              CStr(objOldCompany.AllowTalmevikToAssessWorkers), CStr(vobjCompany.AllowTalmevikToAssessWorkers),
                                              gobjGlobalData.CurrentUser.UserName, False)
                End If


        End Select

        'Audit Trail always assumed successful
        Return True

' Reached only through On Error. The Return True above keeps a normal run from falling into this
' block.
EH:
        ' With Err works on the current error object, so its Source can be read and replaced
        ' before the error is raised again.
        With Err

            ' UCase makes the source match case-insensitive. Only errors whose source is the bare
            ' "GALNETEC" are relabelled with this method's name. An error raised deeper with a more
            ' specific source keeps it, so the innermost location is not overwritten.
            If UCase(.Source) = "GALNETEC" Then
                ' Only the source label changes here. Number and Description are passed on
                ' unchanged below.
                .Source = "modMain.WriteAuditCompany"
            End If

            ' Raising again hands the error to the caller with its original number and
            ' description. Callers must handle errors rather than test for False, which this
            ' function never returns.
            .Raise(Err.Number, .Source, Err.Description)

        End With

    End Function

#End Region

End Module
