' Maps between ADO recordsets and command parameters and the report objects used by clsQTACBL. The
' two Copy routines walk an open Recordset row by row, create one item per row in a fresh
' collection, and replace database nulls with fixed sentinel values. The two Append routines push
' an object's properties onto a Command as input parameters, in the order the stored query
' receives them. Each routine is one step of a larger read or write path: the caller opens the
' recordset or runs the command. Every routine traps errors, tags the error source with its
' qualified name when the error came from the application itself, and raises it again to the
' caller.
Option Strict Off
Option Explicit On

Imports GALNETECDA
Imports ADODB
Imports VB = Microsoft.VisualBasic

Partial Public Class clsQTACBL

	''' <summary>
	''' Builds a new clsReportEPSPayrollStatuss with one item per row of rst and hands it back
	''' through rcol, replacing what rcol referred to before. The result is True only when the
	''' recordset had at least one row. An empty recordset still yields an empty collection in rcol
	''' but leaves the result at False. The recordset cursor is moved and ends at EOF.
	''' </summary>
	Private Function CopyRstToCollForReportEPSPayrollStatus(ByRef rst As Recordset, ByRef rcol As clsReportEPSPayrollStatuss) As Boolean

		On Error GoTo ProcError

		Dim objReportEPSPayrollStatuss As clsReportEPSPayrollStatuss
        Dim objReportEPSPayrollStatus As clsReportEPSPayrollStatus
		
		objReportEPSPayrollStatuss = New clsReportEPSPayrollStatuss
        ' This instance is not the one that gets filled, because the variable is reassigned from
        ' Add on every row.
        objReportEPSPayrollStatus = New clsReportEPSPayrollStatus

        With rst
            ' BOF on a freshly opened recordset means it has no rows, so the loop is skipped and
            ' the function result keeps its default of False.
            If .BOF Then
            Else
                ' MoveFirst rewinds the cursor, so rows are read from the start even if the caller
                ' left it elsewhere.
                .MoveFirst()
                Do While Not .EOF
                    ' Add creates the item inside the collection and returns it, so the
                    ' assignments below fill the stored item directly.
                    objReportEPSPayrollStatus = objReportEPSPayrollStatuss.Add("")
                    ' Every column is checked for null before it is assigned. Null whole-number
                    ' columns become -1, text becomes empty, amounts become 0 and dates become 1
                    ' January 1800. Callers must therefore test for these sentinels rather than
                    ' for DBNull.
                    If IsDBNull(.Fields("lngPKReportEPSPayrollStatus").Value) Then
                        objReportEPSPayrollStatus.PKReportEPSPayrollStatus = -1
                    Else
                        objReportEPSPayrollStatus.PKReportEPSPayrollStatus = .Fields("lngPKReportEPSPayrollStatus").Value
                    End If
                    If IsDBNull(.Fields("lngFKCompany").Value) Then
                        objReportEPSPayrollStatus.FKCompany = -1
                    Else
                        objReportEPSPayrollStatus.FKCompany = .Fields("lngFKCompany").Value
                    End If
                    If IsDBNull(.Fields("lngFKUser").Value) Then
                        objReportEPSPayrollStatus.FKUser = -1
                    Else
                        objReportEPSPayrollStatus.FKUser = .Fields("lngFKUser").Value
                    End If
                    If IsDBNull(.Fields("strCompanyName").Value) Then
                        objReportEPSPayrollStatus.CompanyName = ""
                    Else
                        objReportEPSPayrollStatus.CompanyName = .Fields("strCompanyName").Value
                    End If
                    If IsDBNull(.Fields("strClientNumber").Value) Then
                        objReportEPSPayrollStatus.ClientNumber = ""
                    Else
                        objReportEPSPayrollStatus.ClientNumber = .Fields("strClientNumber").Value
                    End If
                    If IsDBNull(.Fields("strSection").Value) Then
                        objReportEPSPayrollStatus.Section = ""
                    Else
                        objReportEPSPayrollStatus.Section = .Fields("strSection").Value
                    End If
                    If IsDBNull(.Fields("strEPSStatus").Value) Then
                        objReportEPSPayrollStatus.EPSStatus = ""
                    Else
                        objReportEPSPayrollStatus.EPSStatus = .Fields("strEPSStatus").Value
                    End If
                    ' A null month becomes -1, which lies outside any real month number, so it
                    ' cannot be mistaken for a real period.
                    If IsDBNull(.Fields("lngMonth").Value) Then
                        objReportEPSPayrollStatus.Month = -1
                    Else
                        objReportEPSPayrollStatus.Month = .Fields("lngMonth").Value
                    End If
                    If IsDBNull(.Fields("dblSSPRecoveryYTD").Value) Then
                        objReportEPSPayrollStatus.SSPRecoveryYTD = 0.0#
                    Else
                        objReportEPSPayrollStatus.SSPRecoveryYTD = .Fields("dblSSPRecoveryYTD").Value
                    End If
                    If IsDBNull(.Fields("dblSMPRecoveryYTD").Value) Then
                        objReportEPSPayrollStatus.SMPRecoveryYTD = 0.0#
                    Else
                        objReportEPSPayrollStatus.SMPRecoveryYTD = .Fields("dblSMPRecoveryYTD").Value
                    End If
                    If IsDBNull(.Fields("dblSMPCompYTD").Value) Then
                        objReportEPSPayrollStatus.SMPCompYTD = 0.0#
                    Else
                        objReportEPSPayrollStatus.SMPCompYTD = .Fields("dblSMPCompYTD").Value
                    End If
                    If IsDBNull(.Fields("dblOSPPRecoveryYTD").Value) Then
                        objReportEPSPayrollStatus.OSPPRecoveryYTD = 0.0#
                    Else
                        objReportEPSPayrollStatus.OSPPRecoveryYTD = .Fields("dblOSPPRecoveryYTD").Value
                    End If
                    If IsDBNull(.Fields("dblOSPPCompYTD").Value) Then
                        objReportEPSPayrollStatus.OSPPCompYTD = 0.0#
                    Else
                        objReportEPSPayrollStatus.OSPPCompYTD = .Fields("dblOSPPCompYTD").Value
                    End If
                    If IsDBNull(.Fields("dblASPPRecoveryYTD").Value) Then
                        objReportEPSPayrollStatus.ASPPRecoveryYTD = 0.0#
                    Else
                        objReportEPSPayrollStatus.ASPPRecoveryYTD = .Fields("dblASPPRecoveryYTD").Value
                    End If
                    If IsDBNull(.Fields("dblASPPCompYTD").Value) Then
                        objReportEPSPayrollStatus.ASPPCompYTD = 0.0#
                    Else
                        objReportEPSPayrollStatus.ASPPCompYTD = .Fields("dblASPPCompYTD").Value
                    End If
                    If IsDBNull(.Fields("dblSAPRecoveryYTD").Value) Then
                        objReportEPSPayrollStatus.SAPRecoveryYTD = 0.0#
                    Else
                        objReportEPSPayrollStatus.SAPRecoveryYTD = .Fields("dblSAPRecoveryYTD").Value
                    End If
                    If IsDBNull(.Fields("dblSAPCompYTD").Value) Then
                        objReportEPSPayrollStatus.SAPCompYTD = 0.0#
                    Else
                        objReportEPSPayrollStatus.SAPCompYTD = .Fields("dblSAPCompYTD").Value
                    End If
                    If IsDBNull(.Fields("dblCISDeductionsYTD").Value) Then
                        objReportEPSPayrollStatus.CISDeductionsYTD = 0.0#
                    Else
                        objReportEPSPayrollStatus.CISDeductionsYTD = .Fields("dblCISDeductionsYTD").Value
                    End If
                    If IsDBNull(.Fields("dblNICHolidayYTD").Value) Then
                        objReportEPSPayrollStatus.NICHolidayYTD = 0.0#
                    Else
                        objReportEPSPayrollStatus.NICHolidayYTD = .Fields("dblNICHolidayYTD").Value
                    End If
                    If IsDBNull(.Fields("strRTIStatus").Value) Then
                        objReportEPSPayrollStatus.RTIStatus = ""
                    Else
                        objReportEPSPayrollStatus.RTIStatus = .Fields("strRTIStatus").Value
                    End If
                    If IsDBNull(.Fields("strRTISubmissionType").Value) Then
                        objReportEPSPayrollStatus.RTISubmissionType = ""
                    Else
                        objReportEPSPayrollStatus.RTISubmissionType = .Fields("strRTISubmissionType").Value
                    End If
                    ' Code that compares this date must treat 1 January 1800 as meaning that no
                    ' date was recorded.
                    If IsDBNull(.Fields("dtmEPSInactivityDate").Value) Then
                        objReportEPSPayrollStatus.EPSInactivityDate = #1/1/1800#
                    Else
                        objReportEPSPayrollStatus.EPSInactivityDate = .Fields("dtmEPSInactivityDate").Value
                    End If
                    If IsDBNull(.Fields("dblSHPPRecoveryYTD").Value) Then
                        objReportEPSPayrollStatus.SHPPRecoveryYTD = 0.0#
                    Else
                        objReportEPSPayrollStatus.SHPPRecoveryYTD = .Fields("dblSHPPRecoveryYTD").Value
                    End If
                    If IsDBNull(.Fields("dblSHPPCompYTD").Value) Then
                        objReportEPSPayrollStatus.SHPPCompYTD = 0.0#
                    Else
                        objReportEPSPayrollStatus.SHPPCompYTD = .Fields("dblSHPPCompYTD").Value
                    End If
                    If IsDBNull(.Fields("lngFKReportEPSPayrollStatusPreviousYear").Value) Then
                        objReportEPSPayrollStatus.FKReportEPSPayrollStatusPreviousYear = -1
                    Else
                        objReportEPSPayrollStatus.FKReportEPSPayrollStatusPreviousYear = .Fields("lngFKReportEPSPayrollStatusPreviousYear").Value
                    End If
                    ' MoveNext must stay the last step of the loop body, because without it the
                    ' loop never reaches EOF.
                    .MoveNext()
                Loop
                objReportEPSPayrollStatus = Nothing

                CopyRstToCollForReportEPSPayrollStatus = True
            End If
        End With

		' rcol is assigned even when no rows were read, so after a normal return the caller holds
		' the new collection and not its previous value.
		rcol = objReportEPSPayrollStatuss

		' Clearing these locals only drops the local references, and the collection stays
		' reachable through rcol.
		objReportEPSPayrollStatus = Nothing
		objReportEPSPayrollStatuss = Nothing


		Exit Function

