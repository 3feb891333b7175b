' Turns ADO recordsets of year-end rows into typed collections (clsEYUs, clsEYUNIs), and appends
' an clsEYUNI's values to an ADO command as input parameters. Each copy function walks the
' caller's recordset from the first row to EOF. For every row it adds a new item to a fresh
' collection and fills it column by column, replacing database nulls with -1 for key columns, 0
' for amounts and an empty string for text. The collection is passed back through the ByRef
' argument. The Boolean result only reports whether any rows were present.
Imports GALNETECDA
Imports GalneRen

Partial Public Class clsQTACBL

#Region "Private Methods"

	''' <summary>
	''' Returns False for an empty recordset, but rcol still receives a new, empty clsEYUs. Callers
	''' can therefore iterate rcol without a Nothing check whenever the function returns normally.
	''' </summary>
	Private Function CopyRstToCollForEYU(ByRef rst As ADODB.Recordset _
			, ByRef rcol As clsEYUs) As Boolean

		On Error GoTo PROC_ERR

		Dim objEYUs As clsEYUs
		Dim objEYU As clsEYU

		Dim rstTemp As ADODB.Recordset

		objEYUs = New clsEYUs
		objEYU = New clsEYU

		' This copies the reference, not the data, so MoveFirst and MoveNext below move the
		' caller's cursor. After a successful call the caller's recordset is left at EOF.
		rstTemp = rst

		' An empty recordset has BOF True, so the loop is skipped entirely. BOF is False here for
		' any recordset with rows, even if the caller had already moved past the first row,
		' because MoveFirst rewinds it.
		If rstTemp.BOF = False Then

			rstTemp.MoveFirst()

			Do While rstTemp.EOF = False
				' Each row gets its own item from the collection's Add. The assignments that
				' follow fill that returned item in place.
				objEYU = objEYUs.Add("")

				' Null key columns become -1 rather than 0. For example, a row with a null
				' lngFKRTILog gives FKRTILog = -1, while a null dblTaxPaid on the same row gives
				' TaxPaid = 0.
				If IsDBNull(rstTemp.Fields("lngPKEYU").Value) Then
					objEYU.PKEYU = -1
				Else
					objEYU.PKEYU = rstTemp.Fields("lngPKEYU").Value
				End If

				If IsDBNull(rstTemp.Fields("lngFKEmployee").Value) Then
					objEYU.FKEmployee = -1
				Else
					objEYU.FKEmployee = rstTemp.Fields("lngFKEmployee").Value
				End If

				If IsDBNull(rstTemp.Fields("lngFKLUTaxYear").Value) Then
					objEYU.FKLUTaxYear = -1
				Else
					objEYU.FKLUTaxYear = rstTemp.Fields("lngFKLUTaxYear").Value
				End If

				If IsDBNull(rstTemp.Fields("lngFKRTILog").Value) Then
					objEYU.FKRTILog = -1
				Else
					objEYU.FKRTILog = rstTemp.Fields("lngFKRTILog").Value
				End If

				If IsDBNull(rstTemp.Fields("dblTaxableGross").Value) Then
					objEYU.TaxableGross = 0
				Else
					objEYU.TaxableGross = rstTemp.Fields("dblTaxableGross").Value
				End If

				If IsDBNull(rstTemp.Fields("dblTaxPaid").Value) Then
					objEYU.TaxPaid = 0
				Else
					objEYU.TaxPaid = rstTemp.Fields("dblTaxPaid").Value
				End If

				If IsDBNull(rstTemp.Fields("dblStudentLoan").Value) Then
					objEYU.StudentLoan = 0
				Else
					objEYU.StudentLoan = rstTemp.Fields("dblStudentLoan").Value
				End If

				If IsDBNull(rstTemp.Fields("dblSSP").Value) Then
					objEYU.SSP = 0
				Else
					objEYU.SSP = rstTemp.Fields("dblSSP").Value
				End If

				If IsDBNull(rstTemp.Fields("dblSMP").Value) Then
					objEYU.SMP = 0
				Else
					objEYU.SMP = rstTemp.Fields("dblSMP").Value
				End If

				If IsDBNull(rstTemp.Fields("dblSAP").Value) Then
					objEYU.SAP = 0
				Else
					objEYU.SAP = rstTemp.Fields("dblSAP").Value
				End If

				If IsDBNull(rstTemp.Fields("dblOSPP").Value) Then
					objEYU.OSPP = 0
				Else
					objEYU.OSPP = rstTemp.Fields("dblOSPP").Value
				End If

				If IsDBNull(rstTemp.Fields("dblASPP").Value) Then
					objEYU.ASPP = 0
				Else
					objEYU.ASPP = rstTemp.Fields("dblASPP").Value
				End If

				' The text column maps null to an empty string, so TaxCode is never Nothing after
				' loading.
				If IsDBNull(rstTemp.Fields("strTaxCode").Value) Then
					objEYU.TaxCode = ""
				Else
					objEYU.TaxCode = rstTemp.Fields("strTaxCode").Value
				End If

				If IsDBNull(rstTemp.Fields("dblTriv1").Value) Then
					objEYU.Triv1 = 0
				Else
					objEYU.Triv1 = rstTemp.Fields("dblTriv1").Value
				End If

				If IsDBNull(rstTemp.Fields("dblTriv2").Value) Then
					objEYU.Triv2 = 0
				Else
					objEYU.Triv2 = rstTemp.Fields("dblTriv2").Value
				End If

				If IsDBNull(rstTemp.Fields("dblTriv3").Value) Then
					objEYU.Triv3 = 0
				Else
					objEYU.Triv3 = rstTemp.Fields("dblTriv3").Value
				End If

				If IsDBNull(rstTemp.Fields("dblSPP").Value) Then
					objEYU.SPP = 0
				Else
					objEYU.SPP = rstTemp.Fields("dblSPP").Value
				End If

				If IsDBNull(rstTemp.Fields("dblShPP").Value) Then
					objEYU.ShPP = 0
				Else
					objEYU.ShPP = rstTemp.Fields("dblShPP").Value
				End If

				If IsDBNull(rstTemp.Fields("dblEePenContsPaidUnderNPA").Value) Then
					objEYU.EePenContsPaidUnderNPA = 0
				Else
					objEYU.EePenContsPaidUnderNPA = rstTemp.Fields("dblEePenContsPaidUnderNPA").Value
				End If

				If IsDBNull(rstTemp.Fields("dblEePenContsNotPaidUnderNPA").Value) Then
					objEYU.EePenContsNotPaidUnderNPA = 0
				Else
					objEYU.EePenContsNotPaidUnderNPA = rstTemp.Fields("dblEePenContsNotPaidUnderNPA").Value
				End If

				' A null previous-year link is stored as -1, the same value used for the other
				' keys, so -1 means "no linked row".
				If IsDBNull(rstTemp.Fields("lngFKEYUPreviousYear").Value) Then
					objEYU.FKEYUPreviousYear = -1
				Else
					objEYU.FKEYUPreviousYear = rstTemp.Fields("lngFKEYUPreviousYear").Value
				End If

				If IsDBNull(rstTemp.Fields("dblBenefitsTaxedViaPayroll").Value) Then
					objEYU.BenefitsTaxedViaPayroll = 0
				Else
					objEYU.BenefitsTaxedViaPayroll = rstTemp.Fields("dblBenefitsTaxedViaPayroll").Value
				End If

				If IsDBNull(rstTemp.Fields("dblStudentLoanRecovered").Value) Then
					objEYU.StudentLoanRecovered = 0
				Else
					objEYU.StudentLoanRecovered = rstTemp.Fields("dblStudentLoanRecovered").Value
				End If

				If IsDBNull(rstTemp.Fields("dblTrivialCommutationPayment").Value) Then
					objEYU.TrivialCommutationPayment = 0
				Else
					objEYU.TrivialCommutationPayment = rstTemp.Fields("dblTrivialCommutationPayment").Value
				End If

				' MoveNext must stay as the last step in the loop. Without it EOF never becomes
				' True and the loop repeats the same row forever.
				rstTemp.MoveNext()

			Loop

			objEYU = Nothing

			CopyRstToCollForEYU = True

		Else
			CopyRstToCollForEYU = False
		End If

		rstTemp = Nothing

		' rcol is only assigned on this normal path. If an error other than 3265 is re-raised, the
		' caller's rcol keeps whatever it held before the call.
		rcol = objEYUs

		objEYU = Nothing
		objEYUs = Nothing

		Exit Function

