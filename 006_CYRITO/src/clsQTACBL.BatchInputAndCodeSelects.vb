' Each public function runs one stored procedure over the shared connection mcnnTorteTec and
' copies the returned rows into a collection object the caller passes by reference. All follow the
' same steps: set up a read-only keyset recordset using the class-wide CursorLocationProperty,
' build an ADODB command with the TimeDelay timeout and its input parameters, hand both to
' mobjQtacDA.QtacGetRecordset, and only when that reports success call a CopyRstToColl helper
' whose Boolean becomes the function result. No error is handled locally; each handler stamps its
' own function name on the error source where needed and re-raises, so callers see either True or
' False, or an exception.
Option Strict Off
Option Explicit On

Imports ADODB
Imports GALNETECDA
Imports GalneRen

Partial Public Class clsQTACBL

	''' <summary>
	''' Returns True only when both the fetch and the copy into rcolDivisions succeed; a False from
	''' either step is passed back as False rather than raised.
	''' </summary>
	Public Function TorteTecSelectDivisionsForCompany(ByVal vlngFKCompany As Integer,
									ByRef rcolDivisions As clsDivisions) As Boolean

		' Any runtime error below jumps to ErrHandler, which re-raises it, so the function never
		' returns False because of an exception.
		On Error GoTo ErrHandler

		Dim lblnOK As Boolean
		Dim mrst As New ADODB.Recordset
		Dim lcmdGeneric As ADODB.Command

		' A read-only cursor is enough because the recordset is only read by the copy helper and
		' never written back.
		With mrst
			.CursorLocation = CursorLocationProperty
			.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
			.LockType = LockTypeEnum.adLockReadOnly
		End With

		lcmdGeneric = New ADODB.Command
		' TimeDelay bounds how long the stored procedure may run before ADO raises a timeout,
		' which then reaches ErrHandler.
		lcmdGeneric.CommandTimeout = TimeDelay
		With lcmdGeneric
			.let_ActiveConnection(mcnnTorteTec)
			.CommandText = "qrySelectDivisionsForCompany"
			.CommandType = CommandTypeEnum.adCmdStoredProc
			' ADO passes stored procedure parameters by position unless named parameters are
			' turned on, so the order of Append calls must match the procedure's parameter list;
			' size 0 is accepted because adInteger is fixed-width.
			.Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngFKCompany))
		End With


		' QtacGetRecordset executes the command and fills mrst; its result gates the copy, so
		' after a failed fetch this function does not pass anything to rcolDivisions.
		lblnOK = mobjQtacDA.QtacGetRecordset(lcmdGeneric, mrst, 1)
		If lblnOK Then
			lblnOK = CopyRstToCollForDivision(mrst, rcolDivisions)
		End If

		' lblnOK holds False if the fetch failed, otherwise whatever the copy helper returned.
		TorteTecSelectDivisionsForCompany = lblnOK

		' Only the success path reaches these releases; when an error is raised the handler exits
		' the function before they run.
		mrst = Nothing
		lcmdGeneric = Nothing

		Exit Function


ErrHandler:
		With Err
			' The source is replaced only when it still equals the application title, compared
			' case-insensitively, so errors that already name a more specific source keep it; for
			' example a source of "MyApp" with title "MYAPP" becomes this function's name, while
			' any other source is left as it is.
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecSelectDivisionsForCompany"
			End If

			' Raising again with the same number and description hands the error to the caller
			' unchanged apart from the source.
			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	''' <summary>
	''' Looks up rows matching a pay frequency, a type number and an earnings amount, and fills
	''' rcolLUAEDeductions through CopyRstToCollForLUAEODeduction.
	''' </summary>
	Public Function TorteTecSelectLUAEODeductionForCriteria(ByVal vstrPayFrequency As String,
									ByVal vlngAEOType As Integer,
									ByVal vdblEarning As Double,
									ByRef rcolLUAEDeductions As clsLUAEODeductions) As Boolean

		On Error GoTo ErrHandler

		Dim lblnOK As Boolean
		Dim mrst As New ADODB.Recordset
		Dim lcmdGeneric As ADODB.Command

		With mrst
			.CursorLocation = CursorLocationProperty
			.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
			.LockType = LockTypeEnum.adLockReadOnly
		End With

		lcmdGeneric = New ADODB.Command
		lcmdGeneric.CommandTimeout = TimeDelay
		With lcmdGeneric
			.let_ActiveConnection(mcnnTorteTec)
			.CommandText = "qrySelectLUAEODeductionForCriteria"
			.CommandType = CommandTypeEnum.adCmdStoredProc
			' The order here is type, then frequency, then earnings, which differs from the order
			' of this function's own arguments; it is this Append order that reaches the
			' procedure.
			.Parameters.Append(.CreateParameter("lngAEOType:", DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngAEOType))
			' The frequency is sent as a varchar parameter declared 12 characters long.
			.Parameters.Append(.CreateParameter("strPayFrequency:", DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 12, vstrPayFrequency))
			.Parameters.Append(.CreateParameter("dblEarnings:", DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vdblEarning))
		End With


		lblnOK = mobjQtacDA.QtacGetRecordset(lcmdGeneric, mrst, 1)
		If lblnOK Then
			' The copy runs only on a successful fetch, so a False from QtacGetRecordset leaves
			' the collection as it was handed to this function.
			lblnOK = CopyRstToCollForLUAEODeduction(mrst, rcolLUAEDeductions)
		End If

		TorteTecSelectLUAEODeductionForCriteria = lblnOK

		mrst = Nothing
		lcmdGeneric = Nothing

		Exit Function


