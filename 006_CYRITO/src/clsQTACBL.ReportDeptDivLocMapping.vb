' Moves report mapping data between objects and ADO. Two Append functions add input parameters to
' a command that the caller owns, one parameter per property in a fixed order, and return True.
' The copy function walks a recordset from its first row and builds a new collection item for each
' row, putting -1 wherever a column is NULL. It hands the collection back through its ByRef
' argument. Each handler re-raises the original error number and description, and puts its own
' function name in Source only when the existing Source matches the application's name.
Option Strict Off
Option Explicit On

Imports ADODB
Imports ADODB.DataTypeEnum
Imports ADODB.ParameterDirectionEnum

Partial Public Class clsQTACBL

	'================================================================================
	'--------------------------------------------------------------------------------
	Private Function AppendReportDeptDivLocQueryParams(ByRef rcmdTorteTec As ADODB.Command, _
																										vobjReportDeptDivLoc As clsReportDeptDivLoc) As Boolean
		'--------------------------------------------------------------------------------
		
		On Error GoTo ErrLbl
		
		'*** NEW      03/03/10     #ENDNEW
		
		With rcmdTorteTec
			
			' Each value is bound as an input integer with no size, since adInteger is
			' fixed-width. The order of these Append calls sets each parameter's index in the
			' Parameters collection, so reordering them changes which value sits in which
			' position.
			.Parameters.Append(.CreateParameter("lngFKReport:", adInteger, _
																											adParamInput, , _
																											vobjReportDeptDivLoc.FKReport))
			
			.Parameters.Append(.CreateParameter("lngFKCompany:", adInteger, _
																											adParamInput, , _
																											vobjReportDeptDivLoc.FKCompany))
			
			.Parameters.Append(.CreateParameter("lngLevelCbo1:", adInteger, _
																											adParamInput, , _
																											vobjReportDeptDivLoc.LevelCbo1))
			
			.Parameters.Append(.CreateParameter("lngLevelCbo2:", adInteger, _
																											adParamInput, , _
																											vobjReportDeptDivLoc.LevelCbo2))
			
			.Parameters.Append(.CreateParameter("lngLevelCbo3:", adInteger, _
																											adParamInput, , _
																											vobjReportDeptDivLoc.LevelCbo3))
			
			' The previous-year link goes in last and unchanged, so a -1 set by
			' CopyRstToCollForReportDeptDivLoc for a NULL column is sent as -1, not as NULL.
			.Parameters.Append(.CreateParameter("lngFKReportDeptDivLocPreviousYear:", adInteger, _
																											adParamInput, , _
																											vobjReportDeptDivLoc.FKReportDeptDivLocPreviousYear))
			
		End With
		
		' This line is reached only when every Append succeeded; a failure raises an error through
		' ErrLbl and never returns False.
		AppendReportDeptDivLocQueryParams = True
		
		'*** NEW      03/03/10     #ENDNEW
		
		Exit Function
		
