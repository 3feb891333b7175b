Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports GalneRen
Imports GALNETECDA
Partial Public Class clsQTACBL

	Public Function TorteTecSelectCompanyCountByDate(ByVal vblnQPayMode As Boolean, ByVal vlngFKLUPayFrequency As Integer, ByVal vblnClosed As Boolean, ByVal vlngCurrentSection As Integer, ByVal vdtmStartDate As Date, ByVal vdtmEndDate As Date, ByVal vstrPayFrequency As String) As Integer

		On Error GoTo ErrLabel

		Dim lcmdTorteTec As Command
		Dim lngCount As Integer
		Dim lblnOK As Boolean
		Dim lstrSQL As String
		Dim lrstTorteTec As Recordset
		Dim lstrWhere As String

		lcmdTorteTec = New ADODB.Command
		lcmdTorteTec.CommandTimeout = Me.TimeDelay

		With lcmdTorteTec
			.ActiveConnection = mcnnTorteTec
			.CommandType = ADODB.CommandTypeEnum.adCmdText

			If vblnClosed Then
				lstrWhere = " <> " & CStr(3)
			Else
				lstrWhere = " = " & CStr(3)
			End If

			lstrSQL = "SELECT DISTINCT tblCompany.lngPKCompany " & _
				" FROM         tblCompany INNER JOIN tblEmployee ON tblCompany.lngPKCompany = tblEmployee.lngFKCompany " & _
				"INNER JOIN tblCompanyMonth ON tblCompany.lngPKCompany = tblCompanyMonth.lngFKCompany " & _
				" WHERE tblEmployee.lngFKLUPayFrequency= " & vlngFKLUPayFrequency & _
				" AND (tblEmployee.lngLastPayStatus " & lstrWhere & " or tblEmployee.lngLastPayStatus = 0 ) " & _
				"AND tblCompany.lngFKSection = " & vlngCurrentSection & _
				" and tblCompanyMonth.dtmPayDate >=  '" & Format(vdtmStartDate, "MM/dd/yyyy") & "' " & _
				"and tblCompanyMonth.dtmPayDate <=   '" & Format(vdtmEndDate, "MM/dd/yyyy") & "'"

			If vblnQPayMode Then
				lstrSQL = lstrSQL & " AND tblEmployee.blnQPayMode = 1"
			Else
				lstrSQL = lstrSQL & " AND tblEmployee.blnQPayMode = 0"
			End If
			'if payfrequency is quarterly then add 3,6,9,12
			'if payfrequency is half-yearly then add 6,12
			'if payfrequency is yearly then add 12

			If vstrPayFrequency = "Quarterly" Then
				lstrSQL = lstrSQL & " AND (tblCompanyMonth.lngMonthNumber = 3 or tblCompanyMonth.lngMonthNumber = 6 or " & _
				" tblCompanyMonth.lngMonthNumber = 9 or tblCompanyMonth.lngMonthNumber = 12) "
			ElseIf vstrPayFrequency = "Half-Yearly" Then
				lstrSQL = lstrSQL & " AND (tblCompanyMonth.lngMonthNumber = 6 or tblCompanyMonth.lngMonthNumber = 12) "
			ElseIf vstrPayFrequency = "Annual" Then
				lstrSQL = lstrSQL & " AND tblCompanyMonth.lngMonthNumber = 12 "
			End If

			.CommandText = lstrSQL
		End With

		lrstTorteTec = New ADODB.Recordset

		lblnOK = mobjQtacDA.QtacGetRecordset(lcmdTorteTec, lrstTorteTec, 1)
		lcmdTorteTec = Nothing

		If Not (lrstTorteTec.EOF And lrstTorteTec.BOF) Then
			lrstTorteTec.MoveFirst()

			Do While Not lrstTorteTec.EOF

				lngCount = lngCount + 1

				lrstTorteTec.MoveNext()

			Loop
		Else
			lngCount = 0
		End If

		If lrstTorteTec.State <> ADODB.ObjectStateEnum.adStateClosed Then lrstTorteTec.Close()
		lrstTorteTec = Nothing

		TorteTecSelectCompanyCountByDate = lngCount

