Imports System.Security.AccessControl

Imports ADODB

Imports GALNETEC.modDeclarations

Imports CYRITO

Imports IXVENOR

Partial Module modMain

    Public Function AutoEnrolHistoryExistForEmployee( _
                      ByVal vlngPKEmployee As Long) _
                      As Boolean

        Dim blnAutoEnrolHistoryExistForEmployee As Boolean
        Dim bol_Success As Boolean
        Dim objAutoEnrolHistorys As clsAutoEnrolHistorys

        blnAutoEnrolHistoryExistForEmployee = False

        On Error GoTo LocalErr

        objAutoEnrolHistorys = New clsAutoEnrolHistorys

        With gobjCYRITO

            bol_Success = _
                 .TorteTecSelectEntityByFK("AutoEnrolHistory", _
                                        "Employee", _
                                        vlngPKEmployee, _
                                        objAutoEnrolHistorys)

        End With

        If bol_Success Then

            If objAutoEnrolHistorys.Count > 0 Then

                blnAutoEnrolHistoryExistForEmployee = True

            End If

        End If

LocalExit:

        AutoEnrolHistoryExistForEmployee = _
                blnAutoEnrolHistoryExistForEmployee

        Exit Function

LocalErr:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.AutoEnrolHistoryTypeExistForEmployeeCategory"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Resume LocalExit
        Resume
    End Function

    Public Function LatestAutoEnrolHistoryTypeExistForEmployee( _
                      ByVal vlngPKEmployee As Long, _
                      ByVal vintAutoEnrolType As Integer) _
                      As Boolean

        Dim blnAutoEnrolHistoryTypeExistForEmployee As Boolean
        Dim bol_Success As Boolean
        Dim objAutoEnrolHistorys As clsAutoEnrolHistorys

        blnAutoEnrolHistoryTypeExistForEmployee = False

        On Error GoTo LocalErr

        objAutoEnrolHistorys = New clsAutoEnrolHistorys

        With gobjCYRITO

            bol_Success = _
                 .TorteTecSelectEntityByFK("AutoEnrolHistory", _
                                        "Employee", _
                                        vlngPKEmployee, _
                                        objAutoEnrolHistorys)

        End With

        If bol_Success Then

            If objAutoEnrolHistorys.Item(objAutoEnrolHistorys.Count).AutoEnrolType = vintAutoEnrolType Then

                blnAutoEnrolHistoryTypeExistForEmployee = True

            End If

        End If

LocalExit:

        LatestAutoEnrolHistoryTypeExistForEmployee = _
                blnAutoEnrolHistoryTypeExistForEmployee

        Exit Function

LocalErr:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.AutoEnrolHistoryTypeExistForEmployeeCategory"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Resume LocalExit
        Resume
    End Function


    Public Function ReturnAEEnablingByPeriodAEAssessWorkersTurnedOn(ByVal vlngPKCompany As Long, ByVal vlngPKEmployee As Long) As Boolean
        ' Check if employee flagged to be AE Assessed exists in AE Enabling

        Dim mblnAEAssessWorkersTurnedOn As Boolean
        Dim mdtmPayrollPeriodEndDate As Date
        Dim mdtmPayrollPeriodStartDate As Date

        mblnAEAssessWorkersTurnedOn = False

        Dim mintCurrentStaffMonth As Integer
        Dim mobjQTACBLLEmployee As New VALRAVAN.clsEmployee 'This Object is used for just this function
        mintCurrentStaffMonth = gobjGlobalData.CurrentEmployee.LastPayWM
        On Error GoTo ErrLabel

        ' Check that AE Assessment is turned on for the company
        If gobjGlobalData.CurrentCompany.AllowTalmevikToAssessWorkers Then
            ' Get the  payroll start date and payroll end date for the employee
            mobjQTACBLLEmployee.GetStartAndEndPeriodByPeriodAndEmployee(vlngPKCompany, vlngPKEmployee, mintCurrentStaffMonth, mdtmPayrollPeriodStartDate, mdtmPayrollPeriodEndDate)

            'check if Date AE Assessment was turned is between the period start and end dates
            If gobjGlobalData.CurrentEmployee.DateAEAssessWorkersTurnedOn >= mdtmPayrollPeriodStartDate And gobjGlobalData.CurrentEmployee.DateAEAssessWorkersTurnedOn <= mdtmPayrollPeriodEndDate Then
                mblnAEAssessWorkersTurnedOn = True
            End If
        End If