PROC_ERR:
		' Error 3265 is ADO's item-not-found error. Resume Next continues with the statement after
		' the one that failed, so the affected property keeps its default and the rest of the row
		' is still read.
		If Err.Number = 3265 Then
			'Don't do anything - this is generally the result of maximum
			'recordlength being exceeded because of large note fields
			Resume Next
		End If

		' The source is renamed only when the error came from this application itself, compared
		' case-insensitively. Errors raised by ADO or other components keep their own source.
		If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
			Err.Source = "clsQTACBL.CopyRstToCollForEYU"
		End If


		' Re-raising hands the error to the caller with its original number and description. By
		' then the shared recordset cursor may be stopped part way through the rows.
		Err.Raise(Err.Number, Err.Source, Err.Description)

		Exit Function
	End Function

	''' <summary>
	''' Appends twelve input parameters in a fixed order: the keys as adInteger, the amounts as
	''' adCurrency and SCON as a 9-character adVarChar. The command text must use its placeholders
	''' in this same order. The function returns True on success and raises on any failure, so it
	''' never returns False.
	''' </summary>
	Private Function AppendEYUNIQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjEYUNI As clsEYUNI) As Boolean
		On Error GoTo PROC_ERR

		With rcmdTorteTec
			.Parameters.Append(.CreateParameter("lngFKEYU:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjEYUNI.FKEYU))
			.Parameters.Append(.CreateParameter("lngFKLUNICode:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjEYUNI.FKLUNICode))
			.Parameters.Append(.CreateParameter("dblUptoLEL:", ADODB.DataTypeEnum.adCurrency, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjEYUNI.UptoLEL))
			.Parameters.Append(.CreateParameter("dblLELtoPT:", ADODB.DataTypeEnum.adCurrency, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjEYUNI.LELtoPT))
			.Parameters.Append(.CreateParameter("dblPTtoUAP:", ADODB.DataTypeEnum.adCurrency, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjEYUNI.PTtoUAP))
			.Parameters.Append(.CreateParameter("dblUAPtoUEL:", ADODB.DataTypeEnum.adCurrency, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjEYUNI.UAPtoUEL))
			.Parameters.Append(.CreateParameter("dblEmployeeNI:", ADODB.DataTypeEnum.adCurrency, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjEYUNI.EmployeeNI))
			.Parameters.Append(.CreateParameter("dblEmployerNI:", ADODB.DataTypeEnum.adCurrency, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjEYUNI.EmployerNI))
			' A Nothing SCON is replaced with an empty string on the caller's own object, because
			' vobjEYUNI is a reference. The parameter therefore always receives a string.
			If vobjEYUNI.SCON Is Nothing Then vobjEYUNI.SCON = ""
			.Parameters.Append(.CreateParameter("strSCON:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 9, vobjEYUNI.SCON))
			.Parameters.Append(.CreateParameter("dblGrossEarningsForNICs:", ADODB.DataTypeEnum.adCurrency, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjEYUNI.GrossEarningsForNICs))
			.Parameters.Append(.CreateParameter("dblPTtoUEL:", ADODB.DataTypeEnum.adCurrency, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjEYUNI.PTtoUEL))
			.Parameters.Append(.CreateParameter("lngFKEYUNIPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjEYUNI.FKEYUNIPreviousYear))
		End With

		' Return leaves before the PROC_ERR label, so the error handler runs only when an Append
		' or CreateParameter call fails.
		Return True

PROC_ERR:
		' This check compares the source with the assembly name and is case-sensitive. The copy
		' functions instead compare with the application title in upper case.
		If Err.Source = My.Application.Info.AssemblyName Then
			Err.Source = "clsQTACBL.AppendEYUNIQueryParams"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		Exit Function
	End Function

	''' <summary>
	''' Works the same way as CopyRstToCollForEYU, but for NI rows. It returns False and an empty
	''' clsEYUNIs when the recordset has no rows.
	''' </summary>
	Private Function CopyRstToCollForEYUNI(ByRef rst As ADODB.Recordset _
			, ByRef rcol As clsEYUNIs) As Boolean

		On Error GoTo PROC_ERR

		Dim objEYUNIs As clsEYUNIs
		Dim objEYUNI As clsEYUNI

		Dim rstTemp As ADODB.Recordset

		objEYUNIs = New clsEYUNIs
		objEYUNI = New clsEYUNI

		rstTemp = rst

		If rstTemp.BOF = False Then

			rstTemp.MoveFirst()

			Do While rstTemp.EOF = False
				objEYUNI = objEYUNIs.Add("")

				' Keys default to -1 and amounts to 0. A row with a null dblEmployerNI but a
				' present lngFKEYU keeps its key and gets EmployerNI = 0.
				If IsDBNull(rstTemp.Fields("lngPKEYUNI").Value) Then
					objEYUNI.PKEYUNI = -1
				Else
					objEYUNI.PKEYUNI = rstTemp.Fields("lngPKEYUNI").Value
				End If

				If IsDBNull(rstTemp.Fields("lngFKEYU").Value) Then
					objEYUNI.FKEYU = -1
				Else
					objEYUNI.FKEYU = rstTemp.Fields("lngFKEYU").Value
				End If

				If IsDBNull(rstTemp.Fields("lngFKLUNICode").Value) Then
					objEYUNI.FKLUNICode = -1
				Else
					objEYUNI.FKLUNICode = rstTemp.Fields("lngFKLUNICode").Value
				End If

				If IsDBNull(rstTemp.Fields("dblUptoLEL").Value) Then
					objEYUNI.UptoLEL = 0
				Else
					objEYUNI.UptoLEL = rstTemp.Fields("dblUptoLEL").Value
				End If

				If IsDBNull(rstTemp.Fields("dblLELtoPT").Value) Then
					objEYUNI.LELtoPT = 0
				Else
					objEYUNI.LELtoPT = rstTemp.Fields("dblLELtoPT").Value
				End If

				If IsDBNull(rstTemp.Fields("dblPTtoUAP").Value) Then
					objEYUNI.PTtoUAP = 0
				Else
					objEYUNI.PTtoUAP = rstTemp.Fields("dblPTtoUAP").Value
				End If

				If IsDBNull(rstTemp.Fields("dblUAPtoUEL").Value) Then
					objEYUNI.UAPtoUEL = 0
				Else
					objEYUNI.UAPtoUEL = rstTemp.Fields("dblUAPtoUEL").Value
				End If

				If IsDBNull(rstTemp.Fields("dblEmployeeNI").Value) Then
					objEYUNI.EmployeeNI = 0
				Else
					objEYUNI.EmployeeNI = rstTemp.Fields("dblEmployeeNI").Value
				End If

				If IsDBNull(rstTemp.Fields("dblEmployerNI").Value) Then
					objEYUNI.EmployerNI = 0
				Else
					objEYUNI.EmployerNI = rstTemp.Fields("dblEmployerNI").Value
				End If

				' SCON loads as an empty string rather than Nothing, matching what
				' AppendEYUNIQueryParams sends. A loaded item can therefore be written back
				' without a null.
				If IsDBNull(rstTemp.Fields("strSCON").Value) Then
					objEYUNI.SCON = ""
				Else
					objEYUNI.SCON = rstTemp.Fields("strSCON").Value
				End If

				If IsDBNull(rstTemp.Fields("dblGrossEarningsForNICs").Value) Then
					objEYUNI.GrossEarningsForNICs = 0
				Else
					objEYUNI.GrossEarningsForNICs = rstTemp.Fields("dblGrossEarningsForNICs").Value
				End If

				If IsDBNull(rstTemp.Fields("dblPTtoUEL").Value) Then
					objEYUNI.PTtoUEL = 0
				Else
					objEYUNI.PTtoUEL = rstTemp.Fields("dblPTtoUEL").Value
				End If

				' -1 marks an NI row with no previous-year link, the same convention used for
				' FKEYUPreviousYear.
				If IsDBNull(rstTemp.Fields("lngFKEYUNIPreviousYear").Value) Then
					objEYUNI.FKEYUNIPreviousYear = -1
				Else
					objEYUNI.FKEYUNIPreviousYear = rstTemp.Fields("lngFKEYUNIPreviousYear").Value
				End If

				' This advances the caller's shared cursor as well. Removing it would leave the
				' loop stuck on one row.
				rstTemp.MoveNext()

			Loop

			objEYUNI = Nothing

			CopyRstToCollForEYUNI = True

		Else
			CopyRstToCollForEYUNI = False
		End If

		rstTemp = Nothing

		' The filled or empty collection is handed back only on the normal exit path, not when an
		' error is re-raised.
		rcol = objEYUNIs

		objEYUNI = Nothing
		objEYUNIs = Nothing

		Exit Function

PROC_ERR:
		' A missing column is skipped in the same way as in CopyRstToCollForEYU, leaving that
		' property at its default.
		If Err.Number = 3265 Then
			'Don't do anything - this is generally the result of maximum
			'recordlength being exceeded because of large note fields
			Resume Next
		End If

		' Only errors whose source is this application are relabelled with this function's name
		' before being re-raised.
		If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
			Err.Source = "clsQTACBL.CopyRstToCollForEYUNI"
		End If


		Err.Raise(Err.Number, Err.Source, Err.Description)

		Exit Function
	End Function
#End Region

End Class
