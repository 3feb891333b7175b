' Copies one company's year-level data from a source set of data objects (QTAC1718BLEOY, DORVAVO,
' BRASAVEL) into a target set (CYRITO, IXVENOR, VALRAVAN) for the following year. It rolls company
' months and weeks forward, and copies departments, a P35Detail record, user competencies and
' account DB rows with their accounts and credentials. Each function reads through the source
' objects or gobjQTACBLSource and writes through the target objects or gobjQTACBLTarget. The
' Boolean result is set False when a select or insert reports failure. Runtime errors jump to a
' handler that re-raises them, renaming the source only when it is the application title.
Imports Microsoft.VisualBasic.Compatibility
Imports GalneRen.Generic

Partial Module modProcessing

    ''' <summary>
    ''' Builds twelve target company months, each with its month-end and pay dates exactly one year
    ''' after the source month of the same number. The start date is derived from the new end date.
    ''' The source collection is read by index 1 to 12, so it needs at least twelve items once it is
    ''' not empty. Results are appended to rcolTargetCompanyMonths, which the caller may pass as
    ''' Nothing. The function returns False for an empty source or when any month insert fails.
    ''' </summary>
    Public Function ProcessCompanyMonths(vlngPKCompany As Integer,
                                         ByVal vcolTargetPeriodMonths As CYRITO.clsPeriodMonths,
                                         ByVal vcolSourceCompanyMonths As QTAC1718BLEOY.clsCompanyMonths,
                                         ByRef rcolTargetCompanyMonths As CYRITO.clsCompanyMonths) As Boolean
        '---------------------------------------------------------------------
        ' Purpose: Create the tblCompanyMonth records in the target database,
        '          a year on from the source company months.
        ' Date   : 05/01/2013
        '---------------------------------------------------------------------
        Dim vlngMonthNumber As Integer
        ' Holds the pay-date pattern found in the first three source months; vlngPayDay is set
        ' only when that pattern is constant.
        Dim venmPayDatePolicy As qgPayDateEnum
        Dim vlngPayDay As Integer
        Dim vobjSourceCompanyMonth1 As QTAC1718BLEOY.clsCompanyMonth
        Dim vobjSourceCompanyMonth2 As QTAC1718BLEOY.clsCompanyMonth
        Dim vobjSourceCompanyMonth3 As QTAC1718BLEOY.clsCompanyMonth
        Dim vobjSourceCompanyMonth4 As QTAC1718BLEOY.clsCompanyMonth
        Dim vobjPeriodMonth As New CYRITO.clsPeriodMonth
        Dim vobjTargetCompanyMonth As CYRITO.clsCompanyMonth

        vobjSourceCompanyMonth4 = New QTAC1718BLEOY.clsCompanyMonth

        On Error GoTo ProcessCompanyMonths_Error

        If vcolSourceCompanyMonths.Count = 0 Then
            ProcessCompanyMonths = False
        Else

            ' Item 2 goes into vobjSourceCompanyMonth3 and item 3 into vobjSourceCompanyMonth2, so
            ' the tests below read months 1, 2 and 3 in that order.
            vobjSourceCompanyMonth1 = vcolSourceCompanyMonths(1)
            vobjSourceCompanyMonth3 = vcolSourceCompanyMonths(2)
            vobjSourceCompanyMonth2 = vcolSourceCompanyMonths(3)

            ' The final-day test comes first, so pay days 30, 31 and 30 are classed as final and
            ' never reach the constant or variable tests below.
            If DateAndTime.Day(vobjSourceCompanyMonth1.PayDate) = 30 And DateAndTime.Day(vobjSourceCompanyMonth3.PayDate) = 31 And DateAndTime.Day(vobjSourceCompanyMonth2.PayDate) = 30 Then
                venmPayDatePolicy = qgPayDateEnum.qgPayDateFinal
            Else

                ' Equal pay days across the three months give the constant policy. For example,
                ' days 15, 15 and 15 set vlngPayDay to 15, while days 28, 30 and 31 fall through
                ' to variable.
                If DateAndTime.Day(vobjSourceCompanyMonth1.PayDate) = DateAndTime.Day(vobjSourceCompanyMonth3.PayDate) And
                    DateAndTime.Day(vobjSourceCompanyMonth3.PayDate) = DateAndTime.Day(vobjSourceCompanyMonth2.PayDate) Then
                    venmPayDatePolicy = qgPayDateEnum.qgPayDateConstant
                    vlngPayDay = DateAndTime.Day(vobjSourceCompanyMonth1.PayDate)
                Else
                    venmPayDatePolicy = qgPayDateEnum.qgPayDateVariable
                End If
            End If

            ' Because the collection is passed ByRef, a new one created here is handed back to the
            ' caller; an existing one keeps its items and has twelve more appended.
            If rcolTargetCompanyMonths Is Nothing Then
                rcolTargetCompanyMonths = New CYRITO.clsCompanyMonths
            End If

            ' The result starts True and only a failed insert in the loop turns it False; later
            ' successes do not set it back.
            ProcessCompanyMonths = True
            For vlngMonthNumber = 1 To 12

                ' Each pass adds a fresh item to the target collection and fills it inside the
                ' With block.
                vobjTargetCompanyMonth = rcolTargetCompanyMonths.Add("")

                With vobjTargetCompanyMonth

                    ' Find the matching PeriodMonth record for this month number section
                    For Each vobjPeriodMonth In vcolTargetPeriodMonths.CollectionObj
                        ' The search stops at the first period month whose MonthNumber equals the
                        ' current month number.
                        If vobjPeriodMonth.MonthNumber = vlngMonthNumber Then
                            Exit For
                        End If
                    Next vobjPeriodMonth

                    .FKCompany = vlngPKCompany
                    .MonthNumber = vlngMonthNumber
                    ' DateAdd by one year keeps the day and month, so an end date of 30 April
                    ' becomes 30 April a year later. A 29 February end date becomes 28 February.
                    .MonthEndDate = DateAdd(Microsoft.VisualBasic.DateInterval.Year, 1, vcolSourceCompanyMonths(vlngMonthNumber).MonthEndDate)
                    ' This must run after MonthEndDate is assigned, because it reads the new end
                    ' date rather than shifting the source start date.
                    .MonthStartDate = clsDate.GetMonthStartDateFromMonthEndDate(.MonthEndDate)
                    ' The pay date is shifted by the same one year as the end date and is not
                    ' recalculated from the pay-date policy above.
                    .PayDate = DateAdd(Microsoft.VisualBasic.DateInterval.Year, 1, vcolSourceCompanyMonths(vlngMonthNumber).PayDate)

                    ' Any failed month insert makes the result False.
                    If Not InsertCompanyMonthRecord(vobjTargetCompanyMonth) Then ProcessCompanyMonths = False
                End With
            Next vlngMonthNumber

            vobjPeriodMonth = Nothing
            vobjSourceCompanyMonth4 = Nothing
            vobjSourceCompanyMonth1 = Nothing
            vobjSourceCompanyMonth3 = Nothing
            vobjSourceCompanyMonth2 = Nothing

            vobjTargetCompanyMonth = Nothing
        End If

        Exit Function

' The handler is reached only through On Error, because the normal path leaves through Exit
' Function just above.
ProcessCompanyMonths_Error:

        With Err

            ' The comparison ignores case. An error raised deeper in the call chain keeps its own
            ' Source, and only one tagged with the application title is renamed to this procedure.
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessCompanyMonths"
            End If
            ' The error is raised again with the same number and description, so callers see the
            ' original failure.
            .Raise(Err.Number, .Source, Err.Description)

        End With 'ERR

    End Function
    ''' <summary>
    ''' Builds 53 target company weeks that follow on from source week 52. Week 1's pay date is
    ''' seven days after week 52's pay date, and each later week adds seven days. Each week's end
    ''' date keeps the same day gap to its pay date as week 52 had, and the start date is six days
    ''' before the end date. The function returns False for an empty source or when any week insert
    ''' fails.
    ''' </summary>
    Public Function ProcessCompanyWeeks(vlngPKCompany As Integer,
                                        ByVal vcolTargetPeriodWeeks As CYRITO.clsPeriodWeeks,
                                        ByVal vcolSourceCompanyWeeks As QTAC1718BLEOY.clsCompanyWeeks,
                                        ByRef rcolTargetCompanyWeeks As CYRITO.clsCompanyWeeks) As Boolean
        '---------------------------------------------------------------------
        ' Purpose: Create the tblCompanyWeek records in the target database,
        '          following on from week 52 of the source company weeks.
        ' Date   : 05/01/2013
        '---------------------------------------------------------------------
        Dim vlngWeekNumber As Integer
        Dim blnFirstTime As Boolean
        Dim lngOffset As Integer
        Dim datTargetDate As Date
        Dim lngTargetWeekDay As Integer
        Dim lngSourceWeekDay As Integer
        Dim blnPayDayAligned As Boolean
        Dim vobjSourceCompanyWeek2 As QTAC1718BLEOY.clsCompanyWeek
        Dim vobjSourceCompanyWeek As CYRITO.clsCompanyWeek
        Dim vobjPeriodWeek As New CYRITO.clsPeriodWeek
        Dim DiffWeek52to353 As Integer
        Dim vstrDate As String
        Dim vtrgPayDate As String

        On Error GoTo ProcessCompanyWeeks_Error

        If vcolSourceCompanyWeeks.Count = 0 Then
            ProcessCompanyWeeks = False
        Else

            ' Only source week 52 is read, so a non-empty source collection must hold an item at
            ' index 52.
            vobjSourceCompanyWeek2 = vcolSourceCompanyWeeks(52)
            With vobjSourceCompanyWeek2
                ' With Sunday as the first day, Weekday returns 1 for Sunday through 7 for
                ' Saturday; this is the weekday every target pay date is aligned to.
                lngSourceWeekDay = Weekday(.PayDate, FirstDayOfWeek.Sunday)
                ' This is the whole number of days from week 52's end date to its pay date. For
                ' example, a pay date five days after the week end gives 5, and CInt rounds any
                ' fractional day part.
                DiffWeek52to353 = CInt(.PayDate.ToOADate - .WeekEndDate.ToOADate)
            End With

            If rcolTargetCompanyWeeks Is Nothing Then
                rcolTargetCompanyWeeks = New CYRITO.clsCompanyWeeks
            End If

            blnFirstTime = True

            ProcessCompanyWeeks = True
            For vlngWeekNumber = 1 To 53

                vobjSourceCompanyWeek = rcolTargetCompanyWeeks.Add("")

                With vobjSourceCompanyWeek

                    If vlngWeekNumber = 1 Then
                        ' Adding seven days keeps the weekday, so week 1 starts on the same
                        ' weekday as the source week 52 pay date.
                        datTargetDate = vobjSourceCompanyWeek2.PayDate.AddDays(7)
                    End If

                    ' blnPayDayAligned is False on the first pass. Week 1 therefore takes the
                    ' alignment branch, finds its weekday already equal to the source weekday and
                    ' sets the flag without stepping. From week 2 on, each pass adds seven days to
                    ' the previous pay date.
                    If blnPayDayAligned Then
                        datTargetDate = DateTime.FromOADate(datTargetDate.ToOADate + 7)
                    Else
                        lngTargetWeekDay = Weekday(datTargetDate, FirstDayOfWeek.Sunday)
                        If lngTargetWeekDay <> lngSourceWeekDay Then
                            ' This loop steps one day at a time until the weekday matches the
                            ' source weekday, counting the steps in lngOffset.
                            Do While lngTargetWeekDay <> lngSourceWeekDay
                                lngOffset += 1
                                datTargetDate = DateTime.FromOADate(datTargetDate.ToOADate + 1)
                                lngTargetWeekDay = Weekday(datTargetDate, FirstDayOfWeek.Sunday)
                                blnPayDayAligned = True
                            Loop
                        Else
                            blnPayDayAligned = True
                        End If
                    End If

                    ' From sliccing the RHS of the source data a week earlier than normal causes the 4 week
                    ' jump this fixes that
                    If datTargetDate < DateSerial(2018, 4, 6) Then
                        If blnFirstTime Then
                            datTargetDate = DateTime.FromOADate(datTargetDate.ToOADate + 7)
                            blnFirstTime = False
                        End If
                    End If

                    .FKCompany = vlngPKCompany
                    .WeekNumber = vlngWeekNumber
                    .PayDate = datTargetDate
                    ' For example, with a gap of 5, a pay date on the 13th gives a week end on the
                    ' 8th and a week start on the 2nd.
                    .WeekEndDate = DateTime.FromOADate(datTargetDate.ToOADate - DiffWeek52to353)
                    .WeekStartDate = .WeekEndDate.AddDays(-6)
                    ' check for any week 52 pay date being after 5th April
                    If vlngWeekNumber = 52 Then
                        ' Formatting as dd/MM/yyyy and taking the right four characters gives the
                        ' four-digit year.
                        vstrDate = Microsoft.VisualBasic.Right(VB6.Format(.PayDate, "dd/MM/yyyy", vbSunday, vbFirstJan1), 4)
                        ' The year-month-day text is built so CDate parses it as 5 April whatever
                        ' the day and month order of the locale.
                        vtrgPayDate = vstrDate & "-04-05"
                        If .PayDate > CDate(vtrgPayDate) Then
                            .PayDate = CDate(vtrgPayDate)
                        End If
                    End If
                    ' Any failed week insert makes the result False.
                    If Not InsertCompanyWeekRecord(vobjSourceCompanyWeek) Then ProcessCompanyWeeks = False
                End With
            Next vlngWeekNumber

            vobjPeriodWeek = Nothing
            vobjSourceCompanyWeek2 = Nothing

            vobjSourceCompanyWeek = Nothing

        End If

        Exit Function

ProcessCompanyWeeks_Error:

        With Err

            ' Only an error tagged with the application title is renamed to this procedure before
            ' it is raised again.
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessCompanyWeeks"
            End If
            .Raise(Err.Number, .Source, Err.Description)

        End With 'ERR

    End Function
    ''' <summary>
    ''' Copies the source company's departments to the target company, skipping any department
    ''' already copied. The result is the source select's result, turned False by any failed insert.
    ''' A single objNewDepartment instance is filled and inserted for each department that is
    ''' copied.
    ''' </summary>
    Public Function ProcessCompanyDepartments(vlngSourcePKCompany As Integer, vlngTargetPKCompany As Integer) As Boolean
        '---------------------------------------------------------------------------------------
        ' Procedure : ProcessCompanyDepartments
        ' Purpose   : Process the tblDepartment record for this company
        ' Returns   : Boolean - True
        '                     - False
        ' Date      : 19/07/2017
        '---------------------------------------------------------------------------------------

        Dim objDepartments As QTAC1718BLEOY.clsDepartments
        Dim objDepartment As QTAC1718BLEOY.clsDepartment
        Dim objNewDepartment As New CYRITO.clsDepartment
        Dim objBRASAVELDepartment As New BRASAVEL.clsDepartment
        Dim datDepartments As DORVAVO.Datasets.Standard.dstDepartment.tblDepartmentDataTable
        Dim lngTargetPKDepartment As Integer

        On Error GoTo ProcessCompanyDepartments_Error

        ' A new collection is created each call, so departments from an earlier call are not
        ' carried into this one.
        objDepartments = New QTAC1718BLEOY.clsDepartments
        ' This select result is what gets returned, unless a department insert fails, which
        ' makes it False.
        ProcessCompanyDepartments = gobjQTACBLSource.TorteTecSelectDepartmentsForCompany(vlngSourcePKCompany, objDepartments)

        ' When the select returns no departments, nothing is inserted and the select's own result
        ' is returned.
        If objDepartments.Count > 0 Then

            For Each objDepartment In objDepartments.CollectionObj

                ' Check Department record not already inserted
                IdentifyTargetDepartmentPK(objDepartment.PKDepartment, lngTargetPKDepartment, vlngTargetPKCompany)
                ' If Department already copied then don't write another one
                If lngTargetPKDepartment < 1 Then
                    CopySourceToTargetDepartment(objDepartment, objNewDepartment)
                    ' The WPKDepartment value is looked up only when IsSourceVersionAvailable
                    ' reports true for the given arguments. Otherwise the field keeps whatever
                    ' CopySourceToTargetDepartment or an earlier pass left in it.
                    If IsSourceVersionAvailable(2018, 198) Then
                        datDepartments = New DORVAVO.Datasets.Standard.dstDepartment.tblDepartmentDataTable
                        If objBRASAVELDepartment.GetDepartmentRow(objDepartment.PKDepartment, datDepartments) Then
                            ' Only the first returned row is read, and only when GetDepartmentRow
                            ' reports success.
                            objNewDepartment.WPKDepartment = datDepartments(0).lngWPKDepartment
                        End If
                        ' A new data table is created and disposed on each pass, so rows never
                        ' carry over between departments.
                        datDepartments.Dispose()
                    End If
                    With objNewDepartment
                        ' The target company key is set after the copy, so it overrides any
                        ' company key the copy brought across.
                        .FKCompany = vlngTargetPKCompany
                        ' Sanitising runs after the copy, so its "(None)" replaces the empty name
                        ' that was just copied.
                        SanitizeDepartmentName(objDepartment, objNewDepartment)
                        If Not InsertDepartmentRecord(objNewDepartment) Then ProcessCompanyDepartments = False
                    End With
                End If

            Next objDepartment

        End If

        objDepartment = Nothing
        objNewDepartment = Nothing

        Exit Function

ProcessCompanyDepartments_Error:

        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessCompanyDepartments"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With 'ERR
    End Function
    ''' <summary>
    ''' Sets the target name to "(None)" only when the source name is empty and the source is not
    ''' modifiable; in every other case the target name is left as it is. In Visual Basic string
    ''' comparison, Nothing and "" both equal vbNullString, so a missing name counts as empty. The
    ''' Catch block rethrows with Throw, so the caller sees the original exception.
    ''' </summary>
    Public Sub SanitizeDepartmentName(vobjSourceDepartment As QTAC1718BLEOY.clsDepartment, ByRef robjTargetDepartment As CYRITO.clsDepartment)
        '---------------------------------------------------------------------------------------
        ' Procedure : SanitizeDepartmentName
        ' Purpose   : If the source name is vbnullstring and not Modifiable set "(None)"
        ' Date      : 29/09/2019
        '---------------------------------------------------------------------------------------

        Try
            ' And does not short-circuit, so both properties are read even when the name is not
            ' empty.
            If vobjSourceDepartment.DepartmentName = vbNullString And vobjSourceDepartment.Modifiable = False Then
                robjTargetDepartment.DepartmentName = "(None)"
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Applies the same empty-name and not-modifiable rule to divisions, setting the target
    ''' division name to "(None)" in that case.
    ''' </summary>
    Public Sub SanitizeDivisionName(vobjSourceDivision As QTAC1718BLEOY.clsDivision, ByRef robjTargetDivision As CYRITO.clsDivision)
        '---------------------------------------------------------------------------------------
        ' Procedure : SanitizeDivisionName
        ' Purpose   : If the source name is vbnullstring and not Modifiable set "(None)"
        ' Date      : 29/09/2019
        '---------------------------------------------------------------------------------------

        Try
            If vobjSourceDivision.DivisionName = vbNullString And vobjSourceDivision.Modifiable = False Then
                robjTargetDivision.DivisionName = "(None)"
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Applies the same empty-name and not-modifiable rule to locations, setting the target
    ''' location name to "(None)" in that case.
    ''' </summary>
    Public Sub SanitizeLocationName(vobjSourceLocation As QTAC1718BLEOY.clsLocation, ByRef robjTargetLocation As CYRITO.clsLocation)
        '---------------------------------------------------------------------------------------
        ' Procedure : SanitizeLocationName
        ' Purpose   : If the source name is vbnullstring and not Modifiable set "(None)"
        ' Date      : 29/09/2019
        '---------------------------------------------------------------------------------------

        Try
            If vobjSourceLocation.LocationName = vbNullString And vobjSourceLocation.Modifiable = False Then
                robjTargetLocation.LocationName = "(None)"
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Inserts one P35Detail record for the target company. When the source company has P35Detail
    ''' rows, the first row's fields are copied and its key is stored as FKP35DetailPreviousYear.
    ''' Otherwise the fields come from the first target DefaultCompany row, with fixed values for
    ''' the flags and part count. The result is the insert's result only.
    ''' </summary>
    Public Function ProcessP35Details(vlngTargetPKCompany As Integer, vlngSourcePKCompany As Integer) As Boolean
        '---------------------------------------------------------------------------------------
        ' Procedure : ProcessP35Details
        ' Purpose   : Process the P35Detail record for this company
        ' Returns   : Boolean - True
        '                     - False
        ' Date      : 25/02/2015
        '---------------------------------------------------------------------------------------

        Dim blnOK As Boolean = False
        Dim colDefaultCompanys As CYRITO.clsDefaultCompanys
        Dim colP35Details As New QTAC1718BLEOY.clsP35Details

        On Error GoTo ProcessP35Detail_Error

        Dim objNewP35Detail As New CYRITO.clsP35Detail

        ' Buils a new P35Detail record 
        With objNewP35Detail
            .FKCompany = vlngTargetPKCompany

            ' blnOK becomes True only when the select succeeds and also returns at least one row;
            ' a failed select and an empty result both lead to the defaults branch.
            If gobjQTACBLSource.TorteTecSelectEntityByFK("P35Detail", "Company", vlngSourcePKCompany, colP35Details, "") Then
                If colP35Details.Count > 0 Then
                    blnOK = True
                End If
            End If

            ' copy from source entity if count > zero
            If blnOK Then
                ' Only the first source row is copied, even when the select returns several.
                .P14Enclosed = colP35Details(1).P14Enclosed
                .FormForEveryone = colP35Details(1).FormForEveryone
                .FreeOfTaxPayments = colP35Details(1).FreeOfTaxPayments
                .ExpensesorBenefits = colP35Details(1).ExpensesorBenefits
                .EmpOutOfUK = colP35Details(1).EmpOutOfUK
                .EmpOutOfUKIsInc = colP35Details(1).EmpOutOfUKIsInc
                .EmpPaidtoThirdParty = colP35Details(1).EmpPaidtoThirdParty
                .EmpPaidtoThirdPartyIsInc = colP35Details(1).EmpPaidtoThirdPartyIsInc
                .ServicePayments = colP35Details(1).ServicePayments
                .ServicePaymentsIsInc = colP35Details(1).ServicePaymentsIsInc
                .NoParts = colP35Details(1).NoParts
                .P11DDue = colP35Details(1).P11DDue
                ' The new record links back to the source row it was copied from through its
                ' primary key.
                .FKP35DetailPreviousYear = colP35Details(1).PKP35Detail
            Else
                colDefaultCompanys = New CYRITO.clsDefaultCompanys
                ' If this select reports failure, no field beyond FKCompany is set and the record
                ' is still inserted below.
                If gobjQTACBLTarget.TorteTecSelectEntities("DefaultCompany", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgSelectAll, colDefaultCompanys, Nothing, Nothing) Then
                    ' P14Enclosed is always True and the IsInc flags are always False in this
                    ' branch, whatever the default company holds.
                    .P14Enclosed = True
                    .FormForEveryone = False
                    .FreeOfTaxPayments = colDefaultCompanys(1).FreeOfTaxPayments
                    .ExpensesorBenefits = colDefaultCompanys(1).ExpensesorBenefits
                    .EmpOutOfUK = colDefaultCompanys(1).EmpOutOfUK
                    .EmpOutOfUKIsInc = False
                    .EmpPaidtoThirdParty = colDefaultCompanys(1).EmpPaidtoThirdParty
                    .EmpPaidtoThirdPartyIsInc = False
                    .ServicePayments = colDefaultCompanys(1).ServicePayments
                    .ServicePaymentsIsInc = False
                    .NoParts = 0
                    .P11DDue = colDefaultCompanys(1).P11DDue
                End If
            End If
        End With

        ' The insert runs on every path that reaches here, whether fields came from the source,
        ' the defaults or neither.
        ProcessP35Details = gobjQTACBLTarget.TorteTecInsertEntity("P35Detail", objNewP35Detail, -1)

        Exit Function

ProcessP35Detail_Error:

        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessP35Details"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With 'ERR
    End Function
    ''' <summary>
    ''' Copies each source user competency row to the target user, linking it to its source row and
    ''' mapping the activity type to its target key. Failures reported by an insert are written to
    ''' the log file and make the result False. A failed read of source rows also gives False. When
    ''' the tblUserCompetency metadata lookup fails, nothing is copied and True is returned.
    ''' </summary>
    Public Function ProcessUserCompetency(vlngSourcePKUser As Integer, vlngTargetPKUser As Integer) As Boolean
        '---------------------------------------------------------------------------------------
        ' Procedure : ProcessUserCompetency
        ' Purpose   : Process the tblUserCompetency records for this user
        ' Date      : 05/04/2016
        '---------------------------------------------------------------------------------------

        Dim blnReturn As Boolean = True
        Dim lngTargetPKLUActivityType As Integer
        Dim datUserCompetency As DORVAVO.Datasets.Standard.dstUserCompetency.tblUserCompetencyDataTable
        Dim datSourceRow As DORVAVO.Datasets.Standard.dstUserCompetency.tblUserCompetencyRow
        Dim datTargetRow As IXVENOR.Datasets.Standard.dstUserCompetency.tblUserCompetencyRow
        Dim datTargetUserCompetency As New IXVENOR.Datasets.Standard.dstUserCompetency.tblUserCompetencyDataTable
        Dim tblUserCompetency As DataTable
        Dim objUserCompetency As New BRASAVEL.clsUserCompetency
        Dim objNewUserCompetency As New VALRAVAN.clsUserCompetency
        Dim arrErrs As New List(Of VALRAVAN.clsBLLMessage)
        Dim blnInsertOK As Boolean = False
        Dim objMetaData As VALRAVAN.clsMetaData
        Dim lngReference As Integer

        tblUserCompetency = New DataTable
        objMetaData = New VALRAVAN.clsMetaData

        On Error GoTo ProcessUserCompetency_Error

        ' Every copy step is nested under a successful GetTable for tblUserCompetency, so that
        ' lookup gates the whole procedure.
        If objMetaData.GetTable(tblUserCompetency, "tblUserCompetency") Then
            datUserCompetency = New DORVAVO.Datasets.Standard.dstUserCompetency.tblUserCompetencyDataTable
            If objUserCompetency.GetRowsByFKUser(vlngSourcePKUser, datUserCompetency) Then
                If datUserCompetency.Count > 0 Then
                    ' Provide the user record
                    SelectSourceUserRecords(gobjGlobalData.SourceUsers)
                    For Each datSourceRow In datUserCompetency.Rows
                        '' Insert each User Competency record for each comp
                        '' Set the new User Comp Previous Year field
                        datTargetRow = datTargetUserCompetency.NewRow
                        With datTargetRow
                            .lngPKUserCompetency = -1
                            .lngFKUser = vlngTargetPKUser
                            ' The previous-year link stores the source row's own key, tying each
                            ' new competency to the one it came from.
                            .lngFKUserCompetencyPreviousYear = datSourceRow.lngPKUserCompetency
                            ' IdentifyTargetLUActivityTypePK is expected to leave the target
                            ' activity type key in lngTargetPKLUActivityType, which the next line
                            ' stores.
                            IdentifyTargetLUActivityTypePK(datSourceRow.lngFKActivityType, lngTargetPKLUActivityType)
                            .lngFKActivityType = lngTargetPKLUActivityType
                            ' Write UserCompetency to the table
                            objNewUserCompetency.InsertRow(datTargetRow, lngReference, arrErrs)
                            ' Insert failures are collected in arrErrs and are not raised. Only
                            ' the first message is logged, together with the source user key.
                            If arrErrs.Count > 0 Then
                                WriteToFile("User Competency Insert failed " & arrErrs(0).MessageDescription, False, _
                                    "[ for Source lngFKUSer = " & vlngSourcePKUser & "]")
                                blnReturn = False
                            End If
                        End With
                    Next datSourceRow
                End If
            Else
                ' Failed to retrieve user competency rows
                blnReturn = False
            End If
            ' Both tables are disposed only inside the metadata branch, the only place where
            ' datUserCompetency is created.
            datUserCompetency.Dispose()
            datTargetUserCompetency.Dispose()
        End If

        datUserCompetency = Nothing
        datTargetRow = Nothing
        datSourceRow = Nothing

        ' Return exits before the handler label, so the handler runs only after an error.
        Return blnReturn

ProcessUserCompetency_Error:

        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessUserCompetency"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With 'ERR
    End Function
    ''' <summary>
    ''' Copies tblAccountDB rows from source to target, but only when the target table has no rows
    ''' yet. For each source row it reads the linked account and that account's credential and
    ''' inserts the credential first. It then inserts the account with the new credential key, and
    ''' finally the account DB row with the new account key. That order is needed because each
    ''' insert uses the key produced by the one before it.
    ''' </summary>
    Public Function ProcessAccountDB() As Boolean
        '---------------------------------------------------------------------------------------
        ' Procedure : ProcessAccountDB
        ' Purpose   : Process the tblAccountDB record for this company
        '           : Note Bank Account Details not transferred
        '           : Note tblAccount and tblCredential are unique so insert without checking
        ' Date      : 24/02/2015
        '---------------------------------------------------------------------------------------

        Dim datSourceAccountDB As New DORVAVO.Datasets.Standard.dstAccountDB.tblAccountDBDataTable
        Dim datTargetAccountDB As New IXVENOR.Datasets.Standard.dstAccountDB.tblAccountDBDataTable
        Dim datSourceRow As DORVAVO.Datasets.Standard.dstAccountDB.tblAccountDBRow
        Dim datTargetRow As IXVENOR.Datasets.Standard.dstAccountDB.tblAccountDBRow
        Dim datAccount As New DORVAVO.Datasets.Standard.dstAccount.tblAccountDataTable
        Dim datCredential As New DORVAVO.Datasets.Standard.dstCredential.tblCredentialDataTable
        Dim tblAccountDB As DataTable
        Dim objAccountDB As New BRASAVEL.clsAccountDB
        Dim objNewAccountDB As New VALRAVAN.clsAccountDB
        Dim arrErrs As New List(Of VALRAVAN.clsBLLMessage)
        Dim blnRowsExist As Boolean = False
        Dim blnOK As Boolean = True
        Dim objAccount As New BRASAVEL.clsAccount
        Dim objCredential As New BRASAVEL.clsCredential
        Dim lngNewPKAccount As Long
        Dim lngNewPKCredential As Long
        Dim lngReference As Integer
        Dim strFilter As String = ""
        Dim strSort As String = ""
        Dim strMessage As String = ""
        Dim objMetaData As VALRAVAN.clsMetaData

        tblAccountDB = New DataTable
        objMetaData = New VALRAVAN.clsMetaData

        On Error GoTo ProcessAccountDB_Error

        ' All copying depends on this metadata lookup; when it fails, the function returns True
        ' without copying anything.
        If objMetaData.GetTable(tblAccountDB, "tblAccountDB") Then
            ' already present in the target?
            If objNewAccountDB.GetAccountDBRows(datTargetAccountDB) Then
                ' Existing target rows skip the whole copy rather than row by row, and the
                ' function returns True.
                If datTargetAccountDB.Count > 0 Then
                    blnRowsExist = True
                End If
            End If
            ' blnRowsExist also stays False when reading the target rows fails, so a failed target
            ' read still lets the copy go ahead.
            If blnRowsExist = False Then
                ' tblAccountDB records
                If objAccountDB.GetAccountDBRows(datSourceAccountDB) Then

                    If datSourceAccountDB.Count > 0 Then

                        For Each datSourceRow In datSourceAccountDB.Rows
                            datTargetRow = datTargetAccountDB.NewRow

                            ' Fresh account and credential tables are made on each pass, so
                            ' indexing row 0 below reads only this pass's rows.
                            datAccount = New DORVAVO.Datasets.Standard.dstAccount.tblAccountDataTable
                            datCredential = New DORVAVO.Datasets.Standard.dstCredential.tblCredentialDataTable

                            objAccount.GetAccountRow(datSourceRow.lngFKAccount, datAccount)
                            ' The credential is found through the first account row's
                            ' lngFKCredential, so the account must be read first.
                            objCredential.GetCredentialRow(datAccount(0).lngFKCredential, datCredential)

                            ' The credential insert must come before the account insert because it
                            ' supplies lngNewPKCredential.
                            InsertCredentialRecord(datCredential, lngNewPKCredential)

                            InsertAccountRecord(datAccount, lngNewPKCredential, lngNewPKAccount)

                            With datTargetRow
                                ' CInt narrows the Long key, and a key beyond the Integer range
                                ' would raise an overflow into the error handler.
                                .lngFKAccount = CInt(lngNewPKAccount)
                                ' The new row keeps the source row's key as its previous-year
                                ' link.
                                .lngFKAccountDBPreviousYear = datSourceRow.lngPKAccountDB

                                objNewAccountDB.InsertRow(datTargetRow, lngReference, arrErrs)
                                ' Insert failures are logged and make the result False, and the
                                ' loop continues with the next source row.
                                If arrErrs.Count > 0 Then
                                    WriteToFile("Account DB Insert failed " & arrErrs(0).MessageDescription, False, _
                                        "[ for Source ]")
                                    blnOK = False
                                End If

                            End With
                        Next datSourceRow
                    End If
                Else
                    ' A failed read of the source rows makes the result False, while a successful
                    ' read that returns no rows leaves it True.
                    blnOK = False
                End If
            End If
            datSourceAccountDB.Dispose()
            datTargetAccountDB.Dispose()
        End If

        datSourceAccountDB = Nothing
        datSourceRow = Nothing
        datTargetRow = Nothing

        Return blnOK

ProcessAccountDB_Error:

        With Err
            ' Only an error tagged with the application title is renamed to this procedure before
            ' it is raised again with the same number and description.
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessAccountDB"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With 'ERR
    End Function
End Module
