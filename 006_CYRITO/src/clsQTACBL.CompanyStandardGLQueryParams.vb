' Copies a company's standard general-ledger account keys from a clsCompanyStandardGL object onto
' an ADODB command as a fixed sequence of integer input parameters, so the command can run a query
' that stores or filters those keys. The caller supplies the command and the object and gets True
' back once every parameter is added. Any failure is raised again to the caller, tagged with this
' method's name, rather than reported as False.
Imports ADODB
Imports ADODB.DataTypeEnum
Imports ADODB.ParameterDirectionEnum


Partial Public Class clsQTACBL

#Region " Parameter Append Functions "

	''' <summary>
	''' Adds the parameters after any the command already holds, so a second call on the same
	''' command appends a duplicate set. ADO binds parameters by position unless NamedParameters is
	''' set, so the order of the appends below must match the order of the placeholders in the
	''' command text.
	''' </summary>
	Private Function AppendCompanyStandardGLQueryParams(ByRef rcmdTorteTec As ADODB.Command, _
			vobjCompanyStandardGL As clsCompanyStandardGL) As Boolean
	
		' From here on, any runtime error, such as a property read on the object failing, jumps to
		' the handler at the end, and the command may be left with only some of its parameters
		' added.
		On Error GoTo AppendCompanyStandardGLQueryParams_Error
	
		' Every parameter is adInteger and input-only, so no size argument is given. adInteger is
		' fixed-length, and each value is read from the object when the call runs.
		With rcmdTorteTec
			' The company key comes first, so the first placeholder in the command text must take
			' it.
			.Parameters.Append(.CreateParameter("lngFKCompany:", adInteger, adParamInput, , vobjCompanyStandardGL.FKCompany))
			.Parameters.Append(.CreateParameter("lngFKBS_TaxPaid:", adInteger, adParamInput, , vobjCompanyStandardGL.FKBS_TaxPaid))
			' The BS-prefixed keys run without a break from here to the loan-deductions entry, and
			' their placeholders must follow in this same order.
			.Parameters.Append(.CreateParameter("lngFKBS_NetEmployeeNI:", adInteger, adParamInput, , vobjCompanyStandardGL.FKBS_NetEmployeeNI))
			.Parameters.Append(.CreateParameter("lngFKBS_NetEmployerNI:", adInteger, adParamInput, , vobjCompanyStandardGL.FKBS_NetEmployerNI))
			.Parameters.Append(.CreateParameter("lngFKBS_EmployeePension:", adInteger, adParamInput, , vobjCompanyStandardGL.FKBS_EmployeePension))
			.Parameters.Append(.CreateParameter("lngFKBS_EmployerPension:", adInteger, adParamInput, , vobjCompanyStandardGL.FKBS_EmployerPension))
			.Parameters.Append(.CreateParameter("lngFKBS_StudentLoan:", adInteger, adParamInput, , vobjCompanyStandardGL.FKBS_StudentLoan))
			.Parameters.Append(.CreateParameter("lngFKBS_NetPay:", adInteger, adParamInput, , vobjCompanyStandardGL.FKBS_NetPay))
			.Parameters.Append(.CreateParameter("lngFKBS_SSPRecovery:", adInteger, adParamInput, , vobjCompanyStandardGL.FKBS_SSPRecovery))
			.Parameters.Append(.CreateParameter("lngFKBS_SMPRecovery:", adInteger, adParamInput, , vobjCompanyStandardGL.FKBS_SMPRecovery))
			.Parameters.Append(.CreateParameter("lngFKBS_SMPCompensation:", adInteger, adParamInput, , vobjCompanyStandardGL.FKBS_SMPCompensation))
			.Parameters.Append(.CreateParameter("lngFKBS_SAPRecovery:", adInteger, adParamInput, , vobjCompanyStandardGL.FKBS_SAPRecovery))
			.Parameters.Append(.CreateParameter("lngFKBS_SAPCompensation:", adInteger, adParamInput, , vobjCompanyStandardGL.FKBS_SAPCompensation))
			.Parameters.Append(.CreateParameter("lngFKBS_SPPRecovery:", adInteger, adParamInput, , vobjCompanyStandardGL.FKBS_SPPRecovery))
			.Parameters.Append(.CreateParameter("lngFKBS_SPPCompensation:", adInteger, adParamInput, , vobjCompanyStandardGL.FKBS_SPPCompensation))
			.Parameters.Append(.CreateParameter("lngFKBS_ASPRecovery:", adInteger, adParamInput, , vobjCompanyStandardGL.FKBS_ASPRecovery))
			.Parameters.Append(.CreateParameter("lngFKBS_ASPCompensation:", adInteger, adParamInput, , vobjCompanyStandardGL.FKBS_ASPCompensation))
			.Parameters.Append(.CreateParameter("lngFKBS_AEODeductions:", adInteger, adParamInput, , vobjCompanyStandardGL.FKBS_AEODeductions))
			.Parameters.Append(.CreateParameter("lngFKBS_LoanDeductions:", adInteger, adParamInput, , vobjCompanyStandardGL.FKBS_LoanDeductions))
			' The PL-prefixed keys start here, directly after the last BS key, and keep the order
			' listed below.
			.Parameters.Append(.CreateParameter("lngFKPL_BasicPay:", adInteger, adParamInput, , vobjCompanyStandardGL.FKPL_BasicPay))
			.Parameters.Append(.CreateParameter("lngFKPL_TotalGrossPay:", adInteger, adParamInput, , vobjCompanyStandardGL.FKPL_TotalGrossPay))
			.Parameters.Append(.CreateParameter("lngFKPL_EmployerPension:", adInteger, adParamInput, , vobjCompanyStandardGL.FKPL_EmployerPension))
			.Parameters.Append(.CreateParameter("lngFKPL_NetEmployerNI:", adInteger, adParamInput, , vobjCompanyStandardGL.FKPL_NetEmployerNI))
			.Parameters.Append(.CreateParameter("lngFKPL_AEOAdminCharges:", adInteger, adParamInput, , vobjCompanyStandardGL.FKPL_AEOAdminCharges))
			.Parameters.Append(.CreateParameter("lngFKPL_SSPPaid:", adInteger, adParamInput, , vobjCompanyStandardGL.FKPL_SSPPaid))
			.Parameters.Append(.CreateParameter("lngFKPL_SMPPaid:", adInteger, adParamInput, , vobjCompanyStandardGL.FKPL_SMPPaid))
			.Parameters.Append(.CreateParameter("lngFKPL_SAPPaid:", adInteger, adParamInput, , vobjCompanyStandardGL.FKPL_SAPPaid))
			.Parameters.Append(.CreateParameter("lngFKPL_SPPPaid:", adInteger, adParamInput, , vobjCompanyStandardGL.FKPL_SPPPaid))
			.Parameters.Append(.CreateParameter("lngFKPL_ASPPaid:", adInteger, adParamInput, , vobjCompanyStandardGL.FKPL_ASPPaid))
			.Parameters.Append(.CreateParameter("lngFKPL_SSPRecovery:", adInteger, adParamInput, , vobjCompanyStandardGL.FKPL_SSPRecovery))
			.Parameters.Append(.CreateParameter("lngFKPL_SMPRecovery:", adInteger, adParamInput, , vobjCompanyStandardGL.FKPL_SMPRecovery))
			.Parameters.Append(.CreateParameter("lngFKPL_SMPCompensation:", adInteger, adParamInput, , vobjCompanyStandardGL.FKPL_SMPCompensation))
			.Parameters.Append(.CreateParameter("lngFKPL_SAPRecovery:", adInteger, adParamInput, , vobjCompanyStandardGL.FKPL_SAPRecovery))
			.Parameters.Append(.CreateParameter("lngFKPL_SAPCompensation:", adInteger, adParamInput, , vobjCompanyStandardGL.FKPL_SAPCompensation))
			.Parameters.Append(.CreateParameter("lngFKPL_SPPRecovery:", adInteger, adParamInput, , vobjCompanyStandardGL.FKPL_SPPRecovery))
			.Parameters.Append(.CreateParameter("lngFKPL_SPPCompensation:", adInteger, adParamInput, , vobjCompanyStandardGL.FKPL_SPPCompensation))
			.Parameters.Append(.CreateParameter("lngFKPL_ASPRecovery:", adInteger, adParamInput, , vobjCompanyStandardGL.FKPL_ASPRecovery))
			.Parameters.Append(.CreateParameter("lngFKPL_ASPCompensation:", adInteger, adParamInput, , vobjCompanyStandardGL.FKPL_ASPCompensation))
			' The name stands as written, without the underscore the other PL entries have. Only
			' its position counts when binding is by position.
			.Parameters.Append(.CreateParameter("lngFKPLSalarayExchange:", adInteger, adParamInput, , vobjCompanyStandardGL.FKPLSalarayExchange))
			' ShPPs
			.Parameters.Append(rcmdTorteTec.CreateParameter("lngFKBS_ShPPRecovery:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyStandardGL.FKBS_ShPPRecovery))
			.Parameters.Append(rcmdTorteTec.CreateParameter("lngFKBS_ShPPCompensation:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyStandardGL.FKBS_ShPPCompensation))
			.Parameters.Append(rcmdTorteTec.CreateParameter("lngFKPL_ShPPRecovery:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyStandardGL.FKPL_ShPPRecovery))
			.Parameters.Append(rcmdTorteTec.CreateParameter("lngFKPL_ShPPCompensation:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyStandardGL.FKPL_ShPPCompensation))
			.Parameters.Append(rcmdTorteTec.CreateParameter("lngFKPL_ShPPPaid:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyStandardGL.FKPL_ShPPPaid))
			' The previous-year key is appended last, so the query's final placeholder must expect
			' it.
			.Parameters.Append(.CreateParameter("lngFKCompanyStandardGLPreviousYear:", adInteger, adParamInput, , vobjCompanyStandardGL.FKCompanyStandardGLPreviousYear))
		End With
	
		' The function only gets here once every Append has succeeded, so True means the full set
		' is on the command.
		AppendCompanyStandardGLQueryParams = True
	
		' Exit Function stops execution from falling into the error handler below.
		Exit Function

AppendCompanyStandardGLQueryParams_Error: 

		With Err()
			' A Source equal to the assembly name is swapped for the qualified method name. A more
			' specific Source set by deeper code is kept.
			If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendCompanyStandardGLQueryParams"
			' Raises the error again with its original number and description, so the caller
			' receives an error instead of a False result.
			.Raise(.Number, .Source, .Description)
		End With
	
	End Function


#End Region

End Class
