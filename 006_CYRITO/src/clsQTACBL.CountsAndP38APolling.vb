' Runs database reads and one delete for payroll data through the shared connection mcnnTorteTec
' and the data-access object mobjQtacDA, returning counts, summed amounts or filled collections.
' Each public method builds a fresh ADODB.Command with the TimeDelay timeout, sets either inline
' SQL or a stored-query name with positional parameters, and passes it to QtacGetRecordset or
' QtacExecuteCommand. Collection results come from the matching CopyRstToColl helper, so a method
' returns False if either the fetch or the copy fails. mcnnTorteTec, mobjQtacDA, TimeDelay and
' CursorLocationProperty must be set before any call. Errors are not turned into False results;
' each handler tags the error source with the method name and raises it again.
Option Strict Off
Option Explicit On

Imports ADODB
Imports GALNETECDA
Imports GalneRen

Partial Public Class clsQTACBL

	''' <summary>
	''' Deletes every anomaly row belonging to the given user and reports how many rows went through
	''' rlngRecordsAffected. The result starts as QtacExecuteCommand's own return value.
	''' </summary>
	Public Function TorteTecPurgeAnomalies(ByVal vlngPKUser As Integer, ByRef rlngRecordsAffected As Integer) As Boolean

        On Error GoTo ErrLabel

        Dim mcmdCommand As ADODB.Command

        mcmdCommand = New ADODB.Command
        mcmdCommand.CommandTimeout = TimeDelay

        With mcmdCommand
            .ActiveConnection = mcnnTorteTec
            .CommandType = CommandTypeEnum.adCmdText
            ' The key is written into the SQL text, so user 42 gives "DELETE FROM
            ' tblReportPayAnomaly Where lngFKUser = 42".
            .CommandText = "DELETE FROM tblReportPayAnomaly Where lngFKUser = " & CStr(vlngPKUser)
        End With

        ' The caller's rlngRecordsAffected is passed on to the executor, and the check below reads
        ' whatever value it holds afterwards.
        TorteTecPurgeAnomalies = mobjQtacDA.QtacExecuteCommand(mcmdCommand, rlngRecordsAffected, "")

        mcmdCommand = Nothing

        ' When no row was deleted, the result from QtacExecuteCommand is kept. It is forced to
        ' True only when at least one row went.
        If rlngRecordsAffected > 0 Then
            TorteTecPurgeAnomalies = True
        End If

        Exit Function

