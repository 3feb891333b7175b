' Pre-pay checks and a lookup loader for the main form. PayDateInNextTaxYear gets the employee's
' pay frequency and finds, in the company's week table, the rows for the current pay period in
' mObjPay and the period before it. When the two pay dates are not one period apart it asks the
' user whether to go on, and a True result tells the caller to stop. AdjustPayIfNegative reports
' negative net pay in mObjPay. PopulateLookupNICode fills cboNICCode with the first letter of each
' NI code allowed for the tax year in gobjGlobalData.
Option Explicit On

Imports CYRITO
Imports System.Data.SqlClient
Imports GALNETECDAL
Imports TelreNia
Imports GalneRen
Imports System.Math
Imports GALNETEC.modGeneric
Imports GALNETEC.modDeclarations
Imports QPAYE1819
Imports GALNETEC.modMain
Imports System.Windows.Forms.ContainerControl
Imports CyteFen
Imports System.Globalization.CultureInfo
Imports System.ComponentModel
Imports System
Imports GALNETEC.clsEnums
Imports BriteLix
Imports BraneLia
Imports System.Reflection.MethodInfo

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the pay dates are out of step and the user answers No, so the caller
    ''' should stop; every other path returns False.
    ''' </summary>
    Function PayDateInNextTaxYear() As Boolean
        'To ensure that no one uses this software to
        '   pay people after the tax year has closed
        Dim lngEmployeeKey As Integer
        Dim datWeekEndDate As Date
            Dim datWeekEndDatePreviousPayObject As Date
        Dim datPayDate As Date, datPayDatePrevious As Date
        Dim datPayDateLimit As Date
        Dim strPayFreqName As String = "", LngPayFrequency As Long
        Dim dbllengthofpaylimit As Double
        Dim objTempCompanyTwoWeeks As clsCompanyTwoWeeks
            Dim objTempCompanyFourWeeks As clsCompanyFourWeeks
        Dim objTempCompanyWeeks As clsCompanyWeeks
        Dim objTempCompanyTwoWeek As clsCompanyTwoWeek
        Dim objTempCompanyFourWeek As clsCompanyFourWeek
        Dim objTempCompanyWeek As clsCompanyWeek
        Dim lngResponse As Long
        Dim strMessage As String

        On Error GoTo PROC_ERR

        PayDateInNextTaxYear = False
        lngEmployeeKey = gobjGlobalData.CurrentEmployee.PKEmployee
        ' strPayFreqName is filled by reference but only the numeric code decides the branch
        ' below.
        LngPayFrequency = ReturnPayFrequency(lngEmployeeKey, strPayFreqName)

        ' Codes 2, 3 and 4 are handled as periods of one, two and four weeks: each loads that
        ' frequency's company table, takes the row numbered mObjPay.PayWM and the row one period
        ' earlier (PayWM - 1, - 2 or - 4), and sets the expected gap in days. Any other code
        ' leaves the gap at zero and both dates at the Date default, so the check below finds them
        ' equal and no prompt appears.
        Select Case LngPayFrequency
            Case 2
                objTempCompanyWeeks = New clsCompanyWeeks
                ' If the table can't be loaded, or a matching row is absent, the dates stay at the
                ' Date default, and the default plus a nonzero gap never equals a pay date, so the
                ' prompt is shown.
                If gobjCYRITO.TorteTecSelectCompanyWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, objTempCompanyWeeks) Then
                    With objTempCompanyWeeks
                        For Each objTempCompanyWeek In .CollectionObj
                            If objTempCompanyWeek.WeekNumber = mObjPay.PayWM Then
                                datWeekEndDate = objTempCompanyWeek.WeekEndDate
                                datPayDate = objTempCompanyWeek.PayDate
                            ElseIf (objTempCompanyWeek.WeekNumber = mObjPay.PayWM - 1) Then
                                datWeekEndDatePreviousPayObject = objTempCompanyWeek.WeekEndDate
                                datPayDatePrevious = objTempCompanyWeek.PayDate
                            End If
                        Next
                    End With
                End If

                'to prevent employees from being paid vr able to find no wm
                dbllengthofpaylimit = 7

            Case 3
                objTempCompanyTwoWeeks = New clsCompanyTwoWeeks
                If gobjCYRITO.TorteTecSelectCompanyTwoWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, objTempCompanyTwoWeeks) Then
                    With objTempCompanyTwoWeeks
                        For Each objTempCompanyTwoWeek In .CollectionObj
                            If objTempCompanyTwoWeek.WeekNumber = mObjPay.PayWM Then
                                datWeekEndDate = objTempCompanyTwoWeek.WeekEndDate
                                datPayDate = objTempCompanyTwoWeek.PayDate
                            ElseIf (objTempCompanyTwoWeek.WeekNumber = mObjPay.PayWM - 2) Then
                                datWeekEndDatePreviousPayObject = objTempCompanyTwoWeek.WeekEndDate
                                datPayDatePrevious = objTempCompanyTwoWeek.PayDate
                            End If
                        Next
                    End With
                End If

                'to prevent employees from being paid vr able to find no wm
                dbllengthofpaylimit = 14

            Case 4
                objTempCompanyFourWeeks = New clsCompanyFourWeeks
                If gobjCYRITO.TorteTecSelectCompanyFourWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, objTempCompanyFourWeeks) Then
                    With objTempCompanyFourWeeks
                        For Each objTempCompanyFourWeek In .CollectionObj
                            If objTempCompanyFourWeek.WeekNumber = mObjPay.PayWM Then
                                datWeekEndDate = objTempCompanyFourWeek.WeekEndDate
                                datPayDate = objTempCompanyFourWeek.PayDate
                            ElseIf (objTempCompanyFourWeek.WeekNumber = mObjPay.PayWM - 4) Then
                                datWeekEndDatePreviousPayObject = objTempCompanyFourWeek.WeekEndDate
                                datPayDatePrevious = objTempCompanyFourWeek.PayDate
                            End If
                        Next
                    End With
                End If

                'to prevent employees from being paid vr able to find no wm

                dbllengthofpaylimit = 28
        End Select

        ' Example with the weekly gap of 7: a previous pay date of 29/03 gives 05/04, so a current
        ' pay date of 05/04 passes silently while 12/04 raises the prompt.
        If DateAdd(DateInterval.Day, dbllengthofpaylimit, datPayDatePrevious) <> datPayDate Then

            ' Builds the text "06/04/2019" and parses it with CDate, so the day/month order
            ' follows the current culture; the result only appears in the message.
            datPayDateLimit = CDate("06/04/" & "2019-04-05".Substring(0, 4))
            strMessage = "If your normal payslip date is not before " & datPayDateLimit & ", " & vbNewLine & _
            "then you should not pay an employee in week 53, 54 or 56," & vbNewLine & _
            "but should use the software for the new tax year." _
            & vbNewLine & vbNewLine & "Do you wish to continue?"

            lngResponse = MsgBox(strMessage, vbYesNo, gobjGlobalData.CurrentVariant.ApplicationTitle)
            ' Yes lets the pay run continue by returning False; any other answer returns True to
            ' block it.
            If lngResponse = vbYes Then
                PayDateInNextTaxYear = False
            Else
                PayDateInNextTaxYear = True
            End If

        End If

        Exit Function