LocalExit:
        ' Return the result
        ReturnAEEnablingByPeriodAEAssessWorkersTurnedOn = mblnAEAssessWorkersTurnedOn
        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.ReturnAEEnablingByPeriodAEAssessWorkersTurnedOn"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

        Resume LocalExit
        Resume

    End Function
    Public Function IsEmployeeEnrolled(ByVal vlngPKEmployee As Long) As Boolean
        ' Checks if employee is currently enrolled in a Pension Scheme

        Dim mblnIsEmployeeEnrolled As Boolean

        mblnIsEmployeeEnrolled = False

        On Error GoTo LocalErr

        ' Check if the employee is currently enrolled
        If DoesAutoEnrolHistoryTypeExistForEmployee(vlngPKEmployee, 0, False, GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearStart) Then
            ' If employee is currently enrolled then Set to True
            mblnIsEmployeeEnrolled = True
        Else
            If DoesAutoEnrolHistoryTypeExistForEmployee(vlngPKEmployee, 1, False, GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearStart) Then
                ' If employee is currently enrolled then Set to True
                mblnIsEmployeeEnrolled = True
            Else
                If DoesAutoEnrolHistoryTypeExistForEmployee(vlngPKEmployee, 10, False, GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearStart) Then
                    ' If employee is currently enrolled then Set to True
                    mblnIsEmployeeEnrolled = True
                Else
                    If DoesAutoEnrolHistoryTypeExistForEmployee(vlngPKEmployee, 12, False, GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearStart) Then
                        ' If employee is currently enrolled then Set to True
                        mblnIsEmployeeEnrolled = True
                    Else
                        If DoesAutoEnrolHistoryTypeExistForEmployee(vlngPKEmployee, 2, False, GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearStart) Then
                            ' If employee is currently enrolled then Set to True
                            mblnIsEmployeeEnrolled = True

                        Else
                            If DoesAutoEnrolHistoryTypeExistForEmployee(vlngPKEmployee, 11, False, GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearStart) Then
                                ' If employee is currently enrolled then Set to True
                                mblnIsEmployeeEnrolled = True
                            End If

                        End If
                    End If
                End If

            End If

        End If

LocalExit:
        IsEmployeeEnrolled = mblnIsEmployeeEnrolled

        Exit Function

LocalErr:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.IsEmployeeEnrolled"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Resume LocalExit
        Resume
    End Function
    Public Function AutoEnrolHistoryTypeExistForEmployee( _
                         ByVal vlngPKEmployee As Long, _
                         ByVal vintAutoEnrolType As Integer) _
                         As Boolean
        'returns if any AE history exists for an employee and type regardless of the date
        Dim blnAutoEnrolHistoryTypeExistForEmployee As Boolean
        Dim bol_Success As Boolean
        Dim objAutoEnrolHistorys As clsAutoEnrolHistorys
        Dim objAutoEnrolHistory As clsAutoEnrolHistory

        blnAutoEnrolHistoryTypeExistForEmployee = False

        On Error GoTo LocalErr

        objAutoEnrolHistorys = New clsAutoEnrolHistorys

        With gobjCYRITO

            bol_Success = _
                 .TorteTecSelectEntityByFK("AutoEnrolHistory", _
                                        "Employee", _
                                        vlngPKEmployee, _
                                        objAutoEnrolHistorys)

        End With

        If bol_Success Then

            For Each objAutoEnrolHistory In objAutoEnrolHistorys.CollectionObj
                If objAutoEnrolHistory.AutoEnrolType = vintAutoEnrolType Then
                    blnAutoEnrolHistoryTypeExistForEmployee = True

                End If
            Next

        End If

LocalExit:

        AutoEnrolHistoryTypeExistForEmployee = _
                blnAutoEnrolHistoryTypeExistForEmployee

        Exit Function

