Option Strict Off
Option Explicit On

''' <summary>
''' The additions and deductions dialog of the pay screen, with the start and end dates of a
''' sickness that the average weekly earnings calculation reads (blank dates take the pay period).
''' Dirty tells the pay screen that something was changed; CalculateSSPDue gives the SSP due for a
''' sickness of the pay, mcolPaySicks holding the pay's sicknesses.
''' </summary>
Partial Friend Class frmPayAdditionDeductions
    Inherits System.Windows.Forms.Form

    ''' <summary>The sicknesses of the pay.</summary>
    Public Property mcolPaySicks As clsPaySicks
    ''' <summary>True once the user has changed something.</summary>
    Public Property Dirty As Boolean

    ''' <summary>
    ''' The SSP due for sickness vobjPaySick of the pay: its qualifying days (QualifyingDays, bit 0
    ''' Sunday to bit 6 Saturday) serve first the waiting days still owed in its period of incapacity
    ''' (CalculateWaitingDays with mcolPaySicks), which the sickness records; the other qualifying
    ''' days come back in rintBroughtForward and are paid at the weekly SSP rate of the tax year (the
    ''' year before when vblnLastYear) shared over the qualifying days of a week.
    ''' </summary>
    Public Function CalculateSSPDue(ByVal vobjPaySick As clsPaySick, ByRef rintBroughtForward As Integer, ByRef rintOutstanding As Integer, ByRef rintNotDueThisPayPeriod As Integer, ByRef rblnCeased As Boolean, ByVal vblnCalculate As Boolean, ByVal vblnLastYear As Boolean) As Double
        Dim dllPAYE As QPAYE1819.PAYEX
        Dim intQualifyingDays As Integer = CInt(vobjPaySick.QualifyingDays)
        Dim intDaysAWeek, intWaiting, intDay As Integer
        Dim dtmDay As Date

        rintBroughtForward = 0
        rintOutstanding = 0
        rintNotDueThisPayPeriod = 0
        rblnCeased = False
        For intDay = 0 To 6
            If (intQualifyingDays And CInt(2 ^ intDay)) <> 0 Then intDaysAWeek += 1
        Next intDay
        If vobjPaySick.SSPNotDue Or intDaysAWeek = 0 Then Return 0

        intWaiting = CalculateWaitingDays(vobjPaySick, mcolPaySicks, 0)
        vobjPaySick.WaitingDays = 0
        dtmDay = vobjPaySick.SickStartDate
        Do While dtmDay <= vobjPaySick.SickEndDate
            If (intQualifyingDays And CInt(2 ^ (Weekday(dtmDay) - 1))) <> 0 Then
                If vobjPaySick.WaitingDays < intWaiting Then vobjPaySick.WaitingDays += 1 Else rintBroughtForward += 1
            End If
            dtmDay = dtmDay.AddDays(1)
        Loop
        vobjPaySick.TotalWaitingDays = 3 - intWaiting + vobjPaySick.WaitingDays
        If rintBroughtForward = 0 Then Return 0

        dllPAYE = New QPAYE1819.PAYEX
        dllPAYE.TaxYear = CInt(LeftString(gobjGlobalData.TaxYear, 4)) - IIf(vblnLastYear, 1, 0)
        dllPAYE.SSPRATES()
        Return RoundUpToNearestPenny(Convert.ToDouble(dllPAYE.SSPWklyRate) / intDaysAWeek * rintBroughtForward)
    End Function

    Private Sub mecStartDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mecStartDate.TextChanged, mecEndDate.TextChanged
        Dirty = True
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
