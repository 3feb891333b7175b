' Support routines for the payroll screens: they decide which reports keep printer settings, count
' qualifying days in a weekday bitmask, open the company and brought-forward dialogs, and copy the
' current employee's SMP, SAP and SPP records. They also warn before a holiday year end, push
' employee holiday changes into the pay screen, drop pays by status, and pick the most common pay
' period for a pay frequency. Most routines read shared state from gobjGlobalData (current
' company, employee, user) and from the open frmMain form, so that form and the current employee
' must be set up before they are called. Data access goes through gobjCYRITO. Each routine traps
' errors, renames a "GALNETEC" source to its own module and method name, and then either displays
' the error or raises it again to the caller.
Option Strict Off
Option Explicit On
Imports GalneRen.Validation
Imports CYRITO
Imports GalneRen.Enumerations
Imports GalneRen.Utilities
Imports GalneRen.Generic.Constants
Imports GalneRen.Generic
Partial Module modMain

#Region "Support Routines"

    ''' <summary>
    ''' Returns True only for the fixed list of report ids below and False for any other id; for
    ''' example 91 gives True and 90 gives False.
    ''' </summary>
    Public Function PrinterValuesSavedForReport(ByVal vlngReportId As Integer) As Boolean

        On Error GoTo PrinterValuesSavedForReportERR

        Select Case vlngReportId

            Case 15, 16, 31, 33, 35, 38, 83, 91, 92, 93, 114, 120, 122, 123, 134, 135, 161, 162, 163, 167, 171

                PrinterValuesSavedForReport = True

            Case Else

                PrinterValuesSavedForReport = False

        End Select

        Exit Function

