' Records one audit entry for a single changed company property, chosen by the property name
' passed in, and reports whether the entry was written. For most properties the new value is read
' straight from the company object and handed to InsertAuditRecord along with the caller's old
' value, the company key and the current user's name. For the key properties the key is first
' resolved through gobjCYRITO.TorteTecSelectEntity into a lookup collection, and a readable
' description built from the first loaded item becomes the new value instead of the raw key. A
' failed lookup or an unrecognised name writes nothing and leaves the result False, while a
' runtime error is re-raised to the caller with its source tagged.
Partial Module modMain
    ''' <summary>
    ''' vobjCompany must already hold the new value, because each case reads it from there at the
    ''' time of the call. vstrOldValue is passed through unchanged in every case and no lookup is
    ''' applied to it, so for the key properties the caller's text is stored beside the looked-up
    ''' description exactly as supplied.
    ''' </summary>
    Public Function InsertCompanyDetails(ByVal vstrPropertyName As String, ByVal vobjCompany As CYRITO.clsCompany, ByVal vstrOldValue As String) As Boolean

        ' Any runtime error in a lookup, an item access or an audit insert jumps to ProcError,
        ' which re-raises it. The caller therefore sees an exception rather than a False result.
        On Error GoTo ProcError

        'Entity variables
        Dim objBankAccounts As CYRITO.clsBankAccounts
        ' Only the collection belonging to the matched case is created during a call; the other
        ' variables stay Nothing.
        Dim objContact As CYRITO.clsContacts
        Dim objLUBACSFileFormat As CYRITO.clsLUBACSFileFormats
        Dim objLUBank As CYRITO.clsLUBanks
        Dim objLUPayFrequencys As CYRITO.clsLUPayFrequencys
        Dim objTaxDistrict As CYRITO.clsTaxDistricts

        ' The name must equal one of the case strings. There is no Case Else, so an unknown or
        ' misspelt name skips every branch and the function returns the Boolean default False
        ' without writing an entry.
        Select Case vstrPropertyName
            Case "PKCompany"
                ' The key property is audited under the label "Company" with the company name, not
                ' the key, as the new value. As in every case, the company key comes first, and
                ' -1, the user name and False are passed unchanged.
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "Company", vstrOldValue, vobjCompany.CompanyName, gobjGlobalData.CurrentUser.UserName, False)
            Case "FKBankAccount"
                objBankAccounts = New CYRITO.clsBankAccounts
                ' Two lookups are chained: first the bank account by the company's key, then the
                ' bank by the key stored on that account. The audit runs only when both return
                ' True; if either fails the function keeps its default False and nothing is
                ' written.
                If gobjCYRITO.TorteTecSelectEntity("BankAccount", vobjCompany.FKBankAccount, objBankAccounts) Then
                    objLUBank = New CYRITO.clsLUBanks
                    ' The bank is reached through the loaded account's FKLUBank, not through the
                    ' company, so this lookup cannot run before the account lookup.
                    If gobjCYRITO.TorteTecSelectEntity("LUBank", objBankAccounts.Item(1).FKLUBank, objLUBank) Then
                        ' Five parts are joined with single spaces in this order: sort code,
                        ' account name, account number, roll number, autopay number. For example,
                        ' "11-22-33", "Payroll", "12345678" and two empty fields give "11-22-33
                        ' Payroll 12345678  ", keeping the two trailing spaces.
                        InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "Bank Account", vstrOldValue, _
                                                    objLUBank.Item(1).BankSortCode & " " & _
                                                    objBankAccounts.Item(1).BankAccountName & " " & objBankAccounts.Item(1).BankAccountNo & " " & objBankAccounts.Item(1).BSocRollNo & " " & objBankAccounts.Item(1).BOBSAutopayNo, gobjGlobalData.CurrentUser.UserName, False)
                    End If
                End If
            Case "FKTaxDistrict"
                objTaxDistrict = New CYRITO.clsTaxDistricts
                ' The lookup result is assigned to the return value. When it is True, the audit
                ' insert's result replaces it. Otherwise the function returns False.
                InsertCompanyDetails = gobjCYRITO.TorteTecSelectEntity("TaxDistrict", vobjCompany.FKTaxDistrict, objTaxDistrict)
                If InsertCompanyDetails Then
                    ' The district code and its description are joined by one space; for example,
                    ' "123" and "North" give "123 North".
                    InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "Tax District", vstrOldValue, _
                                                            objTaxDistrict.Item(1).TaxDistrict & " " & objTaxDistrict.Item(1).Description, gobjGlobalData.CurrentUser.UserName, False)
                End If
            Case "FKLUPayFrequency"
                objLUPayFrequencys = New CYRITO.clsLUPayFrequencys
                ' As with tax district, the return value is replaced by the audit insert's result
                ' only when the lookup returns True.
                InsertCompanyDetails = gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", vobjCompany.FKLUPayFrequency, objLUPayFrequencys)
                If InsertCompanyDetails Then
                    ' Only the frequency text becomes the new value; no code or key is added to
                    ' it.
                    InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "Pay Frequency", vstrOldValue, _
                                                                objLUPayFrequencys.Item(1).PayFrequency, gobjGlobalData.CurrentUser.UserName, False)
                End If
            Case "FKLUBACSFileFormat"
                objLUBACSFileFormat = New CYRITO.clsLUBACSFileFormats
                ' Unlike the tax district and pay frequency cases, the lookup result is not stored
                ' here. A False lookup still ends with False, because that is the function's
                ' default value, so both styles behave alike.
                If gobjCYRITO.TorteTecSelectEntity("LUBACSFileFormat", vobjCompany.FKLUBACSFileFormat, objLUBACSFileFormat) Then
                    InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "BACS File Format", vstrOldValue,
                                                            objLUBACSFileFormat.Item(1).BACSFileFormat, gobjGlobalData.CurrentUser.UserName, False)
                End If
            Case "FKContact"
                objContact = New CYRITO.clsContacts
                ' The contact's CompanyName field, not the audited company's own name, becomes the
                ' new value.
                If gobjCYRITO.TorteTecSelectEntity("Contact", vobjCompany.FKContact, objContact) Then
                    InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "Contact", vstrOldValue, _
                                                                objContact.Item(1).CompanyName, gobjGlobalData.CurrentUser.UserName, False)
                End If
            ' From here to the end, each case audits under a label identical to its property name
            ' and takes the new value straight from vobjCompany with no lookup. A False result
            ' from these cases can come only from InsertAuditRecord.
            Case "GLCode"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "GLCode", vstrOldValue, vobjCompany.GLCode, gobjGlobalData.CurrentUser.UserName, False)
            ' The ten GL code cases cover a length and a position for each of company, division,
            ' department, location and event, one entry per changed setting.
            Case "GLCodeCompanyLength"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "GLCodeCompanyLength", vstrOldValue, vobjCompany.GLCodeCompanyLength, gobjGlobalData.CurrentUser.UserName, False)
            Case "GLCodeDivisionLength"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "GLCodeDivisionLength", vstrOldValue, vobjCompany.GLCodeDivisionLength, gobjGlobalData.CurrentUser.UserName, False)
            Case "GLCodeDepartmentLength"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "GLCodeDepartmentLength", vstrOldValue, vobjCompany.GLCodeDepartmentLength, gobjGlobalData.CurrentUser.UserName, False)
            Case "GLCodeLocationLength"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "GLCodeLocationLength", vstrOldValue, vobjCompany.GLCodeLocationLength, gobjGlobalData.CurrentUser.UserName, False)
            Case "GLCodeEventLength"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "GLCodeEventLength", vstrOldValue, vobjCompany.GLCodeEventLength, gobjGlobalData.CurrentUser.UserName, False)
            Case "GLCodeCompanyPosition"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "GLCodeCompanyPosition", vstrOldValue, vobjCompany.GLCodeCompanyPosition, gobjGlobalData.CurrentUser.UserName, False)
            Case "GLCodeDivisionPosition"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "GLCodeDivisionPosition", vstrOldValue, vobjCompany.GLCodeDivisionPosition, gobjGlobalData.CurrentUser.UserName, False)
            Case "GLCodeDepartmentPosition"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "GLCodeDepartmentPosition", vstrOldValue, vobjCompany.GLCodeDepartmentPosition, gobjGlobalData.CurrentUser.UserName, False)
            Case "GLCodeLocationPosition"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "GLCodeLocationPosition", vstrOldValue, vobjCompany.GLCodeLocationPosition, gobjGlobalData.CurrentUser.UserName, False)
            Case "GLCodeEventPosition"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "GLCodeEventPosition", vstrOldValue, vobjCompany.GLCodeEventPosition, gobjGlobalData.CurrentUser.UserName, False)
            Case "VPCompanyRef"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "VPCompanyRef", vstrOldValue, vobjCompany.VPCompanyRef, gobjGlobalData.CurrentUser.UserName, False)
            Case "CompanyName"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "CompanyName", vstrOldValue, vobjCompany.CompanyName, gobjGlobalData.CurrentUser.UserName, False)
            ' Address lines, postcode and country are separate properties, so a change to two
            ' lines needs two calls, one per property name.
            Case "Address1"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "Address1", vstrOldValue, vobjCompany.Address1, gobjGlobalData.CurrentUser.UserName, False)
            Case "Address2"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "Address2", vstrOldValue, vobjCompany.Address2, gobjGlobalData.CurrentUser.UserName, False)
            Case "Address3"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "Address3", vstrOldValue, vobjCompany.Address3, gobjGlobalData.CurrentUser.UserName, False)
            Case "Address4"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "Address4", vstrOldValue, vobjCompany.Address4, gobjGlobalData.CurrentUser.UserName, False)
            Case "PostCode"
                ' The case string is "PostCode" while the member read is Postcode. Visual Basic
                ' identifiers ignore case, so both refer to the same property.
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "PostCode", vstrOldValue, vobjCompany.Postcode, gobjGlobalData.CurrentUser.UserName, False)
            Case "Country"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "Country", vstrOldValue, vobjCompany.Country, gobjGlobalData.CurrentUser.UserName, False)
            Case "PhoneNumber"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "PhoneNumber", vstrOldValue, vobjCompany.PhoneNumber, gobjGlobalData.CurrentUser.UserName, False)
            Case "TaxRef"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "TaxRef", vstrOldValue, vobjCompany.TaxRef, gobjGlobalData.CurrentUser.UserName, False)
            Case "AutoPayRef"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "AutoPayRef", vstrOldValue, vobjCompany.AutoPayRef, gobjGlobalData.CurrentUser.UserName, False)
            Case "AutoPayAcNo"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "AutoPayAcNo", vstrOldValue, vobjCompany.AutoPayAcNo, gobjGlobalData.CurrentUser.UserName, False)
            Case "AutoPayCustomerNumber"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "AutoPayCustomerNumber", vstrOldValue, vobjCompany.AutoPayCustomerNumber, gobjGlobalData.CurrentUser.UserName, False)
            Case "Department"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "Department", vstrOldValue, vobjCompany.Department, gobjGlobalData.CurrentUser.UserName, False)
            Case "Division"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "Division", vstrOldValue, vobjCompany.Division, gobjGlobalData.CurrentUser.UserName, False)
            Case "Location"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "Location", vstrOldValue, vobjCompany.Location, gobjGlobalData.CurrentUser.UserName, False)
            Case "ViewByDepartment"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "ViewByDepartment", vstrOldValue, vobjCompany.ViewByDepartment, gobjGlobalData.CurrentUser.UserName, False)
            Case "ViewByDivision"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "ViewByDivision", vstrOldValue, vobjCompany.ViewByDivision, gobjGlobalData.CurrentUser.UserName, False)
            Case "ViewByLocation"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "ViewByLocation", vstrOldValue, vobjCompany.ViewByLocation, gobjGlobalData.CurrentUser.UserName, False)
            Case "NICMethod"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "NICMethod", vstrOldValue, vobjCompany.NICMethod, gobjGlobalData.CurrentUser.UserName, False)
            Case "CalculationType"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "CalculationType", vstrOldValue, vobjCompany.CalculationType, gobjGlobalData.CurrentUser.UserName, False)
            Case "SERelief"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "SERelief", vstrOldValue, vobjCompany.SERelief, gobjGlobalData.CurrentUser.UserName, False)
            Case "ForenamesOnPayslip"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "ForenamesOnPayslip", vstrOldValue, vobjCompany.ForenamesOnPayslip, gobjGlobalData.CurrentUser.UserName, False)
            Case "DisplayForenames"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "DisplayForenames", vstrOldValue, vobjCompany.DisplayForenames, gobjGlobalData.CurrentUser.UserName, False)
            Case "EOYPermit"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "EOYPermit", vstrOldValue, vobjCompany.EOYPermit, gobjGlobalData.CurrentUser.UserName, False)
            Case "Rounding"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "Rounding", vstrOldValue, vobjCompany.Rounding, gobjGlobalData.CurrentUser.UserName, False)
            Case "StaffNoLength"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "StaffNoLength", vstrOldValue, vobjCompany.StaffNoLength, gobjGlobalData.CurrentUser.UserName, False)
            Case "PayPeriodsAccepted"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "PayPeriodsAccepted", vstrOldValue, vobjCompany.PayPeriodsAccepted, gobjGlobalData.CurrentUser.UserName, False)
            Case "Closed"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "Closed", vstrOldValue, vobjCompany.Closed, gobjGlobalData.CurrentUser.UserName, False)
            Case "Locked"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "Locked", vstrOldValue, vobjCompany.Locked, gobjGlobalData.CurrentUser.UserName, False)
            Case "TaxCodesUplifted"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "TaxCodesUplifted", vstrOldValue, vobjCompany.TaxCodesUplifted, gobjGlobalData.CurrentUser.UserName, False)
            Case "PrintSecurityPayslipBoxes"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "PrintSecurityPayslipBoxes", vstrOldValue, vobjCompany.PrintSecurityPayslipBoxes, gobjGlobalData.CurrentUser.UserName, False)
            Case "SortByStaffNumber"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "SortByStaffNumber", vstrOldValue, vobjCompany.SortByStaffNumber, gobjGlobalData.CurrentUser.UserName, False)
            Case "SortByStaffName"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "SortByStaffName", vstrOldValue, vobjCompany.SortByStaffName, gobjGlobalData.CurrentUser.UserName, False)
            Case "SortByCurrentTaxPeriod"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "SortByCurrentTaxPeriod", vstrOldValue, vobjCompany.SortByCurrentTaxPeriod, gobjGlobalData.CurrentUser.UserName, False)
            Case "IncludeLeavers"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "IncludeLeavers", vstrOldValue, vobjCompany.IncludeLeavers, gobjGlobalData.CurrentUser.UserName, False)
            Case "AlwaysExpandDisplayTree"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "AlwaysExpandDisplayTree", vstrOldValue, vobjCompany.AlwaysExpandDisplayTree, gobjGlobalData.CurrentUser.UserName, False)
            Case "MigrationToNextTaxYear"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "MigrationToNextTaxYear", vstrOldValue, vobjCompany.MigrationToNextTaxYear, gobjGlobalData.CurrentUser.UserName, False)
            Case "SinglePayslipPerPage"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "SinglePayslipPerPage", vstrOldValue, vobjCompany.SinglePayslipPerPage, gobjGlobalData.CurrentUser.UserName, False)
            Case "ShowBACSHeader"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "ShowBACSHeader", vstrOldValue, vobjCompany.ShowBACSHeader, gobjGlobalData.CurrentUser.UserName, False)
            ' Lock and date values go through the same path as user settings. Nothing here filters
            ' them out, so whichever of them the caller names is written.
            Case "LockedDate"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "LockedDate", vstrOldValue, vobjCompany.LockedDate, gobjGlobalData.CurrentUser.UserName, False)
            Case "LockedBy"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "LockedBy", vstrOldValue, vobjCompany.LockedBy, gobjGlobalData.CurrentUser.UserName, False)
            Case "CreationDate"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "CreationDate", vstrOldValue, vobjCompany.CreationDate, gobjGlobalData.CurrentUser.UserName, False)
            Case "ModificationDate"
                InsertCompanyDetails = InsertAuditRecord(vobjCompany.PKCompany, -1, "ModificationDate", vstrOldValue, vobjCompany.ModificationDate, gobjGlobalData.CurrentUser.UserName, False)
        End Select

' Normal completion arrives here after the Select. Exit Function keeps control from running on
' into the handler below, which must run only after a real error.
ProcExit:
        Exit Function

ProcError:
        With Err
            ' UCase makes the check ignore case, so "galnetec" also matches. A matching source is
            ' replaced with this module and procedure name; any other source is left as it was, so
            ' errors raised elsewhere keep their origin.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.InsertCompanyDetails"
            End If
            ' Raise passes on the original number and description, so the caller can test
            ' Err.Number as if the error had happened there. No return value is set on this path.
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

End Module
