' Copies the single configuration and registration records, the error log, and one company's AE
' contacts and letters from the source business layer (gobjQTACBLSource) into the target one
' (gobjQTACBLTarget). Each routine reads source rows through TorteTecSelectEntities or
' TorteTecSelectEntityByFK and copies them into target objects, mostly through CopySourceToTarget
' helpers. Where needed it rewrites foreign keys to their target values, then writes through an
' Update or Insert helper. Most routines skip the work when the target already holds rows, so a
' second run adds no duplicates. ProcessConfiguration also publishes settings into the shared
' gobjGlobalData, and ProcessCompanyAEContacts hands both contact collections back by reference.
Option Strict Off
Option Explicit On

Imports QTAC1718BLEOY
Imports CYRITO
Imports IXVENOR
Imports GalneRen.Generic.Constants
Imports VALRAVAN
Imports VB = Microsoft.VisualBasic

Partial Module modProcessing

    ''' <summary>
    ''' Reads the source configuration and its variant, renames and saves the matching target
    ''' variant, then overwrites the target configuration with the source settings and saves it. The
    ''' source RTIEnabled flag is handed back through rblnRTIEnabled, while the saved target value
    ''' is forced to True. When vstrVariantName is not empty it replaces the copied application
    ''' title. The function returns the result of the final UpdateConfigurationRecord call.
    ''' </summary>
    Public Function ProcessConfiguration(ByVal vcolSourceVariants As QTAC1718BLEOY.clsVariants, ByVal vcolTargetVariants As CYRITO.clsVariants, ByVal vstrVariantName As String, ByRef rblnRTIEnabled As Boolean) As Boolean
        '---------------------------------------------------------------------------------------------------------------------------------
        ' Procedure: ProcessConfiguration
        ' Description: Copy Source Configuration record to target - update any table references
        '---------------------------------------------------------------------------------------------------------------------------------
        On Error GoTo ErrorHandler

        Dim blnOK As Boolean
        Dim colSourceConfigurations As New QTAC1718BLEOY.clsConfigurations
        Dim colTargetConfigurations As CYRITO.clsConfigurations
        Dim objSourceConfiguration As QTAC1718BLEOY.clsConfiguration
        Dim objTargetConfiguration As CYRITO.clsConfiguration
        Dim colSourceVariants As QTAC1718BLEOY.clsVariants
        Dim enmVariantType As qgVariantEnum
        Dim objTargetVariant As CYRITO.clsVariant
        Dim lngVariantPK As Integer

        ' Only the first row of each configuration table is used. There is no Count check, so the
        ' code relies on each side holding at least one row; any resulting error goes to
        ' ErrorHandler.
        blnOK = gobjQTACBLSource.TorteTecSelectEntities("Configuration", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldSelectionAllFields, colSourceConfigurations)
        objSourceConfiguration = colSourceConfigurations(1)

        colTargetConfigurations = New CYRITO.clsConfigurations
        blnOK = gobjQTACBLTarget.TorteTecSelectEntities("Configuration", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldSelectionAllFields, colTargetConfigurations)
        objTargetConfiguration = colTargetConfigurations(1)

        colSourceVariants = New QTAC1718BLEOY.clsVariants
        ' The source variant is looked up by the configuration's FKVariant. Its type and
        ' application title drive the match against the target variants below.
        blnOK = gobjQTACBLSource.TorteTecSelectEntity("Variant", objSourceConfiguration.FKVariant, colSourceVariants)
        ' These values go into the shared gobjGlobalData before anything is written to the target.
        gobjGlobalData.UmbrellaCompany = objSourceConfiguration.UmbrellaCompany
        rblnRTIEnabled = objSourceConfiguration.RTIEnabled

        enmVariantType = colSourceVariants(1).VariantType

        ' Two source variant types are mapped onto other types before matching. For example, a
        ' source qgVariantDiamond is searched for among the target variants as qgVariantTalmevik.
        If enmVariantType = qgVariantEnum.qgVariantOldGalralia Then enmVariantType = qgVariantEnum.qgVariantGalralia
        If enmVariantType = qgVariantEnum.qgVariantDiamond Then enmVariantType = qgVariantEnum.qgVariantTalmevik

        ' Only the first target variant whose type matches is renamed and saved. If none matches,
        ' lngVariantPK stays 0.
        For Each objTargetVariant In vcolTargetVariants.CollectionObj
            If objTargetVariant.VariantType = enmVariantType Then
                lngVariantPK = objTargetVariant.PKVariant
                If vstrVariantName.Length > 0 Then
                    objTargetVariant.ApplicationTitle = vstrVariantName
                Else
                    objTargetVariant.ApplicationTitle = colSourceVariants(1).ApplicationTitle
                    ' The year-range text built from the integer literals is moved forward by one
                    ' year in the copied title. A title that does not contain that exact text is
                    ' left unchanged.
                    objTargetVariant.ApplicationTitle = objTargetVariant.ApplicationTitle.Replace(CStr(2017) & "-" & CStr(2018), CStr(2018) & "-" & CStr(2019))
                End If
                ' The renamed variant is saved straight away, separately from the configuration
                ' update further down.
                blnOK = gobjQTACBLTarget.TorteTecUpdateEntity("Variant", objTargetVariant)
                Exit For
            End If
        Next objTargetVariant

        With objTargetConfiguration
            ' This is forced on whatever the source says; the source value only reaches the caller
            ' through rblnRTIEnabled.
            .RTIEnabled = True 'contributor set to via RTI by default
            ' The archive date is reset to the shared default column value instead of being
            ' copied.
            .DateLastArchived = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING

            ' An existing target variant link is kept. Only a missing link (below 1) takes the
            ' matched variant's key, and that key is 0 when no variant matched.
            If .FKVariant < 1 Then
                .FKVariant = lngVariantPK
            End If

            Dim objTargetRegistrations As New CYRITO.clsRegistrations
            Dim objTargetRegistration As CYRITO.clsRegistration
            ' ProVersion is worked out from the target registration, not the source one, and only
            ' when the select succeeds; otherwise gobjGlobalData keeps its previous value. The
            ' first two characters of RegistrationPINGroup3 are compared against four fixed
            ' prefixes: a match sets True, anything else sets False.
            blnOK = gobjQTACBLTarget.TorteTecSelectEntities("Registration", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldSelectionAllFields, objTargetRegistrations)
            If blnOK Then
                objTargetRegistration = objTargetRegistrations.Item(1)
                If Left(objTargetRegistration.RegistrationPINGroup3, 2) = "99" Or Left(objTargetRegistration.RegistrationPINGroup3, 2) = "89" Or Left(objTargetRegistration.RegistrationPINGroup3, 2) = "96" Or Left(objTargetRegistration.RegistrationPINGroup3, 2) = "86" Then
                    gobjGlobalData.ProVersion = True
                Else
                    gobjGlobalData.ProVersion = False
                End If
            End If

            ' From here the target takes the source values field by field. Several fields are
            ' assigned more than once, and for those the last assignment in this block is what
            ' gets saved.
            .SelectNumberofCompanies = objSourceConfiguration.SelectNumberofCompanies
            .ClientCodeSet = objSourceConfiguration.ClientCodeSet 'so NameToCodeSet works correctly when migrating old PK settings
            .UseSystemDate = objSourceConfiguration.UseSystemDate
            .SearchAllCompaniesForEmployee = objSourceConfiguration.SearchAllCompaniesForEmployee
            .EmploymentAgencyBilling = objSourceConfiguration.EmploymentAgencyBilling
            ' ClientCode and SearchAllCompaniesForEmployee are published from the values just
            ' copied, so the globals match what is saved below.
            gobjGlobalData.ClientCode = .ClientCodeSet
            gobjGlobalData.SearchAllCompaniesForEmployee = .SearchAllCompaniesForEmployee
            ' The PDF payslip path is trimmed of surrounding spaces; the other paths are copied
            ' exactly as they are.
            .PdfPayslipFilePath = Trim(objSourceConfiguration.PdfPayslipFilePath)
            .WinDefPrinter = objSourceConfiguration.WinDefPrinter

            .ThreePartP45Stat = objSourceConfiguration.ThreePartP45Stat
            .NoParallelRun = objSourceConfiguration.NoParallelRun
            .CompRefInCompCbo = objSourceConfiguration.CompRefInCompCbo
            .LeaveClosed = objSourceConfiguration.LeaveClosed

            .MAMUTServerName = objSourceConfiguration.MAMUTServerName
            .MAMUTInstanceName = objSourceConfiguration.MAMUTInstanceName
            .MAMUTSystemDatabaseID = objSourceConfiguration.MAMUTSystemDatabaseID
            .MAMUTIniLocation = objSourceConfiguration.MAMUTIniLocation
            .FBINoDelay = objSourceConfiguration.FBINoDelay
            .PayslipEmailSubject = objSourceConfiguration.PayslipEmailSubject
            .PasswordEmployeePayslips = objSourceConfiguration.PasswordEmployeePayslips
            .ReportTimeDelay = objSourceConfiguration.ReportTimeDelay
            .AutoAdjustForStatutoryFunding = objSourceConfiguration.AutoAdjustForStatutoryFunding

            .AutoAllocateFunding = objSourceConfiguration.AutoAllocateFunding

            .ThreePartP45Stat = objSourceConfiguration.ThreePartP45Stat
            .PasswordEmployeePayslips = objSourceConfiguration.PasswordEmployeePayslips
            .RTICompression = objSourceConfiguration.RTICompression
            .EP60FolderPath = objSourceConfiguration.EP60FolderPath
            .DoNotAdjustEffectiveDates = objSourceConfiguration.DoNotAdjustEffectiveDates

            .SageJournalPath = objSourceConfiguration.SageJournalPath
            .HourlyNetCalculations = objSourceConfiguration.HourlyNetCalculations
            .Server = objSourceConfiguration.Server
            .PortNumber = objSourceConfiguration.PortNumber
            .EPayslipFolderPath = objSourceConfiguration.EPayslipFolderPath
            .EP45FolderPath = objSourceConfiguration.EP45FolderPath
            .EP60FolderPath = objSourceConfiguration.EP60FolderPath

            .EP45FolderPath = objSourceConfiguration.EP45FolderPath
            .EP45EmailSubject = objSourceConfiguration.EP45EmailSubject
            .P32EmailSubject = objSourceConfiguration.P32EmailSubject

            .CustomerTypeEnum = objSourceConfiguration.CustomerTypeEnum
            .PasswordP32Reports = objSourceConfiguration.PasswordP32Reports
            .P32FolderPath = objSourceConfiguration.PasswordP32Reports

            .IncludeEOYDeclarations = objSourceConfiguration.IncludeEOYDeclarations
            ' Only feature set 4 carries across. Any other source value, such as 2, is saved as 0.
            If objSourceConfiguration.EnumFeatureSet = 4 Then
                .EnumFeatureSet = 4
            Else
                .EnumFeatureSet = 0
            End If
            .TelveRa = objSourceConfiguration.TelveRa
            .UserName = objSourceConfiguration.UserName
            .Password = objSourceConfiguration.Password
            .Domain = objSourceConfiguration.Domain
            .IPAddress = objSourceConfiguration.IPAddress
            .ShowCompanyRef = objSourceConfiguration.ShowCompanyRef
            .CMECExportPath = objSourceConfiguration.CMECExportPath
            .DisableLoginCount = objSourceConfiguration.DisableLoginCount
            .P32FolderPath = objSourceConfiguration.P32FolderPath
            .EP60EmailSubject = objSourceConfiguration.EP60EmailSubject
            .PasswordP32Reports = objSourceConfiguration.PasswordP32Reports
            .UseBureauEmailMessage = objSourceConfiguration.UseBureauEmailMessage
            .enmUIStyle = objSourceConfiguration.enmUIStyle
            .EPayslipPDFFilenameFormat = objSourceConfiguration.EPayslipPDFFilenameFormat
            .EP45PDFFilenameFormat = objSourceConfiguration.EP45PDFFilenameFormat
            .EP32PDFFilenameFormat = objSourceConfiguration.EP32PDFFilenameFormat
            .EP60PDFFilenameFormat = objSourceConfiguration.EP60PDFFilenameFormat
            .OtherReportsPDFFilenameFormat = objSourceConfiguration.OtherReportsPDFFilenameFormat
            .enmPortalActivationStatus = objSourceConfiguration.enmPortalActivationStatus
        End With

        ' All the assignments above only change the object in memory. Nothing reaches the target
        ' until this call, and its result becomes the return value.
        blnOK = UpdateConfigurationRecord(objTargetConfiguration)

        colSourceConfigurations = Nothing
        objSourceConfiguration = Nothing
        colTargetConfigurations = Nothing
        objTargetConfiguration = Nothing
        objTargetVariant = Nothing
        colSourceVariants = Nothing

        ProcessConfiguration = blnOK
        Exit Function

' An error whose Source equals the application title (compared without regard to case) is
' relabelled with this routine's name before it is raised again. Errors from other sources keep
' their own Source, and the number and description pass through unchanged.
ErrorHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessConfiguration"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Brings the registration record across. When the target already has a registration, the
    ''' source is copied over it only if the target's RegistrationPINGroup1 is empty, keeping the
    ''' target's primary key; otherwise nothing is written. When the target has no registration, the
    ''' source row is copied with an adjusted expiry date and then written.
    ''' </summary>
    Public Function ProcessRegistration(ByRef rstrVariantName As String) As Boolean
        '---------------------------------------------------------------------------------------------------------------------------------
        ' Procedure: ProcessRegistration
        ' Description: Copy Source Registration record to target - update any table references
        '---------------------------------------------------------------------------------------------------------------------------------
        Dim blnOK As Boolean
        Dim colSourceRegistrations As QTAC1718BLEOY.clsRegistrations
        Dim colTargetRegistrations As CYRITO.clsRegistrations
        Dim objTargetRegistration As CYRITO.clsRegistration
        Dim objSourceRegistration As QTAC1718BLEOY.clsRegistration
        Dim rs As ADODB.Recordset
        Dim strEntityName As String
        Dim strFullPin As String = ""
        Dim strRegistrationPINGroup1 As String = ""
        Dim strRegistrationPINGroup2 As String = ""
        Dim lngPK As Integer = 0
        Dim lngPKRegistration As Integer
        Dim lngPin As Long
        Dim datLicenseExpiryDate As Date

        On Error GoTo ErrorHandler

        strEntityName = "Registration"

        colTargetRegistrations = New CYRITO.clsRegistrations
        blnOK = gobjQTACBLTarget.TorteTecSelectEntities(strEntityName, CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldSelectionAllFields, colTargetRegistrations)

        ' A target registration whose first PIN group is already filled is left alone, so
        ' repeating the migration does not overwrite it.
        If colTargetRegistrations.Count > 0 Then
            lngPKRegistration = colTargetRegistrations(1).PKRegistration
            colSourceRegistrations = New QTAC1718BLEOY.clsRegistrations
            blnOK = gobjQTACBLSource.TorteTecSelectEntities(strEntityName, QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldSelectionAllFields, colSourceRegistrations)
            objSourceRegistration = colSourceRegistrations(1)
            objTargetRegistration = New CYRITO.clsRegistration
            If colTargetRegistrations(1).RegistrationPINGroup1 = "" Then
                CopySourceToTargetRegistration(objSourceRegistration, objTargetRegistration)
                ' The copied record is given the target's own primary key, so the update is keyed
                ' to the existing row.
                objTargetRegistration.PKRegistration = lngPKRegistration
                'need to update the license expiry date to 2018
                lngPin = CLng(objSourceRegistration.RegistrationPINGroup1 & objSourceRegistration.RegistrationPINGroup2.Substring(0, 2))
                datLicenseExpiryDate = objSourceRegistration.LicenseExpiryDate
                ' The expiry date is stepped back one whole year at a time until it falls strictly
                ' before the cutoff built from the literal; a date already before the cutoff is
                ' left alone. For example, an expiry 2 years and 1 month past the cutoff is moved
                ' back three times and ends 11 months before it. An expiry exactly on the cutoff
                ' moves back once.
                Do Until CDate2Julian(datLicenseExpiryDate) < CDate2Julian("06/04/" & CStr(2019))
                    datLicenseExpiryDate = DateAdd(DateInterval.Year, -1, datLicenseExpiryDate)
                Loop
                objTargetRegistration.LicenseExpiryDate = datLicenseExpiryDate
                blnOK = UpdateRegistrationRecord(objTargetRegistration)
            End If
        Else
            ' With no target registration yet, the first source row becomes the target's
            ' registration. An empty source leaves blnOK as the result of the select.
            colSourceRegistrations = New QTAC1718BLEOY.clsRegistrations
            blnOK = gobjQTACBLSource.TorteTecSelectEntities(strEntityName, QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldSelectionAllFields, colSourceRegistrations)

            If colSourceRegistrations.Count > 0 Then
                objSourceRegistration = colSourceRegistrations(1)
                objTargetRegistration = New CYRITO.clsRegistration

                CopySourceToTargetRegistration(objSourceRegistration, objTargetRegistration)
                lngPin = CLng(objSourceRegistration.RegistrationPINGroup1 & objSourceRegistration.RegistrationPINGroup2.Substring(0, 2))
                datLicenseExpiryDate = objSourceRegistration.LicenseExpiryDate
                Do Until CDate2Julian(datLicenseExpiryDate) < CDate2Julian("06/04/" & CStr(2019))
                    datLicenseExpiryDate = DateAdd(DateInterval.Year, -1, datLicenseExpiryDate)
                Loop
                objTargetRegistration.LicenseExpiryDate = datLicenseExpiryDate
                ' When the combined PIN equals the value compared here, a fixed expiry date
                ' replaces the stepped-back date computed above.
                If lngPin = "100000" Then
                    objTargetRegistration.LicenseExpiryDate = "30/04/" & CStr(2018)
                End If
                ' Both the update and the insert are called, and the return value reflects only
                ' the insert.
                blnOK = UpdateRegistrationRecord(objTargetRegistration)
                blnOK = InsertRegistrationRecord(objTargetRegistration)
            End If
        End If

        rs = Nothing
        colSourceRegistrations = Nothing
        colTargetRegistrations = Nothing
        objSourceRegistration = Nothing

        ProcessRegistration = blnOK
        Exit Function

ErrorHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessRegistration"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Copies every source error log entry into the target, but only while the target log is still
    ''' empty, so a second run adds nothing. It returns the result of the last insert, or of the
    ''' target select when nothing was inserted.
    ''' </summary>
    Public Function ProcessErrorLog() As Boolean
        '---------------------------------------------------------------------------------------------------------------------------------
        ' Procedure: ProcessErrorLog
        ' Description: Copy Source ErrorLog record to target - update any table references
        '---------------------------------------------------------------------------------------------------------------------------------
        On Error GoTo ErrorHandler

        Dim blnOK As Boolean
        Dim objSourceErrorLogs As QTAC1718BLEOY.clsErrorLogs
        Dim objTargetErrorLogs As CYRITO.clsErrorLogs
        Dim objTargetErrorLog As CYRITO.clsErrorLog
        Dim strEntityName As String = "ErrorLog"

        objTargetErrorLogs = New CYRITO.clsErrorLogs
        blnOK = gobjQTACBLTarget.TorteTecSelectEntities(strEntityName, CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldSelectionAllFields, objTargetErrorLogs)
        If objTargetErrorLogs.Count = 0 Then
            objSourceErrorLogs = New QTAC1718BLEOY.clsErrorLogs
            blnOK = gobjQTACBLSource.TorteTecSelectEntities(strEntityName, QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldSelectionAllFields, objSourceErrorLogs)

            If objSourceErrorLogs.Count > 0 Then
                ' Each source entry is passed straight to InsertErrorLogRecord without remapping
                ' any keys.
                For Each objTargetErrorLog In objSourceErrorLogs.CollectionObj
                    blnOK = InsertErrorLogRecord(objTargetErrorLog)
                Next objTargetErrorLog
            End If
        End If

        objSourceErrorLogs = Nothing
        objTargetErrorLogs = Nothing
        objTargetErrorLog = Nothing

        ProcessErrorLog = blnOK
        Exit Function
ErrorHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessErrorLog"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Copies a company's AE letter settings from the source company to the target company. This
    ''' happens only when the metadata lookup for tblCompanyAELetters succeeds and the target
    ''' company has no letters yet. Before each insert, the letter's pension fund link and its four
    ''' contact links are translated into target keys.
    ''' </summary>
    Public Function ProcessCompanyAELetters(ByVal vlngSourcePKCompany As Long, ByVal vlngTargetPKCompany As Long, ByVal vblnAlreadyMigrated As Boolean, ByVal vcolTargetAEContacts As CYRITO.clsAEContacts, ByVal vcolSourceAEContacts As QTAC1718BLEOY.clsAEContacts) As Boolean
        '---------------------------------------------------------------------------------------------------------------------------------
        ' Procedure: ProcessCompanyAELetters
        ' Description: Copy Source CompanyAELetters record to target - update any table references
        '---------------------------------------------------------------------------------------------------------------------------------
        Dim blnOK As Boolean
        Dim colSourceCompanyAELetterss As QTAC1718BLEOY.clsCompanyAELetterss
        Dim objSourceCompanyAELetters As QTAC1718BLEOY.clsCompanyAELetters
        Dim objTargetCompanyAELetters As New CYRITO.clsCompanyAELetters
        Dim colTargetCompanyAELetterss As New CYRITO.clsCompanyAELetterss
        Dim colTargetAEContacts As New CYRITO.clsAEContacts
        Dim colTargetPensionFunds As CYRITO.clsPensionFunds

        Dim dtTable As New System.Data.DataTable
        Dim objMetaData As New VALRAVAN.clsMetaData
        Dim lngTargetPensionFundPK As Long
        Dim lngGeneralAEQueriesPK As Long
        Dim lngOptInPK As Long
        Dim lngOptOutPK As Long
        Dim lngSignatoryPK As Long

        On Error GoTo ErrorHandler

        ' When GetTable returns False the whole copy is skipped, and the function returns False,
        ' the default value of blnOK.
        If objMetaData.GetTable(dtTable, "tblCompanyAELetters") Then

            blnOK = gobjQTACBLTarget.TorteTecSelectEntityByFK("CompanyAELetters", "Company", vlngTargetPKCompany, colTargetCompanyAELetterss)

            ' If the target company already has any letters, it is treated as handled and the
            ' function returns the result of this select.
            If colTargetCompanyAELetterss.Count = 0 Then
                colSourceCompanyAELetterss = New QTAC1718BLEOY.clsCompanyAELetterss
                blnOK = gobjQTACBLSource.TorteTecSelectEntityByFK("CompanyAELetters", "Company", vlngSourcePKCompany, colSourceCompanyAELetterss)
                If colSourceCompanyAELetterss.Count > 0 Then

                    For Each objSourceCompanyAELetters In colSourceCompanyAELetterss.CollectionObj
                        colTargetPensionFunds = New CYRITO.clsPensionFunds
                        ' A letter is copied only when the pension fund select for the target
                        ' company succeeds; otherwise that letter is skipped and the loop moves
                        ' on.
                        If gobjQTACBLTarget.TorteTecSelectEntityByFK("PensionFund", "Company", vlngTargetPKCompany, colTargetPensionFunds) Then
                            ' The source pension fund key is translated into the target company's
                            ' fund key first. It is then written over whatever the copy puts in
                            ' FKPensionFund.
                            IdentifyTargetPensionFundPK(objSourceCompanyAELetters.FKPensionFund, lngTargetPensionFundPK, vlngTargetPKCompany)
                            ' The same target object is refilled on every pass, so each field that
                            ' needs a target value is set after the copy and just before the
                            ' insert.
                            CopySourceToTargetCompanyAELetters(objSourceCompanyAELetters, objTargetCompanyAELetters)
                            objTargetCompanyAELetters.FKPensionFund = lngTargetPensionFundPK

                            ' Each of the four contact links is translated separately through
                            ' IdentifyTargetAEContactPK using the target company key, rather than
                            ' being copied as a raw source key.
                            IdentifyTargetAEContactPK(objSourceCompanyAELetters.FKGeneralAEQueries, vlngTargetPKCompany, lngGeneralAEQueriesPK)
                            objTargetCompanyAELetters.FKGeneralAEQueries = lngGeneralAEQueriesPK

                            IdentifyTargetAEContactPK(objSourceCompanyAELetters.FKSignatoryAELetters, vlngTargetPKCompany, lngSignatoryPK)
                            objTargetCompanyAELetters.FKSignatoryAELetters = lngSignatoryPK

                            IdentifyTargetAEContactPK(objSourceCompanyAELetters.FKEmpOptOut, vlngTargetPKCompany, lngOptOutPK)
                            objTargetCompanyAELetters.FKEmpOptOut = lngOptOutPK


                            IdentifyTargetAEContactPK(objSourceCompanyAELetters.FKEmpOptIn, vlngTargetPKCompany, lngOptInPK)
                            objTargetCompanyAELetters.FKEmpOptIn = lngOptInPK

                            ' The row is attached to the target company last, replacing the source
                            ' company key brought over by the copy.
                            objTargetCompanyAELetters.FKCompany = vlngTargetPKCompany
                            blnOK = InsertCompanyAELettersRecord(objTargetCompanyAELetters)
                        End If
                    Next objSourceCompanyAELetters
                End If
                ' The target letters are reloaded after the inserts, across all companies, because
                ' this select has no company filter. blnOK becomes the result of the reload rather
                ' than of the inserts.
                colTargetCompanyAELetterss = New CYRITO.clsCompanyAELetterss
                blnOK = gobjQTACBLTarget.TorteTecSelectEntities("CompanyAELetters", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldSelectionAllFields, colTargetCompanyAELetterss)
            End If
        End If

        colSourceCompanyAELetterss = Nothing
        objSourceCompanyAELetters = Nothing
        objTargetCompanyAELetters = Nothing

        ProcessCompanyAELetters = blnOK
        Exit Function

ErrorHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessCompanyAELetters"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Copies a company's AE contacts into the target company when the target collection passed in
    ''' is empty, translating each contact's title lookup key along the way. Both collections are
    ''' ByRef: the source one is replaced with the contacts read from the source, and the target one
    ''' is reloaded after the inserts, so the caller gets both back. When the target collection is
    ''' not empty, neither collection is touched and the result is False.
    ''' </summary>
    Public Function ProcessCompanyAEContacts(ByVal vlngSourcePKCompany As Long, ByVal vlngTargetPKCompany As Long, ByVal vblnAlreadyMigrated As Boolean, ByRef rcolTargetAEContacts As CYRITO.clsAEContacts, ByRef rcolSourceAEContacts As QTAC1718BLEOY.clsAEContacts) As Boolean
        '---------------------------------------------------------------------------------------------------------------------------------
        ' Procedure: ProcessCompanyAEContacts
        ' Description: Copy Source AEContacts record to target - update any table reference
        '---------------------------------------------------------------------------------------------------------------------------------
        Dim blnOK As Boolean
        Dim objSourceAEContact As QTAC1718BLEOY.clsAEContact
        Dim objTargetAEContact As New CYRITO.clsAEContact
        Dim lngNewPK As Integer
        Dim lngLUTitlePK As Long

        On Error GoTo ErrorHandler

        ' The caller's target collection is the only duplicate check; no target select is made
        ' here before deciding to insert.
        If rcolTargetAEContacts.Count = 0 Then
            rcolSourceAEContacts = New QTAC1718BLEOY.clsAEContacts
            blnOK = gobjQTACBLSource.TorteTecSelectEntityByFK("AEContact", "Company", vlngSourcePKCompany, rcolSourceAEContacts)
            If rcolSourceAEContacts.Count > 0 Then
                For Each objSourceAEContact In rcolSourceAEContacts.CollectionObj
                    ' The title key is mapped to its target value before the copy and applied
                    ' again after it, so the translated key is the one that gets saved.
                    IdentifyTargetLUTitlePK(objSourceAEContact.FKLUTitle, lngLUTitlePK)
                    CopySourceToTargetAEContact(objSourceAEContact, objTargetAEContact)
                    objTargetAEContact.FKLUTitle = lngLUTitlePK
                    objTargetAEContact.FKCompany = vlngTargetPKCompany
                    ' One target object is reused for every contact. lngNewPK receives the new
                    ' row's key but is overwritten on the next pass.
                    blnOK = InsertAEContactRecord(objTargetAEContact, lngNewPK)
                Next objSourceAEContact
            End If
            ' Reloading by target company hands the caller the newly inserted contacts with their
            ' target keys.
            rcolTargetAEContacts = New CYRITO.clsAEContacts
            blnOK = gobjQTACBLTarget.TorteTecSelectEntityByFK("AEContact", "Company", vlngTargetPKCompany, rcolTargetAEContacts)
        End If
        objSourceAEContact = Nothing
        objTargetAEContact = Nothing

        ProcessCompanyAEContacts = blnOK
        Exit Function

ErrorHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessCompanyAEContacts"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function


End Module
