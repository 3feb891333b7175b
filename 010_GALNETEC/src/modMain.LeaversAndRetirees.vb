' Decides whether employees count as leavers (status Left or Deceased) and whether an employee has
' reached a retirement date, for use by payroll code in modMain. IsEmployeeLeft looks up the
' payroll status record numbers and compares them with the employee's status, and
' AreEmployeesLeaversForLevel calls it once per employee in a filtered company list. The two
' retirement functions build a date from the stored date of birth as a dd/MM/yyyy string plus a
' fixed number of years, or hand the check to IsRetired or ReturnFemaleAndMaleRetirementDate.
' Every function relabels errors whose source is GALNETEC with its own name and raises them again.
Option Explicit On
Imports System.Data.SqlClient
Imports System
Imports VALRAVAN
Imports CYRITO
Imports IXVENOR
Imports VALDEVEL
Imports GalneRen
Imports GalneRen.Generic
Imports GalneRen.Generic.Constants
Imports GALNETEC.Generic
Imports GALNETEC.modEnums
Imports CRW = CrystalDecisions.CrystalReports.Engine
Imports rs = ADODB.Recordset
Partial Module modMain


  ''' <summary>
  ''' Returns True only when the employee record is found and its payroll status matches the Left or
  ''' Deceased lookup record; a failed employee lookup gives False.
  ''' </summary>
  Public Function IsEmployeeLeft(vlngPKEmployee As Integer) As Boolean
    'Purpose : this function will query the database for the employee and determine
    '          whether or not the employee has left

    On Error GoTo ErrHandler

    Dim llngLeftRecno As Integer
    Dim llngDeceasedRecno As Integer
    Dim lblnIsEmployeeLeft As Boolean
    Dim lobjEmployees As clsEmployees
    Dim lobjLUPayrollStatuses As New clsLUPayrollStatuss

    lblnIsEmployeeLeft = False

    ' The status record numbers are read from the lookup table on every call, so the comparison
    ' below does not depend on fixed key values.
    SelectLUPayrollStatusRecords(lobjLUPayrollStatuses)
    IdentifyLUPayrollStatusRecord("Left", lobjLUPayrollStatuses, llngLeftRecno)
    IdentifyLUPayrollStatusRecord("Deceased", lobjLUPayrollStatuses, llngDeceasedRecno)

    lobjEmployees = New clsEmployees
    If gobjCYRITO.TorteTecSelectEntity("Employee", vlngPKEmployee, lobjEmployees) = True Then
      ' Item(1) is the first and only entity the single-key select is expected to fill in.
      If lobjEmployees.Item(1).FKLUPayrollStatus = llngLeftRecno Then
        lblnIsEmployeeLeft = True
      ElseIf lobjEmployees.Item(1).FKLUPayrollStatus = llngDeceasedRecno Then
        lblnIsEmployeeLeft = True
      End If
    End If

    IsEmployeeLeft = lblnIsEmployeeLeft

    Exit Function