Exit_Function:

		Exit Function

ErrLabel:
		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecSelectCompanyCountByDate"
			End If
			If lrstTorteTec IsNot Nothing AndAlso lrstTorteTec.State <> ADODB.ObjectStateEnum.adStateClosed Then lrstTorteTec.Close()
			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function


	Public Function TorteTecUpatePrintedReportsFlags(ByVal vstrSQLWhere As String, ByVal vblnFlag As Boolean, ByVal vstrFieldToUpdate As String, ByRef rlngRecordsAffected As Integer) As Boolean
		'build the tblCompany and employee filters as usual, but update the specified
		'field in the reporting table, for the specified tblCompany / employee criteria.

		Dim lcmdTorteTec As ADODB.Command
		Dim lblnOK As Boolean
		Dim lrstTorteTec As Recordset
		Dim lstrFlagValue As String
		Dim lstrUpdate As String = ""

		On Error GoTo ErrLabel

		lcmdTorteTec = New ADODB.Command
		lcmdTorteTec.CommandTimeout = Me.TimeDelay

		With lcmdTorteTec
			.ActiveConnection = mcnnTorteTec
			.CommandType = ADODB.CommandTypeEnum.adCmdText

			If vblnFlag Then
				lstrFlagValue = "= 1"
			Else
				lstrFlagValue = "= 0"
			End If

			Select Case vstrFieldToUpdate

				Case "tblPay.blnPayslipPrinted"

					lstrUpdate = "UPDATE qryViewPayslipPrinted" & _
					" SET qryViewPayslipPrinted.blnPayslipPrinted" & lstrFlagValue

					vstrSQLWhere = VB.Replace(vstrSQLWhere, "tblCompany", "qryViewPayslipPrinted")
					vstrSQLWhere = VB.Replace(vstrSQLWhere, "tblEmployee", "qryViewPayslipPrinted")
					vstrSQLWhere = VB.Replace(vstrSQLWhere, "tblPay", "qryViewPayslipPrinted")
					vstrSQLWhere = VB.Replace(vstrSQLWhere, "tblpay", "qryViewPayslipPrinted")
					vstrSQLWhere = VB.Replace(vstrSQLWhere, "tblLUPayFrequency", "qryViewPayslipPrinted")
					vstrSQLWhere = VB.Replace(vstrSQLWhere, "tblLUPayrollStatus", "qryViewPayslipPrinted")

				Case "tblPay.blnP45Printed"

					lstrUpdate = "UPDATE qryViewP45Printed" & _
					" SET qryViewP45Printed.blnP45Printed " & lstrFlagValue

					vstrSQLWhere = VB.Replace(vstrSQLWhere, "tblCompany", "qryViewP45Printed")
					vstrSQLWhere = VB.Replace(vstrSQLWhere, "tblEmployee", "qryViewP45Printed")
					vstrSQLWhere = VB.Replace(vstrSQLWhere, "tblPay", "qryViewP45Printed")
					vstrSQLWhere = VB.Replace(vstrSQLWhere, "tblLUPayFrequency", "qryViewP45Printed")
					vstrSQLWhere = VB.Replace(vstrSQLWhere, "tblLUPayrollStatus", "qryViewP45Printed")

				Case "tblEmployee.blnP14P60Printed"

					lstrUpdate = "UPDATE qryViewP14P60Printed" & _
					" SET qryViewP14P60Printed.blnP14P60Printed " & lstrFlagValue

					vstrSQLWhere = VB.Replace(vstrSQLWhere, "tblCompany", "qryViewP14P60Printed")
					vstrSQLWhere = VB.Replace(vstrSQLWhere, "tblEmployee", "qryViewP14P60Printed")
					vstrSQLWhere = VB.Replace(vstrSQLWhere, UCase("tblPay"), "qryViewP14P60Printed")
					vstrSQLWhere = VB.Replace(vstrSQLWhere, "tblLUPayFrequency", "qryViewP14P60Printed")
					vstrSQLWhere = VB.Replace(vstrSQLWhere, "tblLUPayrollStatus", "qryViewP14P60Printed")
					vstrSQLWhere = VB.Replace(vstrSQLWhere, "tblPay", "qryViewP14P60Printed")
			End Select

			lstrUpdate = lstrUpdate & " " & vstrSQLWhere

			.CommandText = lstrUpdate
		End With

		lrstTorteTec = New ADODB.Recordset

		lblnOK = mobjQtacDA.QtacExecuteCommand(lcmdTorteTec, rlngRecordsAffected, "")
		lcmdTorteTec = Nothing
		lrstTorteTec = Nothing

		If rlngRecordsAffected = 0 Then
			lblnOK = False
		End If

