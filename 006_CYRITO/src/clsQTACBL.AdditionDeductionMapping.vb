' Converts between ADO data and this class's business objects, in two directions.
' CopyRstToCollForAdditionDeduction reads a recordset row by row into a new clsAdditionDeductions
' collection, putting a fixed default in place of each database null, and hands the collection
' back through its ByRef argument. AppendAEContactQueryParams goes the other way: it appends one
' input parameter per clsAEContact property to an ADODB command, in a fixed order. Neither method
' opens or executes anything itself; the caller supplies the recordset or command. Both re-raise
' any error they do not skip, after tagging the error source with a method-qualified name when the
' source is the application itself.
Option Explicit On

Imports GALNETECDA

Partial Public Class clsQTACBL

    ''' <summary>
    ''' Returns True only when the recordset is not at BOF on entry, that is when it has rows; an
    ''' empty recordset gives False and rcol still receives a new, empty collection rather than
    ''' Nothing. Every row must expose all of the fields read below, and the result for each row
    ''' depends on that row's data alone.
    ''' </summary>
    Private Function CopyRstToCollForAdditionDeduction(ByRef rst As ADODB.Recordset, _
                                        ByRef rcol As clsAdditionDeductions) As Boolean
        'THis function converts rst ADDITIONDEDUCTION objects
        'and returns the collection in rcol
        'Function return this status

        On Error GoTo CopyRstToCollForAdditionDeduction_Error

        'General Declarations
        Dim blnOK As Boolean
        ' A new collection is built on every call, so rcol never shares items with a collection
        ' the caller passed in.
        Dim colAdditionDeductions As New clsAdditionDeductions
        Dim objAdditionDeduction As New clsAdditionDeduction

        With rst
            ' For an empty recordset BOF and EOF are both True, so this test alone decides the
            ' False result and skips the loop.
            If Not .BOF Then
                ' Rewinds to the first row so that rows the caller has already moved past are
                ' still copied.
                .MoveFirst()
                ', adds each one to the collection
                Do While Not .EOF
                    ' The object filled below is the one returned by colAdditionDeductions.Add;
                    ' nothing later adds it again, so what the collection ends up holding relies
                    ' on Add keeping the reference it returns.
                    objAdditionDeduction = colAdditionDeductions.Add("")
                    'assign each field with values from the rst
                    If IsDBNull(.Fields("lngPKAdditionDeduction").Value) Then
                        ' Key and foreign-key columns map a null to -1. For example, a row with a
                        ' null lngFKCompany and lngFKGeneralLedger 12 gives FKCompany = -1 and
                        ' FKGeneralLedger = 12.
                        objAdditionDeduction.PKAdditionDeduction = -1
                    Else
                        objAdditionDeduction.PKAdditionDeduction = .Fields("lngPKAdditionDeduction").Value
                    End If
                    If IsDBNull(.Fields("lngFKCompany").Value) Then
                        objAdditionDeduction.FKCompany = -1
                    Else
                        objAdditionDeduction.FKCompany = .Fields("lngFKCompany").Value
                    End If
                    If IsDBNull(.Fields("lngFKGeneralLedger").Value) Then
                        objAdditionDeduction.FKGeneralLedger = -1
                    Else
                        objAdditionDeduction.FKGeneralLedger = .Fields("lngFKGeneralLedger").Value
                    End If
                    If IsDBNull(.Fields("strDescription").Value) Then
                        ' Text columns map a null to an empty string, so a null and a stored empty
                        ' string look the same after the copy.
                        objAdditionDeduction.Description = ""
                    Else
                        objAdditionDeduction.Description = .Fields("strDescription").Value
                    End If
                    If IsDBNull(.Fields("strShortDesc").Value) Then
                        objAdditionDeduction.ShortDesc = ""
                    Else
                        objAdditionDeduction.ShortDesc = .Fields("strShortDesc").Value
                    End If
                    If IsDBNull(.Fields("blnAddition").Value) Then
                        ' Flag columns map a null to False, so code reading the object cannot tell
                        ' an unset flag from a stored False.
                        objAdditionDeduction.Addition = False
                    Else
                        objAdditionDeduction.Addition = .Fields("blnAddition").Value
                    End If
                    If IsDBNull(.Fields("blnTax").Value) Then
                        objAdditionDeduction.Tax = False
                    Else
                        objAdditionDeduction.Tax = .Fields("blnTax").Value
                    End If
                    If IsDBNull(.Fields("blnNIC").Value) Then
                        objAdditionDeduction.NIC = False
                    Else
                        objAdditionDeduction.NIC = .Fields("blnNIC").Value
                    End If
                    If IsDBNull(.Fields("blnPension").Value) Then
                        objAdditionDeduction.Pension = False
                    Else
                        objAdditionDeduction.Pension = .Fields("blnPension").Value
                    End If
                    If IsDBNull(.Fields("blnHoliday").Value) Then
                        objAdditionDeduction.Holiday = False
                    Else
                        objAdditionDeduction.Holiday = .Fields("blnHoliday").Value
                    End If
                    If IsDBNull(.Fields("blnGrossUp").Value) Then
                        objAdditionDeduction.GrossUp = False
                    Else
                        objAdditionDeduction.GrossUp = .Fields("blnGrossUp").Value
                    End If
                    If IsDBNull(.Fields("dblMultiplier").Value) Then
                        ' Numeric rate columns map a null to 0. For example, a null dblMultiplier
                        ' and a dblOptionalRate of 2.5 give Multiplier = 0 and OptionalRate = 2.5.
                        objAdditionDeduction.Multiplier = 0
                    Else
                        objAdditionDeduction.Multiplier = .Fields("dblMultiplier").Value
                    End If
                    If IsDBNull(.Fields("dblOptionalRate").Value) Then
                        objAdditionDeduction.OptionalRate = 0
                    Else
                        objAdditionDeduction.OptionalRate = .Fields("dblOptionalRate").Value
                    End If
                    If IsDBNull(.Fields("blnReducingBalance").Value) Then
                        objAdditionDeduction.ReducingBalance = False
                    Else
                        objAdditionDeduction.ReducingBalance = .Fields("blnReducingBalance").Value
                    End If
                    If IsDBNull(.Fields("blnCarryForwardDeficit").Value) Then
                        objAdditionDeduction.CarryForwardDeficit = False
                    Else
                        objAdditionDeduction.CarryForwardDeficit = .Fields("blnCarryForwardDeficit").Value
                    End If
                    If IsDBNull(.Fields("blnModifiable").Value) Then
                        objAdditionDeduction.Modifiable = False
                    Else
                        objAdditionDeduction.Modifiable = .Fields("blnModifiable").Value
                    End If
                    If IsDBNull(.Fields("blnDisplay").Value) Then
                        objAdditionDeduction.Display = False
                    Else
                        objAdditionDeduction.Display = .Fields("blnDisplay").Value
                    End If
                    If IsDBNull(.Fields("lngPayslipPriority").Value) Then
                        ' A null payslip priority becomes -1, matching the key columns rather than
                        ' the 0 used for the rates above.
                        objAdditionDeduction.PayslipPriority = -1
                    Else
                        objAdditionDeduction.PayslipPriority = .Fields("lngPayslipPriority").Value
                    End If
                    If IsDBNull(.Fields("dtmLockedDate").Value) Then
                        ' Date columns map a null to #1/1/1800#, so code reading LockedDate,
                        ' CreationDate or ModificationDate has to treat that date as "no value".
                        objAdditionDeduction.LockedDate = #1/1/1800#
                    Else
                        objAdditionDeduction.LockedDate = .Fields("dtmLockedDate").Value
                    End If
                    If IsDBNull(.Fields("strLockedBy").Value) Then
                        objAdditionDeduction.LockedBy = ""
                    Else
                        objAdditionDeduction.LockedBy = .Fields("strLockedBy").Value
                    End If
                    If IsDBNull(.Fields("dtmCreationDate").Value) Then
                        objAdditionDeduction.CreationDate = #1/1/1800#
                    Else
                        objAdditionDeduction.CreationDate = .Fields("dtmCreationDate").Value
                    End If
                    If IsDBNull(.Fields("dtmModificationDate").Value) Then
                        objAdditionDeduction.ModificationDate = #1/1/1800#
                    Else
                        objAdditionDeduction.ModificationDate = .Fields("dtmModificationDate").Value
                    End If
                    If IsDBNull(.Fields("blnBACSDeduction").Value) Then
                        objAdditionDeduction.BACSDeduction = False
                    Else
                        objAdditionDeduction.BACSDeduction = .Fields("blnBACSDeduction").Value
                    End If
                    If IsDBNull(.Fields("blnHolidayCredits").Value) Then
                        objAdditionDeduction.HolidayCredits = False
                    Else
                        objAdditionDeduction.HolidayCredits = .Fields("blnHolidayCredits").Value
                    End If
                    If IsDBNull(.Fields("blnHolidayPay").Value) Then
                        objAdditionDeduction.HolidayPay = False
                    Else
                        objAdditionDeduction.HolidayPay = .Fields("blnHolidayPay").Value
                    End If
                    If IsDBNull(.Fields("blnCISDedn").Value) Then
                        objAdditionDeduction.CISDedn = False
                    Else
                        objAdditionDeduction.CISDedn = .Fields("blnCISDedn").Value
                    End If
                    If IsDBNull(.Fields("lngFKDepartment").Value) Then
                        objAdditionDeduction.FKDepartment = -1
                    Else
                        objAdditionDeduction.FKDepartment = .Fields("lngFKDepartment").Value
                    End If
                    If IsDBNull(.Fields("blnUmbrellaExp").Value) Then
                        objAdditionDeduction.UmbrellaExp = False
                    Else
                        objAdditionDeduction.UmbrellaExp = .Fields("blnUmbrellaExp").Value
                    End If
                    If IsDBNull(.Fields("blnVar").Value) Then
                        objAdditionDeduction.Var = False
                    Else
                        objAdditionDeduction.Var = .Fields("blnVar").Value
                    End If
                    If IsDBNull(.Fields("blnAttachableEarnings").Value) Then
                        objAdditionDeduction.AttachableEarnings = False
                    Else
                        objAdditionDeduction.AttachableEarnings = .Fields("blnAttachableEarnings").Value
                    End If
                    If IsDBNull(.Fields("blnQualifyingEarnings").Value) Then
                        objAdditionDeduction.QualifyingEarnings = False
                    Else
                        objAdditionDeduction.QualifyingEarnings = .Fields("blnQualifyingEarnings").Value
                    End If
                    If IsDBNull(.Fields("blnSalaryExchange").Value) Then
                        objAdditionDeduction.SalaryExchange = False
                    Else
                        objAdditionDeduction.SalaryExchange = .Fields("blnSalaryExchange").Value
                    End If
                    If IsDBNull(.Fields("lngWPKAdditionDeduction").Value) Then
                        objAdditionDeduction.WPKAdditionDeduction = -1
                    Else
                        objAdditionDeduction.WPKAdditionDeduction = .Fields("lngWPKAdditionDeduction").Value
                    End If
                    If IsDBNull(.Fields("lngenmPortalRowStatus").Value) Then
                        ' The two lngenm columns use the same -1 null marker as the keys; no other
                        ' value is checked here, so any stored number is copied as-is.
                        objAdditionDeduction.enmPortalRowStatus = -1
                    Else
                        objAdditionDeduction.enmPortalRowStatus = .Fields("lngenmPortalRowStatus").Value
                    End If
                    If IsDBNull(.Fields("lngenmPaymentType").Value) Then
                        objAdditionDeduction.enmPaymentType = -1
                    Else
                        objAdditionDeduction.enmPaymentType = .Fields("lngenmPaymentType").Value
                    End If
                    If IsDBNull(.Fields("lngFKAdditionDeductionPreviousYear").Value) Then
                        objAdditionDeduction.FKAdditionDeductionPreviousYear = -1
                    Else
                        objAdditionDeduction.FKAdditionDeductionPreviousYear = .Fields("lngFKAdditionDeductionPreviousYear").Value
                    End If
                    If IsDBNull(.Fields("strID").Value) Then
                        objAdditionDeduction.ID = ""
                    Else
                        objAdditionDeduction.ID = .Fields("strID").Value
                    End If
                    ' Without this step the loop would never reach EOF and would keep adding
                    ' copies of the same row.
                    .MoveNext() 'get next record
                Loop
                'release object
                objAdditionDeduction = Nothing
                ' True is set only after the whole recordset has been walked; an error that is not
                ' skipped re-raises from the handler, so the method never returns False on
                ' failure.
                blnOK = True
            Else
                blnOK = False
            End If
        End With

        'return result
        rcol = colAdditionDeductions
        'release objects
        objAdditionDeduction = Nothing
        ' Clearing the local reference does not empty rcol, which already points at the same
        ' collection.
        colAdditionDeductions = Nothing
        CopyRstToCollForAdditionDeduction = blnOK

        Exit Function

