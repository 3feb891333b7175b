Option Strict Off
Option Explicit On

Imports ADODB
Imports GALNETECDA
Imports GalneRen

Partial Public Class clsQTACBL

	' 2052 1 May 2003


	Public Function TorteTecSelectAllowableTaxDed(ByVal vlngPKEmployee As Integer, ByVal vstrSQLWhere As String) As Double
		' 2496 14-08-2003
		' Retrieve the sum of additions/deductions current taxable, current non taxable.
		' This applies to talmevik paymode only employees ONLY IN cis retention

		On Error GoTo PROC_ERR
		Dim blnOK As Boolean
		Dim objCommand As ADODB.Command
		Dim rstTemp As ADODB.Recordset
		Dim strSQL As String

		rstTemp = New Recordset
		rstTemp.CursorLocation = CursorLocationProperty
		rstTemp.CursorType = CursorTypeEnum.adOpenKeyset
		rstTemp.LockType = LockTypeEnum.adLockReadOnly

		objCommand = New ADODB.Command
		objCommand.CommandTimeout = TimeDelay
		With objCommand
			.ActiveConnection = mcnnTorteTec
			.CommandType = CommandTypeEnum.adCmdText

			strSQL = "SELECT tblEmployee.lngPKEmployee, " & _
				   "tblEmployee.strCurTaxCode, " & _
				   "tblLUPayFrequency.strPayFrequency, " & _
				   "tblEmployee.lngLastPayWM, " & _
				   "tblPay.lngPayWM, " & _
				   "tblPay.lngPayStatus, " & _
				   "tblEmployee.blnQPayMode, " & _
				   "tblAdditionDeduction.blnCISDedn, " & _
				   "tblPayAdditionDeduction.blnCISDedn, " & _
				   "tblAdditionDeduction.blnTax, " & _
				   "tblPay.dtmPayDate, " & _
				   "Sum(tblPayAdditionDeduction.dblAmount) AS SumOfdblAmount, " & _
				   "tblAdditionDeduction.blnAddition " & _
				   "FROM tblEmployee INNER JOIN ((tblLUPayFrequency INNER JOIN tblPay " & _
				   "ON tblLUPayFrequency.lngPKLUPayFrequency = tblPay.lngFKLUPayFrequency) " & _
				   "INNER JOIN (tblAdditionDeduction " & _
				   "INNER JOIN tblPayAdditionDeduction ON tblAdditionDeduction.lngPKAdditionDeduction = tblPayAdditionDeduction.lngFKAdditionDeduction) " & _
				   "ON tblPay.lngPKPay = tblPayAdditionDeduction.lngFKPay) ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee " & _
				   "GROUP BY tblEmployee.lngPKEmployee, tblEmployee.strCurTaxCode, tblLUPayFrequency.strPayFrequency, tblAdditionDeduction.blnTax, " & _
				   "tblAdditionDeduction.blnAddition,  tblPay.lngPayWM,tblPay.dtmPayDate, tblPay.lngPayStatus, " & _
				   "tblEmployee.blnQPayMode, tblAdditionDeduction.blnCISDedn, tblPayAdditionDeduction.blnCISDedn, tblEmployee.lngLastPayWM " & _
				   "HAVING tblPay.lngPayStatus = 3 " & _
				   "And tblEmployee.blnQPayMode = 1 " & _
				   "AND tblPayAdditionDeduction.blnCISDedn=0 " & _
				   "AND tblAdditionDeduction.blnTax = 1  " & _
				   "AND tblAdditionDeduction.blnAddition = 0 " & _
				   "AND (tblEmployee.strCurTaxCode = 'CTI' Or tblEmployee.strCurTaxCode = 'CT0' or tblEmployee.strCurTaxCode = 'CT') " & _
				   "AND tblEmployee.lngPKEmployee = " & vlngPKEmployee & _
				   vstrSQLWhere

			.CommandText = strSQL
		End With

		blnOK = mobjQtacDA.QtacGetRecordset(objCommand, rstTemp, 1)

		If Not (rstTemp.EOF And rstTemp.BOF) Then
			rstTemp.MoveFirst()
			While Not rstTemp.EOF
				TorteTecSelectAllowableTaxDed += rstTemp.Fields("SumOfdblAmount").Value
				rstTemp.MoveNext()
			End While
		End If
PROC_EXIT:

		objCommand = Nothing
		rstTemp = Nothing

		Exit Function