ErrHandler:
		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecSelectLUAEODeductionForCriteria"
			End If

			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	''' <summary>
	''' Fetches the temporary batch input rows for one company; the same copy helper fills
	''' rcolTempBatchInputs here as in the next three functions.
	''' </summary>
	Public Function TorteTecSelectTempBatchInputByCompany(ByVal vlngFKCompany As Integer,
									ByRef rcolTempBatchInputs As clsTempBatchInputs) As Boolean

		On Error GoTo ErrHandler

		Dim lblnOK As Boolean
		Dim mrst As New ADODB.Recordset
		Dim lcmdGeneric As ADODB.Command

		With mrst
			.CursorLocation = CursorLocationProperty
			.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
			.LockType = LockTypeEnum.adLockReadOnly
		End With

		lcmdGeneric = New ADODB.Command
		lcmdGeneric.CommandTimeout = TimeDelay
		With lcmdGeneric
			.let_ActiveConnection(mcnnTorteTec)
			.CommandText = "qrySelectTempBatchInputByCompany"
			.CommandType = CommandTypeEnum.adCmdStoredProc
			' The company key is the procedure's only parameter.
			.Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngFKCompany))
		End With


		lblnOK = mobjQtacDA.QtacGetRecordset(lcmdGeneric, mrst, 1)
		If lblnOK Then
			' CopyRstToCollForTempBatchInput is shared with the unprocessed, grouped and criteria
			' queries, so all four procedures must return columns that helper can read.
			lblnOK = CopyRstToCollForTempBatchInput(mrst, rcolTempBatchInputs)
		End If

		TorteTecSelectTempBatchInputByCompany = lblnOK

		mrst = Nothing
		lcmdGeneric = Nothing

		Exit Function


ErrHandler:
		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecSelectTempBatchInputByCompany"
			End If

			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	''' <summary>
	''' Takes no filter of its own: which rows count as unprocessed is decided entirely inside the
	''' stored procedure.
	''' </summary>
	Public Function TorteTecSelectTempBatchInputUnprocessed(
									ByRef rcolTempBatchInputs As clsTempBatchInputs) As Boolean

		On Error GoTo ErrHandler

		Dim lblnOK As Boolean
		Dim mrst As New ADODB.Recordset
		Dim lcmdGeneric As ADODB.Command

		With mrst
			.CursorLocation = CursorLocationProperty
			.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
			.LockType = LockTypeEnum.adLockReadOnly
		End With

		lcmdGeneric = New ADODB.Command
		lcmdGeneric.CommandTimeout = TimeDelay
		' No parameters are appended, so the procedure is called with an empty parameter list.
		With lcmdGeneric
			.let_ActiveConnection(mcnnTorteTec)
			.CommandText = "qrySelectTempBatchInputUnprocessed"
			.CommandType = CommandTypeEnum.adCmdStoredProc
		End With


		lblnOK = mobjQtacDA.QtacGetRecordset(lcmdGeneric, mrst, 1)
		If lblnOK Then
			' The result goes into the same collection type as the company query, even though the
			' rows are not limited to one company here.
			lblnOK = CopyRstToCollForTempBatchInput(mrst, rcolTempBatchInputs)
		End If

		TorteTecSelectTempBatchInputUnprocessed = lblnOK

		mrst = Nothing
		lcmdGeneric = Nothing

		Exit Function