LocalErr:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.AutoEnrolHistoryTypeExistForEmployee"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Resume LocalExit
        Resume
    End Function

    Public Function DoesAutoEnrolHistoryTypeExistForEmployee( _
                        ByVal vlngPKEmployee As Long, _
                        ByVal vintAutoEnrolType As Integer, _
                        ByVal vblnMatchDate As Boolean, _
                        ByVal vdtmPayReferenceStartDate As Date) _
                        As Boolean

        Dim blnAutoEnrolHistoryTypeExistForEmployee As Boolean
        Dim bol_Success As Boolean
        Dim objAutoEnrolHistorys As clsAutoEnrolHistorys
        Dim objAutoEnrolHistory As clsAutoEnrolHistory

        blnAutoEnrolHistoryTypeExistForEmployee = False

        On Error GoTo LocalErr

        objAutoEnrolHistorys = New clsAutoEnrolHistorys

        With gobjCYRITO

            bol_Success = _
                 .TorteTecSelectEntityByFK("AutoEnrolHistory", _
                                        "Employee", _
                                        vlngPKEmployee, _
                                        objAutoEnrolHistorys)

        End With

        If bol_Success Then

            For Each objAutoEnrolHistory In objAutoEnrolHistorys.CollectionObj

                If vblnMatchDate Then
                    If objAutoEnrolHistory.AutoEnrolType = vintAutoEnrolType And objAutoEnrolHistory.TypeDate = vdtmPayReferenceStartDate Then
                        blnAutoEnrolHistoryTypeExistForEmployee = True
                        Exit For
                    End If
                Else
                    If objAutoEnrolHistory.AutoEnrolType = vintAutoEnrolType Then
                        blnAutoEnrolHistoryTypeExistForEmployee = True
                        Exit For
                    End If
                End If

            Next

        End If

LocalExit:

        DoesAutoEnrolHistoryTypeExistForEmployee = _
                blnAutoEnrolHistoryTypeExistForEmployee

        Exit Function

LocalErr:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.DoesAutoEnrolHistoryTypeExistForEmployee"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Resume LocalExit
        Resume
    End Function

    Public Function ReturnDatesPrePostPonement(ByVal vdtmPayReferenceStartDate As Date, ByRef rdtmPostponementEndDate As Date, ByVal vlngPayFrequency As Long, ByRef rdtmStartDate As Date, ByRef rdtmEndDate As Date) As Boolean
        'returns pre post ponemnet dates for the given reference period 
        Dim strPayFrequency As String
        Dim objPayFrequencys As clsLUPayFrequencys
        Dim blnReturnDatesPrePostPonement As Boolean

        strPayFrequency = ""

        On Error GoTo LocalErr

        'get the pay frequency fromt he payfrequency pk lngpay frequency
        objPayFrequencys = New clsLUPayFrequencys

        If gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", vlngPayFrequency, objPayFrequencys) Then
            strPayFrequency = objPayFrequencys.Item(1).PayFrequency

        End If

        Select Case UCase(strPayFrequency)
            Case "WEEKLY"
                rdtmStartDate = DateAdd(DateInterval.WeekOfYear, -gobjGlobalData.CurrentCompany.WeeklyPostponement, vdtmPayReferenceStartDate)
                rdtmEndDate = DateAdd(DateInterval.WeekOfYear, -gobjGlobalData.CurrentCompany.WeeklyPostponement, rdtmPostponementEndDate)

            Case "2-WEEKLY"
                rdtmStartDate = DateAdd(DateInterval.WeekOfYear, -gobjGlobalData.CurrentCompany.TwoWeeklyPostponement, vdtmPayReferenceStartDate)
                rdtmEndDate = DateAdd(DateInterval.WeekOfYear, -gobjGlobalData.CurrentCompany.TwoWeeklyPostponement, rdtmPostponementEndDate)

            Case "4-WEEKLY"
                rdtmStartDate = DateAdd(DateInterval.WeekOfYear, -gobjGlobalData.CurrentCompany.FourWeeklyPostponement, vdtmPayReferenceStartDate)
                rdtmEndDate = DateAdd(DateInterval.WeekOfYear, -gobjGlobalData.CurrentCompany.FourWeeklyPostponement, rdtmPostponementEndDate)

            Case Else
                rdtmStartDate = DateAdd(DateInterval.Month, -gobjGlobalData.CurrentCompany.MonthlyPostponement, vdtmPayReferenceStartDate)
                rdtmEndDate = DateAdd(DateInterval.Month, -gobjGlobalData.CurrentCompany.MonthlyPostponement, rdtmPostponementEndDate)

        End Select