ErrHandler:
    ' Only errors still carrying the generic GALNETEC source are renamed, so an error raised
    ' deeper down keeps the more specific source it already had.
    If UCase(Err.Source) = "GALNETEC" Then
      Err.Source = "modMain.IsEmployeeLeft"
    End If
    Call Err.Raise(Err.Number, Err.Source, Err.Description)
  End Function

  ''' <summary>
  ''' Returns True as soon as one employee matching the three level filters has left, and False if
  ''' none has or the list cannot be read. The employee list is taken for the current company and
  ''' user from global data.
  ''' </summary>
  Private Function AreEmployeesLeaversForLevel(ByVal vlngWhereLevel1Field As clsQTACBL.qgDisplayLevelsEnum, ByVal vlngWhereLevel1Value As Integer, ByVal vlngWhereLevel2Field As clsQTACBL.qgDisplayLevelsEnum, ByVal vlngWhereLevel2Value As Integer, ByVal vlngWhereLevel3Field As clsQTACBL.qgDisplayLevelsEnum, ByVal vlngWhereLevel3Value As Integer, ByVal vlngPKCompany As Integer) As Boolean
    'Purpose : this function will query the database for the employees at the level selected and
    '           returns whether any employee at that level has left

    On Error GoTo ErrHandler
    Dim vblnReturnValue As Boolean
    Dim rsTmp As ADODB.Recordset
    Dim vobjEmployeesForCompanys As New clsEmployeesForCompanys
    Dim vobjEmployeesForCompany As clsEmployeesForCompany
    Dim venmSortField As clsQTACBL.TorteTecSortEmployeeField
    Dim vblnSortAscending As Boolean
    Dim vstrSearchString As String = ""
    ' Search type and comparison are passed as -1, cast to their enums, rather than as a member of
    ' either enum.
    Dim venmSearchType As clsQTACBL.TorteTecSearchField = CType(-1, clsQTACBL.TorteTecSearchField)
    Dim venmSearchComparison As clsQTACBL.TorteTecSearchComparison = CType(-1, clsQTACBL.TorteTecSearchComparison)
    Dim venmDisplayLevel As clsQTACBL.qgDisplayLevelsEnum
    Dim vensmEmployeeType As clsQTACBL.enmEmployeeTypeSelection
    Dim vlngDisplayLevelPKValue As Integer
    vblnReturnValue = False

    venmSortField = clsQTACBL.TorteTecSortEmployeeField.qgSortStaffName
    vblnSortAscending = True

    'get a list of employees
    If gobjCYRITO.TorteTecSelectEmployeesForCompany(gobjGlobalData.CurrentCompany.PKCompany,
                                    gobjGlobalData.CurrentUser.QPayMode,
                                    vobjEmployeesForCompanys,
                                    gobjGlobalData.CurrentUser.PKUser,
                                    venmSortField,
                                    vblnSortAscending,
                                    venmSearchType, venmSearchComparison,
                                    vstrSearchString,
                                    vlngWhereLevel1Field,
                                    vlngWhereLevel1Value,
                                    vlngWhereLevel2Field,
                                    vlngWhereLevel2Value,
                                    vlngWhereLevel3Field,
                                    vlngWhereLevel3Value,
                                    venmDisplayLevel,
                                    vlngDisplayLevelPKValue,
                                    vensmEmployeeType) Then

      ' Each IsEmployeeLeft call reloads the status lookup and the employee record, so the cost
      ' grows with the number of employees checked before a leaver is found.
      For Each vobjEmployeesForCompany In vobjEmployeesForCompanys.CollectionObj

        If IsEmployeeLeft(vobjEmployeesForCompany.PKEmployee) = True Then
          vblnReturnValue = True
          ' Leaving the loop at the first leaver is enough, since the result is only whether any
          ' exists.
          Exit For
        End If

      Next
    End If

    'return value of function
    AreEmployeesLeaversForLevel = vblnReturnValue

    Exit Function

ErrHandler:
    'Raise appropriate error
    If UCase(Err.Source) = "GALNETEC" Then
      Err.Source = "modMain.AreEmployeesLeaversForLevel"
    End If

    Call Err.Raise(Err.Number, Err.Source, Err.Description)
  End Function

  ''' <summary>
  ''' Returns True when the employee's retirement date for their gender falls on or before the pay
  ''' date, and False for other genders or when the date of birth is not later than the default
  ''' checking date.
  ''' </summary>
  Public Function IsEmployeeARetiree(ByVal vobjEmployee As CYRITO.clsEmployee, ByVal vdatPayDate As Date) As Boolean
    'Purpose : this function will determine if the employee has reached retirement age

    On Error GoTo ErrHandler

    Dim vblnReturnValue As Boolean
    Dim vdtmDOB As Date
    Dim vdtmRetirementDate As Date


    'initialise
    vblnReturnValue = False


    With vobjEmployee

      'this section will only continue if not a CT employee
      If InStr(1, "CT", .CurTaxCode) = 0 Then

        ' The date of birth is formatted as dd/MM/yyyy and parsed back, so the later Left$ and
        ' Right$ calls see day, month and year in fixed places.
        vdtmDOB = CDate(FormatString(.DOB, "dd/MM/yyyy"))

        ' Dates not later than the default checking value are treated as an unset date of birth
        ' and leave the result False.
        If vdtmDOB > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
          Select Case vobjEmployee.Gender
            Case CYRITO.clsQTACBL.TorteTecGenderEnum.qgGenderMale
              ' Men born on or after this date are judged by IsRetired with False as the flag;
              ' older men have their 65th birthday worked out here.
              If vdtmDOB >= CDate("06/12/1954") Then

                '65 if born on/after 6 December 1954
                vblnReturnValue = IsRetired(vdtmDOB, vdatPayDate, False)
              Else
                'if DOB is 29th february, use 1st march

                If Left$(vdtmDOB, 5) = "29/02" Then
                  ' For 29 February the day after the birth date supplies the first six characters
                  ' "01/03/", and the year comes from the original date; a birth year of 1952
                  ' gives "01/03/" & 2017.
                  vdtmRetirementDate = CDate(Left$(FormatString(CStr(DateAdd("d", 1, vdtmDOB)), "dd/MM/yyyy"), 6) & CInt(CDbl(Right$(FormatString(CStr(vdtmDOB), "dd/MM/yyyy"), 4)) + 65))
                Else

                  ' The first six characters are day, month and slash; the birth year plus 65 is
                  ' appended, so 1950 becomes 2015.
                  vdtmRetirementDate = CDate(Left$(FormatString(CStr(vdtmDOB), "dd/MM/yyyy"), 6) & CInt(CDbl(Right$(FormatString(CStr(vdtmDOB), "dd/MM/yyyy"), 4)) + 65))

                End If

                If vdtmRetirementDate <= vdatPayDate Then
                  vblnReturnValue = True
                End If

              End If

            Case CYRITO.clsQTACBL.TorteTecGenderEnum.qgGenderFemale

              ' Women born on or after this date use their 66th birthday, built the same way;
              ' older women are judged by IsRetired with True as the flag.
              If vdtmDOB >= CDate("06/10/1954") Then
                'if DOB is 29th february, use 1st march

                If Left$(vdtmDOB, 5) = "29/02" Then
                  vdtmRetirementDate = CDate(Left$(FormatString(CStr(DateAdd("d", 1, vdtmDOB)), "dd/MM/yyyy"), 6) & CInt(CDbl(Right$(FormatString(CStr(vdtmDOB), "dd/MM/yyyy"), 4)) + 66))
                Else

                  vdtmRetirementDate = CDate(Left$(FormatString(CStr(vdtmDOB), "dd/MM/yyyy"), 6) & CInt(CDbl(Right$(FormatString(CStr(vdtmDOB), "dd/MM/yyyy"), 4)) + 66))
                End If


                If vdtmRetirementDate <= vdatPayDate Then
                  vblnReturnValue = True
                End If

              Else 'born before 6 October 1954
                vblnReturnValue = IsRetired(vdtmDOB, vdatPayDate, True)
              End If
          End Select
        End If


      End If 'if CT employee - continue

    End With

    IsEmployeeARetiree = vblnReturnValue
    Exit Function

