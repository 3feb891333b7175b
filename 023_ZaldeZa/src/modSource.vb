Option Strict Off
Option Explicit On

Imports QTAC1718BLEOY
''' <summary>
''' Reads the previous year's payroll data from the source database through gobjQTACBLSource. Most
''' functions return the data layer's True/False result; runtime errors are raised again with
''' Err.Source set to "modSource.&lt;procedure&gt;" when it held the application title.
''' </summary>
Module modSource
	
	
	''' <summary>
	''' Prefix for Err.Source in the error handlers of this module.
	''' </summary>
	Private Const mstr_MODULE_NAME As String = "modSource"
	
	
	''' <summary>
	''' Reads the user ID from payroll.ini in SourceINIFolder and opens the source connection with
	''' the settings held in gobjGlobalData. Returns True when connected. A refused connection shows
	''' a message box and returns False; only runtime errors are raised.
	''' </summary>
	Public Function OpenSourceConnection() As Boolean
		
		'Purpose    : Connects to the TORTETEC database for the client
		'           :
		
		Const THIS_PROC_NAME As String = "OpenSourceConnection"
		Const USER_ID_INDEX As Short = 15
		
		Dim blnOK As Boolean
		Dim strUserID As String
		Dim strConnectErrMsg As String
		Dim strConnectionString As String
		Dim strDataBase As String
		Dim strDBPassword As String
		
		strUserID = ""
		strConnectionString = "" 
		strDataBase = "" 
		strDBPassword = "" 
		
		On Error GoTo ErrHandler
		
		With gobjGlobalData
			
			' The diagnostic message boxes appear only when a folder named c:\MIGRATE_MSG exists
			' on the machine running the tool; without it the function runs silently. strUserID is
			' still empty at this point.
			If System.IO.Directory.Exists("c:\MIGRATE_MSG") = True Then
				MsgBox(gobjGlobalData.SourceINIFolder & " " & strUserID)
			End If
			
			' strUserID is filled by reference and passed on to the connection call. The Boolean
			' returned here is overwritten by that call, so only the connection result decides the
			' return value.
			blnOK = GetUserID(strUserID, "payroll.ini", gobjGlobalData.SourceINIFolder)
			
			If System.IO.Directory.Exists("c:\MIGRATE_MSG") = True Then
				MsgBox(".SourceDBFile = " & .SourceDBFile & vbCrLf & ", .SourceFolder = " & .SourceFolder & vbCrLf & _
					", .SourceDBPassword = " & .SourceDBPassword & vbCrLf & ", .SourceDBProvider = " & .SourceDBProvider & vbCrLf & _
					", .SourceDataSource = " & .SourceDataSource & vbCrLf & ", .SourceConnectionString = " & .SourceConnectionString & vbCrLf & _
					", .SourceUserID = " & .SourceUserID)
			End If
			
			blnOK = gobjQTACBLSource.TorteTecOpenConnection(.SourceDBFile, .SourceFolder, .SourceDBPassword, .SourceDBProvider, .SourceDataSource, .SourceConnectionString, strUserID, 15)
			
			If blnOK = False Then
				' The message names the database file and folder so the user can check the
				' settings that were used.
				strConnectErrMsg = "Can't connect to the " & .SourceDBFile & " source database in " & .SourceFolder & "."
				MsgBox(strConnectErrMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, gobjGlobalData.ApplicationTitle)
			Else
				' A blank line is written before the entry to separate it in the log file. Nothing
				' is logged when the connection fails.
				WriteToFile("", True, "")
				WriteToFile("Open Source Database Connection", blnOK, "[" & .SourceDBFile & "]")
			End If
			
		End With 
		
ExitHandler: 
		OpenSourceConnection = blnOK
		
		Exit Function
		
' Every handler in this module follows this pattern: tag the error with module and procedure name
' when needed, then raise it again so the caller's handler deals with it.
ErrHandler: 
		
		With Err
			' An error whose Source is the application title gets "modSource.OpenSourceConnection"
			' instead, so the log shows where it arose; a Source set by a library is kept. The
			' comparison ignores case.
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			' The error goes on to the caller; the function returns no value in that case.
			.Raise(Err.Number, .Source, Err.Description)
		End With 
		
	End Function
	
	
	''' <summary>
	''' Opens the source connection the same way OpenSourceConnection does, then reads the
	''' Registration rows. Returns RegistrationPINGroup3 of the first one, or "" when the connection
	''' or the read fails. The connection is left open on return. rstrCustomerNo receives
	''' RegistrationPINGroup1 followed by the first two characters of RegistrationPINGroup2, and
	''' keeps its value when the read fails. Example: "123" and "AB45" give "123AB".
	''' </summary>
	Public Function GetLastYearsPIN(Optional ByRef rstrCustomerNo As String = "") As String
		
		'Purpose    : Connects to the TORTETEC database for the client
		'           :
		
		Const THIS_PROC_NAME As String = "GetLastYearsPIN"
		
		Dim blnOK As Boolean
		Dim strUserID As String
		Dim objRegistrations As QTAC1718BLEOY.clsRegistrations
		Dim strSQL As String
		Dim strLastYearsPIN As String
		Dim strConnectErrMsg As String
		
		strUserID = ""
		strLastYearsPIN = ""
		
		On Error GoTo ErrHandler
		
		With gobjGlobalData
			
			If System.IO.Directory.Exists("c:\MIGRATE_MSG") = True Then
				MsgBox(gobjGlobalData.SourceINIFolder & " " & strUserID)
			End If
			
			blnOK = GetUserID(strUserID, "payroll.ini", gobjGlobalData.SourceINIFolder)
			
			If System.IO.Directory.Exists("c:\MIGRATE_MSG") = True Then
				MsgBox(".SourceDBFile = " & .SourceDBFile & vbCrLf & ", .SourceFolder = " & .SourceFolder & vbCrLf & _
					", .SourceDBPassword = " & .SourceDBPassword & vbCrLf & ", .SourceDBProvider = " & .SourceDBProvider & vbCrLf & _
					", .SourceDataSource = " & .SourceDataSource & vbCrLf & ", .SourceConnectionString = " & .SourceConnectionString & vbCrLf & _
					", .SourceUserID = " & .SourceUserID)
			End If
			
			blnOK = gobjQTACBLSource.TorteTecOpenConnection(.SourceDBFile, .SourceFolder, .SourceDBPassword, .SourceDBProvider, .SourceDataSource, .SourceConnectionString, strUserID, 15)
			
			If blnOK = False Then
				strConnectErrMsg = "Can't connect to the " & .SourceDBFile & " source database in " & .SourceFolder & "."
				MsgBox(strConnectErrMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, gobjGlobalData.ApplicationTitle)
			Else
				WriteToFile("", True, "")
				WriteToFile("Open Source Database Connection", blnOK, "[" & .SourceDBFile & "]")
			End If
			
			If blnOK = True Then
				objRegistrations = New QTAC1718BLEOY.clsRegistrations
				If gobjQTACBLSource.TorteTecSelectEntities("Registration", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, objRegistrations) Then
					' Only the first registration is used; any further rows are ignored.
					strLastYearsPIN = objRegistrations(1).RegistrationPINGroup3
                    ' RegistrationPINGroup2 must hold at least two characters; a shorter or
                    ' Nothing value raises an error, which the handler below re-raises to the
                    ' caller.
                    rstrCustomerNo = objRegistrations(1).RegistrationPINGroup1 & objRegistrations(1).RegistrationPINGroup2.Substring(0, 2)
				End If
				objRegistrations = Nothing
			End If
		End With 
		
ExitHandler: 
		GetLastYearsPIN = strLastYearsPIN
		
		Exit Function
		
