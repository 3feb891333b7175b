' Copies each row of an ADO recordset into a new employee collection, one object per row, with
' each column assigned to the property whose name matches it once the type prefix is dropped. The
' walk starts at the first row and runs to EOF, taking a fresh item from the collection's Add for
' every row and filling it one column at a time. A NULL column gets a fixed default chosen by its
' prefix: -1 for lng, False for bln, an empty string for str, 0 for dbl and #1/1/1800# for dtm.
' The filled collection goes back through rcol, and the Boolean result says whether any row was
' walked. An error for a column the recordset lacks is skipped; any other error is raised again,
' with its source renamed to this method when it carried the application title.
Option Strict Off
Option Explicit On
Imports GALNETECDA
Imports GalneRen
Imports ADODB
Imports ADODB.ErrorValueEnum

Partial Public Class clsQTACBL

    ''' <summary>
    ''' Both parameters are ByRef. The caller's recordset is left positioned at EOF after a normal
    ''' run. rcol is replaced by a newly built collection, and only on the normal exit path, so an
    ''' error raised part way through leaves the caller's rcol exactly as it was passed in. With
    ''' Option Strict Off, each Field.Value (an Object) is converted to the property's type at run
    ''' time, so no explicit casts appear below.
    ''' </summary>
    Private Function CopyRstToCollForEmployee(ByRef rst As ADODB.Recordset, ByRef rcol As clsEmployees) As Boolean
        'Added 20070524
        On Error GoTo PROC_ERR

        ' The collection is built in this local variable and handed to rcol only after the loop
        ' finishes. If the handler raises an error in the middle of a row, the half-filled
        ' collection is dropped and never reaches the caller.
        Dim col As clsEmployees
        Dim objItem As clsEmployee

        ' A fresh collection is created on every call, so rows from an earlier call never mix with
        ' this result, even when the caller passes the same rcol variable again.
        col = New clsEmployees
        objItem = New clsEmployee
        ' Every Fields lookup, move and BOF/EOF test below works on rst through this With block.
        ' The caller's recordset object itself is moved; the code never clones it.
        With rst
            If Not .BOF Then
                ' Rewinding to the first row means all rows are copied, whatever position the
                ' caller left the cursor at.
                .MoveFirst()
                ' MoveNext at the end of the body is the only thing that advances the cursor.
                ' Without it EOF would never turn True and the loop would add items for the same
                ' row without end.
                Do While Not .EOF
                    ' The object filled in the rest of this pass is the one returned by col.Add.
                    ' This method holds no other reference to it after the next row begins.
                    objItem = col.Add("")

                    ' Each column is tested with IsDBNull before it is read. Assigning
                    ' DBNull.Value straight to a numeric, Boolean or date property fails at run
                    ' time even with Option Strict Off. The check turns that failure into the
                    ' prefix default instead.
                    If IsDBNull(.Fields("lngPKEmployee").Value) Then
                        objItem.PKEmployee = -1
                    Else
                        ' Example for a key column: a row holding 345 gives PKEmployee = 345, and
                        ' a NULL gives -1. Code that later looks employees up by this key must
                        ' treat -1 as no key rather than as a row.
                        objItem.PKEmployee = .Fields("lngPKEmployee").Value
                    End If
                    ' The test and the read both index Fields by name, so each column is looked up
                    ' twice per row. A name the recordset does not contain raises
                    ' adErrItemNotFound at the IsDBNull test, and PROC_ERR then resumes execution
                    ' at the statement after that test.
                    If IsDBNull(.Fields("lngFKCompany").Value) Then
                        objItem.FKCompany = -1
                    Else
                        objItem.FKCompany = .Fields("lngFKCompany").Value
                    End If
                    ' Any value that is present is copied as read. Nothing here checks that a key
                    ' points at an existing row in another table.
                    If IsDBNull(.Fields("lngFKBankAccount").Value) Then
                        objItem.FKBankAccount = -1
                    Else
                        objItem.FKBankAccount = .Fields("lngFKBankAccount").Value
                    End If
                    ' Example of independent columns: lngFKDivision NULL and lngFKDepartment 12
                    ' gives FKDivision = -1 and FKDepartment = 12. One NULL never affects a
                    ' neighbouring column.
                    If IsDBNull(.Fields("lngFKDivision").Value) Then
                        objItem.FKDivision = -1
                    Else
                        objItem.FKDivision = .Fields("lngFKDivision").Value
                    End If
                    If IsDBNull(.Fields("lngFKDepartment").Value) Then
                        objItem.FKDepartment = -1
                    Else
                        objItem.FKDepartment = .Fields("lngFKDepartment").Value
                    End If
                    ' The default depends only on the lng prefix, not on what the property means
                    ' later. A missing location therefore reads the same as a missing division or
                    ' company.
                    If IsDBNull(.Fields("lngFKLocation").Value) Then
                        objItem.FKLocation = -1
                    Else
                        objItem.FKLocation = .Fields("lngFKLocation").Value
                    End If
                    ' The FKLU columns follow the same -1 rule. After the copy, a lookup key
                    ' stored as NULL cannot be told apart from one stored as -1.
                    If IsDBNull(.Fields("lngFKLUTitle").Value) Then
                        objItem.FKLUTitle = -1
                    Else
                        objItem.FKLUTitle = .Fields("lngFKLUTitle").Value
                    End If
                    If IsDBNull(.Fields("lngFKLUNICode").Value) Then
                        objItem.FKLUNICode = -1
                    Else
                        objItem.FKLUNICode = .Fields("lngFKLUNICode").Value
                    End If
                    If IsDBNull(.Fields("lngFKLUPayrollStatus").Value) Then
                        objItem.FKLUPayrollStatus = -1
                    Else
                        objItem.FKLUPayrollStatus = .Fields("lngFKLUPayrollStatus").Value
                    End If
                    If IsDBNull(.Fields("lngFKLUPaymentMethod").Value) Then
                        objItem.FKLUPaymentMethod = -1
                    Else
                        objItem.FKLUPaymentMethod = .Fields("lngFKLUPaymentMethod").Value
                    End If
                    If IsDBNull(.Fields("lngFKLUVPDBName").Value) Then
                        objItem.FKLUVPDBName = -1
                    Else
                        objItem.FKLUVPDBName = .Fields("lngFKLUVPDBName").Value
                    End If
                    ' For bln columns, NULL becomes False. After the copy, a NULL flag and a
                    ' stored False look the same, so no caller can recover whether the flag was
                    ' ever set.
                    If IsDBNull(.Fields("blnRecLock").Value) Then
                        objItem.RecLock = False
                    Else
                        objItem.RecLock = .Fields("blnRecLock").Value
                    End If
                    ' If the provider returns a number instead of a Boolean for a bit column, the
                    ' implicit conversion maps 0 to False and any other number to True.
                    If IsDBNull(.Fields("blnQPayMode").Value) Then
                        objItem.QPayMode = False
                    Else
                        objItem.QPayMode = .Fields("blnQPayMode").Value
                    End If
                    ' For str columns, NULL becomes an empty string. The text is passed on
                    ' unchanged, with no trimming, case change or length check, so a stored empty
                    ' string and a NULL read the same afterwards.
                    If IsDBNull(.Fields("strStaffNo").Value) Then
                        objItem.StaffNo = ""
                    Else
                        objItem.StaffNo = .Fields("strStaffNo").Value
                    End If
                    If IsDBNull(.Fields("strCostCode").Value) Then
                        objItem.CostCode = ""
                    Else
                        objItem.CostCode = .Fields("strCostCode").Value
                    End If
                    ' Surname and forenames are kept as separate properties. No full name is put
                    ' together here, so any display order is left to the consumer.
                    If IsDBNull(.Fields("strSurname").Value) Then
                        objItem.Surname = ""
                    Else
                        objItem.Surname = .Fields("strSurname").Value
                    End If
                    If IsDBNull(.Fields("strForenames").Value) Then
                        objItem.Forenames = ""
                    Else
                        objItem.Forenames = .Fields("strForenames").Value
                    End If
                    If IsDBNull(.Fields("strSalutation").Value) Then
                        objItem.Salutation = ""
                    Else
                        objItem.Salutation = .Fields("strSalutation").Value
                    End If
                    ' This number-coded column also collapses NULL to -1. Code that switches on
                    ' the stored codes needs a branch for -1 as well.
                    If IsDBNull(.Fields("lngGender").Value) Then
                        objItem.Gender = -1
                    Else
                        objItem.Gender = .Fields("lngGender").Value
                    End If

                    ' The e-mail address is copied as plain text. Its format is not checked, and a
                    ' NULL becomes an empty string.
                    If IsDBNull(.Fields("strEmailAddress").Value) Then
                        objItem.EmailAddress = ""
                    Else
                        objItem.EmailAddress = .Fields("strEmailAddress").Value
                    End If

                    ' The four address lines are read on their own. A NULL Address2 beside a
                    ' filled Address3 leaves an empty line in the middle, and nothing here closes
                    ' that gap.
                    If IsDBNull(.Fields("strAddress1").Value) Then
                        objItem.Address1 = ""
                    Else
                        objItem.Address1 = .Fields("strAddress1").Value
                    End If
                    If IsDBNull(.Fields("strAddress2").Value) Then
                        objItem.Address2 = ""
                    Else
                        objItem.Address2 = .Fields("strAddress2").Value
                    End If
                    If IsDBNull(.Fields("strAddress3").Value) Then
                        objItem.Address3 = ""
                    Else
                        objItem.Address3 = .Fields("strAddress3").Value
                    End If
                    If IsDBNull(.Fields("strAddress4").Value) Then
                        objItem.Address4 = ""
                    Else
                        objItem.Address4 = .Fields("strAddress4").Value
                    End If
                    If IsDBNull(.Fields("strPostcode").Value) Then
                        objItem.Postcode = ""
                    Else
                        objItem.Postcode = .Fields("strPostcode").Value
                    End If

                    ' A second phone column is read much further down. Each one is handled on its
                    ' own, with no fallback from one to the other.
                    If IsDBNull(.Fields("strPhoneNumber").Value) Then
                        objItem.PhoneNumber = ""
                    Else
                        objItem.PhoneNumber = .Fields("strPhoneNumber").Value
                    End If

                    If IsDBNull(.Fields("lngMaritalStatus").Value) Then
                        objItem.MaritalStatus = -1
                    Else
                        objItem.MaritalStatus = .Fields("lngMaritalStatus").Value
                    End If
                    ' NULL dates become #1/1/1800#, not Nothing. A consumer testing for "no date"
                    ' has to compare against that exact value. Example: dtmDOB NULL gives DOB =
                    ' #1/1/1800#, and a stored date comes through unchanged.
                    If IsDBNull(.Fields("dtmDOB").Value) Then
                        objItem.DOB = #1/1/1800#
                    Else
                        objItem.DOB = .Fields("dtmDOB").Value
                    End If
                    If IsDBNull(.Fields("dtmJoinDate").Value) Then
                        objItem.JoinDate = #1/1/1800#
                    Else
                        objItem.JoinDate = .Fields("dtmJoinDate").Value
                    End If
                    ' The default date is far in the past, so a NULL leave date would pass a test
                    ' such as LeaveDate < PayDate. Code comparing these dates has to rule out the
                    ' default first.
                    If IsDBNull(.Fields("dtmLeaveDate").Value) Then
                        objItem.LeaveDate = #1/1/1800#
                    Else
                        objItem.LeaveDate = .Fields("dtmLeaveDate").Value
                    End If
                    If IsDBNull(.Fields("blnDirector").Value) Then
                        objItem.Director = False
                    Else
                        objItem.Director = .Fields("blnDirector").Value
                    End If
                    ' Each flag and its date are read as separate columns. Director can be True
                    ' while DirectorDate holds the 1800 default, because no consistency is
                    ' enforced here.
                    If IsDBNull(.Fields("dtmDirectorDate").Value) Then
                        objItem.DirectorDate = #1/1/1800#
                    Else
                        objItem.DirectorDate = .Fields("dtmDirectorDate").Value
                    End If
                    If IsDBNull(.Fields("blnApplyDirectorNIRules").Value) Then
                        objItem.ApplyDirectorNIRules = False
                    Else
                        objItem.ApplyDirectorNIRules = .Fields("blnApplyDirectorNIRules").Value
                    End If
                    If IsDBNull(.Fields("blnClearDirectorBFNI").Value) Then
                        objItem.ClearDirectorBFNI = False
                    Else
                        objItem.ClearDirectorBFNI = .Fields("blnClearDirectorBFNI").Value
                    End If
                    ' The tax code is copied as a string exactly as read. It is not parsed or
                    ' validated, so an empty string is what callers see for a NULL.
                    If IsDBNull(.Fields("strCurTaxCode").Value) Then
                        objItem.CurTaxCode = ""
                    Else
                        objItem.CurTaxCode = .Fields("strCurTaxCode").Value
                    End If
                    If IsDBNull(.Fields("blnCumulativeTaxBasis").Value) Then
                        objItem.CumulativeTaxBasis = False
                    Else
                        objItem.CumulativeTaxBasis = .Fields("blnCumulativeTaxBasis").Value
                    End If
                    ' This calculation selector defaults to -1 when NULL. That is a value outside
                    ' whatever codes the column normally stores, so callers have to handle it
                    ' themselves.
                    If IsDBNull(.Fields("lngCalculationType").Value) Then
                        objItem.CalculationType = -1
                    Else
                        objItem.CalculationType = .Fields("lngCalculationType").Value
                    End If
                    If IsDBNull(.Fields("strNINumber").Value) Then
                        objItem.NINumber = ""
                    Else
                        objItem.NINumber = .Fields("strNINumber").Value
                    End If
                    If IsDBNull(.Fields("blnNIHoliday").Value) Then
                        objItem.NIHoliday = False
                    Else
                        objItem.NIHoliday = .Fields("blnNIHoliday").Value
                    End If
                    If IsDBNull(.Fields("blnNICodeChanged").Value) Then
                        objItem.NICodeChanged = False
                    Else
                        objItem.NICodeChanged = .Fields("blnNICodeChanged").Value
                    End If
                    If IsDBNull(.Fields("blnProRataFirstPayment").Value) Then
                        objItem.ProRataFirstPayment = False
                    Else
                        objItem.ProRataFirstPayment = .Fields("blnProRataFirstPayment").Value
                    End If
                    If IsDBNull(.Fields("lngProRataCalculationType").Value) Then
                        objItem.ProRataCalculationType = -1
                    Else
                        objItem.ProRataCalculationType = .Fields("lngProRataCalculationType").Value
                    End If
                    ' For dbl columns, NULL becomes 0, so a missing amount cannot be told apart
                    ' from a true zero in any later sum. Example: dblProRataDaysWorked NULL gives
                    ' 0, and 2.5 gives 2.5.
                    If IsDBNull(.Fields("dblProRataDaysWorked").Value) Then
                        objItem.ProRataDaysWorked = 0
                    Else
                        objItem.ProRataDaysWorked = .Fields("dblProRataDaysWorked").Value
                    End If
                    ' A NULL pay rate reads as 0. Any product taken with it is then 0 rather than
                    ' an error, which hides the missing value from later arithmetic.
                    If IsDBNull(.Fields("dblPayRate").Value) Then
                        objItem.PayRate = 0
                    Else
                        objItem.PayRate = .Fields("dblPayRate").Value
                    End If
                    If IsDBNull(.Fields("blnSalaried").Value) Then
                        objItem.Salaried = False
                    Else
                        objItem.Salaried = .Fields("blnSalaried").Value
                    End If
                    ' The pay date follows the date rule above, so a row never paid carries
                    ' #1/1/1800# here.
                    If IsDBNull(.Fields("dtmPayDate").Value) Then
                        objItem.PayDate = #1/1/1800#
                    Else
                        objItem.PayDate = .Fields("dtmPayDate").Value
                    End If
                    If IsDBNull(.Fields("dblStdHours").Value) Then
                        objItem.StdHours = 0
                    Else
                        objItem.StdHours = .Fields("dblStdHours").Value
                    End If
                    If IsDBNull(.Fields("blnPayOvertime").Value) Then
                        objItem.PayOvertime = False
                    Else
                        objItem.PayOvertime = .Fields("blnPayOvertime").Value
                    End If
                    If IsDBNull(.Fields("blnStudentLoan").Value) Then
                        objItem.StudentLoan = False
                    Else
                        objItem.StudentLoan = .Fields("blnStudentLoan").Value
                    End If
                    ' The columns with the WM suffix are lng and default to -1 when NULL. Period
                    ' arithmetic that adds or subtracts from them has to check for -1 first.
                    If IsDBNull(.Fields("lngCurTaxPeriodWM").Value) Then
                        objItem.CurTaxPeriodWM = -1
                    Else
                        objItem.CurTaxPeriodWM = .Fields("lngCurTaxPeriodWM").Value
                    End If
                    If IsDBNull(.Fields("lngCurTaxAtWM").Value) Then
                        objItem.CurTaxAtWM = -1
                    Else
                        objItem.CurTaxAtWM = .Fields("lngCurTaxAtWM").Value
                    End If
                    If IsDBNull(.Fields("lngLastPayWM").Value) Then
                        objItem.LastPayWM = -1
                    Else
                        objItem.LastPayWM = .Fields("lngLastPayWM").Value
                    End If
                    If IsDBNull(.Fields("lngLastTaxWM").Value) Then
                        objItem.LastTaxWM = -1
                    Else
                        objItem.LastTaxWM = .Fields("lngLastTaxWM").Value
                    End If
                    If IsDBNull(.Fields("lngLastPayStatus").Value) Then
                        objItem.LastPayStatus = -1
                    Else
                        objItem.LastPayStatus = .Fields("lngLastPayStatus").Value
                    End If
                    ' Each of these columns is read on its own. SSPAllowed can be True while
                    ' SSPStartDate stays at the 1800 default.
                    If IsDBNull(.Fields("blnSSPAllowed").Value) Then
                        objItem.SSPAllowed = False
                    Else
                        objItem.SSPAllowed = .Fields("blnSSPAllowed").Value
                    End If
                    If IsDBNull(.Fields("dtmSSPStartDate").Value) Then
                        objItem.SSPStartDate = #1/1/1800#
                    Else
                        objItem.SSPStartDate = .Fields("dtmSSPStartDate").Value
                    End If
                    If IsDBNull(.Fields("lngSSPQualifyingDays").Value) Then
                        objItem.SSPQualifyingDays = -1
                    Else
                        objItem.SSPQualifyingDays = .Fields("lngSSPQualifyingDays").Value
                    End If
                    If IsDBNull(.Fields("blnHolidayHours").Value) Then
                        objItem.HolidayHours = False
                    Else
                        objItem.HolidayHours = .Fields("blnHolidayHours").Value
                    End If
                    ' Allowance and taken amounts are copied raw and no balance is worked out
                    ' here. Example: allowance 20 and taken NULL gives HolsAllowance 20 and
                    ' HolsTaken 0, so any remainder a caller computes would be 20.
                    If IsDBNull(.Fields("dblHolsAllowance").Value) Then
                        objItem.HolsAllowance = 0
                    Else
                        objItem.HolsAllowance = .Fields("dblHolsAllowance").Value
                    End If
                    If IsDBNull(.Fields("dblHolsTaken").Value) Then
                        objItem.HolsTaken = 0
                    Else
                        objItem.HolsTaken = .Fields("dblHolsTaken").Value
                    End If
                    If IsDBNull(.Fields("dblHolidayGPPer").Value) Then
                        objItem.HolidayGPPer = 0
                    Else
                        objItem.HolidayGPPer = .Fields("dblHolidayGPPer").Value
                    End If
                    If IsDBNull(.Fields("blnPensWks").Value) Then
                        objItem.PensWks = False
                    Else
                        objItem.PensWks = .Fields("blnPensWks").Value
                    End If
                    ' Both amounts fall back to 0 when NULL, so a row with no figures entered
                    ' looks the same as one with zero pay and zero tax recorded.
                    If IsDBNull(.Fields("dblP45GP").Value) Then
                        objItem.P45GP = 0
                    Else
                        objItem.P45GP = .Fields("dblP45GP").Value
                    End If
                    If IsDBNull(.Fields("dblP45Tax").Value) Then
                        objItem.P45Tax = 0
                    Else
                        objItem.P45Tax = .Fields("dblP45Tax").Value
                    End If
                    If IsDBNull(.Fields("blnPaid").Value) Then
                        objItem.Paid = False
                    Else
                        objItem.Paid = .Fields("blnPaid").Value
                    End If
                    If IsDBNull(.Fields("blnIR35").Value) Then
                        objItem.IR35 = False
                    Else
                        objItem.IR35 = .Fields("blnIR35").Value
                    End If

                    ' Free-text notes are copied whole. Whatever length the column returns is
                    ' passed to the property unchanged.
                    If IsDBNull(.Fields("strNotes").Value) Then
                        objItem.Notes = ""
                    Else
                        objItem.Notes = .Fields("strNotes").Value
                    End If
                    ' The locking columns are three separate reads. Locked can be True while
                    ' LockedDate is the 1800 default and LockedBy is empty, because nothing ties
                    ' them together here.
                    If IsDBNull(.Fields("blnLocked").Value) Then
                        objItem.Locked = False
                    Else
                        objItem.Locked = .Fields("blnLocked").Value
                    End If
                    If IsDBNull(.Fields("dtmLockedDate").Value) Then
                        objItem.LockedDate = #1/1/1800#
                    Else
                        objItem.LockedDate = .Fields("dtmLockedDate").Value
                    End If
                    If IsDBNull(.Fields("strLockedBy").Value) Then
                        objItem.LockedBy = ""
                    Else
                        objItem.LockedBy = .Fields("strLockedBy").Value
                    End If
                    ' The creation and modification stamps are read only. This method never
                    ' updates them, so copying rows leaves the stored audit dates as they were.
                    If IsDBNull(.Fields("dtmCreationDate").Value) Then
                        objItem.CreationDate = #1/1/1800#
                    Else
                        objItem.CreationDate = .Fields("dtmCreationDate").Value
                    End If
                    If IsDBNull(.Fields("dtmModificationDate").Value) Then
                        objItem.ModificationDate = #1/1/1800#
                    Else
                        objItem.ModificationDate = .Fields("dtmModificationDate").Value
                    End If
                    If IsDBNull(.Fields("lngStartPayWM").Value) Then
                        objItem.StartPayWM = -1
                    Else
                        objItem.StartPayWM = .Fields("lngStartPayWM").Value
                    End If

                    ' The salary reads as 0 when NULL, the same as the pay rate, so a salaried
                    ' flag set to True does not guarantee a non-zero salary.
                    If IsDBNull(.Fields("dblSalary").Value) Then
                        objItem.Salary = 0
                    Else
                        objItem.Salary = .Fields("dblSalary").Value
                    End If
                    ' This reference is held as text and copied as is. A NULL gives an empty
                    ' string rather than a numeric default.
                    If IsDBNull(.Fields("strIRPRNumber").Value) Then
                        objItem.IRPRNumber = ""
                    Else
                        objItem.IRPRNumber = .Fields("strIRPRNumber").Value
                    End If
                    If IsDBNull(.Fields("lngNoWeeksSSP").Value) Then
                        objItem.NoWeeksSSP = -1
                    Else
                        objItem.NoWeeksSSP = .Fields("lngNoWeeksSSP").Value
                    End If
                    If IsDBNull(.Fields("dtmLastPIWDate").Value) Then
                        objItem.LastPIWDate = #1/1/1800#
                    Else
                        objItem.LastPIWDate = .Fields("dtmLastPIWDate").Value
                    End If
                    If IsDBNull(.Fields("blnHolCreditsChanged").Value) Then
                        objItem.HolCreditsChanged = False
                    Else
                        objItem.HolCreditsChanged = .Fields("blnHolCreditsChanged").Value
                    End If
                    If IsDBNull(.Fields("blnHolDaysChanged").Value) Then
                        objItem.HolDaysChanged = False
                    Else
                        objItem.HolDaysChanged = .Fields("blnHolDaysChanged").Value
                    End If
                    If IsDBNull(.Fields("blnRecalcHolCredits").Value) Then
                        objItem.RecalcHolCredits = False
                    Else
                        objItem.RecalcHolCredits = .Fields("blnRecalcHolCredits").Value
                    End If
                    ' The brought-forward and carried-forward holiday figures are copied as six
                    ' plain values. No totals are formed, so BF accrued 3 with CF accrued NULL
                    ' gives 3 and 0.
                    If IsDBNull(.Fields("dblBFHolidayCreditsAccrued").Value) Then
                        objItem.BFHolidayCreditsAccrued = 0
                    Else
                        objItem.BFHolidayCreditsAccrued = .Fields("dblBFHolidayCreditsAccrued").Value
                    End If
                    If IsDBNull(.Fields("dblCFHolidayCreditsAccrued").Value) Then
                        objItem.CFHolidayCreditsAccrued = 0
                    Else
                        objItem.CFHolidayCreditsAccrued = .Fields("dblCFHolidayCreditsAccrued").Value
                    End If
                    If IsDBNull(.Fields("dblBFHolidayCreditsTaken").Value) Then
                        objItem.BFHolidayCreditsTaken = 0
                    Else
                        objItem.BFHolidayCreditsTaken = .Fields("dblBFHolidayCreditsTaken").Value
                    End If
                    If IsDBNull(.Fields("dblCFHolidayCreditsTaken").Value) Then
                        objItem.CFHolidayCreditsTaken = 0
                    Else
                        objItem.CFHolidayCreditsTaken = .Fields("dblCFHolidayCreditsTaken").Value
                    End If
                    If IsDBNull(.Fields("dblBFHolidayCreditsAdjustment").Value) Then
                        objItem.BFHolidayCreditsAdjustment = 0
                    Else
                        objItem.BFHolidayCreditsAdjustment = .Fields("dblBFHolidayCreditsAdjustment").Value
                    End If
                    If IsDBNull(.Fields("dblCFHolidayCreditsAdjustment").Value) Then
                        objItem.CFHolidayCreditsAdjustment = 0
                    Else
                        objItem.CFHolidayCreditsAdjustment = .Fields("dblCFHolidayCreditsAdjustment").Value
                    End If
                    ' This start date and the stop date further down are independent columns. With
                    ' both NULL, both hold the 1800 default, which gives a zero-length span if the
                    ' two are compared.
                    If IsDBNull(.Fields("dtmStudentLoanStartDate").Value) Then
                        objItem.StudentLoanStartDate = #1/1/1800#
                    Else
                        objItem.StudentLoanStartDate = .Fields("dtmStudentLoanStartDate").Value
                    End If
                    ' The pay frequency key follows the -1 rule. Pay-period logic that reads
                    ' FKLUPayFrequency must handle -1 when the column was empty.
                    If IsDBNull(.Fields("lngFKLUPayFrequency").Value) Then
                        objItem.FKLUPayFrequency = -1
                    Else
                        objItem.FKLUPayFrequency = .Fields("lngFKLUPayFrequency").Value
                    End If
                    If IsDBNull(.Fields("lngCityEmployeeCode").Value) Then
                        objItem.CityEmployeeCode = -1
                    Else
                        objItem.CityEmployeeCode = .Fields("lngCityEmployeeCode").Value
                    End If
                    ' The three printed flags are separate columns. Any one can be True while the
                    ' others are False, and a NULL reads as not printed.
                    If IsDBNull(.Fields("blnP14P60Printed").Value) Then
                        objItem.P14P60Printed = False
                    Else
                        objItem.P14P60Printed = .Fields("blnP14P60Printed").Value
                    End If
                    If IsDBNull(.Fields("blnIRRemittancePrinted").Value) Then
                        objItem.IRRemittancePrinted = False
                    Else
                        objItem.IRRemittancePrinted = .Fields("blnIRRemittancePrinted").Value
                    End If
                    If IsDBNull(.Fields("blnP60Printed").Value) Then
                        objItem.P60Printed = False
                    Else
                        objItem.P60Printed = .Fields("blnP60Printed").Value
                    End If
                    ' This column is copied as plain text like every other str column. No
                    ' conversion or masking happens on the way into the object.
                    If IsDBNull(.Fields("strEmailPassword").Value) Then
                        objItem.EmailPassword = ""
                    Else
                        objItem.EmailPassword = .Fields("strEmailPassword").Value
                    End If
                    ' The payment type defaults to -1 and the next column to False. Each is read
                    ' from its own column, with no cross-check between them.
                    If IsDBNull(.Fields("lngPaymentType").Value) Then
                        objItem.PaymentType = -1
                    Else
                        objItem.PaymentType = .Fields("lngPaymentType").Value
                    End If
                    If IsDBNull(.Fields("blnFurtherPaymentToBeMade").Value) Then
                        objItem.FurtherPaymentToBeMade = False
                    Else
                        objItem.FurtherPaymentToBeMade = .Fields("blnFurtherPaymentToBeMade").Value
                    End If
                    If IsDBNull(.Fields("blnP38Sdeclaration").Value) Then
                        objItem.P38Sdeclaration = False
                    Else
                        objItem.P38Sdeclaration = .Fields("blnP38Sdeclaration").Value
                    End If
                    ' The entered date uses the 1800 default. The correlation ID, status and error
                    ' text that follow are independent str columns, each becoming an empty string
                    ' when NULL.
                    If IsDBNull(.Fields("dtmP45EnteredDate").Value) Then
                        objItem.P45EnteredDate = #1/1/1800#
                    Else
                        objItem.P45EnteredDate = .Fields("dtmP45EnteredDate").Value
                    End If
                    If IsDBNull(.Fields("strP451CorrelationID").Value) Then
                        objItem.P451CorrelationID = ""
                    Else
                        objItem.P451CorrelationID = .Fields("strP451CorrelationID").Value
                    End If
                    If IsDBNull(.Fields("strP451Status").Value) Then
                        objItem.P451Status = ""
                    Else
                        objItem.P451Status = .Fields("strP451Status").Value
                    End If
                    ' A flag marks that a submission is due, while its correlation, status and
                    ' error text are separate columns. Clearing one of them in the database does
                    ' not clear the others in this object.
                    If IsDBNull(.Fields("blnWNUDue").Value) Then
                        objItem.WNUDue = False
                    Else
                        objItem.WNUDue = .Fields("blnWNUDue").Value
                    End If
                    If IsDBNull(.Fields("strWNUCorrelationID").Value) Then
                        objItem.WNUCorrelationID = ""
                    Else
                        objItem.WNUCorrelationID = .Fields("strWNUCorrelationID").Value
                    End If
                    If IsDBNull(.Fields("strWNUStatus").Value) Then
                        objItem.WNUStatus = ""
                    Else
                        objItem.WNUStatus = .Fields("strWNUStatus").Value
                    End If

                    ' The five user flags are plain bln columns read one after another. Each NULL
                    ' becomes False independently.
                    If IsDBNull(.Fields("blnUserDefinedFlag1").Value) Then
                        objItem.UserDefinedFlag1 = False
                    Else
                        objItem.UserDefinedFlag1 = .Fields("blnUserDefinedFlag1").Value
                    End If
                    If IsDBNull(.Fields("blnUserDefinedFlag2").Value) Then
                        objItem.UserDefinedFlag2 = False
                    Else
                        objItem.UserDefinedFlag2 = .Fields("blnUserDefinedFlag2").Value
                    End If
                    If IsDBNull(.Fields("blnUserDefinedFlag3").Value) Then
                        objItem.UserDefinedFlag3 = False
                    Else
                        objItem.UserDefinedFlag3 = .Fields("blnUserDefinedFlag3").Value
                    End If
                    If IsDBNull(.Fields("blnUserDefinedFlag4").Value) Then
                        objItem.UserDefinedFlag4 = False
                    Else
                        objItem.UserDefinedFlag4 = .Fields("blnUserDefinedFlag4").Value
                    End If
                    If IsDBNull(.Fields("blnUserDefinedFlag5").Value) Then
                        objItem.UserDefinedFlag5 = False
                    Else
                        objItem.UserDefinedFlag5 = .Fields("blnUserDefinedFlag5").Value
                    End If
                    ' The new tax code, its basis flag and its effective date are three columns. A
                    ' code without a date yields the 1800 default for NewTaxCodeEffectiveDate.
                    If IsDBNull(.Fields("strNewTaxCode").Value) Then
                        objItem.NewTaxCode = ""
                    Else
                        objItem.NewTaxCode = .Fields("strNewTaxCode").Value
                    End If
                    If IsDBNull(.Fields("blnNewTaxCodeTaxBasis").Value) Then
                        objItem.NewTaxCodeTaxBasis = False
                    Else
                        objItem.NewTaxCodeTaxBasis = .Fields("blnNewTaxCodeTaxBasis").Value
                    End If
                    If IsDBNull(.Fields("dtmNewTaxCodeEffectiveDate").Value) Then
                        objItem.NewTaxCodeEffectiveDate = #1/1/1800#
                    Else
                        objItem.NewTaxCodeEffectiveDate = .Fields("dtmNewTaxCodeEffectiveDate").Value
                    End If
                    If IsDBNull(.Fields("dtmSLoanStopDate").Value) Then
                        objItem.SLoanStopDate = #1/1/1800#
                    Else
                        objItem.SLoanStopDate = .Fields("dtmSLoanStopDate").Value
                    End If
                    ' The error texts are read after the status columns, but the order does not
                    ' matter. No block depends on one read earlier.
                    If IsDBNull(.Fields("strP451Error").Value) Then
                        objItem.P451Error = ""
                    Else
                        objItem.P451Error = .Fields("strP451Error").Value
                    End If
                    If IsDBNull(.Fields("strWNUError").Value) Then
                        objItem.WNUError = ""
                    Else
                        objItem.WNUError = .Fields("strWNUError").Value
                    End If
                    ' The previous staff number is kept beside StaffNo as separate text. Nothing
                    ' here links the two or checks that they differ.
                    If IsDBNull(.Fields("strOldStaffNo").Value) Then
                        objItem.OldStaffNo = ""
                    Else
                        objItem.OldStaffNo = .Fields("strOldStaffNo").Value
                    End If
                    ' This reference is stored in a dbl column and copied as a number. A NULL
                    ' becomes 0, and any leading zeros a caller expects are not part of the value.
                    If IsDBNull(.Fields("dblSubContractorUTR").Value) Then
                        objItem.SubContractorUTR = 0
                    Else
                        objItem.SubContractorUTR = .Fields("dblSubContractorUTR").Value
                    End If
                    If IsDBNull(.Fields("strTradingName").Value) Then
                        objItem.TradingName = ""
                    Else
                        objItem.TradingName = .Fields("strTradingName").Value
                    End If
                    ' The registration and verification numbers are text columns. Unlike the dbl
                    ' reference above, a NULL here becomes an empty string, not 0.
                    If IsDBNull(.Fields("strCompanyRegistrationNumber").Value) Then
                        objItem.CompanyRegistrationNumber = ""
                    Else
                        objItem.CompanyRegistrationNumber = .Fields("strCompanyRegistrationNumber").Value
                    End If
                    If IsDBNull(.Fields("strSubcontractorVerificationNumber").Value) Then
                        objItem.SubcontractorVerificationNumber = ""
                    Else
                        objItem.SubcontractorVerificationNumber = .Fields("strSubcontractorVerificationNumber").Value
                    End If
                    ' The tax treatment and business type selectors default to -1. The group that
                    ' follows mixes dbl, str and bln columns, each with its own prefix default.
                    If IsDBNull(.Fields("lngTaxTreatment").Value) Then
                        objItem.TaxTreatment = -1
                    Else
                        objItem.TaxTreatment = .Fields("lngTaxTreatment").Value
                    End If
                    If IsDBNull(.Fields("strCISCorrelationID").Value) Then
                        objItem.CISCorrelationID = ""
                    Else
                        objItem.CISCorrelationID = .Fields("strCISCorrelationID").Value
                    End If
                    If IsDBNull(.Fields("strCISStatus").Value) Then
                        objItem.CISStatus = ""
                    Else
                        objItem.CISStatus = .Fields("strCISStatus").Value
                    End If
                    If IsDBNull(.Fields("strCISError").Value) Then
                        objItem.CISError = ""
                    Else
                        objItem.CISError = .Fields("strCISError").Value
                    End If
                    If IsDBNull(.Fields("lngBusinessType").Value) Then
                        objItem.BusinessType = -1
                    Else
                        objItem.BusinessType = .Fields("lngBusinessType").Value
                    End If
                    ' This dbl reference is handled like the subcontractor one: a NULL gives 0.
                    If IsDBNull(.Fields("dblPartnershipUTR").Value) Then
                        objItem.PartnershipUTR = 0
                    Else
                        objItem.PartnershipUTR = .Fields("dblPartnershipUTR").Value
                    End If
                    If IsDBNull(.Fields("strPartnershipName").Value) Then
                        objItem.PartnershipName = ""
                    Else
                        objItem.PartnershipName = .Fields("strPartnershipName").Value
                    End If
                    If IsDBNull(.Fields("blnP6Details").Value) Then
                        objItem.P6Details = False
                    Else
                        objItem.P6Details = .Fields("blnP6Details").Value
                    End If
                    If IsDBNull(.Fields("blnSubcontractor").Value) Then
                        objItem.Subcontractor = False
                    Else
                        objItem.Subcontractor = .Fields("blnSubcontractor").Value
                    End If
                    ' Column names must match the spelling written here exactly. A name the
                    ' recordset lacks raises an item-not-found error that PROC_ERR swallows, so a
                    ' mistyped name produces no error at all.
                    If IsDBNull(.Fields("strHRVerificatioNo").Value) Then
                        objItem.HRVerificatioNo = ""
                    Else
                        objItem.HRVerificatioNo = .Fields("strHRVerificatioNo").Value
                    End If
                    ' Both received dates default to #1/1/1800#. A caller deciding whether a form
                    ' arrived has to compare against that value, not against Nothing.
                    If IsDBNull(.Fields("dtmP453Received").Value) Then
                        objItem.P453Received = #1/1/1800#
                    Else
                        objItem.P453Received = .Fields("dtmP453Received").Value
                    End If
                    If IsDBNull(.Fields("dtmP46Received").Value) Then
                        objItem.P46Received = #1/1/1800#
                    Else
                        objItem.P46Received = .Fields("dtmP46Received").Value
                    End If
                    If IsDBNull(.Fields("blnSpouseBereaved").Value) Then
                        objItem.SpouseBereaved = False
                    Else
                        objItem.SpouseBereaved = .Fields("blnSpouseBereaved").Value
                    End If
                    ' Another correlation, status and error trio. Each of the three strings
                    ' defaults to an empty string on its own.
                    If IsDBNull(.Fields("strP46PenCorrId").Value) Then
                        objItem.P46PenCorrId = ""
                    Else
                        objItem.P46PenCorrId = .Fields("strP46PenCorrId").Value
                    End If
                    If IsDBNull(.Fields("strP46PenStatus").Value) Then
                        objItem.P46PenStatus = ""
                    Else
                        objItem.P46PenStatus = .Fields("strP46PenStatus").Value
                    End If
                    If IsDBNull(.Fields("strP46PenError").Value) Then
                        objItem.P46PenError = ""
                    Else
                        objItem.P46PenError = .Fields("strP46PenError").Value
                    End If
                    If IsDBNull(.Fields("blnResetHolidayCredits").Value) Then
                        objItem.ResetHolidayCredits = False
                    Else
                        objItem.ResetHolidayCredits = .Fields("blnResetHolidayCredits").Value
                    End If
                    ' This column is a date even though its name has no date wording. It gets the
                    ' dtm default, and callers receive #1/1/1800# when it is NULL.
                    If IsDBNull(.Fields("dtmTUPE").Value) Then
                        objItem.TUPE = #1/1/1800#
                    Else
                        objItem.TUPE = .Fields("dtmTUPE").Value
                    End If
                    If IsDBNull(.Fields("strPhoneNumber2").Value) Then
                        objItem.PhoneNumber2 = ""
                    Else
                        objItem.PhoneNumber2 = .Fields("strPhoneNumber2").Value
                    End If
                    If IsDBNull(.Fields("blnApprentice").Value) Then
                        objItem.Apprentice = False
                    Else
                        objItem.Apprentice = .Fields("blnApprentice").Value
                    End If
                    ' The effective date of the current code is separate from
                    ' NewTaxCodeEffectiveDate above. Each keeps its own 1800 default.
                    If IsDBNull(.Fields("dtmEffectiveDateOfCurrentTaxCode").Value) Then
                        objItem.EffectiveDateOfCurrentTaxCode = #1/1/1800#
                    Else
                        objItem.EffectiveDateOfCurrentTaxCode = .Fields("dtmEffectiveDateOfCurrentTaxCode").Value
                    End If
                    If IsDBNull(.Fields("blnMigrationDone").Value) Then
                        objItem.MigrationDone = False
                    Else
                        objItem.MigrationDone = .Fields("blnMigrationDone").Value
                    End If
                    If IsDBNull(.Fields("strOldIRPRNo").Value) Then
                        objItem.OldIRPRNo = ""
                    Else
                        objItem.OldIRPRNo = .Fields("strOldIRPRNo").Value
                    End If
                    If IsDBNull(.Fields("strPassportNo").Value) Then
                        objItem.PassportNo = ""
                    Else
                        objItem.PassportNo = .Fields("strPassportNo").Value
                    End If

                    If IsDBNull(.Fields("strForeignCountry").Value) Then
                        objItem.ForeignCountry = ""
                    Else
                        objItem.ForeignCountry = .Fields("strForeignCountry").Value
                    End If

                    If IsDBNull(.Fields("blnIrregularPayment").Value) Then
                        objItem.IrregularPayment = False
                    Else
                        objItem.IrregularPayment = .Fields("blnIrregularPayment").Value
                    End If

                    ' Hours worked is a str column, so a NULL becomes an empty string rather than
                    ' 0. No numeric parsing happens here; callers that need a number must convert
                    ' it themselves.
                    If IsDBNull(.Fields("strNormalHoursWorked").Value) Then
                        objItem.NormalHoursWorked = ""
                    Else
                        objItem.NormalHoursWorked = .Fields("strNormalHoursWorked").Value
                    End If

                    If IsDBNull(.Fields("blnFPSSubmitted").Value) Then
                        objItem.FPSSubmitted = False
                    Else
                        objItem.FPSSubmitted = .Fields("blnFPSSubmitted").Value
                    End If
                    'START: [20/04/2015] - new property - added 

                    If IsDBNull(.Fields("dtmLongTermSicknessenddate").Value) Then
                        ' These two dates take the same 1800 default as every other dtm column, so
                        ' a caller can use a single "unset date" check for all of them.
                        objItem.LongTermSicknessenddate = #1/1/1800#
                    Else
                        objItem.LongTermSicknessenddate = .Fields("dtmLongTermSicknessenddate").Value
                    End If

                    If IsDBNull(.Fields("dtmWorkerPostponeDate").Value) Then
                        objItem.WorkerPostponeDate = #1/1/1800#
                    Else
                        objItem.WorkerPostponeDate = .Fields("dtmWorkerPostponeDate").Value
                    End If

                    'END: [20/04/2015] - new property - added

                    'START: [12/05/2015] - new enrolment properties - added

                    If IsDBNull(.Fields("dtmJobholderOptOut").Value) Then
                        ' The opt-out and opt-in dates are kept apart. Having both set, or both at
                        ' the default, is allowed by this copy.
                        objItem.JobholderOptOut = #1/1/1800#
                    Else
                        objItem.JobholderOptOut = .Fields("dtmJobholderOptOut").Value
                    End If

                    If IsDBNull(.Fields("dtmOptInEnrolment").Value) Then
                        objItem.OptInEnrolment = #1/1/1800#
                    Else
                        objItem.OptInEnrolment = .Fields("dtmOptInEnrolment").Value
                    End If

                    'END: [12/05/2015] - new enrolment properties - added

                    'START: [27/10/2015] - New NVR, Earnings Update for Auto Enrolment properties - added

                    If IsDBNull(.Fields("strNVRCorrID").Value) Then
                        ' Correlation ID and status come in as text. The pair carries no error
                        ' column, unlike the other submission groups above.
                        objItem.NVRCorrID = ""
                    Else
                        objItem.NVRCorrID = .Fields("strNVRCorrID").Value
                    End If

                    If IsDBNull(.Fields("strNVRStatus").Value) Then
                        objItem.NVRStatus = ""
                    Else
                        objItem.NVRStatus = .Fields("strNVRStatus").Value
                    End If

                    'END: [27/10/2015] - New NVR, Earnings Update for Auto Enrolment properties

                    'START: 20150703 - autoenrolment needs 19.8
                    If IsDBNull(.Fields("blnCasualWorker").Value) Then
                        objItem.CasualWorker = False
                    Else
                        objItem.CasualWorker = .Fields("blnCasualWorker").Value
                    End If

                    ' The category and scheme type keys default to -1. A NULL category is
                    ' therefore a distinct value, not a fall-through to any real category code.
                    If IsDBNull(.Fields("lngAECategory").Value) Then
                        objItem.AECategory = -1
                    Else
                        objItem.AECategory = .Fields("lngAECategory").Value
                    End If

                    If IsDBNull(.Fields("lngFKLUPensionSchemeType").Value) Then
                        objItem.FKLUPensionSchemeType = -1
                    Else
                        objItem.FKLUPensionSchemeType = .Fields("lngFKLUPensionSchemeType").Value
                    End If

                    ' This flag keeps the spelling of its column. Changing either side alone leads
                    ' to a silent item-not-found skip.
                    If IsDBNull(.Fields("blnExludedFromAE").Value) Then
                        objItem.ExludedFromAE = False
                    Else
                        objItem.ExludedFromAE = .Fields("blnExludedFromAE").Value
                    End If

                    If IsDBNull(.Fields("blnEmpInQualifyingSchemePriorToStaging").Value) Then
                        objItem.EmpInQualifyingSchemePriorToStaging = False
                    Else
                        objItem.EmpInQualifyingSchemePriorToStaging = .Fields("blnEmpInQualifyingSchemePriorToStaging").Value
                    End If

                    ' Taxable pay uses the dbl default of 0, so a row with no figure behaves as
                    ' zero pay in later assessment sums.
                    If IsDBNull(.Fields("dblEYUTaxablePay").Value) Then
                        objItem.EYUTaxablePay = 0
                    Else
                        objItem.EYUTaxablePay = .Fields("dblEYUTaxablePay").Value
                    End If

                    ' The dates in this group each default independently to #1/1/1800#. An
                    ' ordering such as postponement end before opt-out is not checked here.
                    If IsDBNull(.Fields("dtmAssessAfterOptIn").Value) Then
                        objItem.AssessAfterOptIn = #1/1/1800#
                    Else
                        objItem.AssessAfterOptIn = .Fields("dtmAssessAfterOptIn").Value
                    End If

                    If IsDBNull(.Fields("blnEJTriggeredDuringQualifyingPension").Value) Then
                        objItem.EJTriggeredDuringQualifyingPension = False
                    Else
                        objItem.EJTriggeredDuringQualifyingPension = .Fields("blnEJTriggeredDuringQualifyingPension").Value
                    End If

                    If IsDBNull(.Fields("dtmEmpPostponementEndDate").Value) Then
                        objItem.EmpPostponementEndDate = #1/1/1800#
                    Else
                        objItem.EmpPostponementEndDate = .Fields("dtmEmpPostponementEndDate").Value
                    End If

                    If IsDBNull(.Fields("dtmDateEmpLastOptedOut").Value) Then
                        objItem.DateEmpLastOptedOut = #1/1/1800#
                    Else
                        objItem.DateEmpLastOptedOut = .Fields("dtmDateEmpLastOptedOut").Value
                    End If

                    If IsDBNull(.Fields("dtmDateEmpCeasedContribs").Value) Then
                        objItem.DateEmpCeasedContribs = #1/1/1800#
                    Else
                        objItem.DateEmpCeasedContribs = .Fields("dtmDateEmpCeasedContribs").Value
                    End If

                    ' The flags in this group are read as separate bln columns. The combination of
                    ' AlreadyInQualifyingScheme and ActiveAEPension is not checked, so both may be
                    ' True.
                    If IsDBNull(.Fields("blnAlreadyInQualifyingScheme").Value) Then
                        objItem.AlreadyInQualifyingScheme = False
                    Else
                        objItem.AlreadyInQualifyingScheme = .Fields("blnAlreadyInQualifyingScheme").Value
                    End If

                    If IsDBNull(.Fields("blnActiveAEPension").Value) Then
                        objItem.ActiveAEPension = False
                    Else
                        objItem.ActiveAEPension = .Fields("blnActiveAEPension").Value
                    End If

                    If IsDBNull(.Fields("blnImpracticalToReportWork").Value) Then
                        objItem.ImpracticalToReportWork = False
                    Else
                        objItem.ImpracticalToReportWork = .Fields("blnImpracticalToReportWork").Value
                    End If

                    ' The opt-out reference is text. NULL gives an empty string, even when
                    ' OptInEnrolment or JobholderOptOut above hold real dates.
                    If IsDBNull(.Fields("strOptoutRef").Value) Then
                        objItem.OptoutRef = ""
                    Else
                        objItem.OptoutRef = .Fields("strOptoutRef").Value
                    End If

                    If IsDBNull(.Fields("blnOldPayrollIDUnknown").Value) Then
                        objItem.OldPayrollIDUnknown = False
                    Else
                        objItem.OldPayrollIDUnknown = .Fields("blnOldPayrollIDUnknown").Value
                    End If

                    If IsDBNull(.Fields("dtmEJPostponementDate").Value) Then
                        objItem.EJPostponementDate = #1/1/1800#
                    Else
                        objItem.EJPostponementDate = .Fields("dtmEJPostponementDate").Value
                    End If

                    If IsDBNull(.Fields("blnQualTransferToAE").Value) Then
                        objItem.QualTransferToAE = False
                    Else
                        objItem.QualTransferToAE = .Fields("blnQualTransferToAE").Value
                    End If

                    If IsDBNull(.Fields("blnPostponementLetterReceived").Value) Then
                        objItem.PostponementLetterReceived = False
                    Else
                        objItem.PostponementLetterReceived = .Fields("blnPostponementLetterReceived").Value
                    End If

                    If IsDBNull(.Fields("blnPensionProviderNotifiedLeaver").Value) Then
                        objItem.PensionProviderNotifiedLeaver = False
                    Else
                        objItem.PensionProviderNotifiedLeaver = .Fields("blnPensionProviderNotifiedLeaver").Value
                    End If

                    ' The contractual enrolment date joins the other dtm columns in using the 1800
                    ' default.
                    If IsDBNull(.Fields("dtmContractualEnrolment").Value) Then
                        objItem.ContractualEnrolment = #1/1/1800#
                    Else
                        objItem.ContractualEnrolment = .Fields("dtmContractualEnrolment").Value
                    End If

                    ' The record type defaults to -1 like the other lng selectors, so a value
                    ' outside the expected codes reaches callers whenever the column is NULL.
                    If IsDBNull(.Fields("lngNOWPensionRecordType").Value) Then
                        objItem.NOWPensionRecordType = -1
                    Else
                        objItem.NOWPensionRecordType = .Fields("lngNOWPensionRecordType").Value
                    End If

                    ' An unset age reads as -1. Comparisons such as "age at least RetirementAge"
                    ' are then true for every employee, so callers must check for -1 first.
                    If IsDBNull(.Fields("lngRetirementAge").Value) Then
                        objItem.RetirementAge = -1
                    Else
                        objItem.RetirementAge = .Fields("lngRetirementAge").Value
                    End If

                    ' The scheme join and eligible dates are read separately. No order between
                    ' them is enforced.
                    If IsDBNull(.Fields("dtmAESchemeJoinDate").Value) Then
                        objItem.AESchemeJoinDate = #1/1/1800#
                    Else
                        objItem.AESchemeJoinDate = .Fields("dtmAESchemeJoinDate").Value
                    End If

                    If IsDBNull(.Fields("dtmAEEmployeeEligibleDate").Value) Then
                        objItem.AEEmployeeEligibleDate = #1/1/1800#
                    Else
                        objItem.AEEmployeeEligibleDate = .Fields("dtmAEEmployeeEligibleDate").Value
                    End If

                    ' Qualifying earnings reads as 0 when NULL, indistinguishable from an assessed
                    ' zero.
                    If IsDBNull(.Fields("dblQualifyingEarnings").Value) Then
                        objItem.QualifyingEarnings = 0
                    Else
                        objItem.QualifyingEarnings = .Fields("dblQualifyingEarnings").Value
                    End If

                    If IsDBNull(.Fields("dtmCategorisationDate").Value) Then
                        objItem.CategorisationDate = #1/1/1800#
                    Else
                        objItem.CategorisationDate = .Fields("dtmCategorisationDate").Value
                    End If

                    ' The VAT number is text, defaulting to an empty string, and the left date
                    ' that follows is another dtm with the 1800 default.
                    If IsDBNull(.Fields("strVATNumber").Value) Then
                        objItem.VATNumber = ""
                    Else
                        objItem.VATNumber = .Fields("strVATNumber").Value
                    End If
                    If IsDBNull(.Fields("dtmDateSetToLeft").Value) Then
                        objItem.DateSetToLeft = #1/1/1800#
                    Else
                        objItem.DateSetToLeft = .Fields("dtmDateSetToLeft").Value
                    End If

                    ' This lng column gets -1 when NULL, the same as the other key columns.
                    If IsDBNull(.Fields("lngWPKEmployee").Value) Then
                        objItem.WPKEmployee = -1
                    Else
                        objItem.WPKEmployee = .Fields("lngWPKEmployee").Value
                    End If

                    ' Both columns carry dates despite their wording. They take the dtm default,
                    ' so a NULL does not read as False.
                    If IsDBNull(.Fields("dtmBFAlreadyPayingIntoAEScheme").Value) Then
                        objItem.BFAlreadyPayingIntoAEScheme = #1/1/1800#
                    Else
                        objItem.BFAlreadyPayingIntoAEScheme = .Fields("dtmBFAlreadyPayingIntoAEScheme").Value
                    End If

                    If IsDBNull(.Fields("dtmBFAlreadyPayingIntoQualifyingScheme").Value) Then
                        objItem.BFAlreadyPayingIntoQualifyingScheme = #1/1/1800#
                    Else
                        objItem.BFAlreadyPayingIntoQualifyingScheme = .Fields("dtmBFAlreadyPayingIntoQualifyingScheme").Value
                    End If

                    ' The three already-paid amounts default to 0 each. Example: EE 12.5 with ER
                    ' and AVC NULL gives 12.5, 0 and 0, and any total a caller forms would be
                    ' 12.5.
                    If IsDBNull(.Fields("dblAlreadyPaidEEPension").Value) Then
                        objItem.AlreadyPaidEEPension = 0
                    Else
                        objItem.AlreadyPaidEEPension = .Fields("dblAlreadyPaidEEPension").Value
                    End If

                    If IsDBNull(.Fields("dblAlreadyPaidERPension").Value) Then
                        objItem.AlreadyPaidERPension = 0
                    Else
                        objItem.AlreadyPaidERPension = .Fields("dblAlreadyPaidERPension").Value
                    End If

                    If IsDBNull(.Fields("dblAlreadyPaidAVCPension").Value) Then
                        objItem.AlreadyPaidAVCPension = 0
                    Else
                        objItem.AlreadyPaidAVCPension = .Fields("dblAlreadyPaidAVCPension").Value
                    End If

                    ' Columns with the lngenm prefix feed properties prefixed enm, and they still
                    ' use the lng default. A NULL therefore gives -1, whatever values those
                    ' properties usually hold.
                    If IsDBNull(.Fields("lngenmPortalRowStatus").Value) Then
                        objItem.enmPortalRowStatus = -1
                    Else
                        objItem.enmPortalRowStatus = .Fields("lngenmPortalRowStatus").Value
                    End If

                    ' The submission sent date uses the 1800 default. A row never submitted is
                    ' recognised by that value.
                    If IsDBNull(.Fields("dtmEnrolWorkersSubmissionSent").Value) Then
                        objItem.EnrolWorkersSubmissionSent = #1/1/1800#
                    Else
                        objItem.EnrolWorkersSubmissionSent = .Fields("dtmEnrolWorkersSubmissionSent").Value
                    End If

                    ' The plan type follows the lngenm rule, and the apprenticeship end date the
                    ' dtm rule. Neither depends on the Apprentice flag read earlier.
                    If IsDBNull(.Fields("lngenmStudentLoanPlanType").Value) Then
                        objItem.enmStudentLoanPlanType = -1
                    Else
                        objItem.enmStudentLoanPlanType = .Fields("lngenmStudentLoanPlanType").Value
                    End If

                    If IsDBNull(.Fields("dtmApprenticeshipEndDate").Value) Then
                        objItem.ApprenticeshipEndDate = #1/1/1800#
                    Else
                        objItem.ApprenticeshipEndDate = .Fields("dtmApprenticeshipEndDate").Value
                    End If

                    ' This lngenm column keeps its exact spelling. The NULL default is -1.
                    If IsDBNull(.Fields("lngenm3YearReenromentStatus").Value) Then
                        objItem.enm3YearReenromentStatus = -1
                    Else
                        objItem.enm3YearReenromentStatus = .Fields("lngenm3YearReenromentStatus").Value
                    End If

                    ' The lng keys in this stretch all get -1 when NULL, and the text and flag
                    ' between them get an empty string and False.
                    If IsDBNull(.Fields("lngWFKCompany").Value) Then
                        objItem.WFKCompany = -1
                    Else
                        objItem.WFKCompany = .Fields("lngWFKCompany").Value
                    End If

                    If IsDBNull(.Fields("strAutoEnrolmentNotes").Value) Then
                        objItem.AutoEnrolmentNotes = ""
                    Else
                        objItem.AutoEnrolmentNotes = .Fields("strAutoEnrolmentNotes").Value
                    End If

                    If IsDBNull(.Fields("blnNoPostponement").Value) Then
                        objItem.NoPostponement = False
                    Else
                        objItem.NoPostponement = .Fields("blnNoPostponement").Value
                    End If

                    If IsDBNull(.Fields("lngWFKPortalRegistration").Value) Then
                        objItem.WFKPortalRegistration = -1
                    Else
                        objItem.WFKPortalRegistration = .Fields("lngWFKPortalRegistration").Value
                    End If

                    ' The leaver-submitted flag and the transaction key are independent. The flag
                    ' can be True while the key is -1.
                    If IsDBNull(.Fields("blnLeaverSubmittedToPensionSync").Value) Then
                        objItem.LeaverSubmittedToPensionSync = False
                    Else
                        objItem.LeaverSubmittedToPensionSync = .Fields("blnLeaverSubmittedToPensionSync").Value
                    End If

                    If IsDBNull(.Fields("lngFKPensionSyncTransactionWhereLeaverSubmitted").Value) Then
                        objItem.FKPensionSyncTransactionWhereLeaverSubmitted = -1
                    Else
                        objItem.FKPensionSyncTransactionWhereLeaverSubmitted = .Fields("lngFKPensionSyncTransactionWhereLeaverSubmitted").Value
                    End If

                    ' The period and date at which assessment was switched on are stored in
                    ' separate lng and dtm columns. Each takes its own default.
                    If IsDBNull(.Fields("lngPeriodAEAssessWorkersTurnedOn").Value) Then
                        objItem.PeriodAEAssessWorkersTurnedOn = -1
                    Else
                        objItem.PeriodAEAssessWorkersTurnedOn = .Fields("lngPeriodAEAssessWorkersTurnedOn").Value
                    End If

                    ' This column is lng, so a NULL gives -1, not False. If the property is ever
                    ' tested as a Boolean, -1 converts to True.
                    If IsDBNull(.Fields("lngOptOutViaAPI").Value) Then
                        objItem.OptOutViaAPI = -1
                    Else
                        objItem.OptOutViaAPI = .Fields("lngOptOutViaAPI").Value
                    End If

                    ' The year-to-date benefits amount follows the dbl rule and reads as 0 when
                    ' NULL.
                    If IsDBNull(.Fields("dblTaxableBenefitsYTD").Value) Then
                        objItem.TaxableBenefitsYTD = 0
                    Else
                        objItem.TaxableBenefitsYTD = .Fields("dblTaxableBenefitsYTD").Value
                    End If

                    If IsDBNull(.Fields("dtmDateAEAssessWorkersTurnedOn").Value) Then
                        objItem.DateAEAssessWorkersTurnedOn = #1/1/1800#
                    Else
                        objItem.DateAEAssessWorkersTurnedOn = .Fields("dtmDateAEAssessWorkersTurnedOn").Value
                    End If

                    'END: 20150703 - autoenrolment needs 19.8

                    'START: 20150722 - PREV_YEAR - copy forwards required fields
                    If IsDBNull(.Fields("lngFKEmployeePreviousYear").Value) Then
                        ' The previous-year link is a plain lng key. The value -1 means the column
                        ' was NULL, and no lookup of the linked row happens here.
                        objItem.FKEmployeePreviousYear = -1
                    Else
                        objItem.FKEmployeePreviousYear = .Fields("lngFKEmployeePreviousYear").Value
                    End If
                    'END

                    'START: 20150724 - Payroll Groups - Copy Forward FKPayrollGroup field
                    If IsDBNull(.Fields("lngFKPayrollGroup").Value) Then
                        ' The payroll group key follows the same -1 rule. Filters by group must
                        ' exclude -1 if they mean only grouped employees.
                        objItem.FKPayrollGroup = -1
                    Else
                        objItem.FKPayrollGroup = .Fields("lngFKPayrollGroup").Value
                    End If
                    'END

                    If IsDBNull(.Fields("strID").Value) Then
                        objItem.ID = ""     'LCQTAT41Changes
                    Else
                        objItem.ID = .Fields("strID").Value 'LCQTAT41Changes
                    End If
                    ' This advances to the next row after all columns of the current one are
                    ' copied. Each pass of the loop handles exactly one row.
                    .MoveNext()
                Loop
                ' The reference to the last filled item is released. The collection keeps whatever
                ' it holds for that item.
                objItem = Nothing
                ' True means at least one pass of the loop ran, because a recordset that is not at
                ' BOF is walked from its first row to EOF.
                CopyRstToCollForEmployee = True
            Else
                ' False is returned when the recordset was at BOF on entry. The empty collection
                ' is still handed back below, so callers must check the result, not rcol being
                ' Nothing.
                CopyRstToCollForEmployee = False
            End If

        End With
        ' The collection is published to the caller only here. Because col is a reference type,
        ' clearing the local variable afterwards leaves rcol holding the filled collection.
        rcol = col
        objItem = Nothing
        col = Nothing
        ' This exit keeps the normal path from running on into the error handler.
        Exit Function
' Every error raised above comes here, because of the On Error GoTo at the top of the method.
PROC_ERR:
        ' Only one error number is treated as harmless. Every other number falls through to the
        ' re-raise.
        Select Case Err.Number
            ' The ADO error for a name not found in a collection is skipped. Execution resumes at
            ' the statement after the one that failed, so a column the recordset lacks does not
            ' end the copy.
            Case adErrItemNotFound
                'ignore
                Resume Next
        End Select
        ' The comparison is case-insensitive because both sides go through UCase. A source set by
        ' ADO or another component keeps its own name.
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            ' Renaming the source gives the caller the method name in place of the bare
            ' application title when this method raised the error.
            Err.Source = "clsQTACBL.CopyRstToCollForEmployee"
        End If
        ' The error goes back to the caller with its original number and description. rcol is not
        ' assigned on this path, and the result value is never delivered.
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

End Class