ErrHandler:
		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecSelectTempBatchInputUnprocessed"
			End If

			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	''' <summary>
	''' Asks the procedure for batch input rows of one company grouped by batch and loads them
	''' through the same temporary batch input helper.
	''' </summary>
	Public Function TorteTecSelectTempBatchInputGroupByBatch(ByVal vlngFKCompany As Integer,
									ByRef rcolTempBatchInputs As clsTempBatchInputs) As Boolean

		On Error GoTo ErrHandler

		Dim lblnOK As Boolean
		Dim mrst As New ADODB.Recordset
		Dim lcmdGeneric As ADODB.Command

		With mrst
			.CursorLocation = CursorLocationProperty
			.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
			.LockType = LockTypeEnum.adLockReadOnly
		End With

		lcmdGeneric = New ADODB.Command
		lcmdGeneric.CommandTimeout = TimeDelay
		With lcmdGeneric
			.let_ActiveConnection(mcnnTorteTec)
			.CommandText = "qrySelectTempBatchInputGroupByBatch"
			.CommandType = CommandTypeEnum.adCmdStoredProc
			.Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngFKCompany))
		End With


		lblnOK = mobjQtacDA.QtacGetRecordset(lcmdGeneric, mrst, 1)
		If lblnOK Then
			' Because the copy helper is shared, the grouped rows must still carry the columns it
			' reads, even where the grouping changes what they hold.
			lblnOK = CopyRstToCollForTempBatchInput(mrst, rcolTempBatchInputs)
		End If

		TorteTecSelectTempBatchInputGroupByBatch = lblnOK

		mrst = Nothing
		lcmdGeneric = Nothing

		Exit Function


ErrHandler:
		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecSelectTempBatchInputGroupByBatch"
			End If

			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	''' <summary>
	''' Filters temporary batch input rows by a batch code range, a sequence number range, a file
	''' import flag and the company, all sent as integers.
	''' </summary>
	Public Function TorteTecSelectTempBatchInputFromCriteria(ByVal vlngBatchCodeFrom As Integer,
									ByVal vlngBatchCodeTo As Integer,
									ByVal vlngSequenceNumberFrom As Integer,
									ByVal vlngSequenceNumberTo As Integer,
									ByVal vblnFileImport As Boolean,
									ByVal vlngFKCompany As Integer,
									ByRef rcolTempBatchInputs As clsTempBatchInputs) As Boolean

		On Error GoTo ErrHandler

		Dim lblnOK As Boolean
		Dim mrst As New ADODB.Recordset
		Dim lcmdGeneric As ADODB.Command

		With mrst
			.CursorLocation = CursorLocationProperty
			.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
			.LockType = LockTypeEnum.adLockReadOnly
		End With

		lcmdGeneric = New ADODB.Command
		lcmdGeneric.CommandTimeout = TimeDelay
		With lcmdGeneric
			.let_ActiveConnection(mcnnTorteTec)
			.CommandText = "qrySelectTempBatchInputFromCriteria"
			.CommandType = CommandTypeEnum.adCmdStoredProc
			' The Append order is batch from, batch to, sequence from, sequence to, file import
			' flag and company, which matches the order of this function's arguments.
			.Parameters.Append(.CreateParameter("lngBatchCodeFrom:", DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngBatchCodeFrom))
			.Parameters.Append(.CreateParameter("vlngBatchCodeTo:", DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngBatchCodeTo))
			.Parameters.Append(.CreateParameter("lngSequenceNumberFrom:", DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngSequenceNumberFrom))
			.Parameters.Append(.CreateParameter("lngSequenceNumberTo:", DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngSequenceNumberTo))
			' CInt turns the Boolean into a VB integer, so True is sent as -1 and False as 0, not
			' 1 and 0; the procedure receives those exact values.
			.Parameters.Append(.CreateParameter("blnFileImport:", DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, CInt(vblnFileImport)))
			.Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngFKCompany))
		End With


		lblnOK = mobjQtacDA.QtacGetRecordset(lcmdGeneric, mrst, 1)
		If lblnOK Then
			' Any failure of the fetch or of the copy yields False; an exception is still
			' re-raised by the handler.
			lblnOK = CopyRstToCollForTempBatchInput(mrst, rcolTempBatchInputs)
		End If

		TorteTecSelectTempBatchInputFromCriteria = lblnOK

		mrst = Nothing
		lcmdGeneric = Nothing

		Exit Function