ProcError: 
        Dim objError As ErrObject
        objError = Err
        ' 3265 is the ADO error raised when a field name is not in the Fields collection. Resuming
        ' at the next statement lets a recordset that lacks one of these columns still load the
        ' remaining columns.
        If Err.Number = 3265 Then
            Resume Next
        End If

        ' The source is replaced only when it matches the application title, compared without
        ' regard to case, so errors from ADO or other components keep their own source.
        If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
            objError.Source = "clsQTACBL.CopyRstToCollForReportEPSPayrollStatus"
        End If

        ' Raise passes the error to the caller, so once an error other than 3265 reaches this
        ' handler the function does not return normally.
        objError.Raise(Err.Number, objError.Source, Err.Description)

        objError = Nothing

	End Function

	''' <summary>
	''' Appends eight input parameters taken from vobjReportFPSSubmission to rcmdTorteTec. It does
	''' not clear existing parameters, so anything already on the command comes first and shifts
	''' these positions. It either returns True or raises the error to the caller.
	''' </summary>
	Private Function AppendReportFPSSubmissionQueryParams(ByRef rcmdTorteTec As Command, vobjReportFPSSubmission As clsReportFPSSubmission) As Boolean
' -------------------------------------------------------------
' Procedure:	AppendReportFPSSubmissionQueryParams
' Purpose:		SET PARAMETERS TO ReportFPSSubmission STORED QUERY
' -------------------------------------------------------------
		On Error GoTo ProcError

		With rcmdTorteTec
			' The query receives its values in the order they are appended, so a new parameter
			' must be inserted at its matching position. Size 0 is accepted for fixed-length types
			' such as adInteger and adDate.
			.Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjReportFPSSubmission.FKCompany))
			.Parameters.Append(.CreateParameter("lngFKUser:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjReportFPSSubmission.FKUser))
			.Parameters.Append(.CreateParameter("dtmLastFPSDateTime:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjReportFPSSubmission.LastFPSDateTime))
			.Parameters.Append(.CreateParameter("dtmLastCalculationDateTime:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjReportFPSSubmission.LastCalculationDateTime))
			' vobjReportFPSSubmission refers to the caller's object, so replacing a Nothing pay
			' frequency with an empty string changes that object as well as the parameter value.
			If vobjReportFPSSubmission.PayFrequency Is Nothing Then	'10.1
				vobjReportFPSSubmission.PayFrequency = ""
			End If												'10.1
			' 20 is the maximum length declared to the provider for this varchar value.
			.Parameters.Append(.CreateParameter("strPayFrequency:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 20, vobjReportFPSSubmission.PayFrequency))	'10.1
			.Parameters.Append(.CreateParameter("lngFromPeriod:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjReportFPSSubmission.FromPeriod))
			.Parameters.Append(.CreateParameter("lngToPeriod:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjReportFPSSubmission.ToPeriod))
			.Parameters.Append(.CreateParameter("lngFKReportFPSSubmissionPreviousYear:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjReportFPSSubmission.FKReportFPSSubmissionPreviousYear))
		End With

		AppendReportFPSSubmissionQueryParams = True

		Exit Function

        Dim objError As ErrObject
ProcError: 
        objError = Err
        ' Unlike the Copy routines, this check compares the source with the assembly name and is
        ' case-sensitive.
        If objError.Source = My.Application.Info.AssemblyName Then
            objError.Source = "clsQTACBL.AppendReportFPSSubmissionQueryParams"
        End If
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
        Exit Function
    End Function

    ''' <summary>
    ''' Performs the same row-to-item copy as CopyRstToCollForReportEPSPayrollStatus, for
    ''' clsReportFPSSubmission rows. It returns True only when at least one row was read, and it
    ''' assigns rcol whenever no error escapes.
    ''' </summary>
    Private Function CopyRstToCollForReportFPSSubmission(ByRef rst As Recordset, ByRef rcol As clsReportFPSSubmissions) As Boolean