ErrHandler:
    'Raise appropriate error
    If UCase(Err.Source) = "GALNETEC" Then
      Err.Source = "modMain.IsEmployeeARetiree"
    End If

    Call Err.Raise(Err.Number, Err.Source, Err.Description)
  End Function

  ''' <summary>
  ''' Fills rdtmCheckDate with the employee's retirement date and returns a flag that is True once
  ''' the NI code record is found, and also when a man's 65th birthday falls on or before the pay
  ''' date.
  ''' </summary>
  Public Function ReturnRetirementDate(ByVal vobjEmployee As CYRITO.clsEmployee, ByVal vdatPayDate As Date, ByRef rdtmCheckDate As Date) As Boolean
    'Purpose : this function will  determine if the employee has reached retirement age

    On Error GoTo ErrHandler
    Dim vblnReturnValue As Boolean
    Dim vdtmDOB As Date
    Dim vdtmRetirementDate As Date
    Dim vdtmTermCtrRetirementDate As Date
    Dim vobjLUNICodes As New clsLUNICodes
    Dim vstrNICode As String
    'initialise
    vblnReturnValue = False

    ' The NI code is read for the global current employee, not for the vobjEmployee argument.
    If gobjCYRITO.TorteTecSelectEntity("LUNICode",
                                        gobjGlobalData.CurrentEmployee.FKLUNICode,
                                        vobjLUNICodes) = True Then
      vblnReturnValue = True

      ' Only the first character of the NI code is kept for the category test below.
      vstrNICode = LeftString((vobjLUNICodes.Item(1).NICode), 1)
    End If

    With vobjEmployee
      'this section will only continue if not a CT employee
      If InStr(1, "CT", .CurTaxCode) = 0 And
          InStr(1, "cCSX", vstrNICode) = 0 Then

        vdtmDOB = CDate(FormatString(.DOB, "dd/MM/yyyy"))

        If vdtmDOB > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
          Select Case vobjEmployee.Gender
            Case CYRITO.clsQTACBL.TorteTecGenderEnum.qgGenderMale

              'if DOB is 29th february, use 1st march
              If Left$(vdtmDOB, 5) = "29/02" Then
                vdtmRetirementDate = CDate(Left$(FormatString(CStr(DateAdd("d", 1, vdtmDOB)), "dd/MM/yyyy"), 6) & CInt(CDbl(Right$(FormatString(CStr(vdtmDOB), "dd/MM/yyyy"), 4)) + 65))
                ' The birth date is moved to 1 March as well, so ReturnFemaleAndMaleRetirementDate
                ' gets the same substituted date.
                vdtmDOB = DateAdd(DateInterval.Day, 1, vdtmDOB)
              Else
                vdtmRetirementDate = CDate(Left$(FormatString(CStr(vdtmDOB), "dd/MM/yyyy"), 6) & CInt(CDbl(Right$(FormatString(CStr(vdtmDOB), "dd/MM/yyyy"), 4)) + 65))
              End If

              If vdtmRetirementDate <= vdatPayDate Then
                vblnReturnValue = True
              End If

              ' Only for pay dates later than this threshold can the 65th birthday be replaced by
              ' the date from ReturnFemaleAndMaleRetirementDate, and only when that call returns
              ' True.
              If CDate2Julian(vdatPayDate) > CDate2Julian("06/03/2019") Then
                If ReturnFemaleAndMaleRetirementDate(vdtmDOB, vdatPayDate, vdtmTermCtrRetirementDate, True) Then
                  vdtmRetirementDate = vdtmTermCtrRetirementDate
                End If
              End If

            Case CYRITO.clsQTACBL.TorteTecGenderEnum.qgGenderFemale

              If Left$(vdtmDOB, 5) = "29/02" Then
                ' Women start from their 60th birthday, built in the same way as the men's date.
                vdtmRetirementDate = CDate(Left$(FormatString(CStr(DateAdd("d", 1, vdtmDOB)), "dd/MM/yyyy"), 6) & CInt(CDbl(Right$(FormatString(CStr(vdtmDOB), "dd/MM/yyyy"), 4)) + 60))
                vdtmDOB = DateAdd(DateInterval.Day, 1, vdtmDOB)
              Else
                vdtmRetirementDate = CDate(Left$(FormatString(CStr(vdtmDOB), "dd/MM/yyyy"), 6) & CInt(CDbl(Right$(FormatString(CStr(vdtmDOB), "dd/MM/yyyy"), 4)) + 60))
              End If

              ' For women the replacement is tried whatever the pay date, and this branch never
              ' sets the return flag.
              If ReturnFemaleAndMaleRetirementDate(vdtmDOB, vdatPayDate, vdtmTermCtrRetirementDate, True) Then
                vdtmRetirementDate = vdtmTermCtrRetirementDate
              End If

          End Select
        End If

      End If 'if CT employee - continue
    End With

    ' rdtmCheckDate keeps its default Date value when no retirement date was worked out.
    rdtmCheckDate = vdtmRetirementDate
    ReturnRetirementDate = vblnReturnValue
    Exit Function

ErrHandler:
    'Raise appropriate error
    If UCase(Err.Source) = "GALNETEC" Then
      Err.Source = "modMain.ReturnRetirementDate"
    End If

    Call Err.Raise(Err.Number, Err.Source, Err.Description)
  End Function

End Module