ErrLbl: 
		With Err
			' Source is replaced only when it equals the assembly name, so errors from ADO or
			' other components keep the Source they were raised with.
			If .Source = My.Application.Info.AssemblyName Then
				' An error has occurred in this assembly
				.Source = "clsQTACBL.AppendReportDeptDivLocQueryParams"
			End If
			' Raising again with the same number and description passes the error to the caller's
			' handler.
			.Raise(Err.Number, .Source, .Description)
		End With
		
	End Function
	
	'================================================================================
	'--------------------------------------------------------------------------------
	Private Function CopyRstToCollForReportDeptDivLoc(ByRef rst As Recordset, _
																										ByRef rcol As clsReportDeptDivLocs) As Boolean
		'--------------------------------------------------------------------------------
		
		On Error GoTo ErrLbl
		
		' A fresh collection is built on each call, so rcol never shares items with the result of
		' an earlier call.
		Dim colReportDeptDivLocs As clsReportDeptDivLocs = New clsReportDeptDivLocs
		' This initial instance is replaced by the first Add in the loop.
		Dim objReportDeptDivLoc As clsReportDeptDivLoc = New clsReportDeptDivLoc
		
		
		' Create a new collection
		' (can't use module-level instance as its routines are Private)
		
		With rst
			' On an empty recordset BOF is true, so the copy is skipped and the function returns
			' False.
			If Not .BOF Then
				' MoveFirst rewinds first, so rows the caller has already moved past are still
				' copied.
				.MoveFirst()
				Do While Not .EOF
					' Add returns the new item already placed in the collection, so the
					' assignments below fill in that stored item.
					objReportDeptDivLoc = colReportDeptDivLocs.Add("")
					
					' A NULL column becomes -1. For example, a row with a NULL
					' lngPKReportDeptDivLoc gives PKReportDeptDivLoc = -1.
					If IsDBNull(.Fields("lngPKReportDeptDivLoc").Value) Then
						objReportDeptDivLoc.PKReportDeptDivLoc = -1
					Else
						' The field value is an Object; Option Strict Off lets it be assigned
						' straight to the typed property.
						objReportDeptDivLoc.PKReportDeptDivLoc = .Fields("lngPKReportDeptDivLoc").Value
					End If
					
					If IsDBNull(.Fields("lngFKReport").Value) Then
						objReportDeptDivLoc.FKReport = -1
					Else
						objReportDeptDivLoc.FKReport = .Fields("lngFKReport").Value
					End If
					
					If IsDBNull(.Fields("lngFKCompany").Value) Then
						objReportDeptDivLoc.FKCompany = -1
					Else
						objReportDeptDivLoc.FKCompany = .Fields("lngFKCompany").Value
					End If
					
					If IsDBNull(.Fields("lngLevelCbo1").Value) Then
						objReportDeptDivLoc.LevelCbo1 = -1
					Else
						objReportDeptDivLoc.LevelCbo1 = .Fields("lngLevelCbo1").Value
					End If
					
					If IsDBNull(.Fields("lngLevelCbo2").Value) Then
						objReportDeptDivLoc.LevelCbo2 = -1
					Else
						objReportDeptDivLoc.LevelCbo2 = .Fields("lngLevelCbo2").Value
					End If
					
					If IsDBNull(.Fields("lngLevelCbo3").Value) Then
						objReportDeptDivLoc.LevelCbo3 = -1
					Else
						objReportDeptDivLoc.LevelCbo3 = .Fields("lngLevelCbo3").Value
					End If
					
					If IsDBNull(.Fields("lngFKReportDeptDivLocPreviousYear").Value) Then
						objReportDeptDivLoc.FKReportDeptDivLocPreviousYear = -1
					Else
						objReportDeptDivLoc.FKReportDeptDivLocPreviousYear = .Fields("lngFKReportDeptDivLocPreviousYear").Value
					End If
					
					' Without MoveNext, EOF would never become true and the loop would not end.
					.MoveNext()
				Loop 
				
				objReportDeptDivLoc = Nothing
				CopyRstToCollForReportDeptDivLoc = True
			Else
				' No data in recordset
				CopyRstToCollForReportDeptDivLoc = False
			End If
		End With
		
		' rcol is assigned in both branches, so when the function returns False the caller still
		' gets an empty collection, never Nothing.
		rcol = colReportDeptDivLocs
		
		objReportDeptDivLoc = Nothing
		' Only the local references are cleared; rcol still refers to the collection.
		colReportDeptDivLocs = Nothing
		
LbExit: 
		Exit Function
		
