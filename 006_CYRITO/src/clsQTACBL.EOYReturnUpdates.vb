Option Strict Off
Option Explicit On

Imports ADODB
Imports GALNETECDA
Imports GalneRen

Partial Public Class clsQTACBL

	Public Function TorteTecSelectEmployeesForLevel( _
 ByVal vlngFKCompany As Integer, _
 ByVal vblnQPayMode As Boolean, _
ByRef rcolEmployees As clsEmployees, _
Optional ByVal vlngPKUser As Integer = 0, _
Optional ByVal vblnIncludeLeavers As Boolean = True, _
 Optional ByVal vlngWhereLevel1Field As qgDisplayLevelsEnum = qgDisplayLevelsEnum.qgDisplayLevelNone, _
Optional ByVal vlngWhereLevel1Value As Integer = -1, _
Optional ByVal vlngWhereLevel2Field As qgDisplayLevelsEnum = qgDisplayLevelsEnum.qgDisplayLevelNone, _
Optional ByVal vlngWhereLevel2Value As Integer = -1, _
Optional ByVal vlngWhereLevel3Field As qgDisplayLevelsEnum = qgDisplayLevelsEnum.qgDisplayLevelNone, _
Optional ByVal vlngWhereLevel3Value As Integer = -1, _
Optional ByVal vlngGroupByLevel As qgDisplayLevelsEnum = qgDisplayLevelsEnum.qgDisplayLevelNone _
) As Boolean

		Dim lcmdGeneral As ADODB.Command
		Dim lrstBranches As ADODB.Recordset
		Dim lstrBranchFieldName As String
		Dim lstrSQL As String
		Dim lstrWhereClause As String
		Dim lstrGroupByClause As String
		Dim llngQPay As Integer
		Dim lblnOK As Boolean

		lstrWhereClause = ""
		lstrBranchFieldName = ""
		lstrGroupByClause = ""
		On Error GoTo PROC_ERR

		lcmdGeneral = New ADODB.Command
		lcmdGeneral.CommandTimeout = TimeDelay

		With lcmdGeneral
			.ActiveConnection = mcnnTorteTec
			.CommandType = ADODB.CommandTypeEnum.adCmdText

			lstrSQL = "SELECT lngPKEmployee, lngFKLUTitle, tblEmployee.lngFKLUPayFrequency,lngFKLUPayrollStatus," & " lngFKDivision, lngFKDepartment, lngFKLocation, lngFKCompany," & "  strStaffNo, strSurname, strForenames, strCurTaxCode, strNINumber, lngLastPayWM," & " lngLastTaxWM, lngLastPayStatus, strTradingName, tblemployee.strPostCode, lngGender," & " blnQPayMode, tblEmployee.blnLocked, tblEmployee.dtmLockedDate, tblEmployee.strLockedBy," & " tblLUPayFrequency.strPayFrequency, tblLUPayrollStatus.strPayrollstatus, tblEmployee.blnSubcontractor," & " tblemployee.lngStartPayWM , dtmLeaveDate, blnSubcontractor, tblEmployee.strAddress1," & " tblEmployee.strAddress2, tblEmployee.strAddress3, tblEmployee.strAddress4," & " tblEmployee.strPostcode, strCurTaxCode,tblemployee.lngFKLUNICode, dblP45Tax, dtmDOB"


			If vblnQPayMode Then
				lstrSQL = lstrSQL & " FROM tblEmployee, "
				llngQPay = 1
			Else
				lstrSQL = lstrSQL & " FROM tblUserEmployee, tblEmployee, "
				llngQPay = 0
			End If

			lstrSQL = lstrSQL & " tblCompany, tblLUPayFrequency, tblLUPayrollStatus" & " WHERE tblEmployee.lngFKLUPayrollStatus = tblLUPayrollStatus.lngPKLUPayrollStatus" & " AND tblEmployee.lngFKLUPayFrequency = tblLUPayFrequency.lngPKLUPayFrequency" & " AND  tblEmployee.lngFKCompany = tblCompany.lngPKCompany" & " AND  lngFKCompany = " & vlngFKCompany & " AND  blnQPayMode = " & llngQPay

            If Not vblnQPayMode Then
                lstrSQL = lstrSQL & " AND tblUserEmployee.lngFKUser=" & vlngPKUser & " AND tblEmployee.lngPKEmployee=tblUserEmployee.lngFKEmployee"
            End If


			If Not vblnIncludeLeavers Then
				lstrWhereClause = "(tblLUPayrollStatus.strPayrollstatus <> 'Left'" & " AND tblLUPayrollStatus.strPayrollstatus <> 'Deceased')"
			End If

			If Len(lstrWhereClause) > 0 Then
				lstrSQL = lstrSQL & " AND " & lstrWhereClause
			End If

			If vlngWhereLevel1Field <> qgDisplayLevelsEnum.qgDisplayLevelNone Then
				Select Case vlngWhereLevel1Field
					Case qgDisplayLevelsEnum.qgDisplayLevelDivision
						lstrBranchFieldName = "lngFKDivision"
					Case qgDisplayLevelsEnum.qgDisplayLevelDepartment
						lstrBranchFieldName = "lngFKDepartment"
					Case qgDisplayLevelsEnum.qgDisplayLevelLocation
						lstrBranchFieldName = "lngFKLocation"
				End Select
				lstrSQL = lstrSQL & " AND " & lstrBranchFieldName & " = " & vlngWhereLevel1Value
			End If

			If vlngWhereLevel2Field <> qgDisplayLevelsEnum.qgDisplayLevelNone Then
				Select Case vlngWhereLevel2Field
					Case qgDisplayLevelsEnum.qgDisplayLevelDivision
						lstrBranchFieldName = "lngFKDivision"
					Case qgDisplayLevelsEnum.qgDisplayLevelDepartment
						lstrBranchFieldName = "lngFKDepartment"
					Case qgDisplayLevelsEnum.qgDisplayLevelLocation
						lstrBranchFieldName = "lngFKLocation"
				End Select
				lstrSQL = lstrSQL & " AND " & lstrBranchFieldName & " = " & vlngWhereLevel2Value
			End If

			If vlngWhereLevel3Field <> qgDisplayLevelsEnum.qgDisplayLevelNone Then
				Select Case vlngWhereLevel3Field
					Case qgDisplayLevelsEnum.qgDisplayLevelDivision
						lstrBranchFieldName = "lngFKDivision"
					Case qgDisplayLevelsEnum.qgDisplayLevelDepartment
						lstrBranchFieldName = "lngFKDepartment"
					Case qgDisplayLevelsEnum.qgDisplayLevelLocation
						lstrBranchFieldName = "lngFKLocation"
				End Select
				lstrSQL = lstrSQL & " AND " & lstrBranchFieldName & " = " & vlngWhereLevel3Value
			End If

			If vlngGroupByLevel <> qgDisplayLevelsEnum.qgDisplayLevelNone Then
				Select Case vlngGroupByLevel
					Case qgDisplayLevelsEnum.qgDisplayLevelDivision
						lstrGroupByClause = "lngFKDivision"
					Case qgDisplayLevelsEnum.qgDisplayLevelDepartment
						lstrGroupByClause = "lngFKDepartment"
					Case qgDisplayLevelsEnum.qgDisplayLevelLocation
						lstrGroupByClause = "lngFKLocation"
				End Select
				lstrSQL = lstrSQL & " ORDER BY " & lstrGroupByClause
			End If

			.CommandText = lstrSQL
		End With

		lrstBranches = New ADODB.Recordset

		lblnOK = mobjQtacDA.QtacGetRecordset(lcmdGeneral, lrstBranches, 1)

		If lblnOK Then
			lblnOK = CopyRstToCollForEmployee(lrstBranches, rcolEmployees)
		End If

		lcmdGeneral = Nothing
		lrstBranches = Nothing
		TorteTecSelectEmployeesForLevel = lblnOK
		Exit Function

