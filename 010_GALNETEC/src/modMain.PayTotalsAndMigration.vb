Imports System.Data.SqlClient
Imports System.IO
Imports CrystalDecisions.Shared.ParameterDiscreteValue
Imports CYRITO.clsQTACBL
Imports CYRITO.clsXmlNodeBL
Imports Microsoft.Office.Interop
Imports Microsoft.Win32
Imports TelreNia
Imports GalneRen.AutoEnrolment.Enums
Partial Module modMain
    ''' <summary>
    ''' Returns the period's non-pensionable deductions, plus the pension contributions taken
    ''' through payroll, plus the AEO payments. A salary exchange fund adds nothing to the result.
    ''' Instead it sets rdblSalaryExchangeAddition to the negated sum of its two contributions. That
    ''' parameter is assigned, not added to, so with several salary exchange funds the last one
    ''' wins, and with none it keeps the value passed in. frmMain must be open.
    ''' </summary>
    Public Function CalculateDeductionTotals(ByVal vcolPayDeductions As CYRITO.clsPayAdditionDeductions, ByVal vcolPayPensionFunds As CYRITO.clsPayPensionFunds, _
                                             ByVal vobjPay As CYRITO.clsPay, ByVal vcolPayAEOs As CYRITO.clsPayAEOs, ByRef rdblSalaryExchangeAddition As Double) As Double   '<EC-2354>
        Dim objPayment As CYRITO.clsPayAEO
        Dim objPayDeduction As CYRITO.clsAdditionDeduction
        Dim objPayPensionFund As CYRITO.clsPayPensionFund
        Dim objAdditionDeduction As CYRITO.clsAdditionDeductions
        Dim colAdditionDeduction As CYRITO.clsAdditionDeductions
        Dim objPensionFund As CYRITO.clsPensionFund
        Dim colPensionFund As CYRITO.clsPensionFunds
        Dim colPays As CYRITO.clsPays

        Dim vintNoOfHoursInAPeriod As Integer
        Dim vintCounter1 As Integer
        Dim vblnPensionable As Boolean
        Dim vblnPIsEP As Boolean
        Dim vblnEISEP As Boolean
        Dim vblnContrib As Boolean   '<EC-2354>
        Dim vdblNonPensionableDeductions As Double
        Dim vdblPensionContribution As Double
        Dim vdblPensionableContribution As Double
        Dim vdblEmployeeContribution As Double
        Dim vdblPaymentsForPeriod As Double
        Dim vlngNoShifts As Long
        Dim vAEPensionState As AEPensionState

        On Error GoTo Err_Handler

        Dim frm As frmMain = CType(Application.OpenForms("frmMain"), frmMain)
        colPays = New CYRITO.clsPays
        ' vlngNoShifts is the week count of the stored pay record, or 1 when no record is found.
        ' The divisions below run only when it exceeds the frequency's period length, so a stored
        ' 0 never divides.
        If gobjCYRITO.TorteTecSelectEntity("Pay", frm.Pay.PKPay, colPays) Then
            vlngNoShifts = colPays.Item(1).NoWksPay
        Else
            vlngNoShifts = 1
        End If

        'Check to see if Pay Deduction is a percentage rate or a value based
        For vintCounter1 = 1 To vcolPayDeductions.Count
            ' A fresh collection for each item, so Count reflects only this item's lookup.
            objAdditionDeduction = New CYRITO.clsAdditionDeductions
            vblnPensionable = gobjCYRITO.TorteTecSelectEntity("AdditionDeduction", vcolPayDeductions.Item(vintCounter1).FKAdditionDeduction, objAdditionDeduction)
            With vcolPayDeductions
                If objAdditionDeduction.Count > 0 Then
                    ' An hours-based item adds Multiplier × OptionalRate × NumberOfHours, and only
                    ' when both rate and multiplier are nonzero: 1.5 × 10 × 4 adds 60. Any other
                    ' item adds its Amount. An item with no definition found is skipped.
                    If .Item(vintCounter1).Hours Then
                        If objAdditionDeduction.Item(1).OptionalRate <> 0 And objAdditionDeduction.Item(1).Multiplier <> 0 Then
                            vdblNonPensionableDeductions = vdblNonPensionableDeductions + (objAdditionDeduction.Item(1).Multiplier * objAdditionDeduction.Item(1).OptionalRate * .Item(vintCounter1).NumberOfHours)
                        End If
                    Else
                        If .Item(vintCounter1).Amount <> 0 Then
                            vdblNonPensionableDeductions = vdblNonPensionableDeductions + .Item(vintCounter1).Amount
                        End If
                    End If
                End If
            End With
        Next

        'Loop through PayPensionFunds
        For Each objPayPensionFund In vcolPayPensionFunds.CollectionObj
            With objPayPensionFund
                ' Reset for each fund, so a fund that meets no branch adds nothing rather than
                ' repeating the previous fund's amounts.
                vdblEmployeeContribution = 0
                vdblPensionableContribution = 0

                ' An AVC is taken only on an auto-enrolment fund of an actively enrolled employee.
                ' Other funds get no AVC in this function.
                If .AEPension And gobjGlobalData.CurrentEmployee.ActiveAEPension Then
                    vblnPIsEP = True
                Else
                    vblnPIsEP = False
                End If

                ' vblnEISEP is False only for an auto-enrolment fund where the employee is not
                ' actively enrolled and was not in a qualifying scheme before staging. Every
                ' non-auto-enrolment fund passes.
                If (.AEPension And gobjGlobalData.CurrentEmployee.ActiveAEPension) _
                Or (.AEPension And gobjGlobalData.CurrentEmployee.EmpInQualifyingSchemePriorToStaging And _
                Not gobjGlobalData.CurrentEmployee.ActiveAEPension) Or (Not .AEPension) Then vblnEISEP = True Else vblnEISEP = False

                If Not .MainPension And .AEPension Then
                    colPensionFund = New CYRITO.clsPensionFunds
                    If gobjCYRITO.TorteTecSelectEntity("PensionFund", .FKPensionFund, colPensionFund) Then
                        vblnContrib = colPensionFund.Item(1).NetPayArrangement
                    End If
                End If

                'Bugs - PSSC 035 - Net pay arrangement pensions don't adjust with weeks worked/ prorate
                'Bugs - BUG 0006332: Pension - net pay arrangements pensions and variable payments
                If vblnPIsEP And .EeAVCPercentage Then
                    ' A percentage AVC has no week scaling: a PensionablePay of 2000 at 3 percent
                    ' gives 60.
                    vdblEmployeeContribution = vobjPay.PensionablePay * (.EEPerAVCValue / 100)
                Else
                    ' A fixed AVC is scaled down only in load mode, and only when the stored pay
                    ' covers more weeks than one period of the frequency. Weekly over 3 weeks: 90
                    ' / 3 = 30. Two-weekly over 5 weeks: 90 / (5 / 2) = 90 / 2.5 = 36, because
                    ' dividing a Long by an Integer gives a Double. Four-weekly over 8 weeks: 90 /
                    ' 2 = 45. Monthly and all other frequencies always take the full value.
                    If vblnPIsEP And .EmpAVCValue > 0 Then
                        If gobjGlobalData.PayFrequency = modEnums.qgPayFrequencyEnum.qgPayFrequencyWeekly Then
                            If (frm.CalculationMode = modEnums.qgCalculationModeEnum.qgCalculationModeLoad) And (vlngNoShifts > 1) Then
                                vdblEmployeeContribution = (.EmpAVCValue) / vlngNoShifts
                            Else
                                vdblEmployeeContribution = .EmpAVCValue
                            End If
                        ElseIf gobjGlobalData.PayFrequency = modEnums.qgPayFrequencyEnum.qgPayFrequency2Weekly Then
                            If (frm.CalculationMode = modEnums.qgCalculationModeEnum.qgCalculationModeLoad) And (vlngNoShifts > 2) Then
                                vdblEmployeeContribution = (.EmpAVCValue) / (vlngNoShifts / 2)
                            Else
                                vdblEmployeeContribution = .EmpAVCValue
                            End If
                        ElseIf gobjGlobalData.PayFrequency = modEnums.qgPayFrequencyEnum.qgPayFrequency4Weekly Then
                            If (frm.CalculationMode = modEnums.qgCalculationModeEnum.qgCalculationModeLoad) And (vlngNoShifts > 4) Then
                                vdblEmployeeContribution = (.EmpAVCValue) / (vlngNoShifts / 4)
                            Else
                                vdblEmployeeContribution = .EmpAVCValue
                            End If
                        Else
                            vdblEmployeeContribution = .EmpAVCValue
                        End If
                    End If
                End If

                If .EmployeePercentage And vblnEISEP Then
                    ' A percentage contribution uses EePercent of PensionablePay, with no week
                    ' scaling: 2000 at 5 percent gives 100.
                    vdblPensionableContribution = vobjPay.PensionablePay * (.EePercent / 100)
                Else
                    ' The employee main contribution follows the same week scaling as the fixed
                    ' AVC above, so the two blocks must change together.
                    If .MPEE > 0 And vblnEISEP Then
                        If gobjGlobalData.PayFrequency = modEnums.qgPayFrequencyEnum.qgPayFrequencyWeekly Then
                            If (frm.CalculationMode = modEnums.qgCalculationModeEnum.qgCalculationModeLoad) And (vlngNoShifts > 1) Then
                                vdblPensionableContribution = (.MPEE) / vlngNoShifts
                            Else
                                vdblPensionableContribution = .MPEE
                            End If
                        ElseIf gobjGlobalData.PayFrequency = modEnums.qgPayFrequencyEnum.qgPayFrequency2Weekly Then
                            If (frm.CalculationMode = modEnums.qgCalculationModeEnum.qgCalculationModeLoad) And (vlngNoShifts > 2) Then
                                vdblPensionableContribution = (.MPEE) / (vlngNoShifts / 2)
                            Else
                                vdblPensionableContribution = .MPEE
                            End If
                        ElseIf gobjGlobalData.PayFrequency = modEnums.qgPayFrequencyEnum.qgPayFrequency4Weekly Then
                            If (frm.CalculationMode = modEnums.qgCalculationModeEnum.qgCalculationModeLoad) And (vlngNoShifts > 4) Then
                                vdblPensionableContribution = (.MPEE) / (vlngNoShifts / 4)
                            Else
                                vdblPensionableContribution = .MPEE
                            End If
                        Else
                            vdblPensionableContribution = .MPEE
                        End If
                    End If
                End If

                'Test for Salary Exchange
                '<EC-2354>
                If objPayPensionFund.SalaryExchange Then
                    'Calculate any change to the Salary Exchange/Sacrifice Addition
                    rdblSalaryExchangeAddition = (vdblPensionableContribution * -1) + (vdblEmployeeContribution * -1)
                Else
                    ' Only funds without salary exchange accumulate here, and this running total
                    ' is not reset between funds.
                    vdblPensionContribution = (vdblPensionContribution + vdblPensionableContribution + vdblEmployeeContribution)
                End If
                '</EC-2354>

            End With
        Next

        For Each objPayment In vcolPayAEOs.CollectionObj
            ' Every AEO amount is summed as held, whatever its sign.
            vdblPaymentsForPeriod = vdblPaymentsForPeriod + objPayment.Amount
        Next

        'Return value equals non pensionable deductions plus employer contributions paid outside the payroll plus the employee contributions taken through payroll plus payments for the period (if applicable)
        CalculateDeductionTotals = vdblNonPensionableDeductions + vdblPensionContribution + vdblPaymentsForPeriod
        frm = Nothing

        Exit Function

Err_Handler:
        ' Only errors whose source is GALNETEC are relabelled with the module and function name.
        ' All others pass up unchanged. Every handler in this module works this way.
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "modMain" & ".CalculateDeductionTotals"
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    ''' <summary>
    ''' Copies the main screen's pay into a new object. It returns True whenever it returns, and a
    ''' failure raises. Properties not assigned below keep the defaults of a new clsPay. The copy
    ''' keeps the same PKPay and ID as the source.
    ''' </summary>
    Public Function PopulatePayObject(ByRef robjPay As CYRITO.clsPay) As Boolean
        'Function to assign properies from the pay object on main entry screen
        'to a Pay object

        On Error GoTo Err_Handler

        Dim vobjSourcePay As CYRITO.clsPay
        Dim frm As frmMain = CType(Application.OpenForms("frmMain"), frmMain)

        ' robjPay is replaced, so an object the caller passed in is left unchanged.
        robjPay = New CYRITO.clsPay
        vobjSourcePay = frm.Pay

        'Some properties are not declared here as they are not necassary to pass.  These properties
        'include: modifieddate as well as some properties that can be traversed
        'through the FKDepartment, FKDivision etc.
        With robjPay
            .BasicHrs = vobjSourcePay.BasicHrs
            .BasicPay = vobjSourcePay.BasicPay
            .BasicRate = vobjSourcePay.BasicRate
            .BFGP = vobjSourcePay.BFGP
            .BFTaxGrs = vobjSourcePay.BFTaxGrs
            .BFHolsTaken = vobjSourcePay.BFHolsTaken
            .BFKTax = vobjSourcePay.BFKTax
            .BFNIEarnings = vobjSourcePay.BFNIEarnings
            .BFNIGrs = vobjSourcePay.BFNIGrs
            .BFRound = vobjSourcePay.BFRound
            .BFSLoan = vobjSourcePay.BFSLoan
            .BFSMP = vobjSourcePay.BFSMP

            .BFSSP = vobjSourcePay.BFSSP
            .BFSAP = vobjSourcePay.BFSAP
            .BFSPP = vobjSourcePay.BFSPP

            .BFTax = vobjSourcePay.BFTax
            .BFForeignTax = vobjSourcePay.BFForeignTax
            .BFSharedPL = vobjSourcePay.BFSharedPL
            .BFWFTC = vobjSourcePay.BFWFTC

            .CalculateStudentLoan = vobjSourcePay.CalculateStudentLoan
            .CFPeriods = vobjSourcePay.CFPeriods
            .CFRound = vobjSourcePay.CFRound
            .CFHolsTaken = vobjSourcePay.CFHolsTaken
            .CreationDate = vobjSourcePay.CreationDate
            .CumulativeTaxBasis = vobjSourcePay.CumulativeTaxBasis
            .Director = vobjSourcePay.Director
            .DirectorDate = vobjSourcePay.DirectorDate
            .ExactNICMethod = vobjSourcePay.ExactNICMethod
            .FKDepartment = vobjSourcePay.FKDepartment
            .FKDivision = vobjSourcePay.FKDivision
            .FKPayrollGroup = vobjSourcePay.FKPayrollGroup
            .FKEmployee = vobjSourcePay.FKEmployee
            .FKLocation = vobjSourcePay.FKLocation
            .FKLUNICode = vobjSourcePay.FKLUNICode
            .FKLUPayFrequency = vobjSourcePay.FKLUPayFrequency
            .FKLUPaymentMethod = vobjSourcePay.FKLUPaymentMethod
            .FKLUTaxYear = vobjSourcePay.FKLUTaxYear
            .FKPayBackProcessFirst = vobjSourcePay.FKPayBackProcessFirst
            .FKPayBackProcessNext = vobjSourcePay.FKPayBackProcessNext
            .FKPayBackProcessPrevious = vobjSourcePay.FKPayBackProcessPrevious
            .GrossPay = vobjSourcePay.GrossPay
            .GrossToNet = vobjSourcePay.GrossToNet
            .HolDays = vobjSourcePay.HolDays
            .HolAllowance = vobjSourcePay.HolAllowance
            .HolidayHours = vobjSourcePay.HolidayHours
            .KTaxUnpaid = vobjSourcePay.KTaxUnpaid
            .NetPay = vobjSourcePay.NetPay
            .NICars = vobjSourcePay.NICars
            .NIEE = vobjSourcePay.NIEE
            .NIEeRebate = vobjSourcePay.NIEeRebate
            .NIEeRefund = vobjSourcePay.NIEeRefund
            .NIER = vobjSourcePay.NIER
            .NIErRebate = vobjSourcePay.NIErRebate
            .NIErRefund = vobjSourcePay.NIErRefund
            .NIRefundNICode = vobjSourcePay.NIRefundNICode
            .NITotal = vobjSourcePay.NITotal
            .NoWksPay = vobjSourcePay.NoWksPay
            .OtherDeductions = vobjSourcePay.OtherDeductions
            .P45GP = vobjSourcePay.P45GP
            .P45Tax = vobjSourcePay.P45Tax
            .PayCF = vobjSourcePay.PayCF
            .PayDate = vobjSourcePay.PayDate
            .PayForPeriod = vobjSourcePay.PayForPeriod
            .PayStatus = vobjSourcePay.PayStatus
            .PayWM = vobjSourcePay.PayWM
            .PensionablePay = vobjSourcePay.PensionablePay
            .PensionDeductions = vobjSourcePay.PensionDeductions
            .PKPay = vobjSourcePay.PKPay
            .ProRataDaysInPeriod = vobjSourcePay.ProRataDaysInPeriod
            .ProRataDaysWorked = vobjSourcePay.ProRataDaysWorked
            .QPayMode = vobjSourcePay.QPayMode
            .SLoanDedn = vobjSourcePay.SLoanDedn
            .SAP = vobjSourcePay.SAP
            .SMP = vobjSourcePay.SMP
            .SMPReclaim = vobjSourcePay.SMPReclaim
            .SPP = vobjSourcePay.SPP
            .SSP = vobjSourcePay.SSP
            .SSPBasicAdj = vobjSourcePay.SSPBasicAdj
            .SSPDays = vobjSourcePay.SSPDays
            .SSPStdDays = vobjSourcePay.SSPStdDays
            .Tax = vobjSourcePay.Tax
            .TaxCode = vobjSourcePay.TaxCode
            .TaxCredits = vobjSourcePay.TaxCredits
            .TaxGrs = vobjSourcePay.TaxGrs
            .TaxWM = vobjSourcePay.TaxWM
            .BFTaxableBenefit = vobjSourcePay.BFTaxableBenefit
            .TaxableBenefitTP = vobjSourcePay.TaxableBenefitTP
            .ID = vobjSourcePay.ID

        End With

        vobjSourcePay = Nothing
        frm = Nothing

        PopulatePayObject = True

        Exit Function