Exit_Function:

		TorteTecUpatePrintedReportsFlags = lblnOK

		Exit Function

ErrLabel:
		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecUpatePrintedReportsFlags"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function


	Public Function TorteTecSelectDuplicateNICountForCompany(ByVal vlngFKCompany As Integer) As Integer
		' uses qrySelectDuplicateNICountForCompany

		Dim lcmdTorteTec As Command
		Dim lngCount As Integer
		Dim lblnOK As Boolean
		Dim lrstTorteTec As Recordset

		On Error GoTo ErrLabel

		lcmdTorteTec = New ADODB.Command
		lcmdTorteTec.CommandTimeout = Me.TimeDelay

		lrstTorteTec = New ADODB.Recordset

		With lrstTorteTec
			.CursorLocation = Me.CursorLocationProperty
			.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
			.LockType = ADODB.LockTypeEnum.adLockReadOnly
		End With

		With lcmdTorteTec
			.ActiveConnection = mcnnTorteTec
			.CommandText = "qrySelectDuplicateNICountForCompany"
			.CommandType = ADODB.CommandTypeEnum.adCmdStoredProc

			.Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngFKCompany))

		End With

		lblnOK = mobjQtacDA.QtacGetRecordset(lcmdTorteTec, lrstTorteTec, 1)

		If Not lrstTorteTec.EOF And Not lrstTorteTec.BOF Then
			lrstTorteTec.MoveFirst()

			Do While Not lrstTorteTec.EOF

				lngCount = lngCount + 1

				lrstTorteTec.MoveNext()

			Loop
		Else
			lngCount = 0
		End If

		lrstTorteTec = Nothing
		lcmdTorteTec = Nothing

		TorteTecSelectDuplicateNICountForCompany = lngCount

Exit_Function:

		Exit Function

ErrLabel:
		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecSelectDuplicateNICountForCompany"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	Public Function TorteTecSelectSubcontractorsPayments(ByVal vlngPKEmployee As Integer, ByVal vstrSQLWhere As String, ByRef rdblTax As Double, ByRef rdblGrossPay As Double) As Boolean

		Dim lcmdTorteTec As Command
		Dim lblnOK As Boolean
		Dim lstrSQL As String
		Dim lrstTorteTec As Recordset

		Dim ldblTax As Double
		Dim ldblGrossPay As Double

		On Error GoTo ErrLabel

		lrstTorteTec = New ADODB.Recordset

		With lrstTorteTec
			.CursorLocation = Me.CursorLocationProperty
			.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
			.LockType = ADODB.LockTypeEnum.adLockReadOnly
		End With

		lcmdTorteTec = New ADODB.Command
		lcmdTorteTec.CommandTimeout = Me.TimeDelay

		With lcmdTorteTec
			.ActiveConnection = mcnnTorteTec
			.CommandType = ADODB.CommandTypeEnum.adCmdText

			lstrSQL = "SELECT tblEmployee.lngPKEmployee, tblEmployee.strCurTaxCode, tblLUPayFrequency.strPayFrequency, " & _
          "tblPay.dtmPayDate, tblPay.lngPayWM, tblPay.lngPayStatus, tblEmployee.blnQPayMode, tblPay.dblTax, tblPay.dblGrossPay, " & _
          "tblEmployee.lngLastPayWM " & _
					"FROM tblEmployee INNER JOIN (tblLUPayFrequency INNER JOIN tblPay ON tblLUPayFrequency.lngPKLUPayFrequency = tblPay.lngFKLUPayFrequency) ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee " & _
          "Where tblPay.lngPayStatus = 3 And tblEmployee.blnQPayMode = 1 " & _
          "AND (tblEmployee.strCurTaxCode = 'CTI' Or tblEmployee.strCurTaxCode = 'CT0' or tblEmployee.strCurTaxCode = 'CT') " & _
          "AND tblEmployee.lngPKEmployee = " & vlngPKEmployee & vstrSQLWhere

			.CommandText = lstrSQL
		End With

		lblnOK = mobjQtacDA.QtacGetRecordset(lcmdTorteTec, lrstTorteTec, 1)

		If Not (lrstTorteTec.EOF And lrstTorteTec.BOF) Then
			lrstTorteTec.MoveFirst()

			Do While Not lrstTorteTec.EOF
                ldblTax += lrstTorteTec.Fields("dblTax").Value
                ldblGrossPay += lrstTorteTec.Fields("dblGrossPay").Value
                lrstTorteTec.MoveNext()

            Loop
		End If

		rdblTax = ldblTax
		rdblGrossPay = ldblGrossPay

		lcmdTorteTec = Nothing
		If lrstTorteTec.State <> ADODB.ObjectStateEnum.adStateClosed Then lrstTorteTec.Close()
		lrstTorteTec = Nothing

		TorteTecSelectSubcontractorsPayments = lblnOK

		Exit Function

