' Helpers for auto-enrolment pensions, plus one routine that grants a directory permission.
' ReturnAEPension finds the default auto-enrolment fund, first by scheme type and then among the
' current company's funds. MinContribsMade checks contributions against fixed minimums chosen by
' phasing date. MinContribsMadeCalculate checks them against amounts computed from pensionable
' pay. The two Convert functions map between a postponement index and a pay period number. Global
' state read here is gobjCYRITO for data access and gobjGlobalData for the current company and
' employee; most functions re-raise errors with their own name as the source.
Option Explicit On

Imports VALDEVEL.clsControlsPL
Imports TelreNia
Imports CYRITO
Imports GalneRen.Reports
Imports TelvaLia.clsPensionsBL
Imports TelvaLia.Enums
Imports TelvaLia.clsFunctions
Imports GalneRen.Payroll
Imports GalneRen.AutoEnrolment.Enums
Imports GalneRen.General
Imports GalneRen.Pensions
Imports GALNETEC.General

Partial Module modMain

#Region " GENERAL "

    ''' <summary>
    ''' Reads the directory's access control list, appends one allow or deny rule for Account, and
    ''' writes the list back. SetAccessControl must come last, since the rule lives only in the
    ''' local object until then. Any exception is shown in message boxes and swallowed, so the
    ''' caller cannot tell that it failed.
    ''' </summary>
    Public Sub AddDirectorySecurity(ByVal FileName As String, ByVal Account As String, ByVal Rights As Security.AccessControl.FileSystemRights, ByVal ControlType As System.Security.AccessControl.AccessControlType)
        Dim dInfo As New IO.DirectoryInfo(FileName)
        Dim dSecurity As Security.AccessControl.DirectorySecurity
        Try
            ' Each step shows a message box first, but only when a "TALMEVIK DEV MSG" folder
            ' exists beside the executable.
            If IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") = True Then MsgBox("Dim dSecurity As DirectorySecurity = dInfo.GetAccessControl()")
            dSecurity = dInfo.GetAccessControl()
            If IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") = True Then MsgBox("dSecurity.AddAccessRule(New FileSystemAccessRule(Account, Rights, ControlType))")
            dSecurity.AddAccessRule(New Security.AccessControl.FileSystemAccessRule(Account, Rights, ControlType))
            If IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") = True Then MsgBox("dInfo.SetAccessControl(dSecurity)")
            dInfo.SetAccessControl(dSecurity)
        Catch ex As Exception
            MsgBox(ex.Message)
            If ex.InnerException IsNot Nothing Then MsgBox(ex.InnerException.ToString)
        End Try
    End Sub

#End Region

#Region " SELECT "


#End Region

#Region " INSERT "


#End Region

#Region " UPDATE "


#End Region

#Region " DELETE "


#End Region

