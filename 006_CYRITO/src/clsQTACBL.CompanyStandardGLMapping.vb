' Reads company standard GL mapping rows from an ADO recordset into a clsCompanyStandardGLs
' collection, and appends a company's fortnightly period values to an ADO command as input
' parameters. The copy routine walks the recordset from its first row and makes one collection
' item per row. It maps every nullable integer column onto the property with the matching name,
' and a database null becomes -1. Both routines send failures back to the caller through
' Err.Raise, and when the error source is this application they replace it with the routine's own
' name. The parameter helper only adds parameters, so the caller must still run the command
' afterwards.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Environment
Imports System.Data.SqlClient

Partial Public Class clsQTACBL

	''' <summary>
	''' Builds a new collection from rst and hands it back through rcol. It returns True when the
	''' recordset was not at BOF on entry, and False when it was, as happens with an empty
	''' recordset. In both cases rcol receives the new collection, which is empty in the False case,
	''' so the caller never gets back the collection it passed in.
	''' </summary>
	Private Function CopyRstToCollForCompanyStandardGL(ByRef rst As ADODB.Recordset, ByRef rcol As clsCompanyStandardGLs) As Boolean
		On Error GoTo ErrLabel
		
		' The collection is local until the assignment to rcol further down, so nothing is handed
		' back until the whole loop has finished.
		Dim objCompanyStandardGLs As New clsCompanyStandardGLs
		' This first instance is replaced by the item returned from Add on the first row, so its
		' own values are never used.
		Dim objCompanyStandardGL As New clsCompanyStandardGL
		
		With rst
			If Not .BOF Then
				' Rewinds so that every row is copied, wherever the caller left the cursor.
				.MoveFirst()
				Do While Not .EOF
					' Each row gets its own item from Add, and the blocks below set properties on
					' the item Add returns.
					objCompanyStandardGL = objCompanyStandardGLs.Add("")
					
					' Every block that follows uses the same rule: a database null becomes -1 and
					' any other value is assigned as it is. For example, a null lngFKBS_NetPay
					' gives FKBS_NetPay = -1, and a stored 42 gives 42. Option Strict Off lets the
					' field's object value convert implicitly to the property's type.
					If IsDbNull(.Fields("lngPKCompanyStandardGL").Value) Then
						objCompanyStandardGL.PKCompanyStandardGL = -1
					Else
						objCompanyStandardGL.PKCompanyStandardGL = .Fields("lngPKCompanyStandardGL").Value
					End If
					If IsDbNull(.Fields("lngFKCompany").Value) Then
						objCompanyStandardGL.FKCompany = -1
					Else
						objCompanyStandardGL.FKCompany = .Fields("lngFKCompany").Value
					End If
					If IsDbNull(.Fields("lngFKBS_TaxPaid").Value) Then
						objCompanyStandardGL.FKBS_TaxPaid = -1
					Else
						objCompanyStandardGL.FKBS_TaxPaid = .Fields("lngFKBS_TaxPaid").Value
					End If
					If IsDbNull(.Fields("lngFKBS_NetEmployeeNI").Value) Then
						objCompanyStandardGL.FKBS_NetEmployeeNI = -1
					Else
						objCompanyStandardGL.FKBS_NetEmployeeNI = .Fields("lngFKBS_NetEmployeeNI").Value
					End If
					If IsDbNull(.Fields("lngFKBS_NetEmployerNI").Value) Then
						objCompanyStandardGL.FKBS_NetEmployerNI = -1
					Else
						objCompanyStandardGL.FKBS_NetEmployerNI = .Fields("lngFKBS_NetEmployerNI").Value
					End If
					If IsDbNull(.Fields("lngFKBS_EmployeePension").Value) Then
						objCompanyStandardGL.FKBS_EmployeePension = -1
					Else
						objCompanyStandardGL.FKBS_EmployeePension = .Fields("lngFKBS_EmployeePension").Value
					End If
					If IsDbNull(.Fields("lngFKBS_EmployerPension").Value) Then
						objCompanyStandardGL.FKBS_EmployerPension = -1
					Else
						objCompanyStandardGL.FKBS_EmployerPension = .Fields("lngFKBS_EmployerPension").Value
					End If
					If IsDbNull(.Fields("lngFKBS_StudentLoan").Value) Then
						objCompanyStandardGL.FKBS_StudentLoan = -1
					Else
						objCompanyStandardGL.FKBS_StudentLoan = .Fields("lngFKBS_StudentLoan").Value
					End If
					If IsDbNull(.Fields("lngFKBS_NetPay").Value) Then
						objCompanyStandardGL.FKBS_NetPay = -1
					Else
						objCompanyStandardGL.FKBS_NetPay = .Fields("lngFKBS_NetPay").Value
					End If
					If IsDbNull(.Fields("lngFKBS_SSPRecovery").Value) Then
						objCompanyStandardGL.FKBS_SSPRecovery = -1
					Else
						objCompanyStandardGL.FKBS_SSPRecovery = .Fields("lngFKBS_SSPRecovery").Value
					End If
					If IsDbNull(.Fields("lngFKBS_SMPRecovery").Value) Then
						objCompanyStandardGL.FKBS_SMPRecovery = -1
					Else
						objCompanyStandardGL.FKBS_SMPRecovery = .Fields("lngFKBS_SMPRecovery").Value
					End If
					If IsDbNull(.Fields("lngFKBS_SMPCompensation").Value) Then
						objCompanyStandardGL.FKBS_SMPCompensation = -1
					Else
						objCompanyStandardGL.FKBS_SMPCompensation = .Fields("lngFKBS_SMPCompensation").Value
					End If
					If IsDbNull(.Fields("lngFKBS_SAPRecovery").Value) Then
						objCompanyStandardGL.FKBS_SAPRecovery = -1
					Else
						objCompanyStandardGL.FKBS_SAPRecovery = .Fields("lngFKBS_SAPRecovery").Value
					End If
					If IsDbNull(.Fields("lngFKBS_SAPCompensation").Value) Then
						objCompanyStandardGL.FKBS_SAPCompensation = -1
					Else
						objCompanyStandardGL.FKBS_SAPCompensation = .Fields("lngFKBS_SAPCompensation").Value
					End If
					If IsDbNull(.Fields("lngFKBS_SPPRecovery").Value) Then
						objCompanyStandardGL.FKBS_SPPRecovery = -1
					Else
						objCompanyStandardGL.FKBS_SPPRecovery = .Fields("lngFKBS_SPPRecovery").Value
					End If
					If IsDbNull(.Fields("lngFKBS_SPPCompensation").Value) Then
						objCompanyStandardGL.FKBS_SPPCompensation = -1
					Else
						objCompanyStandardGL.FKBS_SPPCompensation = .Fields("lngFKBS_SPPCompensation").Value
					End If
					If IsDbNull(.Fields("lngFKBS_ASPRecovery").Value) Then
						objCompanyStandardGL.FKBS_ASPRecovery = -1
					Else
						objCompanyStandardGL.FKBS_ASPRecovery = .Fields("lngFKBS_ASPRecovery").Value
					End If
					If IsDbNull(.Fields("lngFKBS_ASPCompensation").Value) Then
						objCompanyStandardGL.FKBS_ASPCompensation = -1
					Else
						objCompanyStandardGL.FKBS_ASPCompensation = .Fields("lngFKBS_ASPCompensation").Value
					End If
					If IsDbNull(.Fields("lngFKBS_AEODeductions").Value) Then
						objCompanyStandardGL.FKBS_AEODeductions = -1
					Else
						objCompanyStandardGL.FKBS_AEODeductions = .Fields("lngFKBS_AEODeductions").Value
					End If
					If IsDbNull(.Fields("lngFKBS_LoanDeductions").Value) Then
						objCompanyStandardGL.FKBS_LoanDeductions = -1
					Else
						objCompanyStandardGL.FKBS_LoanDeductions = .Fields("lngFKBS_LoanDeductions").Value
					End If
					' The FKPL_ properties are filled from lngFKPL_ columns and the FKBS_
					' properties from lngFKBS_ columns, so a new mapping needs a matching column,
					' property and block added here.
					If IsDbNull(.Fields("lngFKPL_BasicPay").Value) Then
						objCompanyStandardGL.FKPL_BasicPay = -1
					Else
						objCompanyStandardGL.FKPL_BasicPay = .Fields("lngFKPL_BasicPay").Value
					End If
					If IsDbNull(.Fields("lngFKPL_TotalGrossPay").Value) Then
						objCompanyStandardGL.FKPL_TotalGrossPay = -1
					Else
						objCompanyStandardGL.FKPL_TotalGrossPay = .Fields("lngFKPL_TotalGrossPay").Value
					End If
					If IsDbNull(.Fields("lngFKPL_EmployerPension").Value) Then
						objCompanyStandardGL.FKPL_EmployerPension = -1
					Else
						objCompanyStandardGL.FKPL_EmployerPension = .Fields("lngFKPL_EmployerPension").Value
					End If
					If IsDbNull(.Fields("lngFKPL_NetEmployerNI").Value) Then
						objCompanyStandardGL.FKPL_NetEmployerNI = -1
					Else
						objCompanyStandardGL.FKPL_NetEmployerNI = .Fields("lngFKPL_NetEmployerNI").Value
					End If
					If IsDbNull(.Fields("lngFKPL_AEOAdminCharges").Value) Then
						objCompanyStandardGL.FKPL_AEOAdminCharges = -1
					Else
						objCompanyStandardGL.FKPL_AEOAdminCharges = .Fields("lngFKPL_AEOAdminCharges").Value
					End If
					If IsDbNull(.Fields("lngFKPL_SSPPaid").Value) Then
						objCompanyStandardGL.FKPL_SSPPaid = -1
					Else
						objCompanyStandardGL.FKPL_SSPPaid = .Fields("lngFKPL_SSPPaid").Value
					End If
					If IsDbNull(.Fields("lngFKPL_SMPPaid").Value) Then
						objCompanyStandardGL.FKPL_SMPPaid = -1
					Else
						objCompanyStandardGL.FKPL_SMPPaid = .Fields("lngFKPL_SMPPaid").Value
					End If
					If IsDbNull(.Fields("lngFKPL_SAPPaid").Value) Then
						objCompanyStandardGL.FKPL_SAPPaid = -1
					Else
						objCompanyStandardGL.FKPL_SAPPaid = .Fields("lngFKPL_SAPPaid").Value
					End If
					If IsDbNull(.Fields("lngFKPL_SPPPaid").Value) Then
						objCompanyStandardGL.FKPL_SPPPaid = -1
					Else
						objCompanyStandardGL.FKPL_SPPPaid = .Fields("lngFKPL_SPPPaid").Value
					End If
					If IsDbNull(.Fields("lngFKPL_ASPPaid").Value) Then
						objCompanyStandardGL.FKPL_ASPPaid = -1
					Else
						objCompanyStandardGL.FKPL_ASPPaid = .Fields("lngFKPL_ASPPaid").Value
					End If
					If IsDbNull(.Fields("lngFKPL_SSPRecovery").Value) Then
						objCompanyStandardGL.FKPL_SSPRecovery = -1
					Else
						objCompanyStandardGL.FKPL_SSPRecovery = .Fields("lngFKPL_SSPRecovery").Value
					End If
					If IsDbNull(.Fields("lngFKPL_SMPRecovery").Value) Then
						objCompanyStandardGL.FKPL_SMPRecovery = -1
					Else
						objCompanyStandardGL.FKPL_SMPRecovery = .Fields("lngFKPL_SMPRecovery").Value
					End If
					If IsDbNull(.Fields("lngFKPL_SMPCompensation").Value) Then
						objCompanyStandardGL.FKPL_SMPCompensation = -1
					Else
						objCompanyStandardGL.FKPL_SMPCompensation = .Fields("lngFKPL_SMPCompensation").Value
					End If
					If IsDbNull(.Fields("lngFKPL_SAPRecovery").Value) Then
						objCompanyStandardGL.FKPL_SAPRecovery = -1
					Else
						objCompanyStandardGL.FKPL_SAPRecovery = .Fields("lngFKPL_SAPRecovery").Value
					End If
					If IsDbNull(.Fields("lngFKPL_SAPCompensation").Value) Then
						objCompanyStandardGL.FKPL_SAPCompensation = -1
					Else
						objCompanyStandardGL.FKPL_SAPCompensation = .Fields("lngFKPL_SAPCompensation").Value
					End If
					If IsDbNull(.Fields("lngFKPL_SPPRecovery").Value) Then
						objCompanyStandardGL.FKPL_SPPRecovery = -1
					Else
						objCompanyStandardGL.FKPL_SPPRecovery = .Fields("lngFKPL_SPPRecovery").Value
					End If
					If IsDbNull(.Fields("lngFKPL_SPPCompensation").Value) Then
						objCompanyStandardGL.FKPL_SPPCompensation = -1
					Else
						objCompanyStandardGL.FKPL_SPPCompensation = .Fields("lngFKPL_SPPCompensation").Value
					End If
					If IsDbNull(.Fields("lngFKPL_ASPRecovery").Value) Then
						objCompanyStandardGL.FKPL_ASPRecovery = -1
					Else
						objCompanyStandardGL.FKPL_ASPRecovery = .Fields("lngFKPL_ASPRecovery").Value
					End If
					If IsDbNull(.Fields("lngFKPL_ASPCompensation").Value) Then
						objCompanyStandardGL.FKPL_ASPCompensation = -1
					Else
						objCompanyStandardGL.FKPL_ASPCompensation = .Fields("lngFKPL_ASPCompensation").Value
					End If
					' The column and property names here must stay exactly as written, because the
					' recordset is looked up by this string and the property by this name.
					If IsDbNull(.Fields("lngFKPLSalarayExchange").Value) Then
						objCompanyStandardGL.FKPLSalarayExchange = -1
					Else
						objCompanyStandardGL.FKPLSalarayExchange = .Fields("lngFKPLSalarayExchange").Value
					End If
					If IsDbNull(.Fields("lngFKBS_ShPPRecovery").Value) Then
						objCompanyStandardGL.FKBS_ShPPRecovery = -1
					Else
						objCompanyStandardGL.FKBS_ShPPRecovery = .Fields("lngFKBS_ShPPRecovery").Value
					End If
					If IsDbNull(.Fields("lngFKBS_ShPPCompensation").Value) Then
						objCompanyStandardGL.FKBS_ShPPCompensation = -1
					Else
						objCompanyStandardGL.FKBS_ShPPCompensation = .Fields("lngFKBS_ShPPCompensation").Value
					End If
					If IsDbNull(.Fields("lngFKPL_ShPPRecovery").Value) Then
						objCompanyStandardGL.FKPL_ShPPRecovery = -1
					Else
						objCompanyStandardGL.FKPL_ShPPRecovery = .Fields("lngFKPL_ShPPRecovery").Value
					End If
					If IsDbNull(.Fields("lngFKPL_ShPPCompensation").Value) Then
						objCompanyStandardGL.FKPL_ShPPCompensation = -1
					Else
						objCompanyStandardGL.FKPL_ShPPCompensation = .Fields("lngFKPL_ShPPCompensation").Value
					End If
					If IsDbNull(.Fields("lngFKPL_ShPPPaid").Value) Then
						objCompanyStandardGL.FKPL_ShPPPaid = -1
					Else
						objCompanyStandardGL.FKPL_ShPPPaid = .Fields("lngFKPL_ShPPPaid").Value
					End If
					' Links the row to another row of the same table, and a null link follows the
					' same -1 rule as the other keys.
					If IsDbNull(.Fields("lngFKCompanyStandardGLPreviousYear").Value) Then
						objCompanyStandardGL.FKCompanyStandardGLPreviousYear = -1
					Else
						objCompanyStandardGL.FKCompanyStandardGLPreviousYear = .Fields("lngFKCompanyStandardGLPreviousYear").Value
					End If
					
					' Without this step EOF never becomes True and the loop never ends.
					.MoveNext()
				Loop 
				' Drops the reference to the last item filled, and the collection still holds it.
				objCompanyStandardGL = Nothing
				CopyRstToCollForCompanyStandardGL = True
			Else
				CopyRstToCollForCompanyStandardGL = False
			End If
		End With 
		
		' This runs after both branches of the BOF test, which is why the empty case still gives
		' back a valid, empty collection.
		rcol = objCompanyStandardGLs
		
		objCompanyStandardGL = Nothing
		objCompanyStandardGLs = Nothing
		Exit Function
		