ErrLbl: 
		With Err
			' ADO error 3265 means an item was not found in a collection, for example a column
			' missing from the recordset. Resume Next carries on past the failing statement
			' instead of abandoning the whole copy.
			If .Number = 3265 Then
				Resume Next
			End If
			' Source is compared case-insensitively with the application Title here, while the two
			' Append functions compare it exactly with the assembly name.
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				' An error has occurred in this assembly
				.Source = "clsQTACBL.CopyRstToCollForReportDeptDivLoc"
			End If
			.Raise(Err.Number,  _
					.Source, .Description)
		End With
		
	End Function

	'================================================================================
		'--------------------------------------------------------------------------------
		Private Function AppendReportEPSPayrollStatusQueryParams(ByRef rcmdTorteTec As ADODB.Command, _
																										vobjReportEPSPayrollStatus As clsReportEPSPayrollStatus) As Boolean
		'--------------------------------------------------------------------------------

		On Error GoTo ErrLbl

		'*** NEW	04/02/14			#ENDNEW

		With rcmdTorteTec

			' Parameters are appended in this fixed order, ending with the previous-year link, so
			' the position of each value matches its place in this sequence.
			.Parameters.Append(.CreateParameter("lngFKCompany:", adInteger, _
																											adParamInput, , _
																											vobjReportEPSPayrollStatus.FKCompany))

			.Parameters.Append(.CreateParameter("lngFKUser:", adInteger, _
																											adParamInput, , _
																											vobjReportEPSPayrollStatus.FKUser))

			' A Nothing string is replaced with "" before binding. The property is set on the
			' object that was passed in, so the caller also sees "" afterwards.
			If vobjReportEPSPayrollStatus.CompanyName Is Nothing Then vobjReportEPSPayrollStatus.CompanyName = ""
			' adVarChar parameters take an explicit size; here it is 50 characters.
			.Parameters.Append(.CreateParameter("strCompanyName:", adVarChar, _
																											adParamInput, 50, _
																											vobjReportEPSPayrollStatus.CompanyName))

			If vobjReportEPSPayrollStatus.ClientNumber Is Nothing Then vobjReportEPSPayrollStatus.ClientNumber = ""
			' The client number is sized to 12 characters.
			.Parameters.Append(.CreateParameter("strClientNumber:", adVarChar, _
																											adParamInput, 12, _
																											vobjReportEPSPayrollStatus.ClientNumber))

			If vobjReportEPSPayrollStatus.Section Is Nothing Then vobjReportEPSPayrollStatus.Section = ""
			' The section is sized to 35 characters.
			.Parameters.Append(.CreateParameter("strSection:", adVarChar, _
																											adParamInput, 35, _
																											vobjReportEPSPayrollStatus.Section))

			If vobjReportEPSPayrollStatus.EPSStatus Is Nothing Then vobjReportEPSPayrollStatus.EPSStatus = ""
			.Parameters.Append(.CreateParameter("strEPSStatus:", adVarChar, _
																											adParamInput, 50, _
																											vobjReportEPSPayrollStatus.EPSStatus))

			' The month is passed as a plain integer, with no range check.
			.Parameters.Append(.CreateParameter("lngMonth:", adInteger, _
																											adParamInput, , _
																											vobjReportEPSPayrollStatus.Month))

			' Year-to-date amounts are bound as adDouble with no size, and the values are passed
			' as they stand.
			.Parameters.Append(.CreateParameter("dblSSPRecoveryYTD:", adDouble, _
																											adParamInput, , _
																											vobjReportEPSPayrollStatus.SSPRecoveryYTD))

			.Parameters.Append(.CreateParameter("dblSMPRecoveryYTD:", adDouble, _
																											adParamInput, , _
																											vobjReportEPSPayrollStatus.SMPRecoveryYTD))

			.Parameters.Append(.CreateParameter("dblSMPCompYTD:", adDouble, _
																											adParamInput, , _
																											vobjReportEPSPayrollStatus.SMPCompYTD))

			.Parameters.Append(.CreateParameter("dblOSPPRecoveryYTD:", adDouble, _
																											adParamInput, , _
																											vobjReportEPSPayrollStatus.OSPPRecoveryYTD))

			.Parameters.Append(.CreateParameter("dblOSPPCompYTD:", adDouble, _
																											adParamInput, , _
																											vobjReportEPSPayrollStatus.OSPPCompYTD))

			.Parameters.Append(.CreateParameter("dblASPPRecoveryYTD:", adDouble, _
																											adParamInput, , _
																											vobjReportEPSPayrollStatus.ASPPRecoveryYTD))

			.Parameters.Append(.CreateParameter("dblASPPCompYTD:", adDouble, _
																											adParamInput, , _
																											vobjReportEPSPayrollStatus.ASPPCompYTD))

			.Parameters.Append(.CreateParameter("dblSAPRecoveryYTD:", adDouble, _
																											adParamInput, , _
																											vobjReportEPSPayrollStatus.SAPRecoveryYTD))

			.Parameters.Append(.CreateParameter("dblSAPCompYTD:", adDouble, _
																											adParamInput, , _
																											vobjReportEPSPayrollStatus.SAPCompYTD))

			.Parameters.Append(.CreateParameter("dblCISDeductionsYTD:", adDouble, _
																											adParamInput, , _
																											vobjReportEPSPayrollStatus.CISDeductionsYTD))

			.Parameters.Append(.CreateParameter("dblNICHolidayYTD:", adDouble, _
																											adParamInput, , _
																											vobjReportEPSPayrollStatus.NICHolidayYTD))

			If vobjReportEPSPayrollStatus.RTIStatus Is Nothing Then vobjReportEPSPayrollStatus.RTIStatus = ""
			' RTIStatus is sized to one character.
			.Parameters.Append(.CreateParameter("strRTIStatus:", adVarChar, _
																											adParamInput, 1, _
																											vobjReportEPSPayrollStatus.RTIStatus))

			If vobjReportEPSPayrollStatus.RTISubmissionType Is Nothing Then vobjReportEPSPayrollStatus.RTISubmissionType = ""
			' RTISubmissionType is sized to three characters.
			.Parameters.Append(.CreateParameter("strRTISubmissionType:", adVarChar, _
																											adParamInput, 3, _
																											vobjReportEPSPayrollStatus.RTISubmissionType))

			' The date is bound without any Nothing or empty check, unlike the string properties
			' above.
			.Parameters.Append(.CreateParameter("dtmEPSInactivityDate:", adDate, _
																											adParamInput, , _
																											vobjReportEPSPayrollStatus.EPSInactivityDate))

			.Parameters.Append(.CreateParameter("dblSHPPRecoveryYTD:", adDouble, _
																											adParamInput, , _
																											vobjReportEPSPayrollStatus.SHPPRecoveryYTD))

			.Parameters.Append(.CreateParameter("dblSHPPCompYTD:", adDouble, _
																											adParamInput, , _
																											vobjReportEPSPayrollStatus.SHPPCompYTD))

			.Parameters.Append(.CreateParameter("lngFKReportEPSPayrollStatusPreviousYear:", adInteger, _
																											adParamInput, , _
																											vobjReportEPSPayrollStatus.FKReportEPSPayrollStatusPreviousYear))


		End With

		' True is returned only after all the parameters have been appended.
		AppendReportEPSPayrollStatusQueryParams = True

		'*** NEW	04/02/14			#ENDNEW

		Exit Function

ErrLbl: 
		With Err
			' As in the other Append function, the exact assembly name decides whether Source is
			' replaced with this function's name.
			If .Source = My.Application.Info.AssemblyName Then
				' An error has occurred in this assembly
				.Source = "clsQTACBL.AppendReportEPSPayrollStatusQueryParams"
			End If
			.Raise(Err.Number, .Source, .Description)
		End With

	End Function

End Class