PrinterValuesSavedForReportERR:
        ' Here the error is shown rather than raised again, so the caller carries on and receives
        ' the default False.
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.PrinterValuesSavedForReport"
            DisplayErrorMessage(Err)
        End With

    End Function

    ''' <summary>
    ''' Counts the set bits among the seven low bits of a weekday mask by testing powers of two from
    ''' 64 down to 1 and subtracting each one found. For 42 (32+8+2), days 6, 4 and 2 match, the
    ''' mask falls 42→10→2→0, and the result is 3. A mask of 0 matches nothing and gives 0.
    ''' </summary>
    Public Function CalculateQualifyingDays(ByVal vlngBinaryQualifyingDays As Integer) As Integer

        On Error GoTo CalculateQualifyingDaysERR

        Dim vintNumberQualifyingDays As Integer
        Dim vintWeekDayNumber As Integer
        Dim vlngLowerWeekDayBoundary As Integer
        Dim vlngUpperWeekDayBoundary As Integer

        vintNumberQualifyingDays = 0

        For vintWeekDayNumber = 7 To 1 Step -1

            ' The ^ operator yields a Double, which Option Strict Off lets the code store in an
            ' Integer.
            vlngLowerWeekDayBoundary = 2 ^ (vintWeekDayNumber - 1)

            vlngUpperWeekDayBoundary = 2 ^ (vintWeekDayNumber)

            ' Higher bits are removed before lower ones are tested, so after the first pass the
            ' mask is always below the upper boundary and this test in effect checks bit n-1.
            If vlngBinaryQualifyingDays >= vlngLowerWeekDayBoundary And vlngBinaryQualifyingDays <= vlngUpperWeekDayBoundary Then

                vintNumberQualifyingDays = vintNumberQualifyingDays + 1

                vlngBinaryQualifyingDays = vlngBinaryQualifyingDays - 2 ^ (vintWeekDayNumber - 1)

                ' Every set bit has been counted once the mask is 0.
                If vlngBinaryQualifyingDays = 0 Then Exit For

            End If

        Next vintWeekDayNumber

        CalculateQualifyingDays = vintNumberQualifyingDays

        Exit Function

' As in PrinterValuesSavedForReport, the error is displayed and not raised again, so the caller
' receives 0.
CalculateQualifyingDaysERR:

        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.CalculateQualifyingDays"
            DisplayErrorMessage(Err)
        End With

    End Function

    ''' <summary>
    ''' Shows frmCompany as a modal dialog and returns once it closes; errors are raised again to
    ''' the caller.
    ''' </summary>
    Public Function LoadCompanyFrm() As Boolean

        On Error GoTo LoadCompanyFrmERR

        Dim objCompany As frmCompany

        objCompany = New frmCompany

        ' The result is set before the dialog opens, so it is True however the user closes the
        ' form.
        LoadCompanyFrm = True

        With objCompany
            .ShowDialog()
        End With

        objCompany = Nothing

        Exit Function

LoadCompanyFrmERR:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.LoadCompanyFrm"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' For the current employee, loads the SMP, SAP and SPP records by the Employee foreign key,
    ''' passes each record to the matching frmMain copy routine, and then writes it back with an
    ''' update. frmMain must be open and CurrentEmployee must be set.
    ''' </summary>
    Public Function CalculateAbsences() As Boolean

        On Error GoTo CalculateAbsencesERR

        Dim vblnHasBeenPaid As Boolean
        Dim colEmployeeSAPs As clsEmployeeSAPs
        Dim colEmployeeSMPs As clsEmployeeSMPs
        Dim colEmployeeSPPs As clsEmployeeSPPs

        Dim objEmployeeSAP As clsEmployeeSAP
        Dim objEmployeeSMP As clsEmployeeSMP
        Dim objEmployeeSPP As clsEmployeeSPP

        Dim objForm As Form = Application.OpenForms.Item("frmMain")

        With CType(objForm, frmMain)

            colEmployeeSMPs = New clsEmployeeSMPs
            ' The select and update results all go into one variable and each overwrites the last;
            ' an empty collection simply means no copy or update for that kind.
            vblnHasBeenPaid = gobjCYRITO.TorteTecSelectEntityByFK("EmployeeSMP", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, colEmployeeSMPs)
            For Each objEmployeeSMP In colEmployeeSMPs.CollectionObj
                ' Each record reaches frmMain's copy routine before its update call, so the copy
                ' always runs ahead of the save for the same record.
                .CopyEmpSMPToPaySMP(objEmployeeSMP)
                vblnHasBeenPaid = gobjCYRITO.TorteTecUpdateEntity("EmployeeSMP", objEmployeeSMP)
            Next objEmployeeSMP

            colEmployeeSAPs = New clsEmployeeSAPs
            vblnHasBeenPaid = gobjCYRITO.TorteTecSelectEntityByFK("EmployeeSAP", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, colEmployeeSAPs)
            For Each objEmployeeSAP In colEmployeeSAPs.CollectionObj
                .CopyEmpSAPToPaySAP(objEmployeeSAP)
                vblnHasBeenPaid = gobjCYRITO.TorteTecUpdateEntity("EmployeeSAP", objEmployeeSAP)
            Next objEmployeeSAP

            colEmployeeSPPs = New clsEmployeeSPPs
            vblnHasBeenPaid = gobjCYRITO.TorteTecSelectEntityByFK("EmployeeSPP", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, colEmployeeSPPs)
            For Each objEmployeeSPP In colEmployeeSPPs.CollectionObj
                .CopyEmpSPPToPaySPP(objEmployeeSPP)
                vblnHasBeenPaid = gobjCYRITO.TorteTecUpdateEntity("EmployeeSPP", objEmployeeSPP)
            Next objEmployeeSPP

        End With

        Exit Function