PROC_ERR:

		With Err
			' Check to see if we should handle the error here (default behaviour) or not
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecSelectAllowableTaxDed"
			End If

			.Raise(Err.Number, .Source, Err.Description)
		End With

		GoTo PROC_EXIT
	End Function

	Public Function TorteTecSelectNonTaxableAdd(ByVal vlngPKEmployee As Integer, ByVal vstrSQLWhere As String) As Double
		' 2496 14-08-2003
		' Retrieve the sum of additions/deductions current taxable, current non taxable.
		' This applies to talmevik paymode only employees ONLY IN cis retention

		On Error GoTo PROC_ERR
		Dim blnOK As Boolean
		Dim objCommand As ADODB.Command
		Dim rstTemp As ADODB.Recordset
		Dim strSQL As String

		rstTemp = New Recordset
		rstTemp.CursorLocation = CursorLocationProperty
		rstTemp.CursorType = CursorTypeEnum.adOpenKeyset
		rstTemp.LockType = LockTypeEnum.adLockReadOnly

		objCommand = New ADODB.Command
		objCommand.CommandTimeout = TimeDelay
		With objCommand
			.ActiveConnection = mcnnTorteTec
			.CommandType = CommandTypeEnum.adCmdText

			strSQL = "SELECT tblEmployee.lngPKEmployee, " & _
				   "tblEmployee.strCurTaxCode, " & _
				   "tblLUPayFrequency.strPayFrequency, " & _
				   "tblEmployee.lngLastPayWM, " & _
				   "tblPay.lngPayWM, " & _
				   "tblPay.lngPayStatus, " & _
				   "tblEmployee.blnQPayMode, " & _
				   "tblAdditionDeduction.blnCISDedn, " & _
				   "tblPayAdditionDeduction.blnCISDedn, " & _
				   "tblAdditionDeduction.blnTax, " & _
				   "tblPay.dtmPayDate, " & _
				   "Sum(tblPayAdditionDeduction.dblAmount) AS SumOfdblAmount, " & _
				   "tblAdditionDeduction.blnAddition " & _
				   "FROM tblEmployee INNER JOIN ((tblLUPayFrequency INNER JOIN tblPay " & _
				   "ON tblLUPayFrequency.lngPKLUPayFrequency = tblPay.lngFKLUPayFrequency) " & _
				   "INNER JOIN (tblAdditionDeduction " & _
				   "INNER JOIN tblPayAdditionDeduction ON tblAdditionDeduction.lngPKAdditionDeduction = tblPayAdditionDeduction.lngFKAdditionDeduction) " & _
				   "ON tblPay.lngPKPay = tblPayAdditionDeduction.lngFKPay) ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee " & _
				   "GROUP BY tblEmployee.lngPKEmployee, tblEmployee.strCurTaxCode, tblLUPayFrequency.strPayFrequency, tblAdditionDeduction.blnTax, " & _
				   "tblAdditionDeduction.blnAddition, tblPay.lngPayWM, " & _
				   "tblPay.dtmPayDate, tblPay.lngPayStatus, " & _
				   "tblEmployee.blnQPayMode, tblAdditionDeduction.blnCISDedn, tblPayAdditionDeduction.blnCISDedn, tblEmployee.lngLastPayWM " & _
				   "HAVING tblPay.lngPayStatus = 3 " & _
				   "And tblEmployee.blnQPayMode = 1 " & _
				   "AND tblPayAdditionDeduction.blnCISDedn=0 " & _
				   "AND tblAdditionDeduction.blnTax = 0 " & _
				   "AND tblAdditionDeduction.blnAddition = 1 " & _
				   "AND (tblEmployee.strCurTaxCode = 'CTI' Or tblEmployee.strCurTaxCode = 'CT0' or tblEmployee.strCurTaxCode = 'CT') " & _
				   "AND tblEmployee.lngPKEmployee = " & vlngPKEmployee & _
				   vstrSQLWhere

			.CommandText = strSQL
		End With

		blnOK = mobjQtacDA.QtacGetRecordset(objCommand, rstTemp, 1)

		If Not (rstTemp.EOF And rstTemp.BOF) Then
			rstTemp.MoveFirst()
			While Not rstTemp.EOF
				TorteTecSelectNonTaxableAdd += rstTemp.Fields("SumOfdblAmount").Value
				rstTemp.MoveNext()
			End While
		End If
PROC_EXIT:

		objCommand = Nothing
		rstTemp = Nothing

		Exit Function

