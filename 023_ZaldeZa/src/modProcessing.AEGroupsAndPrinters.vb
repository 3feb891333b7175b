' Copies company-scoped lookup rows (payment sources and AE groups) plus printers, per-user report
' printer settings, printer report margins and pension export details from the previous-year
' source database into the current target database. Each function reads through gobjQTACBLSource
' and gobjQTACBLTarget, skips rows the target already holds, builds target objects through the
' CopySourceToTarget helpers, and writes them with the Insert helpers. Foreign keys are remapped
' to target keys either through the IdentifyTarget helpers or through the previous-year link
' columns. ProcessPrinters must run before ProcessUserReportPrinter, because only ProcessPrinters
' sets the flag that lets the second one add anything.
Imports CYRITO

Partial Module modProcessing

#Region " Public Methods "

	''' <summary>
	''' Brings one source payment source into the target company unless a row with the same name
	''' exists there, then refreshes rcolTargetPaymentSources so the caller gets the company's
	''' current list. The returned flag comes from the final reload, not from the insert.
	''' </summary>
	Public Function ProcessPaymentSource(ByVal vlngFKPaymentSource As Long, ByVal vlngTargetPKCompany As Long, ByRef rcolTargetPaymentSources As clsPaymentSources) As Boolean

		' Used only to relabel the source of errors that are raised again from the handler below.
		Const THIS_PROC As String = "ProcessPaymentSources"

		Dim lblnOK As Boolean
		Dim lblnFound As Boolean

		Dim lcolSourcePaymentSources As QTAC1718BLEOY.clsPaymentSources
		Dim lobjSourcePaymentSource As QTAC1718BLEOY.clsPaymentSource
		' The For Each below reuses this variable as its loop variable, so after that loop it no
		' longer holds this fresh instance.
		Dim lobjTargetPaymentSource As New clsPaymentSource

		lblnFound = False

		On Error GoTo ErrorHandler

		'Get the current payment source table
		rcolTargetPaymentSources = New clsPaymentSources
		' CInt narrows the Long key, so a key outside the Integer range raises an overflow error,
		' which the handler raises again to the caller.
		lblnOK = gobjQTACBLTarget.TorteTecSelectEntityByFK("PaymentSource", "Company", CInt(vlngTargetPKCompany), rcolTargetPaymentSources)

		lcolSourcePaymentSources = New QTAC1718BLEOY.clsPaymentSources

		' Selecting by primary key normally yields zero or one row, and the name check below
		' compares only Item(1).
		lblnOK = gobjQTACBLSource.TorteTecSelectEntity("PaymentSource", CInt(vlngFKPaymentSource), lcolSourcePaymentSources)


		'Check if there is a payment source with the same name in the target PaymentSource table. If there is, set PaymentSource as found signifying to the next 'If' block not to update the PaymentSource table.
		If rcolTargetPaymentSources.Count > 0 And lcolSourcePaymentSources.Count > 0 Then
			' Items are 1-based here, and VB's And evaluates both Count tests. Matching is an
			' exact, case-sensitive string compare, so "Cash" and "cash" count as different names.
			For Each lobjTargetPaymentSource In rcolTargetPaymentSources.CollectionObj
				If lobjTargetPaymentSource.PaymentSource = lcolSourcePaymentSources.Item(1).PaymentSource Then
					lblnFound = True
				End If
			Next lobjTargetPaymentSource
		End If

		' When the source key matched nothing, Count is 0 and nothing is inserted.
		If (lcolSourcePaymentSources.Count > 0) And (Not lblnFound) Then
			For Each lobjSourcePaymentSource In lcolSourcePaymentSources.CollectionObj
				Call CopySourceToTargetPaymentSource(lobjSourcePaymentSource, lobjTargetPaymentSource)
				' The company key is set after the copy, so it replaces any value the copy put
				' into FKCompany.
				lobjTargetPaymentSource.FKCompany = vlngTargetPKCompany
				lblnOK = InsertPaymentSourceRecord(lobjTargetPaymentSource)
			Next
		End If

		'Get the PaymentSource table
		rcolTargetPaymentSources = New clsPaymentSources
		' This reload is needed so the ByRef collection includes a row inserted just above.
		lblnOK = gobjQTACBLTarget.TorteTecSelectEntityByFK("PaymentSource", "Company", CInt(vlngTargetPKCompany), rcolTargetPaymentSources)

		lcolSourcePaymentSources = Nothing
		lobjSourcePaymentSource = Nothing
		lobjTargetPaymentSource = Nothing

		ProcessPaymentSource = lblnOK
		Exit Function

' Shared error pattern: the source is renamed to "modProcessing.<proc>" only when it still equals
' the application title (case-insensitive), then the error is raised again with its original
' number and description.
ErrorHandler:
		With Err()
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = "modProcessing." & THIS_PROC
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function


	''' <summary>
	''' Makes sure the target company has exactly one AE group literally named "(None)". When the
	''' source supports it, the new row is linked to the source company's "(None)" row through
	''' FKAEGroupPreviousYear.
	''' </summary>
	Public Function AddNoneRecordForAEGroup(ByVal vlngTargetPKCompany As Long, ByVal vlngSourcePKCompany As Long) As Boolean

		Const THIS_PROC As String = "AddNoneRecordForAEGroup"

		Dim lblnOK As Boolean
		Dim lblnFound As Boolean

		Dim lobjTargetAEGroup As New clsAEGroup
		Dim lcolTargetAEGroups As New clsAEGroups
		Dim lobjAEGroupBL As New BRASAVEL.clsAEGroup
		Dim ldtbNone As New DORVAVO.Datasets.Standard.dstAEGroup.tblAEGroupDataTable

		On Error GoTo ErrorHandler

		lcolTargetAEGroups = New clsAEGroups
		' lblnOK keeps this select result when "(None)" already exists, because no insert follows
		' in that case.
		lblnOK = gobjQTACBLTarget.TorteTecSelectEntityByFK("AEGroup", "Company", CInt(vlngTargetPKCompany), lcolTargetAEGroups)

		For Each lobjTargetAEGroup In lcolTargetAEGroups.CollectionObj
			' No Exit For, so a duplicate "(None)" still just leaves lblnFound True.
			If lobjTargetAEGroup.AEGroup = "(None)" Then
				lblnFound = True
			End If
		Next lobjTargetAEGroup

		'Get the None AE Group for previous year if the source database version is 2018.169 and higher.
		If IsSourceVersionAvailable(2018, 169) Then
			' On older source databases ldtbNone stays empty, and the new row gets no
			' previous-year link.
			Call lobjAEGroupBL.GetNoneRecordByFKCompany(vlngSourcePKCompany, ldtbNone)
		End If

		If Not lblnFound Then
			lobjTargetAEGroup = New clsAEGroup
			lobjTargetAEGroup.AEGroup = "(None)"
			lobjTargetAEGroup.FKCompany = vlngTargetPKCompany
			If IsSourceVersionAvailable(2018, 169) Then
				If ldtbNone.Count > 0 Then
					' The DataTable index is 0-based, unlike the 1-based business collections;
					' only the first "(None)" row is used.
					lobjTargetAEGroup.FKAEGroupPreviousYear = ldtbNone.Item(0).lngPKAEGroup
				End If
			End If
			lblnOK = InsertAEGroupRecord(lobjTargetAEGroup)
		End If

		' The DataTable is disposed on the normal path only; the error path leaves it for garbage
		' collection.
		ldtbNone.Dispose()
		lobjTargetAEGroup = Nothing

		AddNoneRecordForAEGroup = lblnOK
		Exit Function

