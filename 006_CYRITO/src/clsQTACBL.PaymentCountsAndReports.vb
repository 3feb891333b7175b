' Methods here build ADODB commands on the mcnnTorteTec connection and pass them to
' mobjQtacDA.QtacGetRecordset to run. Most commands call a stored procedure with typed input
' parameters; one is a SQL statement assembled as text. Results reach the caller in one of three
' ways: through a ByRef recordset, as a plain row count, or copied into a clsAutomatedReports
' collection by CopyRstToCollForAutomatedReport. Each method follows the same error pattern: an
' error whose Source is still the application's own name gets the method's name and is raised
' again. AppendAdditionDeductionQueryParams is a helper that fills the parameter list of a command
' created by a caller.
Imports ADODB
Imports ADODB.CommandTypeEnum
Imports ADODB.CursorTypeEnum
Imports ADODB.LockTypeEnum
Imports ADODB.DataTypeEnum
Imports ADODB.ParameterDirectionEnum

Partial Public Class clsQTACBL


    ''' <summary>
    ''' Counts employees with blnQPayMode = 1 who have no matching tblPay row in each month from
    ''' vlngFromPeriod to vlngToPeriod, grouped per company in vstrCompanyList. The outer joins keep
    ''' rows with no pay, and the IS NULL test keeps only those rows. The recordset is handed back
    ''' through rrstEmployeesNotPaid, and the Boolean is QtacGetRecordset's own result.
    ''' </summary>
    Public Function TorteTecSelectEmployeesNotPaid( _
                ByVal vlngFromPeriod As Integer, _
                ByVal vlngToPeriod As Integer, _
                ByVal vstrCompanyList As String, _
                ByRef rrstEmployeesNotPaid As ADODB.Recordset) _
                As Boolean

        Dim lcmdGet As ADODB.Command
        Dim lrstData As ADODB.Recordset
        Dim strSQL As String
        Dim strCompanyIDs As String
        Dim strItem As String
        Dim lngID As Long

        On Error GoTo ProcError

        ' Rebuilds the company list from only the items that parse as whole numbers, so the IN
        ' clause receives digits and commas alone. For example, " 3, x,12 ," becomes "3,12"
        ' because "x" and the empty item are dropped.
        strCompanyIDs = ""
        For Each strItem In Split(vstrCompanyList, ",")
            If Long.TryParse(Trim(strItem), lngID) Then
                If strCompanyIDs <> "" Then strCompanyIDs = strCompanyIDs & ","
                strCompanyIDs = strCompanyIDs & CStr(lngID)
            End If
        Next

        lcmdGet = New ADODB.Command
        lcmdGet.CommandTimeout = TimeDelay

        With lcmdGet
            .ActiveConnection = mcnnTorteTec
            .CommandType = adCmdText
            ' The periods are Integer parameters, so concatenating them adds only digits and an
            ' optional sign to the text. BETWEEN includes both ends, so 1 and 3 cover months 1, 2
            ' and 3. COUNT is not DISTINCT, so an employee left unpaid in several months of the
            ' range adds one per matching row.
            strSQL = " SELECT  COUNT(tblEmployee.lngPKEmployee) AS lngEmployeeNotPaidCount, " & _
                     "tblEOYTotal.lngFKCompany, " & _
                     "tblCompany.strCompanyName FROM         tblCompany INNER JOIN tblEmployee ON " & _
                     "tblCompany.lngPKCompany = tblEmployee.lngFKCompany INNER JOIN  tblEOYTotal ON " & _
                     "tblCompany.lngPKCompany = tblEOYTotal.lngFKCompany LEFT OUTER JOIN " & _
                     "dbo.qryReportQuarterlyWeekToMonth() AS qryReportQuarterlyWeekToMonth_1 ON  tblEOYTotal.lngMonthNumber = " & _
                     "qryReportQuarterlyWeekToMonth_1.lngEoyTotalsMonth LEFT OUTER JOIN  tblPay ON " & _
                     "qryReportQuarterlyWeekToMonth_1.lngPKPay = tblPay.lngPKPay AND tblEmployee.lngPKEmployee =" & _
                     " tblPay.lngFKEmployee WHERE    tblEmployee.blnQPayMode = 1 AND   " & _
                     " tblPay.lngPayWM IS NULL AND tblEOYTotal.lngMonthNumber between " & _
                     vlngFromPeriod & " and " & vlngToPeriod & " and  tblEOYTotal.lngFKCompany in( " & strCompanyIDs & " )  " & _
                     "GROUP BY tblEOYTotal.lngFKCompany, tblCompany.strCompanyName"

            .CommandText = strSQL
        End With

        lrstData = New ADODB.Recordset
        lrstData.LockType = adLockReadOnly

        ' The command is passed as built, and the caller's recordset is filled directly.
        TorteTecSelectEmployeesNotPaid = mobjQtacDA.QtacGetRecordset(lcmdGet, rrstEmployeesNotPaid, 1)
        lcmdGet = Nothing

