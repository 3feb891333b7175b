Imports GalneRen.Generic.Constants

Partial Module modProcessing

	''' <summary>
	''' Copies the SMP records of one employee from the 2017/18 source into the 2018/19 target
	''' employee. A record is copied only if its pay or its notified leave reaches 6 April 2018. Any
	''' error is raised again to the caller, so the remaining records of this employee are not
	''' copied.
	''' </summary>
	Public Function ProcessEmployeeSMPs(ByVal vlngSourcePKEmployee As Integer, ByVal vlngTargetPKEmployee As Integer) As Boolean

		Dim objSourceCollection As QTAC1718BLEOY.clsEmployeeSMPs
		Dim objSourceItem As QTAC1718BLEOY.clsEmployeeSMP

		Dim objTargetItem As CYRITO.clsEmployeeSMP

		' One target object is reused for every inserted record. Any field the copy routine does
		' not set keeps the value from the previous record.
		objTargetItem = New CYRITO.clsEmployeeSMP

		On Error GoTo ERROR_HANDLER

		'Get Source Collection
		objSourceCollection = New QTAC1718BLEOY.clsEmployeeSMPs
		' The result starts as the select's result and becomes False if any insert fails, so the
		' caller sees the select's result when no record qualifies.
		ProcessEmployeeSMPs = gobjQTACBLSource.TorteTecSelectEntityByFK("EmployeeSMP", "Employee", vlngSourcePKEmployee, objSourceCollection, "")


		'Main Processing  ****

		If objSourceCollection.Count > 0 Then
			For Each objSourceItem In objSourceCollection.CollectionObj
				' #04/06/2018# is month/day, so 6 April 2018. A stop date at or below the
				' default-value marker counts as unset and is kept. Leave start plus 39 weeks must
				' reach 6 April: a start of 7 July 2017 gives 6 April 2018 and is kept, while 1
				' July 2017 gives 31 March 2018 and is skipped.
				If (objSourceItem.SMPStop >= #04/06/2018# Or objSourceItem.SMPStop <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING) And (DateAdd(DateInterval.WeekOfYear, 39, objSourceItem.NotifiedLeaveStart) >= #04/06/2018# Or objSourceItem.NotifiedLeaveStart <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING) Then

					Call CopySourceToTargetEmployeeSMP(objSourceItem, objTargetItem)

					With objSourceItem
						' The copied FK still points at the source-year employee, so it is
						' replaced with the target key.
						objTargetItem.FKEmployee = vlngTargetPKEmployee

						'call PKEmployeeSMP is -1
						ProcessEmployeeSMPs = InsertEmployeeSMPRecord(objTargetItem) And ProcessEmployeeSMPs


					End With

				End If

			Next

		End If


		' The success path jumps over the handler to the clean-up label.
		GoTo DISPOSE_OF_OBJECTS
		Exit Function

ERROR_HANDLER:

		With Err
			' Errors raised under the application title get this routine's name, so the log shows
			' where they came from. Errors from other components keep their own source.
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = "modProcessing.ProcessEmployeeSMPs"
			End If
			Call .Raise(Err.Number, .Source, Err.Description)
		End With


DISPOSE_OF_OBJECTS:
		objTargetItem = Nothing
		objSourceItem = Nothing

	End Function

	''' <summary>
	''' Copies every holiday row of the source employee to the target employee, with no date filter.
	''' A failed insert is logged and the loop goes on. Any other error is raised to the caller.
	''' </summary>
	Public Function ProcessEmployeeHoliday(ByVal vlngSourcePKEmployee As Integer, _
															ByVal vlngTargetPKEmployee As Integer) As Boolean

		Dim objSourceItem As DORVAVO.Datasets.Standard.dstEmployeeHoliday.tblEmployeeHolidayRow
		Dim objTargetItem As IXVENOR.Datasets.Standard.dstEmployeeHoliday.tblEmployeeHolidayRow
		Dim objSourceRecords As DORVAVO.Datasets.Standard.dstEmployeeHoliday.tblEmployeeHolidayDataTable
		Dim objTargetRecords As IXVENOR.Datasets.Standard.dstEmployeeHoliday.tblEmployeeHolidayDataTable
		Dim lngReturnID As Integer
		Dim objSource As New BRASAVEL.clsEmployeeHoliday
		Dim objTarget As New VALRAVAN.clsEmployeeHoliday
		Dim objMetaData As New VALRAVAN.clsMetaData
		Dim colMessages As List(Of VALRAVAN.clsBLLMessage)

		objSourceRecords = New DORVAVO.Datasets.Standard.dstEmployeeHoliday.tblEmployeeHolidayDataTable
		objTargetRecords = New IXVENOR.Datasets.Standard.dstEmployeeHoliday.tblEmployeeHolidayDataTable
		colMessages = New List(Of VALRAVAN.clsBLLMessage)

		'create new object for target record
		On Error GoTo ERROR_HANDLER

		'Get the source data to delete from
		ProcessEmployeeHoliday = objSource.GetRowsByFKEmployee(vlngSourcePKEmployee, objSourceRecords)


		If objSourceRecords.Count > 0 Then
			'reconcile
			'all source record must be looped through
			For Each objSourceItem In objSourceRecords.Rows

				'Call source to target transfer
				objTargetItem = objTargetRecords.NewRow

				' Values are copied column by column through the table metadata, so both year
				' schemas must match for tblEmployeeHoliday.
				Call objMetaData.CopyTableObjectValues("tblEmployeeHoliday", objSourceItem, objTargetItem)
				'Set the source data item
				objTargetItem.lngFKEmployee = vlngTargetPKEmployee

				'nb PK employee will always be 0 from the calling sub but do not put in a parameter to say that.....
				lngReturnID = 0

				colMessages.Clear()
				objTarget.InsertRow(objTargetItem, lngReturnID, colMessages)

				' colMessages is shared by all rows of this employee, and only its first message
				' is written. It is cleared before each row, so a message here belongs to this row.
				If colMessages.Count > 0 Then
					WriteToFile("Employee Holiday Insert failed " & colMessages.Item(0).MessageDescription, _
									False, _
									"[ for Source lngPKEmployee = " & vlngSourcePKEmployee & "]")
					' False marks a partial copy, but the rows already inserted stay in place.
					ProcessEmployeeHoliday = False
				End If

			Next

		End If

		objSourceRecords.Dispose()
		objTargetRecords.Dispose()

		Exit Function

ERROR_HANDLER:

		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = "modProcessing.ProcessEmployeeHoliday"
			End If
			Call .Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	''' <summary>
	''' Same copy as for holiday, applied to benefit-in-kind rows. All rows are copied, with no date
	''' filter.
	''' </summary>
	Public Function ProcessEmployeeBenefitInKind(ByVal vlngSourcePKEmployee As Integer, _
																ByVal vlngTargetPKEmployee As Integer) As Boolean

		Dim objSourceItem As DORVAVO.Datasets.Standard.dstEmployeeBenefitInKind.tblEmployeeBenefitInKindRow
		Dim objTargetItem As IXVENOR.Datasets.Standard.dstEmployeeBenefitInKind.tblEmployeeBenefitInKindRow
		Dim objSourceRecords As DORVAVO.Datasets.Standard.dstEmployeeBenefitInKind.tblEmployeeBenefitInKindDataTable
		Dim objTargetRecords As IXVENOR.Datasets.Standard.dstEmployeeBenefitInKind.tblEmployeeBenefitInKindDataTable
		Dim lngReturnID As Integer
		Dim objSource As New BRASAVEL.clsEmployeeBenefitInKind
		Dim objTarget As New VALRAVAN.clsEmployeeBenefitInKind
		Dim objMetaData As New VALRAVAN.clsMetaData
		Dim colMessages As List(Of VALRAVAN.clsBLLMessage)

		objSourceRecords = New DORVAVO.Datasets.Standard.dstEmployeeBenefitInKind.tblEmployeeBenefitInKindDataTable
		objTargetRecords = New IXVENOR.Datasets.Standard.dstEmployeeBenefitInKind.tblEmployeeBenefitInKindDataTable
		colMessages = New List(Of VALRAVAN.clsBLLMessage)

		'create new object for target record
		Try
			'Get the source data to delete from
			ProcessEmployeeBenefitInKind = objSource.GetRowsByFKEmployee(vlngSourcePKEmployee, objSourceRecords)

			If objSourceRecords.Count > 0 Then
				'reconcile
				'all source record must be looped through
				For Each objSourceItem In objSourceRecords.Rows

					'Call source to target transfer
					objTargetItem = objTargetRecords.NewRow

					' The source FK is overwritten next. Other copied values go across unchanged.
					Call objMetaData.CopyTableObjectValues("tblEmployeeBenefitInKind", objSourceItem, objTargetItem)
					'Set the source data item
					objTargetItem.lngFKEmployee = vlngTargetPKEmployee

					'nb PK employee will always be 0 from the calling sub but do not put in a parameter to say that.....
					lngReturnID = 0

					colMessages.Clear()
					objTarget.InsertRow(objTargetItem, lngReturnID, colMessages)

					If colMessages.Count > 0 Then
						WriteToFile("Employee Benefit In Kind Insert failed " & colMessages.Item(0).MessageDescription, _
										False, _
										"[ for Source lngPKEmployee = " & vlngSourcePKEmployee & "]")
						ProcessEmployeeBenefitInKind = False
					End If

				Next

			End If

			objSourceRecords.Dispose()
			objTargetRecords.Dispose()

		Catch ex As Exception
			' Throw with no argument rethrows with the original stack trace. Nothing is caught and
			' swallowed here.
			Throw

		End Try

	End Function

	''' <summary>
	''' Same copy as for benefit-in-kind, applied to car benefit rows.
	''' </summary>
	Public Function ProcessEmployeeCarBenefitInKind(ByVal vlngSourcePKEmployee As Integer, _
																	ByVal vlngTargetPKEmployee As Integer) As Boolean

		Dim objSourceItem As DORVAVO.Datasets.Standard.dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindRow
		Dim objTargetItem As IXVENOR.Datasets.Standard.dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindRow
		Dim objSourceRecords As DORVAVO.Datasets.Standard.dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindDataTable
		Dim objTargetRecords As IXVENOR.Datasets.Standard.dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindDataTable
		Dim lngReturnID As Integer
		Dim objSource As New BRASAVEL.clsEmployeeCarBenefitInKind
		Dim objTarget As New VALRAVAN.clsEmployeeCarBenefitInKind
		Dim objMetaData As New VALRAVAN.clsMetaData
		Dim colMessages As List(Of VALRAVAN.clsBLLMessage)

		objSourceRecords = New DORVAVO.Datasets.Standard.dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindDataTable
		objTargetRecords = New IXVENOR.Datasets.Standard.dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindDataTable
		colMessages = New List(Of VALRAVAN.clsBLLMessage)

		'create new object for target record
		Try
			'Get the source data to delete from
			ProcessEmployeeCarBenefitInKind = objSource.GetRowsByFKEmployee(vlngSourcePKEmployee, objSourceRecords)

			If objSourceRecords.Count > 0 Then
				'reconcile
				'all source record must be looped through
				For Each objSourceItem In objSourceRecords.Rows

					'Call source to target transfer
					objTargetItem = objTargetRecords.NewRow

					Call objMetaData.CopyTableObjectValues("tblEmployeeCarBenefitInKind", objSourceItem, objTargetItem)
					'Set the source data item
					objTargetItem.lngFKEmployee = vlngTargetPKEmployee

					'nb PK employee will always be 0 from the calling sub but do not put in a parameter to say that.....
					lngReturnID = 0

					colMessages.Clear()
					objTarget.InsertRow(objTargetItem, lngReturnID, colMessages)

					If colMessages.Count > 0 Then
						WriteToFile("Employee Car Benefit In Kind Insert failed " & colMessages.Item(0).MessageDescription, _
										False, _
										"[ for Source lngPKEmployee = " & vlngSourcePKEmployee & "]")
						ProcessEmployeeCarBenefitInKind = False
					End If

				Next

			End If

			objSourceRecords.Dispose()
			objTargetRecords.Dispose()

		Catch ex As Exception
			Throw

		End Try
	End Function

	''' <summary>
	''' Same copy as for benefit-in-kind, applied to loan benefit rows.
	''' </summary>
	Public Function ProcessEmployeeLoanBenefitInKind(ByVal vlngSourcePKEmployee As Integer, _
																	ByVal vlngTargetPKEmployee As Integer) As Boolean

		Dim objSourceItem As DORVAVO.Datasets.Standard.dstEmployeeLoanBenefitInKind.tblEmployeeLoanBenefitInKindRow
		Dim objTargetItem As IXVENOR.Datasets.Standard.dstEmployeeLoanBenefitInKind.tblEmployeeLoanBenefitInKindRow
		Dim objSourceRecords As DORVAVO.Datasets.Standard.dstEmployeeLoanBenefitInKind.tblEmployeeLoanBenefitInKindDataTable
		Dim objTargetRecords As IXVENOR.Datasets.Standard.dstEmployeeLoanBenefitInKind.tblEmployeeLoanBenefitInKindDataTable
		Dim lngReturnID As Integer
		Dim objSource As New BRASAVEL.clsEmployeeLoanBenefitInKind
		Dim objTarget As New VALRAVAN.clsEmployeeLoanBenefitInKind
		Dim objMetaData As New VALRAVAN.clsMetaData
		Dim colMessages As List(Of VALRAVAN.clsBLLMessage)

		objSourceRecords = New DORVAVO.Datasets.Standard.dstEmployeeLoanBenefitInKind.tblEmployeeLoanBenefitInKindDataTable
		objTargetRecords = New IXVENOR.Datasets.Standard.dstEmployeeLoanBenefitInKind.tblEmployeeLoanBenefitInKindDataTable
		colMessages = New List(Of VALRAVAN.clsBLLMessage)

		'create new object for target record
		Try
			'Get the source data to delete from
			ProcessEmployeeLoanBenefitInKind = objSource.GetRowsByFKEmployee(vlngSourcePKEmployee, objSourceRecords)

			If objSourceRecords.Count > 0 Then
				'reconcile
				'all source record must be looped through
				For Each objSourceItem In objSourceRecords.Rows

					'Call source to target transfer
					objTargetItem = objTargetRecords.NewRow

					Call objMetaData.CopyTableObjectValues("tblEmployeeLoanBenefitInKind", objSourceItem, objTargetItem)
					'Set the source data item
					objTargetItem.lngFKEmployee = vlngTargetPKEmployee

					'nb PK employee will always be 0 from the calling sub but do not put in a parameter to say that.....
					lngReturnID = 0

					colMessages.Clear()
					objTarget.InsertRow(objTargetItem, lngReturnID, colMessages)

					If colMessages.Count > 0 Then
						WriteToFile("Employee Loan Benefit In Kind Insert failed " & colMessages.Item(0).MessageDescription, _
										False, _
										"[ for Source lngPKEmployee = " & vlngSourcePKEmployee & "]")
						ProcessEmployeeLoanBenefitInKind = False
					End If

				Next

			End If

			objSourceRecords.Dispose()
			objTargetRecords.Dispose()

		Catch ex As Exception
			Throw

		End Try
	End Function

	''' <summary>
	''' Copies every absence row to the target employee, with no date filter, in the same way as
	''' holiday.
	''' </summary>
	Public Function ProcessEmployeeAbsence(ByVal vlngSourcePKEmployee As Integer, _
																	ByVal vlngTargetPKEmployee As Integer) As Boolean

		Dim objSourceItem As DORVAVO.Datasets.Standard.dstEmployeeAbsence.tblEmployeeAbsenceRow
		Dim objTargetItem As IXVENOR.Datasets.Standard.dstEmployeeAbsence.tblEmployeeAbsenceRow
		Dim objSourceRecords As DORVAVO.Datasets.Standard.dstEmployeeAbsence.tblEmployeeAbsenceDataTable
		Dim objTargetRecords As IXVENOR.Datasets.Standard.dstEmployeeAbsence.tblEmployeeAbsenceDataTable
		Dim lngReturnID As Integer
		Dim objSource As New BRASAVEL.clsEmployeeAbsence
		Dim objTarget As New VALRAVAN.clsEmployeeAbsence
		Dim objMetaData As New VALRAVAN.clsMetaData
		Dim colMessages As List(Of VALRAVAN.clsBLLMessage)

		objSourceRecords = New DORVAVO.Datasets.Standard.dstEmployeeAbsence.tblEmployeeAbsenceDataTable
		objTargetRecords = New IXVENOR.Datasets.Standard.dstEmployeeAbsence.tblEmployeeAbsenceDataTable
		colMessages = New List(Of VALRAVAN.clsBLLMessage)

		'create new object for target record
		On Error GoTo ERROR_HANDLER

		'Get the source data to delete from
		ProcessEmployeeAbsence = objSource.GetRowsByFKEmployee(vlngSourcePKEmployee, objSourceRecords)


		If objSourceRecords.Count > 0 Then
			'reconcile
			'all source record must be looped through
			For Each objSourceItem In objSourceRecords.Rows

				'Call source to target transfer
				objTargetItem = objTargetRecords.NewRow

				Call objMetaData.CopyTableObjectValues("tblEmployeeAbsence", objSourceItem, objTargetItem)
				'Set the source data item
				objTargetItem.lngFKEmployee = vlngTargetPKEmployee

				'nb PK employee will always be 0 from the calling sub but do not put in a parameter to say that.....
				lngReturnID = 0

				colMessages.Clear()
				objTarget.InsertRow(objTargetItem, lngReturnID, colMessages)

				If colMessages.Count > 0 Then
					WriteToFile("Employee Absence Insert failed " & colMessages.Item(0).MessageDescription, _
									False, _
									"[ for Source lngPKEmployee = " & vlngSourcePKEmployee & "]")
					ProcessEmployeeAbsence = False
				End If

			Next

		End If

		objSourceRecords.Dispose()
		objTargetRecords.Dispose()

		Exit Function

ERROR_HANDLER:

		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = "modProcessing.ProcessEmployeeAbsence"
			End If
			Call .Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	''' <summary>
	''' Copies the SPP records whose pay or leave reaches 6 April 2018. It uses the same pattern as
	''' the SMP routine, but with a 3-week window.
	''' </summary>
	Public Function ProcessEmployeeSPPs(ByVal vlngSourcePKEmployee As Integer, ByVal vlngTargetPKEmployee As Integer) As Boolean

		Dim objSourceCollection As QTAC1718BLEOY.clsEmployeeSPPs
		Dim objSourceItem As QTAC1718BLEOY.clsEmployeeSPP

		Dim objTargetItem As CYRITO.clsEmployeeSPP

		objTargetItem = New CYRITO.clsEmployeeSPP

		On Error GoTo ERROR_HANDLER

		'Get Source Collection
		objSourceCollection = New QTAC1718BLEOY.clsEmployeeSPPs
		ProcessEmployeeSPPs = gobjQTACBLSource.TorteTecSelectEntityByFK("EmployeeSPP", "Employee", vlngSourcePKEmployee, objSourceCollection, "")


		'Main Processing  ****

		If objSourceCollection.Count > 0 Then
			For Each objSourceItem In objSourceCollection.CollectionObj
				' Leave start plus 3 weeks must reach 6 April 2018, so starts from 16 March 2018
				' onward are kept. A start of 10 March gives 31 March and is skipped. Unset dates,
				' at or below the default marker, are kept.
				If (objSourceItem.SPPStop >= #04/06/2018# Or objSourceItem.SPPStop <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING) And (DateAdd(DateInterval.WeekOfYear, 3, objSourceItem.NotifiedLeaveStart) >= #04/06/2018# Or objSourceItem.NotifiedLeaveStart <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING) Then

					Call CopySourceToTargetEmployeeSPP(objSourceItem, objTargetItem)

					With objSourceItem
						objTargetItem.FKEmployee = vlngTargetPKEmployee

						'call PKEmployeeSPP is -1
						ProcessEmployeeSPPs = InsertEmployeeSPPRecord(objTargetItem) And ProcessEmployeeSPPs


					End With

				End If

			Next

		End If


		GoTo DISPOSE_OF_OBJECTS
		Exit Function

ERROR_HANDLER:

		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = "modProcessing.ProcessEmployeeSPPs"
			End If
			Call .Raise(Err.Number, .Source, Err.Description)
		End With


DISPOSE_OF_OBJECTS:

		objSourceItem = Nothing

	End Function

	''' <summary>
	''' Copies the shared parental leave records that reach 6 April 2018. Partner details are copied
	''' for each record that is kept.
	''' </summary>
	Public Function ProcessEmployeeSharedPL(ByVal vlngSourcePKEmployee As Integer, ByVal vlngTargetPKEmployee As Integer) As Boolean

		Dim objSourceCollection As QTAC1718BLEOY.clsEmployeeSharedPLs
		Dim objSourceItem As QTAC1718BLEOY.clsEmployeeSharedPL

		Dim objTargetCollection As CYRITO.clsEmployeeSharedPLs
		Dim objTargetItem As CYRITO.clsEmployeeSharedPL
		Dim lngReturnID As Integer

		objTargetItem = New CYRITO.clsEmployeeSharedPL
		objTargetCollection = New CYRITO.clsEmployeeSharedPLs

		On Error GoTo ERROR_HANDLER

		'Get Source Collection
		objSourceCollection = New QTAC1718BLEOY.clsEmployeeSharedPLs
		ProcessEmployeeSharedPL = gobjQTACBLSource.TorteTecSelectEntityByFK("EmployeeSharedPL", "Employee", vlngSourcePKEmployee, objSourceCollection, "")

		'Get Target Collection
		objTargetCollection = New CYRITO.clsEmployeeSharedPLs
		ProcessEmployeeSharedPL = gobjQTACBLTarget.TorteTecSelectEntityByFK("EmployeeSharedPL", "Employee", vlngTargetPKEmployee, objTargetCollection, "")

		'Main Processing  ****

		If objSourceCollection.Count > 0 Then
			For Each objSourceItem In objSourceCollection.CollectionObj
				' The 3-week window on LeaveStartDate keeps starts from 16 March 2018 onward. An
				' unset stop date or start date also passes its test.
				If (objSourceItem.LeaveStopDate >= #04/06/2018# Or objSourceItem.LeaveStopDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING) And (DateAdd(DateInterval.WeekOfYear, 3, objSourceItem.LeaveStartDate) >= #04/06/2018# Or objSourceItem.LeaveStartDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING) Then

					Call CopySourceToTargetEmployeeSharedPL(objSourceItem, objTargetItem)

					With objSourceItem
						objTargetItem.FKEmployee = vlngTargetPKEmployee
						'set these to default now - will be post change
						objTargetItem.FKPartnerDetails = -1
						objTargetItem.FKRTILog = -1

						'handle the Dependants and the Partner
						ProcessPartnerDetails(vlngSourcePKEmployee, vlngTargetPKEmployee, lngReturnID)
						' This replaces the -1 set above with the key returned for the partner
						' details.
						objTargetItem.FKPartnerDetails = lngReturnID

						'call PKEmployeeSharedPL is -1
						ProcessEmployeeSharedPL = InsertEmployeeSharedPLRecord(objTargetItem)


					End With

				End If

			Next

		End If


		GoTo DISPOSE_OF_OBJECTS
		Exit Function

ERROR_HANDLER:

		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = "modProcessing.ProcessEmployeeSharedPL"
			End If
			Call .Raise(Err.Number, .Source, Err.Description)
		End With


DISPOSE_OF_OBJECTS:
		objTargetItem = Nothing
		objSourceItem = Nothing

	End Function

End Module