CopyRstToCollForAdditionDeduction_Error:
        ' Errors numbered 3265 resume at the statement after the one that failed, so the copy
        ' carries on instead of aborting. The property being set at that point may be left with
        ' whatever the new object already held.
        If Err.Number = 3265 Then Resume Next
        'Warn user
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.CopyRstToCollForAdditionDeduction"
        End If
        ' The error is always passed on to the caller.
        Err.Raise(Err.Number, Err.Source, Err.Description, Nothing, Nothing)


    End Function

    ''' <summary>
    ''' Appends fifteen input parameters to the command in a fixed order and returns True; failures
    ''' are re-raised instead of giving False. It only adds parameters, so on a command that already
    ''' has some, these go after the existing ones.
    ''' </summary>
    Private Function AppendAEContactQueryParams(ByRef rcmdTorteTec As ADODB.Command, _
                                                ByVal vobjAEContact As clsAEContact) As Boolean

        On Error GoTo AppendAEContactQueryParams_Error

        With rcmdTorteTec

            ' ADO matches parameters to the command text by position unless named parameters are
            ' turned on, so the order of these appends has to stay in step with the placeholders
            ' of whatever command text the caller uses.
            Call .Parameters.Append(.CreateParameter("lngFKLUTitle:", ADODB.DataTypeEnum.adInteger, _
                        ADODB.ParameterDirectionEnum.adParamInput, , vobjAEContact.FKLUTitle))

            Call .Parameters.Append(.CreateParameter("lngContactType:", ADODB.DataTypeEnum.adInteger, _
                        ADODB.ParameterDirectionEnum.adParamInput, , vobjAEContact.ContactType))

            ' An unset string is replaced by an empty string on the contact itself, not just in
            ' the parameter, so the contact's Surname reads as "" after this call.
            If vobjAEContact.Surname Is Nothing Then vobjAEContact.Surname = ""
            ' Most text parameters are declared with a size of 50 characters; telephone number
            ' uses 20 and postcode 9.
            Call .Parameters.Append(.CreateParameter("strSurname:", ADODB.DataTypeEnum.adVarChar, _
                        ADODB.ParameterDirectionEnum.adParamInput, 50, vobjAEContact.Surname))

            If vobjAEContact.Forename Is Nothing Then vobjAEContact.Forename = ""
            Call .Parameters.Append(.CreateParameter("strForename:", ADODB.DataTypeEnum.adVarChar, _
                        ADODB.ParameterDirectionEnum.adParamInput, 50, vobjAEContact.Forename))

            If vobjAEContact.Email Is Nothing Then vobjAEContact.Email = ""
            Call .Parameters.Append(.CreateParameter("strEmail:", ADODB.DataTypeEnum.adVarChar, _
                        ADODB.ParameterDirectionEnum.adParamInput, 50, vobjAEContact.Email))

            If vobjAEContact.TelephoneNumber Is Nothing Then vobjAEContact.TelephoneNumber = ""
            Call .Parameters.Append(.CreateParameter("strTelephoneNumber:", ADODB.DataTypeEnum.adVarChar, _
                        ADODB.ParameterDirectionEnum.adParamInput, 20, vobjAEContact.TelephoneNumber))

            If vobjAEContact.CompanyName Is Nothing Then vobjAEContact.CompanyName = ""
            Call .Parameters.Append(.CreateParameter("strCompanyName:", ADODB.DataTypeEnum.adVarChar, _
                        ADODB.ParameterDirectionEnum.adParamInput, 50, vobjAEContact.CompanyName))

            If vobjAEContact.Address1 Is Nothing Then vobjAEContact.Address1 = ""
            Call .Parameters.Append(.CreateParameter("strAddress1:", ADODB.DataTypeEnum.adVarChar, _
                        ADODB.ParameterDirectionEnum.adParamInput, 50, vobjAEContact.Address1))

            If vobjAEContact.Address2 Is Nothing Then vobjAEContact.Address2 = ""
            Call .Parameters.Append(.CreateParameter("strAddress2:", ADODB.DataTypeEnum.adVarChar, _
                        ADODB.ParameterDirectionEnum.adParamInput, 50, vobjAEContact.Address2))

            If vobjAEContact.Address3 Is Nothing Then vobjAEContact.Address3 = ""
            Call .Parameters.Append(.CreateParameter("strAddress3:", ADODB.DataTypeEnum.adVarChar, _
                        ADODB.ParameterDirectionEnum.adParamInput, 50, vobjAEContact.Address3))

            If vobjAEContact.Address4 Is Nothing Then vobjAEContact.Address4 = ""
            Call .Parameters.Append(.CreateParameter("strAddress4:", ADODB.DataTypeEnum.adVarChar, _
                       ADODB.ParameterDirectionEnum.adParamInput, 50, vobjAEContact.Address4))

            If vobjAEContact.Postcode Is Nothing Then vobjAEContact.Postcode = ""
            ' The postcode parameter is the narrowest text parameter, at 9 characters.
            Call .Parameters.Append(.CreateParameter("strPostcode:", ADODB.DataTypeEnum.adVarChar, _
                        ADODB.ParameterDirectionEnum.adParamInput, 9, vobjAEContact.Postcode))

            If vobjAEContact.Country Is Nothing Then vobjAEContact.Country = ""
            Call .Parameters.Append(.CreateParameter("strCountry:", ADODB.DataTypeEnum.adVarChar, _
                        ADODB.ParameterDirectionEnum.adParamInput, 50, vobjAEContact.Country))

            ' Integer values are passed as they are, without a null check, so any marker value
            ' such as -1 held in these properties reaches the command unchanged.
            Call .Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, _
                        ADODB.ParameterDirectionEnum.adParamInput, , vobjAEContact.FKCompany))

            Call .Parameters.Append(.CreateParameter("lngWPKAEContact:", ADODB.DataTypeEnum.adInteger, _
                        ADODB.ParameterDirectionEnum.adParamInput, , vobjAEContact.WPKAEContact))

            ' Portal row status travels as a plain integer.
            Call .Parameters.Append(.CreateParameter("lngenmPortalRowStatus:", ADODB.DataTypeEnum.adInteger, _
                        ADODB.ParameterDirectionEnum.adParamInput, , vobjAEContact.enmPortalRowStatus))

            Call .Parameters.Append(.CreateParameter("lngFKAEContactPreviousYear:", ADODB.DataTypeEnum.adInteger, _
                        ADODB.ParameterDirectionEnum.adParamInput, , vobjAEContact.FKAEContactPreviousYear))

        End With

        ' Returning here keeps the success path from running into the error handler below.
        Return True

AppendAEContactQueryParams_Error:
        ' This test compares with the assembly name and is case-sensitive, unlike the
        ' case-insensitive comparison with the application title in
        ' CopyRstToCollForAdditionDeduction, so a source that differs only in case keeps its
        ' original value here.
        If Err.Source = My.Application.Info.AssemblyName Then
            Err.Source = "clsQTACBL.AppendAEContactQueryParams"
        End If
        'Warn user
        Err.Raise(Err.Number, Err.Source, Err.Description, Nothing, Nothing)


    End Function


End Class