ProcExit:
        Exit Function

' Only errors still labelled with the application title are relabelled, so an error already tagged
' by a deeper method keeps its origin. Err.Raise sends the error on to the caller instead of this
' function returning a value.
ProcError:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectEmployeesNotPaid"
            End If
            .Raise(.Number, .Source, .Description)
        End With
        GoTo ProcExit

    End Function


    ''' <summary>
    ''' Runs qrySelectMaxPayPKByEmployee for one employee and passes its rows back through
    ''' rrstEmployeesMaxPayPK. The Boolean result comes straight from QtacGetRecordset.
    ''' </summary>
    Public Function TorteTecSelectMaxPayPKByEmployee(ByVal vlngEmployeePK As Integer, _
                                 ByRef rrstEmployeesMaxPayPK As ADODB.Recordset _
                                 ) As Boolean

        Dim lcmdGet As ADODB.Command
        Dim lrstData As ADODB.Recordset

        On Error GoTo ProcError

        lrstData = New ADODB.Recordset
        With lrstData
            .CursorLocation = CursorLocationProperty
            .CursorType = adOpenKeyset
            .LockType = adLockReadOnly
        End With

        lcmdGet = New ADODB.Command
        lcmdGet.CommandTimeout = TimeDelay
        With lcmdGet
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectMaxPayPKByEmployee"
            .CommandType = adCmdStoredProc
            ' The parameter name keeps its trailing colon, the same as every other parameter name
            ' in this class.
            .Parameters.Append(.CreateParameter("LNGPKEmployee:", adInteger, adParamInput, , vlngEmployeePK))
        End With

        TorteTecSelectMaxPayPKByEmployee = mobjQtacDA.QtacGetRecordset(lcmdGet, rrstEmployeesMaxPayPK, 1)
        lcmdGet = Nothing

ProcExit:
        Exit Function

ProcError:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectMaxPayPKByEmployee"
            End If
            .Raise(.Number, .Source, .Description)
        End With
        GoTo ProcExit

    End Function

    ''' <summary>
    ''' Returns the number of rows that qrySelectSalaryExchangePayPensionCount yields for one
    ''' pension fund. It does not read any value from those rows. If QtacGetRecordset reports
    ''' failure, the Long keeps its default of 0.
    ''' </summary>
    Public Function TorteTecSelectSalaryExchangePayPensionCount(ByVal vlngFKPensionFund As Long) As Long

        Dim lcmdGet As ADODB.Command
        Dim lrstData As ADODB.Recordset

        On Error GoTo ProcError

        lrstData = New ADODB.Recordset
        ' A keyset cursor matters here, because ADO reports RecordCount as -1 on a forward-only
        ' cursor, and that would corrupt the count returned below.
        With lrstData
            .CursorLocation = CursorLocationProperty
            .CursorType = adOpenKeyset
            .LockType = adLockReadOnly
        End With

        lcmdGet = New ADODB.Command
        lcmdGet.CommandTimeout = TimeDelay
        With lcmdGet
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectSalaryExchangePayPensionCount"
            .CommandType = adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKPensionFund:", adInteger, adParamInput, , vlngFKPensionFund))
        End With

        If mobjQtacDA.QtacGetRecordset(lcmdGet, lrstData, 1) Then
            ' The recordset is closed only after the count has been read. When the fetch fails,
            ' there is nothing to close.
            TorteTecSelectSalaryExchangePayPensionCount = lrstData.RecordCount
            lrstData.Close()
        End If

        lcmdGet = Nothing
        lrstData = Nothing

ProcExit:
        Exit Function

ProcError:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectSalaryExchangePayPensionCount"
            End If
            .Raise(.Number, .Source, .Description)
        End With
        GoTo ProcExit

    End Function

    ''' <summary>
    ''' Passes the period range and one company key to qrySelectEmployeesPaidCount and hands the
    ''' result set back through rrstEmployeesPaidCount. Unlike the not-paid query, this one covers
    ''' one company, not a list.
    ''' </summary>
    Public Function TorteTecSelectEmployeesPaidCount( _
                 ByVal vlngFromPeriod As Integer, _
                 ByVal vlngToPeriod As Integer, _
                 ByVal vlngCompanyPK As Integer, _
                 ByRef rrstEmployeesPaidCount As ADODB.Recordset) _
                 As Boolean

        Dim lcmdGet As ADODB.Command
        Dim lrstData As ADODB.Recordset

        On Error GoTo ProcError

        lrstData = New ADODB.Recordset
        With lrstData
            .CursorLocation = CursorLocationProperty
            .CursorType = adOpenKeyset
            .LockType = adLockReadOnly
        End With

        lcmdGet = New ADODB.Command
        lcmdGet.CommandTimeout = TimeDelay
        With lcmdGet
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectEmployeesPaidCount"
            .CommandType = adCmdStoredProc
            ' The three parameters are appended in the order the stored procedure declares them.
            ' ADO passes stored-procedure parameters by position unless named parameters are
            ' turned on.
            .Parameters.Append(.CreateParameter("LNGFROMPERIOD:", adInteger, adParamInput, , vlngFromPeriod))
            .Parameters.Append(.CreateParameter("LNGTOPERIOD:", adInteger, adParamInput, , vlngToPeriod))
            .Parameters.Append(.CreateParameter("LNGCOMPANYPK:", adInteger, adParamInput, , vlngCompanyPK))
        End With

        TorteTecSelectEmployeesPaidCount = mobjQtacDA.QtacGetRecordset(lcmdGet, rrstEmployeesPaidCount, 1)
        lcmdGet = Nothing