ErrLabel: 
		' Error 3265 is ADO's item-not-found error, which a missing column raises here. Resume
		' Next continues at the statement after the one that failed, so a recordset without one of
		' these columns does not stop the copy.
		If Err.Number = 3265 Then
			Resume Next
		ElseIf UCase(Err.Source) = UCase(My.Application.Info.Title) Then 
			Err.Source = "clsQTACBL.CopyRstToCollForCompanyStandardGL"
		End If 
		' Every error except 3265 is raised again to the caller, so the function never ends
		' normally after a failure and never returns a value in that case.
		VB.Err.Raise(Err.Number, Err.Source, Err.Description)
	End Function
	
	''' <summary>
	''' Appends the six input parameters for a company's fortnightly period to rcmdTorteTec. It returns
	''' True on success and raises on any failure, so it never returns False. Parameters are
	''' appended to whatever the command already holds, so calling it twice on one command adds them
	''' twice.
	''' </summary>
	Private Function AppendCompanyTwoWeekQueryParams(ByRef rcmdTorteTec As ADODB.Command,  vobjCompanyTwoWeek As clsCompanyTwoWeek) As Boolean
		' Any error while creating or appending a parameter jumps to the handler, which raises it
		' again.
		On Error GoTo ErrLabel
		
		' All six calls act on the caller's command, which must already exist. Parameters already
		' on it stay in front of these.
		With rcmdTorteTec
			' Keep this order in step with the query the command runs, since with positional
			' placeholders ADO matches parameters by position and not by name.
			.Parameters.Append(.CreateParameter("lngFKCompany:",  ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjCompanyTwoWeek.FKCompany))
			.Parameters.Append(.CreateParameter("lngWeekNumber:",  ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjCompanyTwoWeek.WeekNumber))
			' Size 0 is passed for the integer and date parameters because these are fixed-length
			' ADO types, whose size is taken from the type itself.
			.Parameters.Append(.CreateParameter("dtmWeekStartDate:",  ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjCompanyTwoWeek.WeekStartDate))
			.Parameters.Append(.CreateParameter("dtmWeekEndDate:",  ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjCompanyTwoWeek.WeekEndDate))
			.Parameters.Append(.CreateParameter("dtmPayDate:",  ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjCompanyTwoWeek.PayDate))
			' This parameter carries the prior-year period key exactly as the object holds it,
			' which may be -1 when the object was loaded by a routine that maps null keys to -1.
			.Parameters.Append(.CreateParameter("lngFKCompanyTwoWeekPreviousYear:",  ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjCompanyTwoWeek.FKCompanyTwoWeekPreviousYear))
		End With 
		
		AppendCompanyTwoWeekQueryParams = True
		
		Exit Function
		
ErrLabel: 
		With Err
			' Unlike the copy routine, this compares against the assembly name and keeps case. A
			' source that differs only in case keeps its original text.
			If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendCompanyTwoWeekQueryParams"
			' The error number comes from VB.Err while the source and description come from the
			' same Err object through With, and both refer to the current error.
			.Raise(VB.Err.Number, .Source,  .Description)
		End With 
	End Function
End Class