ErrorHandler:
		With Err()
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = "modProcessing." & THIS_PROC
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	''' <summary>
	''' Same flow as AddNoneRecordForAEGroup, applied to payment sources and their
	''' FKPaymentSourcePreviousYear link.
	''' </summary>
	Public Function AddNoneRecordForPaymentSource(ByVal vlngTargetPKCompany As Long, ByVal vlngSourcePKCompany As Long) As Boolean

		Const THIS_PROC As String = "AddNoneRecordForPaymentSource"

		Dim lblnOK As Boolean
		Dim lblnFound As Boolean

		Dim lobjTargetPaymentSource As New clsPaymentSource
		Dim lcolTargetPaymentSources As New clsPaymentSources
		Dim lobjPaymentSourceBL As New BRASAVEL.clsPaymentSource
		Dim ldtbNone As New DORVAVO.Datasets.Standard.dstPaymentSource.tblPaymentSourceDataTable

		On Error GoTo ErrorHandler

		lcolTargetPaymentSources = New clsPaymentSources
		lblnOK = gobjQTACBLTarget.TorteTecSelectEntityByFK("PaymentSource", "Company", CInt(vlngTargetPKCompany), lcolTargetPaymentSources)

		For Each lobjTargetPaymentSource In lcolTargetPaymentSources.CollectionObj
			' The name must be "(None)" exactly, including parentheses and case, or a second
			' "(None)" row gets inserted.
			If lobjTargetPaymentSource.PaymentSource = "(None)" Then
				lblnFound = True
			End If
		Next lobjTargetPaymentSource

		'Get the None Payment Source for previous year if the source database version is 2018.169 and higher.
		If IsSourceVersionAvailable(2018, 169) Then
			Call lobjPaymentSourceBL.GetNoneRecordByFKCompany(vlngSourcePKCompany, ldtbNone)
		End If

		If Not lblnFound Then
			lobjTargetPaymentSource = New clsPaymentSource
			lobjTargetPaymentSource.PaymentSource = "(None)"
			lobjTargetPaymentSource.FKCompany = vlngTargetPKCompany
			If IsSourceVersionAvailable(2018, 169) Then
				If ldtbNone.Count > 0 Then
					lobjTargetPaymentSource.FKPaymentSourcePreviousYear = ldtbNone.Item(0).lngPKPaymentSource
				End If
			End If
			' When lblnFound is True this line is skipped, and the function returns the earlier
			' select result.
			lblnOK = InsertPaymentSourceRecord(lobjTargetPaymentSource)
		End If

		ldtbNone.Dispose()
		lobjTargetPaymentSource = Nothing

		AddNoneRecordForPaymentSource = lblnOK
		Exit Function

