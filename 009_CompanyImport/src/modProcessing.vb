Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.Compatibility
Imports CYRITO
Imports IXVENOR
Imports System.Text
Imports System.Data.SqlClient
Imports System.Reflection
Imports GalneRen.Generic
Imports GalneRen.Generic.Constants
Imports VALRAVAN

Partial Module modProcessing

#Region "Module Scope Variables"
    ''' <summary>
    ''' The handlers join this name with the function name to form the error source.
    ''' </summary>
    Private Const mstr_MODULE_NAME As String = "modProcessing"

    Private mblnCompanyAdditionDeductionsExist As Boolean
    Private mblnCompanyPensionsExist As Boolean
    Private mstrCompanyName As String
    Private mblnBFFileWarning As Boolean
    Private mblnAEOFileWarning As Boolean

    'Generate collection of company files
    Private mcolCompanys As clsCompanys
    Private mcolCompanyMonths As clsCompanyMonths
    Private mcolCompanyWeeks As clsCompanyWeeks
    Private mcolCompanyTwoWeeks As clsCompanyTwoWeeks
    Private mcolCompanyFourWeeks As clsCompanyFourWeeks


#End Region

#Region "Constants"
#End Region
#Region "Enumerations"
#End Region
#Region "Public Variables"
#End Region
#Region "Private Type Definitions"
#End Region

    Public Function ClearCompanyData(ByRef rudtCO As QGOLDCO) As Boolean
        '**************************************************************************
        'Purpose:Clear the company data
        'Returns: True if procedure was successful
        '**************************************************************************

        Const cstrFUNCTION_NAME As String = "ClearCompanyData"
        Dim dtmPeriodEnd As Date
        Dim dtmPeriodStart As Date
        Dim dtmPayDate As Date

        On Error GoTo ClearCompanyData_Error

        With rudtCO
            .CoName = CType("", Char())
            .Address1 = CType("", Char())
            .Address2 = CType("", Char())
            .Address3 = CType("", Char())
            .Address4 = CType("", Char())
            .PostCode = CType("", Char())
            .TaxDistrict = CType("", Char())
            .TaxRef = CType("", Char())
            .TaxDistName = CType("", Char())
            .BankCode = CType("", Char())
            .BankName = CType("", Char())
            .BankBranch = CType("", Char())
            .BankAcNo = CType("", Char())
            .AutoPayRef = CType("", Char())
            .AutoPayAcNo = CType("", Char())
            .ECON = CType("", Char())
            .SCONCOMP = CType("", Char())
            .SCONCOSR = CType("", Char())
            .SERelief = False
            .EOYPermit = CType("", Char())
            .Rounding = Nothing
            .Locked = 0

            ' Tax week 1 pays on 6 April 2018 and later weeks follow at 7-day steps. Week 2 pays
            ' on 13 April 2018, and week 53 pays 364 days after week 1.
            .WPayDate(1) = DateSerial(2018, 4, 6).ToOADate

            ' Period ends start at 31 March 2018 and also step by 7 days. The arrays are filled
            ' from index 1, so slot 0 is left as it was.
            .WPerEnd(1) = DateSerial(2018, 3, 31).ToOADate

            For i As Integer = 2 To 53
                .WPayDate(i) = .WPayDate(i - 1) + 7
                .WPerEnd(i) = .WPerEnd(i - 1) + 7
            Next i

            ' Monthly pay dates are set equal to the period end, matching the pay day
            ' CalcDatesForMonth returns.
            For i As Integer = 1 To 12
                Call CalcDatesForMonth(2018, i, dtmPeriodStart, dtmPeriodEnd, dtmPayDate)
                .MPerEnd(i) = dtmPeriodEnd.ToOADate
                .MPayDate(i) = dtmPeriodEnd.ToOADate
            Next i
        End With

        ClearCompanyData = True
        Exit Function

ClearCompanyData_Error:
        With Err
            ' The source is replaced only while it still holds the application title. An error
            ' raised deeper keeps its own, more specific source.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = mstr_MODULE_NAME & "." & cstrFUNCTION_NAME
            End If
            ' Raising again sends every failure to the caller, so this function never returns
            ' False.
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    Public Function CalcDatesForMonth(vlngTaxYear1 As Integer, vlngTaxMonthNumber As Integer, ByRef rdtmPeriodStart As Date, ByRef rdtmPeriodEnd As Date, ByRef rdtmPayDate As Date) As Boolean
        '**************************************************************************
        'Description: Calculates the start & end dates for the specified tax month
        'Parameters: TaxYear - the Tax Year in which the tax month falls, expressed as a number
        '            e.g. 2001 for tax year 2001/2002
        '                 TaxMonth - the Tax Month for which the dates are required
        '                 PeriodStart - the earliest date in which a pay day falls in this tax month
        '                 PeriodEnd - the latest date in which a pay day falls in this tax month
        'Returns: True/False - flag indicating success or failure of function
        'Endeavour:Agency
        '**************************************************************************
        Const cstrFUNCTION_NAME As String = "CalcDatesForMonth"
        Dim lngCalYear As Integer
        Dim lngCalMonth As Integer

        On Error GoTo CalcDatesForMonth_Error

        ' Tax months 1 to 9 map to calendar months April to December of the first year. Months 10
        ' to 12 map to January to March of the next year. Tax month 10 gives calendar month 13,
        ' which wraps to January.
        lngCalYear = vlngTaxYear1 + 1
        lngCalMonth = vlngTaxMonthNumber + 3
        If lngCalMonth > 12 Then
            lngCalMonth = lngCalMonth - 12
        End If

        ' Periods run from the 1st to the last day of the calendar month, not from the 6th to the
        ' 5th. February always ends on the 28th.
        Select Case lngCalMonth
            Case 4, 6, 9, 11
                rdtmPeriodStart = DateSerial(vlngTaxYear1, lngCalMonth, 1)
                rdtmPeriodEnd = DateSerial(vlngTaxYear1, lngCalMonth, 30)
            Case 2
                rdtmPeriodStart = DateSerial(lngCalYear, 2, 1)
                rdtmPeriodEnd = DateSerial(lngCalYear, 2, 28)
            Case 1, 3
                rdtmPeriodStart = DateSerial(lngCalYear, lngCalMonth, 1)
                rdtmPeriodEnd = DateSerial(lngCalYear, lngCalMonth, 31)
            Case Else
                rdtmPeriodStart = DateSerial(vlngTaxYear1, lngCalMonth, 1)
                rdtmPeriodEnd = DateSerial(vlngTaxYear1, lngCalMonth, 31)
        End Select

        'assume pay day is last date of tax month
        rdtmPayDate = rdtmPeriodEnd

        CalcDatesForMonth = True
        Exit Function

CalcDatesForMonth_Error:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = mstr_MODULE_NAME & "." & cstrFUNCTION_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    Public Function CalcDatesForWeek(vlngYear1 As Integer, vlngTaxWeekNumber As Integer, ByRef rdtmTaxWeekStart As Date, ByRef rdtmTaxWeekEnd As Date, ByRef rdtmTaxWeekPayDate As Date) As Boolean
        '**************************************************************************
        'Description: Calculates the start & end dates & associated pay day for the
        'specified tax week. Tax week 1 begins on 06/04/YYYY and ends on 12/04/YYYY;
        'its pay day is taken to be the first Friday on or after 06/04/YYYY.
        'Parameters: YEAR1 - the calendar Year in which the tax year and week commences, expressed as a number
        'TaxWeekNumber - the Tax Week for which the dates are required
        'rdtmTaxWeekStart - the first date in the tax week
        'rdtmTaxWeekEnd - the last date in the tax week
        'rdtmTaxWeekPayDate - the pay day for the tax week
        'Returns: True/False - flag indicating success or failure of function
        'Endeavour:Agency
        '**************************************************************************

        Const cstrFUNCTION_NAME As String = "CalcDatesForWeek"

        Dim dtmTaxWeekLastPayDate As Date
        Dim dtmTaxWeekEnd As Date
        Dim dtmTaxWeekStart As Date

        On Error GoTo CalcDatesForWeek_Error

        dtmTaxWeekStart = DateSerial(vlngYear1, 4, 6)
        dtmTaxWeekEnd = DateSerial(vlngYear1, 4, 12)

        ' Weekday with Sunday as day 1 gives Friday = 6. Each case adds the days needed to reach
        ' the first Friday on or after 6 April. 6 April 2018 is a Friday, so week 1 pays on that
        ' same day.
        Select Case Weekday(dtmTaxWeekStart, FirstDayOfWeek.Sunday)
            Case 2
                dtmTaxWeekLastPayDate = Date.FromOADate(dtmTaxWeekStart.ToOADate + 4)
            Case 3
                dtmTaxWeekLastPayDate = Date.FromOADate(dtmTaxWeekStart.ToOADate + 3)
            Case 4
                dtmTaxWeekLastPayDate = Date.FromOADate(dtmTaxWeekStart.ToOADate + 2)
            Case 5
                dtmTaxWeekLastPayDate = Date.FromOADate(dtmTaxWeekStart.ToOADate + 1)
            Case 6
                dtmTaxWeekLastPayDate = dtmTaxWeekStart
            Case 7
                dtmTaxWeekLastPayDate = Date.FromOADate(dtmTaxWeekStart.ToOADate + 6)
            Case 1
                dtmTaxWeekLastPayDate = Date.FromOADate(dtmTaxWeekStart.ToOADate + 5)
        End Select

        ' Week n is shifted by 7 * (n - 1) days. Week 2 of 2018 runs from 13 to 19 April and pays
        ' on 13 April.
        Dim lngDaysOffset As Integer = 7 * (vlngTaxWeekNumber - 1)
        rdtmTaxWeekStart = Date.FromOADate(dtmTaxWeekStart.ToOADate + lngDaysOffset)
        rdtmTaxWeekEnd = Date.FromOADate(dtmTaxWeekEnd.ToOADate + lngDaysOffset)
        rdtmTaxWeekPayDate = Date.FromOADate(dtmTaxWeekLastPayDate.ToOADate + lngDaysOffset)

        CalcDatesForWeek = True
        Exit Function

CalcDatesForWeek_Error:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = mstr_MODULE_NAME & "." & cstrFUNCTION_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    Public Function DecryptTorteTec2001Password(vstrPassword As String) As String
        Const cstrFUNCTION_NAME As String = "DecryptTorteTec2001Password"
        Dim strDecryptedPass As String
        Dim intCounter As Integer
        Dim intCounter1 As Integer

        Dim strEncryptionPass As String

        On Error GoTo DecryptTorteTec2001Password_Error

        strEncryptionPass = "GjdyTimAQW:b-5YRJ#.fhUv9eSKl+@FZtPaC"
        strDecryptedPass = ""

        For intCounter = 1 To Len(vstrPassword)

            If Mid(vstrPassword, intCounter, 1) = "?" Then
                ' Blank Spaces are encrypted as ? no need to decrypt them, so just put in blank
                strDecryptedPass = strDecryptedPass & " "
            Else
                ' For each character, loop round the encryption key until you find a character which matches
                ' Then the position of this character in the key, which is at most 36, tells you the
                ' 'real' numeric (ascii) value of the original character
                ' So for a character G in the encrypted password (position 1 in the key), the original character is 65 = A
                For intCounter1 = 1 To 36
                    ' A character not found in the key adds nothing, so the result can be shorter
                    ' than the input.
                    If Mid(vstrPassword, intCounter, 1) = Mid(strEncryptionPass, intCounter1, 1) Then

                        If intCounter1 > 26 Then
                            ' Positions 27 to 36 map to codes 48 to 57 (position 27 gives 48),
                            ' positions 1 to 26 map to 65 to 90. The loop variable is overwritten
                            ' here, so the Exit For below is needed to stop the loop running on
                            ' from the new value.
                            intCounter1 = intCounter1 - 26 + 47
                        Else
                            intCounter1 = intCounter1 + 64
                        End If

                        strDecryptedPass = strDecryptedPass & Chr(intCounter1)
                        Exit For

                    End If

                Next

            End If

        Next

        DecryptTorteTec2001Password = strDecryptedPass

        Exit Function

DecryptTorteTec2001Password_Error:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = mstr_MODULE_NAME & "." & cstrFUNCTION_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    Public Function ConvertLongToDate(vlngTorteTec2001Date As Integer) As Date
        Const cstrFUNCTION_NAME As String = "ConvertLongToDate"

        On Error GoTo ConvertLongToDate_Error

        ' Zero or negative values fall back to the default date. A positive value is read as an
        ' OLE Automation day count, where 1 is 31 December 1899.
        If vlngTorteTec2001Date > 0 Then
            ConvertLongToDate = Date.FromOADate(vlngTorteTec2001Date)

        Else
            ConvertLongToDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING

        End If

        Exit Function

ConvertLongToDate_Error:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = mstr_MODULE_NAME & "." & cstrFUNCTION_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

End Module
