' Builds the current pay's benefit-in-kind rows from the employee's stored benefits and works out
' each period's taxable amount. It does this by spreading what is left of the annual value over
' the pay periods left in the tax year. CopyEmployeeBenefitsInKindToPayBenefitsInKind refills the
' form-level tables mdtPayBenefitInKind and mdtPayCarBenefitInKind. The two save methods take a
' table of the same shape plus a pay key, stamp every row with that key and save it, so the pay
' key must exist before they run. Other helpers copy form-level bureau statutory payment values
' onto a pay, and total the salary-exchange pension deductions taken since the auto-enrolment
' pension restarted. Every method has the same handler, which renames an error source of
' "GALNETEC" to the procedure name and raises the error again.
Option Strict Off
Option Explicit On

Imports CYRITO.modGeneric
Imports CYRITO.modDeclarations
Imports System.Math

Imports GalneRen.Generic
Imports GalneRen.Generic.Constants
Imports GalneRen.Payroll
Imports GalneRen.Payroll.Enums
Imports GalneRen.AutoEnrolment

Imports IXVENOR.Datasets.Standard
Imports IXVENOR.Datasets.Standard.dstPayBenefitInKind
Imports IXVENOR.Datasets.Standard.dstPayCarBenefitInKind

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Makes one pay benefit row for each employee benefit row. For the Car type it also makes one
    ''' pay car row for each employee car whose availability dates cover vdtmPayDate.
    ''' Brought-forward totals come from the latest earlier pay row, and the current charge comes
    ''' from CalculateTaxableBenefitThisPeriod. vintTaxWM is the tax week or month of this pay, and
    ''' it decides how many periods are left to spread the benefit over.
    ''' </summary>
    Public Function CopyEmployeeBenefitsInKindToPayBenefitsInKind(ByVal vdtmPayDate As Date, ByVal vintTaxWM As Integer) As Boolean
        '------------------------------------------------------------
        'Procedure	: CopyEmployeeBenefitsInKindToPayBenefitsInKind
        'Purpose	: Copies any benefits in kind that exists for the employee to the current pay.
        'Scope		: Public, Standard
        '------------------------------------------------------------
        On Error GoTo Err_CopyEmployeeBenefitsInKindToPayBenefitsInKind

        ''same as in clsPostPay
        ''=================
        Dim dblBFAmountMadeGood As Double
        Dim dblBFCashEquivalent As Double
        Dim dblBFTaxableBenefit As Double
        Dim lngAnnualPayPeriods As Integer
        Dim rdtEmployeeBenefitInKind As dstEmployeeBenefitInKind.tblEmployeeBenefitInKindDataTable
        Dim rrowEBIK As dstEmployeeBenefitInKind.tblEmployeeBenefitInKindRow
        Dim rrowPBIK As tblPayBenefitInKindRow
        Dim rdtPayBenefitInKind As tblPayBenefitInKindDataTable
        Dim rrowLastPeriodPBIK As tblPayBenefitInKindRow
        Dim rclsEmployeeBenefitInKind As New VALRAVAN.clsEmployeeBenefitInKind
        Dim rclsPayBenefitInKind As New VALRAVAN.clsPayBenefitInKind
        Dim rdtEmployeeCarBenefitInKind As New dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindDataTable
        Dim rclsEmployeeCarBenefitInKind As New VALRAVAN.clsEmployeeCarBenefitInKind
        Dim rrowEmployeeCarBenefitInKind As dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindRow
        Dim rdtPayCarBenefitInKind As New tblPayCarBenefitInKindDataTable
        Dim rrowLastPeriodPCBIK As tblPayCarBenefitInKindRow
        Dim rrowPCBIK As dstPayCarBenefitInKind.tblPayCarBenefitInKindRow
        Dim rclsPayCarBenefitInKind As New VALRAVAN.clsPayCarBenefitInKind
        ' Both values start at 1 before the pay frequency lookups below run.
        Dim lngenmPayFrequency As PayFrequency = 1
        Dim lngNoOfPeriods As Integer = 1
        Dim lngUpdateCounter As Integer
        Dim rintPayFrequencyPK As Integer
        Dim rclsBLLMessages As New List(Of VALRAVAN.clsBLLMessage)
        Dim rdblTotalTaxableBenefitForYear As Double = 0
        Dim rclsLUPayFrequency As VALRAVAN.clsLUPayFrequency

        rdtEmployeeBenefitInKind = New dstEmployeeBenefitInKind.tblEmployeeBenefitInKindDataTable
        rdtPayBenefitInKind = New tblPayBenefitInKindDataTable
        rclsLUPayFrequency = New VALRAVAN.clsLUPayFrequency

        dblBFAmountMadeGood = 0
        dblBFCashEquivalent = 0
        dblBFTaxableBenefit = 0

        rintPayFrequencyPK = gobjGlobalData.CurrentEmployee.FKLUPayFrequency

        ' lngAnnualPayPeriods is the number of periods in the tax year and lngNoOfPeriods is how
        ' many periods one pay covers. Together they give CalculateTaxableBenefitThisPeriod its
        ' count of remaining periods.
        rclsLUPayFrequency.GetNumberOfAnnualPeriodsFromPK(rintPayFrequencyPK, lngAnnualPayPeriods)

        rclsLUPayFrequency.GetEnumFromPK(lngenmPayFrequency, gobjGlobalData.CurrentEmployee.FKLUPayFrequency)

        rclsLUPayFrequency.GetNumberOfPeriodsFromEnum(lngenmPayFrequency, lngNoOfPeriods)

        rclsEmployeeBenefitInKind.GetRowsByFKEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, rdtEmployeeBenefitInKind)

        'Empty tables.
        mdtPayBenefitInKind.Clear()
        mdtPayCarBenefitInKind.Clear()

        ' Both form tables were cleared just above, so calling this again replaces the pay's
        ' benefit rows instead of adding to them.
        For Each rrowEBIK In rdtEmployeeBenefitInKind.Rows
            'Copy employee benefit in kind to the current pay.
            rrowPBIK = mdtPayBenefitInKind.NewtblPayBenefitInKindRow
            With rrowPBIK
                .lngFKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee
                .lngenmBenefitInKindType = rrowEBIK.lngenmBenefitInKindType
                .dblValue1 = rrowEBIK.dblValue1
                .dblValue2 = rrowEBIK.dblValue2
                .dblAmountMadeGood = 0
                .dblCashEquivalent = 0
                .lngFKEmployeeBenefitInKind = rrowEBIK.lngPKEmployeeBenefitInKind

                ' The car rows are fetched by employee, not by this benefit row, so a Car-type
                ' benefit row gathers every car of the employee that is in range. The yearly total
                ' is reset for each benefit row.
                If rrowEBIK.lngenmBenefitInKindType = BenefitInKindTypes.Car Then
                    rdblTotalTaxableBenefitForYear = 0
                    rclsEmployeeCarBenefitInKind.GetRowsByFKEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, rdtEmployeeCarBenefitInKind)
                    'expecting 1 or 0 rows.
                    For Each rrowEmployeeCarBenefitInKind In rdtEmployeeCarBenefitInKind.Rows
                        'paying for new car on the run, so terminate if 01/01/1900 or less
                        Dim dtmAvailableTo As Date
                        ' An available-to date at or below the default sentinel means the car has
                        ' no end date yet. It is replaced by a far-future date so that only the
                        ' available-from date limits the range.
                        If rrowEmployeeCarBenefitInKind.dtmAvailableTo <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                            ' With Option Strict Off this string converts implicitly to a Date.
                            ' The day and month are both 1, so day-first and month-first cultures
                            ' read it the same way.
                            dtmAvailableTo = "01/01/3000"
                        Else
                            dtmAvailableTo = rrowEmployeeCarBenefitInKind.dtmAvailableTo
                        End If
                        ' Both bounds are inclusive. A pay dated exactly on dtmAvailableFrom or on
                        ' dtmAvailableTo still creates a car row.
                        If vdtmPayDate >= rrowEmployeeCarBenefitInKind.dtmAvailableFrom And vdtmPayDate <= dtmAvailableTo Then

                            'Pay Car Benefit In Kind
                            rrowPCBIK = mdtPayCarBenefitInKind.NewtblPayCarBenefitInKindRow
                            With rrowPCBIK
                                'Get last payrun row and populate the brought forward CE / Fuel CE
                                'from there.
                                rdtPayCarBenefitInKind.Clear()
                                ' The latest earlier pay car row is matched on employee and
                                ' registration number, so a replacement car with a new
                                ' registration starts again from zero. Each brought-forward value
                                ' is that row's own brought-forward plus its current charge. For
                                ' example, a previous BF of 300 and a previous CE of 100 give a BF
                                ' of 400.
                                rclsPayCarBenefitInKind.GetPayCarBenefitInKindLatestRowForEmployeeAndRegistrationNumber(rrowEBIK.lngFKEmployee, rrowEmployeeCarBenefitInKind.strRegistrationNumber, rdtPayCarBenefitInKind)

                                If rdtPayCarBenefitInKind.Rows.Count > 0 Then
                                    rrowLastPeriodPCBIK = rdtPayCarBenefitInKind.Rows(0)
                                    .dblBFCashEquivalent = rrowLastPeriodPCBIK.dblBFCashEquivalent + rrowLastPeriodPCBIK.dblCashEquivalent
                                    .dblBFFuelCashEquivalent = rrowLastPeriodPCBIK.dblBFFuelCashEquivalent + rrowLastPeriodPCBIK.dblFuelCashEquivalent
                                Else
                                    .dblBFCashEquivalent = 0
                                    .dblBFFuelCashEquivalent = 0
                                End If

                                ' Snapshots the employee car details onto the pay row. The cash
                                ' equivalent is then the car's annual cash equivalent less the
                                ' brought-forward CE, divided over the remaining periods.
                                .lngFKEmployee = rrowEmployeeCarBenefitInKind.lngFKEmployee
                                .strMakeAndModel = rrowEmployeeCarBenefitInKind.strMakeAndModel
                                .strRegistrationNumber = rrowEmployeeCarBenefitInKind.strRegistrationNumber
                                .dtmRegistrationDate = rrowEmployeeCarBenefitInKind.dtmRegistrationDate
                                .dblCO2Emissions = rrowEmployeeCarBenefitInKind.dblCO2Emissions
                                .blnNoApprovedCO2EmissionsFigure = rrowEmployeeCarBenefitInKind.blnNoApprovedCO2EmissionsFigure
                                .lngEngineSize = rrowEmployeeCarBenefitInKind.lngEngineSize
                                .lngenmFuelOrPowerType = rrowEmployeeCarBenefitInKind.lngenmFuelOrPowerType
                                .dtmAvailableFrom = rrowEmployeeCarBenefitInKind.dtmAvailableFrom
                                .dtmAvailableTo = rrowEmployeeCarBenefitInKind.dtmAvailableTo
                                .dblListPrice = rrowEmployeeCarBenefitInKind.dblListPrice
                                .dblAccessoriesPrice = rrowEmployeeCarBenefitInKind.dblAccessoriesPrice
                                .dblCapitalContributions = rrowEmployeeCarBenefitInKind.dblCapitalContributions
                                .dblAmountPaidForPrivateUse = rrowEmployeeCarBenefitInKind.dblAmountPaidForPrivateUse
                                .lngenmFreeFuelStatus = rrowEmployeeCarBenefitInKind.lngenmFreeFuelStatus
                                .dtmDateFreeFuelProvided = rrowEmployeeCarBenefitInKind.dtmDateFreeFuelProvided
                                .dtmDateFreeFuelWithdrawn = rrowEmployeeCarBenefitInKind.dtmDateFreeFuelWithdrawn
                                .strCheckSum = rrowEmployeeCarBenefitInKind.strCheckSum
                                .dtmCreated = Now
                                .dtmModified = Now

                                'Calculate CE
                                .dblCashEquivalent = CalculateTaxableBenefitThisPeriod(lngAnnualPayPeriods, _
                                                                                              lngNoOfPeriods, _
                                                                                              rrowEmployeeCarBenefitInKind.dblCashEquivalentOfCar, _
                                                                                               .dblBFCashEquivalent, _
                                                                                               vintTaxWM)

                                ' A car row with no free-fuel provided date (at or below the
                                ' sentinel) gets no fuel charge. Otherwise fuel is charged only
                                ' from the provided date onward, spread like the car CE but using
                                ' the fuel cash equivalent and the fuel brought-forward.
                                .lngFKPay = 0 'will be updated at save stage
                                If rrowPCBIK.dtmDateFreeFuelProvided > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                                    If vdtmPayDate >= rrowEmployeeCarBenefitInKind.dtmDateFreeFuelProvided Then
                                        'Calculate CE
                                        .dblFuelCashEquivalent = CalculateTaxableBenefitThisPeriod(lngAnnualPayPeriods, _
                                                                                                      lngNoOfPeriods, _
                                                                                                      rrowEmployeeCarBenefitInKind.dblCashEquivalentOfFuel, _
                                                                                                      .dblBFFuelCashEquivalent, vintTaxWM)

                                    Else
                                        .dblFuelCashEquivalent = 0
                                    End If
                                    'Deals with the provision end date.
                                    If rrowPCBIK.dtmDateFreeFuelWithdrawn > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                                        ' The withdrawal check runs after the fuel charge is set,
                                        ' so a pay dated on or after the withdrawal date ends up
                                        ' with zero fuel even if a charge was just worked out. For
                                        ' example, with fuel provided in period 1 and withdrawn
                                        ' before this pay, the fuel CE is 0.
                                        If vdtmPayDate >= rrowEmployeeCarBenefitInKind.dtmDateFreeFuelWithdrawn Then
                                            .dblFuelCashEquivalent = 0
                                        Else
                                            'Nothing to do
                                        End If
                                    End If
                                Else
                                    .dblFuelCashEquivalent = 0
                                End If

                                .lngFKEmployeeCarBenefitInKind = rrowEmployeeCarBenefitInKind.lngPKEmployeeCarBenefitInKind

                            End With 'rrowPCBIK
                            ' The pay car row is added to the form table, which gives it its pay
                            ' key only when the save step runs.
                            mdtPayCarBenefitInKind.Rows.Add(rrowPCBIK)

                            ' The RTI-updated flag on the employee car row is cleared and that row
                            ' is saved at once, during the copy and not at pay save.
                            ' lngUpdateCounter and rclsBLLMessages are shared by these saves, and
                            ' the save result is not checked.
                            rrowEmployeeCarBenefitInKind.blnRTIFieldsUpdated = False
                            rdblTotalTaxableBenefitForYear = rdblTotalTaxableBenefitForYear + rrowPCBIK.dblCashEquivalent + rrowPCBIK.dblFuelCashEquivalent
                            rclsEmployeeCarBenefitInKind.SaveRow(rrowEmployeeCarBenefitInKind, lngUpdateCounter, rclsBLLMessages)
                        Else
                            'paying in the past for benefit that no longer exists - don't create record.
                        End If 'employee car BIK within start and end date.
                    Next
                    ' For a Car-type row, the taxable benefit is the sum of the car and fuel CE of
                    ' every in-range car. If no car is in range for this pay date, it is 0.
                    .dblTaxableBenefit = rdblTotalTaxableBenefitForYear
                Else
                    'Do not copy non-carbenefit BIK types, everything else is fixed.
                End If
                .dtmCreated = Now
                ' dtmModified is set to the default sentinel value, so a new row shows as not yet
                ' modified.
                .dtmModified = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING

                'New BIK.
                'Find the latest pay row for employee and BIK type.
                rdtPayBenefitInKind.Clear()

                ' Finds the latest earlier pay row for this employee benefit key and type. As with
                ' cars, each brought-forward figure is the earlier row's brought-forward plus its
                ' own amount, which keeps a running total for the year. For example, a BF taxable
                ' of 200 plus a taxable of 50 gives 250.
                rclsPayBenefitInKind.GetLatestPayBenefitInKindRowForEmployeeAndBenefitInKindType(rrowEBIK.lngPKEmployeeBenefitInKind, rrowPBIK.lngenmBenefitInKindType, rdtPayBenefitInKind)
                .dblBFAmountMadeGood = 0
                .dblBFCashEquivalent = 0
                .dblBFTaxableBenefit = 0
                If rdtPayBenefitInKind.Rows.Count > 0 Then
                    rrowLastPeriodPBIK = rdtPayBenefitInKind.Rows(0)
                    .dblBFAmountMadeGood = rrowLastPeriodPBIK.dblBFAmountMadeGood + rrowLastPeriodPBIK.dblAmountMadeGood
                    .dblBFCashEquivalent = rrowLastPeriodPBIK.dblBFCashEquivalent + rrowLastPeriodPBIK.dblCashEquivalent
                    .dblBFTaxableBenefit = rrowLastPeriodPBIK.dblBFTaxableBenefit + rrowLastPeriodPBIK.dblTaxableBenefit
                Else
                    .dblBFAmountMadeGood = 0
                    .dblBFCashEquivalent = 0
                    .dblBFTaxableBenefit = 0
                End If

                ' Car rows already have their taxable benefit from the car loop. Every other type
                ' spreads the rest of the annual taxable benefit over the remaining periods.
                If rrowEBIK.lngenmBenefitInKindType = BenefitInKindTypes.Car Then
                    'Do nothing, calculated above!
                Else
                    'Cope with pre-pay work week change BIK values.
                    .dblTaxableBenefit = CalculateTaxableBenefitThisPeriod(lngAnnualPayPeriods, _
                                                                                  lngNoOfPeriods, _
                                                                                  rrowEBIK.dblAnnualTaxableBenefit, _
                                                                                  .dblBFTaxableBenefit, _
                                                                                  vintTaxWM)
                End If
                ' The key of -1 marks the row as not yet tied to a pay. SavePayBenefitsInKind
                ' overwrites lngFKPay on every row it saves.
                .lngFKPay = -1
                ' Records the annual figure that this period's charge was worked out from.
                .dblCurrentAnnualTaxableBenefit = rrowEBIK.dblAnnualTaxableBenefit
            End With 'rrowPBIK
            mdtPayBenefitInKind.Rows.Add(rrowPBIK)
        Next

    ' A normal finish jumps over the error handler below.
    Exit_CopyEmployeeBenefitsInKindToPayBenefitsInKind:

        Exit Function

    Err_CopyEmployeeBenefitsInKindToPayBenefitsInKind:

        ' A source of "GALNETEC" is replaced with the procedure name so the caller can tell where
        ' the error arose. The error is then raised again.
        With Err
            ' Only the generic "GALNETEC" source is renamed, so a source set by deeper code is
            ' passed on unchanged when the error is raised again.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.CopyEmployeeBenefitsInKindToPayBenefitsInKind"
            End If
            .Raise(.Number, .Source, .Description)
        End With 'Err

    End Function

    'Inputs should be annualized. NOTE: Does not work with mid-year reference period changes from Jan==>Week. 
    Private Function CalculateTaxableBenefitThisPeriod(ByVal vintPeriodsInTaxYear As Integer, ByVal vintPayPeriodIncrement As Integer, ByVal vdblAnnualTaxableBenefit As Double, ByVal vdblBFTaxableBenefit As Double, ByVal vintTaxWM As Integer) As Double
        ' Takes what is left of the annual benefit after the brought-forward amount and divides it
        ' by the periods left, rounded to 2 places with Math.Round (ties to even by default).
        ' Periods left is the periods in the year minus (vintTaxWM minus the increment). For
        ' example, annual 1200, BF 300, 12 periods, month 4 and increment 1 give 12 - 3 = 9
        ' periods and 900 / 9 = 100. For weekly, 52 periods, week 4 and increment 2 give 50
        ' periods.
        Dim rdblTaxableBenefit As Double = 0
        On Error GoTo Err_CalculateTaxableBenefitThisPeriod

        Dim rdblAnnualTaxableBenefitAdjusted As Double
        Dim rintPeriodsRemaining As Integer

        rdblAnnualTaxableBenefitAdjusted = vdblAnnualTaxableBenefit - vdblBFTaxableBenefit
        'Consider pre-pay week change increment by the reference period.
        rintPeriodsRemaining = (vintPeriodsInTaxYear - (vintTaxWM - vintPayPeriodIncrement))

        ' When no periods are left (zero or negative), the charge stays 0 and no division by zero
        ' occurs.
        If rintPeriodsRemaining > 0 Then
            rdblTaxableBenefit = Round(rdblAnnualTaxableBenefitAdjusted / (rintPeriodsRemaining), 2)
        End If

    Exit_CalculateTaxableBenefitThisPeriod:

        Return (rdblTaxableBenefit)

    Err_CalculateTaxableBenefitThisPeriod:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.CalculateTaxableBenefitThisPeriod"
            End If
            .Raise(.Number, .Source, .Description)
        End With 'Err
    End Function

    ''' <summary>
    ''' Writes vlngFKPay into every row and saves each row through the business layer, sharing one
    ''' update counter and one message list. The result is only from the last SaveRow call, so an
    ''' earlier failure is hidden, and an empty table returns False.
    ''' </summary>
    Private Function SavePayBenefitsInKind(ByRef rdtPayBenefitInKind As tblPayBenefitInKindDataTable, ByVal vlngFKPay As Integer) As Boolean
        '------------------------------------------------------------
        'Procedure	: SavePayBenefitsInKind
        'Purpose	: Saves the Pay's associated benefits in kind.
        'Scope		: Private, Standard
        '------------------------------------------------------------
        On Error GoTo Err_SavePayBenefitsInKind

        Dim rrowPBIK As dstPayBenefitInKind.tblPayBenefitInKindRow
        Dim rdtEmployeeBenefitInKind As dstEmployeeBenefitInKind.tblEmployeeBenefitInKindDataTable
        Dim rclsBLLMessages As New List(Of VALRAVAN.clsBLLMessage)
        Dim rclsPayBenefitInKind As New VALRAVAN.clsPayBenefitInKind
        Dim lngUpdateCounter As Integer
        Dim rblnReturn As Boolean

        rdtEmployeeBenefitInKind = New dstEmployeeBenefitInKind.tblEmployeeBenefitInKindDataTable

        For Each rrowPBIK In rdtPayBenefitInKind.Rows
            With rrowPBIK
                .lngFKPay = vlngFKPay
                rblnReturn = rclsPayBenefitInKind.SaveRow(rrowPBIK, lngUpdateCounter, rclsBLLMessages)
            End With 'rrowPBIK
        Next

    Exit_SavePayBenefitsInKind:

        Return rblnReturn

    Err_SavePayBenefitsInKind:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.SavePayBenefitsInKind"
            End If
            .Raise(.Number, .Source, .Description)
        End With 'Err

    End Function

    Private Function SavePayCarBenefitsInKind(ByRef rdtPayCarBenefitInKind As tblPayCarBenefitInKindDataTable, ByVal vlngFKPay As Integer) As Boolean
        '------------------------------------------------------------
        'Procedure	: SavePayCarBenefitsInKind
        'Purpose	: Saves the Pay's associated benefits in kind.
        'Scope		: Private, Standard
        '------------------------------------------------------------
        On Error GoTo Err_SavePayCarBenefitsInKind

        ' The row is typed As Object and relies on Option Strict Off late binding to set lngFKPay
        ' and to pass it to SaveRow.
        Dim rrowPCBIK As Object
        Dim rclsBLLMessages As New List(Of VALRAVAN.clsBLLMessage)
        Dim rclsPayCarBenefitInKind As New VALRAVAN.clsPayCarBenefitInKind
        Dim lngUpdateCounter As Integer
        Dim rblnReturn As Boolean

        ' Works like SavePayBenefitsInKind. Each car row gets the pay key and is saved, and only
        ' the last save result is returned, which is False when there are no rows.
        For Each rrowPCBIK In rdtPayCarBenefitInKind.Rows
            rrowPCBIK.lngFKPay = vlngFKPay
            rblnReturn = rclsPayCarBenefitInKind.SaveRow(rrowPCBIK, lngUpdateCounter, rclsBLLMessages)
        Next

    Exit_SavePayCarBenefitsInKind:

        Return rblnReturn

    Err_SavePayCarBenefitsInKind:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.SavePayCarBenefitsInKind"
            End If
            .Raise(.Number, .Source, .Description)
        End With 'Err

    End Function

    ''' <summary>
    ''' Copies the form's bureau SSP, SAP, SPP, SMP and shared parental leave values onto the given
    ''' pay. When it returns normally it returns True, because any error is raised again instead of
    ''' being returned.
    ''' </summary>
    Private Function SetBureauPayments(ByRef robjPay As CYRITO.clsPay) As Boolean
        Dim rblnReturn As Boolean

        On Error GoTo Err_SetBureauPayments

        rblnReturn = True

        robjPay.SSP = BureauSSP
        robjPay.SAP = BureauSAP
        robjPay.SPP = BureauSPP
        robjPay.SMP = BureauSMP
        robjPay.SharedPL = BureauSharedPL

    Exit_SetBureauPayments:

        Return rblnReturn

    Err_SetBureauPayments:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.SetBureauPayments"
            End If
            .Raise(.Number, .Source, .Description)
        End With 'Err

    End Function
    ''' <summary>
    ''' Totals salary-exchange amounts deducted since the auto-enrolment pension restart date, split
    ''' into AVC and other employee amounts. Results come back through the ByRef arguments.
    ''' rstrPensionName ends up as the description of the last matching deduction read. The function
    ''' returns False only when the pay lookup fails and no matching deduction is found.
    ''' </summary>
    Private Function RefundSalaryExchangePension(ByRef rdblEESalSacRefund As Double, ByRef rdblEmpAVCSalSacRefund As Double, _
                                                  ByRef rstrPensionName As String) As Boolean
        Dim rblnOk As Boolean
        Dim rdblEmpSalSacRefund As Double
        Dim rdblEmpAvcRefund As Double
        Dim rclsAdditionDeduction As CYRITO.clsAdditionDeductions
        Dim rclsAutoEnrolHistory As New VALRAVAN.clsAutoEnrolHistory
        Dim rclsYearPays As CYRITO.clsLastYearPays
        Dim dtAeReStartDate As Date
        Dim rclsPAdd As CYRITO.clsPayAdditionDeductions
        Dim rclsPays As CYRITO.clsPays
        Dim rclsYearPay As CYRITO.clsLastYearPay
        Dim rclsPay As CYRITO.clsPay
        Dim rclsPayAdd As CYRITO.clsPayAdditionDeduction
        Dim rintPayRefPeriod As Integer
        Dim rdtmPrevRefStartDate As Date
        Dim rdtmPrevRefEndDate As Date
        Dim rclsPayYearCalculationsBLL As New VALRAVAN.clsPay

        'get associated refund rows on last pay.
        On Error GoTo Err_RefundSalaryExchangePension

        rblnOk = True

        dtAeReStartDate = rclsAutoEnrolHistory.GetDateAEPensionRestartedByFKEmployee(gobjGlobalData.CurrentEmployee.PKEmployee)

        rclsPays = New CYRITO.clsPays
        ' The result of this lookup is the starting return value, and a later match can set it
        ' back to True.
        rblnOk = gobjCYRITO.TorteTecSelectPayForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, rclsPays)

        For Each rclsPay In rclsPays.CollectionObj
            ' Each earlier pay's date, frequency and tax week or month are passed in here. The
            ' reference period end date left in rdtmPrevRefEndDate then decides whether that pay
            ' counts.
            ReturnPayReferencePeriod(gobjGlobalData.CurrentCompany.PRPalignedToTaxperiod, rclsPay.PayDate, rclsPay.FKLUPayFrequency, rclsPay.TaxWM, gobjGlobalData.CurrentEmployee.PKEmployee, gobjGlobalData.CurrentCompany.PKCompany, rintPayRefPeriod, gobjGlobalData.CurrentCompany.enmPayPeriodPRPType, rdtmPrevRefStartDate, rdtmPrevRefEndDate)
            'Pay portal enhancement 3
            'Check the pay reference period end date.

            If CDate2Julian(rdtmPrevRefEndDate) > CDate2Julian(dtAeReStartDate) Then
                ' Only pays whose reference period ends strictly after the restart date count, so
                ' a period ending on the restart day is left out. Both dates are compared through
                ' CDate2Julian.
                rclsPAdd = New CYRITO.clsPayAdditionDeductions
                If gobjCYRITO.TorteTecSelectEntityByFK("PayAdditionDeduction", "Pay", rclsPay.PKPay, rclsPAdd) Then
                    For Each rclsPayAdd In rclsPAdd.CollectionObj
                        ' Salary-exchange lines on the pay currently being processed (mObjPay) are
                        ' skipped, so only amounts from earlier pays are refunded.
                        If rclsPayAdd.SalaryExchange And rclsPayAdd.FKPay <> mObjPay.PKPay Then
                            rclsAdditionDeduction = New CYRITO.clsAdditionDeductions
                            If gobjCYRITO.TorteTecSelectEntity("AdditionDeduction", rclsPayAdd.FKAdditionDeduction, rclsAdditionDeduction) Then
                                ' String.Contains is case-sensitive, so only descriptions with
                                ' upper-case "AVC" go into the AVC total. Every other
                                ' salary-exchange line goes into the employee total.
                                If rclsAdditionDeduction.Item(1).Description.Contains("AVC") Then
                                    rdblEmpAvcRefund = rdblEmpAvcRefund + rclsPayAdd.Amount
                                    rstrPensionName = rclsAdditionDeduction.Item(1).Description
                                Else
                                    rdblEmpSalSacRefund = rdblEmpSalSacRefund + rclsPayAdd.Amount
                                    rstrPensionName = rclsAdditionDeduction.Item(1).Description
                                End If
                                rblnOk = True
                            End If
                        End If
                    Next
                End If
            End If
        Next
        rclsYearPays = New CYRITO.clsLastYearPays
        ' Pays from the previous year are checked by their own pay date, not by a reference
        ' period. Their stored opt-out amounts are added to the same two totals.
        If gobjCYRITO.TorteTecSelectEntityByFK("LastYearPay", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, rclsYearPays) Then
            For Each rclsYearPay In rclsYearPays.CollectionObj
                With rclsYearPay
                    If CDate2Julian(.PayDate) > CDate2Julian(dtAeReStartDate) Then
                        rdblEmpAvcRefund = rdblEmpAvcRefund + rclsYearPay.OptOutSalSacAVC
                        rdblEmpSalSacRefund = rdblEmpSalSacRefund + rclsYearPay.OptOutEeSalSac
                    End If
                End With
            Next
        End If
        If rdblEmpAvcRefund <> 0 Or rdblEmpSalSacRefund <> 0 Then
            rblnOk = True
        End If
        ' The ByRef outputs are set only on a normal finish. If an error is raised, the handler
        ' raises it again before these assignments run.
        rdblEESalSacRefund = rdblEmpSalSacRefund
        rdblEmpAVCSalSacRefund = rdblEmpAvcRefund
    Exit_RefundSalaryExchangePension:

        Return rblnOk

    Err_RefundSalaryExchangePension:

        ' The same handler as elsewhere: only the generic "GALNETEC" source is renamed before the
        ' error is raised again.
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.RefundSalaryExchangePension"
            End If
            .Raise(.Number, .Source, .Description)
        End With 'Err

    End Function


End Class