Err_Handler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "modMain" & ".PopulatePayObject"
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    ''' <summary>
    ''' Reads only the two version reminder fields for the configuration whose PKConfiguration is
    ''' already set. Returns True even when no row is found, and the object's values then stay as
    ''' they were.
    ''' </summary>
    Public Function SelectVersionResponerConfigInfo(ByRef rObjConfiguration As CYRITO.clsConfiguration) As Boolean

        'This is called during application start up

        Dim vcolConfiguration As CYRITO.clsConfigurations

        On Error GoTo Err_Handler

        SelectVersionResponerConfigInfo = True

        vcolConfiguration = New CYRITO.clsConfigurations
        If gobjCYRITO.TorteTecSelectEntity("Configuration", rObjConfiguration.PKConfiguration, vcolConfiguration) Then
            rObjConfiguration.LatestDownloadedVersion = vcolConfiguration.Item(1).LatestDownloadedVersion
            rObjConfiguration.VersionReminder = vcolConfiguration.Item(1).VersionReminder
        End If

        vcolConfiguration = Nothing

        Exit Function

Err_Handler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "modMain" & ".SelectVersionResponerConfigurationInfo"
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    ''' <summary>
    ''' Reads only the bulletin fields for the user whose PKUser is already set. Returns True even
    ''' when no row is found, and the object then stays as passed in.
    ''' </summary>
    Public Function SelectVersionResponerUserInfo(ByRef rObjUser As CYRITO.clsUser) As Boolean

        'This is called during application start up

        Dim vcolUser As CYRITO.clsUsers

        On Error GoTo Err_Handler

        SelectVersionResponerUserInfo = True

        vcolUser = New CYRITO.clsUsers
        If gobjCYRITO.TorteTecSelectEntity("User", rObjUser.PKUser, vcolUser) Then
            rObjUser.BulletinNumber = vcolUser.Item(1).BulletinNumber
            rObjUser.HideBulletinMsg = vcolUser.Item(1).HideBulletinMsg
        End If

        vcolUser = Nothing

        Exit Function

Err_Handler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "modMain" & ".SelectVersionResponerUserInfo"
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    ''' <summary>
    ''' Works in two modes. Normally it logs off only the given user, records what to restore at the
    ''' next start and saves that user. After a database restore it ignores vobjUser and logs off
    ''' every user. Returns the update result. After a restore that is the last user's update only,
    ''' and True when there are no users.
    ''' </summary>
    Public Function SaveUserDetails(ByVal vobjUser As CYRITO.clsUser) As Boolean
        'Write User details to the User Table

        Dim vcolUser As CYRITO.clsUsers
        Dim objUser As CYRITO.clsUser

        On Error GoTo Err_Handler

        SaveUserDetails = True

        vcolUser = New CYRITO.clsUsers

        If Not gobjGlobalData.DatabaseRestored Then
            ' This code sets the user as logged off
            'it also reduces the login count but makes sure it doesn't
            'go below zero
            'This logic is wrong !!!  If you don't log off properly but
            'logon again you assume you are already on I suppose that
            'handles situations where the AV package shuts down the application
            With vobjUser
                .LoggedOn = False
                ' When restoring the company is on but no company is current, FKCompany keeps its
                ' previous value. -1 is stored when the option is off.
                If .RestoreCurrentCompany Then
                    If Not gobjGlobalData.CurrentCompany Is Nothing Then
                        .FKCompany = gobjGlobalData.CurrentCompany.PKCompany
                    End If
                Else
                    .FKCompany = -1
                End If
                ' When restoring the employee is on but no employee is current, FKEmployee keeps
                ' its previous value. -1 is stored when the option is off.
                If .RestoreCurrentEmployee Then
                    If Not gobjGlobalData.CurrentEmployee Is Nothing Then
                        .FKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee
                    End If
                Else
                    .FKEmployee = -1
                End If
                If .RestoreWindowState Then
                    Select Case frmMDI.WindowState
                        Case FormWindowState.Normal
                            .MDIWindowState = FormWindowState.Normal
                        Case FormWindowState.Maximized
                            .MDIWindowState = FormWindowState.Maximized
                        Case FormWindowState.Minimized
                            .MDIWindowState = FormWindowState.Minimized
                    End Select
                End If
                'Can't see why we decrement the login count
                'could create an issue if during our investigation users on who
                'have talked to support get logged of, causing their login count to go
                'negative
                'Hence the check below to return it to zero
                vobjUser.LoginCount = vobjUser.LoginCount - 1
                If vobjUser.LoginCount < 0 Then vobjUser.LoginCount = 0
            End With

            'Write the User details back to the User table
            SaveUserDetails = gobjCYRITO.TorteTecUpdateEntity("User", vobjUser)
        Else
            If gobjGlobalData.DatabaseRestored = True Then
                'Set all users to logged off
                If gobjCYRITO.TorteTecSelectEntities("User", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, vcolUser) Then            ' See modCore revision 173 for old call
                    For Each objUser In vcolUser.CollectionObj
                        With objUser
                            .LoggedOn = False

                            ' Each user's count drops by one and is held at zero, as for the
                            ' single user above.
                            objUser.LoginCount = objUser.LoginCount - 1
                            If objUser.LoginCount < 0 Then objUser.LoginCount = 0
                        End With
                        'Write the User details back to the User table
                        SaveUserDetails = gobjCYRITO.TorteTecUpdateEntity("User", objUser)
                    Next
                End If
            End If
        End If

        objUser = Nothing
        vcolUser = Nothing

        Exit Function

Err_Handler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "modMain" & ".SaveUserDetails"
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function
    ''' <summary>
    ''' Saves the in-memory current variant as it stands and returns the update result.
    ''' </summary>
    Public Function SaveVariantDetails() As Boolean
        'BUG 0005750 - Middle of yearend routines and closing TALMEVIK blanks the year end routines currently run. 
        On Error GoTo Err_Handler

        Dim vobjVariant As CYRITO.clsVariant

        vobjVariant = gobjGlobalData.CurrentVariant

        SaveVariantDetails = gobjCYRITO.TorteTecUpdateEntity("Variant", vobjVariant)

        Exit Function