' -------------------------------------------------------------
' Procedure:	CopyRstToCollForReportFPSSubmission
' Purpose:		LOAD COLLECTION FROM ReportFPSSubmission STORED QUERY
' -------------------------------------------------------------
		On Error GoTo ProcError

		Dim objReportFPSSubmissions As clsReportFPSSubmissions
		Dim objReportFPSSubmission As clsReportFPSSubmission

		objReportFPSSubmissions = New clsReportFPSSubmissions
		objReportFPSSubmission = New clsReportFPSSubmission

        With rst
            If .BOF Then
            Else
                .MoveFirst()
                Do While Not .EOF
                    objReportFPSSubmission = objReportFPSSubmissions.Add("")
                    If IsDBNull(.Fields("lngPKReportFPSSubmission").Value) Then
                        objReportFPSSubmission.PKReportFPSSubmission = -1
                    Else
                        objReportFPSSubmission.PKReportFPSSubmission = .Fields("lngPKReportFPSSubmission").Value
                    End If
                    If IsDBNull(.Fields("lngFKCompany").Value) Then
                        objReportFPSSubmission.FKCompany = -1
                    Else
                        objReportFPSSubmission.FKCompany = .Fields("lngFKCompany").Value
                    End If
                    If IsDBNull(.Fields("lngFKUser").Value) Then
                        objReportFPSSubmission.FKUser = -1
                    Else
                        objReportFPSSubmission.FKUser = .Fields("lngFKUser").Value
                    End If
                    ' A null date becomes 1 January 1800. If the object is saved unchanged,
                    ' AppendReportFPSSubmissionQueryParams sends that date back as an ordinary
                    ' adDate value.
                    If IsDBNull(.Fields("dtmLastFPSDateTime").Value) Then
                        objReportFPSSubmission.LastFPSDateTime = #1/1/1800#
                    Else
                        objReportFPSSubmission.LastFPSDateTime = .Fields("dtmLastFPSDateTime").Value
                    End If
                    If IsDBNull(.Fields("dtmLastCalculationDateTime").Value) Then
                        objReportFPSSubmission.LastCalculationDateTime = #1/1/1800#
                    Else
                        objReportFPSSubmission.LastCalculationDateTime = .Fields("dtmLastCalculationDateTime").Value
                    End If
                    ' A null pay frequency becomes an empty string, which matches what the append
                    ' routine substitutes for Nothing.
                    If IsDBNull(.Fields("strPayFrequency").Value) Then	'10.1
                        objReportFPSSubmission.PayFrequency = ""
                    Else
                        objReportFPSSubmission.PayFrequency = .Fields("strPayFrequency").Value
                    End If												'10.1
                    ' Null periods become -1. The append routine passes -1 through unchanged, so
                    ' on a save the sentinel, not a null, reaches the query.
                    If IsDBNull(.Fields("lngFromPeriod").Value) Then
                        objReportFPSSubmission.FromPeriod = -1
                    Else
                        objReportFPSSubmission.FromPeriod = .Fields("lngFromPeriod").Value
                    End If
                    If IsDBNull(.Fields("lngToPeriod").Value) Then
                        objReportFPSSubmission.ToPeriod = -1
                    Else
                        objReportFPSSubmission.ToPeriod = .Fields("lngToPeriod").Value
                    End If
                    If IsDBNull(.Fields("lngFKReportFPSSubmissionPreviousYear").Value) Then
                        objReportFPSSubmission.FKReportFPSSubmissionPreviousYear = -1
                    Else
                        objReportFPSSubmission.FKReportFPSSubmissionPreviousYear = .Fields("lngFKReportFPSSubmissionPreviousYear").Value
                    End If
                    .MoveNext()
                Loop
                ' The variable is released only after the last row, because each iteration
                ' reassigns it from Add.
                objReportFPSSubmission = Nothing

                CopyRstToCollForReportFPSSubmission = True
            End If
        End With

		rcol = objReportFPSSubmissions

		objReportFPSSubmission = Nothing
		objReportFPSSubmissions = Nothing


		Exit Function

