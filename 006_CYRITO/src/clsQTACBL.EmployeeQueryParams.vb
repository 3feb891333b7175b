' Builds the full list of input parameters for an ADO command that carries one employee record. It
' reads the employee's properties in a fixed order and appends one typed input parameter for each.
' Just before each text value is bound, a missing value is turned into an empty string. The method
' does not set the command's SQL text, so the order of the Append calls must stay in step with
' whatever text the command runs. At the end a new record may be given a GUID as its ID. Any
' failure is raised again to the caller, with this method named as the source.
Imports GALNETECDA

Partial Public Class clsQTACBL

    ''' <summary>
    ''' Loads every employee field onto rcmdTorteTec as an input parameter, one per field. It also
    ''' writes to vobjEmployee: text properties that are Nothing become "", and an ID is created
    ''' when the rules below call for one. A vobjEmployee of Nothing fails on the first property
    ''' read and goes to LocalError.
    ''' </summary>
    Private Function AppendEmployeeQueryParams(ByRef rcmdTorteTec As ADODB.Command, _
                                               ByVal vobjEmployee As clsEmployee) As Boolean

        ' From here to the Return, any runtime error jumps to LocalError, which raises it again.
        ' That covers a property getter failing on vobjEmployee as well as CreateParameter or
        ' Append failing. So the method either returns True or throws; it never returns False.
        ' Parameters appended before the failing line stay on the command, so a failed call can
        ' leave rcmdTorteTec holding only part of the list.
        On Error GoTo LocalError

        ' Nothing here clears rcmdTorteTec.Parameters. Parameters already on the command stay in
        ' front of this set, and calling the method twice on the same command appends the whole
        ' set again. ADO keeps parameters in the order they are appended. Where the command text
        ' uses positional placeholders, that order decides which value fills which slot, not the
        ' names with their trailing colon. A field inserted in the middle shifts every value after
        ' it.
        With rcmdTorteTec
            ' Each call passes name, type, direction, optional size and value. The size argument
            ' is left empty for the fixed-width types adInteger, adBoolean, adDouble and adDate;
            ' only adVarChar parameters give one. The name prefixes lng, bln, str, dtm and dbl
            ' line up with the ADO type chosen in each call, which gives a quick check when a
            ' field is added.
            .Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.FKCompany))
            ' The FK values go as plain adInteger. A zero or negative key is passed exactly as it
            ' is; nothing in this method turns it into a database Null or checks that the row it
            ' points to exists.
            .Parameters.Append(.CreateParameter("lngFKBankAccount:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.FKBankAccount))
            .Parameters.Append(.CreateParameter("lngFKDivision:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.FKDivision))
            .Parameters.Append(.CreateParameter("lngFKDepartment:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.FKDepartment))
            .Parameters.Append(.CreateParameter("lngFKLocation:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.FKLocation))
            .Parameters.Append(.CreateParameter("lngFKLUTitle:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.FKLUTitle))
            .Parameters.Append(.CreateParameter("lngFKLUNICode:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.FKLUNICode))
            .Parameters.Append(.CreateParameter("lngFKLUPayrollStatus:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.FKLUPayrollStatus))
            .Parameters.Append(.CreateParameter("lngFKLUPaymentMethod:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.FKLUPaymentMethod))
            .Parameters.Append(.CreateParameter("lngFKLUVPDBName:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.FKLUVPDBName))
            ' Boolean properties are bound directly as adBoolean, with no default and no check.
            ' Whatever the getter returns is what ADO receives.
            .Parameters.Append(.CreateParameter("blnRecLock:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.RecLock))
            .Parameters.Append(.CreateParameter("blnQPayMode:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.QPayMode))

            ' Each optional text property is normalised just before its own Append. A Nothing is
            ' replaced by "" on vobjEmployee itself, so the parameter is given an empty string
            ' rather than Nothing. A value that is already "" or non-empty is left untouched.
            ' Every adVarChar parameter except strID is preceded by a check of this kind.
            If vobjEmployee.StaffNo Is Nothing Then vobjEmployee.StaffNo = ""
            ' The fourth argument is the adVarChar size, 20 here. This method does not trim text
            ' to that size, so a StaffNo longer than 20 characters reaches ADO as it is.
            .Parameters.Append(.CreateParameter("strStaffNo:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 20, vobjEmployee.StaffNo))

            If vobjEmployee.CostCode Is Nothing Then vobjEmployee.CostCode = ""
            ' Sizes differ from field to field: CostCode is 25, the name fields are 50 and
            ' Salutation is 60. Take a new text field's size from the field it maps to, not from
            ' the Append beside it.
            .Parameters.Append(.CreateParameter("strCostCode:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 25, vobjEmployee.CostCode))

            If vobjEmployee.Surname Is Nothing Then vobjEmployee.Surname = ""
            .Parameters.Append(.CreateParameter("strSurname:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjEmployee.Surname))

            If vobjEmployee.Forenames Is Nothing Then vobjEmployee.Forenames = ""
            .Parameters.Append(.CreateParameter("strForenames:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjEmployee.Forenames))

            If vobjEmployee.Salutation Is Nothing Then vobjEmployee.Salutation = ""
            .Parameters.Append(.CreateParameter("strSalutation:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 60, vobjEmployee.Salutation))

            ' Gender is bound as an adInteger, so no Nothing check comes before it. The
            ' Nothing-to-"" step is applied only ahead of text parameters.
            .Parameters.Append(.CreateParameter("lngGender:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.Gender))

            If vobjEmployee.EmailAddress Is Nothing Then vobjEmployee.EmailAddress = ""
            ' EmailAddress has the largest fixed text size apart from the two notes fields, at
            ' 255.
            .Parameters.Append(.CreateParameter("strEmailAddress:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, vobjEmployee.EmailAddress))

            If vobjEmployee.Address1 Is Nothing Then vobjEmployee.Address1 = ""
            ' Address1 to Address4 are four separate parameters of size 50 each, appended in
            ' order. Each has its own Nothing check, so an empty line is sent as "" rather than
            ' being skipped. The number of parameters therefore stays the same whatever address
            ' lines are filled in.
            .Parameters.Append(.CreateParameter("strAddress1:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjEmployee.Address1))
            If vobjEmployee.Address2 Is Nothing Then vobjEmployee.Address2 = ""
            .Parameters.Append(.CreateParameter("strAddress2:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjEmployee.Address2))
            If vobjEmployee.Address3 Is Nothing Then vobjEmployee.Address3 = ""
            .Parameters.Append(.CreateParameter("strAddress3:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjEmployee.Address3))
            If vobjEmployee.Address4 Is Nothing Then vobjEmployee.Address4 = ""
            .Parameters.Append(.CreateParameter("strAddress4:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjEmployee.Address4))

            If vobjEmployee.Postcode Is Nothing Then vobjEmployee.Postcode = ""
            ' Postcode is given size 9, so the space counts. A value such as "AB12 3CD" is 8
            ' characters with the space and fits, while any longer text is passed untrimmed.
            .Parameters.Append(.CreateParameter("strPostcode:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 9, vobjEmployee.Postcode))

            If vobjEmployee.PhoneNumber Is Nothing Then vobjEmployee.PhoneNumber = ""
            .Parameters.Append(.CreateParameter("strPhoneNumber:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 20, vobjEmployee.PhoneNumber))

            .Parameters.Append(.CreateParameter("lngMaritalStatus:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.MaritalStatus))
            ' Dates are bound as adDate straight from the property, with no empty-date or
            ' minimum-date check here. A date that was never set is passed as whatever value the
            ' property holds.
            .Parameters.Append(.CreateParameter("dtmDOB:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.DOB))
            .Parameters.Append(.CreateParameter("dtmJoinDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.JoinDate))
            .Parameters.Append(.CreateParameter("dtmLeaveDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.LeaveDate))
            .Parameters.Append(.CreateParameter("blnDirector:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.Director))
            .Parameters.Append(.CreateParameter("dtmDirectorDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.DirectorDate))
            .Parameters.Append(.CreateParameter("blnApplyDirectorNIRules:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.ApplyDirectorNIRules))
            .Parameters.Append(.CreateParameter("blnClearDirectorBFNI:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.ClearDirectorBFNI))

            If vobjEmployee.CurTaxCode Is Nothing Then vobjEmployee.CurTaxCode = ""
            ' CurTaxCode and NewTaxCode both use size 8, and each gets its own Nothing check
            ' before it is bound.
            .Parameters.Append(.CreateParameter("strCurTaxCode:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 8, vobjEmployee.CurTaxCode))

            .Parameters.Append(.CreateParameter("blnCumulativeTaxBasis:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.CumulativeTaxBasis))
            .Parameters.Append(.CreateParameter("lngCalculationType:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.CalculationType))

            If vobjEmployee.NINumber Is Nothing Then vobjEmployee.NINumber = ""
            ' NINumber is size 9, the same as Postcode. It is treated like any other text, with no
            ' format check in this method.
            .Parameters.Append(.CreateParameter("strNINumber:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 9, vobjEmployee.NINumber))

            .Parameters.Append(.CreateParameter("blnNIHoliday:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.NIHoliday))
            .Parameters.Append(.CreateParameter("blnNICodeChanged:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.NICodeChanged))
            .Parameters.Append(.CreateParameter("blnProRataFirstPayment:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.ProRataFirstPayment))
            .Parameters.Append(.CreateParameter("lngProRataCalculationType:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.ProRataCalculationType))
            ' Values such as ProRataDaysWorked and PayRate go as adDouble, a binary floating type.
            ' A money value like 0.1 is carried as the nearest double, not as an exact decimal.
            .Parameters.Append(.CreateParameter("dblProRataDaysWorked:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.ProRataDaysWorked))
            .Parameters.Append(.CreateParameter("dblPayRate:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.PayRate))
            .Parameters.Append(.CreateParameter("blnSalaried:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.Salaried))
            .Parameters.Append(.CreateParameter("dtmPayDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.PayDate))
            .Parameters.Append(.CreateParameter("dblStdHours:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.StdHours))
            .Parameters.Append(.CreateParameter("blnPayOvertime:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.PayOvertime))
            .Parameters.Append(.CreateParameter("blnStudentLoan:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.StudentLoan))
            ' The five WM and pay-status values are plain integers. Their order here,
            ' CurTaxPeriodWM, CurTaxAtWM, LastPayWM, LastTaxWM, then LastPayStatus, is part of the
            ' positional contract described above.
            .Parameters.Append(.CreateParameter("lngCurTaxPeriodWM:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.CurTaxPeriodWM))
            .Parameters.Append(.CreateParameter("lngCurTaxAtWM:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.CurTaxAtWM))
            .Parameters.Append(.CreateParameter("lngLastPayWM:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.LastPayWM))
            .Parameters.Append(.CreateParameter("lngLastTaxWM:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.LastTaxWM))
            .Parameters.Append(.CreateParameter("lngLastPayStatus:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.LastPayStatus))
            .Parameters.Append(.CreateParameter("blnSSPAllowed:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.SSPAllowed))
            .Parameters.Append(.CreateParameter("dtmSSPStartDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.SSPStartDate))
            .Parameters.Append(.CreateParameter("lngSSPQualifyingDays:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.SSPQualifyingDays))
            .Parameters.Append(.CreateParameter("blnHolidayHours:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.HolidayHours))
            ' HolsAllowance, HolsTaken and HolidayGPPer are doubles, so fractional values such as
            ' 2.5 pass through unchanged.
            .Parameters.Append(.CreateParameter("dblHolsAllowance:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.HolsAllowance))
            .Parameters.Append(.CreateParameter("dblHolsTaken:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.HolsTaken))
            .Parameters.Append(.CreateParameter("dblHolidayGPPer:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.HolidayGPPer))
            .Parameters.Append(.CreateParameter("blnPensWks:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.PensWks))
            .Parameters.Append(.CreateParameter("dblP45GP:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.P45GP))
            .Parameters.Append(.CreateParameter("dblP45Tax:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.P45Tax))
            .Parameters.Append(.CreateParameter("blnPaid:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.Paid))
            .Parameters.Append(.CreateParameter("blnIR35:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.IR35))
            If vobjEmployee.Notes Is Nothing Then vobjEmployee.Notes = ""
            ' Size 1073741823 is 2 to the power 30, minus 1. Notes and AutoEnrolmentNotes are the
            ' only two text fields given this size, far larger than any other declared size here.
            .Parameters.Append(.CreateParameter("strNotes:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 1073741823, vobjEmployee.Notes))
            .Parameters.Append(.CreateParameter("blnLocked:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.Locked))
            .Parameters.Append(.CreateParameter("dtmLockedDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.LockedDate))
            If vobjEmployee.LockedBy Is Nothing Then vobjEmployee.LockedBy = ""
            ' LockedBy has size 15, one of the smallest text sizes in this list after the
            ' one-character status fields.
            .Parameters.Append(.CreateParameter("strLockedBy:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 15, vobjEmployee.LockedBy))
            .Parameters.Append(.CreateParameter("dtmCreationDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.CreationDate))
            .Parameters.Append(.CreateParameter("dtmModificationDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.ModificationDate))
            .Parameters.Append(.CreateParameter("lngStartPayWM:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.StartPayWM))
            .Parameters.Append(.CreateParameter("dblSalary:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.Salary))
            If vobjEmployee.IRPRNumber Is Nothing Then vobjEmployee.IRPRNumber = ""
            ' IRPRNumber is size 35, the same as OldIRPRNo, PassportNo and ForeignCountry further
            ' down.
            .Parameters.Append(.CreateParameter("strIRPRNumber:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 35, vobjEmployee.IRPRNumber))
            .Parameters.Append(.CreateParameter("lngNoWeeksSSP:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.NoWeeksSSP))
            .Parameters.Append(.CreateParameter("dtmLastPIWDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.LastPIWDate))
            .Parameters.Append(.CreateParameter("blnHolCreditsChanged:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.HolCreditsChanged))
            .Parameters.Append(.CreateParameter("blnHolDaysChanged:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.HolDaysChanged))
            .Parameters.Append(.CreateParameter("blnRecalcHolCredits:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.RecalcHolCredits))
            ' The six holiday-credit doubles are appended in BF/CF pairs for accrued, taken and
            ' adjustment, with BF first in each pair. Under positional binding, swapping two lines
            ' here swaps the values the command receives.
            .Parameters.Append(.CreateParameter("dblBFHolidayCreditsAccrued:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.BFHolidayCreditsAccrued))
            .Parameters.Append(.CreateParameter("dblCFHolidayCreditsAccrued:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.CFHolidayCreditsAccrued))
            .Parameters.Append(.CreateParameter("dblBFHolidayCreditsTaken:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.BFHolidayCreditsTaken))
            .Parameters.Append(.CreateParameter("dblCFHolidayCreditsTaken:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.CFHolidayCreditsTaken))
            .Parameters.Append(.CreateParameter("dblBFHolidayCreditsAdjustment:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.BFHolidayCreditsAdjustment))
            .Parameters.Append(.CreateParameter("dblCFHolidayCreditsAdjustment:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.CFHolidayCreditsAdjustment))
            .Parameters.Append(.CreateParameter("dtmStudentLoanStartDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.StudentLoanStartDate))
            .Parameters.Append(.CreateParameter("lngFKLUPayFrequency:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.FKLUPayFrequency))
            ' CityEmployeeCode is bound as an integer, not text, so no Nothing check applies. Any
            ' leading zeros a caller may think of as part of the code are not carried.
            .Parameters.Append(.CreateParameter("lngCityEmployeeCode:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.CityEmployeeCode))
            .Parameters.Append(.CreateParameter("blnP14P60Printed:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.P14P60Printed))
            .Parameters.Append(.CreateParameter("blnIRRemittancePrinted:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.IRRemittancePrinted))
            .Parameters.Append(.CreateParameter("blnP60Printed:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.P60Printed))
            If vobjEmployee.EmailPassword Is Nothing Then vobjEmployee.EmailPassword = ""
            ' EmailPassword is bound as adVarChar of size 40 through the same Nothing-to-"" step
            ' as every other text field. This method does nothing else with the value.
            .Parameters.Append(.CreateParameter("strEmailPassword:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 40, vobjEmployee.EmailPassword))

            .Parameters.Append(.CreateParameter("lngPaymentType:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.PaymentType))
            .Parameters.Append(.CreateParameter("blnFurtherPaymentToBeMade:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.FurtherPaymentToBeMade))
            .Parameters.Append(.CreateParameter("blnP38Sdeclaration:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.P38Sdeclaration))
            .Parameters.Append(.CreateParameter("dtmP45EnteredDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.P45EnteredDate))
            If vobjEmployee.P451CorrelationID Is Nothing Then vobjEmployee.P451CorrelationID = ""
            ' P451CorrelationID is given size 50, while WNUCorrelationID, CISCorrelationID and
            ' P46PenCorrId use size 32. Each correlation field keeps its own size.
            .Parameters.Append(.CreateParameter("strP451CorrelationID:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjEmployee.P451CorrelationID))
            If vobjEmployee.P451Status Is Nothing Then vobjEmployee.P451Status = ""
            ' P451Status, WNUStatus, CISStatus, P46PenStatus, NVRStatus and NormalHoursWorked are
            ' each declared with size 1, so each carries a single character. After the Nothing
            ' check, an unset status is sent as "".
            .Parameters.Append(.CreateParameter("strP451Status:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 1, vobjEmployee.P451Status))
            .Parameters.Append(.CreateParameter("blnWNUDue:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.WNUDue))
            If vobjEmployee.WNUCorrelationID Is Nothing Then vobjEmployee.WNUCorrelationID = ""
            .Parameters.Append(.CreateParameter("strWNUCorrelationID:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 32, vobjEmployee.WNUCorrelationID))
            If vobjEmployee.WNUStatus Is Nothing Then vobjEmployee.WNUStatus = ""
            .Parameters.Append(.CreateParameter("strWNUStatus:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 1, vobjEmployee.WNUStatus))
            .Parameters.Append(.CreateParameter("blnUserDefinedFlag1:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.UserDefinedFlag1))
            .Parameters.Append(.CreateParameter("blnUserDefinedFlag2:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.UserDefinedFlag2))
            .Parameters.Append(.CreateParameter("blnUserDefinedFlag3:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.UserDefinedFlag3))
            .Parameters.Append(.CreateParameter("blnUserDefinedFlag4:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.UserDefinedFlag4))
            .Parameters.Append(.CreateParameter("blnUserDefinedFlag5:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.UserDefinedFlag5))
            If vobjEmployee.NewTaxCode Is Nothing Then vobjEmployee.NewTaxCode = ""
            .Parameters.Append(.CreateParameter("strNewTaxCode:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 8, vobjEmployee.NewTaxCode))
            .Parameters.Append(.CreateParameter("blnNewTaxCodeTaxBasis:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.NewTaxCodeTaxBasis))
            .Parameters.Append(.CreateParameter("dtmNewTaxCodeEffectiveDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.NewTaxCodeEffectiveDate))
            .Parameters.Append(.CreateParameter("dtmSLoanStopDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.SLoanStopDate))
            If vobjEmployee.P451Error Is Nothing Then vobjEmployee.P451Error = ""
            ' P451Error, WNUError, CISError and P46PenError all use size 250.
            .Parameters.Append(.CreateParameter("strP451Error:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 250, vobjEmployee.P451Error))
            If vobjEmployee.WNUError Is Nothing Then vobjEmployee.WNUError = ""
            .Parameters.Append(.CreateParameter("strWNUError:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 250, vobjEmployee.WNUError))
            If vobjEmployee.OldStaffNo Is Nothing Then vobjEmployee.OldStaffNo = ""
            .Parameters.Append(.CreateParameter("strOldStaffNo:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 20, vobjEmployee.OldStaffNo))
            ' SubContractorUTR is bound as adDouble, a number rather than text, so no Nothing
            ' check applies. PartnershipUTR is handled the same way below.
            .Parameters.Append(.CreateParameter("dblSubContractorUTR:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.SubContractorUTR))
            If vobjEmployee.TradingName Is Nothing Then vobjEmployee.TradingName = ""
            .Parameters.Append(.CreateParameter("strTradingName:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 56, vobjEmployee.TradingName))
            If vobjEmployee.CompanyRegistrationNumber Is Nothing Then vobjEmployee.CompanyRegistrationNumber = ""
            .Parameters.Append(.CreateParameter("strCompanyRegistrationNumber:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 8, vobjEmployee.CompanyRegistrationNumber))
            If vobjEmployee.SubcontractorVerificationNumber Is Nothing Then vobjEmployee.SubcontractorVerificationNumber = ""
            ' SubcontractorVerificationNumber and HRVerificatioNo share size 13. The
            ' HRVerificatioNo property and parameter names are used exactly as they stand.
            .Parameters.Append(.CreateParameter("strSubcontractorVerificationNumber:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 13, vobjEmployee.SubcontractorVerificationNumber))
            .Parameters.Append(.CreateParameter("lngTaxTreatment:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.TaxTreatment))
            If vobjEmployee.CISCorrelationID Is Nothing Then vobjEmployee.CISCorrelationID = ""
            .Parameters.Append(.CreateParameter("strCISCorrelationID:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 32, vobjEmployee.CISCorrelationID))
            If vobjEmployee.CISStatus Is Nothing Then vobjEmployee.CISStatus = ""
            .Parameters.Append(.CreateParameter("strCISStatus:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 1, vobjEmployee.CISStatus))
            If vobjEmployee.CISError Is Nothing Then vobjEmployee.CISError = ""
            .Parameters.Append(.CreateParameter("strCISError:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 250, vobjEmployee.CISError))
            .Parameters.Append(.CreateParameter("lngBusinessType:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.BusinessType))
            .Parameters.Append(.CreateParameter("dblPartnershipUTR:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.PartnershipUTR))
            If vobjEmployee.PartnershipName Is Nothing Then vobjEmployee.PartnershipName = ""
            .Parameters.Append(.CreateParameter("strPartnershipName:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 56, vobjEmployee.PartnershipName))
            .Parameters.Append(.CreateParameter("blnP6Details:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.P6Details))
            .Parameters.Append(.CreateParameter("blnSubcontractor:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.Subcontractor))
            If vobjEmployee.HRVerificatioNo Is Nothing Then vobjEmployee.HRVerificatioNo = ""
            ' The parameter name matches the property name letter for letter. Keep the two in step
            ' if either is renamed.
            .Parameters.Append(.CreateParameter("strHRVerificatioNo:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 13, vobjEmployee.HRVerificatioNo))
            .Parameters.Append(.CreateParameter("dtmP453Received:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.P453Received))
            .Parameters.Append(.CreateParameter("dtmP46Received:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.P46Received))
            .Parameters.Append(.CreateParameter("blnSpouseBereaved:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.SpouseBereaved))
            If vobjEmployee.P46PenCorrId Is Nothing Then vobjEmployee.P46PenCorrId = ""
            .Parameters.Append(.CreateParameter("strP46PenCorrId:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 32, vobjEmployee.P46PenCorrId))
            If vobjEmployee.P46PenStatus Is Nothing Then vobjEmployee.P46PenStatus = ""
            .Parameters.Append(.CreateParameter("strP46PenStatus:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 1, vobjEmployee.P46PenStatus))
            If vobjEmployee.P46PenError Is Nothing Then vobjEmployee.P46PenError = ""
            .Parameters.Append(.CreateParameter("strP46PenError:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 250, vobjEmployee.P46PenError))
            .Parameters.Append(.CreateParameter("blnResetHolidayCredits:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.ResetHolidayCredits))
            .Parameters.Append(.CreateParameter("dtmTUPE:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.TUPE))
            If vobjEmployee.PhoneNumber2 Is Nothing Then vobjEmployee.PhoneNumber2 = ""
            .Parameters.Append(.CreateParameter("strPhoneNumber2:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 20, vobjEmployee.PhoneNumber2))
            .Parameters.Append(.CreateParameter("blnApprentice:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.Apprentice))
            .Parameters.Append(.CreateParameter("dtmEffectiveDateOfCurrentTaxCode:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.EffectiveDateOfCurrentTaxCode))
            .Parameters.Append(.CreateParameter("blnMigrationDone:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.MigrationDone))
            If vobjEmployee.OldIRPRNo Is Nothing Then vobjEmployee.OldIRPRNo = ""
            .Parameters.Append(.CreateParameter("strOldIRPRNo:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 35, vobjEmployee.OldIRPRNo))
            If vobjEmployee.PassportNo Is Nothing Then vobjEmployee.PassportNo = ""
            .Parameters.Append(.CreateParameter("strPassportNo:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 35, vobjEmployee.PassportNo))
            If vobjEmployee.ForeignCountry Is Nothing Then vobjEmployee.ForeignCountry = ""
            .Parameters.Append(.CreateParameter("strForeignCountry:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 35, vobjEmployee.ForeignCountry))
            .Parameters.Append(.CreateParameter("blnIrregularPayment:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.IrregularPayment))
            If vobjEmployee.NormalHoursWorked Is Nothing Then vobjEmployee.NormalHoursWorked = ""
            ' NormalHoursWorked is bound as one-character text, not as a number, despite sitting
            ' among numeric fields.
            .Parameters.Append(.CreateParameter("strNormalHoursWorked:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 1, vobjEmployee.NormalHoursWorked))
            .Parameters.Append(.CreateParameter("blnFPSSubmitted:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.FPSSubmitted))
            .Parameters.Append(.CreateParameter("dtmLongTermSicknessenddate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.LongTermSicknessenddate))
            .Parameters.Append(.CreateParameter("dtmWorkerPostponeDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.WorkerPostponeDate))
            .Parameters.Append(.CreateParameter("dtmJobholderOptOut:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.JobholderOptOut))
            .Parameters.Append(.CreateParameter("dtmOptInEnrolment:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.OptInEnrolment))
            If vobjEmployee.NVRCorrID Is Nothing Then vobjEmployee.NVRCorrID = ""
            ' NVRCorrID uses size 50, like P451CorrelationID, and NVRStatus after it uses size 1
            ' like the other status fields.
            .Parameters.Append(.CreateParameter("strNVRCorrID:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjEmployee.NVRCorrID))
            If vobjEmployee.NVRStatus Is Nothing Then vobjEmployee.NVRStatus = ""
            .Parameters.Append(.CreateParameter("strNVRStatus:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 1, vobjEmployee.NVRStatus))
            .Parameters.Append(.CreateParameter("blnCasualWorker:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.CasualWorker))
            ' AECategory and FKLUPensionSchemeType are plain integers. The flags ExludedFromAE and
            ' EmpInQualifyingSchemePriorToStaging follow as booleans, with their names used as
            ' spelled.
            .Parameters.Append(.CreateParameter("lngAECategory:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.AECategory))
            .Parameters.Append(.CreateParameter("lngFKLUPensionSchemeType:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.FKLUPensionSchemeType))
            .Parameters.Append(.CreateParameter("blnExludedFromAE:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.ExludedFromAE))
            .Parameters.Append(.CreateParameter("blnEmpInQualifyingSchemePriorToStaging:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.EmpInQualifyingSchemePriorToStaging))
            .Parameters.Append(.CreateParameter("dblEYUTaxablePay:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.EYUTaxablePay))
            .Parameters.Append(.CreateParameter("dtmAssessAfterOptIn:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.AssessAfterOptIn))
            .Parameters.Append(.CreateParameter("blnEJTriggeredDuringQualifyingPension:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.EJTriggeredDuringQualifyingPension))
            .Parameters.Append(.CreateParameter("dtmEmpPostponementEndDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.EmpPostponementEndDate))
            .Parameters.Append(.CreateParameter("dtmDateEmpLastOptedOut:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.DateEmpLastOptedOut))
            .Parameters.Append(.CreateParameter("dtmDateEmpCeasedContribs:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.DateEmpCeasedContribs))
            .Parameters.Append(.CreateParameter("blnAlreadyInQualifyingScheme:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.AlreadyInQualifyingScheme))
            .Parameters.Append(.CreateParameter("blnActiveAEPension:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.ActiveAEPension))
            .Parameters.Append(.CreateParameter("blnImpracticalToReportWork:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.ImpracticalToReportWork))
            If vobjEmployee.OptoutRef Is Nothing Then vobjEmployee.OptoutRef = ""
            ' OptoutRef is size 20 and gets the same Nothing-to-"" step as the other text fields.
            .Parameters.Append(.CreateParameter("strOptoutRef:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 20, vobjEmployee.OptoutRef))
            .Parameters.Append(.CreateParameter("blnOldPayrollIDUnknown:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.OldPayrollIDUnknown))
            .Parameters.Append(.CreateParameter("dtmEJPostponementDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.EJPostponementDate))
            .Parameters.Append(.CreateParameter("blnQualTransferToAE:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.QualTransferToAE))
            .Parameters.Append(.CreateParameter("blnPostponementLetterReceived:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.PostponementLetterReceived))
            .Parameters.Append(.CreateParameter("blnPensionProviderNotifiedLeaver:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.PensionProviderNotifiedLeaver))
            .Parameters.Append(.CreateParameter("dtmContractualEnrolment:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.ContractualEnrolment))
            .Parameters.Append(.CreateParameter("lngNOWPensionRecordType:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.NOWPensionRecordType))
            .Parameters.Append(.CreateParameter("lngRetirementAge:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.RetirementAge))
            .Parameters.Append(.CreateParameter("dtmAESchemeJoinDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.AESchemeJoinDate))
            .Parameters.Append(.CreateParameter("dtmAEEmployeeEligibleDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.AEEmployeeEligibleDate))
            .Parameters.Append(.CreateParameter("dblQualifyingEarnings:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.QualifyingEarnings))
            .Parameters.Append(.CreateParameter("dtmCategorisationDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.CategorisationDate))

            If vobjEmployee.VATNumber Is Nothing Then vobjEmployee.VATNumber = ""
            ' VATNumber is size 12 and is the only text parameter in this block of pension and
            ' leaver fields.
            .Parameters.Append(.CreateParameter("strVATNumber:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 12, vobjEmployee.VATNumber))

            .Parameters.Append(.CreateParameter("dtmDateSetToLeft:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.DateSetToLeft))
            ' WPKEmployee and WFKCompany are bound as plain integers like the other keys. Nothing
            ' here checks them against PKEmployee or FKCompany.
            .Parameters.Append(.CreateParameter("lngWPKEmployee:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.WPKEmployee))
            .Parameters.Append(.CreateParameter("dtmBFAlreadyPayingIntoAEScheme:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.BFAlreadyPayingIntoAEScheme))
            .Parameters.Append(.CreateParameter("dtmBFAlreadyPayingIntoQualifyingScheme:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.BFAlreadyPayingIntoQualifyingScheme))
            .Parameters.Append(.CreateParameter("dblAlreadyPaidEEPension:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.AlreadyPaidEEPension))
            .Parameters.Append(.CreateParameter("dblAlreadyPaidERPension:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.AlreadyPaidERPension))
            .Parameters.Append(.CreateParameter("dblAlreadyPaidAVCPension:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.AlreadyPaidAVCPension))
            ' Properties with the enm prefix are bound as adInteger, so each goes by its numeric
            ' value. enm3YearReenromentStatus is used with its spelling as it stands.
            .Parameters.Append(.CreateParameter("lngenmPortalRowStatus:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.enmPortalRowStatus))
            .Parameters.Append(.CreateParameter("dtmEnrolWorkersSubmissionSent:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.EnrolWorkersSubmissionSent))
            .Parameters.Append(.CreateParameter("lngenmStudentLoanPlanType:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.enmStudentLoanPlanType))
            .Parameters.Append(.CreateParameter("dtmApprenticeshipEndDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.ApprenticeshipEndDate))
            .Parameters.Append(.CreateParameter("lngenm3YearReenromentStatus:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.enm3YearReenromentStatus))
            .Parameters.Append(.CreateParameter("lngWFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.WFKCompany))
            If vobjEmployee.AutoEnrolmentNotes Is Nothing Then vobjEmployee.AutoEnrolmentNotes = ""
            ' AutoEnrolmentNotes is the second parameter declared with the very large size,
            ' alongside Notes. Like Notes, it gets the Nothing-to-"" step.
            .Parameters.Append(.CreateParameter("strAutoEnrolmentNotes:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 1073741823, vobjEmployee.AutoEnrolmentNotes))
            .Parameters.Append(.CreateParameter("blnNoPostponement:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.NoPostponement))
            .Parameters.Append(.CreateParameter("lngWFKPortalRegistration:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.WFKPortalRegistration))
            .Parameters.Append(.CreateParameter("blnLeaverSubmittedToPensionSync:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.LeaverSubmittedToPensionSync))

            '#4993
            .Parameters.Append(.CreateParameter("lngFKPensionSyncTransactionWhereLeaverSubmitted:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.FKPensionSyncTransactionWhereLeaverSubmitted))
            ' PeriodAEAssessWorkersTurnedOn and OptOutViaAPI are both bound as adInteger, so
            ' OptOutViaAPI carries a number even though other yes/no values in this list go as
            ' adBoolean.
            .Parameters.Append(.CreateParameter("lngPeriodAEAssessWorkersTurnedOn:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.PeriodAEAssessWorkersTurnedOn))
            .Parameters.Append(.CreateParameter("lngOptOutViaAPI:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.OptOutViaAPI))

            ' TaxableBenefitsYTD is a double, with no rounding applied here.
            .Parameters.Append(.CreateParameter("dblTaxableBenefitsYTD:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.TaxableBenefitsYTD))

            '#5895
            .Parameters.Append(.CreateParameter("dtmDateAEAssessWorkersTurnedOn:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.DateAEAssessWorkersTurnedOn))
            ' FKEmployeePreviousYear and FKPayrollGroup are the last integers appended before
            ' strID, which is the final parameter.
            .Parameters.Append(.CreateParameter("lngFKEmployeePreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.FKEmployeePreviousYear))
            .Parameters.Append(.CreateParameter("lngFKPayrollGroup:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployee.FKPayrollGroup))

            ' A new ID is made only when PKEmployee is below 1 and ID is empty. And and Or do not
            ' short-circuit, so both comparisons are evaluated. Comparing a Nothing string with ""
            ' gives True in VB, so a Nothing ID does not throw. Examples: PKEmployee 0 with ID
            ' Nothing gets a GUID, and PKEmployee 0 with ID "" gets a GUID. PKEmployee 0 with ID
            ' "abc" keeps "abc", and PKEmployee 7 with ID "" keeps "".
            If vobjEmployee.PKEmployee < 1 And _
               (vobjEmployee.ID Is Nothing Or vobjEmployee.ID = "") Then
                ' Guid.NewGuid().ToString() uses the default hyphenated form: 32 hex digits plus 4
                ' hyphens, exactly the 36 characters declared for strID. The GUID is written onto
                ' vobjEmployee.ID, so the object holds the same value that is bound.
                vobjEmployee.ID = System.Guid.NewGuid().ToString()
            End If
            ' When PKEmployee is 1 or more, ID is bound as it stands, without the Nothing-to-""
            ' step the other text fields get. The value sent is exactly the one the object already
            ' held.
            .Parameters.Append(.CreateParameter("strID:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 36, vobjEmployee.ID))

        End With

        ' Return True leaves before the LocalError label, so the handler below runs only when an
        ' error has jumped there.
        Return True

LocalError:
        With Err()
            ' Errors whose Source is this assembly's name are relabelled with this method's
            ' qualified name, so the message shows where they came from. A null reference from
            ' reading vobjEmployee is one example. Errors from ADO or other components keep their
            ' own Source.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendEmployeeQueryParams"
            End If
            ' Raise throws again with the same number and description, so the caller receives the
            ' error rather than a False result. Because this runs inside the active handler, the
            ' error leaves the method instead of going back to LocalError.
            .Raise(.Number, .Source, .Description)
        End With
        Exit Function

    End Function

End Class
