' Runs a one-off repair of company week dates and reads registration PIN details into global
' limits. FixCompanyWeeks works only for the TALMEVIK variant and only while its execution-log
' code is absent. For each company, it asks AreCompanyWeeksCorrect whether week 1's pay date falls
' in the year tested there. If it does, it passes that company's week 52 and the target tax year's
' period weeks to ProcessCompanyWeeks, which rewrites weeks 1 to 53. After the loop, the code is
' saved under the same execution-log code the opening check looks for. CheckRegistration
' separately derives MaxEmployees, Bureau, Specialist and MaxUsers on gobjGlobalData, plus a
' product code, from the PIN groups.
Option Strict Off
Option Explicit On

Imports GalneRen
Imports GalneRen.Payroll
Imports VALDEVEL
Imports VALDEVEL.Standard
Imports VALRAVAN
Imports CYRITO
Imports IXVENOR.Datasets
Imports IXVENOR.Datasets.Standard
Imports GalneRen.Constants
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Reflection
Imports IXVENOR
Imports VALDEVEL.Standard.CommonDialogs
Imports CYRITO.clsExecutionLog
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports System.Net.Mail
Imports System.Collections.Generic
Imports GALNETEC.frmBackupProgress
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module modMain

    Public Function FixCompanyWeeks()

        ' bec is handed to SaveRow after the loop and, if it comes back non-empty, its messages
        ' are shown in frmDisplayErrors.
        Dim lngMessageCode As Integer, objGDR As New VALRAVAN.clsExecutionLog
        Dim blnOK As Boolean = True
        Dim bec As New List(Of clsBLLMessage)
        Dim objCompany As New VALRAVAN.clsCompany
        Dim drCompany As dstCompany.tblCompanyRow
        Dim dtCompany As New dstCompany.tblCompanyDataTable
        Dim lngCount As Integer = 0
        Dim lngMax As Integer = 0
        Dim colTargetPeriodWeeks As New clsPeriodWeeks
        Dim colTaxYears As New clsLUTaxYears
        Dim colSourceCompanyWeeks As New CYRITO.clsCompanyWeeks
        Dim objCompanyWeek As CYRITO.clsCompanyWeek
        Dim frmProgress As frmProgress
        On Error GoTo ProcError

        ' Other variants skip the whole repair and fall straight through to return True.
        If gobjGlobalData.CurrentVariant.VariantType = Enums.VariantType.TALMEVIK Then

            ' The execution code acts as a run-once marker, because the same code is written by
            ' SaveRow only after every company has been processed.
            If objGDR.IsExecutionCodeInExecutionLog("#FixCompanyWeeks") = False Then

                'get tax year
                SelectLUTaxYearRecords(colTaxYears)

                'get period weeks for tax year
                gobjCYRITO.TorteTecSelectPeriodWeeksForTaxYear(colTaxYears(1).PKLUTaxYear, colTargetPeriodWeeks)

                'get all companies - for each company
                If objCompany.GetCompanyRows(dtCompany) Then

                    ' Only the first tax year returned by SelectLUTaxYearRecords supplies the
                    ' target period weeks, and the same collection is used for every company
                    ' below.
                    lngMax = dtCompany.Count

                    ' The form and its bar are widened by 30%, and the bar counts one step per
                    ' company row, so Value runs from 1 to Rows.Count and never passes Maximum.
                    frmProgress = New frmProgress
                    With frmProgress
                        .Focus()

                        .StartPosition = FormStartPosition.CenterScreen

                        .Width = .Width * 1.3
                        With .prgProgress
                            .Width = .Width * 1.3
                            .Minimum = 0
                            .Maximum = dtCompany.Rows.Count
                            .Value = 0
                            .Visible = True
                        End With

                        .Text = "Building Company Dates"
                        .Show()

                        For Each drCompany In dtCompany

                            lngCount += 1

                            ' lngCount is incremented before display, so with 40 companies the
                            ' label reads 1 of 40 first and 40 of 40 last; Refresh repaints the
                            ' label while this loop keeps the thread busy.
                            .prgProgress.Value = lngCount
                            .lblInfo.Text = lngCount & " of " & dtCompany.Rows.Count
                            .lblInfo.Refresh()

                            'check if period weeks need changing
                            If AreCompanyWeeksCorrect(drCompany.lngPKCompany) = False Then

                                'run conversion
                                If gobjCYRITO.TorteTecSelectCompanyWeeksForCompany(drCompany.lngPKCompany, colSourceCompanyWeeks) Then
                                    ' Index 52 picks week 52 of the company's current weeks; its
                                    ' pay weekday and its day gaps to week start and end become
                                    ' the pattern for all 53 rewritten weeks.
                                    objCompanyWeek = colSourceCompanyWeeks(52)

                                    'fix the weeks - send in the 52nd week
                                    ProcessCompanyWeeks(drCompany.lngPKCompany, colTargetPeriodWeeks, objCompanyWeek)
                                    objCompanyWeek = Nothing
                                    colSourceCompanyWeeks = Nothing
                                End If
                            End If
                        Next

                        ' Reached only when the loop completes; an error mid-loop jumps to
                        ' ProcError first, so the marker is not written.
                        objGDR.SaveRow("#FixCompanyWeeks", lngMessageCode, bec)

                        If bec.Count > 0 Then
                            Dim frmDER As New frmDisplayErrors("Setting Execution Log", True, True, Enums.VariantType.NotSet, bec)
                            frmDER.Show()
                        End If

                        ' The form is disposed here on the normal path and in ProcError on
                        ' failure.
                        .Dispose()
                        frmProgress = Nothing

                    End With
                End If
            End If

        End If

        ' True is returned even when the variant check, the marker or the company load skipped the
        ' work; only the error path leaves the result unset.
        FixCompanyWeeks = True