CalculateAbsencesERR:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.CalculateAbsences"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Checks that the user can see at least one company and that the current company has
    ''' employees, then opens frmEmployeeBF positioned on the current employee. If either check
    ''' finds nothing, it shows an explanatory message instead.
    ''' </summary>
    Public Function EmployeeBF() As Boolean

        On Error GoTo EmployeeBFERR

        Dim colCompanies As New clsCompanys
        Dim colEmployeesForCompanys As clsEmployeesForCompanys
        Dim vblnSuccess As Boolean
        Dim objCompany As clsCompany
        Dim objForm As frmEmployeeBF

        vblnSuccess = ReturnCompaniesUserCanView(colCompanies)

        If colCompanies.Count > 0 Then
            colEmployeesForCompanys = New clsEmployeesForCompanys
            ' Employees come from gobjGlobalData.CurrentCompany, not from the companies just
            ' returned; the companies list is only checked for being non-empty.
            vblnSuccess = gobjCYRITO.TorteTecSelectEmployeesForCompany(gobjGlobalData.CurrentCompany.PKCompany, True, colEmployeesForCompanys)

            If colEmployeesForCompanys.Count > 0 Then

                objForm = New frmEmployeeBF

                With objForm
                    ' A PKEmployee of -1 means no employee is selected, and that value is passed
                    ' on unchanged.
                    If gobjGlobalData.CurrentEmployee.PKEmployee = -1 Then
                        .StartPKEmployee = -1
                    Else
                        .StartPKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee
                    End If
                    .ShowDialog()
                End With

                objForm = Nothing

            Else
                DisplayInformationMessage("No Employee details exist for this company." & vbCrLf & vbCrLf & _
                       "Employee BF Details can only be input once an Employee's details have been entered.")
            End If

        Else
            DisplayInformationMessage("No Companies have been defined" & vbCrLf & vbCrLf & _
                   "Employee BF Details can only be entered once a Company has been defined")

        End If

        colEmployeesForCompanys = Nothing
        colCompanies = Nothing

        ' True is returned on every path without an error, including the two message-only paths.
        EmployeeBF = True

        Exit Function

EmployeeBFERR:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.EmployeeBF"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Finds the first four-weekly entry whose WeekNumber equals the given week and returns its
    ''' PayDate. For example, week 5 with entries for weeks 4 and 5 returns week 5's date. If
    ''' nothing matches, including an empty collection, the default date setting is returned.
    ''' </summary>
    Public Function ReturnPayDateFor4Weekly(ByVal vlngPayWm As Integer, ByVal colCompanyFourWeeks As clsCompanyFourWeeks) As Date

        On Error GoTo ReturnPayDateFor4WeeklyERR

        Dim objCompanyFourWeek As clsCompanyFourWeek

        ReturnPayDateFor4Weekly = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING

        For Each objCompanyFourWeek In colCompanyFourWeeks.CollectionObj

            If objCompanyFourWeek.WeekNumber = vlngPayWm Then
                ReturnPayDateFor4Weekly = objCompanyFourWeek.PayDate
                Exit For
            End If

        Next objCompanyFourWeek

        Exit Function

