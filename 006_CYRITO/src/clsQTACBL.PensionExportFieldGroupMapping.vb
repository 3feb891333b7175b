' Copies ADO recordset rows into collections of pension export detail, field and group objects,
' and loads field and group objects into ADO command parameters. Each copy routine goes back to
' the first row, adds one member per row through the collection's Add, and maps NULL columns to -1
' for numbers or an empty string for text. The append routines push an object's values onto a
' command's Parameters in a fixed order. The copy routines leave the caller's recordset at EOF,
' and every routine rethrows errors with its own name as the source when the source matches the
' application.
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports GALNETECDA


Partial Public Class clsQTACBL

	'************************************************************************************************
	' Routine:      CopyRstToCollForPensionExportDetail
	'************************************************************************************************
	Private Function CopyRstToCollForPensionExportDetail(ByRef rst As ADODB.Recordset, _
																ByRef rcol As clsPensionExportDetails) As Boolean
		' Errors go to PROC_ERR. That handler skips ADO's item-not-found error and raises every
		' other error again, so the function never quietly returns False after a failure.
		On Error GoTo PROC_ERR

		Dim objNewMember As clsPensionExportDetail
		Dim objNewMembers As clsPensionExportDetails

		'Initialise 
		objNewMembers = New clsPensionExportDetails
		objNewMember = New clsPensionExportDetail

		'Loop through the incoming recordset adding each record to the
		'new collection of objects
		With rst
			' An empty recordset is at BOF, so it skips the loop and yields False, but rcol still
			' receives an empty collection.
			If Not .BOF Then
				.MoveFirst()
				Do While Not .EOF
					' Add("") creates the member that is filled below, and the collection keeps
					' it. Every row therefore becomes one member, and members appear in recordset
					' order.
					objNewMember = objNewMembers.Add("")

					' NULL numeric columns become -1 and NULL text columns become "". For example,
					' a row with lngRowOrder NULL and strFormat 'N2' gives RowOrder = -1 and
					' Format = "N2".
					If IsDBNull(.Fields("lngPKPensionExportDetail").Value) Then
						objNewMember.PKPensionExportDetail = -1
					Else
						objNewMember.PKPensionExportDetail = .Fields("lngPKPensionExportDetail").Value
					End If

					If IsDBNull(.Fields("lngFKPensionExport").Value) Then
						objNewMember.FKPensionExport = -1
					Else
						objNewMember.FKPensionExport = .Fields("lngFKPensionExport").Value
					End If

					If IsDBNull(.Fields("lngFKPensionExportField").Value) Then
						objNewMember.FKPensionExportField = -1
					Else
						objNewMember.FKPensionExportField = .Fields("lngFKPensionExportField").Value
					End If

					If IsDBNull(.Fields("strColumnName").Value) Then
						objNewMember.ColumnName = ""
					Else
						objNewMember.ColumnName = .Fields("strColumnName").Value
					End If

					If IsDBNull(.Fields("strDefaultValue").Value) Then
						objNewMember.DefaultValue = ""
					Else
						objNewMember.DefaultValue = .Fields("strDefaultValue").Value
					End If

					' RowOrder and RowTypeEnum are copied as stored, with no range check, so any
					' value the table holds reaches the member.
					If IsDBNull(.Fields("lngRowOrder").Value) Then
						objNewMember.RowOrder = -1
					Else
						objNewMember.RowOrder = .Fields("lngRowOrder").Value
					End If

					If IsDBNull(.Fields("lngRowTypeEnum").Value) Then
						objNewMember.RowTypeEnum = -1
					Else
						objNewMember.RowTypeEnum = .Fields("lngRowTypeEnum").Value
					End If

					If IsDBNull(.Fields("lngFKPensionExportGroup").Value) Then
						objNewMember.FKPensionExportGroup = -1
					Else
						objNewMember.FKPensionExportGroup = .Fields("lngFKPensionExportGroup").Value
					End If

					If IsDBNull(.Fields("strFormat").Value) Then
						objNewMember.Format = ""
					Else
						objNewMember.Format = .Fields("strFormat").Value
					End If

					' A NULL previous-year link becomes -1, the same value used for every other
					' missing key in this routine.
					If IsDBNull(.Fields("lngFKPensionExportDetailPreviousYear").Value) Then
						objNewMember.FKPensionExportDetailPreviousYear = -1
					Else
						objNewMember.FKPensionExportDetailPreviousYear = .Fields("lngFKPensionExportDetailPreviousYear").Value
					End If


					' The loop must advance on every row, including rows where a missing column
					' was skipped by the handler, or it would never reach EOF.
					.MoveNext()
				Loop
				
				' Clearing the local reference does not remove the member, because the collection
				' still holds it.
				objNewMember = Nothing
				
				' True only reports that the recordset was not at BOF. It does not say whether any
				' row was actually copied.
				CopyRstToCollForPensionExportDetail = True
			Else
				CopyRstToCollForPensionExportDetail = False
			End If
		End With
		' The assignment runs on both branches, so callers always get a new collection in place of
		' whatever rcol held before.
		rcol = objNewMembers