ErrorHandler:
		With Err()
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = "modProcessing." & THIS_PROC
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	''' <summary>
	''' Same pattern as ProcessPaymentSource, applied to AE groups: a name match on the source
	''' group's first row blocks the copy, and the ByRef collection is reloaded at the end.
	''' </summary>
	Public Function ProcessAEGroup(ByVal vlngFKAEGroup As Long, ByVal vlngTargetPKCompany As Long, ByRef rcolTargetAEGroups As clsAEGroups) As Boolean

		Const THIS_PROC As String = "ProcessAEGroups"

		Dim lblnOK As Boolean
		Dim lblnFound As Boolean

		Dim lcolSourceAEGroups As QTAC1718BLEOY.clsAEGroups
		Dim lobjSourceAEGroup As QTAC1718BLEOY.clsAEGroup
		Dim lobjTargetAEGroup As New clsAEGroup

		lblnFound = False

		On Error GoTo ErrorHandler

		'Get the current AE Group table
		rcolTargetAEGroups = New clsAEGroups
		lblnOK = gobjQTACBLTarget.TorteTecSelectEntityByFK("AEGroup", "Company", CInt(vlngTargetPKCompany), rcolTargetAEGroups)

		lcolSourceAEGroups = New QTAC1718BLEOY.clsAEGroups

		' The source row is looked up by its own key; the target side is filtered by company.
		lblnOK = gobjQTACBLSource.TorteTecSelectEntity("AEGroup", CInt(vlngFKAEGroup), lcolSourceAEGroups)


		'Check if there is a AE Group with the same name in the target AEGroup table. If there is, set AE Group as found signifying to the next 'If' block not to update the AEGroup table.
		If rcolTargetAEGroups.Count > 0 And lcolSourceAEGroups.Count > 0 Then
			For Each lobjTargetAEGroup In rcolTargetAEGroups.CollectionObj
				If lobjTargetAEGroup.AEGroup = lcolSourceAEGroups.Item(1).AEGroup Then
					lblnFound = True
				End If
			Next lobjTargetAEGroup
		End If

		' For example, if the source group is named "Sales" and the target company already has
		' "Sales", lblnFound is True and nothing is inserted.
		If (lcolSourceAEGroups.Count > 0) And (Not lblnFound) Then
			For Each lobjSourceAEGroup In lcolSourceAEGroups.CollectionObj
				Call CopySourceToTargetAEGroup(lobjSourceAEGroup, lobjTargetAEGroup)
				lobjTargetAEGroup.FKCompany = vlngTargetPKCompany
				lblnOK = InsertAEGroupRecord(lobjTargetAEGroup)
			Next
		End If

		'Get the AE Group table
		rcolTargetAEGroups = New clsAEGroups
		' Callers get the refreshed list through rcolTargetAEGroups; the return value reflects
		' this select.
		lblnOK = gobjQTACBLTarget.TorteTecSelectEntityByFK("AEGroup", "Company", CInt(vlngTargetPKCompany), rcolTargetAEGroups)

		lcolSourceAEGroups = Nothing
		lobjSourceAEGroup = Nothing
		lobjTargetAEGroup = Nothing

		ProcessAEGroup = lblnOK
		Exit Function