ProcExit:
        Exit Function

ProcError:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectEmployeesPaidCount"
            End If
            .Raise(.Number, .Source, .Description)
        End With
        GoTo ProcExit

    End Function

    ''' <summary>
    ''' Loads the automated reports set up for one company and pay frequency into
    ''' rcolAutomatedReports. The result is whatever CopyRstToCollForAutomatedReport returns. If the
    ''' query itself fails, the copy is skipped and the function returns False by default.
    ''' </summary>
    Public Function TorteTecSelectAutomatedReportsByCoandFreq(ByVal vlngFKCompany As Integer, _
                ByVal vlngFKPayFreq As Integer, _
                ByRef rcolAutomatedReports As clsAutomatedReports) As Boolean

        Dim lcmdGet As ADODB.Command
        Dim lrstData As ADODB.Recordset

        On Error GoTo ProcError


        lrstData = New ADODB.Recordset
        With lrstData
            .CursorLocation = CursorLocationProperty
            .CursorType = adOpenKeyset
            .LockType = adLockReadOnly
        End With

        lcmdGet = New ADODB.Command
        lcmdGet.CommandTimeout = TimeDelay
        With lcmdGet
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectAutomatedReportsByCoandFreq"
            .CommandType = adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKCompany:", adInteger, adParamInput, , vlngFKCompany))
            .Parameters.Append(.CreateParameter("lngFKPayFreq:", adInteger, adParamInput, , vlngFKPayFreq))
        End With

        ' The collection is filled only after a successful fetch, so a failed query leaves
        ' rcolAutomatedReports as the caller supplied it.
        If mobjQtacDA.QtacGetRecordset(lcmdGet, lrstData, 1) Then
            TorteTecSelectAutomatedReportsByCoandFreq = CopyRstToCollForAutomatedReport(lrstData, rcolAutomatedReports)
        End If

        lcmdGet = Nothing
        lrstData = Nothing

ProcExit:
        Exit Function

ProcError:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectAutomatedReportsByCoandFreq"
            End If
            .Raise(.Number, .Source, .Description)
        End With
        GoTo ProcExit

    End Function

    ''' <summary>
    ''' Does the same work as TorteTecSelectAutomatedReportsByCoandFreq, with a report ID added to
    ''' narrow the result to one report type within the company and frequency.
    ''' </summary>
    Public Function TorteTecSelectAutomatedReportsByCoandFreqandID(ByVal vlngFKCompany As Integer, _
                ByVal vlngFKPayFreq As Integer, _
                ByVal vlngFKReportID As Integer, _
                ByRef rcolAutomatedReports As clsAutomatedReports) As Boolean

        Dim lcmdGet As ADODB.Command
        Dim lrstData As ADODB.Recordset

        On Error GoTo ProcError


        lrstData = New ADODB.Recordset
        With lrstData
            .CursorLocation = CursorLocationProperty
            .CursorType = adOpenKeyset
            .LockType = adLockReadOnly
        End With

        lcmdGet = New ADODB.Command
        lcmdGet.CommandTimeout = TimeDelay
        With lcmdGet
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectAutomatedReportsByCoandFreqandID"
            .CommandType = adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKCompany:", adInteger, adParamInput, , vlngFKCompany))
            .Parameters.Append(.CreateParameter("lngFKPayFreq:", adInteger, adParamInput, , vlngFKPayFreq))
            .Parameters.Append(.CreateParameter("lngFKReportID:", adInteger, adParamInput, , vlngFKReportID))
        End With

        If mobjQtacDA.QtacGetRecordset(lcmdGet, lrstData, 1) Then
            TorteTecSelectAutomatedReportsByCoandFreqandID = CopyRstToCollForAutomatedReport(lrstData, rcolAutomatedReports)
        End If

        lcmdGet = Nothing
        lrstData = Nothing

ProcExit:
        Exit Function

ProcError:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectAutomatedReportsByCoandFreqandID"
            End If
            .Raise(.Number, .Source, .Description)
        End With
        GoTo ProcExit

    End Function

    ''' <summary>
    ''' Appends every column of an addition/deduction record as an input parameter on a command the
    ''' caller has already set up. Parameters are passed by position, so the order of these Append
    ''' calls must match the stored procedure's declaration.
    ''' </summary>
    Private Function AppendAdditionDeductionQueryParams(ByRef rcmdTorteTec As ADODB.Command, _
                                    ByVal vobjAdditionDeduction As clsAdditionDeduction) As Boolean

        Dim lcmdTorteTec As ADODB.Command
        Dim lguidGUID As System.Guid

        On Error GoTo ProcError

        ' ADODB.Command is a COM object, so this local refers to the caller's own command, and the
        ' appends land on it.
        lcmdTorteTec = rcmdTorteTec
        With lcmdTorteTec
            .Parameters.Append(.CreateParameter("lngFKCompany:", adInteger, adParamInput, , vobjAdditionDeduction.FKCompany))

            .Parameters.Append(.CreateParameter("lngFKGeneralLedger:", adInteger, adParamInput, , vobjAdditionDeduction.FKGeneralLedger))

            ' A null Description is replaced with an empty string before binding, so the varchar
            ' parameter always receives a string value. ShortDesc and LockedBy get the same
            ' treatment below.
            If vobjAdditionDeduction.Description Is Nothing Then
                vobjAdditionDeduction.Description = ""
            End If
            ' Sizes 100, 50, 15 and 36 for the varchar parameters are set here on the client side,
            ' independently of the table definition.
            .Parameters.Append(.CreateParameter("strDescription:", adVarChar, adParamInput, 100, vobjAdditionDeduction.Description))

            If vobjAdditionDeduction.ShortDesc Is Nothing Then
                vobjAdditionDeduction.ShortDesc = ""
            End If
            .Parameters.Append(.CreateParameter("strShortDesc:", adVarChar, adParamInput, 50, vobjAdditionDeduction.ShortDesc))

            .Parameters.Append(.CreateParameter("blnAddition:", adBoolean, adParamInput, , vobjAdditionDeduction.Addition))

            .Parameters.Append(.CreateParameter("blnTax:", adBoolean, adParamInput, , vobjAdditionDeduction.Tax))

            .Parameters.Append(.CreateParameter("blnNIC:", adBoolean, adParamInput, , vobjAdditionDeduction.NIC))

            .Parameters.Append(.CreateParameter("blnPension:", adBoolean, adParamInput, , vobjAdditionDeduction.Pension))

            .Parameters.Append(.CreateParameter("blnHoliday:", adBoolean, adParamInput, , vobjAdditionDeduction.Holiday))

            .Parameters.Append(.CreateParameter("blnGrossUp:", adBoolean, adParamInput, , vobjAdditionDeduction.GrossUp))

            ' Multiplier and OptionalRate go in as adDouble, so fractional rates keep their full
            ' precision.
            .Parameters.Append(.CreateParameter("dblMultiplier:", adDouble, adParamInput, , vobjAdditionDeduction.Multiplier))

            .Parameters.Append(.CreateParameter("dblOptionalRate:", adDouble, adParamInput, , vobjAdditionDeduction.OptionalRate))

            .Parameters.Append(.CreateParameter("blnReducingBalance:", adBoolean, adParamInput, , vobjAdditionDeduction.ReducingBalance))

            .Parameters.Append(.CreateParameter("blnCarryForwardDeficit:", adBoolean, adParamInput, , vobjAdditionDeduction.CarryForwardDeficit))

            .Parameters.Append(.CreateParameter("blnModifiable:", adBoolean, adParamInput, , vobjAdditionDeduction.Modifiable))

            .Parameters.Append(.CreateParameter("blnDisplay:", adBoolean, adParamInput, , vobjAdditionDeduction.Display))

            .Parameters.Append(.CreateParameter("lngPayslipPriority:", adInteger, adParamInput, , vobjAdditionDeduction.PayslipPriority))

            ' The three date properties are passed to adDate as they are, with no null handling
            ' applied to them.
            .Parameters.Append(.CreateParameter("dtmLockedDate:", adDate, adParamInput, , vobjAdditionDeduction.LockedDate))

            If vobjAdditionDeduction.LockedBy Is Nothing Then
                vobjAdditionDeduction.LockedBy = ""
            End If
            .Parameters.Append(.CreateParameter("strLockedBy:", adVarChar, adParamInput, 15, vobjAdditionDeduction.LockedBy))

            .Parameters.Append(.CreateParameter("dtmCreationDate:", adDate, adParamInput, , vobjAdditionDeduction.CreationDate))

            .Parameters.Append(.CreateParameter("dtmModificationDate:", adDate, adParamInput, , vobjAdditionDeduction.ModificationDate))

            .Parameters.Append(.CreateParameter("blnBACSDeduction:", adBoolean, adParamInput, , vobjAdditionDeduction.BACSDeduction))

            .Parameters.Append(.CreateParameter("blnHolidayCredits:", adBoolean, adParamInput, , vobjAdditionDeduction.HolidayCredits))

            .Parameters.Append(.CreateParameter("blnHolidayPay:", adBoolean, adParamInput, , vobjAdditionDeduction.HolidayPay))

            .Parameters.Append(.CreateParameter("blnCISDedn:", adBoolean, adParamInput, , vobjAdditionDeduction.CISDedn))

            .Parameters.Append(.CreateParameter("lngFKDepartment:", adInteger, adParamInput, , vobjAdditionDeduction.FKDepartment))

            .Parameters.Append(.CreateParameter("blnUmbrellaExp:", adBoolean, adParamInput, , vobjAdditionDeduction.UmbrellaExp))

            .Parameters.Append(.CreateParameter("blnVar:", adBoolean, adParamInput, , vobjAdditionDeduction.Var))

            .Parameters.Append(.CreateParameter("blnAttachableEarnings:", adBoolean, adParamInput, , vobjAdditionDeduction.AttachableEarnings))

            .Parameters.Append(.CreateParameter("blnQualifyingEarnings:", adBoolean, adParamInput, , vobjAdditionDeduction.QualifyingEarnings))

            .Parameters.Append(.CreateParameter("blnSalaryExchange:", adBoolean, adParamInput, , vobjAdditionDeduction.SalaryExchange))

            ' The two enm values go in as adInteger, so the stored procedure receives their
            ' numeric enum values.
            .Parameters.Append(.CreateParameter("lngWPKAdditionDeduction:", adInteger, adParamInput, , vobjAdditionDeduction.WPKAdditionDeduction))
            .Parameters.Append(.CreateParameter("lngenmPortalRowStatus:", adInteger, adParamInput, , vobjAdditionDeduction.enmPortalRowStatus))
            .Parameters.Append(.CreateParameter("lngenmPaymentType:", adInteger, adParamInput, , vobjAdditionDeduction.enmPaymentType))
            .Parameters.Append(.CreateParameter("lngFKAdditionDeductionPreviousYear:", adInteger, adParamInput, , vobjAdditionDeduction.FKAdditionDeductionPreviousYear))

            ' Only a new record, one with a PK below 1, that has no ID gets a fresh GUID. For
            ' example, PK 0 with ID "" gets a new GUID, while PK 15 with ID "" keeps its empty ID.
            ' The VB And and Or operators evaluate both sides. Comparing Nothing with "" in VB
            ' gives True and does not throw.
            If ((vobjAdditionDeduction.PKAdditionDeduction < 1) And ((vobjAdditionDeduction.ID Is Nothing) Or (vobjAdditionDeduction.ID = ""))) Then
                lguidGUID = System.Guid.NewGuid()
                vobjAdditionDeduction.ID = lguidGUID.ToString()
            End If

            ' Guid.ToString() with its default format yields 36 characters, which exactly fills
            ' this varchar(36) parameter.
            .Parameters.Append(.CreateParameter("strID:", adVarChar, adParamInput, 36, vobjAdditionDeduction.ID))
        End With

        ' True is set only after every parameter has been appended. Any failure along the way is
        ' raised instead of returning False.
        AppendAdditionDeductionQueryParams = True

ProcExit:
        Exit Function

ProcError:
        With Err
            ' Unlike the public methods, this test compares against the assembly name, and it is
            ' case-sensitive.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendAdditionDeductionQueryParams"
            End If
            .Raise(.Number, .Source, .Description)
        End With
        GoTo ProcExit

    End Function

End Class