ErrHandler:
		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecSelectTempBatchInputFromCriteria"
			End If

			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	''' <summary>
	''' Fetches the additions for one company into a clsAdditionDeductions collection.
	''' </summary>
	Public Function TorteTecSelectAdditionsForCompany(ByVal vlngFKCompany As Integer,
									ByRef rcolAdditions As clsAdditionDeductions) As Boolean

		On Error GoTo ErrHandler

		Dim lblnOK As Boolean
		Dim mrst As New ADODB.Recordset
		Dim lcmdGeneric As ADODB.Command

		With mrst
			.CursorLocation = CursorLocationProperty
			.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
			.LockType = LockTypeEnum.adLockReadOnly
		End With

		lcmdGeneric = New ADODB.Command
		lcmdGeneric.CommandTimeout = TimeDelay
		With lcmdGeneric
			.let_ActiveConnection(mcnnTorteTec)
			.CommandText = "qrySelectAdditionsForCompany"
			.CommandType = CommandTypeEnum.adCmdStoredProc
			.Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngFKCompany))
		End With


		lblnOK = mobjQtacDA.QtacGetRecordset(lcmdGeneric, mrst, 1)
		If lblnOK Then
			' The same CopyRstToCollForAdditionDeduction helper serves the additions, the combined
			' addition and deduction, and the deductions queries; only the stored procedure name
			' differs between them.
			lblnOK = CopyRstToCollForAdditionDeduction(mrst, rcolAdditions)
		End If

		TorteTecSelectAdditionsForCompany = lblnOK

		mrst = Nothing
		lcmdGeneric = Nothing

		Exit Function


ErrHandler:
		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecSelectAdditionsForCompany"
			End If

			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	''' <summary>
	''' Fetches the combined additions and deductions list for one company into the same collection
	''' type as the separate additions and deductions queries.
	''' </summary>
	Public Function TorteTecSelectAddDedsForCompany(ByVal vlngFKCompany As Integer,
									ByRef rcolAddDeds As clsAdditionDeductions) As Boolean

		On Error GoTo ErrHandler

		Dim lblnOK As Boolean
		Dim mrst As New ADODB.Recordset
		Dim lcmdGeneric As ADODB.Command

		With mrst
			.CursorLocation = CursorLocationProperty
			.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
			.LockType = LockTypeEnum.adLockReadOnly
		End With

		lcmdGeneric = New ADODB.Command
		lcmdGeneric.CommandTimeout = TimeDelay
		With lcmdGeneric
			.let_ActiveConnection(mcnnTorteTec)
			.CommandText = "qrySelectAddDedsForCompany"
			.CommandType = CommandTypeEnum.adCmdStoredProc
			' The company key is the single parameter, appended exactly as in the additions query.
			.Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngFKCompany))
		End With


		lblnOK = mobjQtacDA.QtacGetRecordset(lcmdGeneric, mrst, 1)
		If lblnOK Then
			lblnOK = CopyRstToCollForAdditionDeduction(mrst, rcolAddDeds)
		End If

		TorteTecSelectAddDedsForCompany = lblnOK

		mrst = Nothing
		lcmdGeneric = Nothing

		Exit Function


ErrHandler:
		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecSelectAddDedsForCompany"
			End If

			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	''' <summary>
	''' Looks up employees by subcontractor UTR and loads every returned row into rcolEmployees, so
	''' more than one match ends up in the collection.
	''' </summary>
	Public Function TorteTecSelectEmployeeByUTR(ByVal vdblSubContractorUTR As Double,
									ByRef rcolEmployees As clsEmployees) As Boolean

		On Error GoTo ErrHandler

		Dim lblnOK As Boolean
		Dim mrst As New ADODB.Recordset
		Dim lcmdGeneric As ADODB.Command

		With mrst
			.CursorLocation = CursorLocationProperty
			.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
			.LockType = LockTypeEnum.adLockReadOnly
		End With

		lcmdGeneric = New ADODB.Command
		lcmdGeneric.CommandTimeout = TimeDelay
		With lcmdGeneric
			.let_ActiveConnection(mcnnTorteTec)
			.CommandText = "qrySelectEmployeeByUTR"
			.CommandType = CommandTypeEnum.adCmdStoredProc
			' The UTR is sent as adDouble to match the Double argument, so the procedure receives
			' a floating-point number and not text.
			.Parameters.Append(.CreateParameter("dblSubContractorUTR:", DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vdblSubContractorUTR))
		End With


		lblnOK = mobjQtacDA.QtacGetRecordset(lcmdGeneric, mrst, 1)
		If lblnOK Then
			' CopyRstToCollForEmployee decides how each employee row is mapped.
			lblnOK = CopyRstToCollForEmployee(mrst, rcolEmployees)
		End If

		TorteTecSelectEmployeeByUTR = lblnOK

		mrst = Nothing
		lcmdGeneric = Nothing

		Exit Function


ErrHandler:
		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecSelectEmployeeByUTR"
			End If

			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	''' <summary>
	''' Fetches the deductions for one company using the addition and deduction collection type
	''' shared with the additions queries.
	''' </summary>
	Public Function TorteTecSelectDeductionsForCompany(ByVal vlngFKCompany As Integer,
									ByRef rcolDeductions As clsAdditionDeductions) As Boolean

		On Error GoTo ErrHandler

		Dim lblnOK As Boolean
		Dim mrst As New ADODB.Recordset
		Dim lcmdGeneric As ADODB.Command

		With mrst
			.CursorLocation = CursorLocationProperty
			.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
			.LockType = LockTypeEnum.adLockReadOnly
		End With

		lcmdGeneric = New ADODB.Command
		lcmdGeneric.CommandTimeout = TimeDelay
		With lcmdGeneric
			.let_ActiveConnection(mcnnTorteTec)
			.CommandText = "qrySelectDeductionsForCompany"
			.CommandType = CommandTypeEnum.adCmdStoredProc
			.Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngFKCompany))
		End With


		lblnOK = mobjQtacDA.QtacGetRecordset(lcmdGeneric, mrst, 1)
		If lblnOK Then
			' The deductions land in rcolDeductions through the shared addition and deduction copy
			' helper.
			lblnOK = CopyRstToCollForAdditionDeduction(mrst, rcolDeductions)
		End If

		TorteTecSelectDeductionsForCompany = lblnOK

		mrst = Nothing
		lcmdGeneric = Nothing

		Exit Function


ErrHandler:
		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecSelectDeductionsForCompany"
			End If

			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	''' <summary>
	''' Fetches the locations for one company into rcolLocations.
	''' </summary>
	Public Function TorteTecSelectLocationsForCompany(ByVal vlngFKCompany As Integer,
									ByRef rcolLocations As clsLocations) As Boolean

		On Error GoTo ErrHandler

		Dim lblnOK As Boolean
		Dim mrst As New ADODB.Recordset
		Dim lcmdGeneric As ADODB.Command

		With mrst
			.CursorLocation = CursorLocationProperty
			.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
			.LockType = LockTypeEnum.adLockReadOnly
		End With

		lcmdGeneric = New ADODB.Command
		lcmdGeneric.CommandTimeout = TimeDelay
		With lcmdGeneric
			.let_ActiveConnection(mcnnTorteTec)
			.CommandText = "qrySelectLocationsForCompany"
			.CommandType = CommandTypeEnum.adCmdStoredProc
			.Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngFKCompany))
		End With


		lblnOK = mobjQtacDA.QtacGetRecordset(lcmdGeneric, mrst, 1)
		If lblnOK Then
			' CopyRstToCollForLocation runs only after a successful fetch, and its Boolean becomes
			' the function result.
			lblnOK = CopyRstToCollForLocation(mrst, rcolLocations)
		End If

		TorteTecSelectLocationsForCompany = lblnOK

		mrst = Nothing
		lcmdGeneric = Nothing

		Exit Function