ReturnPayDateFor4WeeklyERR:

        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.ReturnPayDateFor4Weekly"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Builds the employee's holiday year end from the join day and month in the pay date's year,
    ''' and returns True when the pay date falls strictly inside the four weeks before it. For a
    ''' join date of 15/06 and a pay date of 01/06/2024, the year end is 15/06/2024 and the window
    ''' runs from after 18/05/2024 to before 15/06/2024, so the result is True.
    ''' </summary>
    Public Function CheckHolCredAnniversary() As Boolean

        On Error GoTo CheckHolCredAnniversaryERR

        CheckHolCredAnniversary = False
        Dim datPayDate As Date
        Dim datEmployeeHolYearEnd As Date

        Dim objForm As Form = Application.OpenForms.Item("frmMain")

        With CType(objForm, frmMain)

            With gobjGlobalData.CurrentEmployee

                Dim vstrDate As String

                ' Taking the first six characters of a dd/MM/yyyy string gives "dd/MM/", ready to
                ' have the pay date's year appended.
                vstrDate = Left(FormatString(.JoinDate, "dd/MM/yyyy"), 6)

                ' 29 February becomes 28 February so the date also exists when the pay date's year
                ' is not a leap year.
                If vstrDate = "29/02/" Then vstrDate = "28/02/"

                ' Assigning the string to a Date relies on Option Strict Off and on the current
                ' culture reading day before month.
                datEmployeeHolYearEnd = vstrDate & _
                                        Right(FormatString(CType(objForm, frmMain).Pay.PayDate, "dd/MM/yyyy"), 4)

                ' The check only applies when HolidayGPPer is above zero and the company has not
                ' turned the warning off.
                If .HolidayGPPer > 0 Then

                    If gobjGlobalData.CurrentCompany.DisableHolCreditWarning = False Then

                        If CType(objForm, frmMain).Pay.PayDate < datEmployeeHolYearEnd And CType(objForm, frmMain).Pay.PayDate > DateAdd(DateInterval.WeekOfYear, -4, datEmployeeHolYearEnd) Then
                            ' During bureau bulk pay the message is suppressed, but the function
                            ' still returns True.
                            If gobjGlobalData.BureauBulkPay = False Then
                                DisplayWarningMessage(.Forenames & " " & .Surname & " is approaching their Holiday Year End.")
                            End If
                            CheckHolCredAnniversary = True
                        End If
                    End If
                End If

            End With

        End With

        Exit Function

