' Moves last-year-pay and location records between business objects and ADODB. Two methods append
' input parameters to a Command from an object's properties, and the order of the Append calls
' sets the order of the command's parameters. The third walks a Recordset and builds a
' clsLastYearPays collection, putting a fixed default wherever a column holds NULL. Each method
' re-raises any error it hits. Where the error's source is this application, it first swaps in a
' method-qualified source so callers can see where it started.
Option Strict Off
Option Explicit On

Imports ADODB
Imports ADODB.DataTypeEnum
Imports ADODB.ParameterDirectionEnum

Partial Public Class clsQTACBL

	''' <summary>
	''' Adds one input parameter per stored column of a last-year-pay record, 27 in total. Parameter
	''' names are passed as given, and their position in the Parameters collection follows the
	''' Append order, so adding or moving a line changes what every later placeholder receives. The
	''' function returns True or raises an error; it never returns False.
	''' </summary>
	Private Function AppendLastYearPayQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjLastYearPay As clsLastYearPay) As Boolean
		On Error GoTo AppendLastYearPayQueryParams_Error
		
		With rcmdTorteTec
			' Numeric and date parameters pass size 0 because fixed-width ADO types take their
			' size from the type; only the adVarChar parameter below declares a length.
			.Parameters.Append(.CreateParameter("lngFKEmployee:", adInteger, adParamInput, 0, vobjLastYearPay.FKEmployee))
			.Parameters.Append(.CreateParameter("lngFKLUPayFrequency:", adInteger, adParamInput, 0, vobjLastYearPay.FKLUPayFrequency))
			.Parameters.Append(.CreateParameter("lngTaxWM:", adInteger, adParamInput, 0, vobjLastYearPay.TaxWM))
			.Parameters.Append(.CreateParameter("dtmPayDate:", adDate, adParamInput, 0, vobjLastYearPay.PayDate))
			.Parameters.Append(.CreateParameter("dblGrossPay:", adDouble, adParamInput, 0, vobjLastYearPay.GrossPay))
			.Parameters.Append(.CreateParameter("dtmStartPIWDate:", adDate, adParamInput, 0, vobjLastYearPay.StartPIWDate))
			.Parameters.Append(.CreateParameter("dtmEndPIWDate:", adDate, adParamInput, 0, vobjLastYearPay.EndPIWDate))
			.Parameters.Append(.CreateParameter("dblTotalNumberOfWeeks:", adDouble, adParamInput, 0, vobjLastYearPay.TotalNumberOfWeeks))
			.Parameters.Append(.CreateParameter("lngWaitingDays:", adInteger, adParamInput, 0, vobjLastYearPay.WaitingDays))
			.Parameters.Append(.CreateParameter("dblAverageHours:", adDouble, adParamInput, 0, vobjLastYearPay.AverageHours))
			.Parameters.Append(.CreateParameter("blnSSPNotDue:", adBoolean, adParamInput, 0, vobjLastYearPay.SSPNotDue))
			' A Nothing string is replaced with an empty string before binding. The object is a
			' reference type, so this change stays on the caller's object after the call returns.
			If vobjLastYearPay.SSPNotDueReason Is Nothing Then
				vobjLastYearPay.SSPNotDueReason = ""
			End If
			' The declared size of 60 is the limit this parameter carries for the reason text.
			.Parameters.Append(.CreateParameter("strSSPNotDueReason:", adVarChar, adParamInput, 60, vobjLastYearPay.SSPNotDueReason))
			.Parameters.Append(.CreateParameter("dblAverageWeeklyEarnings:", adDouble, adParamInput, 0, vobjLastYearPay.AverageWeeklyEarnings))
			.Parameters.Append(.CreateParameter("dblOptOutEeContributions:", adDouble, adParamInput, 0, vobjLastYearPay.OptOutEeContributions))
			.Parameters.Append(.CreateParameter("dblOptOutErContribs:", adDouble, adParamInput, 0, vobjLastYearPay.OptOutErContribs))
			.Parameters.Append(.CreateParameter("dblOptOutAVCContributions:", adDouble, adParamInput, 0, vobjLastYearPay.OptOutAVCContributions))
			.Parameters.Append(.CreateParameter("dblOptOutGovContributions:", adDouble, adParamInput, 0, vobjLastYearPay.OptOutGovContributions))
			.Parameters.Append(.CreateParameter("dblOptOutEeSalSac:", adDouble, adParamInput, 0, vobjLastYearPay.OptOutEeSalSac))
			.Parameters.Append(.CreateParameter("dblOptOutSalSacAVC:", adDouble, adParamInput, 0, vobjLastYearPay.OptOutSalSacAVC))
			.Parameters.Append(.CreateParameter("dblOptOutErNICSaving:", adDouble, adParamInput, 0, vobjLastYearPay.OptOutErNICSaving))
			.Parameters.Append(.CreateParameter("dblOptOutErNICReinvestment:", adDouble, adParamInput, 0, vobjLastYearPay.OptOutErNICReinvestment))
			.Parameters.Append(.CreateParameter("dblQualifyingEarnings:", adDouble, adParamInput, 0, vobjLastYearPay.QualifyingEarnings))
			.Parameters.Append(.CreateParameter("lngLastYearsFKCompany:", adInteger, adParamInput, 0, vobjLastYearPay.LastYearsFKCompany))
			.Parameters.Append(.CreateParameter("lngLastYearsFKEmployee:", adInteger, adParamInput, 0, vobjLastYearPay.LastYearsFKEmployee))
			' The enum property is sent as a plain integer, so its numeric values must match what
			' the database stores.
			.Parameters.Append(.CreateParameter("lngenmStatutoryAbsenceInFinalPeriod:", adInteger, adParamInput, 0, vobjLastYearPay.enmStatutoryAbsenceInFinalPeriod))
			.Parameters.Append(.CreateParameter("lngFKLastYearPayPreviousYear:", adInteger, adParamInput, 0, vobjLastYearPay.FKLastYearPayPreviousYear))
			.Parameters.Append(.CreateParameter("dblOptOutEENICSaving:", adDouble, adParamInput, 0, vobjLastYearPay.OptOutEENICSaving))
		End With
		
		AppendLastYearPayQueryParams = True
		
		Exit Function
		