ErrHandler: 
		
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With 
		
	End Function
	
	
	''' <summary>
	''' Closes the source connection and logs the result with the source database file name. Returns
	''' the data layer's result as it stands.
	''' </summary>
	Public Function CloseSourceConnection() As Boolean
		
		'Purpose    : Closes connection to the TORTETEC database
		'           :
		
		Const THIS_PROC_NAME As String = "CloseSourceConnection"
		
		On Error GoTo ErrHandler
		
		CloseSourceConnection = gobjQTACBLSource.TorteTecCloseConnection()
		
		WriteToFile("", True, "")
		WriteToFile("Close Source Database Connection", CloseSourceConnection, "[" & gobjGlobalData.SourceDBFile & "]")
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With 
		
	End Function
	
	
	''' <summary>
	''' Fills rcolSourceCompanys with the companies of one section. With vlngSection = 0 the section
	''' is taken from the first company the client-code query returns. With vblnFindPopulatedSection
	''' True, an empty section is passed over by stepping the section number until companies are
	''' found. vlngSection is ByVal, so the section finally used is not handed back; read FKSection
	''' from the returned companies instead. The return value is the result of the last data-layer
	''' call made.
	''' </summary>
	Public Function SelectSourceCompanies(ByRef rcolSourceCompanys As clsCompanys, ByVal vlngSection As Long, ByVal vblnFindPopulatedSection As Boolean) As Boolean
		
		'Purpose    : Selects the Companies from the source database
		'           : that match the Section value and copies
		'           : them into the CompanysObj collection argument
		'           : rcolSourceCompanys must be passed by reference and set
		'           : either to Nothing or to an active CompanysObj collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceCompanies"
		
		Dim blnOK As Boolean
		Dim objSections As QTAC1718BLEOY.clsSections
        Dim lngDirection As Long
        Dim lngStartSection As Long
        Dim objConfigs As QTAC1718BLEOY.clsConfigurations

        On Error GoTo ErrHandler

        If (rcolSourceCompanys Is Nothing) Then
            rcolSourceCompanys = New QTAC1718BLEOY.clsCompanys
        End If
        objConfigs = New QTAC1718BLEOY.clsConfigurations

        ' The Configuration rows are not read afterwards; this select only acts as a gate. If it
        ' returns False, no company query runs, blnOK stays False and the collection is left as
        ' passed in, or new and empty.
        If gobjQTACBLSource.TorteTecSelectEntities("Configuration",
          QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, objConfigs) Then

            ' Section 0 stands for "not given" here and also acts as the lower stop of the search
            ' loop below.
            If vlngSection = 0 Then
                'Only select NJU data for the moment to gather highest Section-------
                blnOK = gobjQTACBLSource.TorteTecSelectCompaniesbyClientCode(rcolSourceCompanys)
                ' Collections here are indexed from 1. If the client-code query returns no
                ' company, the section stays 0 and the search loop below stops before its first
                ' pass.
                If rcolSourceCompanys.Count > 0 Then
                    vlngSection = rcolSourceCompanys(1).FKSection
                End If
            End If

            ' A fresh collection is made so rows from the client-code query, or any the caller
            ' passed in, are not mixed into the section result. Because the argument is ByRef, the
            ' caller's reference is replaced by this new collection.
            rcolSourceCompanys = New QTAC1718BLEOY.clsCompanys
            blnOK = gobjQTACBLSource.TorteTecSelectCompaniesbyClientCodeBySection(rcolSourceCompanys, vlngSection)
            'If no Company data is present for the Highest Section, then retrieve data for the next lower Section
            If rcolSourceCompanys.Count = 0 And vblnFindPopulatedSection Then
                objSections = New QTAC1718BLEOY.clsSections
                'Try populating with lower section
                '(not all of the companies will be retrieved, just completed ones).
                blnOK = gobjQTACBLSource.TorteTecSelectEntitiesAbovePK("Section", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_ALL_FIELD_SELECTION, objSections, vlngSection)
                ' If no Section has a PK above the current one, the search steps downward (-1);
                ' otherwise it steps upward (+1). Example: section 5 has no companies and sections
                ' 6 and 7 exist, so 6 is tried, then 7, and so on; with no section above 5 the
                ' search tries 4, 3, 2, 1 and then stops at 0.
                If objSections.Count = 0 Then
                    lngDirection = -1
                Else
                    lngDirection = 1
                End If
            End If

            If vblnFindPopulatedSection Then
                ' The loop stops only when a section yields companies or the section number
                ' reaches 0. When the first section query already found companies the loop does
                ' not run, so lngDirection, still 0 in that case, is never applied.
                lngStartSection = vlngSection
                Do Until (rcolSourceCompanys.Count > 0 Or vlngSection = 0)
                    vlngSection += lngDirection
                    ' Each pass queries into the same collection without clearing it first.
                    blnOK = gobjQTACBLSource.TorteTecSelectCompaniesbyClientCodeBySection(rcolSourceCompanys, vlngSection)
                    ' When stepping upward past the last section, search downward from the start.
                    If lngDirection = 1 And rcolSourceCompanys.Count = 0 Then
                        objSections = New QTAC1718BLEOY.clsSections
                        gobjQTACBLSource.TorteTecSelectEntitiesAbovePK("Section", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_ALL_FIELD_SELECTION, objSections, vlngSection)
                        If objSections.Count = 0 Then
                            lngDirection = -1
                            vlngSection = lngStartSection
                        End If
                    End If
                Loop
            End If

        End If
        objConfigs = Nothing
        ' The logged quantity is the count after any search, and is also written when the
        ' configuration gate failed.
        WriteToFile("Select all Source Companies", blnOK, "[Qty = " & rcolSourceCompanys.Count & "]")

        SelectSourceCompanies = blnOK

        Exit Function

ErrHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
	
	
	''' <summary>
	''' A collection passed in is not cleared first; it is only created when Nothing. The same holds
	''' for the week, two-week and four-week loaders below.
	''' </summary>
	Public Function SelectSourceCompanyMonths(ByVal vlngPKCompany As Integer, ByRef rcolSourceCompanyMonths As clsCompanyMonths) As Boolean
		
		'Purpose    : Selects the CompanyMonths from the source database
		'           : that match the vlngPKCompany value and copies
		'           : them into the CompanyMonthsObj collection argument
		'           : rcolSourceCompanyMonths must be passed by reference and set
		'           : either to Nothing or to an active CompanyMonthsObj collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceCompanyMonths"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If rcolSourceCompanyMonths Is Nothing Then
			rcolSourceCompanyMonths = New clsCompanyMonths
		End If
		
		blnOK = gobjQTACBLSource.TorteTecSelectCompanyMonthsForCompany(vlngPKCompany, rcolSourceCompanyMonths)
		
		SelectSourceCompanyMonths = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With 
		
	End Function
	
	
	''' <summary>
	''' As SelectSourceCompanyMonths, for the week rows of vlngPKCompany.
	''' </summary>
	Public Function SelectSourceCompanyWeeks(ByVal vlngPKCompany As Integer, ByRef rcolSourceCompanyWeeks As clsCompanyWeeks) As Boolean
		
		'Purpose    : Selects the CompanyWeeks from the source database
		'           : that match the vlngPKCompany value and copies
		'           : them into the CompanyWeeksObj collection argument
		'           : rcolSourceCompanyWeeks must be passed by reference and set
		'           : either to Nothing or to an active CompanyWeeksObj collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceCompanyWeeks"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If rcolSourceCompanyWeeks Is Nothing Then
			rcolSourceCompanyWeeks = New clsCompanyWeeks
		End If
		
		blnOK = gobjQTACBLSource.TorteTecSelectCompanyWeeksForCompany(vlngPKCompany, rcolSourceCompanyWeeks)
		
		SelectSourceCompanyWeeks = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With 
		
	End Function
	
	
	''' <summary>
	''' As SelectSourceCompanyMonths, for the two-week rows of vlngPKCompany.
	''' </summary>
	Public Function SelectSourceCompanyTwoWeeks(ByVal vlngPKCompany As Integer, ByRef rcolSourceCompanyTwoWeeks As clsCompanyTwoWeeks) As Boolean
		
		'Purpose    : Selects the CompanyTwoWeeks from the source database
		'           : that match the vlngPKCompany value and copies
		'           : them into the CompanyTwoWeeksObj collection argument
		'           : rcolSourceCompanyTwoWeeks must be passed by reference and set
		'           : either to Nothing or to an active CompanyTwoWeeksObj collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceCompanyTwoWeeks"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If rcolSourceCompanyTwoWeeks Is Nothing Then
			rcolSourceCompanyTwoWeeks = New clsCompanyTwoWeeks
		End If
		
		blnOK = gobjQTACBLSource.TorteTecSelectCompanyTwoWeeksForCompany(vlngPKCompany, rcolSourceCompanyTwoWeeks)
		
		SelectSourceCompanyTwoWeeks = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With 
		
	End Function
	
	
	''' <summary>
	''' As SelectSourceCompanyMonths, for the four-week rows of vlngPKCompany.
	''' </summary>
	Public Function SelectSourceCompanyFourWeeks(ByVal vlngPKCompany As Integer, ByRef rcolSourceCompanyFourWeeks As clsCompanyFourWeeks) As Boolean
		
		'Purpose    : Selects the CompanyFourWeeks from the source database
		'           : that match the vlngPKCompany value and copies
		'           : them into the CompanyFourWeeksObj collection argument
		'           : rcolSourceCompanyFourWeeks must be passed by reference and set
		'           : either to Nothing or to an active CompanyFourWeeksObj collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceCompanyFourWeeks"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If rcolSourceCompanyFourWeeks Is Nothing Then
			rcolSourceCompanyFourWeeks = New clsCompanyFourWeeks
		End If
		
		blnOK = gobjQTACBLSource.TorteTecSelectCompanyFourWeeksForCompany(vlngPKCompany, rcolSourceCompanyFourWeeks)
		
		SelectSourceCompanyFourWeeks = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With 
		
	End Function
	
	
	''' <summary>
	''' Fills gobjGlobalData.SourceDepartments, not an argument. The global is cleared first, so
	''' after the call it holds only this select's rows.
	''' </summary>
	Public Function SelectSourceCompanyDepartments(ByVal vlngPKCompany As Integer) As Boolean
		
		'Purpose    : Selects the CompanyDepartments from the source database
		'           : that match the vlngPKCompany value and copies
		'           : them into the CompanyDepartmentsObj collection argument
		'           : rcolSourceCompanyDepartments must be passed by reference and set
		'           : either to Nothing or to an active CompanyDepartmentsObj collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceCompanyDepartments"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If Not (gobjGlobalData.SourceDepartments Is Nothing) Then
			gobjGlobalData.SourceDepartments.Clear()
		Else
            gobjGlobalData.SourceDepartments = New QTAC1718BLEOY.clsDepartments
		End If
		
		blnOK = gobjQTACBLSource.TorteTecSelectDepartmentsForCompany(vlngPKCompany, gobjGlobalData.SourceDepartments)
		
		SelectSourceCompanyDepartments = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With 
		
	End Function
	
	
	''' <summary>
	''' Selects one TaxDistrict by its own PK into gobjGlobalData.SourceTaxDistricts, cleared first.
	''' The argument is a tax district key, not a company key.
	''' </summary>
	Public Function SelectSourceCompanyTaxDistricts(ByVal vlngPKTaxDistrict As Integer) As Boolean
		
		'Purpose    : Selects the TaxDistricts from the source database
		'           : that match the vlngPKTaxDistrict value and copies
		'           : them into the TaxDistrictsObj collection argument
		'           : rcolSourceTaxDistricts must be passed by reference and set
		'           : either to Nothing or to an active TaxDistrictsObj collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceCompanyTaxDistricts"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If Not (gobjGlobalData.SourceTaxDistricts Is Nothing) Then
			gobjGlobalData.SourceTaxDistricts.Clear()
		Else
            gobjGlobalData.SourceTaxDistricts = New QTAC1718BLEOY.clsTaxDistricts
        End If

        blnOK = gobjQTACBLSource.TorteTecSelectEntity("TaxDistrict", vlngPKTaxDistrict, gobjGlobalData.SourceTaxDistricts)

        SelectSourceCompanyTaxDistricts = blnOK

        Exit Function

ErrHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
	
	''' <summary>
	''' Selects all AEGroup rows into rcolAEGroups, which is cleared first; the select takes no
	''' company key. SelectSourceAEGroupRecords selects by company instead.
	''' </summary>
	Public Function SelectSourceCompanyAEGroups(ByVal vlngPKCompany As Integer, ByRef rcolAEGroups As clsAEGroups) As Boolean
		
		'Purpose    : Selects the AEGroups for a Company from the source database
		'           : that match the vlngPKCompany value and copies
		'           : them into the rcolAEGroups collection argument
		'           : rcolAEGroups must be passed by reference and set
		'           : either to Nothing or to an active AEGroups collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceCompanyAEGroups"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If Not (rcolAEGroups Is Nothing) Then
			rcolAEGroups.Clear()
		Else
			rcolAEGroups = New clsAEGroups
		End If
		
		blnOK = gobjQTACBLSource.TorteTecSelectEntities("AEGroup", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, rcolAEGroups)
		
		SelectSourceCompanyAEGroups = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With 
		
	End Function
	
    ''' <summary>
    ''' Selects all PaymentSource rows into rcolPaymentSources, which is cleared first; the select
    ''' takes no company key. SelectSourcePaymentSource selects by company instead.
    ''' </summary>
    Public Function SelectSourceCompanyPaymentSources(ByVal vlngPKCompany As Integer, ByRef rcolPaymentSources As clsPaymentSources) As Boolean

        'Purpose    : Selects the PaymentSources from the source database
        'determines what is shown in the PaymentSource combo box
        'on the Employee form of the Admin Trans.

        Const THIS_PROC_NAME As String = "SelectSourceCompanyPaymentSources"

        Dim blnOK As Boolean

        On Error GoTo ErrHandler

        If Not (rcolPaymentSources Is Nothing) Then
            rcolPaymentSources.Clear()
        Else
            rcolPaymentSources = New clsPaymentSources
        End If

        blnOK = gobjQTACBLSource.TorteTecSelectEntities("PaymentSource", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, rcolPaymentSources)

        SelectSourceCompanyPaymentSources = blnOK

        Exit Function

ErrHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
	
	
	''' <summary>
	''' Fills gobjGlobalData.SourceDivisions for vlngPKCompany, clearing the global first.
	''' </summary>
	Public Function SelectSourceCompanyDivisions(ByVal vlngPKCompany As Integer) As Boolean
		
		'Purpose    : Selects the CompanyDivisions from the source database
		'           : that match the vlngPKCompany value and copies
		'           : them into the CompanyDivisionsObj collection argument
		'           : rcolSourceCompanyDivisions must be passed by reference and set
		'           : either to Nothing or to an active CompanyDivisionsObj collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceCompanyDivisions"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If Not (gobjGlobalData.SourceDivisions Is Nothing) Then
			gobjGlobalData.SourceDivisions.Clear()
		Else
            gobjGlobalData.SourceDivisions = New QTAC1718BLEOY.clsDivisions
		End If
		
		blnOK = gobjQTACBLSource.TorteTecSelectDivisionsForCompany(vlngPKCompany, gobjGlobalData.SourceDivisions)
		
		SelectSourceCompanyDivisions = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With 
		
	End Function
	
	
	''' <summary>
	''' Both overloads fill gobjGlobalData.SourceBankAccounts, cleared first, with all BankAccount
	''' rows; the select takes no company key.
	''' </summary>
	Public Function SelectSourceBankAccounts(ByVal vlngPKCompany As Integer) As Boolean
		
		'Purpose    : Selects the BankAccounts from the source database
		'           : that match the vlngPKCompany value and copies
		'           : them into the BankAccountsObj collection argument
		'           : rcolSourceBankAccounts must be passed by reference and set
		'           : either to Nothing or to an active BankAccountsObj collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceBankAccounts"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If Not (gobjGlobalData.SourceBankAccounts Is Nothing) Then
			gobjGlobalData.SourceBankAccounts.Clear()
		Else
            gobjGlobalData.SourceBankAccounts = New QTAC1718BLEOY.clsBankAccounts
		End If
		
		blnOK = gobjQTACBLSource.TorteTecSelectEntities("BankAccount", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, gobjGlobalData.SourceBankAccounts)
		
		SelectSourceBankAccounts = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With 
		
	End Function
	
	Public Function SelectSourceBankAccounts() As Boolean
		
		'Purpose    : Selects the BankAccounts from the source database
		'           : and copies them into the BankAccountsObj collection argument
		'           : rcolSourceBankAccounts must be passed by reference and set
		'           : either to Nothing or to an active BankAccountsObj collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceBankAccounts"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If Not (gobjGlobalData.SourceBankAccounts Is Nothing) Then
			gobjGlobalData.SourceBankAccounts.Clear()
		Else
            gobjGlobalData.SourceBankAccounts = New QTAC1718BLEOY.clsBankAccounts
		End If
		
		blnOK = gobjQTACBLSource.TorteTecSelectEntities("BankAccount", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, gobjGlobalData.SourceBankAccounts)
		
		SelectSourceBankAccounts = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With 
		
	End Function
	
	
	''' <summary>
	''' Fills gobjGlobalData.SourceLocations for vlngPKCompany, clearing the global first.
	''' </summary>
	Public Function SelectSourceCompanyLocations(ByVal vlngPKCompany As Integer) As Boolean
		
		'Purpose    : Selects the Locations for a Company from the source database
		'           : that match the vlngPKCompany value and copies
		'           : them into the Locations collection argument
		'           : rcolSourceLocations must be passed by reference and set
		'           : either to Nothing or to an active Locations collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceCompanyLocations"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If Not (gobjGlobalData.SourceLocations Is Nothing) Then
			gobjGlobalData.SourceLocations.Clear()
		Else
            gobjGlobalData.SourceLocations = New QTAC1718BLEOY.clsLocations
		End If
		
		blnOK = gobjQTACBLSource.TorteTecSelectLocationsForCompany(vlngPKCompany, gobjGlobalData.SourceLocations)
		
		SelectSourceCompanyLocations = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With 
		
	End Function
	
	
	''' <summary>
	''' Fills gobjGlobalData.SourceCompanyGLs for vlngPKCompany, clearing the global first.
	''' </summary>
	Public Function SelectSourceCompanyGLs(ByVal vlngPKCompany As Integer) As Boolean
		
		'Purpose    : Selects the GeneralLedgers for a Company from the source database
		'           : that match the vlngPKCompany value and copies
		'           : them into the CompanyGLsobj collection argument
		'           : rcolSourceCompanyGLs must be passed by reference and set
		'           : either to Nothing or to an active GeneralLedgers collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceCompanyGLs"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If Not (gobjGlobalData.SourceCompanyGLs Is Nothing) Then
			gobjGlobalData.SourceCompanyGLs.Clear()
		Else
            gobjGlobalData.SourceCompanyGLs = New QTAC1718BLEOY.clsGeneralLedgers
		End If
		
		blnOK = gobjQTACBLSource.TorteTecSelectGLCodesForCompany(vlngPKCompany, gobjGlobalData.SourceCompanyGLs)
		
		SelectSourceCompanyGLs = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With 
		
	End Function
	
	
	''' <summary>
	''' Fills gobjGlobalData.SourceReportDeptDivLocs, cleared first, with the rows whose Company
	''' foreign key is vlngPKCompany.
	''' </summary>
	Public Function SelectSourceReportDeptDivLoc(ByVal vlngPKCompany As Integer) As Boolean
		
		'Purpose    : Selects the ReportDeptDivLoc for a Company from the source database
		'           : that match the vlngPKCompany value and copies
		'           : them into the ReportDeptDivLoc collection argument
		'           : rcolSourceReportDeptDivLoc must be passed by reference and set
		'           : either to Nothing or to an active ReportDeptDivLoc collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceReportDeptDivLoc"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If Not (gobjGlobalData.SourceReportDeptDivLocs Is Nothing) Then
			gobjGlobalData.SourceReportDeptDivLocs.Clear()
		Else
			gobjGlobalData.SourceReportDeptDivLocs = New clsReportDeptDivLocs
		End If
		
		blnOK = gobjQTACBLSource.TorteTecSelectEntityByFK("ReportDeptDivLoc", "Company", vlngPKCompany, gobjGlobalData.SourceReportDeptDivLocs)
		
		SelectSourceReportDeptDivLoc = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With 
		
	End Function
	
	
	''' <summary>
	''' Fills gobjGlobalData.SourceCompanyPensionFunds for vlngPKCompany, clearing the global first.
	''' </summary>
	Public Function SelectSourceCompanyPensionFunds(ByVal vlngPKCompany As Integer) As Boolean
		
		'Purpose    : Selects the PensionFunds for a Company from the source database
		'           : that match the vlngPKCompany value and copies
		'           : them into the PensionFunds collection argument
		'           : rcolSourcePensionFunds must be passed by reference and set
		'           : either to Nothing or to an active PensionFunds collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceCompanyPensionFunds"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If Not (gobjGlobalData.SourceCompanyPensionFunds Is Nothing) Then
			gobjGlobalData.SourceCompanyPensionFunds.Clear()
		Else
            gobjGlobalData.SourceCompanyPensionFunds = New QTAC1718BLEOY.clsPensionFunds
		End If
		
		blnOK = gobjQTACBLSource.TorteTecSelectCompanyPensionFunds(vlngPKCompany, gobjGlobalData.SourceCompanyPensionFunds)
		
		SelectSourceCompanyPensionFunds = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With 
		
	End Function
	
	
	''' <summary>
	''' Additions and deductions share the clsAdditionDeductions type but are held in separate
	''' globals; this one fills SourceAdds, cleared first.
	''' </summary>
	Public Function SelectSourceCompanyAdds(ByVal vlngPKCompany As Integer) As Boolean
		
		'Purpose    : Selects the Additions for a Company from the source database
		'           : that match the vlngPKCompany value and copies
		'           : them into the Additions collection argument
		'           : rcolSourceAdditions must be passed by reference and set
		'           : either to Nothing or to an active Additions collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceCompanyAdds"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If Not (gobjGlobalData.SourceAdds Is Nothing) Then
			gobjGlobalData.SourceAdds.Clear()
		Else
            gobjGlobalData.SourceAdds = New QTAC1718BLEOY.clsAdditionDeductions
		End If
		
		blnOK = gobjQTACBLSource.TorteTecSelectAdditionsForCompany(vlngPKCompany, gobjGlobalData.SourceAdds)
		
		SelectSourceCompanyAdds = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With 
		
	End Function
	
	
	''' <summary>
	''' Fills SourceDeds, cleared first, with the deductions of vlngPKCompany.
	''' </summary>
	Public Function SelectSourceCompanyDeds(ByVal vlngPKCompany As Integer) As Boolean
		
		'Purpose    : Selects the Deductions for a Company from the source database
		'           : that match the vlngPKCompany value and copies
		'           : them into the Deductions collection argument
		'           : rcolSourceDeductions must be passed by reference and set
		'           : either to Nothing or to an active Deductions collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceCompanyDeds"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If Not (gobjGlobalData.SourceDeds Is Nothing) Then
			gobjGlobalData.SourceDeds.Clear()
		Else
            gobjGlobalData.SourceDeds = New QTAC1718BLEOY.clsAdditionDeductions
		End If
		
		blnOK = gobjQTACBLSource.TorteTecSelectDeductionsForCompany(vlngPKCompany, gobjGlobalData.SourceDeds)
		
		SelectSourceCompanyDeds = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With 
		
	End Function
	
	
	''' <summary>
	''' Fills gobjGlobalData.SourceStandardGLs for vlngPKCompany, clearing the global first.
	''' </summary>
	Public Function SelectSourceCompanyStandardGLs(ByVal vlngPKCompany As Integer) As Boolean
		
		'Purpose    : Selects the CompanyStandardGLs for a Company from the source database
		'           : that match the vlngPKCompany value and copies
		'           : them into the CompanyStandardGLs collection argument
		'           : rcolSourceCompanyStandardGLs must be passed by reference and set
		'           : either to Nothing or to an active CompanyStandardGLs collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceCompanyStandardGLs"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If Not (gobjGlobalData.SourceStandardGLs Is Nothing) Then
			gobjGlobalData.SourceStandardGLs.Clear()
		Else
            gobjGlobalData.SourceStandardGLs = New QTAC1718BLEOY.clsCompanyStandardGLs
        End If

        blnOK = gobjQTACBLSource.TorteTecSelectCompanyStandardGLCodes(vlngPKCompany, gobjGlobalData.SourceStandardGLs)

        SelectSourceCompanyStandardGLs = blnOK

        Exit Function

ErrHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
	
	
	''' <summary>
	''' A collection passed in is not cleared first; it is only created when Nothing.
	''' </summary>
	Public Function SelectSourceUserCompanys(ByVal vlngPKCompany As Integer, ByRef rcolSourceUserCompanys As clsUserCompanys) As Boolean
		
		'Purpose    : Selects the UserCompanys for a Company from the source database
		'           : that match the vlngPKCompany value and copies
		'           : them into the UserCompany collection argument
		'           : rcolSourceUserCompanys must be passed by reference and set
		'           : either to Nothing or to an active UserCompany collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceUserCompanys"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If rcolSourceUserCompanys Is Nothing Then
			rcolSourceUserCompanys = New clsUserCompanys
		End If
		
		blnOK = gobjQTACBLSource.TorteTecSelectUserCompanysForCompany(vlngPKCompany, rcolSourceUserCompanys)
		
		SelectSourceUserCompanys = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With 
		
	End Function
	
	
    ''' <summary>
    ''' vblnQPayMode is passed on unchanged to the data layer. A collection passed in is not cleared
    ''' first, and the count logged is the collection's count after the select.
    ''' </summary>
    Public Function SelectSourceEmployeesForCompany(ByVal vlngSourcePKCompany As Integer, ByVal vblnQPayMode As Boolean,
                                                    ByRef rcolSourceEmployeesForCompanys As clsEmployeesForCompanys) As Boolean

        'Purpose    : Selects the Employees from the source database
        '           : that match the vlngSourcePKCompany value and checks the PayMode value
        '           : EmployeesObj collection argument
        '           : rcolSourceEmployees must be passed by reference and set
        '           : either to Nothing or to an active EmployeesForCompanys collection
        '           : before calling this function

        Const THIS_PROC_NAME As String = "SelectSourceEmployeesForCompany"

        Dim blnOK As Boolean

        On Error GoTo ErrHandler

        If rcolSourceEmployeesForCompanys Is Nothing Then
            rcolSourceEmployeesForCompanys = New clsEmployeesForCompanys
        End If

        blnOK = gobjQTACBLSource.TorteTecSelectEmployeesForCompany(vlngSourcePKCompany, vblnQPayMode, rcolSourceEmployeesForCompanys)
        WriteToFile("Select list of Employees", blnOK, "[Qty = " & rcolSourceEmployeesForCompanys.Count & "]")
        SelectSourceEmployeesForCompany = blnOK

        Exit Function

ErrHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
	
	
    ''' <summary>
    ''' On success the argument is replaced by the first row of the result, so the employee created
    ''' below is discarded; on failure the argument keeps its previous value, or a new empty
    ''' employee, and "(None)" is logged.
    ''' </summary>
    Public Function SelectSourceEmployee(ByVal vlngSourcePKEmployee As Integer, ByRef robjSourceEmployee As clsEmployee) _
      As Boolean

        'Purpose    : Selects the Employee from the source database
        '           : that matches the vlngPKEmployee value and copies
        '           : the record into the robjEmployee object argument.
        '           : robjEmployee must be passed by reference and set
        '           : to Nothing  before calling this function

        Const THIS_PROC_NAME As String = "SelectSourceEmployee"

        Dim blnOK As Boolean
        Dim colSourceEmployees As clsEmployees
        Dim strMessage As String

        On Error GoTo ErrHandler

        If robjSourceEmployee Is Nothing Then
            robjSourceEmployee = New clsEmployee
        End If
        colSourceEmployees = New clsEmployees
        blnOK = gobjQTACBLSource.TorteTecSelectEntity("Employee", vlngSourcePKEmployee, colSourceEmployees)
        If blnOK Then
            ' Collections here are indexed from 1; only the first row is taken.
            robjSourceEmployee = colSourceEmployees(1)
            strMessage = MakeSourceEmployeeIdentification(robjSourceEmployee)
        Else
            strMessage = "(None)"
        End If
        WriteToFile("Select Source PKEmployee " & vlngSourcePKEmployee, blnOK, "[" & strMessage & "]")
        colSourceEmployees = Nothing
        SelectSourceEmployee = blnOK

        Exit Function

ErrHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

	
    ''' <summary>
    ''' On success the argument is replaced by the first row of the result and the company name is
    ''' logged; on failure it keeps its previous value, or a new empty company, and "(None)" is
    ''' logged.
    ''' </summary>
    Public Function SelectSourceCompany(ByVal vlngSourcePKCompany As Integer, ByRef robjSourceCompany As clsCompany) _
      As Boolean

        'Purpose    : Selects the Company from the source database
        '           : that matches the vlngPKCompany value and copies
        '           : the record into the robjCompany object argument.
        '           : robjCompany must be passed by reference and set
        '           : to Nothing  before calling this function

        Const THIS_PROC_NAME As String = "SelectSourceCompany"

        Dim blnOK As Boolean
        Dim colSourceCompanys As clsCompanys
        Dim strMessage As String

        On Error GoTo ErrHandler

        If robjSourceCompany Is Nothing Then
            robjSourceCompany = New clsCompany
        End If
        colSourceCompanys = New clsCompanys
        blnOK = gobjQTACBLSource.TorteTecSelectEntity("Company", vlngSourcePKCompany, colSourceCompanys)
        If blnOK Then
            robjSourceCompany = colSourceCompanys(1)
            strMessage = robjSourceCompany.CompanyName
        Else
            strMessage = "(None)"
        End If
        WriteToFile("Select Source PKCompany " & vlngSourcePKCompany, blnOK, "[" & strMessage & "]")
        colSourceCompanys = Nothing
        SelectSourceCompany = blnOK

        Exit Function

ErrHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

	
	''' <summary>
	''' Loads the lookup tables into gobjGlobalData. Every loader is called even after an earlier
	''' one fails, so as many tables as possible are filled; the result is False if any of them
	''' returned False. SelectSourceLUBankRecords is not called here and has to be called on its
	''' own.
	''' </summary>
	Public Function SelectSourceLookupRecords() As Boolean
		
		'Purpose    : Selects the Lookup records from the source database
		'           : and copies them into the rcolLookupName object collection arguments
		'           : rcolLookupNames  must be passed by reference and set
		'           : either to Nothing or to an active rcolLookupName object collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceLookupRecords"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		' Starts True so that only a failing loader can turn it False.
		blnOK = True
		
		If Not SelectSourceLUNICodeRecords Then
			blnOK = False
		End If
		If Not SelectSourceLUPayFrequencyRecords Then
			blnOK = False
		End If
		If Not SelectSourceLUPaymentMethodRecords Then
			blnOK = False
		End If
		If Not SelectSourceLUPayrollStatusRecords Then
			blnOK = False
		End If
		If Not SelectSourceLUPensionSchemeTypeRecords Then
			blnOK = False
		End If
		If Not SelectSourceLUTaxYearRecords Then
			blnOK = False
		End If
		If Not SelectSourceLUTitleRecords Then
			blnOK = False
		End If
		If Not SelectSourceLUBACSFileFormatRecords Then
			blnOK = False
		End If
		If Not SelectSourceLUVPDBNameRecords Then
			blnOK = False
		End If
		If Not SelectSourceLUAEORecords Then
			blnOK = False
		End If
		
		SelectSourceLookupRecords = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With 
		
	End Function
	
	
    ''' <summary>
    ''' Each lookup loader clears its gobjGlobalData collection, or creates it, before reading, so a
    ''' repeated call does not keep earlier rows.
    ''' </summary>
    Public Function SelectSourceLUNICodeRecords() As Boolean

        'Purpose    : Selects the LUNICode records from the source database
        '           : and copies them into the vrcolLUNICoden object collection arguments
        '           : vrcolLUNICodes must be passed by reference and set
        '           : either to Nothing or to an active vrcolLUNICode object collection
        '           : before calling this function

        Const THIS_PROC_NAME As String = "SelectSourceLUNICodeRecords"

        Dim blnOK As Boolean

        On Error GoTo ErrHandler

        If Not (gobjGlobalData.SourceLUNICodes Is Nothing) Then
            gobjGlobalData.SourceLUNICodes.Clear()
        Else
            gobjGlobalData.SourceLUNICodes = New QTAC1718BLEOY.clsLUNICodes
        End If

        blnOK = gobjQTACBLSource.TorteTecSelectEntitiesLookup("LUNICode", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, gobjGlobalData.SourceLUNICodes, False, False)

        SelectSourceLUNICodeRecords = blnOK

        Exit Function

ErrHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    Public Function SelectSourceLUPayFrequencyRecords() As Boolean

        'Purpose    : Selects the LUPayFrequency records from the source database
        '           : and copies them into the vrcolLUPayFrequencyn object collection arguments
        '           : vrcolLUPayFrequencys must be passed by reference and set
        '           : either to Nothing or to an active vrcolLUPayFrequency object collection
        '           : before calling this function

        Const THIS_PROC_NAME As String = "SelectSourceLUPayFrequencyRecords"

        Dim blnOK As Boolean

        On Error GoTo ErrHandler

        If Not (gobjGlobalData.SourceLUPayFrequencys Is Nothing) Then
            gobjGlobalData.SourceLUPayFrequencys.Clear()
        Else
            gobjGlobalData.SourceLUPayFrequencys = New QTAC1718BLEOY.clsLUPayFrequencys
        End If

        blnOK = gobjQTACBLSource.TorteTecSelectEntitiesLookup("LUPayFrequency", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, gobjGlobalData.SourceLUPayFrequencys, False, False)

        SelectSourceLUPayFrequencyRecords = blnOK

        Exit Function

ErrHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    Public Function SelectSourceLUPaymentMethodRecords() As Boolean

        'Purpose    : Selects the LUPaymentMethod records from the source database
        '           : and copies them into the vrcolLUPaymentMethodn object collection arguments
        '           : vrcolLUPaymentMethods must be passed by reference and set
        '           : either to Nothing or to an active vrcolLUPaymentMethod object collection
        '           : before calling this function

        Const THIS_PROC_NAME As String = "SelectSourceLUPaymentMethodRecords"

        Dim blnOK As Boolean

        On Error GoTo ErrHandler

        If Not (gobjGlobalData.SourceLUPaymentMethods Is Nothing) Then
            gobjGlobalData.SourceLUPaymentMethods.Clear()
        Else
            gobjGlobalData.SourceLUPaymentMethods = New QTAC1718BLEOY.clsLUPaymentMethods
        End If

        blnOK = gobjQTACBLSource.TorteTecSelectEntitiesLookup("LUPaymentMethod", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, gobjGlobalData.SourceLUPaymentMethods, False, False)

        SelectSourceLUPaymentMethodRecords = blnOK

        Exit Function

ErrHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    Public Function SelectSourceLUPayrollStatusRecords() As Boolean

        'Purpose    : Selects the LUPayrollStatus records from the source database
        '           : and copies them into the vrcolLUPayrollStatusn object collection arguments
        '           : vrcolLUPayrollStatuss must be passed by reference and set
        '           : either to Nothing or to an active vrcolLUPayrollStatus object collection
        '           : before calling this function

        Const THIS_PROC_NAME As String = "SelectSourceLUPayrollStatusRecords"

        Dim blnOK As Boolean

        On Error GoTo ErrHandler

        If Not (gobjGlobalData.SourceLUPayrollStatuss Is Nothing) Then
            gobjGlobalData.SourceLUPayrollStatuss.Clear()
        Else
            gobjGlobalData.SourceLUPayrollStatuss = New QTAC1718BLEOY.clsLUPayrollStatuss
        End If

        blnOK = gobjQTACBLSource.TorteTecSelectEntitiesLookup("LUPayrollStatus", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, gobjGlobalData.SourceLUPayrollStatuss, False, False)

        SelectSourceLUPayrollStatusRecords = blnOK

        Exit Function

ErrHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Unlike the other lookup loaders, this one reads through TorteTecSelectEntities instead of
    ''' TorteTecSelectEntitiesLookup.
    ''' </summary>
    Public Function SelectSourceLUPensionSchemeTypeRecords() As Boolean

        'Purpose    : Selects the LUPensionSchemeType records from the source database
        '           : and copies them into the vrcolLUPensionSchemeTypen object collection arguments
        '           : vrcolLUPensionSchemeTypes must be passed by reference and set
        '           : either to Nothing or to an active vrcolLUPensionSchemeType object collection
        '           : before calling this function

        Const THIS_PROC_NAME As String = "SelectSourceLUPensionSchemeTypeRecords"

        Dim blnOK As Boolean
        Dim objLUPensionSchemeType As QTAC1718BLEOY.clsLUPensionSchemeType
        Dim strSQL As String

        On Error GoTo ErrHandler

        If Not (gobjGlobalData.SourceLUPensionSchemeTypes Is Nothing) Then
            gobjGlobalData.SourceLUPensionSchemeTypes.Clear()
        Else
            gobjGlobalData.SourceLUPensionSchemeTypes = New QTAC1718BLEOY.clsLUPensionSchemeTypes
        End If

        objLUPensionSchemeType = New QTAC1718BLEOY.clsLUPensionSchemeType
        strSQL = " ORDER BY lngSortOrder"

        blnOK = gobjQTACBLSource.TorteTecSelectEntities("LUPensionSchemeType", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, gobjGlobalData.SourceLUPensionSchemeTypes)

        SelectSourceLUPensionSchemeTypeRecords = blnOK
        objLUPensionSchemeType = Nothing
        Exit Function

ErrHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    Public Function SelectSourceLUTaxYearRecords() As Boolean

        'Purpose    : Selects the LUTaxYear records from the source database and copies them into the vrcolLUTaxYearn object collection arguments
        '           : vrcolLUTaxYears must be passed by reference and set either to Nothing or to an active vrcolLUTaxYear object collection
        '           : before calling this function

        Const THIS_PROC_NAME As String = "SelectSourceLUTaxYearRecords"

        Dim blnOK As Boolean

        On Error GoTo ErrHandler

        If Not (gobjGlobalData.SourceLUTaxYears Is Nothing) Then
            gobjGlobalData.SourceLUTaxYears.Clear()
        Else
            gobjGlobalData.SourceLUTaxYears = New QTAC1718BLEOY.clsLUTaxYears
        End If

        blnOK = gobjQTACBLSource.TorteTecSelectEntitiesLookup("LUTaxYear", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, gobjGlobalData.SourceLUTaxYears, False, False)

        SelectSourceLUTaxYearRecords = blnOK

        Exit Function

ErrHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

	
    Public Function SelectSourceLUTitleRecords() As Boolean

        'Purpose    : Selects the LUTitle records from the source database and copies them into the vrcolLUTitlen object collection arguments
        '           : vrcolLUTitles must be passed by reference and set either to Nothing or to an active vrcolLUTitle object collection
        '           : before calling this function

        Const THIS_PROC_NAME As String = "SelectSourceLUTitleRecords"

        Dim blnOK As Boolean

        On Error GoTo ErrHandler

        If Not (gobjGlobalData.SourceLUTitles Is Nothing) Then
            gobjGlobalData.SourceLUTitles.Clear()
        Else
            gobjGlobalData.SourceLUTitles = New QTAC1718BLEOY.clsLUTitles
        End If

        blnOK = gobjQTACBLSource.TorteTecSelectEntitiesLookup("LUTitle", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, gobjGlobalData.SourceLUTitles, False, False)

        SelectSourceLUTitleRecords = blnOK

        Exit Function

ErrHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
	
	''' <summary>
	''' Fills gobjGlobalData.SourceFBIRegistration with all FBIRegistration rows, clearing it first.
	''' </summary>
	Public Function SelectSourceFBIRegistrationRecords() As Boolean
		
		'Purpose    : Selects the SourceFBIRegistration records from the source database
		'           : and copies them into the dtSourceFBIRegistration object collection arguments
		'           : vrcolSourceFBIRegistrations must be passed by reference and set
		'           : either to Nothing or to an active vrcolSourceFBIRegistration object collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceFBIRegistrationRecords"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If Not (gobjGlobalData.SourceFBIRegistration Is Nothing) Then
			gobjGlobalData.SourceFBIRegistration.Clear()
		Else
			gobjGlobalData.SourceFBIRegistration = New clsFBIRegistrations
		End If
		
		blnOK = gobjQTACBLSource.TorteTecSelectEntities("FBIRegistration", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, gobjGlobalData.SourceFBIRegistration)
		
		SelectSourceFBIRegistrationRecords = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With 
		
	End Function
	
	
	''' <summary>
	''' Fills gobjGlobalData.SourceContacts with all Contact rows, clearing it first.
	''' </summary>
	Public Function SelectSourceContactRecords() As Boolean
		
		'Purpose    : Selects the Contact records from the source database
		'           : and copies them into the dtContact object collection arguments
		'           : vrcolContacts must be passed by reference and set
		'           : either to Nothing or to an active vrcolContact object collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceContactRecords"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If Not (gobjGlobalData.SourceContacts Is Nothing) Then
			gobjGlobalData.SourceContacts.Clear()
		Else
            gobjGlobalData.SourceContacts = New QTAC1718BLEOY.clsContacts
		End If
		
		blnOK = gobjQTACBLSource.TorteTecSelectEntities("Contact", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, gobjGlobalData.SourceContacts)
		
		SelectSourceContactRecords = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With 
		
	End Function
	
	
    Public Function SelectSourceLUBACSFileFormatRecords() As Boolean

        'Purpose    : Selects the LUBACSFileFormat records from the source database and
        '           : and copies them into the dtLUBACSFileFormat object collection arguments
        '           : vrcolLUBACSFileFormats must be passed by reference and set
        '           : either to Nothing or to an active vrcolLUBACSFileFormat object collection
        '           : before calling this function

        Const THIS_PROC_NAME As String = "SelectSourceLUBACSFileFormatRecords"

        Dim blnOK As Boolean

        On Error GoTo ErrHandler

        If Not (gobjGlobalData.SourceLUBACSFileFormats Is Nothing) Then
            gobjGlobalData.SourceLUBACSFileFormats.Clear()
        Else
            gobjGlobalData.SourceLUBACSFileFormats = New QTAC1718BLEOY.clsLUBACSFileFormats
        End If

        blnOK = gobjQTACBLSource.TorteTecSelectEntitiesLookup("LUBACSFileFormat", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, gobjGlobalData.SourceLUBACSFileFormats, False, False)

        SelectSourceLUBACSFileFormatRecords = blnOK

        Exit Function

ErrHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    Public Function SelectSourceLUAEORecords() As Boolean

        'Purpose    : Selects the LUAEO records from the source database and
        '           : and copies them into the dtLUAEO object collection arguments
        '           : vrcolLUAEOs must be passed by reference and set
        '           : either to Nothing or to an active vrcolLUAEO object collection
        '           : before calling this function

        Const THIS_PROC_NAME As String = "SelectSourcercolLUAEORecords"

        Dim blnOK As Boolean

        On Error GoTo ErrHandler

        If Not (gobjGlobalData.SourceLUAEOs Is Nothing) Then
            gobjGlobalData.SourceLUAEOs.Clear()
        Else
            gobjGlobalData.SourceLUAEOs = New QTAC1718BLEOY.clsLUAEOs
        End If

        blnOK = gobjQTACBLSource.TorteTecSelectEntitiesLookup("LUAEO", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, gobjGlobalData.SourceLUAEOs, False, False)

        SelectSourceLUAEORecords = blnOK

        Exit Function

ErrHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Loads LUBank rows into gobjGlobalData.SourceLUBanks, cleared first.
    ''' </summary>
    Public Function SelectSourceLUBankRecords() As Boolean

        'Purpose    : Selects the LUBank records from the source database and
        '           : and copies them into the dtLUBank object collection arguments
        '           : vrcolLUBanks must be passed by reference and set
        '           : either to Nothing or to an active vrcolLUBank object collection
        '           : before calling this function

        Const THIS_PROC_NAME As String = "SelectSourcercolLUBankRecords"

        Dim blnOK As Boolean

        On Error GoTo ErrHandler

        If Not (gobjGlobalData.SourceLUBanks Is Nothing) Then
            gobjGlobalData.SourceLUBanks.Clear()
        Else
            gobjGlobalData.SourceLUBanks = New QTAC1718BLEOY.clsLUBanks
        End If

        blnOK = gobjQTACBLSource.TorteTecSelectEntitiesLookup("LUBank", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, gobjGlobalData.SourceLUBanks, False, False)

        SelectSourceLUBankRecords = blnOK

        Exit Function

ErrHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    Public Function SelectSourceLUVPDBNameRecords() As Boolean

        'Purpose    : Selects the LUVPDBName records from the source database and
        '           : and copies them into the dtLUVPDBName object collection arguments
        '           : vrcolLUVPDBNames must be passed by reference and set
        '           : either to Nothing or to an active vrcolLUVPDBName object collection
        '           : before calling this function

        Const THIS_PROC_NAME As String = "SelectSourceLUVPDBNameRecords"

        Dim blnOK As Boolean

        On Error GoTo ErrHandler

        If Not (gobjGlobalData.SourceLUVPDBNames Is Nothing) Then
            gobjGlobalData.SourceLUVPDBNames.Clear()
        Else
            gobjGlobalData.SourceLUVPDBNames = New QTAC1718BLEOY.clsLUVPDBNames
        End If

        blnOK = gobjQTACBLSource.TorteTecSelectEntitiesLookup("LUVPDBName", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, gobjGlobalData.SourceLUVPDBNames, False, False)

        SelectSourceLUVPDBNameRecords = blnOK

        Exit Function

ErrHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Loads every Variant row. A collection passed in is not cleared first; the printer, pension
    ''' export, report, user, beneficiary and beneficiary type loaders below work the same way.
    ''' </summary>
    Public Function SelectSourceVariantRecords(ByRef rcolVariants As clsVariants) As Boolean

        'Purpose    : Selects the Variant records from the source database
        '           : and copies them into the dtVariant object collection arguments
        '           : vrcolVariants must be passed by reference and set
        '           : either to Nothing or to an active vrcolVariant object collection
        '           : before calling this function

        Const THIS_PROC_NAME As String = "SelectSourceVariantRecords"

        Dim blnOK As Boolean

        On Error GoTo ErrHandler

        If rcolVariants Is Nothing Then
            rcolVariants = New clsVariants
        End If

        blnOK = gobjQTACBLSource.TorteTecSelectEntities("Variant", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, rcolVariants)

        SelectSourceVariantRecords = blnOK

        Exit Function

ErrHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    Public Function SelectSourcePrinterRecords(ByRef rcolPrinters As clsPrinters) As Boolean

        'Purpose    : Selects the Printer records from the source database
        '           : and copies them into the dtPrinter object collection arguments
        '           : vrcolPrinters must be passed by reference and set
        '           : either to Nothing or to an active vrcolPrinter object collection
        '           : before calling this function

        Const THIS_PROC_NAME As String = "SelectSourcePrinterRecords"

        Dim blnOK As Boolean

        On Error GoTo ErrHandler

        If rcolPrinters Is Nothing Then
            rcolPrinters = New clsPrinters
        End If

        blnOK = gobjQTACBLSource.TorteTecSelectEntities("Printer", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, rcolPrinters)

        SelectSourcePrinterRecords = blnOK

        Exit Function

ErrHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
	
	''' <summary>
	''' Loads every PensionExportDetail row from the source into rcolPensionExportDetail.
	''' </summary>
	Public Function SelectSourcePensionExportDetail(ByRef rcolPensionExportDetail As clsPensionExportDetails) As Boolean
		
		Const THIS_PROC_NAME As String = "SelectSourcePensionExportDetail"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If rcolPensionExportDetail Is Nothing Then
			rcolPensionExportDetail = New clsPensionExportDetails
		End If
		
		blnOK = gobjQTACBLSource.TorteTecSelectEntities("PensionExportDetail", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, rcolPensionExportDetail)
		
		SelectSourcePensionExportDetail = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Loads every PensionExport row from the source into rcolPensionExport.
	''' </summary>
	Public Function SelectSourcePensionExport(ByRef rcolPensionExport As clsPensionExports) As Boolean
		
		Const THIS_PROC_NAME As String = "SelectSourcePensionExport"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If rcolPensionExport Is Nothing Then
			rcolPensionExport = New clsPensionExports
		End If
		
		blnOK = gobjQTACBLSource.TorteTecSelectEntities("PensionExport", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, rcolPensionExport)
		
		SelectSourcePensionExport = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Works on the target database through gobjQTACBLTarget and the CYRITO types, unlike the
	''' rest of this module, which reads the source. Every PensionExportField in
	''' rcolPensionExportField whose PKPensionExportField matches no PensionExportDetail record is
	''' deleted from the target; the collection is then read again from the target.
	''' </summary>
	Public Function ClearPensionExportFieldOfOrphanRecords(ByRef rcolPensionExportField As CYRITO.clsPensionExportFields) As Boolean
		
		Const THIS_PROC_NAME As String = "SelectSourcePensionExportField"
		Dim blnOK As Boolean
		Dim objPensionExportDetail As CYRITO.clsPensionExportDetails
		Dim lngPensionExportFieldIndex As Integer
		Dim lngPensionExportFieldCount As Integer
		Dim objPensionExportField As CYRITO.clsPensionExportField
		
		On Error GoTo ErrHandler
		
		' Passed Nothing, the loop has nothing to check, so the call only loads all
		' PensionExportField rows from the target.
		If rcolPensionExportField Is Nothing Then
			rcolPensionExportField = New CYRITO.clsPensionExportFields
		End If
		
		For Each objPensionExportField In rcolPensionExportField.CollectionObj
			' A new detail collection for each field, so a match found for an earlier field cannot
			' make a later one look referenced.
			objPensionExportDetail = New CYRITO.clsPensionExportDetails
			' The field's own PK is used as the PensionExportDetail key. Any False result from the
			' select is treated as "no matching detail" and leads to the delete.
			If gobjQTACBLTarget.TorteTecSelectEntity("PensionExportDetail", objPensionExportField.PKPensionExportField, objPensionExportDetail) = False Then
				' The delete result is overwritten by the read below, so the return value reports
				' only that read.
				blnOK = gobjQTACBLTarget.TorteTecDeleteEntity("PensionExportField", objPensionExportField)
			End If
		Next 
		' Reads all PensionExportField rows left in the target after the deletions into the same
		' collection.
		blnOK = gobjQTACBLTarget.TorteTecSelectEntities("PensionExportField", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, rcolPensionExportField)
		ClearPensionExportFieldOfOrphanRecords = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Loads every PensionExportField row from the source; ClearPensionExportFieldOfOrphanRecords
	''' works on the target copy.
	''' </summary>
	Public Function SelectSourcePensionExportField(ByRef rcolPensionExportField As clsPensionExportFields) As Boolean
		
		Const THIS_PROC_NAME As String = "SelectSourcePensionExportField"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If rcolPensionExportField Is Nothing Then
			rcolPensionExportField = New clsPensionExportFields
		End If
		
		blnOK = gobjQTACBLSource.TorteTecSelectEntities("PensionExportField", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, rcolPensionExportField)
		
		SelectSourcePensionExportField = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	
	Public Function SelectSourcePensionExportGroup(ByRef rcolPensionExportGroup As clsPensionExportGroups) As Boolean
		
		'Purpose    : Selects the PensionExportGroup records from the source database
		'           : and copies them into the dtPensionExportGroup object collection arguments
		'           : vrcolPensionExportGroups must be passed by reference and set
		'           : either to Nothing or to an active vrcolPensionExportGroup object collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceReportRecords"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If rcolPensionExportGroup Is Nothing Then
			rcolPensionExportGroup = New clsPensionExportGroups
		End If
		
		blnOK = gobjQTACBLSource.TorteTecSelectEntities("PensionExportGroup", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, rcolPensionExportGroup)
		
		SelectSourcePensionExportGroup = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	Public Function SelectSourceReportRecords(ByRef rcolReports As clsReports) As Boolean
		
		'Purpose    : Selects the Report records from the source database
		'           : and copies them into the dtReport object collection arguments
		'           : dtReports must be passed by reference and set
		'           : either to Nothing or to an active dtReport object collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceReportRecords"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If rcolReports Is Nothing Then
			rcolReports = New clsReports
		End If
		
		blnOK = gobjQTACBLSource.TorteTecSelectEntities("Report", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, rcolReports)
		
		SelectSourceReportRecords = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	
	''' <summary>
	''' Selects the AEContact rows whose Company foreign key is vlngPKCompany. A collection passed
	''' in is not cleared first.
	''' </summary>
	Public Function SelectSourceAEContactRecords(ByVal vlngPKCompany As Long, ByRef rcolAEContacts As clsAEContacts) As Boolean
		
		'Purpose    : Selects the AEContact records from the source database
		'           : and copies them into a rcolAEContacts object collection argument
		'           : rcolAEContacts must be passed by reference and set
		'           : either to Nothing or to an active rcolAEContacts object collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceAEContactRecords"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If rcolAEContacts Is Nothing Then
			rcolAEContacts = New clsAEContacts
		End If
		
		blnOK = gobjQTACBLSource.TorteTecSelectEntityByFK("AEContact", "Company", vlngPKCompany, rcolAEContacts)
		
		SelectSourceAEContactRecords = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
    ''' <summary>
    ''' Selects the PaymentSource rows whose Company foreign key is vlngPKCompany. A collection
    ''' passed in is not cleared first.
    ''' </summary>
    Public Function SelectSourcePaymentSource(ByVal vlngPKCompany As Long, ByRef rcolPaymentSources As clsPaymentSources) As Boolean

        'Purpose    : Selects the PaymentSource records from the source database
        '           : and copies them into a rcolPaymentSources object collection argument
        '           : rcolPaymentSources must be passed by reference and set
        '           : either to Nothing or to an active rcolPaymentSources object collection
        '           : before calling this function

        Const THIS_PROC_NAME As String = "SelectSourceAEGroupRecords"

        Dim blnOK As Boolean

        On Error GoTo ErrHandler

        If rcolPaymentSources Is Nothing Then
            rcolPaymentSources = New clsPaymentSources
        End If

        blnOK = gobjQTACBLSource.TorteTecSelectEntityByFK("PaymentSource", "Company", vlngPKCompany, rcolPaymentSources)

        SelectSourcePaymentSource = blnOK

        Exit Function

ErrHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Selects the AEGroup rows whose Company foreign key is vlngPKCompany. A collection passed in
    ''' is not cleared first.
    ''' </summary>
    Public Function SelectSourceAEGroupRecords(ByVal vlngPKCompany As Long, ByRef rcolAEGroups As clsAEGroups) As Boolean

        'Purpose    : Selects the AEGroup records from the source database
        '           : and copies them into a rcolAEGroups object collection argument
        '           : rcolAEGroups must be passed by reference and set
        '           : either to Nothing or to an active rcolAEGroups object collection
        '           : before calling this function

        Const THIS_PROC_NAME As String = "SelectSourceAEGroupRecords"

        Dim blnOK As Boolean

        On Error GoTo ErrHandler

        If rcolAEGroups Is Nothing Then
            rcolAEGroups = New clsAEGroups
        End If

        blnOK = gobjQTACBLSource.TorteTecSelectEntityByFK("AEGroup", "Company", vlngPKCompany, rcolAEGroups)

        SelectSourceAEGroupRecords = blnOK

        Exit Function

ErrHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
	
	Public Function SelectSourceUserRecords(ByRef rcolUsers As clsUsers) As Boolean
		
		'Purpose    : Selects the User records from the source database
		'           : and copies them into the dtUser object collection arguments
		'           : rcolUsers must be passed by reference and set
		'           : either to Nothing or to an active dtUser object collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceUserRecords"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If rcolUsers Is Nothing Then
			rcolUsers = New clsUsers
		End If
		
		blnOK = gobjQTACBLSource.TorteTecSelectEntities("User", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, rcolUsers)
		
		SelectSourceUserRecords = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	
	Public Function SelectSourceBeneficiaryRecords(ByRef rcolBeneficiarys As clsBeneficiarys) As Boolean
		
		'Purpose    : Selects the Beneficiary records from the source database
		'           : and copies them into the dtBeneficiary object collection arguments
		'           : rcolBeneficiarys must be passed by reference and set
		'           : either to Nothing or to an active dtBeneficiary object collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceBeneficiaryRecords"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If rcolBeneficiarys Is Nothing Then
			rcolBeneficiarys = New clsBeneficiarys
		End If
		
		blnOK = gobjQTACBLSource.TorteTecSelectEntities("Beneficiary", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, rcolBeneficiarys)
		
		SelectSourceBeneficiaryRecords = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
    ''' <summary>
    ''' Fills rdstLUActivityTypes through BRASAVEL.clsLUActivityType, not through
    ''' gobjQTACBLSource. Rows are read only when clsMetaData.GetTable reports tblLUActivityType;
    ''' otherwise the function returns False and the table is left as passed in, or new and empty.
    ''' </summary>
    Public Function SelectSourceLUActivityTypeRecords(ByRef rdstLUActivityTypes As DORVAVO.Datasets.Standard.dstLUActivityType.tblLUActivityTypeDataTable) As Boolean

        'Purpose    : Selects the LUActivityType records from the source database
        '           : and copies them into the dtLUActivityType object collection arguments
        '           : rdstLUActivityTypes must be passed by reference and set
        '           : either to Nothing or to an active dtLUActivityType object collection
        '           : before calling this function

        Const THIS_PROC_NAME As String = "SelectSourceLUActivityTypeRecords"

        Dim blnOK As Boolean
        Dim dtLUActivityType As BRASAVEL.clsLUActivityType
        Dim objTable As System.Data.DataTable
        Dim objMetaData As BRASAVEL.clsMetaData

        ' These objects are created before the error handler is set, so a failure while
        ' constructing them reaches the caller unchanged.
        dtLUActivityType = New BRASAVEL.clsLUActivityType
        objTable = New System.Data.DataTable
        objMetaData = New BRASAVEL.clsMetaData

        On Error GoTo ErrHandler

        If rdstLUActivityTypes Is Nothing Then
            rdstLUActivityTypes = New DORVAVO.Datasets.Standard.dstLUActivityType.tblLUActivityTypeDataTable
        End If
        If objMetaData.GetTable(objTable, "tblLUActivityType") = True Then
            blnOK = dtLUActivityType.GetLUActivityTypeRows(rdstLUActivityTypes)
        End If
        SelectSourceLUActivityTypeRecords = blnOK

        Exit Function