PROC_ERR:

		With Err
			' Check to see if we should handle the error here (default behaviour) or not
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecSelectNonTaxableAdd"
			End If

			.Raise(Err.Number, .Source, Err.Description)
		End With

		GoTo PROC_EXIT
	End Function

	Public Function TorteTecSelectCompaniesBySection(ByRef rcolCompanys As clsCompanys, ByVal vlngSection As Integer) As Boolean

		On Error GoTo PROC_ERR
		Dim blnOK As Boolean
		Dim objCommand As ADODB.Command
		Dim rstTemp As ADODB.Recordset
		Dim strSQL As String

		rstTemp = New Recordset
		objCommand = New ADODB.Command

		objCommand.CommandTimeout = TimeDelay

		rstTemp.LockType = LockTypeEnum.adLockReadOnly


		With objCommand
			.ActiveConnection = mcnnTorteTec
			.CommandType = CommandTypeEnum.adCmdText
			' 10-02-2003
			' Only the selected section to be searched
			' All constraints get accounted for if they exist in the first place.
			strSQL = "SELECT tblCompany.* From tblCompany " & _
					"WHERE tblCompany.strTaxRef <> 'XXXXXXXXXXXXXXX' " & _
					"AND tblCompany.blnClosed=0 AND tblCompany.lngFKSection = " & vlngSection & " " & _
					"ORDER BY tblCompany.strCompanyName;"
			.CommandText = strSQL
		End With

		blnOK = mobjQtacDA.QtacGetRecordset(objCommand, rstTemp, 1)

		If blnOK Then
			blnOK = CopyRstToCollForCompany(rstTemp, rcolCompanys)
		End If

PROC_EXIT:
		TorteTecSelectCompaniesBySection = blnOK

		objCommand = Nothing
		rstTemp = Nothing

		Exit Function

PROC_ERR:

		With Err
			' Check to see if we should handle the error here (default behaviour) or not
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecSelectCompaniesBySection"
			End If

			.Raise(Err.Number, .Source, Err.Description)
		End With

		GoTo PROC_EXIT

	End Function

	Public Function TorteTecSelectCompaniesbyClientCodeBySection(ByRef rcolCompanys As clsCompanys, ByVal vlngSection As Integer) As Boolean
		On Error GoTo PROC_ERR
		Dim blnOK As Boolean
		Dim objCommand As ADODB.Command
		Dim rstTemp As ADODB.Recordset
		Dim strSQL As String

		rstTemp = New Recordset
		objCommand = New ADODB.Command

		objCommand.CommandTimeout = TimeDelay

		rstTemp.LockType = LockTypeEnum.adLockReadOnly

		With objCommand
			.ActiveConnection = mcnnTorteTec
			.CommandType = CommandTypeEnum.adCmdText

			If vlngSection = glng_DUMMY_INDEX Then
				strSQL = "SELECT tblCompany.* From tblCompany WHERE tblCompany.strTaxRef <> 'XXXXXXXXXXXXXXX' AND tblCompany.blnClosed =0 ORDER BY tblCompany.strClientNumber, tblCompany.strCompanyName;"
			Else
			' 10-02-2003
			' Only the selected section to be searched
			' All constraints get accounted for if they exist in the first place.
				strSQL = "SELECT tblCompany.* From tblCompany " & _
				"WHERE tblCompany.strTaxRef <> 'XXXXXXXXXXXXXXX' " & _
				"AND tblCompany.blnClosed =0 AND tblCompany.lngFKSection = " & vlngSection & " " & _
				"ORDER BY tblCompany.strClientNumber, tblCompany.strCompanyName;"
			End If

			.CommandText = strSQL

		End With

		blnOK = mobjQtacDA.QtacGetRecordset(objCommand, rstTemp, 1)

		If blnOK Then
			blnOK = CopyRstToCollForCompany(rstTemp, rcolCompanys)
		End If

PROC_EXIT:
		TorteTecSelectCompaniesbyClientCodeBySection = blnOK

		objCommand = Nothing
		rstTemp = Nothing

		Exit Function