AppendLastYearPayQueryParams_Error: 
		
		With Err
			' Only errors whose source is this assembly's name get relabelled; errors raised by
			' ADO or other components keep their own source when passed up.
			If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendLastYearPayQueryParams"
			
			.Raise(.Number, .Source, .Description)
		End With
		
	End Function
	
	
	''' <summary>
	''' Copies every row of the recordset into a new clsLastYearPays collection and hands it back
	''' through rcol. NULL columns become sentinels: -1 for keys, counts and enums, #1/1/1800# for
	''' dates, 0 for amounts, False for the flag and "" for the text. Code that reads these objects
	''' must treat those sentinels as "no value". It returns True when the recordset had rows and
	''' False when BOF was set on entry.
	''' </summary>
	Private Function CopyRstToCollForLastYearPay(ByRef rst As ADODB.Recordset, ByRef rcol As clsLastYearPays) As Boolean
		On Error GoTo CopyRstToCollForLastYearPay_Error
		
		'UPGRADE_NOTE: Object rcol may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		Dim mcolLastYearPays As New clsLastYearPays
		' Starts False, so an empty recordset reports False without an explicit assignment on that
		' path.
		Dim blnResult As Boolean
		'UPGRADE_NOTE: Object mobjLastYearPay may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		Dim mobjLastYearPay As New clsLastYearPay
		
		With rst 
			
			' An empty recordset has BOF set, so this test separates "no rows" from "has rows"
			' before MoveFirst is tried.
			If Not .BOF Then
				
				' Rewinds to the first row so every row is copied, whatever the cursor position
				' the caller left.
				.MoveFirst()
				
				Do While Not .EOF
					
					' Each row gets a fresh item from the collection's Add, and the assignments
					' below fill that item in place. The item is already in the collection, so a
					' row cut short by an error still leaves an entry.
					mobjLastYearPay = mcolLastYearPays.Add("")
					
					If IsDBNull(.Fields("lngPKLastYearPay").Value) Then 
						
						' -1 marks a missing key; a real key from the database is expected to be
						' positive, so -1 cannot be confused with one.
						mobjLastYearPay.PKLastYearPay = -1
						
					Else 
						
						mobjLastYearPay.PKLastYearPay = .Fields("lngPKLastYearPay").Value
						
					End If 
					
					If IsDBNull(.Fields("lngFKEmployee").Value) Then 
						
						mobjLastYearPay.FKEmployee = -1
						
					Else 
						
						mobjLastYearPay.FKEmployee = .Fields("lngFKEmployee").Value
						
					End If 
					
					If IsDBNull(.Fields("lngFKLUPayFrequency").Value) Then 
						
						mobjLastYearPay.FKLUPayFrequency = -1
						
					Else 
						
						mobjLastYearPay.FKLUPayFrequency = .Fields("lngFKLUPayFrequency").Value
						
					End If 
					
					If IsDBNull(.Fields("lngTaxWM").Value) Then 
						
						mobjLastYearPay.TaxWM = -1
						
					Else 
						
						mobjLastYearPay.TaxWM = .Fields("lngTaxWM").Value
						
					End If 
					
					If IsDBNull(.Fields("dtmPayDate").Value) Then 
						
						' The date sentinel #1/1/1800# stands in for a NULL pay date, because a
						' Date property cannot hold NULL.
						mobjLastYearPay.PayDate = #1/1/1800#
						
					Else 
						
						mobjLastYearPay.PayDate = .Fields("dtmPayDate").Value
						
					End If 
					
					If IsDBNull(.Fields("dblGrossPay").Value) Then 
						
						' NULL amounts become 0. A zero read back is therefore ambiguous between
						' "stored as zero" and "not stored".
						mobjLastYearPay.GrossPay = 0
						
					Else 
						
						mobjLastYearPay.GrossPay = .Fields("dblGrossPay").Value
						
					End If 
					
					If IsDBNull(.Fields("dtmStartPIWDate").Value) Then 
						
						mobjLastYearPay.StartPIWDate = #1/1/1800#
						
					Else 
						
						mobjLastYearPay.StartPIWDate = .Fields("dtmStartPIWDate").Value
						
					End If 
					
					If IsDBNull(.Fields("dtmEndPIWDate").Value) Then 
						
						mobjLastYearPay.EndPIWDate = #1/1/1800#
						
					Else 
						
						mobjLastYearPay.EndPIWDate = .Fields("dtmEndPIWDate").Value
						
					End If 
					
					If IsDBNull(.Fields("dblTotalNumberOfWeeks").Value) Then 
						
						mobjLastYearPay.TotalNumberOfWeeks = 0
						
					Else 
						
						mobjLastYearPay.TotalNumberOfWeeks = .Fields("dblTotalNumberOfWeeks").Value
						
					End If 
					
					If IsDBNull(.Fields("lngWaitingDays").Value) Then 
						
						' Waiting days default to -1 rather than 0, so a NULL stays distinct from
						' a real count of zero days.
						mobjLastYearPay.WaitingDays = -1
						
					Else 
						
						mobjLastYearPay.WaitingDays = .Fields("lngWaitingDays").Value
						
					End If 
					
					If IsDBNull(.Fields("dblAverageHours").Value) Then 
						
						mobjLastYearPay.AverageHours = 0
						
					Else 
						
						mobjLastYearPay.AverageHours = .Fields("dblAverageHours").Value
						
					End If 
					
					If IsDBNull(.Fields("blnSSPNotDue").Value) Then 
						
						' A NULL flag reads as False, the same as an explicit False in the
						' database.
						mobjLastYearPay.SSPNotDue = False
						
					Else 
						
						mobjLastYearPay.SSPNotDue = .Fields("blnSSPNotDue").Value
						
					End If 
					
					If IsDBNull(.Fields("strSSPNotDueReason").Value) Then 
						
						mobjLastYearPay.SSPNotDueReason = ""
						
					Else 
						
						mobjLastYearPay.SSPNotDueReason = .Fields("strSSPNotDueReason").Value
						
					End If 
					
					If IsDBNull(.Fields("dblAverageWeeklyEarnings").Value) Then 
						
						mobjLastYearPay.AverageWeeklyEarnings = 0
						
					Else 
						
						mobjLastYearPay.AverageWeeklyEarnings = .Fields("dblAverageWeeklyEarnings").Value
						
					End If 
					
					If IsDBNull(.Fields("dblOptOutEeContributions").Value) Then 
						
						mobjLastYearPay.OptOutEeContributions = 0
						
					Else 
						
						mobjLastYearPay.OptOutEeContributions = .Fields("dblOptOutEeContributions").Value
						
					End If 
					
					If IsDBNull(.Fields("dblOptOutErContribs").Value) Then 
						
						mobjLastYearPay.OptOutErContribs = 0
						
					Else 
						
						mobjLastYearPay.OptOutErContribs = .Fields("dblOptOutErContribs").Value
						
					End If 
					
					If IsDBNull(.Fields("dblOptOutAVCContributions").Value) Then 
						
						mobjLastYearPay.OptOutAVCContributions = 0
						
					Else 
						
						mobjLastYearPay.OptOutAVCContributions = .Fields("dblOptOutAVCContributions").Value
						
					End If 
					
					If IsDBNull(.Fields("dblOptOutGovContributions").Value) Then 
						
						mobjLastYearPay.OptOutGovContributions = 0
						
					Else 
						
						mobjLastYearPay.OptOutGovContributions = .Fields("dblOptOutGovContributions").Value
						
					End If 
					
					If IsDBNull(.Fields("dblOptOutEeSalSac").Value) Then 
						
						mobjLastYearPay.OptOutEeSalSac = 0
						
					Else 
						
						mobjLastYearPay.OptOutEeSalSac = .Fields("dblOptOutEeSalSac").Value
						
					End If 
					
					If IsDBNull(.Fields("dblOptOutSalSacAVC").Value) Then 
						
						mobjLastYearPay.OptOutSalSacAVC = 0
						
					Else 
						
						mobjLastYearPay.OptOutSalSacAVC = .Fields("dblOptOutSalSacAVC").Value
						
					End If 
					
					If IsDBNull(.Fields("dblOptOutErNICSaving").Value) Then 
						
						mobjLastYearPay.OptOutErNICSaving = 0
						
					Else 
						
						mobjLastYearPay.OptOutErNICSaving = .Fields("dblOptOutErNICSaving").Value
						
					End If 
					
					If IsDBNull(.Fields("dblOptOutErNICReinvestment").Value) Then 
						
						mobjLastYearPay.OptOutErNICReinvestment = 0
						
					Else 
						
						mobjLastYearPay.OptOutErNICReinvestment = .Fields("dblOptOutErNICReinvestment").Value
						
					End If 
					
					If IsDBNull(.Fields("dblQualifyingEarnings").Value) Then 
						
						mobjLastYearPay.QualifyingEarnings = 0
						
					Else 
						
						mobjLastYearPay.QualifyingEarnings = .Fields("dblQualifyingEarnings").Value
						
					End If 
					
					If IsDBNull(.Fields("lngLastYearsFKCompany").Value) Then 
						
						mobjLastYearPay.LastYearsFKCompany = -1
						
					Else 
						
						mobjLastYearPay.LastYearsFKCompany = .Fields("lngLastYearsFKCompany").Value
						
					End If 
					
					If IsDBNull(.Fields("lngLastYearsFKEmployee").Value) Then 
						
						mobjLastYearPay.LastYearsFKEmployee = -1
						
					Else 
						
						mobjLastYearPay.LastYearsFKEmployee = .Fields("lngLastYearsFKEmployee").Value
						
					End If 
					
					If IsDBNull(.Fields("lngenmStatutoryAbsenceInFinalPeriod").Value) Then 
						
						' The enum falls back to -1, which may not match any defined member of the
						' enum.
						mobjLastYearPay.enmStatutoryAbsenceInFinalPeriod = -1
						
					Else 
						
						mobjLastYearPay.enmStatutoryAbsenceInFinalPeriod = .Fields("lngenmStatutoryAbsenceInFinalPeriod").Value
						
					End If 
					
					If IsDBNull(.Fields("lngFKLastYearPayPreviousYear").Value) Then 
						
						mobjLastYearPay.FKLastYearPayPreviousYear = -1
						
					Else 
						
						mobjLastYearPay.FKLastYearPayPreviousYear = .Fields("lngFKLastYearPayPreviousYear").Value
						
					End If 
					
					If IsDBNull(.Fields("dblOptOutEENICSaving").Value) Then
						
						mobjLastYearPay.OptOutEENICSaving = 0
						
					Else
						
						mobjLastYearPay.OptOutEENICSaving = .Fields("dblOptOutEENICSaving").Value
						
					End If
					
					' Without this step the loop would never reach EOF and would not end.
					.MoveNext()
					
				Loop 
				
				mobjLastYearPay = Nothing
				
				blnResult = True
				
			Else 
				
				' For an empty recordset, rcol is still replaced below with a new, empty
				' collection, so callers never get back their old collection.
				blnResult = False
				
			End If 
			
		End With 
		
		' rcol is ByRef, so the caller's variable now points at the new collection. Setting the
		' locals to Nothing afterwards does not affect it.
		rcol = mcolLastYearPays
		
		'UPGRADE_NOTE: Object mobjLastYearPay may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		mobjLastYearPay = Nothing
		'UPGRADE_NOTE: Object mcolLastYearPays may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		mcolLastYearPays = Nothing
		
		CopyRstToCollForLastYearPay = blnResult
		
		Exit Function
		
CopyRstToCollForLastYearPay_Error: 
		
		With Err
			
			' ADO raises 3265 when a named field is not in the Fields collection. Resuming past it
			' lets a recordset that lacks some columns still be copied; the properties for those
			' columns keep whatever value the item already had.
			If Err.Number = 3265 Then Resume Next
			
			' The source check ignores case and compares against the application title, unlike the
			' assembly-name check in the two Append methods.
			If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "clsQTACBL.CopyRstToCollForLastYearPay"
			
			.Raise(.Number, .Source, .Description)
			
		End With 
		
	End Function
	


	''' <summary>
	''' Adds one input parameter per stored column of a location, in a fixed order, and gives an
	''' unsaved location a GUID ID if it has none. The three text fields are turned from Nothing
	''' into empty strings, and any change is written back to the caller's object.
	''' </summary>
	Private Function AppendLocationQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjLocation As clsLocation) As Boolean
		On Error GoTo AppendLocationQueryParams_Error
		
		With rcmdTorteTec
			.Parameters.Append(.CreateParameter("lngFKCompany:", adInteger, adParamInput, 0, vobjLocation.FKCompany))
			.Parameters.Append(.CreateParameter("blnModifiable:", adBoolean, adParamInput, 0, vobjLocation.Modifiable))
			If vobjLocation.LocationName Is Nothing Then
				vobjLocation.LocationName = ""
			End If
			' Text parameters carry declared sizes of 40, 10 and 20 characters for name, short
			' code and GL code.
			.Parameters.Append(.CreateParameter("strLocationName:", adVarChar, adParamInput, 40, vobjLocation.LocationName))
			
			If vobjLocation.ShortCode Is Nothing Then
				vobjLocation.ShortCode = ""
			End If
			.Parameters.Append(.CreateParameter("strShortCode:", adVarChar, adParamInput, 10, vobjLocation.ShortCode))
			
			If vobjLocation.LocationGLCode Is Nothing Then
				vobjLocation.LocationGLCode = ""
			End If
			.Parameters.Append(.CreateParameter("strLocationGLCode:", adVarChar, adParamInput, 20, vobjLocation.LocationGLCode))
			.Parameters.Append(.CreateParameter("lngenmPortalRowStatus:", adInteger, adParamInput, 0, vobjLocation.enmPortalRowStatus))
			.Parameters.Append(.CreateParameter("lngWPKLocation:", adInteger, adParamInput, 0, vobjLocation.WPKLocation))
			.Parameters.Append(.CreateParameter("lngFKLocationPreviousYear:", adInteger, adParamInput, 0, vobjLocation.FKLocationPreviousYear))
			.Parameters.Append(.CreateParameter("lngenmPortalStatus:", adInteger, adParamInput, 0, vobjLocation.enmPortalStatus))
			
			' A location counts as unsaved when PKLocation is below 1. For example, PKLocation 0
			' with ID "" gets a new GUID string of 36 characters, which fits the size-36 parameter
			' below. PKLocation 7 with ID "" keeps the empty ID, and so does an unsaved location
			' that already has an ID, so an existing ID is never overwritten.
			If (vobjLocation.PKLocation < 1) And (((vobjLocation.ID Is Nothing) Or (vobjLocation.ID = ""))) Then vobjLocation.ID = System.Guid.NewGuid.ToString
			
			.Parameters.Append(.CreateParameter("strID:", adVarChar, adParamInput, 36, vobjLocation.ID))
			
		End With
		
		AppendLocationQueryParams = True
		
		Exit Function
		
AppendLocationQueryParams_Error: 
		
		With Err
			' Works like the handler in AppendLastYearPayQueryParams: only errors whose source is
			' this assembly get relabelled, then the same number and description are raised again.
			If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendLocationQueryParams"
			
			.Raise(.Number, .Source, .Description)
		End With
		
	End Function
	
End Class