LocalExit:
        ReturnDatesPrePostPonement = blnReturnDatesPrePostPonement
        Exit Function

LocalErr:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.ReturnPostponementDate"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Resume LocalExit
        Resume
    End Function
    Public Function ReturnStartandEndTaxWeek(ByVal vlngTaxPeriod As Long, ByRef rdtmPayReferencePeriodStart As Date, ByRef rdtmPayReferencePeriodEnd As Date, ByVal strPayFrequency As String) As Boolean
        Dim intStartDay As Integer
        Dim lngNewTaxWeek As Long
        Dim dtmTaxWeekStart As Date

        If vlngTaxPeriod > 12 And (strPayFrequency = "Monthly" Or strPayFrequency = "Quarterly" Or strPayFrequency = "Half-Yearly" Or strPayFrequency = "Annual") Then
            DisplayWarningMessage("Last Tax Month is greater than 12.")
            ReturnStartandEndTaxWeek = False

            Exit Function
        End If
        If vlngTaxPeriod > 56 And (strPayFrequency = "Weekly" Or strPayFrequency = "2-weekly" Or strPayFrequency = "4-weekly") Then
            DisplayWarningMessage("Last Tax Week is greater than 56.")
            ReturnStartandEndTaxWeek = False

            Exit Function
        End If


        Try

            Select Case strPayFrequency
                Case "Weekly", "2-weekly", "4-weekly"

                    ' hardcoded tax year start date used in the lines below

                    Do While lngNewTaxWeek <> vlngTaxPeriod
                        dtmTaxWeekStart = DateValue(DateAdd(DateInterval.Day, intStartDay, CDate("06/04/2018")))
                        lngNewTaxWeek = Int((dtmTaxWeekStart.ToOADate - DateSerial(Year("06/04/2018"), 4, 6).ToOADate) / 7) + 1
                        intStartDay = intStartDay + 7
                    Loop
                    rdtmPayReferencePeriodStart = DateAdd(DateInterval.Day, intStartDay - 7, CDate("06/04/2018"))
                    rdtmPayReferencePeriodEnd = DateAdd(DateInterval.Day, intStartDay - 1, CDate("06/04/2018"))
                Case Else

                    If vlngTaxPeriod < 9 Then
                        vlngTaxPeriod = vlngTaxPeriod + 3 ' Add 3 so that tax month 1 falls in April
                        rdtmPayReferencePeriodStart = "06/" & vlngTaxPeriod & "/" & Year("06/04/2018")
                        rdtmPayReferencePeriodEnd = "05/" & vlngTaxPeriod + 1 & "/" & Year("06/04/2018")
                    ElseIf vlngTaxPeriod = 9 Then
                        vlngTaxPeriod = vlngTaxPeriod + 3 ' Add 3 so that tax month 1 falls in April
                        rdtmPayReferencePeriodStart = "06/" & vlngTaxPeriod & "/" & Year("06/04/2018")
                        rdtmPayReferencePeriodEnd = "05/01/" & Year("2019-04-05") ' the period ends in the next calendar year
                    Else
                        vlngTaxPeriod = vlngTaxPeriod - 9 ' Deduct 9 so that tax month 10 falls in January
                        rdtmPayReferencePeriodStart = "06/" & vlngTaxPeriod & "/" & Year("2019-04-05")
                        rdtmPayReferencePeriodEnd = "05/" & vlngTaxPeriod + 1 & "/" & Year("2019-04-05")
                    End If

            End Select

            ReturnStartandEndTaxWeek = True
        Catch ex As Exception

            Throw

        End Try

    End Function
    Public Function ReturnCurrentPayPeriod(ByVal vstrPayFrequency As String, ByRef lngCurrentPeriod As Long) As Boolean
        ' Passing back TaxWM from Last Calculated Pay
        Dim strCurrentPayFrequency As String
        Dim lngCurrentPayFrequency As Long
        Dim objLUPayFrequency As clsLUPayFrequencys
        Dim intPeriod As Integer
        Dim objPays As clsPays


        On Error GoTo LocalErr

        ' Work out the Payperiod for the Pay Frequency passed into the function
            'Get the Current Pay Ref Start And End from the Last Calculated Pay
        strCurrentPayFrequency = ""
        objPays = New clsPays
        'get the last processed pay
        If gobjCYRITO.TorteTecSelectPayForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, objPays) Then
            For intPeriod = 1 To objPays.Count
                If objPays.Item(intPeriod).PayStatus <> 4 Then 'check to ensure it hasnt be 'SLDN'ed
                    lngCurrentPeriod = objPays.Item(intPeriod).TaxWM ' We are ONLY INTERESTED in the CURRENT PAY
                    'When Employee has different Pay Frequency to Company PayFrequency.
                    'As this funciton is called by process am passing the Employee PayFrequency back so that the
                    'correct payperiod is processed. ie Latest_PayReferenceStart.TaxWM
                    'Weekly or 4-Weok are DERIVED from the CurrentEmployee.LastTaxWM BUT TaxMonths are Paystartdate month numbers 1..12
                    'For Company this is calculated ie additional line of code
                    lngCurrentPayFrequency = objPays.Item(intPeriod).FKLUPayFrequency
                    Exit For
                End If
            Next
        End If
        If lngCurrentPayFrequency = 0 Then
            'means no process or last PayPeriod has been SLDN
            lngCurrentPayFrequency = gobjGlobalData.CurrentEmployee.FKLUPayFrequency
        End If

        objLUPayFrequency = New clsLUPayFrequencys
        If gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", lngCurrentPayFrequency, objLUPayFrequency) Then
            strCurrentPayFrequency = objLUPayFrequency.Item(1).PayFrequency
        End If

        ' Check if PF has Monthly and trying to Process Weekly
        If (strCurrentPayFrequency = "Weekly" Or strCurrentPayFrequency = "2-weekly" Or strCurrentPayFrequency = "4-weekly") And (vstrPayFrequency = "Monthly" Or vstrPayFrequency = "Quarterly" Or vstrPayFrequency = "Half-Yearly" Or vstrPayFrequency = "Annual") Then
            ' Get the Current Week as a Month to Compare to the Monthly Flag
            ReturnMonthFromWeekNo(lngCurrentPeriod, intPeriod)
            lngCurrentPeriod = intPeriod
        Else
            ' Check if PF has Monthly and trying to Process Weekly
            If (strCurrentPayFrequency = "Monthly" Or strCurrentPayFrequency = "Quarterly" Or strCurrentPayFrequency = "Half-Yearly" Or strCurrentPayFrequency = "Annual") And (vstrPayFrequency = "Weekly" Or vstrPayFrequency = "2-weekly" Or vstrPayFrequency = "4-weekly") Then
                ' Get the Current Month Value off the employee / Convert to Week and Compare to Weekly Flag
                Select Case lngCurrentPeriod
                    Case 0
                        lngCurrentPeriod = 1
                    Case 1 To 4
                        lngCurrentPeriod = 2
                    Case 5 To 8
                        lngCurrentPeriod = 3
                    Case 9 To 13
                        lngCurrentPeriod = 4
                    Case 14 To 17
                        lngCurrentPeriod = 5
                    Case 18 To 21
                        lngCurrentPeriod = 6
                    Case 22 To 26
                        lngCurrentPeriod = 7
                    Case 27 To 30
                        lngCurrentPeriod = 8
                    Case 31 To 35
                        lngCurrentPeriod = 9
                    Case 36 To 39
                        lngCurrentPeriod = 10
                    Case 40 To 43
                        lngCurrentPeriod = 11
                    Case 44 To 47
                        lngCurrentPeriod = 12
                    Case 48 To 52
                        lngCurrentPeriod = 12
                End Select
            End If
        End If

        If lngCurrentPeriod = 0 Then
            lngCurrentPeriod = 1
        End If
