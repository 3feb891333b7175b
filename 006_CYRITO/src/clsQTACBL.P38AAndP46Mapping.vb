' Converts ADO recordsets into typed collections and loads ADO command parameters for P38A, P38A
' correlation ID and P46 declaration records in the clsQTACBL class. Each copy method walks the
' whole recordset from its first row and adds one collection item per row. It swaps database nulls
' for fixed fallback values and hands a newly built collection back through its ByRef argument.
' Each append method adds input parameters to a command the caller owns, in the fixed order that
' the command's positional placeholders expect. Every method's error handler puts its own name
' into the error source before raising the error again, and the copy methods first skip error
' 3265.
Option Strict Off
Option Explicit On

Imports GALNETECDA

Partial Public Class clsQTACBL


	''' <summary>
	''' Fills rcol with one clsP38A per recordset row and returns True when there was at least one
	''' row. A recordset with three rows gives a three-item collection and True. An empty recordset
	''' gives an empty collection and False.
	''' </summary>
	Private Function CopyRstToCollForP38A(ByRef rst As ADODB.Recordset, ByRef rcol As clsP38As) As Boolean
		
		On Error GoTo PROC_ERR
		
		Dim col As clsP38As
		Dim objP38A As clsP38A
		
		col = New clsP38As
		objP38A = New clsP38A
		
		With rst
			' BOF is true before any move only when the recordset has no rows, so an empty result
			' skips the loop entirely; MoveFirst rewinds a cursor the caller may already have
			' moved.
			If Not (.BOF) Then
				.MoveFirst()
				Do While Not .EOF
					With col
						' Add supplies the item for this row, and the property assignments below
						' fill that returned object.
						objP38A = .Add("")
						' Null keys and foreign keys become -1, so code that uses these objects
						' must treat -1 as meaning "no key" rather than as a real ID.
						If IsDBNull(rst.Fields("lngPKP38A").Value) Then
							objP38A.PKP38A = -1
						Else
							objP38A.PKP38A = rst.Fields("lngPKP38A").Value
						End If
						If IsDBNull(rst.Fields("lngFKCompany").Value) Then
							objP38A.FKCompany = -1
						Else
							objP38A.FKCompany = rst.Fields("lngFKCompany").Value
						End If
						If IsDBNull(rst.Fields("strSurname").Value) Then
							objP38A.Surname = ""
						Else
							objP38A.Surname = rst.Fields("strSurname").Value
						End If
						If IsDBNull(rst.Fields("strForenames").Value) Then
							objP38A.Forenames = ""
						Else
							objP38A.Forenames = rst.Fields("strForenames").Value
						End If
						If IsDBNull(rst.Fields("strAddress1").Value) Then
							objP38A.Address1 = ""
						Else
							objP38A.Address1 = rst.Fields("strAddress1").Value
						End If
						If IsDBNull(rst.Fields("strAddress2").Value) Then
							objP38A.Address2 = ""
						Else
							objP38A.Address2 = rst.Fields("strAddress2").Value
						End If
						If IsDBNull(rst.Fields("strAddress3").Value) Then
							objP38A.Address3 = ""
						Else
							objP38A.Address3 = rst.Fields("strAddress3").Value
						End If
						If IsDBNull(rst.Fields("strAddress4").Value) Then
							objP38A.Address4 = ""
						Else
							objP38A.Address4 = rst.Fields("strAddress4").Value
						End If
						If IsDBNull(rst.Fields("strPostcode").Value) Then
							objP38A.Postcode = ""
						Else
							objP38A.Postcode = rst.Fields("strPostcode").Value
						End If
						If IsDBNull(rst.Fields("strCountry").Value) Then
							objP38A.Country = ""
						Else
							objP38A.Country = rst.Fields("strCountry").Value
						End If
						If IsDBNull(rst.Fields("strNINumber").Value) Then
							objP38A.NINumber = ""
						Else
							objP38A.NINumber = rst.Fields("strNINumber").Value
						End If
						If IsDBNull(rst.Fields("strWorkType").Value) Then
							objP38A.WorkType = ""
						Else
							objP38A.WorkType = rst.Fields("strWorkType").Value
						End If
						If IsDBNull(rst.Fields("dtmStartDate").Value) Then
							' A null date becomes 1 January 1800, so a missing start or end date
							' shows up as that date and not as Nothing.
							objP38A.StartDate = #1/1/1800#
						Else
							objP38A.StartDate = rst.Fields("dtmStartDate").Value
						End If
						If IsDBNull(rst.Fields("dtmEndDate").Value) Then
							objP38A.EndDate = #1/1/1800#
						Else
							objP38A.EndDate = rst.Fields("dtmEndDate").Value
						End If
						If IsDBNull(rst.Fields("dblTotalPay").Value) Then
							' A null total becomes 0, so a null pay value and a real zero look the
							' same once copied.
							objP38A.TotalPay = 0
						Else
							objP38A.TotalPay = rst.Fields("dblTotalPay").Value
						End If
						If IsDBNull(rst.Fields("strSection").Value) Then
							objP38A.Section = ""
						Else
							objP38A.Section = rst.Fields("strSection").Value
						End If
						If IsDBNull(rst.Fields("lngFKP38ACorrelationID").Value) Then
							objP38A.FKP38ACorrelationID = -1
						Else
							objP38A.FKP38ACorrelationID = rst.Fields("lngFKP38ACorrelationID").Value
						End If
						If IsDBNull(rst.Fields("lngFKP38APreviousYear").Value) Then
							objP38A.FKP38APreviousYear = -1
						Else
							objP38A.FKP38APreviousYear = rst.Fields("lngFKP38APreviousYear").Value
						End If
						
					End With
					' MoveNext must stay inside the loop; without it EOF never turns true and the
					' loop adds items forever.
					.MoveNext()
				Loop 
				objP38A = Nothing
				' True is set only after the loop has run over at least one row.
				CopyRstToCollForP38A = True
			Else
				CopyRstToCollForP38A = False
			End If
		End With 
		
		' This runs on both branches, so rcol always ends up as a new collection and whatever it
		' held before is replaced, even when no rows came back.
		rcol = col
		
		objP38A = Nothing
		col = Nothing

		Exit Function
		
PROC_ERR: 
		' With Resume Next, execution goes on at the statement after the one that failed, so a
		' column missing from the recordset does not abandon the whole copy.
		If Err.Number = 3265 Then
			'Item not found in this collection
			Resume Next
		End If
		' The comparison ignores case, and only errors whose source is this application's title
		' get this method's name attached.
		If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
			Err.Source = "clsQTACBL.CopyRstToCollForP38A"
		End If
		' The original error number and description pass unchanged to the caller, which must
		' handle the failure itself.
		Err.Raise(Err.Number, Err.Source, Err.Description)
		Exit Function
		
	End Function
	''' <summary>
	''' Appends five input parameters to the caller's command, because cmdTorteTec refers to the same
	''' object as rcmdTorteTec. ADO keeps them in the order appended, so this order must match the
	''' command's placeholders. Calling this twice on one command appends the set twice.
	''' </summary>
	Private Function AppendP38ACorrelationIDQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjP38ACorrelationID As clsP38ACorrelationID) As Boolean
		
		On Error GoTo PROC_ERR
		
		Dim cmdTorteTec As ADODB.Command

		cmdTorteTec = rcmdTorteTec
		
		With cmdTorteTec
			'Values:
			If (vobjP38ACorrelationID.EOYP38ACorreleationID Is Nothing) Then vobjP38ACorrelationID.EOYP38ACorreleationID = ""
			' A null string is replaced with an empty string on the passed object itself, so the
			' caller's clsP38ACorrelationID keeps "" afterwards. The ByVal argument only copies
			' the reference.
			.Parameters.Append(.CreateParameter("strEOYP38ACorreleationID:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 32, vobjP38ACorrelationID.EOYP38ACorreleationID))
			If (vobjP38ACorrelationID.EOYP38AStatus Is Nothing) Then vobjP38ACorrelationID.EOYP38AStatus = ""
			' Status is declared as one character, error text as 250 and the correlation ID as 32;
			' these sizes describe the parameters the command receives.
			.Parameters.Append(.CreateParameter("strEOYP38AStatus:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 1, vobjP38ACorrelationID.EOYP38AStatus))
			If (vobjP38ACorrelationID.EOYP38AError Is Nothing) Then vobjP38ACorrelationID.EOYP38AError = ""
			.Parameters.Append(.CreateParameter("strEOYP38AError:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 250, vobjP38ACorrelationID.EOYP38AError))
			' Boolean and integer parameters omit the size argument because their types have a
			' fixed length.
			.Parameters.Append(.CreateParameter("blnBlank:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjP38ACorrelationID.Blank))
			.Parameters.Append(.CreateParameter("lngFKP38ACorrelationIDPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjP38ACorrelationID.FKP38ACorrelationIDPreviousYear))
		End With
		
		AppendP38ACorrelationIDQueryParams = True
		
PROC_EXIT: 
		
		Exit Function
		
PROC_ERR: 
	' Here the error source is compared with the assembly name, case-sensitively, whereas the copy
	' methods compare it with the application title, ignoring case.
	If Err.Source = My.Application.Info.AssemblyName Then Err.Source = "clsQTACBL.AppendP38ACorrelationIDQueryParams"
		Err.Raise(Err.Number, Err.Source, Err.Description)
		
	End Function
	
	Private Function CopyRstToCollForP38ACorrelationID(ByRef rst As ADODB.Recordset, ByRef rcol As clsP38ACorrelationIDs) As Boolean
		
		On Error GoTo PROC_ERR
		
		Dim col As clsP38ACorrelationIDs
		Dim objP38ACorrelationID As clsP38ACorrelationID
		
		col = New clsP38ACorrelationIDs
		objP38ACorrelationID = New clsP38ACorrelationID
		
		With rst
			If Not (.BOF) Then
				.MoveFirst()
				Do While Not .EOF
					With col
						objP38ACorrelationID = .Add("")
						If IsDBNull(rst.Fields("lngPKP38ACorrelationID").Value) Then
							objP38ACorrelationID.PKP38ACorrelationID = -1
						Else
							objP38ACorrelationID.PKP38ACorrelationID = rst.Fields("lngPKP38ACorrelationID").Value
						End If
						If IsDBNull(rst.Fields("strEOYP38ACorreleationID").Value) Then
							objP38ACorrelationID.EOYP38ACorreleationID = ""
						Else
							objP38ACorrelationID.EOYP38ACorreleationID = rst.Fields("strEOYP38ACorreleationID").Value
						End If
						If IsDBNull(rst.Fields("strEOYP38AStatus").Value) Then
							objP38ACorrelationID.EOYP38AStatus = ""
						Else
							objP38ACorrelationID.EOYP38AStatus = rst.Fields("strEOYP38AStatus").Value
						End If
						If IsDBNull(rst.Fields("strEOYP38AError").Value) Then
							objP38ACorrelationID.EOYP38AError = ""
						Else
							objP38ACorrelationID.EOYP38AError = rst.Fields("strEOYP38AError").Value
						End If
						If IsDBNull(rst.Fields("blnBlank").Value) Then
							objP38ACorrelationID.Blank = CBool(False)
						Else
							objP38ACorrelationID.Blank = rst.Fields("blnBlank").Value
						End If
						If IsDBNull(rst.Fields("lngFKP38ACorrelationIDPreviousYear").Value) Then
							objP38ACorrelationID.FKP38ACorrelationIDPreviousYear = -1
						Else
							objP38ACorrelationID.FKP38ACorrelationIDPreviousYear = rst.Fields("lngFKP38ACorrelationIDPreviousYear").Value
						End If
						
					End With
					.MoveNext()
				Loop 
				objP38ACorrelationID = Nothing
				CopyRstToCollForP38ACorrelationID = True
			Else
				CopyRstToCollForP38ACorrelationID = False
			End If
		End With 
		
		rcol = col
		
		objP38ACorrelationID = Nothing
		col = Nothing

		Exit Function
		
PROC_ERR: 
		If Err.Number = 3265 Then
			'Item not found in this collection
			Resume Next
		End If
		If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
			Err.Source = "clsQTACBL.CopyRstToCollForP38ACorrelationID"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		Exit Function
		
	End Function
	''' <summary>
	''' Appends twelve input parameters taken from vobjP46Declaration to the caller's command, which
	''' is the same object as cmdTorteTec. The primary key is not among them. The order of the
	''' Append calls is the order the command's placeholders must follow, and calling this twice on
	''' one command adds the whole set twice.
	''' </summary>
	Private Function AppendP46DeclarationQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjP46Declaration As clsP46Declaration) As Boolean
		
		On Error GoTo PROC_ERR
		
		Dim cmdTorteTec As ADODB.Command

		cmdTorteTec = rcmdTorteTec
		
		With cmdTorteTec
			'Values:
			.Parameters.Append(.CreateParameter("lngFKEmployee:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjP46Declaration.FKEmployee))
			.Parameters.Append(.CreateParameter("blnDeclaration1:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjP46Declaration.Declaration1))
			.Parameters.Append(.CreateParameter("blnDeclaration2:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjP46Declaration.Declaration2))
			.Parameters.Append(.CreateParameter("blnDeclaration3:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjP46Declaration.Declaration3))
			.Parameters.Append(.CreateParameter("lngP46Class:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjP46Declaration.P46Class))
			' As with the correlation ID, a null string is written back to the caller's
			' declaration object as "" before it is bound.
			If (vobjP46Declaration.P46CorrelationID Is Nothing) Then vobjP46Declaration.P46CorrelationID = ""
			.Parameters.Append(.CreateParameter("strP46CorrelationID:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 32, vobjP46Declaration.P46CorrelationID))
			If (vobjP46Declaration.P46Status Is Nothing) Then vobjP46Declaration.P46Status = ""
			.Parameters.Append(.CreateParameter("strP46Status:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 1, vobjP46Declaration.P46Status))
			.Parameters.Append(.CreateParameter("blnPrinted:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjP46Declaration.Printed))
			If (vobjP46Declaration.P46Error Is Nothing) Then vobjP46Declaration.P46Error = ""
			.Parameters.Append(.CreateParameter("strP46Error:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 250, vobjP46Declaration.P46Error))
			.Parameters.Append(.CreateParameter("blnSLoan:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjP46Declaration.SLoan))
			' This parameter comes after blnSLoan even though the other declaration flags come
			' earlier, so a statement using these parameters must list its columns in the same
			' order.
			.Parameters.Append(.CreateParameter("BLNDECLARATION4:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjP46Declaration.DECLARATION4))
			' The previous-year link is bound last as an integer; a value of -1 that was loaded
			' from a null goes out as -1, not as a null.
			.Parameters.Append(.CreateParameter("lngFKP46DeclarationPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjP46Declaration.FKP46DeclarationPreviousYear))
		End With
		
		AppendP46DeclarationQueryParams = True
		
PROC_EXIT: 
		
		Exit Function
		
PROC_ERR: 
	If Err.Source = My.Application.Info.AssemblyName Then Err.Source = "clsQTACBL.AppendP46DeclarationQueryParams"
		Err.Raise(Err.Number, Err.Source, Err.Description)
		
	End Function
	
	''' <summary>
	''' Fills rcol with one clsP46Declaration per row. It follows the same rules as the P38A copy:
	''' True only when rows exist, and an empty new collection with False otherwise.
	''' </summary>
	Private Function CopyRstToCollForP46Declaration(ByRef rst As ADODB.Recordset, ByRef rcol As clsP46Declarations) As Boolean
		
		On Error GoTo PROC_ERR
		
		Dim col As clsP46Declarations
		Dim objP46Declaration As clsP46Declaration
		
		col = New clsP46Declarations
		objP46Declaration = New clsP46Declaration
		
		With rst
			If Not (.BOF) Then
				.MoveFirst()
				Do While Not .EOF
					With col
						objP46Declaration = .Add("")
						' The primary key, employee key, class and previous-year link all fall
						' back to -1 when null.
						If IsDBNull(rst.Fields("lngPKP46Declaration").Value) Then
							objP46Declaration.PKP46Declaration = -1
						Else
							objP46Declaration.PKP46Declaration = rst.Fields("lngPKP46Declaration").Value
						End If
						If IsDBNull(rst.Fields("lngFKEmployee").Value) Then
							objP46Declaration.FKEmployee = -1
						Else
							objP46Declaration.FKEmployee = rst.Fields("lngFKEmployee").Value
						End If
						If IsDBNull(rst.Fields("blnDeclaration1").Value) Then
							' Null flags become False, so a null declaration flag and an explicit
							' False cannot be told apart after loading.
							objP46Declaration.Declaration1 = CBool(False)
						Else
							objP46Declaration.Declaration1 = rst.Fields("blnDeclaration1").Value
						End If
						If IsDBNull(rst.Fields("blnDeclaration2").Value) Then
							objP46Declaration.Declaration2 = CBool(False)
						Else
							objP46Declaration.Declaration2 = rst.Fields("blnDeclaration2").Value
						End If
						If IsDBNull(rst.Fields("blnDeclaration3").Value) Then
							objP46Declaration.Declaration3 = CBool(False)
						Else
							objP46Declaration.Declaration3 = rst.Fields("blnDeclaration3").Value
						End If
						If IsDBNull(rst.Fields("lngP46Class").Value) Then
							objP46Declaration.P46Class = -1
						Else
							objP46Declaration.P46Class = rst.Fields("lngP46Class").Value
						End If
						' Null correlation ID, status and error text become empty strings, which
						' the append method above also sends for Nothing values.
						If IsDBNull(rst.Fields("strP46CorrelationID").Value) Then
							objP46Declaration.P46CorrelationID = ""
						Else
							objP46Declaration.P46CorrelationID = rst.Fields("strP46CorrelationID").Value
						End If
						If IsDBNull(rst.Fields("strP46Status").Value) Then
							objP46Declaration.P46Status = ""
						Else
							objP46Declaration.P46Status = rst.Fields("strP46Status").Value
						End If
						If IsDBNull(rst.Fields("blnPrinted").Value) Then
							objP46Declaration.Printed = CBool(False)
						Else
							objP46Declaration.Printed = rst.Fields("blnPrinted").Value
						End If
						If IsDBNull(rst.Fields("strP46Error").Value) Then
							objP46Declaration.P46Error = ""
						Else
							objP46Declaration.P46Error = rst.Fields("strP46Error").Value
						End If
						If IsDBNull(rst.Fields("blnSLoan").Value) Then
							objP46Declaration.SLoan = CBool(False)
						Else
							objP46Declaration.SLoan = rst.Fields("blnSLoan").Value
						End If
						If IsDBNull(rst.Fields("BLNDECLARATION4").Value) Then
							objP46Declaration.DECLARATION4 = CBool(False)
						Else
							objP46Declaration.DECLARATION4 = rst.Fields("BLNDECLARATION4").Value
						End If
						If IsDBNull(rst.Fields("lngFKP46DeclarationPreviousYear").Value) Then
							objP46Declaration.FKP46DeclarationPreviousYear = -1
						Else
							objP46Declaration.FKP46DeclarationPreviousYear = rst.Fields("lngFKP46DeclarationPreviousYear").Value
						End If
						
					End With
					' Advancing here is what ends the loop once the last row has been read.
					.MoveNext()
				Loop 
				objP46Declaration = Nothing
				CopyRstToCollForP46Declaration = True
			Else
				CopyRstToCollForP46Declaration = False
			End If
		End With 
		
		' The caller receives the collection built here whether or not any rows were found.
		rcol = col
		
		objP46Declaration = Nothing
		col = Nothing

		Exit Function
		
PROC_ERR: 
		' A missing column raises 3265; the statement that failed is skipped and copying continues
		' with the next statement.
		If Err.Number = 3265 Then
			'Item not found in this collection
			Resume Next
		End If
		If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
			Err.Source = "clsQTACBL.CopyRstToCollForP46Declaration"
		End If
		' Errors other than 3265 leave this method and reach the caller, after the method name has
		' been put into the source when the title matched.
		Err.Raise(Err.Number, Err.Source, Err.Description)
		Exit Function
		
	End Function
	
End Class