ErrLabel:
		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecSelectSubcontractorsPayments"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	Public Function TorteTecSelectSubcontractorsMaterails(ByVal vlngPKEmployee As Integer, ByVal vstrSQLWhere As String) As Double

		Dim lcmdTorteTec As Command
		Dim lblnOK As Boolean
		Dim lstrSQL As String
		Dim lrstTorteTec As Recordset
		Dim ldblMat As Double

		On Error GoTo ErrLabel

		lrstTorteTec = New ADODB.Recordset

		With lrstTorteTec
			.CursorLocation = Me.CursorLocationProperty
			.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
			.LockType = ADODB.LockTypeEnum.adLockReadOnly
		End With

		lcmdTorteTec = New ADODB.Command
		lcmdTorteTec.CommandTimeout = Me.TimeDelay

		With lcmdTorteTec
			.ActiveConnection = mcnnTorteTec
			.CommandType = ADODB.CommandTypeEnum.adCmdText

            lstrSQL = "SELECT tblEmployee.lngPKEmployee, tblEmployee.strCurTaxCode, tblLUPayFrequency.strPayFrequency, tblEmployee.lngLastPayWM, tblPay.lngPayWM, tblPay.lngPayStatus, tblEmployee.blnQPayMode, tblAdditionDeduction.blnCISDedn, tblPayAdditionDeduction.blnCISDedn, Sum(tblPayAdditionDeduction.dblAmount) AS SumOfdblAmount " & _
                     ",tblPay.dtmPayDate " & _
                     "FROM tblEmployee INNER JOIN ((tblLUPayFrequency INNER JOIN tblPay ON tblLUPayFrequency.lngPKLUPayFrequency = tblPay.lngFKLUPayFrequency) INNER JOIN (tblAdditionDeduction INNER JOIN tblPayAdditionDeduction ON tblAdditionDeduction.lngPKAdditionDeduction = tblPayAdditionDeduction.lngFKAdditionDeduction) ON tblPay.lngPKPay = tblPayAdditionDeduction.lngFKPay) ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee " & _
          "GROUP BY tblEmployee.lngPKEmployee, tblEmployee.strCurTaxCode, tblLUPayFrequency.strPayFrequency, tblPay.dtmPayDate, tblPay.lngPayWM, tblPay.lngPayStatus, tblEmployee.blnQPayMode, tblAdditionDeduction.blnCISDedn, tblPayAdditionDeduction.blnCISDedn, tblEmployee.lngLastPayWM " & _
          "HAVING tblPay.lngPayStatus = 3 And tblEmployee.blnQPayMode = 1 AND tblPayAdditionDeduction.blnCISDedn=1 AND (tblEmployee.strCurTaxCode = 'CTI' Or tblEmployee.strCurTaxCode = 'CT0' or tblEmployee.strCurTaxCode = 'CT') " & _
          "AND tblEmployee.lngPKEmployee = " & vlngPKEmployee & vstrSQLWhere

			.CommandText = lstrSQL
		End With

		lblnOK = mobjQtacDA.QtacGetRecordset(lcmdTorteTec, lrstTorteTec, 1)


		If Not (lrstTorteTec.EOF And lrstTorteTec.BOF) Then
			lrstTorteTec.MoveFirst()

			Do While Not lrstTorteTec.EOF
                ldblMat += lrstTorteTec.Fields("SumOfdblAmount").Value
                lrstTorteTec.MoveNext()

            Loop
		End If

		lcmdTorteTec = Nothing
		If lrstTorteTec.State <> ADODB.ObjectStateEnum.adStateClosed Then lrstTorteTec.Close()
		lrstTorteTec = Nothing


		TorteTecSelectSubcontractorsMaterails = ldblMat

		Exit Function