LocalExit:
        ReturnCurrentPayPeriod = True
        Exit Function

LocalErr:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.ReturnCurrentPayPeriod"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Resume LocalExit
        Resume
    End Function
    Function SetPermissions(ByVal vstrAppPath As String) As Boolean
        Dim strBaseFolderPath As String
        Dim strSubFolderPath As String
        Dim strFolderPath As String
        Dim blnTrailingBackSlash As Boolean

        strBaseFolderPath = ""
        strSubFolderPath = ""
        strFolderPath = ""

        blnTrailingBackSlash = Not Right(vstrAppPath.Trim, 1) <> "\"

        If blnTrailingBackSlash Then
            strBaseFolderPath = vstrAppPath & "DataFiles\"
        Else
            strBaseFolderPath = vstrAppPath & "\DataFiles\"
        End If


        strFolderPath = strBaseFolderPath

        ' The machine's users group may read, write and delete in the data folders, as the program
        ' does for each of its users, but may not change a folder's permissions or take its ownership.
        If System.IO.Directory.Exists(strFolderPath) Then
            AddDirectorySecurity(strFolderPath, "Users", FileSystemRights.Modify Or FileSystemRights.DeleteSubdirectoriesAndFiles, AccessControlType.Allow)
        End If

        strFolderPath = strBaseFolderPath & "Backups"

        If System.IO.Directory.Exists(strFolderPath) Then
            AddDirectorySecurity(strFolderPath, "Users", FileSystemRights.Modify Or FileSystemRights.DeleteSubdirectoriesAndFiles, AccessControlType.Allow)
        End If

        strFolderPath = strBaseFolderPath & "BACS"

        If System.IO.Directory.Exists(strFolderPath) Then
            AddDirectorySecurity(strFolderPath, "Users", FileSystemRights.Modify Or FileSystemRights.DeleteSubdirectoriesAndFiles, AccessControlType.Allow)
        End If

        strFolderPath = strBaseFolderPath & "Company Import"

        If System.IO.Directory.Exists(strFolderPath) Then
            AddDirectorySecurity(strFolderPath, "Users", FileSystemRights.Modify Or FileSystemRights.DeleteSubdirectoriesAndFiles, AccessControlType.Allow)
        End If

        strFolderPath = strBaseFolderPath & "Downloads"

        If System.IO.Directory.Exists(strFolderPath) Then
            AddDirectorySecurity(strFolderPath, "Users", FileSystemRights.Modify Or FileSystemRights.DeleteSubdirectoriesAndFiles, AccessControlType.Allow)
        End If

        strFolderPath = strBaseFolderPath & "Journals"

        If System.IO.Directory.Exists(strFolderPath) Then
            AddDirectorySecurity(strFolderPath, "Users", FileSystemRights.Modify Or FileSystemRights.DeleteSubdirectoriesAndFiles, AccessControlType.Allow)
        End If

        strFolderPath = strBaseFolderPath & "Pay Imports"

        If System.IO.Directory.Exists(strFolderPath) Then
            AddDirectorySecurity(strFolderPath, "Users", FileSystemRights.Modify Or FileSystemRights.DeleteSubdirectoriesAndFiles, AccessControlType.Allow)
        End If

        strFolderPath = strBaseFolderPath & "PDF"

        If System.IO.Directory.Exists(strFolderPath) Then
            AddDirectorySecurity(strFolderPath, "Users", FileSystemRights.Modify Or FileSystemRights.DeleteSubdirectoriesAndFiles, AccessControlType.Allow)
        End If

        strFolderPath = strBaseFolderPath & "XML"

        If System.IO.Directory.Exists(strFolderPath) Then
            AddDirectorySecurity(strFolderPath, "Users", FileSystemRights.Modify Or FileSystemRights.DeleteSubdirectoriesAndFiles, AccessControlType.Allow)
        End If

        SetPermissions = True
    End Function


End Module