PROC_ERR:
		Dim objError As ErrObject

		objError = Err
		If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
			objError.Source = "clsQTACBL.TorteTecSelectEmployeesForLevel"
		End If
		objError.Raise(Err.Number, objError.Source, Err.Description)
		objError = Nothing

	End Function

	Public Function TorteTecSelectTotalStatutoryPaidForCompany( _
 ByVal vlngPKCompany As Integer, _
 ByRef rdblSMPPaid As Double, _
 ByRef rdblOSPPPAid As Double, _
 ByRef rdblASPPPAid As Double, _
 ByRef rdblSAPPaid As Double, _
 ByRef rdblSSPPaid As Double) As Boolean

		Dim lcmdGeneral As ADODB.Command
		Dim lrstTotals As ADODB.Recordset
		Dim lblnOK As Boolean

		On Error GoTo PROC_ERR

		lrstTotals = New ADODB.Recordset
		With lrstTotals
			.CursorLocation = CursorLocationProperty
			.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
			.LockType = ADODB.LockTypeEnum.adLockReadOnly
		End With

		lcmdGeneral = New ADODB.Command
		lcmdGeneral.CommandTimeout = TimeDelay

		With lcmdGeneral
			.ActiveConnection = mcnnTorteTec
			.CommandText = "qrySelectTotalStatutoryPaidForCompany"
			.CommandType = ADODB.CommandTypeEnum.adCmdStoredProc

			.Parameters.Append(.CreateParameter("lngPKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngPKCompany))
		End With

		lblnOK = mobjQtacDA.QtacGetRecordset(lcmdGeneral, lrstTotals, 1)
		If Not (lrstTotals.EOF And lrstTotals.BOF) Then
			lrstTotals.MoveFirst()
			Do While Not lrstTotals.EOF
				rdblSSPPaid = lrstTotals.Fields.Item("SumOfdblBFSSP").Value + lrstTotals.Fields.Item("SumOfdblSSP").Value
				rdblSAPPaid = lrstTotals.Fields.Item("SumOfdblBFSAP").Value + lrstTotals.Fields.Item("SumOfdblSAP").Value
				rdblOSPPPAid = lrstTotals.Fields.Item("SumOfdblBFOSPP").Value + lrstTotals.Fields.Item("SumOfdblOSPP").Value
				rdblASPPPAid = lrstTotals.Fields.Item("SumOfdblBFASPP").Value + lrstTotals.Fields.Item("SumOfdblASPP").Value
				rdblSMPPaid = lrstTotals.Fields.Item("SumOfdblBFSMP").Value + lrstTotals.Fields.Item("SumOfdblSMP").Value
				lrstTotals.MoveNext()
			Loop

		End If

		lcmdGeneral = Nothing
		lrstTotals = Nothing

		TorteTecSelectTotalStatutoryPaidForCompany = lblnOK
		Exit Function

PROC_ERR:
		Dim objError As ErrObject

		objError = Err
		If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
			objError.Source = "clsQTACBL.TorteTecSelectTotalStatutoryPaidForCompany"
		End If
		objError.Raise(Err.Number, objError.Source, Err.Description)
		objError = Nothing
	End Function

	Public Function TorteTecUpdateCompanyPassword(ByVal vstrSQL As String, ByRef rlngRecordsAffected As Integer) As Boolean

		On Error GoTo PROC_ERR

		Dim lcmdGeneral As ADODB.Command
		Dim lrstGEneral As ADODB.Recordset
		Dim lblnOK As Boolean

		lcmdGeneral = New ADODB.Command
		lcmdGeneral.CommandTimeout = TimeDelay

		With lcmdGeneral

			.ActiveConnection = mcnnTorteTec
			.CommandType = ADODB.CommandTypeEnum.adCmdText
			.CommandText = vstrSQL

		End With

		lrstGEneral = New ADODB.Recordset


		lblnOK = mobjQtacDA.QtacExecuteCommand(lcmdGeneral, rlngRecordsAffected)

		lcmdGeneral = Nothing
		lrstGEneral = Nothing

        If rlngRecordsAffected = 0 Then
            lblnOK = False
        End If


		TorteTecUpdateCompanyPassword = lblnOK
		Exit Function

PROC_ERR:
		Dim objError As ErrObject

		objError = Err
		If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
			objError.Source = "clsQTACBL.TorteTecUpdateCompanyPassword"
		End If
		objError.Raise(Err.Number, objError.Source, Err.Description)
		objError = Nothing

	End Function

	Public Function TorteTecUpdateP451ToSent(ByVal vstrSQLCompanies As String, ByRef rlngRecordsAffected As Integer) As Boolean

		On Error GoTo PROC_ERR

		Dim lcmdGeneral As ADODB.Command
		Dim lrstGEneral As ADODB.Recordset
		Dim lblnOK As Boolean

		lcmdGeneral = New ADODB.Command
		lcmdGeneral.CommandTimeout = TimeDelay

		With lcmdGeneral

			.ActiveConnection = mcnnTorteTec
			.CommandType = ADODB.CommandTypeEnum.adCmdText
            .CommandText = "UPDATE tblEmployee SET tblEmployee.strP451Status = 'S' Where tblEmployee.strP451Status  = '" & "P" & "' And tblEmployee.lngFKCompany in " & vstrSQLCompanies

		End With

		lrstGEneral = New ADODB.Recordset

		lblnOK = mobjQtacDA.QtacExecuteCommand(lcmdGeneral, rlngRecordsAffected)

		lcmdGeneral = Nothing
		lrstGEneral = Nothing

        If rlngRecordsAffected = 0 Then
            lblnOK = False
        End If


		TorteTecUpdateP451ToSent = lblnOK
		Exit Function

PROC_ERR:
		Dim objError As ErrObject

		objError = Err
		If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
			objError.Source = "clsQTACBL.TorteTecUpdateP451ToSent"
		End If
		objError.Raise(Err.Number, objError.Source, Err.Description)
		objError = Nothing

	End Function

    Public Function TorteTecClearCalculatedIRReturns(ByVal vstrSQLCompanies As String, ByRef rlngRecordsAffected As Integer) As Boolean

        On Error GoTo PROC_ERR

        Dim lcmdGeneral As ADODB.Command
        Dim lrstGEneral As ADODB.Recordset
        Dim lblnOK As Boolean

        lcmdGeneral = New ADODB.Command
        lcmdGeneral.CommandTimeout = TimeDelay

        With lcmdGeneral

            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            .CommandText = "UPDATE tblEOYTotal SET dblCalculatedIRReturns = 0 " & _
                           "FROM tblEOYTotal RIGHT OUTER JOIN " & _
                           "  tblCompany ON tblEOYTotal.lngFKCompany = tblCompany.lngPKCompany  " & _
                           "where tblCompany.lngEmploymentAllowance =4 " & _
                           "And tblCompany.lngPKCompany in (" & vstrSQLCompanies & ")"


        End With

        lrstGEneral = New ADODB.Recordset

        lblnOK = mobjQtacDA.QtacExecuteCommand(lcmdGeneral, rlngRecordsAffected)

        lcmdGeneral = Nothing
        lrstGEneral = Nothing

        If rlngRecordsAffected = 0 Then
            lblnOK = False
        End If


        TorteTecClearCalculatedIRReturns = lblnOK
        Exit Function

PROC_ERR:
        Dim objError As ErrObject

        objError = Err
        If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
            objError.Source = "clsQTACBL.TorteTecClearCalculatedIRReturns"
        End If
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing

    End Function

	Public Function TorteTecClearEmploymentAllowance(ByVal vstrSQLCompanies As String, ByRef rlngRecordsAffected As Integer) As Boolean

		On Error GoTo PROC_ERR

		Dim lcmdGeneral As ADODB.Command
		Dim lrstGEneral As ADODB.Recordset
		Dim lblnOK As Boolean

		lcmdGeneral = New ADODB.Command
		lcmdGeneral.CommandTimeout = TimeDelay

		With lcmdGeneral

			.ActiveConnection = mcnnTorteTec
			.CommandType = ADODB.CommandTypeEnum.adCmdText
            .CommandText = "UPDATE tblEOYTotal SET dblEmploymentAllowance = 0 " & _
                           "FROM tblEOYTotal RIGHT OUTER JOIN " & _
                           "  tblCompany ON tblEOYTotal.lngFKCompany = tblCompany.lngPKCompany  " & _
                           "where tblCompany.lngEmploymentAllowance =4 " & _
                           "And tblCompany.lngPKCompany in (" & vstrSQLCompanies & ")"


		End With

		lrstGEneral = New ADODB.Recordset

		lblnOK = mobjQtacDA.QtacExecuteCommand(lcmdGeneral, rlngRecordsAffected)

		lcmdGeneral = Nothing
		lrstGEneral = Nothing

        If rlngRecordsAffected = 0 Then
            lblnOK = False
        End If


		TorteTecClearEmploymentAllowance = lblnOK
		Exit Function

PROC_ERR:
		Dim objError As ErrObject

		objError = Err
		If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
			objError.Source = "clsQTACBL.TorteTecClearEmploymentAllowance"
		End If
		objError.Raise(Err.Number, objError.Source, Err.Description)
		objError = Nothing

	End Function

	Public Function TorteTecUpdateFullCompToSent(ByVal vstrSQLCompanies As String, ByRef rlngRecordsAffected As Integer) As Boolean

		On Error GoTo PROC_ERR

		Dim lcmdGeneral As ADODB.Command
		Dim lrstGEneral As ADODB.Recordset
		Dim lblnOK As Boolean

		lcmdGeneral = New ADODB.Command
		lcmdGeneral.CommandTimeout = TimeDelay

		With lcmdGeneral

			.ActiveConnection = mcnnTorteTec
			.CommandType = ADODB.CommandTypeEnum.adCmdText
            .CommandText = "UPDATE tblCompany SET tblCompany.strEOYStatus = 'S' Where tblCompany.strEOYStatus  = '" & "P" & "' And tblCompany.lngPKCompany in " & vstrSQLCompanies

		End With

		lrstGEneral = New ADODB.Recordset

		lblnOK = mobjQtacDA.QtacExecuteCommand(lcmdGeneral, rlngRecordsAffected)

		lcmdGeneral = Nothing
		lrstGEneral = Nothing

        If rlngRecordsAffected = 0 Then
            lblnOK = False
        End If


		TorteTecUpdateFullCompToSent = lblnOK
		Exit Function

PROC_ERR:
		Dim objError As ErrObject

		objError = Err
		If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
			objError.Source = "clsQTACBL.TorteTecUpdateFullCompToSent"
		End If
		objError.Raise(Err.Number, objError.Source, Err.Description)
		objError = Nothing

	End Function

    Public Function TorteTecUpdateP35ToSent(ByVal vstrSQLCompanies As String, ByRef rlngRecordsAffected As Integer) As Boolean

        On Error GoTo PROC_ERR

        Dim lcmdGeneral As ADODB.Command
        Dim lrstGEneral As ADODB.Recordset
        Dim lblnOK As Boolean

        lcmdGeneral = New ADODB.Command
        lcmdGeneral.CommandTimeout = TimeDelay

        With lcmdGeneral

            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            .CommandText = "UPDATE tblCompany SET tblCompany.strEOYP35PartStatus = '" & "S" & "' WHERE " & _
                           " tblCompany.strEOYP35PartStatus='P' AND " & _
                           "tblCompany.lngPKCompany IN " & vstrSQLCompanies

        End With

        lrstGEneral = New ADODB.Recordset

        lblnOK = mobjQtacDA.QtacExecuteCommand(lcmdGeneral, rlngRecordsAffected)

        lcmdGeneral = Nothing
        lrstGEneral = Nothing

        If rlngRecordsAffected = 0 Then
            lblnOK = False
        End If


        TorteTecUpdateP35ToSent = lblnOK
        Exit Function

PROC_ERR:
        Dim objError As ErrObject

        objError = Err
        If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
            objError.Source = "clsQTACBL.TorteTecUpdateP35ToSent"
        End If
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing

    End Function

    Public Function TorteTecUpdateP14ToSent(ByVal vstrSQLCompanies As String, ByRef rlngRecordsAffected As Integer) As Boolean

        On Error GoTo PROC_ERR

        Dim lcmdGeneral As ADODB.Command
        Dim lrstGEneral As ADODB.Recordset
        Dim lblnOK As Boolean

        lcmdGeneral = New ADODB.Command
        lcmdGeneral.CommandTimeout = TimeDelay

        With lcmdGeneral

            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            .CommandText = "UPDATE tblCompany SET tblCompany.strEOYP14PartStatus = '" & "S" & "' WHERE " & _
                           " tblCompany.strEOYP14PartStatus='P' AND " & _
                           "tblCompany.lngPKCompany IN " & vstrSQLCompanies

        End With

        lrstGEneral = New ADODB.Recordset

        lblnOK = mobjQtacDA.QtacExecuteCommand(lcmdGeneral, rlngRecordsAffected)

        lcmdGeneral = Nothing
        lrstGEneral = Nothing

        If rlngRecordsAffected = 0 Then
            lblnOK = False
        End If


        TorteTecUpdateP14ToSent = lblnOK
        Exit Function

PROC_ERR:
        Dim objError As ErrObject

        objError = Err
        If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
            objError.Source = "clsQTACBL.TorteTecUpdateP14ToSent"
        End If
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing

    End Function

	Public Function TorteTecUpdateThreePartP45(ByVal vblnThreePartP45 As Boolean, ByRef rlngRecordsAffected As Integer) As Boolean

		On Error GoTo PROC_ERR

		Dim lcmdGeneral As ADODB.Command
		Dim lrstGEneral As ADODB.Recordset
        Dim lblnOK As Boolean
        Dim lstrAddress As String

		lcmdGeneral = New ADODB.Command
		lcmdGeneral.CommandTimeout = TimeDelay

		With lcmdGeneral

			.ActiveConnection = mcnnTorteTec
			.CommandType = ADODB.CommandTypeEnum.adCmdText

			If vblnThreePartP45 = True Then
				lstrAddress = "1"
			Else
				lstrAddress = "0"
			End If
			.CommandText = "UPDATE tblDefaultCompany SET tblDefaultCompany.blnThreePartP45Stat = " & lstrAddress & ""

		End With

		lrstGEneral = New ADODB.Recordset

		lblnOK = mobjQtacDA.QtacExecuteCommand(lcmdGeneral, rlngRecordsAffected)

		lcmdGeneral = Nothing
		lrstGEneral = Nothing

		lcmdGeneral = New ADODB.Command
		lcmdGeneral.CommandTimeout = TimeDelay

		With lcmdGeneral

			.ActiveConnection = mcnnTorteTec
			.CommandType = ADODB.CommandTypeEnum.adCmdText

			If vblnThreePartP45 = True Then
				lstrAddress = "1"
			Else
				lstrAddress = "0"
			End If
			.CommandText = "UPDATE tblCompany SET tblCompany.blnThreePartP45Stat = " & lstrAddress & ""

		End With

		lrstGEneral = New ADODB.Recordset

		lblnOK = mobjQtacDA.QtacExecuteCommand(lcmdGeneral, rlngRecordsAffected)

		lcmdGeneral = Nothing
		lrstGEneral = Nothing

		If rlngRecordsAffected = 0 Then
			lblnOK = False
		End If
		TorteTecUpdateThreePartP45 = lblnOK

		Exit Function

PROC_ERR:
		Dim objError As ErrObject

		objError = Err
		If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
			objError.Source = "clsQTACBL.TorteTecUpdateThreePartP45"
		End If
		objError.Raise(Err.Number, objError.Source, Err.Description)
		objError = Nothing

	End Function


End Class
