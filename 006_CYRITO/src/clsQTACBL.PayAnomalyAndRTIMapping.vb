' Maps three kinds of record (pay anomaly reports, RTI details and RTI logs) between business
' objects and ADO. The Append functions turn an object's properties into a fixed, ordered list of
' input parameters on a Command the caller supplies. The CopyRst functions walk a Recordset row by
' row, building a fresh typed collection and mapping database nulls to "" or -1. The functions
' share no state, and each relies on the caller to create the Command or open the Recordset
' beforehand and to execute the command afterwards. Errors whose source is this application are
' re-raised under the failing function's name, and all other errors are re-raised unchanged.
Imports System.Xml.Serialization
Imports System.text
Imports System.Reflection
Imports ADODB

Partial Public Class clsQTACBL

#Region " Class ReportPayAnomaly "

#Region " Append Query Parameters For ReportPayAnomaly "

'---------------------------------------------------------------------
Private Function AppendReportPayAnomalyQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjReportPayAnomaly As clsReportPayAnomaly) As Boolean
'---------------------------------------------------------------------

			On Error GoTo ErrLabel

'   This function appends the parameters to the passed command object.
'   The parameters are based on the properties of the passed ReportPayAnomaly object

			With rcmdTorteTec

'   strEmployee - varchar(100)
					If vobjReportPayAnomaly.Employee Is Nothing Then
							' The Nothing check writes "" back into the caller's object, so after
							' this call the passed ReportPayAnomaly holds "" rather than Nothing
							' for each string field, and ADO receives an empty string instead of a
							' missing value.
							vobjReportPayAnomaly.Employee = ""
					End If
					' ADO binds appended parameters by position unless the command is set to use
					' named parameters, so the order of these Append calls must match the order
					' the command expects; inserting or moving one shifts every later value. The
					' Size argument, here 100, is the parameter's maximum length.
					.Parameters.Append(.CreateParameter("strEmployee:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 100, vobjReportPayAnomaly.Employee))

'   strStaffNumber - varchar(50)
					If vobjReportPayAnomaly.StaffNumber Is Nothing Then
							vobjReportPayAnomaly.StaffNumber = ""
					End If
					.Parameters.Append(.CreateParameter("strStaffNumber:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjReportPayAnomaly.StaffNumber))

'   strAnomaly - varchar(800)
					If vobjReportPayAnomaly.Anomaly Is Nothing Then
							vobjReportPayAnomaly.Anomaly = ""
					End If
					' Anomaly gets the widest string slot of this object, 800 characters, and the
					' value is passed as is, with no trimming here.
					.Parameters.Append(.CreateParameter("strAnomaly:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 800, vobjReportPayAnomaly.Anomaly))

'   strCompanyName - varchar(50)
					If vobjReportPayAnomaly.CompanyName Is Nothing Then
							vobjReportPayAnomaly.CompanyName = ""
					End If
					.Parameters.Append(.CreateParameter("strCompanyName:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjReportPayAnomaly.CompanyName))

'   strClientCode - varchar(12)
					If vobjReportPayAnomaly.ClientCode Is Nothing Then
							vobjReportPayAnomaly.ClientCode = ""
					End If
					' ClientCode allows only 12 characters; this function does not shorten a
					' longer value before handing it to ADO.
					.Parameters.Append(.CreateParameter("strClientCode:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 12, vobjReportPayAnomaly.ClientCode))

'   lngFKUser - int
					.Parameters.Append(.CreateParameter("lngFKUser:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjReportPayAnomaly.FKUser))

'   strCompNameExtended - varchar(250)
					If vobjReportPayAnomaly.CompNameExtended Is Nothing Then
							vobjReportPayAnomaly.CompNameExtended = ""
					End If
					' This is the last parameter, so CompNameExtended fills the final position in
					' the command's parameter list.
					.Parameters.Append(.CreateParameter("strCompNameExtended:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 250, vobjReportPayAnomaly.CompNameExtended))


			End With

			' Return True leaves before ErrLabel so the success path never falls into the handler;
			' there is no path that returns False, and every failure leaves through Err.Raise.
			Return True

ErrLabel:
			With Err
				' Only an error whose source equals this assembly's name is restamped with the
				' function name; errors from any other source keep the source they came with.
				If .Source = My.Application.Info.AssemblyName Then
						.Source = "clsQTACBL.AppendReportPayAnomalyQueryParams"
				End If
				' Raise passes the error on to the caller with its number and description
				' unchanged, so the caller's own handler decides what to do.
				.Raise(.Number, .Source, .Description)
			End With

End Function

#End Region

#Region " Copy ReportPayAnomaly Recordset To Collection "

'---------------------------------------------------------------------
Private Function CopyRstToCollForReportPayAnomaly(ByRef rst As ADODB.Recordset, ByRef rcol As clsReportPayAnomalys) As Boolean
'---------------------------------------------------------------------

			On Error GoTo ErrLabel

'   This functions assumes that the Recordset is populated with
'   records from the table tblReportPayAnomaly
'   This function copies the Recordset to the designated Collection
'   The Recordset is assumed not to be NULL and the Collection is assumed
'   to have been instantiated

			Dim objReportPayAnomaly As clsReportPayAnomaly

			Dim colReportPayAnomalys As clsReportPayAnomalys
			' A new collection is always built, so whatever collection the caller passed in is
			' replaced rather than added to, even when no rows are read.
			colReportPayAnomalys = New clsReportPayAnomalys

			objReportPayAnomaly = New clsReportPayAnomaly

			With rst

					' When BOF is set, as it is for an empty recordset, the function returns False
					' with an empty collection; otherwise the cursor is rewound so that copying
					' starts at the first row, wherever the caller left it.
					If Not .BOF Then

							.MoveFirst()
							Do While Not .EOF

									' Add("") returns the item that the field copies below fill
									' in; the loop never inserts it anywhere else, so the item
									' must be the one held by the collection.
									objReportPayAnomaly = colReportPayAnomalys.Add("")

									' A null key becomes -1 and null text becomes "", so callers
									' read -1 as "no value"; for example, a row with a null
									' lngFKUser yields FKUser = -1.
									If IsDBNull(.Fields("lngPKReportPayAnomaly").Value) Then
											objReportPayAnomaly.PKReportPayAnomaly = -1
									Else
											objReportPayAnomaly.PKReportPayAnomaly = .Fields("lngPKReportPayAnomaly").Value
									End If

									If IsDBNull(.Fields("strEmployee").Value) Then
											objReportPayAnomaly.Employee = ""
									Else
											objReportPayAnomaly.Employee = .Fields("strEmployee").Value
									End If

									If IsDBNull(.Fields("strStaffNumber").Value) Then
											objReportPayAnomaly.StaffNumber = ""
									Else
											objReportPayAnomaly.StaffNumber = .Fields("strStaffNumber").Value
									End If

									If IsDBNull(.Fields("strAnomaly").Value) Then
											objReportPayAnomaly.Anomaly = ""
									Else
											objReportPayAnomaly.Anomaly = .Fields("strAnomaly").Value
									End If

									If IsDBNull(.Fields("strCompanyName").Value) Then
											objReportPayAnomaly.CompanyName = ""
									Else
											objReportPayAnomaly.CompanyName = .Fields("strCompanyName").Value
									End If

									If IsDBNull(.Fields("strClientCode").Value) Then
											objReportPayAnomaly.ClientCode = ""
									Else
											objReportPayAnomaly.ClientCode = .Fields("strClientCode").Value
									End If

									If IsDBNull(.Fields("lngFKUser").Value) Then
											objReportPayAnomaly.FKUser = -1
									Else
											objReportPayAnomaly.FKUser = .Fields("lngFKUser").Value
									End If

									If IsDBNull(.Fields("strCompNameExtended").Value) Then
											objReportPayAnomaly.CompNameExtended = ""
									Else
											objReportPayAnomaly.CompNameExtended = .Fields("strCompNameExtended").Value
									End If

									' MoveNext must stay the last step of the loop body; without
									' it EOF is never reached and the loop keeps adding items.
									.MoveNext()
							Loop
							' Clearing the variable drops only this local reference; the last item
							' stays in the collection.
							objReportPayAnomaly = Nothing

							' True means at least one row was read and copied into the new
							' collection.
							CopyRstToCollForReportPayAnomaly = True

					Else

							CopyRstToCollForReportPayAnomaly = False

					End If
			End With

			' rcol is ByRef, so this assignment is how the collection reaches the caller; the
			' return value only reports whether any rows were copied.
			rcol = colReportPayAnomalys

			objReportPayAnomaly = Nothing
			colReportPayAnomalys = Nothing

			' Exit Function keeps normal flow out of the handler below, so the result set above is
			' what the caller gets.
			Exit Function
ErrLabel:
			With Err
					' Error 3265 is ADO's item-not-found error, raised when a named field is
					' absent from the recordset; Resume Next carries on after the failing
					' statement, so a recordset missing a column is still copied instead of
					' aborting.
					If .Number = 3265 Then
							Resume Next
					End If
					' Unlike the Append functions, which compare against the assembly name, this
					' handler compares the source with the application title, ignoring case,
					' before putting the function name on the error.
					If UCase(.Source) = UCase(My.Application.Info.Title) Then
							.Source = "clsQTACBL.CopyRstToCollForReportPayAnomaly"
					End If
					.Raise(.Number, .Source, .Description)
			End With

End Function

#End Region

#End Region

#Region " Class RTIDetails "

#Region " Append Query Parameters For RTIDetails "

'---------------------------------------------------------------------
Private Function AppendRTIDetailsQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjRTIDetails As clsRTIDetails) As Boolean
'---------------------------------------------------------------------

			On Error GoTo ErrLabel

'   This function appends the parameters to the passed command object.
'   The parameters are based on the properties of the passed RTIDetails object

			With rcmdTorteTec

'   lngFKRTILog - int
					.Parameters.Append(.CreateParameter("lngFKRTILog:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTIDetails.FKRTILog))

'   strCompanyNames - varchar(1073741823)
					If vobjRTIDetails.CompanyNames Is Nothing Then
							' As with the other objects, a Nothing CompanyNames is set to "" on
							' the caller's RTIDetails before being passed.
							vobjRTIDetails.CompanyNames = ""
					End If
					' CompanyNames is the only string parameter for RTIDetails and is given a far
					' larger size than any other string in this file; the positional order rule
					' still applies.
					.Parameters.Append(.CreateParameter("strCompanyNames:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 1073741823, vobjRTIDetails.CompanyNames))

'   lngFKRTIDetailsPreviousYear - int
					.Parameters.Append(.CreateParameter("lngFKRTIDetailsPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTIDetails.FKRTIDetailsPreviousYear))


			End With

			' Success returns True before the handler; failures always leave through Err.Raise and
			' never return False.
			Return True

ErrLabel:
			With Err
				' As in AppendReportPayAnomalyQueryParams, only errors raised under this
				' assembly's name get the function name as their source.
				If .Source = My.Application.Info.AssemblyName Then
						.Source = "clsQTACBL.AppendRTIDetailsQueryParams"
				End If
				.Raise(.Number, .Source, .Description)
			End With

End Function

#End Region

#Region " Copy RTIDetails Recordset To Collection "

'---------------------------------------------------------------------
Private Function CopyRstToCollForRTIDetails(ByRef rst As ADODB.Recordset, ByRef rcol As clsRTIDetailss) As Boolean
'---------------------------------------------------------------------

			On Error GoTo ErrLabel

'   This functions assumes that the Recordset is populated with
'   records from the table tblRTIDetails
'   This function copies the Recordset to the designated Collection
'   The Recordset is assumed not to be NULL and the Collection is assumed
'   to have been instantiated

			Dim objRTIDetails As clsRTIDetails

			Dim colRTIDetailss As clsRTIDetailss
			' A fresh collection is built here too, replacing the caller's collection whatever it
			' held.
			colRTIDetailss = New clsRTIDetailss

			objRTIDetails = New clsRTIDetails

			With rst

					' BOF set means no rows are copied and False is returned, with rcol still set
					' to the new empty collection.
					If Not .BOF Then

							.MoveFirst()
							Do While Not .EOF

									' The item returned by Add is filled in directly below and
									' stays in the collection when the loop moves on.
									objRTIDetails = colRTIDetailss.Add("")

									' A null primary key becomes -1, which marks an item whose key
									' was not read from the database.
									If IsDBNull(.Fields("lngPKRTIDetails").Value) Then
											objRTIDetails.PKRTIDetails = -1
									Else
											objRTIDetails.PKRTIDetails = .Fields("lngPKRTIDetails").Value
									End If

									If IsDBNull(.Fields("lngFKRTILog").Value) Then
											objRTIDetails.FKRTILog = -1
									Else
											objRTIDetails.FKRTILog = .Fields("lngFKRTILog").Value
									End If

									If IsDBNull(.Fields("strCompanyNames").Value) Then
											objRTIDetails.CompanyNames = ""
									Else
											objRTIDetails.CompanyNames = .Fields("strCompanyNames").Value
									End If

									' A null previous-year link becomes -1, so callers test for -1
									' rather than for a null value.
									If IsDBNull(.Fields("lngFKRTIDetailsPreviousYear").Value) Then
											objRTIDetails.FKRTIDetailsPreviousYear = -1
									Else
											objRTIDetails.FKRTIDetailsPreviousYear = .Fields("lngFKRTIDetailsPreviousYear").Value
									End If

									' Advancing here is what lets the loop reach EOF and stop.
									.MoveNext()
							Loop
							objRTIDetails = Nothing

							CopyRstToCollForRTIDetails = True

					Else

							CopyRstToCollForRTIDetails = False

					End If
			End With

			' The ByRef assignment hands the new collection back; the Boolean result only says
			' whether it has rows.
			rcol = colRTIDetailss

			objRTIDetails = Nothing
			colRTIDetailss = Nothing

			Exit Function
ErrLabel:
			With Err
					' A missing field (ADO error 3265) is skipped by resuming at the next
					' statement, so the remaining fields are still copied.
					If .Number = 3265 Then
							Resume Next
					End If
					' The source is compared with the application title, ignoring case, before
					' being replaced by this function's name.
					If UCase(.Source) = UCase(My.Application.Info.Title) Then
							.Source = "clsQTACBL.CopyRstToCollForRTIDetails"
					End If
					.Raise(.Number, .Source, .Description)
			End With

End Function

#End Region

#End Region

#Region " Class RTILog "

#Region " Append Query Parameters For RTILog "

'---------------------------------------------------------------------
Private Function AppendRTILogQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjRTILog As clsRTILog) As Boolean
'---------------------------------------------------------------------

			On Error GoTo ErrLabel

'   This function appends the parameters to the passed command object.
'   The parameters are based on the properties of the passed RTILog object

			With rcmdTorteTec

'   lngFKCompany - int
					.Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTILog.FKCompany))

'   lngFKDivision - int
					.Parameters.Append(.CreateParameter("lngFKDivision:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTILog.FKDivision))

'   lngFKDepartment - int
					.Parameters.Append(.CreateParameter("lngFKDepartment:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTILog.FKDepartment))

'   lngFKLocation - int
					.Parameters.Append(.CreateParameter("lngFKLocation:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTILog.FKLocation))

'   lngFKEmployee - int
					.Parameters.Append(.CreateParameter("lngFKEmployee:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTILog.FKEmployee))

'   strRTIMessageType - varchar(3)
					If vobjRTILog.RTIMessageType Is Nothing Then
							' Null strings on the caller's RTILog are set to "" so ADO gets an
							' empty string; the integer, date, money and flag properties are
							' passed with no such check.
							vobjRTILog.RTIMessageType = ""
					End If
					' Size 3 caps the message type at three characters, and it fills the sixth
					' position, after the five foreign keys.
					.Parameters.Append(.CreateParameter("strRTIMessageType:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 3, vobjRTILog.RTIMessageType))

'   dtmDateCreated - datetime
					.Parameters.Append(.CreateParameter("dtmDateCreated:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTILog.DateCreated))

'   dtmDateSubmitted - datetime
					.Parameters.Append(.CreateParameter("dtmDateSubmitted:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTILog.DateSubmitted))

'   dtmDateResponseReceived - datetime
					.Parameters.Append(.CreateParameter("dtmDateResponseReceived:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTILog.DateResponseReceived))

'   lngStartPeriod - int
					.Parameters.Append(.CreateParameter("lngStartPeriod:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTILog.StartPeriod))

'   lngEndPeriod - int
					.Parameters.Append(.CreateParameter("lngEndPeriod:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTILog.EndPeriod))

'   strStatus - varchar(1)
					If vobjRTILog.Status Is Nothing Then
							vobjRTILog.Status = ""
					End If
					' Status is sized to a single character; a longer value is not shortened here.
					.Parameters.Append(.CreateParameter("strStatus:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 1, vobjRTILog.Status))

'   strErrorMessage - varchar(250)
					If vobjRTILog.ErrorMessage Is Nothing Then
							vobjRTILog.ErrorMessage = ""
					End If
					' ErrorMessage is limited to 250 characters by the Size argument.
					.Parameters.Append(.CreateParameter("strErrorMessage:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 250, vobjRTILog.ErrorMessage))

'   strRTICorrelationID - varchar(50)
					If vobjRTILog.RTICorrelationID Is Nothing Then
							vobjRTILog.RTICorrelationID = ""
					End If
					' RTICorrelationID allows 50 characters and keeps its place between the status
					' fields and the pay frequency key.
					.Parameters.Append(.CreateParameter("strRTICorrelationID:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjRTILog.RTICorrelationID))

'   lngFKLUPayFrequency - int
					.Parameters.Append(.CreateParameter("lngFKLUPayFrequency:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTILog.FKLUPayFrequency))

'   strPKsOfCompaniesWithSameTaxRef - varchar(-1)
					If vobjRTILog.PKsOfCompaniesWithSameTaxRef Is Nothing Then
							' PKsOfCompaniesWithSameTaxRef is the only string in this file passed
							' with size -1 rather than a positive maximum length.
							vobjRTILog.PKsOfCompaniesWithSameTaxRef = ""
					End If
					' All the parameters after this one are passed as adDouble, as flags, or as
					' dates, so none of them gets a Nothing check.
					.Parameters.Append(.CreateParameter("strPKsOfCompaniesWithSameTaxRef:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, -1, vobjRTILog.PKsOfCompaniesWithSameTaxRef))

'   dblFPSYTDTax - money
					.Parameters.Append(.CreateParameter("dblFPSYTDTax:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTILog.FPSYTDTax))

'   dblFPSYTDStudentLoan - money
					.Parameters.Append(.CreateParameter("dblFPSYTDStudentLoan:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTILog.FPSYTDStudentLoan))

'   dblFPSYTDErNI - money
					.Parameters.Append(.CreateParameter("dblFPSYTDErNI:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTILog.FPSYTDErNI))

'   dblFPSYTDEeNI - money
					.Parameters.Append(.CreateParameter("dblFPSYTDEeNI:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTILog.FPSYTDEeNI))

'   dblFPSYTDLiability - money
					.Parameters.Append(.CreateParameter("dblFPSYTDLiability:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTILog.FPSYTDLiability))

'   dblFPSTPTax - money
					.Parameters.Append(.CreateParameter("dblFPSTPTax:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTILog.FPSTPTax))

'   dblFPSTPStudentLoan - money
					.Parameters.Append(.CreateParameter("dblFPSTPStudentLoan:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTILog.FPSTPStudentLoan))

'   dblFPSTPErNI - money
					.Parameters.Append(.CreateParameter("dblFPSTPErNI:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTILog.FPSTPErNI))

'   dblFPSTPEeNI - money
					.Parameters.Append(.CreateParameter("dblFPSTPEeNI:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTILog.FPSTPEeNI))

'   dblFPSTPLiability - money
					.Parameters.Append(.CreateParameter("dblFPSTPLiability:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTILog.FPSTPLiability))

'   dblEPSCISDedn - money
					.Parameters.Append(.CreateParameter("dblEPSCISDedn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTILog.EPSCISDedn))

'   dblEPSNICHol - money
					.Parameters.Append(.CreateParameter("dblEPSNICHol:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTILog.EPSNICHol))

'   dblEPSTotalRecovery - money
					.Parameters.Append(.CreateParameter("dblEPSTotalRecovery:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTILog.EPSTotalRecovery))

'   dblEPSTotalCompensation - money
					.Parameters.Append(.CreateParameter("dblEPSTotalCompensation:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTILog.EPSTotalCompensation))

'   dtmInactivityFromDate - datetime
					.Parameters.Append(.CreateParameter("dtmInactivityFromDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTILog.InactivityFromDate))

'   dtmInactivityToDate - datetime
					.Parameters.Append(.CreateParameter("dtmInactivityToDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTILog.InactivityToDate))

'   blnDeclarationsSubmitted - bit
					.Parameters.Append(.CreateParameter("blnDeclarationsSubmitted:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTILog.DeclarationsSubmitted))

'   lngFKRTILogPreviousYear - int
					.Parameters.Append(.CreateParameter("lngFKRTILogPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjRTILog.FKRTILogPreviousYear))


			End With

			' Reaching this line means all the parameters were appended; the function never
			' returns False.
			Return True

ErrLabel:
			With Err
				' Only errors that carry this assembly's name as their source are renamed to this
				' function; all other errors are re-raised with their own source.
				If .Source = My.Application.Info.AssemblyName Then
						.Source = "clsQTACBL.AppendRTILogQueryParams"
				End If
				' The error goes back to the caller unchanged apart from its source, and any
				' parameters already appended stay on the command.
				.Raise(.Number, .Source, .Description)
			End With

End Function

#End Region

#End Region

End Class