ErrHandler:
        With Err
            ' Visual Basic error 5 (invalid procedure call or argument) is passed over: execution
            ' resumes at the statement after the one that raised it, and blnOK keeps the value it
            ' had. All other errors are raised again.
            If Err.Number = 5 Then
                Resume Next
            End If
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)

        End With
        Exit Function
    End Function

    ''' <summary>
    ''' Fills rdstBureaus through BRASAVEL.clsBureau rather than gobjQTACBLSource, with no table
    ''' check before the read. The object is created before the error handler is set.
    ''' </summary>
    Public Function SelectSourceBureauRecords( _
      ByRef rdstBureaus As DORVAVO.Datasets.Standard.dstBureau.tblBureauDataTable) _
      As Boolean

        'Purpose    : Selects the Bureau records from the source database
        '           : and copies them into the dtBureau object collection arguments
        '           : rdstBureaus must be passed by reference and set
        '           : either to Nothing or to an active dtBureau object collection
        '           : before calling this function

        Const THIS_PROC_NAME As String = "SelectSourceBureauRecords"

        Dim blnOK As Boolean
        Dim objBureau As BRASAVEL.clsBureau
        
        objBureau = New BRASAVEL.clsBureau
        
        On Error GoTo ErrHandler
        
        If rdstBureaus Is Nothing Then
            rdstBureaus = New DORVAVO.Datasets.Standard.dstBureau.tblBureauDataTable
        End If

        blnOK = objBureau.GetBureauRows(rdstBureaus)
        
        SelectSourceBureauRecords = blnOK
        
        Exit Function


ErrHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' As SelectSourceBureauRecords, for Account rows through clsAccount.
    ''' </summary>
    Public Function SelectSourceAccountRecords(
      ByRef rdstAccounts As DORVAVO.Datasets.Standard.dstAccount.tblAccountDataTable) _
      As Boolean

        'Purpose    : Selects the Account records from the source database
        '           : and copies them into the dtAccount object collection arguments
        '           : rdstAccounts must be passed by reference and set
        '           : either to Nothing or to an active dtAccount object collection
        '           : before calling this function

        Const THIS_PROC_NAME As String = "SelectSourceAccountRecords"

        Dim blnOK As Boolean
        Dim objAccount As BRASAVEL.clsAccount

        objAccount = New BRASAVEL.clsAccount

        On Error GoTo ErrHandler

        If rdstAccounts Is Nothing Then
            rdstAccounts = New DORVAVO.Datasets.Standard.dstAccount.tblAccountDataTable
        End If

        blnOK = objAccount.GetAccountRows(rdstAccounts)

        SelectSourceAccountRecords = blnOK

        Exit Function


ErrHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' As SelectSourceBureauRecords, for Credential rows through clsCredential.
    ''' </summary>
    Public Function SelectSourceCredentialRecords(
      ByRef rdstCredentials As DORVAVO.Datasets.Standard.dstCredential.tblCredentialDataTable) _
      As Boolean

        'Purpose    : Selects the Credential records from the source database
        '           : and copies them into the dtCredential object collection arguments
        '           : rdstCredentials must be passed by reference and set
        '           : either to Nothing or to an active dtCredential object collection
        '           : before calling this function

        Const THIS_PROC_NAME As String = "SelectSourceCredentialRecords"

        Dim blnOK As Boolean
        Dim objCredential As BRASAVEL.clsCredential

        objCredential = New BRASAVEL.clsCredential

        On Error GoTo ErrHandler

        If rdstCredentials Is Nothing Then
            rdstCredentials = New DORVAVO.Datasets.Standard.dstCredential.tblCredentialDataTable
        End If

        blnOK = objCredential.GetCredentialRows(rdstCredentials)

        SelectSourceCredentialRecords = blnOK

        Exit Function


ErrHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
	
    ''' <summary>
    ''' Fills gobjGlobalData.SourceRole through BRASAVEL.clsRole, and only when
    ''' clsMetaData.GetTable reports tblRole; otherwise returns False.
    ''' </summary>
    Public Function SelectSourceRole() As Boolean

        'Purpose    : Selects the Role records from the source database
        '           : and copies them into the dtRole object collection arguments
        '           : rcolSourceRoles must be passed by reference and set
        '           : either to Nothing or to an active dtRole object collection
        '           : before calling this function

        Const THIS_PROC_NAME As String = "SelectSourceRole"

        Dim blnOK As Boolean
        Dim dtRoles As BRASAVEL.clsRole
        Dim objTable As System.Data.DataTable
        Dim objMetaData As BRASAVEL.clsMetaData

        dtRoles = New BRASAVEL.clsRole
        objTable = New System.Data.DataTable
        objMetaData = New BRASAVEL.clsMetaData

        On Error GoTo ErrHandler

        ' Unlike the collection loaders, an existing global table is kept here and not cleared
        ' before the read.
        If gobjGlobalData.SourceRole Is Nothing Then
            gobjGlobalData.SourceRole = New DORVAVO.Datasets.Standard.dstRole.tblRoleDataTable
        End If
        If objMetaData.GetTable(objTable, "tblRole") = True Then
            blnOK = dtRoles.GetRoleRows(gobjGlobalData.SourceRole)
        End If
        SelectSourceRole = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
    ''' <summary>
    ''' Fills rdtSourceDatabaseEmailMessage through BRASAVEL.clsDatabaseEmailMessage when
    ''' clsMetaData.GetTable reports tblDatabaseEmailMessage; otherwise returns False. Errors pass
    ''' through Try/Catch rather than the On Error pattern used elsewhere in this module.
    ''' </summary>
    Public Function SelectSourceDatabaseEmailMessageRecords(ByRef rdtSourceDatabaseEmailMessage As DORVAVO.Datasets.Standard.dstDatabaseEmailMessage.tblDatabaseEmailMessageDataTable) As Boolean

        'Purpose    : Selects the DatabaseEmailMessage records from the source database
        '           : and copies them into the dtDatabaseEmailMessage object collection arguments
        '           : rdtSourceDatabaseEmailMessage  must be passed by reference and set
        '           : either to Nothing or to an active rdtDatabaseEmailMessage object collection
        '           : before calling this function

        Const THIS_PROC_NAME As String = "SelectSourceDatabaseEmailMessageRecords"

        Dim mZZdtSourceDatabaseEmailMessage As BRASAVEL.clsDatabaseEmailMessage
        Dim blnOK As Boolean
        Dim objTable As System.Data.DataTable
        Dim objMetaData As BRASAVEL.clsMetaData

        mZZdtSourceDatabaseEmailMessage = New BRASAVEL.clsDatabaseEmailMessage
        objTable = New System.Data.DataTable

        objMetaData = New BRASAVEL.clsMetaData

        Try
            If rdtSourceDatabaseEmailMessage Is Nothing Then
                rdtSourceDatabaseEmailMessage = New DORVAVO.Datasets.Standard.dstDatabaseEmailMessage.tblDatabaseEmailMessageDataTable
            End If

            If objMetaData.GetTable(objTable, "tblDatabaseEmailMessage") Then
                blnOK = mZZdtSourceDatabaseEmailMessage.GetDatabaseEmailMessageRows(rdtSourceDatabaseEmailMessage)
            End If
            SelectSourceDatabaseEmailMessageRecords = blnOK

        Catch ex As System.Exception
            ' Throw with no argument keeps the original stack trace. The error Source is not
            ' rewritten with the module and procedure name here.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' As SelectSourceDatabaseEmailMessageRecords, for tblEmailMessage through clsEmailMessage,
    ''' with the same Try/Catch handling.
    ''' </summary>
    Public Function SelectSourceEmailMessageRecords(ByRef rdtSourceEmailMessage As DORVAVO.Datasets.Standard.dstEmailMessage.tblEmailMessageDataTable) As Boolean

        'Purpose    : Selects the EmailMessage records from the source database
        '           : and copies them into the dtEmailMessage object collection arguments
        '           : rdtSourceEmailMessage  must be passed by reference and set
        '           : either to Nothing or to an active rdtEmailMessage object collection
        '           : before calling this function

        Const THIS_PROC_NAME As String = "SelectSourceEmailMessageRecords"

        Dim mZZdtSourceEmailMessage As BRASAVEL.clsEmailMessage
        Dim blnOK As Boolean
        Dim objTable As System.Data.DataTable
        Dim objMetaData As BRASAVEL.clsMetaData

        mZZdtSourceEmailMessage = New BRASAVEL.clsEmailMessage
        objTable = New System.Data.DataTable

        objMetaData = New BRASAVEL.clsMetaData

        Try
            If rdtSourceEmailMessage Is Nothing Then
                rdtSourceEmailMessage = New DORVAVO.Datasets.Standard.dstEmailMessage.tblEmailMessageDataTable
            End If

            If objMetaData.GetTable(objTable, "tblEmailMessage") Then
                blnOK = mZZdtSourceEmailMessage.GetEmailMessageRows(rdtSourceEmailMessage)
            End If
            SelectSourceEmailMessageRecords = blnOK

        Catch ex As System.Exception
            Throw
        End Try
    End Function
	
    ''' <summary>
    ''' Fills rdstLUActivityGroups through BRASAVEL.clsLUActivityGroup when clsMetaData.GetTable
    ''' reports tblLUActivityGroup; otherwise returns False. Unlike
    ''' SelectSourceLUActivityTypeRecords, error 5 is not passed over here.
    ''' </summary>
    Public Function SelectSourceLUActivityGroupRecords(ByRef rdstLUActivityGroups As DORVAVO.Datasets.Standard.dstLUActivityGroup.tblLUActivityGroupDataTable) As Boolean

        'Purpose    : Selects the LUActivityGroup records from the source database
        '           : and copies them into the dtLUActivityGroup object collection arguments
        '           : rdstLUActivityGroups must be passed by reference and set
        '           : either to Nothing or to an active rdtLUActivityGroup object collection
        '           : before calling this function

        Const THIS_PROC_NAME As String = "SelectSourceLUActivityGroupRecords"

        Dim mZZdtLUActivityGroup As BRASAVEL.clsLUActivityGroup
        Dim blnOK As Boolean
        Dim objTable As System.Data.DataTable
        Dim objMetaData As BRASAVEL.clsMetaData

        mZZdtLUActivityGroup = New BRASAVEL.clsLUActivityGroup
        objTable = New System.Data.DataTable

        objMetaData = New BRASAVEL.clsMetaData

        On Error GoTo ErrHandler

        If rdstLUActivityGroups Is Nothing Then
            rdstLUActivityGroups = New DORVAVO.Datasets.Standard.dstLUActivityGroup.tblLUActivityGroupDataTable
        End If

        If objMetaData.GetTable(objTable, "tblLUActivityGroup") Then
            blnOK = mZZdtLUActivityGroup.GetLUActivityGroupRows(rdstLUActivityGroups)
        End If
        SelectSourceLUActivityGroupRecords = blnOK

        Exit Function

ErrHandler:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
	
	Public Function SelectSourceBeneficiaryTypeRecords(ByRef rcolBeneficiaryTypes As clsBeneficiaryTypes) As Boolean
		
		'Purpose    : Selects the BeneficiaryType records from the source database
		'           : and copies them into the dtBeneficiaryType object collection arguments
		'           : rcolBeneficiaryTypes must be passed by reference and set
		'           : either to Nothing or to an active dtBeneficiaryType object collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceBeneficiaryTypeRecords"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If rcolBeneficiaryTypes Is Nothing Then
			rcolBeneficiaryTypes = New clsBeneficiaryTypes
		End If
		
		blnOK = gobjQTACBLSource.TorteTecSelectEntities("BeneficiaryType", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, rcolBeneficiaryTypes)
		
		SelectSourceBeneficiaryTypeRecords = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Writes vobjCompany back to the Company record in the source database, matched on its PK, and
	''' logs that PK. Any field changes must already be set on the object before the call.
	''' </summary>
	Public Function UpdateSourceCompanyRecord(ByVal vobjCompany As QTAC1718BLEOY.clsCompany, ByVal vstrPayFreqMigrate As String) As Boolean
		
		'Purpose    : Updates the Company record in the source database
		'           : from the supplied vobjCompany object argument
		'           :
		'           : The function uses the unique PK value to select the
		'           : record from the database
		
		Const THIS_PROC_NAME As String = "UpdateSourceCompanyRecord"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		blnOK = gobjQTACBLSource.TorteTecUpdateEntity("Company", vobjCompany)
		
		WriteToFile("Update Source Company", blnOK, "[PayFreqMigrated " & vobjCompany.PKCompany & "]")
		
		UpdateSourceCompanyRecord = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Closes and reopens the source connection. The reopen runs only when the close succeeded; it
	''' reads payroll.ini again and can show the connection message box. Returns False if either
	''' step fails.
	''' </summary>
	Public Function FlushSourceCache() As Boolean
		
		Const THIS_PROC_NAME As String = "FlushSourceCache"
		
		On Error GoTo ErrHandler
		
		FlushSourceCache = CloseSourceConnection
		If FlushSourceCache Then
			FlushSourceCache = OpenSourceConnection
		End If
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	
	''' <summary>
	''' Fills gobjGlobalData.SourceSections with all Section rows, clearing it first.
	''' </summary>
	Public Function SelectSourceSectionRecords() As Boolean
		
		'Purpose    : Selects the Section records from the source database
		'           : and copies them into the vrcolSections object collection arguments
		'           : vrcolSections must be passed by reference and set
		'           : either to Nothing or to an active vrcolSection object collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceSectionRecords"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If Not (gobjGlobalData.SourceSections Is Nothing) Then
			gobjGlobalData.SourceSections.Clear()
		Else
			gobjGlobalData.SourceSections = New clsSections
		End If
		
		blnOK = gobjQTACBLSource.TorteTecSelectEntities("Section", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TORTETEC_NAME_FIELD_SELECTION, gobjGlobalData.SourceSections)
		
		SelectSourceSectionRecords = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	
	''' <summary>
	''' Selects the CompanyExtension rows whose Company foreign key is vlngPKCompany. A collection
	''' passed in is not cleared first.
	''' </summary>
	Public Function SelectSourceCompanyExtensions(ByVal vlngPKCompany As Integer, ByRef rcolSourceCompanyExtensions As clsCompanyExtensions) As Boolean
		
		'Purpose    : Selects the CompanyExtensions from the source database
		'           : that match the vlngPKCompany value and copies
		'           : them into the rcolSourceCompanyExtensions collection argument
		'           : rcolSourceCompanyExtensions must be passed by reference and set
		'           : either to Nothing or to an active rcolSourceCompanyExtensions collection
		'           : before calling this function
		
		Const THIS_PROC_NAME As String = "SelectSourceCompanyExtensions"
		
		Dim blnOK As Boolean
		
		On Error GoTo ErrHandler
		
		If rcolSourceCompanyExtensions Is Nothing Then
			rcolSourceCompanyExtensions = New clsCompanyExtensions
		End If
		
		blnOK = gobjQTACBLSource.TorteTecSelectEntityByFK("CompanyExtension", "Company", vlngPKCompany, rcolSourceCompanyExtensions)
		
		SelectSourceCompanyExtensions = blnOK
		
		Exit Function
		
ErrHandler: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
End Module