#Region " BUSINESS RULES "

    ''' <summary>
    ''' Always returns True unless an error is re-raised; the fund key comes back through
    ''' rlngPKAEScheme. The caller's incoming value matters: a non-zero value that the first lookup
    ''' does not replace skips the company fallback.
    ''' </summary>
    Public Function ReturnAEPension(ByRef rlngPKAEScheme As Long _
                                    , vlngFKAEPensionSchemeType As Long) As Boolean
        'Gets the Auto-enrolment pensions scheme details
        '---------------------------------------------------------------------------
        On Error GoTo ErrHnd

        ReturnAEPension = True

        'Get this company's default AE pension scheme
        'First, check whether they have a AE scheme
        Dim objPensionScheme As New clsPensionFunds
        If gobjCYRITO.TorteTecSelectEntity("PensionFund", vlngFKAEPensionSchemeType, objPensionScheme) Then
            ' There is no Exit For here, so when several funds of this type are flagged
            ' DefaultAEPension, the last one in the collection wins.
            For Each vPF As Object In objPensionScheme.CollectionObj
                If vPF.DefaultAEPension = True Then
                    rlngPKAEScheme = vPF.PKPensionFund
                End If
            Next
        End If

        ' The fallback scans all of the current company's funds and, unlike the first loop, stops
        ' at the first default it finds.
        If rlngPKAEScheme = 0 Then
            'Default pension fund is not set
            'Set rlngPkAEScheme to first default AEPF that's attached to company
            objPensionScheme = New clsPensionFunds
            If gobjCYRITO.TorteTecSelectPensionFundsForCompany(gobjGlobalData.CurrentCompany.PKCompany, objPensionScheme) Then
                For Each vPF As Object In objPensionScheme.CollectionObj
                    If vPF.DefaultAEPension = True Then
                        rlngPKAEScheme = vPF.PKPensionFund
                        Exit For
                    End If
                Next
            End If
        End If

        ' Jumps over the handler so a normal exit does not re-raise.
        GoTo Donothing


ErrHnd:
        Dim objErr As ErrObject
        objErr = Err

        ' Replaces the generic project source with the method name so callers can see where the
        ' error came from, then raises it again.
        If UCase(objErr.Source) = "GALNETEC" Then objErr.Source = "modMain.ReturnAEPension"

        objErr.Raise(Err.Number, objErr.Source, Err.Description)

        objErr = Nothing

Donothing:
    End Function

    ''' <summary>
    ''' Fills rdblMinER and rdblMinTotal from the phasing date and returns False when the employer
    ''' amount or the combined amount falls short. When vblnEEOnly is set, neither test applies and
    ''' the result is always True, although the minimums are still returned.
    ''' </summary>
    Public Function MinContribsMade(ByVal vdblEE As [Double] _
                                    , ByVal vdblER As [Double] _
                                    , ByVal vdtmDate As Date _
                                    , ByVal vlngenmPensionCalculationOperation As GalneRen.AutoEnrolment.Enums.PensionCalculationOperation _
                                    , ByVal vblnEEOnly As Boolean _
                                    , ByRef rdblMinER As Double _
                                    , ByRef rdblMinTotal As Double) As Boolean
        'Returns whether the minimum contribution amounts were made
        '-----------------------------------------------------------
        Dim intTol As Double = 1

        On Error GoTo ErrHnd

        MinContribsMade = True

        ' Dates before the current tax year start are moved up to it, so a backdated run uses this
        ' year's phase rules.
        If vdtmDate < clsConstTaxYear.clsDates.dtmTaxYearStart Then
            vdtmDate = clsConstTaxYear.clsDates.dtmTaxYearStart
        End If

        ' Only Step1A scales the employee part of the total minimum by 0.8; every other operation
        ' uses 1.
        If vlngenmPensionCalculationOperation = GalneRen.AutoEnrolment.Enums.PensionCalculationOperation.Step1A Then
            intTol = 0.8
        End If

        If CDate2Julian(vdtmDate) < CDate2Julian(Constants.AEPhasingDates.dtmPhase2Start) Then
            rdblMinER = 1
            rdblMinTotal = 1 + (1 * intTol)
        End If

        ' These blocks run in sequence, and the phase-3 block overwrites the phase-2 values.
        ' Example: a phase-2 date with Step1A gives an employer minimum of 2 and a total of 2 + 3
        ' × 0.8 = 4.4. A phase-3 date with tolerance 1 gives 3 and 8.
        If CDate2Julian(vdtmDate) >= CDate2Julian(Constants.AEPhasingDates.dtmPhase2Start) Then
            rdblMinER = 2
            rdblMinTotal = 2 + (3 * intTol)
        End If

        If CDate2Julian(vdtmDate) >= CDate2Julian(Constants.AEPhasingDates.dtmPhase3Start) Then
            rdblMinER = 3
            rdblMinTotal = 3 + (5 * intTol)
        End If

        ' The employer test takes priority. Example: EE 2 and ER 2 on the Step1A phase-2 figures
        ' pass the employer test but fail the total, since 4 < 4.4.
        If vdblER < rdblMinER And Not vblnEEOnly Then
            MinContribsMade = False
        ElseIf vdblEE + vdblER < rdblMinTotal And Not vblnEEOnly Then
            MinContribsMade = False
        End If

        GoTo Donothing