ErrorHandler:
		With Err()
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = "modProcessing." & THIS_PROC
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function


    ''' <summary>
    ''' Copies the whole printer table from the source only when the target printer table is empty.
    ''' Printers are not filtered by company. rblnAddUserPrinterReport is set to True only in that
    ''' case and otherwise keeps the caller's value.
    ''' </summary>
    Public Function ProcessPrinters(ByRef rcolTargetPrinters As clsPrinters, ByRef rblnAddUserPrinterReport As Boolean) As Boolean

        Const THIS_PROC As String = "ProcessPrinters"

        Dim lblnOK As Boolean
        Dim lcolSourcePrinters As QTAC1718BLEOY.clsPrinters
        Dim lobjSourcePrinter As QTAC1718BLEOY.clsPrinter

        Dim lobjTargetPrinter As New clsPrinter

        On Error GoTo ErrorHandler

        'Get printer table from current year
        If rcolTargetPrinters Is Nothing Then
            ' If the caller passes in a collection, it is reused and the select fills it.
            rcolTargetPrinters = New clsPrinters
        End If

        ' The result tells the caller whether printers already existed in the target.
        lblnOK = gobjQTACBLTarget.TorteTecSelectEntities("Printer", clsQTACBL.TorteTecFieldSelectionEnum.TorteTecSelectAllFields, rcolTargetPrinters)

        'If there are no records in current year's printer table
        If rcolTargetPrinters.Count = 0 Then

            'Add printers from previous year's table into current year's table
            rblnAddUserPrinterReport = True
            ' This flag is what later lets ProcessUserReportPrinter create per-user report printer
            ' rows.
            lcolSourcePrinters = New QTAC1718BLEOY.clsPrinters
            lblnOK = gobjQTACBLSource.TorteTecSelectEntities("Printer", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TorteTecSelectAllFields, lcolSourcePrinters)

            If lcolSourcePrinters.Count > 0 Then
                For Each lobjSourcePrinter In lcolSourcePrinters.CollectionObj
                    Call CopySourceToTargetPrinter(lobjSourcePrinter, lobjTargetPrinter)
                    ' The same target object is overwritten by each copy before each insert, so
                    ' every row comes from a single reused instance.
                    lblnOK = InsertPrinterRecord(lobjTargetPrinter)
                Next
            End If

            ' A fresh collection is needed before reselecting, so the caller sees the inserted
            ' printers instead of the empty result from before.
            rcolTargetPrinters = New clsPrinters
            lblnOK = gobjQTACBLTarget.TorteTecSelectEntities("Printer", clsQTACBL.TorteTecFieldSelectionEnum.TorteTecSelectAllFields, rcolTargetPrinters)
        End If


        lcolSourcePrinters = Nothing
        lobjSourcePrinter = Nothing
        lobjTargetPrinter = Nothing

        ' Return exits here, so the code under ErrorHandler runs only after an error.
        Return lblnOK

ErrorHandler:
        With Err()
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing." & THIS_PROC
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' When vblnAddUserPrinterReport is True, it creates one user report printer row per target
    ''' user for every source report that names a printer. If the report's printer has no target
    ''' match, a printer with that device name is created first. vcolSourcePrinters and
    ''' vcolTargetPrinters are not read here.
    ''' </summary>
    Public Function ProcessUserReportPrinter(ByVal vcolSourcePrinters As QTAC1718BLEOY.clsPrinters, ByVal vcolTargetPrinters As clsPrinters, ByVal vcolSourceReports As QTAC1718BLEOY.clsReports, ByVal vblnAddUserPrinterReport As Boolean) As Boolean

        Const THIS_PROC As String = "ProcessUserReportPrinter"

        Dim lblnOK As Boolean
        Dim lcolTargetPrinters As clsPrinters
        Dim lcolSourcePrinterReports As QTAC1718BLEOY.clsPrinterReports
        Dim lcolTargetPrinterReports As clsPrinterReports
        Dim lcolUsers As clsUsers

        Dim lintPKPrinter As Integer
        Dim lintPKPrinterReport As Integer
        Dim lobjSourcePrinter As QTAC1718BLEOY.clsPrinter
        Dim lobjSourcePrinterReport As QTAC1718BLEOY.clsPrinterReport
        Dim lobjSourceReport As QTAC1718BLEOY.clsReport
        Dim lobjTargetPrinter As clsPrinter
        Dim lobjTargetPrinterReport As clsPrinterReport
        Dim lobjTargetReport As clsReport
        Dim lobjTargetUser As clsUser
        Dim lobjTargetUserReportPrinter As clsUserReportPrinter

        Dim lstrTableName As String
        Dim lstrPrinterName As String = ""

        Dim lstrFieldName As String = ""
        Dim lstrConditionString As String = ""

        On Error GoTo ErrorHandler

        'Get printer table and printer report table
        lstrTableName = "PrinterReport"
        ' When the flag is False, nothing is inserted, and the function returns False because
        ' lblnOK keeps its default.
        If vblnAddUserPrinterReport Then

            lcolSourcePrinterReports = New QTAC1718BLEOY.clsPrinterReports
            ' The loop below does not read this collection of source printer reports.
            lblnOK = gobjQTACBLSource.TorteTecSelectEntities("PrinterReport", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TorteTecSelectAllFields, lcolSourcePrinterReports)

            For Each lobjSourceReport In vcolSourceReports.CollectionObj
                ' Reports with an empty PrinterName get no per-user rows.
                If lobjSourceReport.PrinterName.Length > 0 Then
                    lintPKPrinter = 0
                    lintPKPrinterReport = 0
                    ' Both keys are reset to 0 first, so 0 means "no target match" after these
                    ' lookups.
                    Call IdentifyTargetReportPK(lobjSourceReport.PKReport, lintPKPrinterReport)
                    Call IdentifyTargetPrinterPK(lobjSourceReport.PKReport, lintPKPrinter)
                    ' For a new printer, its key is taken from the most recently added Printer row
                    ' (key fields only, Item(1)). If the insert or that select fails,
                    ' lintPKPrinter stays 0, and the rows below are written with FKPrinter 0.
                    If lintPKPrinter = 0 Then
                        lobjTargetPrinter = New clsPrinter
                        lobjTargetPrinter.DeviceName = lobjSourceReport.PrinterName
                        If InsertPrinterRecord(lobjTargetPrinter) Then
                            lcolTargetPrinters = New clsPrinters
                            If gobjQTACBLTarget.TorteTecSelectEntityLatest("Printer", clsQTACBL.TorteTecFieldSelectionEnum.TorteTecSelectKeyFields, lcolTargetPrinters) Then
                                lintPKPrinter = lcolTargetPrinters.Item(1).PKPrinter
                            End If
                        End If
                    End If

                    ' Paper bin, size and duplex come from the source report, and the same
                    ' settings are used for every user.
                    lobjTargetUserReportPrinter = New clsUserReportPrinter
                    With lobjTargetUserReportPrinter
                        .FKPrinter = lintPKPrinter
                        .FKReport = lintPKPrinterReport
                        .PaperBin = lobjSourceReport.PaperBin
                        .PaperSize = lobjSourceReport.PaperSize
                        .Duplex = lobjSourceReport.Duplex

                    End With

                    lcolUsers = New clsUsers
                    ' The full user list is reselected for each qualifying report, so users added
                    ' meanwhile are included.
                    lblnOK = gobjQTACBLTarget.TorteTecSelectEntities("User", clsQTACBL.TorteTecFieldSelectionEnum.TorteTecSelectAllFields, lcolUsers)

                    ' Only FKUser changes between inserts on the shared object. For example, 3
                    ' users and 2 reports with printer names give 6 inserts.
                    For Each lobjTargetUser In lcolUsers.CollectionObj
                        lobjTargetUserReportPrinter.FKUser = lobjTargetUser.PKUser
                        lblnOK = InsertUserReportPrinterRecord(lobjTargetUserReportPrinter)
                    Next lobjTargetUser

                End If
            Next lobjSourceReport
        End If
        lcolSourcePrinterReports = Nothing
        lcolTargetPrinterReports = Nothing
        lobjSourcePrinterReport = Nothing
        lobjTargetPrinterReport = Nothing
        lobjSourcePrinter = Nothing
        lobjTargetPrinter = Nothing
        lobjSourceReport = Nothing
        lobjTargetReport = Nothing

        ' The result reflects the last insert or select in the loop.
        Return lblnOK

ErrorHandler:
        With Err()
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing." & THIS_PROC
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function


	''' <summary>
	''' Fills an empty target PrinterReport table from the source, remapping printer and report keys
	''' through the previous-year link columns of the target printer and report tables. Only rows
	''' with a nonzero margin offset are inserted. The printer and report collections passed in are
	''' not read.
	''' </summary>
	Public Function ProcessPrinterReports(ByVal vcolSourcePrinters As QTAC1718BLEOY.clsPrinters, ByVal vcolTargetPrinters As clsPrinters, ByVal vcolSourceReports As QTAC1718BLEOY.clsReports) As Boolean

		Const THIS_PROC As String = "ProcessPrinterReports"

		Dim lblnOK As Boolean

		Dim lcolSourcePrinterReports As QTAC1718BLEOY.clsPrinterReports
		Dim lcolTargetPrinterReports As clsPrinterReports
		Dim lobjSourcePrinterReport As QTAC1718BLEOY.clsPrinterReport
		Dim lobjTargetPrinterReport As clsPrinterReport

		Dim llngPrinter As Integer
		Dim llngReport As Integer

		Dim lobjPrinterBL As New VALRAVAN.clsPrinter
		Dim lobjReportBL As New VALRAVAN.clsReport
		Dim ldtbPrinter As IXVENOR.Datasets.Standard.dstPrinter.tblPrinterDataTable
		Dim ldtbReport As IXVENOR.Datasets.Standard.dstReport.tblReportDataTable

		On Error GoTo ErrorHandler

		lcolTargetPrinterReports = New clsPrinterReports
		' If the target already holds any printer report, nothing is copied, and the function
		' returns this select's result.
		lblnOK = gobjQTACBLTarget.TorteTecSelectEntities("PrinterReport", clsQTACBL.TorteTecFieldSelectionEnum.TorteTecSelectAllFields, lcolTargetPrinterReports)

		If lcolTargetPrinterReports.Count = 0 Then
			lcolSourcePrinterReports = New QTAC1718BLEOY.clsPrinterReports
			lblnOK = gobjQTACBLSource.TorteTecSelectEntities("PrinterReport", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TorteTecSelectAllFields, lcolSourcePrinterReports)

			If lcolSourcePrinterReports.Count > 0 Then
				For Each lobjSourcePrinterReport In lcolSourcePrinterReports.CollectionObj
					ldtbPrinter = New IXVENOR.Datasets.Standard.dstPrinter.tblPrinterDataTable
					ldtbReport = New IXVENOR.Datasets.Standard.dstReport.tblReportDataTable
					llngPrinter = 0
					llngReport = 0

					' The target printer is the one whose previous-year key equals the source
					' FKPrinter. The first matching row is used, and 0 is used when there is none.
					If lobjPrinterBL.GetRowsByFKPrinterPreviousYear(lobjSourcePrinterReport.FKPrinter, ldtbPrinter) Then
						llngPrinter = ldtbPrinter(0).lngPKPrinter
					End If

					' Reports are resolved the same way, through the report table's previous-year
					' key.
					If lobjReportBL.GetRowsByFKReportPreviousYear(lobjSourcePrinterReport.FKReport, ldtbReport) Then
						llngReport = ldtbReport(0).lngPKReport
					End If

					lobjTargetPrinterReport = New clsPrinterReport

					With lobjTargetPrinterReport
						.FKPrinter = llngPrinter
						.FKReport = llngReport
						.MarginOffsetLeft = lobjSourcePrinterReport.MarginOffsetLeft
						.MarginOffsetTop = lobjSourcePrinterReport.MarginOffsetTop
						' The source row's own key is stored, linking the new row back to its
						' previous-year row.
						.FKPrinterReportPreviousYear = lobjSourcePrinterReport.PKPrinterReport

						' For example, left 0 and top 2 is inserted, but left 0 and top 0 is
						' skipped, because zero offsets add nothing.
						If (.MarginOffsetLeft <> 0) Or (.MarginOffsetTop <> 0) Then
							lblnOK = InsertPrinterReportRecord(lobjTargetPrinterReport)
						End If
					End With

					' Both tables are recreated at the start of each pass, so disposing them here
					' leaves no state behind for the next source row.
					ldtbPrinter.Dispose()
					ldtbReport.Dispose()
				Next
			End If
		End If

		' If every source row had zero offsets, no insert runs, and the returned value is the
		' source select result.
		Return lblnOK

ErrorHandler:
		With Err()
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = "modProcessing." & THIS_PROC
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function


	''' <summary>
	''' Copies each source pension export detail that has no target counterpart yet. Its export,
	''' field and group foreign keys are remapped to their target keys before the insert.
	''' </summary>
	Public Function ProcessPensionExportDetail(ByVal vcolSourcePensionExportDetails As QTAC1718BLEOY.clsPensionExportDetails) As Boolean

		Const THIS_PROC As String = "ProcessPensionExportDetails"

		Dim lblnOK As Boolean
		Dim llngPKPensionExportDetail As Long
        Dim llngFKPensionExport As Long
        Dim llngFKPensionExportField As Long
        Dim llngFKPensionExportGroup As Long

        Dim lobjSourcePensionExportDetail As QTAC1718BLEOY.clsPensionExportDetail
        Dim lobjTargetPensionExportDetail As New clsPensionExportDetail

        On Error GoTo ErrorHandler

        ' With an empty collection, lblnOK stays False, and False is returned.
        If vcolSourcePensionExportDetails.Count > 0 Then

            For Each lobjSourcePensionExportDetail In vcolSourcePensionExportDetails.CollectionObj
                ' A result below 1 means no target row is mapped to this source key.
                Call IdentifyTargetPensionExportDetailPK(lobjSourcePensionExportDetail.PKPensionExportDetail, llngPKPensionExportDetail)
                ' Rows already present are skipped, so running this again does not duplicate
                ' details.
                If llngPKPensionExportDetail < 1 Then

                    Call CopySourceToTargetPensionExportDetail(lobjSourcePensionExportDetail, lobjTargetPensionExportDetail)

                    ' These lookups assume the parent export, field and group rows were copied to
                    ' the target before this runs; otherwise the keys they return come from no
                    ' target row.
                    Call IdentifyTargetPensionExportPK(lobjSourcePensionExportDetail.FKPensionExport, llngFKPensionExport)
                    lobjTargetPensionExportDetail.FKPensionExport = llngFKPensionExport

                    Call IdentifyTargetPensionExportFieldPK(lobjSourcePensionExportDetail.FKPensionExportField, llngFKPensionExportField)
                    lobjTargetPensionExportDetail.FKPensionExportField = llngFKPensionExportField

                    Call IdentifyTargetPensionExportGroupPK(lobjSourcePensionExportDetail.FKPensionExportGroup, llngFKPensionExportGroup)
                    lobjTargetPensionExportDetail.FKPensionExportGroup = llngFKPensionExportGroup
                    ' The key is set to -1 after the copy, so whatever key the copy wrote is not
                    ' carried into the insert.
                    lobjTargetPensionExportDetail.PKPensionExportDetail = -1
                    lblnOK = InsertPensionExportDetailRecord(lobjTargetPensionExportDetail)
                End If
            Next

        End If

        lobjSourcePensionExportDetail = Nothing
        lobjTargetPensionExportDetail = Nothing

        ' The flag comes from the last insert that ran, not from every insert together.
        ProcessPensionExportDetail = lblnOK
        Exit Function

ErrorHandler:
        With Err()
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing." & THIS_PROC
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

#End Region

End Module