CheckHolCredAnniversaryERR:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.CheckHolCredAnniversary"
            .Raise(.Number, .Source, .Description)
        End With

    End Function

    ''' <summary>
    ''' When the employee's holiday days changed, copies HolsTaken and HolsAllowance into every pay
    ''' holiday on frmMain, totals their HolidayTaken, and sets Pay.CFHolsTaken to HolsTaken plus
    ''' that total. For example, HolsTaken 5 with entries of 1.5 and 2 gives 8.5. When holiday
    ''' credits changed, only the first pay holiday receives the credits and HolidayGPPer, so
    ''' PayHolidays must then hold at least one item.
    ''' </summary>
    Public Function SetHolidayWhenEmployeeChanged() As Boolean

        On Error GoTo SetholidayWhenEmployeeChangedERR

        ' This starts at zero by default and gathers HolidayTaken, not an accrual.
        Dim dblHolidayAccrued As Double
        Dim objHoliday As clsPayHoliday

        Dim objForm As Form = Application.OpenForms.Item("frmMain")

        With CType(objForm, frmMain)

            If gobjGlobalData.CurrentEmployee.HolDaysChanged Then

                For Each objHoliday In .PayHolidays.CollectionObj
                    objHoliday.BFHolidayTaken = gobjGlobalData.CurrentEmployee.HolsTaken
                    objHoliday.HolsAllowance = gobjGlobalData.CurrentEmployee.HolsAllowance
                    dblHolidayAccrued = dblHolidayAccrued + objHoliday.HolidayTaken
                Next objHoliday

                .Pay.CFHolsTaken = gobjGlobalData.CurrentEmployee.HolsTaken + dblHolidayAccrued

            End If
            If gobjGlobalData.CurrentEmployee.HolCreditsChanged Then
                .PayHolidays.Item(1).BFHolidayPayCreditsAccrued = gobjGlobalData.CurrentEmployee.CFHolidayCreditsAccrued
                .PayHolidays.Item(1).HolidayGPPer = gobjGlobalData.CurrentEmployee.HolidayGPPer
            End If

            SetHolidayWhenEmployeeChanged = True

        End With

        Exit Function

SetholidayWhenEmployeeChangedERR:

        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.SetHolidayWhenEmployeeChanged"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Collects the 1-based positions of pays whose PayStatus is 4, then removes them from the
    ''' highest position down so each removal leaves the remaining positions valid. With five pays
    ''' where items 2 and 4 have status 4, the array holds 2 and 4, and item 4 is removed before
    ''' item 2.
    ''' </summary>
    Public Function RemoveColPayItemsByPayFreq(ByRef rcolPays As clsPays) As Boolean

        On Error GoTo RemoveColPayItemsByPayFreqERR

        Dim vintIndex As Integer
        Dim vintCount As Integer
        Dim vintUpperBound As Integer
        ' Slot 0 is never filled; each match grows the array by one, so vintUpperBound ends equal
        ' to the number of matches.
        Dim vintPayArray(0) As Integer

        vintCount = rcolPays.Count
        For vintIndex = 1 To vintCount

            If rcolPays(vintIndex).PayStatus = 4 Then
                vintUpperBound = vintUpperBound + 1
                ReDim Preserve vintPayArray(vintUpperBound)

                vintPayArray(vintUpperBound) = vintIndex

            End If

        Next vintIndex

        If vintUpperBound > 0 Then

            For vintIndex = UBound(vintPayArray) To 1 Step -1
                rcolPays.Remove(vintPayArray(vintIndex))
            Next vintIndex

        End If

        Exit Function

RemoveColPayItemsByPayFreqERR:

        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.RemoveColPayItemsByPayFreq"
            .Raise(.Number, .Source, .Description)
        End With

    End Function

    ''' <summary>
    ''' Reads up to three display levels from the selected company tree node, loads the employees
    ''' they select, and returns through rlngMostPopularPayPeriod the most common LastPayWM among
    ''' employees with the given pay frequency. When the caller passes a pay action other than None,
    ''' it also decides between Pay and Close from the employees' last pay statuses.
    ''' </summary>
    Public Function GetMostPopularPayPeriodForPayFreq(ByVal vstrPayFrequency As String, _
                                                      ByRef rlngMostPopularPayPeriod As Integer, _
                                                      Optional ByRef rlngPayAction As qgPayActionEnum = qgPayActionEnum.qgPayActionNone, _
                                                      Optional ByVal vlngFKSection As Integer = 0) As Boolean

        On Error GoTo GetMostPopularPayPeriodForPayFreqERR

        Dim vintNumberNotPaid As Integer
        Dim vintNumberPaid As Integer
        Dim vintNumberClosed As Integer
        Dim vintNumberError As Integer
        Dim vblnHasBeenPaid As Boolean
        Dim vtvwCompany As New TreeView
        Dim colEmployees As clsEmployeesForCompanys
        Dim vintNumberActive As Integer
        Dim objEmployee As clsEmployeesForCompany
        Dim opbjColPayDetails As Collection
        Dim vintIndex As Integer
        Dim vstrFirstChars As String
        Dim vstrCompInfo As String
        Dim vstrCurrentPayDetails As String
        Dim vintCountOcc As Integer
        Dim vintCounter As Integer
        Dim vintTopOccValue As Integer
        Dim vintTopOccCount As Integer
        Dim vblnItemExists As Boolean
        Dim vintOrderBy As Integer
        Dim objPayDetails As clsGenericString
        Dim venmDisplayLevel1 As qgDisplayLevelsEnum
        Dim vlngFKDisplayValueLevel1 As Integer
        Dim venmDisplayLevel2 As qgDisplayLevelsEnum
        Dim vlngFKDisplayValueLevel2 As Integer
        Dim venmDisplayLevel3 As qgDisplayLevelsEnum
        Dim vlngFKDisplayValueLevel3 As Integer

        GetMostPopularPayPeriodForPayFreq = True
        ' frmMain must contain fraTreeView with tvwCompany and a selected node; the TreeView
        ' created above is replaced by this reference.
        vtvwCompany = CType(Application.OpenForms.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany"), TreeView)

        ' This result is overwritten by the employee select that follows.
        GetMostPopularPayPeriodForPayFreq = ExtractLevelsFromTag(CStr(vtvwCompany.SelectedNode.Tag), _
                                                                 venmDisplayLevel1, _
                                                                 vlngFKDisplayValueLevel1, _
                                                                 venmDisplayLevel2, _
                                                                 vlngFKDisplayValueLevel2, _
                                                                 venmDisplayLevel3, _
                                                                 vlngFKDisplayValueLevel3)

        ' The first true case wins, and if no flag combination matches, vintOrderBy stays 0.
        Select Case True
            Case gobjGlobalData.CurrentCompany.SortByStaffNumber = True And gobjGlobalData.CurrentCompany.SortByCurrentTaxPeriod = False
                vintOrderBy = 1
            Case gobjGlobalData.CurrentCompany.SortByStaffName = True And gobjGlobalData.CurrentCompany.SortByCurrentTaxPeriod = False
                vintOrderBy = 2
            Case gobjGlobalData.CurrentCompany.SortByCurrentTaxPeriod = True And gobjGlobalData.CurrentCompany.SortByStaffNumber = True
                vintOrderBy = 3
            Case gobjGlobalData.CurrentCompany.SortByCurrentTaxPeriod = True And gobjGlobalData.CurrentCompany.SortByStaffName = True
                vintOrderBy = 4
        End Select

        vblnHasBeenPaid = False

        'Select all employees for the current company.
        colEmployees = New clsEmployeesForCompanys
        GetMostPopularPayPeriodForPayFreq = gobjCYRITO.TorteTecSelectEmployeesForCompany(gobjGlobalData.CurrentCompany.PKCompany, _
                                                                                          gobjGlobalData.CurrentUser.QPayMode, _
                                                                                          colEmployees, _
                                                                                          gobjGlobalData.CurrentUser.PKUser, _
                                                                                          vintOrderBy, _
                                                                                          vblnHasBeenPaid, _
                                                                                          , , , _
                                                                                          venmDisplayLevel1, _
                                                                                          vlngFKDisplayValueLevel1, _
                                                                                          venmDisplayLevel2, _
                                                                                          vlngFKDisplayValueLevel2, _
                                                                                          venmDisplayLevel3, _
                                                                                          vlngFKDisplayValueLevel3, _
                                                                                          , vlngFKSection)

        ' -1 marks that no employee with this pay frequency has been counted yet, and it stays -1
        ' if none is found.
        vintNumberActive = -1
        rlngMostPopularPayPeriod = -1

        ' A first-level key of -1 takes the company-wide mode period from the data layer instead
        ' of counting employees.
        If vlngFKDisplayValueLevel1 = -1 Then

            rlngMostPopularPayPeriod = gobjCYRITO.TorteTecSelectCompanyModePayPeriod(gobjGlobalData.CurrentCompany.PKCompany, vstrPayFrequency)

        Else

            opbjColPayDetails = New Collection

            vstrCurrentPayDetails = ""

            For Each objEmployee In colEmployees.CollectionObj

                vblnItemExists = False

                If objEmployee.PayFrequencyDescription = vstrPayFrequency Then

                    If opbjColPayDetails.Count = 0 Then

                        objPayDetails = New clsGenericString
                        ' Each tally entry is four characters: a two-digit period followed by a
                        ' two-digit count, so period 7 starts as "0701". Right keeps only two
                        ' digits, so periods 3 and 103 would share one entry.
                        objPayDetails.GenericString = Right("00" & CStr(objEmployee.LastPayWM), 2) & "01"
                        opbjColPayDetails.Add(objPayDetails)
                        vintNumberActive = objEmployee.LastPayWM
                        vintTopOccCount = 1
                        vblnItemExists = True

                    Else

                        For vintIndex = 1 To opbjColPayDetails.Count

                            vstrCurrentPayDetails = opbjColPayDetails(vintIndex).GenericString

                            If Mid(vstrCurrentPayDetails, 1, 2) = Right("00" & CStr(objEmployee.LastPayWM), 2) Then

                                ' Adds one to the count part, for example "0701" becoming "0702".
                                vstrCurrentPayDetails = Left(vstrCurrentPayDetails, 2) & Right("00" & CStr(CInt(Right(vstrCurrentPayDetails, 2)) + 1), 2)
                                objPayDetails = opbjColPayDetails(vintIndex)
                                objPayDetails.GenericString = vstrCurrentPayDetails
                                vblnItemExists = True

                                ' A strict greater-than means a tie keeps the period that reached
                                ' the count first. For periods 7, 8, 8, 7, period 8 leads at 2,
                                ' and 7's second hit does not replace it.
                                If CInt(Right(vstrCurrentPayDetails, 2)) > vintTopOccCount Then
                                    vintTopOccCount = CInt(Right(vstrCurrentPayDetails, 2))
                                    vintNumberActive = objEmployee.LastPayWM
                                End If

                                Exit For

                            End If

                        Next vintIndex

                        ' New entries start with a count of 1 and cannot exceed the current top
                        ' count, which is already at least 1.
                        If Not vblnItemExists Then
                            objPayDetails = New clsGenericString
                            objPayDetails.GenericString = Right("00" & CStr(objEmployee.LastPayWM), 2) & "01"
                            opbjColPayDetails.Add(objPayDetails)

                        End If

                    End If

                    ' This is refreshed after every matching employee, so it ends on the leading
                    ' period.
                    rlngMostPopularPayPeriod = vintNumberActive

                End If

            Next objEmployee

        End If

        ' The ByRef action acts both as a switch on the way in and as the decision on the way out.
        If Not rlngPayAction = qgPayActionEnum.qgPayActionNone Then

            If colEmployees.Count > 0 Then

                rlngPayAction = qgPayActionEnum.qgPayActionClose
                GetMostPopularPayPeriodForPayFreq = True

                For Each objEmployee In colEmployees.CollectionObj

                    If objEmployee.PayFrequencyDescription = vstrPayFrequency Then

                        ' Status 2 counts as closed, 0 as an error, and any other value as not
                        ' paid.
                        Select Case objEmployee.LastPayStatus

                            Case 2
                                vintNumberClosed = vintNumberClosed + 1

                            Case 0
                                vintNumberError = vintNumberError + 1

                            Case Else
                                vintNumberNotPaid = vintNumberNotPaid + 1

                        End Select

                    End If

                Next objEmployee

            End If

            ' Pay is chosen when not-paid employees outnumber closed ones, or when neither kind
            ' occurs, and only while enmLockControls is 0; otherwise the action is Close.
            If (vintNumberNotPaid > vintNumberClosed Or _
                    (vintNumberNotPaid = 0 And vintNumberClosed = 0)) And _
                    gobjGlobalData.CurrentConfiguration.enmLockControls = 0 Then

                If vintNumberNotPaid = 0 And vintNumberClosed = 0 Then
                    ' With no not-paid or closed employees, the period steps back one, with a
                    ' floor of 0; for example, 5 becomes 4.
                    rlngMostPopularPayPeriod = rlngMostPopularPayPeriod - 1
                    If rlngMostPopularPayPeriod < 0 Then rlngMostPopularPayPeriod = 0
                End If

                rlngPayAction = qgPayActionEnum.qgPayActionPay

            Else
                rlngPayAction = qgPayActionEnum.qgPayActionClose

            End If

        End If

        ' A period of 0 is raised to 1 when there are more not-paid employees than errors. When no
        ' classification ran, both counts are 0 and the period stays 0.
        If rlngMostPopularPayPeriod = 0 Then
            If vintNumberError < vintNumberNotPaid Then
                rlngMostPopularPayPeriod = 1
            End If
        End If

        colEmployees = Nothing
        objEmployee = Nothing

        Exit Function

GetMostPopularPayPeriodForPayFreqERR:

        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.GetMostPopularPayPeriodForPayFreq"
            .Raise(.Number, .Source, .Description)
        End With

    End Function

#End Region

End Module
