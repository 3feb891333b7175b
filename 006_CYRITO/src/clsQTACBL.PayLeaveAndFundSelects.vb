Option Strict Off
Option Explicit On

Imports ADODB
Imports GalneRen
Imports GALNETECDA

Partial Public Class clsQTACBL

	''' <summary>
	''' Fills rcolPaySAPs with the statutory adoption pay rows for one employee key. It returns the
	''' success flag of the query and the copy, and raises errors to the caller.
	''' </summary>
	Public Function TorteTecSelectPaySAPForEmployee( _
				ByVal vlngPKEmployee As Integer, _
	ByRef rcolPaySAPs As clsPaySAPs) As Boolean
		
		Dim rstTemp As ADODB.Recordset
		Dim cmdTemp As ADODB.Command
		Dim blnSuccess As Boolean
		
		On Error GoTo ErrLabel
		
		'create and open a recordset to call the stored procedure
		rstTemp = New ADODB.Recordset
		With rstTemp
			' Cursor location, type and lock have to be set before the recordset is opened,
			' because ADO will not change them on an open recordset. Read-only locking means no
			' row can be updated through it.
			.CursorLocation = CursorLocationProperty
			.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
			.LockType = ADODB.LockTypeEnum.adLockReadOnly
		End With
		
		'create an ADO command object to call the stored procedure
		cmdTemp = New ADODB.Command
		With cmdTemp
			' ADO reads CommandTimeout in seconds.
			.CommandTimeout = TimeDelay
			.ActiveConnection = mcnnTorteTec
			'specify the stored procedure name
			.CommandText = "qrySelectPaySAPForEmployee"
			' Tells ADO that CommandText is a procedure name rather than SQL text, so it does not
			' have to work out the command type itself.
			.CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
			
			'set the parameters command
			.Parameters.Append(.CreateParameter("lngFKEmployee:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngPKEmployee))
		End With
		
		'call the Sql Server stored procedure and receive the results
		'in the recordset
		blnSuccess = mobjQtacDA.QtacGetRecordset(cmdTemp, rstTemp, 1)
		
		'copy the recordset contents into the passed collection
		If (blnSuccess) Then
			' The collection is filled only when the query reported success; a False from either
			' step is returned unchanged.
			blnSuccess = CopyRstToCollForPaySAP(rstTemp, rcolPaySAPs)
		End If
		
		'garbage collection
		cmdTemp = Nothing
		rstTemp = Nothing
		
		' False here means the query or the copy reported failure without raising an error.
		TorteTecSelectPaySAPForEmployee = blnSuccess
		Exit Function
		
ErrLabel: 
		With Err
			' Only errors whose source is still the default application title are relabelled with
			' this method's name; errors already labelled by the data-access layer or by ADO keep
			' their origin. The comparison ignores case.
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecSelectPaySAPForEmployee"
			End If
			' Raising again passes the error on to the caller, so any failure inside this method
			' surfaces as an error, never as a False result.
			.Raise(.Number, .Source, .Description)
		End With
		
	End Function

	''' <summary>
	''' Follows the same steps as TorteTecSelectPaySAPForEmployee, for the statutory paternity pay rows
	''' of one employee key.
	''' </summary>
	Public Function TorteTecSelectPaySPPForEmployee( _
				ByVal vlngPKEmployee As Integer, _
	ByRef rcolPaySPPs As clsPaySPPs) As Boolean
		
		Dim rstTemp As ADODB.Recordset
		Dim cmdTemp As ADODB.Command
		Dim blnSuccess As Boolean
		
		On Error GoTo ErrLabel
		
		'create and open a recordset to call the stored procedure
		rstTemp = New ADODB.Recordset
		With rstTemp
			.CursorLocation = CursorLocationProperty
			.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
			.LockType = ADODB.LockTypeEnum.adLockReadOnly
		End With
		
		'create an ADO command object to call the stored procedure
		cmdTemp = New ADODB.Command
		With cmdTemp
			.CommandTimeout = TimeDelay
			.ActiveConnection = mcnnTorteTec
			'specify the stored procedure name
			.CommandText = "qrySelectPaySPPForEmployee"
			.CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
			
			'set the parameters command
			.Parameters.Append(.CreateParameter("lngFKEmployee:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngPKEmployee))
		End With
		
		'call the Sql Server stored procedure and receive the results
		'in the recordset
		blnSuccess = mobjQtacDA.QtacGetRecordset(cmdTemp, rstTemp, 1)
		
		'copy the recordset contents into the passed collection
		If (blnSuccess) Then
			blnSuccess = CopyRstToCollForPaySPP(rstTemp, rcolPaySPPs)
		End If
		
		'garbage collection
		cmdTemp = Nothing
		rstTemp = Nothing
		
		TorteTecSelectPaySPPForEmployee = blnSuccess
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecSelectPaySPPForEmployee"
			End If
			.Raise(.Number, .Source, .Description)
		End With
		
	End Function

	''' <summary>
	''' Follows the same steps, for the shared parental pay rows of one employee key, copied into a
	''' clsPaySharedPLs collection.
	''' </summary>
	Public Function TorteTecSelectPayshPPforEmployee( _
				ByVal vlngPKEmployee As Integer, _
	ByRef rcolPayShPPs As clsPaySharedPLs) As Boolean
		
		Dim rstTemp As ADODB.Recordset
		Dim cmdTemp As ADODB.Command
		Dim blnSuccess As Boolean
		
		On Error GoTo ErrLabel
		
		'create and open a recordset to call the stored procedure
		rstTemp = New ADODB.Recordset
		With rstTemp
			.CursorLocation = CursorLocationProperty
			.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
			.LockType = ADODB.LockTypeEnum.adLockReadOnly
		End With
		
		'create an ADO command object to call the stored procedure
		cmdTemp = New ADODB.Command
		With cmdTemp
			.CommandTimeout = TimeDelay
			.ActiveConnection = mcnnTorteTec
			'specify the stored procedure name
			.CommandText = "qrySelectPayShPPForEmployee"
			.CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
			
			'set the parameters command
			.Parameters.Append(.CreateParameter("lngFKEmployee:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngPKEmployee))
		End With
		
		'call the Sql Server stored procedure and receive the results
		'in the recordset
		blnSuccess = mobjQtacDA.QtacGetRecordset(cmdTemp, rstTemp, 1)
		
		'copy the recordset contents into the passed collection
		If (blnSuccess) Then
			blnSuccess = CopyRstToCollForPaySharedPL(rstTemp, rcolPayShPPs)
		End If
		
		'garbage collection
		cmdTemp = Nothing
		rstTemp = Nothing
		
		TorteTecSelectPayshPPforEmployee = blnSuccess
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecSelectPayshPPForEmployee"
			End If
			.Raise(.Number, .Source, .Description)
		End With
		
	End Function

	''' <summary>
	''' Follows the same steps, for the absence rows of one employee key.
	''' </summary>
	Public Function TorteTecSelectPayAbsenceForEmployee( _
				ByVal vlngPKEmployee As Integer, _
	ByRef rcolPayAbsences As clsPayAbsences) As Boolean
		
		Dim rstTemp As ADODB.Recordset
		Dim cmdTemp As ADODB.Command
		Dim blnSuccess As Boolean
		
		On Error GoTo ErrLabel
		
		'create and open a recordset to call the stored procedure
		rstTemp = New ADODB.Recordset
		With rstTemp
			.CursorLocation = CursorLocationProperty
			.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
			.LockType = ADODB.LockTypeEnum.adLockReadOnly
		End With
		
		'create an ADO command object to call the stored procedure
		cmdTemp = New ADODB.Command
		With cmdTemp
			.CommandTimeout = TimeDelay
			.ActiveConnection = mcnnTorteTec
			'specify the stored procedure name
			.CommandText = "qrySelectPayAbsenceForEmployee"
			.CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
			
			'set the parameters command
			.Parameters.Append(.CreateParameter("lngFKEmployee:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngPKEmployee))
		End With
		
		'call the Sql Server stored procedure and receive the results
		'in the recordset
		blnSuccess = mobjQtacDA.QtacGetRecordset(cmdTemp, rstTemp, 1)
		
		'copy the recordset contents into the passed collection
		If (blnSuccess) Then
			blnSuccess = CopyRstToCollForPayAbsence(rstTemp, rcolPayAbsences)
		End If
		
		'garbage collection
		cmdTemp = Nothing
		rstTemp = Nothing
		
		TorteTecSelectPayAbsenceForEmployee = blnSuccess
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecSelectPayAbsenceForEmployee"
			End If
			.Raise(.Number, .Source, .Description)
		End With
		
	End Function

	''' <summary>
	''' Takes a pay record key, not an employee key, and fills the pension fund rows for that pay.
	''' </summary>
	Public Function TorteTecSelectPayPensionFunds( _
				ByVal vlngFKPay As Integer, _
	ByRef rcolPayPensionFunds As clsPayPensionFunds) As Boolean
		
		Dim rstTemp As ADODB.Recordset
		Dim cmdTemp As ADODB.Command
		Dim blnSuccess As Boolean
		
		On Error GoTo ErrLabel
		
		'create and open a recordset to call the stored procedure
		rstTemp = New ADODB.Recordset
		With rstTemp
			.CursorLocation = CursorLocationProperty
			.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
			.LockType = ADODB.LockTypeEnum.adLockReadOnly
		End With
		
		'create an ADO command object to call the stored procedure
		cmdTemp = New ADODB.Command
		With cmdTemp
			.CommandTimeout = TimeDelay
			.ActiveConnection = mcnnTorteTec
			'specify the stored procedure name
			.CommandText = "qrySelectPayPensionFunds"
			.CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
			
			'set the parameters command
			.Parameters.Append(.CreateParameter("lngFKPay:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKPay))
		End With
		
		'call the Sql Server stored procedure and receive the results
		'in the recordset
		blnSuccess = mobjQtacDA.QtacGetRecordset(cmdTemp, rstTemp, 1)
		
		'copy the recordset contents into the passed collection
		If (blnSuccess) Then
			blnSuccess = CopyRstToCollForPayPensionFund(rstTemp, rcolPayPensionFunds)
		End If
		
		'garbage collection
		cmdTemp = Nothing
		rstTemp = Nothing
		
		TorteTecSelectPayPensionFunds = blnSuccess
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecSelectPayPensionFunds"
			End If
			.Raise(.Number, .Source, .Description)
		End With
		
	End Function

	''' <summary>
	''' Takes a pay record key, not an employee key, and fills the tax credit rows for that pay.
	''' </summary>
	Public Function TorteTecSelectPayTaxCredits( _
				ByVal vlngFKPay As Integer, _
	ByRef rcolPayTaxCredits As clsPayTaxCredits) As Boolean
		
		Dim rstTemp As ADODB.Recordset
		Dim cmdTemp As ADODB.Command
		Dim blnSuccess As Boolean
		
		On Error GoTo ErrLabel
		
		'create and open a recordset to call the stored procedure
		rstTemp = New ADODB.Recordset
		With rstTemp
			.CursorLocation = CursorLocationProperty
			.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
			.LockType = ADODB.LockTypeEnum.adLockReadOnly
		End With
		
		'create an ADO command object to call the stored procedure
		cmdTemp = New ADODB.Command
		With cmdTemp
			.CommandTimeout = TimeDelay
			.ActiveConnection = mcnnTorteTec
			'specify the stored procedure name
			.CommandText = "qrySelectPayTaxCredits"
			.CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
			
			'set the parameters command
			.Parameters.Append(.CreateParameter("lngFKPay:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKPay))
		End With
		
		'call the Sql Server stored procedure and receive the results
		'in the recordset
		blnSuccess = mobjQtacDA.QtacGetRecordset(cmdTemp, rstTemp, 1)
		
		'copy the recordset contents into the passed collection
		If (blnSuccess) Then
			blnSuccess = CopyRstToCollForPayTaxCredit(rstTemp, rcolPayTaxCredits)
		End If
		
		'garbage collection
		cmdTemp = Nothing
		rstTemp = Nothing
		
		TorteTecSelectPayTaxCredits = blnSuccess
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecSelectPayTaxCredits"
			End If
			.Raise(.Number, .Source, .Description)
		End With
		
	End Function

	''' <summary>
	''' Takes a pay record key, not an employee key, and fills the holiday rows for that pay.
	''' </summary>
	Public Function TorteTecSelectPayHolidays( _
				ByVal vlngFKPay As Integer, _
	ByRef rcolPayHolidays As clsPayHolidays) As Boolean
		
		Dim rstTemp As ADODB.Recordset
		Dim cmdTemp As ADODB.Command
		Dim blnSuccess As Boolean
		
		On Error GoTo ErrLabel
		
		'create and open a recordset to call the stored procedure
		rstTemp = New ADODB.Recordset
		With rstTemp
			.CursorLocation = CursorLocationProperty
			.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
			.LockType = ADODB.LockTypeEnum.adLockReadOnly
		End With
		
		'create an ADO command object to call the stored procedure
		cmdTemp = New ADODB.Command
		With cmdTemp
			.CommandTimeout = TimeDelay
			.ActiveConnection = mcnnTorteTec
			'specify the stored procedure name
			.CommandText = "qrySelectPayHolidays"
			.CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
			
			'set the parameters command
			.Parameters.Append(.CreateParameter("lngFKPay:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKPay))
		End With
		
		'call the Sql Server stored procedure and receive the results
		'in the recordset
		blnSuccess = mobjQtacDA.QtacGetRecordset(cmdTemp, rstTemp, 1)
		
		'copy the recordset contents into the passed collection
		If (blnSuccess) Then
			blnSuccess = CopyRstToCollForPayHoliday(rstTemp, rcolPayHolidays)
		End If
		
		'garbage collection
		cmdTemp = Nothing
		rstTemp = Nothing
		
		TorteTecSelectPayHolidays = blnSuccess
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecSelectPayHolidays"
			End If
			.Raise(.Number, .Source, .Description)
		End With
		
	End Function

End Class