Err_Handler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "modMain" & ".SaveUserDetails"
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function
    ''' <summary>
    ''' Looks for the year's migration executable in the application folder first, then in a folder
    ''' the user picks. Launches it if found and warns otherwise. Unlike the two functions below, it
    ''' leaves the main window open.
    ''' </summary>
    Public Function DataConversionMigration() As Boolean
        'Function to convert data from databases of previous years
        Dim frm As frmSelectFolder
        Dim strdialogTitle As String
        Dim strDirectoryPath As String
        Dim vMessage As String
        Dim strTaxYear As String
        On Error GoTo Err_Handler
        ' strTaxYear takes characters 3 and 4 of TaxYear plus its last two: "2018/19" gives
        ' "1819". This selects the migration executable for that year.
        strTaxYear = Mid(gobjGlobalData.TaxYear, 3, 2) & Right(gobjGlobalData.TaxYear, 2)
        Dim app As System.Diagnostics.Process

        'Check for the existence of DataMigration.exe in workspace folder of VS.
        'If DataMigration.exe is not found in the workspace, search for
        'the DataMigration.exe in the Folder Paths based for different Taxyear
        If Dir(My.Application.Info.DirectoryPath & "\" & gobjGlobalData.AppVariant & "DataMigration" & strTaxYear & ".exe", FileAttribute.Normal) = "" Then

            'Using a File Comment here to show the folder selection dialog template
            frm = New frmSelectFolder
            ' FilePath is read after the dialog closes and is used as the chosen folder.
            gobjGlobalData.FileName = gobjGlobalData.AppVariant & "DataMigration" & strTaxYear & ".exe"
            frm.txtFileName.Enabled = False
            frm.lblFileName.Enabled = False
            With frm
                .Text = "Select Location of " & gobjGlobalData.AppVariant & "DataMigration" & strTaxYear & ".exe"
                .ShowDialog()
            End With
            frm = Nothing

            'Cehck for the existence of DataMigration.exe in the folder selected in previous step
            If Dir(gobjGlobalData.FilePath & "\" & gobjGlobalData.AppVariant & "DataMigration" & strTaxYear & ".exe", FileAttribute.Normal) = "" Then

                'If not found display a meaningful warning message and
                'return null string to the source calling function
                vMessage = gobjGlobalData.AppVariant & "DataMigration" & strTaxYear & ".exe has not been found at the selected location."
                ' Returns without launching anything.
                DisplayWarningMessage(vMessage)
                Exit Function

            Else

                'If found, set the strDirectoryPath to the selectde folderpath.
                strDirectoryPath = gobjGlobalData.FilePath

            End If

        Else

            'Initially set the strDirectoryPath to the workspace folder of Visual Studio.
            'To check whether the DataMigration.exe is present in the workspace or not
            'The user could be running it for 2009 or 2010 as well
            strDirectoryPath = My.Application.Info.DirectoryPath

        End If
        'Launch DataMigration.exe
        If File.Exists(strDirectoryPath & "\" & gobjGlobalData.AppVariant & "DataMigration" & strTaxYear & ".exe") Then
            app = New System.Diagnostics.Process

            app = System.Diagnostics.Process.Start(strDirectoryPath & "\" & gobjGlobalData.AppVariant & "DataMigration" & strTaxYear & ".exe")
            ' Responding is read straight after the start. A False reading only shows a warning
            ' and does not stop the process.
            If app.Responding = False Then
                vMessage = gobjGlobalData.AppVariant & "DataMigration" & strTaxYear & ".exe could not be run"
                DisplayWarningMessage(vMessage)
            End If
        Else
            vMessage = gobjGlobalData.AppVariant & "DataMigration" & strTaxYear & ".exe could not be run"
            DisplayWarningMessage(vMessage)
        End If

        Exit Function
Err_Handler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "modMain" & ".DataConversionMigration"
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    ''' <summary>
    ''' Same flow as DataConversionMigration, but the file name does not depend on the tax year, and
    ''' the main window is closed once the tool is running.
    ''' </summary>
    Public Function MigrateMYOBPayroll() As Boolean
        'Function to convert MYOB Payroll data to TALMEVIK
        Dim frm As frmSelectFolder
        Dim strdialogTitle As String
        Dim strDirectoryPath As String
        Dim vMessage As String
        Dim strTaxYear As String
        On Error GoTo Err_Handler
        strTaxYear = Mid(gobjGlobalData.TaxYear, 3, 2) & Right(gobjGlobalData.TaxYear, 2)
        Dim app As System.Diagnostics.Process

        'Check for the existence of MYOBPayrollMigration.exe in workspace folder of VS.
        'If MYOBPayrollMigration.exe is not found in the workspace, search for
        'the MYOBPayrollMigration.exe in the Folder Paths based for different Taxyear
        If Dir(My.Application.Info.DirectoryPath & "\MYOBPayrollMigration.exe" _
            , FileAttribute.Normal) = "" Then

            'Using a File Comment here to show the folder selection dialog template
            frm = New frmSelectFolder
            gobjGlobalData.FileName = "MYOBPayrollMigration.exe"
            frm.txtFileName.Enabled = False
            frm.lblFileName.Enabled = False
            With frm
                .Text = "Select Location of the MYOBPayrollMigration.exe"
                .ShowDialog()
            End With
            frm = Nothing

            'Cehck for the existence of MYOBPayrollMigration.exe in the folder selected in previous step
            If Dir(gobjGlobalData.FilePath & "\MYOBPayrollMigration.exe" _
            , FileAttribute.Normal) = "" Then

                'If not found display a meaningful warning message and
                'return null string to the source calling function
                vMessage = "MYOBPayrollMigration.exe has not been found at the selected location."
                DisplayWarningMessage(vMessage)
                Exit Function

            Else

                'If found, set the strDirectoryPath to the selectde folderpath.
                strDirectoryPath = gobjGlobalData.FilePath

            End If

        Else

            'Initially set the strDirectoryPath to the workspace folder of Visual Studio.
            'To check whether the MYOBPayrollMigration.exe is present in the workspace or not
            'The user could be running it for 2009 or 2010 as well
            strDirectoryPath = My.Application.Info.DirectoryPath

        End If
        'Launch MYOBPayrollMigration.exe
        If File.Exists(strDirectoryPath & "\MYOBPayrollMigration.exe") Then
            app = New System.Diagnostics.Process

            app = System.Diagnostics.Process.Start(strDirectoryPath & "\MYOBPayrollMigration.exe")
            If app.Responding = False Then
                vMessage = "MYOBPayrollMigration.exe could not be run"
                DisplayWarningMessage(vMessage)
            Else
                ' Closing the main window after a successful start leaves the migration tool
                ' running on its own.
                frmMDI.Close()
            End If
        Else
            vMessage = "MYOBPayrollMigration.exe could not be run"
            DisplayWarningMessage(vMessage)
        End If

        ' Reached on every path except the early exit, when the file is not at the selected
        ' folder, and the error path. SkipBackup keeps its earlier value on those two.
        gobjGlobalData.SkipBackup = False

        Exit Function
Err_Handler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "modMain" & ".MigrateMYOBPayroll"
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    ''' <summary>
    ''' Same flow as the function above, for AccountingPlusYearEnd.exe: application folder first,
    ''' then a folder the user picks, and the main window closes once it is running.
    ''' </summary>
    Public Function MigrateMYOBAccountingPlus() As Boolean
        'Function to convert MYOB Accounting Plus data to TALMEVIK
        Dim frm As frmSelectFolder
        Dim strdialogTitle As String
        Dim strDirectoryPath As String
        Dim vMessage As String
        Dim strTaxYear As String
        On Error GoTo Err_Handler
        strTaxYear = Mid(gobjGlobalData.TaxYear, 3, 2) & Right(gobjGlobalData.TaxYear, 2)
        Dim app As System.Diagnostics.Process

        'Check for the existence of Migration.exe in workspace folder of VS.
        'If Migration.exe is not found in the workspace, search for
        'the Migration.exe in the Folder Paths based for different Taxyear
        If Dir(My.Application.Info.DirectoryPath & "\AccountingPlusYearEnd.exe" _
            , FileAttribute.Normal) = "" Then

            'Using a File Comment here to show the folder selection dialog template
            frm = New frmSelectFolder
            gobjGlobalData.FileName = "AccountingPlusYearEnd.exe"
            frm.txtFileName.Enabled = False
            frm.lblFileName.Enabled = False
            With frm
                .Text = "Select Location of the AccountingPlusYearEnd.exe"
                .ShowDialog()
            End With
            frm = Nothing

            'Cehck for the existence of AccountingPlusYearEnd.exe in the folder selected in previous step
            If Dir(gobjGlobalData.FilePath & "\AccountingPlusYearEnd.exe" _
            , FileAttribute.Normal) = "" Then

                'If not found display a meaningful warning message and
                'return null string to the source calling function
                vMessage = "AccountingPlusYearEnd.exe has not been found at the selected location."
                DisplayWarningMessage(vMessage)
                Exit Function

            Else

                'If found, set the strDirectoryPath to the selectde folderpath.
                strDirectoryPath = gobjGlobalData.FilePath

            End If

        Else

            'Initially set the strDirectoryPath to the workspace folder of Visual Studio.
            'To check whether the AccountingPlusYearEnd.exe is present in the workspace or not
            'The user could be running it for 2009 or 2010 as well
            strDirectoryPath = My.Application.Info.DirectoryPath

        End If
        'Launch AccountingPlusYearEnd.exe
        If File.Exists(strDirectoryPath & "\AccountingPlusYearEnd.exe") Then
            app = New System.Diagnostics.Process

            app = System.Diagnostics.Process.Start(strDirectoryPath & "\AccountingPlusYearEnd.exe")
            If app.Responding = False Then
                vMessage = "AccountingPlusYearEnd.exe could not be run"
                DisplayWarningMessage(vMessage)
            Else
                frmMDI.Close()
            End If
        Else
            vMessage = "AccountingPlusYearEnd.exe could not be run"
            DisplayWarningMessage(vMessage)
        End If

        ' As above, the early exit and the error path leave SkipBackup unchanged.
        gobjGlobalData.SkipBackup = False

        Exit Function
Err_Handler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "modMain" & ".MigrateMYOBAccountingPlus"
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

End Module