' Releasing the locals at exit leaves rcol untouched, because rcol holds its own reference to the
' collection.
PROC_EXIT:
		objNewMember = Nothing
		objNewMembers = Nothing
		Exit Function

PROC_ERR:
		' Error 3265 is ADO's item-not-found error, raised when a named field is absent from the
		' recordset. Resume Next carries on with the following statement, so a missing column
		' leaves that property at its default instead of stopping the copy.
		If Err.Number = 3265 Then
			Resume Next
		End If
		' The source is replaced only when it matches the application title, compared
		' case-insensitively. Errors from ADO or other components keep their own source.
		If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
			Err.Source = "clsQTACBL.CopyRstToCollForPensionExportDetail"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
	End Function

	'************************************************************************************************
	' Routine:      AppendPensionExportFieldQueryParams
	'************************************************************************************************
	Private Function AppendPensionExportFieldQueryParams(ByRef rcmdTorteTec As ADODB.Command, _
																vobjPensionExportField As clsPensionExportField) As Boolean
		' Appends the field's values as input parameters on rcmdTorteTec. The append order must match
		' the order the command's query expects, because ADO binds parameters by position unless
		' named parameters are turned on.
		On Error GoTo PROC_ERR

		With rcmdTorteTec
			' Nothing strings on the passed object are set to "" before binding. Because the
			' object is a reference, the caller's object is changed too.
			If vobjPensionExportField.FieldDescription Is Nothing Then vobjPensionExportField.FieldDescription = ""
			' Each text parameter is given a maximum length: 100, 1000, 50, 50 and 500 characters,
			' in append order. Integer parameters are given no size.
			.Parameters.Append(.CreateParameter("strFieldDescription:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 100, vobjPensionExportField.FieldDescription))
			If vobjPensionExportField.FieldName Is Nothing Then vobjPensionExportField.FieldName = ""
			.Parameters.Append(.CreateParameter("strFieldName:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 1000, vobjPensionExportField.FieldName))
			If vobjPensionExportField.Table Is Nothing Then vobjPensionExportField.Table = ""
			.Parameters.Append(.CreateParameter("strTable:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjPensionExportField.Table))
			' FieldOrder, Section, Category and Group are sent as they are, so a -1 read from a
			' NULL column by CopyRstToCollForPensionExportField goes back as -1, not as NULL.
			.Parameters.Append(.CreateParameter("lngFieldOrder:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjPensionExportField.FieldOrder))
			.Parameters.Append(.CreateParameter("lngSection:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjPensionExportField.Section))
			.Parameters.Append(.CreateParameter("lngCategory:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjPensionExportField.Category))
			.Parameters.Append(.CreateParameter("lngGroup:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjPensionExportField.Group))
			If vobjPensionExportField.Format Is Nothing Then vobjPensionExportField.Format = ""
			.Parameters.Append(.CreateParameter("strFormat:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjPensionExportField.Format))
			If vobjPensionExportField.FieldLongDescription Is Nothing Then vobjPensionExportField.FieldLongDescription = ""
			.Parameters.Append(.CreateParameter("strFieldLongDescription:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 500, vobjPensionExportField.FieldLongDescription))
			' The previous-year link is the last parameter. Any query that uses it must expect it
			' after strFieldLongDescription.
			.Parameters.Append(.CreateParameter("lngFKPensionExportFieldPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjPensionExportField.FKPensionExportFieldPreviousYear))
		End With

		' Failures are raised from PROC_ERR rather than returned, so this function returns True
		' whenever it returns at all.
		AppendPensionExportFieldQueryParams = True

PROC_EXIT:
		Exit Function

PROC_ERR:
		' Unlike the copy routines, this check compares against the assembly name and is
		' case-sensitive.
		If Err.Source = My.Application.Info.AssemblyName Then
			Err.Source = "clsQTACBL.AppendPensionExportFieldQueryParams"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
	End Function

	'************************************************************************************************
	' Routine:      CopyRstToCollForPensionExportField
	'************************************************************************************************
	Private Function CopyRstToCollForPensionExportField(ByRef rst As ADODB.Recordset, _
																ByRef rcol As clsPensionExportFields) As Boolean
		' The error handling follows the detail copy routine: item-not-found errors are skipped
		' and all other errors are raised again.
		On Error GoTo PROC_ERR

		Dim objNewMember As clsPensionExportField
		Dim objNewMembers As clsPensionExportFields

		'Initialise 
		objNewMembers = New clsPensionExportFields
		objNewMember = New clsPensionExportField

		'Loop through the incoming recordset adding each record to the
		'new collection of objects
		With rst
			' As with details, an empty recordset returns False and still hands back an empty
			' collection.
			If Not .BOF Then
				.MoveFirst()
				Do While Not .EOF
					' Members are added in recordset order, so any ordering of fields comes from
					' the query and not from this loop.
					objNewMember = objNewMembers.Add("")

					If IsDBNull(.Fields("lngPKPensionExportField").Value) Then
						objNewMember.PKPensionExportField = -1
					Else
						objNewMember.PKPensionExportField = .Fields("lngPKPensionExportField").Value
					End If

					If IsDBNull(.Fields("strFieldDescription").Value) Then
						objNewMember.FieldDescription = ""
					Else
						objNewMember.FieldDescription = .Fields("strFieldDescription").Value
					End If

					If IsDBNull(.Fields("strFieldName").Value) Then
						objNewMember.FieldName = ""
					Else
						objNewMember.FieldName = .Fields("strFieldName").Value
					End If

					If IsDBNull(.Fields("strTable").Value) Then
						objNewMember.Table = ""
					Else
						objNewMember.Table = .Fields("strTable").Value
					End If

					' Numeric columns such as FieldOrder, Section, Category and Group use -1 to
					' mean NULL.
					If IsDBNull(.Fields("lngFieldOrder").Value) Then
						objNewMember.FieldOrder = -1
					Else
						objNewMember.FieldOrder = .Fields("lngFieldOrder").Value
					End If

					If IsDBNull(.Fields("lngSection").Value) Then
						objNewMember.Section = -1
					Else
						objNewMember.Section = .Fields("lngSection").Value
					End If

					If IsDBNull(.Fields("lngCategory").Value) Then
						objNewMember.Category = -1
					Else
						objNewMember.Category = .Fields("lngCategory").Value
					End If

					If IsDBNull(.Fields("lngGroup").Value) Then
						objNewMember.Group = -1
					Else
						objNewMember.Group = .Fields("lngGroup").Value
					End If

					If IsDBNull(.Fields("strFormat").Value) Then
						objNewMember.Format = ""
					Else
						objNewMember.Format = .Fields("strFormat").Value
					End If

					If IsDBNull(.Fields("strFieldLongDescription").Value) Then
						objNewMember.FieldLongDescription = ""
					Else
						objNewMember.FieldLongDescription = .Fields("strFieldLongDescription").Value
					End If

					' A NULL previous-year link becomes -1. AppendPensionExportFieldQueryParams
					' later sends that same -1 back as the parameter value.
					If IsDBNull(.Fields("lngFKPensionExportFieldPreviousYear").Value) Then
						objNewMember.FKPensionExportFieldPreviousYear = -1
					Else
						objNewMember.FKPensionExportFieldPreviousYear = .Fields("lngFKPensionExportFieldPreviousYear").Value
					End If


					.MoveNext()
				Loop
				
				objNewMember = Nothing
				
				CopyRstToCollForPensionExportField = True
			Else
				CopyRstToCollForPensionExportField = False
			End If
		End With
		' rcol is replaced even when nothing was copied.
		rcol = objNewMembers

PROC_EXIT:
		objNewMember = Nothing
		objNewMembers = Nothing
		Exit Function

PROC_ERR:
		' A column missing from the query is skipped rather than treated as fatal.
		If Err.Number = 3265 Then
			Resume Next
		End If
		' Errors raised under the application title are relabelled with this routine's name before
		' being raised again.
		If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
			Err.Source = "clsQTACBL.CopyRstToCollForPensionExportField"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
	End Function

	'************************************************************************************************
	' Routine:      AppendPensionExportGroupQueryParams
	'************************************************************************************************
	Private Function AppendPensionExportGroupQueryParams(ByRef rcmdTorteTec As ADODB.Command, _
																vobjPensionExportGroup As clsPensionExportGroup) As Boolean
		On Error GoTo PROC_ERR

		With rcmdTorteTec
			' A Nothing RowGroup is changed to "" on the caller's object before it is bound as a
			' text parameter of up to 50 characters.
			If vobjPensionExportGroup.RowGroup Is Nothing Then vobjPensionExportGroup.RowGroup = ""
			.Parameters.Append(.CreateParameter("strRowGroup:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjPensionExportGroup.RowGroup))
			' RowOrder comes second and the previous-year link third, because the receiving query
			' reads the three values by position.
			.Parameters.Append(.CreateParameter("lngRowOrder:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjPensionExportGroup.RowOrder))
			.Parameters.Append(.CreateParameter("lngFKPensionExportGroupPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjPensionExportGroup.FKPensionExportGroupPreviousYear))
		End With

		' As with the field parameters, any failure is raised, so a normal return is always True.
		AppendPensionExportGroupQueryParams = True

PROC_EXIT:
		Exit Function

PROC_ERR:
		' The source is relabelled only when it equals the assembly name exactly.
		If Err.Source = My.Application.Info.AssemblyName Then
			Err.Source = "clsQTACBL.AppendPensionExportGroupQueryParams"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
	End Function

	'************************************************************************************************
	' Routine:      CopyRstToCollForPensionExportGroup
	'************************************************************************************************
	Private Function CopyRstToCollForPensionExportGroup(ByRef rst As ADODB.Recordset, _
																ByRef rcol As clsPensionExportGroups) As Boolean
		On Error GoTo PROC_ERR

		Dim objNewMember As clsPensionExportGroup
		Dim objNewMembers As clsPensionExportGroups

		'Initialise 
		objNewMembers = New clsPensionExportGroups
		objNewMember = New clsPensionExportGroup

		'Loop through the incoming recordset adding each record to the
		'new collection of objects
		With rst
			' Positioning starts again from the first row, so rows the caller has already read are
			' copied too.
			If Not .BOF Then
				.MoveFirst()
				Do While Not .EOF
					objNewMember = objNewMembers.Add("")

					If IsDBNull(.Fields("lngPKPensionExportGroup").Value) Then
						objNewMember.PKPensionExportGroup = -1
					Else
						objNewMember.PKPensionExportGroup = .Fields("lngPKPensionExportGroup").Value
					End If

					If IsDBNull(.Fields("strRowGroup").Value) Then
						objNewMember.RowGroup = ""
					Else
						objNewMember.RowGroup = .Fields("strRowGroup").Value
					End If

					If IsDBNull(.Fields("lngRowOrder").Value) Then
						objNewMember.RowOrder = -1
					Else
						objNewMember.RowOrder = .Fields("lngRowOrder").Value
					End If

					' A NULL previous-year group link becomes -1, matching the sentinel used for
					' RowOrder and the primary key.
					If IsDBNull(.Fields("lngFKPensionExportGroupPreviousYear").Value) Then
						objNewMember.FKPensionExportGroupPreviousYear = -1
					Else
						objNewMember.FKPensionExportGroupPreviousYear = .Fields("lngFKPensionExportGroupPreviousYear").Value
					End If


					.MoveNext()
				Loop
				
				objNewMember = Nothing
				
				CopyRstToCollForPensionExportGroup = True
			Else
				CopyRstToCollForPensionExportGroup = False
			End If
		End With
		' The caller receives the new collection whether or not the recordset held rows.
		rcol = objNewMembers

PROC_EXIT:
		objNewMember = Nothing
		objNewMembers = Nothing
		Exit Function

PROC_ERR:
		' Any group column missing from the recordset leaves that property at its default while
		' the copy carries on.
		If Err.Number = 3265 Then
			Resume Next
		End If
		If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
			Err.Source = "clsQTACBL.CopyRstToCollForPensionExportGroup"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
	End Function
End Class