' An error whose Source is still the application title is relabelled with this method's name so
' the caller can see where it came from. It is then raised again, so the function never returns
' normally after a failure.
ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "clsQTACBL.TorteTecPurgeAnomalies"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
	
    ''' <summary>
    ''' Counts how many distinct NI codes appear on the employee's pay records. The query groups by
    ''' employee and code, so each returned row is one distinct code. For example, pay NI rows with
    ''' codes A, A and C give two rows and a result of 2.
    ''' </summary>
    Public Function TorteTecSelectCountNICodesForEmployee(ByVal vlngPKEmployee As Integer) As Integer

        On Error GoTo ErrLabel

        Dim mcmdCommand As ADODB.Command
        Dim mrstCodes As ADODB.Recordset
        Dim mblnOk As Boolean
        Dim mstrSQL As String

        mcmdCommand = New ADODB.Command
        mcmdCommand.CommandTimeout = TimeDelay

        With mcmdCommand
            .ActiveConnection = mcnnTorteTec
            .CommandType = CommandTypeEnum.adCmdText
            mstrSQL = "SELECT tblEmployee.lngPKEmployee, tblLUNICode.strNICode" _
                & " FROM (tblEmployee INNER JOIN tblPay ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee) INNER JOIN (tblLUNICode INNER JOIN tblPayNI ON tblLUNICode.lngPKLUNICode = tblPayNI.lngFKLUNICode) ON tblPay.lngPKPay = tblPayNI.lngFKPay" _
                & " GROUP BY tblEmployee.lngPKEmployee, tblLUNICode.strNICode" _
                & " HAVING tblEmployee.lngPKEmployee = " & CStr(vlngPKEmployee)
            .CommandText = mstrSQL
        End With

        mrstCodes = New ADODB.Recordset
        mblnOk = mobjQtacDA.QtacGetRecordset(mcmdCommand, mrstCodes, 1)

        mcmdCommand = Nothing

        Dim mintCount As Integer

        ' If the fetch fails, the count is 0, the same as for an employee with no codes.
        If mblnOk Then
            With mrstCodes
                ' MoveFirst is guarded because it would fail on an empty recordset, which is the
                ' normal case for an employee with no pay NI rows.
                If Not .EOF Then .MoveFirst()
                Do Until .EOF
                    mintCount = mintCount + 1
                    .MoveNext()
                Loop
            End With
        Else
            mintCount = 0
        End If

        mrstCodes = Nothing
        mrstCodes = Nothing

        TorteTecSelectCountNICodesForEmployee = mintCount

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "clsQTACBL.TorteTecSelectCountNICodesForEmployee"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
	
    ''' <summary>
    ''' Counts a company's pay records whose lngTaxWM value matches the pay frequency under the
    ''' pairs in the WHERE clause: 1 with Monthly or Weekly, 2 with 2-weekly and 4 with 4-weekly. A
    ''' record with lngTaxWM 2 on a Weekly frequency is not counted.
    ''' </summary>
    Public Function TorteTecSelectCountPayPeriod1PayRecords(ByVal vlngPKCompany As Integer) As Integer

        On Error GoTo ErrLabel

        Dim mcmdCommand As ADODB.Command
        Dim mrstPayRecords As ADODB.Recordset
        Dim mblnOk As Boolean
        Dim mstrSQL As String

        mcmdCommand = New ADODB.Command
        mcmdCommand.CommandTimeout = TimeDelay

        With mcmdCommand
            .ActiveConnection = mcnnTorteTec
            .CommandType = CommandTypeEnum.adCmdText
            mstrSQL = "SELECT    count(*) FROM tblCompany INNER JOIN tblEmployee ON tblCompany.lngPKCompany = tblEmployee.lngFKCompany INNER JOIN tblPay ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee INNER JOIN tblLUPayFrequency ON tblPay.lngFKLUPayFrequency = tblLUPayFrequency.lngPKLUPayFrequency where  ((tblPay.lngTaxWM = 1 and strPayFrequency = 'Monthly') or (tblPay.lngTaxWM = 1 and strPayFrequency = 'Weekly') or (tblPay.lngTaxWM = 2 and strPayFrequency = '2-weekly') or (tblPay.lngTaxWM = 4 and strPayFrequency = '4-weekly')) and  tblCompany.lngPKCompany = " & CStr(vlngPKCompany)
            .CommandText = mstrSQL
        End With

        mrstPayRecords = New ADODB.Recordset
        mblnOk = mobjQtacDA.QtacGetRecordset(mcmdCommand, mrstPayRecords, 1)

        mcmdCommand = Nothing

        Dim mintCount As Integer

        If mblnOk Then
            With mrstPayRecords
                ' count(*) without GROUP BY always returns exactly one row, 0 when nothing
                ' matches, so MoveFirst has a row to move to here.
                .MoveFirst()
                Do Until .EOF
                    ' The loop adds up field 0 of every row, which for this single-row result is
                    ' just the count. CInt raises an overflow error, handled below, if the count
                    ' goes past the Integer range.
                    mintCount = mintCount + CInt(.Fields(0).Value)
                    .MoveNext()
                Loop
            End With
        Else
            mintCount = 0
        End If

        mrstPayRecords = Nothing
        mrstPayRecords = Nothing

        TorteTecSelectCountPayPeriod1PayRecords = mintCount


        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "clsQTACBL.TorteTecSelectCountPayPeriod1PayRecords"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
	
	''' <summary>
	''' Returns an employee's summed student loan, tax and taxable pay from the stored query
	''' qryFBISummary through the three ByRef outputs. The Boolean result is the fetch result only.
	''' </summary>
	Public Function TorteTecSelectFBISummary(ByVal vlngPKEmployee As Integer, ByRef rdblThisEmpStudentLoan As Double, ByRef rdblThisEmpTax As Double, ByRef rdblThisEmpTaxablePay As Double) As Boolean

        On Error GoTo ErrLabel

        Dim mcmdCommand As ADODB.Command
        Dim mrstFBI As ADODB.Recordset

        mrstFBI = New ADODB.Recordset
        With mrstFBI
            ' Cursor settings are applied to the recordset before it is handed to
            ' QtacGetRecordset, which fills it.
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        mcmdCommand = New ADODB.Command
        mcmdCommand.CommandTimeout = TimeDelay

        With mcmdCommand
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qryFBISummary"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            ' ADO binds stored-procedure parameters by position by default, so this single
            ' parameter fills the query's first parameter.
            .Parameters.Append(.CreateParameter("lngPKEmployee:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngPKEmployee))
        End With

        TorteTecSelectFBISummary = mobjQtacDA.QtacGetRecordset(mcmdCommand, mrstFBI, 1)

        ' The outputs are zeroed first, so the caller sees 0, 0, 0 when the fetch fails or returns
        ' no rows.
        rdblThisEmpStudentLoan = 0
        rdblThisEmpTax = 0
        rdblThisEmpTaxablePay = 0

        If TorteTecSelectFBISummary Then
            ' The loop runs at most once because of Exit While, so it works as an if-not-empty
            ' test. Only the first row's sums are read.
            While Not mrstFBI.EOF
                mrstFBI.MoveFirst()
                ' The field values are assigned to Doubles. A DBNull sum cannot convert and would
                ' go to the error handler.
                rdblThisEmpStudentLoan = mrstFBI.Fields("SumOfdblSLoanDedn").Value
                rdblThisEmpTax = mrstFBI.Fields("SumofdblTax").Value
                rdblThisEmpTaxablePay = mrstFBI.Fields("SumofdblTaxGrs").Value
                Exit While
            End While
        End If

        mcmdCommand = Nothing

        mrstFBI = Nothing


        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "clsQTACBL.TorteTecSelectFBISummary"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function
	
	
	''' <summary>
	''' Removes and returns the next token from rstrInput, which is shortened in place so repeated
	''' calls walk through a delimited list. Only the first character of vstrDelimiter is used. For
	''' example, "AB, CD" with "," returns "AB" and leaves " CD". The next call returns "CD",
	''' because the token is trimmed, and leaves "".
	''' </summary>
	Private Function GetNextStr(ByRef rstrInput As String, ByVal vstrDelimiter As String) As String
		
		On Error GoTo ErrLabel
		
		Dim mintltr As Integer
		Dim mstrReturn As String
		
		mintltr = InStr(rstrInput, Left(vstrDelimiter, 1))
		
		' InStr returns 0 when the delimiter is absent, and under Option Strict Off any non-zero
		' position counts as True.
		If mintltr Then
			mstrReturn = Left(rstrInput, mintltr - 1)
			rstrInput = Mid(rstrInput, mintltr + 1)
		Else
			' Without a delimiter, the whole remainder is the last token and the input is emptied,
			' so later calls return "".
			mstrReturn = rstrInput
			rstrInput = ""
		End If
		
		GetNextStr = Trim(mstrReturn)
		
		Exit Function
		
ErrLabel: 
		With Err
			' Unlike the other handlers, this one compares Source with the assembly name, matching
			' case exactly.
			If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.GetNextStr"
			.Raise(Err.Number, .Source, Err.Description)
		End With
	End Function
	
	''' <summary>
	''' Fills rcolEOYTotals with the company's totals for the given month number from
	''' qrySelectEOYTotalsForCompany.
	''' </summary>
	Public Function TorteTecSelectEOYTotalsForCompany(ByVal vlngFKCompany As Integer, ByVal vlngMonthNumber As Integer, ByRef rcolEOYTotals As clsEOYTotals) As Boolean

        On Error GoTo ErrLabel

        Dim mcmdCommand As ADODB.Command
        Dim mrstEOYTotals As ADODB.Recordset

        mrstEOYTotals = New ADODB.Recordset
        With mrstEOYTotals
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        mcmdCommand = New ADODB.Command
        mcmdCommand.CommandTimeout = TimeDelay

        With mcmdCommand
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectEOYTotalsForCompany"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            ' The month is appended before the company because ADO passes these by position.
            ' Swapping the two lines would bind the month value to the company parameter.
            .Parameters.Append(.CreateParameter("lngMonthNumber:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngMonthNumber))
            .Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngFKCompany))
        End With

        TorteTecSelectEOYTotalsForCompany = mobjQtacDA.QtacGetRecordset(mcmdCommand, mrstEOYTotals, 1)

        If TorteTecSelectEOYTotalsForCompany Then
            ' A successful fetch can still give False if the copy into the collection fails.
            TorteTecSelectEOYTotalsForCompany = CopyRstToCollForEOYTotal(mrstEOYTotals, rcolEOYTotals)
        End If

        mcmdCommand = Nothing

        mrstEOYTotals = Nothing


        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "clsQTACBL.TorteTecSelectEOYTotalsForCompany"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function
	
	
	''' <summary>
	''' Cuts a numeric string to the given number of decimal places without rounding, then pads it
	''' with zeros. For example, "12.3456" with 2 becomes Left("12.3456", 3 + 2) = "12.34" and then
	''' "12.34", while "7" with 2 has no point and formats to "7.00".
	''' </summary>
	Private Function TruncateDecimalPlaces(ByVal vstrToTruncate As String, ByVal vlngDecimalPlaces As Integer) As String

        On Error GoTo ErrLabel

        Dim mintltr As Integer
        Dim mstrFormatMask As String
        Dim mblnFirst As Boolean
        Dim mintDecimalPointLocn As Integer
        Dim mstrWorkString As String

        mintDecimalPointLocn = InStr(1, vstrToTruncate, ".")
        mstrFormatMask = "#############0"
        mblnFirst = True

        ' The point is added only once, before the first "0", so 3 places give the mask
        ' "#############0.000". With 0 places the loop does not run and the mask stays integral.
        For mintltr = 1 To vlngDecimalPlaces
            If mblnFirst Then
                mstrFormatMask = mstrFormatMask & "."
            End If
            mblnFirst = False
            mstrFormatMask = mstrFormatMask & "0"
        Next mintltr

        If mintDecimalPointLocn > 0 Then
            ' The cut keeps the point plus vlngDecimalPlaces characters after it. With 0 places,
            ' "12.9" becomes "12.", which formats as "12" because digits are dropped rather than
            ' rounded.
            mstrWorkString = Left(vstrToTruncate, mintDecimalPointLocn + vlngDecimalPlaces)
        Else
            mstrWorkString = vstrToTruncate
        End If

        ' CDbl raises an error for text that is not a number, and the handler re-raises it.
        mstrWorkString = Format(CDbl(mstrWorkString), mstrFormatMask)

        TruncateDecimalPlaces = mstrWorkString


        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "clsQTACBL.TruncateDecimalPlaces"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
	
	''' <summary>
	''' Loads the company's P38A rows from qrySelectP38AforXml into rcolP38As through
	''' CopyRstToCollForP38A.
	''' </summary>
	Public Function TorteTecSelectP38AforXml(ByVal vlngFKCompany As Integer, ByRef rcolP38As As clsP38As) As Boolean

        On Error GoTo ErrLabel

        Dim mcmdCommand As ADODB.Command
        Dim mrstP38A As ADODB.Recordset

        mrstP38A = New ADODB.Recordset
        With mrstP38A
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        mcmdCommand = New ADODB.Command
        mcmdCommand.CommandTimeout = TimeDelay

        With mcmdCommand
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectP38AforXml"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngFKCompany))
        End With

        TorteTecSelectP38AforXml = mobjQtacDA.QtacGetRecordset(mcmdCommand, mrstP38A, 1)

        If TorteTecSelectP38AforXml Then
            TorteTecSelectP38AforXml = CopyRstToCollForP38A(mrstP38A, rcolP38As)
        End If

        mcmdCommand = Nothing

        mrstP38A = Nothing

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "clsQTACBL.TortetecSelectP38AforXml"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Works like TorteTecSelectP38AforXml but reads qrySelectP38ASent. The same copy helper fills
    ''' the same collection type.
    ''' </summary>
    Public Function TorteTecSelectP38ASent(ByVal vlngFKCompany As Integer, ByRef rcolP38As As clsP38As) As Boolean

        On Error GoTo ErrLabel

        Dim mcmdCommand As ADODB.Command
        Dim mrstP38A As ADODB.Recordset

        mrstP38A = New ADODB.Recordset
        With mrstP38A
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        mcmdCommand = New ADODB.Command
        mcmdCommand.CommandTimeout = TimeDelay

        With mcmdCommand
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectP38ASent"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngFKCompany))
        End With

        TorteTecSelectP38ASent = mobjQtacDA.QtacGetRecordset(mcmdCommand, mrstP38A, 1)

        If TorteTecSelectP38ASent Then
            TorteTecSelectP38ASent = CopyRstToCollForP38A(mrstP38A, rcolP38As)
        End If

        mcmdCommand = Nothing

        mrstP38A = Nothing

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "clsQTACBL.TorteTecSelectP38ASent"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Reads qrySelectP38AforPolling for the company and copies the rows into a correlation-ID
    ''' collection instead of a P38A collection, using its own copy helper.
    ''' </summary>
    Public Function TorteTecSelectP38AforPolling(ByVal vlngFKCompany As Integer, ByRef rcolP38ACorrelationIDs As clsP38ACorrelationIDs) As Boolean

        On Error GoTo ErrLabel

        Dim mcmdCommand As ADODB.Command
        Dim mrstCorrelationIDs As ADODB.Recordset

        mrstCorrelationIDs = New ADODB.Recordset
        With mrstCorrelationIDs
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        mcmdCommand = New ADODB.Command
        mcmdCommand.CommandTimeout = TimeDelay

        With mcmdCommand
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectP38AforPolling"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngFKCompany))
        End With

        TorteTecSelectP38AforPolling = mobjQtacDA.QtacGetRecordset(mcmdCommand, mrstCorrelationIDs, 1)

        If TorteTecSelectP38AforPolling Then
            TorteTecSelectP38AforPolling = CopyRstToCollForP38ACorrelationID(mrstCorrelationIDs, rcolP38ACorrelationIDs)
        End If

        mcmdCommand = Nothing

        mrstCorrelationIDs = Nothing

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "clsQTACBL.TorteTecSelectP38AforPolling"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Returns the employees whose strWNUStatus is 'P', either for one company or for every company
    ''' when vlngPKCompany is -1.
    ''' </summary>
    Public Function TorteTecSelectWNUforPolling(ByRef rcolEmployees As clsEmployees, ByVal vlngPKCompany As Integer) As Boolean

        On Error GoTo ErrLabel

        Dim mcmdCommand As ADODB.Command
        Dim mstrSQL As String
        Dim mrstEmployees As ADODB.Recordset

        mrstEmployees = New ADODB.Recordset
        With mrstEmployees
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        mcmdCommand = New ADODB.Command
        mcmdCommand.CommandTimeout = TimeDelay

        mstrSQL = "SELECT TBLEMPLOYEE.* FROM TBLEMPLOYEE WHERE tblEmployee.strWNUStatus='P' "

        ' -1 leaves out the company filter. Any other key is appended as text, so 7 adds " and
        ' tblEmployee.lngFKCompany = 7".
        If Not vlngPKCompany = -1 Then
            mstrSQL = mstrSQL & " and tblEmployee.lngFKCompany = " & vlngPKCompany
        End If

        With mcmdCommand
            .ActiveConnection = mcnnTorteTec
            .CommandText = mstrSQL
            .CommandType = CommandTypeEnum.adCmdText
        End With

        TorteTecSelectWNUforPolling = mobjQtacDA.QtacGetRecordset(mcmdCommand, mrstEmployees, 1)

        If TorteTecSelectWNUforPolling Then
            ' TBLEMPLOYEE.* supplies the full employee row that CopyRstToCollForEmployee reads.
            TorteTecSelectWNUforPolling = CopyRstToCollForEmployee(mrstEmployees, rcolEmployees)
        End If

        mcmdCommand = Nothing

        mrstEmployees = Nothing

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "clsQTACBL.TorteTecSelectWNUforPolling"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function


    ''' <summary>
    ''' Does the same as TorteTecSelectWNUforPolling but selects on strP451Status = 'P'. It also
    ''' uses -1 to mean every company.
    ''' </summary>
    Public Function TorteTecSelectP451forPolling(ByRef rcolEmployees As clsEmployees, ByVal vlngPKCompany As Integer) As Boolean

        On Error GoTo ErrLabel

        Dim mcmdCommand As ADODB.Command
        Dim mstrSQL As String
        Dim mrstEmployees As ADODB.Recordset

        mrstEmployees = New ADODB.Recordset
        With mrstEmployees
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        mcmdCommand = New ADODB.Command
        mcmdCommand.CommandTimeout = TimeDelay

        mstrSQL = "SELECT TBLEMPLOYEE.* " _
            & " FROM TBLEMPLOYEE WHERE tblEmployee.strP451Status='P' "

        If Not vlngPKCompany = -1 Then
            mstrSQL = mstrSQL & " and tblEmployee.lngFKCompany = " & vlngPKCompany
        End If

        With mcmdCommand
            .ActiveConnection = mcnnTorteTec
            .CommandText = mstrSQL
            .CommandType = CommandTypeEnum.adCmdText
        End With

        TorteTecSelectP451forPolling = mobjQtacDA.QtacGetRecordset(mcmdCommand, mrstEmployees, 1)

        If TorteTecSelectP451forPolling Then
            TorteTecSelectP451forPolling = CopyRstToCollForEmployee(mrstEmployees, rcolEmployees)
        End If

        mcmdCommand = Nothing

        mrstEmployees = Nothing

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "clsQTACBL.TorteTecSelectP451forPolling"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Loads the pay AEO rows linked to one employee AEO key from qrySelectPayAEOSForEmployeeAEO
    ''' into rcolPayAEOs.
    ''' </summary>
    Public Function TorteTecSelectPayAEOSForEmployeeAEO(ByVal vlngPKEmployeeAEO As Integer, ByRef rcolPayAEOs As clsPayAEOs) As Boolean

        On Error GoTo ErrLabel

        Dim mcmdCommand As ADODB.Command
        Dim mrstPayAEO As ADODB.Recordset

        mrstPayAEO = New ADODB.Recordset
        With mrstPayAEO
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        mcmdCommand = New ADODB.Command
        mcmdCommand.CommandTimeout = TimeDelay

        With mcmdCommand
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectPayAEOSForEmployeeAEO"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKEmployeeAEO:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngPKEmployeeAEO))
        End With

        TorteTecSelectPayAEOSForEmployeeAEO = mobjQtacDA.QtacGetRecordset(mcmdCommand, mrstPayAEO, 1)

        If TorteTecSelectPayAEOSForEmployeeAEO Then
            TorteTecSelectPayAEOSForEmployeeAEO = CopyRstToCollForPayAEO(mrstPayAEO, rcolPayAEOs)
        End If

        mcmdCommand = Nothing

        mrstPayAEO = Nothing

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "clsQTACBL.TorteTecSelectPayAEOSForEmployeeAEO"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

End Class
