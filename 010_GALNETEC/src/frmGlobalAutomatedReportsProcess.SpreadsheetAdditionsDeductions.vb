' Builds the comma-separated text of a pay spreadsheet, one line per pay record of a company, and
' appends each line to a string supplied by the caller. BuildStringForEachEmployee fetches the pay
' rows through BuildrstPay and builds ordered title lists of additions, deductions and pension
' funds. For each row it then calls per-pay builders for the addition, deduction, pension, AEO, NI
' code and holiday parts. Each value is placed by its position in a title list, not by name, so
' the title lists and the value strings must walk the same source collections in the same order.
' Queries take their parameters from the shared gObjReportValues fields CompanyId and FKPay, which
' are set just before the SQL is fetched, and every method here reports exceptions through
' gobjMessage instead of raising them.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmGlobalAutomatedReportsProcess
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Returns True only when every row is appended without an exception; after a caught exception
	''' it returns the default False, and rstrPayString keeps the lines already appended. Each line
	''' ends in ",;" and a new line.
	''' </summary>
	Public Function BuildStringForEachEmployee(ByRef rstrPayString As String, ByRef rcolAdditions As CYRITO.clsAdditionDeductions, ByRef rcolDeductions As CYRITO.clsAdditionDeductions, ByRef rcolPensionfunds As CYRITO.clsPensionFunds, ByVal vstrDeptDivLocTitle As String, ByVal vblnSecondNiCode As Boolean, ByVal vlngPKCompany As Integer, ByVal vblnIncludeHoursOnPaySpreadsheet As Boolean) As Boolean
		Dim lintRecordCount As Integer
		Dim lblnOK As Boolean
		Dim lrstPay As New ADODB.Recordset
		Dim lcolAdds As New Collection
		Dim lcolDeds As New Collection
		Dim lcolPens As New Collection
		Dim lstrAdditions As String
		Dim lstrDeductions As String
		Dim lstrPensions As String
		Dim lstrAEOs As String
		Dim lstrNICode As String
		Dim lstrHolidayPayThisPeriod As String
		Dim lstrDepartmentDivisionLocation As String
		Dim lstrCumulativeTaxBasis As String
		Dim lstrSpreadsheetRecord As String
		Dim lstrClientNumber As String
		
		lstrAdditions = ""
		lstrDeductions = ""
		lstrHolidayPayThisPeriod = ""
		
		Try
			lblnOK = False
			
			'build recordset of data
			Call BuildrstPay(lrstPay, vlngPKCompany)
			
			'Build sorted collection of possible addition descriptions
			Call BuildAdditionCol(lcolAdds, rcolAdditions)
			Call BuildDeductionCol(lcolDeds, rcolDeductions)
			Call BuildPensionCol(lcolPens, rcolPensionfunds)
			
			' Each Build* call below appends to the string it is given, so the per-row strings are
			' reset to empty first; otherwise one employee's values would carry into the next
			' line.
			If lrstPay.RecordCount > 0 Then
				Do While Not lrstPay.EOF
					lintRecordCount = lintRecordCount + 1
					
					lstrAdditions = ""
					lstrDeductions = ""
					lstrPensions = ""
					lstrAEOs = ""
					lstrNICode = ""
					lstrHolidayPayThisPeriod = ""
					
					'Get values from database
					Call BuildAdditions(lstrAdditions, lrstPay.Fields("lngPKPay").Value, rcolAdditions, lcolAdds, vblnIncludeHoursOnPaySpreadsheet)
					' BuildAdditions and BuildDeductions return strings that start with their own
					' comma, and that is why the record below joins them with no separator.
					Call BuildDeductions(lstrDeductions, lrstPay.Fields("lngPKPay").Value, rcolDeductions, lcolDeds)
					Call BuildPensions(lstrPensions, lrstPay.Fields("lngPKPay").Value, rcolPensionfunds, lcolPens)
					Call BuildAEOs(lstrAEOs, lrstPay.Fields("lngPKPay").Value)
					Call BuildNICode(lstrNICode, lrstPay.Fields("lngPKPay").Value, vblnSecondNiCode)
					Call BuildHoliday(lstrHolidayPayThisPeriod, lrstPay.Fields("lngPKPay").Value)
					
					'Department Division {NEW}
					lstrDepartmentDivisionLocation = ""
					' The title is searched for the upper-cased words DEPARTMENT, DIVISION and
					' LOCATION. Each word found adds one leading-comma column, always in that
					' order, so a title holding DEPARTMENT and LOCATION gives ",dept,loc".
					If VB.InStr(vstrDeptDivLocTitle, VB.UCase("Department")) > 0 Then
						lstrDepartmentDivisionLocation = "," & lrstPay.Fields("strDepartmentName").Value
					End If
					If VB.InStr(vstrDeptDivLocTitle, VB.UCase("Division")) > 0 Then
						lstrDepartmentDivisionLocation = lstrDepartmentDivisionLocation & "," & lrstPay.Fields("strDivisionName").Value
					End If
					If VB.InStr(vstrDeptDivLocTitle, VB.UCase("Location")) > 0 Then
						lstrDepartmentDivisionLocation = lstrDepartmentDivisionLocation & "," & lrstPay.Fields("strLocationName").Value
					End If
					
					'Cumulative Tax Basis
					If lrstPay.Fields("blnCumulativeTaxBasis").Value = True Then
						' Y or N follows the tax code directly, because the leading comma is part
						' of the value.
						lstrCumulativeTaxBasis = ",Y"
					Else
						lstrCumulativeTaxBasis = ",N"
					End If
					
					'populate variable
					'   {NEW}
					lstrSpreadsheetRecord = lrstPay.Fields("strStaffNo").Value & "," & lrstPay.Fields("strSurname").Value & "," & lrstPay.Fields("strForenames").Value & lstrDepartmentDivisionLocation & "," & lrstPay.Fields("lngPayWM").Value & "," & lrstPay.Fields("strPayFrequency").Value & "," & lrstPay.Fields("strTaxCode").Value & lstrCumulativeTaxBasis & lstrNICode & lrstPay.Fields("strNINumber").Value & "," & lrstPay.Fields("strIRPRNumber").Value & "," & lrstPay.Fields("dblBasicPay").Value & "," & lrstPay.Fields("dblSSP").Value & "," & lrstPay.Fields("dblSMP").Value & "," & lrstPay.Fields("dblSMPReclaim").Value & "," & lrstPay.Fields("dblSPP").Value & "," & lrstPay.Fields("dblSPPReclaim").Value & "," & lrstPay.Fields("dblSAP").Value & "," & lrstPay.Fields("dblSAPReclaim").Value & "," & lrstPay.Fields("dblBFRound").Value & lstrAdditions & "," & lrstPay.Fields("dblTax").Value & lstrDeductions & "," & lrstPay.Fields("dblCFRound").Value & lstrPensions & "," & lstrAEOs & "," & lrstPay.Fields("dblSLoanDedn").Value & "," & FormatString(lrstPay.Fields("dblTaxCredits").Value, "0.00") & "," & lrstPay.Fields("dblNetPay").Value & "," & lstrHolidayPayThisPeriod & "," & lrstPay.Fields("strPaymentMethod").Value & "," & lrstPay.Fields("strBACSReference").Value
					
					lstrClientNumber = lrstPay.Fields("strClientNumber").Value
					lstrClientNumber = lstrClientNumber.Replace(",", "")
					
					' Lets the form repaint and handle input while a long company is processed row
					' by row.
					System.Windows.Forms.Application.DoEvents()
					
					'Write the line to the file
					rstrPayString = rstrPayString & lstrSpreadsheetRecord & ",;" & vbNewLine
					
					' Without this move the loop never reaches EOF.
					lrstPay.MoveNext()
				Loop 
			End If
			
			lblnOK = True
			BuildStringForEachEmployee = lblnOK
			
		Catch ex As Exception
			Call gobjMessage.DisplayExceptionError(ex)
		End Try
	End Function
	''' <summary>
	''' Returns whatever TorteTecSelectRecordset returns. The WHERE clause is assembled from
	''' numbered selection criteria, each passed to BuildWhereSQL together with the base SQL.
	''' </summary>
	Public Function BuildrstPay(ByRef rrstPay As ADODB.Recordset, ByVal vlngPKCompany As Integer) As Boolean
		Dim lstrSQL As String
		Dim lstrWhereSQL As String
		Dim lstrOrderbySQL As String
		
		lstrWhereSQL = ""
		lstrOrderbySQL = ""
		
		Try
			' Set before GetSQL so that the query and the criteria built from it can read the
			' company being reported.
			gObjReportValues.CompanyId = vlngPKCompany
			
			'Fetch qryPaySS from the QG view
			lstrSQL = GetSQL("qryPaySS", mcnnTorteTec, qgProcedureTypeEnum.qgProcedureTypeStoredProcedure)
			
			'Selection criteria (where clause)
			Call BuildWhereSQL(lstrWhereSQL, "18", lstrSQL)
			Call BuildWhereSQL(lstrWhereSQL, "03", lstrSQL)
			Call BuildWhereSQL(lstrWhereSQL, "02", lstrSQL)
			Call BuildWhereSQL(lstrWhereSQL, "06", lstrSQL)
			Call BuildWhereSQL(lstrWhereSQL, "41", lstrSQL)
			Call BuildWhereSQL(lstrWhereSQL, "35", lstrSQL)
			Call BuildWhereSQL(lstrWhereSQL, "158", lstrSQL)
			' Exactly one of these two date criteria is applied, chosen by the current
			' configuration.
			If gobjGlobalData.CurrentConfiguration.UseSystemDate = True Then
				Call BuildWhereSQL(lstrWhereSQL, "67", lstrSQL)
			Else
				Call BuildWhereSQL(lstrWhereSQL, "04", lstrSQL)
			End If
			
			' A staff-name sort takes precedence over a staff-number sort; if neither is set, no
			' primary key is added.
			If gobjGlobalData.CurrentCompany.SortByStaffName = True Then
				lstrOrderbySQL = " ORDER BY strSurname,strForenames"
			Else
				If gobjGlobalData.CurrentCompany.SortByStaffNumber = True Then
					lstrOrderbySQL = " ORDER BY strStaffNo"
				End If
			End If
			
			' The tax period becomes a secondary key, or the only key. With the name sort on, the
			' clause is " ORDER BY strSurname,strForenames ,lngPayWM".
			If gobjGlobalData.CurrentCompany.SortByCurrentTaxPeriod = True Then
				If lstrOrderbySQL = "" Then
					lstrOrderbySQL = " ORDER BY lngPayWM"
				Else
					lstrOrderbySQL = lstrOrderbySQL & " ,lngPayWM"
				End If
			End If
			
			'Build recordset
			lstrSQL = lstrSQL & lstrWhereSQL & lstrOrderbySQL
			' A fresh recordset replaces whatever the caller passed in.
			rrstPay = New ADODB.Recordset
			rrstPay.LockType = ADODB.LockTypeEnum.adLockReadOnly
			BuildrstPay = gobjCYRITO.TorteTecSelectRecordset(lstrSQL, rrstPay, ADODB.LockTypeEnum.adLockReadOnly)
			
		Catch ex As Exception
			Call gobjMessage.DisplayExceptionError(ex)
		End Try
	End Function
	''' <summary>
	''' Fills rcolAdds with one title per addition, with commas stripped so that titles cannot split
	''' CSV columns. The collection is 1-based, and its order fixes the value positions used by
	''' BuildAdditions and ReturnAdditionValue.
	''' </summary>
	Public Function BuildAdditionCol(ByRef rcolAdds As Collection, ByRef rcolAdditions As CYRITO.clsAdditionDeductions) As Boolean
		Dim lclsAdditionDeduction As CYRITO.clsAdditionDeduction
		Dim lintArrayCount As Integer
		
		Try
			rcolAdds = New Collection
			
			'Build required collection
			For Each lclsAdditionDeduction In rcolAdditions.CollectionObj
				rcolAdds.Add(VB.Replace(lclsAdditionDeduction.Description, ",", ""))
				' A grossed-up addition takes a second slot directly after its own. For additions
				' Bonus (gross-up) and Car, the list is Bonus, Bonus (Gross), Car.
				If lclsAdditionDeduction.GrossUp = True Then
					rcolAdds.Add(VB.Replace((lclsAdditionDeduction.Description & " (Gross)"), ",", ""))
				End If
			Next lclsAdditionDeduction
			
		Catch ex As Exception
			Call gobjMessage.DisplayExceptionError(ex)
		End Try
	End Function
	''' <summary>
	''' Builds one comma-free title per deduction in collection order, and BuildDeductions uses
	''' these positions for its columns.
	''' </summary>
	Public Function BuildDeductionCol(ByRef rcolDeds As Collection, ByRef rcolDeductions As CYRITO.clsAdditionDeductions) As Boolean
		Dim lclsAdditionDeduction As CYRITO.clsAdditionDeduction
		Dim lintArrayCount As Integer
		
		Try
			rcolDeds = New Collection
			
			'Build required collection
			For Each lclsAdditionDeduction In rcolDeductions.CollectionObj
				rcolDeds.Add(VB.Replace(lclsAdditionDeduction.Description, ",", ""))
			Next lclsAdditionDeduction
			
		Catch ex As Exception
			Call gobjMessage.DisplayExceptionError(ex)
		End Try
	End Function
	''' <summary>
	''' Builds three comma-free titles per pension fund, in the order EE, AVC EE, ER.
	''' </summary>
	Public Function BuildPensionCol(ByRef rcolPens As Collection, ByRef rcolPensionfunds As CYRITO.clsPensionFunds) As Boolean
		Dim lclsPensionFund As CYRITO.clsPensionFund
		Dim lintArrayCount As Integer
		
		Try
			rcolPens = New Collection
			
			'Build required collection
			For Each lclsPensionFund In rcolPensionfunds.CollectionObj
				rcolPens.Add(VB.Replace(lclsPensionFund.PensionFundName, ",", "") & " EE")
				rcolPens.Add(VB.Replace(lclsPensionFund.PensionFundName, ",", "") & " AVC EE")
				rcolPens.Add(VB.Replace(lclsPensionFund.PensionFundName, ",", "") & " ER")
			Next lclsPensionFund
			
		Catch ex As Exception
			Call gobjMessage.DisplayExceptionError(ex)
		End Try
	End Function
	''' <summary>
	''' Appends one column per title in vcolAdds, plus one hours column per addition with an
	''' OptionalRate above zero when hours are included. The caller must pass an empty
	''' rstrAdditions, because the result is built by appending.
	''' </summary>
	Public Function BuildAdditions(ByRef rstrAdditions As String, ByVal vlngPKPay As Integer, ByRef rcolAdditions As CYRITO.clsAdditionDeductions, ByVal vcolAdds As Collection, ByVal vblnIncludeHoursOnPaySpreadsheet As Boolean) As Boolean
		Dim rrstAdditions As ADODB.Recordset
		Dim lstrSQL As String
		Dim lstrWhereSQL As String
		Dim i As Integer
		Dim ldblAdditionValues() As Double
		Dim ldblAdditionHours() As Double
		Dim lclsAdditionDeduction As CYRITO.clsAdditionDeduction
		
		lstrWhereSQL = ""
		
		Try
			'Fetch the pay's additions from qryPayAdditionDeductionSS
			gObjReportValues.FKPay = vlngPKPay
			
			' FKPay is set just before this call so that the query is limited to this pay; the
			' second criterion differs from the one BuildDeductions uses.
			lstrSQL = GetSQL("qryPayAdditionDeductionSS", mcnnTorteTec, qgProcedureTypeEnum.qgProcedureTypeStoredProcedure)
			
			'Selection criteria (where clause)
			Call BuildWhereSQL(lstrWhereSQL, "44", lstrSQL)
			Call BuildWhereSQL(lstrWhereSQL, "61", lstrSQL)
			
			lstrSQL = lstrSQL & lstrWhereSQL
			
			rrstAdditions = New ADODB.Recordset
			rrstAdditions.LockType = ADODB.LockTypeEnum.adLockReadOnly
			BuildAdditions = gobjCYRITO.TorteTecSelectRecordset(lstrSQL, rrstAdditions, ADODB.LockTypeEnum.adLockReadOnly)
			
			If rrstAdditions.RecordCount > 0 Then
				rrstAdditions.MoveFirst()
				' Sized 0 to Count so that indexes match the 1-based collection; slot 0 is never
				' used.
				ReDim ldblAdditionValues(vcolAdds.Count)
				ReDim ldblAdditionHours(vcolAdds.Count)
				Do While Not rrstAdditions.EOF
					Call ReturnAdditionValue(vcolAdds, ldblAdditionValues, rrstAdditions.Fields("dblAmount").Value, rrstAdditions.Fields("strDescription").Value, rrstAdditions.Fields("dblGrossedUpAmount").Value, vblnIncludeHoursOnPaySpreadsheet, rrstAdditions.Fields("dblNumberOfHours").Value, ldblAdditionHours)
					rrstAdditions.MoveNext()
				Loop 
				
				' As BuildTitles lays out the titles, each addition gives its amount, its grossed-up
				' amount when it grosses up, then its hours when it has an optional rate.
				i = 0
				' i tracks the title position. For additions A, then B with gross-up and an
				' optional rate, the titles are A, B, B (Gross), and with hours the output is
				' "a,b,bg,bh,". The hours come from B's own slot.
				For Each lclsAdditionDeduction In rcolAdditions.CollectionObj
					i = i + 1
					rstrAdditions = rstrAdditions & FormatString(CStr(ldblAdditionValues(i)), "0.00") & ","
					If lclsAdditionDeduction.GrossUp = True Then
						rstrAdditions = rstrAdditions & FormatString(CStr(ldblAdditionValues(i + 1)), "0.00") & ","
					End If
					If vblnIncludeHoursOnPaySpreadsheet = True And lclsAdditionDeduction.OptionalRate > 0 Then
						rstrAdditions = rstrAdditions & FormatString(CStr(ldblAdditionHours(i)), "0.00") & ","
					End If
					' Skips the (Gross) slot already written, so that the next addition lines up
					' with its title.
					If lclsAdditionDeduction.GrossUp = True Then i = i + 1
				Next lclsAdditionDeduction
				
				' Drops the trailing comma and adds a leading one, giving ",a,b,bg,bh".
				If Len(rstrAdditions) > 0 Then
					rstrAdditions = "," & LeftString(rstrAdditions, Len(rstrAdditions) - 1)
				Else
					rstrAdditions = ""
				End If
			Else
				' With no rows, zeros are written for the same column count as the branch above,
				' so every line keeps the same shape. With no titles and no hours columns, the
				' string stays empty.
				For i = 1 To vcolAdds.Count
					rstrAdditions = rstrAdditions & "0.00,"
				Next i
				For Each lclsAdditionDeduction In rcolAdditions.CollectionObj
					If vblnIncludeHoursOnPaySpreadsheet = True And lclsAdditionDeduction.OptionalRate > 0 Then rstrAdditions = rstrAdditions & "0.00,"
				Next lclsAdditionDeduction
				
				If Len(rstrAdditions) > 0 Then
					rstrAdditions = "," & LeftString(rstrAdditions, Len(rstrAdditions) - 1)
				End If
			End If
			
		Catch ex As Exception
			Call gobjMessage.DisplayExceptionError(ex)
		End Try
	End Function
	''' <summary>
	''' Adds one pay row into the arrays at every title equal to its comma-stripped description.
	''' Rows whose description matches no title are ignored, and repeated rows accumulate. Rows of B
	''' 100 (gross 125, 5 hours) and B 50 (gross 60, 2 hours) give B=150, B (Gross)=185 and 7 hours
	''' in B's slot.
	''' </summary>
	Public Function ReturnAdditionValue(ByVal vcolAdds As Collection, ByRef rdblAdditionValues() As Double, ByVal vdblAmount As Double, ByVal vstrDescription As String, ByVal vdblGrossedUpAmount As Double, ByVal vblnIncludeHoursOnPaySpreadsheet As Boolean, ByVal vdblHours As Double, ByRef rdblAdditionHours() As Double) As Boolean
		Dim i As Integer
		Dim ldblArrayContents As Double
		Dim ldblArrayValue As Double
		
		Try
			' Stripped in the same way as the titles, otherwise a description containing a comma
			' would never match.
			vstrDescription = VB.Replace(vstrDescription, ",", "")
			
			For i = 1 To vcolAdds.Count
				If vstrDescription = vcolAdds.Item(i) Then
					rdblAdditionValues(i) = rdblAdditionValues(i) + vdblAmount
					rdblAdditionHours(i) = rdblAdditionHours(i) + vdblHours
					
					' The bounds check stops the lookahead from reading past the last title. The
					' grossed-up amount is stored only when the next title is this description's
					' (Gross) entry.
					If i + 1 <= vcolAdds.Count Then
						If (vstrDescription & " (Gross)") = vcolAdds.Item(i + 1) Then
							rdblAdditionValues(i + 1) = rdblAdditionValues(i + 1) + vdblGrossedUpAmount
						End If
					End If
				End If
			Next i
			
		Catch ex As Exception
			Call gobjMessage.DisplayExceptionError(ex)
		End Try
	End Function
	
	''' <summary>
	''' Works like BuildAdditions, with one column per deduction title and no gross-up or hours
	''' columns. The caller must pass an empty rstrDeductions.
	''' </summary>
	Public Function BuildDeductions(ByRef rstrDeductions As String, ByVal vlngPKPay As Integer, ByRef rcolDeductions As CYRITO.clsAdditionDeductions, ByVal vcolDeds As Collection) As Boolean
		Dim rrstDeductions As ADODB.Recordset
		Dim lstrSQL As String
		Dim lstrWhereSQL As String
		Dim i As Integer
		Dim ldblDeductionValues() As Double
		
		lstrWhereSQL = ""
		
		Try
			'Fetch the pay's deductions from qryPayAdditionDeductionSS
			gObjReportValues.FKPay = vlngPKPay
			lstrSQL = GetSQL("qryPayAdditionDeductionSS", mcnnTorteTec, qgProcedureTypeEnum.qgProcedureTypeStoredProcedure)
			
			'Selection criteria (where clause)
			Call BuildWhereSQL(lstrWhereSQL, "44", lstrSQL)
			Call BuildWhereSQL(lstrWhereSQL, "62", lstrSQL)
			
			lstrSQL = lstrSQL & lstrWhereSQL
			
			rrstDeductions = New ADODB.Recordset
			rrstDeductions.LockType = ADODB.LockTypeEnum.adLockReadOnly
			BuildDeductions = gobjCYRITO.TorteTecSelectRecordset(lstrSQL, rrstDeductions, ADODB.LockTypeEnum.adLockReadOnly)
			
			If rrstDeductions.RecordCount > 0 Then
				rrstDeductions.MoveFirst()
				' Slot 0 is unused so that indexes match the 1-based vcolDeds;
				' ReturnDeductionValue fills each slot by title position.
				ReDim ldblDeductionValues(vcolDeds.Count)
				Do While Not rrstDeductions.EOF
					Call ReturnDeductionValue(vcolDeds, ldblDeductionValues, rrstDeductions.Fields("dblAmount").Value, rrstDeductions.Fields("strDescription").Value)
					rrstDeductions.MoveNext()
				Loop 
				
				For i = 1 To vcolDeds.Count
					rstrDeductions = rstrDeductions & FormatString(CStr(ldblDeductionValues(i)), "0.00") & ","
				Next i
				
				If Len(rstrDeductions) > 0 Then
					rstrDeductions = "," & LeftString(rstrDeductions, Len(rstrDeductions) - 1)
				Else
					rstrDeductions = ""
				End If
			Else
				' With no deduction rows, zeros are written for every title so that the column
				' count stays fixed.
				For i = 1 To vcolDeds.Count
					rstrDeductions = rstrDeductions & "0.00,"
				Next i
				
				If Len(rstrDeductions) > 0 Then
					rstrDeductions = "," & LeftString(rstrDeductions, Len(rstrDeductions) - 1)
				End If
			End If
			
		Catch ex As Exception
			Call gobjMessage.DisplayExceptionError(ex)
		End Try
	End Function
	
End Class