' Errors carrying the generic GALNETEC source are relabelled with this method's name, then
' re-raised with the same number and description to the caller.
PROC_ERR:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.PayDateInNextTaxYear"
            End If
            .Raise(.Number, .Source, .Description)
        End With
    End Function
    ''' <summary>
    ''' Changes nothing; it returns True only when mObjPay.NetPay is below zero and otherwise keeps
    ''' the default False.
    ''' </summary>
    Private Function AdjustPayIfNegative(ByRef robjPAYEData As clsPAYEData) As Boolean
        On Error GoTo PROC_ERR

        With mObjPay
            If .NetPay < 0 Then   'Net pay should never be negative.
                AdjustPayIfNegative = True
            End If
        End With    'mObjPay

        Exit Function

' Relabels a GALNETEC error source with this method's name before re-raising it.
PROC_ERR:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.AdjustPayIfNegative"
            End If
            .Raise(.Number, .Source, .Description)
        End With
    End Function
    ''' <summary>
    ''' Returns the success of the lookup query. On failure the user is told and the combo is left
    ''' untouched.
    ''' </summary>
    Public Function PopulateLookupNICode() As Boolean
        On Error GoTo PROC_ERR

        Dim objLUNICodes As clsLUNICodes
        Dim objLUNICode As clsLUNICode
        Dim blnAfter2003 As Boolean
        Dim lngYear As Long

        Dim mdiForm As frmMDI = Application.OpenForms("frmMDI")
        Dim strLookupType As String
        ' The caller's cursor is saved so it can be put back after the wait cursor; the error path
        ' re-raises before that restore.
        Dim CurrentCursor As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        strLookupType = "NI Codes"
        objLUNICodes = New clsLUNICodes

        ' The lookup result is assigned straight to the return value, so a failed query makes the
        ' method return False.
        PopulateLookupNICode = gobjCYRITO.TorteTecSelectEntitiesLookup("LUNICode", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, objLUNICodes, False, False)

        If PopulateLookupNICode Then
            With cboNICCode
                .Items.Clear()

                ' The flag is True for tax years starting before 2003 and is used only to decide
                ' whether the lowercase COSR entry is shown.
                If CDbl(gobjGlobalData.TaxYear.Substring(0, 4)) < 2003 Then
                    blnAfter2003 = True
                Else
                    blnAfter2003 = False
                End If

                ' Only the first four characters of TaxYear are read, giving the starting year
                ' used by every filter below.
                lngYear = Val(LeftString(gobjGlobalData.TaxYear, 4))
                For Each objLUNICode In objLUNICodes.CollectionObj
                    With objLUNICode
                        Dim value = .NICode
                        ' From 2016 onward only codes starting with A, B, C, H, J, M, X or Z are
                        ' listed. Each combo item keeps the full record key but shows just the
                        ' first letter.
                        If lngYear >= "2016" Then
                            If InStr("A|B|C|H|J|M|X|Z", value.Substring(0, 1)) > 0 Then
                                cboNICCode.Items.Add(New DataItem(.PKLUNICode, value.Substring(0, 1)))
                            End If
                        Else

                            If InStr(1, "MZIK", value.Substring(0, 1)) > 0 And lngYear >= 2015 Then
                                cboNICCode.Items.Add(New DataItem(.PKLUNICode, value.Substring(0, 1)))
                            ElseIf InStr(1, "FGS", value.Substring(0, 1)) > 0 And lngYear >= 2012 Then
                                'do not add for year

                            ElseIf InStr(1, "FGS", value.Substring(0, 1)) > 0 And lngYear < 2012 Then
                                ' F, G and S are listed only for years before 2012.
                                cboNICCode.Items.Add(New DataItem(.PKLUNICode, value.Substring(0, 1)))
                            ' Matches the whole lowercase COSR text and drops it from 2003. In
                            ' earlier years it reaches the final branch and is listed as "c",
                            ' since InStr here is case-sensitive.
                            ElseIf .NICode = "c - (COSR) C/out Employer Only Rate" And blnAfter2003 = False Then
                                'do not add for year
                            ElseIf InStr(1, "JL", value.Substring(0, 1)) > 0 And lngYear >= 2003 Then
                                ' J and L appear from 2003 only.
                                cboNICCode.Items.Add(New DataItem(.PKLUNICode, value.Substring(0, 1)))
                            ElseIf InStr(1, "JL", value.Substring(0, 1)) > 0 And lngYear < 2003 Then
                                'do not add for year
                            ElseIf InStr(1, "FGSJLMZIK", value.Substring(0, 1)) = 0 Then
                                ' Any letter outside the special sets is listed in every year
                                ' before 2016.
                                cboNICCode.Items.Add(New DataItem(.PKLUNICode, value.Substring(0, 1)))
                            End If
                        End If
                    End With
                Next
                ' Selects the first entry. If no code passed the filter, index 0 is out of range
                ' and the handler re-raises that error.
                .SelectedIndex = 0
            End With
        Else
            DisplayInformationMessage("Couldn't obtain a list of " & strLookupType)
        End If
        objLUNICodes = Nothing
        objLUNICode = Nothing
        ' The cursor is restored only on this success path.
        Cursor.Current = CurrentCursor

        Exit Function

' Relabels a GALNETEC error source with this method's name before re-raising it.
PROC_ERR:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.PopulateLookupNICode"
            End If
            .Raise(.Number, .Source, .Description)
        End With
    End Function
End Class