ErrLabel:
		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecSelectSubcontractorsMaterails"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	Public Function TorteTecSelectCISNilReturn(ByVal vlngPKCompany As Integer, ByRef rcolEmployeeList As clsEmployeesForCompanys) As Integer

		Dim lcmdTorteTec As Command
		Dim lngCount As Integer
		Dim lstrSQL As String
		Dim lrstTorteTec As Recordset

		On Error GoTo ErrLabel

		lrstTorteTec = New ADODB.Recordset

		With lrstTorteTec
			.CursorLocation = Me.CursorLocationProperty
			.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
			.LockType = ADODB.LockTypeEnum.adLockReadOnly
		End With

		lcmdTorteTec = New ADODB.Command
		lcmdTorteTec.CommandTimeout = Me.TimeDelay

		With lcmdTorteTec
			.ActiveConnection = mcnnTorteTec
			.CommandType = ADODB.CommandTypeEnum.adCmdText

			lstrSQL = "SELECT tblEmployee.lngFKCompany ,tblEmployee.lngPKEmployee, tblEmployee.strStaffNo, tblEmployee.strSurname, tblEmployee.strForenames, tblEmployee.strCurTaxCode, tblEmployee.blnQPayMode, tblEmployee.lngLastPayWM, " & _
							"tblEmployee.strTradingName, tblEmployee.strPartnershipName, " & _
              "tblEmployee.blnSubcontractor " & _
              "FROM tblEmployee " & _
              "Where tblEmployee.blnQPayMode = 1 AND (tblEmployee.blnSubcontractor = 1) " & _
						"AND tblEmployee.lngFKCompany = " & vlngPKCompany
			lstrSQL = lstrSQL & " ORDER BY tblEmployee.strSurname, tblEmployee.strForenames;"
			.CommandText = lstrSQL
		End With

		If mobjQtacDA.QtacGetRecordset(lcmdTorteTec, lrstTorteTec, 1) Then
			CopyEmployeesForBatchRstToColl(lrstTorteTec, rcolEmployeeList)
		End If
		If Not (lrstTorteTec.EOF And lrstTorteTec.BOF) Then
			lrstTorteTec.MoveFirst()

			Do While Not lrstTorteTec.EOF

				lngCount = lngCount + 1

				lrstTorteTec.MoveNext()

			Loop
		Else
			lngCount = 0
		End If

		lcmdTorteTec = Nothing
		If lrstTorteTec.State <> ADODB.ObjectStateEnum.adStateClosed Then lrstTorteTec.Close()
		lrstTorteTec = Nothing

		TorteTecSelectCISNilReturn = lngCount

		Exit Function