PROC_ERR:

		With Err
			' Check to see if we should handle the error here (default behaviour) or not
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecSelectCompaniesbyClientCodeBySection"
			End If

			.Raise(Err.Number, .Source, Err.Description)
		End With

		GoTo PROC_EXIT

	End Function

	Public Function TorteTecUpdateEmployeePassword(ByVal vlngCompanyPK As Integer, ByVal vstrEmailPassword As String, ByRef rlngRecordsAffected As Integer) As Boolean

		On Error GoTo PROC_ERR

		Const strSQL_SINGLE_QUOTE As String = "'"
		Dim blnOK As Boolean
		Dim objCommand As ADODB.Command
		Dim rstTemp As ADODB.Recordset
		Dim strSQL As String

		objCommand = New ADODB.Command

		objCommand.CommandTimeout = TimeDelay
		With objCommand
			.ActiveConnection = mcnnTorteTec
			.CommandType = CommandTypeEnum.adCmdText
			strSQL = "UPDATE tblEmployee" & _
			" SET tblEmployee.strEmailPassword = '" & Replace(vstrEmailPassword, strSQL_SINGLE_QUOTE, strSQL_SINGLE_QUOTE & strSQL_SINGLE_QUOTE) & "'" & _
				" WHERE tblEmployee.lngFKCompany = " & vlngCompanyPK

			.CommandText = strSQL

		End With
		' The recordset is to enable the function to update but doesn't really matter what it is.
		rstTemp = New Recordset
		blnOK = mobjQtacDA.QtacExecuteCommand(objCommand, rlngRecordsAffected, "")
		objCommand = Nothing
		rstTemp = Nothing
		If rlngRecordsAffected = 0 Then blnOK = False
PROC_EXIT:
		TorteTecUpdateEmployeePassword = blnOK

		Exit Function

PROC_ERR:
		With Err
			' Check to see if we should handle the error here (default behaviour) or not
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecUpdateEmployeePassword"
			End If

			.Raise(Err.Number, .Source, Err.Description)
		End With

		GoTo PROC_EXIT
	End Function


	Public Function TorteTecUpdateIrregularPayment(ByVal vlngCompanyPK As Integer, ByVal vlngFKDepartment As Integer, ByVal vlngFKDivision As Integer, ByVal vlngFKLocation As Integer, ByRef rlngRecordsAffected As Integer) As Boolean

	On Error GoTo PROC_ERR

		Dim blnOK As Boolean
		Dim objCommand As ADODB.Command
		Dim rstTemp As ADODB.Recordset
		Dim strSQL As String


		objCommand = New ADODB.Command
		objCommand.CommandTimeout = TimeDelay
		With objCommand
			.ActiveConnection = mcnnTorteTec
			.CommandType = CommandTypeEnum.adCmdText
			' Set blnirregularpayment flag for all employees to true.

			strSQL = "UPDATE tblEmployee" & _
				" SET tblEmployee.blnIrregularPayment = 1" & _
				" WHERE tblEmployee.lngFKCompany = " & vlngCompanyPK

			If vlngFKDivision > 0 Then
				strSQL = strSQL & " and  tblEmployee.lngFKDivision = " & vlngFKDivision
			End If

			If vlngFKLocation > 0 Then
				strSQL = strSQL & " and  tblEmployee.lngFKLocation = " & vlngFKLocation
			End If

			If vlngFKDepartment > 0 Then
				strSQL = strSQL & " and tblEmployee.lngFKDepartment = " & vlngFKDepartment
			End If
			.CommandText = strSQL

		End With
		' The recordset is to enable the function to update but doesn't really matter what it is.
		rstTemp = New Recordset
		blnOK = mobjQtacDA.QtacExecuteCommand(objCommand, rlngRecordsAffected, "")
		objCommand = Nothing
		rstTemp = Nothing

		If rlngRecordsAffected = 0 Then blnOK = False

PROC_EXIT:
		TorteTecUpdateIrregularPayment = blnOK

		Exit Function