ProcExit:
        Exit Function

ProcError:
        ' frmProgress is still Nothing if the error came before the company rows loaded, so it is
        ' checked before disposing.
        If Not frmProgress Is Nothing Then
            frmProgress.Dispose()
            frmProgress = Nothing
        End If
        With Err
            ' The source is renamed only when it equals GALNETEC, so errors from other sources
            ' keep their own source.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.FixCompanyWeeks"
            End If

            DisplayErrorMessage(Err)
        End With

    End Function

    ''' <summary>
    ''' Reports a company's weeks as wrong only when its week 1 row is found and that week's pay
    ''' date lies in the tested year; a missing week 1 counts as correct.
    ''' </summary>
    Public Function AreCompanyWeeksCorrect(ByVal vlngPKCompany As Integer)

        Dim blnReturn As Boolean = True
        Dim objCompanyWeek As VALRAVAN.clsCompanyWeek = New VALRAVAN.clsCompanyWeek
        Dim dtCompanyWeeks As dstCompanyWeek.tblCompanyWeekDataTable = New dstCompanyWeek.tblCompanyWeekDataTable
        Dim wdt As Date

        On Error GoTo ProcError

        ' Row 0 of the filled table is taken as the company's week 1.
        If objCompanyWeek.GetCompanyWeekByCompanyWeekNumber(dtCompanyWeeks, vlngPKCompany, 1) Then
            wdt = dtCompanyWeeks(0).dtmPayDate

            ' wdt.Year is an Integer compared with a string, which Option Strict Off converts for
            ' the comparison.
            If wdt.Year = "2016" Then
                blnReturn = False
            End If
        End If

        ' Returning here keeps the normal path out of the handler below.
        Return blnReturn

