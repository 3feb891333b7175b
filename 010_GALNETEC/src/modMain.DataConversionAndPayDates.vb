' Launches external conversion and migration executables from the application folder, records pay
' anomalies for a report, and works out payslip dates and pay-period windows. Each launcher finds
' its executable, starts it, and closes the main MDI form only when the new process appears to be
' running. Otherwise it shows a warning, and the main form stays open. The year-end launcher can
' also ask the user for a folder, and it sets the shared SkipBackup flag around the launch. The
' date routines read the tax year from frmMDI.cboTaxYear and the current company's calendar
' collections in gobjGlobalData, so a company and tax year must already be selected.
Option Explicit On

Imports CYRITO
Imports IXVENOR
Imports GalneRen.Generic.Constants
Imports TelreNia
Imports VALDEVEL
Imports System.Web

Partial Module modMain

    ''' <summary>
    ''' Looks for ZaldeZa.exe beside this application, or in a folder the user picks, then starts
    ''' it. A failed start shows a warning. A running process closes the main form. Errors are
    ''' logged and shown through the shared handler.
    ''' </summary>
    Public Function DataConversionYearEnd() As Boolean

        Dim lstrMessage As String = ""
        Dim lstrExePath As String

        Dim lobjFrm As frmSelectFolder

        On Error GoTo PROC_ERR
        'Check that Year end software exists before trying to start it
        If (Dir(My.Application.Info.DirectoryPath & "\ZaldeZa.exe")) = "" Then
            ' The shared path and file name are filled in before the dialog opens. The check after
            ' the dialog reads gobjGlobalData.FilePath again, so whatever folder is left there
            ' after the dialog closes decides where the executable is looked for.
            gobjGlobalData.FilePath = My.Application.Info.DirectoryPath
            gobjGlobalData.FileName = "ZaldeZa.exe"

            lobjFrm = New frmSelectFolder
            lobjFrm.txtFileName.Enabled = False
            lobjFrm.lblFileName.Enabled = False
            With lobjFrm
                .Text = "Select Location of ZaldeZa.exe"
                .ShowDialog()
            End With

            lobjFrm.Dispose()
            lobjFrm = Nothing


            'Check it has been located
            If (Dir(gobjGlobalData.FilePath & "\" & "ZaldeZa.exe")) = "" Then
                lstrMessage = "ZaldeZa.exe has not been found at the selected location."
                DisplayWarningMessage(lstrMessage)
                ' The function leaves here before SkipBackup is set, so nothing needs resetting.
                Exit Function
            End If
            lstrExePath = gobjGlobalData.FilePath
        Else 'Exists at location of TALMEVIK exe
            lstrExePath = My.Application.Info.DirectoryPath
        End If

        gobjGlobalData.SkipBackup = True 'Year end software is going to backup the database - thus we don't need to backup here

        ' Both branches reach this point with a folder in lstrExePath, and the file is checked
        ' once more before launch.
        If System.IO.File.Exists(lstrExePath & "\ZaldeZa.exe") Then
            Dim Process1 As New System.Diagnostics.Process
            ' Process.Start returns Nothing when no new process is started; reading HasExited
            ' then raises an error that is handled at PROC_ERR (Mono's Responding is always False).
            Process1 = Process.Start(IO.Path.Combine(lstrExePath, "ZaldeZa.exe"))

            ' A process that has already exited counts as a failed start. Only a process that is
            ' still running leads to closing the main form.
            If Process1.HasExited Then
                lstrMessage = "ZaldeZa.exe could not be run"
                Call DisplayWarningMessage(lstrMessage)
            Else
                'Quit our current TALMEVIK
                frmMDI.Close()
            End If
        Else
            lstrMessage = "ZaldeZa.exe could not be run"
            Call DisplayWarningMessage(lstrMessage)
        End If

        ' The flag is cleared after every normal launch attempt, so later operations in this
        ' session back up again.
        gobjGlobalData.SkipBackup = False

TidyUpAndExit:
        Exit Function
PROC_ERR:
        ' The flag is also reset on the error path, so a failure after it was set does not leave
        ' backups skipped.
        gobjGlobalData.SkipBackup = False
        WriteEventLogEntry(Err)
        ErrCode = GenericErrorHandler(Err, "modMain.DataConversionYearEnd")
        DisplayInternalErrorMessage(ErrCode, Err.Source)
        GoTo TidyUpAndExit
    End Function

    ''' <summary>
    ''' Follows the same start-or-warn pattern for RemigrateLastYearPay.exe, but uses Responding to
    ''' judge whether the start worked. A missing file gives a "could not be found" warning.
    ''' </summary>
    Public Function RunRemigrateLastYearPay() As Boolean
        On Error GoTo PROC_ERR
        Dim strMsg As String
        If Dir(My.Application.Info.DirectoryPath & "\RemigrateLastYearPay.exe", vbNormal) <> "" Then
            Dim Process1 As New Process
            Process1 = Process.Start(My.Application.Info.DirectoryPath & "\RemigrateLastYearPay.exe")
            If Process1.Responding = False Then
                strMsg = My.Application.Info.DirectoryPath & "\RemigrateLastYearPay.exe could not be run"
                Call DisplayWarningMessage(strMsg)
            Else
                'Quit our current TALMEVIK
                frmMDI.Close()
            End If
        Else
            strMsg = My.Application.Info.DirectoryPath & "\RemigrateLastYearPay.exe could not be found"
            Call DisplayWarningMessage(strMsg)
            Exit Function
        End If

TidyUpAndExit:
        Exit Function
PROC_ERR:
        WriteEventLogEntry(Err)
        ErrCode = GenericErrorHandler(Err, "modMain.RunRemigrateLastYearPay")
        DisplayInternalErrorMessage(ErrCode, Err.Source)
        GoTo TidyUpAndExit
    End Function

    ''' <summary>
    ''' Follows the same pattern for CompanyImport1819.exe and judges the start by HasExited, as the
    ''' year-end launcher does.
    ''' </summary>
    Public Function DataConversionCompanyImport() As Boolean
        On Error GoTo PROC_ERR
        Dim strMsg As String
        If Dir(My.Application.Info.DirectoryPath & "\CompanyImport1819.exe", vbNormal) <> "" Then
            Dim Process1 As New Process
            Process1 = Process.Start(IO.Path.Combine(My.Application.Info.DirectoryPath, "CompanyImport1819.exe"))
            If Process1.HasExited Then
                strMsg = My.Application.Info.DirectoryPath & "\CompanyImport1819.exe could not be run"
                Call DisplayWarningMessage(strMsg)
            Else
                'Quit our current TALMEVIK
                frmMDI.Close()
            End If
        Else
            strMsg = My.Application.Info.DirectoryPath & "\CompanyImport1819.exe could not be found"
            Call DisplayWarningMessage(strMsg)
            Exit Function
        End If

TidyUpAndExit:
        Exit Function
PROC_ERR:
        WriteEventLogEntry(Err)
        ErrCode = GenericErrorHandler(Err, "modMain.DataConversionCompanyImport")
        DisplayInternalErrorMessage(ErrCode, Err.Source)
        GoTo TidyUpAndExit
    End Function

    ''' <summary>
    ''' Follows the same pattern for PastelMigration.exe and judges the start by Responding.
    ''' </summary>
    Public Function RunPastelMigration() As Boolean
        On Error GoTo PROC_ERR
        Dim strMsg As String
        If Dir(My.Application.Info.DirectoryPath & "\PastelMigration.exe", vbNormal) <> "" Then
            Dim Process1 As New Process
            Process1 = Process.Start(My.Application.Info.DirectoryPath & "\PastelMigration.exe")
            If Process1.Responding = False Then
                strMsg = My.Application.Info.DirectoryPath & "\PastelMigration.exe could not be run"
                Call DisplayWarningMessage(strMsg)
            Else
                'Quit our current TALMEVIK
                frmMDI.Close()
            End If
        Else
            strMsg = My.Application.Info.DirectoryPath & "\PastelMigration.exe could not be found"
            Call DisplayWarningMessage(strMsg)
            Exit Function
        End If