ProcError: 
        Dim objError As ErrObject
        objError = Err
        ' As in the payroll status copy, a column missing from the recordset is skipped instead of
        ' aborting the whole load.
        If Err.Number = 3265 Then
            Resume Next
        End If

        If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
            objError.Source = "clsQTACBL.CopyRstToCollForReportFPSSubmission"
        End If

        objError.Raise(Err.Number, objError.Source, Err.Description)

        objError = Nothing

    End Function

	''' <summary>
	''' Appends seven input parameters taken from vobjReportImportAnomaly to rcmdTorteTec, adding to
	''' whatever the command already holds. It returns True on success and otherwise raises the
	''' error to the caller.
	''' </summary>
	Private Function AppendReportImportAnomalyQueryParams(ByRef rcmdTorteTec As Command, vobjReportImportAnomaly As clsReportImportAnomaly) As Boolean
' -------------------------------------------------------------
' Procedure:	AppendReportImportAnomalyQueryParams
' Purpose:		SET PARAMETERS TO ReportImportAnomaly STORED QUERY
' -------------------------------------------------------------
		On Error GoTo ProcError

		With rcmdTorteTec
			' Append order is the order of the stored query's parameters, so batch code and
			' sequence number must stay first.
			.Parameters.Append(.CreateParameter("lngBatchCode:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjReportImportAnomaly.BatchCode))
			.Parameters.Append(.CreateParameter("lngSequenceNumber:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjReportImportAnomaly.SequenceNumber))
			' String properties that are Nothing are set to empty on the caller's object before
			' binding, so after the call they read as empty strings rather than Nothing.
			If vobjReportImportAnomaly.Employee Is Nothing Then
				vobjReportImportAnomaly.Employee = ""
			End If
			' The sizes 100, 50 and 200 declare the maximum lengths of the employee, staff number
			' and anomaly text sent to the provider.
			.Parameters.Append(.CreateParameter("strEmployee:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 100, vobjReportImportAnomaly.Employee))
			If vobjReportImportAnomaly.StaffNumber Is Nothing Then
				vobjReportImportAnomaly.StaffNumber = ""
			End If
			.Parameters.Append(.CreateParameter("strStaffNumber:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjReportImportAnomaly.StaffNumber))
			If vobjReportImportAnomaly.Anomaly Is Nothing Then
				vobjReportImportAnomaly.Anomaly = ""
			End If
			.Parameters.Append(.CreateParameter("strAnomaly:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 200, vobjReportImportAnomaly.Anomaly))
			' The user key comes after the text fields here, unlike the FPS parameters where it
			' directly follows the company key; each list follows its own query.
			.Parameters.Append(.CreateParameter("lngFKUser:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjReportImportAnomaly.FKUser))
			.Parameters.Append(.CreateParameter("lngFKReportImportAnomalyPreviousYear:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjReportImportAnomaly.FKReportImportAnomalyPreviousYear))
		End With

		AppendReportImportAnomalyQueryParams = True

		Exit Function

		Dim objError As ErrObject
ProcError: 
		objError = Err
		' Only a source equal to the assembly name is replaced with the qualified procedure name,
		' so errors from ADO keep their original source when raised again.
		If objError.Source = My.Application.Info.AssemblyName Then
			objError.Source = "clsQTACBL.AppendReportImportAnomalyQueryParams"
		End If
		objError.Raise(Err.Number, objError.Source, Err.Description)
		objError = Nothing
		Exit Function
	End Function
End Class