ErrHnd:
        Dim objErr As ErrObject
        objErr = Err

        If UCase(objErr.Source) = "GALNETEC" Then objErr.Source = "modMain.MinContribsMade"

        objErr.Raise(Err.Number, objErr.Source, Err.Description)

        objErr = Nothing

Donothing:
    End Function

    ''' <summary>
    ''' Computes the required contribution from pensionable pay and the rates for the date and
    ''' operation. It returns it through rdblMinContrib and reports whether the actual deductions
    ''' reach it.
    ''' </summary>
    Public Function MinContribsMadeCalculate(ByVal vdblAEPensionDeductionEee As [Double] _
                                    , ByVal vdblAEPensionDeductionEer As [Double] _
                                    , ByVal vdblPensionablePay3 As [Double] _
                                    , ByVal lngenmPensionCalculationOperation As GalneRen.AutoEnrolment.Enums.PensionCalculationOperation _
                                    , ByVal vdtmDate As Date _
                                    , ByRef rdblMinContrib As Double _
                                    , vblnOptinNow As Boolean) As Boolean
        'Returns whether the minimum contribution amounts were made - by comparing the actual amount paid against calculated contribution amount
        '-----------------------------------------------------------

        MinContribsMadeCalculate = True

        Dim dblEEContrib As Double
        Dim dblERContrib As Double
        Dim objFunctionsPens As New GalneRen.Pensions.Functions.clsPension

        Dim curValue As Double
        Dim curValue2 As Double

        On Error GoTo ErrHnd

        ' If no rates are found, the function returns True and leaves rdblMinContrib unchanged.
        If objFunctionsPens.GetContributionRates(vdtmDate, lngenmPensionCalculationOperation, curValue, curValue2) Then
            ' The first rate is applied as the employee percentage and the second as the employer
            ' percentage, each rounded to two decimals. Example: pay 1000 at 3 and 2 gives 30.00
            ' and 20.00, so the minimum is 50.00.
            dblEEContrib = CDbl((vdblPensionablePay3 * (curValue / 100)).ToString("0.00"))
            dblERContrib = CDbl((vdblPensionablePay3 * (curValue2 / 100)).ToString("0.00"))

            rdblMinContrib = CDbl((dblEEContrib + dblERContrib).ToString("0.00"))

            ' With no employer contribution due, only the employee deduction is compared, against
            ' 30.00 in the example. Otherwise the rounded sum of both deductions must reach 50.00.
            If vdblAEPensionDeductionEee < dblEEContrib And dblERContrib = 0 Then
                MinContribsMadeCalculate = False
            Else
                If CDbl((vdblAEPensionDeductionEee + vdblAEPensionDeductionEer).ToString("0.00")) < rdblMinContrib Then
                    MinContribsMadeCalculate = False
                End If
            End If


            ' A job holder is always reported as meeting the minimum, overriding both comparisons
            ' above.
            If gobjGlobalData.CurrentEmployee.AECategory = AutoEnrolmentCategory.JobHolder Then
                MinContribsMadeCalculate = True
            End If
        End If


        GoTo Donothing


ErrHnd:
        Dim objErr As ErrObject
        objErr = Err

        If UCase(objErr.Source) = "GALNETEC" Then objErr.Source = "modMain.MinContribsMade"

        objErr.Raise(Err.Number, objErr.Source, Err.Description)

        objErr = Nothing

Donothing:
    End Function

#End Region

#Region " FUNCTIONS "

    ''' <summary>
    ''' Maps a zero-based postponement index to the pay period that ends it. Weekly and monthly add
    ''' 1, 2-weekly adds 2 and 4-weekly adds 4. Example: 2-weekly index 4 gives period 6. An
    ''' unrecognised frequency string leaves the result at 0.
    ''' </summary>
    Public Function ConvertPostponementIndexToPayPeriod(ByVal vlngPostponement As Long _
                                                     , ByVal vstrPayFrequency As String) As Long
        'Converts the index of the postponement to the pay period number that ends the postponement
        '-----------------------------------------------------------

        On Error GoTo ErrHnd

        Select Case vstrPayFrequency
            Case "Weekly"
                ConvertPostponementIndexToPayPeriod = vlngPostponement + 1
            Case "2-weekly"
                ' The 0 branch gives the same value as the general formula; index 0 maps to the
                ' first whole cycle, period 2.
                If vlngPostponement = 0 Then
                    ConvertPostponementIndexToPayPeriod = 2
                Else
                    ConvertPostponementIndexToPayPeriod = vlngPostponement + 2
                End If
            Case "4-weekly"
                If vlngPostponement = 0 Then
                    ConvertPostponementIndexToPayPeriod = 4
                Else
                    ConvertPostponementIndexToPayPeriod = vlngPostponement + 4
                End If
            Case "Monthly"
                ConvertPostponementIndexToPayPeriod = vlngPostponement + 1
        End Select

        GoTo Donothing


