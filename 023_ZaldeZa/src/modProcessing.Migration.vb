Option Strict Off
Option Explicit On

Partial Module modProcessing

    Private Const THIS_MODULE As String = "modProcessing"

    ' The version of last year's database, read once from its configuration row.
    Private mstrSourceVersion As String

    ''' <summary>
    ''' Migrates each company selected in the company list (list row i is item i + 1 of the
    ''' collection) with the chosen pay frequencies. A company whose earlier migration still stands
    ''' in this year's database is added to. The run stops, with rblnCancelled set, once
    ''' AbortMigration is set. False when any company failed.
    ''' </summary>
    Public Function ProcessCompanies(ByVal vcolCompanys As QTAC1718BLEOY.clsCompanys, ByRef rblnCancelled As Boolean,
                                     ByVal vstrPayFreqMigrate As String, ByVal vblnRTIEnabled As Boolean) As Boolean

        Const THIS_PROC As String = "ProcessCompanies"
        Dim intIndex As Integer
        Dim blnOK As Boolean = True
        Dim objCompany As QTAC1718BLEOY.clsCompany
        Dim colTargetCompanys As CYRITO.clsCompanys
        Dim blnCompanyAlreadyExists As Boolean

        On Error GoTo ErrLabel

        rblnCancelled = False
        For intIndex = 1 To vcolCompanys.Count
            If gobjGlobalData.AbortMigration Then
                rblnCancelled = True
                Exit For
            End If
            If gfrmMainObject.lstCompanies.GetSelected(intIndex - 1) Then
                objCompany = vcolCompanys.Item(intIndex)
                colTargetCompanys = New CYRITO.clsCompanys
                blnCompanyAlreadyExists = objCompany.TargetPK > 0 AndAlso gobjQTACBLTarget.TorteTecSelectEntity("Company", CInt(objCompany.TargetPK), colTargetCompanys) AndAlso colTargetCompanys.Count > 0
                If Not ProcessCompany(objCompany, vstrPayFreqMigrate, blnCompanyAlreadyExists, vblnRTIEnabled) Then blnOK = False
                Application.DoEvents()
            End If
        Next intIndex

        ProcessCompanies = blnOK
        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then .Source = THIS_MODULE & "." & THIS_PROC
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Counts the employees of the companies selected in the company list, the total the
    ''' migration's progress runs to.
    ''' </summary>
    Public Function EnumerateEmployees(ByVal vcolCompanys As QTAC1718BLEOY.clsCompanys, ByRef rintEmployeeCount As Integer) As Boolean

        Const THIS_PROC As String = "EnumerateEmployees"
        Dim intIndex As Integer
        Dim colEmployees As QTAC1718BLEOY.clsEmployeesForCompanys

        On Error GoTo ErrLabel

        rintEmployeeCount = 0
        For intIndex = 1 To vcolCompanys.Count
            If gfrmMainObject.lstCompanies.GetSelected(intIndex - 1) Then
                colEmployees = New QTAC1718BLEOY.clsEmployeesForCompanys
                If SelectSourceEmployeesForCompany(CInt(vcolCompanys.Item(intIndex).PKCompany), True, colEmployees) Then
                    rintEmployeeCount = rintEmployeeCount + colEmployees.Count
                End If
            End If
        Next intIndex

        EnumerateEmployees = True
        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then .Source = THIS_MODULE & "." & THIS_PROC
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Records the migration in this year's audit trail: which database was migrated into which,
    ''' and by the migration's audit user.
    ''' </summary>
    Public Function ProcessAudit() As Boolean

        Const THIS_PROC As String = "ProcessAudit"
        Dim objAudit As New CYRITO.clsAudit

        On Error GoTo ErrLabel

        With objAudit
            .DateChanged = Today
            .TimeChanged = TimeOfDay
            .ChangeDescription = "Year End Migration by " & gstr_AUDIT_USER_NAME
            .OldValue = gobjGlobalData.SourceFiles
            .NewValue = gobjGlobalData.TargetFiles
        End With

        ProcessAudit = InsertTargetAuditRecord(objAudit)
        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then .Source = THIS_MODULE & "." & THIS_PROC
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' True when last year's database is at version vintYear.vintBuild or later (its configuration
    ''' holds the version as year.build..., e.g. 2018.169.0), so that the tables and columns that
    ''' build added can be read.
    ''' </summary>
    Public Function IsSourceVersionAvailable(ByVal vintYear As Integer, ByVal vintBuild As Integer) As Boolean

        Dim colConfigurations As QTAC1718BLEOY.clsConfigurations
        Dim strParts() As String

        If mstrSourceVersion Is Nothing Then
            colConfigurations = New QTAC1718BLEOY.clsConfigurations
            mstrSourceVersion = ""
            If gobjQTACBLSource.TorteTecSelectEntities("Configuration", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, colConfigurations) AndAlso colConfigurations.Count > 0 Then
                mstrSourceVersion = colConfigurations.Item(1).Version & ""
            End If
        End If

        strParts = Split(mstrSourceVersion, ".")
        If strParts.Length < 2 Then Return False
        If Val(strParts(0)) <> vintYear Then Return Val(strParts(0)) > vintYear
        Return Val(strParts(1)) >= vintBuild
    End Function

    ''' <summary>
    ''' True, with a comment, when last year's database still holds records the company's portal
    ''' sent that were not processed: the company is then not migrated.
    ''' </summary>
    Public Function AreThereOutstandingNewRecordsFromThePortal(ByVal vlngWPKCompany As Long, ByVal vstrCompanyName As String) As Boolean

        Dim dtSummary As New DORVAVO.Datasets.Extended.dstxTempNewRecordsSummary.vwTempNewRecordsSummaryDataTable

        If New DORVAVO.clsDALTempNewRecord().SelectTempNewRecordSummaryByEnumProcessStateAndWPKCompany(GalneRen.Payroll.Enums.SyncProcessState.NotProcessed, CInt(vlngWPKCompany), dtSummary) Then
            WriteToFile("Company not migrated: new records from the portal are not processed", False, "[" & vstrCompanyName & "]")
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' True, with a comment, when last year's database still holds updates from the company's
    ''' portal that were not processed: the company is then not migrated.
    ''' </summary>
    Public Function AreThereOutstandingUpdatesFromThePortal(ByVal vlngWPKCompany As Long, ByVal vstrCompanyName As String) As Boolean

        Dim dtTempUpdate As New DORVAVO.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable

        If New DORVAVO.clsDALTempUpdate().SelectTempUpdateRowsByenmProcessStateAndWFKCompany(CInt(vlngWPKCompany), GalneRen.Payroll.Enums.SyncProcessState.NotProcessed, dtTempUpdate) Then
            WriteToFile("Company not migrated: updates from the portal are not processed", False, "[" & vstrCompanyName & "]")
            Return True
        End If
        Return False
    End Function

End Module