PROC_ERR:

		With Err
			' Check to see if we should handle the error here (default behaviour) or not
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecUpdateIrregularPayment"
			End If

			.Raise(Err.Number, .Source, Err.Description)
		End With

		GoTo PROC_EXIT
	End Function

	Public Function TorteTecUpdateAEPensionScheme(ByVal vlngFKAEPensionScheme As Integer, ByVal vlngPKCompany As Long, ByVal vdblErPercentage As Double, ByVal vdblEePercentage As Double, ByVal vstrSchemeRef As String, ByVal vblnErPaysEeNIRebate As Boolean, ByVal vlngFKLUPensionSchemeType As Long, ByVal vblnSalaryExchange As Boolean, ByVal vdblErNICReinvestment As Double, ByVal vlngFKAEGroup As Long, ByVal vlngFKPaymentSource As Long, ByRef rlngRecordsAffected As Integer) As Boolean
		' 04/06/2012 - BUG 8686
		On Error GoTo PROC_ERR

		Dim blnOK As Boolean
		Dim objcommand As ADODB.Command
		Dim rstemp As ADODB.Recordset
		Dim strSQL As String
		Dim rstTemp2 As ADODB.Recordset
		Dim objCommand2 As ADODB.Command
		Dim lngTotalRecordsAffected As Integer
		Dim objEmployeePensionFund As clsEmployeePensionFund

		objcommand = New ADODB.Command

		objcommand.CommandTimeout = TimeDelay

		With objcommand
			.ActiveConnection = mcnnTorteTec
			.CommandType = CommandTypeEnum.adCmdText

			strSQL = "SELECT lngPKEmployee FROM tblEmployee where tblEmployee.blnSubcontractor = 0 and tblEmployee.lngFkCompany = " & vlngPKCompany

			.CommandText = strSQL

		End With

		rstemp = New Recordset
		blnOK = mobjQtacDA.QtacGetRecordset(objcommand, rstemp, 1)

		If Not (rstemp.BOF And rstemp.EOF) Then
			rstemp.MoveFirst()
			While Not rstemp.EOF
				With rstemp
					objCommand2 = New ADODB.Command
					strSQL = "SELECT lngPKEmployeePensionFund From tblEmployeePensionFund " & _
					"WHERE tblEmployeePensionFund.lngFKEmployee= " & .Fields("lngPKEmployee").Value & " and tblEmployeePensionFund.blnAEPension = 1 "
					With objCommand2
						.ActiveConnection = mcnnTorteTec
						.CommandType = CommandTypeEnum.adCmdText

						.CommandText = strSQL
					End With
					rstTemp2 = New Recordset

					blnOK = mobjQtacDA.QtacGetRecordset(objCommand2, rstTemp2, 1)

					If (rstTemp2.RecordCount = 0) Then
						' Create New Pension Fund

						objEmployeePensionFund = New clsEmployeePensionFund()
						With objEmployeePensionFund
							.FKEmployee = rstemp.Fields("lngPKEmployee").Value
							.FKLUPensionSchemeType = vlngFKLUPensionSchemeType
							.FKPensionFund = vlngFKAEPensionScheme
							.MainPension = False
							.AEPension = True
							.EePercent = vdblEePercentage
							.ErPercent = vdblErPercentage
							.EmployerPercentage = True
							.EmployeePercentage = True
							.EmployerPaysEeNIRebate = vblnErPaysEeNIRebate
							.SalaryExchange = vblnSalaryExchange
							.ErNICReinvestment = vdblErNICReinvestment
							.FKAEGroup = vlngFKAEGroup
							.FKPaymentSource = vlngFKPaymentSource
						End With
						If Me.TorteTecInsertEntity("EmployeePensionFund", objEmployeePensionFund, -1) Then
							lngTotalRecordsAffected = lngTotalRecordsAffected + 1
						End If

					End If

					.MoveNext()
				End With
			End While
		End If

		' Return total number of records affected.
		rlngRecordsAffected = lngTotalRecordsAffected

PROC_EXIT:
		TorteTecUpdateAEPensionScheme = blnOK

		objcommand = Nothing
		rstemp = Nothing
		rstTemp2 = Nothing
		objCommand2 = Nothing

		Exit Function

PROC_ERR:

		With Err
			' Check to see if we should handle the error here (default behaviour) or not
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecUpdateCompanyRTIEnabled"
			End If

			.Raise(Err.Number, .Source, Err.Description)
		End With

		GoTo PROC_EXIT
	End Function

	Public Function TorteTecUpdateCompanyRTIEnabled(ByVal vlngFKSection As Integer, ByRef rlngRecordsAffected As Integer) As Boolean

		On Error GoTo PROC_ERR

		Dim blnOK As Boolean
		Dim objCommand As ADODB.Command
		Dim rstTemp As ADODB.Recordset
		Dim strSQL As String

		objCommand = New ADODB.Command

		objCommand.CommandTimeout = TimeDelay

		With objCommand
			.ActiveConnection = mcnnTorteTec
			.CommandType = CommandTypeEnum.adCmdText

			strSQL = "UPDATE tblCompany" & _
				" SET tblCompany.blnRTIEnabled = 1" & _
				" WHERE tblCompany.lngFKSection = " & vlngFKSection

			.CommandText = strSQL

		End With
		' The recordset is to enable the function to update but doesn't really matter what it is.
		rstTemp = New Recordset
		blnOK = mobjQtacDA.QtacExecuteCommand(objCommand, rlngRecordsAffected, "")

		objCommand = Nothing
		rstTemp = Nothing

		If rlngRecordsAffected = 0 Then blnOK = False

PROC_EXIT:
		TorteTecUpdateCompanyRTIEnabled = blnOK

		Exit Function

PROC_ERR:
		With Err
			' Check to see if we should handle the error here (default behaviour) or not
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecUpdateCompanyRTIEnabled"
			End If

			.Raise(Err.Number, .Source, Err.Description)
		End With

		GoTo PROC_EXIT

	End Function

End Class