ErrHnd:
        Dim objErr As ErrObject
        objErr = Err

        If UCase(objErr.Source) = "GALNETEC" Then objErr.Source = "modMain.ConvertPostponementIndexToPayPeriod"

        objErr.Raise(Err.Number, objErr.Source, Err.Description)

        objErr = Nothing

Donothing:
    End Function
    ''' <summary>
    ''' Inverse of ConvertPostponementIndexToPayPeriod, so 2-weekly period 6 gives back index 4. The
    ''' frequency strings must match exactly, as in the forward function.
    ''' </summary>
    Public Function ConvertPayPeriodToPostponementIndex(ByVal vlngPostponement As Long _
                                                     , ByVal vstrPayFrequency As String) As Long
        'Converts the pay period number that ends the postponement to the index of the postponement
        '-----------------------------------------------------------

        On Error GoTo ErrHnd

        Select Case vstrPayFrequency
            Case "Weekly"
                ConvertPayPeriodToPostponementIndex = vlngPostponement - 1
            Case "2-weekly"
                ' Only the even periods 2 to 12 are mapped for 2-weekly, and only 4, 8 and 12 for
                ' 4-weekly. Any other period, and any unknown frequency, returns 0, the same as a
                ' genuine index of 0.
                Select Case vlngPostponement
                    Case 2 To 12
                        Select Case vlngPostponement
                            Case 2
                                ConvertPayPeriodToPostponementIndex = 0
                            Case 4
                                ConvertPayPeriodToPostponementIndex = 2
                            Case 6
                                ConvertPayPeriodToPostponementIndex = 4
                            Case 8
                                ConvertPayPeriodToPostponementIndex = 6
                            Case 10
                                ConvertPayPeriodToPostponementIndex = 8
                            Case 12
                                ConvertPayPeriodToPostponementIndex = 10
                        End Select
                End Select
            Case "4-weekly"
                Select Case vlngPostponement
                    Case 4 To 12
                        Select Case vlngPostponement
                            Case 4
                                ConvertPayPeriodToPostponementIndex = 0
                            Case 8
                                ConvertPayPeriodToPostponementIndex = 4
                            Case 12
                                ConvertPayPeriodToPostponementIndex = 8
                        End Select
                End Select
            Case "Monthly"
                ConvertPayPeriodToPostponementIndex = vlngPostponement - 1
        End Select

        GoTo Donothing


ErrHnd:
        Dim objErr As ErrObject
        objErr = Err

        If UCase(objErr.Source) = "GALNETEC" Then objErr.Source = "modMain.ConvertPayPeriodToPostponementIndex"

        objErr.Raise(Err.Number, objErr.Source, Err.Description)

        objErr = Nothing

Donothing:
    End Function

#End Region

End Module