ProcError:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.AreCompanyWeeksCorrect"
            End If

            DisplayErrorMessage(Err)
        End With

        ' After an error the company is treated as correct, so FixCompanyWeeks leaves its weeks
        ' untouched.
        Return True

    End Function

    ''' <summary>
    ''' Sets the first pay date to the first target period week's start, moved forward to the
    ''' company's pay weekday. Each later pay date is 7 days on, and each week's start and end keep
    ''' week 52's day gaps from the pay date.
    ''' </summary>
    Public Function ProcessCompanyWeeks(ByVal vlngPKCompany As Integer, ByVal vcolTargetPeriodWeeks As CYRITO.clsPeriodWeeks, ByVal objSourceCompanyWeek52 As CYRITO.clsCompanyWeek) As Boolean

        Dim blnCorrectedPayDate As Boolean
        Dim blnFirst As Boolean
        Dim lngAdded As Integer
        Dim dteWhatPayDate As Date
        Dim lngPayDay As Integer

        Dim objPeriodWeek As CYRITO.clsPeriodWeek = New CYRITO.clsPeriodWeek
        Dim lngSatToFri As Integer
        Dim lngFriToPayDate As Integer
        Dim colCompanyWeeks As CYRITO.clsCompanyWeeks = New CYRITO.clsCompanyWeeks
        Dim lngCount As Integer
        Dim objCompanyWeek As CYRITO.clsCompanyWeek
        Dim objNewCompanyWeek As CYRITO.clsCompanyWeek
        Dim blnOK As Boolean

        On Error GoTo ProcError

        Dim strCutOffDate As String, strYear As String
        Dim SADCompanyWeek As CYRITO.clsCompanyWeek = objSourceCompanyWeek52

        'get paydate value and get current weekday value from that date
        lngPayDay = Weekday(SADCompanyWeek.PayDate, FirstDayOfWeek.Sunday)

        ' OA dates count days, so these differences are day offsets. For example, week 52 starting
        ' on a Saturday, ending the next Friday and paid that Friday gives lngSatToFri 0 and
        ' lngFriToPayDate 6.
        lngSatToFri = SADCompanyWeek.PayDate.ToOADate - SADCompanyWeek.WeekEndDate.ToOADate

        lngFriToPayDate = SADCompanyWeek.PayDate.ToOADate - SADCompanyWeek.WeekStartDate.ToOADate

        SADCompanyWeek = Nothing

        ' blnFirst lets the extra week below be added once at most.
        blnFirst = True
        ' lngCount indexes the reloaded collection directly, so it is expected to hold weeks 1 to
        ' 53 on every pass.
        For lngCount = 1 To 53

            'go through each one
            'can't use the same company week, have to get a new one each time

            'GET CURRENT COMPANY WEEK TO BE AMENDED
            'get all company weeks for company
            If gobjCYRITO.TorteTecSelectCompanyWeeksForCompany(vlngPKCompany, colCompanyWeeks) Then

                objCompanyWeek = colCompanyWeeks(lngCount)

                objNewCompanyWeek = objCompanyWeek

                ' The running pay date is seeded only on week 1 and carried into later passes.
                If lngCount = 1 Then
                    dteWhatPayDate = vcolTargetPeriodWeeks.Item(1).WeekStartDate
                End If

                ' Once the weekday has been aligned, every later week's pay date is exactly 7 days
                ' after the previous one.
                If blnCorrectedPayDate Then
                    'add 7 days to current whatPayDate
                    dteWhatPayDate = Date.FromOADate(dteWhatPayDate.ToOADate + 7)
                Else
                    'if company pay day not same as each weeks pay day
                    Dim WeekdayNumer As Integer = Weekday(dteWhatPayDate, FirstDayOfWeek.Sunday)
                    ' With a seed on weekday 5 and lngPayDay 6, the loop runs once and adds one
                    ' day; with a seed on weekday 7, it adds six days, wrapping through Sunday.
                    If WeekdayNumer <> lngPayDay Then
                        'add enough days to get to correct payday
                        While WeekdayNumer <> lngPayDay

                            lngAdded += 1
                            dteWhatPayDate = Date.FromOADate(dteWhatPayDate.ToOADate + 1)

                            WeekdayNumer = Weekday(dteWhatPayDate, FirstDayOfWeek.Sunday)

                            blnCorrectedPayDate = True

                        End While
                    Else
                        ' When the seed already falls on the pay weekday, nothing shifts, but
                        ' later weeks now step by 7.
                        blnCorrectedPayDate = True
                    End If
                End If

                ' If the aligned pay date still falls before the cut-off in this literal, it is
                ' pushed one week later, once only, and later weeks follow on from it.
                If dteWhatPayDate < CDate("06/04/2017") Then
                    If blnFirst Then
                        dteWhatPayDate = Date.FromOADate(dteWhatPayDate.ToOADate + 7)
                        blnFirst = False
                    End If
                End If

                With objNewCompanyWeek

                    .WeekNumber = lngCount

                    ' With the example offsets, a Friday pay date gives a start 6 days earlier on
                    ' Saturday and an end on the pay date itself.
                    .WeekStartDate = Date.FromOADate(dteWhatPayDate.ToOADate - lngFriToPayDate)

                    .PayDate = dteWhatPayDate

                    .WeekEndDate = Date.FromOADate(dteWhatPayDate.ToOADate - lngSatToFri)

                    ' Only week 52's pay date is capped, at the 05/04 of its own year built with
                    ' the system date separator; its start and end, already set from the uncapped
                    ' pay date, stay as they are.
                    If lngCount = 52 Then

                        'if paydate is later than 05/04 of the pay year for 52 weeks then put it back to 05/04
                        strYear = Right(VB6.Format(.PayDate, "dd/MM/yyyy"), 4)
                        strCutOffDate = "05" & DateSeparator() & "04" & DateSeparator() & strYear
                        If .PayDate > CDate(strCutOffDate) Then
                            .PayDate = CDate(strCutOffDate)
                        End If

                    End If

                    ' blnOK is overwritten on each pass, so the function returns only the last
                    ' update's result, and an earlier failed update does not stop the loop.
                    blnOK = gobjCYRITO.TorteTecUpdateEntity("CompanyWeek", objCompanyWeek)

                End With

            End If

        Next

        objPeriodWeek = Nothing
        objSourceCompanyWeek52 = Nothing
        objCompanyWeek = Nothing

ProcExit:
        ' ProcExit is reached only on the normal path; the handler below re-raises instead.
        ProcessCompanyWeeks = blnOK
        Exit Function

ProcError:
        ' After renaming, the error is re-raised to the caller, where FixCompanyWeeks's handler
        ' shows it and disposes the progress form.
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modMain.ProcessCompanyWeeks"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    ''' <summary>
    ''' When the product is registered, fills the ByRef flag, the joined PIN, its validity and a
    ''' product code, and sets the global limits. An unregistered product leaves every output
    ''' untouched and still returns True.
    ''' </summary>
    Public Function CheckRegistration(ByRef robjRegistration As CYRITO.clsRegistration, _
                                    ByRef rblnRegistered As Boolean, _
                                    ByRef rstrPINNumber As String, _
                                    ByRef rblnValidPINNumber As Boolean, _
                                    ByRef rlngProductCode As Long)

        Dim strProductCode As String = ""

        On Error GoTo ProcError

        'set registered status for use
        If IsProductRegistered(robjRegistration) Then

            rblnRegistered = True

            'get formatted pin number from registration object
            rstrPINNumber = robjRegistration.RegistrationPINGroup1 & robjRegistration.RegistrationPINGroup2 & robjRegistration.RegistrationPINGroup3 & robjRegistration.RegistrationPINGroup4

            'check if valid pin
            rblnValidPINNumber = IsPINValid(rstrPINNumber)

            'get autoenrolment pin indicator
            SetAutoEnrolmentPINIndicator(robjRegistration)

            ' Characters 2 to 4 of group 3 pick the fixed small limits first. Other values are
            ' mostly read from group 3 of gobjGlobalData.RegistrationDetails rather than
            ' robjRegistration.
            Select Case Mid(robjRegistration.RegistrationPINGroup3, 2, 3)

                Case "801", "005", "007"

                    'Standard licence - 5 employees
                    gobjGlobalData.MaxEmployees = 5

                Case "802", "803", "804"

                    'Standard bureau licence - 10 employees
                    gobjGlobalData.MaxEmployees = 10

                Case Else

                    'decide if bureau
                    Select Case Mid(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3, 2, 1)

                        ' A second character of 6 sets Bureau; the string group is compared with
                        ' numeric cases through Option Strict Off conversion.
                        Case "6"

                            gobjGlobalData.Bureau = True

                            Select Case gobjGlobalData.RegistrationDetails.RegistrationPINGroup3
                                Case 9666 'NOT BETA
                                    gobjGlobalData.MaxEmployees = 100

                                Case 9600, 8600, 9604 'BETA
                                    gobjGlobalData.MaxEmployees = 1000

                                Case 9602, 8602, 9606 'BETA
                                    gobjGlobalData.MaxEmployees = 1000

                                Case Else
                                    ' A group 3 of 9650 gives 50 and a limit of 500; with the
                                    ' auto-enrolment PIN flag set, 50 - 2 = 48 is padded to two
                                    ' digits, giving 480.
                                    strProductCode = Mid(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3, 3, 2) 'change to 3 rather than 2 starts

                                    If gobjGlobalData.AutoEnrolmentPIN Then
                                        strProductCode = Right(("00" & CInt(strProductCode) - 2), 2) & "0"
                                    Else
                                        strProductCode = strProductCode & "0"
                                    End If

                                    gobjGlobalData.MaxEmployees = strProductCode

                            End Select

                        Case "9"

                            ' A second character of 9 sets Specialist; listed values map to fixed
                            ' limits, and the rest use characters 3 and 4 with two zeros appended.
                            gobjGlobalData.Specialist = True

                            Select Case gobjGlobalData.RegistrationDetails.RegistrationPINGroup3

                                Case 9966 'NOT BETA
                                    gobjGlobalData.MaxEmployees = 100

                                Case 9900, 8900 'BETA
                                    gobjGlobalData.MaxEmployees = 10000
                                Case 9906, 8906 'BETA
                                    gobjGlobalData.MaxEmployees = 10000

                                Case 9980 'ALPHA - incl. no alpha bureau available!
                                    gobjGlobalData.MaxEmployees = 15000

                                Case 9959, 8959 'BETA
                                    gobjGlobalData.MaxEmployees = 15000

                                Case 9990 'ALPHA - incl. no alpha bureau available!
                                    gobjGlobalData.MaxEmployees = 20000

                                Case 9909, 8909 'BETA
                                    gobjGlobalData.MaxEmployees = 20000

                                Case 9902, 8902 '- only beta bureau
                                    gobjGlobalData.MaxEmployees = 250

                                Case 9904, 8904  '- only beta bureau
                                    gobjGlobalData.MaxEmployees = 250

                                Case 8901, 8903 'only beta bureau
                                    gobjGlobalData.MaxEmployees = 100

                                Case 8902, 8904 'only beta bureau
                                    gobjGlobalData.MaxEmployees = 250

                                Case 8905, 8907 'only BETA no special bureau comprehensive (competitor bureau only)
                                    gobjGlobalData.MaxEmployees = 500

                                Case Else

                                    ' A group 3 of 9925 gives 25 and so a limit of 2500, or 2300
                                    ' when the auto-enrolment PIN flag is set.
                                    strProductCode = Mid(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3, 3, 2)

                                    If gobjGlobalData.AutoEnrolmentPIN Then
                                        strProductCode = Right(("00" & CInt(strProductCode) - 2), 2) & "00"
                                    Else
                                        strProductCode = strProductCode & "00"
                                    End If

                                    gobjGlobalData.MaxEmployees = strProductCode

                            End Select

                        ' Other second characters take characters 2 and 3 plus one zero; for
                        ' example, 7254 has 4 in fourth place, so 25 becomes 250.
                        Case Else

                            'look at fourth char

                            If Mid(robjRegistration.RegistrationPINGroup3, 4, 1) = "4" Then
                                gobjGlobalData.MaxEmployees = CInt(CInt(Mid(robjRegistration.RegistrationPINGroup3, 2, 2)) & "0")
                            Else
                                gobjGlobalData.MaxEmployees = CInt(CInt(Mid(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3, 2, 2)) & "0")
                            End If

                    End Select

                    ' A decoded limit of 200 from any branch of this Case Else is raised to 250.
                    If gobjGlobalData.MaxEmployees = 200 Then
                        gobjGlobalData.MaxEmployees = 250
                    End If

            End Select

            'if 8 get rid of it as a tag
            'get product code 
            If Left(robjRegistration.RegistrationPINGroup3, 1) = 8 Then

                rlngProductCode = CInt(9 & Right(robjRegistration.RegistrationPINGroup3, 3))
            Else
                rlngProductCode = CInt(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3)
            End If

            ' These flags are set again from the product code, overriding any Bureau or Specialist
            ' value set while deciding the limit above.
            Select Case rlngProductCode

                Case 9666, 9601, 9605, 9610, 9625, 9650, 9600, 9699, 9603, 9607, 9612, 9627, 9652, 9602, 9699, 8601, 8605, 8610, 8625, 8650, 8600, 8699, 8603, 8607, 8612, 8627, 8652, 8602, 8699
                    gobjGlobalData.Bureau = True
                    gobjGlobalData.Specialist = False
                    'only bureau if numerical group 3 is 6
                Case 9901, 9902, 9905, 9910, 9925, 9950, 9900, 9980, 9990, 9999, 9966, 9903, 9904, 9907, 9912, 9927, 9952, 9906, 9999, 9966, 8901, 8902, 8905, 8910, 8925, 8950, 8900, 8999, 8966, 8903, 8904, 8907, 8912, 8927, 8952, 8906, 8999, 8966, 9959, 9909, 8959, 8909
                    'only bureau if specialist
                    gobjGlobalData.Bureau = False
                    gobjGlobalData.Specialist = True
                Case Else
                    'maybe in the other category - so do check on it
                    'quick 800 category - "4"
                    If Mid(robjRegistration.RegistrationPINGroup1, 1, 1) = "4" Then
                        gobjGlobalData.Bureau = True
                        gobjGlobalData.Specialist = False
                    Else
                        gobjGlobalData.Bureau = False
                        gobjGlobalData.Specialist = False
                    End If
            End Select

            ' The last two characters of group 4 become the user limit through implicit
            ' conversion, so a group ending 05 gives 5.
            gobjGlobalData.MaxUsers = Right(robjRegistration.RegistrationPINGroup4, 2)

        End If

        ' True is returned whether or not the product is registered; on error the handler shows
        ' the message and leaves the result unset.
        CheckRegistration = True

ProcExit:
        Exit Function

ProcError:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.CheckRegistration"
            End If

            DisplayErrorMessage(Err)
        End With

    End Function


End Module