ErrLabel:
		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecSelectCISNilReturn"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	Public Function TorteTecSelectSubContractorsForCompany(ByVal vlngPKCompany As Integer, ByRef rcolEmployeeList As clsEmployeesForCompanys, ByVal vstrSQLWhere As String) As Integer

		Dim lcmdTorteTec As Command
		Dim lngCount As Integer
		Dim lstrSQL As String
		Dim lrstTorteTec As Recordset


		On Error GoTo ErrLabel

		lrstTorteTec = New ADODB.Recordset

		With lrstTorteTec
			.CursorLocation = Me.CursorLocationProperty
			.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
			.LockType = ADODB.LockTypeEnum.adLockReadOnly
		End With

		lcmdTorteTec = New ADODB.Command
		lcmdTorteTec.CommandTimeout = Me.TimeDelay

		With lcmdTorteTec
			.ActiveConnection = mcnnTorteTec
			.CommandType = ADODB.CommandTypeEnum.adCmdText

            lstrSQL = "SELECT tblEmployee.lngFKCompany ,tblEmployee.lngPKEmployee, tblEmployee.strStaffNo, tblEmployee.strSurname, tblEmployee.strForenames, tblEmployee.strCurTaxCode, tblEmployee.strTradingName, tblEmployee.strPartnershipName, " & _
              "tblLUPayFrequency.strPayFrequency, tblPay.lngPayWM, tblPay.lngPayStatus, tblEmployee.blnQPayMode, tblEmployee.lngLastPayWM, tblEmployee.blnSubcontractor " & _
              "FROM tblLUPayFrequency INNER JOIN (tblEmployee  INNER JOIN tblPay ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee) ON tblLUPayFrequency.lngPKLUPayFrequency = tblPay.lngFKLUPayFrequency " & _
              "Where tblPay.lngPayStatus = 3 And tblEmployee.blnQPayMode = 1 AND tblEmployee.blnSubcontractor = 1 " & _
              "AND tblEmployee.lngFKCompany = " & vlngPKCompany & vstrSQLWhere
            lstrSQL = lstrSQL & " ORDER BY tblEmployee.lngPKEmployee;"

			.CommandText = lstrSQL
		End With

		If mobjQtacDA.QtacGetRecordset(lcmdTorteTec, lrstTorteTec, 1) Then
			CopyEmployeesForBatchRstToColl(lrstTorteTec, rcolEmployeeList)
		End If
		If Not (lrstTorteTec.EOF And lrstTorteTec.BOF) Then
			lrstTorteTec.MoveFirst()

			Do While Not lrstTorteTec.EOF

				lngCount = lngCount + 1

				lrstTorteTec.MoveNext()

			Loop
		Else
			lngCount = 0
		End If

		lcmdTorteTec = Nothing
		If lrstTorteTec.State <> ADODB.ObjectStateEnum.adStateClosed Then lrstTorteTec.Close()
		lrstTorteTec = Nothing

		TorteTecSelectSubContractorsForCompany = lngCount

		Exit Function

ErrLabel:
		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecSelectSubContractorsForCompany"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	Public Function TorteTecPurgeReportImportAnomalies(ByVal vlngPKUser As Integer, ByRef rlngRecordsAffected As Integer) As Boolean

		Dim lcmdTorteTec As Command
		Dim lblnOK As Boolean
		Dim lstrSQL As String

		On Error GoTo ErrLabel

		lcmdTorteTec = New ADODB.Command
		lcmdTorteTec.CommandTimeout = Me.TimeDelay

		With lcmdTorteTec
			.ActiveConnection = mcnnTorteTec
			.CommandType = ADODB.CommandTypeEnum.adCmdText

			lstrSQL = "DELETE FROM TBLREPORTIMPORTANOMALY " & _
						"Where lngFKUser = " & CStr(vlngPKUser)

			.CommandText = lstrSQL
		End With

		lblnOK = mobjQtacDA.QtacExecuteCommand(lcmdTorteTec, rlngRecordsAffected, "")

		lcmdTorteTec = Nothing

		If rlngRecordsAffected > 0 Then
			lblnOK = True
		End If

Exit_Function:

		TorteTecPurgeReportImportAnomalies = lblnOK

		Exit Function

ErrLabel:
		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecPurgeReportImportAnomalies"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function
End Class