TidyUpAndExit:
        Exit Function
PROC_ERR:
        WriteEventLogEntry(Err)
        ErrCode = GenericErrorHandler(Err, "modMain.RunPastelMigration")
        DisplayInternalErrorMessage(ErrCode, Err.Source)
        GoTo TidyUpAndExit
    End Function

    ''' <summary>
    ''' Builds one clsReportPayAnomaly row from the text arguments and the current user, then
    ''' inserts it through gobjCYRITO. The insert's success flag is returned. After an error the
    ''' function returns False.
    ''' </summary>
    Public Function InsertReportPayAnomalyRecord(ByVal vstrEmployee As String, ByVal vstrStaffNumber As String, _
                                                 ByVal vstrAnomalyDescription As String, ByVal vstrCompanyName As String, _
                                                 ByVal vstrClientCode As String, ByVal vstrCompanyExtended As String) As Boolean
        On Error GoTo PROC_ERR

        Dim lobjReportPayAnomaly As CYRITO.clsReportPayAnomaly
        Dim lblnSuccess As Boolean
        Dim llngPKID As Long

        ' Len treats Nothing as zero, so the other text arguments pass through unchanged when
        ' Nothing. Only the company name is replaced with an empty string.
        If IsNothing(vstrCompanyName) Then vstrCompanyName = ""
        lobjReportPayAnomaly = New CYRITO.clsReportPayAnomaly

        With lobjReportPayAnomaly
            .StaffNumber = vstrStaffNumber
            .Employee = vstrEmployee
            ' Each text value is cut to a fixed width: 250 characters for the description and the
            ' extended name, 50 for the company name and the client code. A 300-character
            ' description is stored as its first 250 characters.
            If Len(vstrAnomalyDescription) > 250 Then
                .Anomaly = Microsoft.VisualBasic.Left(vstrAnomalyDescription, 250)
            Else
                .Anomaly = vstrAnomalyDescription
            End If
            If Len(vstrCompanyName) > 50 Then
                .CompanyName = Microsoft.VisualBasic.Left(vstrCompanyName, 50)
            Else
                .CompanyName = vstrCompanyName
            End If
            If Len(vstrClientCode) > 50 Then
                .ClientCode = Microsoft.VisualBasic.Left(vstrClientCode, 50)
            Else
                .ClientCode = vstrClientCode
            End If

            If Len(vstrCompanyExtended) > 250 Then
                .CompNameExtended = Microsoft.VisualBasic.Left(vstrCompanyExtended, 250)
            Else
                .CompNameExtended = vstrCompanyExtended
            End If

            ' Ties the anomaly row to the user who is logged in now.
            .FKUser = gobjGlobalData.CurrentUser.PKUser
        End With

        ' llngPKID is passed for the insert to fill; nothing here reads it afterwards.
        lblnSuccess = gobjCYRITO.TorteTecInsertEntity("ReportPayAnomaly", lobjReportPayAnomaly, llngPKID)
        lobjReportPayAnomaly = Nothing
        InsertReportPayAnomalyRecord = lblnSuccess

TidyUpAndExit:
        Exit Function
PROC_ERR:
        WriteEventLogEntry(Err)
        ErrCode = GenericErrorHandler(Err, "modMain.InsertReportPayAnomalyRecord")
        DisplayInternalErrorMessage(ErrCode, Err.Source)
        GoTo TidyUpAndExit
    End Function

    ''' <summary>Gets payslip date for given company pay period and pay frequency</summary>
    Public Function GetPayslipdateForPayPeriod(ByRef vlngPayPeriod As Integer, ByRef vlngPayFrequency As qgPayFrequencyEnum) As Date

        Dim colCompanyFourWeeks As clsCompanyFourWeeks
        Dim colCompanyMonths As clsCompanyMonths
        Dim colCompanyTwoWeeks As clsCompanyTwoWeeks, objCompanyTwoWeek As clsCompanyTwoWeek
        Dim colCompanyWeeks As clsCompanyWeeks
        Dim blnSuccess As Boolean

        ' Each frequency loads its own calendar collection for the current company and reads the
        ' pay date from it. The ByRef arguments are never changed. A branch that assigns nothing
        ' leaves the Date default as the result.
        Select Case vlngPayFrequency
            Case qgPayFrequencyEnum.qgPayFrequencyWeekly, qgPayFrequencyEnum.qgPayFrequencyMonthly And vlngPayPeriod > 12, _
                 qgPayFrequencyEnum.qgPayFrequencyAnnually And vlngPayPeriod > 12, qgPayFrequencyEnum.qgPayFrequencyHalfYearly And vlngPayPeriod > 12, _
                 qgPayFrequencyEnum.qgPayFrequencyQuarterly And vlngPayPeriod > 12
                colCompanyWeeks = New clsCompanyWeeks
                blnSuccess = gobjCYRITO.TorteTecSelectCompanyWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, colCompanyWeeks)
                ' The weekly branch indexes the weeks collection directly by period number.
                GetPayslipdateForPayPeriod = colCompanyWeeks.Item(vlngPayPeriod).PayDate

            Case qgPayFrequencyEnum.qgPayFrequency4Weekly
                colCompanyFourWeeks = New clsCompanyFourWeeks
                blnSuccess = gobjCYRITO.TorteTecSelectCompanyFourWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, colCompanyFourWeeks)
                ' If the four-week calendar fails to load, nothing is assigned and the Date
                ' default is returned.
                If blnSuccess Then
                    ' Periods 53, 54 and 56 skip the calendar. They return 5 April of the
                    ' four-digit year at the end of the tax-year combo text, built day first with
                    ' the local date separator and converted to Date.
                    If vlngPayPeriod = 53 Or vlngPayPeriod = 54 Or vlngPayPeriod = 56 Then
                        GetPayslipdateForPayPeriod = "05" & DateSeparator() & "04" & DateSeparator() & Right(frmMDI.cboTaxYear.Text, 4)
                    Else
                        GetPayslipdateForPayPeriod = ReturnPayDateFor4Weekly(vlngPayPeriod, colCompanyFourWeeks)
                        ' A result at or below the default-value marker means that week holds no
                        ' pay date. The search then steps forward one week at a time, up to three
                        ' times. For example, period 10 with no date tries 11, then 12, then 13.
                        If GetPayslipdateForPayPeriod <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                            GetPayslipdateForPayPeriod = ReturnPayDateFor4Weekly(vlngPayPeriod + 1, colCompanyFourWeeks)
                            If GetPayslipdateForPayPeriod <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                                GetPayslipdateForPayPeriod = ReturnPayDateFor4Weekly(vlngPayPeriod + 2, colCompanyFourWeeks)
                                If GetPayslipdateForPayPeriod <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                                    GetPayslipdateForPayPeriod = ReturnPayDateFor4Weekly(vlngPayPeriod + 3, colCompanyFourWeeks)
                                End If
                            End If
                        End If
                    End If
                End If

            Case qgPayFrequencyEnum.qgPayFrequencyMonthly, qgPayFrequencyEnum.qgPayFrequencyQuarterly, qgPayFrequencyEnum.qgPayFrequencyHalfYearly, qgPayFrequencyEnum.qgPayFrequencyAnnually
                colCompanyMonths = New clsCompanyMonths
                blnSuccess = gobjCYRITO.TorteTecSelectCompanyMonthsForCompany(gobjGlobalData.CurrentCompany.PKCompany, colCompanyMonths)
                ' Monthly and the longer frequencies index the months collection by period number.
                GetPayslipdateForPayPeriod = colCompanyMonths.Item(vlngPayPeriod).PayDate

            Case qgPayFrequencyEnum.qgPayFrequency2Weekly
                colCompanyTwoWeeks = New clsCompanyTwoWeeks
                blnSuccess = gobjCYRITO.TorteTecSelectCompanyTwoWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, colCompanyTwoWeeks)
                If blnSuccess Then
                    ' The two-week branch gives periods 53, 54 and 56 the same special
                    ' tax-year-end date as the four-week branch.
                    If vlngPayPeriod = 53 Or vlngPayPeriod = 54 Or vlngPayPeriod = 56 Then
                        GetPayslipdateForPayPeriod = "05" & DateSeparator() & "04" & DateSeparator() & Right(frmMDI.cboTaxYear.Text, 4)
                    Else
                        ' The matching row is found by its WeekNumber rather than its position. If
                        ' that row has no pay date, only the next week is tried.
                        For Each objCompanyTwoWeek In colCompanyTwoWeeks.CollectionObj
                            If objCompanyTwoWeek.WeekNumber = vlngPayPeriod Then
                                GetPayslipdateForPayPeriod = objCompanyTwoWeek.PayDate
                                Exit For
                            End If
                        Next
                        If GetPayslipdateForPayPeriod <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                            For Each objCompanyTwoWeek In colCompanyTwoWeeks.CollectionObj
                                If objCompanyTwoWeek.WeekNumber = vlngPayPeriod + 1 Then
                                    GetPayslipdateForPayPeriod = objCompanyTwoWeek.PayDate
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                End If

        End Select

        colCompanyWeeks = Nothing
        colCompanyMonths = Nothing

    End Function

    Public Sub SelectMaskedEditText(ByRef rMaskEdBox As System.Windows.Forms.MaskedTextBox, Optional ByVal vlngCurrentTabNumber As Integer = 0)

        With rMaskEdBox
            .SelectAll()
        End With

        ' Controls whose names start with TAB in any letter case, such as tabMain, are not
        ' recorded. A tab control therefore never replaces the remembered last control and tab
        ' number.
        If Left(UCase(rMaskEdBox.Name), 3) = "TAB" Then
            'Do nothing
        Else
            gobjGlobalData.LastControlName = rMaskEdBox.Name
            gobjGlobalData.LastTab = vlngCurrentTabNumber
        End If

    End Sub

    ''' <summary>
    ''' Works out the start and end dates of a pay period for the given frequency, returns them
    ''' through the ByRef arguments, and reports whether the date falls between them, inclusive at
    ''' both ends.
    ''' </summary>
    Public Function IsDateWithinPayPeriod(vdtmDateToCheck As Date, vlngPayPeriod As Integer, vlngPayFrequency As qgPayFrequencyEnum, _
                                    ByRef rdtmPayPeriodStartDate As Date, ByRef rdtmPayPeriodEndDate As Date) As Boolean

        Dim ldtTaxYearStart As Date
        Dim ldtTaxYearEnd As Date
        Dim ldtPayPeriodStart As Date
        Dim ldtPayPeriodEnd As Date
        Dim llngStartPay As Integer
        Dim llngEndPay As Integer
        Dim lstrStartYear As String
        Dim lstrEndYear As String
        ' The tax year runs from 6 April of the year in the first four characters of the combo
        ' text to 5 April of the year in the last four. Both dates are built day first.
        ldtTaxYearStart = CDate("06" & DateSeparator() & "04" & DateSeparator() & Left(frmMDI.cboTaxYear.Text, 4))
        ldtTaxYearEnd = CDate("05" & DateSeparator() & "04" & DateSeparator() & Right(frmMDI.cboTaxYear.Text, 4))
        Select Case vlngPayFrequency
            Case qgPayFrequencyEnum.qgPayFrequencyWeekly, qgPayFrequencyEnum.qgPayFrequency2Weekly, qgPayFrequencyEnum.qgPayFrequency4Weekly
                ' Weekly period n covers day offsets (n-1)*7 to (n-1)*7+6 from the tax-year start.
                ' Period 3 covers days 14 to 20.
                llngStartPay = ((vlngPayPeriod - 1) * 7)
                llngEndPay = ((vlngPayPeriod - 1) * 7) + 6

                'Longer pay periods start further back and end with the week of the pay period
                Select Case vlngPayFrequency
                    Case qgPayFrequencyEnum.qgPayFrequency2Weekly
                        ' The start moves back so that the period ends with its own week.
                        ' Two-weekly period 4 runs from day 14 to day 27. Four-weekly period 4
                        ' runs from day 0 to day 27.
                        llngStartPay = llngStartPay - 7
                    Case qgPayFrequencyEnum.qgPayFrequency4Weekly
                        llngStartPay = llngStartPay - 21
                End Select

                ldtPayPeriodStart = DateAdd(DateInterval.Day, llngStartPay, ldtTaxYearStart)
                ldtPayPeriodEnd = DateAdd(DateInterval.Day, llngEndPay, ldtTaxYearStart)
                ' Dates past the tax-year end are pulled back to it. Weekly period 53, with
                ' offsets 364 to 370, therefore ends on the tax-year end date.
                If ldtPayPeriodStart > ldtTaxYearEnd Then ldtPayPeriodStart = ldtTaxYearEnd
                If ldtPayPeriodEnd > ldtTaxYearEnd Then ldtPayPeriodEnd = ldtTaxYearEnd

            Case qgPayFrequencyEnum.qgPayFrequencyMonthly

                ' Monthly period n runs from the 6th of month n+3 to the 5th of month n+4. Month
                ' numbers above 12 wrap around and take the end year. Period 1 gives month 4 to
                ' month 5. Period 9 starts in month 12 of the start year and ends in month 1 of
                ' the end year.
                llngStartPay = vlngPayPeriod + 3

                lstrStartYear = Year(ldtTaxYearStart)
                If llngStartPay > 12 Then
                    llngStartPay = llngStartPay - 12
                    lstrStartYear = Year(ldtTaxYearEnd)
                End If

                llngEndPay = vlngPayPeriod + 4

                lstrEndYear = Year(ldtTaxYearStart)
                If llngEndPay > 12 Then
                    llngEndPay = llngEndPay - 12
                    lstrEndYear = Year(ldtTaxYearEnd)
                End If

                ldtPayPeriodStart = CDate("06" & DateSeparator() & llngStartPay & DateSeparator() & lstrStartYear)
                ldtPayPeriodEnd = CDate("05" & DateSeparator() & llngEndPay & DateSeparator() & lstrEndYear)

            Case qgPayFrequencyEnum.qgPayFrequencyQuarterly

                ' Quarters are cut as three-month windows from a fixed start date, each ending the
                ' day before the next begins. Periods 3, 6 and 9 select the first three windows.
                ' Any other period selects the last window, which ends on a fixed 5 April.
                If vlngPayPeriod = 3 Then
                    ldtPayPeriodStart = CDate("06/04/2018")
                    ldtPayPeriodEnd = DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, 3, CDate("06/04/2018")))
                ElseIf vlngPayPeriod = 6 Then
                    ldtPayPeriodStart = DateAdd(DateInterval.Month, 3, CDate("06/04/2018"))
                    ldtPayPeriodEnd = DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, 6, CDate("06/04/2018")))
                ElseIf vlngPayPeriod = 9 Then
                    ldtPayPeriodStart = DateAdd(DateInterval.Month, 6, CDate("06/04/2018"))
                    ldtPayPeriodEnd = DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, 9, CDate("06/04/2018")))
                Else
                    ldtPayPeriodStart = DateAdd(DateInterval.Month, 9, CDate("06/04/2018"))
                    ldtPayPeriodEnd = CDate("05" & DateSeparator() & "04" & DateSeparator() & Year(CDate("2019-04-05")))
                End If


            Case qgPayFrequencyEnum.qgPayFrequencyHalfYearly

                ' Half-year period 6 selects the first six months from the fixed start date. Any
                ' other period selects the second half, which ends on a fixed 5 April.
                If vlngPayPeriod = 6 Then
                    ldtPayPeriodStart = CDate("06/04/2018")
                    ldtPayPeriodEnd = DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, 6, CDate("06/04/2018")))
                Else
                    ldtPayPeriodStart = DateAdd(DateInterval.Month, 6, CDate("06/04/2018"))
                    ldtPayPeriodEnd = CDate("05" & DateSeparator() & "04" & DateSeparator() & Year(CDate("2019-04-05")))
                End If

            Case qgPayFrequencyEnum.qgPayFrequencyAnnually

                llngStartPay = vlngPayPeriod + 3

                lstrStartYear = Year(ldtTaxYearStart)
                If llngStartPay > 12 Then
                    llngStartPay = llngStartPay - 12
                    lstrStartYear = Year(ldtTaxYearEnd)
                End If

                llngEndPay = vlngPayPeriod + 9

                lstrEndYear = Year(ldtTaxYearStart)
                If llngEndPay > 12 Then
                    llngEndPay = llngEndPay - 12
                    lstrEndYear = Year(ldtTaxYearEnd)
                End If

                ' The annual window is the fixed start date through the fixed 5 April that follows
                ' it.
                ldtPayPeriodStart = CDate("06/04/2018")

                ldtPayPeriodEnd = CDate("05" & DateSeparator() & "04" & DateSeparator() & Year(CDate("2019-04-05")))

        End Select

        ' Both bounds are inclusive. The bounds are returned through the ByRef arguments even when
        ' the date falls outside them.
        If vdtmDateToCheck >= ldtPayPeriodStart And vdtmDateToCheck <= ldtPayPeriodEnd Then
            IsDateWithinPayPeriod = True
        Else
            IsDateWithinPayPeriod = False
        End If

        rdtmPayPeriodStartDate = ldtPayPeriodStart
        rdtmPayPeriodEndDate = ldtPayPeriodEnd

    End Function

End Module