ErrHandler:
		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecSelectLocationsForCompany"
			End If

			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	''' <summary>
	''' Fetches the general ledger codes for one company into rcolGeneralLedgers.
	''' </summary>
	Public Function TorteTecSelectGLCodesForCompany(ByVal vlngFKCompany As Integer,
									ByRef rcolGeneralLedgers As clsGeneralLedgers) As Boolean

		On Error GoTo ErrHandler

		Dim lblnOK As Boolean
		Dim mrst As New ADODB.Recordset
		Dim lcmdGeneric As ADODB.Command

		With mrst
			.CursorLocation = CursorLocationProperty
			.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
			.LockType = LockTypeEnum.adLockReadOnly
		End With

		lcmdGeneric = New ADODB.Command
		lcmdGeneric.CommandTimeout = TimeDelay
		With lcmdGeneric
			.let_ActiveConnection(mcnnTorteTec)
			.CommandText = "qrySelectGLCodesForCompany"
			.CommandType = CommandTypeEnum.adCmdStoredProc
			.Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngFKCompany))
		End With


		lblnOK = mobjQtacDA.QtacGetRecordset(lcmdGeneric, mrst, 1)
		If lblnOK Then
			' CopyRstToCollForGeneralLedger maps the rows; a False from it is returned as False
			' without raising an error.
			lblnOK = CopyRstToCollForGeneralLedger(mrst, rcolGeneralLedgers)
		End If

		TorteTecSelectGLCodesForCompany = lblnOK

		mrst = Nothing
		lcmdGeneric = Nothing

		Exit Function


ErrHandler:
		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				' The function name set here is what callers see as the error source for failures
				' in this query.
				.Source = "clsQTACBL.TorteTecSelectGLCodesForCompany"
			End If

			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function


End Class
